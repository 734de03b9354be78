Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.tabOptions = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.grpContactInfo = New System.Windows.Forms.GroupBox()
        Me.txtPhone2 = New System.Windows.Forms.MaskedTextBox()
        Me.txtPhone1 = New System.Windows.Forms.MaskedTextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblPhone2 = New System.Windows.Forms.Label()
        Me.lblPhone1 = New System.Windows.Forms.Label()
        Me.lblBusinessName = New System.Windows.Forms.Label()
        Me.txtBusinessName = New System.Windows.Forms.TextBox()
        Me.grpBusinessAddress = New System.Windows.Forms.GroupBox()
        Me.lblPostalCode = New System.Windows.Forms.Label()
        Me.txtPostalCode = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblAddress2 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.lblTerminalName = New System.Windows.Forms.Label()
        Me.txtTerminalDescr = New System.Windows.Forms.TextBox()
        Me.tabDefaults = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtReceiptFooterNotes = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkEnableTranSave = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkAskSellBelowCost = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboQuantityDecimalPlaces = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSalesTax = New System.Windows.Forms.Button()
        Me.cboSatesTax = New System.Windows.Forms.ComboBox()
        Me.cboDecimalPlaces = New System.Windows.Forms.ComboBox()
        Me.lblSalesTax = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.tvwPermissions = New POS.GlobalObjects.GuiLogic.TreeViewEx()
        Me.grpAcceptedPayments = New System.Windows.Forms.GroupBox()
        Me.chkAcceptTradeIn = New System.Windows.Forms.CheckBox()
        Me.chkAcceptGiftCard = New System.Windows.Forms.CheckBox()
        Me.chkAcceptCheck = New System.Windows.Forms.CheckBox()
        Me.chkAcceptEBT = New System.Windows.Forms.CheckBox()
        Me.chkAcceptStoreCredit = New System.Windows.Forms.CheckBox()
        Me.chkAcceptCredit = New System.Windows.Forms.CheckBox()
        Me.tabTerminalDefaults = New System.Windows.Forms.TabPage()
        Me.grpStartup = New System.Windows.Forms.GroupBox()
        Me.chkCheckForUpdates = New System.Windows.Forms.CheckBox()
        Me.chkShowSplash = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboToolbarType = New System.Windows.Forms.ComboBox()
        Me.txtPOSBgImage = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPOSBgImage = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkAssumeStartingAmount = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDrawerStartingAmount = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.tabMarketing = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnMarketingGetAccessCodes = New System.Windows.Forms.Button()
        Me.txtMarketingAccessSecret = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtMarketingAccessToken = New System.Windows.Forms.TextBox()
        Me.tabMerchant = New System.Windows.Forms.TabPage()
        Me.grpMerchanAppIntegration = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtMerchantVTDllFile = New System.Windows.Forms.TextBox()
        Me.btnMerchantVTDllFile = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtMerchantVTAppFile = New System.Windows.Forms.TextBox()
        Me.btnMerchantVTAppFile = New System.Windows.Forms.Button()
        Me.grpMerchantSecruityKeys = New System.Windows.Forms.GroupBox()
        Me.txtMerchantKeyText = New System.Windows.Forms.TextBox()
        Me.txtMerchantKeyId = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboProcessorType = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grpMerchantURL = New System.Windows.Forms.GroupBox()
        Me.txtMerchantQueryUrl = New System.Windows.Forms.TextBox()
        Me.lblQueryUrl = New System.Windows.Forms.Label()
        Me.txtMerchantPostUrl = New System.Windows.Forms.TextBox()
        Me.lblPostUrl = New System.Windows.Forms.Label()
        Me.grpMerchantLogin = New System.Windows.Forms.GroupBox()
        Me.txtMerchantPassword = New System.Windows.Forms.TextBox()
        Me.txtMerchantUsername = New System.Windows.Forms.TextBox()
        Me.lblPassCode = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.tabSqlServer = New System.Windows.Forms.TabPage()
        Me.btnRestoreDb = New System.Windows.Forms.Button()
        Me.btnBackupDb = New System.Windows.Forms.Button()
        Me.grpTerminals = New System.Windows.Forms.GroupBox()
        Me.lvwTerminals = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnRemoveTerminal = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.tabHardware = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabPrinter = New System.Windows.Forms.TabPage()
        Me.grpPrinterOptions = New System.Windows.Forms.GroupBox()
        Me.chkCutReceipt = New System.Windows.Forms.CheckBox()
        Me.chkOpenDrawer = New System.Windows.Forms.CheckBox()
        Me.chkShowBarcodeText = New System.Windows.Forms.CheckBox()
        Me.cboDrawerPulse = New System.Windows.Forms.ComboBox()
        Me.chkShowBarcode = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkBoldTotalLine = New System.Windows.Forms.CheckBox()
        Me.txtDeviceName = New System.Windows.Forms.TextBox()
        Me.cboPrinterDriver = New System.Windows.Forms.ComboBox()
        Me.btnTestPrinterDrawer = New System.Windows.Forms.Button()
        Me.cboPrinters = New System.Windows.Forms.ComboBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabPoleDisplay = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtPoleReadyMessageLine2 = New System.Windows.Forms.TextBox()
        Me.txtPoleReadyMessageLine1 = New System.Windows.Forms.TextBox()
        Me.btnTestPole = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPoleDataBits = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.txtPoleBaudRate = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboPoleStopBits = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboPoleParity = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboPoleCommandSet = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboPolePort = New System.Windows.Forms.ComboBox()
        Me.txtPoleMaxLineCharacters = New POS.GlobalObjects.GuiLogic.DecimalTextBox()
        Me.tabScanner = New System.Windows.Forms.TabPage()
        Me.lblScannerResult = New System.Windows.Forms.Label()
        Me.cboScannerRWBPriceLength = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboScannerRWBPriceStart = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cboScannerRWBPLULength = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cboScannerRWBPrefix = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkScannerRWBIsActive = New System.Windows.Forms.CheckBox()
        Me.tabReporting = New System.Windows.Forms.TabPage()
        Me.grpReportXout = New System.Windows.Forms.GroupBox()
        Me.rbtnReportXoutPrint = New System.Windows.Forms.RadioButton()
        Me.rbtnReportXoutNoPrint = New System.Windows.Forms.RadioButton()
        Me.grpReportPrintTo = New System.Windows.Forms.GroupBox()
        Me.rbtnReportPrintToReceipt = New System.Windows.Forms.RadioButton()
        Me.rbtnReportPrintToReport = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.grpReportVoid = New System.Windows.Forms.GroupBox()
        Me.rbtnReportVoidReportNoPrint = New System.Windows.Forms.RadioButton()
        Me.rbtnReportVoidReportDetails = New System.Windows.Forms.RadioButton()
        Me.rbtnReportVoidReportSummary = New System.Windows.Forms.RadioButton()
        Me.grpReportZout = New System.Windows.Forms.GroupBox()
        Me.rbtnReportZoutPrint = New System.Windows.Forms.RadioButton()
        Me.rbtnReportZoutNoPrint = New System.Windows.Forms.RadioButton()
        Me.grpReportSales = New System.Windows.Forms.GroupBox()
        Me.rbtnReportSalesReportNoPrint = New System.Windows.Forms.RadioButton()
        Me.rbtnReportSalesReportDetails = New System.Windows.Forms.RadioButton()
        Me.rbtnReportSalesReportSummary = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboReportPrinter = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tabOptions.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.grpContactInfo.SuspendLayout()
        Me.grpBusinessAddress.SuspendLayout()
        Me.tabDefaults.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.grpAcceptedPayments.SuspendLayout()
        Me.tabTerminalDefaults.SuspendLayout()
        Me.grpStartup.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.tabMarketing.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabMerchant.SuspendLayout()
        Me.grpMerchanAppIntegration.SuspendLayout()
        Me.grpMerchantSecruityKeys.SuspendLayout()
        Me.grpMerchantURL.SuspendLayout()
        Me.grpMerchantLogin.SuspendLayout()
        Me.tabSqlServer.SuspendLayout()
        Me.grpTerminals.SuspendLayout()
        Me.tabHardware.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabPrinter.SuspendLayout()
        Me.grpPrinterOptions.SuspendLayout()
        Me.tabPoleDisplay.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabScanner.SuspendLayout()
        Me.tabReporting.SuspendLayout()
        Me.grpReportXout.SuspendLayout()
        Me.grpReportPrintTo.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpReportVoid.SuspendLayout()
        Me.grpReportZout.SuspendLayout()
        Me.grpReportSales.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOptions
        '
        Me.tabOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOptions.Controls.Add(Me.tabGeneral)
        Me.tabOptions.Controls.Add(Me.tabDefaults)
        Me.tabOptions.Controls.Add(Me.tabTerminalDefaults)
        Me.tabOptions.Controls.Add(Me.tabMarketing)
        Me.tabOptions.Controls.Add(Me.tabMerchant)
        Me.tabOptions.Controls.Add(Me.tabSqlServer)
        Me.tabOptions.Controls.Add(Me.tabHardware)
        Me.tabOptions.Controls.Add(Me.tabReporting)
        Me.tabOptions.Location = New System.Drawing.Point(12, 12)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(641, 361)
        Me.tabOptions.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.grpContactInfo)
        Me.tabGeneral.Controls.Add(Me.lblBusinessName)
        Me.tabGeneral.Controls.Add(Me.txtBusinessName)
        Me.tabGeneral.Controls.Add(Me.grpBusinessAddress)
        Me.tabGeneral.Controls.Add(Me.lblTerminalName)
        Me.tabGeneral.Controls.Add(Me.txtTerminalDescr)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.tabGeneral.Size = New System.Drawing.Size(633, 335)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'grpContactInfo
        '
        Me.grpContactInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpContactInfo.Controls.Add(Me.txtPhone2)
        Me.grpContactInfo.Controls.Add(Me.txtPhone1)
        Me.grpContactInfo.Controls.Add(Me.lblEmail)
        Me.grpContactInfo.Controls.Add(Me.txtEmail)
        Me.grpContactInfo.Controls.Add(Me.lblPhone2)
        Me.grpContactInfo.Controls.Add(Me.lblPhone1)
        Me.grpContactInfo.Location = New System.Drawing.Point(6, 227)
        Me.grpContactInfo.Name = "grpContactInfo"
        Me.grpContactInfo.Padding = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.grpContactInfo.Size = New System.Drawing.Size(611, 102)
        Me.grpContactInfo.TabIndex = 7
        Me.grpContactInfo.TabStop = False
        Me.grpContactInfo.Text = "Contact Information"
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(62, 47)
        Me.txtPhone2.Mask = "(999) 000-0000"
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(98, 20)
        Me.txtPhone2.TabIndex = 8
        '
        'txtPhone1
        '
        Me.txtPhone1.Location = New System.Drawing.Point(62, 21)
        Me.txtPhone1.Mask = "(999) 000-0000"
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(98, 20)
        Me.txtPhone1.TabIndex = 7
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(21, 76)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(35, 13)
        Me.lblEmail.TabIndex = 9
        Me.lblEmail.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(62, 73)
        Me.txtEmail.MaxLength = 200
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(543, 20)
        Me.txtEmail.TabIndex = 9
        '
        'lblPhone2
        '
        Me.lblPhone2.AutoSize = True
        Me.lblPhone2.Location = New System.Drawing.Point(6, 50)
        Me.lblPhone2.Name = "lblPhone2"
        Me.lblPhone2.Size = New System.Drawing.Size(50, 13)
        Me.lblPhone2.TabIndex = 7
        Me.lblPhone2.Text = "Phone 2:"
        '
        'lblPhone1
        '
        Me.lblPhone1.AutoSize = True
        Me.lblPhone1.Location = New System.Drawing.Point(6, 24)
        Me.lblPhone1.Name = "lblPhone1"
        Me.lblPhone1.Size = New System.Drawing.Size(50, 13)
        Me.lblPhone1.TabIndex = 5
        Me.lblPhone1.Text = "Phone 1:"
        '
        'lblBusinessName
        '
        Me.lblBusinessName.AutoSize = True
        Me.lblBusinessName.Location = New System.Drawing.Point(3, 42)
        Me.lblBusinessName.Name = "lblBusinessName"
        Me.lblBusinessName.Size = New System.Drawing.Size(83, 13)
        Me.lblBusinessName.TabIndex = 5
        Me.lblBusinessName.Text = "Business Name:"
        '
        'txtBusinessName
        '
        Me.txtBusinessName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBusinessName.Location = New System.Drawing.Point(90, 39)
        Me.txtBusinessName.MaxLength = 100
        Me.txtBusinessName.Name = "txtBusinessName"
        Me.txtBusinessName.ReadOnly = True
        Me.txtBusinessName.Size = New System.Drawing.Size(527, 20)
        Me.txtBusinessName.TabIndex = 1
        '
        'grpBusinessAddress
        '
        Me.grpBusinessAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpBusinessAddress.Controls.Add(Me.lblPostalCode)
        Me.grpBusinessAddress.Controls.Add(Me.txtPostalCode)
        Me.grpBusinessAddress.Controls.Add(Me.lblState)
        Me.grpBusinessAddress.Controls.Add(Me.txtState)
        Me.grpBusinessAddress.Controls.Add(Me.lblCity)
        Me.grpBusinessAddress.Controls.Add(Me.txtCity)
        Me.grpBusinessAddress.Controls.Add(Me.lblAddress2)
        Me.grpBusinessAddress.Controls.Add(Me.txtAddress2)
        Me.grpBusinessAddress.Controls.Add(Me.lblAddress1)
        Me.grpBusinessAddress.Controls.Add(Me.txtAddress1)
        Me.grpBusinessAddress.Location = New System.Drawing.Point(6, 65)
        Me.grpBusinessAddress.Name = "grpBusinessAddress"
        Me.grpBusinessAddress.Padding = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.grpBusinessAddress.Size = New System.Drawing.Size(611, 156)
        Me.grpBusinessAddress.TabIndex = 3
        Me.grpBusinessAddress.TabStop = False
        Me.grpBusinessAddress.Text = "Business Address"
        '
        'lblPostalCode
        '
        Me.lblPostalCode.AutoSize = True
        Me.lblPostalCode.Location = New System.Drawing.Point(21, 131)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(67, 13)
        Me.lblPostalCode.TabIndex = 13
        Me.lblPostalCode.Text = "Postal Code:"
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(94, 128)
        Me.txtPostalCode.MaxLength = 20
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(145, 20)
        Me.txtPostalCode.TabIndex = 6
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(6, 105)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(82, 13)
        Me.lblState.TabIndex = 11
        Me.lblState.Text = "State/Province:"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(94, 102)
        Me.txtState.MaxLength = 100
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(145, 20)
        Me.txtState.TabIndex = 5
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(61, 79)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(27, 13)
        Me.lblCity.TabIndex = 9
        Me.lblCity.Text = "City:"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(94, 76)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(244, 20)
        Me.txtCity.TabIndex = 4
        '
        'lblAddress2
        '
        Me.lblAddress2.AutoSize = True
        Me.lblAddress2.Location = New System.Drawing.Point(31, 53)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(57, 13)
        Me.lblAddress2.TabIndex = 7
        Me.lblAddress2.Text = "Address 2:"
        '
        'txtAddress2
        '
        Me.txtAddress2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress2.Location = New System.Drawing.Point(94, 50)
        Me.txtAddress2.MaxLength = 100
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.ReadOnly = True
        Me.txtAddress2.Size = New System.Drawing.Size(511, 20)
        Me.txtAddress2.TabIndex = 3
        '
        'lblAddress1
        '
        Me.lblAddress1.AutoSize = True
        Me.lblAddress1.Location = New System.Drawing.Point(31, 27)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(57, 13)
        Me.lblAddress1.TabIndex = 5
        Me.lblAddress1.Text = "Address 1:"
        '
        'txtAddress1
        '
        Me.txtAddress1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress1.Location = New System.Drawing.Point(94, 24)
        Me.txtAddress1.MaxLength = 100
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.ReadOnly = True
        Me.txtAddress1.Size = New System.Drawing.Size(511, 20)
        Me.txtAddress1.TabIndex = 2
        '
        'lblTerminalName
        '
        Me.lblTerminalName.AutoSize = True
        Me.lblTerminalName.Location = New System.Drawing.Point(3, 16)
        Me.lblTerminalName.Name = "lblTerminalName"
        Me.lblTerminalName.Size = New System.Drawing.Size(81, 13)
        Me.lblTerminalName.TabIndex = 3
        Me.lblTerminalName.Text = "Terminal Name:"
        '
        'txtTerminalDescr
        '
        Me.txtTerminalDescr.Location = New System.Drawing.Point(90, 13)
        Me.txtTerminalDescr.MaxLength = 20
        Me.txtTerminalDescr.Name = "txtTerminalDescr"
        Me.txtTerminalDescr.Size = New System.Drawing.Size(143, 20)
        Me.txtTerminalDescr.TabIndex = 0
        '
        'tabDefaults
        '
        Me.tabDefaults.Controls.Add(Me.GroupBox10)
        Me.tabDefaults.Controls.Add(Me.GroupBox5)
        Me.tabDefaults.Controls.Add(Me.GroupBox7)
        Me.tabDefaults.Controls.Add(Me.GroupBox6)
        Me.tabDefaults.Controls.Add(Me.grpAcceptedPayments)
        Me.tabDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabDefaults.Name = "tabDefaults"
        Me.tabDefaults.Padding = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.tabDefaults.Size = New System.Drawing.Size(633, 335)
        Me.tabDefaults.TabIndex = 1
        Me.tabDefaults.Text = "Business Defaults"
        Me.tabDefaults.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtReceiptFooterNotes)
        Me.GroupBox10.Location = New System.Drawing.Point(264, 198)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(363, 131)
        Me.GroupBox10.TabIndex = 15
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Receipt Footer Information"
        '
        'txtReceiptFooterNotes
        '
        Me.txtReceiptFooterNotes.Location = New System.Drawing.Point(6, 19)
        Me.txtReceiptFooterNotes.Multiline = True
        Me.txtReceiptFooterNotes.Name = "txtReceiptFooterNotes"
        Me.txtReceiptFooterNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReceiptFooterNotes.Size = New System.Drawing.Size(351, 106)
        Me.txtReceiptFooterNotes.TabIndex = 16
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkEnableTranSave)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 268)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(255, 64)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Additional Modules"
        '
        'chkEnableTranSave
        '
        Me.chkEnableTranSave.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEnableTranSave.Location = New System.Drawing.Point(6, 19)
        Me.chkEnableTranSave.Name = "chkEnableTranSave"
        Me.chkEnableTranSave.Size = New System.Drawing.Size(243, 36)
        Me.chkEnableTranSave.TabIndex = 13
        Me.chkEnableTranSave.Text = "Enable Open/Save of transactions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Work orders)"
        Me.chkEnableTranSave.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEnableTranSave.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkAskSellBelowCost)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.cboQuantityDecimalPlaces)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.btnSalesTax)
        Me.GroupBox7.Controls.Add(Me.cboSatesTax)
        Me.GroupBox7.Controls.Add(Me.cboDecimalPlaces)
        Me.GroupBox7.Controls.Add(Me.lblSalesTax)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 13)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(252, 153)
        Me.GroupBox7.TabIndex = 12
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Inventory"
        '
        'chkAskSellBelowCost
        '
        Me.chkAskSellBelowCost.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAskSellBelowCost.Location = New System.Drawing.Point(6, 101)
        Me.chkAskSellBelowCost.Name = "chkAskSellBelowCost"
        Me.chkAskSellBelowCost.Size = New System.Drawing.Size(191, 31)
        Me.chkAskSellBelowCost.TabIndex = 28
        Me.chkAskSellBelowCost.Text = "Require confirmation when items are sold below cost"
        Me.chkAskSellBelowCost.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Quantity Decimal Places:"
        '
        'cboQuantityDecimalPlaces
        '
        Me.cboQuantityDecimalPlaces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuantityDecimalPlaces.FormattingEnabled = True
        Me.cboQuantityDecimalPlaces.Location = New System.Drawing.Point(137, 74)
        Me.cboQuantityDecimalPlaces.Name = "cboQuantityDecimalPlaces"
        Me.cboQuantityDecimalPlaces.Size = New System.Drawing.Size(58, 21)
        Me.cboQuantityDecimalPlaces.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Price Decimal Places:"
        '
        'btnSalesTax
        '
        Me.btnSalesTax.Location = New System.Drawing.Point(222, 19)
        Me.btnSalesTax.Name = "btnSalesTax"
        Me.btnSalesTax.Size = New System.Drawing.Size(24, 23)
        Me.btnSalesTax.TabIndex = 2
        Me.btnSalesTax.Text = "..."
        Me.btnSalesTax.UseVisualStyleBackColor = True
        '
        'cboSatesTax
        '
        Me.cboSatesTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSatesTax.FormattingEnabled = True
        Me.cboSatesTax.Location = New System.Drawing.Point(68, 20)
        Me.cboSatesTax.Name = "cboSatesTax"
        Me.cboSatesTax.Size = New System.Drawing.Size(152, 21)
        Me.cboSatesTax.TabIndex = 1
        '
        'cboDecimalPlaces
        '
        Me.cboDecimalPlaces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDecimalPlaces.FormattingEnabled = True
        Me.cboDecimalPlaces.Location = New System.Drawing.Point(122, 47)
        Me.cboDecimalPlaces.Name = "cboDecimalPlaces"
        Me.cboDecimalPlaces.Size = New System.Drawing.Size(58, 21)
        Me.cboDecimalPlaces.TabIndex = 3
        '
        'lblSalesTax
        '
        Me.lblSalesTax.AutoSize = True
        Me.lblSalesTax.Location = New System.Drawing.Point(6, 23)
        Me.lblSalesTax.Name = "lblSalesTax"
        Me.lblSalesTax.Size = New System.Drawing.Size(57, 13)
        Me.lblSalesTax.TabIndex = 0
        Me.lblSalesTax.Text = "Sales Tax:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.tvwPermissions)
        Me.GroupBox6.Location = New System.Drawing.Point(264, 13)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(363, 179)
        Me.GroupBox6.TabIndex = 11
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "New Employee Permissions"
        '
        'tvwPermissions
        '
        Me.tvwPermissions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvwPermissions.CheckBoxes = True
        Me.tvwPermissions.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.tvwPermissions.GroupImage = CType(resources.GetObject("tvwPermissions.GroupImage"), System.Drawing.Image)
        Me.tvwPermissions.Location = New System.Drawing.Point(6, 19)
        Me.tvwPermissions.Name = "tvwPermissions"
        Me.tvwPermissions.ShowLines = False
        Me.tvwPermissions.ShowPlusMinus = False
        Me.tvwPermissions.Size = New System.Drawing.Size(351, 154)
        Me.tvwPermissions.TabIndex = 5
        '
        'grpAcceptedPayments
        '
        Me.grpAcceptedPayments.Controls.Add(Me.chkAcceptTradeIn)
        Me.grpAcceptedPayments.Controls.Add(Me.chkAcceptGiftCard)
        Me.grpAcceptedPayments.Controls.Add(Me.chkAcceptCheck)
        Me.grpAcceptedPayments.Controls.Add(Me.chkAcceptEBT)
        Me.grpAcceptedPayments.Controls.Add(Me.chkAcceptStoreCredit)
        Me.grpAcceptedPayments.Controls.Add(Me.chkAcceptCredit)
        Me.grpAcceptedPayments.Location = New System.Drawing.Point(6, 172)
        Me.grpAcceptedPayments.Name = "grpAcceptedPayments"
        Me.grpAcceptedPayments.Size = New System.Drawing.Size(252, 90)
        Me.grpAcceptedPayments.TabIndex = 10
        Me.grpAcceptedPayments.TabStop = False
        Me.grpAcceptedPayments.Text = "Accepted Payment Types"
        '
        'chkAcceptTradeIn
        '
        Me.chkAcceptTradeIn.AutoSize = True
        Me.chkAcceptTradeIn.Location = New System.Drawing.Point(126, 65)
        Me.chkAcceptTradeIn.Name = "chkAcceptTradeIn"
        Me.chkAcceptTradeIn.Size = New System.Drawing.Size(71, 17)
        Me.chkAcceptTradeIn.TabIndex = 5
        Me.chkAcceptTradeIn.Text = "Trade Ins"
        Me.chkAcceptTradeIn.UseVisualStyleBackColor = True
        '
        'chkAcceptGiftCard
        '
        Me.chkAcceptGiftCard.AutoSize = True
        Me.chkAcceptGiftCard.Location = New System.Drawing.Point(6, 65)
        Me.chkAcceptGiftCard.Name = "chkAcceptGiftCard"
        Me.chkAcceptGiftCard.Size = New System.Drawing.Size(72, 17)
        Me.chkAcceptGiftCard.TabIndex = 4
        Me.chkAcceptGiftCard.Text = "Gift Cards"
        Me.chkAcceptGiftCard.UseVisualStyleBackColor = True
        Me.chkAcceptGiftCard.Visible = False
        '
        'chkAcceptCheck
        '
        Me.chkAcceptCheck.AutoSize = True
        Me.chkAcceptCheck.Location = New System.Drawing.Point(6, 42)
        Me.chkAcceptCheck.Name = "chkAcceptCheck"
        Me.chkAcceptCheck.Size = New System.Drawing.Size(62, 17)
        Me.chkAcceptCheck.TabIndex = 3
        Me.chkAcceptCheck.Text = "Checks"
        Me.chkAcceptCheck.UseVisualStyleBackColor = True
        '
        'chkAcceptEBT
        '
        Me.chkAcceptEBT.AutoSize = True
        Me.chkAcceptEBT.Location = New System.Drawing.Point(126, 42)
        Me.chkAcceptEBT.Name = "chkAcceptEBT"
        Me.chkAcceptEBT.Size = New System.Drawing.Size(114, 17)
        Me.chkAcceptEBT.TabIndex = 2
        Me.chkAcceptEBT.Text = "EBT/Food Stamps"
        Me.chkAcceptEBT.UseVisualStyleBackColor = True
        '
        'chkAcceptStoreCredit
        '
        Me.chkAcceptStoreCredit.AutoSize = True
        Me.chkAcceptStoreCredit.Location = New System.Drawing.Point(126, 19)
        Me.chkAcceptStoreCredit.Name = "chkAcceptStoreCredit"
        Me.chkAcceptStoreCredit.Size = New System.Drawing.Size(81, 17)
        Me.chkAcceptStoreCredit.TabIndex = 1
        Me.chkAcceptStoreCredit.Text = "Store Credit"
        Me.chkAcceptStoreCredit.UseVisualStyleBackColor = True
        '
        'chkAcceptCredit
        '
        Me.chkAcceptCredit.AutoSize = True
        Me.chkAcceptCredit.Location = New System.Drawing.Point(6, 19)
        Me.chkAcceptCredit.Name = "chkAcceptCredit"
        Me.chkAcceptCredit.Size = New System.Drawing.Size(83, 17)
        Me.chkAcceptCredit.TabIndex = 0
        Me.chkAcceptCredit.Text = "Credit Cards"
        Me.chkAcceptCredit.UseVisualStyleBackColor = True
        '
        'tabTerminalDefaults
        '
        Me.tabTerminalDefaults.Controls.Add(Me.grpStartup)
        Me.tabTerminalDefaults.Controls.Add(Me.GroupBox9)
        Me.tabTerminalDefaults.Controls.Add(Me.GroupBox8)
        Me.tabTerminalDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabTerminalDefaults.Name = "tabTerminalDefaults"
        Me.tabTerminalDefaults.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTerminalDefaults.Size = New System.Drawing.Size(633, 335)
        Me.tabTerminalDefaults.TabIndex = 5
        Me.tabTerminalDefaults.Text = "Terminal Defaults"
        Me.tabTerminalDefaults.UseVisualStyleBackColor = True
        '
        'grpStartup
        '
        Me.grpStartup.Controls.Add(Me.chkCheckForUpdates)
        Me.grpStartup.Controls.Add(Me.chkShowSplash)
        Me.grpStartup.Location = New System.Drawing.Point(6, 128)
        Me.grpStartup.Name = "grpStartup"
        Me.grpStartup.Size = New System.Drawing.Size(173, 73)
        Me.grpStartup.TabIndex = 14
        Me.grpStartup.TabStop = False
        Me.grpStartup.Text = "Startup"
        '
        'chkCheckForUpdates
        '
        Me.chkCheckForUpdates.AutoSize = True
        Me.chkCheckForUpdates.Location = New System.Drawing.Point(6, 42)
        Me.chkCheckForUpdates.Name = "chkCheckForUpdates"
        Me.chkCheckForUpdates.Size = New System.Drawing.Size(113, 17)
        Me.chkCheckForUpdates.TabIndex = 13
        Me.chkCheckForUpdates.Text = "Check for updates"
        Me.chkCheckForUpdates.UseVisualStyleBackColor = True
        '
        'chkShowSplash
        '
        Me.chkShowSplash.AutoSize = True
        Me.chkShowSplash.Location = New System.Drawing.Point(6, 19)
        Me.chkShowSplash.Name = "chkShowSplash"
        Me.chkShowSplash.Size = New System.Drawing.Size(121, 17)
        Me.chkShowSplash.TabIndex = 11
        Me.chkShowSplash.Text = "Show splash screen"
        Me.chkShowSplash.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.cboToolbarType)
        Me.GroupBox9.Controls.Add(Me.txtPOSBgImage)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.btnPOSBgImage)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(367, 116)
        Me.GroupBox9.TabIndex = 12
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Visual"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label33.Location = New System.Drawing.Point(6, 88)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(124, 13)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "( image will be centered )"
        '
        'cboToolbarType
        '
        Me.cboToolbarType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboToolbarType.FormattingEnabled = True
        Me.cboToolbarType.Location = New System.Drawing.Point(93, 19)
        Me.cboToolbarType.Name = "cboToolbarType"
        Me.cboToolbarType.Size = New System.Drawing.Size(161, 21)
        Me.cboToolbarType.TabIndex = 6
        '
        'txtPOSBgImage
        '
        Me.txtPOSBgImage.Location = New System.Drawing.Point(9, 65)
        Me.txtPOSBgImage.Name = "txtPOSBgImage"
        Me.txtPOSBgImage.Size = New System.Drawing.Size(322, 20)
        Me.txtPOSBgImage.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Toolbar Layout:"
        '
        'btnPOSBgImage
        '
        Me.btnPOSBgImage.Location = New System.Drawing.Point(337, 63)
        Me.btnPOSBgImage.Name = "btnPOSBgImage"
        Me.btnPOSBgImage.Size = New System.Drawing.Size(24, 23)
        Me.btnPOSBgImage.TabIndex = 1
        Me.btnPOSBgImage.Text = "..."
        Me.btnPOSBgImage.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 49)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(125, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "POS Background Image:"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkAssumeStartingAmount)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.txtDrawerStartingAmount)
        Me.GroupBox8.Location = New System.Drawing.Point(379, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(248, 82)
        Me.GroupBox8.TabIndex = 10
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Starting Drawer Amount"
        '
        'chkAssumeStartingAmount
        '
        Me.chkAssumeStartingAmount.AutoSize = True
        Me.chkAssumeStartingAmount.Checked = True
        Me.chkAssumeStartingAmount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAssumeStartingAmount.Location = New System.Drawing.Point(6, 45)
        Me.chkAssumeStartingAmount.Name = "chkAssumeStartingAmount"
        Me.chkAssumeStartingAmount.Size = New System.Drawing.Size(214, 17)
        Me.chkAssumeStartingAmount.TabIndex = 9
        Me.chkAssumeStartingAmount.Text = "Prompt to verify Starting Amount at POS"
        Me.chkAssumeStartingAmount.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Starting Amount:"
        '
        'txtDrawerStartingAmount
        '
        Me.txtDrawerStartingAmount.DecimalPlaces = 2
        Me.txtDrawerStartingAmount.Location = New System.Drawing.Point(97, 19)
        Me.txtDrawerStartingAmount.Name = "txtDrawerStartingAmount"
        Me.txtDrawerStartingAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtDrawerStartingAmount.TabIndex = 8
        Me.txtDrawerStartingAmount.Text = "0.00"
        Me.txtDrawerStartingAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabMarketing
        '
        Me.tabMarketing.Controls.Add(Me.GroupBox4)
        Me.tabMarketing.Location = New System.Drawing.Point(4, 22)
        Me.tabMarketing.Name = "tabMarketing"
        Me.tabMarketing.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMarketing.Size = New System.Drawing.Size(633, 335)
        Me.tabMarketing.TabIndex = 7
        Me.tabMarketing.Text = "Marketing"
        Me.tabMarketing.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnMarketingGetAccessCodes)
        Me.GroupBox4.Controls.Add(Me.txtMarketingAccessSecret)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.txtMarketingAccessToken)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(474, 111)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Twitter"
        '
        'btnMarketingGetAccessCodes
        '
        Me.btnMarketingGetAccessCodes.Location = New System.Drawing.Point(327, 76)
        Me.btnMarketingGetAccessCodes.Name = "btnMarketingGetAccessCodes"
        Me.btnMarketingGetAccessCodes.Size = New System.Drawing.Size(126, 23)
        Me.btnMarketingGetAccessCodes.TabIndex = 2
        Me.btnMarketingGetAccessCodes.Text = "Get Access Codes"
        Me.btnMarketingGetAccessCodes.UseVisualStyleBackColor = True
        '
        'txtMarketingAccessSecret
        '
        Me.txtMarketingAccessSecret.Location = New System.Drawing.Point(93, 50)
        Me.txtMarketingAccessSecret.MaxLength = 20
        Me.txtMarketingAccessSecret.Name = "txtMarketingAccessSecret"
        Me.txtMarketingAccessSecret.Size = New System.Drawing.Size(360, 20)
        Me.txtMarketingAccessSecret.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Access Secret:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 27)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(79, 13)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "Access Token:"
        '
        'txtMarketingAccessToken
        '
        Me.txtMarketingAccessToken.Location = New System.Drawing.Point(93, 24)
        Me.txtMarketingAccessToken.MaxLength = 20
        Me.txtMarketingAccessToken.Name = "txtMarketingAccessToken"
        Me.txtMarketingAccessToken.Size = New System.Drawing.Size(360, 20)
        Me.txtMarketingAccessToken.TabIndex = 0
        '
        'tabMerchant
        '
        Me.tabMerchant.Controls.Add(Me.grpMerchanAppIntegration)
        Me.tabMerchant.Controls.Add(Me.grpMerchantSecruityKeys)
        Me.tabMerchant.Controls.Add(Me.Label5)
        Me.tabMerchant.Controls.Add(Me.cboProcessorType)
        Me.tabMerchant.Controls.Add(Me.Label8)
        Me.tabMerchant.Controls.Add(Me.grpMerchantURL)
        Me.tabMerchant.Controls.Add(Me.grpMerchantLogin)
        Me.tabMerchant.Location = New System.Drawing.Point(4, 22)
        Me.tabMerchant.Name = "tabMerchant"
        Me.tabMerchant.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMerchant.Size = New System.Drawing.Size(633, 335)
        Me.tabMerchant.TabIndex = 2
        Me.tabMerchant.Text = "Merchant Account"
        Me.tabMerchant.UseVisualStyleBackColor = True
        '
        'grpMerchanAppIntegration
        '
        Me.grpMerchanAppIntegration.Controls.Add(Me.Label35)
        Me.grpMerchanAppIntegration.Controls.Add(Me.txtMerchantVTDllFile)
        Me.grpMerchanAppIntegration.Controls.Add(Me.btnMerchantVTDllFile)
        Me.grpMerchanAppIntegration.Controls.Add(Me.Label34)
        Me.grpMerchanAppIntegration.Controls.Add(Me.txtMerchantVTAppFile)
        Me.grpMerchanAppIntegration.Controls.Add(Me.btnMerchantVTAppFile)
        Me.grpMerchanAppIntegration.Location = New System.Drawing.Point(227, 22)
        Me.grpMerchanAppIntegration.Name = "grpMerchanAppIntegration"
        Me.grpMerchanAppIntegration.Size = New System.Drawing.Size(491, 102)
        Me.grpMerchanAppIntegration.TabIndex = 15
        Me.grpMerchanAppIntegration.TabStop = False
        Me.grpMerchanAppIntegration.Text = "Application Integration"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 55)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(83, 13)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "Integration DLL:"
        '
        'txtMerchantVTDllFile
        '
        Me.txtMerchantVTDllFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantVTDllFile.Location = New System.Drawing.Point(6, 71)
        Me.txtMerchantVTDllFile.Name = "txtMerchantVTDllFile"
        Me.txtMerchantVTDllFile.Size = New System.Drawing.Size(449, 20)
        Me.txtMerchantVTDllFile.TabIndex = 17
        '
        'btnMerchantVTDllFile
        '
        Me.btnMerchantVTDllFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMerchantVTDllFile.Location = New System.Drawing.Point(461, 69)
        Me.btnMerchantVTDllFile.Name = "btnMerchantVTDllFile"
        Me.btnMerchantVTDllFile.Size = New System.Drawing.Size(24, 23)
        Me.btnMerchantVTDllFile.TabIndex = 16
        Me.btnMerchantVTDllFile.Text = "..."
        Me.btnMerchantVTDllFile.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 13)
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "Virtual Terminal Application:"
        '
        'txtMerchantVTAppFile
        '
        Me.txtMerchantVTAppFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantVTAppFile.Location = New System.Drawing.Point(6, 32)
        Me.txtMerchantVTAppFile.Name = "txtMerchantVTAppFile"
        Me.txtMerchantVTAppFile.Size = New System.Drawing.Size(449, 20)
        Me.txtMerchantVTAppFile.TabIndex = 14
        '
        'btnMerchantVTAppFile
        '
        Me.btnMerchantVTAppFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMerchantVTAppFile.Location = New System.Drawing.Point(461, 30)
        Me.btnMerchantVTAppFile.Name = "btnMerchantVTAppFile"
        Me.btnMerchantVTAppFile.Size = New System.Drawing.Size(24, 23)
        Me.btnMerchantVTAppFile.TabIndex = 13
        Me.btnMerchantVTAppFile.Text = "..."
        Me.btnMerchantVTAppFile.UseVisualStyleBackColor = True
        '
        'grpMerchantSecruityKeys
        '
        Me.grpMerchantSecruityKeys.Controls.Add(Me.txtMerchantKeyText)
        Me.grpMerchantSecruityKeys.Controls.Add(Me.txtMerchantKeyId)
        Me.grpMerchantSecruityKeys.Controls.Add(Me.Label26)
        Me.grpMerchantSecruityKeys.Controls.Add(Me.Label27)
        Me.grpMerchantSecruityKeys.Location = New System.Drawing.Point(268, 59)
        Me.grpMerchantSecruityKeys.Name = "grpMerchantSecruityKeys"
        Me.grpMerchantSecruityKeys.Size = New System.Drawing.Size(246, 100)
        Me.grpMerchantSecruityKeys.TabIndex = 11
        Me.grpMerchantSecruityKeys.TabStop = False
        Me.grpMerchantSecruityKeys.Text = "QuickClick Security Keys"
        '
        'txtMerchantKeyText
        '
        Me.txtMerchantKeyText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantKeyText.Location = New System.Drawing.Point(6, 71)
        Me.txtMerchantKeyText.Name = "txtMerchantKeyText"
        Me.txtMerchantKeyText.Size = New System.Drawing.Size(234, 20)
        Me.txtMerchantKeyText.TabIndex = 3
        '
        'txtMerchantKeyId
        '
        Me.txtMerchantKeyId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantKeyId.Location = New System.Drawing.Point(6, 32)
        Me.txtMerchantKeyId.Name = "txtMerchantKeyId"
        Me.txtMerchantKeyId.Size = New System.Drawing.Size(234, 20)
        Me.txtMerchantKeyId.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 55)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "Key Text"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Key ID"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(12, 290)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(330, 42)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Note: If the processor assigns a Terminal ID, use the Terminal Name field located" & _
            " on the General Tab for this setting."
        '
        'cboProcessorType
        '
        Me.cboProcessorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProcessorType.FormattingEnabled = True
        Me.cboProcessorType.Location = New System.Drawing.Point(6, 32)
        Me.cboProcessorType.Name = "cboProcessorType"
        Me.cboProcessorType.Size = New System.Drawing.Size(203, 21)
        Me.cboProcessorType.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Processor:"
        '
        'grpMerchantURL
        '
        Me.grpMerchantURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMerchantURL.Controls.Add(Me.txtMerchantQueryUrl)
        Me.grpMerchantURL.Controls.Add(Me.lblQueryUrl)
        Me.grpMerchantURL.Controls.Add(Me.txtMerchantPostUrl)
        Me.grpMerchantURL.Controls.Add(Me.lblPostUrl)
        Me.grpMerchantURL.Location = New System.Drawing.Point(6, 164)
        Me.grpMerchantURL.Name = "grpMerchantURL"
        Me.grpMerchantURL.Size = New System.Drawing.Size(621, 105)
        Me.grpMerchantURL.TabIndex = 4
        Me.grpMerchantURL.TabStop = False
        Me.grpMerchantURL.Text = "API URL"
        '
        'txtMerchantQueryUrl
        '
        Me.txtMerchantQueryUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantQueryUrl.Location = New System.Drawing.Point(9, 71)
        Me.txtMerchantQueryUrl.Name = "txtMerchantQueryUrl"
        Me.txtMerchantQueryUrl.Size = New System.Drawing.Size(606, 20)
        Me.txtMerchantQueryUrl.TabIndex = 6
        '
        'lblQueryUrl
        '
        Me.lblQueryUrl.AutoSize = True
        Me.lblQueryUrl.Location = New System.Drawing.Point(6, 55)
        Me.lblQueryUrl.Name = "lblQueryUrl"
        Me.lblQueryUrl.Size = New System.Drawing.Size(54, 13)
        Me.lblQueryUrl.TabIndex = 5
        Me.lblQueryUrl.Text = "Query Url:"
        '
        'txtMerchantPostUrl
        '
        Me.txtMerchantPostUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantPostUrl.Location = New System.Drawing.Point(9, 32)
        Me.txtMerchantPostUrl.Name = "txtMerchantPostUrl"
        Me.txtMerchantPostUrl.Size = New System.Drawing.Size(606, 20)
        Me.txtMerchantPostUrl.TabIndex = 4
        '
        'lblPostUrl
        '
        Me.lblPostUrl.AutoSize = True
        Me.lblPostUrl.Location = New System.Drawing.Point(6, 16)
        Me.lblPostUrl.Name = "lblPostUrl"
        Me.lblPostUrl.Size = New System.Drawing.Size(47, 13)
        Me.lblPostUrl.TabIndex = 3
        Me.lblPostUrl.Text = "Post Url:"
        '
        'grpMerchantLogin
        '
        Me.grpMerchantLogin.Controls.Add(Me.txtMerchantPassword)
        Me.grpMerchantLogin.Controls.Add(Me.txtMerchantUsername)
        Me.grpMerchantLogin.Controls.Add(Me.lblPassCode)
        Me.grpMerchantLogin.Controls.Add(Me.lblUsername)
        Me.grpMerchantLogin.Location = New System.Drawing.Point(6, 59)
        Me.grpMerchantLogin.Name = "grpMerchantLogin"
        Me.grpMerchantLogin.Size = New System.Drawing.Size(246, 99)
        Me.grpMerchantLogin.TabIndex = 0
        Me.grpMerchantLogin.TabStop = False
        Me.grpMerchantLogin.Text = "Security"
        '
        'txtMerchantPassword
        '
        Me.txtMerchantPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantPassword.Location = New System.Drawing.Point(6, 71)
        Me.txtMerchantPassword.Name = "txtMerchantPassword"
        Me.txtMerchantPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMerchantPassword.Size = New System.Drawing.Size(234, 20)
        Me.txtMerchantPassword.TabIndex = 3
        '
        'txtMerchantUsername
        '
        Me.txtMerchantUsername.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMerchantUsername.Location = New System.Drawing.Point(6, 32)
        Me.txtMerchantUsername.Name = "txtMerchantUsername"
        Me.txtMerchantUsername.Size = New System.Drawing.Size(234, 20)
        Me.txtMerchantUsername.TabIndex = 2
        '
        'lblPassCode
        '
        Me.lblPassCode.AutoSize = True
        Me.lblPassCode.Location = New System.Drawing.Point(6, 55)
        Me.lblPassCode.Name = "lblPassCode"
        Me.lblPassCode.Size = New System.Drawing.Size(53, 13)
        Me.lblPassCode.TabIndex = 1
        Me.lblPassCode.Text = "Password"
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(6, 16)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(58, 13)
        Me.lblUsername.TabIndex = 0
        Me.lblUsername.Text = "Username:"
        '
        'tabSqlServer
        '
        Me.tabSqlServer.Controls.Add(Me.btnRestoreDb)
        Me.tabSqlServer.Controls.Add(Me.btnBackupDb)
        Me.tabSqlServer.Controls.Add(Me.grpTerminals)
        Me.tabSqlServer.Controls.Add(Me.Label23)
        Me.tabSqlServer.Controls.Add(Me.txtDatabase)
        Me.tabSqlServer.Controls.Add(Me.txtServer)
        Me.tabSqlServer.Controls.Add(Me.lblServer)
        Me.tabSqlServer.Location = New System.Drawing.Point(4, 22)
        Me.tabSqlServer.Name = "tabSqlServer"
        Me.tabSqlServer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSqlServer.Size = New System.Drawing.Size(633, 335)
        Me.tabSqlServer.TabIndex = 3
        Me.tabSqlServer.Text = "Data Source"
        Me.tabSqlServer.UseVisualStyleBackColor = True
        '
        'btnRestoreDb
        '
        Me.btnRestoreDb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRestoreDb.Location = New System.Drawing.Point(437, 53)
        Me.btnRestoreDb.Name = "btnRestoreDb"
        Me.btnRestoreDb.Size = New System.Drawing.Size(128, 23)
        Me.btnRestoreDb.TabIndex = 13
        Me.btnRestoreDb.Text = "Restore Database"
        Me.btnRestoreDb.UseVisualStyleBackColor = True
        '
        'btnBackupDb
        '
        Me.btnBackupDb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackupDb.Location = New System.Drawing.Point(437, 27)
        Me.btnBackupDb.Name = "btnBackupDb"
        Me.btnBackupDb.Size = New System.Drawing.Size(128, 23)
        Me.btnBackupDb.TabIndex = 12
        Me.btnBackupDb.Text = "Backup Database"
        Me.btnBackupDb.UseVisualStyleBackColor = True
        '
        'grpTerminals
        '
        Me.grpTerminals.Controls.Add(Me.lvwTerminals)
        Me.grpTerminals.Controls.Add(Me.btnRemoveTerminal)
        Me.grpTerminals.Location = New System.Drawing.Point(6, 118)
        Me.grpTerminals.Name = "grpTerminals"
        Me.grpTerminals.Size = New System.Drawing.Size(621, 211)
        Me.grpTerminals.TabIndex = 11
        Me.grpTerminals.TabStop = False
        Me.grpTerminals.Text = "Terminals"
        '
        'lvwTerminals
        '
        Me.lvwTerminals.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwTerminals.FullRowSelect = True
        Me.lvwTerminals.GridLines = True
        Me.lvwTerminals.Location = New System.Drawing.Point(6, 19)
        Me.lvwTerminals.MultiSelect = False
        Me.lvwTerminals.Name = "lvwTerminals"
        Me.lvwTerminals.Size = New System.Drawing.Size(609, 157)
        Me.lvwTerminals.TabIndex = 0
        Me.lvwTerminals.UseCompatibleStateImageBehavior = False
        Me.lvwTerminals.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Terminal Name"
        Me.ColumnHeader1.Width = 178
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Computer Name"
        Me.ColumnHeader2.Width = 314
        '
        'btnRemoveTerminal
        '
        Me.btnRemoveTerminal.Enabled = False
        Me.btnRemoveTerminal.Location = New System.Drawing.Point(6, 182)
        Me.btnRemoveTerminal.Name = "btnRemoveTerminal"
        Me.btnRemoveTerminal.Size = New System.Drawing.Size(125, 23)
        Me.btnRemoveTerminal.TabIndex = 1
        Me.btnRemoveTerminal.Text = "Remove Selected"
        Me.btnRemoveTerminal.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(37, 58)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 13)
        Me.Label23.TabIndex = 5
        Me.Label23.Text = "Database:"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(99, 55)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.ReadOnly = True
        Me.txtDatabase.Size = New System.Drawing.Size(318, 20)
        Me.txtDatabase.TabIndex = 4
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(99, 29)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.ReadOnly = True
        Me.txtServer.Size = New System.Drawing.Size(318, 20)
        Me.txtServer.TabIndex = 2
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.Location = New System.Drawing.Point(21, 32)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(72, 13)
        Me.lblServer.TabIndex = 1
        Me.lblServer.Text = "Server Name:"
        '
        'tabHardware
        '
        Me.tabHardware.Controls.Add(Me.TabControl1)
        Me.tabHardware.Location = New System.Drawing.Point(4, 22)
        Me.tabHardware.Name = "tabHardware"
        Me.tabHardware.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHardware.Size = New System.Drawing.Size(633, 335)
        Me.tabHardware.TabIndex = 4
        Me.tabHardware.Text = "Hardware"
        Me.tabHardware.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabPrinter)
        Me.TabControl1.Controls.Add(Me.tabPoleDisplay)
        Me.TabControl1.Controls.Add(Me.tabScanner)
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(621, 323)
        Me.TabControl1.TabIndex = 0
        '
        'tabPrinter
        '
        Me.tabPrinter.Controls.Add(Me.grpPrinterOptions)
        Me.tabPrinter.Controls.Add(Me.txtDeviceName)
        Me.tabPrinter.Controls.Add(Me.cboPrinterDriver)
        Me.tabPrinter.Controls.Add(Me.btnTestPrinterDrawer)
        Me.tabPrinter.Controls.Add(Me.cboPrinters)
        Me.tabPrinter.Controls.Add(Me.lblPrinter)
        Me.tabPrinter.Controls.Add(Me.Label10)
        Me.tabPrinter.Location = New System.Drawing.Point(4, 22)
        Me.tabPrinter.Name = "tabPrinter"
        Me.tabPrinter.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPrinter.Size = New System.Drawing.Size(613, 297)
        Me.tabPrinter.TabIndex = 0
        Me.tabPrinter.Text = "Printer/Drawer"
        Me.tabPrinter.UseVisualStyleBackColor = True
        '
        'grpPrinterOptions
        '
        Me.grpPrinterOptions.Controls.Add(Me.chkCutReceipt)
        Me.grpPrinterOptions.Controls.Add(Me.chkOpenDrawer)
        Me.grpPrinterOptions.Controls.Add(Me.chkShowBarcodeText)
        Me.grpPrinterOptions.Controls.Add(Me.cboDrawerPulse)
        Me.grpPrinterOptions.Controls.Add(Me.chkShowBarcode)
        Me.grpPrinterOptions.Controls.Add(Me.Label12)
        Me.grpPrinterOptions.Controls.Add(Me.chkBoldTotalLine)
        Me.grpPrinterOptions.Location = New System.Drawing.Point(9, 74)
        Me.grpPrinterOptions.Name = "grpPrinterOptions"
        Me.grpPrinterOptions.Size = New System.Drawing.Size(462, 161)
        Me.grpPrinterOptions.TabIndex = 10
        Me.grpPrinterOptions.TabStop = False
        Me.grpPrinterOptions.Text = "Printer Options"
        '
        'chkCutReceipt
        '
        Me.chkCutReceipt.AutoSize = True
        Me.chkCutReceipt.Checked = True
        Me.chkCutReceipt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCutReceipt.Location = New System.Drawing.Point(6, 19)
        Me.chkCutReceipt.Name = "chkCutReceipt"
        Me.chkCutReceipt.Size = New System.Drawing.Size(141, 17)
        Me.chkCutReceipt.TabIndex = 3
        Me.chkCutReceipt.Text = "Cut receipt after printing."
        Me.chkCutReceipt.UseVisualStyleBackColor = True
        '
        'chkOpenDrawer
        '
        Me.chkOpenDrawer.AutoSize = True
        Me.chkOpenDrawer.Checked = True
        Me.chkOpenDrawer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpenDrawer.Location = New System.Drawing.Point(6, 102)
        Me.chkOpenDrawer.Name = "chkOpenDrawer"
        Me.chkOpenDrawer.Size = New System.Drawing.Size(221, 17)
        Me.chkOpenDrawer.TabIndex = 7
        Me.chkOpenDrawer.Text = "Open cash drawer before printing receipt."
        Me.chkOpenDrawer.UseVisualStyleBackColor = True
        '
        'chkShowBarcodeText
        '
        Me.chkShowBarcodeText.AutoSize = True
        Me.chkShowBarcodeText.Checked = True
        Me.chkShowBarcodeText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowBarcodeText.Location = New System.Drawing.Point(198, 42)
        Me.chkShowBarcodeText.Name = "chkShowBarcodeText"
        Me.chkShowBarcodeText.Size = New System.Drawing.Size(222, 17)
        Me.chkShowBarcodeText.TabIndex = 6
        Me.chkShowBarcodeText.Text = "Show transaction number below barcode."
        Me.chkShowBarcodeText.UseVisualStyleBackColor = True
        '
        'cboDrawerPulse
        '
        Me.cboDrawerPulse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDrawerPulse.FormattingEnabled = True
        Me.cboDrawerPulse.Location = New System.Drawing.Point(98, 125)
        Me.cboDrawerPulse.Name = "cboDrawerPulse"
        Me.cboDrawerPulse.Size = New System.Drawing.Size(76, 21)
        Me.cboDrawerPulse.TabIndex = 8
        '
        'chkShowBarcode
        '
        Me.chkShowBarcode.AutoSize = True
        Me.chkShowBarcode.Checked = True
        Me.chkShowBarcode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowBarcode.Location = New System.Drawing.Point(198, 19)
        Me.chkShowBarcode.Name = "chkShowBarcode"
        Me.chkShowBarcode.Size = New System.Drawing.Size(247, 17)
        Me.chkShowBarcode.TabIndex = 4
        Me.chkShowBarcode.Text = "Show transaction barcode at bottom of receipt."
        Me.chkShowBarcode.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Pulse length:"
        '
        'chkBoldTotalLine
        '
        Me.chkBoldTotalLine.AutoSize = True
        Me.chkBoldTotalLine.Checked = True
        Me.chkBoldTotalLine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoldTotalLine.Location = New System.Drawing.Point(6, 42)
        Me.chkBoldTotalLine.Name = "chkBoldTotalLine"
        Me.chkBoldTotalLine.Size = New System.Drawing.Size(180, 17)
        Me.chkBoldTotalLine.TabIndex = 5
        Me.chkBoldTotalLine.Text = "Make Total line on receipts bold."
        Me.chkBoldTotalLine.UseVisualStyleBackColor = True
        '
        'txtDeviceName
        '
        Me.txtDeviceName.Location = New System.Drawing.Point(87, 38)
        Me.txtDeviceName.MaxLength = 300
        Me.txtDeviceName.Name = "txtDeviceName"
        Me.txtDeviceName.Size = New System.Drawing.Size(216, 20)
        Me.txtDeviceName.TabIndex = 2
        Me.txtDeviceName.Visible = False
        '
        'cboPrinterDriver
        '
        Me.cboPrinterDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinterDriver.FormattingEnabled = True
        Me.cboPrinterDriver.Location = New System.Drawing.Point(52, 11)
        Me.cboPrinterDriver.Name = "cboPrinterDriver"
        Me.cboPrinterDriver.Size = New System.Drawing.Size(251, 21)
        Me.cboPrinterDriver.TabIndex = 0
        '
        'btnTestPrinterDrawer
        '
        Me.btnTestPrinterDrawer.Location = New System.Drawing.Point(9, 268)
        Me.btnTestPrinterDrawer.Name = "btnTestPrinterDrawer"
        Me.btnTestPrinterDrawer.Size = New System.Drawing.Size(75, 23)
        Me.btnTestPrinterDrawer.TabIndex = 9
        Me.btnTestPrinterDrawer.Text = "Test"
        Me.btnTestPrinterDrawer.UseVisualStyleBackColor = True
        '
        'cboPrinters
        '
        Me.cboPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinters.FormattingEnabled = True
        Me.cboPrinters.Location = New System.Drawing.Point(52, 38)
        Me.cboPrinters.Name = "cboPrinters"
        Me.cboPrinters.Size = New System.Drawing.Size(251, 21)
        Me.cboPrinters.TabIndex = 1
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(6, 41)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(40, 13)
        Me.lblPrinter.TabIndex = 2
        Me.lblPrinter.Text = "Printer:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Driver:"
        '
        'tabPoleDisplay
        '
        Me.tabPoleDisplay.Controls.Add(Me.GroupBox2)
        Me.tabPoleDisplay.Controls.Add(Me.btnTestPole)
        Me.tabPoleDisplay.Controls.Add(Me.GroupBox1)
        Me.tabPoleDisplay.Controls.Add(Me.Label18)
        Me.tabPoleDisplay.Controls.Add(Me.Label13)
        Me.tabPoleDisplay.Controls.Add(Me.cboPoleCommandSet)
        Me.tabPoleDisplay.Controls.Add(Me.Label11)
        Me.tabPoleDisplay.Controls.Add(Me.cboPolePort)
        Me.tabPoleDisplay.Controls.Add(Me.txtPoleMaxLineCharacters)
        Me.tabPoleDisplay.Location = New System.Drawing.Point(4, 22)
        Me.tabPoleDisplay.Name = "tabPoleDisplay"
        Me.tabPoleDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPoleDisplay.Size = New System.Drawing.Size(613, 297)
        Me.tabPoleDisplay.TabIndex = 1
        Me.tabPoleDisplay.Text = "Pole Display"
        Me.tabPoleDisplay.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtPoleReadyMessageLine2)
        Me.GroupBox2.Controls.Add(Me.txtPoleReadyMessageLine1)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 181)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(308, 81)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ready Message"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 13)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "Line 2:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 13)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "Line 1:"
        '
        'txtPoleReadyMessageLine2
        '
        Me.txtPoleReadyMessageLine2.Location = New System.Drawing.Point(51, 45)
        Me.txtPoleReadyMessageLine2.MaxLength = 20
        Me.txtPoleReadyMessageLine2.Name = "txtPoleReadyMessageLine2"
        Me.txtPoleReadyMessageLine2.Size = New System.Drawing.Size(241, 20)
        Me.txtPoleReadyMessageLine2.TabIndex = 8
        '
        'txtPoleReadyMessageLine1
        '
        Me.txtPoleReadyMessageLine1.Location = New System.Drawing.Point(51, 19)
        Me.txtPoleReadyMessageLine1.MaxLength = 20
        Me.txtPoleReadyMessageLine1.Name = "txtPoleReadyMessageLine1"
        Me.txtPoleReadyMessageLine1.Size = New System.Drawing.Size(241, 20)
        Me.txtPoleReadyMessageLine1.TabIndex = 7
        '
        'btnTestPole
        '
        Me.btnTestPole.Location = New System.Drawing.Point(6, 268)
        Me.btnTestPole.Name = "btnTestPole"
        Me.btnTestPole.Size = New System.Drawing.Size(75, 23)
        Me.btnTestPole.TabIndex = 9
        Me.btnTestPole.Text = "Test"
        Me.btnTestPole.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPoleDataBits)
        Me.GroupBox1.Controls.Add(Me.txtPoleBaudRate)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cboPoleStopBits)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.cboPoleParity)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(459, 69)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Port Settings"
        '
        'txtPoleDataBits
        '
        Me.txtPoleDataBits.DecimalPlaces = 0
        Me.txtPoleDataBits.FormatType = POS.GlobalObjects.GuiLogic.DecimalTextBox.FormatTypeEnum.NonDollar
        Me.txtPoleDataBits.Location = New System.Drawing.Point(358, 13)
        Me.txtPoleDataBits.Name = "txtPoleDataBits"
        Me.txtPoleDataBits.Size = New System.Drawing.Size(40, 20)
        Me.txtPoleDataBits.TabIndex = 2
        '
        'txtPoleBaudRate
        '
        Me.txtPoleBaudRate.DecimalPlaces = 0
        Me.txtPoleBaudRate.FormatType = POS.GlobalObjects.GuiLogic.DecimalTextBox.FormatTypeEnum.NonDollar
        Me.txtPoleBaudRate.Location = New System.Drawing.Point(73, 13)
        Me.txtPoleBaudRate.Name = "txtPoleBaudRate"
        Me.txtPoleBaudRate.Size = New System.Drawing.Size(100, 20)
        Me.txtPoleBaudRate.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(179, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(114, 13)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "(ex: 9600, 19200, etc.)"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(404, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "(5 to 8)"
        '
        'cboPoleStopBits
        '
        Me.cboPoleStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPoleStopBits.FormattingEnabled = True
        Me.cboPoleStopBits.Location = New System.Drawing.Point(358, 39)
        Me.cboPoleStopBits.Name = "cboPoleStopBits"
        Me.cboPoleStopBits.Size = New System.Drawing.Size(87, 21)
        Me.cboPoleStopBits.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Baud Rate:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Parity:"
        '
        'cboPoleParity
        '
        Me.cboPoleParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPoleParity.FormattingEnabled = True
        Me.cboPoleParity.Location = New System.Drawing.Point(73, 39)
        Me.cboPoleParity.Name = "cboPoleParity"
        Me.cboPoleParity.Size = New System.Drawing.Size(100, 21)
        Me.cboPoleParity.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(300, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 13)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Stop Bits:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(299, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Data Bits:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 152)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(109, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Max Characters/Line:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Port:"
        '
        'cboPoleCommandSet
        '
        Me.cboPoleCommandSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPoleCommandSet.FormattingEnabled = True
        Me.cboPoleCommandSet.Location = New System.Drawing.Point(112, 122)
        Me.cboPoleCommandSet.Name = "cboPoleCommandSet"
        Me.cboPoleCommandSet.Size = New System.Drawing.Size(189, 21)
        Me.cboPoleCommandSet.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 125)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Pole Command Set:"
        '
        'cboPolePort
        '
        Me.cboPolePort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPolePort.FormattingEnabled = True
        Me.cboPolePort.Location = New System.Drawing.Point(41, 11)
        Me.cboPolePort.Name = "cboPolePort"
        Me.cboPolePort.Size = New System.Drawing.Size(90, 21)
        Me.cboPolePort.TabIndex = 0
        '
        'txtPoleMaxLineCharacters
        '
        Me.txtPoleMaxLineCharacters.DecimalPlaces = 0
        Me.txtPoleMaxLineCharacters.FormatType = POS.GlobalObjects.GuiLogic.DecimalTextBox.FormatTypeEnum.NonDollar
        Me.txtPoleMaxLineCharacters.Location = New System.Drawing.Point(121, 149)
        Me.txtPoleMaxLineCharacters.Name = "txtPoleMaxLineCharacters"
        Me.txtPoleMaxLineCharacters.Size = New System.Drawing.Size(42, 20)
        Me.txtPoleMaxLineCharacters.TabIndex = 6
        '
        'tabScanner
        '
        Me.tabScanner.Controls.Add(Me.lblScannerResult)
        Me.tabScanner.Controls.Add(Me.cboScannerRWBPriceLength)
        Me.tabScanner.Controls.Add(Me.Label31)
        Me.tabScanner.Controls.Add(Me.cboScannerRWBPriceStart)
        Me.tabScanner.Controls.Add(Me.Label30)
        Me.tabScanner.Controls.Add(Me.cboScannerRWBPLULength)
        Me.tabScanner.Controls.Add(Me.Label29)
        Me.tabScanner.Controls.Add(Me.cboScannerRWBPrefix)
        Me.tabScanner.Controls.Add(Me.Label28)
        Me.tabScanner.Controls.Add(Me.chkScannerRWBIsActive)
        Me.tabScanner.Location = New System.Drawing.Point(4, 22)
        Me.tabScanner.Name = "tabScanner"
        Me.tabScanner.Padding = New System.Windows.Forms.Padding(3)
        Me.tabScanner.Size = New System.Drawing.Size(613, 297)
        Me.tabScanner.TabIndex = 2
        Me.tabScanner.Text = "Barcode Scanner"
        Me.tabScanner.UseVisualStyleBackColor = True
        '
        'lblScannerResult
        '
        Me.lblScannerResult.Location = New System.Drawing.Point(12, 153)
        Me.lblScannerResult.Name = "lblScannerResult"
        Me.lblScannerResult.Size = New System.Drawing.Size(243, 67)
        Me.lblScannerResult.TabIndex = 11
        Me.lblScannerResult.Text = "[Setup Result]"
        '
        'cboScannerRWBPriceLength
        '
        Me.cboScannerRWBPriceLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScannerRWBPriceLength.Enabled = False
        Me.cboScannerRWBPriceLength.FormattingEnabled = True
        Me.cboScannerRWBPriceLength.Location = New System.Drawing.Point(88, 118)
        Me.cboScannerRWBPriceLength.Name = "cboScannerRWBPriceLength"
        Me.cboScannerRWBPriceLength.Size = New System.Drawing.Size(50, 21)
        Me.cboScannerRWBPriceLength.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(12, 121)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 13)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Price Length:"
        '
        'cboScannerRWBPriceStart
        '
        Me.cboScannerRWBPriceStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScannerRWBPriceStart.Enabled = False
        Me.cboScannerRWBPriceStart.FormattingEnabled = True
        Me.cboScannerRWBPriceStart.Location = New System.Drawing.Point(117, 91)
        Me.cboScannerRWBPriceStart.Name = "cboScannerRWBPriceStart"
        Me.cboScannerRWBPriceStart.Size = New System.Drawing.Size(50, 21)
        Me.cboScannerRWBPriceStart.TabIndex = 7
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 94)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(99, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Price Start Position:"
        '
        'cboScannerRWBPLULength
        '
        Me.cboScannerRWBPLULength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScannerRWBPLULength.Enabled = False
        Me.cboScannerRWBPLULength.FormattingEnabled = True
        Me.cboScannerRWBPLULength.Location = New System.Drawing.Point(85, 64)
        Me.cboScannerRWBPLULength.Name = "cboScannerRWBPLULength"
        Me.cboScannerRWBPLULength.Size = New System.Drawing.Size(50, 21)
        Me.cboScannerRWBPLULength.TabIndex = 5
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(12, 67)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 13)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "PLU Length:"
        '
        'cboScannerRWBPrefix
        '
        Me.cboScannerRWBPrefix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScannerRWBPrefix.Enabled = False
        Me.cboScannerRWBPrefix.FormattingEnabled = True
        Me.cboScannerRWBPrefix.Location = New System.Drawing.Point(54, 37)
        Me.cboScannerRWBPrefix.Name = "cboScannerRWBPrefix"
        Me.cboScannerRWBPrefix.Size = New System.Drawing.Size(50, 21)
        Me.cboScannerRWBPrefix.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 40)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(36, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Prefix:"
        '
        'chkScannerRWBIsActive
        '
        Me.chkScannerRWBIsActive.AutoSize = True
        Me.chkScannerRWBIsActive.Location = New System.Drawing.Point(6, 14)
        Me.chkScannerRWBIsActive.Name = "chkScannerRWBIsActive"
        Me.chkScannerRWBIsActive.Size = New System.Drawing.Size(173, 17)
        Me.chkScannerRWBIsActive.TabIndex = 0
        Me.chkScannerRWBIsActive.Text = "Use Random Weight Barcodes"
        Me.chkScannerRWBIsActive.UseVisualStyleBackColor = True
        '
        'tabReporting
        '
        Me.tabReporting.Controls.Add(Me.grpReportXout)
        Me.tabReporting.Controls.Add(Me.GroupBox3)
        Me.tabReporting.Controls.Add(Me.Label6)
        Me.tabReporting.Controls.Add(Me.cboReportPrinter)
        Me.tabReporting.Controls.Add(Me.Label4)
        Me.tabReporting.Location = New System.Drawing.Point(4, 22)
        Me.tabReporting.Name = "tabReporting"
        Me.tabReporting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReporting.Size = New System.Drawing.Size(633, 335)
        Me.tabReporting.TabIndex = 6
        Me.tabReporting.Text = "Reporting"
        Me.tabReporting.UseVisualStyleBackColor = True
        '
        'grpReportXout
        '
        Me.grpReportXout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReportXout.Controls.Add(Me.rbtnReportXoutPrint)
        Me.grpReportXout.Controls.Add(Me.rbtnReportXoutNoPrint)
        Me.grpReportXout.Controls.Add(Me.grpReportPrintTo)
        Me.grpReportXout.Location = New System.Drawing.Point(9, 38)
        Me.grpReportXout.Name = "grpReportXout"
        Me.grpReportXout.Size = New System.Drawing.Size(307, 95)
        Me.grpReportXout.TabIndex = 4
        Me.grpReportXout.TabStop = False
        Me.grpReportXout.Text = "Terminal Close (X-Out) Report"
        '
        'rbtnReportXoutPrint
        '
        Me.rbtnReportXoutPrint.AutoSize = True
        Me.rbtnReportXoutPrint.Location = New System.Drawing.Point(85, 19)
        Me.rbtnReportXoutPrint.Name = "rbtnReportXoutPrint"
        Me.rbtnReportXoutPrint.Size = New System.Drawing.Size(46, 17)
        Me.rbtnReportXoutPrint.TabIndex = 5
        Me.rbtnReportXoutPrint.Text = "Print"
        Me.rbtnReportXoutPrint.UseVisualStyleBackColor = True
        '
        'rbtnReportXoutNoPrint
        '
        Me.rbtnReportXoutNoPrint.AutoSize = True
        Me.rbtnReportXoutNoPrint.Location = New System.Drawing.Point(6, 19)
        Me.rbtnReportXoutNoPrint.Name = "rbtnReportXoutNoPrint"
        Me.rbtnReportXoutNoPrint.Size = New System.Drawing.Size(73, 17)
        Me.rbtnReportXoutNoPrint.TabIndex = 4
        Me.rbtnReportXoutNoPrint.Text = "Don't print"
        Me.rbtnReportXoutNoPrint.UseVisualStyleBackColor = True
        '
        'grpReportPrintTo
        '
        Me.grpReportPrintTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReportPrintTo.Controls.Add(Me.rbtnReportPrintToReceipt)
        Me.grpReportPrintTo.Controls.Add(Me.rbtnReportPrintToReport)
        Me.grpReportPrintTo.Location = New System.Drawing.Point(6, 42)
        Me.grpReportPrintTo.Name = "grpReportPrintTo"
        Me.grpReportPrintTo.Size = New System.Drawing.Size(295, 44)
        Me.grpReportPrintTo.TabIndex = 2
        Me.grpReportPrintTo.TabStop = False
        Me.grpReportPrintTo.Text = "Print to"
        '
        'rbtnReportPrintToReceipt
        '
        Me.rbtnReportPrintToReceipt.AutoSize = True
        Me.rbtnReportPrintToReceipt.Location = New System.Drawing.Point(6, 19)
        Me.rbtnReportPrintToReceipt.Name = "rbtnReportPrintToReceipt"
        Me.rbtnReportPrintToReceipt.Size = New System.Drawing.Size(94, 17)
        Me.rbtnReportPrintToReceipt.TabIndex = 0
        Me.rbtnReportPrintToReceipt.Text = "Receipt printer"
        Me.rbtnReportPrintToReceipt.UseVisualStyleBackColor = True
        '
        'rbtnReportPrintToReport
        '
        Me.rbtnReportPrintToReport.AutoSize = True
        Me.rbtnReportPrintToReport.Location = New System.Drawing.Point(106, 19)
        Me.rbtnReportPrintToReport.Name = "rbtnReportPrintToReport"
        Me.rbtnReportPrintToReport.Size = New System.Drawing.Size(121, 17)
        Me.rbtnReportPrintToReport.TabIndex = 1
        Me.rbtnReportPrintToReport.Text = "Default report printer"
        Me.rbtnReportPrintToReport.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.grpReportVoid)
        Me.GroupBox3.Controls.Add(Me.grpReportZout)
        Me.GroupBox3.Controls.Add(Me.grpReportSales)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 139)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(307, 190)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Store Closing Options"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ForeColor = System.Drawing.Color.Maroon
        Me.Label25.Location = New System.Drawing.Point(3, 16)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(205, 13)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "Note: these reports will print full page only."
        '
        'grpReportVoid
        '
        Me.grpReportVoid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReportVoid.Controls.Add(Me.rbtnReportVoidReportNoPrint)
        Me.grpReportVoid.Controls.Add(Me.rbtnReportVoidReportDetails)
        Me.grpReportVoid.Controls.Add(Me.rbtnReportVoidReportSummary)
        Me.grpReportVoid.Location = New System.Drawing.Point(6, 138)
        Me.grpReportVoid.Name = "grpReportVoid"
        Me.grpReportVoid.Size = New System.Drawing.Size(295, 46)
        Me.grpReportVoid.TabIndex = 4
        Me.grpReportVoid.TabStop = False
        Me.grpReportVoid.Text = "Void Report"
        '
        'rbtnReportVoidReportNoPrint
        '
        Me.rbtnReportVoidReportNoPrint.AutoSize = True
        Me.rbtnReportVoidReportNoPrint.Location = New System.Drawing.Point(6, 19)
        Me.rbtnReportVoidReportNoPrint.Name = "rbtnReportVoidReportNoPrint"
        Me.rbtnReportVoidReportNoPrint.Size = New System.Drawing.Size(73, 17)
        Me.rbtnReportVoidReportNoPrint.TabIndex = 3
        Me.rbtnReportVoidReportNoPrint.Text = "Don't print"
        Me.rbtnReportVoidReportNoPrint.UseVisualStyleBackColor = True
        '
        'rbtnReportVoidReportDetails
        '
        Me.rbtnReportVoidReportDetails.AutoSize = True
        Me.rbtnReportVoidReportDetails.Location = New System.Drawing.Point(187, 19)
        Me.rbtnReportVoidReportDetails.Name = "rbtnReportVoidReportDetails"
        Me.rbtnReportVoidReportDetails.Size = New System.Drawing.Size(85, 17)
        Me.rbtnReportVoidReportDetails.TabIndex = 2
        Me.rbtnReportVoidReportDetails.Text = "Show details"
        Me.rbtnReportVoidReportDetails.UseVisualStyleBackColor = True
        '
        'rbtnReportVoidReportSummary
        '
        Me.rbtnReportVoidReportSummary.AutoSize = True
        Me.rbtnReportVoidReportSummary.Location = New System.Drawing.Point(85, 19)
        Me.rbtnReportVoidReportSummary.Name = "rbtnReportVoidReportSummary"
        Me.rbtnReportVoidReportSummary.Size = New System.Drawing.Size(96, 17)
        Me.rbtnReportVoidReportSummary.TabIndex = 1
        Me.rbtnReportVoidReportSummary.Text = "Show summary"
        Me.rbtnReportVoidReportSummary.UseVisualStyleBackColor = True
        '
        'grpReportZout
        '
        Me.grpReportZout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReportZout.Controls.Add(Me.rbtnReportZoutPrint)
        Me.grpReportZout.Controls.Add(Me.rbtnReportZoutNoPrint)
        Me.grpReportZout.Location = New System.Drawing.Point(6, 36)
        Me.grpReportZout.Name = "grpReportZout"
        Me.grpReportZout.Size = New System.Drawing.Size(295, 44)
        Me.grpReportZout.TabIndex = 5
        Me.grpReportZout.TabStop = False
        Me.grpReportZout.Text = "Z-Out Report"
        '
        'rbtnReportZoutPrint
        '
        Me.rbtnReportZoutPrint.AutoSize = True
        Me.rbtnReportZoutPrint.Location = New System.Drawing.Point(85, 19)
        Me.rbtnReportZoutPrint.Name = "rbtnReportZoutPrint"
        Me.rbtnReportZoutPrint.Size = New System.Drawing.Size(46, 17)
        Me.rbtnReportZoutPrint.TabIndex = 5
        Me.rbtnReportZoutPrint.Text = "Print"
        Me.rbtnReportZoutPrint.UseVisualStyleBackColor = True
        '
        'rbtnReportZoutNoPrint
        '
        Me.rbtnReportZoutNoPrint.AutoSize = True
        Me.rbtnReportZoutNoPrint.Location = New System.Drawing.Point(6, 19)
        Me.rbtnReportZoutNoPrint.Name = "rbtnReportZoutNoPrint"
        Me.rbtnReportZoutNoPrint.Size = New System.Drawing.Size(73, 17)
        Me.rbtnReportZoutNoPrint.TabIndex = 4
        Me.rbtnReportZoutNoPrint.Text = "Don't print"
        Me.rbtnReportZoutNoPrint.UseVisualStyleBackColor = True
        '
        'grpReportSales
        '
        Me.grpReportSales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReportSales.Controls.Add(Me.rbtnReportSalesReportNoPrint)
        Me.grpReportSales.Controls.Add(Me.rbtnReportSalesReportDetails)
        Me.grpReportSales.Controls.Add(Me.rbtnReportSalesReportSummary)
        Me.grpReportSales.Location = New System.Drawing.Point(6, 86)
        Me.grpReportSales.Name = "grpReportSales"
        Me.grpReportSales.Size = New System.Drawing.Size(295, 46)
        Me.grpReportSales.TabIndex = 3
        Me.grpReportSales.TabStop = False
        Me.grpReportSales.Text = "Sales Report"
        '
        'rbtnReportSalesReportNoPrint
        '
        Me.rbtnReportSalesReportNoPrint.AutoSize = True
        Me.rbtnReportSalesReportNoPrint.Location = New System.Drawing.Point(6, 19)
        Me.rbtnReportSalesReportNoPrint.Name = "rbtnReportSalesReportNoPrint"
        Me.rbtnReportSalesReportNoPrint.Size = New System.Drawing.Size(73, 17)
        Me.rbtnReportSalesReportNoPrint.TabIndex = 3
        Me.rbtnReportSalesReportNoPrint.Text = "Don't print"
        Me.rbtnReportSalesReportNoPrint.UseVisualStyleBackColor = True
        '
        'rbtnReportSalesReportDetails
        '
        Me.rbtnReportSalesReportDetails.AutoSize = True
        Me.rbtnReportSalesReportDetails.Location = New System.Drawing.Point(187, 19)
        Me.rbtnReportSalesReportDetails.Name = "rbtnReportSalesReportDetails"
        Me.rbtnReportSalesReportDetails.Size = New System.Drawing.Size(85, 17)
        Me.rbtnReportSalesReportDetails.TabIndex = 2
        Me.rbtnReportSalesReportDetails.Text = "Show details"
        Me.rbtnReportSalesReportDetails.UseVisualStyleBackColor = True
        '
        'rbtnReportSalesReportSummary
        '
        Me.rbtnReportSalesReportSummary.AutoSize = True
        Me.rbtnReportSalesReportSummary.Location = New System.Drawing.Point(85, 19)
        Me.rbtnReportSalesReportSummary.Name = "rbtnReportSalesReportSummary"
        Me.rbtnReportSalesReportSummary.Size = New System.Drawing.Size(96, 17)
        Me.rbtnReportSalesReportSummary.TabIndex = 1
        Me.rbtnReportSalesReportSummary.Text = "Show summary"
        Me.rbtnReportSalesReportSummary.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(392, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "( used for all full page reports )"
        '
        'cboReportPrinter
        '
        Me.cboReportPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportPrinter.FormattingEnabled = True
        Me.cboReportPrinter.Location = New System.Drawing.Point(124, 11)
        Me.cboReportPrinter.Name = "cboReportPrinter"
        Me.cboReportPrinter.Size = New System.Drawing.Size(262, 21)
        Me.cboReportPrinter.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Default Report Printer:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(578, 379)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(497, 379)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'OptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(665, 414)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tabOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(459, 341)
        Me.Name = "OptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options - [Title]"
        Me.tabOptions.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.grpContactInfo.ResumeLayout(False)
        Me.grpContactInfo.PerformLayout()
        Me.grpBusinessAddress.ResumeLayout(False)
        Me.grpBusinessAddress.PerformLayout()
        Me.tabDefaults.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.grpAcceptedPayments.ResumeLayout(False)
        Me.grpAcceptedPayments.PerformLayout()
        Me.tabTerminalDefaults.ResumeLayout(False)
        Me.grpStartup.ResumeLayout(False)
        Me.grpStartup.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.tabMarketing.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tabMerchant.ResumeLayout(False)
        Me.tabMerchant.PerformLayout()
        Me.grpMerchanAppIntegration.ResumeLayout(False)
        Me.grpMerchanAppIntegration.PerformLayout()
        Me.grpMerchantSecruityKeys.ResumeLayout(False)
        Me.grpMerchantSecruityKeys.PerformLayout()
        Me.grpMerchantURL.ResumeLayout(False)
        Me.grpMerchantURL.PerformLayout()
        Me.grpMerchantLogin.ResumeLayout(False)
        Me.grpMerchantLogin.PerformLayout()
        Me.tabSqlServer.ResumeLayout(False)
        Me.tabSqlServer.PerformLayout()
        Me.grpTerminals.ResumeLayout(False)
        Me.tabHardware.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabPrinter.ResumeLayout(False)
        Me.tabPrinter.PerformLayout()
        Me.grpPrinterOptions.ResumeLayout(False)
        Me.grpPrinterOptions.PerformLayout()
        Me.tabPoleDisplay.ResumeLayout(False)
        Me.tabPoleDisplay.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabScanner.ResumeLayout(False)
        Me.tabScanner.PerformLayout()
        Me.tabReporting.ResumeLayout(False)
        Me.tabReporting.PerformLayout()
        Me.grpReportXout.ResumeLayout(False)
        Me.grpReportXout.PerformLayout()
        Me.grpReportPrintTo.ResumeLayout(False)
        Me.grpReportPrintTo.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpReportVoid.ResumeLayout(False)
        Me.grpReportVoid.PerformLayout()
        Me.grpReportZout.ResumeLayout(False)
        Me.grpReportZout.PerformLayout()
        Me.grpReportSales.ResumeLayout(False)
        Me.grpReportSales.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
