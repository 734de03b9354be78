<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenTransaction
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OpenTransaction))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.PagedDataGridView1 = New POS.GlobalObjects.PagedDataGridView
        Me.txtCustSearch = New POS.GlobalObjects.GuiLogic.SearchTextBox
        Me.txtTranNumber = New System.Windows.Forms.TextBox
        Me.lblTranNumber = New System.Windows.Forms.Label
        Me.grpFilter = New System.Windows.Forms.GroupBox
        Me.btnNumPad = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnReprint = New System.Windows.Forms.Button
        Me.grpFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(347, 354)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 46)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(269, 354)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 46)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        '
        'PagedDataGridView1
        '
        Me.PagedDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PagedDataGridView1.BackColor = System.Drawing.SystemColors.Control
        Me.PagedDataGridView1.CurrentPage = 0
        Me.PagedDataGridView1.DataSource = Nothing
        Me.PagedDataGridView1.GridBorder = System.Drawing.SystemColors.ControlDark
        Me.PagedDataGridView1.Location = New System.Drawing.Point(12, 66)
        Me.PagedDataGridView1.Margin = New System.Windows.Forms.Padding(0)
        Me.PagedDataGridView1.Name = "PagedDataGridView1"
        Me.PagedDataGridView1.Size = New System.Drawing.Size(410, 282)
        Me.PagedDataGridView1.TabIndex = 0
        '
        'txtCustSearch
        '
        Me.txtCustSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtCustSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustSearch.Image = CType(resources.GetObject("txtCustSearch.Image"), System.Drawing.Image)
        Me.txtCustSearch.Location = New System.Drawing.Point(170, 16)
        Me.txtCustSearch.MaximumSize = New System.Drawing.Size(220, 26)
        Me.txtCustSearch.MaxLength = 100
        Me.txtCustSearch.Name = "txtCustSearch"
        Me.txtCustSearch.Size = New System.Drawing.Size(170, 26)
        Me.txtCustSearch.TabIndex = 2
        '
        'txtTranNumber
        '
        Me.txtTranNumber.Location = New System.Drawing.Point(54, 19)
        Me.txtTranNumber.Name = "txtTranNumber"
        Me.txtTranNumber.Size = New System.Drawing.Size(101, 20)
        Me.txtTranNumber.TabIndex = 1
        '
        'lblTranNumber
        '
        Me.lblTranNumber.AutoSize = True
        Me.lblTranNumber.Location = New System.Drawing.Point(6, 22)
        Me.lblTranNumber.Name = "lblTranNumber"
        Me.lblTranNumber.Size = New System.Drawing.Size(42, 13)
        Me.lblTranNumber.TabIndex = 3
        Me.lblTranNumber.Text = "Tran #:"
        '
        'grpFilter
        '
        Me.grpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFilter.Controls.Add(Me.lblTranNumber)
        Me.grpFilter.Controls.Add(Me.txtTranNumber)
        Me.grpFilter.Controls.Add(Me.txtCustSearch)
        Me.grpFilter.Location = New System.Drawing.Point(12, 12)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(410, 48)
        Me.grpFilter.TabIndex = 3
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Transaction Filter"
        '
        'btnNumPad
        '
        Me.btnNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNumPad.BackColor = System.Drawing.SystemColors.Control
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNumPad.Location = New System.Drawing.Point(12, 354)
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Padding = New System.Windows.Forms.Padding(3)
        Me.btnNumPad.Size = New System.Drawing.Size(45, 46)
        Me.btnNumPad.TabIndex = 3
        Me.btnNumPad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNumPad.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(63, 354)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 46)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnReprint
        '
        Me.btnReprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReprint.Enabled = False
        Me.btnReprint.Image = CType(resources.GetObject("btnReprint.Image"), System.Drawing.Image)
        Me.btnReprint.Location = New System.Drawing.Point(144, 354)
        Me.btnReprint.Name = "btnReprint"
        Me.btnReprint.Size = New System.Drawing.Size(90, 46)
        Me.btnReprint.TabIndex = 5
        Me.btnReprint.Text = "Receipt"
        Me.btnReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReprint.UseVisualStyleBackColor = True
        '
        'OpenTransaction
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 412)
        Me.Controls.Add(Me.btnReprint)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.PagedDataGridView1)
        Me.Controls.Add(Me.btnNumPad)
        Me.Controls.Add(Me.grpFilter)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 300)
        Me.Name = "OpenTransaction"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open Transaction"
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PagedDataGridView1 As POS.GlobalObjects.PagedDataGridView
    Friend WithEvents txtCustSearch As POS.GlobalObjects.GuiLogic.SearchTextBox
    Friend WithEvents txtTranNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTranNumber As System.Windows.Forms.Label
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Private WithEvents btnNumPad As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnReprint As System.Windows.Forms.Button
End Class
