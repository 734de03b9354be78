' Keeps the lines of one receiving record in an in-memory DataTable and moves them to and from SQL
' Server through stored procedures. LoadReceiving fills the table from a stored receiving and
' marks it unchanged. The edit methods change rows while keeping ExtCost equal to Quantity times
' Cost. SaveReceiving creates the header when needed and then writes each line according to its
' row state. ProcessReceiving then flags the stored receiving as processed. ReceivedId and the
' table are the shared state, so a header id must exist before any line is written.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports POS.GlobalObjects
Imports CalteTia.Business.DAL
Imports POS.Inventory.Objects


Namespace Data
Public Class ReceivingLogic
    Implements IDisposable

#Region " Private Members "

    ''' <summary>
    ''' Line items of the current receiving. LoadReceiving replaces this table wholesale, so after a
    ''' load its columns are whatever ReceivedItem_SEL returns.
    ''' </summary>
    Private _dtReceiving As DataTable
    ''' <summary>
    ''' Id of the receiving header. A value of 0 means it is not saved yet, which makes
    ''' SaveReceiving insert a new header first.
    ''' </summary>
    Private _receivedId As Integer

    Private disposedValue As Boolean = False        ' To detect redundant calls

#End Region


#Region " Public Properties "

    Public Property ReceivedId() As Integer
        Get
            Return _receivedId
        End Get
        Set(ByVal value As Integer)
            _receivedId = value
        End Set
    End Property

    Public Property ReceivingDataTable() As DataTable
        Get
            Return _dtReceiving
        End Get
        Set(ByVal value As DataTable)
            _dtReceiving = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a ReceivingItem from a row by passing each column through ToString, so a DBNull
    ''' column becomes an empty string before assignment. The row must have these column names.
    ''' </summary>
    Default ReadOnly Property [Item](ByVal drItem As DataRow) As Objects.ReceivingItem
        Get
            Dim recItem As New Objects.ReceivingItem
            recItem.ItemId = drItem.Item("ItemId").ToString
            recItem.VendorId = drItem.Item("VendorId").ToString
            recItem.SKU = drItem.Item("SKU").ToString
            recItem.ItemDescr = drItem.Item("ItemDescr").ToString
            recItem.Quantity = drItem.Item("Quantity").ToString
            recItem.Cost = drItem.Item("Cost").ToString

            Return recItem
        End Get
    End Property

    ReadOnly Property HasRows() As Boolean
        Get
            ' False both when no table exists and when it has zero rows. Rows marked Deleted still
            ' count here until AcceptChanges removes them.
            If (Not _dtReceiving Is Nothing AndAlso _dtReceiving.Rows.Count > 0) Then Return True Else Return False
        End Get
    End Property

    ReadOnly Property HasChanges() As Boolean
        Get
            ' GetChanges returns Nothing when no row is added, modified or deleted, so this is
            ' False for a freshly loaded or just-saved table.
            If (Not _dtReceiving.GetChanges Is Nothing AndAlso _dtReceiving.GetChanges.Rows.Count > 0) Then Return True Else Return False
        End Get
    End Property

#End Region


#Region " Constructor / Destructor "

    Public Sub New()
        ' Starts as a new unsaved receiving, with id 0 and an empty table holding the line-item
        ' columns.
        InitializeReceiving()
    End Sub

#End Region


#Region " Data Methods "

