' Part of the main POS form. It refreshes the status bar, menu enablement and tender-button layout
' from the static Options settings and the current user's permission codes. It handles the main
' and setup menu commands: closing or adjusting the cash drawer, closing the store, and opening
' the maintenance dialogs. It also builds reports through ReportLogic.
' UpdateForm_MenuAccess_StatusBar ends by calling MovePaymentButtons, which places each accepted
' tender button through MovePaymentButton. Store close ends the session and may print reports
' through SalesReportByTran, VoidReportByTran and ZOutReport. Each drawer and store handler
' refuses to act while _TranLogic holds an active transaction.
Imports System.IO
Imports CalteTia.Business.Forms
Imports POS.GlobalObjects
Imports POS.GlobalObjects.GuiLogic
Imports POS.Transaction
Imports System.Text
Imports POS.Attributes
Imports POS.Customer
Imports POS.Drawer
Imports POS.Inventory
Imports POS.Session
Imports POS.SalesTax
Imports POS.Users
Imports System.Drawing.Printing
Imports POS.Vendors.Forms
Imports POS.Reporting.Objects
Imports POS.Reporting
Imports CalteTia.Business
Imports CalteTia.Business.CardProcessing

Partial Public Class CashFootprintPOS
    Inherits Form

    ''' <summary>
    ''' Rebuilds status text, menu access, background image, search access and tender layout from
    ''' Options. It runs again after the Customers and Employees dialogs close, so changes made
    ''' there show at once.
    ''' </summary>
    Private Sub UpdateForm_MenuAccess_StatusBar()
        'status bar
        statusCurrentUser.Text = String.Format("Current User: {0}", Options.UserFullName)
        statusTerminal.Text = String.Format("Terminal: {0}", Options.TerminalDescr)
        statusBusinessName.Text = String.Format("{0}", Options.BusinessName)
        statusVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        ' Drawer close and adjustment need no transaction in progress, POS permission and an open
        ' drawer. The click handlers still check _TranLogic themselves.
        CloseDrawerToolStripMenuItem.Enabled = (_TranLogic Is Nothing AndAlso OPTIONS.UserPermissionGranted("POS") AndAlso Options.DrawerOpen)
        CashDrawerAdjustmentToolStripMenuItem.Enabled = (_TranLogic Is Nothing AndAlso OPTIONS.UserPermissionGranted("POS") AndAlso Options.DrawerOpen)
        ' Close Store needs no active transaction and an open session, but no particular
        ' permission code.
        CloseStoreToolStripMenuItem.Enabled = (_TranLogic Is Nothing AndAlso Options.SessionOpen)
        CustomersToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("CUST")
        EmployeesToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("EMP")
        InventoryToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("INV")
        AttributesToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("INV")
        ReceiveInventoryToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("INV")
        ImportInventoryToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("INV")
        SalesTaxToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("TAX")
        VendorsToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("VEND")
        ReportsToolStripMenuItem.Enabled = Options.UserPermissionGranted("REPORTS")
        ' This item is hidden rather than disabled when store credit is not accepted.
        OutstandingStoreCreditToolStripMenuItem.Visible = Options.AcceptStore_Credit
        OptionsToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("OPT")
        ' Replace acts only while the "[Title]" placeholder is still in the text. After the first
        ' call it is gone, so later calls leave the text as it is.
        AboutToolStripMenuItem.Text = AboutToolStripMenuItem.Text.Replace("[Title]", My.Application.Info.Title)
        RegistrationToolStripMenuItem.Enabled = OPTIONS.UserPermissionGranted("OPT")
        ' The Tweet item appears only when a marketing access token is set and the user holds
        ' TWEET permission.
        TweetToolStripMenuItem.Visible = Not String.IsNullOrEmpty(Options.MarketingAccessToken) AndAlso OPTIONS.UserPermissionGranted("TWEET")

        'background image
        dgSaleItems.BgImage.Dispose()
        ' The old background image is disposed just above before it is replaced. An existing
        ' configured file wins; otherwise the built-in full logo resource is used.
        If File.Exists(OPTIONS.POSBgImage) Then
            dgSaleItems.BgImage = Image.FromFile(OPTIONS.POSBgImage)
        Else
            dgSaleItems.BgImage = My.Resources.LogoFull
        End If
        ' The repaint makes the new background show at once.
        Refresh()

        'searches
        txtItemSearch.Enabled = Options.UserPermissionGranted("POS")
        txtCustSearch.Enabled = Options.UserPermissionGranted("POS")
        ' Without POS permission the item search, customer search and main toolstrip are all
        ' disabled.
        tsMain.Enabled = Options.UserPermissionGranted("POS")

        ' virtual terminal
        If OPTIONS.UserPermissionGranted("POS") AndAlso File.Exists(OPTIONS.MerchantVTAppFile) AndAlso CardProcessor.GetProcessorType(OPTIONS.MerchantProcessorType) = CardProcessor.ProcessorTypeEnum.Alpha_Card_Services Then
            ' The virtual terminal entry and its separator are shown only with POS permission, the
            ' VT application file present on disk, and a processor type that maps to
            ' Alpha_Card_Services.
            ToolStripSeparatorVirtualTerminal.Visible = True
            VirtualTerminalToolStripMenuItem.Visible = True
        Else
            ToolStripSeparatorVirtualTerminal.Visible = False
            VirtualTerminalToolStripMenuItem.Visible = False
        End If

        ' transaction save/open
        btnOpen.Visible = Options.EnableTranSave
        btnSave.Visible = Options.EnableTranSave

        ' Tender layout runs last because button visibility is read from the same Options Accept
        ' settings.
        MovePaymentButtons()
    End Sub

    ''' <summary>
    ''' Walks every payment type except AllPayment. For each one it finds the control named
    ''' "btnTender" plus the enum name anywhere in the form, and reads the static Options property
    ''' "Accept" plus that name by reflection. Each enum value therefore needs both a matching
    ''' button and a matching property, or First or GetValue throws. Cash is never moved. The other
    ''' accepted tenders fill the credit slot, then the Other Tender Types slot, then the overflow
    ''' panel.
    ''' </summary>
    Public Sub MovePaymentButtons()
        ' FirstButtonFound records that the first accepted non-cash tender is placed.
        ' SecondButtonFound records that one tender took the Other Tender Types button's spot. idx
        ' counts the buttons put into pnlOtherTenderTypes and sets their vertical position.
        Dim FirstButtonFound As Boolean
        Dim SecondButtonFound As Boolean
        Dim idx As Integer = 0
        For Each pmt As Transaction.Objects.TransactionPayment.PaymentTypeEnum In Transaction.Objects.TransactionPayment.PaymentTypes
            If pmt = Transaction.Objects.TransactionPayment.PaymentTypeEnum.AllPayment Then Continue For
            Dim btn = CType(Me.Controls.Find(String.Format("btnTender{0}", pmt.ToString), True).First(), ButtonEx)
            ' The property is static, so the target passed to GetValue is not used. The value goes
            ' through its string form, so it must read "True" or "False" for CBool.
            Dim Visible As Boolean = CBool(GetType(Options).GetProperty(String.Format("Accept{0}", pmt.ToString)).GetValue(GetType(Options), Nothing).ToString)
            btn.Visible = Visible
            ' Cash keeps its own slot; Credit and the other tenders are laid out below.
            If Visible AndAlso pmt <> Transaction.Objects.TransactionPayment.PaymentTypeEnum.Cash Then
                If Not FirstButtonFound Then
                    ' move the first button into place
                    If Not Options.AcceptCredit Then
                        MovePaymentButton(btn, btnTenderCredit.Location, Me)
                    End If
                    FirstButtonFound = True
                Else
                    ' AndAlso binds tighter than OrElse, so this reads (not SecondButtonFound and
                    ' no credit and count = 2) or (credit and count = 1). For example, with credit
                    ' accepted and AcceptedExtPaymentCount = 1, the next tender takes the Other
                    ' Tender Types button's location.
                    If SecondButtonFound = False AndAlso (Not Options.AcceptCredit AndAlso Options.AcceptedExtPaymentCount = 2) OrElse (Options.AcceptCredit AndAlso Options.AcceptedExtPaymentCount = 1) Then
                        ' if there is only one more button, then place in the original Other Tender Type button location
                        ' however if we already moved in two additional buttons skip this
                        MovePaymentButton(btn, btnOtherTenderTypes.Location, Me)
                        SecondButtonFound = True
                    Else
                        ' move all additional buttons into the other tender types panel
                        MovePaymentButton(btn, New Point(2, 3 + idx * 52), pnlOtherTenderTypes)
                        ' Panel buttons start at (2,3) and step 52 px down: idx 0 gives y 3, idx 1
                        ' gives y 55, idx 2 gives y 107. SetChildIndex sets the button's z-order
                        ' to match idx.
                        pnlOtherTenderTypes.Controls.SetChildIndex(btn, idx)
                        idx += 1
                    End If
                End If
            End If
        Next
        ' Only buttons placed in the panel count. With none, the Other Tender Types button is
        ' hidden.
        If idx > 0 Then
            ' if we have at least 1, configure the panel
            ' Shown again in case an earlier layout with no panel tenders hid it.
            btnOtherTenderTypes.Visible = True
            If idx <= 3 Then
                ' one column 
                pnlOtherTenderTypes.Height = btnOtherTenderTypes.Height * idx + 6 * idx + 2
                pnlOtherTenderTypes.Width = 224
                ' One column is 224 px wide and starts 3 px left of the Other Tender Types button.
                pnlOtherTenderTypes.Left = btnOtherTenderTypes.Left - 3
            ElseIf idx = 4 Then
                ' two columns
                pnlOtherTenderTypes.Height = btnOtherTenderTypes.Height * 2 + 14
                pnlOtherTenderTypes.Width = 448
                ' Two columns double the width to 448 and shift the panel a further 224 px left,
                ' so it grows leftward from the button. With more than 6 buttons no branch runs
                ' and the panel keeps its earlier size.
                pnlOtherTenderTypes.Left = btnOtherTenderTypes.Left - 3 - 224
            ElseIf idx <= 6 Then
                ' three columns
                pnlOtherTenderTypes.Height = btnOtherTenderTypes.Height * 3 + 20
                pnlOtherTenderTypes.Width = 448
                pnlOtherTenderTypes.Left = btnOtherTenderTypes.Left - 3 - 224
            End If
        Else
            ' hide the other tender types button
            btnOtherTenderTypes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reparents the button only when it is not already in the target container, then sets its
    ''' location in the new parent's coordinates. Locations copied from btnTenderCredit or
    ''' btnOtherTenderTypes are in those buttons' own parent coordinates.
    ''' </summary>
    Public Sub MovePaymentButton(btn As ButtonEx, pt As Point, parent As Control)
        If btn.Parent IsNot parent Then
            btn.Parent = parent
        End If
        btn.Location = pt
    End Sub

