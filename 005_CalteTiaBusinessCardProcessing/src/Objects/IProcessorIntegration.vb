' Declares the contract each processor integration fulfils. Request fields such as card data,
' amount, order and credentials are passed as strings. The parsed processor reply comes back as a
' name-to-value dictionary. A certificate callback decides whether a TLS server certificate is
' accepted. ProcessResultEnum lists the outcome categories a transaction can end in.
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Namespace Objects
''' <summary>
'''     This Interface is for the specific processors interface override property declarations
''' </summary>
''' <remarks></remarks>
Public Interface IProcessorIntegration
    Enum ProcessResultEnum
        Success
        Declined
        [Error]
        SystemError
        UnknownError
        UserAbort
    End Enum

    ''' <summary>
    ''' Keys are field names taken from the processor reply, and values are kept as raw strings.
    ''' </summary>
    Property TransactionResponse() As Dictionary(Of String, String)

    Property CardNumber As String

    Property CardExpiration As String

    Property Amount As String

    Property TransactionId As String

    Property CVV As String

    Property OrderId() As String

    Property TerminalName As String

    Property UserName() As String

    Property PassCode() As String

    Property PostUrl() As String

    Function ValidateCertificate(ByVal sender As Object, _
                                ByVal certificate As X509Certificate, _
                                ByVal chain As X509Chain, _
                                ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
End Interface
End Namespace