#Region " Receiving Table "

    ''' <summary>
    ''' IsProcessed is sent only when it has a value, so Nothing lists processed and unprocessed
    ''' receivings alike. The date range is sent only when both bounds are given; one bound alone is
    ''' ignored. On any error the handler is called and Nothing is returned.
    ''' </summary>
    Public Function SelectReceiving(ByVal IsProcessed? As Boolean, Optional ByVal BeginDate As String = Nothing, Optional ByVal EndDate As String = Nothing) As DataTable
        Try
            Dim iCommand As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Received_SEL", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            If IsProcessed.HasValue Then GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "IsProcessed", SqlDbType.Bit, IsProcessed)
            If Not BeginDate Is Nothing AndAlso Not EndDate Is Nothing Then
                GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "BeginDate", SqlDbType.DateTime, BeginDate)
                GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "EndDate", SqlDbType.DateTime, EndDate)
            End If

            Dim dt As DataTable = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(iCommand, True)

            Return dt
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the lines of one receiving. LoadReceiving uses the result directly as the working
    ''' table.
    ''' </summary>
    Public Function SelectReceivingItem(ByVal receivedId As Integer) As DataTable
        Try
            Dim iCommand As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("ReceivedItem_SEL", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "ReceivedId", SqlDbType.BigInt, receivedId)

            Dim dt As DataTable = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(iCommand, True)

            Return dt
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates the header for the current business and user and returns its new id. Return Nothing
    ''' in an Integer function yields 0, which SaveReceiving reads as failure.
    ''' </summary>
    Public Function InsertReceiving(ByVal isProcessed As Boolean) As Integer
        Try
            Dim iCommand As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Received_INS", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "IsProcessed", SqlDbType.Bit, isProcessed)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "EditUserId", SqlDbType.BigInt, Options.UserId)

            Dim id As Integer = GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(iCommand, True)

            Return id
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes one line under the given header and returns its new id, or 0 on failure.
    ''' SaveReceivingItems stores that id back in the row, so later saves update the line instead of
    ''' inserting it again.
    ''' </summary>
    Public Function InsertReceivingItem(ByVal receivedId As Integer, ByVal vendorId As Integer, ByVal itemId As Integer, ByVal quantity As Decimal, ByVal cost As Decimal) As Integer
        Try
            Dim iCommand As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("ReceivedItem_INS", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "ReceivedId", SqlDbType.BigInt, receivedId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "VendorId", SqlDbType.BigInt, vendorId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "ItemId", SqlDbType.BigInt, itemId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "Quantity", SqlDbType.Decimal, quantity)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "Cost", SqlDbType.Decimal, cost)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "EditUserId", SqlDbType.BigInt, Options.UserId)

            Dim id As Integer = GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(iCommand, True)

            Return id
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the affected row count, which is 0 on error or when no header matches.
    ''' ProcessReceiving treats 0 as failure.
    ''' </summary>
    Public Function UpdateReceiving(ByVal receivedId As Integer, ByVal isProcessed As Boolean) As Integer
        Try
            Dim iCommand As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Received_UPD", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "ReceivedId", SqlDbType.BigInt, receivedId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "IsProcessed", SqlDbType.Bit, isProcessed)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "EditUserId", SqlDbType.BigInt, Options.UserId)

            Dim rowCount As Integer = GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(iCommand, True)

            Return rowCount
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' ProcessReceiving calls this before flagging the header as processed. A count of 0, from an
    ''' error or from no matching rows, stops that step.
    ''' </summary>
    Public Function UpdateItemsReceived(ByVal receivedId As Integer) As Integer
        Try
            Dim iCommand As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Item_UPD_Received", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "ReceivedId", SqlDbType.BigInt, receivedId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "EditUserId", SqlDbType.BigInt, Options.UserId)

            Dim rowCount As Integer = GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(iCommand, True)

            Return rowCount
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Updates a stored line by its ReceivedItemId. SaveReceivingItems only checks the returned
    ''' value against 0.
    ''' </summary>
    Public Function UpdateReceivingItem(ByVal receivedItemId As Integer, ByVal vendorId As Integer, ByVal itemId As Integer, ByVal quantity As Decimal, ByVal cost As Decimal) As Integer
        Try
            Dim iCommand As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("ReceivedItem_UPD", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "ReceivedItemId", SqlDbType.BigInt, receivedItemId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "VendorId", SqlDbType.BigInt, vendorId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "ItemId", SqlDbType.BigInt, itemId)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "Quantity", SqlDbType.Decimal, quantity)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "Cost", SqlDbType.Decimal, cost)
            GenericDbModel(Of SqlConnection).AddInputParameter(iCommand, "EditUserId", SqlDbType.BigInt, Options.UserId)

            Dim id As Integer = GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(iCommand, True)

            Return id
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' CBool turns the deleted row count into True for any nonzero count and False for 0. Errors
    ''' also give False.
    ''' </summary>
    Public Function DeleteReceiving(ByVal receivedId As Integer) As Boolean
        Try
            Return CBool(GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount("Received_DEL", "ReceivedId", SqlDbType.BigInt, receivedId, True, Nothing, 600, CommandType.StoredProcedure))
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Follows the same row-count rule as DeleteReceiving, but for a single line.
    ''' SaveReceivingItems ignores the result.
    ''' </summary>
    Public Function DeleteReceivingItem(ByVal receivedItemId As Integer) As Boolean
        Try
            Return CBool(GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount("ReceivedItem_DEL", "ReceivedItemId", SqlDbType.BigInt, receivedItemId, True, Nothing, 600, CommandType.StoredProcedure))
        Catch ex As Exception
            GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function


