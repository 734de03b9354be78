' Lets the user confirm or edit a drawer's starting cash amount. Setting DrawerStartingAmount
' fills the box and records a reference value. While the user edits, the save-new-amount checkbox
' turns dark red whenever the typed amount differs from that reference. Afterwards the caller
' reads DrawerStartingAmount, which returns the edited box value rather than the reference, along
' with PromptStartingAmount and SaveNewStartingCashAmount.
Imports CalteTia.Business.Input.Forms
Namespace Forms
Public Class CashDrawerOpen


    Public Property DecimalPlaces() As Decimal
        Get
            Return txtStartingAmount.DecimalPlaces
        End Get
        Set(ByVal value As Decimal)
            txtStartingAmount.DecimalPlaces = value
        End Set
    End Property

    Dim _DrawerStartingAmount As Decimal
    Public Property DrawerStartingAmount() As Decimal
        Get
            Return txtStartingAmount.Amount
        End Get
        Set(ByVal value As Decimal)
            ' The reference must be stored before Text is set, because setting Text raises
            ' TextChanged, which compares against this field; the reverse order would colour the
            ' checkbox against the previous value.
            _DrawerStartingAmount = value
            txtStartingAmount.Text = value.ToString
        End Set
    End Property

    Public Property PromptStartingAmount() As Boolean
        Get
            ' This is the inverse of the "don't show" box, so True means the prompt should keep
            ' appearing.
            Return Not chkDontShow.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDontShow.Checked = Not value
        End Set
    End Property

    Public ReadOnly Property SaveNewStartingCashAmount() As Boolean
        Get
            Return chkSaveNewAmount.Checked
        End Get
    End Property

    Private Sub txtStartingAmount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartingAmount.GotFocus
        txtStartingAmount.SelectAll()
    End Sub

    Private Sub txtStartingAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartingAmount.TextChanged
        ' For example, with a reference of 100 and a typed 120, the checkbox turns red; typing 100
        ' again restores the normal colour.
        If _DrawerStartingAmount <> txtStartingAmount.Amount Then
            chkSaveNewAmount.ForeColor = Color.DarkRed
        Else
            chkSaveNewAmount.ForeColor = SystemColors.WindowText
        End If
    End Sub

    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        Dim np As New CalteTia.Business.Input.Forms.NumberPad(Decimal.Parse(txtStartingAmount.Text), -1, Me.txtStartingAmount.DecimalPlaces, "Enter Amount", False, True)
        np.Text = "Enter Amount"
        If np.ShowDialog = Windows.Forms.DialogResult.OK Then Me.txtStartingAmount.Text = np.AmountFormatted
        Me.txtStartingAmount.Focus()
        np.Dispose()
    End Sub
End Class
End Namespace
