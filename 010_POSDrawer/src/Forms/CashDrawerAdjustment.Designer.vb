Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CashDrawerAdjustment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CashDrawerAdjustment))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.rdoAdd = New System.Windows.Forms.RadioButton
        Me.rdoRemove = New System.Windows.Forms.RadioButton
        Me.rdoCheck = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtAdjustmentAmount = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.btnNumPad = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Adjustment Amount:"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(267, 109)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 46)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(348, 109)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 46)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rdoAdd
        '
        Me.rdoAdd.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoAdd.Checked = True
        Me.rdoAdd.Image = CType(resources.GetObject("rdoAdd.Image"), System.Drawing.Image)
        Me.rdoAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdoAdd.Location = New System.Drawing.Point(6, 19)
        Me.rdoAdd.Name = "rdoAdd"
        Me.rdoAdd.Size = New System.Drawing.Size(129, 46)
        Me.rdoAdd.TabIndex = 1
        Me.rdoAdd.TabStop = True
        Me.rdoAdd.Text = "Add Cash"
        Me.rdoAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoAdd.UseVisualStyleBackColor = True
        '
        'rdoRemove
        '
        Me.rdoRemove.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoRemove.Image = CType(resources.GetObject("rdoRemove.Image"), System.Drawing.Image)
        Me.rdoRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdoRemove.Location = New System.Drawing.Point(141, 19)
        Me.rdoRemove.Name = "rdoRemove"
        Me.rdoRemove.Size = New System.Drawing.Size(129, 46)
        Me.rdoRemove.TabIndex = 2
        Me.rdoRemove.Text = "Remove Cash"
        Me.rdoRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoRemove.UseVisualStyleBackColor = True
        '
        'rdoCheck
        '
        Me.rdoCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCheck.Image = CType(resources.GetObject("rdoCheck.Image"), System.Drawing.Image)
        Me.rdoCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdoCheck.Location = New System.Drawing.Point(276, 19)
        Me.rdoCheck.Name = "rdoCheck"
        Me.rdoCheck.Size = New System.Drawing.Size(129, 46)
        Me.rdoCheck.TabIndex = 3
        Me.rdoCheck.Text = "Cash Check"
        Me.rdoCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoCheck.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rdoAdd)
        Me.GroupBox1.Controls.Add(Me.rdoCheck)
        Me.GroupBox1.Controls.Add(Me.rdoRemove)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(411, 72)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Adjustment Type"
        '
        'txtAdjustmentAmount
        '
        Me.txtAdjustmentAmount.DecimalPlaces = 2
        Me.txtAdjustmentAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjustmentAmount.Location = New System.Drawing.Point(12, 115)
        Me.txtAdjustmentAmount.Name = "txtAdjustmentAmount"
        Me.txtAdjustmentAmount.Size = New System.Drawing.Size(156, 29)
        Me.txtAdjustmentAmount.TabIndex = 0
        Me.txtAdjustmentAmount.Text = "0.00"
        Me.txtAdjustmentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNumPad
        '
        Me.btnNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.Location = New System.Drawing.Point(215, 109)
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Size = New System.Drawing.Size(46, 46)
        Me.btnNumPad.TabIndex = 15
        Me.btnNumPad.UseVisualStyleBackColor = True
        '
        'CashDrawerAdjustment
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(435, 167)
        Me.Controls.Add(Me.btnNumPad)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtAdjustmentAmount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CashDrawerAdjustment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cash Drawer Adjustment"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtAdjustmentAmount As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdoAdd As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRemove As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCheck As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNumPad As System.Windows.Forms.Button
End Class
End Namespace