#End Region

#End Region


#Region " Functional Methods "

    ''' <summary>
    ''' Rows added through AddItem leave ReceivedItemId as DBNull, which marks them as not yet
    ''' stored. ExtCost holds Quantity times Cost.
    ''' </summary>
    Sub InitializeReceiving()
        _receivedId = 0
        _dtReceiving = New DataTable
        _dtReceiving.Columns.Add("ReceivedItemId", GetType(Int32))
        _dtReceiving.Columns.Add("ItemId", GetType(Int32))
        _dtReceiving.Columns.Add("VendorId", GetType(Int32))
        _dtReceiving.Columns.Add("SKU", GetType(String))
        _dtReceiving.Columns.Add("ItemDescr", GetType(String))
        _dtReceiving.Columns.Add("Quantity", GetType(Decimal))
        _dtReceiving.Columns.Add("Cost", GetType(Decimal))
        _dtReceiving.Columns.Add("ExtCost", GetType(Decimal))
    End Sub

    ''' <summary>
    ''' Appends a new row in Added state; for example, quantity 3 at cost 2.50 gives ExtCost 7.50.
    ''' Any exception, such as a missing column, returns False.
    ''' </summary>
    Function AddItem(ByVal itemId As Integer, ByVal vendorId As Integer, ByVal sku As String, ByVal description As String, ByVal quantity As Decimal, ByVal cost As Decimal) As Boolean
        Try
            Dim dr As DataRow = _dtReceiving.NewRow
            dr.Item("ItemId") = itemId
            dr.Item("VendorId") = vendorId
            dr.Item("SKU") = sku
            dr.Item("ItemDescr") = description
            dr.Item("Quantity") = quantity
            dr.Item("Cost") = cost
            dr.Item("ExtCost") = quantity * cost
            _dtReceiving.Rows.Add(dr)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Recomputes ExtCost from the row's stored Cost; for example, Cost 4 with a new quantity of 5
    ''' gives 20. An Unchanged row becomes Modified, so the next save writes it.
    ''' </summary>
    Function ChangeQuantity(ByVal drItem As DataRow, ByVal quantity As Decimal) As Boolean
        Try
            drItem.Item("Quantity") = quantity
            drItem.Item("ExtCost") = quantity * CDec(drItem.Item("Cost").ToString)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works like ChangeQuantity in reverse: ExtCost uses the stored Quantity with the new cost.
    ''' </summary>
    Function ChangeCost(ByVal drItem As DataRow, ByVal cost As Decimal) As Boolean
        Try
            drItem.Item("Cost") = cost
            drItem.Item("ExtCost") = CDec(drItem.Item("Quantity").ToString) * cost
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every editable column and recomputes ExtCost. ReceivedItemId is left alone, so a
    ''' stored line is updated rather than re-inserted on save.
    ''' </summary>
    Function UpdateItem(ByVal drItem As DataRow, ByVal itemId As Integer, ByVal vendorId As Integer, ByVal sku As String, ByVal description As String, ByVal quantity As Decimal, ByVal cost As Decimal) As Boolean
        Try
            drItem.Item("ItemId") = itemId
            drItem.Item("VendorId") = vendorId
            drItem.Item("SKU") = sku
            drItem.Item("ItemDescr") = description
            drItem.Item("Quantity") = quantity
            drItem.Item("Cost") = cost
            drItem.Item("ExtCost") = quantity * cost
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function DeleteItem(ByVal drItem As DataRow) As Boolean
        Try
            ' Delete, not Remove: a saved line stays in the table as Deleted so SaveReceivingItems
            ' sends ReceivedItem_DEL for it; an unsaved line is dropped at once.
            drItem.Delete()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


#Region " Transaction Methods "

    ''' <summary>
    ''' AcceptChanges marks every loaded row Unchanged, so HasChanges is False and a save right
    ''' after loading writes nothing.
    ''' </summary>
    Sub LoadReceiving(ByVal receivingId As Integer)
        _receivedId = receivingId
        _dtReceiving = SelectReceivingItem(receivingId)
        _dtReceiving.AcceptChanges()
    End Sub

    ''' <summary>
    ''' The order matters: item records are updated from the receiving before the header is flagged
    ''' processed. If the first step affects no rows, the header is never flagged.
    ''' </summary>
    Function ProcessReceiving() As Boolean

        If UpdateItemsReceived(_receivedId) = 0 Then Return False
        If UpdateReceiving(_receivedId, True) = 0 Then Return False

        Return True
    End Function

    Function SaveReceiving() As Boolean

        ' Nothing pending counts as success, and no empty header is created.
        If Not HasChanges Then Return True

        ' Only a new receiving gets a header. The check is repeated because InsertReceiving
        ' returns 0 on failure.
        If _receivedId = 0 Then _receivedId = InsertReceiving(False)
        If _receivedId = 0 Then Return False

        'we Save the ReceivingItem
        If Not SaveReceivingItems(False) Then Return False

        ' This is reached only when every line saved. AcceptChanges drops Deleted rows and marks
        ' the rest Unchanged. When a save fails it is skipped, so rows keep their state for the
        ' next save; lines already inserted now carry their id and are updated, not inserted
        ' twice.
        _dtReceiving.AcceptChanges()

        Return True
    End Function

    ''' <summary>
    ''' With errorsOnly False every row is visited; with True only rows carrying a RowError are
    ''' visited, and that error is cleared before the retry. Unchanged rows match no Case and are
    ''' not written.
    ''' </summary>
    Private Function SaveReceivingItems(ByVal errorsOnly As Boolean) As Boolean

        Dim row As DataRow
        For Each row In _dtReceiving.Rows
            If Not errorsOnly OrElse (errorsOnly AndAlso row.RowError <> "") Then
                row.RowError = Nothing

                Select Case row.RowState
                    Case DataRowState.Added, DataRowState.Modified
                        ' A DBNull or 0 id means the line is not stored yet, so it is inserted and
                        ' the returned id is written into the row. The ToString values are
                        ' converted implicitly to the Integer and Decimal parameters.
                        If row.Item("ReceivedItemId") Is DBNull.Value OrElse CInt(row.Item("ReceivedItemId").ToString) = 0 Then
                            row.Item("ReceivedItemId") = InsertReceivingItem(_receivedId, row.Item("VendorId").ToString, row.Item("ItemId").ToString, row.Item("Quantity").ToString, row.Item("Cost").ToString)
                            ' An id of 0 from the insert sets a RowError, which makes HasErrors
                            ' fail the whole save.
                            If CInt(row.Item("ReceivedItemId").ToString) = 0 Then row.RowError = "failed to insert"
                        Else
                            If UpdateReceivingItem(CInt(row.Item("ReceivedItemId").ToString), row.Item("VendorId").ToString, row.Item("ItemId").ToString, row.Item("Quantity").ToString, row.Item("Cost").ToString) = 0 Then row.RowError = "failed to update"
                        End If

                    Case DataRowState.Deleted
                        ' A deleted row's current values cannot be read, so the id comes from the
                        ' Original version. A line that was never stored has no positive id and
                        ' needs no delete call.
                        If CInt(row.Item("ReceivedItemId", DataRowVersion.Original).ToString) > 0 Then DeleteReceivingItem(CInt(row.Item("ReceivedItemId", DataRowVersion.Original).ToString))
                End Select
            End If
        Next

        ' HasErrors is True if any row carries a RowError, and SaveReceiving then stops before
        ' AcceptChanges.
        If _dtReceiving.HasErrors Then
            Return False
        Else
            Return True
        End If

    End Function


#End Region

#End Region


#Region " IDisposable Support "
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The table is disposed only on an explicit Dispose call and only once. The flag is set
        ' either way, so later calls do nothing.
        If Not Me.disposedValue Then
            If disposing Then
                _dtReceiving.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Nothing is left for a finalizer after an explicit dispose, so finalization is skipped.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
