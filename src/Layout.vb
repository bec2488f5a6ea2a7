Module Layout
    ' Puts a form's fields one under the other, each after its label (labels comma-separated).
    Public Sub LayFields(ByVal form As Form, ByVal labels As String, ByVal ParamArray fields() As Control)
        Dim names = labels.Split(","c)
        For i As Integer = 0 To fields.Length - 1
            form.Controls.Add(New Label With {.Text = names(i), .Location = New Point(12, 15 + 30 * i), .AutoSize = True})
            fields(i).SetBounds(110, 12 + 30 * i, 180, 0, BoundsSpecified.Location Or BoundsSpecified.Width)
            form.Controls.Add(fields(i))
        Next
    End Sub

    ' Gives an unbound grid one column for each comma-separated header.
    Public Sub AddColumns(ByVal grid As DataGridView, ByVal headers As String)
        For Each header In headers.Split(","c)
            grid.Columns.Add(header, header)
        Next
    End Sub
End Module
