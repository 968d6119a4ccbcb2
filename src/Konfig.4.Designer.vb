Partial Class Konfig
    Inherits System.Windows.Forms.Form

    Public WithEvents ExitNoSave As System.Windows.Forms.Button
    Protected Friend WithEvents emailUser As System.Windows.Forms.TextBox
End Class
