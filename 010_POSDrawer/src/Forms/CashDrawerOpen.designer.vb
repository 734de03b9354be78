Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CashDrawerOpen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CashDrawerOpen))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkDontShow = New System.Windows.Forms.CheckBox
        Me.txtStartingAmount = New POS.GlobalObjects.GuiLogic.DecimalTextBox
        Me.chkSaveNewAmount = New System.Windows.Forms.CheckBox
        Me.btnNumPad = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(224, 118)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 46)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(143, 118)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 46)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Enter/Confirm Starting Amount:"
        '
        'chkDontShow
        '
        Me.chkDontShow.AutoSize = True
        Me.chkDontShow.Location = New System.Drawing.Point(12, 90)
        Me.chkDontShow.Name = "chkDontShow"
        Me.chkDontShow.Size = New System.Drawing.Size(137, 17)
        Me.chkDontShow.TabIndex = 3
        Me.chkDontShow.Text = "Do not show this again."
        Me.chkDontShow.UseVisualStyleBackColor = True
        '
        'txtStartingAmount
        '
        Me.txtStartingAmount.DecimalPlaces = 2
        Me.txtStartingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartingAmount.Location = New System.Drawing.Point(12, 32)
        Me.txtStartingAmount.Name = "txtStartingAmount"
        Me.txtStartingAmount.Size = New System.Drawing.Size(121, 29)
        Me.txtStartingAmount.TabIndex = 4
        Me.txtStartingAmount.Text = "0.00"
        Me.txtStartingAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkSaveNewAmount
        '
        Me.chkSaveNewAmount.AutoSize = True
        Me.chkSaveNewAmount.Location = New System.Drawing.Point(12, 67)
        Me.chkSaveNewAmount.Name = "chkSaveNewAmount"
        Me.chkSaveNewAmount.Size = New System.Drawing.Size(203, 17)
        Me.chkSaveNewAmount.TabIndex = 5
        Me.chkSaveNewAmount.Text = "Save this as the new starting amount."
        Me.chkSaveNewAmount.UseVisualStyleBackColor = True
        '
        'btnNumPad
        '
        Me.btnNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.Location = New System.Drawing.Point(12, 118)
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Size = New System.Drawing.Size(46, 46)
        Me.btnNumPad.TabIndex = 6
        Me.btnNumPad.UseVisualStyleBackColor = True
        '
        'CashDrawerOpen
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(311, 176)
        Me.Controls.Add(Me.btnNumPad)
        Me.Controls.Add(Me.chkSaveNewAmount)
        Me.Controls.Add(Me.txtStartingAmount)
        Me.Controls.Add(Me.chkDontShow)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CashDrawerOpen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open Cash Drawer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkDontShow As System.Windows.Forms.CheckBox
    Friend WithEvents txtStartingAmount As POS.GlobalObjects.GuiLogic.DecimalTextBox
    Friend WithEvents chkSaveNewAmount As System.Windows.Forms.CheckBox
    Friend WithEvents btnNumPad As System.Windows.Forms.Button
End Class
End Namespace
