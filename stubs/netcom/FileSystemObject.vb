' Stand-in for Windows' COM object Scripting.FileSystemObject: not the real one. Only the
' member the recorder calls: DriveExists, true for a drive in the stand-ins' list of mapped
' drives (MappedDrives.vb).
<ComVisible(True), ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function DriveExists(DriveSpec As String) As Boolean
        Return MappedDrives.Find(DriveSpec, MappedDrives.Lines()) IsNot Nothing
    End Function
End Class
