<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemSearch))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbtnAny = New System.Windows.Forms.RadioButton
        Me.rbtnAll = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSearchSKU = New System.Windows.Forms.TextBox
        Me.txtSearchDescr = New System.Windows.Forms.TextBox
        Me.lblSearchDescr = New System.Windows.Forms.Label
        Me.lblSearchSku = New System.Windows.Forms.Label
        Me.lblHasAttributes = New System.Windows.Forms.Label
        Me.tvwAttributes = New POS.GlobalObjects.GuiLogic.TreeViewEx
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.dgResults = New POS.GlobalObjects.PagedDataGridView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.btnNumPad = New System.Windows.Forms.Button
        Me.pnlLeft.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(680, 465)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 46)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(599, 465)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 46)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "Select"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlLeft.Controls.Add(Me.Panel1)
        Me.pnlLeft.Controls.Add(Me.txtSearchSKU)
        Me.pnlLeft.Controls.Add(Me.txtSearchDescr)
        Me.pnlLeft.Controls.Add(Me.lblSearchDescr)
        Me.pnlLeft.Controls.Add(Me.lblSearchSku)
        Me.pnlLeft.Controls.Add(Me.lblHasAttributes)
        Me.pnlLeft.Controls.Add(Me.tvwAttributes)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlLeft.Size = New System.Drawing.Size(231, 460)
        Me.pnlLeft.TabIndex = 26
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rbtnAny)
        Me.Panel1.Controls.Add(Me.rbtnAll)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(4, 391)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel1.Size = New System.Drawing.Size(223, 65)
        Me.Panel1.TabIndex = 38
        '
        'rbtnAny
        '
        Me.rbtnAny.AutoSize = True
        Me.rbtnAny.Location = New System.Drawing.Point(8, 41)
        Me.rbtnAny.Name = "rbtnAny"
        Me.rbtnAny.Size = New System.Drawing.Size(43, 17)
        Me.rbtnAny.TabIndex = 7
        Me.rbtnAny.Text = "Any"
        Me.rbtnAny.UseVisualStyleBackColor = True
        '
        'rbtnAll
        '
        Me.rbtnAll.AutoSize = True
        Me.rbtnAll.Checked = True
        Me.rbtnAll.Location = New System.Drawing.Point(57, 41)
        Me.rbtnAll.Name = "rbtnAll"
        Me.rbtnAll.Size = New System.Drawing.Size(36, 17)
        Me.rbtnAll.TabIndex = 8
        Me.rbtnAll.TabStop = True
        Me.rbtnAll.Text = "All"
        Me.rbtnAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(2, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(217, 59)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Matches found will contain any or all of the criteria above."
        '
        'txtSearchSKU
        '
        Me.txtSearchSKU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchSKU.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSearchSKU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchSKU.Location = New System.Drawing.Point(7, 20)
        Me.txtSearchSKU.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.txtSearchSKU.MaxLength = 50
        Me.txtSearchSKU.Name = "txtSearchSKU"
        Me.txtSearchSKU.Size = New System.Drawing.Size(217, 20)
        Me.txtSearchSKU.TabIndex = 0
        '
        'txtSearchDescr
        '
        Me.txtSearchDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchDescr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSearchDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchDescr.Location = New System.Drawing.Point(7, 62)
        Me.txtSearchDescr.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.txtSearchDescr.MaxLength = 300
        Me.txtSearchDescr.Name = "txtSearchDescr"
        Me.txtSearchDescr.Size = New System.Drawing.Size(217, 20)
        Me.txtSearchDescr.TabIndex = 3
        '
        'lblSearchDescr
        '
        Me.lblSearchDescr.AutoSize = True
        Me.lblSearchDescr.Location = New System.Drawing.Point(7, 46)
        Me.lblSearchDescr.Name = "lblSearchDescr"
        Me.lblSearchDescr.Size = New System.Drawing.Size(112, 13)
        Me.lblSearchDescr.TabIndex = 32
        Me.lblSearchDescr.Text = "Description (contains):"
        '
        'lblSearchSku
        '
        Me.lblSearchSku.AutoSize = True
        Me.lblSearchSku.Location = New System.Drawing.Point(7, 4)
        Me.lblSearchSku.Name = "lblSearchSku"
        Me.lblSearchSku.Size = New System.Drawing.Size(119, 13)
        Me.lblSearchSku.TabIndex = 31
        Me.lblSearchSku.Text = "Item Number (contains):"
        '
        'lblHasAttributes
        '
        Me.lblHasAttributes.AutoSize = True
        Me.lblHasAttributes.Location = New System.Drawing.Point(7, 88)
        Me.lblHasAttributes.Name = "lblHasAttributes"
        Me.lblHasAttributes.Size = New System.Drawing.Size(137, 13)
        Me.lblHasAttributes.TabIndex = 28
        Me.lblHasAttributes.Text = "Has any of these Attributes:"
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
        Me.tvwAttributes.Location = New System.Drawing.Point(7, 104)
        Me.tvwAttributes.Name = "tvwAttributes"
        Me.tvwAttributes.ShowLines = False
        Me.tvwAttributes.ShowPlusMinus = False
        Me.tvwAttributes.Size = New System.Drawing.Size(217, 281)
        Me.tvwAttributes.TabIndex = 6
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(64, 465)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(119, 46)
        Me.btnSearch.TabIndex = 9
        Me.btnSearch.Text = "Search Inventory"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.White
        Me.pnlRight.Controls.Add(Me.dgResults)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Location = New System.Drawing.Point(235, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlRight.Size = New System.Drawing.Size(521, 460)
        Me.pnlRight.TabIndex = 27
        '
        'dgResults
        '
        Me.dgResults.BackColor = System.Drawing.Color.Transparent
        Me.dgResults.CurrentPage = 0
        Me.dgResults.DataSource = Nothing
        Me.dgResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResults.GridBorder = System.Drawing.SystemColors.ControlDark
        Me.dgResults.Location = New System.Drawing.Point(4, 4)
        Me.dgResults.Margin = New System.Windows.Forms.Padding(0)
        Me.dgResults.Name = "dgResults"
        Me.dgResults.Size = New System.Drawing.Size(513, 452)
        Me.dgResults.TabIndex = 26
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.pnlRight)
        Me.Panel3.Controls.Add(Me.Splitter1)
        Me.Panel3.Controls.Add(Me.pnlLeft)
        Me.Panel3.Location = New System.Drawing.Point(-1, -1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(756, 460)
        Me.Panel3.TabIndex = 28
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(231, 0)
        Me.Splitter1.MinExtra = 450
        Me.Splitter1.MinSize = 200
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 460)
        Me.Splitter1.TabIndex = 28
        Me.Splitter1.TabStop = False
        '
        'btnNumPad
        '
        Me.btnNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNumPad.Location = New System.Drawing.Point(12, 465)
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Padding = New System.Windows.Forms.Padding(3)
        Me.btnNumPad.Size = New System.Drawing.Size(46, 46)
        Me.btnNumPad.TabIndex = 12
        Me.btnNumPad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNumPad.UseVisualStyleBackColor = True
        '
        'ItemSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(767, 523)
        Me.Controls.Add(Me.btnNumPad)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "ItemSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item Search"
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlRight.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblSearchDescr As System.Windows.Forms.Label
    Friend WithEvents txtSearchDescr As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchSKU As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchSku As System.Windows.Forms.Label
    Friend WithEvents lblHasAttributes As System.Windows.Forms.Label
    Friend WithEvents tvwAttributes As POS.GlobalObjects.GuiLogic.TreeViewEx
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbtnAny As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents dgResults As POS.GlobalObjects.PagedDataGridView
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnNumPad As System.Windows.Forms.Button
End Class
