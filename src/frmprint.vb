''' <summary>
''' Window whose report viewer fills the client area; Print on the results form shows it with the
''' averages table.
''' </summary>
Public Class frmprint
    Inherits Form

    Friend WithEvents CrystalReportViewer1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Evaluation results report"
        ClientSize = New Size(500, 300)
        Controls.Add(CrystalReportViewer1)
    End Sub
End Class
