' Collects a fixed or percentage adjustment through an on-screen number pad. btnKeyPad_Click
' checks the pad's value against limits before writing it into txtDiscountAmount. Amount reads
' that box back, scaled when the percent option is checked.
Imports POS.GlobalObjects
Imports CalteTia.Business.Input
Imports CalteTia.Business
Imports CalteTia.Business.Input.Forms

Public Class Discount
    ''' <summary>
    ''' Set by the caller. It defaults to 0, so until it is set, any positive fixed amount with
    ''' IsDown checked is refused.
    ''' </summary>
    Public LowestSalesPrice As Decimal  '//05152009
    Public Property DecimalPlaces() As Integer
        Get
            Return txtDiscountAmount.DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            txtDiscountAmount.DecimalPlaces = value
        End Set
    End Property
    ''' <summary>
    ''' With IsPercent checked, an entry of 15 returns 0.15. A fixed entry of 15 returns 15.
    ''' </summary>
    Public ReadOnly Property Amount() As Decimal
        Get
            If IsPercent.Checked = True Then
                Return txtDiscountAmount.Amount / 100
            Else
                Return txtDiscountAmount.Amount
            End If
        End Get
    End Property
    Private Sub btnKeyPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeyPad.Click
        ' The pad is seeded with the current amount and Options.DecimalPlaces, not with this
        ' form's DecimalPlaces property.
        Dim Pad As New NumberPad(txtDiscountAmount.Amount, -1, Options.DecimalPlaces, Nothing, False, True)
        '--//05162009
        If IsPercent.Checked = True Then
            Pad.Text = "Percent Adjustment Amount"
        Else
            Pad.Text = "Fixed Adjustment Amount"
        End If
        If Pad.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If IsPercent.Checked = True Then
                ' The 100 limit applies only when IsDown is checked, and it is tested on the raw
                ' pad value before Amount divides by 100.
                If Pad.Amount > 100 AndAlso IsDown.Checked Then
                    MessageBoxEx.Show("Amount cannot be over 100%.", "Invalid Percent Entered", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                Else
                    txtDiscountAmount.Text = Pad.AmountFormatted
                End If
            Else
                ' For example, with LowestSalesPrice 4.99, an entry of 5.00 with IsDown checked is
                ' refused and the box keeps its previous text.
                If Pad.Amount > LowestSalesPrice AndAlso IsDown.Checked Then  '//05152009
                    MessageBoxEx.Show("Amount cannot be over the lowest Sales Price in the transaction.", "Invalid Amount Entered", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                Else
                    txtDiscountAmount.Text = Pad.AmountFormatted
                End If
            End If
        End If
        ' Focus returns to the box and the pad is disposed whether or not the pad closed with OK.
        txtDiscountAmount.Focus()
        Pad.Dispose()
    End Sub
End Class