#Region "Main Menu"

    Private Sub CloseDrawerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseDrawerToolStripMenuItem.Click
        ' The active-transaction check repeats the menu enablement rule, so the handler refuses
        ' even if the item is reached while a sale is open.
        If _TranLogic IsNot Nothing Then
            MessageBoxEx.Show("Cannot close the drawer while there is an active transaction.", "Transaction In Progress", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim dt As DataTable
        Dim drawerData As New Drawer.Data.DrawerLogic()
        ' Only the first row of this terminal's open-drawer result is used.
        dt = drawerData.SelectOpenDrawer(Options.TerminalId)
        If Not (dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
            Using CountDrawerForm As New Drawer.Forms.CashDrawerRecon
                ' DrawerId, DateOpened and OpenedBy are set from that row before GetCounts and
                ' ShowDialog run.
                CountDrawerForm.DrawerId = CInt(dt.Rows(0)("DrawerId").ToString)
                CountDrawerForm.DateOpened = CDate(dt.Rows(0)("DateOpened").ToString)
                CountDrawerForm.OpenedBy = dt.Rows(0)("UserName").ToString
                CountDrawerForm.GetCounts()
                CountDrawerForm.ShowDialog()
            End Using
            ' Toolbar and menu state are refreshed after the dialog closes, whatever the user did
            ' in it.
            EnableToolbarButtonsAndMenu()
        Else
            MessageBoxEx.Show("Close Drawer aborted.  The drawer is not currently open.", "Drawer Not Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CashDrawerAdjustmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CashDrawerAdjustmentToolStripMenuItem.Click
        If _TranLogic IsNot Nothing Then
            MessageBoxEx.Show("Cannot adjust the drawer amount while there is an active transaction.", "Transaction In Progress", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim dt As DataTable
        Dim drawerData As New Drawer.Data.DrawerLogic()
        dt = drawerData.SelectOpenDrawer(Options.TerminalId)
        If Not (dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
            Dim f As New Drawer.Forms.CashDrawerAdjustment
            f.DecimalPlaces = Options.DecimalPlaces
            ' The dialog starts on "Add Cash". Whatever type and amount it holds after OK are what
            ' get recorded.
            f.AdjustmentType = "Add Cash"
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim DrawerId As Integer = Integer.Parse(dt.Rows(0)("DrawerId").ToString)
                ' The adjustment is written only on OK, against the first open drawer row's
                ' DrawerId.
                drawerData.InsertDrawerAdjustment(DrawerId, f.AdjustmentType, f.Amount)
            End If
        Else
            MessageBoxEx.Show("Adjustment aborted.  The drawer is not currently open.", "Drawer Not Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CloseStoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseStoreToolStripMenuItem.Click
        If _TranLogic IsNot Nothing Then
            MessageBoxEx.Show("Cannot close the store while there is an active transaction.", "Transaction In Progress", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' check for any open drawers
        Dim drawerData As New Drawer.Data.DrawerLogic()
        ' Drawer id 0 is passed here. Each returned row's TerminalDescr is listed, one per line,
        ' in the refusal message, and any row at all blocks the close.
        Dim dtDrawer As DataTable = drawerData.SelectOpenDrawer(0)
        If Not (dtDrawer Is Nothing) AndAlso dtDrawer.Rows.Count > 0 Then
            Dim Drawers As New StringBuilder
            For Each r As DataRow In dtDrawer.Rows
                If Drawers.Length > 0 Then Drawers.Append(vbCrLf)
                Drawers.Append(r("TerminalDescr").ToString)
            Next
            MessageBoxEx.Show(String.Format("Cannot close the store.  All drawers must be closed first.{0}{0}Open Drawers: {0}{0}{1}", vbCrLf, Drawers.ToString), "Open Drawers", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Dim sessionData As New Session.Data.SessionLogic()
        ' The first session row supplies the SessionId to end and the DateOpened that starts each
        ' report's date range.
        Dim dt As DataTable = sessionData.SelectSession(False)
        If Not (dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
            ' If UpdateEndSession returns False, no reports print and SessionOpen is left
            ' unchanged, but the completion message below still shows.
            If sessionData.UpdateEndSession(Integer.Parse(dt.Rows(0)("SessionId").ToString)) Then
                ' automatically print reports if we have saved a valid printer device name
                If Not Options.ReportPrinterDeviceName Is Nothing AndAlso Not Options.ReportPrinterDeviceName = "None" Then
                    ' One EndDate is captured so all three reports share the same range end.
                    Dim EndDate As Date = Now

                    If OPTIONS.ReportPrintSalesReport <> Options.PrintOptions.NoPrint Then
                        ' Passing both dates sends the report straight to the printer with no date
                        ' prompt. A setting of Summary prints the summary, and any other
                        ' value except None prints the detail.
                        SalesReportByTran(OPTIONS.ReportPrintSalesReport = Options.PrintOptions.Summary, dt.Rows(0)("DateOpened").ToString, EndDate.ToString)
                    End If

                    ' Same rule as the sales report: Summary prints the summary void report, and
                    ' other values except NoPrint print the detail.
                    If OPTIONS.ReportPrintVoidReport <> Options.PrintOptions.NoPrint Then
                        VoidReportByTran(OPTIONS.ReportPrintVoidReport = Options.PrintOptions.Summary, dt.Rows(0)("DateOpened").ToString, EndDate.ToString)
                    End If

                    If OPTIONS.ReportPrintZoutReport <> Options.PrintOptions.NoPrint Then
                        ' The Z-out report gets the same session start and end strings and has no
                        ' summary option.
                        ZOutReport(dt.Rows(0)("DateOpened").ToString, EndDate.ToString)
                    End If

                End If

                ' The session flag is cleared before the menu refresh, so store-dependent items
                ' reflect the closed store.
                Options.SessionOpen = False
                EnableToolbarButtonsAndMenu()
            End If
            MessageBoxEx.Show("Store Close complete.", "Store Closed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' With no session row, the flag is still cleared so the form's state matches the
            ' database.
            Options.SessionOpen = False
            MessageBoxEx.Show("Store Close aborted.  The store is not currently open.", "Store Not Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub LogoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogoutToolStripMenuItem.Click
        LogOut()
    End Sub

    Private Sub StartAutomaticallyOnWindowsStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunOnWindowsStartupToolStripMenuItem.Click
        GlobalObjects.Data.OptionsLogic.RunOnStartup(RunOnWindowsStartupToolStripMenuItem.Checked)
    End Sub

#End Region

#Region "Setup Menu"

    Private Sub SalesTaxToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesTaxToolStripMenuItem.Click
        Dim frmTaxes As New SalesTax.SalesTax
        frmTaxes.ShowDialog()
        ' Modal forms are not disposed when they close, so each dialog is disposed after
        ' ShowDialog returns.
        frmTaxes.Dispose()
    End Sub

    Private Sub CustomersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomersToolStripMenuItem.Click
        Dim frmCustomers = New Customer.Customers(False)
        frmCustomers.ShowDialog()
        frmCustomers.Dispose()
        ' Menu access and the status bar are refreshed after Customers and Employees close, unlike
        ' the other setup dialogs.
        UpdateForm_MenuAccess_StatusBar()
    End Sub

    Private Sub EmployeesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeesToolStripMenuItem.Click
        Dim frmEmployees = New Users.Users()
        frmEmployees.ShowDialog()
        frmEmployees.Dispose()
        UpdateForm_MenuAccess_StatusBar()
    End Sub

    Private Sub InventoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InventoryToolStripMenuItem.Click
        Dim frmInventory = New Inventory.Inventory(False)
        frmInventory.ShowDialog()
        frmInventory.Dispose()
    End Sub

    Private Sub ItemAttributesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttributesToolStripMenuItem.Click
        Using frmAttributes As New Attributes.Attributes()
            frmAttributes.ShowDialog()
        End Using
    End Sub

    Private Sub GlobalPriceAdjustmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GlobalPriceAdjustmentToolStripMenuItem.Click
        Dim frm As New ItemPriceAdjustment(True)
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub ReceiveInventoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceiveInventoryToolStripMenuItem.Click
        Dim frmReceiving As Receiving
        frmReceiving = New Receiving
        frmReceiving.ShowDialog()
        frmReceiving.Dispose()
    End Sub

    Private Sub ImportInventoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportInventoryToolStripMenuItem.Click
        Dim Importer As New Inventory.Data.ImportLogic
        Importer.InitializeImportWizard()
    End Sub

    Private Sub VendorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VendorsToolStripMenuItem.Click
        Dim frmVendors = New Vendors.Forms.Vendors
        frmVendors.ShowDialog()
        frmVendors.Dispose()
    End Sub

#End Region

#Region "Reports"

    'Customer Reports
    Public Sub CustomerReport(Optional ByVal sortByColumnName As String = Nothing, Optional rowFilter As String = Nothing)
        ' Argument order used throughout is report type, grouping columns, sort columns, row
        ' filter. Here there is no grouping, and sorting and filtering come from the caller.
        Dim rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.CustomerDetail, Nothing, sortByColumnName, rowFilter)

        rptLogic.ShowReport(False, True, Options.ReportPrinterDeviceName)
        rptLogic.Dispose()

    End Sub

    Public Sub CustomerSalesReport(ByVal summary As Boolean, ByVal group As Boolean)
        Dim rptLogic As ReportLogic = Nothing
        Try
            If summary Then
                ' Summary has no sort columns. Detail sorts by TransactionNumber then SKU. group
                ' adds Department,Category grouping in both cases.
                rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.SalesReportSummary, If(group, "Department,Category", Nothing), Nothing, Nothing)
            Else
                rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.SalesReportDetail, If(group, "Department,Category", Nothing), "TransactionNumber,SKU", Nothing)
            End If
            'Display customer search screen.
            Dim cust As Customer.Objects.Customer
            Dim wfc As New Customer.GuiLogic.CustomerGuiLogic
            ' The customer search is prefilled from the form's customer search box. If the search
            ' returns Nothing, nothing is shown.
            cust = wfc.DisplayCustomerSearchScreen(txtCustSearch.Text, "Customer Sales History Report - Select Customer")
            'Get the customer id.
            If Not (cust Is Nothing) Then
                rptLogic.CustomerId = cust.Id
                ' The range runs from the customer's DateEntered to now, both in a sortable format
                ' with milliseconds, so it covers the customer's whole history.
                rptLogic.BeginDate = cust.DateEntered.ToString("yyyy-MM-dd HH:mm:ss.fff")
                rptLogic.EndDate = Now.ToString("yyyy-MM-dd HH:mm:ss.fff")
                rptLogic.Report.Title = "Customer Sales History Report"
                rptLogic.ShowReport(True, True, Options.ReportPrinterDeviceName)
            End If
        Catch ex As Exception

        Finally
            ' Any exception above is swallowed by the empty Catch. Finally still disposes the
            ' report when it was created.
            If Not (rptLogic Is Nothing) Then rptLogic.Dispose()
        End Try
    End Sub

    'Start of User Reports
    Public Sub UserDetailReport(Optional ByVal sortByColumnName As String = Nothing, Optional ByVal rowFilter As String = Nothing)
        ' User details show with both ShowReport flags False, unlike the customer report, which
        ' passes True as the second flag.
        Dim rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.UserDetail, Nothing, sortByColumnName, rowFilter)

        rptLogic.ShowReport(False, False, Options.ReportPrinterDeviceName)
        rptLogic.Dispose()

    End Sub

    'Start of Inventory Reports
    Public Sub InventoryReport(ByVal summary As Boolean, ByVal group As Boolean, Optional zeroOnHandOnly As Boolean = False, Optional title As String = Nothing)
        Dim rptLogic As ReportLogic

        If summary Then
            ' zeroOnHandOnly applies the "OnHand<=0" filter only to the detail variant. The
            ' summary ignores it.
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.InventoryReportSummary, If(group, "Department,Category", Nothing), "SKU", Nothing)
        Else
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.InventoryReportDetail, If(group, "Department,Category", Nothing), "SKU", If(zeroOnHandOnly, "OnHand<=0", Nothing))
        End If
        If title IsNot Nothing Then
            ' A caller-supplied title replaces the report's own title. Nothing keeps the default.
            rptLogic.Report.Title = title
        End If
        rptLogic.ShowReport(True, True, Options.ReportPrinterDeviceName)
        rptLogic.Dispose()

    End Sub

    Public Sub Inventory_ReorderReport(ByVal group As Boolean)
        Dim rptLogic As ReportLogic

        ' The reorder report always sorts by SKU and adds Department,Category grouping only when
        ' group is True.
        rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.InventoryReorderReport, If(group, "Department,Category", Nothing), "SKU", Nothing)
        rptLogic.ShowReport(True, True, Options.ReportPrinterDeviceName)
        rptLogic.Dispose()

    End Sub

    Public Sub Inventory_ReceivedReport(ByVal group As Boolean)
        Dim rptLogic As ReportLogic
        ' group adds no grouping columns here. It is only passed inverted as the first ShowReport
        ' flag.
        rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.InventoryReceivedReport, Nothing, "SKU", Nothing)
        'Get ther ReceiveId.
        Dim frm As New Inventory.ReceivingOpen(Inventory.ReceivingOpen.SelectionTypeEnum.Print)
        If frm.ShowDialog = DialogResult.OK Then
            ' ReceivedId is set only when the report object is an InventoryReport. The report
            ' shows only after a receipt is chosen with OK, and both objects are disposed either
            ' way.
            If TypeOf rptLogic.Report Is Reporting.Objects.InventoryReport Then
                CType(rptLogic.Report, Reporting.Objects.InventoryReport).ReceivedId = frm.SelectedReceivedId
            End If
            rptLogic.ShowReport(Not group, True, Options.ReportPrinterDeviceName)
        End If
        frm.Dispose()
        rptLogic.Dispose()

    End Sub

    Public Sub SalesReport(ByVal summary As Boolean, ByVal group As Boolean)
        Dim rptLogic As ReportLogic

        If summary Then
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.SalesReportSummary, If(group, "Department,Category", Nothing), Nothing, Nothing)
        Else
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.SalesReportDetail, If(group, "Department,Category", Nothing), "TransactionNumber,SKU", Nothing)
        End If

        ' GetDateRange receives the report's BeginDate and EndDate. The report shows only when it
        ' returns True.
        If Methods.GetDateRange(rptLogic.BeginDate, rptLogic.EndDate) Then
            rptLogic.ShowReport(True, True, Options.ReportPrinterDeviceName)
        End If
        rptLogic.Dispose()

    End Sub

    ''' <summary>
    ''' With both dates given, the report goes straight to PrintReport with no prompt, which is how
    ''' store close uses it. If either date is missing, the user picks a range and the report is
    ''' shown instead.
    ''' </summary>
    Public Sub SalesReportByTran(ByVal summary As Boolean, Optional ByVal BeginDate As String = Nothing, Optional ByVal EndDate As String = Nothing)
        Dim rptLogic As ReportLogic

        If summary Then
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.SalesReportByTranSummary, Nothing, Nothing, Nothing)
        Else
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.SalesReportByTranDetail, Nothing, "SKU", Nothing)
        End If

        If Not (BeginDate Is Nothing) AndAlso Not (EndDate Is Nothing) Then
            rptLogic.BeginDate = BeginDate
            rptLogic.EndDate = EndDate
            rptLogic.PrintReport(True, True, Options.ReportPrinterDeviceName)
        Else
            If Methods.GetDateRange(rptLogic.BeginDate, rptLogic.EndDate) Then
                rptLogic.ShowReport(True, True, Options.ReportPrinterDeviceName)
            End If
        End If
        rptLogic.Dispose()

    End Sub

    Public Sub SalesTaxReport()
        ' The sales tax report takes no grouping, sort or filter, and shows with both ShowReport
        ' flags False.
        Dim rptLogic As New ReportLogic(ReportLogic.ReportTypeEnum.SalesTaxReport, Nothing, Nothing, Nothing)

        If Methods.GetDateRange(rptLogic.BeginDate, rptLogic.EndDate) Then
            rptLogic.ShowReport(False, False, Options.ReportPrinterDeviceName)
        End If
        rptLogic.Dispose()

    End Sub

    ''' <summary>
    ''' A payment report with a caller-given title and optional sort. It shows only after a date
    ''' range is chosen. Exceptions are swallowed and the report is disposed in Finally.
    ''' </summary>
    Private Sub PaymentReport(title As String, Optional sortExpression As String = Nothing)
        Dim rptLogic As ReportLogic = Nothing
        Try
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.PaymentReport, Nothing, sortExpression, Nothing)
            rptLogic.Report.Title = title
            If Methods.GetDateRange(rptLogic.BeginDate, rptLogic.EndDate) Then
                rptLogic.ShowReport(True, True, Options.ReportPrinterDeviceName)
            End If
        Catch ex As Exception

        Finally
            If Not (rptLogic Is Nothing) Then rptLogic.Dispose()
        End Try
    End Sub

    Public Sub VoidReportByTran(ByVal summary As Boolean, Optional ByVal BeginDate As String = Nothing, Optional ByVal EndDate As String = Nothing)
        Dim rptLogic As ReportLogic

        If summary Then
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.VoidReportByTranSummary, Nothing, Nothing, Nothing)
        Else
            rptLogic = New ReportLogic(ReportLogic.ReportTypeEnum.VoidReportByTranDetail, Nothing, "SKU", Nothing)
        End If

        ' ShowVoidsOnly is set only when the report object is a SalesReport, restricting the
        ' by-transaction sales layout to voids.
        If TypeOf rptLogic.Report Is Reporting.Objects.SalesReport Then
            CType(rptLogic.Report, Reporting.Objects.SalesReport).ShowVoidsOnly = True
        End If

        ' Same two modes as SalesReportByTran: explicit dates print directly, otherwise a date
        ' prompt leads to ShowReport.
        If Not (BeginDate Is Nothing) AndAlso Not (EndDate Is Nothing) Then
            rptLogic.BeginDate = BeginDate
            rptLogic.EndDate = EndDate
            rptLogic.PrintReport(True, True, Options.ReportPrinterDeviceName)
        Else
            If Methods.GetDateRange(rptLogic.BeginDate, rptLogic.EndDate) Then
                rptLogic.ShowReport(True, True, Options.ReportPrinterDeviceName)
            End If
        End If
        rptLogic.Dispose()

    End Sub

#End Region

End Class
