Imports DrabeTec.My.MyProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the real forms against MariaDB. A timer on the test's thread answers each message box and keeps its text,
' and runs Pending inside the dialog that the next click opens.
Public MustInherit Class FormTest
    Implements IDisposable
    Protected ReadOnly Messages As New List(Of String)
    Protected Pending As Action
    Private WithEvents Ticker As New Timer With {.Interval = 100}

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                f.Close()
            End If
        Next
        Dim stepNow = Pending
        Pending = Nothing
        If stepNow IsNot Nothing Then Forms.MainForm.BeginInvoke(stepNow)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
    End Sub

    Protected Function Started() As DrabeTec.MainForm
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        Ticker.Start()
        Forms.MainForm.Show()
        Return Forms.MainForm
    End Function

    Protected Sub AdminLogin(ByVal name As String, ByVal password As String)
        Pending = Sub()
                      Forms.frmadminlogin.TextBox1.Text = name
                      Forms.frmadminlogin.TextBox2.Text = password
                      Forms.frmadminlogin.btnLogin.PerformClick()
                      Forms.frmadminlogin.Close()
                  End Sub
        Forms.MainForm.logad.PerformClick()
    End Sub

    Protected Sub StudentLogin(ByVal id As String)
        Forms.MainForm.logstudent.PerformClick()
        Forms.frmstudentlogin.TextBox1.Text = id
        Forms.frmstudentlogin.btnLogin.PerformClick()
    End Sub

    Protected Function AsAdmin() As DrabeTec.MainForm
        Dim main = Started()
        AdminLogin("admin", "admin")
        Return main
    End Function

    ' The grid's row whose cell in the column (the second one unless named) holds the value, or Nothing.
    Protected Function Row(ByVal grid As DataGridView, ByVal value As String, Optional ByVal column As Integer = 1) As DataGridViewRow
        Return grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells(column).Value) = value)
    End Function

    ' Selects the row as a user's click on it does.
    Protected Sub Click(ByVal row As DataGridViewRow)
        row.DataGridView.CurrentCell = row.Cells(1)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(row.DataGridView, {New DataGridViewCellEventArgs(1, row.Index)})
    End Sub
End Class
