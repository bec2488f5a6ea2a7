Public Class frmstudentlogin
    Inherits Form

    Friend WithEvents Label1 As New Label With {.Text = "ID No", .Location = New Point(12, 15), .AutoSize = True}
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(90, 12), .Width = 150}
    Friend WithEvents btnLogin As New Button With {.Text = "Login", .Location = New Point(165, 45)}

    Public Sub New()
        Text = "Student login"
        ClientSize = New Size(260, 80)
        Controls.AddRange({Label1, TextBox1, btnLogin})
        AcceptButton = btnLogin
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        SetParams(TextBox1.Text)
        mySelectQuery("SELECT * FROM students WHERE IDNO = @p0")
        Checkresult("login")
    End Sub
End Class
