' Moves the form with the cursor while the left mouse button drags its header.
Partial Public Class Konfig
    Inherits System.Windows.Forms.Form

    Private Sub SetupHeader_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SetupHeader.MouseMove
        Dim newPoint As System.Drawing.Point
        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            ' Uses screen coordinates, as a top-level form's Location does; e.Location would be
            ' relative to the header.
            newPoint = System.Windows.Forms.Control.MousePosition
            newPoint.Offset(mouseOffset.X, mouseOffset.Y)
            Location = newPoint
        End If
    End Sub

End Class
