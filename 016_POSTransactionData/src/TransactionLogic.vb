' Holds one point-of-sale transaction in memory and moves it to and from the database through
' stored procedures. Items live in a keyed dictionary that a DataTable grid mirrors, linked
' through each item's DataRowId, and AddItem, UpdateItem and DeleteItem keep the two in step while
' repricing and retaxing items. Totals, balance and change are recomputed on every read from the
' items and payments rather than stored. SaveTransaction writes the header, notes, items, taxes,
' attributes and payments in that order and calls DeleteTransaction if any step reports failure,
' while GetTransaction rebuilds the object from the same tables. ReceiptImage renders the current
' state as text, and the header and void inserts both store that text, so number, type and void id
' must be set before saving.
Imports System.Data.SqlClient
Imports CalteTia.Business.DAL.GenericDbModel(Of System.Data.SqlClient.SqlConnection)
Imports POS.GlobalObjects
Imports POS.Transaction.Objects

Public Class TransactionLogic
    ''' <summary>
    ''' Single-letter flags written to the grid's ItemTaxable column by AddItem and UpdateItem: a
    ''' taxable item shows T and any other item shows N.
    ''' </summary>
    Private Const TAXABLE_INDICATOR As String = "T"
    Private Const NONTAXABLE_INDICATOR As String = "N"

    ''' <summary>
    ''' Member names become the NoteTypeDescr parameter with underscores turned into spaces, so
    ''' Transaction_Item is sent and looked up as "Transaction Item". Renaming a member changes the
    ''' stored note type text and stops older notes from being found.
    ''' </summary>
    Public Enum NoteTypeEnum
        Transaction
        Transaction_Item
    End Enum

    ''' <summary>
    ''' The member name is saved as the header's Type through ToString, and GetTransaction parses
    ''' TypeDescr back with a case-sensitive Enum.Parse. Member names therefore have to match the
    ''' stored text exactly.
    ''' </summary>
    Public Enum TransactionTypeEnum
        Sale
        Refund
        Credit
        Void
    End Enum

    ''' <summary>
    ''' Selects which item field UpdateItem changes and which grid cells it refreshes afterwards.
    ''' </summary>
    Public Enum ColumnTypeEnum
        Quantity
        ActualSalesPrice
        IsTaxable
    End Enum

    Private _initialLoad As Boolean
    Public Property InitialLoad() As Boolean
        Get
            Return _initialLoad
        End Get
        Set(ByVal Value As Boolean)
            _initialLoad = Value
        End Set
    End Property

    ''' <summary>
    ''' Set only by SaveTransaction after a fully successful save and by GetTransaction, so it stays
    ''' 0 on an unsaved transaction.
    ''' </summary>
    Private _transactionId As Integer
    Public ReadOnly Property TransactionId() As Integer
        Get
            Return _transactionId
        End Get
    End Property

    ''' <summary>
    ''' Display grid that mirrors _items with one row per item. The constructor builds its columns,
    ''' and each row is found again through the auto-increment Id that AddItem copies into the
    ''' item's DataRowId.
    ''' </summary>
    Private _dtItems As New System.Data.DataTable

    ''' <summary>
    ''' Header-level tax flag, defaulting to True. InsertTransaction saves it with the header and
    ''' GetTransaction reads it back.
    ''' </summary>
    Private _isTaxable As Boolean = True
    Public Property IsTaxable() As Boolean
        Get
            Return _isTaxable
        End Get
        Set(ByVal Value As Boolean)
            ' Pushes the flag to every item through UpdateItem, which also recalculates each
            ' item's tax. Walking the grid works because each row's Key column holds the same key
            ' the item has in _items. An item whose SalesTaxId is 0 stays non-taxable even when
            ' Value is True.
            _isTaxable = Value
            For Each dr As DataRow In _dtItems.Rows
                Me.UpdateItem(dr("Key").ToString, Value, ColumnTypeEnum.IsTaxable)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Keyed by the caller's key, and GetTransaction uses fresh GUIDs. One SKU may sit under
    ''' several keys, which is why QuantityBySKU sums across entries instead of reading a single
    ''' line.
    ''' </summary>
    Private _items As New Dictionary(Of String, TransactionItem)
    Public Property Items() As Dictionary(Of String, TransactionItem)
        Get
            Return _items
        End Get
        Set(ByVal Value As Dictionary(Of String, TransactionItem))
            ' Replacing the dictionary does not touch _dtItems, so the grid rows are not rebuilt
            ' here.
            _items = Value
        End Set
    End Property

    Public ReadOnly Property ItemsDataTable() As System.Data.DataTable
        Get
            Return _dtItems
        End Get
    End Property

    Private _notes As String
    Public Property Notes() As String
        Get
            Return _notes
        End Get
        Set(ByVal Value As String)
            _notes = Value
        End Set
    End Property

    ''' <summary>
    ''' Keyed by payment name. ReceiptImage looks up "CHECK" and "CREDIT" literally, and
    ''' GetTransaction keys by the uppercased PaymentType text, so those entries are found only
    ''' under uppercase keys.
    ''' </summary>
    Private _payments As New Dictionary(Of String, TransactionPayment)
    Public Property Payments() As Dictionary(Of String, TransactionPayment)
        Get
            Return _payments
        End Get
        Set(ByVal Value As Dictionary(Of String, TransactionPayment))
            _payments = Value
        End Set
    End Property

    Public ReadOnly Property PaymentTotal() As Decimal
        Get
            ' Sums every entry, including any with a zero or negative Amount.
            Return _payments.Sum(Function(pmt As KeyValuePair(Of String, TransactionPayment)) pmt.Value.Amount)
        End Get
    End Property

    Public ReadOnly Property RemainingBalance() As Decimal
        Get
            ' Example: Total 25.00 with payments of 20.00 leaves 5.00 owing. Payments of 30.00
            ' give -5.00, which this clamps to 0 while ChangeDue reports 5.00. When the payments
            ' equal the total, both properties return 0.
            Dim dc As Decimal = Total - PaymentTotal
            If dc <= 0 Then Return 0
            Return dc
        End Get
    End Property
    Public ReadOnly Property ChangeDue() As Decimal
        Get
            ' Same difference as RemainingBalance with the sign reversed, so only an overpayment
            ' yields a positive value. SaveTransaction stores that value as a negative ChangeDue
            ' payment.
            Dim dc As Decimal = Total - PaymentTotal
            If dc >= 0 Then Return 0
            Return Math.Abs(dc)
        End Get
    End Property


    Public ReadOnly Property SubTotal() As Decimal
        Get
            ' ExtendedPrice comes from TransactionItem. Lines of every quantity are summed here,
            ' zero and negative included, while TaxTotal and the receipt item lines skip
            ' zero-quantity lines.
            Return _items.Sum(Function(itm As KeyValuePair(Of String, TransactionItem)) itm.Value.ExtendedPrice)
        End Get
    End Property
    Public ReadOnly Property QuantityTotal() As Decimal
        Get
            ' Adds the quantities of all lines, fractional ones included. ReceiptImage uses the
            ' result for the item-count line and for the choice between "item" and "item(s)".
            Return _items.Sum(Function(itm As KeyValuePair(Of String, TransactionItem)) itm.Value.Quantity)
        End Get
    End Property
    Public ReadOnly Property QuantityBySKU(ByVal SKU As String) As Decimal
        Get
            ' Lines with another SKU contribute 0, so an unknown SKU returns 0.
            Return _items.Sum(Function(itm As KeyValuePair(Of String, TransactionItem)) If(itm.Value.SKU = SKU, itm.Value.Quantity, 0))
        End Get
    End Property
    Public ReadOnly Property TaxTotal() As Decimal
        Get
            ' Calculate Tax Total as SUM of already rounded tax totals
            ' (which matches the on-screen and on-receipt Tax Total)
            Dim dic As New Dictionary(Of String, Decimal)
            ' Amounts are first summed unrounded per SalesTaxId across every line with nonzero
            ' quantity, and only each group's sum is rounded. Example with Options.DecimalPlaces
            ' at 2: two lines each carrying 0.125 under one tax id sum to 0.25, which stays 0.25,
            ' whereas rounding each line first would give 0.13 + 0.13 = 0.26.
            For Each itm As TransactionItem In _items.Values
                If itm.Quantity <> 0 Then
                    For Each tax As TransactionItemSalesTax In itm.SalesTaxDetail
                        If dic.ContainsKey(tax.SalesTaxId.ToString) Then
                            dic(tax.SalesTaxId.ToString) += (tax.SalesTaxAmount)
                        Else
                            dic.Add(tax.SalesTaxId.ToString, tax.SalesTaxAmount)
                        End If
                    Next
                End If
            Next
            ' AwayFromZero sends a midpoint such as 1.005 at two places to 1.01, where the default
            ' banker's rounding would give 1.00.
            Return dic.Sum(Function(tax As KeyValuePair(Of String, Decimal)) Math.Round(tax.Value, Options.DecimalPlaces, MidpointRounding.AwayFromZero))
        End Get
    End Property

    Public ReadOnly Property Total() As Decimal
        Get
            ' Recomputed on every read from the current items and their tax detail.
            ' RemainingBalance, ChangeDue, InsertTransaction and the receipt therefore reflect any
            ' item change made just before the call.
            Return Me.SubTotal + Me.TaxTotal
        End Get
    End Property

    Private _transactionNumber As Integer
    Public ReadOnly Property TransactionNumber() As Integer
        Get
            Return _transactionNumber
        End Get
    End Property

    Private _ownerTransactionId As Integer
    ''' <summary>
    ''' A nonzero value links this transaction to an earlier one and is saved with the header.
    ''' ReceiptImage then prints an "Orig Tran" line using OwnerTransactionNumber, which
    ''' GetTransaction fills through a second header lookup.
    ''' </summary>
    Public Property OwnerTransactionId() As Integer
        Get
            Return _ownerTransactionId
        End Get
        Set(ByVal Value As Integer)
            _ownerTransactionId = Value
        End Set
    End Property

    Private _ownerTransactionNumber As Integer
    Public Property OwnerTransactionNumber() As Integer
        Get
            Return _ownerTransactionNumber
        End Get
        Set(ByVal Value As Integer)
            _ownerTransactionNumber = Value
        End Set
    End Property

    Private _transactionVoidId As Integer
    ''' <summary>
    ''' Any nonzero value makes ReceiptImage print the voided header and drop the Swiped/Keyed mark.
    ''' InsertTransactionVoid sets it to -1 only while it builds the void receipt, then restores it.
    ''' </summary>
    Public Property TransactionVoidId() As Integer
        Get
            Return _transactionVoidId
        End Get
        Set(ByVal Value As Integer)
            _transactionVoidId = Value
        End Set
    End Property

    Private _customer As Customer.Objects.Customer
    ''' <summary>
    ''' Nothing means no customer. InsertTransaction then sends CustomerId 0, and ReceiptImage
    ''' leaves out the customer lines.
    ''' </summary>
    Public Property Customer() As Customer.Objects.Customer
        Get
            Return _customer
        End Get
        Set(ByVal Value As Customer.Objects.Customer)
            _customer = Value
        End Set
    End Property

    ''' <summary>
    ''' A new transaction starts as a Sale, which is the type under which ReceiptImage prints the
    ''' Change line.
    ''' </summary>
    Private _type As TransactionTypeEnum = TransactionTypeEnum.Sale
    Public Property Type() As TransactionTypeEnum
        Get
            Return _type
        End Get
        Set(ByVal Value As TransactionTypeEnum)
            _type = Value
            ' Choosing Credit calls UpdatePayment with amount 0. That removes any existing CREDIT
            ' payment entry and, when no such key exists, adds nothing.
            If Value = TransactionTypeEnum.Credit Then
                UpdatePayment("CREDIT", 0, TransactionPayment.PaymentTypeEnum.Credit)
            End If
        End Set
    End Property

    Public ReadOnly Property QualifiedEBTItems() As Integer
        Get
            ' Counts lines flagged IsEBTQualified rather than their quantities, so three units on
            ' one line count as 1.
            Return _items.Sum(Function(itmX As KeyValuePair(Of String, TransactionItem)) If(itmX.Value.IsEBTQualified, 1, 0))
        End Get
    End Property

    ''' <summary>
    ''' Sums ExtendedPrice of flagged lines only, with no tax added.
    ''' </summary>
    Public ReadOnly Property QualifiedEBTTotal() As Decimal
        Get
            ' Find all items that have been marked as IsEBTQualified vs. taxable (no need to check tax rate). 
            Return _items.Sum(Function(itm As KeyValuePair(Of String, TransactionItem)) If(itm.Value.IsEBTQualified, itm.Value.ExtendedPrice, 0))
        End Get
    End Property

    ''' <summary>
    ''' Builds the grid schema for this instance. Key ties a row to its _items entry, and the
    ''' remaining columns hold what the grid displays.
    ''' </summary>
    Public Sub New()
        If Not (_dtItems.Columns.Contains("Id")) Then
            Dim dc As New DataColumn
            dc.DataType = GetType(Integer)
            dc.ColumnName = "Id"
            dc.Unique = True
            dc.AutoIncrement = True
            _dtItems.Columns.Add(dc)
            ' Making Id the primary key is what lets Rows.Find(DataRowId) in UpdateItem and
            ' DeleteItem locate an item's row.
            _dtItems.PrimaryKey = New DataColumn() {_dtItems.Columns("Id")}
            _dtItems.Columns.Add("Key", GetType(String))
            _dtItems.Columns.Add("SKU", GetType(String))
            _dtItems.Columns.Add("ItemDescr", GetType(String))
            _dtItems.Columns.Add("Quantity", GetType(Decimal))
            _dtItems.Columns.Add("SalesPrice", GetType(Decimal))
            _dtItems.Columns.Add("ExtSalesPrice", GetType(Decimal))
            _dtItems.Columns.Add("ItemTaxable", GetType(String))
        End If
    End Sub

    ' **************************************************************************************************
    ' *************************************** Assign Invoice # *****************************************
    ' **************************************************************************************************

    Public Sub AssignInvoiceNumber()
        ' Asks the database for the next number for this business and keeps it in
        ' _transactionNumber, which InsertTransaction saves and ReceiptImage prints. It therefore
        ' runs before SaveTransaction or any receipt that needs the number. On an exception the
        ' error goes to ExceptionHandler and the number becomes 0.
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL_NextTransactionId", CommandType.StoredProcedure)
            AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            _transactionNumber = Execute_Command_ReturnId(cmd)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            _transactionNumber = 0
        End Try
    End Sub

    ' **************************************************************************************************
    ' ************************************ T R A N S A C T I O N ***************************************
    ' **************************************************************************************************

    ' Delete ... Used when a failure (any failure) occurs during a transaction.
    Public Function DeleteTransaction(ByVal TransactionId As Integer) As Boolean
        Try
            ' Returns True only when the procedure reports at least one affected row. An id that
            ' matches nothing gives False, and so does an exception. SaveTransaction calls this
            ' with the header id when any later step of a save fails.
            Return (Execute_Command_ReturnRowCount("Transaction_DEL", "TransactionId", SqlDbType.BigInt, TransactionId)) <> 0
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ' Delete TransactionVoid ... Used when a void failure (any failure) occurs during a transaction.
    ' This will not delete the original transaction record for a void.
    Public Function DeleteTransactionVoid(ByVal TransactionVoidId As Integer) As Boolean
        Try
            ' Same procedure as DeleteTransaction, but the parameter name selects the record by
            ' its void id instead.
            Return (Execute_Command_ReturnRowCount("Transaction_DEL", "TransactionVoidId", SqlDbType.BigInt, TransactionVoidId)) <> 0
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up a transaction by number within the current business. Like the other select methods
    ''' here, it returns Nothing after any exception, so callers test for Nothing before reading
    ''' rows.
    ''' </summary>
    Public Function SelectTransaction_ByTransactionNumber(ByVal TransactionNumber As Integer, Optional ByVal CustomerId As Integer = Nothing, Optional ByVal IsActive As Boolean = True) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL", CommandType.StoredProcedure)
            AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            AddInputParameter(cmd, "TransactionNumber", SqlDbType.Int, TransactionNumber)
            ' An optional Integer defaulting to Nothing holds 0, so a CustomerId of 0 leaves the
            ' parameter off the command entirely.
            If CustomerId <> Nothing Then AddInputParameter(cmd, "CustomerId", SqlDbType.BigInt, CustomerId)
            AddInputParameter(cmd, "Active", SqlDbType.Bit, IsActive)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' GetTransaction's source both for the header row and for the owner transaction's number.
    ''' </summary>
    Public Function SelectTransaction_ByTransactionId(ByVal TransactionId As Integer) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL", CommandType.StoredProcedure)
            AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            AddInputParameter(cmd, "TransactionId", SqlDbType.Int, TransactionId)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ' In the past, when we assigned a TransactionNumber, we ended up with trans # 100, where the transac # 99 was 
    ' actually assigned to another terminal/db, (perhaps). Even though all terminals should be in contact with 
    ' a USC and therefore be in-synch, we may see a gap of transac #'s. So when we search for a transaction from 
    ' another terminal, we don't want to filter by terminal anymore?? So I must have written the below proc, and
    ' then decided not to use it ... I thought I did but obv not. So we'll implement it here.
    ' Since Dec '09, we changed the way the transaction number is assigned and it is the client apps that now assign the trans#
    Public Function SelectTransaction_AllAssociated(ByVal TransactionId As Integer) As DataTable
        Try
            ' Filters by transaction id alone, without the BusinessId parameter the other header
            ' queries send.
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL_AllAssociated", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.Int, TransactionId)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Dates are passed as VarChar strings, so the procedure receives them exactly as the caller
    ''' formatted them. A CustomerId of 0 is left off, as in SelectTransaction_ByTransactionNumber.
    ''' </summary>
    Public Function SelectTransaction_ByDateRange(ByVal BeginDate As String, ByVal EndDate As String, Optional ByVal CustomerId As Integer = Nothing, Optional ByVal IsActive As Boolean = True) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL_ByDateRange", CommandType.StoredProcedure)
            AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            AddInputParameter(cmd, "BeginDate", SqlDbType.VarChar, BeginDate)
            AddInputParameter(cmd, "EndDate", SqlDbType.VarChar, EndDate)
            If CustomerId <> Nothing Then AddInputParameter(cmd, "CustomerId", SqlDbType.BigInt, CustomerId)
            AddInputParameter(cmd, "Active", SqlDbType.Bit, IsActive)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ' **************************************************************************************************
    ' ************************************ T R A N S A C T I O N **************************************
    ' *********************************** S E L E C T   M E T H O D S *********************************** 
    ' **************************************************************************************************

    Public Function SelectTransactionItems(ByVal TransactionId As Integer) As System.Data.DataTable
        Try
            ' GetTransaction reads SKU, ItemDescr, prices, AvgCost, IsTaxable, Quantity,
            ' SalesTaxId, IsEBTQualified and TransactionItemId from each returned row.
            Dim cmd As IDbCommand = Create_Command("TransactionItem_SEL_ByTransactionId", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    Public Function SelectTransactionItemSalesTax(ByVal TransactionItemId As Integer) As System.Data.DataTable
        Try
            ' Returns the stored tax rows for one item, which GetTransaction turns back into
            ' SalesTaxDetail entries.
            Dim cmd As IDbCommand = Create_Command("TransactionItemSalesTax_SEL", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionItemId", SqlDbType.BigInt, TransactionItemId)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    Public Function SelectTransactionItemAttributes(ByVal TransactionItemId As Integer) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("TransactionItemAttribute_SEL", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionItemId", SqlDbType.BigInt, TransactionItemId)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    Public Function SelectTransactionPayments(ByVal TransactionId As Integer) As System.Data.DataTable
        Try
            ' The result includes the negative ChangeDue row that SaveTransaction writes, and
            ' GetTransaction filters it out.
            Dim cmd As IDbCommand = Create_Command("TransactionPayment_SEL", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    Public Function SelectTransactionReceiptImage(ByVal TransactionId As Integer) As System.Data.DataTable
        Try
            ' Reads receipt text stored with the transaction instead of rebuilding it from the
            ' items.
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL_ReceiptImage", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    Public Function SelectTransactionRefundedItems(ByVal OwnerTransactionId As Integer) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("TransactionItem_SEL_RefundedItems", CommandType.StoredProcedure)
            ' Takes the id of the transaction refunded against, the value later transactions save
            ' as OwnerTransactionId.
            AddInputParameter(cmd, "OwnerTransactionId", SqlDbType.BigInt, OwnerTransactionId)
            Return Execute_Command_ReturnDataTable(cmd)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    Public Function SelectTransactionCountByTerminal(ByVal TerminalId As Integer, ByVal DateEntered As Date) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL_CountByTerminal", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TerminalId", SqlDbType.BigInt, TerminalId)
            AddInputParameter(cmd, "DateEntered", SqlDbType.DateTime, DateEntered)
            Return Execute_Command_ReturnDataTable(cmd)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    Public Function SelectTransactionDiscountsByTerminal(ByVal TerminalId As Integer, ByVal BeginDate As String, ByVal EndDate As String) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL_DiscountsByTerminal", CommandType.StoredProcedure)
            AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            AddInputParameter(cmd, "TerminalId", SqlDbType.BigInt, TerminalId)
            AddInputParameter(cmd, "BeginDate", SqlDbType.DateTime, BeginDate)
            AddInputParameter(cmd, "EndDate", SqlDbType.DateTime, EndDate)
            Return Execute_Command_ReturnDataTable(cmd)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    Public Function SelectTransactionSalesTotalsByTerminal(ByVal TerminalId As Integer, ByVal DateEntered As Date) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_SEL_SalesTotals", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TerminalId", SqlDbType.BigInt, TerminalId)
            AddInputParameter(cmd, "DateEntered", SqlDbType.DateTime, DateEntered)
            Return Execute_Command_ReturnDataTable(cmd)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the notes for one owner id. GetTransaction reads only the first row's Note, both for
    ''' the header and for each item.
    ''' </summary>
    Private Function SelectTransactionNote(ByVal OwnerId As Integer, ByVal NoteType As NoteTypeEnum) As System.Data.DataTable
        Try
            Dim cmd As IDbCommand = Create_Command("Note_SEL", CommandType.StoredProcedure)
            AddInputParameter(cmd, "OwnerId", SqlDbType.BigInt, OwnerId)
            AddInputParameter(cmd, "NoteTypeDescr", SqlDbType.VarChar, NoteType.ToString.Replace("_", " "))
            Dim dt As DataTable = Execute_Command_ReturnDataTable(cmd)
            Return dt
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ' ********************************************************************************************
    ' ************************************* SAVE TRANSACTION *************************************
    ' ************************************* M E T H O D S *************************************** 
    ' ********************************************************************************************

