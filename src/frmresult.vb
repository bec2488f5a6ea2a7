''' <summary>
''' Shows each teacher's average rating and prints the same query as a report, so the grid and the
''' printout agree.
''' </summary>
Public Class frmresult
    Inherits Form

    ''' <summary>
    ''' The LEFT JOINs keep teachers with no schedules or ratings, whose average comes out NULL, and
    ''' grouping by id keeps teachers with the same name apart; for example, ratings 3 and 4 average
    ''' to 3.5.
    ''' </summary>
    Const Results As String = "SELECT t.name, AVG(e.rating) AS average FROM teachers t LEFT JOIN schedules s ON s.teacher_id = t.id " &
        "LEFT JOIN evaluations e ON e.sched_id = s.id GROUP BY t.id, t.name"
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(12, 12), .Size = New Size(460, 250), .ReadOnly = True}
    Friend WithEvents btnPrint As New Button With {.Text = "Print", .Location = New Point(397, 270)}

    Public Sub New()
        Text = "Evaluation results"
        ClientSize = New Size(484, 305)
        AddColumns(DataGridView1, "Teacher,Average rating")
        Controls.AddRange({DataGridView1, btnPrint})
    End Sub

    Private Sub frmresult_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mySelectQuery(Results)
        LoadData(DataGridView1, "result")
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        myreporting(Results, "rptresult")
    End Sub
End Class
