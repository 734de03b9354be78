' Edits the shared Options settings through one dialog. Options_Load fills every list first, then
' copies the current Options values into the controls. It also builds the terminal list, the
' permission-defaults tree and the data source fields. When the dialog closes with OK,
' OptionsForm_FormClosing validates the input, copies the controls back into Options, writes the
' permission defaults and persists everything through Data.OptionsLogic.SaveOptions. Any failed
' check or save sets e.Cancel, which keeps the dialog open for correction. The terminal and sales
' tax sections call their logic classes directly while the dialog is open, rather than waiting for
' the OK close.
Imports POS.GlobalObjects
Imports CalteTia
Imports CalteTia.Business

Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only an OK close is validated and saved; any other close discards the edits because Options
    ''' is never touched.
    ''' </summary>
    Private Sub OptionsForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Comparing a String to Nothing in VB treats Nothing as an empty string, so a name
            ' that is blank or only spaces is rejected.
            If txtTerminalDescr.Text.Trim = Nothing Then
                MessageBoxEx.Show("Invalid Terminal Name.", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtTerminalDescr.Focus()
                e.Cancel = True
            End If
            ' The validator is the left operand of OrElse, so it always runs; the OrElse only
            ' carries forward a cancel set by an earlier check.
            e.Cancel = Not ValidateImageFile(txtPOSBgImage.Text) OrElse e.Cancel
            e.Cancel = Not ValidateScannerSettings() OrElse e.Cancel
            ' All three checks have run before this point, so a single exit covers them, and no
            ' Options value is changed unless every check passed.
            If e.Cancel Then Exit Sub
            Options.TerminalDescr = txtTerminalDescr.Text
            Options.BusinessName = txtBusinessName.Text
            Options.Address1 = txtAddress1.Text
            Options.Address2 = txtAddress2.Text
            Options.City = txtCity.Text
            Options.State = txtState.Text
            Options.PostalCode = txtPostalCode.Text
            Options.Phone1 = txtPhone1.Text
            Options.Phone2 = txtPhone2.Text
            Options.Email = txtEmail.Text
            ' The toolbar items loaded in Options_Load carry the values "0" and "1", which VB's
            ' Boolean conversion turns into False and True.
            Options.ShowToolbarImageAndText = CType(CType(cboToolbarType.SelectedItem, GlobalObjects.GuiLogic.ComboBoxItem).Value, Boolean)
            Options.ShowSplash = chkShowSplash.Checked
            Options.CheckForUpdates = chkCheckForUpdates.Checked
            Options.DrawerStartingAmount = Decimal.Parse(txtDrawerStartingAmount.Text)
            Options.PromptStartingAmount = chkAssumeStartingAmount.Checked
            Options.POSBgImage = txtPOSBgImage.Text
            ' With no sales tax group selected the default id is stored as 0.
            Options.DefaultSalesTaxId = If(cboSatesTax.SelectedValue Is Nothing, 0, Integer.Parse(cboSatesTax.SelectedValue.ToString))
            ' The combo text is one of the digits added in Options_Load, so it parses straight to
            ' the number of decimal places.
            Options.DecimalPlaces = Integer.Parse(cboDecimalPlaces.Text)
            Options.QuantityDecimalPlaces = Integer.Parse(cboQuantityDecimalPlaces.Text)

            Options.AcceptCredit = chkAcceptCredit.Checked
            Options.AcceptCheck = chkAcceptCheck.Checked
            Options.AcceptStore_Credit = chkAcceptStoreCredit.Checked
            Options.AcceptEBT = chkAcceptEBT.Checked
            Options.AcceptGift_Card = chkAcceptGiftCard.Checked
            Options.AcceptTrade_In = chkAcceptTradeIn.Checked
            Options.EnableTranSave = chkEnableTranSave.Checked
            Options.ReceiptFooterNotes = txtReceiptFooterNotes.Text
            Options.AskSellBelowCost = chkAskSellBelowCost.Checked

            Options.MarketingAccessToken = txtMarketingAccessToken.Text
            Options.MarketingAccessSecret = txtMarketingAccessSecret.Text

            Options.MerchantProcessorType = cboProcessorType.Text
            Options.MerchantUsername = txtMerchantUsername.Text
            Options.MerchantPassword = txtMerchantPassword.Text
            Options.MerchantPostUrl = txtMerchantPostUrl.Text
            Options.MerchantQueryUrl = txtMerchantQueryUrl.Text
            Options.MerchantVTAppFile = txtMerchantVTAppFile.Text
            Options.MerchantVTDllFile = txtMerchantVTDllFile.Text
            Options.MerchantKeyId = txtMerchantKeyId.Text
            Options.MerchantKeyText = txtMerchantKeyText.Text

            Options.PrinterOPOSDeviceName = txtDeviceName.Text
            Options.PrinterDeviceName = cboPrinters.SelectedItem.ToString
            ' The driver, drawer pulse and pole command set store the item's Value rather than its
            ' display text; Options_Load maps the stored value back to the display text to
            ' reselect it.
            Options.PrinterDriver = CType(cboPrinterDriver.SelectedItem, GlobalObjects.GuiLogic.ComboBoxItem).Value
            Options.PrinterReceiptCut = chkCutReceipt.Checked
            Options.PrinterReceiptBoldTotal = chkBoldTotalLine.Checked
            Options.PrinterReceiptBarcode = chkShowBarcode.Checked
            Options.PrinterReceiptBarcodeShowText = chkShowBarcodeText.Checked
            Options.PrinterDrawerOpen = chkOpenDrawer.Checked
            Options.PrinterDrawerPulse = CType(cboDrawerPulse.SelectedItem, GlobalObjects.GuiLogic.ComboBoxItem).Value
            Options.PolePortName = cboPolePort.SelectedItem.ToString
            Options.PoleBaudRate = Integer.Parse(txtPoleBaudRate.Text)
            Options.PoleParity = cboPoleParity.SelectedItem.ToString
            Options.PoleDataBits = Integer.Parse(txtPoleDataBits.Text)
            Options.PoleStopBits = cboPoleStopBits.SelectedItem.ToString
            Options.PoleCommandSet = CType(cboPoleCommandSet.SelectedItem, GlobalObjects.GuiLogic.ComboBoxItem).Value
            Options.PoleMaxLineCharacters = Integer.Parse(txtPoleMaxLineCharacters.Text)
            Options.PoleReadyMessageLine1 = txtPoleReadyMessageLine1.Text
            Options.PoleReadyMessageLine2 = txtPoleReadyMessageLine2.Text
            Options.ScannerRWBIsActive = chkScannerRWBIsActive.Checked
            Options.ScannerRWBPrefix = cboScannerRWBPrefix.SelectedItem.ToString
            Options.ScannerRWBPLULength = Integer.Parse(cboScannerRWBPLULength.SelectedItem.ToString)
            Options.ScannerRWBPriceStart = Integer.Parse(cboScannerRWBPriceStart.SelectedItem.ToString)
            Options.ScannerRWBPriceLength = Integer.Parse(cboScannerRWBPriceLength.SelectedItem.ToString)
            Options.ReportPrinterDeviceName = cboReportPrinter.SelectedItem.ToString
            ' Each report choice is read from its radio buttons, and the last branch of each If is
            ' taken whenever none of the earlier buttons is checked.
            Options.ReportPrintTo = If(rbtnReportPrintToReceipt.Checked, GlobalObjects.Options.PrintTo.Receipt_Printer, GlobalObjects.Options.PrintTo.Report_Printer)
            ' For example, if neither NoPrint nor Summary is checked, the sales report is stored
            ' as Details.
            Options.ReportPrintSalesReport = If(rbtnReportSalesReportNoPrint.Checked, GlobalObjects.Options.PrintOptions.NoPrint, If(rbtnReportSalesReportSummary.Checked, GlobalObjects.Options.PrintOptions.Summary, GlobalObjects.Options.PrintOptions.Details))
            Options.ReportPrintVoidReport = If(rbtnReportVoidReportNoPrint.Checked, GlobalObjects.Options.PrintOptions.NoPrint, If(rbtnReportVoidReportSummary.Checked, GlobalObjects.Options.PrintOptions.Summary, GlobalObjects.Options.PrintOptions.Details))
            Options.ReportPrintXoutReport = If(rbtnReportXoutPrint.Checked, GlobalObjects.Options.PrintOptions.Print, GlobalObjects.Options.PrintOptions.NoPrint)
            Options.ReportPrintZoutReport = If(rbtnReportZoutPrint.Checked, GlobalObjects.Options.PrintOptions.Print, GlobalObjects.Options.PrintOptions.NoPrint)
            '
            Dim userPermLogic As New Users.Data.UserPermissionLogic
            ' The permission tree is written through the same logic object before PopulateOptions
            ' is called on it. This happens ahead of SaveOptions, so the permission defaults are
            ' written even if SaveOptions later fails.
            SaveUserPermissionDefaults(userPermLogic)
            userPermLogic.PopulateOptions()
            userPermLogic = Nothing
            '
            If Not Data.OptionsLogic.SaveOptions Then
                ' A failed save cancels the close, so the dialog stays open with the edited values
                ' still in place.
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters here: each list must be filled before its stored value is matched against
    ''' it with FindStringExact later in this method.
    ''' </summary>
    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Caption
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)
        '
        grpMerchanAppIntegration.Location = grpMerchantLogin.Location
        '
        'Printers
        Dim script As New Business.Hardware.ReceiptPrinter
        ' "None" is added before the installed printers, and the printer and port lookups fall
        ' back to it when the stored name is not found.
        cboPrinters.Items.Add("None")
        script.LoadPrinters(cboPrinters)
        script.LoadDrawerPulses(cboDrawerPulse)
        script.LoadDrivers(cboPrinterDriver)
        '
        script = Nothing
        '
        Dim scriptMsr As New Business.Hardware.PoleDisplay
        cboPolePort.Items.Add("None")
        scriptMsr.LoadPortNameValues(cboPolePort)
        scriptMsr.LoadParityValues(cboPoleParity)
        scriptMsr.LoadStopBitValues(cboPoleStopBits)
        scriptMsr.LoadCommandSetValues(cboPoleCommandSet)
        '
        scriptMsr = Nothing
        '
        cboReportPrinter.Items.Add("None")
        ' The report printer list holds "None" followed by the printers installed on this machine.
        For Each printer As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cboReportPrinter.Items.Add(printer)
        Next
        '        
        cboScannerRWBPrefix.Items.Add("2")
        ' The barcode prefix can only be "2" or "02", and the three length combos each hold the
        ' values 3 through 9.
        cboScannerRWBPrefix.Items.Add("02")
        For counter As Integer = 3 To 9
            cboScannerRWBPLULength.Items.Add(counter.ToString)
            cboScannerRWBPriceStart.Items.Add(counter.ToString)
            cboScannerRWBPriceLength.Items.Add(counter.ToString)
        Next
        '
        txtTerminalDescr.Text = Options.TerminalDescr
        txtBusinessName.Text = Options.BusinessName
        txtAddress1.Text = Options.Address1
        txtAddress2.Text = Options.Address2
        txtCity.Text = Options.City
        txtState.Text = Options.State
        txtPostalCode.Text = Options.PostalCode
        ' Mono's MaskedTextBox throws on Nothing, so a phone not set loads as an empty string.
        txtPhone1.Text = If(Options.Phone1, "")
        txtPhone2.Text = If(Options.Phone2, "")
        txtEmail.Text = Options.Email
        '
        SalesTax.GuiLogic.SalesTaxGuiLogic.LoadSalesTaxGroups(cboSatesTax, False)
        ' The sales tax editor can only be opened when the "TAX" permission is granted.
        btnSalesTax.Enabled = Options.UserPermissionGranted("TAX")
        '
        chkAcceptCredit.Checked = Options.AcceptCredit
        chkAcceptCheck.Checked = Options.AcceptCheck
        chkAcceptStoreCredit.Checked = Options.AcceptStore_Credit
        chkAcceptEBT.Checked = Options.AcceptEBT
        chkAcceptGiftCard.Checked = Options.AcceptGift_Card
        chkAcceptTradeIn.Checked = Options.AcceptTrade_In
        chkEnableTranSave.Checked = Options.EnableTranSave
        txtReceiptFooterNotes.Text = Options.ReceiptFooterNotes
        chkAskSellBelowCost.Checked = Options.AskSellBelowCost

        ' Each toolbar item pairs display text with the value that OptionsForm_FormClosing
        ' converts to Boolean.
        cboToolbarType.Items.Add(New GuiLogic.ComboBoxItem("Image Only", "0"))
        cboToolbarType.Items.Add(New GuiLogic.ComboBoxItem("Image And Text", "1"))

        If Options.ShowToolbarImageAndText Then
            cboToolbarType.SelectedIndex = 1
        Else
            cboToolbarType.SelectedIndex = 0
        End If

        chkShowSplash.Checked = Options.ShowSplash
        chkCheckForUpdates.Checked = Options.CheckForUpdates

        ' The starting-amount box gets its precision from the saved decimal places before its
        ' value is filled in.
        txtDrawerStartingAmount.DecimalPlaces = Options.DecimalPlaces
        txtDrawerStartingAmount.Text = Options.DrawerStartingAmount.ToString()
        chkAssumeStartingAmount.Checked = Options.PromptStartingAmount
        txtPOSBgImage.Text = Options.POSBgImage

        LoadDataSourceFields()

        LoadTerminalNameList()
        '
        txtMarketingAccessToken.Text = Options.MarketingAccessToken
        txtMarketingAccessSecret.Text = Options.MarketingAccessSecret
        '
        LoadProcessorTypes()
        ' The processor list is filled by LoadProcessorTypes just before the saved processor name
        ' is written into the combo.
        cboProcessorType.Text = Options.MerchantProcessorType
        txtMerchantUsername.Text = Options.MerchantUsername
        txtMerchantPassword.Text = Options.MerchantPassword
        txtMerchantPostUrl.Text = Options.MerchantPostUrl
        txtMerchantQueryUrl.Text = Options.MerchantQueryUrl
        txtMerchantVTAppFile.Text = Options.MerchantVTAppFile
        txtMerchantVTDllFile.Text = Options.MerchantVTDllFile
        txtMerchantKeyId.Text = Options.MerchantKeyId
        txtMerchantKeyText.Text = Options.MerchantKeyText

        '
        cboDecimalPlaces.Items.Add("0")
        cboDecimalPlaces.Items.Add("1")
        cboDecimalPlaces.Items.Add("2")
        cboDecimalPlaces.Items.Add("3")
        cboDecimalPlaces.Items.Add("4")
        ' The stored precision is selected by its text, and OptionsForm_FormClosing parses it back
        ' from the combo text.
        cboDecimalPlaces.Text = Options.DecimalPlaces.ToString()
        '
        cboQuantityDecimalPlaces.Items.Add("0")
        cboQuantityDecimalPlaces.Items.Add("1")
        cboQuantityDecimalPlaces.Items.Add("2")
        cboQuantityDecimalPlaces.Text = Options.QuantityDecimalPlaces.ToString()
        '
        LoadUserPermissionDefaults()
        '
        txtDeviceName.Text = GlobalObjects.Options.PrinterOPOSDeviceName
        ' FindStringExact returns -1 when the saved printer is no longer installed, and the next
        ' line then selects "None".
        cboPrinters.SelectedIndex = cboPrinters.FindStringExact(GlobalObjects.Options.PrinterDeviceName)
        If cboPrinters.SelectedIndex = -1 Then cboPrinters.SelectedIndex = cboPrinters.FindStringExact("None")
        ' The stored driver value has its underscores replaced with spaces to match the display
        ' text. For example, a stored "A_B" matches an item shown as "A B". The Count check skips
        ' the lookup when no drivers were loaded.
        If cboPrinterDriver.Items.Count > 0 Then cboPrinterDriver.SelectedIndex = cboPrinterDriver.FindStringExact(GlobalObjects.Options.PrinterDriver.Replace("_", " "))
        chkCutReceipt.Checked = GlobalObjects.Options.PrinterReceiptCut
        chkBoldTotalLine.Checked = GlobalObjects.Options.PrinterReceiptBoldTotal
        chkShowBarcode.Checked = GlobalObjects.Options.PrinterReceiptBarcode
        chkShowBarcodeText.Checked = GlobalObjects.Options.PrinterReceiptBarcodeShowText
        chkOpenDrawer.Checked = GlobalObjects.Options.PrinterDrawerOpen
        ' Only the part of the stored pulse value after its last underscore is matched, so a
        ' stored "A_B" selects the item "B".
        If cboDrawerPulse.Items.Count > 0 Then cboDrawerPulse.SelectedIndex = cboDrawerPulse.FindStringExact(GlobalObjects.Options.PrinterDrawerPulse.Split("_"c).Last)
        cboPolePort.SelectedIndex = cboPolePort.FindStringExact(GlobalObjects.Options.PolePortName)
        If cboPolePort.SelectedIndex = -1 Then cboPolePort.SelectedIndex = cboPolePort.FindStringExact("None")
        txtPoleBaudRate.Text = GlobalObjects.Options.PoleBaudRate.ToString
        cboPoleParity.SelectedIndex = cboPoleParity.FindStringExact(GlobalObjects.Options.PoleParity)
        txtPoleDataBits.Text = GlobalObjects.Options.PoleDataBits.ToString
        cboPoleStopBits.SelectedIndex = cboPoleStopBits.FindStringExact(GlobalObjects.Options.PoleStopBits)
        cboPoleCommandSet.SelectedIndex = cboPoleCommandSet.FindStringExact(GlobalObjects.Options.PoleCommandSet.Replace("_", " "))
        txtPoleMaxLineCharacters.Text = GlobalObjects.Options.PoleMaxLineCharacters.ToString
        txtPoleReadyMessageLine1.Text = GlobalObjects.Options.PoleReadyMessageLine1
        txtPoleReadyMessageLine2.Text = GlobalObjects.Options.PoleReadyMessageLine2
        chkScannerRWBIsActive.Checked = GlobalObjects.Options.ScannerRWBIsActive
        cboScannerRWBPrefix.SelectedIndex = cboScannerRWBPrefix.FindStringExact(GlobalObjects.Options.ScannerRWBPrefix)
        ' The stored lengths are matched as text against 3 through 9. A value outside that range
        ' matches nothing and leaves the combo with no selection.
        cboScannerRWBPLULength.SelectedIndex = cboScannerRWBPLULength.FindStringExact(GlobalObjects.Options.ScannerRWBPLULength.ToString)
        cboScannerRWBPriceStart.SelectedIndex = cboScannerRWBPriceStart.FindStringExact(GlobalObjects.Options.ScannerRWBPriceStart.ToString)
        cboScannerRWBPriceLength.SelectedIndex = cboScannerRWBPriceLength.FindStringExact(GlobalObjects.Options.ScannerRWBPriceLength.ToString)
        cboReportPrinter.SelectedIndex = cboReportPrinter.FindStringExact(GlobalObjects.Options.ReportPrinterDeviceName)
        If cboReportPrinter.SelectedIndex = -1 Then cboReportPrinter.SelectedIndex = cboReportPrinter.FindStringExact("None")
        ' Any value other than Receipt_Printer selects the report-printer button.
        If GlobalObjects.Options.ReportPrintTo = GlobalObjects.Options.PrintTo.Receipt_Printer Then rbtnReportPrintToReceipt.Checked = True Else rbtnReportPrintToReport.Checked = True
        ' A stored value that matches none of these cases leaves all three sales report buttons as
        ' the designer set them.
        Select Case GlobalObjects.Options.ReportPrintSalesReport
            Case GlobalObjects.Options.PrintOptions.NoPrint
                rbtnReportSalesReportNoPrint.Checked = True
            Case GlobalObjects.Options.PrintOptions.Details
                rbtnReportSalesReportDetails.Checked = True
            Case GlobalObjects.Options.PrintOptions.Summary
                rbtnReportSalesReportSummary.Checked = True
        End Select
        Select Case GlobalObjects.Options.ReportPrintVoidReport
            Case GlobalObjects.Options.PrintOptions.NoPrint
                rbtnReportVoidReportNoPrint.Checked = True
            Case GlobalObjects.Options.PrintOptions.Details
                rbtnReportVoidReportDetails.Checked = True
            Case GlobalObjects.Options.PrintOptions.Summary
                rbtnReportVoidReportSummary.Checked = True
        End Select
        ' For the X-out and Z-out reports, any value other than NoPrint checks the Print button.
        If GlobalObjects.Options.ReportPrintXoutReport = GlobalObjects.Options.PrintOptions.NoPrint Then rbtnReportXoutNoPrint.Checked = True Else rbtnReportXoutPrint.Checked = True
        If GlobalObjects.Options.ReportPrintZoutReport = GlobalObjects.Options.PrintOptions.NoPrint Then rbtnReportZoutNoPrint.Checked = True Else rbtnReportZoutPrint.Checked = True
        '
    End Sub

