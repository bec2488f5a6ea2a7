Imports DrabeTec.My.MyProject

''' <summary>
''' Checks the main window's login states: the logged-out start, an admin logging in and out,
''' refused passwords, and a student logging in by ID No or being turned away.
''' </summary>
Public Class LoginTests
    Inherits FormTest

    <Fact>
    Sub StartShowsNobodyLoggedIn()
        Dim main = Started()
        Assert.Equal("Nobody is logged in", main.Label1.Text)
        Assert.True(main.logad.Visible And main.logstudent.Visible)
        Assert.False(main.logout.Visible)
        ' While logged out, no toolbar entry can be used.
        Assert.False(main.tsbtnManage.Enabled Or main.tsbtnSched.Enabled Or main.tsbtneval.Enabled)
    End Sub

    <Fact>
    Sub AdminLogsInAndOut()
        Dim main = Started()
        AdminLogin("admin", "admin")
        Assert.Equal("Logged in as Administrator", main.Label1.Text)
        Assert.False(main.logad.Visible Or main.logstudent.Visible)
        Assert.True(main.logout.Visible)
        Assert.True(main.tsbtnManage.Enabled And main.tsbtnSched.Enabled And main.tsbtneval.Enabled)
        main.logout.PerformClick()
        Assert.Equal("Nobody is logged in", main.Label1.Text)
        Assert.True(main.logad.Visible And main.logstudent.Visible)
        Assert.False(main.logout.Visible Or main.tsbtnManage.Enabled Or main.tsbtnSched.Enabled Or main.tsbtneval.Enabled)
        ' Logout clears the shared user values as well as resetting the controls.
        Assert.Equal("", Username & UserId & userType)
    End Sub

    <Fact>
    Sub WrongPasswordLeavesButtonsDisabled()
        Dim main = Started()
        AdminLogin("admin", "wrong")
        ' A password that differs only in case must also be refused, and neither failure shows a
        ' message.
        AdminLogin("admin", "ADMIN")
        Assert.Empty(Messages)
        Assert.False(main.tsbtnManage.Enabled Or main.logout.Visible)
    End Sub

    <Fact>
    Sub StudentLogsIn()
        Dim main = Started()
        Dim id = "L" & Now.Ticks
        SetParams(id, "Ana", "Cruz", 7)
        myInsert("INSERT INTO students (IDNO, FNAME, LNAME, GRADE) VALUES (@p0, @p1, @p2, @p3)")
        StudentLogin(id)
        Assert.Equal({"You are now login"}, Messages)
        Assert.Equal(id, studid)
        ' The grade comes from the student's GRADE column, inserted as 7.
        Assert.Equal(7, studgrade)
        Assert.Equal("Logged in as Student", main.Label1.Text)
        ' A student login opens the evaluation form and hides the login window.
        Assert.True(Forms.frmeval.Visible)
        Assert.False(Forms.frmstudentlogin.Visible)
        myDelete("DELETE FROM students WHERE IDNO = @p0")
    End Sub

    <Fact>
    Sub UnknownStudentIsToldInvalidId()
        Started()
        StudentLogin("nobody")
        Assert.Equal({"Invalid ID"}, Messages)
        ' A failed lookup leaves studid as the logout reset left it.
        Assert.Equal("", studid)
    End Sub
End Class
