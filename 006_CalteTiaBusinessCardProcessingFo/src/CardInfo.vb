' Collects card number, expiration and security code in a dialog, then charges the card when the
' dialog closes with OK. The constructor records the processor, transaction type and amounts, and
' the caller sets the merchant credentials before showing the form. FormClosing validates the
' entries and passes everything to CardProcessor.ProcessCard. On success it copies the auth code,
' transaction id, last four digits and card logo into read-only properties; on any failure it
' cancels the close so the user can correct the entry.
Imports CalteTia.Business.CardProcessing.Forms.Controls
Imports CalteTia.Business.CardProcessing.Objects
Public Class CardInfo

    Private _processorType As String
    Private _transactionType As ICommon.TransactionTypeEnum
    Private _amount As Decimal
    Private _transactionNumber As String
    Private _originalPaymentTransactionId As Long
    Private _merchantUsername As String
    Private _merchantPassword As String
    Private _merchantPostUrl As String
    Private _paymentAuthCode As String
    Private _paymentTransactionId As Long
    Private _lastFour As String
    Private _cardLogo As String
    ''' <summary>
    ''' Remembers which entry box lost focus last, so the number pad button knows which field to
    ''' edit.
    ''' </summary>
    Private _lastActiveTextControl As Control

    Public Property ProcessorType As String
        Get
            Return _processorType
        End Get
        Set(value As String)
            _processorType = value
        End Set
    End Property

    Public Property MerchantUsername As String
        Get
            Return _merchantUsername
        End Get
        Set(value As String)
            _merchantUsername = value
        End Set
    End Property

    Public Property MerchantPassword As String
        Get
            Return _merchantPassword
        End Get
        Set(value As String)
            _merchantPassword = value
        End Set
    End Property

    Public Property MerchantPostUrl As String
        Get
            Return _merchantPostUrl
        End Get
        Set(value As String)
            _merchantPostUrl = value
        End Set
    End Property

    ''' <summary>
    ''' This and the next three read-only properties stay empty until ProcessCard returns Success
    ''' inside FormClosing.
    ''' </summary>
    Public ReadOnly Property PaymentAuthCode As String
        Get
            Return _paymentAuthCode
        End Get
    End Property

    Public ReadOnly Property PaymentTransactionId As Long
        Get
            Return _paymentTransactionId
        End Get
    End Property

    Public ReadOnly Property LastFour As String
        Get
            Return _lastFour
        End Get
    End Property

    Public ReadOnly Property CardLogo As String
        Get
            Return _cardLogo
        End Get
    End Property

    ''' <summary>
    ''' Omitted optional arguments arrive as Nothing, so Amount and OriginalPaymentTransactionId
    ''' become 0 and TransactionNumber stays Nothing.
    ''' </summary>
    Public Sub New(ProcessorType As String, TransactionType As ICommon.TransactionTypeEnum, Optional Amount As Decimal = Nothing, Optional TransactionNumber As String = Nothing, Optional OriginalPaymentTransactionId As Long = Nothing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblMerchant.Text = String.Format("Processor: {0}", ProcessorType)
        _processorType = ProcessorType
        _transactionType = TransactionType
        _amount = Amount
        _transactionNumber = TransactionNumber
        _originalPaymentTransactionId = OriginalPaymentTransactionId
    End Sub

    Private Sub CardInfo_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Checks and processing run only on an OK close; Cancel or other results close the form
        ' without charging.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim IsError As Boolean
            ' Both checks run, so an entry with a bad date and a bad code shows two warnings
            ' before the close is cancelled.
            If Not ValidExpirationDate() Then
                Global.MessageBoxEx.Show("Invalid expiration date.  Enter valid MM/YY.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
                IsError = True
            End If

            If txtCVV.Text <> "" Then
                ' A blank code is allowed, but a filled one must be numeric and at least 100, so
                ' "099" parses to 99 and is rejected.
                If txtCVV.Text.Contains(" ") OrElse Not IsNumeric(txtCVV.Text) OrElse (IsNumeric(txtCVV.Text) AndAlso Int32.Parse(txtCVV.Text) < 100) Then
                    Global.MessageBoxEx.Show("Invalid security code.  Value must be a 3 or 4 digit number.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
                    IsError = True
                End If
            End If

            If Not IsError Then
                Dim cp As New CardProcessor()
                cp.MerchantUsername = _merchantUsername
                cp.MerchantPassword = _merchantPassword
                cp.MerchantPostUrl = _merchantPostUrl

                ' The card is charged only when neither validation failed, using the force flag
                ' from the check box.
                Select Case cp.ProcessCard(_processorType, _transactionType, _amount, _transactionNumber, txtCardNumber.Text, txtExpirationDate.Text, txtCVV.Text, _originalPaymentTransactionId, chkApplyForce.Checked, Nothing, Nothing)
                    Case CardProcessor.ProcessResultEnum.Success
                        _paymentAuthCode = cp.PaymentAuthCode
                        _paymentTransactionId = cp.PaymentTransactionId
                        _lastFour = cp.LastFour
                        _cardLogo = cp.CardLogo

                    Case Else
                        Global.MessageBoxEx.Show(cp.ErrorMessage, "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
                        IsError = True
                End Select
            End If

            ' Cancelling the close keeps the dialog open after a validation or processing error.
            If IsError Then
                e.Cancel = True
            End If
        End If
    End Sub

    Public Function ValidExpirationDate() As Boolean
        Dim value As String = txtExpirationDate.Text
        ' Without a "/", First and Last are the same string, so "0312" parses as month 312 and
        ' fails the month limit.
        Dim parts() As String = value.Split("/")

        If Not IsNumeric(parts.First) OrElse
            Not IsNumeric(parts.Last) OrElse
            Int32.Parse(parts.First) > 12 Then
            Return False
        End If

        ' When the entry's year equals the current two-digit year, the month decides: with the
        ' current month at 5, month 3 returns False and month 5 returns True.
        If Int32.Parse(parts.Last) = Int32.Parse(Now.ToString("yy")) Then
            If Int32.Parse(parts.First) < Now.Month Then
                Return False
            End If
        Else
            ' A year below the current two-digit year is expired; a later year passes whatever its
            ' month.
            If Int32.Parse(parts.Last) < Int32.Parse(Now.ToString("yy")) Then
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub CardNumber_ScanComplete() Handles txtCardNumber.ScanComplete
        ' A swiped card supplies its own expiration date, and focus jumps to the security code as
        ' the next manual entry.
        txtExpirationDate.Text = txtCardNumber.ExpirationDate
        txtCVV.Focus()
    End Sub

    Private Sub CardInfo_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub TextBox_Leave(sender As System.Object, e As System.EventArgs) Handles txtCardNumber.Leave, txtExpirationDate.Leave, txtCVV.Leave
        _lastActiveTextControl = sender
    End Sub

    Private Sub btnNumPad_Click(sender As System.Object, e As System.EventArgs) Handles btnNumPad.Click
        Dim np As New Business.Input.Forms.NumberPad()
        np.DecimalPlaces = 0
        np.SkipFormatting = True

        Dim d As Decimal
        ' Removing "/" turns an expiration such as "12/25" into 1225 as the pad's starting value.
        If Decimal.TryParse(_lastActiveTextControl.Text.Replace("/", ""), d) Then
            np.Amount = d
        End If

        ' Each field's ceiling is all nines up to its MaxLength; a MaxLength of 4 gives "9999".
        ' The expiration limit 1299 caps the value as MMYY.
        If _lastActiveTextControl.Name = txtCardNumber.Name Then
            np.MaxAmount = StrDup(txtCardNumber.MaxLength, "9")
        ElseIf _lastActiveTextControl.Name = txtExpirationDate.Name Then
            np.MaxAmount = 1299
        ElseIf _lastActiveTextControl.Name = txtCVV.Name Then
            np.MaxAmount = StrDup(txtCVV.MaxLength, "9")
        End If

        If np.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The pad's value is written back as plain digits, so an expiration returns without
            ' its "/".
            _lastActiveTextControl.Text = np.Amount.ToString
        End If

        _lastActiveTextControl.Focus()
        np.Dispose()
    End Sub

End Class
