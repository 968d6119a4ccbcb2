' Stand-in for Windows' COM object WScript.Network (WshNetwork): not the real one. Only the
' member the recorder calls: RemoveNetworkDrive, which drops the drive from the stand-ins'
' list (MappedDrives.vb).
<ComVisible(True), ProgId("WScript.Network")>
Public Class WshNetwork
    Public Sub RemoveNetworkDrive(Name As String, Optional Force As Boolean = False, Optional UpdateProfile As Boolean = False)
        Dim all = MappedDrives.Lines()
        Dim line = MappedDrives.Find(Name, all)
        ' Windows: 0x800708CA, ERROR_NOT_CONNECTED (2250).
        If line Is Nothing Then Throw New COMException("This network connection does not exist.", &H800708CA)
        all.Remove(line)
        MappedDrives.Save(all)
    End Sub
End Class
