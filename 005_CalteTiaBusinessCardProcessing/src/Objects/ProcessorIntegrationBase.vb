' Gives processor integrations a shared set of request fields, one response dictionary, and
' helpers that fill that dictionary. TransactionResponse is Nothing until it is assigned, and
' SetExceptionResponse and both transform methods use it without creating it, so ResetResponse
' should run first. Replies are parsed either from ampersand-separated name=value text or from XML
' read into a DataSet. Errors are stored under the key responsetext. ValidateCertificate accepts a
' server certificate only when TLS reported no policy errors.
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Data

Namespace Objects
''' <summary>
'''     This is the base class that all major processing services will inherit from
''' </summary>
''' <remarks></remarks>
Public MustInherit Class ProcessorIntegrationBase
    Implements IProcessorIntegration, ICommon

    Public Property TransactionResponse() As Dictionary(Of String, String) Implements IProcessorIntegration.TransactionResponse

    Public Property TransactionType As ICommon.TransactionTypeEnum Implements ICommon.TransactionType

    Public Property Amount As String Implements IProcessorIntegration.Amount

    Public Property CardExpiration As String Implements IProcessorIntegration.CardExpiration

    Public Property CardNumber As String Implements IProcessorIntegration.CardNumber

    Public Property TransactionId As String Implements IProcessorIntegration.TransactionId

    Public Property CVV As String Implements IProcessorIntegration.CVV

    Public Property OrderId As String Implements IProcessorIntegration.OrderId

    Public Property TerminalName As String Implements IProcessorIntegration.TerminalName

    Public Property PostUrl As String Implements IProcessorIntegration.PostUrl

    Public Property UserName As String Implements IProcessorIntegration.UserName

    Public Property PassCode As String Implements IProcessorIntegration.PassCode

    ''' <summary>
    ''' Replaces or adds the responsetext entry, so only the latest exception text is kept. A
    ''' WebException gets a network hint, separated from ex.Message by a pipe.
    ''' </summary>
    Public Sub SetExceptionResponse(ByRef ex As Exception)
        Dim sException As String = String.Empty
        If TypeOf (ex) Is Net.WebException Then
            sException = String.Format("Unhandled WebException: A network error has occurred while processing the transaction.  Please check your internet connection and try again.|{0}", ex.Message)
        Else
            sException = String.Format("Unhandled Exception: {0}", ex.Message)
        End If

        If TransactionResponse.ContainsKey("responsetext") Then
            TransactionResponse.Item("responsetext") = sException
        Else
            TransactionResponse.Add("responsetext", sException)
        End If
    End Sub

    ''' <summary>
    ''' Reuses an existing dictionary, so any code holding a reference to it sees it emptied rather
    ''' than replaced.
    ''' </summary>
    Public Sub ResetResponse()
        If TransactionResponse Is Nothing Then
            TransactionResponse = New Dictionary(Of String, String)
        Else
            Me.TransactionResponse.Clear()
        End If
    End Sub

    ''' <summary>
    '''     Take each Amp separated name:value pair and persist every pair into the TransactionResponse collection
    ''' </summary>
    ''' <param name="responseString"></param>
    ''' <remarks></remarks>
    Friend Sub TransformResponseCodes(ByRef responseString As String)

        Dim sResponseString As String = responseString
        ' For "a=1&b=2" this adds a→1 and b→2. A node without "=" uses the whole node as both key
        ' and value, and "x=1=2" becomes x→2. Add throws on a key that is already present, whether
        ' it repeats within this string or came from an earlier parse.
        For Each dataNode As String In sResponseString.Split("&")
            Me.TransactionResponse.Add(dataNode.Split("=").First, dataNode.Split("=").Last)
        Next
    End Sub

    ''' <summary>
    '''     Take each XML element and persist every one into the TransactionResponse collection
    ''' </summary>
    ''' <param name="XmlResponseString"></param>
    ''' <remarks></remarks>
    Public Sub TransformXMLResponseCodes(ByRef XmlResponseString As String)
        ' Null or whitespace-only input leaves the dictionary untouched.
        If XmlResponseString Is Nothing OrElse XmlResponseString.Trim.Length = 0 Then
            Exit Sub
        End If

        Dim dsData As New DataSet
        ' ReadXml infers the schema: elements that hold child elements become tables, and their
        ' simple children become columns.
        dsData.ReadXml(New IO.StringReader(XmlResponseString))
        For Each dtData As DataTable In dsData.Tables
            For Each dc As DataColumn In dtData.Columns
                ' Only the first row of each table is read. A column name that is already present,
                ' from an earlier table or an earlier call, keeps its first value.
                If Not TransactionResponse.ContainsKey(dc.ColumnName) Then
                    TransactionResponse.Add(dc.ColumnName, dtData.Rows(0)(dc).ToString)

                End If
            Next
        Next
    End Sub

    Friend Function ValidateCertificate(ByVal sender As Object, _
                                        ByVal certificate As X509Certificate, _
                                        ByVal chain As X509Chain, _
                                        ByVal sslPolicyErrors As SslPolicyErrors) As Boolean Implements IProcessorIntegration.ValidateCertificate
        ' Used as a certificate validation callback; it returns True only when the chain, name and
        ' availability checks all passed.
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function
End Class
End Namespace
