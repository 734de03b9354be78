Namespace Forms
''' <summary>
''' Asks for a begin and an end date. The caller reads BeginDate and EndDate after OK.
''' </summary>
Public Class DateRange

    Public Property BeginDate() As Date
        Get
            Return dtpBegin.Value.Date
        End Get
        Set(ByVal value As Date)
            dtpBegin.Value = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return dtpEnd.Value.Date
        End Get
        Set(ByVal value As Date)
            dtpEnd.Value = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If EndDate < BeginDate Then
            MessageBoxEx.Show("The end date must not be before the begin date.", "Date Range", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
