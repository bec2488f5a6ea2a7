''' <summary>
''' Main window that switches the program between its logged-out and logged-in states. Loading the
''' form and clicking Logout run the same reset. The reset hides Logout, shows both login buttons,
''' disables every toolbar entry and clears the shared session values that other forms read, such as
''' the student's grade. Toolbar entries open the default instance of each management or result
''' form, and logging in happens in separate login windows.
''' </summary>
Public Class MainForm
    Inherits Form

    Friend WithEvents ToolStrip1 As New ToolStrip
    Friend WithEvents tsbtnManage As New ToolStripDropDownButton With {.Text = "Manage"}
    Friend WithEvents tsbtnSched As New ToolStripButton("Schedules", Nothing, Sub() tblschedule.Show())
    Friend WithEvents tsbtneval As New ToolStripButton("Evaluation results", Nothing, Sub() frmresult.Show())
    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 40), .AutoSize = True}
    Friend WithEvents logad As New Button With {.Text = "Admin login", .Location = New Point(12, 70), .Width = 110}
    Friend WithEvents logstudent As New Button With {.Text = "Student login", .Location = New Point(130, 70), .Width = 110}
    ''' <summary>
    ''' Logout sits at the same spot as Admin login, and only one of them is visible at a time; the
    ''' reset shows the login buttons and hides this one.
    ''' </summary>
    Friend WithEvents logout As New Button With {.Text = "Logout", .Location = New Point(12, 70), .Width = 110}

    Public Sub New()
        Text = "DrabeTec teacher evaluation"
        ClientSize = New Size(400, 120)
        ToolStrip1.Items.AddRange({tsbtnManage, tsbtnSched, tsbtneval})
        tsbtnManage.DropDownItems.Add("Students", Nothing, Sub() frmaddstudent.Show())
        tsbtnManage.DropDownItems.Add("Teachers", Nothing, Sub() frmteacher.Show())
        tsbtnManage.DropDownItems.Add("Accounts", Nothing, Sub() frmaccount.Show())
        Controls.AddRange({ToolStrip1, Label1, logad, logstudent, logout})
    End Sub

    ''' <summary>
    ''' Handles both Load and Logout, so the program starts in the same state that logging out
    ''' returns it to.
    ''' </summary>
    Private Sub LoggedOut(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load, logout.Click
        Label1.Text = "Nobody is logged in"
        logad.Visible = True
        logstudent.Visible = True
        logout.Visible = False
        tsbtnManage.Enabled = False
        tsbtnSched.Enabled = False
        tsbtneval.Enabled = False
        studentid = ""
        userType = ""
        studgrade = 0
        UserId = ""
        Username = ""
        studid = ""
    End Sub

    ''' <summary>
    ''' Shown modally, so this handler returns only after the admin login window closes; the student
    ''' login below opens without blocking.
    ''' </summary>
    Private Sub logad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles logad.Click
        frmadminlogin.ShowDialog()
    End Sub

    Private Sub logstudent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles logstudent.Click
        frmstudentlogin.Show()
    End Sub
End Class
