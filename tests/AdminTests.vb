Imports DrabeTec.My.MyProject

''' <summary>
''' Drives the administrator's management forms end to end against the database, using the same
''' button clicks a user makes. Each test logs in as admin, opens a form from the toolbar, and finds
''' its rows by a value made unique from the clock's tick count, so leftovers from other runs do not
''' match. Rows the forms cannot remove are deleted directly at the end.
''' </summary>
Public Class AdminTests
    Inherits FormTest

    <Fact>
    Sub StudentIsAddedUpdatedAndDeletedAndCanLogIn()
        Dim main = AsAdmin()
        ' Drop-down items follow the order in which MainForm adds them: 0 Students, 1 Teachers, 2
        ' Accounts.
        main.tsbtnManage.DropDownItems(0).PerformClick()
        Dim f = Forms.frmaddstudent
        Dim id = "A" & Now.Ticks
        f.TextBox1.Text = id
        f.TextBox2.Text = "Ben"
        f.TextBox3.Text = "Tan"
        f.TextBox4.Text = "8"
        f.btnAdd.PerformClick()
        ' A successful add leaves all four fields empty.
        Assert.Equal("", f.TextBox1.Text & f.TextBox2.Text & f.TextBox3.Text & f.TextBox4.Text)
        Click(Row(f.DataGridView1, id))
        Assert.Equal({id, "Ben", "Tan", "8"}, {f.TextBox1.Text, f.TextBox2.Text, f.TextBox3.Text, f.TextBox4.Text})
        f.TextBox3.Text = "Lim"
        f.btnUpdate.PerformClick()
        Assert.Equal("Lim", Row(f.DataGridView1, id).Cells(3).Value)
        main.logout.PerformClick()
        ' The student just added can log in by ID No, which sets the shared studid.
        StudentLogin(id)
        Assert.Equal(id, studid)
        Click(Row(f.DataGridView1, id))
        f.btnDelete.PerformClick()
        Assert.Null(Row(f.DataGridView1, id))
        ' The two logins, the add and the update each show one message; the delete shows none.
        Assert.Equal({"You are now login", "Your Data Has Been added", "Your Data Has Been Updated", "You are now login"}, Messages)
    End Sub

    <Fact>
    Sub EveryTeacherIsListedAndChanged()
        AsAdmin().tsbtnManage.DropDownItems(1).PerformClick()
        Dim f = Forms.frmteacher
        Dim first = "T" & Now.Ticks, second = first & "b"
        For Each name In {first, second}
            f.TextBox1.Text = name
            f.TextBox2.Text = "Math"
            f.btnAdd.PerformClick()
        Next
        Assert.NotNull(Row(f.DataGridView1, first))
        Click(Row(f.DataGridView1, second))
        f.TextBox2.Text = "Science"
        f.btnUpdate.PerformClick()
        Assert.Equal("Science", Row(f.DataGridView1, second).Cells(2).Value)
        For Each name In {first, second}
            Click(Row(f.DataGridView1, name))
            f.btnDelete.PerformClick()
        Next
        Assert.Null(Row(f.DataGridView1, first))
        Assert.Null(Row(f.DataGridView1, second))
    End Sub

    <Fact>
    Sub AddedAdministratorCanLogIn()
        Dim main = AsAdmin()
        main.tsbtnManage.DropDownItems(2).PerformClick()
        Dim f = Forms.frmaccount
        Dim name = "U" & Now.Ticks
        f.TextBox1.Text = name
        f.TextBox2.Text = "secret"
        f.ComboBox1.Text = "Administrator"
        f.btnAdd.PerformClick()
        Assert.NotNull(Row(f.DataGridView1, name))
        main.logout.PerformClick()
        AdminLogin(name, "secret")
        Assert.True(main.tsbtnManage.Enabled)
        ' The accounts form has no delete button, so the test removes its account directly.
        SetParams(name)
        myDelete("DELETE FROM accounts WHERE username = @p0")
    End Sub

    <Fact>
    Sub ScheduleIsAddedAndDeleted()
        Dim teacher = "S" & Now.Ticks
        SetParams(teacher, "Math")
        ' The teacher is inserted before the schedules form opens, since the teacher list is
        ' filled on Load.
        myInsert("INSERT INTO teachers (name, department) VALUES (@p0, @p1)")
        AsAdmin().tsbtnSched.PerformClick()
        Dim f = Forms.tblschedule
        ' Selecting by exact name makes SelectedValue the new teacher's id for the insert.
        f.ComboBox1.SelectedIndex = f.ComboBox1.FindStringExact(teacher)
        f.txtsub.Text = "Algebra"
        f.txtsem.Text = "1st"
        f.txtsy.Text = "2026-2027"
        f.txtsched.Text = "MWF 8:00"
        f.txtunit.Text = "3"
        f.txtgrade.Text = "8"
        f.btnAdd.PerformClick()
        ' Column 1 of the schedule grid is the teacher's name, so Row finds the schedule by its
        ' teacher.
        Assert.Equal("Algebra", Row(f.DataGridView1, teacher).Cells(2).Value)
        Click(Row(f.DataGridView1, teacher))
        f.btnDelete.PerformClick()
        Assert.Null(Row(f.DataGridView1, teacher))
        SetParams(teacher)
        myDelete("DELETE FROM teachers WHERE name = @p0")
    End Sub
End Class
