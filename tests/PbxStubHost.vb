''' <summary>
''' The PBX stand-in (stubs/PbxStub, built beside the tests) as a process on 127.0.0.1, with a data
''' folder the test fills: users.txt, calls.txt, records.txt, cf/.
''' </summary>
Public Class PbxStubHost
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly DataDir As String
    Private ReadOnly stub As Process

    Private ReadOnly cfUser, cfPassword As String

    Public Sub New(port As Integer, users As String, Optional cfUser As String = "cfu", Optional cfPassword As String = "cfp")
        Me.Port = port
        ' A fresh temp folder for each instance, ending in / so that file names can be appended
        ' directly.
        DataDir = Path.Combine(Path.GetTempPath(), "pbxstub-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(DataDir)
        File.WriteAllText(DataDir & "users.txt", users)
        ' An empty calls.txt means there are no calls until a test writes some.
        File.WriteAllText(DataDir & "calls.txt", "")
        Me.cfUser = cfUser
        Me.cfPassword = cfPassword
        Dim args = {port.ToString(), DataDir, "pbxu", "pbxp", cfUser, cfPassword, "repu", "repp"}
        ' Arguments are quoted and passed in order: port, data folder, then the PBX, CF and
        ' reporting credentials. The constructor blocks until the process prints that it is
        ' listening and throws if the output ends first.
        stub = Process.Start(New ProcessStartInfo("mono", "PbxStub.exe " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Do
            Dim line = stub.StandardOutput.ReadLine()
            If line Is Nothing Then Throw New InvalidOperationException("PbxStub did not start")
            If line.StartsWith("PbxStub listening") Then Exit Do
        Loop
        ' Keeps draining standard output so the process never blocks on a full pipe.
        stub.StandardOutput.ReadToEndAsync()
    End Sub

    ''' <summary>
    ''' Recorder settings pointing PBX, CF store and reporting at this stand-in, for WriteSettings.
    ''' </summary>
    Public Function Settings() As String()
        Dim host = "127.0.0.1:" & Port
        ' The user and password values match those passed to the process in New.
        Return {"PBX", "PBXip", host, "PBX", "PBXuser", "pbxu", "PBX", "PBXpassw", "pbxp",
                "Recorder", "CFPath", "/DRIVE/CF0/recordings/", "Recorder", "IPAddr", host,
                "Recorder", "CFuser", cfUser, "Recorder", "CFpass", cfPassword,
                "Reporting", "RepIPadr", host, "Reporting", "RepPath", "/report",
                "Reporting", "RepUser", "repu", "Reporting", "RepPW", "repp"}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not stub.HasExited Then stub.Kill()
        stub.WaitForExit()
    End Sub
End Class
