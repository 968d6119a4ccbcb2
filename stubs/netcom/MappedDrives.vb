' Stand-in for Windows' list of mapped network drives, shared by the WScript.Network and
' Scripting.FileSystemObject stand-ins: not the real one. It is the file
' <temp folder>\netuse-standin-drives.txt written by the "net use" stand-in (stubs/net),
' one line a drive: "X:<tab>\\host\share<tab>user".
Friend Module MappedDrives
    ReadOnly StateFile As String = Path.Combine(Path.GetTempPath(), "netuse-standin-drives.txt")

    Function Lines() As List(Of String)
        Return If(File.Exists(StateFile), File.ReadAllLines(StateFile).ToList(), New List(Of String))
    End Function

    ' The line of the drive named "X", "X:", "X:\" or "\\host\share", or Nothing.
    Function Find(name As String, all As List(Of String)) As String
        Dim n = name.TrimEnd("\"c).ToUpperInvariant()
        If n.Length = 1 Then n &= ":"
        Return all.FirstOrDefault(Function(l) l.Split(vbTab(0)).Take(2).Any(Function(f) f.ToUpperInvariant() = n))
    End Function

    Sub Save(all As List(Of String))
        File.WriteAllLines(StateFile, all)
    End Sub
End Module
