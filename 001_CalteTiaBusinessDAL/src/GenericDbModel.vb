' Provides shared ADO.NET helpers for one connection type T: building connections from a shared
' connection string or an override, creating commands, adding parameters, running commands for a
' DataTable, a row count or a return value, and running multi-batch SQL scripts in one
' transaction. Shared members of a generic class belong to each closed type, so every subclass
' fixed to a provider keeps its own connection string, which must be set before any call without
' an override. Commands made here carry a fresh, unopened connection; the Execute_ methods open it
' when needed and, unless closeAfterExecution is False, dispose command and connection through
' Destroy_CommandAndConnection. Provider-specific steps branch on the exact runtime type of the
' connection: SqlConnection, SqlCeConnection or OleDbConnection.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Data.OleDb

Public Class GenericDbModel(Of T As {IDbConnection, New})

#Region "Members"

#Region "Private Enumerations"

    ''' <summary>
    ''' Selects what Execute_Command_ReturnInt produces; None makes it throw ArgumentException.
    ''' </summary>
    Private Enum ReturnTypeEnum
        CustomId
        None
        RowCount
    End Enum

#End Region

    ''' <summary>
    ''' Default CommandTimeout in seconds, so 600 is ten minutes; used as the default of every
    ''' optional commandTimeout parameter.
    ''' </summary>
    Private Const cmdTimeout As Integer = 600

    ''' <summary>
    ''' Read by Create_Connection whenever no override is passed.
    ''' </summary>
    Private Shared _connectionString As String
#End Region

