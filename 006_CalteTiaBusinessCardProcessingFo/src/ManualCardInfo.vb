' Dialog for entering the last four card digits and an authorization code by hand. Leaving either
' text box records it as the last active one, and the pad button opens a NumberPad or Keyboard for
' that box and writes the result back. When the dialog closes with OK, the digits are checked.
' Invalid input shows a message and cancels the close. Valid input is copied into the read-only
' properties that callers read afterwards.
Imports System.Windows.Forms
Imports CalteTia.Business.CardProcessing
Imports CalteTia.Business.Input.Forms

Public Class ManualCardInfo

    Private _paymentAuthCode As String

    Public ReadOnly Property PaymentAuthCode() As String
        Get
            Return _paymentAuthCode
        End Get
    End Property

    Private _lastFour As String

    Public ReadOnly Property LastFour() As String
        Get
            Return _lastFour
        End Get
    End Property

    Private _lastActiveTextControl As Control

    ''' <summary>
    ''' Only an OK close is validated. If the dialog is cancelled or never passes validation, both
    ''' properties stay Nothing.
    ''' </summary>
    Private Sub NoProcessorCardInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim blnCancel As Boolean

            If Me.txtCardNumber.TextLength <> 4 OrElse Not IsNumeric(Me.txtCardNumber.Text) Then
                Global.MessageBoxEx.Show("Please enter the last four digits of the credit card number.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                blnCancel = True
            End If

            If Not blnCancel Then
                Me._paymentAuthCode = Me.txtAuthCode.Text
                Me._lastFour = Me.txtCardNumber.Text
            End If

            If blnCancel Then e.Cancel = True
        End If

    End Sub

    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCardNumber.Leave, txtAuthCode.Leave

        Me._lastActiveTextControl = CType(sender, Control)

    End Sub

    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click

        ' _lastActiveTextControl is set only by a Leave event, so one of the two boxes must have
        ' lost focus before the pad button is used.
        If Me._lastActiveTextControl.Name = Me.txtCardNumber.Name Then
            Dim np As New NumberPad()
            np.DecimalPlaces = 0
            np.SkipFormatting = True

            Dim curVal As Decimal
            ' Slashes are removed before parsing so the current text can seed the pad. Text that
            ' still fails to parse leaves the pad's amount as it was.
            If Decimal.TryParse(Me._lastActiveTextControl.Text.Replace("/", ""), curVal) Then np.Amount = curVal

            ' Caps the pad at the box's maximum length in nines: a MaxLength of 4 gives 9999.
            np.MaxAmount = CDec(StrDup(txtCardNumber.MaxLength, "9"))

            If np.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me._lastActiveTextControl.Text = np.Amount.ToString
            End If
            np.Dispose()

        ElseIf Me._lastActiveTextControl.Name = Me.txtAuthCode.Name Then
            Dim kb As New Keyboard()
            kb.CapsLockOn = True

            kb.TextValue = txtAuthCode.Text
            kb.MaxLength = txtAuthCode.MaxLength
            kb.ShadowText = "Enter AuthCode"
            kb.Text = "Enter AuthCode"

            If kb.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtAuthCode.Text = kb.TextValue
            End If
            kb.Dispose()

        End If
        ' Focus returns to the box that was being edited.
        Me._lastActiveTextControl.Focus()

    End Sub

End Class
