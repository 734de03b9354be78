' Exercises TransactionLogic against a fresh database for each test. NewStore seeds taxes and
' items, Sell builds each line from an item row, and the tests save, reload, hold, void and total
' sales, checking stock, tax rounding, payments and receipt text. Helpers read state back without
' going through TransactionLogic: OnHand re-queries an item's stock, Count counts raw table rows,
' and Lines normalizes a receipt so expected strings can be matched exactly. The logic reads
' terminal, user and decimal settings from the shared Options, so each test calls NewStore or sets
' those values itself first.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects
Imports POS.Inventory.Data
Imports POS.SalesTax.Data
Imports POS.Transaction.Data
Imports POS.Transaction.Objects

' 016: sales saved, reloaded, held, voided and rolled back through TransactionLogic, with the
' items, taxes and customers it reads from the SQL Server stand-in.
<Collection("Database")>
Public Class TransactionTests

    ''' <summary>
    ''' Ids returned by InsertSalesTax in NewStore; they are replaced on every NewStore call because
    ''' each test gets a new database.
    ''' </summary>
    Private _stateTax, _localTax As Integer

    ' A fresh store: business 1, user 1 on terminal 1, a 6% and an 8.25% tax, and two items:
    ' APPLE 10.00 under the 6% tax and BREAD 4.99 (EBT) under the 8.25% tax, 50 of each on hand.
    Private Sub NewStore(prefix As String)
        ' Options is shared static state, so the terminal, user and decimal settings are set again
        ' here rather than carried over from an earlier test; DecimalPlaces 2 makes the totals
        ' round to cents.
        Maintenance.UseNewStore(prefix)
        Options.TerminalId = 1
        Options.TerminalDescr = "Front"
        Options.UserName = "admin"
        Options.DecimalPlaces = 2
        Options.QuantityDecimalPlaces = 0
        ' The taxes must exist before the items, because APPLE and BREAD are linked to these
        ' returned ids.
        _stateTax = New SalesTaxLogic().InsertSalesTax(0, "State", 6D)
        _localTax = New SalesTaxLogic().InsertSalesTax(0, "Local", 8.25D)
        NewItem("APPLE", 10D, _stateTax, False)
        NewItem("BREAD", 4.99D, _localTax, True)
    End Sub

    Private Shared Function NewItem(sku As String, price As Decimal, taxId As Integer, ebt As Boolean) As Integer
        ' InsertItem needs an item type id, so the seeded type described as 'Single Item' is
        ' looked up; indexing (0) throws if no such type exists.
        Dim typeId As Integer = CInt(POS.Inventory.GuiLogic.ItemTypeGuiLogic.SelectItemTypes().Select("TypeDescr = 'Single Item'")(0)("TypeId"))
        ' The 50 is the starting on-hand quantity that the stock assertions count down from, e.g.
        ' 50 - 2 = 48 after the first sale.
        Return New ItemLogic().InsertItem(sku, "", sku & " item", 50, 0, 0, True, True, ebt, price, 2D, False, False, False, taxId, typeId)
    End Function

    ' Adds an item the way the sale screen does (CashFootprintPOS.6.vb): from its item row.
    Private Shared Function Sell(tran As TransactionLogic, sku As String, qty As Decimal) As TransactionItem
        ' The search result is narrowed to the exact SKU before it is read, so a search that also
        ' returns other rows cannot supply the wrong item.
        Dim dr As DataRow = New ItemLogic().SelectItemSearch(sku).Select("SKU = '" & sku & "'")(0)
        Dim itm As New TransactionItem
        itm.SKU = dr("SKU").ToString()
        itm.ItemId = Integer.Parse(dr("ItemId").ToString())
        itm.ItemDescr = dr("ItemDescr").ToString()
        itm.OriginalSalesPrice = Decimal.Parse(dr("SalesPrice").ToString())
        itm.ActualSalesPrice = itm.OriginalSalesPrice
        itm.AvgCost = Decimal.Parse(dr("AvgCost").ToString())
        itm.SalesTaxId = Integer.Parse(dr("SalesTaxId").ToString())
        ' A line is taxable only when the sale is taxable and the item's SalesTaxId converts to
        ' True, which for a numeric string means non-zero.
        itm.IsTaxable = If(tran.IsTaxable, CBool(dr("SalesTaxId").ToString()), False)
        itm.IsEBTQualified = CBool(dr("IsEBTQualified").ToString())
        itm.Quantity = qty
        ' A new GUID keys each line, so repeated calls for the same SKU add separate lines; the
        ' tax-rounding test relies on this.
        Return tran.AddItem(Guid.NewGuid().ToString(), itm, True, True)
    End Function

    Private Shared Function OnHand(sku As String) As Decimal
        ' Stock is read from the database again, so the value reflects what saves and voids
        ' actually wrote.
        Return Decimal.Parse(New ItemLogic().SelectItemSearch(sku).Select("SKU = '" & sku & "'")(0)("OnHand").ToString())
    End Function

    ' The receipt's lines with runs of blanks collapsed.
    Private Shared Function Lines(receipt As String) As String()
        ' Lines are separated by the ESC character. Trimming them and collapsing blanks lets an
        ' expected text such as 'APPLE 2 20.00' match whatever column padding the receipt uses.
        Return receipt.Split(Chr(27)).Select(Function(l) Regex.Replace(l.Trim(), "\s+", " ")).ToArray()
    End Function

    Private Shared Function Count(table As String) As Integer
        ' Counts every row of dbo.<table> directly through the data layer, bypassing
        ' TransactionLogic, and reads the count from column N.
        Return CInt(GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(
            GenericDbModel(Of SqlConnection).Create_Command("SELECT COUNT(*) AS N FROM dbo." & table, CommandType.Text)).Rows(0)("N"))
    End Function

    <Fact>
    Public Sub Sale_WithTwoTaxesPaidByCashAndCheck_IsSavedReloadedAndPrinted()
        NewStore("sale")
        Dim custLogic As New POS.Customer.Data.CustomerLogic
        Dim custId As Integer = custLogic.InsertCustomer("Pat Smith", "C100", "", 0D, "", "", "", "", "", "", "", "", "")
        Dim tran As New TransactionLogic
        tran.AssignInvoiceNumber()
        ' The customer object is built from its database row, so the reloaded sale can be checked
        ' for customer number C100.
        tran.Customer = custLogic.Customer(custLogic.SelectCustomer(custId).Rows(0))
        Sell(tran, "APPLE", 2)
        Sell(tran, "BREAD", 1)
        tran.UpdatePayment("CHECK", 20D, TransactionPayment.PaymentTypeEnum.Check)
        ' The check number is set on the payment that UpdatePayment created, reached by the same
        ' key.
        tran.Payments("CHECK").PaymentNumber = "1234"
        tran.UpdatePayment("CASH", 10D, TransactionPayment.PaymentTypeEnum.Cash)
        ' True saves a completed sale, which moves stock (50 - 2 = 48); the held-sale test passes
        ' False and its stock stays at 50.
        Dim id As Integer = tran.SaveTransaction(True)
        Assert.NotEqual(0, id)
        ' The first sale in a fresh store gets number 1.
        Assert.Equal(1, tran.TransactionNumber)
        Assert.Equal(48D, OnHand("APPLE"))

        Dim back As New TransactionLogic
        ' A separate TransactionLogic reloads the sale, so every value checked below comes from
        ' the database and not from the object that saved it.
        back.GetTransaction(id, False)
        Assert.Equal(id, back.TransactionId)
        Assert.Equal(1, back.TransactionNumber)
        Assert.Equal("C100", back.Customer.CustomerNumber)
        Assert.Equal({Tuple.Create("APPLE", 2D, 10D), Tuple.Create("BREAD", 1D, 4.99D)},
                     back.Items.Values.Select(Function(i) Tuple.Create(i.SKU, i.Quantity, i.ActualSalesPrice)).ToArray())
        ' Tax detail keeps full precision: BREAD's 4.99 × 8.25% = 0.411675 is stored unrounded,
        ' and APPLE's 20.00 × 6% = 1.20.
        Assert.Equal({Tuple.Create("State", 1.2D), Tuple.Create("Local", 0.411675D)},
                     back.Items.Values.SelectMany(Function(i) i.SalesTaxDetail).Select(Function(t) Tuple.Create(t.SalesTaxDescr, t.SalesTaxAmount)).ToArray())
        ' The keys are sorted because their order is not what is being asserted.
        Assert.Equal({"CASH", "CHECK"}, back.Payments.Keys.OrderBy(Function(k) k).ToArray())
        Assert.Equal(10D, back.Payments("CASH").Amount)
        Assert.Equal("1234", back.Payments("CHECK").PaymentNumber)
        ' TaxTotal rounds each tax's sum (1.20 + 0.41 = 1.61). Total is 24.99 + 1.61 = 26.60, and
        ' payments of 20 + 10 = 30 leave 3.40 change.
        Assert.Equal({24.99D, 1.61D, 26.6D, 3.4D}, {back.SubTotal, back.TaxTotal, back.Total, back.ChangeDue})

        Dim printed As String() = Lines(back.ReceiptImage())
        For Each expected In {"Sale: #1", "Cust#: C100", "APPLE 2 20.00", "BREAD 1 4.99", "SubTotal 24.99", "State 1.20", "Local 0.41",
                              "Total 26.60", "Cash 10.00", "Check 20.00", "Change 3.40", "check#: 1234"}
            Assert.Contains(expected, printed)
        Next
        ' The receipt is also stored with the sale; this reads the stored copy rather than
        ' building a new one.
        Assert.Contains("Total 26.60", Lines(back.SelectTransactionReceiptImage(id).Rows(0)("ReceiptImage").ToString()))
    End Sub

    ' A held sale is stored inactive as a work order, found among the saved ones, reopened and,
    ' as the sale screen does once it is back on screen, deleted. Stock does not move.
    <Fact>
    Public Sub HeldSale_IsSavedAndReopened()
        NewStore("held")
        Dim tran As New TransactionLogic
        tran.AssignInvoiceNumber()
        Sell(tran, "APPLE", 3)
        ' False holds the sale instead of completing it.
        Dim id As Integer = tran.SaveTransaction(False)
        Assert.NotEqual(0, id)
        Assert.Equal(50D, OnHand("APPLE"))
        ' Looking up the held sale by transaction number finds nothing, while the date-range
        ' lookup below, with its trailing False, returns it.
        Assert.Equal(0, tran.SelectTransaction_ByTransactionNumber(tran.TransactionNumber).Rows.Count)
        ' The range runs from a fixed early date to the end of today. It is formatted with the
        ' invariant culture so the string does not depend on the machine's date settings.
        Dim saved As DataTable = tran.SelectTransaction_ByDateRange("01/01/2000 00:00:00", Now.ToString("MM/dd/yyyy 23:59:59", Globalization.CultureInfo.InvariantCulture), , False)
        Assert.Equal({id}, saved.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("TransactionId"))).ToArray())
        ' The held receipt prints asterisks where the line amount would go.
        Assert.Contains("APPLE 3 ****", Lines(tran.SelectTransactionReceiptImage(id).Rows(0)("ReceiptImage").ToString()))

        Dim reopened As New TransactionLogic
        reopened.GetTransaction(id, False)
        Assert.Null(reopened.Customer)
        ' 3 × 10.00 = 30.00, and 6% of that is 1.80 tax.
        Assert.Equal(30D, reopened.SubTotal)
        Assert.Equal(1.8D, reopened.TaxTotal)
        Assert.True(reopened.DeleteTransaction(reopened.TransactionId))
        ' After the delete, the number lookup finds nothing even with the extra False argument.
        Assert.Equal(0, tran.SelectTransaction_ByTransactionNumber(tran.TransactionNumber, , False).Rows.Count)
    End Sub

    ' A void marks the sale voided, puts its stock back and stores a voided receipt.
    <Fact>
    Public Sub Sale_IsVoided()
        NewStore("void")
        Dim tran As New TransactionLogic
        tran.AssignInvoiceNumber()
        Sell(tran, "APPLE", 4)
        ' 4 × 10.00 = 40.00 plus 6% makes 42.40, which 50.00 cash covers.
        tran.UpdatePayment("CASH", 50D, TransactionPayment.PaymentTypeEnum.Cash)
        Dim id As Integer = tran.SaveTransaction(True)
        Assert.Equal(46D, OnHand("APPLE"))

        Dim voiding As New TransactionLogic
        voiding.GetTransaction(id, False)
        ' The void is made from a reloaded sale; the reload below shows its non-zero id stored on
        ' the sale.
        Dim voidId As Integer = voiding.InsertTransactionVoid(voiding.TransactionId, 0)
        Assert.NotEqual(0, voidId)
        Assert.Equal(50D, OnHand("APPLE"))
        Dim row As DataRow = voiding.SelectTransaction_AllAssociated(id).Rows(0)
        Assert.Equal("Voided", row("Status").ToString())
        ' The voided sale keeps its original total of 42.40.
        Assert.Equal(42.4D, Decimal.Parse(row("Total").ToString()))
        Dim again As New TransactionLogic
        again.GetTransaction(id, False)
        Assert.Equal(voidId, again.TransactionVoidId)
        Assert.Contains("*** TRANSACTION VOIDED ***", Lines(again.ReceiptImage()))
        ' Voiding a sale that is already voided returns 0.
        Assert.Equal(0, again.InsertTransactionVoid(id, 0))
    End Sub

    ' Taxes are summed per tax id and each sum is rounded once: three lines of 0.333 under one id
    ' give 1.00, while 0.125 under each of two ids gives 0.13 twice.
    <Fact>
    Public Sub TaxTotal_RoundsEachTaxIdsSum()
        NewStore("taxround")
        ' 3.33% of 10.00 is 0.333 on each line.
        Dim third As Integer = New SalesTaxLogic().InsertSalesTax(0, "Third", 3.33D)
        NewItem("TEN", 10D, third, False)
        Dim tran As New TransactionLogic
        For i As Integer = 1 To 3
            Sell(tran, "TEN", 1)
        Next
        ' Summing first gives 0.999, which rounds to 1.00; rounding each line would have given
        ' 0.99.
        Assert.Equal(1D, tran.TaxTotal)

        Dim a As Integer = New SalesTaxLogic().InsertSalesTax(0, "A", 1.25D)
        Dim b As Integer = New SalesTaxLogic().InsertSalesTax(0, "B", 1.25D)
        NewItem("TA", 10D, a, False)
        NewItem("TB", 10D, b, False)
        Dim two As New TransactionLogic
        Sell(two, "TA", 1)
        Sell(two, "TB", 1)
        ' Each id's 0.125 rounds up to 0.13, so midpoints round away from zero here. That gives
        ' 0.13 + 0.13 = 0.26, where one combined sum would have been 0.25.
        Assert.Equal(0.26D, two.TaxTotal)
    End Sub

    ' A price level applies once its quantity is reached; a manual price stops the repricing.
    <Fact>
    Public Sub PriceLevel_DiscountsFromItsQuantityUntilAPriceIsSetByHand()
        NewStore("level")
        Dim itemId As Integer = CInt(New ItemLogic().SelectItemSearch("APPLE").Rows(0)("ItemId"))
        ' SelectItemPrice(0) serves only to obtain an existing price level id; the first level
        ' receives the APPLE price.
        Dim levels As DataTable = New ItemPriceLogic().SelectItemPrice(0)
        ' Gives APPLE a price of 9.00 on that level; the quantity argument decides from when it
        ' applies.
        Call New ItemPriceLogic().InsertItemPrice(itemId, CInt(levels.Rows(0)("PriceLevelId")), 9D, 5D, "", "")
        Dim tran As New TransactionLogic
        Dim line As TransactionItem = Sell(tran, "APPLE", 1)
        Assert.Equal(10D, line.ActualSalesPrice)
        ' Raising the quantity to 6 reprices the line: 6 × 9.00 = 54.00, with 6% tax of 3.24.
        tran.UpdateItem(line, 6, TransactionLogic.ColumnTypeEnum.Quantity)
        Assert.Equal(9D, line.ActualSalesPrice)
        Assert.Equal(54D, tran.SubTotal)
        Assert.Equal(3.24D, tran.TaxTotal)
        ' Because the price is set by hand first, the later drop to quantity 2 keeps 8.50 instead
        ' of going back to the regular price: 2 × 8.50 = 17.00.
        tran.UpdateItem(line, 8.5D, TransactionLogic.ColumnTypeEnum.ActualSalesPrice)
        tran.UpdateItem(line, 2, TransactionLogic.ColumnTypeEnum.Quantity)
        Assert.Equal(8.5D, line.ActualSalesPrice)
        Assert.Equal(17D, CDec(tran.ItemsDataTable.Rows(0)("ExtSalesPrice")))
    End Sub

    ' EBT covers only the qualified lines; payments first leave a balance, then give change.
    <Fact>
    Public Sub Totals_EbtQualifiedTotalBalanceAndChangeDue()
        ' No new store is made here; only DecimalPlaces is set, for the rounding the totals use.
        Options.DecimalPlaces = 2
        Dim tran As New TransactionLogic
        For Each line In {Tuple.Create("MILK", 3.5D, True), Tuple.Create("SOAP", 2.25D, False), Tuple.Create("EGGS", 2D, True)}
            tran.AddItem(line.Item1, New TransactionItem With {.SKU = line.Item1, .Quantity = 2, .ActualSalesPrice = line.Item2,
                                                              .IsEBTQualified = line.Item3, .CalculateDiscount = False}, False, False)
        Next
        ' MILK (2 × 3.50 = 7.00) and EGGS (2 × 2.00 = 4.00) qualify, 11.00 in all; SOAP's 4.50
        ' does not.
        Assert.Equal(2, tran.QualifiedEBTItems)
        Assert.Equal(11D, tran.QualifiedEBTTotal)
        tran.UpdatePayment("EBT", tran.QualifiedEBTTotal, TransactionPayment.PaymentTypeEnum.EBT)
        ' The 15.50 total less the 11.00 EBT payment leaves 4.50 due, with no change yet.
        Assert.Equal({4.5D, 0D}, {tran.RemainingBalance, tran.ChangeDue})
        tran.UpdatePayment("CASH", 5D, TransactionPayment.PaymentTypeEnum.Cash)
        ' 5.00 cash covers the 4.50 and gives 0.50 back.
        Assert.Equal({0D, 0.5D}, {tran.RemainingBalance, tran.ChangeDue})
        ' A zero amount removes the payment rather than keeping it at 0.00.
        tran.UpdatePayment("CASH", 0D, TransactionPayment.PaymentTypeEnum.Cash)
        Assert.False(tran.Payments.ContainsKey("CASH"))
    End Sub

    ' When a line cannot be saved, the whole sale goes: header, the lines saved before it and the
    ' stock stay as they were, and SaveTransaction returns 0.
    <Fact>
    Public Sub SaveTransaction_WhenALineFails_RemovesTheWholeSale()
        NewStore("rollback")
        Dim tran As New TransactionLogic
        tran.AssignInvoiceNumber()
        ' APPLE is made untaxed so it has no tax detail to insert; only BREAD's line needs the
        ' procedure dropped below.
        tran.UpdateItem(Sell(tran, "APPLE", 1), False, TransactionLogic.ColumnTypeEnum.IsTaxable)
        Sell(tran, "BREAD", 1)
        tran.UpdatePayment("CASH", 20D, TransactionPayment.PaymentTypeEnum.Cash)
        ' Dropping the stored procedure makes the save fail when it writes BREAD's tax detail.
        GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(
            GenericDbModel(Of SqlConnection).Create_Command("DROP PROCEDURE dbo.TransactionItemSalesTax_INS", CommandType.Text))
        Dim id As Integer = -1
        ' The failure raises one message box, answered OK. id starts at -1, so the assertion below
        ' proves that SaveTransaction set it to 0.
        Dim said = Maintenance.Messages(Sub() id = tran.SaveTransaction(True), Windows.Forms.DialogResult.OK)
        Assert.Equal(0, id)
        Assert.Single(said)
        ' Raw row counts show that nothing stayed in any of the three tables.
        Assert.Equal({0, 0, 0}, {Count("tblTransaction"), Count("tblTransactionItem"), Count("tblTransactionPayment")})
        Assert.Equal(50D, OnHand("APPLE"))
    End Sub
End Class
