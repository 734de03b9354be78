Imports System.Text
Imports System.Net
Imports System.IO

Namespace Objects
    ''' <summary>
    ''' BluePay direct post. The BP fields are sent as a form post to BPURL, and the reply is read as
    ''' name=value pairs separated by "&amp;": STATUS (1 approved, 0 declined, E error), MESSAGE,
    ''' AUTH_CODE and RRNO (the gateway's transaction id).
    ''' </summary>
    Public Class BluePay2API
        Inherits ProcessorIntegrationBase

        Public Property BPMerchant As String
        Public Property BPKey As String
        Public Property BPURL As String
        Public Property BPMode As String
        Public Property BPDUPLICATE_OVERRIDE As String
        Public Property BPCCNum As String
        Public Property BPExpire As String
        Public Property BPCVV2 As String
        Public Property BPName As String
        Public Property BPAmount As Decimal
        Public Property BPOrder_ID As String
        Public Property BPRRNO As Long

        Function GetPostVariables() As String
            Dim transType As String
            Select Case TransactionType
                Case ICommon.TransactionTypeEnum.Sale : transType = "SALE"
                Case ICommon.TransactionTypeEnum.Authorization : transType = "AUTH"
                Case ICommon.TransactionTypeEnum.Refund : transType = "REFUND"
                Case ICommon.TransactionTypeEnum.Capture : transType = "CAPTURE"
                Case ICommon.TransactionTypeEnum.CancelRecurringBill : transType = "CANCEL"
                Case ICommon.TransactionTypeEnum.Void : transType = "VOID"
                Case Else : transType = TransactionType.ToString.ToUpper
            End Select

            Dim post_data As New StringBuilder
            post_data.AppendFormat("MERCHANT={0}", Uri.EscapeDataString(Convert.ToString(BPMerchant)))
            post_data.AppendFormat("&KEY={0}", Uri.EscapeDataString(Convert.ToString(BPKey)))
            post_data.AppendFormat("&MODE={0}", Uri.EscapeDataString(Convert.ToString(BPMode)))
            post_data.AppendFormat("&TRANS_TYPE={0}", transType)
            post_data.AppendFormat("&AMOUNT={0}", BPAmount.ToString(Globalization.CultureInfo.InvariantCulture))
            post_data.AppendFormat("&CC_NUM={0}", Uri.EscapeDataString(Convert.ToString(BPCCNum)))
            post_data.AppendFormat("&CC_EXPIRES={0}", Uri.EscapeDataString(Convert.ToString(BPExpire)))
            post_data.AppendFormat("&CVV2={0}", Uri.EscapeDataString(Convert.ToString(BPCVV2)))
            post_data.AppendFormat("&NAME={0}", Uri.EscapeDataString(Convert.ToString(BPName)))
            post_data.AppendFormat("&ORDER_ID={0}", Uri.EscapeDataString(Convert.ToString(BPOrder_ID)))
            post_data.AppendFormat("&RRNO={0}", If(BPRRNO = 0, "", BPRRNO.ToString))
            post_data.AppendFormat("&DUPLICATE_OVERRIDE={0}", Uri.EscapeDataString(Convert.ToString(BPDUPLICATE_OVERRIDE)))
            Return post_data.ToString
        End Function

        Public Function Process() As IProcessorIntegration.ProcessResultEnum
            Try
                ResetResponse()
                Dim body As Byte() = Encoding.UTF8.GetBytes(GetPostVariables())
                Dim wRequest As WebRequest = WebRequest.Create(BPURL)
                ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate
                wRequest.Method = "POST"
                wRequest.ContentType = "application/x-www-form-urlencoded"
                wRequest.ContentLength = body.Length
                Using requestStream As Stream = wRequest.GetRequestStream()
                    requestStream.Write(body, 0, body.Length)
                End Using
                Using reader As New StreamReader(wRequest.GetResponse().GetResponseStream())
                    TransformResponseCodes(reader.ReadToEnd())
                End Using

                TransactionResponse("responsetext") = If(TransactionResponse.ContainsKey("MESSAGE"), Uri.UnescapeDataString(TransactionResponse("MESSAGE")), "")
                Select Case If(TransactionResponse.ContainsKey("STATUS"), TransactionResponse("STATUS"), "")
                    Case "1" : Return IProcessorIntegration.ProcessResultEnum.Success
                    Case "0" : Return IProcessorIntegration.ProcessResultEnum.Declined
                    Case "E" : Return IProcessorIntegration.ProcessResultEnum.Error
                    Case Else : Return IProcessorIntegration.ProcessResultEnum.SystemError
                End Select
            Catch ex As Exception
                SetExceptionResponse(ex)
                Return IProcessorIntegration.ProcessResultEnum.SystemError
            End Try
        End Function

        Public Function Get_AuthCode() As String
            Return If(TransactionResponse IsNot Nothing AndAlso TransactionResponse.ContainsKey("AUTH_CODE"), TransactionResponse("AUTH_CODE"), "")
        End Function

        Public Function Get_RRNO() As String
            Return If(TransactionResponse IsNot Nothing AndAlso TransactionResponse.ContainsKey("RRNO"), TransactionResponse("RRNO"), "")
        End Function
    End Class
End Namespace
