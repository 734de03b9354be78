' Wraps the user stored procedures: listing users, checking login credentials, authorizing an
' override, and inserting, updating and deleting user records. Each method builds a command
' through GenericDbModel, adds its parameters and runs it. Any exception is passed to
' GlobalObjects.ExceptionHandler.HandleDataException, and the method then returns a neutral value:
' Nothing, False or 0. A successful login writes the shared GlobalObjects.Options session fields
' and then calls UserPermissionLogic.PopulateOptions, which reads the UserId just stored. Override
' authorization checks another set of credentials without touching that session state.
Imports System.Data
Imports CalteTia.Business.DAL
Imports CalteTia.Business.Security
Imports CalteTia.Business.MessageBoxEx
Imports System.Windows.Forms

Namespace Data
Public Class UserLogic
    ''' <summary>
    ''' The session's BusinessId is always sent. UserId is sent only when it is nonzero, so calling
    ''' with the default 0 gives User_SEL just the business filter. Returns Nothing after an
    ''' exception, so callers must check for it before reading rows.
    ''' </summary>
    Public Function SelectUser(Optional ByVal UserId As Integer = 0) As DataTable
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("User_SEL")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "BusinessId", SqlDbType.BigInt, GlobalObjects.Options.BusinessId)
            If UserId <> 0 Then
                GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserId", SqlDbType.BigInt, UserId)
            End If
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(command)
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a row matches and the LOGIN permission is granted. On either
    ''' rejection path, the session identity fields are reset to 0 or Nothing and the permission
    ''' collection is cleared, so values from an earlier login do not survive a failed attempt.
    ''' </summary>
    Public Function ValidLoginCredentials(ByVal UserName As String, ByVal Password As String) As Boolean

        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("User_SEL_ValidateLoginCredentials")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserName", SqlDbType.VarChar, UserName)
            ' A password that is empty or only whitespace is sent as Nothing. Any other password
            ' is sent as its getMd5Hash value, so the stored value must use the same hashing for a
            ' match.
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "Password", SqlDbType.VarChar, If(Password.Trim = "", Nothing, Cryptography.getMd5Hash(Password)))
            Dim dt As DataTable = GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(command)
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                ' Only the first returned row is used. These fields must be set before
                ' PopulateOptions runs, because it loads permissions for Options.UserId and
                ' SelectUserPermission filters on Options.BusinessId. A non-numeric id makes
                ' Integer.Parse throw, which ends in the Catch and returns False.
                GlobalObjects.Options.BusinessId = Integer.Parse(dt.Rows(0)("BusinessId").ToString())
                GlobalObjects.Options.UserId = Integer.Parse(dt.Rows(0)("UserId").ToString())
                GlobalObjects.Options.UserName = UserName
                GlobalObjects.Options.UserFullName = dt.Rows(0)("UserFullName").ToString()

                Dim permissionLogic As New Data.UserPermissionLogic
                permissionLogic.PopulateOptions()

                ' Check for LOGIN permission.
                If GlobalObjects.Options.UserPermissionGranted("LOGIN") = True Then
                    Return True
                Else
                    MessageBoxEx.Show("Access denied.  You do not have Login permission.", "Invalid Login Credentials", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    GlobalObjects.Options.BusinessId = 0
                    GlobalObjects.Options.UserId = 0
                    GlobalObjects.Options.UserName = Nothing
                    GlobalObjects.Options.UserFullName = Nothing
                    GlobalObjects.Options.UserPermissionCollection.Clear()
                    Return False
                End If
            Else
                ' An empty or missing result means the credentials did not match; the session is
                ' reset in the same way as on a permission denial.
                MessageBoxEx.Show("The supplied user name or password is incorrect.  Please try again.", "Invalid Login Credentials", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GlobalObjects.Options.BusinessId = 0
                GlobalObjects.Options.UserId = 0
                GlobalObjects.Options.UserName = Nothing
                GlobalObjects.Options.UserFullName = Nothing
                GlobalObjects.Options.UserPermissionCollection.Clear()
                Return False
            End If
        Catch ex As Exception
            ' On an exception the method returns False without showing a message box of its own.
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the supplied credentials and then that user's own permission rows, not the session
    ''' user's, and leaves GlobalObjects.Options unchanged. Returns True only if every key in
    ''' PermissionKeys is granted. For example, with keys {"X","Y"}, a "Y" row with
    ''' PermissionGranted False or no "Y" row at all returns False. An empty PermissionKeys array
    ''' passes whenever the user has any permission rows.
    ''' </summary>
    Public Function AuthorizeOverride(ByVal UserName As String, ByVal Password As String, ByVal PermissionKeys As String()) As Boolean
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("User_SEL_ValidateLoginCredentials")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "BusinessId", SqlDbType.BigInt, GlobalObjects.Options.BusinessId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserName", SqlDbType.VarChar, UserName)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "Password", SqlDbType.VarChar, If(Password.Trim = "", Nothing, Cryptography.getMd5Hash(Password)))
            Dim dt As DataTable = GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(command)
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim permissionLogic As New Data.UserPermissionLogic()
                ' Permissions are looked up by the UserId in the matched credential row.
                Dim userPermissionTable As DataTable = permissionLogic.SelectUserPermission(Integer.Parse(dt.Rows(0)("UserId").ToString()))

                Dim overrideAuthorized As Boolean = True
                ' If the user has no permission rows, the override is denied whatever keys were
                ' asked for.
                If Not userPermissionTable Is Nothing AndAlso userPermissionTable.Rows.Count > 0 Then
                    For Each permissionKey As String In PermissionKeys
                        Dim permissionGranted As Boolean = False
                        For Each row As DataRow In userPermissionTable.Rows
                            ' The first row whose PermissionShortDescr equals the key decides the
                            ' result. CBool converts the column's string form.
                            If row("PermissionShortDescr").ToString() = permissionKey Then
                                permissionGranted = CBool(row("PermissionGranted").ToString())
                                Exit For
                            End If
                        Next
                        ' A key with no matching row keeps permissionGranted False. Exit For skips
                        ' the remaining keys once one fails.
                        If permissionGranted = False Then
                            overrideAuthorized = False
                            Exit For
                        End If
                    Next
                Else
                    overrideAuthorized = False
                End If
                If overrideAuthorized Then
                    Return True
                Else
                    MessageBoxEx.Show("Access denied.  You do not have adequate permission to authorize this override.", "Invalid Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Else
                MessageBoxEx.Show("The supplied user name or password is incorrect.  Please try again.", "Invalid Credentials", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns the new id from Execute_Command_ReturnId, or 0 after an exception. BusinessId and
    ''' EditUserId come from the current session.
    ''' </summary>
    Public Function InsertUser(ByVal UserName As String, ByVal Password As String, ByVal FirstName As String, ByVal LastName As String, ByVal Phone1 As String) As Integer
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("User_INS")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "BusinessId", SqlDbType.BigInt, GlobalObjects.Options.BusinessId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserName", SqlDbType.VarChar, UserName)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "Password", SqlDbType.VarChar, If(Password.Trim = "", Nothing, Cryptography.getMd5Hash(Password)))
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "FirstName", SqlDbType.VarChar, FirstName)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "LastName", SqlDbType.VarChar, LastName)
            ' A Phone1 value equal to the literal "(   )    -" is stored as Nothing; any other
            ' value is passed as given.
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "Phone1", SqlDbType.VarChar, If(Phone1 = "(   )    -", Nothing, Phone1))
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "EditUserId", SqlDbType.BigInt, GlobalObjects.Options.UserId)
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnId(command)
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the procedure reports a nonzero row count. The password and phone rules
    ''' are the same as in InsertUser.
    ''' </summary>
    Public Function UpdateUser(ByVal UserId As Integer, ByVal UserName As String, ByVal Password As String, ByVal FirstName As String, ByVal LastName As String, ByVal Phone1 As String) As Boolean
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("User_UPD")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserId", SqlDbType.BigInt, UserId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserName", SqlDbType.VarChar, UserName)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "Password", SqlDbType.VarChar, If(Password.Trim = "", Nothing, Cryptography.getMd5Hash(Password)))
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "FirstName", SqlDbType.VarChar, FirstName)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "LastName", SqlDbType.VarChar, LastName)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "Phone1", SqlDbType.VarChar, If(Phone1 = "(   )    -", Nothing, Phone1))
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "EditUserId", SqlDbType.BigInt, GlobalObjects.Options.UserId)
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(command) <> 0
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the user and terminal ids to User_UPD_LoginInfo and returns True when a nonzero row
    ''' count comes back.
    ''' </summary>
    Public Function UpdateLoginInfo(ByVal UserId As Integer, ByVal TerminalId As Integer) As Boolean
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("User_UPD_LoginInfo")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserId", SqlDbType.BigInt, UserId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "TerminalId", SqlDbType.BigInt, TerminalId)
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(command) <> 0
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the single-parameter overload of Execute_Command_ReturnRowCount. Returns True when at
    ''' least one row is reported affected.
    ''' </summary>
    Public Function DeleteUser(ByRef UserId As Integer) As Boolean
        Try
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount("User_DEL", "UserId", SqlDbType.BigInt, UserId) <> 0
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

End Class
End Namespace
