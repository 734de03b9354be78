' Builds and prints Crystal Reports for the point-of-sale program along two paths. PrintInvoice
' fills the Invoice layout directly from transaction, item, tax, payment and note queries, then
' sends it to a printer. Listing reports need the parameterized constructor, which fills a lookup
' of report definitions keyed by enum name, selects the active one and stores grouping, sort and
' filter settings. ShowReport or PrintReport then fetch data by report type, load the layout from
' the application's Reports folder, bind the data and set headers before displaying or printing.
' The document and loading helpers come from the inherited ReportingBase, whose reportDoc is
' released on Dispose.
Imports POS.Reporting.Objects
Imports System.Text
Imports POS.Reporting.Data
Imports POS.Reporting._CrystalReportingAssistant
Imports CalteTia.Business.MessageBoxEx
Imports POS.GlobalObjects

''' <summary>
''' Holds one active report at a time; an instance made with New() has an empty lookup, so
''' SetReportType on it throws KeyNotFoundException and only PrintInvoice is usable.
''' </summary>
Public Class ReportLogic
    Inherits ReportingBase
    Implements IDisposable

#Region " Private Variables "
    ''' <summary>
    ''' Keys are ReportTypeEnum names such as "SalesReportDetail", filled once by LoadReportDetail.
    ''' </summary>
    Private _reports As New Dictionary(Of String, IReportBase)
    ''' <summary>
    ''' Set by SetReportType; supplies the file name, title and stored procedure that
    ''' ConfigureReport and GetReportData read.
    ''' </summary>
    Private _activeReport As IReportBase
    Private _reportType As ReportTypeEnum
    ''' <summary>
    ''' DataView expressions applied in GetReportData; Nothing for both returns the fetched table
    ''' unchanged.
    ''' </summary>
    Private _rowFilter As String
    Private _sortByColumn As String
#End Region

#Region " Public variables "
    ''' <summary>
    ''' Each member's ToString must match a key added in LoadReportDetail, because SetReportType
    ''' looks entries up by name.
    ''' </summary>
    Public Enum ReportTypeEnum
        CustomerDetail
        UserDetail
        InventoryReportDetail
        InventoryReportSummary
        InventoryReorderReport
        InventoryReceivedReport
        SalesReportDetail
        SalesReportSummary
        SalesReportByTranDetail
        SalesReportByTranSummary
        VoidReportByTranDetail
        VoidReportByTranSummary
        SalesTaxReport
        XOutReport
        ZOutReport
        Invoice
        PaymentReport
    End Enum
#End Region

#Region " Properties "
    Public ReadOnly Property Report() As IReportBase
        Get
            Return _activeReport
        End Get
    End Property
#End Region

#Region " Print Invoice "
    Public Sub PrintInvoice(ByVal transactionId As Integer, ByVal printerName As String, Optional ByVal hidePrices As Boolean = False, Optional ByVal hideTotals As Boolean = False)
        ' Any exception anywhere in the invoice build ends the method without printing and without
        ' reporting the error.
        Try
            InitializeReport()

            ' The trailing separator is trimmed so a base directory ending in "\" is not doubled
            ' before "\Reports\Invoice.rpt"; nothing prints if the file fails to load.
            If LoadFile(AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & "\Reports\Invoice.rpt") Then
                Dim reportData As New Data.ReportData(Nothing)

                Dim transactionItemData As DataTable = reportData.GetTransactionItem_SEL_ByTransactionId(transactionId)
                ' The actual sales price is exposed under the SalesPrice name the layout binds to;
                ' ReportColumn1 is added to carry each item's first note.
                transactionItemData.Columns("ActualSalesPrice").ColumnName = "SalesPrice"
                transactionItemData.Columns.Add("ReportColumn1")

                If Not transactionItemData Is Nothing AndAlso transactionItemData.Rows.Count > 0 Then
                    For Each row As DataRow In transactionItemData.Rows
                        ' Per-row Try: a failure on one row leaves that row's note and prices as
                        ' fetched and moves on to the next row.
                        Try
                            Dim itemNotes As DataTable = reportData.GetNote_SEL(CType(row("TransactionItemId").ToString, Integer), "Transaction Item")

                            If Not itemNotes Is Nothing AndAlso itemNotes.Rows.Count > 0 Then
                                row("ReportColumn1") = itemNotes.Rows(0)("Note").ToString
                            End If

                            ' Both unit and extended prices are zeroed, so the printed lines show
                            ' no amounts.
                            If hidePrices Then
                                row("SalesPrice") = 0
                                row("ExtSalesPrice") = 0
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                End If

                Me.reportDoc.SetDataSource(transactionItemData)

                ' Subreport names must match those in the Invoice layout, or the lookup fails and
                ' the whole invoice is abandoned.
                Me.reportDoc.Subreports("Invoice_Tax_Detail").SetDataSource(reportData.GetTransaction_SEL_SalesTax(transactionId))

                Dim refundData As DataTable = reportData.GetTransactionPayment_SEL(transactionId)
                ' ChangeDue rows are removed so only tendered payments are listed and summed
                ' below; ToTable copies the filtered view into a new table.
                refundData.DefaultView.RowFilter = "PaymentType<>'ChangeDue'"
                refundData = refundData.DefaultView.ToTable()

                Me.reportDoc.Subreports("Invoice_Payment_Detail").SetDataSource(refundData)

                Dim totalTenderedAmount As Decimal
                Dim isCreditPayment As Boolean

                ' Sums tendered amounts and flags any Credit payment; a parse failure stops the
                ' loop at that row, leaving the total partial.
                Try
                    For Each row As DataRow In refundData.Rows
                        If Not row("PaymentType") Is DBNull.Value AndAlso row("PaymentType").ToString = "Credit" Then
                            isCreditPayment = True
                        End If

                        totalTenderedAmount += Decimal.Parse(row("Amount").ToString)
                    Next
                Catch ex As Exception
                End Try

                Dim transactionData As DataTable = reportData.GetTransaction_SEL(transactionId)
                ' First transaction row, or Nothing when none is found; the parameters below fall
                ' back to "N/A" or zero in that case.
                Dim tDataRow As DataRow = If(transactionData Is Nothing OrElse transactionData.Rows.Count = 0, Nothing, transactionData.Rows(0))

                ' The original-transaction field starts hidden and is shown only when
                ' OwnerTransactionId is nonzero and that transaction is found; OwnerTransactionId
                ' 0 keeps it hidden.
                Me.reportDoc.SetParameterValue("OrigTranNumber", "N/A")
                Me.reportDoc.ReportDefinition.ReportObjects("txtOrigTranNumber").ObjectFormat.EnableSuppress = True

                If Not tDataRow Is Nothing AndAlso Integer.Parse(tDataRow("OwnerTransactionId").ToString) <> 0 Then
                    Dim origTransaction As DataTable = reportData.GetTransaction_SEL(Integer.Parse(tDataRow("OwnerTransactionId").ToString))

                    If Not origTransaction Is Nothing AndAlso origTransaction.Rows.Count > 0 Then
                        Me.reportDoc.SetParameterValue("OrigTranNumber", Integer.Parse(origTransaction.Rows(0)("TransactionNumber").ToString).ToString)
                        Me.reportDoc.ReportDefinition.ReportObjects("txtOrigTranNumber").ObjectFormat.EnableSuppress = False
                    End If
                End If

                Dim noteDt As DataTable = reportData.GetNote_SEL(transactionId, "Transaction")

                ' An absent, empty or null note becomes Nothing, which both blanks
                ' TransactionNotes and suppresses the TranNotes section further down.
                If noteDt Is Nothing OrElse noteDt.Rows.Count = 0 OrElse Not noteDt.Columns.Contains("Note") OrElse noteDt.Rows(0)("Note") Is DBNull.Value Then
                    noteDt = Nothing
                End If

                ' Builds the multi-line store address from non-blank parts; the "City, State
                ' Postal" line appears only when all three are filled.
                Dim sbAddress1 As New StringBuilder
                If Not GlobalObjects.Options.Address1 Is Nothing AndAlso GlobalObjects.Options.Address1.Trim() <> "" Then
                    sbAddress1.AppendLine(GlobalObjects.Options.Address1)
                End If
                If Not GlobalObjects.Options.Address2 Is Nothing AndAlso GlobalObjects.Options.Address2.Trim() <> "" Then
                    sbAddress1.AppendLine(GlobalObjects.Options.Address2)
                End If
                If Not GlobalObjects.Options.City Is Nothing AndAlso Not GlobalObjects.Options.State Is Nothing AndAlso Not GlobalObjects.Options.PostalCode Is Nothing AndAlso GlobalObjects.Options.City.Trim() <> "" AndAlso GlobalObjects.Options.State.Trim() <> "" AndAlso GlobalObjects.Options.PostalCode.Trim() <> "" Then
                    sbAddress1.AppendLine(String.Format("{0}, {1} {2}", GlobalObjects.Options.City, GlobalObjects.Options.State, GlobalObjects.Options.PostalCode))
                End If
                ' Phones equal to the empty input mask "(   )    -" are treated as unset and
                ' skipped.
                If Not GlobalObjects.Options.Phone1 Is Nothing AndAlso GlobalObjects.Options.Phone1 <> "(   )    -" Then
                    sbAddress1.AppendLine(GlobalObjects.Options.Phone1)
                End If
                If Not GlobalObjects.Options.Phone2 Is Nothing AndAlso GlobalObjects.Options.Phone2 <> "(   )    -" Then
                    sbAddress1.AppendLine(GlobalObjects.Options.Phone2)
                End If
                ' A final blank line is appended after the address.
                sbAddress1.AppendLine(" ")

                Me.reportDoc.SetParameterValue("PrintedBy", If(tDataRow Is Nothing, "N/A", tDataRow("UserName").ToString))
                Me.reportDoc.SetParameterValue("Terminal", If(tDataRow Is Nothing, "N/A", tDataRow("TerminalDescr").ToString))
                Me.reportDoc.SetParameterValue("DateRange", If(tDataRow Is Nothing, "N/A", tDataRow("DateEntered").ToString))
                Me.reportDoc.SetParameterValue("TranType", If(tDataRow Is Nothing, "N/A", tDataRow("TypeDescr").ToString))
                Me.reportDoc.SetParameterValue("TranNumber", If(tDataRow Is Nothing, "N/A", tDataRow("TransactionNumber").ToString))
                Me.reportDoc.SetParameterValue("CustomerInfo", If(tDataRow Is Nothing, "N/A", tDataRow("CustomerNumber").ToString))
                Me.reportDoc.SetParameterValue("CustSCBal", If(tDataRow Is Nothing, "0.00", tDataRow("StoreCreditBalance").ToString))

                ' The customer block is hidden when there is no transaction row or the CustomerId
                ' is null or 0.
                If tDataRow Is Nothing OrElse tDataRow("CustomerId") Is DBNull.Value OrElse Integer.Parse(tDataRow("CustomerId").ToString) = 0 Then
                    Me.reportDoc.ReportDefinition.ReportObjects("txtCustomerInfo").ObjectFormat.EnableSuppress = True
                End If

                Me.reportDoc.SetParameterValue("QuantityDecimalPlaces", GlobalObjects.Options.QuantityDecimalPlaces)
                ' The business name prints only when registered; otherwise the evaluation banner
                ' takes its place.
                Me.reportDoc.SetParameterValue("BusinessName", If(GlobalObjects.Options.Registered = GlobalObjects.Options.RegisteredTypeEnum.Yes, GlobalObjects.Options.BusinessName, "*** EVALUATION MODE ***"))
                Me.reportDoc.SetParameterValue("BusinessAddress", sbAddress1.ToString)
                Me.reportDoc.SetParameterValue("Total", If(tDataRow Is Nothing, 0, tDataRow("Total").ToString))
                ' Change is Total minus the tendered sum, so a total of 20.00 with 25.00 tendered
                ' gives -5.00.
                Me.reportDoc.SetParameterValue("Change", CDec(If(tDataRow Is Nothing, 0, tDataRow("Total").ToString)) - totalTenderedAmount)

                ' Refund receipts hide the ChangeDue section entirely.
                If Not tDataRow Is Nothing AndAlso tDataRow("TypeDescr").ToString = "Refund" Then
                    Me.reportDoc.ReportDefinition.Sections("ChangeDue").SectionFormat.EnableSuppress = True
                End If

                ' Caption precedence: both hide flags give the gift caption, hideTotals alone
                ' gives the temporary one, then a Void type or nonzero transactionVoidId gives the
                ' voided caption; otherwise the caption object is hidden.
                If hidePrices AndAlso hideTotals Then
                    Me.reportDoc.SetParameterValue("SpecialCaption", "*** GIFT RECEIPT ***")
                ElseIf Not hidePrices And hideTotals Then
                    Me.reportDoc.SetParameterValue("SpecialCaption", "*** TEMPORARY RECEIPT ***")
                ElseIf (If(tDataRow Is Nothing, "N/A", tDataRow("TypeDescr").ToString) = "Void" OrElse Integer.Parse(tDataRow("transactionVoidId").ToString) <> 0) Then
                    Me.reportDoc.SetParameterValue("SpecialCaption", "*** TRANSACTION VOIDED ***")
                Else
                    Me.reportDoc.SetParameterValue("SpecialCaption", "N/A")
                    Me.reportDoc.ReportDefinition.ReportObjects("SpecialCaption1").ObjectFormat.EnableSuppress = True
                End If

                Me.reportDoc.SetParameterValue("TransactionNotes", If(noteDt Is Nothing, "", noteDt.Rows(0)("Note").ToString))
                Me.reportDoc.SetParameterValue("StoreNotes", GlobalObjects.Options.ReceiptFooterNotes)
                ' Each notes section is suppressed exactly when its text is absent, so empty notes
                ' leave no blank band.
                Me.reportDoc.ReportDefinition.Sections("TranNotes").SectionFormat.EnableSuppress = noteDt Is Nothing
                Me.reportDoc.ReportDefinition.Sections("StoreNotes").SectionFormat.EnableSuppress = String.IsNullOrEmpty(GlobalObjects.Options.ReceiptFooterNotes)

                ' With hideTotals, every report-footer section except the two notes sections is
                ' suppressed; otherwise the signature section shows only for credit payments on
                ' non-refund transactions.
                If hideTotals Then
                    For Each section As CrystalDecisions.CrystalReports.Engine.Section In Me.reportDoc.ReportDefinition.Sections
                        If section.Kind = CrystalDecisions.Shared.AreaSectionKind.ReportFooter AndAlso Not section.Name = "TranNotes" AndAlso Not section.Name = "StoreNotes" Then
                            section.SectionFormat.EnableSuppress = True
                        End If
                    Next
                Else
                    Me.reportDoc.ReportDefinition.Sections("CreditSignature").SectionFormat.EnableSuppress = (Not isCreditPayment OrElse (Not tDataRow Is Nothing AndAlso tDataRow("TypeDescr").ToString = "Refund"))
                End If

                PrintReportToPrinter(printerName)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " New() "
    ''' <summary>
    ''' Leaves the report lookup empty; suited only to PrintInvoice.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal reportType As ReportTypeEnum, ByVal groupBy_ColumnList As String, ByVal sortBy_Column As String, Optional ByVal rowFilter As String = Nothing)
        ' Must run before SetReportType, which reads the lookup this fills.
        LoadReportDetail()

        SetReportType(reportType)
        ' GroupByColumnList is inherited and passed by GetReportData to the inventory and sales
        ' queries.
        Me.GroupByColumnList = groupBy_ColumnList
        _sortByColumn = sortBy_Column
        _rowFilter = rowFilter
    End Sub
#End Region

#Region " SetReportType(), LoadReportDetail() "
    ''' <summary>
    ''' Enum name becomes the key; a type not registered in LoadReportDetail raises
    ''' KeyNotFoundException.
    ''' </summary>
    Public Sub SetReportType(ByVal reportType As ReportTypeEnum)
        _reportType = reportType
        _activeReport = _reports(reportType.ToString)
    End Sub

    ''' <summary>
    ''' Paths are relative to the program folder (the application base, where the Reports folder is copied). Calling this twice throws ArgumentException
    ''' on the duplicate keys.
    ''' </summary>
    Private Sub LoadReportDetail()
        _reports.Add(ReportTypeEnum.CustomerDetail.ToString, New CommonReport("\Reports\Customer_Detail.rpt", "Customer Report - Detail", "Customer_SEL"))
        _reports.Add(ReportTypeEnum.UserDetail.ToString, New CommonReport("\Reports\User_Detail.rpt", "Employee Report", "User_SEL"))

        _reports.Add(ReportTypeEnum.InventoryReportDetail.ToString, New InventoryReport("\Reports\Inventory_Detail.rpt", "Inventory Report - Detail", "Report_InventoryReport_ByAttributeList"))
        _reports.Add(ReportTypeEnum.InventoryReportSummary.ToString, New InventoryReport("\Reports\Inventory_Summary.rpt", "Inventory Report - Summary", "Report_InventoryReport_ByAttributeList"))
        _reports.Add(ReportTypeEnum.InventoryReorderReport.ToString, New InventoryReport("\Reports\Inventory_Reorder.rpt", "Inventory Reorder Report", "Report_Inventory_ReorderReport"))
        _reports.Add(ReportTypeEnum.InventoryReceivedReport.ToString, New InventoryReport("\Reports\Inventory_Receiving.rpt", "Inventory Receiving Report", "Report_InventoryReceiving_SEL"))

        _reports.Add(ReportTypeEnum.SalesReportDetail.ToString, New SalesReport("\Reports\Sales_Detail.rpt", "Sales Report - Detail", "Report_TransactionDetail_ByDateRange"))
        _reports.Add(ReportTypeEnum.SalesReportSummary.ToString, New SalesReport("\Reports\Sales_Summary.rpt", "Sales Report - Summary", "Report_TransactionDetail_ByDateRange"))
        _reports.Add(ReportTypeEnum.SalesReportByTranDetail.ToString, New SalesReport("\Reports\Sales_DetailByTran.rpt", "Sales Report By Transaction - Detail", "Report_TransactionDetail_ByDateRange"))
        _reports.Add(ReportTypeEnum.SalesReportByTranSummary.ToString, New SalesReport("\Reports\Sales_SummaryByTran.rpt", "Sales Report By Transaction - Summary", "Report_TransactionDetail_ByDateRange"))
        ' Void reports reuse the by-transaction sales layouts and differ here only by title;
        ' GetReportData passes the SalesReport's ShowVoidsOnly to the query.
        _reports.Add(ReportTypeEnum.VoidReportByTranDetail.ToString, New SalesReport("\Reports\Sales_DetailByTran.rpt", "Void Report By Transaction - Detail", "Report_TransactionDetail_ByDateRange"))
        _reports.Add(ReportTypeEnum.VoidReportByTranSummary.ToString, New SalesReport("\Reports\Sales_SummaryByTran.rpt", "Void Report By Transaction - Summary", "Report_TransactionDetail_ByDateRange"))
        _reports.Add(ReportTypeEnum.SalesTaxReport.ToString, New SalesReport("\Reports\Sales_TaxBreakdown.rpt", "Sales Tax Breakdown", "Report_SalesTax_SEL"))
        ' X-Out and Z-Out have no stored procedure; GetReportData reads their data from the report
        ' object's own ReportDataSet.
        _reports.Add(ReportTypeEnum.XOutReport.ToString, New CommonReport("\Reports\XOut_Report.rpt", "Close Terminal (X-Out) Report", ""))
        _reports.Add(ReportTypeEnum.ZOutReport.ToString, New CommonReport("\Reports\ZOut_Report.rpt", "Store Close (Z-Out) Report", ""))
        _reports.Add(ReportTypeEnum.Invoice.ToString, New CommonReport("\Reports\Invoice.rpt", "", ""))
        _reports.Add(ReportTypeEnum.PaymentReport.ToString, New SalesReport("\Reports\Payment_Report.rpt", "", "Report_TransactionPayment_ByDateRange"))
    End Sub
#End Region

#Region " ShowReport(), PrintReport() "
    ''' <summary>
    ''' Shares ConfigureReport with PrintReport and differs only in handing the result to
    ''' DisplayReport instead of a printer.
    ''' </summary>
    Public Sub ShowReport(Optional ByVal adjustGrouping As Boolean = True, Optional ByVal adjustSorting As Boolean = True, Optional ByVal printerName As String = Nothing)
        If ConfigureReport(adjustGrouping, adjustSorting) Then
            Me.DisplayReport(printerName)
        End If
    End Sub

    Public Sub PrintReport(Optional ByVal adjustGrouping As Boolean = True, Optional ByVal adjustSorting As Boolean = True, Optional ByVal printerName As String = Nothing)
        If ConfigureReport(adjustGrouping, adjustSorting) Then
            PrintReportToPrinter(printerName)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when data has rows, the layout loads and the data binds; empty or missing
    ''' data shows a warning naming the report and returns False.
    ''' </summary>
    Private Function ConfigureReport(Optional ByVal adjustGrouping As Boolean = True, Optional ByVal adjustSorting As Boolean = True) As Boolean
        ' Pumps pending window messages before the data fetch, which may take a while.
        Application.DoEvents()

        Dim reportDataTable As DataTable = GetReportData()

        If Not reportDataTable Is Nothing AndAlso reportDataTable.Rows.Count > 0 Then
            Me.InitializeReport()

            If Me.LoadFile(AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & _activeReport.ReportFileName) Then
                If SetDateSource(reportDataTable) Then
                    SetHeaderFooterInfo(_activeReport.Title)

                    If adjustGrouping Then
                        AdjustGroupNameFormulas()
                    End If

                    Return True
                End If
            End If
        Else
            Dim dateRangeInfo As String = Nothing

            ' The date range line is added only when both dates are set; "g" gives the general
            ' short date and time.
            If Not Me.BeginDate Is Nothing AndAlso Not Me.EndDate Is Nothing Then
                dateRangeInfo = String.Format("{0}Date Range: {1} - {2}", ControlChars.NewLine,
                                              CType(Me.BeginDate, Date).ToString("g"), CType(Me.EndDate, Date).ToString("g"))
            End If

            MessageBoxEx.Show(String.Format("There were no records found for the selected report or date range.{0}{0}Report: {1}{0}{2}",
                                            ControlChars.NewLine, _activeReport.Title, dateRangeInfo),
                              "No Records to Report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Picks the data call by report type; each call reads the active report's stored procedure
    ''' through the ReportData object.
    ''' </summary>
    Private Function GetReportData() As DataTable
        Dim reportDataTable As DataTable
        Dim reportDataObject As New ReportData(_activeReport.StoredProcedure)

        Select Case _reportType
            Case ReportTypeEnum.InventoryReportDetail, ReportTypeEnum.InventoryReportSummary, ReportTypeEnum.InventoryReorderReport
                reportDataTable = reportDataObject.GetInventoryReportData(Me.GroupByColumnList)
            Case ReportTypeEnum.InventoryReceivedReport
                reportDataTable = reportDataObject.GetInventoryReceivedReportData(CType(_activeReport, InventoryReport).ReceivedId)
            Case ReportTypeEnum.SalesReportDetail, ReportTypeEnum.SalesReportSummary, ReportTypeEnum.SalesReportByTranDetail,
                ReportTypeEnum.SalesReportByTranSummary, ReportTypeEnum.VoidReportByTranDetail, ReportTypeEnum.VoidReportByTranSummary
                reportDataTable = reportDataObject.GetSalesReportData(Me.GroupByColumnList, Me.BeginDate, Me.EndDate, CType(_activeReport, SalesReport).ShowVoidsOnly, CustomerId)
            Case ReportTypeEnum.SalesTaxReport
                reportDataTable = reportDataObject.GetSalesTaxReportData(Me.BeginDate, Me.EndDate)
            Case ReportTypeEnum.CustomerDetail, ReportTypeEnum.UserDetail
                reportDataTable = reportDataObject.GetData_BusinessId()
            Case ReportTypeEnum.PaymentReport
                reportDataTable = reportDataObject.GetTransactionPaymentReportData(Me.BeginDate, Me.EndDate, CType(_activeReport, SalesReport).ShowVoidsOnly, CustomerId)
            Case ReportTypeEnum.XOutReport, ReportTypeEnum.ZOutReport
                ' Uses the first table already held by the report object, so that data set must be
                ' filled before the report runs.
                reportDataTable = _activeReport.ReportDataSet.Tables(0)
            Case Else
                ' Invoice lands here and yields Nothing, so ConfigureReport reports no records;
                ' invoices go through PrintInvoice instead.
                reportDataTable = Nothing
        End Select

        If reportDataTable Is Nothing Then
            Return Nothing
        ElseIf _sortByColumn Is Nothing AndAlso _rowFilter Is Nothing Then
            Return reportDataTable
        Else
            If Not _sortByColumn Is Nothing Then
                reportDataTable.DefaultView.Sort = _sortByColumn
            End If

            If Not _rowFilter Is Nothing Then
                reportDataTable.DefaultView.RowFilter = _rowFilter
            End If

            Return reportDataTable.DefaultView.ToTable
        End If
    End Function
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Releases the report document and the lookup only when called from Dispose();
        ' disposedValue is set either way, so later calls do nothing.
        If Not disposedValue Then
            If disposing Then
                If Not Me.reportDoc Is Nothing Then
                    Me.reportDoc.Dispose()
                End If

                _reports.Clear()
                _reports = Nothing

                _activeReport = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Skips finalization, since the resources were already released above.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
