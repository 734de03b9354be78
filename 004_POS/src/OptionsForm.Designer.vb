<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabDefaults As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTerminalName As System.Windows.Forms.Label
    Friend WithEvents txtTerminalDescr As System.Windows.Forms.TextBox
    Friend WithEvents cboSatesTax As System.Windows.Forms.ComboBox
    Friend WithEvents lblSalesTax As System.Windows.Forms.Label
    Friend WithEvents lblBusinessName As System.Windows.Forms.Label
    Friend WithEvents txtBusinessName As System.Windows.Forms.TextBox
    Friend WithEvents grpBusinessAddress As System.Windows.Forms.GroupBox
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress1 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents grpContactInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone2 As System.Windows.Forms.Label
    Friend WithEvents lblPhone1 As System.Windows.Forms.Label
    Friend WithEvents btnSalesTax As System.Windows.Forms.Button
    Friend WithEvents txtPhone2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPhone1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents tvwPermissions As POS.GlobalObjects.GuiLogic.TreeViewEx
    Friend WithEvents cboDecimalPlaces As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboQuantityDecimalPlaces As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabMerchant As System.Windows.Forms.TabPage
    Friend WithEvents tabSqlServer As System.Windows.Forms.TabPage
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents grpMerchantLogin As System.Windows.Forms.GroupBox
    Friend WithEvents txtMerchantPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtMerchantUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblPassCode As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents grpMerchantURL As System.Windows.Forms.GroupBox
    Friend WithEvents txtMerchantQueryUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblQueryUrl As System.Windows.Forms.Label
    Friend WithEvents txtMerchantPostUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblPostUrl As System.Windows.Forms.Label
    Friend WithEvents cboProcessorType As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tabHardware As System.Windows.Forms.TabPage
    Friend WithEvents tabTerminalDefaults As System.Windows.Forms.TabPage
    Friend WithEvents cboToolbarType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDrawerStartingAmount As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAssumeStartingAmount As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPrinter As System.Windows.Forms.TabPage
    Friend WithEvents chkCutReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tabPoleDisplay As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboDrawerPulse As System.Windows.Forms.ComboBox
    Friend WithEvents chkOpenDrawer As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrinterDriver As System.Windows.Forms.ComboBox
    Friend WithEvents btnTestPrinterDrawer As System.Windows.Forms.Button
    Friend WithEvents chkBoldTotalLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowBarcodeText As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowBarcode As System.Windows.Forms.CheckBox
    Friend WithEvents txtDeviceName As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboPoleParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboPoleCommandSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboPoleStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboPolePort As System.Windows.Forms.ComboBox
    Friend WithEvents txtPoleMaxLineCharacters As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txtPoleDataBits As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txtPoleBaudRate As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents btnTestPole As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtPoleReadyMessageLine2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPoleReadyMessageLine1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tabReporting As System.Windows.Forms.TabPage
    Friend WithEvents cboReportPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpTerminals As System.Windows.Forms.GroupBox
    Friend WithEvents lvwTerminals As System.Windows.Forms.ListView
    Friend WithEvents btnRemoveTerminal As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grpReportZout As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnReportZoutPrint As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportZoutNoPrint As System.Windows.Forms.RadioButton
    Friend WithEvents grpReportXout As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnReportXoutPrint As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportXoutNoPrint As System.Windows.Forms.RadioButton
    Friend WithEvents grpReportSales As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnReportSalesReportNoPrint As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportSalesReportDetails As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportSalesReportSummary As System.Windows.Forms.RadioButton
    Friend WithEvents grpReportPrintTo As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnReportPrintToReceipt As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportPrintToReport As System.Windows.Forms.RadioButton
    Friend WithEvents grpReportVoid As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnReportVoidReportNoPrint As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportVoidReportDetails As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportVoidReportSummary As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tabMarketing As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMarketingGetAccessCodes As System.Windows.Forms.Button
    Friend WithEvents txtMarketingAccessSecret As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtMarketingAccessToken As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents grpMerchantSecruityKeys As System.Windows.Forms.GroupBox
    Friend WithEvents txtMerchantKeyText As System.Windows.Forms.TextBox
    Friend WithEvents txtMerchantKeyId As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents tabScanner As System.Windows.Forms.TabPage
    Friend WithEvents cboScannerRWBPrefix As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkScannerRWBIsActive As System.Windows.Forms.CheckBox
    Friend WithEvents cboScannerRWBPriceLength As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cboScannerRWBPriceStart As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboScannerRWBPLULength As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblScannerResult As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents grpAcceptedPayments As System.Windows.Forms.GroupBox
    Friend WithEvents chkAcceptCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcceptEBT As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcceptStoreCredit As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcceptCredit As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRestoreDb As System.Windows.Forms.Button
    Friend WithEvents btnBackupDb As System.Windows.Forms.Button
    Friend WithEvents chkShowSplash As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableTranSave As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtPOSBgImage As System.Windows.Forms.TextBox
    Friend WithEvents btnPOSBgImage As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtReceiptFooterNotes As System.Windows.Forms.TextBox
    Friend WithEvents chkCheckForUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents grpStartup As System.Windows.Forms.GroupBox
    Friend WithEvents grpPrinterOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txtMerchantVTAppFile As System.Windows.Forms.TextBox
    Friend WithEvents btnMerchantVTAppFile As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents grpMerchanAppIntegration As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtMerchantVTDllFile As System.Windows.Forms.TextBox
    Friend WithEvents btnMerchantVTDllFile As System.Windows.Forms.Button
    Friend WithEvents chkAcceptTradeIn As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcceptGiftCard As System.Windows.Forms.CheckBox
    Friend WithEvents chkAskSellBelowCost As System.Windows.Forms.CheckBox
End Class
