' Stand-in for Crystal Reports, a report renderer that no registry serves: only the members DrabeTec calls.
' A report file must exist to be loaded; the viewer shows the report's data as a table, not a laid-out report.
Namespace CrystalReports.Engine
    Public Class ReportDocument
        Public Table As Global.System.Data.DataTable

        Public Sub Load(ByVal path As String)
            If Not Global.System.IO.File.Exists(path) Then Throw New Global.System.IO.FileNotFoundException("Report not found", path)
        End Sub

        Public Sub SetDataSource(ByVal data As Global.System.Data.DataTable)
            Table = data
        End Sub
    End Class
End Namespace

Namespace Windows.Forms
    Public Class CrystalReportViewer
        Inherits Global.System.Windows.Forms.DataGridView

        Private Report As CrystalReports.Engine.ReportDocument

        Public Property ReportSource As Object
            Get
                Return Report
            End Get
            Set(ByVal value As Object)
                Report = value
                DataSource = Report.Table
            End Set
        End Property
    End Class
End Namespace
