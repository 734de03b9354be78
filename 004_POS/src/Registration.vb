Imports System.Data.SqlClient
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects

''' <summary>
''' Registers the store: the business name, addresses, terminal count and code are checked with
''' OptionsLogic.ValidateRegistrationCode, and only a valid code is saved to dbo.tblBusiness.
''' btnEval goes on unregistered, in evaluation mode for one terminal. Cancel ends the start.
''' </summary>
Public Class Registration

    Private Sub Registration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)
        Me.Icon = My.Resources.appicon
        txtBusinessName.Text = Options.BusinessName
        txtAddress1.Text = Options.Address1
        txtAddress2.Text = Options.Address2
        numTerminalsAllowed.Value = Math.Max(numTerminalsAllowed.Minimum, Math.Min(numTerminalsAllowed.Maximum, Options.TerminalsAllowed))
        txtRegistrationCode.Text = Options.RegistrationCode
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        If txtBusinessName.Text.Trim = "" OrElse txtAddress1.Text.Trim = "" OrElse txtRegistrationCode.Text.Trim = "" Then
            CalteTia.Business.MessageBoxEx.Show("Please enter the business name, address and registration code exactly as they were registered.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim terminals As Integer = CInt(numTerminalsAllowed.Value)
        If Not POS.GlobalObjects.Data.OptionsLogic.ValidateRegistrationCode(txtBusinessName.Text, txtAddress1.Text, txtAddress2.Text, terminals, txtRegistrationCode.Text.Trim) Then
            CalteTia.Business.MessageBoxEx.Show("The registration code is not valid for the information entered.", "Invalid Registration Code", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Try
            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("UPDATE dbo.tblBusiness SET BusinessName = @BusinessName, Address1 = @Address1, Address2 = @Address2, TerminalsAllowed = @TerminalsAllowed, RegistrationCode = @RegistrationCode WHERE BusinessId = @BusinessId", CommandType.Text)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "@BusinessName", SqlDbType.VarChar, txtBusinessName.Text.Trim)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "@Address1", SqlDbType.VarChar, txtAddress1.Text.Trim)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "@Address2", SqlDbType.VarChar, txtAddress2.Text.Trim)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "@TerminalsAllowed", SqlDbType.Int, terminals)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "@RegistrationCode", SqlDbType.VarChar, txtRegistrationCode.Text.Trim)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "@BusinessId", SqlDbType.BigInt, Options.BusinessId)
            If GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd) = 0 Then
                CalteTia.Business.MessageBoxEx.Show("The business could not be found.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return
        End Try
        Options.BusinessName = txtBusinessName.Text.Trim
        Options.Address1 = txtAddress1.Text.Trim
        Options.Address2 = txtAddress2.Text.Trim
        Options.TerminalsAllowed = terminals
        Options.RegistrationCode = txtRegistrationCode.Text.Trim
        Options.Registered = Options.RegisteredTypeEnum.Yes
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnEval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEval.Click
        Options.Registered = Options.RegisteredTypeEnum.Eval
        Options.TerminalsAllowed = 1
        Me.DialogResult = DialogResult.Ignore
    End Sub

End Class
