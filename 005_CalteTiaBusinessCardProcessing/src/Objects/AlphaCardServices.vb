' Sends one card transaction to the processor as a URL-encoded form POST and turns the reply into
' a result code. The constructor fills two lookup tables that map single-letter address-check and
' security-code results to readable text. Process is the entry point: it clears earlier response
' state, has Post_SetResponse build the body through GetPostVariables and EncodeValue, posts it to
' PostUrl, and passes the raw reply to TransformResponseCodes. The outcome then depends only on
' the numeric "response" entry in TransactionResponse.
Imports System.Text
Imports System.Net
Imports System.IO

Namespace Objects
Partial Friend Class AlphaCardServices
    Inherits ProcessorIntegrationBase

    ''' <summary>
    ''' Keyed by the single-letter code the processor returns; several codes share one text, and "0"
    ''' and "O" are separate keys.
    ''' </summary>
    Public AVSResponseCodes As New Dictionary(Of String, String)
    Public CVVResponseCodes As New Dictionary(Of String, String)

    ''' <summary>
    ''' Dictionary.Add throws on a duplicate key, so calling either loader again on the same
    ''' instance raises an ArgumentException.
    ''' </summary>
    Sub New()
        Me.LoadDefaultCVVResponseCodes()
        Me.LoadDefaultAVSResponseCodes()
    End Sub

    Sub LoadDefaultCVVResponseCodes()
        CVVResponseCodes.Add("M", "CVV2/CVC2 Match")
        CVVResponseCodes.Add("N", "CVV2/CVC2 No Match")
        CVVResponseCodes.Add("P", "Not Processed")
        CVVResponseCodes.Add("S", "Merchant has indicated that CVV2/CVC2 is not present on card")
        CVVResponseCodes.Add("U", "Issuer is not certified and/or has not provided Visa encryption keys")
    End Sub

    Sub LoadDefaultAVSResponseCodes()
        AVSResponseCodes.Add("X", "Exact match, 9-character numeric ZIP")
        AVSResponseCodes.Add("Y", "Exact match, 5-character numeric ZIP")
        AVSResponseCodes.Add("D", "Exact match, 5-character numeric ZIP")
        AVSResponseCodes.Add("M", "Exact match, 5-character numeric ZIP")
        AVSResponseCodes.Add("A", "Address match only")
        AVSResponseCodes.Add("B", "Address match only")
        AVSResponseCodes.Add("W", "9-character numeric ZIP match only")
        AVSResponseCodes.Add("Z", "5-character Zip match only")
        AVSResponseCodes.Add("P", "5-character Zip match only")
        AVSResponseCodes.Add("L", "5-character Zip match only")
        AVSResponseCodes.Add("N", "No address or ZIP match")
        AVSResponseCodes.Add("C", "No address or ZIP match")
        AVSResponseCodes.Add("U", "Address unavailable")
        AVSResponseCodes.Add("G", "Non-U.S. Issuer does not participate")
        AVSResponseCodes.Add("I", "Non-U.S. Issuer does not participate")
        AVSResponseCodes.Add("R", "Issuer system unavailable")
        AVSResponseCodes.Add("E", "Not a mail/phone order")
        AVSResponseCodes.Add("S", "Service not supported")
        AVSResponseCodes.Add("0", "AVS Not Available")
        AVSResponseCodes.Add("O", "AVS Not Available")
    End Sub

    Function GetPostVariables() As String

        Dim post_data As New StringBuilder

        ' Choose is one-based, so TransactionType 0 picks "sale" and 3 picks "void". A value
        ' outside 0 to 8 makes Choose return Nothing, which formats as an empty "type=".
        post_data.AppendFormat("type={0}", Choose(TransactionType + 1, "sale", "refund", "credit", "void", "auth", "validate", "capture", "update", "CANCELRECURRINGBILL_NOT_SUPPORTED"))
        post_data.AppendFormat("&username={0}", EncodeValue(UserName))
        post_data.AppendFormat("&password={0}", EncodeValue(PassCode))
        post_data.AppendFormat("&transactionid={0}", EncodeValue(TransactionId))
        post_data.AppendFormat("&amount={0}", EncodeValue(Amount))
        post_data.AppendFormat("&ccnumber={0}", EncodeValue(CardNumber))
        post_data.AppendFormat("&ccexp={0}", EncodeValue(CardExpiration))
        post_data.AppendFormat("&cvv={0}", EncodeValue(CVV))
        post_data.AppendFormat("&orderid={0}", EncodeValue(OrderId))

        Return post_data.ToString
    End Function

    ''' <summary>
    ''' Convert.ToString turns Nothing into an empty string, and reserved characters are then
    ''' percent-encoded, so "a b&amp;c" is sent as "a%20b%26c" and cannot split the form.
    ''' </summary>
    Private Shared Function EncodeValue(ByVal value As Object) As String
        Return Uri.EscapeDataString(Convert.ToString(value))
    End Function

    Private Function Post_SetResponse() As String
        Dim strreader As StreamReader = Nothing
        Dim wRequest As WebRequest = Net.WebRequest.Create(PostUrl)

        ' This callback is process-wide, so it applies to every later HTTPS request in the
        ' application, not only this one.
        ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate

        Dim body As Byte() = Encoding.UTF8.GetBytes(GetPostVariables())
        wRequest.Method = "POST"
        wRequest.ContentType = "application/x-www-form-urlencoded"
        ' The length is the UTF-8 byte count rather than the character count, so it still matches
        ' the body when a value contains non-ASCII text.
        wRequest.ContentLength = body.Length
        Using requestStream As Stream = wRequest.GetRequestStream()
            requestStream.Write(body, 0, body.Length)
        End Using

        Dim wResponse As WebResponse = wRequest.GetResponse()

        strreader = New StreamReader(wResponse.GetResponseStream())

        Try
            Return strreader.ReadToEnd
        Catch ex As Exception
            Throw ex
        Finally
            If strreader IsNot Nothing Then
                strreader.Close()
            End If
        End Try
    End Function

    Public Function Process() As IProcessorIntegration.ProcessResultEnum
        Try
            ' Clearing first stops values left by an earlier call from being read as this call's
            ' result.
            ResetResponse()
            TransformResponseCodes(Post_SetResponse())

            ' A missing or non-numeric "response" entry falls through to SystemError. A value like
            ' "1.5" passes IsNumeric, but Integer.Parse throws, and the Catch then returns
            ' SystemError.
            If (TransactionResponse.ContainsKey("response") AndAlso IsNumeric(TransactionResponse.Item("response"))) Then
                Select Case Integer.Parse(TransactionResponse("response"))
                    Case 1
                        Return IProcessorIntegration.ProcessResultEnum.Success
                    Case 2
                        Return IProcessorIntegration.ProcessResultEnum.Declined
                    Case 3
                        Return IProcessorIntegration.ProcessResultEnum.Error
                    Case Else
                        Return IProcessorIntegration.ProcessResultEnum.SystemError
                End Select
            End If

            Return IProcessorIntegration.ProcessResultEnum.SystemError
        Catch ex As Exception
            SetExceptionResponse(ex)
            Return IProcessorIntegration.ProcessResultEnum.SystemError
        End Try
    End Function

End Class
End Namespace
