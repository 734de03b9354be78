' Wraps the drawer stored procedures of a point-of-sale terminal: it looks up drawers, opens one,
' records adjustments against it, totals those adjustments and closes it with the counted figures.
' Every method builds its own stored-procedure command through GenericDbModel over a
' SqlConnection, adds named parameters and runs it, so the methods share no state except the
' global options. Business, terminal and user ids are read from POS.GlobalObjects.Options, so
' those options must be loaded before any call. Each method catches its own exceptions, hands them
' to the global data exception handler and returns Nothing, 0 or False, so callers must check the
' result instead of expecting an exception.
Namespace Data
    Public Class DrawerLogic
        ''' <summary>
        ''' Builds a filtered drawer query in which only the arguments actually supplied become
        ''' parameters. For example, SelectDrawer(TerminalId:=3) sends BusinessId and TerminalId=3
        ''' with no date parameters, while SelectDrawer() sends BusinessId alone. Returns the result
        ''' table, or Nothing after a failure has been passed to the exception handler.
        ''' </summary>
        Public Function SelectDrawer(Optional ByVal TerminalId As Integer = Nothing, Optional ByVal BeginDate As String = Nothing, Optional ByVal EndDate As String = Nothing) As DataTable
            Dim ReturnTable As DataTable
            Try
                ' The same procedure type and arguments are used in every method of this class, so
                ' a change to how commands are created here should be matched in the others.
                Dim dbCmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Create_Command("Drawer_SEL", CommandType.StoredProcedure, Nothing, 600)
                ' BusinessId is always taken from the global options rather than from the caller,
                ' so every query is limited to the current business.
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "BusinessId", SqlDbType.BigInt, POS.GlobalObjects.Options.BusinessId)
                ' An Integer optional declared as Nothing defaults to 0, so 0 means that no
                ' terminal was given and the TerminalId parameter is left off. As a result, a
                ' terminal whose id is 0 can never be used as a filter.
                If TerminalId <> 0 Then
                    CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "TerminalId", SqlDbType.BigInt, TerminalId)
                End If
                ' The dates are passed through as VarChar text without being parsed here, so their
                ' format must match whatever the procedure expects; a Nothing date leaves that
                ' parameter off entirely.
                If BeginDate IsNot Nothing Then
                    CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "BeginDate", SqlDbType.VarChar, BeginDate)
                End If
                If EndDate IsNot Nothing Then
                    CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "EndDate", SqlDbType.VarChar, EndDate)
                End If

                ReturnTable = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Execute_Command_ReturnDataTable(dbCmd, True)
            Catch ex As System.Exception
                Call POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
                ReturnTable = Nothing
            End Try
            Return ReturnTable
        End Function
        ''' <summary>
        ''' Returns the adjustment totals for one drawer, taking the id from an earlier select or
        ''' insert. It does not use the global business or terminal, so the drawer id alone selects
        ''' the rows.
        ''' </summary>
        Public Function SelectDrawerAdjustmentTotals(ByVal DrawerId As Integer) As DataTable
            Dim ReturnTable As DataTable
            Try
                Dim dbCmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Create_Command("Drawer_SEL_AdjustmentTotals", CommandType.StoredProcedure, Nothing, 600)
                ' The Integer id is sent as a BigInt parameter; the widening conversion cannot
                ' lose a value.
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "DrawerId", SqlDbType.BigInt, DrawerId)
                ReturnTable = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Execute_Command_ReturnDataTable(dbCmd, True)
            Catch ex As System.Exception
                Call POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
                ReturnTable = Nothing
            End Try
            Return ReturnTable
        End Function
        ''' <summary>
        ''' Looks up the open drawer or drawers for the current business, and optionally for one
        ''' terminal, using the same rule as SelectDrawer where a TerminalId of 0 means no terminal
        ''' filter.
        ''' </summary>
        Public Function SelectOpenDrawer(Optional ByVal TerminalId As Integer = Nothing) As DataTable
            Dim ReturnTable As DataTable
            Try
                Dim dbCmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Create_Command("Drawer_SEL_Open", CommandType.StoredProcedure, Nothing, 600)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "BusinessId", SqlDbType.BigInt, POS.GlobalObjects.Options.BusinessId)
                If TerminalId <> 0 Then
                    CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "TerminalId", SqlDbType.BigInt, TerminalId)
                End If

                ' A Nothing result means the query failed, which is different from an empty table
                ' where the query ran but matched no rows.
                ReturnTable = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Execute_Command_ReturnDataTable(dbCmd, True)
            Catch ex As System.Exception
                Call POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
                ReturnTable = Nothing
            End Try
            Return ReturnTable
        End Function
        ''' <summary>
        ''' Opens a drawer for the terminal and user held in the global options and returns the id
        ''' produced by the insert. Nothing here checks whether a drawer is already open, so any
        ''' such check is left to the caller, for example through SelectOpenDrawer.
        ''' </summary>
        Public Function InsertOpenDrawer() As Integer
            Dim ReturnValue As Integer
            Try
                Dim dbCmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Create_Command("Drawer_INS", CommandType.StoredProcedure, Nothing, 600)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "TerminalId", SqlDbType.BigInt, POS.GlobalObjects.Options.TerminalId)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "OpenedBy", SqlDbType.BigInt, POS.GlobalObjects.Options.UserId)
                ' The id comes back from Execute_Command_ReturnId; on any exception the method
                ' returns 0 instead, so callers should treat 0 as failure before using the id.
                ReturnValue = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Execute_Command_ReturnId(dbCmd, True)
            Catch ex As System.Exception
                Call POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
                ReturnValue = 0
            End Try
            Return ReturnValue
        End Function
        ''' <summary>
        ''' Records one adjustment against a drawer. The adjustment type is sent as descriptive text
        ''' instead of an id, and the editing user is taken from the global options instead of being
        ''' passed in.
        ''' </summary>
        Public Function InsertDrawerAdjustment(ByVal DrawerId As Integer, ByVal AdjustmentTypeDescr As String, ByVal Amount As Decimal) As Integer
            Dim ReturnValue As Integer
            Try
                Dim dbCmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Create_Command("DrawerAdjustment_INS", CommandType.StoredProcedure, Nothing, 600)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "DrawerId", SqlDbType.BigInt, DrawerId)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "AdjustmentTypeDescr", SqlDbType.VarChar, AdjustmentTypeDescr)
                ' The amount is sent as Decimal, so its sign and scale are passed on exactly as
                ' given.
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "Amount", SqlDbType.Decimal, Amount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "EditUserId", SqlDbType.BigInt, POS.GlobalObjects.Options.UserId)
                ' Returns the id produced by the insert, or 0 after a handled exception, following
                ' the same convention as InsertOpenDrawer.
                ReturnValue = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Execute_Command_ReturnId(dbCmd, True)
            Catch ex As System.Exception
                Call POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
                ReturnValue = 0
            End Try
            Return ReturnValue
        End Function
        ''' <summary>
        ''' Closes a drawer by writing the counted and received amounts for each tender, the
        ''' starting cash, the per-category counts and amounts of the activity, and a receipt image
        ''' as text. Unlike the insert methods, the closing user is passed in as ClosedBy and is not
        ''' read from the global options.
        ''' </summary>
        Public Function UpdateCloseDrawer(ByVal DrawerId As Integer, _
                                         ByVal ClosedBy As Integer, _
                                         ByVal CashActual As Decimal, _
                                         ByVal CashReceived As Decimal, _
                                         ByVal CheckActual As Decimal, _
                                         ByVal CheckReceived As Decimal, _
                                         ByVal CreditActual As Decimal, _
                                         ByVal CreditReceived As Decimal, _
                                         ByVal StartingCash As Decimal, _
                                         ByVal SCActual As Decimal, _
                                         ByVal EBTActual As Decimal, _
                                         ByVal GCActual As Decimal, _
                                         ByVal TradeActual As Decimal, _
                                         ByVal SalesCount As Integer, _
                                         ByVal SalesAmount As Decimal, _
                                         ByVal CreditsCount As Integer, _
                                         ByVal CreditsAmount As Decimal, _
                                         ByVal RefundsCount As Integer, _
                                         ByVal RefundsAmount As Decimal, _
                                         ByVal VoidsCount As Integer, _
                                         ByVal VoidsAmount As Decimal, _
                                         ByVal DiscountsCount As Integer, _
                                         ByVal DiscountsAmount As Decimal, _
                                         ByVal NoSalesCount As Integer, _
                                         ByVal AddCashCount As Integer, _
                                         ByVal AddCashAmount As Decimal, _
                                         ByVal RemoveCashCount As Integer, _
                                         ByVal RemoveCashAmount As Decimal, _
                                         ByVal CashedChecksCount As Integer, _
                                         ByVal CashedChecksAmount As Decimal, _
                                         ByVal ReceiptImage As String) As Boolean
            Dim ReturnValue As Boolean
            Try
                ' Each parameter is added by name, so its position in this list does not matter,
                ' but every name must match the procedure's parameter names exactly.
                Dim dbCmd As IDbCommand = CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Create_Command("Drawer_UPD", CommandType.StoredProcedure, Nothing, 600)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "DrawerId", SqlDbType.BigInt, DrawerId)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "ClosedBy", SqlDbType.BigInt, ClosedBy)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CashActual", SqlDbType.Decimal, CashActual)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CashReceived", SqlDbType.Decimal, CashReceived)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CheckActual", SqlDbType.Decimal, CheckActual)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CheckReceived", SqlDbType.Decimal, CheckReceived)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CreditActual", SqlDbType.Decimal, CreditActual)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CreditReceived", SqlDbType.Decimal, CreditReceived)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "StartingCash", SqlDbType.Decimal, StartingCash)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "SCActual", SqlDbType.Decimal, SCActual)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "EBTActual", SqlDbType.Decimal, EBTActual)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "GCActual", SqlDbType.Decimal, GCActual)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "TradeActual", SqlDbType.Decimal, TradeActual)
                ' Counts are sent as Int and money values as Decimal, matching the Integer and
                ' Decimal types of the method arguments.
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "SalesCount", SqlDbType.Int, SalesCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "SalesAmount", SqlDbType.Decimal, SalesAmount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CreditsCount", SqlDbType.Int, CreditsCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CreditsAmount", SqlDbType.Decimal, CreditsAmount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "RefundsCount", SqlDbType.Int, RefundsCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "RefundsAmount", SqlDbType.Decimal, RefundsAmount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "VoidsCount", SqlDbType.Int, VoidsCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "VoidsAmount", SqlDbType.Decimal, VoidsAmount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "DiscountsCount", SqlDbType.Int, DiscountsCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "DiscountsAmount", SqlDbType.Decimal, DiscountsAmount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "NoSalesCount", SqlDbType.Int, NoSalesCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "AddCashCount", SqlDbType.Int, AddCashCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "AddCashAmount", SqlDbType.Decimal, AddCashAmount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "RemoveCashCount", SqlDbType.Int, RemoveCashCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "RemoveCashAmount", SqlDbType.Decimal, RemoveCashAmount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CashedChecksCount", SqlDbType.Int, CashedChecksCount)
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "CashedChecksAmount", SqlDbType.Decimal, CashedChecksAmount)
                ' The receipt image is passed as a VarChar string, so whatever text the caller
                ' built is stored as it is.
                CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).AddInputParameter(dbCmd, "ReceiptImage", SqlDbType.VarChar, ReceiptImage)
                ' The affected-row count becomes a Boolean: any nonzero count gives True, while 0
                ' gives False. For example, a DrawerId that matches no row returns 0 and therefore
                ' False, which looks the same as a failed call.
                ReturnValue = (CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection).Execute_Command_ReturnRowCount(dbCmd, True) <> 0)
            Catch ex As System.Exception
                ' An exception also produces False, so the caller cannot tell a failed update from
                ' an update that changed no rows by the return value alone.
                Call POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
                ReturnValue = False
            End Try
            Return ReturnValue
        End Function
    End Class
End Namespace
