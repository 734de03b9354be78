' Implements the login dialog. Enter in the user name box moves to the password box, and Enter
' there or the OK button runs Login, which requires both fields, validates them through UserLogic
' and closes with DialogResult.OK on success. A key chord caught in ProcessCmdKey lists
' businesses, asks for a numeric BusinessId, runs the DbUpdate resource script for that id and
' then rewrites the POS row in tblVersion. The on-screen keypad edits whichever text box last lost
' focus, which the Leave handler records in _lastActiveTextControl.
Imports System.Data.SqlClient
Imports System.Text
Imports CalteTia.Business.DAL
Imports CalteTia.Business.MessageBoxEx
Imports CalteTia.Business.Input.Forms

Public Class LoginForm

#Region "Declarations"

    ''' <summary>
    ''' Set by TextBox_Leave. Clicking the keypad button takes focus from the box being typed in, so
    ''' its Leave fires before btnNumPad_Click reads this field.
    ''' </summary>
    Private _lastActiveTextControl As TextBox

#End Region

#Region "Instantiate the Form"

    Public Sub New()

        InitializeComponent()

    End Sub

#End Region

#Region "Form Events"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnOK.Click

        Call Login()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closing a modal dialog without setting DialogResult gives the caller Cancel.
        Me.Close()

    End Sub

    Private Sub LoginForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Puts the assembly title in place of the [Title] placeholder in the designer caption.
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)
        Me.Icon = My.Resources.appicon
        Me.LogoPictureBox.Image = My.Resources.LogoFull

        'Enables the TextBoxes to receive ALL KeyPresses and KeyDowns.
        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' Runs before normal key handling. Only the exact combined Keys value matches the chord.
    ''' Returning True consumes it whether the update is declined, cancelled, fails or succeeds.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message,
        ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = (Keys.Menu Or Keys.Alt Or Keys.Control _
            Or Keys.Shift Or Keys.Space) Then

            If MessageBoxEx.Show("Are you sure you want to run the update " _
                & "script?", "Manual Database Update", MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) _
                        = System.Windows.Forms.DialogResult.Yes Then

                Try
                    ' Reads every business row so that the prompt can show each id beside its
                    ' name.
                    Dim Cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command _
                        ("SELECT * FROM dbo.tblBusiness", CommandType.Text, Nothing, 600)
                    Dim dt As DataTable = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable _
                        (Cmd, True)
                    Dim BusinessId As String
                    Dim OutputStr As New StringBuilder()
                    OutputStr.AppendLine("BusinessId - BusinessName")
                    For Each row As DataRow In dt.Rows
                        OutputStr.AppendLine(String.Concat(row("BusinessId").ToString(), _
                            " - ", row("BusinessName").ToString()))
                    Next
                    ' Re-prompts until the input is numeric. A non-numeric entry shows an error
                    ' and loops. An empty string, which InputBox also returns on Cancel, abandons
                    ' the update and consumes the key.
                    Do
                        BusinessId = InputBox(String.Concat(OutputStr.ToString(), vbCrLf, _
                            vbCrLf, "Enter BusinessId:"))

                        If IsNumeric(BusinessId) Then
                            Exit Do
                        ElseIf BusinessId.Length > 0 Then
                            MessageBoxEx.Show("BusinessId is a integer.  Please try again.", "Incorrect input", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop, Nothing, Nothing, Nothing, Nothing)
                        Else

                            Return True

                        End If

                    Loop While True

                    ' The chosen id fills the {0} placeholder of the DbUpdate resource script
                    ' before it runs.
                    GenericDbModel(Of SqlConnection).Execute_Script _
                        (String.Format(My.Resources.DbUpdate, BusinessId), Nothing, 600)

                    'Now update the Version table.
                    Try
                        Dim Script As String = String.Format("DELETE FROM dbo.tblVersion " & _
                            "WHERE VersionName = 'POS'; " & _
                            "INSERT INTO dbo.tblVersion (VersionName, VersionNumber) " & _
                            "VALUES ('POS','{0}')", My.Application.Info.Version.ToString)

                        Cmd = GenericDbModel(Of SqlConnection).Create_Command(Script, _
                            CommandType.Text, Nothing, 600)
                        GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount _
                            (Cmd, True)
                    Catch Ex As Exception
                        MessageBoxEx.Show(Ex.Message, "Version Update Error", _
                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)
                    End Try

                    ' Shown even when the version step failed, because the inner block catches
                    ' that error.
                    MessageBoxEx.Show("The database is now current per the " _
                        & "installed application.", "Success", System.Windows.Forms.MessageBoxButtons.OK, _
                                System.Windows.Forms.MessageBoxIcon.Information, Nothing, Nothing, Nothing, Nothing)
                Catch Ex As Exception

                    ' Catches failures from the business query or the update script. In either
                    ' case the version step never runs.
                    MessageBoxEx.Show(Ex.Message, "Update Script Error", _
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)

                End Try

            End If

            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region "Username Textbox"

    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
   Handles txtUserName.KeyDown

        ' SuppressKeyPress keeps Enter from reaching the box. The password text is selected so
        ' that typing replaces it.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            Me.txtPassword.SelectAll()
            Me.txtPassword.Focus()
        End If
    End Sub

#End Region

#Region "Password Textbox"

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtPassword.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            Call Login()
        End If

    End Sub

#End Region

#Region "Login Method"

    Public Sub Login()

        ' Trim makes whitespace-only entries count as empty. Focus then goes to the user name box
        ' if it is blank, otherwise to the password box.
        If Me.txtUserName.Text.Trim = "" Or _
                Me.txtPassword.Text.Trim = "" Then

            MessageBoxEx.Show("You must enter both user name and password." _
                & "  Please try again.", "Invalid Login Credentials", MessageBoxButtons.OK, _
                        MessageBoxIcon.Stop, Nothing, Nothing, Nothing, Nothing)

            If Me.txtUserName.Text.Trim = "" Then
                Me.txtUserName.Focus()
            Else
                Me.txtPassword.Focus()
            End If


            Exit Sub
        End If

        Dim bLogic As New Users.Data.UserLogic

        ' On rejection this method shows nothing. It only selects and focuses the user name for
        ' re-entry and leaves the password unchanged.
        If Not bLogic.ValidLoginCredentials(Me.txtUserName.Text, Me.txtPassword.Text) Then
            txtUserName.SelectAll()
            txtUserName.Focus()
        Else
            'Log in Complete.  Now close the dialog and return OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' DialogResult is set before Close so the code that called ShowDialog receives OK.
            Me.Close()
        End If

    End Sub

#End Region

#Region "Numpad Control"

    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtUserName.Leave, txtPassword.Leave
        _lastActiveTextControl = CType(sender, TextBox)
    End Sub


    Private Sub btnNumPad_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnNumPad.Click
        ' The keypad starts from the active box's text, max length and password char, so masked
        ' input stays masked. Only an OK result writes the edited value back.
        Dim NumPad As New Keyboard
        'Populate the initial value from the active TextBox.
        NumPad.TextValue = _lastActiveTextControl.Text

        'Now take the max length and password char from the active TextBox.
        NumPad.MaxLength = _lastActiveTextControl.MaxLength
        NumPad.PasswordChar = CStr(_lastActiveTextControl.PasswordChar)

        'Show the keyboard.
        If NumPad.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'Populate the active TextBox from the keyboard TextBox.
            _lastActiveTextControl.Text = NumPad.TextValue
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        NumPad.Dispose()
    End Sub

#End Region

End Class
