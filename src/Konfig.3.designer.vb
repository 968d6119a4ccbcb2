Partial Class Konfig
    Inherits System.Windows.Forms.Form

End Class
