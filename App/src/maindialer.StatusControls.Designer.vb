Partial Class maindialer
    Inherits System.Windows.Forms.Form

    Public WithEvents StatusDisplay As System.Windows.Forms.ComboBox
    Public WithEvents LoggedInLabel As System.Windows.Forms.Label

End Class
