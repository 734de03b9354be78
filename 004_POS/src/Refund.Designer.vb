<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Refund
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
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Refund))
        Me.dgSaleItems = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.btnNumPad = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnReprint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnChangeQuantity = New System.Windows.Forms.ToolStripButton
        Me.btnClearQuantity = New System.Windows.Forms.ToolStripButton
        Me.btnFullRefund = New System.Windows.Forms.ToolStripButton
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblOverage = New System.Windows.Forms.Label
        Me.lblChangeDueCaption = New System.Windows.Forms.Label
        Me.lblRemainingBalance = New System.Windows.Forms.Label
        Me.lblRemainingBalanceCaption = New System.Windows.Forms.Label
        Me.poleTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblSubTotal = New System.Windows.Forms.Label
        Me.lblTaxTotal = New System.Windows.Forms.Label
        Me.btnOtherTenderTypes = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.btnTenderCredit = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.btnTenderCash = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.btnProcessTransaction = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.txtItemSearch = New POS.GlobalObjects.GuiLogic.SearchTextBox
        Me.txtCustSearch = New POS.GlobalObjects.GuiLogic.SearchTextBox
        Me.lblCustomerNumber = New System.Windows.Forms.Label
        Me.lblDateEntered = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.lblTranNumber = New System.Windows.Forms.Label
        Me.lblTerminal = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlOtherTenderTypes = New System.Windows.Forms.FlowLayoutPanel
        Me.btnTenderCheck = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.btnTenderStore_Credit = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.btnTenderEBT = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.btnTenderGift_Card = New POS.GlobalObjects.GuiLogic.ButtonEx
        Me.btnTenderTrade_In = New POS.GlobalObjects.GuiLogic.ButtonEx
        CType(Me.dgSaleItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.pnlOtherTenderTypes.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgSaleItems
        '
        Me.dgSaleItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSaleItems.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSaleItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgSaleItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.Padding = New System.Windows.Forms.Padding(2)
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSaleItems.DefaultCellStyle = DataGridViewCellStyle23
        Me.dgSaleItems.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgSaleItems.Location = New System.Drawing.Point(12, 163)
        Me.dgSaleItems.Name = "dgSaleItems"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSaleItems.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.dgSaleItems.Size = New System.Drawing.Size(496, 302)
        Me.dgSaleItems.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.tsMain)
        Me.Panel1.Location = New System.Drawing.Point(12, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(371, 43)
        Me.Panel1.TabIndex = 16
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
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNumPad, Me.ToolStripSeparator2, Me.btnReprint, Me.ToolStripSeparator1, Me.btnChangeQuantity, Me.btnClearQuantity, Me.btnFullRefund})
        Me.tsMain.Location = New System.Drawing.Point(-4, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.tsMain.Size = New System.Drawing.Size(423, 45)
        Me.tsMain.TabIndex = 15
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 45)
        '
        'btnReprint
        '
        Me.btnReprint.Image = CType(resources.GetObject("btnReprint.Image"), System.Drawing.Image)
        Me.btnReprint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnReprint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReprint.Name = "btnReprint"
        Me.btnReprint.Size = New System.Drawing.Size(76, 42)
        Me.btnReprint.Text = "Orig Receipt"
        Me.btnReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnReprint.ToolTipText = "View original transaction receipt"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 45)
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
        'btnClearQuantity
        '
        Me.btnClearQuantity.Image = CType(resources.GetObject("btnClearQuantity.Image"), System.Drawing.Image)
        Me.btnClearQuantity.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnClearQuantity.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClearQuantity.Name = "btnClearQuantity"
        Me.btnClearQuantity.Size = New System.Drawing.Size(60, 42)
        Me.btnClearQuantity.Text = "Clear Qty"
        Me.btnClearQuantity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnClearQuantity.ToolTipText = "[F3] Clear quantity purchased for selected item(s)."
        '
        'btnFullRefund
        '
        Me.btnFullRefund.Image = CType(resources.GetObject("btnFullRefund.Image"), System.Drawing.Image)
        Me.btnFullRefund.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFullRefund.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFullRefund.Name = "btnFullRefund"
        Me.btnFullRefund.Size = New System.Drawing.Size(52, 42)
        Me.btnFullRefund.Text = "Full Qty"
        Me.btnFullRefund.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnFullRefund.ToolTipText = "[F4] Full quantity for selected item(s)."
        '
        'BackgroundWorker1
        '
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(520, 115)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 20)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Total"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTotal.Location = New System.Drawing.Point(583, 110)
        Me.lblTotal.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(159, 28)
        Me.lblTotal.TabIndex = 17
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(521, 87)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Sales Tax:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(521, 60)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Sub Total:"
        '
        'lblOverage
        '
        Me.lblOverage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOverage.BackColor = System.Drawing.SystemColors.Window
        Me.lblOverage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOverage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOverage.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverage.ForeColor = System.Drawing.Color.DarkRed
        Me.lblOverage.Location = New System.Drawing.Point(591, 334)
        Me.lblOverage.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.lblOverage.Name = "lblOverage"
        Me.lblOverage.Size = New System.Drawing.Size(151, 28)
        Me.lblOverage.TabIndex = 25
        Me.lblOverage.Text = "0.00"
        Me.lblOverage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblChangeDueCaption
        '
        Me.lblChangeDueCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChangeDueCaption.AutoSize = True
        Me.lblChangeDueCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblChangeDueCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeDueCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChangeDueCaption.Location = New System.Drawing.Point(520, 339)
        Me.lblChangeDueCaption.Margin = New System.Windows.Forms.Padding(3)
        Me.lblChangeDueCaption.Name = "lblChangeDueCaption"
        Me.lblChangeDueCaption.Size = New System.Drawing.Size(69, 20)
        Me.lblChangeDueCaption.TabIndex = 24
        Me.lblChangeDueCaption.Text = "Overage"
        '
        'lblRemainingBalance
        '
        Me.lblRemainingBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRemainingBalance.BackColor = System.Drawing.SystemColors.Window
        Me.lblRemainingBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemainingBalance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRemainingBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRemainingBalance.Location = New System.Drawing.Point(591, 300)
        Me.lblRemainingBalance.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.lblRemainingBalance.Name = "lblRemainingBalance"
        Me.lblRemainingBalance.Size = New System.Drawing.Size(151, 28)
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
        Me.lblRemainingBalanceCaption.Location = New System.Drawing.Point(520, 305)
        Me.lblRemainingBalanceCaption.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRemainingBalanceCaption.Name = "lblRemainingBalanceCaption"
        Me.lblRemainingBalanceCaption.Size = New System.Drawing.Size(67, 20)
        Me.lblRemainingBalanceCaption.TabIndex = 18
        Me.lblRemainingBalanceCaption.Text = "Balance"
        '
        'poleTimer
        '
        Me.poleTimer.Enabled = True
        Me.poleTimer.Interval = 1000
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.BackColor = System.Drawing.Color.White
        Me.lblSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSubTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSubTotal.Location = New System.Drawing.Point(583, 56)
        Me.lblSubTotal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(159, 21)
        Me.lblSubTotal.TabIndex = 26
        Me.lblSubTotal.Text = "0.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxTotal
        '
        Me.lblTaxTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxTotal.BackColor = System.Drawing.Color.White
        Me.lblTaxTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTaxTotal.Location = New System.Drawing.Point(583, 83)
        Me.lblTaxTotal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTaxTotal.Name = "lblTaxTotal"
        Me.lblTaxTotal.Size = New System.Drawing.Size(159, 21)
        Me.lblTaxTotal.TabIndex = 27
        Me.lblTaxTotal.Text = "0.00"
        Me.lblTaxTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOtherTenderTypes
        '
        Me.btnOtherTenderTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOtherTenderTypes.BackColor = System.Drawing.SystemColors.Control
        Me.btnOtherTenderTypes.Enabled = False
        Me.btnOtherTenderTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnOtherTenderTypes.Image = CType(resources.GetObject("btnOtherTenderTypes.Image"), System.Drawing.Image)
        Me.btnOtherTenderTypes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtherTenderTypes.Location = New System.Drawing.Point(524, 248)
        Me.btnOtherTenderTypes.Name = "btnOtherTenderTypes"
        Me.btnOtherTenderTypes.Size = New System.Drawing.Size(218, 46)
        Me.btnOtherTenderTypes.TabIndex = 30
        Me.btnOtherTenderTypes.Text = " Other"
        Me.btnOtherTenderTypes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtherTenderTypes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOtherTenderTypes.UseVisualStyleBackColor = True
        '
        'btnTenderCredit
        '
        Me.btnTenderCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTenderCredit.BackColor = System.Drawing.SystemColors.Control
        Me.btnTenderCredit.Enabled = False
        Me.btnTenderCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderCredit.Image = CType(resources.GetObject("btnTenderCredit.Image"), System.Drawing.Image)
        Me.btnTenderCredit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCredit.Key = "CREDIT"
        Me.btnTenderCredit.Location = New System.Drawing.Point(524, 196)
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
        Me.btnTenderCash.Enabled = False
        Me.btnTenderCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTenderCash.Image = CType(resources.GetObject("btnTenderCash.Image"), System.Drawing.Image)
        Me.btnTenderCash.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTenderCash.Key = "CASH"
        Me.btnTenderCash.Location = New System.Drawing.Point(524, 143)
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
        Me.btnProcessTransaction.Enabled = False
        Me.btnProcessTransaction.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcessTransaction.Image = CType(resources.GetObject("btnProcessTransaction.Image"), System.Drawing.Image)
        Me.btnProcessTransaction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProcessTransaction.Key = ""
        Me.btnProcessTransaction.Location = New System.Drawing.Point(524, 368)
        Me.btnProcessTransaction.Name = "btnProcessTransaction"
        Me.btnProcessTransaction.ShortcutKeyDisplayString = "F12"
        Me.btnProcessTransaction.Size = New System.Drawing.Size(218, 46)
        Me.btnProcessTransaction.TabIndex = 31
        Me.btnProcessTransaction.Tag = ""
        Me.btnProcessTransaction.Text = " Process Refund"
        Me.btnProcessTransaction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProcessTransaction.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProcessTransaction.UseVisualStyleBackColor = False
        '
        'txtItemSearch
        '
        Me.txtItemSearch.BackColor = System.Drawing.Color.White
        Me.txtItemSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemSearch.Image = CType(resources.GetObject("txtItemSearch.Image"), System.Drawing.Image)
        Me.txtItemSearch.Location = New System.Drawing.Point(12, 124)
        Me.txtItemSearch.MaxLength = 50
        Me.txtItemSearch.Name = "txtItemSearch"
        Me.txtItemSearch.Size = New System.Drawing.Size(244, 33)
        Me.txtItemSearch.TabIndex = 2
        '
        'txtCustSearch
        '
        Me.txtCustSearch.BackColor = System.Drawing.Color.White
        Me.txtCustSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustSearch.Image = CType(resources.GetObject("txtCustSearch.Image"), System.Drawing.Image)
        Me.txtCustSearch.Location = New System.Drawing.Point(262, 124)
        Me.txtCustSearch.MaxLength = 100
        Me.txtCustSearch.Name = "txtCustSearch"
        Me.txtCustSearch.Size = New System.Drawing.Size(244, 33)
        Me.txtCustSearch.TabIndex = 3
        '
        'lblCustomerNumber
        '
        Me.lblCustomerNumber.AutoSize = True
        Me.lblCustomerNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerNumber.Location = New System.Drawing.Point(335, 78)
        Me.lblCustomerNumber.Name = "lblCustomerNumber"
        Me.lblCustomerNumber.Size = New System.Drawing.Size(61, 13)
        Me.lblCustomerNumber.TabIndex = 36
        Me.lblCustomerNumber.Text = "Customer#:"
        '
        'lblDateEntered
        '
        Me.lblDateEntered.AutoSize = True
        Me.lblDateEntered.BackColor = System.Drawing.Color.Transparent
        Me.lblDateEntered.Location = New System.Drawing.Point(12, 78)
        Me.lblDateEntered.Name = "lblDateEntered"
        Me.lblDateEntered.Size = New System.Drawing.Size(33, 13)
        Me.lblDateEntered.TabIndex = 33
        Me.lblDateEntered.Text = "Date:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.BackColor = System.Drawing.Color.Transparent
        Me.lblUser.Location = New System.Drawing.Point(205, 96)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(32, 13)
        Me.lblUser.TabIndex = 35
        Me.lblUser.Text = "User:"
        '
        'lblTranNumber
        '
        Me.lblTranNumber.AutoSize = True
        Me.lblTranNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblTranNumber.Location = New System.Drawing.Point(205, 78)
        Me.lblTranNumber.Name = "lblTranNumber"
        Me.lblTranNumber.Size = New System.Drawing.Size(42, 13)
        Me.lblTranNumber.TabIndex = 32
        Me.lblTranNumber.Text = "Tran #:"
        '
        'lblTerminal
        '
        Me.lblTerminal.AutoSize = True
        Me.lblTerminal.BackColor = System.Drawing.Color.Transparent
        Me.lblTerminal.Location = New System.Drawing.Point(12, 96)
        Me.lblTerminal.Name = "lblTerminal"
        Me.lblTerminal.Size = New System.Drawing.Size(50, 13)
        Me.lblTerminal.TabIndex = 34
        Me.lblTerminal.Text = "Terminal:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 17)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Original Transaction Details"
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
        Me.pnlOtherTenderTypes.Location = New System.Drawing.Point(521, 293)
        Me.pnlOtherTenderTypes.Name = "pnlOtherTenderTypes"
        Me.pnlOtherTenderTypes.Size = New System.Drawing.Size(224, 270)
        Me.pnlOtherTenderTypes.TabIndex = 38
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
        'Refund
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(754, 477)
        Me.Controls.Add(Me.btnOtherTenderTypes)
        Me.Controls.Add(Me.pnlOtherTenderTypes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCustomerNumber)
        Me.Controls.Add(Me.lblDateEntered)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblTranNumber)
        Me.Controls.Add(Me.lblTerminal)
        Me.Controls.Add(Me.txtItemSearch)
        Me.Controls.Add(Me.btnTenderCash)
        Me.Controls.Add(Me.txtCustSearch)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.dgSaleItems)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnTenderCredit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSubTotal)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblChangeDueCaption)
        Me.Controls.Add(Me.lblRemainingBalanceCaption)
        Me.Controls.Add(Me.btnProcessTransaction)
        Me.Controls.Add(Me.lblRemainingBalance)
        Me.Controls.Add(Me.lblTaxTotal)
        Me.Controls.Add(Me.lblOverage)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(770, 515)
        Me.Name = "Refund"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Issue Refund"
        CType(Me.dgSaleItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.pnlOtherTenderTypes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgSaleItems As System.Windows.Forms.DataGridView
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnChangeQuantity As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnClearQuantity As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFullRefund As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnProcessTransaction As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnReprint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTenderCredit As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents btnTenderCash As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents lblRemainingBalance As System.Windows.Forms.Label
    Friend WithEvents lblRemainingBalanceCaption As System.Windows.Forms.Label
    Friend WithEvents lblOverage As System.Windows.Forms.Label
    Friend WithEvents lblChangeDueCaption As System.Windows.Forms.Label
    Friend WithEvents poleTimer As System.Windows.Forms.Timer
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents lblTaxTotal As System.Windows.Forms.Label
    Friend WithEvents btnNumPad As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOtherTenderTypes As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents txtItemSearch As POS.GlobalObjects.GuiLogic.SearchTextBox
    Friend WithEvents txtCustSearch As POS.GlobalObjects.GuiLogic.SearchTextBox
    Friend WithEvents lblCustomerNumber As System.Windows.Forms.Label
    Friend WithEvents lblDateEntered As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblTranNumber As System.Windows.Forms.Label
    Friend WithEvents lblTerminal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlOtherTenderTypes As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnTenderCheck As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents btnTenderStore_Credit As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents btnTenderEBT As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents btnTenderGift_Card As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents btnTenderTrade_In As POS.GlobalObjects.GuiLogic.ButtonEx
End Class
