' Handles the main sales window's menu and toolbar actions and the routines behind several of
' them. Report menu items pass a sort expression, an optional row filter, flags or a title to
' shared report routines. Toolbar buttons forward to operations on the current transaction. The
' current transaction is held in _TranLogic, which is Nothing when no sale is in progress, and
' dgSaleItems is bound to its ItemsDataTable. Grid rows map back to transaction items through
' their "Key" column. Price-changing routines check permission first, apply per-item checks, and
' then always call UpdateScreen so totals are recalculated.
Imports CalteTia.Business.Hardware
Imports CalteTia.Business.MessageBoxEx
Imports CalteTia.Business.Input.Forms
Imports CalteTia.Business.SocialMedia
Imports CalteTia.Business.CardProcessing
Imports CalteTia.Business.DAL

Partial Public Class CashFootprintPOS
    Inherits System.Windows.Forms.Form

#Region "Fields & Constructors"

    'Transaction data

    Public Sub ZOutReport(ByVal beginDate As String, ByVal endDate As String)
        ' Loads drawer rows for the date range, renames them, prints them to the configured report
        ' printer, and then releases every object it created.
        Dim _Data As New Drawer.Data.DrawerLogic
        Dim _LineItems As DataSet
        Dim dt As DataTable = _Data.SelectDrawer(Nothing, beginDate, endDate)

        ' These renames give related figures a shared prefix: Received_, Actual_ and Tran_Amount_.
        ' Each source column must exist, because the name indexer returns Nothing for an unknown
        ' name and setting ColumnName on it would throw.
        dt.Columns("CashReceived").ColumnName = "Received_Cash"
        dt.Columns("CheckReceived").ColumnName = "Received_Check"
        dt.Columns("CreditReceived").ColumnName = "Received_Credit"
        dt.Columns("CashActual").ColumnName = "Actual_Cash"
        dt.Columns("CheckActual").ColumnName = "Actual_Check"
        dt.Columns("CreditActual").ColumnName = "Actual_Credit"
        dt.Columns("SCActual").ColumnName = "Actual_SC"
        dt.Columns("EBTActual").ColumnName = "Actual_EBT"
        dt.Columns("GCActual").ColumnName = "Actual_GC"
        dt.Columns("TradeActual").ColumnName = "Actual_Trade"
        dt.Columns("SalesAmount").ColumnName = "Tran_Amount_Sales"
        dt.Columns("CreditsAmount").ColumnName = "Tran_Amount_Credit"
        dt.Columns("RefundsAmount").ColumnName = "Tran_Amount_Refund"
        dt.Columns("VoidsAmount").ColumnName = "Tran_Amount_Void"
        dt.Columns("DiscountsAmount").ColumnName = "Tran_Amount_Discount"

        _LineItems = New DataSet
        ' The report gets a copy, so the original table can be disposed straight away while the
        ' DataSet keeps its own rows.
        _LineItems.Tables.Add(dt.Copy())
        dt.Dispose()

        Dim _report As New Reporting.ReportLogic(Reporting.ReportLogic.ReportTypeEnum.ZOutReport, Nothing, Nothing, Nothing)
        _report.Report.ReportDataSet = _LineItems
        _report.BeginDate = beginDate
        _report.EndDate = endDate

        _report.PrintReport(False, False, GlobalObjects.Options.ReportPrinterDeviceName)
        ' The report is disposed before the DataSet it was given, so the data stays alive for as
        ' long as the report object does.
        _report.Dispose()

        _LineItems.Dispose()
    End Sub

    Private Sub ListByNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListByNameToolStripMenuItem.Click
        ' Lists every customer by name. Nothing means no row filter.
        CustomerReport("CustomerName ASC", Nothing)
    End Sub

    Private Sub OutstandingStoreCreditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutstandingStoreCreditToolStripMenuItem.Click
        ' Shows only customers with a positive store credit balance, largest balance first. Equal
        ' balances are ordered by name.
        CustomerReport("StoreCreditBalance DESC, CustomerName ASC", "StoreCreditBalance>0")
    End Sub

    Private Sub SalesHistoryByCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesHistoryByCustomerToolStripMenuItem.Click
        CustomerSalesReport(False, False)
    End Sub

    Private Sub UserDetailListNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserDetailListNameToolStripMenuItem.Click
        ' The user detail handlers differ only in sort order and never filter.
        UserDetailReport("LastName ASC,FirstName ASC", Nothing)
    End Sub

    Private Sub ListByUsernameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListByUsernameToolStripMenuItem.Click
        UserDetailReport("UserName ASC", Nothing)
    End Sub

    Private Sub ListByNoLoginSinceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListByNoLoginSinceToolStripMenuItem.Click
        ' Descending order puts the most recent login first, and people with the same login time
        ' are then ordered by last and first name.
        UserDetailReport("LastLoginDateTime DESC, LastName ASC, FirstName ASC", Nothing)
    End Sub

    Private Sub InvDetailGrpDepCatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvDetailGrpDepCatToolStripMenuItem.Click
        ' The four inventory handlers differ only in their arguments. The grouped ones pass True
        ' second, the summary passes True first, and zero-on-hand passes True third along with its
        ' own title.
        InventoryReport(False, True, False, Nothing)
    End Sub

    Private Sub InvDetailListSKUToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvDetailListSKUToolStripMenuItem.Click
        InventoryReport(False, False, False, Nothing)
    End Sub

    Private Sub ZeroOnHandReportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ZeroOnHandReportToolStripMenuItem.Click
        InventoryReport(False, False, True, "Inventory Zero On Hand Report")
    End Sub

    Private Sub InvSummaryGrpDepCatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvSummaryGrpDepCatToolStripMenuItem.Click
        InventoryReport(True, True, False, Nothing)
    End Sub

    Private Sub ReOrderGrpDepCatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReOrderGrpDepCatToolStripMenuItem.Click
        ' True selects the grouped reorder report, and False selects the list by SKU below.
        Inventory_ReorderReport(True)
    End Sub

    Private Sub ReOrderListSKUToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReOrderListSKUToolStripMenuItem.Click
        Inventory_ReorderReport(False)
    End Sub

    Private Sub SalesDetailGrpDepCatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesDetailGrpDepCatToolStripMenuItem.Click
        ' Detail passes False first and summary passes True. Both pass True as the second flag.
        SalesReport(False, True)
    End Sub

    Private Sub SalesSummaryGrpDepCatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesSummaryGrpDepCatToolStripMenuItem.Click
        SalesReport(True, True)
    End Sub

    Private Sub SalesDetailGrpTranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesDetailGrpTranToolStripMenuItem.Click
        ' The by-transaction report takes the same detail/summary flag and Nothing for its other
        ' two arguments.
        SalesReportByTran(False, Nothing, Nothing)
    End Sub

    Private Sub SalesSummaryListTranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesSummaryListTranToolStripMenuItem.Click
        SalesReportByTran(True, Nothing, Nothing)
    End Sub

    Private Sub SalesTaxBreakdownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesTaxBreakdownToolStripMenuItem.Click
        SalesTaxReport()
    End Sub

    Private Sub PaymentsByTransactionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaymentsByTransactionToolStripMenuItem.Click
        ' Both payment reports use the same routine and differ only in title and sort. By type
        ' groups payment types alphabetically, with the newest transaction number first within
        ' each type.
        PaymentReport("Payment Report by Transaction Number", "TransactionNumber DESC")
    End Sub

    Private Sub PaymentsByTypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaymentsByTypeToolStripMenuItem.Click
        PaymentReport("Payment Report by Payment Type", "PaymentType ASC, TransactionNumber DESC")
    End Sub

    Private Sub VoidSummaryListTranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoidSummaryListTranToolStripMenuItem.Click
        ' The void reports mirror the sales by-transaction pair: True gives the summary and False
        ' gives the detail.
        VoidReportByTran(True, Nothing, Nothing)
    End Sub

    Private Sub VoidDetailGrpTranToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoidDetailGrpTranToolStripMenuItem1.Click
        VoidReportByTran(False, Nothing, Nothing)
    End Sub

    Private Sub InvReceivedListSKUToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvReceivedListSKUToolStripMenuItem.Click
        ' False lists received inventory by SKU, and True groups it by vendor.
        Inventory_ReceivedReport(False)
    End Sub

    Private Sub InvReceivedGrpVendorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvReceivedGrpVendorToolStripMenuItem.Click
        Inventory_ReceivedReport(True)
    End Sub

    Private Sub SessionHistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SessionHistoryToolStripMenuItem.Click
        ' Modal dialog. It is disposed explicitly because ShowDialog does not dispose the form
        ' when it closes.
        Dim sessions As New SessionHistory
        sessions.ShowDialog()
        sessions.Dispose()
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        ' The pole timer is stopped while options are being edited. InitializePole below turns it
        ' back on only if a pole port is still configured.
        poleTimer.Enabled = False

        Dim dlgOptions As New OptionsForm
        ' While a transaction is active, the merchant tab and the accepted payments group are
        ' locked, so those settings cannot change in the middle of a sale.
        If Not _TranLogic Is Nothing Then
            dlgOptions.tabMerchant.Enabled = False
            dlgOptions.grpAcceptedPayments.Enabled = False
        End If

        dlgOptions.ShowDialog()
        dlgOptions.Dispose()

        ' The toolbar, menu access and screen totals are refreshed after the dialog closes,
        ' because any of the options they depend on may have changed.
        GlobalObjects.GuiLogic.Methods.FormatToolStrip(tsMain, GlobalObjects.Options.ShowToolbarImageAndText)

        UpdateForm_MenuAccess_StatusBar()
        UpdateScreen() 'Recalculate affected monetary values (tax is likely the most important calculation that could have been affected by an options change)

        ' The pole display object is rebuilt from the possibly changed port and display settings.
        ' The ready message is only shown when no sale is in progress, so an active sale's display
        ' is not overwritten.
        InitializePole()
        If _TranLogic Is Nothing Then
            pole.QuickUpdate(GlobalObjects.Options.PoleReadyMessageLine1, GlobalObjects.Options.PoleReadyMessageLine2)
        End If
    End Sub

    Private Sub VirtualTerminalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VirtualTerminalToolStripMenuItem.Click
        ' Launches the configured virtual terminal program only if the file exists. Otherwise it
        ' points the user to Options.
        If IO.File.Exists(GlobalObjects.Options.MerchantVTAppFile) Then
            Process.Start(GlobalObjects.Options.MerchantVTAppFile)
        Else
            MessageBoxEx.Show("The processor virtual terminal application file is incorrect.  See Options.", "Incorrect application", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim about As New AboutBox
        about.ShowDialog()
        about.Dispose()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' Passes the running version of the application to the update check.
        My.Application.CheckForUpdates(My.Application.Info.Version.ToString, True, True)
    End Sub

    Private Sub RegistrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrationToolStripMenuItem.Click
        Dim register As New Registration
        ' The evaluation button is disabled when registration is opened from the menu.
        register.btnEval.Enabled = False
        register.ShowDialog()
        register.Dispose()
    End Sub

    Private Sub TweetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TweetToolStripMenuItem.Click
        ' The tweet dialog is given the marketing token and secret stored in Options.
        Dim tweet As twitter_tweet = New twitter_tweet(GlobalObjects.Options.MarketingAccessToken, GlobalObjects.Options.MarketingAccessSecret)
        tweet.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reopens a saved transaction and makes it the current one. A TransactionId of 0 from the
    ''' dialog means nothing was chosen. A TransactionId of 0 after GetTransaction means the load
    ''' failed.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim tran As Transaction.Data.TransactionLogic = New Transaction.Data.TransactionLogic
        Dim dialogTran As OpenTransaction = New OpenTransaction
        Dim TransactionId As Integer

        If dialogTran.ShowDialog = Windows.Forms.DialogResult.OK Then
            TransactionId = dialogTran.TransactionId
            If TransactionId = 0 Then 'Invalid selection (shouldn't happen)
                MessageBoxEx.Show("No transaction selected to retrieve.", "Select Transaction", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Else
                tran.GetTransaction(TransactionId, False)

                If tran.TransactionId = 0 Then 'Transaction retrieval failed
                    MessageBoxEx.Show("The selected transaction could not be found.", "Transaction Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                Else 'Transaction retrieved successfully
                    'Assign the global variable, even if the form is never created
                    _TranLogic = tran

                    'Enable the transaction for use
                    dgSaleItems.DataSource = _TranLogic.ItemsDataTable

                    ' The customer is only restored when the loaded transaction has one with a
                    ' positive Id. Validating the search box resolves the number just written into
                    ' it.
                    If Not _TranLogic.Customer Is Nothing AndAlso _TranLogic.Customer.Id > 0 Then
                        txtCustSearch.Text = _TranLogic.Customer.CustomerNumber
                        Dim guiCustomer As Customer.GuiLogic.CustomerGuiLogic = New Customer.GuiLogic.CustomerGuiLogic
                        guiCustomer.ValidateCustomerSearchBox(txtCustSearch, True)
                    End If
                    btnTax.Checked = _TranLogic.IsTaxable

                    SetTransactionType(_TranLogic.Type)
                    EnableToolbarButtonsAndMenu()
                    ' The stored record is deleted only after grid, customer, tax, type and
                    ' toolbar state have been loaded from it. From then on the reopened data lives
                    ' in _TranLogic.
                    _TranLogic.DeleteTransaction(_TranLogic.TransactionId)
                End If
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saving, refunds, no-sale, deletion and price changes are handled by the routines they
        ' call.
        SaveTransaction()
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        ' Using disposes the history dialog even if ShowDialog throws.
        Using transhistory As New TransactionHistory
            transhistory.ShowDialog()
        End Using
    End Sub

    Private Sub btnRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefund.Click
        DisplayRefundSearch()
    End Sub

    Private Sub btnNoSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoSale.Click
        ' False keeps the check on whether the No Sale button is enabled.
        NoSale(False)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        GridDeleteItem()
    End Sub

    Private Sub btnChangePrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePrice.Click
        ChangePrice()
    End Sub

    ''' <summary>
    ''' Edits the notes of exactly one item. The grid row's "Key" value selects the matching entry
    ''' in _TranLogic.Items.
    ''' </summary>
    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        'Get selected item
        If dgSaleItems.DataSource Is Nothing OrElse CType(dgSaleItems.DataSource, DataTable).Rows.Count < 1 Then Exit Sub 'no items or data, just get outta here
        If dgSaleItems.SelectedRows.Count <> 1 Then
            MessageBoxEx.Show("You must select one item to change at a time.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Exit Sub 'No selection or too many selected
        End If

        Dim SelectedRow As DataGridViewRow = dgSaleItems.SelectedRows(0)
        Dim ItemKey As String = CType(SelectedRow.DataBoundItem, DataRowView).Row("Key").ToString

        Dim ItemDetails As New ItemDetail(_TranLogic.Items(ItemKey))
        If ItemDetails.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Notes are written back only when the dialog returns OK, so cancelling leaves the
            ' item unchanged.
            _TranLogic.Items(ItemKey).Notes = ItemDetails.txtNotes.Text
        End If
    End Sub

    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        VoidTransaction()
    End Sub

    Private Sub btnNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotes.Click
        SetNotes()
    End Sub

    Private Sub btnDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount.Click
        ApplyDiscount()
    End Sub

    Private Sub btnChangeQuantity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeQuantity.Click
        ChangeQuantity()
    End Sub

    Private Sub btnTranTypeSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTranTypeSale.Click
        ' Switching between sale and credit goes through SetTransactionType, the same routine used
        ' when reopening a transaction.
        SetTransactionType(Transaction.Data.TransactionLogic.TransactionTypeEnum.Sale)
    End Sub

    Private Sub btnTranTypeCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTranTypeCredit.Click
        SetTransactionType(Transaction.Data.TransactionLogic.TransactionTypeEnum.Credit)
    End Sub

    Private Sub btnTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTax.Click
        ' Passes the inverse of the button's current Checked state.
        SetTransactionIsTaxable(Not btnTax.Checked)
    End Sub

    Private Sub btnItemSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemSearch.SearchClick
        ' The item search starts from whatever is already typed in the item search box.
        DisplayItemSearchScreen()
    End Sub

    Private Sub btnCustSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustSearch.SearchClick
        Dim Cust As Customer.Objects.Customer
        Dim CustGui As New Customer.GuiLogic.CustomerGuiLogic

        ' The customer search starts from the text in the box. Nothing means the search was
        ' cancelled.
        Cust = CustGui.DisplayCustomerSearchScreen(txtCustSearch.Text, Nothing)
        If Cust Is Nothing Then
            ' The text is reselected so the next keypad entry replaces it instead of appending to
            ' it.
            txtCustSearch.SelectAll() 'In case user presses a number on the keypad
            txtCustSearch.Focus()
        Else
            ' On a match, the customer number fills the box, the box is marked as valid, and focus
            ' moves to item entry.
            txtCustSearch.Text = Cust.CustomerNumber
            txtCustSearch.MarkSearchAsGood()
            txtItemSearch.Focus()
        End If
    End Sub

    Private Sub TenderButtons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sender must be a ButtonEx, because any other control type makes the cast throw
        ' InvalidCastException.
        GetPayment(CType(sender, GlobalObjects.GuiLogic.ButtonEx))
    End Sub

    Private Sub btnOtherTenderTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtherTenderTypes.Click
        ' Toggles the panel of less common tender types. When the panel opens, focus goes to the
        ' first enabled button on it, in PaymentTypes() order.
        pnlOtherTenderTypes.Visible = Not pnlOtherTenderTypes.Visible   'Toggle show/hide

        If pnlOtherTenderTypes.Visible Then
            'if it's now visible, find and set focus to first button
            Dim _PayType As Transaction.Objects.TransactionPayment.PaymentTypeEnum

            ' Buttons are found by name: a payment type named X maps to btnTenderX. Cash and
            ' Credit are excluded before the lookup runs. Any other type without a matching
            ' control makes First throw InvalidOperationException.
            For Each _PayType In Transaction.Objects.TransactionPayment.PaymentTypes()
                If _PayType <> Transaction.Objects.TransactionPayment.PaymentTypeEnum.Cash AndAlso _PayType <> Transaction.Objects.TransactionPayment.PaymentTypeEnum.Credit _
                    AndAlso CType(Controls.Find(String.Format("btnTender{0}", _PayType.ToString), True).First, GlobalObjects.GuiLogic.ButtonEx).Parent Is pnlOtherTenderTypes _
                    AndAlso CType(Controls.Find(String.Format("btnTender{0}", _PayType.ToString), True).First, GlobalObjects.GuiLogic.ButtonEx).Enabled Then
                    CType(Controls.Find(String.Format("btnTender{0}", _PayType.ToString), True).First, GlobalObjects.GuiLogic.ButtonEx).Focus()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub btnProcessTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessTransaction.Click
        ' Processing the sale is handled entirely by ProcessTransaction.
        ProcessTransaction()
    End Sub

#End Region

#Region "Subroutines"
    ''' <summary>
    ''' Logs the user out and back in on the same form. Nothing happens if cleanup refuses, for
    ''' example because an active transaction was not voided.
    ''' </summary>
    Private Sub LogOut()
        If AppCleanup() Then
            Me.Hide()
            ' DoEvents lets the hide take effect on screen before the login load runs.
            Application.DoEvents()

            Dim _App As New My.MyApplication
            ' If loading succeeds, menu access is rebuilt for whoever logged in and the form is
            ' shown again. If it fails, the form closes.
            If _App.LoadApplication(False) Then
                UpdateForm_MenuAccess_StatusBar()
                Me.Show()
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when a transaction is active and VoidTransaction refuses. In every other
    ''' case it saves state and returns True.
    ''' </summary>
    Private Function AppCleanup() As Boolean
        If Not _TranLogic Is Nothing AndAlso Not VoidTransaction() Then
            Return False
        End If

        'Make sure the open tender types drawer isn't visible on load
        pnlOtherTenderTypes.Visible = False

        'Save the options class
        GlobalObjects.Data.OptionsLogic.SaveOptions()

        'Save the Window Location in the Options file
        If Me.WindowState = FormWindowState.Normal Then
            ' The size is only recorded in the Normal state, so a minimized or maximized size
            ' never replaces the restore size. The state itself is always recorded.
            GlobalObjects.Options.WindowSize = Me.Size
        End If
        GlobalObjects.Options.WindowState = Me.WindowState

        ' The window values are assigned after SaveOptions but before this call, so they are in
        ' place when SerializeOptions runs.
        GlobalObjects.Data.OptionsLogic.SerializeOptions()
        ' The pole is cleared by sending a single space on each line.
        pole.QuickUpdate(" ", " ")
        Return True
    End Function

    Private Sub InitializePole()
        ' "None" is the setting that keeps the timer off. This routine never disables the timer
        ' itself, so callers that need it off must stop it first, as the Options handler does.
        If GlobalObjects.Options.PolePortName <> "None" Then
            poleTimer.Enabled = True
        End If

        'Initialize the pole display
        pole = New PoleDisplay(GlobalObjects.Options.PolePortName, GlobalObjects.Options.PoleBaudRate, GlobalObjects.Options.PoleParity, GlobalObjects.Options.PoleDataBits, GlobalObjects.Options.PoleStopBits)
        ' The pole object is created from the configured serial settings even when the port is
        ' "None". Its command set and line width are applied afterwards.
        pole.CommandSet = pole.SetCommandSet(GlobalObjects.Options.PoleCommandSet)
        pole.MaxLineCharacters = GlobalObjects.Options.PoleMaxLineCharacters
    End Sub

    ''' <summary>
    ''' Opens the cash drawer without a sale and logs it against this terminal's open drawer. When
    ''' disregardButtonState is True, the button-enabled check and the toolbar refresh are skipped.
    ''' </summary>
    Public Sub NoSale(Optional ByVal disregardButtonState As Boolean = False)
        Dim drawerLogic As Drawer.Data.DrawerLogic

        If Not disregardButtonState AndAlso Not btnNoSale.Enabled Then Exit Sub
        ' Either the user holds NOSALE, or a manager must authorize with both LOGIN and NOSALE.
        If Not GlobalObjects.Options.UserPermissionGranted("NOSALE") Then
            If Not IsManagerAuthorizationGranted({"LOGIN", "NOSALE"}) Then Exit Sub
        End If

        ' When both the session and the terminal are closed, one prompt covers both and they are
        ' opened in order: session, then drawer. Otherwise, each closed one is prompted for
        ' separately. Declining any prompt or failing any open aborts.
        If Not GlobalObjects.Options.SessionOpen AndAlso Not GlobalObjects.Options.DrawerOpen Then
            ' Not applies to the whole comparison, because comparison binds tighter than Not. Any
            ' answer other than Yes exits.
            If Not MessageBoxEx.Show("The store session and terminal are not open.  Would you like to continue by starting a new store session and opening the terminal?" & ControlChars.CrLf & ControlChars.CrLf & "If you do not want to continue, use the key to open the drawer.", "Store Not Open", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            If Not OpenSession() Then
                MessageBoxEx.Show("The drawer can not be opened until the store and terminal have been opened.", "Terminal/Store Not Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                Exit Sub
            End If
            If Not OpenDrawer() Then
                MessageBoxEx.Show("The drawer can not be opened until the cash drawer starting amount has been established.", "Terminal Not Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                Exit Sub
            End If
        Else
            If Not GlobalObjects.Options.SessionOpen Then
                If MessageBoxEx.Show("The store session is not open.  Would you like to continue by starting a new store session?" & ControlChars.CrLf & ControlChars.CrLf & "If you do not want to continue, use the key to open the drawer.", "Store Not Open", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
                    If Not OpenSession() Then
                        MessageBoxEx.Show("The drawer can not be opened until the store has been opened.", "Store Not Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If
            If Not GlobalObjects.Options.DrawerOpen Then
                If MessageBoxEx.Show("The terminal is not open.  Would you like to continue by opening the terminal?" & ControlChars.CrLf & ControlChars.CrLf & "If you do not want to continue, use the key to open the drawer.", "Terminal Not Open", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
                    If Not OpenDrawer() Then
                        MessageBoxEx.Show("The drawer can not be opened until the cash drawer starting amount has been established.", "Terminal Not Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If
        End If
        If Not disregardButtonState Then EnableToolbarButtonsAndMenu()

        ' The hardware no-sale call comes before the open-drawer lookup below.
        ProcessHardwareNoSale(True)

        drawerLogic = New Drawer.Data.DrawerLogic
        ' Only the first open-drawer row for this terminal is used. Its DrawerId gets a "No Sale"
        ' adjustment with an amount of zero.
        Dim dt As DataTable = drawerLogic.SelectOpenDrawer(GlobalObjects.Options.TerminalId)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            ' Integer.Parse throws if DrawerId is empty or not numeric.
            Dim DrawerID As Integer = Integer.Parse(dt.Rows(0)("DrawerId").ToString)
            drawerLogic.InsertDrawerAdjustment(DrawerID, "No Sale", 0D)
        Else
            MessageBoxEx.Show("No Sale aborted.  The terminal is not currently open.", "Terminal Not Open", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub DisplayItemSearchScreen()
        Dim Item As New Inventory.ItemSearch(txtItemSearch.Text)

        If Item.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen item goes through ValidateThenAddItemToGrid by SKU, the same path that
            ' typed entries take.
            ValidateThenAddItemToGrid(Item.SelectedItem.SKU)
        End If

        Item.Dispose()
    End Sub

    Private Sub DisplayRefundSearch()
        ' Refunds start only when no sale is in progress, so a refund cannot mix with the current
        ' transaction.
        If _TranLogic Is Nothing Then
            Dim RSearch As New RefundSearch()
            RSearch.ShowDialog()
        Else
            MessageBoxEx.Show("Cannot process a refund while there is an active transaction.", "Transaction In Progress", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Applies one percentage or fixed-amount change to every selected item. It needs at least one
    ''' selected row and the CHGPRC permission, either held by the user or authorized by a manager.
    ''' </summary>
    Private Sub ApplyDiscount()
        If dgSaleItems.DataSource Is Nothing OrElse CType(dgSaleItems.DataSource, DataTable).Rows.Count < 1 Then Exit Sub 'no items or data, just get outta here
        If dgSaleItems.SelectedRows.Count < 1 Then
            MessageBoxEx.Show("Please select at least one item to apply the discount to.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Exit Sub
        End If

        'Check/verify permissions
        If Not GlobalObjects.Options.UserPermissionGranted("CHGPRC") Then
            If Not IsManagerAuthorizationGranted({"LOGIN", "CHGPRC"}) Then Exit Sub
        End If

        'Get the lowest item price selected
        Dim ItemPrice As Decimal
        ' The lowest price starts empty and takes the first row's value. Later rows replace it
        ' only if they are cheaper. For example, 12.00, 8.50 and 9.00 give 8.50.
        Dim LowestPrice As Nullable(Of Decimal)
        For Each SelectedRow As DataGridViewRow In dgSaleItems.SelectedRows
            ' The lowest price is read from the grid's SalesPrice column, while the new price
            ' below is built from the item's ActualSalesPrice.
            ItemPrice = Decimal.Parse(CType(SelectedRow.DataBoundItem, DataRowView).Row("SalesPrice").ToString)

            If Not LowestPrice.HasValue Then
                LowestPrice = ItemPrice
            Else
                If LowestPrice > ItemPrice Then LowestPrice = ItemPrice
            End If
        Next

        Dim Discount As New Discount
        Discount.DecimalPlaces = GlobalObjects.Options.DecimalPlaces
        If LowestPrice.HasValue Then 'shouldnt be necessary, but just in case
            Discount.LowestSalesPrice = LowestPrice.Value
        End If

        'A canceled dialog or a zero discount (which could raise the price to something higher) changes nothing
        If Discount.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Discount.Amount > 0D Then
            'Loop through all selected items to apply the discount
            Dim ItemKey As String
            Dim NewSalesPrice As Decimal
            For Each SelectedRow As DataGridViewRow In dgSaleItems.SelectedRows
                ItemKey = CType(SelectedRow.DataBoundItem, DataRowView).Row("Key").ToString
                NewSalesPrice = _TranLogic.Items(ItemKey).ActualSalesPrice

                If Discount.IsPercent.Checked Then
                    If Discount.IsUp.Checked Then 'The discount is an increase
                        ' In percent mode, Amount is used as a multiplier. On a price of 20.00
                        ' with Amount 0.10, down gives 18.00 and up gives 22.00.
                        NewSalesPrice += NewSalesPrice * Discount.Amount
                    Else 'The discount is a reduction
                        NewSalesPrice -= NewSalesPrice * Discount.Amount
                    End If
                Else 'Discount is a specific amount
                    If Discount.IsUp.Checked Then 'The discount is an increase
                        ' In fixed mode, Amount is added or subtracted directly. For example,
                        ' 20.00 with 3.00 off gives 17.00.
                        NewSalesPrice += Discount.Amount
                    Else 'The discount is a reduction
                        NewSalesPrice -= Discount.Amount
                    End If
                End If

                'Verify permissions
                If AllowSellBelowCost(NewSalesPrice, _TranLogic.Items(ItemKey)) Then
                    _TranLogic.UpdateItem(ItemKey, NewSalesPrice, Transaction.Data.TransactionLogic.ColumnTypeEnum.ActualSalesPrice, True)
                End If
            Next
        End If

        'Clean up
        Discount.Dispose()

        'Regardless of the validity check, recalculate everything
        UpdateScreen()
    End Sub

    ''' <summary>
    ''' Sets a new price for one selected item through the number pad. It needs the CHGPRC
    ''' permission, either held by the user or authorized by a manager.
    ''' </summary>
    Private Sub ChangePrice()
        If dgSaleItems.DataSource Is Nothing OrElse CType(dgSaleItems.DataSource, DataTable).Rows.Count < 1 Then Exit Sub 'no items or data, just get outta here
        ' Exactly one row is required, so the loop below runs once.
        If dgSaleItems.SelectedRows.Count <> 1 Then
            MessageBoxEx.Show("You must select one item to change at a time.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Exit Sub 'No selection or too many selected
        End If

        'Check/verify permissions
        If Not GlobalObjects.Options.UserPermissionGranted("CHGPRC") Then
            If Not IsManagerAuthorizationGranted({"LOGIN", "CHGPRC"}) Then Exit Sub
        End If

        Dim SelectedRow As DataGridViewRow
        Dim nPad As NumberPad
        Dim ItemKey As String

        For Each SelectedRow In dgSaleItems.SelectedRows
            ItemKey = CType(SelectedRow.DataBoundItem, DataRowView).Row("Key").ToString
            ' The number pad opens on the item's current actual sales price and uses the
            ' configured number of decimal places.
            nPad = New NumberPad(_TranLogic.Items(ItemKey).ActualSalesPrice, -1D, GlobalObjects.Options.DecimalPlaces, Nothing, False, True)
            nPad.Text = "Change Price"

            If nPad.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A zero or negative price is rejected with a message. A positive price still has
                ' to pass AllowSellBelowCost before the item is updated.
                If nPad.Amount > 0D Then
                    If AllowSellBelowCost(nPad.Amount, _TranLogic.Items(ItemKey)) Then
                        _TranLogic.UpdateItem(ItemKey, nPad.Amount, Transaction.Data.TransactionLogic.ColumnTypeEnum.ActualSalesPrice, True)
                    End If
                Else
                    MessageBoxEx.Show("New Price must be a number greater than zero.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                End If
            End If
            ' Each number pad is disposed after use, whether it was accepted or cancelled.
            nPad.Dispose()
        Next

        'Regardless of the validity check, recalculate everything
        UpdateScreen()
    End Sub

#End Region

End Class
