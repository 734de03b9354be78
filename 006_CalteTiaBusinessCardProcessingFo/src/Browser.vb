' Runs a card payment through a processor's hosted entry page, shown in an embedded web browser.
' The caller constructs the form with the transaction details, sets the three merchant properties,
' then calls SetupPaymentForm. SetupPaymentForm posts a transaction-setup request through
' ElementPaymentServices and navigates the browser to the hosted page for the returned setup ID.
' When the hosted page redirects to a "blank" path with a query string, the DocumentCompleted
' handler parses that query and does one of three things: stores the approval details and closes
' with OK, closes with Cancel, or rolls back a partial approval and starts a new setup. Toggling
' manual entry or duplicate override reruns the setup, because both values are sent only in the
' setup request.
Imports CalteTia.Business.CardProcessing.Objects
Imports mshtml
Imports CalteTia.Business.Input.Forms

Public Class Browser
    ''' <summary>
    ''' Replaced by each SetupPaymentForm call; the DocumentCompleted handler reads this setup's
    ''' ValidationCode from it and reuses it for rollback calls, so it must hold the most recent
    ''' setup.
    ''' </summary>
    Private _element As ElementPaymentServices
    Private _processorType As String
    Private _transactionType As ICommon.TransactionTypeEnum
    Private _amount As Decimal
    Private _transactionNumber As String
    Private _originalPaymentTransactionId As Int64
    Private _userName As String
    Private _terminalDescr As String
    Private _merchantUsername As String
    Private _merchantPassword As String
    Private _merchantPostUrl As String
    Private _paymentAuthCode As String
    Private _paymentTransactionId As Int64
    Private _lastFour As String
    Private _cardLogo As String
    ''' <summary>
    ''' Set only by the manual-entry checkbox handler; it is Nothing when manual entry is off, the
    ''' prompt is cancelled, or the input is blank.
    ''' </summary>
    Private _billingZipCode As String

    Public Property MerchantUsername() As String
        Get
            Return _merchantUsername
        End Get
        Set(ByVal value As String)
            _merchantUsername = value
        End Set
    End Property

    Public Property MerchantPassword() As String
        Get
            Return _merchantPassword
        End Get
        Set(ByVal value As String)
            _merchantPassword = value
        End Set
    End Property

    Public Property MerchantPostUrl() As String
        Get
            Return _merchantPostUrl
        End Get
        Set(ByVal value As String)
            _merchantPostUrl = value
        End Set
    End Property

    Public ReadOnly Property PaymentAuthCode() As String
        Get
            Return _paymentAuthCode
        End Get
    End Property

    Public ReadOnly Property PaymentTransactionId() As Int64
        Get
            Return _paymentTransactionId
        End Get
    End Property

    Public ReadOnly Property LastFour() As String
        Get
            Return _lastFour
        End Get
    End Property

    Public ReadOnly Property CardLogo() As String
        Get
            Return _cardLogo
        End Get
    End Property

    ''' <summary>
    ''' Read from the checkbox on each access rather than stored, so it reflects the box's state at
    ''' the moment it is read.
    ''' </summary>
    Public ReadOnly Property Swiped() As Boolean
        Get
            Return Not chkManual.Checked
        End Get
    End Property

    ''' <summary>
    ''' Only stores values and labels the processor; no request is made until SetupPaymentForm is
    ''' called after the merchant properties are set.
    ''' </summary>
    Public Sub New(ByVal ProcessorType As String, ByVal TransactionType As ICommon.TransactionTypeEnum, ByVal TerminalDescr As String, ByVal UserName As String, Optional ByVal Amount As Decimal = 0, Optional ByVal TransactionNumber As String = Nothing, Optional ByVal OriginalPaymentTransactionId As Int64 = 0)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblMerchant.Text = String.Format("Processor: {0}", ProcessorType)
        _processorType = ProcessorType
        _transactionType = TransactionType
        _amount = Amount
        _transactionNumber = TransactionNumber
        _originalPaymentTransactionId = OriginalPaymentTransactionId
        _userName = UserName
        _terminalDescr = TerminalDescr
    End Sub

    ''' <summary>
    ''' Returns True only when the setup call succeeds and ExpressResponseCode is "0"; every other
    ''' path shows a message and returns False with the browser left on its previous page.
    ''' </summary>
    Public Function SetupPaymentForm() As Boolean
        wbPaymentPage.Visible = True

        _element = New ElementPaymentServices
        ' MerchantUsername feeds AccountId, MerchantPassword feeds AcceptorId, and MerchantPostUrl
        ' feeds AccountToken.
        _element.AccountId = _merchantUsername
        _element.AcceptorId = _merchantPassword
        _element.AccountToken = _merchantPostUrl
        _element.Amount = _amount
        _element.OrderId = _transactionNumber
        _element.TerminalName = _terminalDescr
        _element.UserName = _userName
        _element.DuplicateOverride = chkForceDuplicates.Checked
        _element.CardInputCode = If(chkManual.Checked, "5", "2") '1=ktc,2=credeototake, 3=credeo(enhanced), 4=mag swipe 5=manual entry
        _element.BillingZipCode = _billingZipCode

        _element.PostType = ElementPaymentServices.PostTypeEnum.TransactionSetup

        Dim rslt = _element.Process
        If rslt = IProcessorIntegration.ProcessResultEnum.Success Then
            Dim responseText As String = _element.TransactionResponse("ExpressResponseCode")
            If responseText = "0" Then 'Pre Note, Approve and CC Swipe
                ' A HostedUrl of H and a setup ID of 42 give the address
                ' "H/?TransactionSetupID=42".
                wbPaymentPage.Navigate(String.Format("{0}/?TransactionSetupID={1}", _element.HostedUrl, _element.TransactionResponse("TransactionSetupID")))
                Return True
            Else
                MessageBoxEx.Show(_element.TransactionResponse("ExpressResponseMessage"), "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            ' A failed call reports the "responsetext" key, not ExpressResponseMessage.
            MessageBoxEx.Show(_element.TransactionResponse("responsetext"), "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return False
    End Function

    Private Sub wbPaymentPage_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbPaymentPage.DocumentCompleted
        Try
            ' Only the hosted page's final redirect matches; ordinary page loads, including the
            ' hosted page itself, have a different path and are ignored.
            If e.Url.AbsolutePath = "blank" And e.Url.Query.Length > 0 Then
                Dim values As New Dictionary(Of String, String)
                Dim fields() As String
                If Not e.Url.Query.StartsWith("?") Then
                    fields = e.Url.Query.Split("&")
                Else
                    ' The leading "?" is stripped so the first key is clean; "?A=1&B=2" gives the
                    ' fields "A=1" and "B=2".
                    fields = e.Url.Query.Substring(1).Split("&")
                End If

                For Each field As String In fields
                    ' The key is the text before the first "=" and the value the text after the
                    ' last one; a field without "=" maps to itself, and a repeated key throws into
                    ' the Catch. Values are not URL-decoded.
                    values.Add(field.Split("=").First, field.Split("=").Last)
                Next
                ' Hides the page and pumps messages so it is gone before any message box appears.
                wbPaymentPage.Visible = False
                Application.DoEvents()

                ' A missing key throws KeyNotFoundException, which the Catch reports; statuses
                ' other than these two leave the form open.
                Select Case values("HostedPaymentStatus")
                    Case "Cancelled"
                        DialogResult = Windows.Forms.DialogResult.Cancel
                        Exit Sub
                    Case "Complete"
                        Select Case values("ExpressResponseCode")
                            Case 0  'approved
                                ' Matching the ValidationCode from the setup response ties this
                                ' redirect to the current setup; on a mismatch nothing is stored
                                ' and the form stays open.
                                If _element.TransactionResponse("ValidationCode") = values("ValidationCode") Then
                                    _paymentAuthCode = values("ApprovalNumber")
                                    _paymentTransactionId = CLng(values("TransactionID"))
                                    _lastFour = values("LastFour")
                                    _cardLogo = values("CardLogo")
                                    ' Setting DialogResult closes a modal form; the caller then
                                    ' reads PaymentAuthCode, PaymentTransactionId, LastFour and
                                    ' CardLogo.
                                    DialogResult = Windows.Forms.DialogResult.OK
                                Else
                                    MessageBoxEx.Show("Unable to validate response.  Please try again.", "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                                Exit Sub
                            Case 5  'partially approved
                                ' Points _element at the partially approved charge and its
                                ' approved amount, so the rollback targets exactly that charge.
                                _element.TransactionId = values("TransactionID")
                                _element.Amount = values("ApprovedAmount")
                                Dim loopCount As Integer = 1
                                Dim rslt As IProcessorIntegration.ProcessResultEnum = IProcessorIntegration.ProcessResultEnum.Success
                                _element.PostType = ElementPaymentServices.PostTypeEnum.CreditCardReversal
                                rslt = _element.Process
                                ' The void is tried only when the reversal fails. The
                                ' message depends on whichever call ran last.
                                If rslt <> IProcessorIntegration.ProcessResultEnum.Success Then
                                    _element.PostType = ElementPaymentServices.PostTypeEnum.CreditCardVoid
                                    rslt = _element.Process
                                End If
                                ' One message is chosen from whichever rollback call ran last: the
                                ' reversal, or the void if the reversal failed.
                                Select Case rslt
                                    Case IProcessorIntegration.ProcessResultEnum.Success
                                        MessageBoxEx.Show("The card was only partially approved.  Funds have been rolled back.  Please use a different card.", "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Case Else
                                        MessageBoxEx.Show("The card was only partially approved.  The funds could not be rolled back automatically.  Please use the Virtual terminal to ensure the card charge is fully reversed.  Please use a different card.", "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End Select
                                ' Clears the old page and builds a fresh setup, which replaces
                                ' _element, so the user can retry with another card.
                                wbPaymentPage.DocumentText = Nothing
                                Me.SetupPaymentForm()
                                Exit Sub
                            Case Else
                                ' Any other response code shows the processor's message, and the
                                ' form stays open.
                                MessageBoxEx.Show(values("ExpressResponseMessage"), "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End Select
                End Select
            End If
        Catch ex As Exception
            ' Parsing errors, missing keys and a failed CLng all end here; the form stays open.
            MessageBoxEx.Show(String.Format("Unhandled exception: {0}", ex.Message), "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ex)
        End Try
    End Sub

    Private Sub chkManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManual.CheckedChanged
        If chkManual.Checked Then
            Using inputBox As New InputBoxEx("Enter Billing Zip Code", "The zip code used for billing purposes (optional)", 20)
                If inputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Processes pending messages so the closed prompt repaints away before the
                    ' blocking setup request.
                    Application.DoEvents()
                    _billingZipCode = If(inputBox.Value.Trim = "", Nothing, inputBox.Value)
                Else
                    _billingZipCode = Nothing
                End If
            End Using
        Else
            _billingZipCode = Nothing
        End If
        ' Reruns the setup so the new input code and zip code reach the hosted page; anything
        ' already typed on the old page is discarded.
        SetupPaymentForm()
    End Sub

    Private Sub chkForceDuplicates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForceDuplicates.CheckedChanged
        ' The duplicate override is sent only in the setup request, so it needs a new setup to
        ' take effect.
        SetupPaymentForm()
    End Sub

End Class
