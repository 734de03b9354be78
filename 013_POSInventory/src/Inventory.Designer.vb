<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Inventory
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inventory))
        Me.grpItems = New System.Windows.Forms.GroupBox
        Me.dgInventory = New POS.GlobalObjects.PagedDataGridView
        Me.grpFilter = New System.Windows.Forms.GroupBox
        Me.lblSearchDescr = New System.Windows.Forms.Label
        Me.txtSearchDescr = New System.Windows.Forms.TextBox
        Me.txtSearchSKU = New System.Windows.Forms.TextBox
        Me.lblSearchSku = New System.Windows.Forms.Label
        Me.tsInventory = New System.Windows.Forms.ToolStrip
        Me.btnNumPad = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnAdd = New System.Windows.Forms.ToolStripButton
        Me.btnEdit = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.btnSaveAs = New System.Windows.Forms.ToolStripButton
        Me.btnAddFilter = New System.Windows.Forms.ToolStripButton
        Me.btnClearFilter = New System.Windows.Forms.ToolStripButton
        Me.btnTweet = New System.Windows.Forms.ToolStripButton
        Me.grpProperties = New System.Windows.Forms.GroupBox
        Me.tcProperties = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.chkAskSellBelowCost = New System.Windows.Forms.CheckBox
        Me.btnAdjustSalesPrice = New System.Windows.Forms.Button
        Me.chkAskForQuantity = New System.Windows.Forms.CheckBox
        Me.chkAskForPrice = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblItemType = New System.Windows.Forms.Label
        Me.txtGroupCode = New System.Windows.Forms.TextBox
        Me.cboItemType = New System.Windows.Forms.ComboBox
        Me.grpOnHandLevels = New System.Windows.Forms.GroupBox
        Me.chkShowOnReOrderReport = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtOnHandMin = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.txtOnHandMax = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.btnLinkedItems = New System.Windows.Forms.Button
        Me.chkAutoUpdateOnHand = New System.Windows.Forms.CheckBox
        Me.lblOnHand = New System.Windows.Forms.Label
        Me.txtOnHand = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.txtAvgCost = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.txtSalesPrice = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.lblSalesPrice = New System.Windows.Forms.Label
        Me.lblAvgCost = New System.Windows.Forms.Label
        Me.btnSalesTax = New System.Windows.Forms.Button
        Me.cboSalesTax = New System.Windows.Forms.ComboBox
        Me.lblSalesTax = New System.Windows.Forms.Label
        Me.lblDescr = New System.Windows.Forms.Label
        Me.lblSKU = New System.Windows.Forms.Label
        Me.txtDescr = New System.Windows.Forms.TextBox
        Me.txtSKU = New System.Windows.Forms.TextBox
        Me.tabAttributes = New System.Windows.Forms.TabPage
        Me.btnConfigAttributes = New System.Windows.Forms.Button
        Me.tvwAttributes = New POS.GlobalObjects.GuiLogic.TreeViewEx
        Me.tabExtPricing = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpPriceLevelDetail = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkUseExtPriceDateRange = New System.Windows.Forms.CheckBox
        Me.dtpExtBeginDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpExtEndDate = New System.Windows.Forms.DateTimePicker
        Me.btnExtPrice = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtExtQuantity = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.txtExtPrice = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.btnApplyExtDetail = New System.Windows.Forms.Button
        Me.lvwPriceLevelList = New System.Windows.Forms.ListView
        Me.tabSpecialty = New System.Windows.Forms.TabPage
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.chkIsEBTQualified = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpItems.SuspendLayout()
        Me.grpFilter.SuspendLayout()
        Me.tsInventory.SuspendLayout()
        Me.grpProperties.SuspendLayout()
        Me.tcProperties.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.grpOnHandLevels.SuspendLayout()
        Me.tabAttributes.SuspendLayout()
        Me.tabExtPricing.SuspendLayout()
        Me.grpPriceLevelDetail.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabSpecialty.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpItems
        '
        Me.grpItems.Controls.Add(Me.dgInventory)
        Me.grpItems.Controls.Add(Me.grpFilter)
        Me.grpItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpItems.Location = New System.Drawing.Point(3, 3)
        Me.grpItems.Name = "grpItems"
        Me.grpItems.Size = New System.Drawing.Size(363, 457)
        Me.grpItems.TabIndex = 6
        Me.grpItems.TabStop = False
        Me.grpItems.Text = "Item Selection"
        '
        'dgInventory
        '
        Me.dgInventory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgInventory.BackColor = System.Drawing.Color.Transparent
        Me.dgInventory.CurrentPage = 0
        Me.dgInventory.DataSource = Nothing
        Me.dgInventory.GridBorder = System.Drawing.SystemColors.ControlDark
        Me.dgInventory.Location = New System.Drawing.Point(6, 96)
        Me.dgInventory.Margin = New System.Windows.Forms.Padding(0)
        Me.dgInventory.Name = "dgInventory"
        Me.dgInventory.Size = New System.Drawing.Size(351, 355)
        Me.dgInventory.TabIndex = 5
        '
        'grpFilter
        '
        Me.grpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFilter.Controls.Add(Me.lblSearchDescr)
        Me.grpFilter.Controls.Add(Me.txtSearchDescr)
        Me.grpFilter.Controls.Add(Me.txtSearchSKU)
        Me.grpFilter.Controls.Add(Me.lblSearchSku)
        Me.grpFilter.Location = New System.Drawing.Point(6, 19)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(351, 74)
        Me.grpFilter.TabIndex = 4
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Item Filter"
        '
        'lblSearchDescr
        '
        Me.lblSearchDescr.AutoSize = True
        Me.lblSearchDescr.Location = New System.Drawing.Point(6, 48)
        Me.lblSearchDescr.Name = "lblSearchDescr"
        Me.lblSearchDescr.Size = New System.Drawing.Size(112, 13)
        Me.lblSearchDescr.TabIndex = 5
        Me.lblSearchDescr.Text = "Description (contains):"
        '
        'txtSearchDescr
        '
        Me.txtSearchDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchDescr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSearchDescr.Location = New System.Drawing.Point(131, 45)
        Me.txtSearchDescr.MaxLength = 300
        Me.txtSearchDescr.Name = "txtSearchDescr"
        Me.txtSearchDescr.Size = New System.Drawing.Size(214, 20)
        Me.txtSearchDescr.TabIndex = 2
        '
        'txtSearchSKU
        '
        Me.txtSearchSKU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchSKU.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSearchSKU.Location = New System.Drawing.Point(131, 19)
        Me.txtSearchSKU.MaxLength = 50
        Me.txtSearchSKU.Name = "txtSearchSKU"
        Me.txtSearchSKU.Size = New System.Drawing.Size(214, 20)
        Me.txtSearchSKU.TabIndex = 0
        '
        'lblSearchSku
        '
        Me.lblSearchSku.AutoSize = True
        Me.lblSearchSku.Location = New System.Drawing.Point(6, 22)
        Me.lblSearchSku.Name = "lblSearchSku"
        Me.lblSearchSku.Size = New System.Drawing.Size(119, 13)
        Me.lblSearchSku.TabIndex = 3
        Me.lblSearchSku.Text = "Item Number (contains):"
        '
        'tsInventory
        '
        Me.tsInventory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsInventory.AutoSize = False
        Me.tsInventory.BackColor = System.Drawing.Color.Transparent
        Me.tsInventory.Dock = System.Windows.Forms.DockStyle.None
        Me.tsInventory.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsInventory.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsInventory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNumPad, Me.ToolStripSeparator1, Me.btnRefresh, Me.btnAdd, Me.btnEdit, Me.btnSave, Me.btnCancel, Me.btnDelete, Me.btnSaveAs, Me.btnAddFilter, Me.btnClearFilter, Me.btnTweet})
        Me.tsInventory.Location = New System.Drawing.Point(-4, 0)
        Me.tsInventory.Name = "tsInventory"
        Me.tsInventory.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.tsInventory.Size = New System.Drawing.Size(652, 45)
        Me.tsInventory.TabIndex = 7
        Me.tsInventory.Text = "ToolStrip1"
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 45)
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(50, 42)
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(33, 42)
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEdit
        '
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(31, 42)
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(35, 42)
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.ToolTipText = "Save changes to an item in edit mode"
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(47, 42)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.ToolTipText = "Cancel item edit mode"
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
        Me.btnDelete.ToolTipText = "Delete selected item"
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Image = CType(resources.GetObject("btnSaveAs.Image"), System.Drawing.Image)
        Me.btnSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(60, 42)
        Me.btnSaveAs.Text = "Save As..."
        Me.btnSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSaveAs.ToolTipText = "Save selected item as a new item"
        Me.btnSaveAs.Visible = False
        '
        'btnAddFilter
        '
        Me.btnAddFilter.Image = CType(resources.GetObject("btnAddFilter.Image"), System.Drawing.Image)
        Me.btnAddFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAddFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddFilter.Name = "btnAddFilter"
        Me.btnAddFilter.Size = New System.Drawing.Size(62, 42)
        Me.btnAddFilter.Text = "Add Filter"
        Me.btnAddFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnClearFilter
        '
        Me.btnClearFilter.Image = CType(resources.GetObject("btnClearFilter.Image"), System.Drawing.Image)
        Me.btnClearFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnClearFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClearFilter.Name = "btnClearFilter"
        Me.btnClearFilter.Size = New System.Drawing.Size(67, 42)
        Me.btnClearFilter.Text = "Clear Filter"
        Me.btnClearFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnTweet
        '
        Me.btnTweet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTweet.Image = CType(resources.GetObject("btnTweet.Image"), System.Drawing.Image)
        Me.btnTweet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTweet.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnTweet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTweet.Name = "btnTweet"
        Me.btnTweet.Size = New System.Drawing.Size(36, 42)
        Me.btnTweet.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnTweet.ToolTipText = "Tweet about product specials."
        '
        'grpProperties
        '
        Me.grpProperties.Controls.Add(Me.tcProperties)
        Me.grpProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpProperties.Location = New System.Drawing.Point(372, 3)
        Me.grpProperties.MinimumSize = New System.Drawing.Size(312, 0)
        Me.grpProperties.Name = "grpProperties"
        Me.grpProperties.Size = New System.Drawing.Size(363, 457)
        Me.grpProperties.TabIndex = 8
        Me.grpProperties.TabStop = False
        Me.grpProperties.Text = "Selected Item Properties"
        '
        'tcProperties
        '
        Me.tcProperties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcProperties.Controls.Add(Me.tabGeneral)
        Me.tcProperties.Controls.Add(Me.tabAttributes)
        Me.tcProperties.Controls.Add(Me.tabExtPricing)
        Me.tcProperties.Controls.Add(Me.tabSpecialty)
        Me.tcProperties.Location = New System.Drawing.Point(6, 19)
        Me.tcProperties.Name = "tcProperties"
        Me.tcProperties.SelectedIndex = 0
        Me.tcProperties.Size = New System.Drawing.Size(351, 432)
        Me.tcProperties.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.chkAskSellBelowCost)
        Me.tabGeneral.Controls.Add(Me.btnAdjustSalesPrice)
        Me.tabGeneral.Controls.Add(Me.chkAskForQuantity)
        Me.tabGeneral.Controls.Add(Me.chkAskForPrice)
        Me.tabGeneral.Controls.Add(Me.Label8)
        Me.tabGeneral.Controls.Add(Me.lblItemType)
        Me.tabGeneral.Controls.Add(Me.txtGroupCode)
        Me.tabGeneral.Controls.Add(Me.cboItemType)
        Me.tabGeneral.Controls.Add(Me.grpOnHandLevels)
        Me.tabGeneral.Controls.Add(Me.btnLinkedItems)
        Me.tabGeneral.Controls.Add(Me.chkAutoUpdateOnHand)
        Me.tabGeneral.Controls.Add(Me.lblOnHand)
        Me.tabGeneral.Controls.Add(Me.txtOnHand)
        Me.tabGeneral.Controls.Add(Me.txtAvgCost)
        Me.tabGeneral.Controls.Add(Me.txtSalesPrice)
        Me.tabGeneral.Controls.Add(Me.lblSalesPrice)
        Me.tabGeneral.Controls.Add(Me.lblAvgCost)
        Me.tabGeneral.Controls.Add(Me.btnSalesTax)
        Me.tabGeneral.Controls.Add(Me.cboSalesTax)
        Me.tabGeneral.Controls.Add(Me.lblSalesTax)
        Me.tabGeneral.Controls.Add(Me.lblDescr)
        Me.tabGeneral.Controls.Add(Me.lblSKU)
        Me.tabGeneral.Controls.Add(Me.txtDescr)
        Me.tabGeneral.Controls.Add(Me.txtSKU)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(343, 406)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'chkAskSellBelowCost
        '
        Me.chkAskSellBelowCost.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAskSellBelowCost.Location = New System.Drawing.Point(152, 205)
        Me.chkAskSellBelowCost.Name = "chkAskSellBelowCost"
        Me.chkAskSellBelowCost.Size = New System.Drawing.Size(165, 34)
        Me.chkAskSellBelowCost.TabIndex = 27
        Me.chkAskSellBelowCost.Text = "Require confirmation when sold below cost"
        Me.chkAskSellBelowCost.UseVisualStyleBackColor = True
        '
        'btnAdjustSalesPrice
        '
        Me.btnAdjustSalesPrice.Location = New System.Drawing.Point(122, 178)
        Me.btnAdjustSalesPrice.Name = "btnAdjustSalesPrice"
        Me.btnAdjustSalesPrice.Size = New System.Drawing.Size(24, 23)
        Me.btnAdjustSalesPrice.TabIndex = 26
        Me.btnAdjustSalesPrice.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnAdjustSalesPrice, "Adjust Sales Price")
        Me.btnAdjustSalesPrice.UseVisualStyleBackColor = True
        '
        'chkAskForQuantity
        '
        Me.chkAskForQuantity.AutoSize = True
        Me.chkAskForQuantity.Location = New System.Drawing.Point(125, 283)
        Me.chkAskForQuantity.Name = "chkAskForQuantity"
        Me.chkAskForQuantity.Size = New System.Drawing.Size(150, 17)
        Me.chkAskForQuantity.TabIndex = 25
        Me.chkAskForQuantity.Text = "Ask for quantity when sold"
        Me.chkAskForQuantity.UseVisualStyleBackColor = True
        '
        'chkAskForPrice
        '
        Me.chkAskForPrice.AutoSize = True
        Me.chkAskForPrice.Location = New System.Drawing.Point(152, 182)
        Me.chkAskForPrice.Name = "chkAskForPrice"
        Me.chkAskForPrice.Size = New System.Drawing.Size(136, 17)
        Me.chkAskForPrice.TabIndex = 13
        Me.chkAskForPrice.Text = "Ask for price when sold"
        Me.chkAskForPrice.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(148, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(141, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Group Code/Master SKU (?)"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'lblItemType
        '
        Me.lblItemType.AutoSize = True
        Me.lblItemType.Location = New System.Drawing.Point(3, 84)
        Me.lblItemType.Name = "lblItemType"
        Me.lblItemType.Size = New System.Drawing.Size(57, 13)
        Me.lblItemType.TabIndex = 17
        Me.lblItemType.Text = "Item Type:"
        Me.lblItemType.Visible = False
        '
        'txtGroupCode
        '
        Me.txtGroupCode.Location = New System.Drawing.Point(148, 22)
        Me.txtGroupCode.MaxLength = 50
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(138, 20)
        Me.txtGroupCode.TabIndex = 1
        '
        'cboItemType
        '
        Me.cboItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemType.FormattingEnabled = True
        Me.cboItemType.Location = New System.Drawing.Point(6, 100)
        Me.cboItemType.Name = "cboItemType"
        Me.cboItemType.Size = New System.Drawing.Size(113, 21)
        Me.cboItemType.TabIndex = 2
        Me.cboItemType.Visible = False
        '
        'grpOnHandLevels
        '
        Me.grpOnHandLevels.Controls.Add(Me.chkShowOnReOrderReport)
        Me.grpOnHandLevels.Controls.Add(Me.Label6)
        Me.grpOnHandLevels.Controls.Add(Me.Label7)
        Me.grpOnHandLevels.Controls.Add(Me.txtOnHandMin)
        Me.grpOnHandLevels.Controls.Add(Me.txtOnHandMax)
        Me.grpOnHandLevels.Location = New System.Drawing.Point(6, 319)
        Me.grpOnHandLevels.Name = "grpOnHandLevels"
        Me.grpOnHandLevels.Size = New System.Drawing.Size(186, 81)
        Me.grpOnHandLevels.TabIndex = 22
        Me.grpOnHandLevels.TabStop = False
        Me.grpOnHandLevels.Text = "Item On Hand Levels"
        '
        'chkShowOnReOrderReport
        '
        Me.chkShowOnReOrderReport.AutoSize = True
        Me.chkShowOnReOrderReport.Location = New System.Drawing.Point(6, 58)
        Me.chkShowOnReOrderReport.Name = "chkShowOnReOrderReport"
        Me.chkShowOnReOrderReport.Size = New System.Drawing.Size(159, 17)
        Me.chkShowOnReOrderReport.TabIndex = 22
        Me.chkShowOnReOrderReport.Text = "Show item on re-order report"
        Me.chkShowOnReOrderReport.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Reorder Point:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(93, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Max In Stock:"
        '
        'txtOnHandMin
        '
        Me.txtOnHandMin.DecimalPlaces = 2
        Me.txtOnHandMin.Location = New System.Drawing.Point(6, 32)
        Me.txtOnHandMin.Name = "txtOnHandMin"
        Me.txtOnHandMin.Size = New System.Drawing.Size(81, 20)
        Me.txtOnHandMin.TabIndex = 19
        '
        'txtOnHandMax
        '
        Me.txtOnHandMax.DecimalPlaces = 2
        Me.txtOnHandMax.Location = New System.Drawing.Point(93, 32)
        Me.txtOnHandMax.Name = "txtOnHandMax"
        Me.txtOnHandMax.Size = New System.Drawing.Size(81, 20)
        Me.txtOnHandMax.TabIndex = 21
        '
        'btnLinkedItems
        '
        Me.btnLinkedItems.Location = New System.Drawing.Point(122, 99)
        Me.btnLinkedItems.Name = "btnLinkedItems"
        Me.btnLinkedItems.Size = New System.Drawing.Size(87, 23)
        Me.btnLinkedItems.TabIndex = 3
        Me.btnLinkedItems.Text = "Linked Items..."
        Me.ToolTip1.SetToolTip(Me.btnLinkedItems, "Linked items get added to the POS transaction when the main item gets added.")
        Me.btnLinkedItems.UseVisualStyleBackColor = True
        Me.btnLinkedItems.Visible = False
        '
        'chkAutoUpdateOnHand
        '
        Me.chkAutoUpdateOnHand.AutoSize = True
        Me.chkAutoUpdateOnHand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoUpdateOnHand.Location = New System.Drawing.Point(125, 260)
        Me.chkAutoUpdateOnHand.Name = "chkAutoUpdateOnHand"
        Me.chkAutoUpdateOnHand.Size = New System.Drawing.Size(163, 17)
        Me.chkAutoUpdateOnHand.TabIndex = 9
        Me.chkAutoUpdateOnHand.Text = "Auto-update after transaction"
        Me.ToolTip1.SetToolTip(Me.chkAutoUpdateOnHand, "Update automatically after a transaction.")
        Me.chkAutoUpdateOnHand.UseVisualStyleBackColor = True
        '
        'lblOnHand
        '
        Me.lblOnHand.AutoSize = True
        Me.lblOnHand.Location = New System.Drawing.Point(6, 242)
        Me.lblOnHand.Name = "lblOnHand"
        Me.lblOnHand.Size = New System.Drawing.Size(81, 13)
        Me.lblOnHand.TabIndex = 5
        Me.lblOnHand.Text = "Items On Hand:"
        '
        'txtOnHand
        '
        Me.txtOnHand.DecimalPlaces = 2
        Me.txtOnHand.Location = New System.Drawing.Point(6, 258)
        Me.txtOnHand.Name = "txtOnHand"
        Me.txtOnHand.Size = New System.Drawing.Size(113, 20)
        Me.txtOnHand.TabIndex = 8
        '
        'txtAvgCost
        '
        Me.txtAvgCost.DecimalPlaces = 2
        Me.txtAvgCost.Location = New System.Drawing.Point(6, 219)
        Me.txtAvgCost.Name = "txtAvgCost"
        Me.txtAvgCost.Size = New System.Drawing.Size(113, 20)
        Me.txtAvgCost.TabIndex = 7
        '
        'txtSalesPrice
        '
        Me.txtSalesPrice.AllowNegativeNumbers = True
        Me.txtSalesPrice.DecimalPlaces = 2
        Me.txtSalesPrice.Location = New System.Drawing.Point(6, 180)
        Me.txtSalesPrice.Name = "txtSalesPrice"
        Me.txtSalesPrice.Size = New System.Drawing.Size(113, 20)
        Me.txtSalesPrice.TabIndex = 6
        '
        'lblSalesPrice
        '
        Me.lblSalesPrice.AutoSize = True
        Me.lblSalesPrice.Location = New System.Drawing.Point(6, 164)
        Me.lblSalesPrice.Name = "lblSalesPrice"
        Me.lblSalesPrice.Size = New System.Drawing.Size(109, 13)
        Me.lblSalesPrice.TabIndex = 13
        Me.lblSalesPrice.Text = "Standard Sales Price:"
        '
        'lblAvgCost
        '
        Me.lblAvgCost.AutoSize = True
        Me.lblAvgCost.Location = New System.Drawing.Point(6, 203)
        Me.lblAvgCost.Name = "lblAvgCost"
        Me.lblAvgCost.Size = New System.Drawing.Size(97, 13)
        Me.lblAvgCost.TabIndex = 11
        Me.lblAvgCost.Text = "Average Item Cost:"
        '
        'btnSalesTax
        '
        Me.btnSalesTax.Location = New System.Drawing.Point(185, 139)
        Me.btnSalesTax.Name = "btnSalesTax"
        Me.btnSalesTax.Size = New System.Drawing.Size(24, 23)
        Me.btnSalesTax.TabIndex = 5
        Me.btnSalesTax.Text = "..."
        Me.btnSalesTax.UseVisualStyleBackColor = True
        '
        'cboSalesTax
        '
        Me.cboSalesTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesTax.FormattingEnabled = True
        Me.cboSalesTax.Location = New System.Drawing.Point(6, 140)
        Me.cboSalesTax.Name = "cboSalesTax"
        Me.cboSalesTax.Size = New System.Drawing.Size(176, 21)
        Me.cboSalesTax.TabIndex = 4
        '
        'lblSalesTax
        '
        Me.lblSalesTax.AutoSize = True
        Me.lblSalesTax.Location = New System.Drawing.Point(6, 124)
        Me.lblSalesTax.Name = "lblSalesTax"
        Me.lblSalesTax.Size = New System.Drawing.Size(57, 13)
        Me.lblSalesTax.TabIndex = 7
        Me.lblSalesTax.Text = "Sales Tax:"
        '
        'lblDescr
        '
        Me.lblDescr.AutoSize = True
        Me.lblDescr.Location = New System.Drawing.Point(6, 45)
        Me.lblDescr.Name = "lblDescr"
        Me.lblDescr.Size = New System.Drawing.Size(63, 13)
        Me.lblDescr.TabIndex = 4
        Me.lblDescr.Text = "Description:"
        '
        'lblSKU
        '
        Me.lblSKU.AutoSize = True
        Me.lblSKU.Location = New System.Drawing.Point(6, 6)
        Me.lblSKU.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblSKU.Name = "lblSKU"
        Me.lblSKU.Size = New System.Drawing.Size(97, 13)
        Me.lblSKU.TabIndex = 3
        Me.lblSKU.Text = "Item Number/SKU:"
        '
        'txtDescr
        '
        Me.txtDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescr.Location = New System.Drawing.Point(6, 61)
        Me.txtDescr.MaxLength = 300
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(331, 20)
        Me.txtDescr.TabIndex = 2
        '
        'txtSKU
        '
        Me.txtSKU.Location = New System.Drawing.Point(6, 22)
        Me.txtSKU.MaxLength = 50
        Me.txtSKU.Name = "txtSKU"
        Me.txtSKU.Size = New System.Drawing.Size(136, 20)
        Me.txtSKU.TabIndex = 0
        '
        'tabAttributes
        '
        Me.tabAttributes.Controls.Add(Me.btnConfigAttributes)
        Me.tabAttributes.Controls.Add(Me.tvwAttributes)
        Me.tabAttributes.Location = New System.Drawing.Point(4, 22)
        Me.tabAttributes.Name = "tabAttributes"
        Me.tabAttributes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAttributes.Size = New System.Drawing.Size(343, 406)
        Me.tabAttributes.TabIndex = 1
        Me.tabAttributes.Text = "Attributes"
        Me.tabAttributes.UseVisualStyleBackColor = True
        '
        'btnConfigAttributes
        '
        Me.btnConfigAttributes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfigAttributes.Image = CType(resources.GetObject("btnConfigAttributes.Image"), System.Drawing.Image)
        Me.btnConfigAttributes.Location = New System.Drawing.Point(186, 6)
        Me.btnConfigAttributes.Name = "btnConfigAttributes"
        Me.btnConfigAttributes.Size = New System.Drawing.Size(147, 23)
        Me.btnConfigAttributes.TabIndex = 1
        Me.btnConfigAttributes.Text = "Configure Attributes"
        Me.btnConfigAttributes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConfigAttributes.UseVisualStyleBackColor = True
        '
        'tvwAttributes
        '
        Me.tvwAttributes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwAttributes.CheckBoxes = True
        Me.tvwAttributes.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.tvwAttributes.GroupImage = CType(resources.GetObject("tvwAttributes.GroupImage"), System.Drawing.Image)
        Me.tvwAttributes.Location = New System.Drawing.Point(6, 35)
        Me.tvwAttributes.Name = "tvwAttributes"
        Me.tvwAttributes.ShowLines = False
        Me.tvwAttributes.ShowPlusMinus = False
        Me.tvwAttributes.Size = New System.Drawing.Size(327, 354)
        Me.tvwAttributes.TabIndex = 0
        '
        'tabExtPricing
        '
        Me.tabExtPricing.Controls.Add(Me.Label5)
        Me.tabExtPricing.Controls.Add(Me.grpPriceLevelDetail)
        Me.tabExtPricing.Controls.Add(Me.lvwPriceLevelList)
        Me.tabExtPricing.Location = New System.Drawing.Point(4, 22)
        Me.tabExtPricing.Name = "tabExtPricing"
        Me.tabExtPricing.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExtPricing.Size = New System.Drawing.Size(343, 406)
        Me.tabExtPricing.TabIndex = 2
        Me.tabExtPricing.Text = "Extended Pricing"
        Me.tabExtPricing.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Price Level:"
        '
        'grpPriceLevelDetail
        '
        Me.grpPriceLevelDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpPriceLevelDetail.Controls.Add(Me.GroupBox1)
        Me.grpPriceLevelDetail.Controls.Add(Me.btnExtPrice)
        Me.grpPriceLevelDetail.Controls.Add(Me.Label2)
        Me.grpPriceLevelDetail.Controls.Add(Me.Label1)
        Me.grpPriceLevelDetail.Controls.Add(Me.txtExtQuantity)
        Me.grpPriceLevelDetail.Controls.Add(Me.txtExtPrice)
        Me.grpPriceLevelDetail.Controls.Add(Me.btnApplyExtDetail)
        Me.grpPriceLevelDetail.Enabled = False
        Me.grpPriceLevelDetail.Location = New System.Drawing.Point(6, 196)
        Me.grpPriceLevelDetail.Name = "grpPriceLevelDetail"
        Me.grpPriceLevelDetail.Size = New System.Drawing.Size(252, 171)
        Me.grpPriceLevelDetail.TabIndex = 1
        Me.grpPriceLevelDetail.TabStop = False
        Me.grpPriceLevelDetail.Text = "Edit Selected Price Level"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkUseExtPriceDateRange)
        Me.GroupBox1.Controls.Add(Me.dtpExtBeginDate)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpExtEndDate)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 65)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "     Use Date Range"
        '
        'chkUseExtPriceDateRange
        '
        Me.chkUseExtPriceDateRange.AutoSize = True
        Me.chkUseExtPriceDateRange.BackColor = System.Drawing.Color.Transparent
        Me.chkUseExtPriceDateRange.Location = New System.Drawing.Point(6, 0)
        Me.chkUseExtPriceDateRange.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.chkUseExtPriceDateRange.Name = "chkUseExtPriceDateRange"
        Me.chkUseExtPriceDateRange.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.chkUseExtPriceDateRange.Size = New System.Drawing.Size(18, 14)
        Me.chkUseExtPriceDateRange.TabIndex = 20
        Me.chkUseExtPriceDateRange.UseVisualStyleBackColor = False
        '
        'dtpExtBeginDate
        '
        Me.dtpExtBeginDate.CustomFormat = "MM/dd/yyyy"
        Me.dtpExtBeginDate.Enabled = False
        Me.dtpExtBeginDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExtBeginDate.Location = New System.Drawing.Point(6, 38)
        Me.dtpExtBeginDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpExtBeginDate.Name = "dtpExtBeginDate"
        Me.dtpExtBeginDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpExtBeginDate.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(124, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "End Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Begin Date:"
        '
        'dtpExtEndDate
        '
        Me.dtpExtEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpExtEndDate.CustomFormat = "MM/dd/yyyy"
        Me.dtpExtEndDate.Enabled = False
        Me.dtpExtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExtEndDate.Location = New System.Drawing.Point(124, 38)
        Me.dtpExtEndDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpExtEndDate.Name = "dtpExtEndDate"
        Me.dtpExtEndDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpExtEndDate.TabIndex = 2
        '
        'btnExtPrice
        '
        Me.btnExtPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExtPrice.Location = New System.Drawing.Point(222, 34)
        Me.btnExtPrice.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExtPrice.Name = "btnExtPrice"
        Me.btnExtPrice.Size = New System.Drawing.Size(24, 23)
        Me.btnExtPrice.TabIndex = 19
        Me.btnExtPrice.Text = "..."
        Me.btnExtPrice.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(130, 19)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Price:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Quantity Trigger:"
        '
        'txtExtQuantity
        '
        Me.txtExtQuantity.DecimalPlaces = 2
        Me.txtExtQuantity.Location = New System.Drawing.Point(12, 35)
        Me.txtExtQuantity.Name = "txtExtQuantity"
        Me.txtExtQuantity.Size = New System.Drawing.Size(110, 20)
        Me.txtExtQuantity.TabIndex = 17
        '
        'txtExtPrice
        '
        Me.txtExtPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExtPrice.DecimalPlaces = 2
        Me.txtExtPrice.Location = New System.Drawing.Point(130, 35)
        Me.txtExtPrice.Name = "txtExtPrice"
        Me.txtExtPrice.Size = New System.Drawing.Size(89, 20)
        Me.txtExtPrice.TabIndex = 18
        '
        'btnApplyExtDetail
        '
        Me.btnApplyExtDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyExtDetail.Location = New System.Drawing.Point(171, 142)
        Me.btnApplyExtDetail.Name = "btnApplyExtDetail"
        Me.btnApplyExtDetail.Size = New System.Drawing.Size(75, 23)
        Me.btnApplyExtDetail.TabIndex = 0
        Me.btnApplyExtDetail.Text = "Apply"
        Me.btnApplyExtDetail.UseVisualStyleBackColor = True
        '
        'lvwPriceLevelList
        '
        Me.lvwPriceLevelList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPriceLevelList.FullRowSelect = True
        Me.lvwPriceLevelList.GridLines = True
        Me.lvwPriceLevelList.HideSelection = False
        Me.lvwPriceLevelList.Location = New System.Drawing.Point(6, 22)
        Me.lvwPriceLevelList.Name = "lvwPriceLevelList"
        Me.lvwPriceLevelList.Size = New System.Drawing.Size(331, 168)
        Me.lvwPriceLevelList.TabIndex = 0
        Me.lvwPriceLevelList.UseCompatibleStateImageBehavior = False
        Me.lvwPriceLevelList.View = System.Windows.Forms.View.Details
        '
        'tabSpecialty
        '
        Me.tabSpecialty.Controls.Add(Me.FlowLayoutPanel1)
        Me.tabSpecialty.Location = New System.Drawing.Point(4, 22)
        Me.tabSpecialty.Name = "tabSpecialty"
        Me.tabSpecialty.Size = New System.Drawing.Size(343, 406)
        Me.tabSpecialty.TabIndex = 3
        Me.tabSpecialty.Text = "Specialty"
        Me.tabSpecialty.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.chkIsEBTQualified)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(3)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(343, 406)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'chkIsEBTQualified
        '
        Me.chkIsEBTQualified.AutoSize = True
        Me.FlowLayoutPanel1.SetFlowBreak(Me.chkIsEBTQualified, True)
        Me.chkIsEBTQualified.Location = New System.Drawing.Point(6, 6)
        Me.chkIsEBTQualified.Name = "chkIsEBTQualified"
        Me.chkIsEBTQualified.Size = New System.Drawing.Size(239, 17)
        Me.chkIsEBTQualified.TabIndex = 0
        Me.chkIsEBTQualified.Text = "Item qualifies for EBT / Food stamp purchase"
        Me.chkIsEBTQualified.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grpItems, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpProperties, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 48)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(738, 463)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.tsInventory)
        Me.Panel1.Location = New System.Drawing.Point(6, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(534, 43)
        Me.Panel1.TabIndex = 12
        '
        'Inventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 523)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(770, 550)
        Me.Name = "Inventory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory - [Title]"
        Me.grpItems.ResumeLayout(False)
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.tsInventory.ResumeLayout(False)
        Me.tsInventory.PerformLayout()
        Me.grpProperties.ResumeLayout(False)
        Me.tcProperties.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.grpOnHandLevels.ResumeLayout(False)
        Me.grpOnHandLevels.PerformLayout()
        Me.tabAttributes.ResumeLayout(False)
        Me.tabExtPricing.ResumeLayout(False)
        Me.tabExtPricing.PerformLayout()
        Me.grpPriceLevelDetail.ResumeLayout(False)
        Me.grpPriceLevelDetail.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabSpecialty.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpItems As System.Windows.Forms.GroupBox
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblSearchDescr As System.Windows.Forms.Label
    Friend WithEvents txtSearchDescr As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchSKU As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchSku As System.Windows.Forms.Label
    Friend WithEvents tsInventory As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpProperties As System.Windows.Forms.GroupBox
    Friend WithEvents tcProperties As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabAttributes As System.Windows.Forms.TabPage
    Friend WithEvents lblOnHand As System.Windows.Forms.Label
    Friend WithEvents lblDescr As System.Windows.Forms.Label
    Friend WithEvents lblSKU As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents txtSKU As System.Windows.Forms.TextBox
    Friend WithEvents btnSalesTax As System.Windows.Forms.Button
    Friend WithEvents cboSalesTax As System.Windows.Forms.ComboBox
    Friend WithEvents lblSalesTax As System.Windows.Forms.Label
    Friend WithEvents lblAvgCost As System.Windows.Forms.Label
    Friend WithEvents lblSalesPrice As System.Windows.Forms.Label
    Friend WithEvents txtOnHand As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txtAvgCost As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txtSalesPrice As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents tabExtPricing As System.Windows.Forms.TabPage
    Friend WithEvents tvwAttributes As POS.GlobalObjects.GuiLogic.TreeViewEx
    Friend WithEvents btnConfigAttributes As System.Windows.Forms.Button
    Friend WithEvents cboItemType As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemType As System.Windows.Forms.Label
    Friend WithEvents btnLinkedItems As System.Windows.Forms.Button
    Friend WithEvents grpPriceLevelDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtExtQuantity As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txtExtPrice As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents dtpExtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpExtBeginDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnApplyExtDetail As System.Windows.Forms.Button
    Friend WithEvents lvwPriceLevelList As System.Windows.Forms.ListView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnExtPrice As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseExtPriceDateRange As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAutoUpdateOnHand As System.Windows.Forms.CheckBox
    Friend WithEvents dgInventory As POS.GlobalObjects.PagedDataGridView
    Friend WithEvents btnAddFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnClearFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpOnHandLevels As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOnHandMin As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txtOnHandMax As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents chkShowOnReOrderReport As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnNumPad As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTweet As System.Windows.Forms.ToolStripButton
    Friend WithEvents tabSpecialty As System.Windows.Forms.TabPage
    Friend WithEvents chkIsEBTQualified As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkAskForQuantity As System.Windows.Forms.CheckBox
    Friend WithEvents chkAskForPrice As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdjustSalesPrice As System.Windows.Forms.Button
    Friend WithEvents chkAskSellBelowCost As System.Windows.Forms.CheckBox
End Class
