Public Class frmaddstudent
    Inherits Form

    Friend WithEvents TextBox1, TextBox2, TextBox3, TextBox4 As New TextBox
    Friend WithEvents btnAdd As New Button With {.Text = "Add", .Location = New Point(310, 10)}
    Friend WithEvents btnUpdate As New Button With {.Text = "Update", .Location = New Point(310, 40)}
    Friend WithEvents btnDelete As New Button With {.Text = "Delete", .Location = New Point(310, 70)}
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(12, 135), .Size = New Size(560, 220)}

    Public Sub New()
        Text = "Students"
        ClientSize = New Size(584, 367)
        LayFields(Me, "ID No,First name,Last name,Grade", TextBox1, TextBox2, TextBox3, TextBox4)
        AddColumns(DataGridView1, "Id,ID No,First name,Last name,Grade")
        Controls.AddRange({btnAdd, btnUpdate, btnDelete, DataGridView1})
    End Sub

    Private Sub List(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mySelectQuery("SELECT id, IDNO, FNAME, LNAME, GRADE FROM students")
        LoadData(DataGridView1, "addstudent")
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        With DataGridView1.CurrentRow
            TextBox1.Text = .Cells(1).Value
            TextBox2.Text = .Cells(2).Value
            TextBox3.Text = .Cells(3).Value
            TextBox4.Text = .Cells(4).Value
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        SetParams(TextBox1.Text, TextBox2.Text, TextBox3.Text, TextBox4.Text)
        myInsert("INSERT INTO students (IDNO, FNAME, LNAME, GRADE) VALUES (@p0, @p1, @p2, @p3)")
        mySelectQuery("SELECT * FROM students WHERE IDNO = @p0 AND FNAME = @p1 AND LNAME = @p2 AND GRADE = @p3")
        Checkresult("add")
        List(sender, e)
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        ' The hidden Id in cell 0 becomes @p4 and picks the row to change, so a row must be
        ' selected first; the fields' current text replaces all four values.
        SetParams(TextBox1.Text, TextBox2.Text, TextBox3.Text, TextBox4.Text, DataGridView1.CurrentRow.Cells(0).Value)
        myUpdate("UPDATE students SET IDNO = @p0, FNAME = @p1, LNAME = @p2, GRADE = @p3 WHERE id = @p4")
        ' Finds a row only when the row with that id now holds exactly the four field values.
        mySelectQuery("SELECT * FROM students WHERE IDNO = @p0 AND FNAME = @p1 AND LNAME = @p2 AND GRADE = @p3 AND id = @p4")
        Checkresult("Update")
        List(sender, e)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        SetParams(DataGridView1.CurrentRow.Cells(0).Value)
        ' Only the Id is bound, so the text in the fields has no effect on which student is
        ' removed.
        myDelete("DELETE FROM students WHERE id = @p0")
        List(sender, e)
        ' The grid is reloaded before the result is checked, so the deleted row is already gone
        ' from view.
        Checkresult("DELETE")
    End Sub
End Class