#Region " Sales Tax "

    Private Sub btnSalesTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalesTax.Click
        Dim frmSalesTax As New SalesTax.SalesTax
        ' The sales tax dialog sets no DialogResult (it closes as Cancel), so the groups are
        ' reloaded after every visit to show what was added there.
        frmSalesTax.ShowDialog()
        ' The sales tax form is disposed only after the groups have been reloaded.
        SalesTax.GuiLogic.SalesTaxGuiLogic.LoadSalesTaxGroups(cboSatesTax, False)
        frmSalesTax.Dispose()
    End Sub

#End Region

#Region " TerminalNameList "

    ''' <summary>
    ''' Rebuilds the terminal list from the database. It is called once on load and again after each
    ''' deactivation.
    ''' </summary>
    Public Sub LoadTerminalNameList()
        lvwTerminals.Items.Clear()

        ' A Nothing table skips the whole block, which leaves the list empty and the group caption
        ' unchanged.
        Dim dtTerminals As DataTable = Data.OptionsLogic.SelectTerminalNameList

        If Not dtTerminals Is Nothing Then
            Dim Item As ListViewItem

            For Each dr As DataRow In dtTerminals.Rows
                ' Null columns are shown as empty text. The computer name becomes sub-item 1,
                ' which lvwTerminals_SelectedIndexChanged compares with the local machine name.
                Item = lvwTerminals.Items.Add(If(dr("TerminalDescr") Is DBNull.Value, "", dr("TerminalDescr").ToString))
                Item.SubItems.Add(If(dr("ComputerName") Is DBNull.Value, "", dr("ComputerName").ToString))
                ' The Tag keeps the row's TerminalId, which btnRemoveTerminal_Click parses to know
                ' which terminal to deactivate.
                Item.Tag = dr("TerminalId")
            Next

            ' Selecting the first row raises SelectedIndexChanged, which sets the Remove button
            ' state for that row.
            If lvwTerminals.SelectedItems.Count = 0 AndAlso lvwTerminals.Items.Count > 0 Then lvwTerminals.Items(0).Selected = True

            ' For example, 3 rows with 5 terminals allowed gives the caption "Terminals: 3 of 5
            ' used".
            grpTerminals.Text = String.Format("Terminals: {0} of {1} used", dtTerminals.Rows.Count, Options.TerminalsAllowed)

        End If
    End Sub

    Private Sub lvwTerminals_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTerminals.SelectedIndexChanged
        ' Remove is disabled when the selected row's computer name equals this machine's name.
        ' This keeps the terminal running this form from being deactivated from here.
        If lvwTerminals.SelectedItems IsNot Nothing AndAlso lvwTerminals.SelectedItems.Count > 0 AndAlso lvwTerminals.SelectedItems(0).Selected AndAlso lvwTerminals.SelectedItems(0).SubItems(1).Text = Environment.MachineName Then
            btnRemoveTerminal.Enabled = False
        Else
            ' For any other row, Remove is enabled only while a row is selected.
            btnRemoveTerminal.Enabled = lvwTerminals.SelectedItems.Count > 0
        End If
    End Sub

    Private Sub btnRemoveTerminal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveTerminal.Click
        If lvwTerminals.SelectedItems.Count = 0 Then
            MessageBoxEx.Show("Please select a terminal to deactivate.", "Select", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If MessageBoxEx.Show("Are you sure you want to deactivate the selected terminal?", "Confirm Deactivation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The id is taken from the Tag set by LoadTerminalNameList.
                Dim terminalId As Integer = Integer.Parse(lvwTerminals.SelectedItems(0).Tag.ToString)
                Data.OptionsLogic.DeactivateTerminal(terminalId)
                ' The list is reloaded afterwards, which also refreshes the used-terminals count
                ' in the caption.
                LoadTerminalNameList()
            End If
        End If
    End Sub

#End Region

#Region " Card Processor "

    ''' <summary>
    ''' Appends every processor type without clearing the list first; in this form it is called only
    ''' from Options_Load.
    ''' </summary>
    Public Sub LoadProcessorTypes()
        Dim processorLogic As New CardProcessing.CardProcessor
        For Each processor As String In processorLogic.GetProcessorTypes
            cboProcessorType.Items.Add(processor)
        Next
        processorLogic = Nothing
    End Sub

#End Region

#Region " UserPermissionDefaults "

    ''' <summary>
    ''' Builds a two-level tree from the permissions returned for -1: one root node per permission
    ''' group, with the group's permissions as checkable children.
    ''' </summary>
    Public Sub LoadUserPermissionDefaults()
        Dim userPermLogic As New Users.Data.UserPermissionLogic

        tvwPermissions.Nodes.Clear()

        ' The Using block disposes the table once the tree has been built from it.
        Using dtPermissionGroups As DataTable = userPermLogic.SelectUserPermission(-1)
            If Not dtPermissionGroups Is Nothing AndAlso dtPermissionGroups.Rows.Count > 0 Then
                Dim root As TreeNode = Nothing
                Dim childNode As TreeNode
                For Each dr As DataRow In dtPermissionGroups.Rows
                    ' A new root node is started whenever the group name differs from the previous
                    ' row's. Rows must therefore arrive ordered by group, or the same group would
                    ' appear as several roots.
                    If root Is Nothing OrElse root.Text <> dr("PermissionGroup").ToString Then
                        root = tvwPermissions.Nodes.Add(dr("PermissionGroup").ToString, dr("PermissionGroup").ToString)
                    End If
                    ' Each child's key is the UserPermissionId and its text is the description.
                    ' Its Tag holds the PermissionId that SaveUserPermissionDefaults sends back.
                    ' The checkbox is set from PermissionGranted parsed as "True" or "False".
                    childNode = root.Nodes.Add(dr("UserPermissionId").ToString, dr("PermissionDescr").ToString)
                    childNode.Tag = dr("PermissionId")
                    childNode.Checked = Boolean.Parse(dr("PermissionGranted").ToString)
                Next
                tvwPermissions.ExpandAll()
                ' Rows.Count > 0 guarantees that at least one root node exists here.
                tvwPermissions.Nodes(0).EnsureVisible()
            End If
        End Using

        userPermLogic = Nothing
    End Sub

    ''' <summary>
    ''' Walks the tree recursively, starting from the top-level nodes when no collection is passed
    ''' in. Only leaf nodes are saved. For example, a checked leaf with Tag 12 results in
    ''' UpdatePermissionDefaults(12, True).
    ''' </summary>
    Public Sub SaveUserPermissionDefaults(ByRef userPermLogic As Users.Data.UserPermissionLogic, Optional ByVal NodeCollection As TreeNodeCollection = Nothing)
        If NodeCollection Is Nothing Then NodeCollection = tvwPermissions.Nodes
        For Each node As TreeNode In NodeCollection
            If node.GetNodeCount(False) = 0 Then
                ' Root nodes never reach this point because they have children. The numeric test
                ' makes sure only permission leaves are sent to UpdatePermissionDefaults.
                If IsNumeric(node.Tag.ToString) Then
                    userPermLogic.UpdatePermissionDefaults(Integer.Parse(node.Tag.ToString), node.Checked)
                End If
            Else
                SaveUserPermissionDefaults(userPermLogic, node.Nodes)
            End If
        Next
    End Sub

    Private Sub tvwPermissions_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwPermissions.BeforeCheck
        ' While the Cancel button is disabled, every check change is refused, which makes the
        ' permission tree read-only.
        If Not btnCancel.Enabled Then e.Cancel = True
    End Sub

#End Region

#Region " DataSource Fields "

    ''' <summary>
    ''' Splits the main SQL Server connection string into its parts for display only. For example,
    ''' "Data Source=srv;Initial Catalog=db" shows srv as the server and db as the database.
    ''' </summary>
    Public Sub LoadDataSourceFields()
        Dim ConnStringBuilder As New SqlClient.SqlConnectionStringBuilder(GlobalObjects.Options.MainSqlServerConnectionString)
        txtServer.Text = ConnStringBuilder.DataSource
        txtDatabase.Text = ConnStringBuilder.InitialCatalog
    End Sub

#End Region

End Class
