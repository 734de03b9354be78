<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SessionHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SessionHistory))
        Me.dgSessions = New POS.GlobalObjects.PagedDataGridView
        Me.btnSearch = New System.Windows.Forms.Button
        Me.grpFilter = New System.Windows.Forms.GroupBox
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblBeginDate = New System.Windows.Forms.Label
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtpBeginDate = New System.Windows.Forms.DateTimePicker
        Me.btnReprint = New System.Windows.Forms.Button
        Me.grpSessions = New System.Windows.Forms.GroupBox
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnNumPad = New System.Windows.Forms.Button
        Me.grpFilter.SuspendLayout()
        Me.grpSessions.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgSessions
        '
        Me.dgSessions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgSessions.BackColor = System.Drawing.SystemColors.Control
        Me.dgSessions.CurrentPage = 0
        Me.dgSessions.DataSource = Nothing
        Me.dgSessions.GridBorder = System.Drawing.SystemColors.ControlDark
        Me.dgSessions.Location = New System.Drawing.Point(3, 16)
        Me.dgSessions.Margin = New System.Windows.Forms.Padding(0)
        Me.dgSessions.Name = "dgSessions"
        Me.dgSessions.Size = New System.Drawing.Size(554, 248)
        Me.dgSessions.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(416, 342)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 46)
        Me.btnSearch.TabIndex = 27
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'grpFilter
        '
        Me.grpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFilter.Controls.Add(Me.lblEndDate)
        Me.grpFilter.Controls.Add(Me.lblBeginDate)
        Me.grpFilter.Controls.Add(Me.dtpEndDate)
        Me.grpFilter.Controls.Add(Me.dtpBeginDate)
        Me.grpFilter.Location = New System.Drawing.Point(12, 12)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(560, 51)
        Me.grpFilter.TabIndex = 4
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Session Filter"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(185, 22)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(55, 13)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "End Date:"
        '
        'lblBeginDate
        '
        Me.lblBeginDate.AutoSize = True
        Me.lblBeginDate.Location = New System.Drawing.Point(6, 22)
        Me.lblBeginDate.Name = "lblBeginDate"
        Me.lblBeginDate.Size = New System.Drawing.Size(66, 13)
        Me.lblBeginDate.TabIndex = 2
        Me.lblBeginDate.Text = "Begin Date: "
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(246, 20)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(101, 20)
        Me.dtpEndDate.TabIndex = 2
        '
        'dtpBeginDate
        '
        Me.dtpBeginDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBeginDate.Location = New System.Drawing.Point(78, 20)
        Me.dtpBeginDate.Name = "dtpBeginDate"
        Me.dtpBeginDate.Size = New System.Drawing.Size(101, 20)
        Me.dtpBeginDate.TabIndex = 1
        '
        'btnReprint
        '
        Me.btnReprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReprint.Enabled = False
        Me.btnReprint.Image = CType(resources.GetObject("btnReprint.Image"), System.Drawing.Image)
        Me.btnReprint.Location = New System.Drawing.Point(63, 342)
        Me.btnReprint.Name = "btnReprint"
        Me.btnReprint.Size = New System.Drawing.Size(125, 46)
        Me.btnReprint.TabIndex = 26
        Me.btnReprint.Text = " Reprint Reports"
        Me.btnReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReprint.UseVisualStyleBackColor = True
        '
        'grpSessions
        '
        Me.grpSessions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSessions.Controls.Add(Me.dgSessions)
        Me.grpSessions.Location = New System.Drawing.Point(12, 69)
        Me.grpSessions.Name = "grpSessions"
        Me.grpSessions.Size = New System.Drawing.Size(560, 267)
        Me.grpSessions.TabIndex = 7
        Me.grpSessions.TabStop = False
        Me.grpSessions.Text = "Sessions"
        '
        'BackgroundWorker1
        '
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(497, 342)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 46)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnNumPad
        '
        Me.btnNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNumPad.BackColor = System.Drawing.SystemColors.Control
        Me.btnNumPad.Image = CType(resources.GetObject("btnNumPad.Image"), System.Drawing.Image)
        Me.btnNumPad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNumPad.Location = New System.Drawing.Point(12, 342)
        Me.btnNumPad.Name = "btnNumPad"
        Me.btnNumPad.Padding = New System.Windows.Forms.Padding(3)
        Me.btnNumPad.Size = New System.Drawing.Size(45, 46)
        Me.btnNumPad.TabIndex = 25
        Me.btnNumPad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNumPad.UseVisualStyleBackColor = True
        '
        'SessionHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(592, 400)
        Me.Controls.Add(Me.btnNumPad)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpSessions)
        Me.Controls.Add(Me.btnReprint)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.grpFilter)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 38)
        Me.Name = "SessionHistory"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Session History"
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.grpSessions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgSessions As POS.GlobalObjects.PagedDataGridView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblBeginDate As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpBeginDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnReprint As System.Windows.Forms.Button
    Friend WithEvents grpSessions As System.Windows.Forms.GroupBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents btnNumPad As System.Windows.Forms.Button
End Class
