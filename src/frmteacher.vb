Public Class frmteacher
    Inherits Form

    Friend WithEvents TextBox1, TextBox2 As New TextBox
End Class
