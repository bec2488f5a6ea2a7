Public Class frmaccount
    Inherits Form

    Friend WithEvents TextBox1, TextBox2 As New TextBox
    Friend WithEvents ComboBox1 As New ComboBox
End Class
