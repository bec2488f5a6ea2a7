Imports DrabeTec.My.MyProject

Public Class EvalTests
    Inherits FormTest

    ' A teacher with a schedule for a grade of its own, and a student of that grade whose ID No is the teacher's name.
    Private Function Seeded() As String
        Dim name = "E" & Now.Ticks
        SetParams(name, CInt(Now.Ticks Mod 1000000000))
        myInsert("INSERT INTO teachers (name, department) VALUES (@p0, 'Math')")
        myInsert("INSERT INTO schedules (teacher_id, subject, semester, sy, schedule, units, grade) SELECT id, 'Algebra', '1st', '2026-2027', 'MWF 8:00', 3, @p1 FROM teachers WHERE name = @p0")
        myInsert("INSERT INTO students (IDNO, FNAME, LNAME, GRADE) VALUES (@p0, 'Ana', 'Cruz', @p1)")
        Return name
    End Function

    ' The seeded student rates the first two questions 3 and 4.
    Private Function Rated() As String
        Dim name = Seeded()
        myInsert("INSERT INTO evaluations (IDNO, sched_id, quest_id, rating) SELECT @p0, s.id, q.id, q.id + 2 FROM schedules s JOIN teachers t ON t.id = s.teacher_id JOIN questions q ON q.id <= 2 WHERE t.name = @p0")
        Return name
    End Function

    <Fact>
    Sub StudentRatesEachScheduleOnce()
        Dim name = Seeded()
        Started()
        StudentLogin(name)
        Dim f = Forms.frmeval
        Assert.Equal(name, Assert.Single(f.DataGridView1.Rows.Cast(Of DataGridViewRow)).Cells(2).Value)
        f.btnSubmit.PerformClick() ' Blank ratings are refused: "Column 'rating' cannot be null", and nothing is added.
        For Each question As DataGridViewRow In f.DataGridView2.Rows
            question.Cells(2).Value = 5
        Next
        f.btnSubmit.PerformClick()
        f.btnSubmit.PerformClick()
        Assert.Equal({"You are now login", "Your evaluation has been added", "You have already evaluated this schedule"}, Messages.Where(Function(m) Not m.Contains("'rating'")))
        SetParams(name)
        mySelectQuery("SELECT COUNT(*) FROM evaluations WHERE IDNO = @p0 AND rating = 5")
        Assert.Equal(CLng(f.DataGridView2.Rows.Count), getsvalue())
    End Sub

    <Fact>
    Sub ResultsGiveEachTeachersAverage()
        Dim name = Rated()
        AsAdmin().tsbtneval.PerformClick()
        Assert.Equal(3.5, CDbl(Row(Forms.frmresult.DataGridView1, name, 0).Cells(1).Value))
    End Sub

    <Fact>
    Sub PrintShowsTheResultsReport()
        Dim name = Rated()
        AsAdmin().tsbtneval.PerformClick()
        ' The build puts the shipped report beside DrabeTec.exe; under the test host, the program's start path is the host's.
        Dim reports = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Reports")
        IO.Directory.CreateDirectory(reports)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "rptresult.rpt"), IO.Path.Combine(reports, "rptresult.rpt"), True)
        Dim connections = "SELECT COUNT(*) FROM information_schema.PROCESSLIST"
        mySelectQuery(connections)
        Dim open = getsvalue()
        Try
            Forms.frmresult.btnPrint.PerformClick()
        Finally
            IO.Directory.Delete(reports, True)
        End Try
        mySelectQuery(connections)
        Assert.Equal(open, getsvalue())
        Dim report As Data.DataTable = Forms.frmprint.CrystalReportViewer1.ReportSource.Table
        Assert.True(Forms.frmprint.Visible)
        Assert.Equal(3.5, CDbl(report.Select("name = '" & name & "'")(0)("average")))
    End Sub
End Class
