<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registration
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblBusinessName As System.Windows.Forms.Label
    Friend WithEvents txtBusinessName As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress1 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTerminalsAllowed As System.Windows.Forms.Label
    Friend WithEvents numTerminalsAllowed As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRegistrationCode As System.Windows.Forms.Label
    Friend WithEvents txtRegistrationCode As System.Windows.Forms.TextBox
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnEval As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblBusinessName = New System.Windows.Forms.Label()
        Me.txtBusinessName = New System.Windows.Forms.TextBox()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.lblAddress2 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.lblTerminalsAllowed = New System.Windows.Forms.Label()
        Me.numTerminalsAllowed = New System.Windows.Forms.NumericUpDown()
        Me.lblRegistrationCode = New System.Windows.Forms.Label()
        Me.txtRegistrationCode = New System.Windows.Forms.TextBox()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.btnEval = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.numTerminalsAllowed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labels and fields
        '
        Me.lblBusinessName.Location = New System.Drawing.Point(12, 15)
        Me.lblBusinessName.Size = New System.Drawing.Size(120, 20)
        Me.lblBusinessName.Text = "Business Name"
        Me.txtBusinessName.Location = New System.Drawing.Point(140, 12)
        Me.txtBusinessName.Name = "txtBusinessName"
        Me.txtBusinessName.Size = New System.Drawing.Size(300, 20)
        Me.lblAddress1.Location = New System.Drawing.Point(12, 45)
        Me.lblAddress1.Size = New System.Drawing.Size(120, 20)
        Me.lblAddress1.Text = "Address 1"
        Me.txtAddress1.Location = New System.Drawing.Point(140, 42)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(300, 20)
        Me.lblAddress2.Location = New System.Drawing.Point(12, 75)
        Me.lblAddress2.Size = New System.Drawing.Size(120, 20)
        Me.lblAddress2.Text = "Address 2"
        Me.txtAddress2.Location = New System.Drawing.Point(140, 72)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(300, 20)
        Me.lblTerminalsAllowed.Location = New System.Drawing.Point(12, 105)
        Me.lblTerminalsAllowed.Size = New System.Drawing.Size(120, 20)
        Me.lblTerminalsAllowed.Text = "Terminals"
        Me.numTerminalsAllowed.Location = New System.Drawing.Point(140, 102)
        Me.numTerminalsAllowed.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTerminalsAllowed.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numTerminalsAllowed.Name = "numTerminalsAllowed"
        Me.numTerminalsAllowed.Size = New System.Drawing.Size(80, 20)
        Me.numTerminalsAllowed.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lblRegistrationCode.Location = New System.Drawing.Point(12, 135)
        Me.lblRegistrationCode.Size = New System.Drawing.Size(120, 20)
        Me.lblRegistrationCode.Text = "Registration Code"
        Me.txtRegistrationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegistrationCode.Location = New System.Drawing.Point(140, 132)
        Me.txtRegistrationCode.Name = "txtRegistrationCode"
        Me.txtRegistrationCode.Size = New System.Drawing.Size(300, 20)
        '
        'buttons
        '
        Me.btnRegister.Location = New System.Drawing.Point(140, 170)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(95, 30)
        Me.btnRegister.Text = "&Register"
        Me.btnEval.Location = New System.Drawing.Point(243, 170)
        Me.btnEval.Name = "btnEval"
        Me.btnEval.Size = New System.Drawing.Size(95, 30)
        Me.btnEval.Text = "&Evaluate"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(346, 170)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 30)
        Me.btnCancel.Text = "&Cancel"
        '
        'Registration
        '
        Me.AcceptButton = Me.btnRegister
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(456, 214)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblBusinessName, Me.txtBusinessName, Me.lblAddress1, Me.txtAddress1, Me.lblAddress2, Me.txtAddress2, Me.lblTerminalsAllowed, Me.numTerminalsAllowed, Me.lblRegistrationCode, Me.txtRegistrationCode, Me.btnRegister, Me.btnEval, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Registration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registration - [Title]"
        CType(Me.numTerminalsAllowed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
