' Lets the user enter a cash drawer adjustment: the caller sets DecimalPlaces, Amount and
' AdjustmentType, shows the form, then reads the values back. Amount and DecimalPlaces pass
' straight through to the txtAdjustmentAmount box. The adjustment type is carried as the caption
' text of the chosen radio button.
Imports CalteTia.Business.Input.Forms
Namespace Forms
Public Class CashDrawerAdjustment


    Public Property DecimalPlaces() As Decimal
        Get
            Return txtAdjustmentAmount.DecimalPlaces
        End Get
        Set(ByVal value As Decimal)
            txtAdjustmentAmount.DecimalPlaces = value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return txtAdjustmentAmount.Amount
        End Get
        Set(ByVal value As Decimal)
            txtAdjustmentAmount.Text = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' Clicking any radio button sends focus back to the amount box with its text selected, so
    ''' typing replaces the old amount.
    ''' </summary>
    Private Sub txtStartingAmount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustmentAmount.GotFocus, rdoAdd.Click, rdoCheck.Click, rdoRemove.Click
        txtAdjustmentAmount.Focus()
        txtAdjustmentAmount.SelectAll()
    End Sub

    Public Property AdjustmentType() As String
        Get
            If rdoAdd.Checked Then Return rdoAdd.Text
            If rdoRemove.Checked Then Return rdoRemove.Text
            ' Check is the fallback: when neither Add nor Remove is checked, the Check caption is
            ' returned.
            Return rdoCheck.Text
        End Get
        Set(ByVal value As String)
            For Each ctrl As Control In Me.GroupBox1.Controls
                If TypeOf ctrl Is RadioButton Then
                    ' A value matching no radio caption leaves the current selection unchanged.
                    If CType(ctrl, RadioButton).Text = value Then CType(ctrl, RadioButton).Checked = True
                End If
            Next
        End Set
    End Property

    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        Dim np As New CalteTia.Business.Input.Forms.NumberPad(Me.txtAdjustmentAmount.Amount, -1, Me.txtAdjustmentAmount.DecimalPlaces, "Enter Amount", False, True)
        np.Text = "Enter Amount"
        ' Cancelling the pad leaves the box text as it was.
        If np.ShowDialog = Windows.Forms.DialogResult.OK Then Me.txtAdjustmentAmount.Text = np.AmountFormatted
        Me.txtAdjustmentAmount.Focus()
        np.Dispose()
    End Sub
End Class
End Namespace
