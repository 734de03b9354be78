<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransactionHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransactionHistory))
        Me.grpFilter = New System.Windows.Forms.GroupBox
        Me.lblTranNumber = New System.Windows.Forms.Label
        Me.txtTranNumber = New System.Windows.Forms.TextBox
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblBeginDate = New System.Windows.Forms.Label
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtpBeginDate = New System.Windows.Forms.DateTimePicker
        Me.txtCustSearch = New POS.GlobalObjects.GuiLogic.SearchTextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnReprint = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnRefund = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.PagedDataGridView1 = New POS.GlobalObjects.PagedDataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnVoid = New System.Windows.Forms.Button
        Me.btnNumPad = New System.Windows.Forms.Button
        Me.grpFilter.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFilter
        '
        Me.grpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFilter.Controls.Add(Me.lblTranNumber)
        Me.grpFilter.Controls.Add(Me.txtTranNumber)
        Me.grpFilter.Controls.Add(Me.lblEndDate)
        Me.grpFilter.Controls.Add(Me.lblBeginDate)
        Me.grpFilter.Controls.Add(Me.dtpEndDate)
        Me.grpFilter.Controls.Add(Me.dtpBeginDate)
        Me.grpFilter.Controls.Add(Me.txtCustSearch)
        Me.grpFilter.Location = New System.Drawing.Point(12, 12)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(760, 48)
        Me.grpFilter.TabIndex = 0
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Transaction Filter"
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
        'txtTranNumber
        '
        Me.txtTranNumber.Location = New System.Drawing.Point(54, 19)
        Me.txtTranNumber.Name = "txtTranNumber"
        Me.txtTranNumber.Size = New System.Drawing.Size(101, 20)
        Me.txtTranNumber.TabIndex = 0
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(588, 22)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(55, 13)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "End Date:"
        '
        'lblBeginDate
        '
        Me.lblBeginDate.AutoSize = True
        Me.lblBeginDate.Location = New System.Drawing.Point(404, 22)
        Me.lblBeginDate.Name = "lblBeginDate"
        Me.lblBeginDate.Size = New System.Drawing.Size(66, 13)
        Me.lblBeginDate.TabIndex = 2
        Me.lblBeginDate.Text = "Begin Date: "
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(649, 19)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(101, 20)
        Me.dtpEndDate.TabIndex = 3
        '
        'dtpBeginDate
        '
        Me.dtpBeginDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBeginDate.Location = New System.Drawing.Point(476, 19)
        Me.dtpBeginDate.Name = "dtpBeginDate"
        Me.dtpBeginDate.Size = New System.Drawing.Size(101, 20)
        Me.dtpBeginDate.TabIndex = 2
        '
        'txtCustSearch
        '
        Me.txtCustSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtCustSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustSearch.Image = CType(resources.GetObject("txtCustSearch.Image"), System.Drawing.Image)
        Me.txtCustSearch.Location = New System.Drawing.Point(170, 16)
        Me.txtCustSearch.MaxLength = 100
        Me.txtCustSearch.Name = "txtCustSearch"
        Me.txtCustSearch.Size = New System.Drawing.Size(222, 26)
        Me.txtCustSearch.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(616, 382)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 46)
        Me.btnSearch.TabIndex = 9
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnReprint
        '
        Me.btnReprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReprint.Enabled = False
        Me.btnReprint.Image = CType(resources.GetObject("btnReprint.Image"), System.Drawing.Image)
        Me.btnReprint.Location = New System.Drawing.Point(66, 382)
        Me.btnReprint.Name = "btnReprint"
        Me.btnReprint.Size = New System.Drawing.Size(157, 46)
        Me.btnReprint.TabIndex = 6
        Me.btnReprint.Text = "View/ Reprint Receipt"
        Me.btnReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReprint.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(697, 382)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 46)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnRefund
        '
        Me.btnRefund.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefund.Enabled = False
        Me.btnRefund.Location = New System.Drawing.Point(229, 382)
        Me.btnRefund.Name = "btnRefund"
        Me.btnRefund.Size = New System.Drawing.Size(125, 46)
        Me.btnRefund.TabIndex = 7
        Me.btnRefund.Text = "Issue Refund"
        Me.btnRefund.UseVisualStyleBackColor = True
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
        Me.PagedDataGridView1.Location = New System.Drawing.Point(3, 16)
        Me.PagedDataGridView1.Margin = New System.Windows.Forms.Padding(0)
        Me.PagedDataGridView1.Name = "PagedDataGridView1"
        Me.PagedDataGridView1.Size = New System.Drawing.Size(754, 291)
        Me.PagedDataGridView1.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PagedDataGridView1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 310)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transactions"
        '
        'btnVoid
        '
        Me.btnVoid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnVoid.Enabled = False
        Me.btnVoid.Location = New System.Drawing.Point(360, 382)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(125, 46)
        Me.btnVoid.TabIndex = 8
        Me.btnVoid.Text = "Void Transaction"
        Me.btnVoid.UseVisualStyleBackColor = True
        '
        'btnNumPad
        '
        Me.btnNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNumPad.BackColor = System.Drawing.SystemColors.Control
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNumPad.Location = New System.Drawing.Point(15, 382)
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Padding = New System.Windows.Forms.Padding(3)
        Me.btnNumPad.Size = New System.Drawing.Size(45, 46)
        Me.btnNumPad.TabIndex = 11
        Me.btnNumPad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNumPad.UseVisualStyleBackColor = True
        '
        'TransactionHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(784, 440)
        Me.Controls.Add(Me.btnNumPad)
        Me.Controls.Add(Me.btnVoid)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnRefund)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnReprint)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.grpFilter)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 400)
        Me.Name = "TransactionHistory"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transaction History"
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblBeginDate As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpBeginDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblTranNumber As System.Windows.Forms.Label
    Friend WithEvents txtTranNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnReprint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRefund As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PagedDataGridView1 As POS.GlobalObjects.PagedDataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnVoid As System.Windows.Forms.Button
    Private WithEvents btnNumPad As System.Windows.Forms.Button
    Friend WithEvents txtCustSearch As POS.GlobalObjects.GuiLogic.SearchTextBox
End Class
