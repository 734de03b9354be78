<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesTax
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SalesTax))
        Me.tvwSalesTax = New System.Windows.Forms.TreeView
        Me.txtDescr = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTaxPercent = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSalesTax = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTaxAmount = New System.Windows.Forms.Label
        Me.lblDescr = New System.Windows.Forms.Label
        Me.grpSalesTax = New System.Windows.Forms.GroupBox
        Me.tsSalesTax = New System.Windows.Forms.ToolStrip
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnAdd = New System.Windows.Forms.ToolStripButton
        Me.btnEdit = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.btnCancel = New System.Windows.Forms.ToolStripButton
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1.SuspendLayout()
        Me.grpSalesTax.SuspendLayout()
        Me.tsSalesTax.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvwSalesTax
        '
        Me.tvwSalesTax.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwSalesTax.HideSelection = False
        Me.tvwSalesTax.Location = New System.Drawing.Point(6, 19)
        Me.tvwSalesTax.Name = "tvwSalesTax"
        Me.tvwSalesTax.Size = New System.Drawing.Size(191, 199)
        Me.tvwSalesTax.TabIndex = 1
        '
        'txtDescr
        '
        Me.txtDescr.Location = New System.Drawing.Point(6, 75)
        Me.txtDescr.MaxLength = 50
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.ReadOnly = True
        Me.txtDescr.Size = New System.Drawing.Size(188, 20)
        Me.txtDescr.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTaxPercent)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboSalesTax)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblTaxAmount)
        Me.GroupBox1.Controls.Add(Me.lblDescr)
        Me.GroupBox1.Controls.Add(Me.txtDescr)
        Me.GroupBox1.Location = New System.Drawing.Point(221, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 224)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sales Tax Details"
        '
        'txtTaxPercent
        '
        Me.txtTaxPercent.DecimalPlaces = 4
        Me.txtTaxPercent.Location = New System.Drawing.Point(6, 114)
        Me.txtTaxPercent.Name = "txtTaxPercent"
        Me.txtTaxPercent.ReadOnly = True
        Me.txtTaxPercent.Size = New System.Drawing.Size(98, 20)
        Me.txtTaxPercent.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(6, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 55)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Note: Tax Group amount will adjust automatically when detailed tax entries are ad" & _
            "justed."
        '
        'cboSalesTax
        '
        Me.cboSalesTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesTax.Enabled = False
        Me.cboSalesTax.FormattingEnabled = True
        Me.cboSalesTax.Location = New System.Drawing.Point(6, 35)
        Me.cboSalesTax.Name = "cboSalesTax"
        Me.cboSalesTax.Size = New System.Drawing.Size(188, 21)
        Me.cboSalesTax.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Tax Group:"
        '
        'lblTaxAmount
        '
        Me.lblTaxAmount.AutoSize = True
        Me.lblTaxAmount.Location = New System.Drawing.Point(6, 98)
        Me.lblTaxAmount.Name = "lblTaxAmount"
        Me.lblTaxAmount.Size = New System.Drawing.Size(78, 13)
        Me.lblTaxAmount.TabIndex = 6
        Me.lblTaxAmount.Text = "Tax % Amount:"
        '
        'lblDescr
        '
        Me.lblDescr.AutoSize = True
        Me.lblDescr.Location = New System.Drawing.Point(6, 59)
        Me.lblDescr.Name = "lblDescr"
        Me.lblDescr.Size = New System.Drawing.Size(63, 13)
        Me.lblDescr.TabIndex = 5
        Me.lblDescr.Text = "Description:"
        '
        'grpSalesTax
        '
        Me.grpSalesTax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpSalesTax.Controls.Add(Me.tvwSalesTax)
        Me.grpSalesTax.Location = New System.Drawing.Point(12, 48)
        Me.grpSalesTax.Name = "grpSalesTax"
        Me.grpSalesTax.Size = New System.Drawing.Size(203, 224)
        Me.grpSalesTax.TabIndex = 1
        Me.grpSalesTax.TabStop = False
        Me.grpSalesTax.Text = "Sales Tax List"
        '
        'tsSalesTax
        '
        Me.tsSalesTax.AutoSize = False
        Me.tsSalesTax.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSalesTax.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSalesTax.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnAdd, Me.btnEdit, Me.btnSave, Me.btnCancel, Me.btnDelete})
        Me.tsSalesTax.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSalesTax.Location = New System.Drawing.Point(0, 0)
        Me.tsSalesTax.Name = "tsSalesTax"
        Me.tsSalesTax.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.tsSalesTax.Size = New System.Drawing.Size(446, 45)
        Me.tsSalesTax.TabIndex = 9
        Me.tsSalesTax.Text = "ToolStrip1"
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
        Me.btnRefresh.ToolTipText = "Refresh the Sales Tax List"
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
        Me.btnAdd.ToolTipText = "Add a new tax entry"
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
        Me.btnEdit.ToolTipText = "Edit selected tax entry"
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
        Me.btnSave.ToolTipText = "Save changes to a tax entry in edit mode"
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
        Me.btnCancel.ToolTipText = "Cancel edit mode"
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
        Me.btnDelete.ToolTipText = "Delete selected tax entry"
        '
        'SalesTax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(433, 284)
        Me.Controls.Add(Me.tsSalesTax)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpSalesTax)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SalesTax"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Tax - [Title]"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpSalesTax.ResumeLayout(False)
        Me.tsSalesTax.ResumeLayout(False)
        Me.tsSalesTax.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvwSalesTax As System.Windows.Forms.TreeView
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSalesTax As System.Windows.Forms.GroupBox
    Friend WithEvents lblTaxAmount As System.Windows.Forms.Label
    Friend WithEvents lblDescr As System.Windows.Forms.Label
    Friend WithEvents tsSalesTax As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboSalesTax As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTaxPercent As POS.GlobalObjects.GuiLogic.DecimalTextBox
End Class
