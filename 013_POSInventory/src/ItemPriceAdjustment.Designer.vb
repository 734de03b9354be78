<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemPriceAdjustment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemPriceAdjustment))
        Me.lblStdSalesPrice = New System.Windows.Forms.Label
        Me.lblMarkupAmount = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpCurrentPrice = New System.Windows.Forms.GroupBox
        Me.txtSalesPrice = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.txtCost = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.lblNewPrice = New System.Windows.Forms.Label
        Me.chkFromCost = New System.Windows.Forms.CheckBox
        Me.grpType = New System.Windows.Forms.GroupBox
        Me.chkPercent = New System.Windows.Forms.RadioButton
        Me.chkFixedAmount = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpDirection = New System.Windows.Forms.GroupBox
        Me.chkUp = New System.Windows.Forms.RadioButton
        Me.chkDown = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.tabAdjust = New System.Windows.Forms.TabControl
        Me.tabMarkup = New System.Windows.Forms.TabPage
        Me.txtMarkupAmount = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.tabMargin = New System.Windows.Forms.TabPage
        Me.lblCurrentMargin = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCurrentMargin = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.txtMarginAmount = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.rbtnAll = New System.Windows.Forms.RadioButton
        Me.rbtnAny = New System.Windows.Forms.RadioButton
        Me.tvwAttributes = New POS.GlobalObjects.GuiLogic.TreeViewEx
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNewPrice = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbtnEverything = New System.Windows.Forms.RadioButton
        Me.grpCurrentPrice.SuspendLayout()
        Me.grpType.SuspendLayout()
        Me.grpDirection.SuspendLayout()
        Me.tabAdjust.SuspendLayout()
        Me.tabMarkup.SuspendLayout()
        Me.tabMargin.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStdSalesPrice
        '
        Me.lblStdSalesPrice.AutoSize = True
        Me.lblStdSalesPrice.Location = New System.Drawing.Point(9, 19)
        Me.lblStdSalesPrice.Name = "lblStdSalesPrice"
        Me.lblStdSalesPrice.Size = New System.Drawing.Size(60, 13)
        Me.lblStdSalesPrice.TabIndex = 1
        Me.lblStdSalesPrice.Text = "Sales Price"
        '
        'lblMarkupAmount
        '
        Me.lblMarkupAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMarkupAmount.AutoSize = True
        Me.lblMarkupAmount.Location = New System.Drawing.Point(25, 175)
        Me.lblMarkupAmount.Name = "lblMarkupAmount"
        Me.lblMarkupAmount.Size = New System.Drawing.Size(86, 13)
        Me.lblMarkupAmount.TabIndex = 7
        Me.lblMarkupAmount.Text = "Markup Percent:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(467, 420)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(386, 420)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Avg Cost"
        '
        'grpCurrentPrice
        '
        Me.grpCurrentPrice.Controls.Add(Me.lblStdSalesPrice)
        Me.grpCurrentPrice.Controls.Add(Me.Label1)
        Me.grpCurrentPrice.Controls.Add(Me.txtSalesPrice)
        Me.grpCurrentPrice.Controls.Add(Me.txtCost)
        Me.grpCurrentPrice.Location = New System.Drawing.Point(12, 12)
        Me.grpCurrentPrice.Name = "grpCurrentPrice"
        Me.grpCurrentPrice.Padding = New System.Windows.Forms.Padding(6)
        Me.grpCurrentPrice.Size = New System.Drawing.Size(233, 68)
        Me.grpCurrentPrice.TabIndex = 11
        Me.grpCurrentPrice.TabStop = False
        Me.grpCurrentPrice.Text = "Current Pricing"
        '
        'txtSalesPrice
        '
        Me.txtSalesPrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtSalesPrice.DecimalPlaces = 2
        Me.txtSalesPrice.Location = New System.Drawing.Point(9, 35)
        Me.txtSalesPrice.Name = "txtSalesPrice"
        Me.txtSalesPrice.ReadOnly = True
        Me.txtSalesPrice.Size = New System.Drawing.Size(101, 20)
        Me.txtSalesPrice.TabIndex = 0
        Me.txtSalesPrice.TabStop = False
        '
        'txtCost
        '
        Me.txtCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCost.BackColor = System.Drawing.SystemColors.Window
        Me.txtCost.DecimalPlaces = 2
        Me.txtCost.Location = New System.Drawing.Point(123, 35)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.ReadOnly = True
        Me.txtCost.Size = New System.Drawing.Size(101, 20)
        Me.txtCost.TabIndex = 9
        Me.txtCost.TabStop = False
        '
        'lblNewPrice
        '
        Me.lblNewPrice.AutoSize = True
        Me.lblNewPrice.Location = New System.Drawing.Point(79, 388)
        Me.lblNewPrice.Name = "lblNewPrice"
        Me.lblNewPrice.Size = New System.Drawing.Size(59, 13)
        Me.lblNewPrice.TabIndex = 13
        Me.lblNewPrice.Text = "New Price:"
        '
        'chkFromCost
        '
        Me.chkFromCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFromCost.AutoSize = True
        Me.chkFromCost.Location = New System.Drawing.Point(116, 198)
        Me.chkFromCost.Name = "chkFromCost"
        Me.chkFromCost.Size = New System.Drawing.Size(102, 17)
        Me.chkFromCost.TabIndex = 1
        Me.chkFromCost.Text = "Adjust from Cost"
        Me.chkFromCost.UseVisualStyleBackColor = True
        '
        'grpType
        '
        Me.grpType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpType.Controls.Add(Me.chkPercent)
        Me.grpType.Controls.Add(Me.chkFixedAmount)
        Me.grpType.Controls.Add(Me.Label3)
        Me.grpType.Location = New System.Drawing.Point(6, 6)
        Me.grpType.Name = "grpType"
        Me.grpType.Padding = New System.Windows.Forms.Padding(6)
        Me.grpType.Size = New System.Drawing.Size(213, 77)
        Me.grpType.TabIndex = 2
        Me.grpType.TabStop = False
        Me.grpType.Text = "Adjustment Type"
        '
        'chkPercent
        '
        Me.chkPercent.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPercent.Checked = True
        Me.chkPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPercent.Location = New System.Drawing.Point(9, 22)
        Me.chkPercent.Name = "chkPercent"
        Me.chkPercent.Size = New System.Drawing.Size(60, 46)
        Me.chkPercent.TabIndex = 1
        Me.chkPercent.TabStop = True
        Me.chkPercent.Text = "%"
        Me.chkPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPercent.UseVisualStyleBackColor = True
        '
        'chkFixedAmount
        '
        Me.chkFixedAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFixedAmount.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFixedAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixedAmount.Location = New System.Drawing.Point(144, 22)
        Me.chkFixedAmount.Name = "chkFixedAmount"
        Me.chkFixedAmount.Size = New System.Drawing.Size(60, 46)
        Me.chkFixedAmount.TabIndex = 2
        Me.chkFixedAmount.Text = "$"
        Me.chkFixedAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkFixedAmount.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(97, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Or"
        '
        'grpDirection
        '
        Me.grpDirection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDirection.Controls.Add(Me.chkUp)
        Me.grpDirection.Controls.Add(Me.chkDown)
        Me.grpDirection.Controls.Add(Me.Label4)
        Me.grpDirection.Location = New System.Drawing.Point(6, 89)
        Me.grpDirection.Name = "grpDirection"
        Me.grpDirection.Padding = New System.Windows.Forms.Padding(6)
        Me.grpDirection.Size = New System.Drawing.Size(213, 77)
        Me.grpDirection.TabIndex = 3
        Me.grpDirection.TabStop = False
        Me.grpDirection.Text = "Adjustment Direction"
        '
        'chkUp
        '
        Me.chkUp.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUp.Image = CType(resources.GetObject("chkUp.Image"), System.Drawing.Image)
        Me.chkUp.Location = New System.Drawing.Point(9, 22)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(60, 46)
        Me.chkUp.TabIndex = 3
        Me.chkUp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkUp.UseVisualStyleBackColor = True
        '
        'chkDown
        '
        Me.chkDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDown.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkDown.Checked = True
        Me.chkDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDown.Image = CType(resources.GetObject("chkDown.Image"), System.Drawing.Image)
        Me.chkDown.Location = New System.Drawing.Point(144, 22)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(60, 46)
        Me.chkDown.TabIndex = 4
        Me.chkDown.TabStop = True
        Me.chkDown.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDown.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(97, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Or"
        '
        'tabAdjust
        '
        Me.tabAdjust.Controls.Add(Me.tabMarkup)
        Me.tabAdjust.Controls.Add(Me.tabMargin)
        Me.tabAdjust.Location = New System.Drawing.Point(12, 86)
        Me.tabAdjust.Name = "tabAdjust"
        Me.tabAdjust.SelectedIndex = 0
        Me.tabAdjust.Size = New System.Drawing.Size(233, 293)
        Me.tabAdjust.TabIndex = 0
        '
        'tabMarkup
        '
        Me.tabMarkup.Controls.Add(Me.grpType)
        Me.tabMarkup.Controls.Add(Me.chkFromCost)
        Me.tabMarkup.Controls.Add(Me.grpDirection)
        Me.tabMarkup.Controls.Add(Me.lblMarkupAmount)
        Me.tabMarkup.Controls.Add(Me.txtMarkupAmount)
        Me.tabMarkup.Location = New System.Drawing.Point(4, 22)
        Me.tabMarkup.Name = "tabMarkup"
        Me.tabMarkup.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMarkup.Size = New System.Drawing.Size(225, 267)
        Me.tabMarkup.TabIndex = 0
        Me.tabMarkup.Text = "Markup/Discount"
        Me.tabMarkup.UseVisualStyleBackColor = True
        '
        'txtMarkupAmount
        '
        Me.txtMarkupAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMarkupAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtMarkupAmount.DecimalPlaces = 2
        Me.txtMarkupAmount.Location = New System.Drawing.Point(116, 172)
        Me.txtMarkupAmount.Name = "txtMarkupAmount"
        Me.txtMarkupAmount.Size = New System.Drawing.Size(103, 20)
        Me.txtMarkupAmount.TabIndex = 0
        Me.txtMarkupAmount.Text = "0.00"
        '
        'tabMargin
        '
        Me.tabMargin.Controls.Add(Me.lblCurrentMargin)
        Me.tabMargin.Controls.Add(Me.Label5)
        Me.tabMargin.Controls.Add(Me.txtCurrentMargin)
        Me.tabMargin.Controls.Add(Me.txtMarginAmount)
        Me.tabMargin.Location = New System.Drawing.Point(4, 22)
        Me.tabMargin.Name = "tabMargin"
        Me.tabMargin.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMargin.Size = New System.Drawing.Size(225, 267)
        Me.tabMargin.TabIndex = 1
        Me.tabMargin.Text = "Margin"
        Me.tabMargin.UseVisualStyleBackColor = True
        '
        'lblCurrentMargin
        '
        Me.lblCurrentMargin.AutoSize = True
        Me.lblCurrentMargin.Location = New System.Drawing.Point(36, 62)
        Me.lblCurrentMargin.Name = "lblCurrentMargin"
        Me.lblCurrentMargin.Size = New System.Drawing.Size(87, 13)
        Me.lblCurrentMargin.TabIndex = 10
        Me.lblCurrentMargin.Text = "Current Margin %"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(73, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Margin %"
        '
        'txtCurrentMargin
        '
        Me.txtCurrentMargin.BackColor = System.Drawing.SystemColors.Window
        Me.txtCurrentMargin.DecimalPlaces = 2
        Me.txtCurrentMargin.Location = New System.Drawing.Point(129, 59)
        Me.txtCurrentMargin.Name = "txtCurrentMargin"
        Me.txtCurrentMargin.ReadOnly = True
        Me.txtCurrentMargin.Size = New System.Drawing.Size(50, 20)
        Me.txtCurrentMargin.TabIndex = 0
        Me.txtCurrentMargin.TabStop = False
        '
        'txtMarginAmount
        '
        Me.txtMarginAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtMarginAmount.DecimalPlaces = 2
        Me.txtMarginAmount.Location = New System.Drawing.Point(129, 97)
        Me.txtMarginAmount.Name = "txtMarginAmount"
        Me.txtMarginAmount.Size = New System.Drawing.Size(50, 20)
        Me.txtMarginAmount.TabIndex = 0
        Me.txtMarginAmount.Text = "0.00"
        '
        'rbtnAll
        '
        Me.rbtnAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtnAll.AutoSize = True
        Me.rbtnAll.Checked = True
        Me.rbtnAll.Location = New System.Drawing.Point(100, 344)
        Me.rbtnAll.Name = "rbtnAll"
        Me.rbtnAll.Size = New System.Drawing.Size(81, 17)
        Me.rbtnAll.TabIndex = 17
        Me.rbtnAll.Text = "All Selected"
        Me.rbtnAll.UseVisualStyleBackColor = True
        '
        'rbtnAny
        '
        Me.rbtnAny.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtnAny.AutoSize = True
        Me.rbtnAny.Location = New System.Drawing.Point(6, 344)
        Me.rbtnAny.Name = "rbtnAny"
        Me.rbtnAny.Size = New System.Drawing.Size(88, 17)
        Me.rbtnAny.TabIndex = 16
        Me.rbtnAny.Text = "Any Selected"
        Me.rbtnAny.UseVisualStyleBackColor = True
        '
        'tvwAttributes
        '
        Me.tvwAttributes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwAttributes.CheckBoxes = True
        Me.tvwAttributes.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.tvwAttributes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwAttributes.GroupImage = CType(resources.GetObject("tvwAttributes.GroupImage"), System.Drawing.Image)
        Me.tvwAttributes.Location = New System.Drawing.Point(8, 58)
        Me.tvwAttributes.Name = "tvwAttributes"
        Me.tvwAttributes.ShowLines = False
        Me.tvwAttributes.ShowPlusMinus = False
        Me.tvwAttributes.Size = New System.Drawing.Size(258, 280)
        Me.tvwAttributes.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(202, 34)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Only items with any or all of the selected attributes will be adjusted:"
        '
        'txtNewPrice
        '
        Me.txtNewPrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewPrice.DecimalPlaces = 2
        Me.txtNewPrice.Location = New System.Drawing.Point(144, 385)
        Me.txtNewPrice.Name = "txtNewPrice"
        Me.txtNewPrice.Size = New System.Drawing.Size(101, 20)
        Me.txtNewPrice.TabIndex = 1
        Me.txtNewPrice.Text = "0.00"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnEverything)
        Me.GroupBox1.Controls.Add(Me.tvwAttributes)
        Me.GroupBox1.Controls.Add(Me.rbtnAll)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.rbtnAny)
        Me.GroupBox1.Location = New System.Drawing.Point(266, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(276, 367)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Item Attributes"
        '
        'rbtnEverything
        '
        Me.rbtnEverything.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtnEverything.AutoSize = True
        Me.rbtnEverything.Location = New System.Drawing.Point(187, 344)
        Me.rbtnEverything.Name = "rbtnEverything"
        Me.rbtnEverything.Size = New System.Drawing.Size(78, 17)
        Me.rbtnEverything.TabIndex = 18
        Me.rbtnEverything.Text = "Everything!"
        Me.rbtnEverything.UseVisualStyleBackColor = True
        '
        'ItemPriceAdjustment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 455)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtNewPrice)
        Me.Controls.Add(Me.lblNewPrice)
        Me.Controls.Add(Me.tabAdjust)
        Me.Controls.Add(Me.grpCurrentPrice)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemPriceAdjustment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Price Adjustment"
        Me.grpCurrentPrice.ResumeLayout(False)
        Me.grpCurrentPrice.PerformLayout()
        Me.grpType.ResumeLayout(False)
        Me.grpType.PerformLayout()
        Me.grpDirection.ResumeLayout(False)
        Me.grpDirection.PerformLayout()
        Me.tabAdjust.ResumeLayout(False)
        Me.tabMarkup.ResumeLayout(False)
        Me.tabMarkup.PerformLayout()
        Me.tabMargin.ResumeLayout(False)
        Me.tabMargin.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSalesPrice As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents lblStdSalesPrice As System.Windows.Forms.Label
    Friend WithEvents lblMarkupAmount As System.Windows.Forms.Label
    Friend WithEvents txtMarkupAmount As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCost As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents grpCurrentPrice As System.Windows.Forms.GroupBox
    Friend WithEvents lblNewPrice As System.Windows.Forms.Label
    Friend WithEvents txtNewPrice As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents chkFromCost As System.Windows.Forms.CheckBox
    Friend WithEvents grpType As System.Windows.Forms.GroupBox
    Friend WithEvents chkPercent As System.Windows.Forms.RadioButton
    Friend WithEvents chkFixedAmount As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpDirection As System.Windows.Forms.GroupBox
    Friend WithEvents chkUp As System.Windows.Forms.RadioButton
    Friend WithEvents chkDown As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tabAdjust As System.Windows.Forms.TabControl
    Friend WithEvents tabMarkup As System.Windows.Forms.TabPage
    Friend WithEvents tabMargin As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMarginAmount As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents txtCurrentMargin As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents lblCurrentMargin As System.Windows.Forms.Label
    Friend WithEvents tvwAttributes As POS.GlobalObjects.GuiLogic.TreeViewEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbtnAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAny As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnEverything As System.Windows.Forms.RadioButton

End Class
