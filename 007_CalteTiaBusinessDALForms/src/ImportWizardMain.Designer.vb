<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportWizardMain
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblFileTypeSelected = New System.Windows.Forms.Label
        Me.grpAlignment = New System.Windows.Forms.GroupBox
        Me.rdoAlignFixedWidth = New System.Windows.Forms.RadioButton
        Me.rdoAlignDelimited = New System.Windows.Forms.RadioButton
        Me.lblQualifier = New System.Windows.Forms.Label
        Me.cboQualifier = New System.Windows.Forms.ComboBox
        Me.chkFirstRowIsHeader = New System.Windows.Forms.CheckBox
        Me.grpSep = New System.Windows.Forms.GroupBox
        Me.txtSepOther = New System.Windows.Forms.TextBox
        Me.rdoSepOther = New System.Windows.Forms.RadioButton
        Me.rdoSepSpace = New System.Windows.Forms.RadioButton
        Me.rdpSepComma = New System.Windows.Forms.RadioButton
        Me.rdoSepSemicolon = New System.Windows.Forms.RadioButton
        Me.rdoSepTab = New System.Windows.Forms.RadioButton
        Me.btnFileBrowse = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblLoading = New System.Windows.Forms.Label
        Me.dgPreview = New System.Windows.Forms.DataGridView
        Me.btnPreview = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.grpAlignment.SuspendLayout()
        Me.grpSep.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(605, 438)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(524, 438)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 14
        Me.btnNext.Text = "Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "File:"
        '
        'txtFile
        '
        Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtFile.Location = New System.Drawing.Point(88, 19)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(538, 20)
        Me.txtFile.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblFileTypeSelected)
        Me.GroupBox1.Controls.Add(Me.grpAlignment)
        Me.GroupBox1.Controls.Add(Me.lblQualifier)
        Me.GroupBox1.Controls.Add(Me.cboQualifier)
        Me.GroupBox1.Controls.Add(Me.chkFirstRowIsHeader)
        Me.GroupBox1.Controls.Add(Me.grpSep)
        Me.GroupBox1.Controls.Add(Me.btnFileBrowse)
        Me.GroupBox1.Controls.Add(Me.txtFile)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(668, 167)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File to Import"
        '
        'lblFileTypeSelected
        '
        Me.lblFileTypeSelected.AutoSize = True
        Me.lblFileTypeSelected.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblFileTypeSelected.Location = New System.Drawing.Point(85, 42)
        Me.lblFileTypeSelected.Name = "lblFileTypeSelected"
        Me.lblFileTypeSelected.Size = New System.Drawing.Size(101, 13)
        Me.lblFileTypeSelected.TabIndex = 12
        Me.lblFileTypeSelected.Text = "[File Type Selected]"
        '
        'grpAlignment
        '
        Me.grpAlignment.Controls.Add(Me.rdoAlignFixedWidth)
        Me.grpAlignment.Controls.Add(Me.rdoAlignDelimited)
        Me.grpAlignment.Location = New System.Drawing.Point(6, 58)
        Me.grpAlignment.Name = "grpAlignment"
        Me.grpAlignment.Size = New System.Drawing.Size(353, 72)
        Me.grpAlignment.TabIndex = 11
        Me.grpAlignment.TabStop = False
        Me.grpAlignment.Text = "Alignment"
        '
        'rdoAlignFixedWidth
        '
        Me.rdoAlignFixedWidth.AutoSize = True
        Me.rdoAlignFixedWidth.Location = New System.Drawing.Point(9, 42)
        Me.rdoAlignFixedWidth.Name = "rdoAlignFixedWidth"
        Me.rdoAlignFixedWidth.Size = New System.Drawing.Size(330, 17)
        Me.rdoAlignFixedWidth.TabIndex = 3
        Me.rdoAlignFixedWidth.Text = "Fixed-Width - Aligned by a fixed number of chracters in each field"
        Me.rdoAlignFixedWidth.UseVisualStyleBackColor = True
        Me.rdoAlignFixedWidth.Visible = False
        '
        'rdoAlignDelimited
        '
        Me.rdoAlignDelimited.AutoSize = True
        Me.rdoAlignDelimited.Checked = True
        Me.rdoAlignDelimited.Location = New System.Drawing.Point(9, 19)
        Me.rdoAlignDelimited.Name = "rdoAlignDelimited"
        Me.rdoAlignDelimited.Size = New System.Drawing.Size(284, 17)
        Me.rdoAlignDelimited.TabIndex = 2
        Me.rdoAlignDelimited.TabStop = True
        Me.rdoAlignDelimited.Text = "Delimited - Uses a common character to separate fields"
        Me.rdoAlignDelimited.UseVisualStyleBackColor = True
        '
        'lblQualifier
        '
        Me.lblQualifier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQualifier.AutoSize = True
        Me.lblQualifier.Location = New System.Drawing.Point(515, 139)
        Me.lblQualifier.Name = "lblQualifier"
        Me.lblQualifier.Size = New System.Drawing.Size(72, 13)
        Me.lblQualifier.TabIndex = 10
        Me.lblQualifier.Text = "Text Qualifier:"
        '
        'cboQualifier
        '
        Me.cboQualifier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQualifier.FormattingEnabled = True
        Me.cboQualifier.Items.AddRange(New Object() {"", """", "'"})
        Me.cboQualifier.Location = New System.Drawing.Point(593, 136)
        Me.cboQualifier.Name = "cboQualifier"
        Me.cboQualifier.Size = New System.Drawing.Size(63, 21)
        Me.cboQualifier.TabIndex = 11
        '
        'chkFirstRowIsHeader
        '
        Me.chkFirstRowIsHeader.AutoSize = True
        Me.chkFirstRowIsHeader.Location = New System.Drawing.Point(6, 138)
        Me.chkFirstRowIsHeader.Name = "chkFirstRowIsHeader"
        Me.chkFirstRowIsHeader.Size = New System.Drawing.Size(164, 17)
        Me.chkFirstRowIsHeader.TabIndex = 10
        Me.chkFirstRowIsHeader.Text = "First row contains field names"
        Me.chkFirstRowIsHeader.UseVisualStyleBackColor = True
        '
        'grpSep
        '
        Me.grpSep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSep.Controls.Add(Me.txtSepOther)
        Me.grpSep.Controls.Add(Me.rdoSepOther)
        Me.grpSep.Controls.Add(Me.rdoSepSpace)
        Me.grpSep.Controls.Add(Me.rdpSepComma)
        Me.grpSep.Controls.Add(Me.rdoSepSemicolon)
        Me.grpSep.Controls.Add(Me.rdoSepTab)
        Me.grpSep.Location = New System.Drawing.Point(365, 58)
        Me.grpSep.Name = "grpSep"
        Me.grpSep.Size = New System.Drawing.Size(291, 72)
        Me.grpSep.TabIndex = 7
        Me.grpSep.TabStop = False
        Me.grpSep.Text = "Field Separator"
        '
        'txtSepOther
        '
        Me.txtSepOther.Location = New System.Drawing.Point(137, 42)
        Me.txtSepOther.MaxLength = 1
        Me.txtSepOther.Name = "txtSepOther"
        Me.txtSepOther.Size = New System.Drawing.Size(29, 20)
        Me.txtSepOther.TabIndex = 9
        '
        'rdoSepOther
        '
        Me.rdoSepOther.AutoSize = True
        Me.rdoSepOther.Location = New System.Drawing.Point(80, 42)
        Me.rdoSepOther.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.rdoSepOther.Name = "rdoSepOther"
        Me.rdoSepOther.Size = New System.Drawing.Size(51, 17)
        Me.rdoSepOther.TabIndex = 8
        Me.rdoSepOther.Text = "Other"
        Me.rdoSepOther.UseVisualStyleBackColor = True
        '
        'rdoSepSpace
        '
        Me.rdoSepSpace.AutoSize = True
        Me.rdoSepSpace.Location = New System.Drawing.Point(6, 42)
        Me.rdoSepSpace.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.rdoSepSpace.Name = "rdoSepSpace"
        Me.rdoSepSpace.Size = New System.Drawing.Size(56, 17)
        Me.rdoSepSpace.TabIndex = 7
        Me.rdoSepSpace.Text = "Space"
        Me.rdoSepSpace.UseVisualStyleBackColor = True
        '
        'rdpSepComma
        '
        Me.rdpSepComma.AutoSize = True
        Me.rdpSepComma.Checked = True
        Me.rdpSepComma.Location = New System.Drawing.Point(172, 19)
        Me.rdpSepComma.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.rdpSepComma.Name = "rdpSepComma"
        Me.rdpSepComma.Size = New System.Drawing.Size(60, 17)
        Me.rdpSepComma.TabIndex = 6
        Me.rdpSepComma.TabStop = True
        Me.rdpSepComma.Text = "Comma"
        Me.rdpSepComma.UseVisualStyleBackColor = True
        '
        'rdoSepSemicolon
        '
        Me.rdoSepSemicolon.AutoSize = True
        Me.rdoSepSemicolon.Location = New System.Drawing.Point(80, 18)
        Me.rdoSepSemicolon.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.rdoSepSemicolon.Name = "rdoSepSemicolon"
        Me.rdoSepSemicolon.Size = New System.Drawing.Size(74, 17)
        Me.rdoSepSemicolon.TabIndex = 5
        Me.rdoSepSemicolon.Text = "Semicolon"
        Me.rdoSepSemicolon.UseVisualStyleBackColor = True
        '
        'rdoSepTab
        '
        Me.rdoSepTab.AutoSize = True
        Me.rdoSepTab.Location = New System.Drawing.Point(6, 19)
        Me.rdoSepTab.Name = "rdoSepTab"
        Me.rdoSepTab.Size = New System.Drawing.Size(44, 17)
        Me.rdoSepTab.TabIndex = 4
        Me.rdoSepTab.Text = "Tab"
        Me.rdoSepTab.UseVisualStyleBackColor = True
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileBrowse.Location = New System.Drawing.Point(632, 17)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(24, 23)
        Me.btnFileBrowse.TabIndex = 1
        Me.btnFileBrowse.Text = "..."
        Me.btnFileBrowse.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblLoading)
        Me.GroupBox2.Controls.Add(Me.dgPreview)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 214)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(668, 212)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Preview"
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLoading.AutoSize = True
        Me.lblLoading.BackColor = System.Drawing.SystemColors.Info
        Me.lblLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLoading.Location = New System.Drawing.Point(246, 95)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Padding = New System.Windows.Forms.Padding(10)
        Me.lblLoading.Size = New System.Drawing.Size(176, 35)
        Me.lblLoading.TabIndex = 1
        Me.lblLoading.Text = "Please wait, creating preview..."
        Me.lblLoading.Visible = False
        '
        'dgPreview
        '
        Me.dgPreview.AllowUserToAddRows = False
        Me.dgPreview.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Honeydew
        Me.dgPreview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgPreview.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPreview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgPreview.Location = New System.Drawing.Point(6, 19)
        Me.dgPreview.Name = "dgPreview"
        Me.dgPreview.Size = New System.Drawing.Size(656, 187)
        Me.dgPreview.TabIndex = 13
        '
        'btnPreview
        '
        Me.btnPreview.Enabled = False
        Me.btnPreview.Location = New System.Drawing.Point(12, 185)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(112, 23)
        Me.btnPreview.TabIndex = 12
        Me.btnPreview.Text = "Refresh Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'ImportWizardMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(692, 473)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimumSize = New System.Drawing.Size(650, 400)
        Me.Name = "ImportWizardMain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Wizard - Source File & Format"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpAlignment.ResumeLayout(False)
        Me.grpAlignment.PerformLayout()
        Me.grpSep.ResumeLayout(False)
        Me.grpSep.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSep As System.Windows.Forms.GroupBox
    Friend WithEvents txtSepOther As System.Windows.Forms.TextBox
    Friend WithEvents rdoSepOther As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSepSpace As System.Windows.Forms.RadioButton
    Friend WithEvents rdpSepComma As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSepSemicolon As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSepTab As System.Windows.Forms.RadioButton
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents lblQualifier As System.Windows.Forms.Label
    Friend WithEvents cboQualifier As System.Windows.Forms.ComboBox
    Friend WithEvents chkFirstRowIsHeader As System.Windows.Forms.CheckBox
    Friend WithEvents grpAlignment As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAlignFixedWidth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAlignDelimited As System.Windows.Forms.RadioButton
    Friend WithEvents lblFileTypeSelected As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents dgPreview As System.Windows.Forms.DataGridView
    Friend WithEvents lblLoading As System.Windows.Forms.Label
End Class
