Public Class tblschedule
    Inherits Form

    Friend WithEvents ComboBox1 As New ComboBox
    Friend WithEvents txtsub, txtsem, txtsy, txtsched, txtunit, txtgrade As New TextBox
    Friend WithEvents btnAdd As New Button With {.Text = "Add", .Location = New Point(310, 10)}
    Friend WithEvents btnDelete As New Button With {.Text = "Delete", .Location = New Point(310, 40)}
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(12, 225), .Size = New Size(660, 220)}

    Public Sub New()
        Text = "Schedules"
        ClientSize = New Size(684, 457)
        LayFields(Me, "Teacher,Subject,Semester,School year,Schedule,Units,Grade", ComboBox1, txtsub, txtsem, txtsy, txtsched, txtunit, txtgrade)
        AddColumns(DataGridView1, "Id,Teacher,Subject,Schedule,Semester,Grade")
        Controls.AddRange({btnAdd, btnDelete, DataGridView1})
    End Sub

    Private Sub tblschedule_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mySelectQuery("SELECT id, name FROM teachers")
        ' fillcombo gets no query, so it must come right after the teacher select and before List
        ' runs its own select; the list shows names and keeps each teacher's id as its value.
        fillcombo(ComboBox1, "name", "id")
        List()
    End Sub

    Private Sub List()
        mySelectQuery("SELECT s.id, t.name, s.subject, s.schedule, s.semester, s.grade FROM schedules s JOIN teachers t ON t.id = s.teacher_id")
        LoadData(DataGridView1, "addsched")
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        With DataGridView1.CurrentRow
            ' Grid order differs from field order: cell 3 is the schedule and cell 4 the semester.
            ' School year and units are not in the grid, so their fields keep their previous text.
            ComboBox1.Text = .Cells(1).Value
            txtsub.Text = .Cells(2).Value
            txtsched.Text = .Cells(3).Value
            txtsem.Text = .Cells(4).Value
            txtgrade.Text = .Cells(5).Value
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ' SelectedValue is the chosen teacher's id, not the shown name, and it is bound as
        ' teacher_id.
        SetParams(ComboBox1.SelectedValue, txtsub.Text, txtsem.Text, txtsy.Text, txtsched.Text, txtunit.Text, txtgrade.Text)
        myInsert("INSERT INTO schedules (teacher_id, subject, semester, sy, schedule, units, grade) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)")
        mySelectQuery("SELECT * FROM schedules WHERE teacher_id = @p0 AND subject = @p1 AND semester = @p2 AND sy = @p3 AND schedule = @p4 AND units = @p5 AND grade = @p6")
        Checkresult("add")
        List()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        SetParams(DataGridView1.CurrentRow.Cells(0).Value)
        myDelete("DELETE FROM schedules WHERE id = @p0")
        List()
        Checkresult("DELETE")
    End Sub
End Class
