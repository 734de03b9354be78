' Runs reporting and transaction-lookup stored procedures against SQL Server through the shared
' CommonDAL helper and returns each result as a DataTable. The constructor stores one procedure
' name, and the six report methods reuse it, so one instance serves one report procedure. The
' lookup methods from GetTransaction_SEL onward name their own procedures and ignore it. Every
' method builds a command, adds named input parameters and executes it. If execution throws, the
' method passes the exception to ExceptionHandler.HandleDataException and returns Nothing, so
' callers must test for Nothing before using the table. Business and terminal scope come from the
' global Options values, not from arguments.
Option Strict Off
Option Explicit On

Imports POS.GlobalObjects
Imports CalteTia.Business.DAL
Imports System.Data
Imports System.Data.SqlClient
Imports CommonDAL = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection)

Namespace Data
Public Class ReportData
    ''' <summary>
    ''' Procedure name used by the six report methods; it stays Nothing when the constructor is
    ''' called without an argument, and that Nothing is then passed straight to Create_Command.
    ''' </summary>
    Private _storedProcedure As String

    Public Sub New(Optional storedProcedure As String = Nothing)
        _storedProcedure = storedProcedure
    End Sub
    ''' <summary>
    ''' Runs the stored report procedure scoped only by the current business. Command creation and
    ''' parameter setup sit outside the Try, so a failure there reaches the caller as an exception
    ''' instead of becoming a Nothing result.
    ''' </summary>
    Public Function GetData_BusinessId() As DataTable
        Dim CMD As IDbCommand
        CMD = CommonDAL.Create_Command(_storedProcedure, CommandType.StoredProcedure, Nothing, 600)
        ' The business is read from Options.BusinessID at call time, so changing that global
        ' between calls changes which business the same instance reports on.
        CommonDAL.AddInputParameter(CMD, "BusinessId", SqlDbType.BigInt, Options.BusinessID)
        Try
            GetData_BusinessId = CommonDAL.Execute_Command_ReturnDataTable(CMD, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetData_BusinessId = Nothing
        End Try
    End Function
    ''' <summary>
    ''' GroupByColumnList is forwarded unchanged as AttributeGroupDescrList; any splitting or
    ''' checking of the list is left to the procedure.
    ''' </summary>
    Public Function GetInventoryReportData(GroupByColumnList As String) As DataTable
        Dim CMD As IDbCommand
        CMD = CommonDAL.Create_Command(_storedProcedure, CommandType.StoredProcedure, Nothing, 600)
        CommonDAL.AddInputParameter(CMD, "BusinessId", SqlDbType.BigInt, Options.BusinessID)
        ' Adds terminal scope on top of business scope, which GetData_BusinessId does not send.
        CommonDAL.AddInputParameter(CMD, "TerminalId", SqlDbType.BigInt, Options.TerminalID)
        CommonDAL.AddInputParameter(CMD, "AttributeGroupDescrList", SqlDbType.VarChar, GroupByColumnList)
        Try
            GetInventoryReportData = CommonDAL.Execute_Command_ReturnDataTable(CMD, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetInventoryReportData = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Looks up one receiving record by id alone, with no business or terminal parameter; the
    ''' Integer id is sent typed as BigInt, which widens it without loss.
    ''' </summary>
    Public Function GetInventoryReceivedReportData(ReceivedId As Integer) As DataTable
        Dim CMD As IDbCommand
        CMD = CommonDAL.Create_Command(_storedProcedure, CommandType.StoredProcedure, Nothing, 600)
        CommonDAL.AddInputParameter(CMD, "ReceivedId", SqlDbType.BigInt, ReceivedId)
        Try
            GetInventoryReceivedReportData = CommonDAL.Execute_Command_ReturnDataTable(CMD, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetInventoryReceivedReportData = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Dates travel as VarChar text, so no parsing or range check happens here, and the caller must
    ''' supply them in the format the procedure expects.
    ''' </summary>
    Public Function GetSalesReportData(GroupByColumnList As String, BeginDate As String, EndDate As String, Optional ShowVoidsOnly As Boolean = False, Optional CustomerId As Integer = Nothing) As DataTable
        Dim CMD As IDbCommand
        CMD = CommonDAL.Create_Command(_storedProcedure, CommandType.StoredProcedure, Nothing, 600)
        CommonDAL.AddInputParameter(CMD, "BusinessId", SqlDbType.BigInt, Options.BusinessID)
        CommonDAL.AddInputParameter(CMD, "TerminalId", SqlDbType.BigInt, Options.TerminalID)
        CommonDAL.AddInputParameter(CMD, "AttributeGroupDescrList", SqlDbType.VarChar, GroupByColumnList)
        CommonDAL.AddInputParameter(CMD, "BeginDate", SqlDbType.VarChar, BeginDate)
        CommonDAL.AddInputParameter(CMD, "EndDate", SqlDbType.VarChar, EndDate)
        ' ShowVoidsOnly becomes a Bit, so omitting it sends 0.
        CommonDAL.AddInputParameter(CMD, "VoidsOnly", SqlDbType.Bit, ShowVoidsOnly)
        ' CustomerId is an Integer whose default is Nothing, which in Visual Basic is 0, so
        ' omitting it sends CustomerId 0 rather than a database NULL, and the procedure must treat
        ' 0 as its own case.
        CommonDAL.AddInputParameter(CMD, "CustomerId", SqlDbType.BigInt, CustomerId)
        Try
            GetSalesReportData = CommonDAL.Execute_Command_ReturnDataTable(CMD, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetSalesReportData = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Takes the same date, voids and customer parameters as GetSalesReportData but is scoped by
    ''' business only, with no terminal or grouping list.
    ''' </summary>
    Public Function GetTransactionPaymentReportData(BeginDate As String, EndDate As String, Optional ShowVoidsOnly As Boolean = False, Optional CustomerId As Integer = Nothing) As DataTable
        Dim CMD As IDbCommand
        CMD = CommonDAL.Create_Command(_storedProcedure, CommandType.StoredProcedure, Nothing, 600)
        CommonDAL.AddInputParameter(CMD, "BusinessId", SqlDbType.BigInt, Options.BusinessID)
        CommonDAL.AddInputParameter(CMD, "BeginDate", SqlDbType.VarChar, BeginDate)
        CommonDAL.AddInputParameter(CMD, "EndDate", SqlDbType.VarChar, EndDate)
        CommonDAL.AddInputParameter(CMD, "VoidsOnly", SqlDbType.Bit, ShowVoidsOnly)
        CommonDAL.AddInputParameter(CMD, "CustomerId", SqlDbType.BigInt, CustomerId)
        Try
            GetTransactionPaymentReportData = CommonDAL.Execute_Command_ReturnDataTable(CMD, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetTransactionPaymentReportData = Nothing
        End Try
    End Function
    ''' <summary>
    ''' The narrowest date-range report: it sends the business plus the begin and end text, with no
    ''' voids or customer filter.
    ''' </summary>
    Public Function GetSalesTaxReportData(BeginDate As String, EndDate As String) As DataTable
        Dim CMD As IDbCommand
        CMD = CommonDAL.Create_Command(_storedProcedure, CommandType.StoredProcedure, Nothing, 600)
        CommonDAL.AddInputParameter(CMD, "BusinessId", SqlDbType.BigInt, Options.BusinessID)
        CommonDAL.AddInputParameter(CMD, "BeginDate", SqlDbType.VarChar, BeginDate)
        CommonDAL.AddInputParameter(CMD, "EndDate", SqlDbType.VarChar, EndDate)
        Try
            GetSalesTaxReportData = CommonDAL.Execute_Command_ReturnDataTable(CMD, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetSalesTaxReportData = Nothing
        End Try
    End Function
    ''' <summary>
    ''' From here on, each method names a fixed procedure and ignores _storedProcedure. The whole
    ''' setup sits inside the Try, so any failure, including command creation, is handled and yields
    ''' Nothing.
    ''' </summary>
    Public Function GetTransaction_SEL(ByVal TransactionId As Integer) As DataTable
        Dim CommandObject As IDbCommand
        Try
            CommandObject = CommonDAL.Create_Command("Transaction_SEL", CommandType.StoredProcedure, Nothing, 600)
            CommonDAL.AddInputParameter(CommandObject, "BusinessId", SqlDbType.BigInt, Options.BusinessID)
            ' Transaction ids go out typed as Int, while ReceivedId above goes out as BigInt; each
            ' type has to match its procedure's parameter.
            CommonDAL.AddInputParameter(CommandObject, "TransactionId", SqlDbType.Int, CInt(TransactionId))
            GetTransaction_SEL = CommonDAL.Execute_Command_ReturnDataTable(CommandObject, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetTransaction_SEL = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Unlike GetTransaction_SEL, this method sends no BusinessId, so the item rows are selected by
    ''' transaction id alone.
    ''' </summary>
    Public Function GetTransactionItem_SEL_ByTransactionId(ByVal TransactionId As Integer) As DataTable
        Dim CommandObject As IDbCommand
        Try
            'this will give an either completely populated transaction record OR not at all (Nothing/Null)
            CommandObject = CommonDAL.Create_Command("TransactionItem_SEL_ByTransactionId", CommandType.StoredProcedure, Nothing, 600)
            CommonDAL.AddInputParameter(CommandObject, "TransactionId", SqlDbType.Int, CInt(TransactionId))
            GetTransactionItem_SEL_ByTransactionId = CommonDAL.Execute_Command_ReturnDataTable(CommandObject, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetTransactionItem_SEL_ByTransactionId = Nothing
        End Try
    End Function
    Public Function GetTransaction_SEL_SalesTax(ByVal TransactionId As Integer) As DataTable
        Dim CommandObject As IDbCommand
        Try
            'this will give an either completely populated transaction record OR not at all (Nothing/Null)
            CommandObject = CommonDAL.Create_Command("Transaction_SEL_SalesTax", CommandType.StoredProcedure, Nothing, 600)
            CommonDAL.AddInputParameter(CommandObject, "TransactionId", SqlDbType.Int, CInt(TransactionId))
            GetTransaction_SEL_SalesTax = CommonDAL.Execute_Command_ReturnDataTable(CommandObject, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetTransaction_SEL_SalesTax = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Fetches the payment rows for one transaction, again filtered by TransactionId only.
    ''' </summary>
    Public Function GetTransactionPayment_SEL(ByVal TransactionId As Integer) As DataTable
        Dim CommandObject As IDbCommand
        Try
            CommandObject = CommonDAL.Create_Command("TransactionPayment_SEL", CommandType.StoredProcedure, Nothing, 600)
            CommonDAL.AddInputParameter(CommandObject, "TransactionId", SqlDbType.Int, CInt(TransactionId))
            GetTransactionPayment_SEL = CommonDAL.Execute_Command_ReturnDataTable(CommandObject, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetTransactionPayment_SEL = Nothing
        End Try
    End Function
    ''' <summary>
    ''' The transaction id is sent under the parameter name OwnerId, and NoteTypeDescr selects which
    ''' kind of note comes back for that owner.
    ''' </summary>
    Public Function GetNote_SEL(ByVal TransactionId As Integer, ByVal NoteTypeDescr As String) As DataTable
        Dim CommandObject As IDbCommand
        Try
            CommandObject = CommonDAL.Create_Command("Note_SEL", CommandType.StoredProcedure, Nothing, 600)
            CommonDAL.AddInputParameter(CommandObject, "OwnerId", SqlDbType.Int, CInt(TransactionId))
            CommonDAL.AddInputParameter(CommandObject, "NoteTypeDescr", SqlDbType.VarChar, NoteTypeDescr)
            GetNote_SEL = CommonDAL.Execute_Command_ReturnDataTable(CommandObject, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            GetNote_SEL = Nothing
        End Try
    End Function

End Class
End Namespace
