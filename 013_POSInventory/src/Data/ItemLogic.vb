' Wraps the item stored procedures for the inventory screens. Each public function builds one
' stored-procedure command through the GenericDbModel helper for SQL Server, adds typed input
' parameters, and runs it to get a DataTable, a new id or an affected-row count. Six of the seven
' calls scope the command by Options.BusinessId, and InsertItem and UpdateItem stamp
' Options.UserId as EditUserId, so both shared values must be set before those calls; DeleteItem
' sends only the item id. Each exception is caught inside its function, passed to
' ExceptionHandler.HandleDataException and turned into Nothing, 0 or False, so callers test the
' return value rather than catching anything.
Imports POS.GlobalObjects

Namespace Data
    ''' <summary>
    ''' Has no fields, so a single instance can serve any number of calls in any order.
    ''' </summary>
    Public Class ItemLogic
        ''' <summary>
        ''' Returns the business's items, or one item when ItemId is given. The default of 0 acts as
        ''' "no filter" because the ItemId parameter is then left off the command instead of being
        ''' sent as 0.
        ''' </summary>
        Public Function SelectItem(Optional ByVal ItemId As Integer = 0) As DataTable
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("Item_SEL", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                ' An item id of 0 can never be looked up directly here; any non-zero value,
                ' including a negative one, is sent to Item_SEL.
                If ItemId <> 0 Then
                    CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemId", SqlDbType.BigInt, ItemId)
                End If

                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(ICmd, True)
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                ' Nothing, not an empty table, signals failure, so callers must check for it
                ' before reading rows.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Criteria search. AnyCriteria goes as a bit next to the three optional filters, and how
        ''' it combines them is decided inside ItemSearch_SEL.
        ''' </summary>
        Public Function SelectItemSearch(ByVal AnyCriteria As Boolean, ByVal SKU As String, ByVal ItemDescr As String, ByVal AttributeIdList As String) As DataTable
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("ItemSearch_SEL", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AnyCriteria", SqlDbType.Bit, AnyCriteria)
                ' An empty or Nothing string becomes DBNull, so the procedure receives NULL rather
                ' than an empty string. For example, SKU = "" with ItemDescr = "bolt" sends SKU as
                ' NULL and ItemDescr as 'bolt'.
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SKU", SqlDbType.VarChar, If(Not String.IsNullOrEmpty(SKU), SKU, DBNull.Value))
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemDescr", SqlDbType.VarChar, If(Not String.IsNullOrEmpty(ItemDescr), ItemDescr, DBNull.Value))
                ' AttributeIdList goes as one VarChar string; its format is whatever
                ' ItemSearch_SEL parses.
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AttributeIdList", SqlDbType.VarChar, If(Not String.IsNullOrEmpty(AttributeIdList), AttributeIdList, DBNull.Value))

                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(ICmd, True)
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Overload for an exact SKU match through ItemSearch_SEL_ByExactSKU. Unlike the criteria
        ''' search, the SKU is passed to AddInputParameter unchanged, so an empty string is not
        ''' replaced by DBNull.
        ''' </summary>
        Public Function SelectItemSearch(ByVal SKU As String, Optional IncludeGroupCode As Boolean = False) As DataTable
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("ItemSearch_SEL_ByExactSKU", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SKU", SqlDbType.VarChar, SKU)

                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(ICmd, True)
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Adds an item for the current business and returns the new id from
        ''' Execute_Command_ReturnId. Quantities, price and cost go as Decimal and the yes/no
        ''' settings as bits, in the same order UpdateItem uses.
        ''' </summary>
        Public Function InsertItem(ByVal SKU As String, ByVal GroupCode As String, ByVal ItemDescr As String, ByVal OnHand As Decimal, ByVal OnHandMin As Decimal, ByVal OnHandMax As Decimal, _
            ByVal ShowOnReorderReport As Boolean, ByVal AutoUpdateOnHand As Boolean, ByVal IsEBTQualified As Boolean, ByVal SalesPrice As Decimal, ByVal AvgCost As Decimal, _
            ByVal AskForPrice As Boolean, ByVal AskForQuantity As Boolean, ByVal AskSellBelowCost As Boolean, ByVal SalesTaxId As Integer, ByVal ItemTypeId As Integer, Optional ByVal DisplayError As Boolean = True) As Integer
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("Item_INS", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SKU", SqlDbType.VarChar, SKU)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "GroupCode", SqlDbType.VarChar, GroupCode)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemDescr", SqlDbType.VarChar, ItemDescr)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "OnHand", SqlDbType.Decimal, OnHand)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "OnHandMin", SqlDbType.Decimal, OnHandMin)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "OnHandMax", SqlDbType.Decimal, OnHandMax)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ShowOnReorderReport", SqlDbType.Bit, ShowOnReorderReport)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AutoUpdateOnHand", SqlDbType.Bit, AutoUpdateOnHand)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsEBTQualified", SqlDbType.Bit, IsEBTQualified)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SalesPrice", SqlDbType.Decimal, SalesPrice)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AvgCost", SqlDbType.Decimal, AvgCost)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AskForPrice", SqlDbType.Bit, AskForPrice)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AskForQuantity", SqlDbType.Bit, AskForQuantity)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AskSellBelowCost", SqlDbType.Bit, AskSellBelowCost)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SalesTaxId", SqlDbType.BigInt, SalesTaxId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemTypeId", SqlDbType.BigInt, ItemTypeId)
                ' EditUserId comes from the shared options, not from an argument, so the recorded
                ' editor is whatever Options.UserId holds at call time.
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "EditUserId", SqlDbType.BigInt, Options.UserId)

                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnId(ICmd, True)
            Catch ex As Exception
                ' With DisplayError False the exception is neither passed to the handler nor
                ' rethrown; the caller sees only the 0 result.
                If DisplayError Then
                    ExceptionHandler.HandleDataException(ex)
                End If

                ' Returning Nothing from an Integer function yields 0, so a result of 0 means the
                ' insert did not produce an id.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Sends the full set of item values, not just the changed ones, so every argument must
        ''' hold the value wanted after the update. OwnerItemId is sent as given, including 0.
        ''' </summary>
        Public Function UpdateItem(ByVal ItemId As Integer, ByVal OwnerItemId As Integer, ByVal SKU As String, ByVal GroupCode As String, ByVal ItemDescr As String, ByVal OnHand As Decimal, ByVal OnHandMin As Decimal, ByVal OnHandMax As Decimal, _
                                   ByVal ShowOnReorderReport As Boolean, ByVal AutoUpdateOnHand As Boolean, ByVal IsEBTQualified As Boolean, ByVal SalesPrice As Decimal, ByVal AvgCost As Decimal, _
                                   ByVal AskForPrice As Boolean, ByVal AskForQuantity As Boolean, ByVal AskSellBelowCost As Boolean, ByVal SalesTaxId As Integer, ByVal ItemTypeId As Integer) As Boolean
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("Item_UPD", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemId", SqlDbType.BigInt, ItemId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "OwnerItemId", SqlDbType.BigInt, OwnerItemId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SKU", SqlDbType.VarChar, SKU)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "GroupCode", SqlDbType.VarChar, GroupCode)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemDescr", SqlDbType.VarChar, ItemDescr)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "OnHand", SqlDbType.Decimal, OnHand)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "OnHandMin", SqlDbType.Decimal, OnHandMin)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "OnHandMax", SqlDbType.Decimal, OnHandMax)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ShowOnReorderReport", SqlDbType.Bit, ShowOnReorderReport)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AutoUpdateOnHand", SqlDbType.Bit, AutoUpdateOnHand)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsEBTQualified", SqlDbType.Bit, IsEBTQualified)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SalesPrice", SqlDbType.Decimal, SalesPrice)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AvgCost", SqlDbType.Decimal, AvgCost)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AskForPrice", SqlDbType.Bit, AskForPrice)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AskForQuantity", SqlDbType.Bit, AskForQuantity)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AskSellBelowCost", SqlDbType.Bit, AskSellBelowCost)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "SalesTaxId", SqlDbType.BigInt, SalesTaxId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "ItemTypeId", SqlDbType.BigInt, ItemTypeId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "EditUserId", SqlDbType.BigInt, Options.UserId)

                ' Returns True only when at least one row is reported affected. An update that
                ' touches no rows and a caught exception both give False, and only the exception
                ' reaches the handler.
                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(ICmd, True) <> 0
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Bulk price change carried out in Item_UPD_GlobalAdjustment. This method only forwards
        ''' Amount and the six flags as bits, so what each flag does is applied by the procedure,
        ''' not here. No EditUserId is sent.
        ''' </summary>
        Public Function GlobalPriceAdjustment(ByVal Amount As Decimal, ByVal IsFromCost As Boolean, ByVal IsPercent As Boolean, ByVal IsMarkup As Boolean, ByVal IsUp As Boolean, ByVal IsAny As Boolean, ByVal IsUpdateEverything As Boolean, ByVal AttributeIdList As String) As Boolean
            Try
                Dim icmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("Item_UPD_GlobalAdjustment", CommandType.StoredProcedure, Nothing, 600)

                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "Amount", SqlDbType.Decimal, Amount)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsFromCost", SqlDbType.Bit, IsFromCost)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsPercent", SqlDbType.Bit, IsPercent)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsMarkup", SqlDbType.Bit, IsMarkup)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsUp", SqlDbType.Bit, IsUp)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsAny", SqlDbType.Bit, IsAny)
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "IsUpdateEverything", SqlDbType.Bit, IsUpdateEverything)
                ' Unlike SelectItemSearch, an empty AttributeIdList is passed to AddInputParameter
                ' unchanged rather than replaced by DBNull.
                CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).AddInputParameter(ICmd, "AttributeIdList", SqlDbType.VarChar, AttributeIdList)

                ' An adjustment that changes no rows returns False, just as a failure does.
                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount(ICmd, True) <> 0
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the single-parameter overload of Execute_Command_ReturnRowCount, which takes the
        ''' procedure name, parameter name, type and value directly. Only ItemId is sent, with no
        ''' BusinessId or EditUserId.
        ''' </summary>
        Public Function DeleteItem(ByVal ItemId As Integer) As Boolean
            Try
                Return CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnRowCount("Item_DEL", "ItemId", SqlDbType.BigInt, ItemId, True, Nothing, 600, CommandType.StoredProcedure) <> 0
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return False
            End Try
        End Function

    End Class
End Namespace
