<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Attributes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Attributes))
        Me.tsAttributes = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.grpAttributeList = New System.Windows.Forms.GroupBox()
        Me.tvwAttribute = New System.Windows.Forms.TreeView()
        Me.grpAttributeDetails = New System.Windows.Forms.GroupBox()
        Me.chkDefaultAttributeSelected = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboAttribute = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDescr = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.tsAttributes.SuspendLayout()
        Me.grpAttributeList.SuspendLayout()
        Me.grpAttributeDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsAttributes
        '
        Me.tsAttributes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsAttributes.AutoSize = False
        Me.tsAttributes.Dock = System.Windows.Forms.DockStyle.None
        Me.tsAttributes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsAttributes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnAdd, Me.btnEdit, Me.btnSave, Me.btnCancel, Me.btnDelete})
        Me.tsAttributes.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsAttributes.Location = New System.Drawing.Point(0, 0)
        Me.tsAttributes.Name = "tsAttributes"
        Me.tsAttributes.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.tsAttributes.Size = New System.Drawing.Size(548, 45)
        Me.tsAttributes.TabIndex = 10
        Me.tsAttributes.Text = "ToolStrip1"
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
        Me.btnRefresh.ToolTipText = "Refresh the Attribute List"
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
        Me.btnAdd.ToolTipText = "Add a new Attribute entry"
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
        Me.btnEdit.ToolTipText = "Edit selected Attribute entry"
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
        Me.btnSave.ToolTipText = "Save changes to a Attribute entry in edit mode"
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
        Me.btnDelete.ToolTipText = "Delete selected Attribute entry"
        '
        'grpAttributeList
        '
        Me.grpAttributeList.Controls.Add(Me.tvwAttribute)
        Me.grpAttributeList.Location = New System.Drawing.Point(12, 48)
        Me.grpAttributeList.Name = "grpAttributeList"
        Me.grpAttributeList.Size = New System.Drawing.Size(267, 389)
        Me.grpAttributeList.TabIndex = 11
        Me.grpAttributeList.TabStop = False
        Me.grpAttributeList.Text = "Attribute List"
        '
        'tvwAttribute
        '
        Me.tvwAttribute.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwAttribute.HideSelection = False
        Me.tvwAttribute.Location = New System.Drawing.Point(6, 19)
        Me.tvwAttribute.Name = "tvwAttribute"
        Me.tvwAttribute.Size = New System.Drawing.Size(255, 364)
        Me.tvwAttribute.TabIndex = 1
        '
        'grpAttributeDetails
        '
        Me.grpAttributeDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAttributeDetails.Controls.Add(Me.chkDefaultAttributeSelected)
        Me.grpAttributeDetails.Controls.Add(Me.Label2)
        Me.grpAttributeDetails.Controls.Add(Me.cboAttribute)
        Me.grpAttributeDetails.Controls.Add(Me.Label1)
        Me.grpAttributeDetails.Controls.Add(Me.lblDescr)
        Me.grpAttributeDetails.Controls.Add(Me.txtDescr)
        Me.grpAttributeDetails.Location = New System.Drawing.Point(285, 48)
        Me.grpAttributeDetails.Name = "grpAttributeDetails"
        Me.grpAttributeDetails.Size = New System.Drawing.Size(224, 188)
        Me.grpAttributeDetails.TabIndex = 12
        Me.grpAttributeDetails.TabStop = False
        Me.grpAttributeDetails.Text = "Attribute Details"
        '
        'chkDefaultAttributeSelected
        '
        Me.chkDefaultAttributeSelected.AutoSize = True
        Me.chkDefaultAttributeSelected.Enabled = False
        Me.chkDefaultAttributeSelected.Location = New System.Drawing.Point(6, 101)
        Me.chkDefaultAttributeSelected.Name = "chkDefaultAttributeSelected"
        Me.chkDefaultAttributeSelected.Size = New System.Drawing.Size(111, 17)
        Me.chkDefaultAttributeSelected.TabIndex = 11
        Me.chkDefaultAttributeSelected.Text = "Use for new Items"
        Me.chkDefaultAttributeSelected.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(6, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(212, 44)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Note: Select Group 'None' when creating a new Group."
        '
        'cboAttribute
        '
        Me.cboAttribute.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAttribute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAttribute.Enabled = False
        Me.cboAttribute.FormattingEnabled = True
        Me.cboAttribute.Location = New System.Drawing.Point(6, 35)
        Me.cboAttribute.Name = "cboAttribute"
        Me.cboAttribute.Size = New System.Drawing.Size(212, 21)
        Me.cboAttribute.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Group:"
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
        'txtDescr
        '
        Me.txtDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescr.Location = New System.Drawing.Point(6, 75)
        Me.txtDescr.MaxLength = 100
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.ReadOnly = True
        Me.txtDescr.Size = New System.Drawing.Size(212, 20)
        Me.txtDescr.TabIndex = 1
        '
        'Attributes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 449)
        Me.Controls.Add(Me.grpAttributeList)
        Me.Controls.Add(Me.grpAttributeDetails)
        Me.Controls.Add(Me.tsAttributes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Attributes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item Attributes - [Title]"
        Me.tsAttributes.ResumeLayout(False)
        Me.tsAttributes.PerformLayout()
        Me.grpAttributeList.ResumeLayout(False)
        Me.grpAttributeDetails.ResumeLayout(False)
        Me.grpAttributeDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tsAttributes As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpAttributeList As System.Windows.Forms.GroupBox
    Friend WithEvents tvwAttribute As System.Windows.Forms.TreeView
    Friend WithEvents grpAttributeDetails As System.Windows.Forms.GroupBox
    Friend WithEvents cboAttribute As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDescr As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkDefaultAttributeSelected As System.Windows.Forms.CheckBox
End Class
