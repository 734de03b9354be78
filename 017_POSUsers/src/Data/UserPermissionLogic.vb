' Reads and writes permission data: a user's permission rows, per-user grants, permission
' defaults, and the current session's permission collection. It follows the same pattern as
' UserLogic: each call goes through GenericDbModel, and on an exception it goes to the shared
' handler and returns Nothing, 0 or False. BusinessId and EditUserId come from
' GlobalObjects.Options, so reads and audit stamps depend on a login having set them.
' PopulateOptions uses SelectUserPermission to turn the rows into key/Boolean entries that
' UserLogic checks, for example for LOGIN.
Imports System.Data
Imports CalteTia.Business.DAL

Namespace Data
Public Class UserPermissionLogic
    ''' <summary>
    ''' Callers read the PermissionShortDescr and PermissionGranted columns from the result. Returns
    ''' Nothing on error, which PopulateOptions and AuthorizeOverride both treat as having no
    ''' permissions.
    ''' </summary>
    Public Function SelectUserPermission(ByVal UserId As Integer) As DataTable
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("UserPermission_SEL")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "BusinessId", SqlDbType.BigInt, GlobalObjects.Options.BusinessId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserId", SqlDbType.BigInt, UserId)
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(command)
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the new row id, or 0 after an exception.
    ''' </summary>
    Public Function InsertUserPermission(ByVal UserId As Integer, ByVal PermissionId As Integer, ByVal PermissionGranted As Boolean) As Integer
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("UserPermission_INS")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserId", SqlDbType.BigInt, UserId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "PermissionId", SqlDbType.BigInt, PermissionId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "PermissionGranted", SqlDbType.Bit, PermissionGranted)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "EditUserId", SqlDbType.BigInt, GlobalObjects.Options.UserId)
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnId(command)
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Targets a single existing grant row by its UserPermissionId rather than by a user and
    ''' permission pair.
    ''' </summary>
    Public Function UpdateUserPermission(ByVal UserPermissionId As Integer, ByVal PermissionGranted As Boolean) As Boolean
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("UserPermission_UPD")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "UserPermissionId", SqlDbType.BigInt, UserPermissionId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "PermissionGranted", SqlDbType.Bit, PermissionGranted)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "EditUserId", SqlDbType.BigInt, GlobalObjects.Options.UserId)
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(command) <> 0
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Updates the permission record itself by PermissionId through Permission_UPD, not any one
    ''' user's grant row.
    ''' </summary>
    Public Function UpdatePermissionDefaults(ByVal PermissionId As Integer, ByVal PermissionGranted As Boolean) As Boolean
        Try
            Dim command As IDbCommand = GenericDbModel(Of SqlClient.SqlConnection).Create_Command("Permission_UPD")
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "PermissionId", SqlDbType.BigInt, PermissionId)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "PermissionGranted", SqlDbType.Bit, PermissionGranted)
            GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(command, "EditUserId", SqlDbType.BigInt, GlobalObjects.Options.UserId)
            Return GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(command) <> 0
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the collection before loading, so no entries from a previous user remain. A Nothing
    ''' or empty table leaves the collection empty. It must run after Options.UserId and
    ''' Options.BusinessId are set, as ValidLoginCredentials does.
    ''' </summary>
    Public Sub PopulateOptions()
        Dim permissionTable As System.Data.DataTable = SelectUserPermission(GlobalObjects.Options.UserId)
        GlobalObjects.Options.UserPermissionCollection.Clear()
        If Not permissionTable Is Nothing AndAlso permissionTable.Rows.Count > 0 Then
            For Each row As DataRow In permissionTable.Rows
                ' Each entry is keyed by PermissionShortDescr, and its value is the CBool
                ' conversion of the PermissionGranted text.
                GlobalObjects.Options.UserPermissionCollection.Add(row("PermissionShortDescr").ToString(), CBool(row("PermissionGranted").ToString()))
            Next
        End If
    End Sub
End Class
End Namespace
