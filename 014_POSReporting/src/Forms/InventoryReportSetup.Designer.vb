Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InventoryReportSetup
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Group By")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sort By")
        Me.grpGroup = New System.Windows.Forms.GroupBox
        Me.cboGroup = New System.Windows.Forms.ComboBox
        Me.btnGroup = New System.Windows.Forms.Button
        Me.tvwGroup = New System.Windows.Forms.TreeView
        Me.grpSort = New System.Windows.Forms.GroupBox
        Me.cboSort = New System.Windows.Forms.ComboBox
        Me.btnSort = New System.Windows.Forms.Button
        Me.tvwSort = New System.Windows.Forms.TreeView
        Me.btnCreateReport = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.grpGroup.SuspendLayout()
        Me.grpSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpGroup
        '
        Me.grpGroup.Controls.Add(Me.cboGroup)
        Me.grpGroup.Controls.Add(Me.btnGroup)
        Me.grpGroup.Controls.Add(Me.tvwGroup)
        Me.grpGroup.Location = New System.Drawing.Point(229, 12)
        Me.grpGroup.Name = "grpGroup"
        Me.grpGroup.Size = New System.Drawing.Size(202, 245)
        Me.grpGroup.TabIndex = 1
        Me.grpGroup.TabStop = False
        Me.grpGroup.Text = "Group Items By"
        '
        'cboGroup
        '
        Me.cboGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGroup.FormattingEnabled = True
        Me.cboGroup.Location = New System.Drawing.Point(6, 21)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(143, 21)
        Me.cboGroup.TabIndex = 4
        '
        'btnGroup
        '
        Me.btnGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGroup.Location = New System.Drawing.Point(155, 19)
        Me.btnGroup.Name = "btnGroup"
        Me.btnGroup.Size = New System.Drawing.Size(41, 23)
        Me.btnGroup.TabIndex = 3
        Me.btnGroup.Text = "Add"
        Me.btnGroup.UseVisualStyleBackColor = True
        '
        'tvwGroup
        '
        Me.tvwGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwGroup.Location = New System.Drawing.Point(6, 48)
        Me.tvwGroup.Name = "tvwGroup"
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Group By"
        Me.tvwGroup.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.tvwGroup.Size = New System.Drawing.Size(190, 191)
        Me.tvwGroup.TabIndex = 0
        '
        'grpSort
        '
        Me.grpSort.Controls.Add(Me.cboSort)
        Me.grpSort.Controls.Add(Me.btnSort)
        Me.grpSort.Controls.Add(Me.tvwSort)
        Me.grpSort.Location = New System.Drawing.Point(437, 12)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.Size = New System.Drawing.Size(202, 245)
        Me.grpSort.TabIndex = 2
        Me.grpSort.TabStop = False
        Me.grpSort.Text = "Sort Items By"
        '
        'cboSort
        '
        Me.cboSort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSort.FormattingEnabled = True
        Me.cboSort.Location = New System.Drawing.Point(6, 21)
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(143, 21)
        Me.cboSort.TabIndex = 5
        '
        'btnSort
        '
        Me.btnSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSort.Location = New System.Drawing.Point(155, 19)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(41, 23)
        Me.btnSort.TabIndex = 2
        Me.btnSort.Text = "Add"
        Me.btnSort.UseVisualStyleBackColor = True
        '
        'tvwSort
        '
        Me.tvwSort.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwSort.Location = New System.Drawing.Point(6, 48)
        Me.tvwSort.Name = "tvwSort"
        TreeNode2.Name = "Node0"
        TreeNode2.Text = "Sort By"
        Me.tvwSort.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.tvwSort.Size = New System.Drawing.Size(190, 191)
        Me.tvwSort.TabIndex = 1
        '
        'btnCreateReport
        '
        Me.btnCreateReport.Location = New System.Drawing.Point(370, 354)
        Me.btnCreateReport.Name = "btnCreateReport"
        Me.btnCreateReport.Size = New System.Drawing.Size(107, 23)
        Me.btnCreateReport.TabIndex = 4
        Me.btnCreateReport.Text = "Create Report"
        Me.btnCreateReport.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(274, 307)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(93, 17)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "Summary Only"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'InventoryReportSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 475)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btnCreateReport)
        Me.Controls.Add(Me.grpSort)
        Me.Controls.Add(Me.grpGroup)
        Me.Name = "InventoryReportSetup"
        Me.Text = "Custom Inventory Report - [Title]"
        Me.grpGroup.ResumeLayout(False)
        Me.grpSort.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpGroup As System.Windows.Forms.GroupBox
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents btnGroup As System.Windows.Forms.Button
    Friend WithEvents tvwGroup As System.Windows.Forms.TreeView
    Friend WithEvents grpSort As System.Windows.Forms.GroupBox
    Friend WithEvents cboSort As System.Windows.Forms.ComboBox
    Friend WithEvents btnSort As System.Windows.Forms.Button
    Friend WithEvents tvwSort As System.Windows.Forms.TreeView
    Friend WithEvents btnCreateReport As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

End Class
End Namespace