#Region "Connection Operations"

    Public Shared Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new, unopened connection; only an override of Nothing selects the shared string,
    ''' and any other override is used as given.
    ''' </summary>
    Public Shared Function Create_Connection(Optional ByVal connectionStringOverride As String = Nothing) As IDbConnection
        Dim cn As IDbConnection = New T
        cn.ConnectionString = If(connectionStringOverride Is Nothing, _connectionString, connectionStringOverride)
        Return cn
    End Function

    ''' <summary>
    ''' Returns True when Open succeeds; a failed open surfaces as the provider's exception, not as
    ''' False.
    ''' </summary>
    Public Shared Function TryConnection(Optional ByVal connectionStringOverride As String = Nothing) As Boolean
        Dim cn As IDbConnection = Create_Connection(connectionStringOverride)
        cn.Open()
        cn.Dispose()
        cn = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Opens cn only if it is not already open, and the transaction is bound to that connection; cn
    ''' is never reassigned despite ByRef.
    ''' </summary>
    Public Shared Function Begin_Transaction(ByRef cn As IDbConnection) As IDbTransaction
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        Dim trx As IDbTransaction = cn.BeginTransaction
        Return trx
    End Function

    Public Shared Function Create_GetAllRowsFromTable_Command(ByVal TableName As String, Optional ByVal connectionStringOverride As String = Nothing, Optional ByVal commandTimeout As Integer = cmdTimeout) As IDbCommand
        Dim cn As IDbConnection = Create_Connection(connectionStringOverride)
        Dim cmd As IDbCommand = cn.CreateCommand()
        ' Doubling every closing bracket keeps the name inside one bracketed identifier, e.g.
        ' "a]b" becomes [a]]b].
        cmd.CommandText = String.Format("SELECT * FROM [{0}]", If(TableName Is Nothing, Nothing, TableName.Replace("]", "]]")))
        cmd.CommandTimeout = commandTimeout
        cmd.CommandType = CommandType.Text
        Return cmd
    End Function

    ''' <summary>
    ''' Opens a connection only to read the provider's "Tables" schema collection, then destroys it;
    ''' other connection types, including subclasses of the three matched, give Nothing because the
    ''' match is on the exact type.
    ''' </summary>
    Public Shared Function GetTableNames(Optional ByVal connectionStringOverride As String = Nothing) As DataTable
        Dim cn As IDbConnection = Create_Connection(connectionStringOverride)
        cn.Open()

        Dim dt As DataTable

        If cn.GetType() Is GetType(SqlConnection) Then
            ' Picking the Tables Info from sql server database
            dt = DirectCast(cn, SqlConnection).GetSchema("Tables")
        ElseIf cn.GetType() Is GetType(SqlCeConnection) Then
            dt = DirectCast(cn, SqlCeConnection).GetSchema("Tables")
        ElseIf cn.GetType() Is GetType(OleDbConnection) Then
            dt = DirectCast(cn, OleDbConnection).GetSchema("Tables")
        Else
            dt = Nothing
        End If

        Destroy_Connection(cn)
        Return dt
    End Function

    Public Shared Function Create_Command(ByVal commandText As String, Optional ByVal commandType As CommandType = CommandType.StoredProcedure, Optional ByVal connectionStringOverride As String = Nothing, Optional ByVal commandTimeout As Integer = cmdTimeout) As IDbCommand
        Dim cn As IDbConnection = Create_Connection(connectionStringOverride)
        Dim cmd As IDbCommand = cn.CreateCommand()
        cmd.CommandText = commandText
        ' For SQL Server CE the command is always Text with timeout 0, whatever commandType and
        ' commandTimeout were passed.
        If cn.GetType() Is GetType(SqlServerCe.SqlCeConnection) Then
            cmd.CommandType = CommandType.Text
            cmd.CommandTimeout = 0
        Else
            cmd.CommandType = commandType
            cmd.CommandTimeout = commandTimeout
        End If

        Return cmd
    End Function

    ''' <summary>
    ''' Same setup as the overload above, but on a connection the caller already owns;
    ''' Execute_Script uses it to run each batch on one connection.
    ''' </summary>
    Public Shared Function Create_Command(ByVal commandText As String, ByRef cn As IDbConnection, Optional ByVal commandType As CommandType = CommandType.StoredProcedure, Optional ByVal commandTimeout As Integer = cmdTimeout) As IDbCommand
        Dim cmd As IDbCommand = cn.CreateCommand()
        cmd.CommandText = commandText
        If cn.GetType() Is GetType(SqlServerCe.SqlCeConnection) Then
            cmd.CommandType = CommandType.Text
            cmd.CommandTimeout = 0
        Else
            cmd.CommandType = commandType
            cmd.CommandTimeout = commandTimeout
        End If

        Return cmd
    End Function

    Private Shared Function IsGO(ByVal LineInput As String) As Boolean
        If LineInput.ToUpper.Contains("GO") Then
            Dim regex As New Regex("(--(.)*?$)|(/\*(.)*?\*/)")
            Dim trimmedInput As String = regex.Replace(LineInput.Trim.ToUpper, String.Empty).Trim
            Return (trimmedInput = "GO")
        End If
        Return False
    End Function

    Private Shared Function GetBatchesFromFile(ByVal fileName As String) As List(Of String)
        Dim batches As New List(Of String)

        ' FileShare.ReadWrite lets the file be read while another process has it open for writing.
        Using sr As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using streader As New StreamReader(sr)
                Dim input As String = Nothing
                Dim sb As New StringBuilder

                While Not streader.EndOfStream
                    input = streader.ReadLine
                    ' Separator lines never enter a batch, and back-to-back GO lines add nothing
                    ' because the builder is still empty.
                    If IsGO(input) Then
                        If sb.Length > 0 Then
                            batches.Add(sb.ToString)
                        End If
                        ' Clearing the builder and resetting Capacity to 16 drops the memory held
                        ' by a large batch before the next one starts.
                        sb.Remove(0, sb.Length)
                        sb.Length = 0
                        sb.Capacity = 16
                    Else
                        sb.AppendLine(input)
                    End If
                End While

                ' Text after the last GO is added only when it is not just whitespace.
                If sb.ToString.Trim().Length > 0 Then
                    batches.Add(sb.ToString)
                End If
            End Using
        End Using

        Return batches
    End Function

    Private Shared Function GetBatchesFromScriptContents(ByVal scriptContents As String) As List(Of String)
        Dim batches As New List(Of String)

        ' Splitting on each newline character with RemoveEmptyEntries treats CR and LF separately
        ' and drops blank lines, so "SELECT 1\r\nGO\r\nSELECT 2" becomes three lines and, below,
        ' two batches.
        Dim inputs() As String = scriptContents.Split(Environment.NewLine.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

        Dim input As String = Nothing
        Dim sb As New StringBuilder

        For Each input In inputs
            If IsGO(input) Then
                If sb.Length > 0 Then
                    batches.Add(sb.ToString)
                End If
                sb.Remove(0, sb.Length)
                sb.Length = 0
                sb.Capacity = 16
            Else
                sb.AppendLine(input)
            End If
        Next

        If sb.ToString.Trim().Length > 0 Then
            batches.Add(sb.ToString)
        End If

        Return batches
    End Function

    ''' <summary>
    ''' Runs every batch on one connection inside one transaction, so a failure in any batch rolls
    ''' back the ones already run and the exception is rethrown; a script with no batches opens no
    ''' connection at all.
    ''' </summary>
    Public Shared Sub Execute_Script(ByVal scriptContents As String, Optional ByVal connectionStringOverride As String = Nothing, Optional ByVal commandTimeout As Integer = cmdTimeout)
        Dim cmd As IDbCommand = Nothing
        Dim batches As List(Of String) = GetBatchesFromScriptContents(scriptContents)

        If batches.Count > 0 Then
            Dim cn As IDbConnection = Create_Connection(connectionStringOverride)
            cn.Open()
            Dim trx As IDbTransaction = cn.BeginTransaction()
            Try
                For Each cmdText As String In batches
                    cmd = Create_Command(cmdText, cn, CommandType.Text, commandTimeout)
                    ' Each command must be enlisted in the pending transaction; SqlClient refuses
                    ' to execute a command on a connection with an open transaction unless it is
                    ' set.
                    cmd.Transaction = trx
                    cmd.ExecuteNonQuery()
                Next
                trx.Commit()
            Catch ex As Exception
                trx.Rollback()
                Throw ex
            End Try
            trx.Dispose()
            If cmd IsNot Nothing Then
                cmd.Dispose()
            End If
            cn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' These three single-parameter overloads build a command on a fresh connection, add one input
    ''' parameter and delegate to the command overloads below, defaulting to a stored procedure.
    ''' </summary>
    Public Shared Function Execute_Command_ReturnDataTable(ByVal commandText As String, ByVal parameterName As String, ByVal parameterDataType As SqlDbType, ByVal parameterValue As Object, Optional ByVal closeAfterExecution As Boolean = True, Optional ByVal connectionStringOverride As String = Nothing, Optional ByVal commandTimeout As Integer = cmdTimeout, Optional ByVal commandType As CommandType = CommandType.StoredProcedure) As DataTable
        Dim cmd As IDbCommand = Create_Command(commandText, commandType, connectionStringOverride, commandTimeout)
        AddInputParameter(cmd, parameterName, parameterDataType, parameterValue)
        Return Execute_Command_ReturnDataTable(cmd, closeAfterExecution)
    End Function

    Public Shared Function Execute_Command_ReturnRowCount(ByVal commandText As String, ByVal parameterName As String, ByVal parameterDataType As SqlDbType, ByVal parameterValue As Object, Optional ByVal closeAfterExecution As Boolean = True, Optional ByVal connectionStringOverride As String = Nothing, Optional ByVal commandTimeout As Integer = cmdTimeout, Optional ByVal commandType As CommandType = CommandType.StoredProcedure) As Integer
        Dim cmd As IDbCommand = Create_Command(commandText, commandType, connectionStringOverride, commandTimeout)
        AddInputParameter(cmd, parameterName, parameterDataType, parameterValue)
        Return Execute_Command_ReturnInt(cmd, closeAfterExecution, ReturnTypeEnum.RowCount)
    End Function

    Public Shared Function Execute_Command_ReturnId(ByVal commandText As String, ByVal parameterName As String, ByVal parameterDataType As SqlDbType, ByVal parameterValue As Object, Optional ByVal closeAfterExecution As Boolean = True, Optional ByVal connectionStringOverride As String = Nothing, Optional ByVal commandTimeout As Integer = cmdTimeout, Optional ByVal commandType As CommandType = CommandType.StoredProcedure) As Integer
        Dim cmd As IDbCommand = Create_Command(commandText, commandType, connectionStringOverride, commandTimeout)
        AddInputParameter(cmd, parameterName, parameterDataType, parameterValue)
        Return Execute_Command_ReturnInt(cmd, closeAfterExecution, ReturnTypeEnum.CustomId)
    End Function

    ''' <summary>
    ''' The adapter is chosen by the connection's exact type; DbDataAdapter.Fill opens a closed
    ''' connection itself and closes it again, so the command need not be opened first.
    ''' </summary>
    Public Shared Function Execute_Command_ReturnDataTable(ByRef cmd As IDbCommand, Optional ByVal closeAfterExecution As Boolean = True) As DataTable
        Dim ds As New DataSet
        Dim da As IDbDataAdapter
        If cmd.Connection.GetType Is GetType(SqlConnection) Then
            da = New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        ElseIf cmd.Connection.GetType Is GetType(SqlCeConnection) Then
            da = New SqlCeDataAdapter(DirectCast(cmd, SqlCeCommand))
        ElseIf cmd.Connection.GetType Is GetType(OleDbConnection) Then
            da = New OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
        Else
            da = Nothing
        End If
        da.Fill(ds)
        If closeAfterExecution Then
            Destroy_CommandAndConnection(cmd)
        End If
        ' Only the first result set is returned; any further tables Fill produced are dropped.
        Return ds.Tables(0)
    End Function

    Public Shared Function Execute_Command_ReturnRowCount(ByRef cmd As IDbCommand, Optional ByVal closeAfterExecution As Boolean = True) As Integer
        Return Execute_Command_ReturnInt(cmd, closeAfterExecution, ReturnTypeEnum.RowCount)
    End Function

    Public Shared Function Execute_Command_ReturnId(ByRef cmd As IDbCommand, Optional ByVal closeAfterExecution As Boolean = True) As Integer
        Return Execute_Command_ReturnInt(cmd, closeAfterExecution, ReturnTypeEnum.CustomId)
    End Function

    ''' <summary>
    ''' Opens the connection if needed, then for CustomId adds a return-value parameter, executes,
    ''' and parses that value into an Integer, while RowCount returns ExecuteNonQuery's affected-row
    ''' count (SqlClient reports -1 for statements such as SELECT).
    ''' </summary>
    Private Shared Function Execute_Command_ReturnInt(ByRef cmd As IDbCommand, ByVal closeAfterExecution As Boolean, ByVal returnType As ReturnTypeEnum) As Integer
        If returnType = ReturnTypeEnum.CustomId Or returnType = ReturnTypeEnum.RowCount Then
            Dim intToReturn As Integer = 0
            If cmd.Connection.State <> ConnectionState.Open Then
                cmd.Connection.Open()
            End If
            Select Case returnType
                Case ReturnTypeEnum.CustomId
                    ' The parameter is ReturnValue, so this reads the procedure's RETURN value,
                    ' not an OUTPUT parameter.
                    AddOutputParameter(cmd, "caltetiaRetVal", SqlDbType.Int)
                    cmd.ExecuteNonQuery()
                    If cmd.Connection.GetType Is GetType(SqlConnection) Then
                        ' TryParse leaves intToReturn at 0 when the value is not an integer.
                        Integer.TryParse(DirectCast(cmd, SqlCommand).Parameters("caltetiaRetVal").Value.ToString, intToReturn)
                    ElseIf cmd.Connection.GetType Is GetType(SqlCeConnection) Then
                        Integer.TryParse(DirectCast(cmd, SqlCeCommand).Parameters("caltetiaRetVal").Value.ToString, intToReturn)
                    ElseIf cmd.Connection.GetType Is GetType(OleDbConnection) Then
                        Integer.TryParse(DirectCast(cmd, OleDbCommand).Parameters("caltetiaRetVal").Value.ToString, intToReturn)
                    End If
                Case ReturnTypeEnum.RowCount
                    intToReturn = cmd.ExecuteNonQuery()
            End Select
            If closeAfterExecution Then
                Destroy_CommandAndConnection(cmd)
            End If
            Return intToReturn
        Else
            Throw New ArgumentException("returnType must be Id or RowCount.")
        End If
    End Function

    ''' <summary>
    ''' Destroys the command's connection first, then disposes the command and clears the caller's
    ''' variable through ByRef.
    ''' </summary>
    Public Shared Sub Destroy_CommandAndConnection(ByRef cmd As IDbCommand)
        If cmd IsNot Nothing Then
            Dim tmpCmd As IDbCommand = cmd
            Destroy_Connection(tmpCmd.Connection)
            cmd.Dispose()
            cmd = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A connection already closed is left undisposed and the caller's variable is kept; an open
    ''' one is disposed and the variable set to Nothing.
    ''' </summary>
    Public Shared Sub Destroy_Connection(ByRef cn As IDbConnection)
        If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
            cn.Dispose()
            cn = Nothing
        End If
    End Sub

    Public Shared Function ParameterExists(ByRef cmd As IDbCommand, ByVal parameterName As String) As Boolean
        Return (cmd.Parameters.Contains(parameterName))
    End Function

    ''' <summary>
    ''' Add*Parameter call this first, so adding a name that exists replaces it instead of
    ''' duplicating it.
    ''' </summary>
    Public Shared Sub RemoveParameter(ByRef cmd As IDbCommand, ByVal parameterName As String)
        If ParameterExists(cmd, parameterName) Then
            cmd.Parameters.Remove(cmd.Parameters(parameterName))
        End If
    End Sub

    ''' <summary>
    ''' The type arrives as SqlDbType and is converted to DbType so the same call works for every
    ''' provider's parameter.
    ''' </summary>
    Public Shared Sub AddInputParameter(ByRef cmd As IDbCommand, ByVal parameterName As String, ByVal parameterDataType As SqlDbType, ByVal parameterValue As Object)
        RemoveParameter(cmd, parameterName)
        Dim param As IDbDataParameter = cmd.CreateParameter()
        param.DbType = MapSqlDbTypeToDbType(parameterDataType)
        param.ParameterName = parameterName
        param.Value = parameterValue
        cmd.Parameters.Add(param)
    End Sub

    ''' <summary>
    ''' Despite the name, Direction is ReturnValue, which is what Execute_Command_ReturnInt reads
    ''' back.
    ''' </summary>
    Public Shared Sub AddOutputParameter(ByRef cmd As IDbCommand, ByVal parameterName As String, ByVal parameterDataType As SqlDbType)
        RemoveParameter(cmd, parameterName)
        Dim param As IDbDataParameter = cmd.CreateParameter()
        param.DbType = MapSqlDbTypeToDbType(parameterDataType)
        param.ParameterName = parameterName
        param.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(param)
    End Sub

    ''' <summary>
    ''' Uses SqlParameter's own conversion: setting SqlDbType updates DbType, e.g. SqlDbType.Int
    ''' gives DbType.Int32 and NVarChar gives String.
    ''' </summary>
    Private Shared Function MapSqlDbTypeToDbType(ByVal sqlDbType As SqlDbType) As DbType
        Dim param As New SqlClient.SqlParameter()
        param.SqlDbType = sqlDbType
        Return param.DbType
    End Function

#End Region

End Class
