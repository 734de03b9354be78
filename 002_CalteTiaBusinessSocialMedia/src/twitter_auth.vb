' Dialog form that runs Twitter authorization in an embedded browser: on load it asks the SOAP
' service for the authorization URI and navigates there. When the browser reaches the callback
' page, it reads the AccessToken and AccessSecret elements into the public fields and sets
' DialogResult, which closes a modally shown form. Callers should read the two fields only after
' ShowDialog returns OK.
Imports CalteTia.Business.SocialMedia.caltetia_twitter
Imports CalteTia.Business.MessageBoxEx.MessageBoxEx
Imports System.ServiceModel

Public Class twitter_auth

    Public AccessToken As String
    Public AccessSecret As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = "Authorize this program to access Twitter"
    End Sub

    Private Sub twitter_auth_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Setting DialogResult on a modal form closes it with CloseReason None, so that path keeps
        ' OK, while the user closing the window or other close reasons force Cancel.
        If e.CloseReason <> Windows.Forms.CloseReason.None Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub twitter_auth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim lh As New caltetia_twitterSoapClient

            ' The service's errorMessage is sent empty and is not checked afterwards; only the
            ' returned URI is used.
            Dim ErrorMessage As String = ""
            Me.wbBrowser.Navigate(lh.GetAuthenticationUri(ErrorMessage))
        Catch ex As System.ServiceModel.CommunicationException
            MessageBoxEx.MessageBoxEx.Show("The connection could not be established.  Please check your internet connection and try again.", "Connection Issue", MessageBoxButtons.OK, MessageBoxIcon.Warning, ex.InnerException, Nothing, Nothing, Nothing)
            ' Closing from Load ends the dialog before it is shown, and the FormClosing handler
            ' turns the result into Cancel.
            Me.Close()
        Catch ex As Exception
            MessageBoxEx.MessageBoxEx.Show(ex.Message, "Unhandled exception", MessageBoxButtons.OK, MessageBoxIcon.Warning, ex.InnerException, Nothing, Nothing, Nothing)
            Me.Close()
        End Try
    End Sub

    Private Sub wbBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbBrowser.DocumentCompleted

        Try
            ' Every other page in the authorization flow is ignored; only the callback page
            ' carries the token elements.
            If e.Url.AbsolutePath.EndsWith("t_cf_callback.aspx") Then
                Me.AccessToken = wbBrowser.Document.GetElementById("AccessToken").InnerText
                Me.AccessSecret = wbBrowser.Document.GetElementById("AccessSecret").InnerText
                ' The callback page reports a refusal by putting "denied" in the AccessToken
                ' element.
                If AccessToken = "denied" Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                ElseIf AccessSecret IsNot Nothing Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        Catch ex As Exception
            MessageBoxEx.MessageBoxEx.Show(ex.Message, "Unhandled exception", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try

    End Sub

End Class
