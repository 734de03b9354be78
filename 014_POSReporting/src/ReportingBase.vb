' Wraps one Crystal Reports document and the steps to fill and output it. InitializeReport creates
' the document and LoadFile loads a report file into it. The other helpers then read that file's
' parameter and formula definitions to set header text, group captions and detail suppression.
' Last, DisplayReport previews the report or PrintReportToPrinter prints it. The date and grouping
' properties are shared state, so they must be assigned before SetHeaderFooterInfo and
' AdjustGroupNameFormulas run.
#Region "Imports"
Imports POS.GlobalObjects
Imports System.IO
Imports System.Drawing.Printing
#End Region

Public Class ReportingBase

#Region "Public Variables"
    ''' <summary>
    ''' This is Nothing until InitializeReport runs, and every other helper dereferences it.
    ''' </summary>
    Protected Friend reportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
#End Region

#Region "Private Variables"
    Private _groupBy As String
    ''' <summary>
    ''' The dates are kept as text and converted with CDate in SetHeaderFooterInfo, so the text must
    ''' parse as a date in the current culture.
    ''' </summary>
    Private _beginDate As String
    Private _endDate As String
    Private _customerId As Integer
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Comma-separated captions, one per group level, are used in order by AdjustGroupNameFormulas.
    ''' Items are not trimmed.
    ''' </summary>
    Public Property GroupByColumnList() As String
        Get
            Return _groupBy
        End Get
        Set(ByVal value As String)
            _groupBy = value
        End Set
    End Property

    Public Property BeginDate() As String
        Get
            Return _beginDate
        End Get
        Set(ByVal value As String)
            _beginDate = value
        End Set
    End Property

    Public Property EndDate() As String
        Get
            Return _endDate
        End Get
        Set(ByVal value As String)
            _endDate = value
        End Set
    End Property

    Public Property CustomerId() As Integer
        Get
            Return _customerId
        End Get
        Set(ByVal value As Integer)
            _customerId = value
        End Set
    End Property
#End Region

#Region "Common Methods"
    Protected Friend Sub InitializeReport()
        reportDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
    End Sub

    ''' <summary>
    ''' Uses an exact, case-sensitive match on the loaded report's parameter names.
    ''' </summary>
    Protected Friend Function ReportContainsParameter(ByVal parameterName As String) As Boolean
        Dim param As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
        For Each param In Me.reportDoc.DataDefinition.ParameterFields
            If param.Name = parameterName Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Checks that the file exists first, so a missing file gives a warning and False instead of a
    ''' load attempt.
    ''' </summary>
    Protected Friend Function LoadFile(ByVal filename As String) As Boolean
        If System.IO.File.Exists(filename) Then
            Me.reportDoc.Load(filename)
            Return True
        Else
            MessageBoxEx.Show(String.Format("Report file '{0}' is missing.  Report preview aborted.", filename), "File Missing", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Any failure to bind the table is shown in a message box and returned as False.
    ''' </summary>
    Protected Friend Function SetDateSource(ByRef dt As DataTable) As Boolean
        Try
            Me.reportDoc.SetDataSource(dt)
            Return True
        Catch ex As Exception
            MessageBoxEx.Show(String.Format("Error setting report source: {0}", ex.Message), "Error setting report source", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Any exception is caught and discarded, so callers get no sign that the value was not
    ''' applied.
    ''' </summary>
    Protected Friend Sub SetParameterValue(ByVal name As String, ByVal value As Object)
        Try
            Me.reportDoc.SetParameterValue(name, value)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ReportTitle, PrintedBy and Terminal are set without checking that they exist, while
    ''' DateRange is set only when the report defines it.
    ''' </summary>
    Protected Friend Sub SetHeaderFooterInfo(ByVal reportTitle As String)
        Me.reportDoc.SetParameterValue("ReportTitle", reportTitle)
        Me.reportDoc.SetParameterValue("PrintedBy", Options.UserName)
        Me.reportDoc.SetParameterValue("Terminal", Options.TerminalDescr)
        If Me.ReportContainsParameter("DateRange") Then
            ' With both dates, this gives "Selected Range: begin thru end" in short date form. A
            ' begin date alone appears on both sides. With no begin date, DateRange stays unset
            ' even if EndDate has a value.
            If _beginDate IsNot Nothing AndAlso _endDate IsNot Nothing Then
                Me.reportDoc.SetParameterValue("DateRange", String.Format("Selected Range: {0} thru {1}", CDate(_beginDate).ToShortDateString, CDate(_endDate).ToShortDateString))
            ElseIf _beginDate IsNot Nothing Then
                Me.reportDoc.SetParameterValue("DateRange", String.Format("Selected Range: {0} thru {0}", CDate(_beginDate).ToShortDateString))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only formulas named GroupName… count, in definition order. For example, with "Store,Dept"
    ''' and first table Sales, the first one becomes "Store: "+{Sales.ReportColumn1}, the second
    ''' "Dept: "+{Sales.ReportColumn2}, and any later ones are set to Nothing.
    ''' </summary>
    Protected Friend Sub AdjustGroupNameFormulas()
        Dim index As Integer = 0
        Dim formulaField As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        For Each formulaField In Me.reportDoc.DataDefinition.FormulaFields
            If formulaField.Name.StartsWith("GroupName") Then
                If Not String.IsNullOrEmpty(_groupBy) AndAlso index <= _groupBy.Split(","c).Length - 1 Then
                    formulaField.Text = String.Format("""{0}: ""+{{{1}.{2}{3}}}", _groupBy.Split(","c)(index), Me.reportDoc.Database.Tables(0).Name, "ReportColumn", index + 1)
                Else
                    formulaField.Text = Nothing
                End If
                index += 1
            End If
        Next
    End Sub
#End Region

#Region "Show/Hide Details"
    Protected Friend Sub HideDetails()
        SuppressDetails(True)
    End Sub

    Protected Friend Sub ShowDetails()
        SuppressDetails(False)
    End Sub

    ''' <summary>
    ''' Sets the parameter only if the report defines it, so reports without it are left alone.
    ''' </summary>
    Protected Friend Sub SuppressDetails(ByVal suppress As Boolean)
        Dim param As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
        For Each param In Me.reportDoc.DataDefinition.ParameterFields
            If param.Name = "SuppressDetails" Then
                Me.reportDoc.SetParameterValue("SuppressDetails", suppress)
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Display Report"
    ''' <summary>
    ''' Matches installed printers without regard to case and returns the installed spelling, or
    ''' Nothing if no printer matches.
    ''' </summary>
    Private Function VerifyPrinter(ByVal printerName As String) As String
        For Each printer As String In PrinterSettings.InstalledPrinters
            If printer.ToUpper = printerName.ToUpper Then
                Return printer
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' ShowDialog blocks until the preview closes, then the form is disposed. The report document
    ''' is not disposed here.
    ''' </summary>
    Protected Friend Sub DisplayReport(ByVal printerName As String)
        Me.reportDoc.PrintOptions.PrinterName = VerifyPrinter(printerName)
        Dim frmReportPreview As ReportPreview = New ReportPreview(reportDoc)
        frmReportPreview.ShowDialog()
        frmReportPreview.Dispose()
    End Sub

    Protected Friend Sub PrintReportToPrinter(ByVal printerName As String)
        Try
            Me.reportDoc.PrintOptions.PrinterName = VerifyPrinter(printerName)
            ' Prints one uncollated copy, and the page arguments become 0. Print errors go to
            ' ExceptionHandler instead of propagating to the caller.
            Me.reportDoc.PrintToPrinter(1, False, Nothing, Nothing)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
        End Try
    End Sub
#End Region

End Class
