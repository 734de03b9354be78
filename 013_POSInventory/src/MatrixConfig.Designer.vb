<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MatrixConfig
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
        Me.grpAttrGroups = New System.Windows.Forms.GroupBox
        Me.grpOrder = New System.Windows.Forms.GroupBox
        Me.grpItemSpec = New System.Windows.Forms.GroupBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.grpAttrGroups.SuspendLayout()
        Me.grpOrder.SuspendLayout()
        Me.grpItemSpec.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAttrGroups
        '
        Me.grpAttrGroups.Controls.Add(Me.ListView2)
        Me.grpAttrGroups.Location = New System.Drawing.Point(12, 12)
        Me.grpAttrGroups.Name = "grpAttrGroups"
        Me.grpAttrGroups.Size = New System.Drawing.Size(240, 155)
        Me.grpAttrGroups.TabIndex = 0
        Me.grpAttrGroups.TabStop = False
        Me.grpAttrGroups.Text = "Attribute Groups to Use"
        '
        'grpOrder
        '
        Me.grpOrder.Controls.Add(Me.Button2)
        Me.grpOrder.Controls.Add(Me.Button1)
        Me.grpOrder.Controls.Add(Me.ListView3)
        Me.grpOrder.Location = New System.Drawing.Point(258, 12)
        Me.grpOrder.Name = "grpOrder"
        Me.grpOrder.Size = New System.Drawing.Size(335, 155)
        Me.grpOrder.TabIndex = 1
        Me.grpOrder.TabStop = False
        Me.grpOrder.Text = "Group Order"
        '
        'grpItemSpec
        '
        Me.grpItemSpec.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpItemSpec.Controls.Add(Me.Label2)
        Me.grpItemSpec.Controls.Add(Me.ListView1)
        Me.grpItemSpec.Location = New System.Drawing.Point(12, 182)
        Me.grpItemSpec.Name = "grpItemSpec"
        Me.grpItemSpec.Size = New System.Drawing.Size(760, 328)
        Me.grpItemSpec.TabIndex = 2
        Me.grpItemSpec.TabStop = False
        Me.grpItemSpec.Text = "Item Specifics"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Location = New System.Drawing.Point(9, 32)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(745, 290)
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Select Item Position:"
        '
        'ListView2
        '
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Location = New System.Drawing.Point(6, 19)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(228, 130)
        Me.ListView2.TabIndex = 0
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'ListView3
        '
        Me.ListView3.Location = New System.Drawing.Point(6, 19)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(255, 130)
        Me.ListView3.TabIndex = 1
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(267, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 46)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Move" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Up"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(267, 80)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(62, 46)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Move" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Down"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'MatrixConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 522)
        Me.Controls.Add(Me.grpItemSpec)
        Me.Controls.Add(Me.grpOrder)
        Me.Controls.Add(Me.grpAttrGroups)
        Me.Name = "MatrixConfig"
        Me.Text = "MatrixConfig"
        Me.grpAttrGroups.ResumeLayout(False)
        Me.grpOrder.ResumeLayout(False)
        Me.grpItemSpec.ResumeLayout(False)
        Me.grpItemSpec.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAttrGroups As System.Windows.Forms.GroupBox
    Friend WithEvents grpOrder As System.Windows.Forms.GroupBox
    Friend WithEvents grpItemSpec As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
End Class
