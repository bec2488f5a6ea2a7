Public Class frmprint
    Inherits Form

    Friend WithEvents CrystalReportViewer1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