#Region " "
    ''' <summary>
    ''' Writes the header row and returns its new id, or 0 after an exception, which SaveTransaction
    ''' treats as failure. SubTotal and TaxTotal are computed at call time, so items and their taxes
    ''' have to be final before saving.
    ''' </summary>
    Private Function InsertTransaction(Optional ByVal IsActive As Boolean = True) As Integer
        Try
            Dim cmd As IDbCommand = Create_Command("Transaction_INS", CommandType.StoredProcedure)
            AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            AddInputParameter(cmd, "TerminalId", SqlDbType.BigInt, Options.TerminalId)
            ' A transaction without a customer is saved with CustomerId 0, and GetTransaction
            ' relies on that 0 to leave Customer as Nothing.
            AddInputParameter(cmd, "CustomerId", SqlDbType.BigInt, If(_customer Is Nothing, 0, _customer.Id))
            AddInputParameter(cmd, "OwnerTransactionId", SqlDbType.BigInt, _ownerTransactionId)
            AddInputParameter(cmd, "TransactionVoidId", SqlDbType.BigInt, _transactionVoidId)
            AddInputParameter(cmd, "TransactionNumber", SqlDbType.VarChar, _transactionNumber)
            AddInputParameter(cmd, "Type", SqlDbType.VarChar, _type.ToString)
            AddInputParameter(cmd, "SubTotal", SqlDbType.Decimal, SubTotal)
            AddInputParameter(cmd, "SalesTaxTotal", SqlDbType.Decimal, TaxTotal)
            AddInputParameter(cmd, "IsTaxable", SqlDbType.Bit, _isTaxable)
            ' The stored receipt is built now, with the copy slug omitted. An inactive save passes
            ' True as IsWorkOrder, so its item lines show **** instead of prices and the totals
            ' and payments sections are left out.
            AddInputParameter(cmd, "ReceiptImage", SqlDbType.VarChar, Me.ReceiptImage(True, False, False, Not IsActive))
            AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
            AddInputParameter(cmd, "Active", SqlDbType.Bit, IsActive)
            Dim i As Integer = Execute_Command_ReturnId(cmd)
            Return i
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the new item id, or 0 after an exception. Both the original and the actual price are
    ''' stored, so a reloaded line keeps the price before and after any price-level change.
    ''' </summary>
    Private Function InsertTransactionItem(ByVal TransactionId As Integer, ByVal SKU As String, ByVal ItemDescr As String, ByVal Quantity As Decimal, ByVal OriginalSalesPrice As Decimal, ByVal ActualSalesPrice As Decimal, ByVal IsTaxable As Boolean, ByVal SalesTaxId As Integer, ByVal AvgCost As Decimal, ByVal IsEBTQualified As Boolean) As Integer
        Try
            Dim cmd As IDbCommand = Create_Command("TransactionItem_INS", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            AddInputParameter(cmd, "SKU", SqlDbType.VarChar, SKU)
            AddInputParameter(cmd, "ItemDescr", SqlDbType.VarChar, ItemDescr)
            AddInputParameter(cmd, "Quantity", SqlDbType.Decimal, Quantity)
            AddInputParameter(cmd, "OriginalSalesPrice", SqlDbType.Decimal, OriginalSalesPrice)
            AddInputParameter(cmd, "ActualSalesPrice", SqlDbType.Decimal, ActualSalesPrice)
            AddInputParameter(cmd, "IsTaxable", SqlDbType.Bit, IsTaxable)
            AddInputParameter(cmd, "SalesTaxId", SqlDbType.BigInt, SalesTaxId)
            AddInputParameter(cmd, "AvgCost", SqlDbType.Decimal, AvgCost)
            AddInputParameter(cmd, "IsEBTQualified", SqlDbType.Bit, IsEBTQualified)
            AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
            Dim i As Integer = Execute_Command_ReturnId(cmd)
            Return i
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    Private Function InsertTransactionItemAttributes(ByVal TransactionItemId As Integer, ByVal AttributeDescription As String, ByVal AttributeGroupDescription As String) As Integer
        Try
            Dim cmd As IDbCommand = Create_Command("TransactionItemAttribute_INS", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionItemId", SqlDbType.BigInt, TransactionItemId)
            AddInputParameter(cmd, "AttributeDescr", SqlDbType.VarChar, AttributeDescription)
            AddInputParameter(cmd, "AttributeGroupDescr", SqlDbType.VarChar, AttributeGroupDescription)
            AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
            Dim i As Integer = Execute_Command_ReturnId(cmd)
            Return i
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Carries the transaction id and the item id together. The tax id, description and percent are
    ''' copied from the item's SalesTaxDetail rather than looked up again.
    ''' </summary>
    Private Function InsertTransactionItemSalesTax(ByVal TransactionId As Integer, ByVal TransactionItemId As Integer, ByVal SalesTaxId As Integer, ByVal SalesTaxAmount As Decimal, ByVal SalesTaxDescr As String, ByVal SalesTaxPercent As Decimal) As Integer
        Try
            Dim cmd As IDbCommand = Create_Command("TransactionItemSalesTax_INS", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            AddInputParameter(cmd, "TransactionItemId", SqlDbType.BigInt, TransactionItemId)
            AddInputParameter(cmd, "SalesTaxId", SqlDbType.BigInt, SalesTaxId)
            AddInputParameter(cmd, "SalesTaxAmount", SqlDbType.Decimal, SalesTaxAmount)
            AddInputParameter(cmd, "SalesTaxDescr", SqlDbType.VarChar, SalesTaxDescr)
            AddInputParameter(cmd, "SalesTaxPercent", SqlDbType.Decimal, SalesTaxPercent)
            AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
            Dim i As Integer = Execute_Command_ReturnId(cmd)
            Return i
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The auth code is left off when Nothing, and the processor transaction id when it is 0. The
    ''' ChangeDue row from SaveTransaction passes both that way.
    ''' </summary>
    Public Function InsertTransactionPayment(ByVal TransactionId As Integer, ByVal Amount As Decimal, ByVal PaymentType As String, ByVal PaymentAuthCode As String, ByVal PaymentTransactionId As Long, ByVal PaymentNumber As String) As Integer
        Try
            Dim cmd As IDbCommand = Create_Command("TransactionPayment_INS", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            AddInputParameter(cmd, "Amount", SqlDbType.Decimal, Amount)
            AddInputParameter(cmd, "PaymentType", SqlDbType.VarChar, PaymentType)
            If PaymentAuthCode IsNot Nothing Then AddInputParameter(cmd, "PaymentAuthCode", SqlDbType.VarChar, PaymentAuthCode)
            If PaymentTransactionId <> Nothing Then AddInputParameter(cmd, "PaymentTransactionId", SqlDbType.BigInt, PaymentTransactionId)
            AddInputParameter(cmd, "PaymentNumber", SqlDbType.VarChar, PaymentNumber)
            AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
            Dim i As Integer = Execute_Command_ReturnId(cmd)
            Return i
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Shared by header notes and item notes. OwnerId is the header id or the item id depending on
    ''' NoteType, and SelectTransactionNote reads them back with the same pair.
    ''' </summary>
    Private Function InsertTransactionNote(ByVal OwnerId As Integer, ByVal Note As String, ByVal NoteType As NoteTypeEnum) As Integer
        Try
            Dim cmd As IDbCommand = Create_Command("Note_INS", CommandType.StoredProcedure)
            AddInputParameter(cmd, "OwnerId", SqlDbType.BigInt, OwnerId)
            AddInputParameter(cmd, "Note", SqlDbType.VarChar, Note)
            AddInputParameter(cmd, "NoteTypeDescr", SqlDbType.VarChar, NoteType.ToString.Replace("_", " "))
            AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
            Dim i As Integer = Execute_Command_ReturnId(cmd)
            Return i
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Records a void against TransactionId with the optional processor id and receipt text that
    ''' shows the voided header. Returns the new id, or 0 after an exception.
    ''' </summary>
    Public Function InsertTransactionVoid(ByVal TransactionId As Integer, Optional ByVal MerchantTransactionId As Long = Nothing) As Integer
        '  sadly, cash transaction seems to get the TransactionVoidId set before it gets written to db.
        '  therefore, we must reset it back to -1, otherwise it'll cause an infinite loop. :(
        Dim originalTransactionVoidId As Integer = TransactionVoidId
        Try
            ' -1 is nonzero, so the stored void receipt takes the voided header and omits the
            ' Swiped/Keyed mark (both in ReceiptImage). Finally puts the caller's value back
            ' whether or not the insert succeeds.
            TransactionVoidId = -1
            Dim cmd As IDbCommand = Create_Command("TransactionVoid_INS", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            AddInputParameter(cmd, "MerchantTransactionId", SqlDbType.BigInt, MerchantTransactionId)
            ' ReceiptImage reads TransactionVoidId, so the -1 set above has to be in place before
            ' this call for the stored text to carry the voided header.
            AddInputParameter(cmd, "ReceiptImage", SqlDbType.VarChar, Me.ReceiptImage(True, False, False, False)) ' String)
            AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
            Dim i As Integer = Execute_Command_ReturnId(cmd)
            Return i
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return Nothing
        Finally
            TransactionVoidId = originalTransactionVoidId
        End Try
    End Function
#End Region

    ' *******************************************************************************************
    ' *************************************** U P D A T E ***************************************
    ' ************************************* M E T H O D S ***************************************
    ' *******************************************************************************************

#Region " "

    Private Function UpdateOnHand(ByVal TransactionId As Integer) As Boolean
        Try
            ' The procedure receives only the transaction id, so it can run only after the items
            ' have been written.
            Dim cmd As IDbCommand = Create_Command("Item_UPD_OnHandByTransaction", CommandType.StoredProcedure)
            AddInputParameter(cmd, "TransactionId", SqlDbType.BigInt, TransactionId)
            ' The row count is discarded, so success means only that no exception was raised.
            Execute_Command_ReturnRowCount(cmd)
            Return True
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Writes the transaction one insert at a time. The first insert that returns 0 sets
    ''' blnTransactionFailed, the later steps are skipped, and DeleteTransaction is called on the
    ''' header id at the end. Returns the new header id, or 0 on any failure.
    ''' </summary>
    Public Function SaveTransaction(Optional ByVal IsActive As Boolean = True) As Integer
        Dim blnTransactionFailed As Boolean
        ' *********************************** T R A N S A C T I O N **********************************
        Dim intTransactionId As Integer = InsertTransaction(IsActive)
        ' Nothing for an Integer is 0, so this catches the 0 InsertTransaction returns after an
        ' exception. No rollback is needed here because nothing else has been written yet.
        If intTransactionId = Nothing Then
            Return Nothing
        End If
        ' ******************************* T R A N S A C T I O N   N O T E ****************************
        If _notes IsNot Nothing Then
            Dim intTransactionNoteId As Integer = InsertTransactionNote(intTransactionId, _notes, NoteTypeEnum.Transaction)
            If intTransactionNoteId = Nothing Then
                blnTransactionFailed = True
            End If
        End If
        ' ************************************* T R A N S A C T I O N   I T E M S ******************************
        ' ************* A T T R I B U T E S / T A X **************************
        If Not blnTransactionFailed Then
            For Each tranItem As TransactionItem In _items.Values
                ' Lines with zero or negative quantity are not written as items, though their
                ' ExtendedPrice was already included in the SubTotal sent with the header.
                If tranItem.Quantity > 0 Then
                    Dim intTransactionItemId As Integer = InsertTransactionItem(intTransactionId, [tranItem].SKU, [tranItem].ItemDescr, [tranItem].Quantity, [tranItem].OriginalSalesPrice, [tranItem].ActualSalesPrice, [tranItem].IsTaxable, [tranItem].SalesTaxId, [tranItem].AvgCost, tranItem.IsEBTQualified)
                    If intTransactionItemId = Nothing Then
                        blnTransactionFailed = True
                        Exit For
                    End If
                    ' ******************************** T R A N S A C T I O N   I T E M   N O T E ****************************
                    If tranItem.Notes IsNot Nothing Then
                        Dim intTransactionItemNoteId As Integer = InsertTransactionNote(intTransactionItemId, tranItem.Notes, NoteTypeEnum.Transaction_Item)
                        If intTransactionItemNoteId = Nothing Then
                            blnTransactionFailed = True
                        End If
                    End If
                    ' ******************************** T R A N S A C T I O N   I T E M   S A L E S   T A X **************************
                    If Not blnTransactionFailed Then
                        For Each tranItemSalesTax As TransactionItemSalesTax In tranItem.SalesTaxDetail
                            ' Each tax line is written with the amount held in SalesTaxDetail,
                            ' without rounding here, so stored line amounts can carry more places
                            ' than the header's rounded SalesTaxTotal.
                            Dim intTransactionItemSalesTaxId As Integer = InsertTransactionItemSalesTax(intTransactionId, intTransactionItemId, tranItemSalesTax.SalesTaxId, tranItemSalesTax.SalesTaxAmount, tranItemSalesTax.SalesTaxDescr, tranItemSalesTax.SalesTaxPercent)
                            If intTransactionItemSalesTaxId = Nothing Then
                                blnTransactionFailed = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not blnTransactionFailed Then
                        For Each Attributes As TransactionItemAttribute In tranItem.Attributes
                            Dim intTransactionItemAttributeId As Integer = InsertTransactionItemAttributes(intTransactionItemId, Attributes.AttributeDescription, Attributes.AttributeGroupDescription)
                            If intTransactionItemAttributeId = Nothing Then
                                blnTransactionFailed = True
                                Exit For
                            End If
                        Next
                    End If
                    If blnTransactionFailed Then
                        Exit For
                    End If
                End If
            Next
        End If
        ' ******************************** T R A N S A C T I O N   P A Y M E N T S **********************************
        If Not blnTransactionFailed Then
            For Each tranPayment As TransactionPayment In _payments.Values
                ' Only positive amounts are written, so zero or negative entries in _payments are
                ' not stored.
                If tranPayment.Amount > 0 Then
                    Dim intTransactionPaymentId As Integer = InsertTransactionPayment(intTransactionId, tranPayment.Amount, tranPayment.Type.ToString, tranPayment.PaymentAuthCode, tranPayment.PaymentTransactionId, tranPayment.PaymentNumber)
                    If intTransactionPaymentId = Nothing Then
                        blnTransactionFailed = True
                        Exit For
                    End If
                End If
            Next

            ' An overpayment is stored as a negative row named ChangeDue. Example: Total 18.50
            ' paid with 20.00 cash gives ChangeDue 1.50, saved as -1.50, so the stored payment
            ' rows net to the total. GetTransaction drops this row when reloading, and ChangeDue
            ' is derived again instead.
            If ChangeDue > 0 Then
                Dim intTransactionPaymentId As Integer = InsertTransactionPayment(intTransactionId, ChangeDue * -1, "ChangeDue", Nothing, Nothing, Nothing)
                If intTransactionPaymentId = Nothing Then
                    blnTransactionFailed = True
                End If
            End If
        End If
        'Update OnHand only for active transactions
        If IsActive AndAlso (Not blnTransactionFailed) Then
            ' Runs only after every row is written. A failure here still sends the save down the
            ' delete path below.
            If Not UpdateOnHand(intTransactionId) Then
                blnTransactionFailed = True
            End If
        End If

        ' _transactionId changes only on success. On failure the caller gets 0 and TransactionId
        ' keeps its earlier value.
        If blnTransactionFailed Then
            DeleteTransaction(intTransactionId)
            Return Nothing
        Else
            _transactionId = intTransactionId
            Return intTransactionId
        End If
    End Function

    ''' <summary>
    ''' Rebuilds this object from the stored header, notes, items, taxes, attributes and payments.
    ''' Loaded items and payments are added to the current collections without clearing them first.
    ''' Nothing is loaded when the header lookup fails or finds no row.
    ''' </summary>
    Public Sub GetTransaction(ByVal transactionId As Integer, ByVal blnCalculateDiscount As Boolean)
        Dim dtTransaction As DataTable = SelectTransaction_ByTransactionId(transactionId)
        If dtTransaction IsNot Nothing Then
            If dtTransaction.Rows.Count > 0 Then
                Dim dr As DataRow = dtTransaction.Rows(0)
                ' TryParse leaves 0 in the field when the column text is not a whole number.
                Integer.TryParse(dr("TransactionId").ToString, _transactionId)
                Dim customerLogic As New Customer.Data.CustomerLogic
                ' A transaction without a customer (CustomerId 0) keeps Customer Nothing.
                If Val(dr("CustomerId").ToString) <> 0 Then _customer = customerLogic.Customer(dr)
                customerLogic.Dispose()
                Integer.TryParse(dr("OwnerTransactionId").ToString, _ownerTransactionId)
                ' A second header lookup supplies the owner's number for the receipt's "Orig Tran"
                ' line. The number keeps its earlier value when that lookup finds nothing.
                If _ownerTransactionId <> Nothing Then
                    Dim dtOwnerTransaction As DataTable = SelectTransaction_ByTransactionId(_ownerTransactionId)
                    If dtOwnerTransaction IsNot Nothing Then
                        If dtOwnerTransaction.Rows.Count > 0 Then
                            _ownerTransactionNumber = Integer.Parse(dtOwnerTransaction.Rows(0)("TransactionNumber").ToString)
                        End If
                    End If
                End If
                ' TransactionVoidId is only used in Cash and ACH transaction voids. 
                ' This is because we need the TransactionVoidId to update/void the DB record.
                ' BUT, we must be careful INCASE WE STILL HAVE A TransactionVoidId set from an 
                ' earlier sale/void/return before the current sale/return/void sequence ... Wooo!
                Integer.TryParse(dr("TransactionVoidId").ToString, _transactionVoidId)
                _transactionNumber = dr("TransactionNumber").ToString
                ' This Parse is case-sensitive and sits outside any Try, so a TypeDescr that is
                ' not a member name raises an exception to the caller.
                _type = [Enum].Parse(GetType(TransactionTypeEnum), dr("TypeDescr").ToString)
                Boolean.TryParse(dr("IsTaxable").ToString, _isTaxable)
                Dim dtNote As DataTable = SelectTransactionNote(transactionId, NoteTypeEnum.Transaction)
                If dtNote IsNot Nothing Then
                    If dtNote.Rows.Count > 0 Then
                        _notes = dtNote.Rows(0)("Note").ToString
                    End If
                End If
                Dim dtItems As DataTable = SelectTransactionItems(transactionId)
                Dim drTransactionItem As DataRow
                Dim tranItem As TransactionItem
                Dim Key As String
                Dim TransactionItemId As Integer
                Dim dtNotes As DataTable
                Dim dtTransactionItemSalesTax As DataTable
                Dim dtTransactionItemAttributes As DataTable
                Dim drTransactionItemSalesTax As DataRow
                Dim drTransactionItemAttributes As DataRow
                If dtItems IsNot Nothing Then
                    If dtItems.Rows.Count > 0 Then
                        ' Each stored line gets a fresh GUID as its key, not the key it had before
                        ' saving.
                        For Each drTransactionItem In dtItems.Rows
                            tranItem = New TransactionItem
                            tranItem.SKU = drTransactionItem("SKU").ToString
                            tranItem.ItemId = Nothing
                            tranItem.OwnerItemId = Nothing
                            tranItem.ItemDescr = drTransactionItem("ItemDescr").ToString
                            tranItem.OriginalSalesPrice = Decimal.Parse(drTransactionItem("OriginalSalesPrice").ToString)
                            tranItem.ActualSalesPrice = Decimal.Parse(drTransactionItem("ActualSalesPrice").ToString)
                            tranItem.AvgCost = Decimal.Parse(drTransactionItem("AvgCost").ToString)
                            tranItem.IsTaxable = drTransactionItem("IsTaxable").ToString
                            tranItem.Quantity = Decimal.Parse(drTransactionItem("Quantity").ToString)
                            ' The caller's flag decides this. AddItem runs
                            ' CalculatePriceLevelDiscount before anything else, so with True the
                            ' stored ActualSalesPrice can be replaced by a fresh price-level
                            ' result.
                            tranItem.CalculateDiscount = blnCalculateDiscount
                            tranItem.SalesTaxId = Integer.Parse(drTransactionItem("SalesTaxId").ToString)
                            tranItem.IsEBTQualified = drTransactionItem("IsEBTQualified").ToString
                            Key = System.Guid.NewGuid.ToString
                            ' Added with tax calculation and attribute loading off. The stored tax
                            ' and attribute rows are read below rather than recalculated or
                            ' reloaded from inventory.
                            Me.AddItem(Key, tranItem, False, False)
                            TransactionItemId = Integer.Parse(drTransactionItem("TransactionItemId").ToString)
                            dtNotes = SelectTransactionNote(TransactionItemId, NoteTypeEnum.Transaction_Item)
                            If dtNotes IsNot Nothing Then
                                If dtNotes.Rows.Count > 0 Then
                                    tranItem.Notes = dtNotes.Rows(0)("Note").ToString
                                End If
                            End If
                            dtTransactionItemSalesTax = SelectTransactionItemSalesTax(TransactionItemId)
                            If dtTransactionItemSalesTax IsNot Nothing Then
                                If dtTransactionItemSalesTax.Rows.Count > 0 Then
                                    For Each drTransactionItemSalesTax In dtTransactionItemSalesTax.Rows
                                        ' Stored amounts and percents are taken as saved rather
                                        ' than recomputed from the current tax rates.
                                        tranItem.SalesTaxDetail.Add(New TransactionItemSalesTax(Integer.Parse(drTransactionItemSalesTax("SalesTaxId").ToString), Decimal.Parse(drTransactionItemSalesTax("SalesTaxAmount").ToString), Decimal.Parse(drTransactionItemSalesTax("SalesTaxPercent").ToString), drTransactionItemSalesTax("SalesTaxDescr").ToString))
                                    Next
                                End If
                            End If
                            dtTransactionItemAttributes = SelectTransactionItemAttributes(TransactionItemId)
                            If dtTransactionItemAttributes IsNot Nothing Then
                                If dtTransactionItemAttributes.Rows.Count > 0 Then
                                    For Each drTransactionItemAttributes In dtTransactionItemAttributes.Rows
                                        tranItem.Attributes.Add(New TransactionItemAttribute(drTransactionItemAttributes("AttributeDescr").ToString, drTransactionItemAttributes("AttributeGroupDescr").ToString))
                                    Next
                                End If
                            End If
                        Next
                        ' trans payments
                        Dim dtPayment As DataTable = SelectTransactionPayments(transactionId)
                        ' Payments load only inside the branch that found item rows, so a
                        ' transaction with no stored items comes back without payments.
                        If dtPayment IsNot Nothing Then
                            If dtPayment.Rows.Count > 0 Then
                                Dim drPayment As Object
                                Dim tranPayment As TransactionPayment
                                Dim paymentType As TransactionPayment.PaymentTypeEnum
                                For Each drPayment In dtPayment.Rows
                                    ' The ChangeDue row is skipped, compared in uppercase, because
                                    ' ChangeDue is derived again from Total and the payments.
                                    If drPayment("PaymentType").ToString.ToUpper <> "CHANGEDUE" Then
                                        ' This parse ignores case, unlike the header type parse,
                                        ' so stored text such as "cash" or "CASH" both match a
                                        ' member.
                                        paymentType = [Enum].Parse(GetType(TransactionPayment.PaymentTypeEnum), drPayment("PaymentType").ToString, True)
                                        tranPayment = New TransactionPayment(Decimal.Parse(drPayment("Amount").ToString), paymentType)
                                        tranPayment.PaymentAuthCode = drPayment("PaymentAuthCode").ToString
                                        tranPayment.PaymentTransactionId = If(drPayment("PaymentTransactionId") IsNot DBNull.Value, Long.Parse(drPayment("PaymentTransactionId").ToString), 0)
                                        tranPayment.PaymentNumber = If(drPayment("PaymentNumber") IsNot DBNull.Value, drPayment("PaymentNumber").ToString, Nothing)
                                        ' Keyed by the uppercased type, such as CREDIT, which is
                                        ' what ReceiptImage looks up. Dictionary.Add throws if two
                                        ' stored payments share a type.
                                        _payments.Add(drPayment("PaymentType").ToString.ToUpper, tranPayment)
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ' *************************************************************************
    ' *********************** T R A N S A C T I O N ITEM ***********************
    ' ****************************** M E T H O D S ****************************
    ' *************************************************************************

    Public Function AddItem(ByVal Key As String, ByRef tranItem As TransactionItem, Optional ByVal blnCalculateSalesTax As Boolean = True, Optional ByVal blnLoadItemAttributes As Boolean = True) As TransactionItem
        ' Price comes first because ExtendedPrice, the tax calculation and the grid's price cells
        ' below all read ActualSalesPrice. Reordering would tax and display the old price.
        tranItem.ActualSalesPrice = CalculatePriceLevelDiscount(tranItem) 'must be called first
        If blnCalculateSalesTax Then
            CalculateSalesTax(tranItem)
        End If
        If blnLoadItemAttributes Then
            LoadItemAttributes(tranItem)
        End If
        ' The grid row is added before the dictionary entry because adding the row is what assigns
        ' the auto-increment Id that becomes DataRowId.
        Dim dr As System.Data.DataRow = _dtItems.NewRow()
        dr("Key") = Key
        dr("SKU") = tranItem.SKU
        dr("ItemDescr") = tranItem.ItemDescr
        dr("Quantity") = tranItem.Quantity
        dr("SalesPrice") = tranItem.ActualSalesPrice
        dr("ExtSalesPrice") = tranItem.ExtendedPrice
        dr("ItemTaxable") = If(tranItem.IsTaxable, TAXABLE_INDICATOR, NONTAXABLE_INDICATOR)
        _dtItems.Rows.Add(dr)
        tranItem.DataRowId = Integer.Parse(dr("Id").ToString)
        ' Key has to be unique within Items, since Dictionary.Add throws on a repeated key.
        _items.Add(Key, tranItem)
        Return _items(Key)
    End Function
    ''' <summary>
    ''' Finds the item by key and hands off to the overload below. An unknown key returns Nothing
    ''' and changes nothing.
    ''' </summary>
    Public Function UpdateItem(ByVal Key As String, ByVal Value As Object, ByVal ColumnToUpdate As ColumnTypeEnum, Optional ByVal blnCalculateSalesTax As Boolean = True) As TransactionItem
        If _items.ContainsKey(Key) Then
            Return UpdateItem(_items(Key), Value, ColumnToUpdate, blnCalculateSalesTax)
        End If
        Return Nothing
    End Function
    Public Function UpdateItem(ByVal itmX As TransactionItem, ByVal Value As Object, ByVal ColumnToUpdate As ColumnTypeEnum, Optional ByVal blnCalculateSalesTax As Boolean = True) As TransactionItem
        ' ContainsValue scans the dictionary using TransactionItem's default equality. An item
        ' outside this transaction returns Nothing and changes nothing.
        If _items.ContainsValue(itmX) Then
            Dim dr As DataRow = _dtItems.Rows.Find(itmX.DataRowId)
            Select Case ColumnToUpdate
                Case ColumnTypeEnum.ActualSalesPrice
                    ' A typed price turns off price-level discounting for this item, so a later
                    ' quantity change keeps the typed price instead of recomputing it.
                    itmX.CalculateDiscount = False
                    itmX.ActualSalesPrice = Decimal.Parse(Value.ToString)
                    dr("SalesPrice") = itmX.ActualSalesPrice
                    dr("ExtSalesPrice") = itmX.ExtendedPrice
                Case ColumnTypeEnum.IsTaxable
                    ' An item with SalesTaxId 0 stays non-taxable whatever Value says. Otherwise
                    ' Value.ToString has to parse as True or False, which the Boolean sent by the
                    ' IsTaxable setter does.
                    itmX.IsTaxable = If(itmX.SalesTaxId <> Nothing, [Boolean].Parse(Value.ToString), False)
                    dr("ItemTaxable") = If(itmX.IsTaxable, TAXABLE_INDICATOR, NONTAXABLE_INDICATOR)
                Case ColumnTypeEnum.Quantity
                    itmX.Quantity = Decimal.Parse(Value.ToString)
                    dr("Quantity") = itmX.Quantity
                    ' A quantity change can cross a price break, so the price is recomputed when
                    ' discounting is on. ExtSalesPrice is refreshed either way because quantity
                    ' alone changes it.
                    If itmX.CalculateDiscount Then
                        itmX.ActualSalesPrice = CalculatePriceLevelDiscount(itmX)
                        dr("SalesPrice") = itmX.ActualSalesPrice
                    End If
                    dr("ExtSalesPrice") = itmX.ExtendedPrice
            End Select
            ' Tax is recomputed after any change by default, since it depends on both price and
            ' taxability. Passing False leaves the previous SalesTaxDetail in place.
            If blnCalculateSalesTax Then
                CalculateSalesTax(itmX)
            End If
            Return itmX
        End If
        Return Nothing
    End Function
    Public Sub DeleteItem(ByVal Key As String)
        ' Removes the grid row and the dictionary entry together. An unknown key is ignored.
        If _items.ContainsKey(Key) Then
            Dim dr As DataRow = _dtItems.Rows.Find(_items(Key).DataRowId)
            _dtItems.Rows.Remove(dr)
            _items.Remove(Key)
        End If
    End Sub
    ''' <summary>
    ''' Appends the item's active attributes from inventory, looked up by ItemId. Existing entries
    ''' are kept, not cleared.
    ''' </summary>
    Public Sub LoadItemAttributes(ByRef tranItem As TransactionItem)
        Dim itemAttributeLogic As New Inventory.Data.ItemAttributeLogic
        Dim dtAttribute As DataTable = itemAttributeLogic.SelectItemAttribute_ActiveByItemId(tranItem.ItemId)
        If dtAttribute IsNot Nothing Then
            If dtAttribute.Rows.Count > 0 Then
                Dim dr As Object
                For Each dr In dtAttribute.Rows
                    tranItem.Attributes.Add(New TransactionItemAttribute(dr("AttributeDescr").ToString, dr("AttributeDescrGroup").ToString))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the price for the item's current quantity. AddItem assigns the result to
    ''' ActualSalesPrice, and so does UpdateItem on a quantity change.
    ''' </summary>
    Public Function CalculatePriceLevelDiscount(ByRef tranItem As TransactionItem) As Decimal
        If tranItem.CalculateDiscount Then
            Dim itemPriceLogic As New Inventory.Data.ItemPriceLogic
            Dim dtPrice As DataTable = itemPriceLogic.SelectItemPrice(tranItem.ItemId)
            If dtPrice IsNot Nothing Then
                If dtPrice.Rows.Count > 0 Then
                    ' Starts from OriginalSalesPrice, so when rows exist but none applies, the
                    ' item falls back to its original price rather than its current
                    ' ActualSalesPrice.
                    Dim calculatedPrice As Decimal = tranItem.OriginalSalesPrice
                    Dim dr As DataRow
                    For Each dr In dtPrice.Rows
                        ' Each row with a nonzero Quantity at or below the item's quantity
                        ' replaces the price, so the last qualifying row in the returned order
                        ' wins. Example: rows (5, 9.00) and (10, 8.00) in that order give 8.00 for
                        ' quantity 12, 9.00 for quantity 7, and the original price for quantity 3.
                        If Decimal.Parse(dr("Quantity").ToString) <> 0 AndAlso tranItem.Quantity >= Decimal.Parse(dr("Quantity").ToString) Then
                            If dr("DateSaleBegin") IsNot DBNull.Value Then
                                ' A row with a sale begin date applies only when today falls
                                ' between its begin and end dates, both inclusive. Rows without a
                                ' begin date apply on any day.
                                If Not (CDate(dr("DateSaleBegin").ToString) <= Now.Date And CDate(dr("DateSaleEnd").ToString) >= Now.Date) Then
                                    Continue For
                                End If
                            End If
                            calculatedPrice = Decimal.Parse(dr("Price").ToString)
                        End If
                    Next
                    Return calculatedPrice
                End If
            End If
        End If
        ' With discounting off, or when no price rows come back, the current price is returned
        ' unchanged.
        Return tranItem.ActualSalesPrice
    End Function

    Public Sub CalculateSalesTax(ByRef tranItem As TransactionItem)
        ' SalesTaxDetail is rebuilt from scratch and cleared first, so a non-taxable item ends
        ' with no tax lines at all.
        tranItem.SalesTaxDetail.Clear()
        If tranItem.IsTaxable Then
            Dim dt As DataTable = Nothing
            Dim salesTaxLogic As New SalesTax.Data.SalesTaxLogic
            dt = salesTaxLogic.SelectSalesTax(tranItem.SalesTaxId)
            If dt IsNot Nothing Then
                Dim dr As DataRow
                For Each dr In dt.Rows
                    ' Each rate row under the item's SalesTaxId becomes one entry worth
                    ' ExtendedPrice times percent over 100, left unrounded. Example: 20.00 at 8.25
                    ' gives 1.65, and 10.00 at 8.25 gives 0.825, which is rounded only later as
                    ' part of TaxTotal's group sum.
                    tranItem.SalesTaxDetail.Add(New TransactionItemSalesTax(Integer.Parse(dr("SalesTaxId").ToString), tranItem.ExtendedPrice * (Decimal.Parse(dr("SalesTaxPercent").ToString) / 100), Decimal.Parse(dr("SalesTaxPercent").ToString), dr("SalesTaxDescr").ToString))
                Next
            End If
        End If
    End Sub
    ' Used by Tax Exempt message when a transaction already has items in it, and the operator turns the tax off.
    Public Sub AdjustSalesTax(ByRef tranItem As TransactionItem)
        ' Unlike CalculateSalesTax, this keeps the existing tax lines and only rewrites their
        ' amounts, setting each to 0 when the item is not taxable. An item with no tax lines stays
        ' without tax.
        For Each tax As TransactionItemSalesTax In tranItem.SalesTaxDetail
            If tranItem.IsTaxable Then
                tax.SalesTaxAmount = tranItem.ExtendedPrice * (tax.SalesTaxPercent / 100)
            Else
                tax.SalesTaxAmount = 0
            End If
        Next
    End Sub

    Public Sub UpdatePayment(ByVal Key As String, ByVal Amount As Decimal, ByVal Type As TransactionPayment.PaymentTypeEnum)
        ' Amount 0 removes an existing entry. A new key is added only for a positive amount, so a
        ' zero or negative amount for an unknown key does nothing, while an existing entry accepts
        ' any nonzero amount, negative included.
        If _payments.ContainsKey(Key) Then
            If Amount = 0 Then
                _payments.Remove(Key)
            Else
                _payments(Key).Amount = Amount
                _payments(Key).Type = Type
            End If
        Else
            If Amount > 0 Then
                _payments.Add(Key, New TransactionPayment(Amount, Type))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the receipt text top to bottom: banners, transaction header, customer, item lines,
    ''' totals, payments, notes, footer and copy slug. It reads only in-memory state and Options, so
    ''' the text reflects the object at the moment of the call.
    ''' </summary>
    Public Function ReceiptImage(Optional ByVal ExcludeFooterCopyNote As Boolean = False, Optional ByVal MerchantCopy As Boolean = False, Optional ByVal IsGiftReceipt As Boolean = False, Optional ByVal IsWorkOrder As Boolean = False) As String
        Dim rcpt As New Receipt
        ' The evaluation banner is printed both at the top and again near the bottom.
        If Options.Registered = Options.RegisteredTypeEnum.Eval Then
            rcpt.AppendSeparator()
            rcpt.AppendLine("EVALUATION MODE", Receipt.HAlignEnum.Center)
            rcpt.AppendSeparator()
        End If
        ' GIFT RECEIPT
        If IsGiftReceipt Then
            rcpt.AppendLine("*** GIFT RECEIPT ***", Receipt.HAlignEnum.Center)
            rcpt.AppendBlankLine()
        End If
        ' TERMINAL / TRANSACTION # / DATE
        If Me._type = TransactionTypeEnum.Void OrElse Me._transactionVoidId <> Nothing Then
            rcpt.AppendLine("*** TRANSACTION VOIDED ***", Receipt.HAlignEnum.Center)
            rcpt.AppendBlankLine()
            rcpt.AppendLineFormat("Orig {0}: #{1}", Me._type.ToString, Me._transactionNumber)
        Else
            rcpt.AppendLineFormat("{0}: #{1}", Me._type.ToString, Me._transactionNumber)
            If Me._ownerTransactionId <> Nothing Then
                rcpt.AppendLineFormat("Orig Tran: #{0}", Me._ownerTransactionNumber)
            End If
        End If
        rcpt.AppendLineFormat("Terminal: {0}", Options.TerminalDescr)
        rcpt.AppendLineFormat("Employee: {0}", Options.UserName)
        rcpt.AppendLine(Now.ToString, Receipt.HAlignEnum.Left)
        ' CUSTOMER #
        If Me._customer IsNot Nothing Then
            If Me._customer.CustomerNumber IsNot Nothing Then
                rcpt.AppendLineFormat("Cust#: {0}", Me._customer.CustomerNumber)
            End If
            If Me._customer.StoreCreditBalance > 0 Then
                rcpt.AppendLineFormat("Avail Credit: {0}", Options.FormatPrice(Me._customer.StoreCreditBalance))
            End If
        End If
        ' HEADER
        rcpt.AppendBlankLine()
        ' Header columns line up with the item lines: 10 plus 18 spans the same width as the item
        ' lines' 20 for the SKU and 8 for quantity, then 11 for the amount. Item lines add one
        ' more character for the N flag, 40 in all.
        rcpt.AppendLineFormat("{0}{1}{2}", rcpt.PadRight("Item", 10), rcpt.PadLeft("Qty", 18), rcpt.PadLeft("Ext", 11))
        rcpt.AppendSeparator()

        ' ITEMS
        Dim dcTax As New Dictionary(Of String, Decimal)
        Dim blnHasRWBItem As Boolean = False ' Allows truncate decimal places of Qty to 3; if <3 in Options tbl
        Dim blnHasNotes As Boolean
        For Each itm As TransactionItem In _items.Values
            If itm.Quantity <> 0 Then
                ' Once an RWB item is met, the flag stays set, so that line, every later line and
                ' the item-count line use at least 3 quantity places. Lines printed before it keep
                ' the configured places.
                If itm.IsRWB Then blnHasRWBItem = True
                ' Gift receipts and work orders print **** in place of the extended price but keep
                ' the quantity and the N flag.
                If IsGiftReceipt OrElse IsWorkOrder Then
                    ' prevents the SKU, Qty, Price, T/N from printing on the same line; for SKU > 19chars 
                    ' to prevent undesired line wrap; all char alignment variables are soft-coded except for tolerance
                    If itm.SKU.Length <= 19 Then
                        rcpt.AppendLineFormat("{0}{1}{2}{3}", rcpt.PadRight(itm.SKU, 20), rcpt.PadLeft(Options.FormatQuantity(itm.Quantity, If(blnHasRWBItem AndAlso Options.QuantityDecimalPlaces < 3, 3, Options.QuantityDecimalPlaces)), 8), rcpt.PadLeft("****", 11), If(itm.IsTaxable, " ", "N"))
                    Else
                        rcpt.AppendLine(itm.SKU, Receipt.HAlignEnum.Left)
                        rcpt.AppendLineFormat("{0}{1}{2}", rcpt.PadLeft(Options.FormatQuantity(itm.Quantity, If(blnHasRWBItem AndAlso Options.QuantityDecimalPlaces < 3, 3, Options.QuantityDecimalPlaces)), 28), rcpt.PadLeft("****", 11), If(itm.IsTaxable, " ", "N"))
                    End If
                Else
                    ' A SKU of up to 19 characters shares its line with quantity and price. A
                    ' longer one gets its own line, and the quantity is padded to 28 so it lands
                    ' in the same column.
                    If itm.SKU.Length <= 19 Then
                        rcpt.AppendLineFormat("{0}{1}{2}{3}", rcpt.PadRight(itm.SKU, 20), rcpt.PadLeft(Options.FormatQuantity(itm.Quantity, If(blnHasRWBItem AndAlso Options.QuantityDecimalPlaces < 3, 3, Options.QuantityDecimalPlaces)), 8), rcpt.PadLeft(Options.FormatPrice(itm.ExtendedPrice), 11), If(itm.IsTaxable, " ", "N"))
                    Else
                        rcpt.AppendLine(itm.SKU, Receipt.HAlignEnum.Left)
                        rcpt.AppendLineFormat("{0}{1}{2}", rcpt.PadLeft(Options.FormatQuantity(itm.Quantity, If(blnHasRWBItem AndAlso Options.QuantityDecimalPlaces < 3, 3, Options.QuantityDecimalPlaces)), 28), rcpt.PadLeft(Options.FormatPrice(itm.ExtendedPrice), 11), If(itm.IsTaxable, " ", "N"))
                    End If
                End If
                If itm.ItemDescr IsNot Nothing AndAlso itm.ItemDescr.Length > 0 Then
                    rcpt.AppendLine(itm.ItemDescr, Receipt.HAlignEnum.Left)
                End If
                If itm.Notes IsNot Nothing AndAlso itm.Notes.Length > 0 Then
                    rcpt.AppendLine(String.Format("!{0}", itm.Notes), Receipt.HAlignEnum.Left)
                    blnHasNotes = True
                End If
                For Each tax As TransactionItemSalesTax In itm.SalesTaxDetail
                    ' Tax is grouped here by description, whereas TaxTotal groups by SalesTaxId.
                    ' Each group's sum is passed unrounded to FormatPrice.
                    If dcTax.ContainsKey(tax.SalesTaxDescr.ToString) Then
                        dcTax(tax.SalesTaxDescr.ToString) += (tax.SalesTaxAmount)
                    Else
                        dcTax.Add(tax.SalesTaxDescr.ToString, tax.SalesTaxAmount)
                    End If
                Next
            End If
        Next

        ' QUANTITY TOTAL / SUB TOTAL / TAX / TOTAL
        rcpt.AppendBlankLine()
        ' Example: a QuantityTotal of 1 prints "1 item purchased" and 2 prints "2 item(s)
        ' purchased". Refund and Credit print "refunded" instead.
        rcpt.AppendLineFormat("{0} item{1} {2}", Options.FormatQuantity(Me.QuantityTotal, If(blnHasRWBItem AndAlso Options.QuantityDecimalPlaces < 3, 3, Options.QuantityDecimalPlaces)), If(Me.QuantityTotal > 1, "(s)", ""), If(Me._type = TransactionTypeEnum.Sale OrElse Me._type = TransactionTypeEnum.Void, "purchased", "refunded"))
        ' Gift receipts and work orders stop after the count line, with no subtotal, taxes, total
        ' or payments.
        If Not IsGiftReceipt AndAlso Not IsWorkOrder Then
            rcpt.AppendBlankLine()
            rcpt.AppendLineFormat("{0} {1} ", rcpt.PadRight("SubTotal", 10), rcpt.PadLeft(Options.FormatPrice(Me.SubTotal), 20), Receipt.HAlignEnum.Right)
            For Each tax As KeyValuePair(Of String, Decimal) In dcTax
                rcpt.AppendLineFormat("{0} {1} ", rcpt.PadRight(tax.Key, 10), rcpt.PadLeft(Options.FormatPrice(tax.Value), 20), Receipt.HAlignEnum.Right)
            Next
            rcpt.AppendLineFormat("{0} {1} ", rcpt.PadRight("Total", 10), rcpt.PadLeft(Options.FormatPrice(Me.Total), 20), Receipt.HAlignEnum.Right)

            ' PAYMENTS
            rcpt.AppendBlankLine()
            ' A voided transaction prints no payment lines, no change and no card details.
            If Me._type <> TransactionTypeEnum.Void Then
                For Each pmt As TransactionPayment In Me._payments.Values
                    ' Only positive payments print, matching what SaveTransaction stores.
                    If pmt.Amount > 0 Then
                        rcpt.AppendLineFormat("{0} {1} ", rcpt.PadRight(pmt.Type.ToString.Replace("_", " "), 12), rcpt.PadLeft(Options.FormatPrice(pmt.Amount), 18), Receipt.HAlignEnum.Right)
                    End If
                Next
                If Me._type = TransactionTypeEnum.Sale Then
                    ' Change prints only on sales and is derived from Total and the payments at
                    ' print time.
                    rcpt.AppendLineFormat("{0} {1} ", rcpt.PadRight("Change", 12), rcpt.PadLeft(Options.FormatPrice(Me.ChangeDue), 18), Receipt.HAlignEnum.Right)
                End If
                rcpt.AppendBlankLine()
                ' The check number appears only when a CHECK entry exists with a nonzero amount.
                If Me._payments.ContainsKey("CHECK") AndAlso Me._payments.Item("CHECK").Amount <> Nothing Then rcpt.AppendLineFormat("check#: {0}", Me._payments.Item("CHECK").PaymentNumber)
                If Me._payments.ContainsKey("CREDIT") Then
                    If Me._payments.Item("CREDIT").PaymentNumber IsNot Nothing AndAlso Me._payments.Item("CREDIT").PaymentNumber.Trim <> "" Then
                        rcpt.AppendLineFormat("acct:{0}", Me._payments.Item("CREDIT").PaymentNumber)
                        If Me._payments.Item("CREDIT").CardLogo IsNot Nothing AndAlso Me._payments.Item("CREDIT").CardLogo.Trim <> "" Then
                            rcpt.AppendFormat(" card:{0}", Me._payments.Item("CREDIT").CardLogo)
                        End If
                        ' The Swiped/Keyed mark needs a sale with no void id and a processor type
                        ' other than one specific value.
                        If Options.MerchantProcessorType <> "Alpha Card Services" AndAlso Me._type = TransactionTypeEnum.Sale AndAlso Me._type <> TransactionTypeEnum.Void AndAlso Me._transactionVoidId = Nothing Then
                            rcpt.AppendFormat(" ({0})", If(Me._payments.Item("CREDIT").Swiped, "Swiped", "Keyed"))
                        End If
                    End If
                    If Me._payments.Item("CREDIT").PaymentAuthCode IsNot Nothing AndAlso Me._payments.Item("CREDIT").PaymentAuthCode.Trim <> "" Then rcpt.AppendLineFormat("auth:{0}", Me._payments.Item("CREDIT").PaymentAuthCode)
                    If Me._payments.Item("CREDIT").PaymentTransactionId <> Nothing Then rcpt.AppendFormat("  tran:{0}", Me._payments.Item("CREDIT").PaymentTransactionId)
                    ' Merchant copies of card payments add the agreement text and a signature line
                    ' of X followed by 39 underscores.
                    If MerchantCopy Then
                        rcpt.AppendBlankLine()
                        rcpt.AppendLine("I agree to pay above total amount", Receipt.HAlignEnum.Center)
                        rcpt.AppendLine("according to card issuer agreement.", Receipt.HAlignEnum.Center)
                        rcpt.AppendBlankLine()
                        rcpt.AppendBlankLine()
                        rcpt.AppendLine(String.Format("X{0}", StrDup(39, "_"c)), Receipt.HAlignEnum.Left)
                        rcpt.AppendBlankLine()
                    End If
                End If
            End If
        End If

        ' NOTES
        If _notes IsNot Nothing AndAlso _notes.Length > 0 Then
            ' The header note prints after the payments. Any note, from the header or an item,
            ' turns on the legend line below.
            rcpt.AppendBlankLine()
            rcpt.AppendLineFormat("!{0}", _notes)
            blnHasNotes = True
        End If
        If blnHasNotes Then
            rcpt.AppendBlankLine()
            rcpt.AppendLine("! = notes, N = Non-Taxable item", Receipt.HAlignEnum.Left)
        End If

        rcpt.AppendSeparator()

        ' RECEIPT FOOTER NOTES
        If Options.ReceiptFooterNotes IsNot Nothing AndAlso Options.ReceiptFooterNotes.Length > 0 Then rcpt.AppendLine(Options.ReceiptFooterNotes, Receipt.HAlignEnum.Left)

        ' EVALUATION MODE
        If Options.Registered = Options.RegisteredTypeEnum.Eval Then
            rcpt.AppendSeparator()
            rcpt.AppendLine("EVALUATION MODE", Receipt.HAlignEnum.Center)
            rcpt.AppendSeparator()
        End If

        ' COPY SLUG
        If Not IsGiftReceipt AndAlso Not ExcludeFooterCopyNote Then
            ' Gift receipts and calls that pass ExcludeFooterCopyNote get no copy slug. Both
            ' stored receipts pass True, so saved text carries no copy slug.
            rcpt.AppendBlankLine()
            If MerchantCopy Then
                rcpt.AppendLine("MERCHANT COPY", Receipt.HAlignEnum.Center)
            Else
                rcpt.AppendLine("CUSTOMER COPY", Receipt.HAlignEnum.Center)
            End If
        End If

        Return rcpt.Receipt
    End Function

End Class
