''' <summary>
''' Lets an administrator list accounts and add new ones with a username, password and user type.
''' Load fills the grid, and clicking a row copies its values into the fields. Add inserts the
''' fields' values, checks that the row now exists and reloads the grid.
''' </summary>
Public Class frmaccount
    Inherits Form

    Friend WithEvents TextBox1, TextBox2 As New TextBox
    Friend WithEvents ComboBox1 As New ComboBox
    Friend WithEvents btnAdd As New Button With {.Text = "Add", .Location = New Point(310, 10)}
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(12, 105), .Size = New Size(460, 220)}

    Public Sub New()
        Text = "Accounts"
        ClientSize = New Size(484, 337)
        LayFields(Me, "Username,Password,User type", TextBox1, TextBox2, ComboBox1)
        ComboBox1.Items.AddRange({"Administrator", "User"})
        AddColumns(DataGridView1, "Id,Username,Password,User type")
        Controls.AddRange({btnAdd, DataGridView1})
    End Sub

    Private Sub List(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mySelectQuery("SELECT id, username, password, user_type FROM accounts")
        LoadData(DataGridView1, "addaccount")
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        With DataGridView1.CurrentRow
            ' Cell 0 is the Id, so cells 1 to 3 map to the three fields in layout order.
            TextBox1.Text = .Cells(1).Value
            TextBox2.Text = .Cells(2).Value
            ComboBox1.Text = .Cells(3).Value
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        SetParams(TextBox1.Text, TextBox2.Text, ComboBox1.Text)
        myInsert("INSERT INTO accounts (username, password, user_type) VALUES (@p0, @p1, @p2)")
        ' Reuses the values bound for the insert, so this check finds the new row only if nothing
        ' rebinds @p0 to @p2 in between.
        mySelectQuery("SELECT * FROM accounts WHERE username = @p0 AND password = @p1 AND user_type = @p2")
        Checkresult("add")
        List(sender, e)
    End Sub
End Class
