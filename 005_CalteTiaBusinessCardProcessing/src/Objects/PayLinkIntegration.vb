' Runs a card payment through an external payment-page assembly loaded at run time from the path
' given to the constructor. Process checks that the file exists and loads it by reflection. It
' creates the request, page and result-code objects by type name, fills the request through
' late-bound calls and shows the page. The page code and the response's ResultCode choose the
' returned result. On success the read-only properties expose the reference number, auth code,
' last four digits, card type and entry mode. Every path leaves a "responsetext" entry in
' TransactionResponse.
Imports System.IO

Namespace Objects
    Public Class PayLinkIntegration
        Inherits ProcessorIntegrationBase

        ''' <summary>
        ''' Path of the assembly file Process loads. It is set once in the constructor and never
        ''' changed.
        ''' </summary>
        Private _applicationPath As String
        Private _paymentAuthCode As String
        ''' <summary>
        ''' Filled from the response's RefNum only when ResultCode is 0. PaymentTransactionId
        ''' returns it as Long, which is the same type.
        ''' </summary>
        Private _paymentTransactionId As Int64
        Private _lastFour As String
        Private _cardLogo As String
        Private _swiped As Boolean
        ''' <summary>
        ''' Holds the cancel, decline or error text. The Finally block copies it into "responsetext"
        ''' when nothing else has set that key.
        ''' </summary>
        Private _errorMsg As String

        Public ReadOnly Property PaymentAuthCode() As String
            Get
                Return _paymentAuthCode
            End Get
        End Property
        Public ReadOnly Property PaymentTransactionId() As Long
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

        Public ReadOnly Property Swiped() As Boolean
            Get
                Return _swiped
            End Get
        End Property

        Public ReadOnly Property ErrorMessage() As String
            Get
                Return _errorMsg
            End Get
        End Property

        Public Sub New(ByVal applicationPath As String)
            _applicationPath = applicationPath
        End Sub

        ''' <summary>
        ''' Enum arguments are passed as their names, so TransactionTypeEnum.RETURN becomes "RETURN"
        ''' and CardTypeEnum.Debit becomes "Debit". An OriginalPaymentTransactionId of 0 or less is
        ''' not sent. All member access on the loaded objects is late-bound.
        ''' </summary>
        Public Function Process(ByVal TransactionType As TransactionTypeEnum, _
                                ByVal Amount As String, _
                                ByVal TransactionNumber As String, _
                                ByVal TerminalDescr As String, _
                                ByVal UserName As String, _
                                ByVal cardType As CardTypeEnum, _
                                Optional ByVal OriginalPaymentTransactionId As Long = 0, _
                                Optional ByVal AutoSubmit As Boolean = False) As IProcessorIntegration.ProcessResultEnum
            ResetResponse()

            'Check app exists
            If Not File.Exists(_applicationPath) Then

                ' This return comes before the Try, so the Finally does not run and the message is
                ' added directly here.
                TransactionResponse.Add("responsetext", "The card processor integration DLL file is incorrect.  See Options.")
                Return IProcessorIntegration.ProcessResultEnum.SystemError

            End If

            Try

                Dim loadedAssembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(_applicationPath)

                Dim PaymentPageObj As Object = Nothing
                Dim PPLConfigObj As Object = Nothing
                Dim ShowPageResult As Object = Nothing

                'Loop through the file to locate the objects.
                For Each foundType As Type In loadedAssembly.GetTypes()
                    ' Types are matched by simple name only, ignoring namespace. If two types
                    ' share a name, the last one found wins. If a type is not found, its variable
                    ' stays Nothing, and the first late-bound use throws into the Catch below,
                    ' which reports SystemError.
                    Select Case foundType.Name
                        Case "PaymentPage" : PaymentPageObj = Activator.CreateInstance(foundType)
                        Case "PaymentRequest" : PPLConfigObj = Activator.CreateInstance(foundType)
                        ' This instance is used only to read its CANCEL, OK and ERROR values for
                        ' comparison with page.Code.
                        Case "ShowPageResultCode" : ShowPageResult = Activator.CreateInstance(foundType)
                    End Select
                Next

                'Setup the PAYLINK values
                PPLConfigObj.InvNum = TransactionNumber
                ' Only a positive ID is sent as OrigRefNum. The default 0 leaves OrigRefNum unset.
                If OriginalPaymentTransactionId > 0 Then PPLConfigObj.OrigRefNum = OriginalPaymentTransactionId
                PPLConfigObj.Amount = Amount
                PPLConfigObj.RegisterID = TerminalDescr
                PPLConfigObj.ClerkID = UserName

                ' ParseTenderType and ParseTransType are methods of the loaded request type, and
                ' they receive the enum names as text.
                PPLConfigObj.TenderType = PPLConfigObj.ParseTenderType(cardType.ToString)
                PPLConfigObj.TransType = PPLConfigObj.ParseTransType(TransactionType.ToString)
                ' Boolean.ToString gives "True" or "False", and ToUpper turns these into "TRUE" or
                ' "FALSE".
                PPLConfigObj.AutoSubmit = AutoSubmit.ToString.ToUpper

                ' The request must be attached before ShowPage runs, because the page reads it
                ' from PaymentRequest.
                PaymentPageObj.PaymentRequest = PPLConfigObj

                'Return the ShowPage Variable.
                Dim page As Object = PaymentPageObj.ShowPage

                Select Case page.Code

                    Case ShowPageResult.CANCEL
                        _errorMsg = "User Cancelled"
                        Return IProcessorIntegration.ProcessResultEnum.UserAbort

                    Case ShowPageResult.OK 'OK (Swipe/Enter Card Data)

                        Dim resp As Object = PaymentPageObj.PaymentResponse
                        Select Case resp.ResultCode
                            Case 0
                                _paymentTransactionId = resp.RefNum
                                _paymentAuthCode = resp.AuthCode
                                ' An account string ending in "1234" gives "1234". A string
                                ' shorter than four characters gives "XXXX".
                                _lastFour = If(resp.BogusAccountNum.Length >= 4, resp.BogusAccountNum.Substring(resp.BogusAccountNum.Length - 4), "XXXX")
                                _cardLogo = resp.CardType
                                ' Any ExtData without the MANUAL entry-mode tag counts as swiped,
                                ' including data with no entry-mode tag at all.
                                _swiped = Not resp.ExtData.Contains("<PLEntryMode>MANUAL</PLEntryMode>")
                                Return IProcessorIntegration.ProcessResultEnum.Success
                            Case 12
                                _errorMsg = resp.ResultTxt
                                Return IProcessorIntegration.ProcessResultEnum.Declined
                            Case Else
                                _errorMsg = resp.ResultTxt
                                Return IProcessorIntegration.ProcessResultEnum.UnknownError
                        End Select

                    Case ShowPageResult.ERROR 'Error
                        _errorMsg = page.Msg
                        Return IProcessorIntegration.ProcessResultEnum.Error
                    Case Else
                        _errorMsg = "Unknown result from page."
                        Return IProcessorIntegration.ProcessResultEnum.UnknownError

                End Select


            Catch ex As Exception

                SetExceptionResponse(ex)
                Return IProcessorIntegration.ProcessResultEnum.SystemError

            Finally
                ' The Finally runs after every Return inside the Try, including on success. It
                ' stores whatever _errorMsg holds at that point unless "responsetext" is already
                ' present.
                If Not TransactionResponse.ContainsKey("responsetext") Then TransactionResponse.Add("responsetext", _errorMsg)
            End Try

        End Function

        ''' <summary>
        ''' These names are passed through ToString to ParseTransType. RETURN is bracketed because
        ''' it is a keyword, and its ToString is still "RETURN".
        ''' </summary>
        Public Enum TransactionTypeEnum
            SALE
            AUTH
            [RETURN]
            POSTAUTH
            FORCEAUTH
            VOID
            ADJUST
            RELOAD
            ACTIVATE
            DEACTIVATE
            INQUIRE
        End Enum

        Public Enum CardTypeEnum
            Credit
            Debit
            Gift
        End Enum

    End Class
End Namespace
