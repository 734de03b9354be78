Partial Public Class CashFootprintPOS
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CashFootprintPOS))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.menuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashDrawerAdjustmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseDrawerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseStoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunOnWindowsStartupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LogoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmployeesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.InventoryToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttributesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GlobalPriceAdjustmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReceiveInventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportInventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalesTaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VendorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListByNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutstandingStoreCreditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalesHistoryByCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmployeeReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserDetailListNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListByUsernameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListByNoLoginSinceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CustomToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.InventoryReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvSummaryGrpDepCatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.InvDetailGrpDepCatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvDetailListSKUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZeroOnHandReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReOrderReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReOrderGrpDepCatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReOrderListSKUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvReceivingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvReceivedGrpVendorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvReceivedListSKUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalesReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesSummaryGrpDepCatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesSummaryListTranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalesDetailGrpDepCatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesDetailGrpTranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalesTaxBreakdownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.PaymentsByTransactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentsByTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesCustomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoidReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoidSummaryListTranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.VoidDetailGrpTranToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.SessionHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorVirtualTerminal = New System.Windows.Forms.ToolStripSeparator()
        Me.VirtualTerminalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TweetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusCurrentUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusTerminal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusBusinessName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.btnNumPad = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnHistory = New System.Windows.Forms.ToolStripButton()
        Me.btnNoSale = New System.Windows.Forms.ToolStripButton()
        Me.btnTranTypeSale = New System.Windows.Forms.ToolStripButton()
        Me.btnTranTypeCredit = New System.Windows.Forms.ToolStripButton()
        Me.btnRefund = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnChangeQuantity = New System.Windows.Forms.ToolStripButton()
        Me.btnChangePrice = New System.Windows.Forms.ToolStripButton()
        Me.btnDiscount = New System.Windows.Forms.ToolStripButton()
        Me.btnDetail = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNotes = New System.Windows.Forms.ToolStripButton()
        Me.btnVoid = New System.Windows.Forms.ToolStripButton()
        Me.btnTax = New System.Windows.Forms.ToolStripButton()
        Me.lblTranId = New System.Windows.Forms.Label()
        Me.lblRemainingBalance = New System.Windows.Forms.Label()
        Me.lblRemainingBalanceCaption = New System.Windows.Forms.Label()
        Me.lblChangeDue = New System.Windows.Forms.Label()
        Me.lblChangeDueCaption = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.lblTaxTotal = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.pnlTranMenu = New System.Windows.Forms.Panel()
        Me.poleTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlOtherTenderTypes = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnTenderCheck = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.btnTenderStore_Credit = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.btnTenderEBT = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.btnTenderGift_Card = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.btnTenderTrade_In = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.btnOtherTenderTypes = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.dgSaleItems = New POS.GlobalObjects.DataGridViewBg()
        Me.txtCustSearch = New POS.GlobalObjects.GuiLogic.SearchTextBox()
        Me.txtItemSearch = New POS.GlobalObjects.GuiLogic.SearchTextBox()
        Me.btnTenderCredit = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.btnTenderCash = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.btnProcessTransaction = New POS.GlobalObjects.GuiLogic.ButtonEx()
        Me.menuMain.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.pnlTranMenu.SuspendLayout()
        Me.pnlOtherTenderTypes.SuspendLayout()
        CType(Me.dgSaleItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'menuMain
        '
        Me.menuMain.BackColor = System.Drawing.Color.Transparent
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ManageToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem, Me.TweetToolStripMenuItem})
        Me.menuMain.Location = New System.Drawing.Point(0, 0)
        Me.menuMain.Name = "menuMain"
        Me.menuMain.Size = New System.Drawing.Size(774, 24)
        Me.menuMain.TabIndex = 0
        Me.menuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashDrawerAdjustmentToolStripMenuItem, Me.ToolStripSeparator19, Me.CloseDrawerToolStripMenuItem, Me.CloseStoreToolStripMenuItem, Me.ToolStripSeparator16, Me.RunOnWindowsStartupToolStripMenuItem, Me.ToolStripSeparator1, Me.LogoutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'CashDrawerAdjustmentToolStripMenuItem
        '
        Me.CashDrawerAdjustmentToolStripMenuItem.Name = "CashDrawerAdjustmentToolStripMenuItem"
        Me.CashDrawerAdjustmentToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.CashDrawerAdjustmentToolStripMenuItem.Text = "Cash Drawer Adjustment"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(318, 6)
        '
        'CloseDrawerToolStripMenuItem
        '
        Me.CloseDrawerToolStripMenuItem.Name = "CloseDrawerToolStripMenuItem"
        Me.CloseDrawerToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.CloseDrawerToolStripMenuItem.Text = "Close Terminal/Reconcile Cash Drawer (X-Out)"
        '
        'CloseStoreToolStripMenuItem
        '
        Me.CloseStoreToolStripMenuItem.Name = "CloseStoreToolStripMenuItem"
        Me.CloseStoreToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.CloseStoreToolStripMenuItem.Text = "Close Store (Z-Out)"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(318, 6)
        '
        'RunOnWindowsStartupToolStripMenuItem
        '
        Me.RunOnWindowsStartupToolStripMenuItem.CheckOnClick = True
        Me.RunOnWindowsStartupToolStripMenuItem.Name = "RunOnWindowsStartupToolStripMenuItem"
        Me.RunOnWindowsStartupToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.RunOnWindowsStartupToolStripMenuItem.Text = "Run [Title] when Windows starts"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(318, 6)
        '
        'LogoutToolStripMenuItem
        '
        Me.LogoutToolStripMenuItem.Image = CType(resources.GetObject("LogoutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LogoutToolStripMenuItem.Name = "LogoutToolStripMenuItem"
        Me.LogoutToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.LogoutToolStripMenuItem.Text = "Log Out"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ManageToolStripMenuItem
        '
        Me.ManageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomersToolStripMenuItem, Me.ToolStripSeparator15, Me.EmployeesToolStripMenuItem, Me.ToolStripSeparator3, Me.InventoryToolStripMenuItem1, Me.ToolStripSeparator2, Me.SalesTaxToolStripMenuItem, Me.VendorsToolStripMenuItem})
        Me.ManageToolStripMenuItem.Name = "ManageToolStripMenuItem"
        Me.ManageToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ManageToolStripMenuItem.Text = "Manage"
        '
        'CustomersToolStripMenuItem
        '
        Me.CustomersToolStripMenuItem.Image = CType(resources.GetObject("CustomersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CustomersToolStripMenuItem.Name = "CustomersToolStripMenuItem"
        Me.CustomersToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CustomersToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.CustomersToolStripMenuItem.Text = "Customers..."
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(179, 6)
        '
        'EmployeesToolStripMenuItem
        '
        Me.EmployeesToolStripMenuItem.Image = CType(resources.GetObject("EmployeesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmployeesToolStripMenuItem.Name = "EmployeesToolStripMenuItem"
        Me.EmployeesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EmployeesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.EmployeesToolStripMenuItem.Text = "Employees..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(179, 6)
        '
        'InventoryToolStripMenuItem1
        '
        Me.InventoryToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventoryToolStripMenuItem, Me.AttributesToolStripMenuItem, Me.GlobalPriceAdjustmentToolStripMenuItem, Me.ToolStripSeparator21, Me.ReceiveInventoryToolStripMenuItem, Me.ImportInventoryToolStripMenuItem})
        Me.InventoryToolStripMenuItem1.Image = CType(resources.GetObject("InventoryToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.InventoryToolStripMenuItem1.Name = "InventoryToolStripMenuItem1"
        Me.InventoryToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.InventoryToolStripMenuItem1.Text = "Inventory"
        '
        'InventoryToolStripMenuItem
        '
        Me.InventoryToolStripMenuItem.Image = CType(resources.GetObject("InventoryToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InventoryToolStripMenuItem.Name = "InventoryToolStripMenuItem"
        Me.InventoryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.InventoryToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.InventoryToolStripMenuItem.Text = "Inventory..."
        '
        'AttributesToolStripMenuItem
        '
        Me.AttributesToolStripMenuItem.Image = CType(resources.GetObject("AttributesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AttributesToolStripMenuItem.Name = "AttributesToolStripMenuItem"
        Me.AttributesToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AttributesToolStripMenuItem.Text = "Attributes..."
        '
        'GlobalPriceAdjustmentToolStripMenuItem
        '
        Me.GlobalPriceAdjustmentToolStripMenuItem.Image = CType(resources.GetObject("GlobalPriceAdjustmentToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GlobalPriceAdjustmentToolStripMenuItem.Name = "GlobalPriceAdjustmentToolStripMenuItem"
        Me.GlobalPriceAdjustmentToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.GlobalPriceAdjustmentToolStripMenuItem.Text = "Global Price Adjustment..."
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(208, 6)
        '
        'ReceiveInventoryToolStripMenuItem
        '
        Me.ReceiveInventoryToolStripMenuItem.Image = CType(resources.GetObject("ReceiveInventoryToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReceiveInventoryToolStripMenuItem.Name = "ReceiveInventoryToolStripMenuItem"
        Me.ReceiveInventoryToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ReceiveInventoryToolStripMenuItem.Text = "Receive Inventory..."
        '
        'ImportInventoryToolStripMenuItem
        '
        Me.ImportInventoryToolStripMenuItem.Image = CType(resources.GetObject("ImportInventoryToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportInventoryToolStripMenuItem.Name = "ImportInventoryToolStripMenuItem"
        Me.ImportInventoryToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ImportInventoryToolStripMenuItem.Text = "Import Inventory..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(179, 6)
        '
        'SalesTaxToolStripMenuItem
        '
        Me.SalesTaxToolStripMenuItem.Image = CType(resources.GetObject("SalesTaxToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalesTaxToolStripMenuItem.Name = "SalesTaxToolStripMenuItem"
        Me.SalesTaxToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.SalesTaxToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SalesTaxToolStripMenuItem.Text = "Sales Tax..."
        '
        'VendorsToolStripMenuItem
        '
        Me.VendorsToolStripMenuItem.Image = CType(resources.GetObject("VendorsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VendorsToolStripMenuItem.Name = "VendorsToolStripMenuItem"
        Me.VendorsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.VendorsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.VendorsToolStripMenuItem.Text = "Vendors..."
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerReportToolStripMenuItem, Me.EmployeeReportsToolStripMenuItem, Me.ToolStripSeparator5, Me.InventoryReportToolStripMenuItem, Me.ReOrderReportToolStripMenuItem, Me.InvReceivingToolStripMenuItem, Me.ToolStripSeparator4, Me.SalesReportsToolStripMenuItem, Me.VoidReportToolStripMenuItem, Me.ToolStripSeparator13, Me.SessionHistoryToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ReportsToolStripMenuItem.Text = "&Reports"
        '
        'CustomerReportToolStripMenuItem
        '
        Me.CustomerReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListByNameToolStripMenuItem, Me.OutstandingStoreCreditToolStripMenuItem, Me.ToolStripSeparator18, Me.SalesHistoryByCustomerToolStripMenuItem, Me.CustomToolStripMenuItem2})
        Me.CustomerReportToolStripMenuItem.Name = "CustomerReportToolStripMenuItem"
        Me.CustomerReportToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.CustomerReportToolStripMenuItem.Text = "Customer Report"
        '
        'ListByNameToolStripMenuItem
        '
        Me.ListByNameToolStripMenuItem.Name = "ListByNameToolStripMenuItem"
        Me.ListByNameToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ListByNameToolStripMenuItem.Text = "List by Name"
        '
        'OutstandingStoreCreditToolStripMenuItem
        '
        Me.OutstandingStoreCreditToolStripMenuItem.Name = "OutstandingStoreCreditToolStripMenuItem"
        Me.OutstandingStoreCreditToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.OutstandingStoreCreditToolStripMenuItem.Text = "List by Outstanding Store Credit"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(239, 6)
        '
        'SalesHistoryByCustomerToolStripMenuItem
        '
        Me.SalesHistoryByCustomerToolStripMenuItem.Name = "SalesHistoryByCustomerToolStripMenuItem"
        Me.SalesHistoryByCustomerToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.SalesHistoryByCustomerToolStripMenuItem.Text = "Sales History by Customer"
        '
        'CustomToolStripMenuItem2
        '
        Me.CustomToolStripMenuItem2.Enabled = False
        Me.CustomToolStripMenuItem2.Name = "CustomToolStripMenuItem2"
        Me.CustomToolStripMenuItem2.Size = New System.Drawing.Size(242, 22)
        Me.CustomToolStripMenuItem2.Text = "Custom..."
        Me.CustomToolStripMenuItem2.Visible = False
        '
        'EmployeeReportsToolStripMenuItem
        '
        Me.EmployeeReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserDetailListNameToolStripMenuItem, Me.ListByUsernameToolStripMenuItem, Me.ListByNoLoginSinceToolStripMenuItem, Me.ToolStripSeparator6, Me.CustomToolStripMenuItem1})
        Me.EmployeeReportsToolStripMenuItem.Name = "EmployeeReportsToolStripMenuItem"
        Me.EmployeeReportsToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.EmployeeReportsToolStripMenuItem.Text = "Employee Report"
        '
        'UserDetailListNameToolStripMenuItem
        '
        Me.UserDetailListNameToolStripMenuItem.Name = "UserDetailListNameToolStripMenuItem"
        Me.UserDetailListNameToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UserDetailListNameToolStripMenuItem.Text = "List by Name"
        '
        'ListByUsernameToolStripMenuItem
        '
        Me.ListByUsernameToolStripMenuItem.Name = "ListByUsernameToolStripMenuItem"
        Me.ListByUsernameToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ListByUsernameToolStripMenuItem.Text = "List by Username"
        '
        'ListByNoLoginSinceToolStripMenuItem
        '
        Me.ListByNoLoginSinceToolStripMenuItem.Name = "ListByNoLoginSinceToolStripMenuItem"
        Me.ListByNoLoginSinceToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ListByNoLoginSinceToolStripMenuItem.Text = "List by Login"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(161, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'CustomToolStripMenuItem1
        '
        Me.CustomToolStripMenuItem1.Enabled = False
        Me.CustomToolStripMenuItem1.Name = "CustomToolStripMenuItem1"
        Me.CustomToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.CustomToolStripMenuItem1.Text = "Custom..."
        Me.CustomToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(213, 6)
        '
        'InventoryReportToolStripMenuItem
        '
        Me.InventoryReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InvSummaryGrpDepCatToolStripMenuItem, Me.ToolStripSeparator8, Me.InvDetailGrpDepCatToolStripMenuItem, Me.InvDetailListSKUToolStripMenuItem, Me.ToolStripSeparator7, Me.ZeroOnHandReportToolStripMenuItem, Me.CustomToolStripMenuItem})
        Me.InventoryReportToolStripMenuItem.Name = "InventoryReportToolStripMenuItem"
        Me.InventoryReportToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.InventoryReportToolStripMenuItem.Text = "Inventory Report"
        '
        'InvSummaryGrpDepCatToolStripMenuItem
        '
        Me.InvSummaryGrpDepCatToolStripMenuItem.Name = "InvSummaryGrpDepCatToolStripMenuItem"
        Me.InvSummaryGrpDepCatToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.InvSummaryGrpDepCatToolStripMenuItem.Text = "Summary - Group by Department && Category"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(312, 6)
        '
        'InvDetailGrpDepCatToolStripMenuItem
        '
        Me.InvDetailGrpDepCatToolStripMenuItem.Name = "InvDetailGrpDepCatToolStripMenuItem"
        Me.InvDetailGrpDepCatToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.InvDetailGrpDepCatToolStripMenuItem.Text = "Detail - Group by Department && Category"
        '
        'InvDetailListSKUToolStripMenuItem
        '
        Me.InvDetailListSKUToolStripMenuItem.Name = "InvDetailListSKUToolStripMenuItem"
        Me.InvDetailListSKUToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.InvDetailListSKUToolStripMenuItem.Text = "Detail - List by SKU/Item#"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(312, 6)
        '
        'ZeroOnHandReportToolStripMenuItem
        '
        Me.ZeroOnHandReportToolStripMenuItem.Name = "ZeroOnHandReportToolStripMenuItem"
        Me.ZeroOnHandReportToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.ZeroOnHandReportToolStripMenuItem.Text = "Zero On Hand Report - List by SKU/Item#"
        '
        'CustomToolStripMenuItem
        '
        Me.CustomToolStripMenuItem.Enabled = False
        Me.CustomToolStripMenuItem.Name = "CustomToolStripMenuItem"
        Me.CustomToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.CustomToolStripMenuItem.Text = "Custom..."
        Me.CustomToolStripMenuItem.Visible = False
        '
        'ReOrderReportToolStripMenuItem
        '
        Me.ReOrderReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReOrderGrpDepCatToolStripMenuItem, Me.ReOrderListSKUToolStripMenuItem})
        Me.ReOrderReportToolStripMenuItem.Name = "ReOrderReportToolStripMenuItem"
        Me.ReOrderReportToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ReOrderReportToolStripMenuItem.Text = "Inventory Reorder Report"
        '
        'ReOrderGrpDepCatToolStripMenuItem
        '
        Me.ReOrderGrpDepCatToolStripMenuItem.Name = "ReOrderGrpDepCatToolStripMenuItem"
        Me.ReOrderGrpDepCatToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ReOrderGrpDepCatToolStripMenuItem.Text = "Group by Department && Category"
        '
        'ReOrderListSKUToolStripMenuItem
        '
        Me.ReOrderListSKUToolStripMenuItem.Name = "ReOrderListSKUToolStripMenuItem"
        Me.ReOrderListSKUToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ReOrderListSKUToolStripMenuItem.Text = "List by SKU/Item#"
        '
        'InvReceivingToolStripMenuItem
        '
        Me.InvReceivingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InvReceivedGrpVendorToolStripMenuItem, Me.InvReceivedListSKUToolStripMenuItem})
        Me.InvReceivingToolStripMenuItem.Name = "InvReceivingToolStripMenuItem"
        Me.InvReceivingToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.InvReceivingToolStripMenuItem.Text = "Inventory Receiving Report"
        '
        'InvReceivedGrpVendorToolStripMenuItem
        '
        Me.InvReceivedGrpVendorToolStripMenuItem.Name = "InvReceivedGrpVendorToolStripMenuItem"
        Me.InvReceivedGrpVendorToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.InvReceivedGrpVendorToolStripMenuItem.Text = "Group by Vendor"
        '
        'InvReceivedListSKUToolStripMenuItem
        '
        Me.InvReceivedListSKUToolStripMenuItem.Name = "InvReceivedListSKUToolStripMenuItem"
        Me.InvReceivedListSKUToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.InvReceivedListSKUToolStripMenuItem.Text = "List by SKU/Item#"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(213, 6)
        '
        'SalesReportsToolStripMenuItem
        '
        Me.SalesReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesSummaryGrpDepCatToolStripMenuItem, Me.SalesSummaryListTranToolStripMenuItem, Me.ToolStripSeparator9, Me.SalesDetailGrpDepCatToolStripMenuItem, Me.SalesDetailGrpTranToolStripMenuItem, Me.ToolStripSeparator10, Me.SalesTaxBreakdownToolStripMenuItem, Me.ToolStripSeparator12, Me.PaymentsByTransactionToolStripMenuItem, Me.PaymentsByTypeToolStripMenuItem, Me.SalesCustomToolStripMenuItem})
        Me.SalesReportsToolStripMenuItem.Name = "SalesReportsToolStripMenuItem"
        Me.SalesReportsToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.SalesReportsToolStripMenuItem.Text = "Sales Report"
        '
        'SalesSummaryGrpDepCatToolStripMenuItem
        '
        Me.SalesSummaryGrpDepCatToolStripMenuItem.Name = "SalesSummaryGrpDepCatToolStripMenuItem"
        Me.SalesSummaryGrpDepCatToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.SalesSummaryGrpDepCatToolStripMenuItem.Text = "Summary - Group by Department && Category"
        '
        'SalesSummaryListTranToolStripMenuItem
        '
        Me.SalesSummaryListTranToolStripMenuItem.Name = "SalesSummaryListTranToolStripMenuItem"
        Me.SalesSummaryListTranToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.SalesSummaryListTranToolStripMenuItem.Text = "Summary - List by Transaction#"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(312, 6)
        '
        'SalesDetailGrpDepCatToolStripMenuItem
        '
        Me.SalesDetailGrpDepCatToolStripMenuItem.Name = "SalesDetailGrpDepCatToolStripMenuItem"
        Me.SalesDetailGrpDepCatToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.SalesDetailGrpDepCatToolStripMenuItem.Text = "Detail - Group by Department && Category"
        '
        'SalesDetailGrpTranToolStripMenuItem
        '
        Me.SalesDetailGrpTranToolStripMenuItem.Name = "SalesDetailGrpTranToolStripMenuItem"
        Me.SalesDetailGrpTranToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.SalesDetailGrpTranToolStripMenuItem.Text = "Detail - Group by Transaction#"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(312, 6)
        '
        'SalesTaxBreakdownToolStripMenuItem
        '
        Me.SalesTaxBreakdownToolStripMenuItem.Name = "SalesTaxBreakdownToolStripMenuItem"
        Me.SalesTaxBreakdownToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.SalesTaxBreakdownToolStripMenuItem.Text = "Sales Tax Breakdown"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(312, 6)
        '
        'PaymentsByTransactionToolStripMenuItem
        '
        Me.PaymentsByTransactionToolStripMenuItem.Name = "PaymentsByTransactionToolStripMenuItem"
        Me.PaymentsByTransactionToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.PaymentsByTransactionToolStripMenuItem.Text = "Payments by Transaction#"
        '
        'PaymentsByTypeToolStripMenuItem
        '
        Me.PaymentsByTypeToolStripMenuItem.Name = "PaymentsByTypeToolStripMenuItem"
        Me.PaymentsByTypeToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.PaymentsByTypeToolStripMenuItem.Text = "Payments by Payment Type"
        '
        'SalesCustomToolStripMenuItem
        '
        Me.SalesCustomToolStripMenuItem.Enabled = False
        Me.SalesCustomToolStripMenuItem.Name = "SalesCustomToolStripMenuItem"
        Me.SalesCustomToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.SalesCustomToolStripMenuItem.Text = "Custom..."
        Me.SalesCustomToolStripMenuItem.Visible = False
        '
        'VoidReportToolStripMenuItem
        '
        Me.VoidReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoidSummaryListTranToolStripMenuItem, Me.ToolStripSeparator11, Me.VoidDetailGrpTranToolStripMenuItem1})
        Me.VoidReportToolStripMenuItem.Name = "VoidReportToolStripMenuItem"
        Me.VoidReportToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.VoidReportToolStripMenuItem.Text = "Void Report"
        '
        'VoidSummaryListTranToolStripMenuItem
        '
        Me.VoidSummaryListTranToolStripMenuItem.Name = "VoidSummaryListTranToolStripMenuItem"
        Me.VoidSummaryListTranToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.VoidSummaryListTranToolStripMenuItem.Text = "Summary - List by Transaction#"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(239, 6)
        '
        'VoidDetailGrpTranToolStripMenuItem1
        '
        Me.VoidDetailGrpTranToolStripMenuItem1.Name = "VoidDetailGrpTranToolStripMenuItem1"
        Me.VoidDetailGrpTranToolStripMenuItem1.Size = New System.Drawing.Size(242, 22)
        Me.VoidDetailGrpTranToolStripMenuItem1.Text = "Detail - Group by Transaction#"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(213, 6)
        '
        'SessionHistoryToolStripMenuItem
        '
        Me.SessionHistoryToolStripMenuItem.Name = "SessionHistoryToolStripMenuItem"
        Me.SessionHistoryToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.SessionHistoryToolStripMenuItem.Text = "Session History"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.ToolStripSeparatorVirtualTerminal, Me.VirtualTerminalToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Image = CType(resources.GetObject("OptionsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options..."
        '
        'ToolStripSeparatorVirtualTerminal
        '
        Me.ToolStripSeparatorVirtualTerminal.Name = "ToolStripSeparatorVirtualTerminal"
        Me.ToolStripSeparatorVirtualTerminal.Size = New System.Drawing.Size(164, 6)
        '
        'VirtualTerminalToolStripMenuItem
        '
        Me.VirtualTerminalToolStripMenuItem.Name = "VirtualTerminalToolStripMenuItem"
        Me.VirtualTerminalToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.VirtualTerminalToolStripMenuItem.Text = "Virtual Terminal..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.RegistrationToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AboutToolStripMenuItem.Text = "&About [Title]"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for Updates"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RegistrationToolStripMenuItem.Text = "Registration..."
        '
        'TweetToolStripMenuItem
        '
        Me.TweetToolStripMenuItem.Image = CType(resources.GetObject("TweetToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TweetToolStripMenuItem.Name = "TweetToolStripMenuItem"
        Me.TweetToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.TweetToolStripMenuItem.Text = "Tweet"
        Me.TweetToolStripMenuItem.ToolTipText = "Tweet about specials or store events."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusCurrentUser, Me.statusTerminal, Me.statusBusinessName, Me.statusVersion})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 488)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(774, 24)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'statusCurrentUser
        '
        Me.statusCurrentUser.Name = "statusCurrentUser"
        Me.statusCurrentUser.Size = New System.Drawing.Size(81, 19)
        Me.statusCurrentUser.Text = "[Current User]"
        Me.statusCurrentUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statusTerminal
        '
        Me.statusTerminal.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusTerminal.Name = "statusTerminal"
        Me.statusTerminal.Size = New System.Drawing.Size(66, 19)
        Me.statusTerminal.Text = "[Terminal]"
        '
        'statusBusinessName
        '
        Me.statusBusinessName.Name = "statusBusinessName"
        Me.statusBusinessName.Size = New System.Drawing.Size(558, 19)
        Me.statusBusinessName.Spring = True
        Me.statusBusinessName.Text = "[Business Name]"
        '
        'statusVersion
        '
        Me.statusVersion.Name = "statusVersion"
        Me.statusVersion.Size = New System.Drawing.Size(54, 19)
        Me.statusVersion.Text = "[Version]"
        Me.statusVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tsMain
        '
        Me.tsMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsMain.AutoSize = False
        Me.tsMain.BackColor = System.Drawing.Color.Transparent
        Me.tsMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNumPad, Me.ToolStripSeparator14, Me.btnOpen, Me.btnSave, Me.btnHistory, Me.btnNoSale, Me.btnTranTypeSale, Me.btnTranTypeCredit, Me.btnRefund, Me.ToolStripSeparator20, Me.btnDelete, Me.btnChangeQuantity, Me.btnChangePrice, Me.btnDiscount, Me.btnDetail, Me.ToolStripSeparator17, Me.btnNotes, Me.btnVoid, Me.btnTax})
        Me.tsMain.Location = New System.Drawing.Point(-4, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.tsMain.Size = New System.Drawing.Size(883, 45)
        Me.tsMain.TabIndex = 2
        Me.tsMain.Text = "ToolStrip1"
        '
        'btnNumPad
        '
        Me.btnNumPad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Size = New System.Drawing.Size(36, 42)
        Me.btnNumPad.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnNumPad.ToolTipText = "Display on-screen keyboard"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 45)
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(40, 42)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnOpen.ToolTipText = "Open existing transaction."
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(35, 42)
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.ToolTipText = "Save current transaction."
        '
        'btnHistory
        '
        Me.btnHistory.Image = CType(resources.GetObject("btnHistory.Image"), System.Drawing.Image)
        Me.btnHistory.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(49, 42)
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnNoSale
        '
        Me.btnNoSale.Image = CType(resources.GetObject("btnNoSale.Image"), System.Drawing.Image)
        Me.btnNoSale.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNoSale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNoSale.Name = "btnNoSale"
        Me.btnNoSale.Size = New System.Drawing.Size(51, 42)
        Me.btnNoSale.Text = "No Sale"
        Me.btnNoSale.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNoSale.ToolTipText = "Open cash drawer without a transaction."
        '
        'btnTranTypeSale
        '
        Me.btnTranTypeSale.BackColor = System.Drawing.Color.Transparent
        Me.btnTranTypeSale.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnTranTypeSale.Checked = True
        Me.btnTranTypeSale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnTranTypeSale.Image = CType(resources.GetObject("btnTranTypeSale.Image"), System.Drawing.Image)
        Me.btnTranTypeSale.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnTranTypeSale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTranTypeSale.Name = "btnTranTypeSale"
        Me.btnTranTypeSale.Size = New System.Drawing.Size(32, 42)
        Me.btnTranTypeSale.Text = "Sale"
        Me.btnTranTypeSale.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTranTypeSale.ToolTipText = "Process a Sale"
        '
        'btnTranTypeCredit
        '
        Me.btnTranTypeCredit.BackColor = System.Drawing.Color.Transparent
        Me.btnTranTypeCredit.Image = CType(resources.GetObject("btnTranTypeCredit.Image"), System.Drawing.Image)
        Me.btnTranTypeCredit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnTranTypeCredit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTranTypeCredit.Name = "btnTranTypeCredit"
        Me.btnTranTypeCredit.Size = New System.Drawing.Size(43, 42)
        Me.btnTranTypeCredit.Text = "Credit"
        Me.btnTranTypeCredit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTranTypeCredit.ToolTipText = "Issue a Credit. (No receipt)"
        '
        'btnRefund
        '
        Me.btnRefund.Image = CType(resources.GetObject("btnRefund.Image"), System.Drawing.Image)
        Me.btnRefund.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefund.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefund.Name = "btnRefund"
        Me.btnRefund.Size = New System.Drawing.Size(49, 42)
        Me.btnRefund.Text = "Refund"
        Me.btnRefund.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRefund.ToolTipText = "[F8] Issue a refund. (Must have receipt)"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 45)
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(44, 42)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDelete.ToolTipText = "[Del] Delete selected item(s)."
        '
        'btnChangeQuantity
        '
        Me.btnChangeQuantity.Image = CType(resources.GetObject("btnChangeQuantity.Image"), System.Drawing.Image)
        Me.btnChangeQuantity.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnChangeQuantity.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChangeQuantity.Name = "btnChangeQuantity"
        Me.btnChangeQuantity.Size = New System.Drawing.Size(57, 42)
        Me.btnChangeQuantity.Text = "Quantity"
        Me.btnChangeQuantity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChangeQuantity.ToolTipText = "[F2] Change quantity purchased for selected item(s)."
        '
        'btnChangePrice
        '
        Me.btnChangePrice.Image = CType(resources.GetObject("btnChangePrice.Image"), System.Drawing.Image)
        Me.btnChangePrice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnChangePrice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChangePrice.Name = "btnChangePrice"
        Me.btnChangePrice.Size = New System.Drawing.Size(37, 42)
        Me.btnChangePrice.Text = "Price"
        Me.btnChangePrice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChangePrice.ToolTipText = "[F3] Change the sell price of the selected item."
        '
        'btnDiscount
        '
        Me.btnDiscount.Image = CType(resources.GetObject("btnDiscount.Image"), System.Drawing.Image)
        Me.btnDiscount.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDiscount.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDiscount.Name = "btnDiscount"
        Me.btnDiscount.Size = New System.Drawing.Size(58, 42)
        Me.btnDiscount.Text = "Discount"
        Me.btnDiscount.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDiscount.ToolTipText = "[F4] Apply a discount to all selected item(s)."
        '
        'btnDetail
        '
        Me.btnDetail.Image = CType(resources.GetObject("btnDetail.Image"), System.Drawing.Image)
        Me.btnDetail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDetail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Size = New System.Drawing.Size(46, 42)
        Me.btnDetail.Text = "Details"
        Me.btnDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDetail.ToolTipText = "View details of selected item."
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 45)
        '
        'btnNotes
        '
        Me.btnNotes.Image = CType(resources.GetObject("btnNotes.Image"), System.Drawing.Image)
        Me.btnNotes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNotes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.Size = New System.Drawing.Size(42, 42)
        Me.btnNotes.Text = "Notes"
        Me.btnNotes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNotes.ToolTipText = "[F7] Add notes to a transaction."
        '
        'btnVoid
        '
        Me.btnVoid.Image = CType(resources.GetObject("btnVoid.Image"), System.Drawing.Image)
        Me.btnVoid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnVoid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(35, 42)
        Me.btnVoid.Text = "Void"
        Me.btnVoid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnVoid.ToolTipText = "Void transaction."
        '
        'btnTax
        '
        Me.btnTax.BackColor = System.Drawing.Color.Transparent
        Me.btnTax.Checked = True
        Me.btnTax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnTax.Image = CType(resources.GetObject("btnTax.Image"), System.Drawing.Image)
        Me.btnTax.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnTax.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTax.Name = "btnTax"
        Me.btnTax.Size = New System.Drawing.Size(63, 42)
        Me.btnTax.Text = "Apply Tax"
        Me.btnTax.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTax.ToolTipText = "[F6] Toggle sales tax.  (Non-Tax or Apply tax per the item settings)"
        '
        'lblTranId
        '
        Me.lblTranId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTranId.BackColor = System.Drawing.Color.Transparent
        Me.lblTranId.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTranId.Location = New System.Drawing.Point(544, 86)
        Me.lblTranId.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTranId.Name = "lblTranId"
        Me.lblTranId.Size = New System.Drawing.Size(218, 20)
        Me.lblTranId.TabIndex = 11
        Me.lblTranId.Text = "Transaction#: [Integer]"
        Me.lblTranId.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRemainingBalance
        '
        Me.lblRemainingBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRemainingBalance.BackColor = System.Drawing.Color.White
        Me.lblRemainingBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemainingBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRemainingBalance.Location = New System.Drawing.Point(613, 356)
        Me.lblRemainingBalance.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRemainingBalance.Name = "lblRemainingBalance"
        Me.lblRemainingBalance.Size = New System.Drawing.Size(149, 30)
        Me.lblRemainingBalance.TabIndex = 19
        Me.lblRemainingBalance.Text = "0.00"
        Me.lblRemainingBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRemainingBalanceCaption
        '
        Me.lblRemainingBalanceCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRemainingBalanceCaption.AutoSize = True
        Me.lblRemainingBalanceCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblRemainingBalanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingBalanceCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemainingBalanceCaption.Location = New System.Drawing.Point(540, 362)
        Me.lblRemainingBalanceCaption.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRemainingBalanceCaption.Name = "lblRemainingBalanceCaption"
        Me.lblRemainingBalanceCaption.Size = New System.Drawing.Size(67, 20)
        Me.lblRemainingBalanceCaption.TabIndex = 18
        Me.lblRemainingBalanceCaption.Text = "Balance"
        Me.lblRemainingBalanceCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblChangeDue
        '
        Me.lblChangeDue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChangeDue.BackColor = System.Drawing.Color.White
        Me.lblChangeDue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChangeDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeDue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblChangeDue.Location = New System.Drawing.Point(613, 444)
        Me.lblChangeDue.Margin = New System.Windows.Forms.Padding(3)
        Me.lblChangeDue.Name = "lblChangeDue"
        Me.lblChangeDue.Size = New System.Drawing.Size(149, 30)
        Me.lblChangeDue.TabIndex = 16
        Me.lblChangeDue.Text = "0.00"
        Me.lblChangeDue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblChangeDueCaption
        '
        Me.lblChangeDueCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChangeDueCaption.AutoSize = True
        Me.lblChangeDueCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblChangeDueCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeDueCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChangeDueCaption.Location = New System.Drawing.Point(540, 450)
        Me.lblChangeDueCaption.Margin = New System.Windows.Forms.Padding(3)
        Me.lblChangeDueCaption.Name = "lblChangeDueCaption"
        Me.lblChangeDueCaption.Size = New System.Drawing.Size(65, 20)
        Me.lblChangeDueCaption.TabIndex = 15
        Me.lblChangeDueCaption.Text = "Change"
        Me.lblChangeDueCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(541, 114)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Sub Total"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(541, 141)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sales Tax"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(540, 170)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Total"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.BackColor = System.Drawing.Color.White
        Me.lblSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSubTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSubTotal.Location = New System.Drawing.Point(603, 110)
        Me.lblSubTotal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(159, 21)
        Me.lblSubTotal.TabIndex = 8
        Me.lblSubTotal.Text = "0.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxTotal
        '
        Me.lblTaxTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxTotal.BackColor = System.Drawing.Color.White
        Me.lblTaxTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTaxTotal.Location = New System.Drawing.Point(603, 137)
        Me.lblTaxTotal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTaxTotal.Name = "lblTaxTotal"
        Me.lblTaxTotal.Size = New System.Drawing.Size(159, 21)
        Me.lblTaxTotal.TabIndex = 9
        Me.lblTaxTotal.Text = "0.00"
        Me.lblTaxTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.BackColor = System.Drawing.Color.White
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotal.Location = New System.Drawing.Point(603, 164)
        Me.lblTotal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(159, 30)
        Me.lblTotal.TabIndex = 10
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlTranMenu
        '
        Me.pnlTranMenu.BackColor = System.Drawing.Color.Transparent
        Me.pnlTranMenu.Controls.Add(Me.tsMain)
        Me.pnlTranMenu.Location = New System.Drawing.Point(2, 27)
        Me.pnlTranMenu.Name = "pnlTranMenu"
        Me.pnlTranMenu.Size = New System.Drawing.Size(801, 43)
        Me.pnlTranMenu.TabIndex = 12
        '
        'poleTimer
        '
        Me.poleTimer.Interval = 1000
        '
        'pnlOtherTenderTypes
        '
        Me.pnlOtherTenderTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOtherTenderTypes.BackColor = System.Drawing.Color.White
        Me.pnlOtherTenderTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOtherTenderTypes.Controls.Add(Me.btnTenderCheck)
        Me.pnlOtherTenderTypes.Controls.Add(Me.btnTenderStore_Credit)
        Me.pnlOtherTenderTypes.Controls.Add(Me.btnTenderEBT)
        Me.pnlOtherTenderTypes.Controls.Add(Me.btnTenderGift_Card)
        Me.pnlOtherTenderTypes.Controls.Add(Me.btnTenderTrade_In)
        Me.pnlOtherTenderTypes.Location = New System.Drawing.Point(541, 349)
        Me.pnlOtherTenderTypes.Name = "pnlOtherTenderTypes"
        Me.pnlOtherTenderTypes.Size = New System.Drawing.Size(224, 270)
        Me.pnlOtherTenderTypes.TabIndex = 25
        Me.pnlOtherTenderTypes.Visible = False
        '
        'btnTenderCheck
        '
        Me.btnTenderCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderCheck.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderCheck.Image = CType(resources.GetObject("btnTenderCheck.Image"), System.Drawing.Image)
        Me.btnTenderCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCheck.Key = "CHECK"
        Me.btnTenderCheck.Location = New System.Drawing.Point(2, 3)
        Me.btnTenderCheck.Margin = New System.Windows.Forms.Padding(2, 3, 3, 3)
        Me.btnTenderCheck.Name = "btnTenderCheck"
        Me.btnTenderCheck.ShortcutKeyDisplayString = "F11"
        Me.btnTenderCheck.Size = New System.Drawing.Size(218, 46)
        Me.btnTenderCheck.TabIndex = 20
        Me.btnTenderCheck.Tag = ""
        Me.btnTenderCheck.Text = " Check"
        Me.btnTenderCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTenderCheck.UseVisualStyleBackColor = True
        '
        'btnTenderStore_Credit
        '
        Me.btnTenderStore_Credit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderStore_Credit.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderStore_Credit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderStore_Credit.Image = CType(resources.GetObject("btnTenderStore_Credit.Image"), System.Drawing.Image)
        Me.btnTenderStore_Credit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderStore_Credit.Key = "STORE_CREDIT"
        Me.btnTenderStore_Credit.Location = New System.Drawing.Point(2, 55)
        Me.btnTenderStore_Credit.Margin = New System.Windows.Forms.Padding(2, 3, 3, 3)
        Me.btnTenderStore_Credit.Name = "btnTenderStore_Credit"
        Me.btnTenderStore_Credit.ShortcutKeyDisplayString = ""
        Me.btnTenderStore_Credit.Size = New System.Drawing.Size(218, 46)
        Me.btnTenderStore_Credit.TabIndex = 23
        Me.btnTenderStore_Credit.Tag = ""
        Me.btnTenderStore_Credit.Text = "Store Credit"
        Me.btnTenderStore_Credit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderStore_Credit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTenderStore_Credit.UseVisualStyleBackColor = True
        '
        'btnTenderEBT
        '
        Me.btnTenderEBT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderEBT.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderEBT.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderEBT.Image = CType(resources.GetObject("btnTenderEBT.Image"), System.Drawing.Image)
        Me.btnTenderEBT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderEBT.Key = "EBT"
        Me.btnTenderEBT.Location = New System.Drawing.Point(2, 107)
        Me.btnTenderEBT.Margin = New System.Windows.Forms.Padding(2, 3, 3, 3)
        Me.btnTenderEBT.Name = "btnTenderEBT"
        Me.btnTenderEBT.ShortcutKeyDisplayString = ""
        Me.btnTenderEBT.Size = New System.Drawing.Size(218, 46)
        Me.btnTenderEBT.TabIndex = 24
        Me.btnTenderEBT.Tag = ""
        Me.btnTenderEBT.Text = "EBT / Food Stamps"
        Me.btnTenderEBT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderEBT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTenderEBT.UseVisualStyleBackColor = True
        '
        'btnTenderGift_Card
        '
        Me.btnTenderGift_Card.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderGift_Card.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderGift_Card.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderGift_Card.Image = CType(resources.GetObject("btnTenderGift_Card.Image"), System.Drawing.Image)
        Me.btnTenderGift_Card.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderGift_Card.Key = "GIFT_CARD"
        Me.btnTenderGift_Card.Location = New System.Drawing.Point(2, 159)
        Me.btnTenderGift_Card.Margin = New System.Windows.Forms.Padding(2, 3, 3, 3)
        Me.btnTenderGift_Card.Name = "btnTenderGift_Card"
        Me.btnTenderGift_Card.ShortcutKeyDisplayString = ""
        Me.btnTenderGift_Card.Size = New System.Drawing.Size(218, 46)
        Me.btnTenderGift_Card.TabIndex = 25
        Me.btnTenderGift_Card.Tag = ""
        Me.btnTenderGift_Card.Text = "Gift Card"
        Me.btnTenderGift_Card.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderGift_Card.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTenderGift_Card.UseVisualStyleBackColor = True
        Me.btnTenderGift_Card.Visible = False
        '
        'btnTenderTrade_In
        '
        Me.btnTenderTrade_In.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderTrade_In.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderTrade_In.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderTrade_In.Image = CType(resources.GetObject("btnTenderTrade_In.Image"), System.Drawing.Image)
        Me.btnTenderTrade_In.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderTrade_In.Key = "TRADE_IN"
        Me.btnTenderTrade_In.Location = New System.Drawing.Point(2, 211)
        Me.btnTenderTrade_In.Margin = New System.Windows.Forms.Padding(2, 3, 3, 3)
        Me.btnTenderTrade_In.Name = "btnTenderTrade_In"
        Me.btnTenderTrade_In.ShortcutKeyDisplayString = ""
        Me.btnTenderTrade_In.Size = New System.Drawing.Size(218, 46)
        Me.btnTenderTrade_In.TabIndex = 26
        Me.btnTenderTrade_In.Tag = ""
        Me.btnTenderTrade_In.Text = "Trade In"
        Me.btnTenderTrade_In.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderTrade_In.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTenderTrade_In.UseVisualStyleBackColor = True
        Me.btnTenderTrade_In.Visible = False
        '
        'btnOtherTenderTypes
        '
        Me.btnOtherTenderTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOtherTenderTypes.BackColor = System.Drawing.SystemColors.Control
        Me.btnOtherTenderTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOtherTenderTypes.Image = CType(resources.GetObject("btnOtherTenderTypes.Image"), System.Drawing.Image)
        Me.btnOtherTenderTypes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtherTenderTypes.Key = ""
        Me.btnOtherTenderTypes.Location = New System.Drawing.Point(544, 304)
        Me.btnOtherTenderTypes.Name = "btnOtherTenderTypes"
        Me.btnOtherTenderTypes.ShortcutKeyDisplayString = ""
        Me.btnOtherTenderTypes.Size = New System.Drawing.Size(218, 46)
        Me.btnOtherTenderTypes.TabIndex = 24
        Me.btnOtherTenderTypes.Tag = ""
        Me.btnOtherTenderTypes.Text = " Other"
        Me.btnOtherTenderTypes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtherTenderTypes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOtherTenderTypes.UseVisualStyleBackColor = True
        '
        'dgSaleItems
        '
        Me.dgSaleItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSaleItems.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgSaleItems.BgImage = Nothing
        Me.dgSaleItems.BgOpacity = 100.0!
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSaleItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgSaleItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(2)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSaleItems.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgSaleItems.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgSaleItems.Location = New System.Drawing.Point(12, 115)
        Me.dgSaleItems.Name = "dgSaleItems"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSaleItems.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgSaleItems.Size = New System.Drawing.Size(516, 370)
        Me.dgSaleItems.TabIndex = 12
        '
        'txtCustSearch
        '
        Me.txtCustSearch.BackColor = System.Drawing.Color.White
        Me.txtCustSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustSearch.Image = CType(resources.GetObject("txtCustSearch.Image"), System.Drawing.Image)
        Me.txtCustSearch.Location = New System.Drawing.Point(238, 76)
        Me.txtCustSearch.MaxLength = 100
        Me.txtCustSearch.Name = "txtCustSearch"
        Me.txtCustSearch.Size = New System.Drawing.Size(220, 33)
        Me.txtCustSearch.TabIndex = 1
        '
        'txtItemSearch
        '
        Me.txtItemSearch.BackColor = System.Drawing.Color.White
        Me.txtItemSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemSearch.Image = CType(resources.GetObject("txtItemSearch.Image"), System.Drawing.Image)
        Me.txtItemSearch.Location = New System.Drawing.Point(12, 76)
        Me.txtItemSearch.MaxLength = 50
        Me.txtItemSearch.Name = "txtItemSearch"
        Me.txtItemSearch.Size = New System.Drawing.Size(220, 33)
        Me.txtItemSearch.TabIndex = 0
        '
        'btnTenderCredit
        '
        Me.btnTenderCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderCredit.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderCredit.Image = CType(resources.GetObject("btnTenderCredit.Image"), System.Drawing.Image)
        Me.btnTenderCredit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCredit.Key = "CREDIT"
        Me.btnTenderCredit.Location = New System.Drawing.Point(544, 252)
        Me.btnTenderCredit.Name = "btnTenderCredit"
        Me.btnTenderCredit.ShortcutKeyDisplayString = "F10"
        Me.btnTenderCredit.Size = New System.Drawing.Size(218, 46)
        Me.btnTenderCredit.TabIndex = 21
        Me.btnTenderCredit.Tag = ""
        Me.btnTenderCredit.Text = " Credit"
        Me.btnTenderCredit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCredit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTenderCredit.UseVisualStyleBackColor = True
        '
        'btnTenderCash
        '
        Me.btnTenderCash.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderCash.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderCash.Image = CType(resources.GetObject("btnTenderCash.Image"), System.Drawing.Image)
        Me.btnTenderCash.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCash.Key = "CASH"
        Me.btnTenderCash.Location = New System.Drawing.Point(544, 200)
        Me.btnTenderCash.Name = "btnTenderCash"
        Me.btnTenderCash.ShortcutKeyDisplayString = "F9"
        Me.btnTenderCash.Size = New System.Drawing.Size(218, 46)
        Me.btnTenderCash.TabIndex = 11
        Me.btnTenderCash.Tag = ""
        Me.btnTenderCash.Text = " Cash"
        Me.btnTenderCash.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTenderCash.UseVisualStyleBackColor = True
        '
        'btnProcessTransaction
        '
        Me.btnProcessTransaction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProcessTransaction.BackColor = System.Drawing.SystemColors.Control
        Me.btnProcessTransaction.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcessTransaction.Image = CType(resources.GetObject("btnProcessTransaction.Image"), System.Drawing.Image)
        Me.btnProcessTransaction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProcessTransaction.Key = ""
        Me.btnProcessTransaction.Location = New System.Drawing.Point(544, 392)
        Me.btnProcessTransaction.Name = "btnProcessTransaction"
        Me.btnProcessTransaction.ShortcutKeyDisplayString = "F12"
        Me.btnProcessTransaction.Size = New System.Drawing.Size(218, 46)
        Me.btnProcessTransaction.TabIndex = 22
        Me.btnProcessTransaction.Tag = ""
        Me.btnProcessTransaction.Text = " Process Transaction"
        Me.btnProcessTransaction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProcessTransaction.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProcessTransaction.UseVisualStyleBackColor = True
        '
        'CashFootprintPOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(774, 512)
        Me.Controls.Add(Me.btnOtherTenderTypes)
        Me.Controls.Add(Me.menuMain)
        Me.Controls.Add(Me.pnlOtherTenderTypes)
        Me.Controls.Add(Me.dgSaleItems)
        Me.Controls.Add(Me.lblTranId)
        Me.Controls.Add(Me.txtCustSearch)
        Me.Controls.Add(Me.lblTaxTotal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtItemSearch)
        Me.Controls.Add(Me.btnTenderCredit)
        Me.Controls.Add(Me.pnlTranMenu)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblChangeDue)
        Me.Controls.Add(Me.lblSubTotal)
        Me.Controls.Add(Me.lblChangeDueCaption)
        Me.Controls.Add(Me.btnTenderCash)
        Me.Controls.Add(Me.lblRemainingBalanceCaption)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblRemainingBalance)
        Me.Controls.Add(Me.btnProcessTransaction)
        Me.MainMenuStrip = Me.menuMain
        Me.MinimumSize = New System.Drawing.Size(790, 550)
        Me.Name = "CashFootprintPOS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "[Title]"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.menuMain.ResumeLayout(False)
        Me.menuMain.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.pnlTranMenu.ResumeLayout(False)
        Me.pnlOtherTenderTypes.ResumeLayout(False)
        CType(Me.dgSaleItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
