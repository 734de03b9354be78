''' <summary>
''' Asks a manager for a user name and password and grants the override only when that user holds
''' every permission key asked for (POS.Users.Data.UserLogic.AuthorizeOverride shows the refusal).
''' </summary>
Public Class ManagerOverride

    Private ReadOnly _permissionKeys() As String

    Public Sub New(ByVal PermissionKeys() As String)
        InitializeComponent()
        _permissionKeys = PermissionKeys
    End Sub

    Private Sub ManagerOverride_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.appicon
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtUserName.Text.Trim = "" OrElse txtPassword.Text = "" Then
            CalteTia.Business.MessageBoxEx.Show("Please enter a manager's user name and password.", "Manager Override", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim userLogic As New POS.Users.Data.UserLogic
        If userLogic.AuthorizeOverride(txtUserName.Text.Trim, txtPassword.Text, _permissionKeys) Then
            Me.DialogResult = DialogResult.OK
        Else
            txtPassword.Clear()
            txtUserName.Focus()
            txtUserName.SelectAll()
        End If
    End Sub

End Class
