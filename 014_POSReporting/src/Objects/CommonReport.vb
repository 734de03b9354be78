' Holds the settings one report needs: the report file to load, the title shown on it, the stored
' procedure name and a DataSet with its data. The constructor fills the first three, while
' ReportDataSet stays Nothing until assigned. Through IReportBase, its subclasses for sales and
' inventory reports expose the same four properties.
Namespace Objects
Public Class CommonReport
    Implements IReportBase

    Private _fileName As String
    Private _title As String
    Private _storedProcedure As String
    Private _reportDataSet As DataSet

    Public Property ReportFileName() As String Implements IReportBase.ReportFileName
        Get
            Return Me._fileName
        End Get
        Set(ByVal value As String)
            Me._fileName = value
        End Set
    End Property

    Public Property Title() As String Implements IReportBase.Title
        Get
            Return Me._title
        End Get
        Set(ByVal value As String)
            Me._title = value
        End Set
    End Property

    Public Property StoredProcedure() As String Implements IReportBase.StoredProcedure
        Get
            Return Me._storedProcedure
        End Get
        Set(ByVal value As String)
            Me._storedProcedure = value
        End Set
    End Property

    ''' <summary>
    ''' Arguments are stored as given, without validation, so Nothing is accepted for any of them.
    ''' </summary>
    Public Sub New(ByVal reportFileName As String, ByVal reportTitle As String, ByVal storedProcedure As String)
        Me._fileName = reportFileName
        Me._title = reportTitle
        Me._storedProcedure = storedProcedure
    End Sub

    Public Property ReportDataSet() As System.Data.DataSet Implements IReportBase.ReportDataSet
        Get
            Return Me._reportDataSet
        End Get
        Set(ByVal value As System.Data.DataSet)
            Me._reportDataSet = value
        End Set
    End Property
End Class


End Namespace
