' Handles the point-of-sale form's sale/credit switch, note editing and on-screen keypad input.
' The focus handler records the last focused search box in _lastActiveTextControl, which the
' keypad button then reads and writes. A keypad entry for customer search moves focus to item
' search, while an item entry is validated and added to the grid.
Partial Public Class CashFootprintPOS
    Inherits System.Windows.Forms.Form

#Region "Transaction"

    Private Sub SetTransactionType(ByVal type As Transaction.Data.TransactionLogic.TransactionTypeEnum)
        Select Case type
            Case Transaction.Data.TransactionLogic.TransactionTypeEnum.Sale
                Me.btnTranTypeSale.Checked = True
                Me.btnTranTypeCredit.Checked = False
            Case Transaction.Data.TransactionLogic.TransactionTypeEnum.Credit
                Me.btnTranTypeSale.Checked = False
                Me.btnTranTypeCredit.Checked = True
        End Select

        ' The toggle buttons follow the chosen type even without a transaction; only a live
        ' transaction stores the type and has credit tendering disabled for credit transactions.
        If _TranLogic IsNot Nothing Then
            _TranLogic.Type = type
            Select Case type
                Case Transaction.Data.TransactionLogic.TransactionTypeEnum.Sale
                    Me.btnTenderCredit.Enabled = True
                Case Transaction.Data.TransactionLogic.TransactionTypeEnum.Credit
                    Me.btnTenderCredit.Enabled = False
            End Select
        End If

        UpdateScreen()
    End Sub
#End Region

    Private Sub SetNotes()
        If _TranLogic IsNot Nothing Then

            Dim f As New Notes(_TranLogic.Notes)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Notes change only on OK, so cancelling keeps the earlier text.
                _TranLogic.Notes = f.txtNotes.Text
            End If
        End If
    End Sub

    Private Sub Contorl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustSearch.SearchGotFocus, txtItemSearch.SearchGotFocus
        If TypeOf sender Is GlobalObjects.GuiLogic.SearchTextBox Then
            ' The inner text box is stored so the keypad can read its Text and MaxLength directly.
            _lastActiveTextControl = DirectCast(sender, GlobalObjects.GuiLogic.SearchTextBox).SearchTextBox
        Else
            _lastActiveTextControl = DirectCast(sender, TextBox)
        End If
    End Sub

    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        Dim f As New CalteTia.Business.Input.Forms.Keyboard
        f.TextValue = Me._lastActiveTextControl.Text
        f.MaxLength = Me._lastActiveTextControl.MaxLength

        ' The inner box's grandparent is the search control, so comparing its name with the
        ' customer search tells which search the entry is for.
        If Me._lastActiveTextControl.Parent.Parent.Name = Me.txtCustSearch.Name Then
            f.ShadowText = "Enter Customer #"
            f.Text = "Enter Customer #"
        Else
            f.ShadowText = "Enter Item #"
            f.Text = "Enter Item #"
        End If

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me._lastActiveTextControl.Text = f.TextValue

            If _lastActiveTextControl.Parent.Parent.Name = Me.txtCustSearch.Name Then
                Me.txtItemSearch.Focus()
            Else
                ValidateThenAddItemToGrid(_lastActiveTextControl.Text)
            End If
        End If
        ' Disposed only after TextValue has been copied back.
        f.Dispose()
    End Sub

#Region "Controls"

#Region "Header"
#End Region
#Region "PosTrx"
#End Region
#Region "Toolbar"
#End Region
#Region "Products"
#End Region

#End Region

End Class
