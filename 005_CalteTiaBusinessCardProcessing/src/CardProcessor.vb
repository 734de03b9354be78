' Runs card transactions through one of several payment processors chosen by a text name, and
' keeps the outcome on the instance for the caller to read. ProcessCard turns that name into a
' ProcessorTypeEnum value and hands the request to a private routine for that processor. Each
' routine copies the merchant settings into a processor object, fills in fields for the
' transaction type and calls its Process method. On success it copies the auth code, transaction
' id and card details into the read-only properties. On failure GetFailureResult writes
' ErrorMessage and picks the result code.
Imports CalteTia.Business.CardProcessing.Objects

''' <summary>
''' One instance carries both the merchant configuration and the outcome of the last ProcessCard
''' call. Result fields are only overwritten on the paths that set them, so values from an earlier
''' call can remain after a later failure.
''' </summary>
Public Class CardProcessor
    ' Properties
    Public Property MerchantUsername As String
        Get
            Return _merchantUsername
        End Get
        Set(value As String)
            _merchantUsername = value
        End Set
    End Property
    ''' <summary>
    ''' Passed as PassCode to Alpha Card Services, BPKey to BluePay and AcceptorID to Element.
    ''' </summary>
    Public Property MerchantPassword As String
        Get
            Return _merchantPassword
        End Get
        Set(value As String)
            _merchantPassword = value
        End Set
    End Property
    ''' <summary>
    ''' Passed as PostUrl to Alpha Card Services, BPURL to BluePay and AccountToken to Element.
    ''' </summary>
    Public Property MerchantPostUrl As String
        Get
            Return _merchantPostUrl
        End Get
        Set(value As String)
            _merchantPostUrl = value
        End Set
    End Property
    Public Property MerchantQueryUrl As String
        Get
            Return _merchantQueryUrl
        End Get
        Set(value As String)
            _merchantQueryUrl = value
        End Set
    End Property
    ''' <summary>
    ''' Read only by the PayLink path, which receives it through the PayLinkIntegration constructor.
    ''' </summary>
    Public Property MerchantTerminalAppPath As String
        Get
            Return _merchantTerminalAppPath
        End Get
        Set(value As String)
            _merchantTerminalAppPath = value
        End Set
    End Property

    ''' <summary>
    ''' The result properties below are written only when a processor reports Success, so read them
    ''' only after ProcessCard returns Success.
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
    ''' <summary>
    ''' Alpha and BluePay take the last four characters of the card number that was sent. Element
    ''' uses the response's LastFour field, or "XXXX" when that field is absent. PayLink uses the
    ''' value its integration reports.
    ''' </summary>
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
    ''' Set only by the PayLink path; the other processors leave the previous value in place.
    ''' </summary>
    Public ReadOnly Property Swiped As Boolean
        Get
            Return _swiped
        End Get
    End Property
    ''' <summary>
    ''' Cleared to Nothing on every success path. It is left unchanged when PayLink reports
    ''' UserAbort.
    ''' </summary>
    Public ReadOnly Property ErrorMessage As String
        Get
            Return _errorMsg
        End Get
    End Property

    ' Variables-Constants
    Private _merchantUsername As String
    Private _merchantPassword As String
    Private _merchantPostUrl As String
    Private _merchantQueryUrl As String
    Private _merchantTerminalAppPath As String

    Private _paymentAuthCode As String
    Private _paymentTransactionId As Long
    Private _lastFour As String
    Private _cardLogo As String
    Private _swiped As Boolean
    Private _errorMsg As String

    ''' <summary>
    ''' Returned by ProcessCard. The processor routines produce these codes through their return
    ''' statements, including the IProcessorIntegration codes that GetFailureResult returns.
    ''' </summary>
    Public Enum ProcessResultEnum
        Success = 0
        Declined = 1
        [Error] = 2
        SystemError = 3
        UnknownError = 4
        SetupError = 5
        UserAbort = 6
    End Enum
    ''' <summary>
    ''' Member names double as display text: underscores become spaces and "_slash_" becomes "/".
    ''' [Error] is the value GetProcessorType returns when the text cannot be parsed.
    ''' </summary>
    Public Enum ProcessorTypeEnum
        None = 0
        Alpha_Card_Services = 1
        BluePay = 2
        Assure_Secure_Processing = 3
        Element_Payment_Services = 4
        [Error] = 5
    End Enum

    ''' <summary>
    ''' Builds the list of processor names offered to the user. Only None, Assure_Secure_Processing
    ''' and Element_Payment_Services are included, although ProcessCard can still dispatch to the
    ''' other two.
    ''' </summary>
    Public Function GetProcessorTypes() As List(Of String)
        Dim result As New List(Of String)
        ' Enum.GetNames returns names ordered by value, so the list comes out as "None", "Assure
        ' Secure Processing", "Element Payment Services".
        For Each processorType As String In [Enum].GetNames(GetType(ProcessorTypeEnum))
            Select Case processorType
                Case "None", ProcessorTypeEnum.Element_Payment_Services.ToString(), ProcessorTypeEnum.Assure_Secure_Processing.ToString()
                    ' For example, "Element_Payment_Services" becomes "Element Payment Services",
                    ' the form GetProcessorType converts back.
                    result.Add(processorType.Replace("_slash_", "/").Replace("_", " "))
            End Select
        Next
        Return result
    End Function
    ''' <summary>
    ''' Reverses the display-name conversion and never throws. Any parse failure, including Nothing
    ''' input (Replace on Nothing raises an exception), yields ProcessorTypeEnum.Error.
    ''' </summary>
    Public Shared Function GetProcessorType(ProcessorTypeText As String) As ProcessorTypeEnum
        Dim result As ProcessorTypeEnum
        Try
            ' "Assure Secure Processing" becomes "Assure_Secure_Processing" and parses to 3.
            ' Enum.Parse is case-sensitive here, so "bluepay" fails, while a numeric string such
            ' as "2" parses to BluePay.
            result = CType([Enum].Parse(GetType(ProcessorTypeEnum), ProcessorTypeText.Replace("/", "_slash_").Replace(" ", "_")), ProcessorTypeEnum)
        Catch ex As Exception
            result = ProcessorTypeEnum.Error
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Single entry point. Amount, card data and the original transaction id are optional because
    ''' each transaction type uses a different subset of them. TerminalDescr and UserName reach only
    ''' Element and PayLink, and ForceDuplicate is forwarded to each processor routine.
    ''' </summary>
    Public Function ProcessCard(ProcessorType As String, TransactionType As ICommon.TransactionTypeEnum, Optional Amount As Decimal = 0, Optional TransactionNumber As String = Nothing, Optional CardNumber As String = Nothing, Optional ExpirationDate As String = Nothing, Optional CVV As String = Nothing, Optional OriginalPaymentTransactionId As Long = 0, Optional ForceDuplicate As Boolean = False, Optional TerminalDescr As String = Nothing, Optional UserName As String = Nothing) As ProcessResultEnum

        Select Case GetProcessorType(ProcessorType)
            Case ProcessorTypeEnum.None
                _errorMsg = "No processor type setup. View the program Options for configuration."
                Return ProcessResultEnum.SetupError
            Case ProcessorTypeEnum.Alpha_Card_Services
                Return ProcessWithAlphaCardServices(TransactionType, Amount, TransactionNumber, CardNumber, ExpirationDate, CVV, OriginalPaymentTransactionId, ForceDuplicate)
            Case ProcessorTypeEnum.BluePay
                Return ProcessWithBluePay(TransactionType, Amount, TransactionNumber, CardNumber, ExpirationDate, CVV, OriginalPaymentTransactionId, ForceDuplicate)
            Case ProcessorTypeEnum.Element_Payment_Services
                Return ProcessWithElement(TransactionType, Amount, TransactionNumber, CardNumber, ExpirationDate, CVV, OriginalPaymentTransactionId, ForceDuplicate, TerminalDescr, UserName)
            Case ProcessorTypeEnum.Assure_Secure_Processing
                Return ProcessWithPayLink(TransactionType, Amount, TransactionNumber, CardNumber, ExpirationDate, CVV, OriginalPaymentTransactionId, ForceDuplicate, TerminalDescr, UserName)
            Case ProcessorTypeEnum.Error
                _errorMsg = "Invalid processor type. Check the selected Processor under the program Options."
                Return ProcessResultEnum.SetupError
            ' Reached when the text parses to a number with no named member. For example, "9"
            ' parses to the undefined value 9.
            Case Else
                _errorMsg = "Setup error: Invalid processor type. Check the selected Processor under the program Options."
                Return ProcessResultEnum.SetupError
        End Select

    End Function

