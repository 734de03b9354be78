Namespace Objects
''' <summary>
''' What ReportLogic needs of a report: the layout file, title, stored procedure and, for reports
''' without a procedure (X-Out, Z-Out), the data set handed in by the caller.
''' </summary>
Public Interface IReportBase
    Property ReportFileName() As String
    Property Title() As String
    Property StoredProcedure() As String
    Property ReportDataSet() As System.Data.DataSet
End Interface
End Namespace
