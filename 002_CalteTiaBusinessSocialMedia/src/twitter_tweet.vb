' Shows a dialog for posting a short status through the caltetia_twitter SOAP proxy with a stored
' access token and secret. The constructor either keeps the credentials or, when one is missing,
' locks the text box and Send button and shows the authorize button. btnAuth_Click fills the
' credentials from a twitter_auth dialog. Typing refreshes the remaining-character count and
' allows sending only from 1 to 140 characters.
Imports System.ServiceModel
Imports System.Windows.Forms

Public Class twitter_tweet

    ''' <summary>
    ''' Both fields stay Nothing until the constructor or the auth dialog supplies them, and
    ''' btnSend_Click passes them to the service as they are.
    ''' </summary>
    Private _accessToken As String
    Private _accessSecret As String

    Public Sub New(ByRef accessToken As String, ByRef accessSecret As String)
        InitializeComponent()

        If (String.IsNullOrEmpty(accessToken) OrElse String.IsNullOrEmpty(accessSecret)) Then
            txtStatus.Text = "Application not configured to use Twitter."
            txtStatus.Enabled = False
            btnSend.Enabled = False
            btnAuth.Visible = True
        Else
            _accessToken = accessToken
            _accessSecret = accessSecret
        End If
    End Sub
    ''' <summary>
    ''' Escape closes the form, and returning True marks the key as handled so it goes no further.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Escape
                Me.Close()
                Return True
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

        Try
            ' Declaration.
            Dim response As caltetia_twitter.lhRequestResult
            Dim message As String
            Dim proxy As New caltetia_twitter.caltetia_twitterSoapClient()

            message = ""

            ' Cuts the text to at most 140 characters: 150 typed characters give Substring(0,
            ' 140), and 10 give Substring(0, 10). The message variable starts empty and is shown
            ' beside the result on failure.
            response = proxy.Tweet(_accessToken, _accessSecret, txtStatus.Text.Substring(0, If(txtStatus.TextLength > 140, 140, txtStatus.TextLength)), message)

            If (response = caltetia_twitter.lhRequestResult.Success) Then
                ' Setting DialogResult on a modal form closes it and hands OK back to the caller.
                Me.DialogResult = DialogResult.OK
            Else
                MessageBoxEx.Show(String.Format("Failed: {0} - {1}", response.ToString, message), "Tweet Error", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)
            End If

        Catch ex As CommunicationException
            ' Connection failures raised by WCF get their own warning, apart from any other
            ' exception.
            MessageBoxEx.Show("The connection could not be established.  Please check your internet connection and try again.", "Connection Issue", MessageBoxButtons.OK, MessageBoxIcon.Warning, ex.InnerException, Nothing, Nothing, Nothing)
        Catch ex As Exception
            MessageBoxEx.Show(ex.Message, "Unhandled exception", MessageBoxButtons.OK, MessageBoxIcon.Warning, ex.InnerException, Nothing, Nothing, Nothing)
        End Try

    End Sub
    Private Sub txtStatus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStatus.KeyDown
        If (e.Control = True AndAlso e.KeyCode = Keys.A) Then
            txtStatus.SelectAll()
        End If
    End Sub
    Private Sub txtStatus_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatus.TextChanged
        ' The count can go below zero: 150 characters shows -10.
        Label1.Text = String.Format("characters left: {0}", (140 - txtStatus.TextLength))
        btnSend.Enabled = (txtStatus.TextLength > 0 AndAlso txtStatus.TextLength <= 140)
    End Sub

    Private Sub btnAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuth.Click
        Dim auth = New twitter_auth()
        If (auth.ShowDialog = Windows.Forms.DialogResult.OK) Then
            _accessToken = auth.AccessToken
            _accessSecret = auth.AccessSecret
            ' Clearing the text fires TextChanged, which keeps Send disabled until new text is
            ' typed.
            txtStatus.Text = Nothing
            txtStatus.Enabled = True
            btnAuth.Visible = False
        End If
    End Sub
End Class