#Region "Processors"
    ''' <summary>
    ''' Builds ErrorMessage by prefixing the processor's "responsetext" response field with a label
    ''' for the failure kind, then returns the code the caller passes back.
    ''' </summary>
    Private Function GetFailureResult(ByRef processor As IProcessorIntegration, processResult As IProcessorIntegration.ProcessResultEnum) As IProcessorIntegration.ProcessResultEnum
        Select Case processResult
            Case IProcessorIntegration.ProcessResultEnum.Declined
                _errorMsg = String.Format("Card Declined: {0}", processor.TransactionResponse("responsetext"))
                Return IProcessorIntegration.ProcessResultEnum.Declined
            Case IProcessorIntegration.ProcessResultEnum.Error
                _errorMsg = String.Format("Processing Error: {0}", processor.TransactionResponse("responsetext"))
                Return IProcessorIntegration.ProcessResultEnum.Error
            Case IProcessorIntegration.ProcessResultEnum.SystemError
                _errorMsg = String.Format("System error: {0}", processor.TransactionResponse("responsetext"))
                Return IProcessorIntegration.ProcessResultEnum.SystemError
            ' Keeps the "Unknown error" text but returns SystemError, so callers see the same code
            ' as for system errors.
            Case IProcessorIntegration.ProcessResultEnum.UnknownError
                _errorMsg = String.Format("Unknown error: {0}", processor.TransactionResponse("responsetext"))
                Return IProcessorIntegration.ProcessResultEnum.SystemError
            ' Covers any code not listed above, such as UserAbort from a processor other than
            ' PayLink. No response text is read in this case.
            Case Else
                _errorMsg = "Unknown error: Unknown processing result."
                Return IProcessorIntegration.ProcessResultEnum.UnknownError
        End Select
    End Function
    ''' <summary>
    ''' Alpha Card Services path: copies credentials and the transaction type, fills fields by type,
    ''' calls Process and reads results from the TransactionResponse dictionary.
    ''' </summary>
    Private Function ProcessWithAlphaCardServices(TransactionType As ICommon.TransactionTypeEnum, Optional Amount As Decimal = 0, Optional TransactionNumber As String = Nothing, Optional CardNumber As String = Nothing, Optional ExpirationDate As String = Nothing, Optional CVV As String = Nothing, Optional OriginalPaymentTransactionId As Long = 0, Optional ForceDuplicate As Boolean = False) As ProcessResultEnum
        Dim ACS As New Objects.AlphaCardServices
        ACS.TransactionType = TransactionType
        ACS.UserName = _merchantUsername
        ACS.PassCode = _merchantPassword
        ACS.PostUrl = _merchantPostUrl
        Select Case TransactionType
            ' Only these types send card number, expiration and CVV.
            Case ICommon.TransactionTypeEnum.Sale, ICommon.TransactionTypeEnum.Credit, ICommon.TransactionTypeEnum.Authorization, ICommon.TransactionTypeEnum.Validate
                ACS.CardNumber = CardNumber
                ACS.CardExpiration = ExpirationDate
                ACS.CVV = CVV
                ' Validate always sends 0 whatever Amount holds. OrderId is sent only for Sale and
                ' Credit; Authorization and Validate send Nothing.
                ACS.Amount = If(TransactionType = ICommon.TransactionTypeEnum.Validate, 0D, Amount)
                ACS.OrderId = If(TransactionType = ICommon.TransactionTypeEnum.Sale OrElse TransactionType = ICommon.TransactionTypeEnum.Credit, TransactionNumber, Nothing)

            ' These types refer back to an earlier transaction by id. Only Capture carries an
            ' amount; Void and Update send 0.
            Case ICommon.TransactionTypeEnum.Capture, ICommon.TransactionTypeEnum.Void, ICommon.TransactionTypeEnum.Update
                ACS.TransactionId = OriginalPaymentTransactionId
                ACS.Amount = If(TransactionType = ICommon.TransactionTypeEnum.Capture, Amount, 0)
            Case ICommon.TransactionTypeEnum.Refund
                ACS.TransactionId = OriginalPaymentTransactionId
                ACS.Amount = Amount
            ' Rejected before any request is made. Types not listed in this Select, such as
            ' Reversal, fall through to Process with only the credentials and type set.
            Case ICommon.TransactionTypeEnum.CancelRecurringBill
                _errorMsg = String.Format("System error: Transaction type {0} not supported by this processor.", TransactionType.ToString())
                Return ProcessResultEnum.SystemError
        End Select

        ' The result is a processor-level code, mapped below to this class's result or handed to
        ' GetFailureResult.
        Dim processResult As IProcessorIntegration.ProcessResultEnum = ACS.Process()
        Select Case processResult
            Case IProcessorIntegration.ProcessResultEnum.Success
                _paymentAuthCode = ACS.TransactionResponse("authcode")
                ' A blank id is stored as 0. Non-numeric text makes Int64.Parse throw out of
                ' ProcessCard.
                If [String].IsNullOrEmpty(ACS.TransactionResponse("transactionid").Trim()) Then
                    _paymentTransactionId = 0
                Else
                    _paymentTransactionId = Int64.Parse(ACS.TransactionResponse("transactionid").Trim())
                End If
                ' Uses the number this object sent. For example, "4111111111111111" gives "1111".
                ' Capture, Void, Update and Refund send no card, so LastFour becomes Nothing.
                _lastFour = If(ACS.CardNumber Is Nothing OrElse ACS.CardNumber.Length < 4, Nothing, ACS.CardNumber.Substring(ACS.CardNumber.Length - 4))
                _errorMsg = Nothing
                Return ProcessResultEnum.Success
            Case Else
                Return GetFailureResult(ACS, processResult)
        End Select
    End Function
    ''' <summary>
    ''' BluePay path: same flow as Alpha, but credentials go to BP-prefixed fields and results come
    ''' from Get_AuthCode and Get_RRNO.
    ''' </summary>
    Private Function ProcessWithBluePay(TransactionType As ICommon.TransactionTypeEnum, Optional Amount As Decimal = 0, Optional TransactionNumber As String = Nothing, Optional CardNumber As String = Nothing, Optional ExpirationDate As String = Nothing, Optional CVV As String = Nothing, Optional OriginalPaymentTransactionId As Long = 0, Optional ForceDuplicate As Boolean = False) As ProcessResultEnum
        Dim BluePay As New Objects.BluePay2API
        BluePay.BPMerchant = _merchantUsername
        BluePay.BPKey = _merchantPassword
        BluePay.BPURL = _merchantPostUrl
        BluePay.TransactionType = TransactionType
        BluePay.BPMode = "TEST"
        ' ForceDuplicate is sent as the text "1" or "0" in the duplicate-override field.
        BluePay.BPDUPLICATE_OVERRIDE = If(ForceDuplicate, "1", "0")
        Select Case TransactionType
            Case ICommon.TransactionTypeEnum.Sale
                BluePay.BPCCNum = CardNumber
                BluePay.BPExpire = ExpirationDate
                BluePay.BPCVV2 = CVV
                BluePay.BPName = "Not Provided"
                BluePay.BPAmount = Amount
                BluePay.BPOrder_ID = TransactionNumber
            ' Authorization sends only the amount, with no card data.
            Case ICommon.TransactionTypeEnum.Authorization
                BluePay.BPAmount = Amount
            Case ICommon.TransactionTypeEnum.Refund
                BluePay.BPRRNO = OriginalPaymentTransactionId
                BluePay.BPAmount = Amount
            ' These types identify the original transaction through BPRRNO and send no amount.
            Case ICommon.TransactionTypeEnum.Void, ICommon.TransactionTypeEnum.Capture, ICommon.TransactionTypeEnum.CancelRecurringBill
                BluePay.BPRRNO = OriginalPaymentTransactionId
            Case ICommon.TransactionTypeEnum.Credit, ICommon.TransactionTypeEnum.Validate, ICommon.TransactionTypeEnum.Update
                _errorMsg = String.Format("System error: Transaction type {0} not supported by this processor.", TransactionType.ToString())
                Return ProcessResultEnum.SystemError
        End Select
        Dim processResult As IProcessorIntegration.ProcessResultEnum = BluePay.Process()
        Select Case processResult
            Case IProcessorIntegration.ProcessResultEnum.Success
                _paymentAuthCode = BluePay.Get_AuthCode()
                If [String].IsNullOrEmpty(BluePay.Get_RRNO().Trim()) Then
                    _paymentTransactionId = 0
                Else
                    _paymentTransactionId = Int64.Parse(BluePay.Get_RRNO().Trim())
                End If
                ' Only Sale sets BPCCNum, so every other successful type stores Nothing here.
                _lastFour = If(BluePay.BPCCNum Is Nothing OrElse BluePay.BPCCNum.Length < 4, Nothing, BluePay.BPCCNum.Substring(BluePay.BPCCNum.Length - 4))
                _errorMsg = Nothing
                Return ProcessResultEnum.Success
            Case Else
                Return GetFailureResult(BluePay, processResult)
        End Select
    End Function
    ''' <summary>
    ''' Element path: only Refund and Void are sent through this object. Card-entry sales are
    ''' refused here, as the Sale branch's message explains.
    ''' </summary>
    Private Function ProcessWithElement(TransactionType As ICommon.TransactionTypeEnum, Optional Amount As Decimal = 0, Optional TransactionNumber As String = Nothing, Optional CardNumber As String = Nothing, Optional ExpirationDate As String = Nothing, Optional CVV As String = Nothing, Optional OriginalPaymentTransactionId As Long = 0, Optional ForceDuplicate As Boolean = False, Optional TerminalDescr As String = Nothing, Optional UserName As String = Nothing) As ProcessResultEnum
        Dim ElementPayment As New Objects.ElementPaymentServices
        ElementPayment.AccountID = _merchantUsername
        ElementPayment.AcceptorID = _merchantPassword
        ElementPayment.AccountToken = _merchantPostUrl
        ElementPayment.DuplicateOverride = ForceDuplicate
        ElementPayment.TerminalName = TerminalDescr
        ElementPayment.UserName = UserName

        Dim processResult As IProcessorIntegration.ProcessResultEnum

        Select Case TransactionType
            Case ICommon.TransactionTypeEnum.Sale
                ' The String.Format argument is not referenced by the message text, so the
                ' transaction type does not appear in ErrorMessage.
                _errorMsg = String.Format("System error: Please use the hosted payment integration. (CalteTia.Business.CardProcessing.Forms.Browser)", TransactionType.ToString())
                Return ProcessResultEnum.SystemError
            Case ICommon.TransactionTypeEnum.Credit, ICommon.TransactionTypeEnum.Authorization, ICommon.TransactionTypeEnum.Validate, ICommon.TransactionTypeEnum.Capture, ICommon.TransactionTypeEnum.Update, ICommon.TransactionTypeEnum.CancelRecurringBill, ICommon.TransactionTypeEnum.Reversal
                _errorMsg = String.Format("System error: Transaction type {0} not integrated for this processor.", TransactionType.ToString())
                Return ProcessResultEnum.SystemError
            Case ICommon.TransactionTypeEnum.Refund
                ElementPayment.OrderId = TransactionNumber
                ElementPayment.PostType = Objects.ElementPaymentServices.PostTypeEnum.CreditCardReturn
                ElementPayment.TransactionId = OriginalPaymentTransactionId
                ElementPayment.Amount = Amount
                processResult = ElementPayment.Process()
            Case ICommon.TransactionTypeEnum.Void
                ElementPayment.OrderId = TransactionNumber
                ElementPayment.PostType = Objects.ElementPaymentServices.PostTypeEnum.CreditCardReversal
                ElementPayment.TransactionId = OriginalPaymentTransactionId
                ElementPayment.Amount = Amount
                processResult = ElementPayment.Process()
                ' When the reversal is not accepted, the same object is resent as a plain void
                ' with the same order, id and amount. The second attempt's result is the one
                ' reported.
                If processResult <> IProcessorIntegration.ProcessResultEnum.Success Then
                    ElementPayment.PostType = Objects.ElementPaymentServices.PostTypeEnum.CreditCardVoid
                    processResult = ElementPayment.Process()
                End If
        End Select

        Select Case processResult
            Case IProcessorIntegration.ProcessResultEnum.Success
                ' CardLogo and LastFour are optional in Element's response, so their presence is
                ' checked before reading. ApprovalNumber and TransactionID are read directly.
                If ElementPayment.TransactionResponse.ContainsKey("CardLogo") Then
                    _cardLogo = ElementPayment.TransactionResponse("CardLogo")
                Else
                    _cardLogo = Nothing
                End If
                _paymentAuthCode = ElementPayment.TransactionResponse("ApprovalNumber")
                If [String].IsNullOrEmpty(ElementPayment.TransactionResponse("TransactionID").Trim()) Then
                    _paymentTransactionId = 0
                Else
                    ' Unlike the other paths this uses CLng, which accepts a numeric string with
                    ' surrounding spaces.
                    _paymentTransactionId = CLng(ElementPayment.TransactionResponse("TransactionID"))
                End If
                If ElementPayment.TransactionResponse.ContainsKey("LastFour") Then
                    _lastFour = ElementPayment.TransactionResponse("LastFour")
                Else
                    _lastFour = "XXXX"
                End If
                _errorMsg = Nothing
                Return ProcessResultEnum.Success
            Case Else
                Return GetFailureResult(ElementPayment, processResult)
        End Select
    End Function
    ''' <summary>
    ''' PayLink path: runs through an external terminal application located by
    ''' MerchantTerminalAppPath. Card data, CVV and ForceDuplicate are not passed to it.
    ''' </summary>
    Private Function ProcessWithPayLink(TransactionType As ICommon.TransactionTypeEnum, Optional Amount As Decimal = 0, Optional TransactionNumber As String = Nothing, Optional CardNumber As String = Nothing, Optional ExpirationDate As String = Nothing, Optional CVV As String = Nothing, Optional OriginalPaymentTransactionId As Long = 0, Optional ForceDuplicate As Boolean = False, Optional TerminalDescr As String = Nothing, Optional UserName As String = Nothing) As ProcessResultEnum

        Dim PayLink As New Objects.PayLinkIntegration(_merchantTerminalAppPath)
        Dim processResult As IProcessorIntegration.ProcessResultEnum

        Select Case TransactionType
            Case ICommon.TransactionTypeEnum.Sale
                ' A sale passes 0 as the original id and False for the trailing flag; Refund and
                ' Void pass the original id and True.
                processResult = PayLink.Process(PayLinkIntegration.TransactionTypeEnum.SALE, Amount, TransactionNumber, TerminalDescr, UserName, PayLinkIntegration.CardTypeEnum.Credit, 0, False)
            Case ICommon.TransactionTypeEnum.Credit, ICommon.TransactionTypeEnum.Authorization, ICommon.TransactionTypeEnum.Validate, ICommon.TransactionTypeEnum.Capture, ICommon.TransactionTypeEnum.Update, ICommon.TransactionTypeEnum.CancelRecurringBill, ICommon.TransactionTypeEnum.Reversal
                _errorMsg = String.Format("System error: Transaction type {0} not integrated for this processor.", TransactionType.ToString())
                Return ProcessResultEnum.SystemError
            Case ICommon.TransactionTypeEnum.Refund
                processResult = PayLink.Process(PayLinkIntegration.TransactionTypeEnum.RETURN, Amount, TransactionNumber, TerminalDescr, UserName, PayLinkIntegration.CardTypeEnum.Credit, OriginalPaymentTransactionId, True)
            Case ICommon.TransactionTypeEnum.Void
                ' Void always sends an amount of 0, whatever Amount holds.
                processResult = PayLink.Process(PayLinkIntegration.TransactionTypeEnum.VOID, 0, TransactionNumber, TerminalDescr, UserName, PayLinkIntegration.CardTypeEnum.Credit, OriginalPaymentTransactionId, True)
        End Select

        Select Case processResult
            Case IProcessorIntegration.ProcessResultEnum.Success
                _paymentAuthCode = PayLink.PaymentAuthCode
                _paymentTransactionId = If(PayLink.PaymentTransactionId = 0, 0, PayLink.PaymentTransactionId)
                _lastFour = PayLink.LastFour
                _cardLogo = PayLink.CardLogo
                _swiped = PayLink.Swiped
                _errorMsg = Nothing
                Return ProcessResultEnum.Success
            ' Passed through without touching ErrorMessage or the result properties, so both keep
            ' their values from the previous call.
            Case IProcessorIntegration.ProcessResultEnum.UserAbort
                Return ProcessResultEnum.UserAbort
            Case Else
                Return GetFailureResult(PayLink, processResult)
        End Select

    End Function
#End Region

End Class
