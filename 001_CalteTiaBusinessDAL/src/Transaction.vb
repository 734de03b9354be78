' Holds one connection of a chosen ADO.NET connection type, plus a list of commands built on it,
' using a connection string fixed at construction. Create_Connection must run before
' Create_Command, because commands are created from the current connection. Each Create_Command
' call adds its command to the list without running it.
Option Explicit On
Option Strict On

Imports System.Data.SqlServerCe

Public Class Transaction(Of T As {IDbConnection, New})

    ''' <summary>
    ''' Default command timeout, in seconds.
    ''' </summary>
    Private Const cmdTimeout As Integer = 600

    Private _connectionString As String
    Private _connection As IDbConnection
    Private _transaction As IDbTransaction
    Private _commands As List(Of IDbCommand)

    Public Sub New(connectionString As String)
        _connectionString = connectionString
        _commands = New List(Of IDbCommand)
    End Sub

    Public Sub Create_Connection(Optional connectionStringOverride As String = Nothing)
        ' Any earlier connection that isn't closed is disposed before being replaced.
        Destroy_Connection()
        _connection = New T
        _connection.ConnectionString = If(connectionStringOverride Is Nothing, _
                                        _connectionString, connectionStringOverride)
    End Sub
    Public Sub Destroy_Connection()
        ' Only a connection that isn't Closed is disposed and cleared; a closed one stays
        ' referenced.
        If _connection IsNot Nothing AndAlso _
            _connection.State <> ConnectionState.Closed Then
            _connection.Dispose()
            _connection = Nothing
        End If
    End Sub

    Public Sub Create_Command(commandText As String, _
                          Optional commandType As CommandType = commandType.StoredProcedure, _
                          Optional connectionStringOverride As String = Nothing, _
                          Optional commandTimeout As Integer = cmdTimeout)
        Dim command As IDbCommand
        command = _connection.CreateCommand

        command.CommandText = commandText
        ' SQL Server Compact does not support stored procedures, so its commands are always sent
        ' as text, whatever commandType was passed.
        If GetType(T) Is GetType(SqlCeConnection) Then
            command.CommandType = CommandType.Text
        Else
            command.CommandType = commandType
        End If
        command.CommandTimeout = commandTimeout

        ' The command is only stored here, not executed.
        _commands.Add(command)
    End Sub

End Class
