''' <summary>
''' Lets a logged-in student rate the teachers of their grade. Load lists the schedules for the
''' shared grade value along with their teachers, and lists every question with an empty rating
''' cell. Submit stores one evaluation row per question for the selected schedule, unless that
''' student has already rated it.
''' </summary>
Public Class frmeval
    Inherits Form

    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(12, 12), .Size = New Size(760, 180), .ReadOnly = True, .AllowUserToAddRows = False}
    ''' <summary>
    ''' With no new-row line, the Submit loop sees only question rows; column 2 is the editable
    ''' rating.
    ''' </summary>
    Friend WithEvents DataGridView2 As New DataGridView With {.Location = New Point(12, 200), .Size = New Size(760, 180), .AllowUserToAddRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend WithEvents btnSubmit As New Button With {.Text = "Submit", .Location = New Point(697, 390)}

    Public Sub New()
        Text = "Evaluate your teachers"
        ClientSize = New Size(784, 425)
        AddColumns(DataGridView1, "Id,Teacher id,Teacher,Department,Subject,Semester,School year,Schedule,Units,Grade")
        AddColumns(DataGridView2, "Id,Question,Rating (1 to 5)")
        Controls.AddRange({DataGridView1, DataGridView2, btnSubmit})
    End Sub

    Private Sub frmeval_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetParams(studgrade)
        mySelectQuery("SELECT s.id, t.id, t.name, t.department, s.subject, s.semester, s.sy, s.schedule, s.units, s.grade FROM schedules s JOIN teachers t ON t.id = s.teacher_id WHERE s.grade = @p0")
        LoadData(DataGridView1, "Sched")
        mySelectQuery("SELECT id, question FROM questions")
        LoadData(DataGridView2, "quest")
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click
        Dim schedule = DataGridView1.CurrentRow.Cells(0).Value
        SetParams(studid, schedule)
        mySelectQuery("SELECT COUNT(*) FROM evaluations WHERE IDNO = @p0 AND sched_id = @p1")
        ' A count above zero for this student and schedule blocks a second evaluation, so a repeat
        ' click only shows the warning.
        If getsvalue() > 0 Then
            MessageBox.Show("You have already evaluated this schedule")
        Else
            Dim added = True
            For Each question As DataGridViewRow In DataGridView2.Rows
                SetParams(studid, schedule, question.Cells(0).Value, question.Cells(2).Value)
                ' And evaluates both sides, so each remaining question is still tried after one
                ' fails; one failure, such as a blank rating on question 2 of 3, leaves added
                ' False and shows no success message.
                added = myInsert("INSERT INTO evaluations (IDNO, sched_id, quest_id, rating) VALUES (@p0, @p1, @p2, @p3)") And added
            Next
            If added Then MessageBox.Show("Your evaluation has been added")
        End If
    End Sub
End Class
