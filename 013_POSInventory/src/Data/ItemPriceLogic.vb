' Reads and writes the per-item price rows through the ItemPrice procedures, using the same
' GenericDbModel pattern as the item logic: build a stored-procedure command, add typed
' parameters, execute, and on any exception call ExceptionHandler.HandleDataException and return
' Nothing, 0 or False. The optional sale dates arrive as strings and become DateTime parameters or
' NULL before sending. Only the select is scoped by Options.BusinessId; the insert and update
' stamp Options.UserId as EditUserId.
Imports POS.GlobalObjects

Namespace Data
    Public Class ItemPriceLogic
        ''' <summary>
        ''' ItemId is always sent, even at its default of 0, unlike SelectItem, which drops the
        ''' parameter for 0. What a 0 id returns is decided by ItemPrice_SEL.
        ''' </summary>
        Public Function SelectItemPrice(Optional ByVal ItemId As Integer = 0) As DataTable
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("ItemPrice_SEL", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemId", SqlDbType.BigInt, ItemId)

                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(ICmd, True)
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Creates a price row for ItemId at PriceLevelId and returns the new id. After a caught
        ''' failure it returns 0, because Nothing converts to 0 for Integer.
        ''' </summary>
        Public Function InsertItemPrice(ByVal ItemId As Integer, ByVal PriceLevelId As Integer, ByVal Price As Decimal, ByVal Quantity As Decimal, ByVal DateSaleBegin As String, ByVal DateSaleEnd As String) As Integer
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("ItemPrice_INS", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemId", SqlDbType.BigInt, ItemId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "PriceLevelId", SqlDbType.BigInt, PriceLevelId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "Price", SqlDbType.Decimal, Price)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "Quantity", SqlDbType.Decimal, Quantity)

                ' Nothing and "" both mean there is no sale start and send NULL. Any other text
                ' goes through CDate, which parses with the current culture. Text it cannot parse
                ' raises an exception inside the Try, so the method returns 0 without running the
                ' procedure.
                If DateSaleBegin Is Nothing OrElse DateSaleBegin = "" Then
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleBegin", SqlDbType.DateTime, DBNull.Value)
                Else
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleBegin", SqlDbType.DateTime, CDate(DateSaleBegin))
                End If

                ' The end date follows the same rule on its own, so a start with no end, or an end
                ' with no start, is accepted here.
                If DateSaleEnd Is Nothing OrElse DateSaleEnd = "" Then
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleEnd", SqlDbType.DateTime, DBNull.Value)
                Else
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleEnd", SqlDbType.DateTime, CDate(DateSaleEnd))
                End If

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "EditUserId", SqlDbType.BigInt, Options.UserId)

                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnId(ICmd, True)
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Changes only the price, quantity and sale dates of the row given by ItemPriceId; the
        ''' item and price level are not sent.
        ''' </summary>
        Public Function UpdateItemPrice(ByVal ItemPriceId As Integer, ByVal Price As Decimal, ByVal Quantity As Decimal, ByVal DateSaleBegin As String, ByVal DateSaleEnd As String) As Boolean
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("ItemPrice_UPD", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemPriceId", SqlDbType.BigInt, ItemPriceId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "Price", SqlDbType.Decimal, Price)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "Quantity", SqlDbType.Decimal, Quantity)
                ' Same date handling as InsertItemPrice: empty or Nothing gives NULL, otherwise
                ' CDate is applied, and a parse failure goes to the handler and gives a False
                ' result.
                If DateSaleBegin Is Nothing OrElse DateSaleBegin = "" Then
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleBegin", SqlDbType.DateTime, DBNull.Value)
                Else
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleBegin", SqlDbType.DateTime, CDate(DateSaleBegin))
                End If

                If DateSaleEnd Is Nothing OrElse DateSaleEnd = "" Then
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleEnd", SqlDbType.DateTime, DBNull.Value)
                Else
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "DateSaleEnd", SqlDbType.DateTime, CDate(DateSaleEnd))
                End If
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "EditUserId", SqlDbType.BigInt, Options.UserId)

                ' False covers both zero affected rows and a caught exception.
                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(ICmd, True) <> 0
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return False
            End Try
        End Function
    End Class
End Namespace
