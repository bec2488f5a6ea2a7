Public Class frmadminlogin
    Inherits Form

    Friend WithEvents TextBox1 As New TextBox
    Friend WithEvents TextBox2 As New TextBox With {.UseSystemPasswordChar = True}
    Friend WithEvents btnLogin As New Button With {.Text = "Login", .Location = New Point(215, 75)}

    Public Sub New()
        Text = "Admin login"
        ClientSize = New Size(305, 110)
        LayFields(Me, "Username,Password", TextBox1, TextBox2)
        Controls.Add(btnLogin)
        AcceptButton = btnLogin
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        SetParams(TextBox1.Text, TextBox2.Text)
        mySelectQuery("SELECT * FROM accounts WHERE username = @p0 AND password = @p1")
        ' On a match the main window switches to the administrator state; on a mismatch no message
        ' appears and the toolbar stays disabled.
        Checkresult("adminLogin")
    End Sub
End Class
