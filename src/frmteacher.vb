Public Class frmteacher
    Inherits Form

    Friend WithEvents TextBox1, TextBox2 As New TextBox
    Friend WithEvents btnAdd As New Button With {.Text = "Add", .Location = New Point(310, 10)}
    Friend WithEvents btnUpdate As New Button With {.Text = "Update", .Location = New Point(310, 40)}
    Friend WithEvents btnDelete As New Button With {.Text = "Delete", .Location = New Point(310, 70)}
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(12, 105), .Size = New Size(460, 220)}

    Public Sub New()
        Text = "Teachers"
        ClientSize = New Size(484, 337)
        LayFields(Me, "Name,Department", TextBox1, TextBox2)
        AddColumns(DataGridView1, "Id,Name,Department")
        Controls.AddRange({btnAdd, btnUpdate, btnDelete, DataGridView1})
    End Sub

    Private Sub List(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mySelectQuery("SELECT id, name, department FROM teachers")
        LoadData(DataGridView1, "addteacher")
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Cell 0 holds the Id, so the name and department are cells 1 and 2.
        TextBox1.Text = DataGridView1.CurrentRow.Cells(1).Value
        TextBox2.Text = DataGridView1.CurrentRow.Cells(2).Value
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        SetParams(TextBox1.Text, TextBox2.Text)
        myInsert("INSERT INTO teachers (name, department) VALUES (@p0, @p1)")
        mySelectQuery("SELECT * FROM teachers WHERE name = @p0 AND department = @p1")
        Checkresult("add")
        List(sender, e)
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        ' The Id from cell 0 is @p2, so a row must be selected; the fields' current text replaces
        ' both columns.
        SetParams(TextBox1.Text, TextBox2.Text, DataGridView1.CurrentRow.Cells(0).Value)
        myUpdate("UPDATE teachers SET name = @p0, department = @p1 WHERE id = @p2")
        ' Reuses the three bound parameters to confirm that the row with that id now holds the new
        ' values.
        mySelectQuery("SELECT * FROM teachers WHERE name = @p0 AND department = @p1 AND id = @p2")
        Checkresult("Update")
        List(sender, e)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        SetParams(DataGridView1.CurrentRow.Cells(0).Value)
        ' Only the selected Id is bound, so the fields do not affect which teacher is removed.
        myDelete("DELETE FROM teachers WHERE id = @p0")
        List(sender, e)
        Checkresult("DELETE")
    End Sub
End Class
