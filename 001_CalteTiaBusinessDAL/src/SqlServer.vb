' Runs SQL Server backup and restore statements through the inherited command helpers, with a
' 600-second timeout. Each statement is built as text, with the database name escaped as a
' bracketed identifier and the file path escaped as a quoted literal.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Public Class SqlServer
    Inherits GenericDbModel(Of SqlConnection)


    Public Shared Function Backup(database As String, filename As String, Optional connectionStringOverride As String = Nothing) As Boolean

        Dim cmd As IDbCommand
        cmd = Create_Command(String.Format("BACKUP DATABASE [{0}] TO DISK ='{1}'", EscapeIdentifier(database), EscapeLiteral(filename)), CommandType.Text, connectionStringOverride, 600)
        Execute_Command_ReturnRowCount(cmd, True)

        Return True
    End Function
    Public Shared Function Restore(database As String, filename As String, Optional connectionStringOverride As String = Nothing) As Boolean

        Dim cmd As IDbCommand
        ' The database is first forced into single-user mode, which rolls back other sessions'
        ' open transactions, so the restore that follows is not blocked by other connections.
        cmd = Create_Command(String.Format("ALTER DATABASE [{0}] SET SINGLE_USER WITH ROLLBACK IMMEDIATE", EscapeIdentifier(database)), CommandType.Text, connectionStringOverride, 600)
        Execute_Command_ReturnRowCount(cmd, True)

        cmd = Create_Command(String.Format("RESTORE DATABASE [{0}] FROM DISK ='{1}'", EscapeIdentifier(database), EscapeLiteral(filename)), CommandType.Text, connectionStringOverride, 600)
        Execute_Command_ReturnRowCount(cmd, True)

        ' Pooled connections from before the restore were cut off by the single-user switch, so
        ' every pool is emptied and later opens get new physical connections.
        SqlConnection.ClearAllPools()
        Return True
    End Function

    Private Shared Function EscapeIdentifier(value As String) As String
        ' Doubling ] keeps a name like a]b inside the brackets as [a]]b]; Nothing becomes an empty
        ' name.
        Return If(value, String.Empty).Replace("]", "]]")
    End Function

    Private Shared Function EscapeLiteral(value As String) As String
        ' Doubling quotes keeps a path like C:\o'b.bak inside the literal as 'C:\o''b.bak'.
        Return If(value, String.Empty).Replace("'", "''")
    End Function


End Class
