' Stand-in for Windows' "net use" command (net.exe): not the real one. It maps no share; it
' only keeps the list of "mapped" drives in <temp folder>\netuse-standin-drives.txt (one line
' a drive: "X:<tab>\\host\share<tab>user"), through stubs/netcom/MappedDrives.vb, which the
' WScript.Network and Scripting.FileSystemObject stand-ins (stubs/netcom) use as well.
' Forms: use X: "\\host\share" [/user:name] [password]   connect
'        use X: /delete                                   remove
'        use X:                                           show one connection
' Exit code 0 on success, 2 on a system error (message on stderr, as Windows' net), 1 on
' bad syntax.
Module Net
    Function Main(args As String()) As Integer
        If args.Length < 2 OrElse Not args(0).Equals("use", StringComparison.OrdinalIgnoreCase) Then
            Console.WriteLine("The syntax of this command is:" & vbCrLf & vbCrLf & "NET USE [devicename] [\\computername\sharename] [password] [/USER:username] [/DELETE]")
            Return 1
        End If
        Dim drive As String = args(1).ToUpperInvariant()
        If drive.Length <> 2 OrElse drive(1) <> ":"c OrElse drive(0) < "A"c OrElse drive(0) > "Z"c Then
            Return Fail(1200, "The specified device name is invalid.")
        End If
        Dim rest = args.Skip(2).ToList()
        Dim lines = MappedDrives.Lines()
        Dim mapped = MappedDrives.Find(drive, lines)

        If rest.Any(Function(a) a.StartsWith("/d", StringComparison.OrdinalIgnoreCase)) Then
            If mapped Is Nothing Then Return NotFound()
            lines.Remove(mapped)
            MappedDrives.Save(lines)
            Console.WriteLine(drive & " was deleted successfully.")
            Return 0
        End If
        If rest.Count = 0 Then
            If mapped Is Nothing Then Return NotFound()
            Console.WriteLine("Local name        " & drive & vbCrLf & "Remote name       " & mapped.Split(vbTab(0))(1) &
                              vbCrLf & "Resource type     Disk" & vbCrLf & "Status            OK")
            Console.WriteLine("The command completed successfully.")
            Return 0
        End If

        ' Mono's Process.Start splits its argument line by shell rules, so "\\host\share"
        ' arrives here as "\host\share": the lost backslash is put back.
        Dim share As String = rest(0)
        If share.StartsWith("\") AndAlso Not share.StartsWith("\\") Then share = "\" & share
        Dim parts = share.TrimStart("\"c).Split("\"c)
        If Not share.StartsWith("\\") OrElse parts.Length < 2 OrElse parts(0) = "" OrElse parts(1) = "" Then
            Return Fail(67, "The network name cannot be found.")
        End If
        If mapped IsNot Nothing Then Return Fail(85, "The local device name is already in use.")
        Dim user = rest.Where(Function(a) a.StartsWith("/user:", StringComparison.OrdinalIgnoreCase)).Select(Function(a) a.Substring(6)).FirstOrDefault()
        lines.Add(drive & vbTab & share & vbTab & user)
        MappedDrives.Save(lines)
        Console.WriteLine("The command completed successfully.")
        Return 0
    End Function

    Function Fail(code As Integer, text As String) As Integer
        Console.Error.WriteLine("System error " & code & " has occurred." & vbCrLf & vbCrLf & text)
        Return 2
    End Function

    Function NotFound() As Integer
        Console.Error.WriteLine("The network connection could not be found." & vbCrLf & vbCrLf & "More help is available by typing NET HELPMSG 2250.")
        Return 2
    End Function
End Module
