Public Class frmstudentlogin
    Inherits Form

    Friend WithEvents TextBox1 As New TextBox
    Friend WithEvents btnLogin As New Button With {.Text = "Login", .Location = New Point(215, 45)}

    Public Sub New()
        Text = "Student login"
        ClientSize = New Size(305, 80)
        LayFields(Me, "ID No", TextBox1)
        Controls.Add(btnLogin)
        AcceptButton = btnLogin
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        SetParams(TextBox1.Text)
        mySelectQuery("SELECT * FROM students WHERE IDNO = @p0")
        ' A match records the student's ID and grade, opens the evaluation form and hides this
        ' window; otherwise "Invalid ID" appears.
        Checkresult("login")
    End Sub
End Class
