Public Class frmaddstudent
    Inherits Form

    Friend WithEvents TextBox1, TextBox2, TextBox3, TextBox4 As New TextBox
End Class
