' Reconciles a cash drawer at closing by setting the counts the cashier enters against the totals
' the system recorded for the same terminal and period. GetCounts loads transaction counts,
' payment totals, discounts and drawer adjustments into private fields and read-only boxes, and it
' needs DrawerId and DateOpened to be set before it runs. As the cashier types denomination
' quantities and adds checks, UpdateCashTotals and UpdateTotal recompute the received figures. On
' OK, ReceiptImage builds one XOut data row and a text receipt. The drawer is then closed through
' DrawerLogic, and the result is printed either as a report or on the receipt printer.
Imports POS.GlobalObjects
Imports POS.GlobalObjects.GuiLogic
Imports POS.Drawer.Data
Imports POS.Reporting
Imports CalteTia.Business.DAL
Imports POS.Transaction.Data
Imports CalteTia.Business.MessageBoxEx
Imports CalteTia.Business.Input.Forms
Imports CalteTia.Business.Hardware

Namespace Forms

Public Class CashDrawerRecon
    Private _drwLogic As New DrawerLogic

    ''' <summary>
    ''' Holds one entry per check added, keyed by its list row, so two checks with the same amount
    ''' stay separate entries; the checks total is always summed from this whole dictionary.
    ''' </summary>
    Private _checkCollection As New Dictionary(Of ListViewItem, Decimal)
    ''' <summary>
    ''' Backing field for DrawerId; GetCounts uses it to fetch adjustment totals and btnOK_Click
    ''' uses it to close the drawer.
    ''' </summary>
    Private _drawerId As Integer

    Public Property DrawerId() As Integer
        Get
            Return _drawerId
        End Get
        Set(ByVal Value As Integer)
            _drawerId = Value
        End Set
    End Property

    ''' <summary>
    ''' System-side figures filled by GetCounts and read by ReceiptImage; the Amount fields are what
    ''' the reconciliation calls Actual, as opposed to the Received figures the cashier enters.
    ''' </summary>
    Private _CashAmount As Decimal
    Private _CreditAmount As Decimal
    Private _CheckAmount As Decimal
    Private _Store_CreditAmount As Decimal
    Private _EBTAmount As Decimal
    Private _Gift_CardAmount As Decimal
    Private _Trade_InAmount As Decimal
    Private _DiscountCount As Integer
    Private _DiscountAmount As Decimal
    Private _NoSaleCount As Integer
    Private _NoSaleAmount As Decimal
    Private _Sales As Decimal
    Private _Credits As Decimal
    Private _Refunds As Decimal
    Private _Voids As Decimal
    Private _CashAddAdjAmount As Decimal
    Private _CashRemAdjAmount As Decimal
    Private _CheckAdjAmount As Decimal
    Private _DateClosed As Date
    ''' <summary>
    ''' Created fresh by ReceiptImage with a single row; btnOK_Click reads that row for the
    ''' close-drawer call and hands the table to the report.
    ''' </summary>
    Private dtData As Global.POS.Reporting.POS.XOutDataTable

    Public Property DateOpened() As Date
        Get
            ' A blank or unparseable box yields the default Date instead of throwing.
            If IsDate(txtOpened.Text) = False Then
                Return Nothing
            End If
            Return CDate(txtOpened.Text)
        End Get
        Set(ByVal Value As Date)
            ' The two-digit year and 12-hour AM/PM format must still parse back through CDate
            ' under the current culture for the getter to work.
            txtOpened.Text = Value.ToString("MM/dd/yy hh:mm:ss tt")
        End Set
    End Property

    Public Property OpenedBy() As String
        Get
            Return txtOpenedBy.Text
        End Get
        Set(ByVal Value As String)
            txtOpenedBy.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Needs DrawerId and DateOpened set first, since both feed every query below. Each counter and
    ''' total is reset to zero before loading, so a type with no returned row shows 0.
    ''' </summary>
    Public Sub GetCounts()
        txtSalesCount.Text = CType(0, String)
        txtCreditCount.Text = CType(0, String)
        txtRefundCount.Text = CType(0, String)
        txtVoidCount.Text = CType(0, String)

        _Sales = 0
        _Credits = 0
        _Refunds = 0
        _Voids = 0

        Dim tranData As New TransactionLogic
        Dim drawerAdjData As DrawerLogic
        Dim summaryData As System.Data.DataTable
        Dim discountSummaryData As System.Data.DataTable
        Dim paymentSummaryData As System.Data.DataTable
        Dim drawerAdjustmentTotalsData As System.Data.DataTable

        'get transaction counts
        summaryData = tranData.SelectTransactionCountByTerminal(Options.TerminalId, Me.DateOpened)
        If Not summaryData Is Nothing Then
            If summaryData.Rows.Count > 0 Then
                ' One row per transaction type is expected; a later row of the same type replaces
                ' the earlier values rather than adding to them.
                For Each row In summaryData.Rows
                    Select Case row("TypeDescr").ToString
                        Case "Sale"
                            txtSalesCount.Text = row("TransactionCount").ToString
                            ' Amount goes through its string form and is converted implicitly to
                            ' Decimal.
                            _Sales = row("Amount").ToString
                        Case "Credit"
                            txtCreditCount.Text = row("TransactionCount").ToString
                            _Credits = row("Amount").ToString
                        Case "Refund"
                            txtRefundCount.Text = row("TransactionCount").ToString
                            _Refunds = row("Amount").ToString
                        Case "Void"
                            txtVoidCount.Text = row("TransactionCount").ToString
                            _Voids = row("Amount").ToString
                    End Select 'summary type
                Next
            End If 'summary
        End If

        'get sales totals by payment type
        _CashAmount = 0
        _CheckAmount = 0
        _CreditAmount = 0
        _Store_CreditAmount = 0
        _EBTAmount = 0

        Dim paymentType As String

        ' Payment totals must load before drawer adjustments below: check and credit are assigned
        ' here with "=", and the adjustments then add onto them, so swapping the order would wipe
        ' out the cashed-check amounts.
        paymentSummaryData = tranData.SelectTransactionSalesTotalsByTerminal(Options.TerminalId, Me.DateOpened)
        If Not paymentSummaryData Is Nothing Then
            If paymentSummaryData.Rows.Count > 0 Then
                For Each prow In paymentSummaryData.Rows
                    paymentType = prow("PaymentType").ToString
                    ' Cash and ChangeDue rows both accumulate into _CashAmount. For example, rows
                    ' of 500 and 20 give 520, whatever their signs.
                    If paymentType = "Cash" Then
                        _CashAmount += CType(prow("Amount").ToString, Decimal)
                    ElseIf paymentType = "Check" Then
                        _CheckAmount = CType(prow("Amount").ToString, Decimal)
                    ElseIf paymentType = "Credit" Then
                        _CreditAmount = CType(prow("Amount").ToString, Decimal)
                        ' The non-cash payment boxes show the system amounts, which makes them
                        ' part of the received total in UpdateTotal.
                        Me.txtTotalCredit.Text = Options.FormatPrice(Me._CreditAmount)
                    ElseIf paymentType = "Store_Credit" Then
                        _Store_CreditAmount = CType(prow("Amount").ToString, Decimal)
                        Me.txtSC.Text = Options.FormatPrice(Me._Store_CreditAmount)
                    ElseIf paymentType = "EBT" Then
                        _EBTAmount = CType(prow("Amount").ToString, Decimal)
                        Me.txtEBT.Text = Options.FormatPrice(Me._EBTAmount)
                    ElseIf paymentType = "Gift_Card" Then
                        _Gift_CardAmount = CType(prow("Amount").ToString, Decimal)
                        Me.txtGC.Text = Options.FormatPrice(Me._Gift_CardAmount)
                    ElseIf paymentType = "Trade_In" Then
                        _Trade_InAmount = CType(prow("Amount").ToString, Decimal)
                        Me.txtTrade.Text = Options.FormatPrice(Me._Trade_InAmount)
                    ElseIf paymentType = "ChangeDue" Then
                        _CashAmount += CType(prow("Amount").ToString, Decimal)
                    End If
                Next
            End If
        End If

        'get discounts
        _DiscountCount = 0
        _DiscountAmount = 0

        ' Unlike the other queries, discounts are bounded by an end time as well as the opening
        ' date, and that end time is the current moment.
        discountSummaryData = tranData.SelectTransactionDiscountsByTerminal(Options.TerminalId, _
            Me.DateOpened, Date.Now)
        If Not discountSummaryData Is Nothing Then
            If discountSummaryData.Rows.Count > 0 Then
                For Each drow In discountSummaryData.Rows
                    _DiscountCount += CType(drow("DiscountCount").ToString, Integer)
                    _DiscountAmount += CType(drow("Amount").ToString, Decimal)
                Next
            End If
        End If

        'get drawer adjustments
        Me.txtAddCash.Text = CType(0, String)
        Me.txtRemoveCash.Text = CType(0, String)
        Me.txtCashedChecks.Text = CType(0, String)
        Me.txtNoSales.Text = CType(0, String)

        Me._CashAddAdjAmount = 0
        Me._CashRemAdjAmount = 0
        Me._CheckAdjAmount = 0

        Me._NoSaleCount = 0
        Me._NoSaleAmount = 0

        drawerAdjData = New DrawerLogic

        drawerAdjustmentTotalsData = drawerAdjData.SelectDrawerAdjustmentTotals(_drawerId)
        If Not drawerAdjustmentTotalsData Is Nothing Then
            If drawerAdjustmentTotalsData.Rows.Count > 0 Then
                For Each drow In drawerAdjustmentTotalsData.Rows
                    ' Adjustments move the expected cash. For example, cash sales 500, Add Cash
                    ' 100, Remove Cash 50 and Cash Check 40 give _CashAmount 510, and _CheckAmount
                    ' rises by 40 because the cashed check now sits in the drawer in place of
                    ' cash.
                    Select Case drow("AdjustmentTypeDescr").ToString
                        Case "Add Cash"
                            Me._CashAmount += CType(drow("Amount").ToString, Decimal)
                            Me._CashAddAdjAmount += CType(drow("Amount").ToString, Decimal)
                            Me.txtAddCash.Text = CType(drow("AdjustmentTypeCount").ToString, String)
                        Case "Remove Cash"
                            Me._CashAmount -= CType(drow("Amount").ToString, Decimal)
                            Me._CashRemAdjAmount += CType(drow("Amount").ToString, Decimal)
                            Me.txtRemoveCash.Text = CType(drow("AdjustmentTypeCount").ToString, String)
                        Case "Cash Check"
                            Me._CashAmount -= CType(drow("Amount").ToString, Decimal)
                            Me._CheckAmount += CType(drow("Amount").ToString, Decimal)
                            Me._CheckAdjAmount += CType(drow("Amount").ToString, Decimal)    'QA #618
                            Me.txtCashedChecks.Text = CType(drow("AdjustmentTypeCount").ToString, String)
                        Case "No Sale"
                            ' For No Sale only the count and amount are stored; the amount does
                            ' not change expected cash.
                            Me._NoSaleCount = CType(drow("AdjustmentTypeCount").ToString, Integer)
                            Me._NoSaleAmount = CType(drow("Amount").ToString, Decimal)
                            Me.txtNoSales.Text = CType(drow("AdjustmentTypeCount").ToString, String)
                    End Select
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selecting all text on click lets a new quantity overwrite the old one without deleting it
    ''' first.
    ''' </summary>
    Private Sub TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt100Qty.Click, txt50Qty.Click, txt20Qty.Click, txt10Qty.Click, txt5Qty.Click, txt1Qty.Click, txt050Qty.Click, txt025Qty.Click, txt010Qty.Click, txt005Qty.Click, txt001Qty.Click, txtCheckAmount.Click, txtTotalCredit.Click

        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' txtCheckAmount is not in this list, so typing a check amount changes no totals until
    ''' AddCheckToList runs.
    ''' </summary>
    Private Sub TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt100Qty.TextChanged, txt50Qty.TextChanged, txt20Qty.TextChanged, txt10Qty.TextChanged, txt5Qty.TextChanged, txt1Qty.TextChanged, txt050Qty.TextChanged, txt025Qty.TextChanged, txt010Qty.TextChanged, txt005Qty.TextChanged, txt001Qty.TextChanged, txtTotalCredit.TextChanged

        UpdateCashTotals()
        UpdateTotal()
    End Sub

    ''' <summary>
    ''' Each denomination total is quantity times face value, and received cash is the counted total
    ''' minus starting cash. For example, 3 twenties and 4 quarters count 61; with a starting amount
    ''' of 50, received is 11.
    ''' </summary>
    Public Sub UpdateCashTotals()
        'update totals
        Dim amounts As New Dictionary(Of String, Decimal)

        amounts.Add("100", Me.txt100Qty.Amount * 100)
        amounts.Add("50", Me.txt50Qty.Amount * 50)
        amounts.Add("20", Me.txt20Qty.Amount * 20)
        amounts.Add("10", Me.txt10Qty.Amount * 10)
        amounts.Add("5", Me.txt5Qty.Amount * 5)
        amounts.Add("1", Me.txt1Qty.Amount * 1)
        amounts.Add("050", Me.txt050Qty.Amount * 0.5)
        amounts.Add("025", Me.txt025Qty.Amount * 0.25)
        amounts.Add("010", Me.txt010Qty.Amount * 0.1)
        amounts.Add("005", Me.txt005Qty.Amount * 0.05)
        amounts.Add("001", Me.txt001Qty.Amount * 0.01)

        Me.txt100Total.Text = amounts("100").ToString
        Me.txt50Total.Text = amounts("50").ToString
        Me.txt20Total.Text = amounts("20").ToString
        Me.txt10Total.Text = amounts("10").ToString
        Me.txt5Total.Text = amounts("5").ToString
        Me.txt1Total.Text = amounts("1").ToString
        Me.txt050Total.Text = amounts("050").ToString
        Me.txt025Total.Text = amounts("025").ToString
        Me.txt010Total.Text = amounts("010").ToString
        Me.txt005Total.Text = amounts("005").ToString
        Me.txt001Total.Text = amounts("001").ToString

        'total all cash
        Me.txtTotalCash.Text = (amounts.Sum(Function(amt As KeyValuePair(Of String, Decimal)) amt.Value)).ToString

        'total received
        Me.txtTotalCashReceived.Text = (amounts.Sum(Function(amt As KeyValuePair(Of String, Decimal)) amt.Value) - Me.txtTotalStartingCash.Amount)
    End Sub

    ''' <summary>
    ''' Grand received total: counted cash received, checks and credit plus the store credit, EBT,
    ''' gift card and trade-in boxes, the last four holding the system amounts set in GetCounts.
    ''' </summary>
    Public Sub UpdateTotal()
        Me.txtTotal.Text = (Me.txtTotalCashReceived.Amount + Me.txtTotalChecks.Amount + Me.txtTotalCredit.Amount + Me.txtSC.Amount + Me.txtEBT.Amount + Me.txtGC.Amount + Me.txtTrade.Amount)
    End Sub

    ''' <summary>
    ''' Zero or negative amounts are rejected with a warning and nothing is added.
    ''' </summary>
    Public Sub AddCheckToList()
        'check amount
        If Me.txtCheckAmount.Amount > 0 Then
            'add check amount
            Dim item As ListViewItem = Me.lvwChecks.Items.Add("")
            item.SubItems.Add(txtCheckAmount.Text)

            _checkCollection.Add(item, Me.txtCheckAmount.Amount)

            ' txtTotalChecks has no TextChanged handler here, so UpdateTotal is called explicitly
            ' to refresh the grand total.
            Me.txtTotalChecks.Text = (_checkCollection.Sum(Function(amt As KeyValuePair(Of ListViewItem, Decimal)) amt.Value)).ToString
            UpdateTotal()

            ' Resets the entry box and keeps focus there so the next check can be typed straight
            ' away.
            Me.txtCheckAmount.Text = "0"
            Me.txtCheckAmount.Focus()
            Me.txtCheckAmount.SelectAll()

        Else
            MessageBoxEx.Show("Check amount must be greater than zero.", "Invalid Check Amount", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    Private Sub btnAddCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCheck.Click

        AddCheckToList()

    End Sub

    Private Sub txtCheckAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCheckAmount.KeyDown

        ' Enter in the amount box adds the check, just like clicking btnAddCheck.
        If e.KeyCode = Keys.Enter Then
            txtCheckAmount.Text = txtCheckAmount.Text
            AddCheckToList()
        End If

    End Sub
    ''' <summary>
    ''' Starting cash must be filled before UpdateCashTotals, since received cash subtracts it.
    ''' </summary>
    Private Sub CashDrawerRecon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'starting cash
        Me.txtTotalStartingCash.Text = Options.DrawerStartingAmount.ToString

        'listview column headers
        Me.lvwChecks.Columns.Add("", 0, HorizontalAlignment.Center)
        Me.lvwChecks.Columns.Add("Amount", Me.lvwChecks.Width - 25, HorizontalAlignment.Right)

        UpdateCashTotals()
        UpdateTotal()
        ' Handlers are wired after the initial totals so that the focus and leave tracking covers
        ' every control on the form, including those inside containers.
        SetEventHandlers(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        _DateClosed = DateAndTime.Now

        ' ReceiptImage must run first because it creates dtData, whose row 0 feeds the
        ' close-drawer call below.
        Dim receiptText As String = ReceiptImage()
        Dim drwData As New DrawerLogic
        Dim row As DataRow = Me.dtData.Rows(0)

        ' Printing and clearing the open-drawer flag happen only when the close succeeds; the form
        ' closes either way.
        If drwData.UpdateCloseDrawer( _
                                        Me.DrawerId, _
                                        Options.UserId, _
                                        row("Actual_Cash"), _
                                        row("Received_Cash"), _
                                        row("Actual_Check"), _
                                        row("Received_Check"), _
                                        row("Actual_Credit"), _
                                        row("Received_Credit"), _
                                        row("Cash_Starting"), _
                                        row("Actual_SC"), _
                                        row("Actual_EBT"), _
                                        row("Actual_GC"), _
                                        row("Actual_Trade"), _
                                        row("Tran_Count_Sales"), _
                                        row("Tran_Amount_Sales"), _
                                        row("Tran_Count_Credit"), _
                                        row("Tran_Amount_Credit"), _
                                        row("Tran_Count_Refund"), _
                                        row("Tran_Amount_Refund"), _
                                        row("Tran_Count_Void"), _
                                        row("Tran_Amount_Void"), _
                                        row("Tran_Count_Dicsount"), _
                                        row("Tran_Amount_Discount"), _
                                        row("Tran_Count_NoSale"), _
                                        row("Adj_Count_Add"), _
                                        row("Adj_Amount_Add"), _
                                        row("Adj_Count_Remove"), _
                                        row("Adj_Amount_Remove"), _
                                        row("Adj_Count_CashCheck"), _
                                        row("Adj_Amount_CashCheck"), _
                                        receiptText _
                                        ) = True Then
            'print report
            If Options.ReportPrintXoutReport = 1 Then
                ' ReportPrintTo 1 prints the XOut report from dtData over the opened-to-closed
                ' period; any other value prints the text receipt.
                If Options.ReportPrintTo = 1 Then
                    Dim ods As New DataSet

                    ods.Tables.Add(Me.dtData)

                    Dim rl As New ReportLogic(ReportLogic.ReportTypeEnum.XOutReport, Nothing, Nothing, Nothing)

                    rl.Report.ReportDataSet = ods

                    rl.BeginDate = Me.DateOpened
                    rl.EndDate = _DateClosed
                    rl.PrintReport(False, False, Options.ReportPrinterDeviceName)

                    rl.Dispose()
                Else
                    Dim printer As New ReceiptPrinter
                    printer.OPOSDeviceName = Options.PrinterOPOSDeviceName
                    printer.DeviceName = Options.PrinterDeviceName
                    printer.PrinterDriver = System.Enum.Parse(GetType(ReceiptPrinter.DriverTypeEnum), Options.PrinterDriver)
                    printer.BarcodeText = Nothing
                    printer.BarcodeShowText = Options.PrinterReceiptBarcodeShowText
                    printer.BoldTotal = Options.PrinterReceiptBoldTotal
                    printer.AllowCutPaper = Options.PrinterReceiptCut
                    ' Drawer opening is turned off so printing the closing receipt does not pulse
                    ' the drawer.
                    printer.AllowOpenDrawer = False
                    ' Driver and pulse settings are stored as text and parsed into the printer's
                    ' enums; a value that is not a member name makes Enum.Parse throw.
                    printer.DrawerPulse = System.Enum.Parse(GetType(ReceiptPrinter.DrawerPulseEnum), Options.PrinterDrawerPulse)
                    printer.ReceiptImage = receiptText
                    If printer.Print = False Then
                        MessageBoxEx.Show(printer.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    printer = Nothing
                End If
            End If
            'set drawer status to closed
            Options.DrawerOpen = False
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills one XOut row and returns the receipt text. Every Overage value is received minus
    ''' actual: for example, received cash 61 against actual 60 gives +1, and received 58 gives -2.
    ''' The CDec calls require the total boxes to hold numeric text.
    ''' </summary>
    Private Function ReceiptImage() As String
        Dim ROW_WIDTH As Integer
        Dim WIDTH As Integer

        dtData = New Global.POS.Reporting.POS.XOutDataTable

        Dim srow As DataRow = dtData.NewRow

        srow("Received_Cash") = CDec(Me.txtTotalCashReceived.Text)
        srow("Received_Check") = CDec(Me.txtTotalChecks.Text)
        srow("Received_Credit") = CDec(Me.txtTotalCredit.Text)
        srow("Received_Total") = CDec(Me.txtTotal.Text)
        srow("Actual_Cash") = Me._CashAmount
        srow("Actual_Check") = Me._CheckAmount
        srow("Actual_Credit") = Me._CreditAmount
        srow("Actual_SC") = Me._Store_CreditAmount
        srow("Actual_EBT") = Me._EBTAmount
        srow("Actual_GC") = Me._Gift_CardAmount
        srow("Actual_Trade") = Me._Trade_InAmount
        ' The Actual total covers all seven payment kinds, gift card included, although the
        ' receipt gives gift card no section of its own.
        srow("Actual_Total") = (Me._CreditAmount + Me._CheckAmount + Me._CashAmount + Me._Store_CreditAmount + Me._EBTAmount + Me._Gift_CardAmount + Me._Trade_InAmount)
        srow("Overage_Cash") = CDec(Me.txtTotalCashReceived.Text) - Me._CashAmount
        srow("Overage_Check") = CDec(Me.txtTotalChecks.Text) - Me._CheckAmount
        srow("Overage_Credit") = CDec(Me.txtTotalCredit.Text) - Me._CreditAmount
        srow("Overage_Total") = CDec(Me.txtTotal.Text) - (Me._CreditAmount + Me._CheckAmount + Me._CashAmount + Me._Store_CreditAmount + Me._EBTAmount + Me._Gift_CardAmount + Me._Trade_InAmount)
        srow("Tran_Count_Sales") = Me.txtSalesCount.Text
        srow("Tran_Count_Credit") = Me.txtCreditCount.Text
        srow("Tran_Count_Refund") = Me.txtRefundCount.Text
        srow("Tran_Count_Void") = Me.txtVoidCount.Text
        srow("Tran_Count_Dicsount") = Me._DiscountCount
        srow("Tran_Count_NoSale") = Me._NoSaleCount
        srow("Tran_Amount_Sales") = Me._Sales
        srow("Tran_Amount_Credit") = Me._Credits
        srow("Tran_Amount_Refund") = Me._Refunds
        srow("Tran_Amount_Void") = Me._Voids
        srow("Tran_Amount_Discount") = Me._DiscountAmount
        srow("Tran_Amount_NoSale") = Me._NoSaleAmount
        srow("Cash_Starting") = CDec(Me.txtTotalStartingCash.Text)
        srow("Cash_Counted") = CDec(Me.txtTotalCash.Text)
        srow("Adj_Count_Add") = Me.txtAddCash.Text
        srow("Adj_Count_Remove") = Me.txtRemoveCash.Text
        srow("Adj_Count_CashCheck") = Me.txtCashedChecks.Text
        srow("Adj_Amount_Add") = Me._CashAddAdjAmount
        srow("Adj_Amount_Remove") = Me._CashRemAdjAmount
        srow("Adj_Amount_CashCheck") = Me._CheckAdjAmount
        dtData.Rows.Add(srow)

        Dim rcpt As New Receipt
        ' Labels are right-aligned in 15 characters, then a colon, then a value right-aligned in
        ' 15 characters.
        ROW_WIDTH = 15
        WIDTH = 15

        rcpt.AppendLineFormat("Terminal:  {0}", Options.TerminalDescr)
        rcpt.AppendLineFormat("Opened By: {0}", Me.OpenedBy)
        rcpt.AppendLineFormat("Opened:    {0}", Me.DateOpened)
        rcpt.AppendLineFormat("Closed By: {0}", Options.UserName)
        rcpt.AppendLineFormat("Closed:    {0}", DateAndTime.Now.ToString)
        rcpt.AppendSeparator()
        rcpt.AppendLine("Payments", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLine("Cash", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Counted", ROW_WIDTH), rcpt.PadLeft(Me.txtTotalCash.Text, WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Starting", ROW_WIDTH), rcpt.PadLeft(Me.txtTotalStartingCash.Text, WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Received", ROW_WIDTH), rcpt.PadLeft(Me.txtTotalCashReceived.Text, WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Actual", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(Me._CashAmount), WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Over/Short", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(CDec(Me.txtTotalCashReceived.Text) - Me._CashAmount), WIDTH))
        rcpt.AppendBlankLine()

        rcpt.AppendLine("Check", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Received", ROW_WIDTH), rcpt.PadLeft(Me.txtTotalChecks.Text, WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Actual", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(Me._CheckAmount), WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Over/Short", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(CDec(Me.txtTotalChecks.Text) - Me._CheckAmount), WIDTH))
        rcpt.AppendBlankLine()

        rcpt.AppendLine("Credit", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Received", ROW_WIDTH), rcpt.PadLeft(Me.txtTotalCredit.Text, WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Actual", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(Me._CreditAmount), WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Over/Short", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(CDec(Me.txtTotalCredit.Text) - Me._CreditAmount), WIDTH))
        rcpt.AppendBlankLine()
        'QA #758
        rcpt.AppendLine("Store Credit", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Actual", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(Me._Store_CreditAmount), WIDTH))
        rcpt.AppendBlankLine()

        rcpt.AppendLine("Trade In", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Actual", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(Me._Trade_InAmount), WIDTH))
        rcpt.AppendBlankLine()

        rcpt.AppendLine("EBT", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Actual", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(Me._EBTAmount), WIDTH))
        rcpt.AppendBlankLine()

        rcpt.AppendLine("Total", Receipt.HAlignEnum.Left, False)
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Received", ROW_WIDTH), rcpt.PadLeft(Me.txtTotal.Text, WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Actual", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(Me._CreditAmount + Me._CheckAmount + Me._CashAmount + Me._Store_CreditAmount + Me._EBTAmount + Me._Gift_CardAmount + Me._Trade_InAmount), WIDTH))
        ' This Over/Short compares received against actual for cash, check and credit only, while
        ' Overage_Total in the data row covers every payment kind.
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("Over/Short", ROW_WIDTH), rcpt.PadLeft(Options.FormatPrice(CDec(Me.txtTotalCashReceived.Text) + CDec(Me.txtTotalChecks.Text) + CDec(Me.txtTotalCredit.Text) - (Me._CashAmount + Me._CheckAmount + Me._CreditAmount)), WIDTH))

        ROW_WIDTH = 15
        rcpt.AppendSeparator()
        rcpt.AppendLine("Transactions", Receipt.HAlignEnum.Left, False)
        ' Transaction lines add a count column five characters wide between the label and the
        ' amount.
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("Sales", ROW_WIDTH), rcpt.PadLeft(Me.txtSalesCount.Text, 5), rcpt.PadLeft(Options.FormatPrice(Me._Sales), ROW_WIDTH))
        ' Credits and refunds are printed negated. The Total line sums the three counts and shows
        ' sales minus credits minus refunds; for example, sales 1000, credits 50 and refunds 30
        ' give 920.
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("Credits", ROW_WIDTH), rcpt.PadLeft(Me.txtCreditCount.Text, 5), rcpt.PadLeft(Options.FormatPrice(-1 * Me._Credits), ROW_WIDTH))
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("Refunds", ROW_WIDTH), rcpt.PadLeft(Me.txtRefundCount.Text, 5), rcpt.PadLeft(Options.FormatPrice(-1 * Me._Refunds), ROW_WIDTH))
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("Total", ROW_WIDTH), rcpt.PadLeft(CStr(CInt(Me.txtSalesCount.Text) + CInt(Me.txtCreditCount.Text) + CInt(Me.txtRefundCount.Text)), 5), _
            rcpt.PadLeft(Options.FormatPrice(Me._Sales - Me._Credits - Me._Refunds), ROW_WIDTH))
        rcpt.AppendBlankLine()

        ' Voids and discounts are listed here apart from the transaction total; No Sales shows
        ' only its count.
        rcpt.AppendLine("Adjustments", Receipt.HAlignEnum.Left, False)
        WIDTH = ROW_WIDTH
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("Voids", ROW_WIDTH), rcpt.PadLeft(Me.txtVoidCount.Text, 5), rcpt.PadLeft(Options.FormatPrice(Me._Voids), ROW_WIDTH))
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("Discounts", ROW_WIDTH), rcpt.PadLeft(Me._DiscountCount.ToString, 5), rcpt.PadLeft(Options.FormatPrice(Me._DiscountAmount), ROW_WIDTH))
        rcpt.AppendLineFormat("{0}:{1}", rcpt.PadLeft("No Sales", ROW_WIDTH), rcpt.PadLeft(Me._NoSaleCount.ToString, 5))
        rcpt.AppendBlankLine()
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("+ Cash", ROW_WIDTH), rcpt.PadLeft(Me.txtAddCash.Text, 5), rcpt.PadLeft(Options.FormatPrice(Me._CashAddAdjAmount), ROW_WIDTH))
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("- Cash", ROW_WIDTH), rcpt.PadLeft(Me.txtRemoveCash.Text, 5), rcpt.PadLeft(Options.FormatPrice(Me._CashRemAdjAmount), ROW_WIDTH))
        rcpt.AppendLineFormat("{0}:{1}{2}", rcpt.PadLeft("Cashed Checks", ROW_WIDTH), rcpt.PadLeft(Me.txtCashedChecks.Text, 5), rcpt.PadLeft(Options.FormatPrice(Me._CheckAdjAmount), ROW_WIDTH))

        Return rcpt.Receipt

    End Function

    ''' <summary>
    ''' Walks the control tree recursively. Editable text boxes get the Leave handler, and
    ''' containers that are not text boxes are searched for more controls.
    ''' </summary>
    Private Sub SetEventHandlers(ByVal Page As Control)

        For Each Control As Control In Page.Controls
            'set textbox event handlers
            If TypeOf Control Is TextBox AndAlso DirectCast(Control, TextBox).ReadOnly = False Then
                Dim txt As TextBox = CType(Control, TextBox)

                'add leave event for all textboxes
                AddHandler txt.Leave, AddressOf TextBox_Leave

            ElseIf Control.Controls.Count > 0 Then
                SetEventHandlers(Control)
            End If

            ' Buttons are skipped so that clicking btnNumPad does not disable the pad through
            ' TextBox_GotFocus.
            If TypeOf Control Is Button = False Then
                AddHandler Control.GotFocus, AddressOf TextBox_GotFocus
            End If
        Next

    End Sub

    ''' <summary>
    ''' Any non-button control taking focus turns the number pad on or off, so the pad is only
    ''' usable right after an editable text box.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

        'when a textbox gets the focus, check its type and select all the text if it is a textbox
        'also enable or disable the number pad depending the type of control that gets focus
        If TypeOf sender Is TextBox AndAlso CType(sender, TextBox).ReadOnly = False Then
            CType(sender, TextBox).SelectAll()
            btnNumPad.Enabled = True
        Else
            btnNumPad.Enabled = False
        End If
    End Sub
    Private _lastActiveTextControl As TextBox
    ''' <summary>
    ''' Clicking the number pad moves focus away from the text box, so this remembers which box the
    ''' pad should write to.
    ''' </summary>
    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As EventArgs)

        _lastActiveTextControl = CType(sender, TextBox)

    End Sub

    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        ' The remembered box's text seeds the pad through Decimal.Parse, so it must hold a number;
        ' the pad uses the configured decimal places.
        Dim np As New NumberPad(Decimal.Parse(_lastActiveTextControl.Text), -1, Options.DecimalPlaces, "Enter Amount", False, True)
        np.Text = "Enter Amount"

        If np.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Writing the result back raises TextChanged on the denomination boxes, which
            ' recomputes the cash totals and the grand total.
            _lastActiveTextControl.Text = np.AmountFormatted
        End If

        ' Focus goes back to the edited box, which selects its text again and re-enables the pad.
        _lastActiveTextControl.Focus()
        np.Dispose()

    End Sub
End Class
End Namespace
