''' <summary>
''' Form whose viewer control shows the report document given to its constructor.
''' </summary>
Public Class ReportPreview
    Public Sub New(ByRef reportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        InitializeComponent()
        CrystalReportViewer1.ReportSource = reportDoc
    End Sub
End Class
