' Builds an XML request for the card gateway, posts it over HTTP, and turns the gateway's response
' code into a process result. Callers set credentials, PostType and the terminal and transaction
' codes through properties. Amount, TransactionId, OrderId, UserName and TerminalName come from
' the base class. Process calls Post_PopulateResponse, which writes the request with
' WriteElementsToStream and passes the reply text to TransformXMLResponseCodes. Process then reads
' the ExpressResponseMessage and ExpressResponseCode entries from TransactionResponse. TestMode
' switches both the posting endpoint and HostedUrl to the certification hosts.
Imports System.Xml
Imports System.IO
Imports System.Net
Imports System.Security

Namespace Objects
    Public Class ElementPaymentServices
        Inherits ProcessorIntegrationBase

        ''' <summary>
        ''' Besides being the production endpoint, _url is also the xmlns of the request root, so
        ''' that namespace is sent even when TestMode posts to _testUrl.
        ''' </summary>
        Private _url As String = "https://transaction.elementexpress.com"
        Private _testUrl As String = "https://certtransaction.elementexpress.com"
        ''' <summary>
        ''' The hosted URLs are only exposed through HostedUrl. No request in this class is posted
        ''' to them.
        ''' </summary>
        Private _hostedUrl As String = "https://transaction.hostedpayments.com"
        Private _testhostedUrl As String = "https://certtransaction.hostedpayments.com"

        ''' <summary>
        ''' Written into the ReturnURL element of the TransactionSetup section, and escaped there.
        ''' </summary>
        Private _returnURL As String = "about:blank"
        Private _postType As PostTypeEnum
        Private _accountID As String
        Private _accountToken As String
        Private _acceptorID As String
        ''' <summary>
        ''' Taken from the running assembly's product name and version. They are sent in the
        ''' Application section unless the properties replace them.
        ''' </summary>
        Private _applicationName As String = My.Application.Info.ProductName
        Private _applicationVersion As String = My.Application.Info.Version.ToString
        Private _embedded As String = "1"
        Private _companyName As String
        Private _welcomeMessage As String
        Private _tagLine As String
        Private _dupeOverride As Boolean
        Private _cardInputCode As String
        Private _billingAddress1 As String
        Private _billingAddress2 As String
        Private _billingCity As String
        Private _billingState As String
        Private _billingZipCode As String
        ''' <summary>
        ''' These string codes are written verbatim into the Transaction and Terminal sections. Each
        ''' default can be changed through its public property.
        ''' </summary>
        Private _partialApprovedFlag As String = "1"
        Private _marketCode As String = "7"
        Private _cvvRequired As String
        Private _cardholderPresentCode As String = "2"
        Private _cardPresentCode As String = "2"
        Private _cvvPresenceCode As String = "1"
        Private _motoECICode As String = "1"
        Private _terminalCapabilityCode As String = "3"
        Private _terminalEnvironmentCode As String = "2"
        Private _terminalType As String = "1"
        ''' <summary>
        ''' Selects _testUrl over _url in Post_PopulateResponse, and the certification host in
        ''' HostedUrl.
        ''' </summary>
        Private _testMode As Boolean = False

        Public Property ReturnURL() As String
            Get
                Return _returnURL
            End Get
            Set(ByVal value As String)
                _returnURL = value
            End Set
        End Property

        Public Property PostType() As PostTypeEnum
            Get
                Return _postType
            End Get
            Set(ByVal value As PostTypeEnum)
                _postType = value
            End Set
        End Property

        Public Property AccountID() As String
            Get
                Return _accountID
            End Get
            Set(ByVal value As String)
                _accountID = value
            End Set
        End Property

        Public Property AccountToken() As String
            Get
                Return _accountToken
            End Get
            Set(ByVal value As String)
                _accountToken = value
            End Set
        End Property

        Public Property AcceptorID() As String
            Get
                Return _acceptorID
            End Get
            Set(ByVal value As String)
                _acceptorID = value
            End Set
        End Property

        Public Property ApplicationName() As String
            Get
                Return _applicationName
            End Get
            Set(ByVal value As String)
                _applicationName = value
            End Set
        End Property

        Public Property ApplicationVersion() As String
            Get
                Return _applicationVersion
            End Get
            Set(ByVal value As String)
                _applicationVersion = value
            End Set
        End Property


        Public Property Embedded() As String
            Get
                Return _embedded
            End Get
            Set(ByVal value As String)
                _embedded = value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return _companyName
            End Get
            Set(ByVal value As String)
                _companyName = value
            End Set
        End Property

        Public Property WelcomeMessage() As String
            Get
                Return _welcomeMessage
            End Get
            Set(ByVal value As String)
                _welcomeMessage = value
            End Set
        End Property

        Public Property Tagline() As String
            Get
                Return _tagLine
            End Get
            Set(ByVal value As String)
                _tagLine = value
            End Set
        End Property

        Public Property PartialApprovedFlag() As String
            Get
                Return _partialApprovedFlag
            End Get
            Set(ByVal value As String)
                _partialApprovedFlag = value
            End Set
        End Property

        Public Property DuplicateOverride() As Boolean
            Get
                Return _dupeOverride
            End Get
            Set(ByVal value As Boolean)
                _dupeOverride = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only, and it follows TestMode at the moment it is read. Nothing in this class uses
        ''' it when posting.
        ''' </summary>
        Public ReadOnly Property HostedUrl() As String
            Get
                Return If(_testMode, _testhostedUrl, _hostedUrl)
            End Get
        End Property

        Public Property CardInputCode() As String
            Get
                Return _cardInputCode
            End Get
            Set(ByVal value As String)
                _cardInputCode = value
            End Set
        End Property

        Public Property TestMode() As Boolean
            Get
                Return _testMode
            End Get
            Set(ByVal value As Boolean)
                _testMode = value
            End Set
        End Property

        Public Property BillingAddress1() As String
            Get
                Return _billingAddress1
            End Get
            Set(ByVal value As String)
                ' Left truncates to 50 characters and turns Nothing into an empty string. The
                ' truncation happens before escaping, so "&" still grows to "&amp;" and the sent
                ' text can be longer than 50 characters.
                _billingAddress1 = Left(value, 50)
            End Set
        End Property

        Public Property BillingAddress2() As String
            Get
                Return _billingAddress2
            End Get
            Set(ByVal value As String)
                ' Same 50-character cap as the first address line. Left also turns Nothing into an
                ' empty string.
                _billingAddress2 = Left(value, 50)
            End Set
        End Property

        Public Property BillingCity() As String
            Get
                Return _billingCity
            End Get
            Set(ByVal value As String)
                ' The city is capped at 40 characters. A 45-character value keeps only its first
                ' 40.
                _billingCity = Left(value, 40)
            End Set
        End Property

        Public Property BillingState() As String
            Get
                Return _billingState
            End Get
            Set(ByVal value As String)
                ' The state is capped at 30 characters before escaping.
                _billingState = Left(value, 30)
            End Set
        End Property

        Public Property BillingZipCode() As String
            Get
                Return _billingZipCode
            End Get
            Set(ByVal value As String)
                ' Unlike the other billing fields, the zip code is stored with no length cap.
                _billingZipCode = value
            End Set
        End Property


        Public Property CardholderPresentCode() As String
            Get
                Return _cardholderPresentCode
            End Get
            Set(ByVal value As String)
                _cardholderPresentCode = value
            End Set
        End Property

        Public Property CardPresentCode() As String
            Get
                Return _cardPresentCode
            End Get
            Set(ByVal value As String)
                _cardPresentCode = value
            End Set
        End Property

        Public Property CVVPresenceCode() As String
            Get
                Return _cvvPresenceCode
            End Get
            Set(ByVal value As String)
                _cvvPresenceCode = value
            End Set
        End Property

        Public Property MotoECICode() As String
            Get
                Return _motoECICode
            End Get
            Set(ByVal value As String)
                _motoECICode = value
            End Set
        End Property

        Public Property TerminalCapabilityCode() As String
            Get
                Return _terminalCapabilityCode
            End Get
            Set(ByVal value As String)
                _terminalCapabilityCode = value
            End Set
        End Property

        Public Property TerminalEnvironmentCode() As String
            Get
                Return _terminalEnvironmentCode
            End Get
            Set(ByVal value As String)
                _terminalEnvironmentCode = value
            End Set
        End Property

        Public Property TerminalType() As String
            Get
                Return _terminalType
            End Get
            Set(ByVal value As String)
                _terminalType = value
            End Set
        End Property

        Public Property CVVRequired() As String
            Get
                Return _cvvRequired
            End Get
            Set(ByVal value As String)
                _cvvRequired = value
            End Set
        End Property

        Public Property MarketCode() As String
            Get
                Return _marketCode
            End Get
            Set(ByVal value As String)
                _marketCode = value
            End Set
        End Property

        ''' <summary>
        ''' Has no set-up logic; all state comes from field initialisers and the property setters.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Convert.ToString turns Nothing into an empty string. SecurityElement.Escape then
        ''' replaces &amp;, &lt;, &gt;, quote and apostrophe with entities, so a value cannot break
        ''' the hand-built XML. For example, "A&amp;B" is sent as "A&amp;amp;B".
        ''' </summary>
        Private Shared Function EscapeXml(ByVal value As Object) As String
            Return SecurityElement.Escape(Convert.ToString(value))
        End Function

        ''' <summary>
        ''' Writes the Credentials section, always first inside the root element. Values are
        ''' escaped, but their presence is not checked.
        ''' </summary>
        Private Sub WriteCredentialsToStream(ByRef sw As StreamWriter)

            sw.Write("<Credentials>")
            sw.Write(String.Format("<AccountID>{0}</AccountID>", EscapeXml(AccountID)))
            sw.Write(String.Format("<AccountToken>{0}</AccountToken>", EscapeXml(AccountToken)))
            sw.Write(String.Format("<AcceptorID>{0}</AcceptorID>", EscapeXml(AcceptorID)))
            sw.Write("</Credentials>")

        End Sub

        Private Sub WriteApplicationToStream(ByRef sw As StreamWriter)

            sw.Write("<Application>")
            ' The ApplicationID is a fixed literal; only the name and version can be changed.
            sw.Write("<ApplicationID>1175</ApplicationID>")
            sw.Write(String.Format("<ApplicationName>{0}</ApplicationName>", EscapeXml(_applicationName)))
            sw.Write(String.Format("<ApplicationVersion>{0}</ApplicationVersion>", EscapeXml(_applicationVersion)))
            sw.Write("</Application>")

        End Sub

        ''' <summary>
        ''' Written only when PostType is TransactionSetup. It mixes fixed literals, such as
        ''' TransactionSetupMethod 1 and AutoReturn 1, with configured fields. Unused elements are
        ''' sent as empty tags.
        ''' </summary>
        Private Sub WriteTransactionSetupToStream(ByRef sw As StreamWriter)

            sw.Write("<TransactionSetup>")
            sw.Write("<TransactionSetupMethod>1</TransactionSetupMethod>")
            sw.Write("<DeviceInputCode></DeviceInputCode>")
            sw.Write("<Device>0</Device>")                      'Need
            sw.Write(String.Format("<Embedded>{0}</Embedded>", EscapeXml(_embedded)))
            sw.Write(String.Format("<CVVRequired>{0}</CVVRequired>", EscapeXml(_cvvRequired)))
            sw.Write(String.Format("<CompanyName>{0}</CompanyName>", EscapeXml(_companyName)))
            sw.Write("<LogoURL></LogoURL>")
            sw.Write(String.Format("<Tagline>{0}</Tagline>", EscapeXml(_tagLine)))
            sw.Write("<AutoReturn>1</AutoReturn>")
            sw.Write(String.Format("<WelcomeMessage>{0}</WelcomeMessage>", EscapeXml(_welcomeMessage)))
            sw.Write(String.Format("<ReturnURL>{0}</ReturnURL>", EscapeXml(_returnURL)))
            sw.Write("<ReturnURLTitle></ReturnURLTitle>")
            sw.Write("<OrderDetails></OrderDetails>")
            sw.Write("<ProcessTransactionTitle></ProcessTransactionTitle>")
            sw.Write("</TransactionSetup>")

        End Sub

        ''' <summary>
        ''' Written only for TransactionSetup, after the TransactionSetup section. Each value has
        ''' already been capped by its setter, except the zip code.
        ''' </summary>
        Private Sub WriteAddressToStream(ByRef sw As StreamWriter)

            sw.Write("<Address>")
            sw.Write(String.Format("<BillingAddress1>{0}</BillingAddress1>", EscapeXml(_billingAddress1)))
            sw.Write(String.Format("<BillingAddress2>{0}</BillingAddress2>", EscapeXml(_billingAddress2)))
            sw.Write(String.Format("<BillingCity>{0}</BillingCity>", EscapeXml(_billingCity)))
            sw.Write(String.Format("<BillingState>{0}</BillingState>", EscapeXml(_billingState)))
            sw.Write(String.Format("<BillingZipcode>{0}</BillingZipcode>", EscapeXml(_billingZipCode)))
            sw.Write("</Address>")

        End Sub

        ''' <summary>
        ''' Which elements appear depends on PostType. TransactionSetup gets no TransactionID.
        ''' CreditCardReversal adds ReversalType. CreditCardVoid omits TransactionAmount.
        ''' CreditCardReturn sends both the ID and the amount.
        ''' </summary>
        Private Sub WriteTransactionToStream(ByRef sw As StreamWriter)

            sw.Write("<Transaction>")
            ' A true DuplicateOverride is sent as "1" and false as "0".
            sw.Write(String.Format("<DuplicateCheckDisableFlag>{0}</DuplicateCheckDisableFlag>", If(DuplicateOverride, "1", "0")))
            ' TransactionID is sent for return, reversal and void, and left out only for
            ' TransactionSetup.
            If PostType <> PostTypeEnum.TransactionSetup Then sw.Write(String.Format("<TransactionID>{0}</TransactionID>", EscapeXml(TransactionId)))
            ' <ReversalType> 1 </ReversalType>  [Required only for Credit Card Reversal]
            If PostType = PostTypeEnum.CreditCardReversal Then sw.Write("<ReversalType>1</ReversalType>")
            ' The amount is left out only for voids. Every other post type carries it.
            If PostType <> PostTypeEnum.CreditCardVoid Then sw.Write(String.Format("<TransactionAmount>{0}</TransactionAmount>", EscapeXml(Amount)))
            sw.Write(String.Format("<ClerkNumber>{0}</ClerkNumber>", EscapeXml(UserName)))
            sw.Write(String.Format("<MarketCode>{0}</MarketCode>", EscapeXml(_marketCode)))
            ' ReferenceNumber gets the whole OrderId. TicketNumber gets at most its first six
            ' characters.
            sw.Write(String.Format("<ReferenceNumber>{0}</ReferenceNumber>", EscapeXml(OrderId)))
            ' The Nothing check is needed because Substring would throw on Nothing. An OrderId of
            ' "ORD123456" gives a ticket of "ORD123", "AB" stays "AB", and an empty string gives
            ' an empty ticket.
            If OrderId Is Nothing Then
                sw.Write("<TicketNumber></TicketNumber>")
            Else
                sw.Write(String.Format("<TicketNumber>{0}</TicketNumber>", EscapeXml(OrderId.Substring(0, If(OrderId.Length > 6, 6, OrderId.Length)))))
            End If
            sw.Write(String.Format("<PartialApprovedFlag>{0}</PartialApprovedFlag>", EscapeXml(_partialApprovedFlag)))
            sw.Write("</Transaction>")

        End Sub

        ''' <summary>
        ''' TerminalID comes from the base TerminalName. The codes come from the fields and
        ''' TerminalEncryptionFormat is always 0.
        ''' </summary>
        Private Sub WriteTerminalToStream(ByRef sw As StreamWriter)

            sw.Write("<Terminal>")
            sw.Write(String.Format("<TerminalID>{0}</TerminalID>", EscapeXml(TerminalName)))
            sw.Write(String.Format("<TerminalType>{0}</TerminalType>", EscapeXml(_terminalType)))
            sw.Write(String.Format("<CardPresentCode>{0}</CardPresentCode>", EscapeXml(_cardPresentCode)))
            sw.Write(String.Format("<CardholderPresentCode>{0}</CardholderPresentCode>", EscapeXml(_cardholderPresentCode)))
            sw.Write(String.Format("<CardInputCode>{0}</CardInputCode>", EscapeXml(_cardInputCode)))
            sw.Write(String.Format("<CVVPresenceCode>{0}</CVVPresenceCode>", EscapeXml(_cvvPresenceCode)))
            sw.Write(String.Format("<TerminalCapabilityCode>{0}</TerminalCapabilityCode>", EscapeXml(_terminalCapabilityCode)))
            sw.Write(String.Format("<TerminalEnvironmentCode>{0}</TerminalEnvironmentCode>", EscapeXml(_terminalEnvironmentCode))) 'Must be specified at Element
            sw.Write(String.Format("<MotoECICode>{0}</MotoECICode>", EscapeXml(_motoECICode)))
            sw.Write("<TerminalEncryptionFormat>0</TerminalEncryptionFormat>")
            sw.Write("</Terminal>")

        End Sub

        ''' <summary>
        ''' The root element is named after the PostType member, so CreditCardVoid produces
        ''' &lt;CreditCardVoid xmlns='...'&gt;. Renaming an enum member changes the request sent.
        ''' The section order is credentials, application, transaction and terminal, then for
        ''' TransactionSetup only the setup and address sections. No XML declaration is written.
        ''' </summary>
        Private Sub WriteElementsToStream(ByRef sw As StreamWriter)

            sw.Write(String.Format("<{0} xmlns='{1}'>", PostType.ToString, _url))

            WriteCredentialsToStream(sw)
            WriteApplicationToStream(sw)
            WriteTransactionToStream(sw)
            WriteTerminalToStream(sw)
            If PostType = PostTypeEnum.TransactionSetup Then
                WriteTransactionSetupToStream(sw)
                WriteAddressToStream(sw)
            End If
            sw.Write(String.Format("</{0}>", PostType.ToString))

        End Sub

        ''' <summary>
        ''' Calls ResetResponse before posting, then sends one synchronous POST. Exceptions from the
        ''' connection or the HTTP status propagate to the caller.
        ''' </summary>
        Public Sub Post_PopulateResponse()

            ResetResponse()

            Dim request As WebRequest = WebRequest.Create(If(_testMode, _testUrl, _url))
            request.Method = "POST"
            request.ContentType = "text/xml"
            ' The certificate callback is set on ServicePointManager, which is shared by the whole
            ' application domain, so it also applies to other HTTPS requests made by the process.
            ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate

            ' The writer must be closed before GetResponse. Closing it flushes the buffered XML
            ' and closes the request stream; without that the body would be incomplete.
            Dim dataStream As StreamWriter = New StreamWriter(request.GetRequestStream())
            WriteElementsToStream(dataStream)
            dataStream.Close()

            ' GetResponse throws a WebException when the server answers with an error status, so
            ' that case never reaches the reader.
            Dim response As WebResponse = request.GetResponse()
            Dim reader As StreamReader = New StreamReader(response.GetResponseStream())
            ' Finally closes the reader whether or not TransformXMLResponseCodes succeeds, and the
            ' exception is passed on to the caller.
            Try

                TransformXMLResponseCodes(reader.ReadToEnd())

            Catch ex As Exception
                Throw ex
            Finally
                reader.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Posts the request and copies the gateway message into "responsetext". It then maps the
        ''' numeric ExpressResponseCode to a result. Any exception is recorded with
        ''' SetExceptionResponse and reported as SystemError rather than thrown.
        ''' </summary>
        Public Function Process() As IProcessorIntegration.ProcessResultEnum

            Try
                Post_PopulateResponse()

                'Ugh...have to look up every response code.
                If TransactionResponse.ContainsKey("responsetext") Then
                    ' "responsetext" is overwritten or added so callers can read the gateway
                    ' message under the same key PayLinkIntegration fills.
                    TransactionResponse("responsetext") = TransactionResponse("ExpressResponseMessage")
                Else
                    TransactionResponse.Add("responsetext", TransactionResponse("ExpressResponseMessage"))
                End If

                ' The IsNumeric guard keeps Int32.Parse from throwing. A missing or non-numeric
                ' code falls through to SystemError below; for example "20" gives Declined and
                ' "abc" gives SystemError.
                If TransactionResponse.ContainsKey("ExpressResponseCode") AndAlso IsNumeric(TransactionResponse("ExpressResponseCode")) Then

                    Select Case Int32.Parse(TransactionResponse("ExpressResponseCode"))
                        Case 0 : Return IProcessorIntegration.ProcessResultEnum.Success       '0 –Success
                        Case 5 : Return IProcessorIntegration.ProcessResultEnum.Success       '5 –Approved with Identification
                        Case 20 : Return IProcessorIntegration.ProcessResultEnum.Declined     '20 –Decline
                        ' The codes listed here map to Error, not SystemError. An unlisted code
                        ' such as 99 goes to Case Else and yields SystemError.
                        Case 21, 22, 23, 24, 25, 30, 90, 101, 103, 104, 105, 120, 1001, 1002, 1009 : Return IProcessorIntegration.ProcessResultEnum.Error
                        ' Code 102 prefixes the existing text, so a message "X" becomes "Invalid
                        ' Merchant Account Info: X" before Error is returned.
                        Case 102 : TransactionResponse("responsetext") = String.Format("Invalid Merchant Account Info: {0}", TransactionResponse("responsetext")) : Return IProcessorIntegration.ProcessResultEnum.Error
                        Case Else
                            'Error with elements card
                            Return IProcessorIntegration.ProcessResultEnum.SystemError
                    End Select
                End If

                Return IProcessorIntegration.ProcessResultEnum.SystemError

            Catch ex As Exception
                ' This also catches failures from the HTTP post and the response parsing, so
                ' Process never throws for them.
                SetExceptionResponse(ex)
                Return IProcessorIntegration.ProcessResultEnum.SystemError
            End Try

        End Function

        ''' <summary>
        ''' The member names are written as the request's root element, so they must match the
        ''' gateway's request names exactly.
        ''' </summary>
        Public Enum PostTypeEnum
            CreditCardReturn
            CreditCardReversal
            CreditCardVoid
            TransactionSetup
        End Enum

        Public Enum ApplicationModeEnum
            Retail
            ECommerce
        End Enum

    End Class
End Namespace
