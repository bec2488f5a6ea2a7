Public Class frmadminlogin
    Inherits Form

    Friend WithEvents Label1 As New Label With {.Text = "Username", .Location = New Point(12, 15), .AutoSize = True}
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(90, 12), .Width = 150}
    Friend WithEvents Label2 As New Label With {.Text = "Password", .Location = New Point(12, 45), .AutoSize = True}
    Friend WithEvents TextBox2 As New TextBox With {.Location = New Point(90, 42), .Width = 150, .UseSystemPasswordChar = True}
    Friend WithEvents btnLogin As New Button With {.Text = "Login", .Location = New Point(165, 75)}

    Public Sub New()
        Text = "Admin login"
        ClientSize = New Size(260, 110)
        Controls.AddRange({Label1, TextBox1, Label2, TextBox2, btnLogin})
        AcceptButton = btnLogin
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        SetParams(TextBox1.Text, TextBox2.Text)
        mySelectQuery("SELECT * FROM accounts WHERE username = @p0 AND password = @p1")
        Checkresult("adminLogin")
    End Sub
End Class
