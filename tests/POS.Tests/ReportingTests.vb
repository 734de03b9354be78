' Checks report output through ReportLogic. Each test hands it data, either a data set set
' directly on its Report or rows inserted into a fresh store database, together with a report
' type, a grouping list, a sort and a row filter, then prints or previews. Printing appends text
' to the temporary file that the constructor names in CRYSTAL_PRINT_FILE, and each job starts with
' a "==== Print job" marker. Previewing opens a form that WhileOpen hands to a callback, which
' reads the title and grids and then closes the form so the show call can return. The helpers at
' the end create the store and insert attributes, items, sales and payments through stored
' procedures, returning the new ids.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects
Imports POS.Reporting

' 014 reports through ReportLogic as the program calls it, on the Crystal Reports stand-in
' (stubs/CrystalReports): with no printer here, printing appends to the file CRYSTAL_PRINT_FILE names.
Public Class ReportingTests
    Implements IDisposable

    ''' <summary>
    ''' A GUID-named file for each test class instance, which xUnit makes per test, so jobs from
    ''' other tests never mix in; the file exists only once something has printed.
    ''' </summary>
    Private ReadOnly _printFile As String = Path.Combine(Path.GetTempPath(), "pos_reporting_" & Guid.NewGuid().ToString("N") & ".txt")

    Public Sub New()
        ' Environment variables are process-wide, so the printing side sees this path; the user
        ' and terminal names set next are global too and appear in the report headers.
        Environment.SetEnvironmentVariable("CRYSTAL_PRINT_FILE", _printFile)
        Options.UserName = "jsmith"
        Options.TerminalDescr = "Front Register"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("CRYSTAL_PRINT_FILE", Nothing)
        ' Dispose runs after every test, so the printed output never builds up in the temporary
        ' folder.
        If File.Exists(_printFile) Then File.Delete(_printFile)
    End Sub

    ' 010's drawer close: one XOut row handed in through Report.ReportDataSet, printed to the report printer.
    <Fact>
    Public Sub XOut_PrintReport_PrintsTheDrawerFiguresAndHeader()
        ' The typed table gives the row the column names and types the report reads.
        Dim dt As New Global.POS.Reporting.POS.XOutDataTable
        Dim row As DataRow = dt.NewRow
        row("TerminalDescr") = "Front Register"
        row("Received_Cash") = 250D
        row("Actual_Cash") = 245.5D
        row("Overage_Cash") = 4.5D
        row("Tran_Count_Sales") = 3
        dt.Rows.Add(row)
        Dim ds As New DataSet
        ds.Tables.Add(dt)

        ' The last three arguments are the grouping list, the sort and the row filter, all left
        ' empty here.
        Dim rl As New ReportLogic(ReportLogic.ReportTypeEnum.XOutReport, Nothing, Nothing, Nothing)
        ' Setting the data set directly means the report reads no database.
        rl.Report.ReportDataSet = ds
        ' Both bounds fall on the same day, and the header shows only the date part, so the range
        ' names that day twice.
        rl.BeginDate = New Date(2026, 3, 1, 8, 0, 0).ToString()
        rl.EndDate = New Date(2026, 3, 1, 17, 0, 0).ToString()
        rl.PrintReport(False, False, Options.ReportPrinterDeviceName)
        rl.Dispose()

        Dim printed As String = File.ReadAllText(_printFile)
        Assert.Contains("Close Terminal (X-Out) Report", printed)
        Assert.Contains(String.Format("Selected Range: {0} thru {0}", New Date(2026, 3, 1).ToShortDateString()), printed)
        Assert.Contains("Printed By: jsmith", printed)
        Assert.Contains("Terminal: Front Register", printed)
        ' After splitting on line feeds, Single requires exactly one line starting with the
        ' terminal name, which is the detail row.
        Dim line As String = printed.Split(ChrW(10)).Single(Function(l) l.StartsWith("Front Register"))
        ' The received, actual and overage amounts appear in that order, each formatted to two
        ' decimals.
        Assert.Matches("250\.00\s+.*245\.50.*4\.50", line)
    End Sub

    ' The store-close report shown in the preview: title, parameters, one row per drawer and the totals.
    <Fact>
    Public Sub ZOut_ShowReport_PreviewShowsTheRowsParametersAndTotals()
        ' An untyped table with just three columns is enough for the preview to list them.
        Dim dt As New DataTable
        dt.Columns.Add("TerminalDescr")
        dt.Columns.Add("Received_Cash", GetType(Decimal))
        dt.Columns.Add("Tran_Amount_Sales", GetType(Decimal))
        dt.Rows.Add("Front", 100D, 90D)
        dt.Rows.Add("Back", 50.25D, 40D)
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Dim rl As New ReportLogic(ReportLogic.ReportTypeEnum.ZOutReport, Nothing, Nothing, Nothing)
        rl.Report.ReportDataSet = ds
        rl.BeginDate = "2026-03-01 00:00:00"
        rl.EndDate = "2026-03-02 00:00:00"

        Dim preview As Form = Nothing
        Dim title As String = Nothing, parameters As New List(Of String), rows As New List(Of String)
        ' WhileOpen runs the second action and hands the form it opens to the first; closing the
        ' form lets ShowReport return.
        WhileOpen(Sub(f)
                      preview = f
                      title = Find(Of Label)(f, "lblTitle").Text
                      For Each r As DataGridViewRow In Find(Of DataGridView)(f, "gridParameters").Rows
                          ' Each parameter is recorded as name=value from the grid's first two
                          ' cells.
                          parameters.Add(r.Cells(0).Value & "=" & r.Cells(1).Value)
                      Next
                      For Each r As DataGridViewRow In Find(Of DataGridView)(f, "gridData").Rows
                          ' Only the first four cells are kept, so Tran_Amount_Sales is left out.
                          rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Take(4).Select(Function(c) c.FormattedValue)))
                      Next
                      f.Close()
                  End Sub, Sub() rl.ShowReport(False, False, Options.ReportPrinterDeviceName))
        rl.Dispose()

        Assert.IsType(Of ReportPreview)(preview)
        Assert.Equal("Store Close (Z-Out) Report", title)
        ' The range parameter has an empty name cell, hence the leading "=".
        Assert.Contains("=" & String.Format("Selected Range: {0} thru {1}", New Date(2026, 3, 1).ToShortDateString(), New Date(2026, 3, 2).ToShortDateString()), parameters)
        Assert.Contains("Printed By=jsmith", parameters)
        ' Received_Cash lands in the fourth cell, and the Total row sums it: 100 + 50.25 = 150.25.
        Assert.Equal({"Front|||100.00", "Back|||50.25", "Total|||150.25"}, rows)
    End Sub

    ' No rows: the "No Records to Report" message names the report, and nothing is shown or printed.
    <Fact>
    Public Sub XOut_WithNoRows_SaysNoRecordsToReport()
        Dim ds As New DataSet
        ' A typed table with no rows.
        ds.Tables.Add(New Global.POS.Reporting.POS.XOutDataTable)
        Dim rl As New ReportLogic(ReportLogic.ReportTypeEnum.XOutReport, Nothing, Nothing, Nothing)
        rl.Report.ReportDataSet = ds
        Dim caption As String = Nothing, text As String = Nothing
        WhileOpen(Sub(f)
                      caption = f.Text
                      ' Answer presses OK on the message box and returns its text.
                      text = Answer(f, DialogResult.OK)
                  End Sub, Sub() rl.PrintReport(False, False, Nothing))
        rl.Dispose()

        Assert.Equal("No Records to Report", caption)
        Assert.Contains("Report: Close Terminal (X-Out) Report", text)
        ' The print file was never created, so nothing was printed.
        Assert.False(File.Exists(_printFile))
    End Sub
    ' Inventory grouped by "Department,Category": each GroupName formula shows its label and the
    ' item's value in that group, and the rows come in group order.
    <Fact>
    Public Sub Inventory_GroupedReport_NamesTheGroupsFromTheGroupByList()
        UseStore()
        ' Department and Category are top-level attributes with owner 0. The next four are
        ' children of one or the other, and their ids are attached to the items.
        Dim dept As Integer = Proc("Attribute_INS", "BusinessId", 1, "OwnerAttributeId", 0, "AttributeDescr", "Department", "DefaultAttributeSelected", False)
        Dim cat As Integer = Proc("Attribute_INS", "BusinessId", 1, "OwnerAttributeId", 0, "AttributeDescr", "Category", "DefaultAttributeSelected", False)
        Dim tools As Integer = Proc("Attribute_INS", "BusinessId", 1, "OwnerAttributeId", dept, "AttributeDescr", "Tools", "DefaultAttributeSelected", False)
        Dim paint As Integer = Proc("Attribute_INS", "BusinessId", 1, "OwnerAttributeId", dept, "AttributeDescr", "Paint", "DefaultAttributeSelected", False)
        Dim hand As Integer = Proc("Attribute_INS", "BusinessId", 1, "OwnerAttributeId", cat, "AttributeDescr", "Hand", "DefaultAttributeSelected", False)
        Dim power As Integer = Proc("Attribute_INS", "BusinessId", 1, "OwnerAttributeId", cat, "AttributeDescr", "Power", "DefaultAttributeSelected", False)
        AddItem("H-1", "Hammer", 5D, 2D, 4D, tools, hand)
        AddItem("D-2", "Drill", 2D, 30D, 50D, tools, power)
        ' The paint item has no Category attribute, so its Category group label comes out empty.
        AddItem("P-3", "Paint", 0D, 10D, 15D, paint)

        ' Grouping by "Department,Category" nests the groups in that order, and SKU is the sort.
        Dim rl As New ReportLogic(ReportLogic.ReportTypeEnum.InventoryReportDetail, "Department,Category", "SKU", Nothing)
        Dim shown = Preview(Sub() rl.ShowReport(True, True, Options.ReportPrinterDeviceName), 3)
        rl.Dispose()

        Assert.Equal("Inventory Report - Detail", shown.Title)
        ' Paint sorts before Tools, and within Tools Hand comes before Power; the grand total row
        ' closes the list.
        Assert.Equal({"Department: Paint|Category: |P-3", "Department: Tools|Category: Hand|H-1", "Department: Tools|Category: Power|D-2", "||Total"}, shown.Rows)
    End Sub

    ' The outstanding store credit list: the row filter keeps customers with a balance, the sort
    ' puts the largest first and breaks ties by name.
    <Fact>
    Public Sub Customers_RowFilterAndSortPickAndOrderTheRows()
        UseStore()
        ' Ann's zero balance fails the filter, while Abe and Cal tie at 5 and the second sort key
        ' puts Abe first.
        For Each c In {Tuple.Create("Ann", 0D), Tuple.Create("Bob", 10D), Tuple.Create("Cal", 5D), Tuple.Create("Abe", 5D)}
            Proc("Customer_INS", "BusinessId", 1, "CustomerName", c.Item1, "StoreCreditBalance", c.Item2)
        Next

        Dim rl As New ReportLogic(ReportLogic.ReportTypeEnum.CustomerDetail, Nothing, "StoreCreditBalance DESC, CustomerName ASC", "StoreCreditBalance>0")
        Dim shown = Preview(Sub() rl.ShowReport(False, True, Options.ReportPrinterDeviceName), 10)
        rl.Dispose()

        Assert.Equal({"Bob", "Abe", "Cal", "Total"}, shown.Rows.Select(Function(r) r.Split("|"c)(0)))
        ' The total covers only the filtered rows: 10 + 5 + 5 = 20.00.
        Assert.EndsWith("|20.00", shown.Rows(3))
    End Sub

    ' Store close prints the sales and the voids by transaction for the session: each lists only
    ' its own transactions, one summary line each.
    <Fact>
    Public Sub SalesAndVoidsByTransaction_PrintOnlyTheirOwnTransactions()
        UseStore()
        ' Sale 101 totals 2 × 4 + 1 × 9.5 = 17.50 over 3 units; sale 102 is 3 × 4 = 12.00 and is
        ' voided next.
        Sale(101, {Tuple.Create("H-1", 2D, 4D), Tuple.Create("D-2", 1D, 9.5D)})
        Dim voided As Integer = Sale(102, {Tuple.Create("H-1", 3D, 4D)})
        Proc("TransactionVoid_INS", "TransactionId", voided)

        ' Each pair gives a report type and the ShowVoidsOnly value it runs with.
        For Each t In {Tuple.Create(ReportLogic.ReportTypeEnum.SalesReportByTranSummary, False), Tuple.Create(ReportLogic.ReportTypeEnum.VoidReportByTranSummary, True)}
            Dim rl As New ReportLogic(t.Item1, Nothing, Nothing, Nothing)
            ' ShowVoidsOnly belongs to the sales report object, hence the cast.
            CType(rl.Report, Objects.SalesReport).ShowVoidsOnly = t.Item2
            ' The range covers the whole of today, the day the helper records its sales.
            rl.BeginDate = Today.ToString("MM/dd/yyyy 00:00:00")
            rl.EndDate = Today.ToString("MM/dd/yyyy 23:59:59")
            rl.PrintReport(True, True, Options.ReportPrinterDeviceName)
            rl.Dispose()
        Next

        ' Each PrintReport appends one job after the marker, so splitting on the marker yields one
        ' entry per report.
        Dim jobs As String() = File.ReadAllText(_printFile).Split({"==== Print job"}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, jobs.Length)
        Assert.Contains("Sales Report By Transaction - Summary", jobs(0))
        ' Sale 101's summary line ends with its 3 units and 17.50.
        Assert.Matches("(?m)^101 .* 3 +17\.50$", jobs(0))
        Assert.DoesNotMatch("(?m)^102 ", jobs(0))
        Assert.Contains("Void Report By Transaction - Summary", jobs(1))
        ' The void report lists the voided hammer line: 3 at 4.00 for 12.00.
        Assert.Matches("(?m)^102 .*H-1 .* 3 +4\.00 +12\.00$", jobs(1))
        Assert.DoesNotMatch("(?m)^101 ", jobs(1))
    End Sub

    ' A range without sales: the "No Records to Report" message names the report and the range.
    <Fact>
    Public Sub Sales_EmptyRange_SaysNoRecordsToReport()
        UseStore()
        Sale(101, {Tuple.Create("H-1", 1D, 4D)})
        Dim rl As New ReportLogic(ReportLogic.ReportTypeEnum.SalesReportDetail, Nothing, "TransactionNumber,SKU", Nothing)
        ' The range lies long before the sale made today, so the query returns nothing.
        rl.BeginDate = "01/01/2020 00:00:00"
        rl.EndDate = "01/31/2020 23:59:59"
        Dim caption As String = Nothing, text As String = Nothing
        WhileOpen(Sub(f)
                      caption = f.Text
                      text = Answer(f, DialogResult.OK)
                  End Sub, Sub() rl.ShowReport(True, True, Options.ReportPrinterDeviceName))
        rl.Dispose()

        Assert.Equal("No Records to Report", caption)
        Assert.Contains("Report: Sales Report - Detail", text)
        ' The message gives the begin date in the general short "g" format.
        Assert.Contains("Date Range: " & New Date(2020, 1, 1).ToString("g"), text)
    End Sub

    ' The reorder, receiving, sales tax, payment and employee reports each show the rows their
    ' procedure returns for the data made here.
    <Fact>
    Public Sub OtherReports_ShowTheirRowsInThePreview()
        UseStore()
        ' On hand 1 is below the minimum 3, so the hammer is reordered up to the maximum 10, that
        ' is 9; the drill, added without a minimum or maximum, does not appear.
        Dim hammer As Integer = Proc("Item_INS", "BusinessId", 1, "SKU", "H-1", "ItemDescr", "Hammer", "OnHand", 1D, "OnHandMin", 3D, "OnHandMax", 10D)
        AddItem("D-2", "Drill", 20D, 30D, 50D)
        Dim vendor As Integer = Proc("Vendor_INS", "BusinessId", 1, "VendorName", "Acme")
        Dim received As Integer = Proc("Received_INS", "BusinessId", 1, "IsProcessed", False)
        ' Ten hammers received at 2.50 give the 25.00 extended cost.
        Proc("ReceivedItem_INS", "ReceivedId", received, "VendorId", vendor, "ItemId", hammer, "Quantity", 10D, "Cost", 2.5D)
        ' The 8.00 sale is taxable: round(8 × 0.065, 2) = 0.52, for a total of 8.52, paid with
        ' 20.00 cash and -11.48 as ChangeDue.
        Sale(101, {Tuple.Create("H-1", 2D, 4D)}, 8D)
        Proc("User_INS", "BusinessId", 1, "UserName", "jsmith", "Password", "x", "FirstName", "Jane", "LastName", "Smith")

        Dim reorder As New ReportLogic(ReportLogic.ReportTypeEnum.InventoryReorderReport, Nothing, "SKU", Nothing)
        Assert.Equal({"H-1|Hammer|1|3|10|9", "Total|||||9"}, Preview(Sub() reorder.ShowReport(True, True, Nothing), 6).Rows)
        Dim receiving As New ReportLogic(ReportLogic.ReportTypeEnum.InventoryReceivedReport, Nothing, "SKU", Nothing)
        CType(receiving.Report, Objects.InventoryReport).ReceivedId = received
        Assert.Equal({"H-1|Hammer|Acme|10|2.50|25.00"}, Preview(Sub() receiving.ShowReport(False, True, Nothing), 6).Rows.Take(1))
        Dim tax As New ReportLogic(ReportLogic.ReportTypeEnum.SalesTaxReport, Nothing, Nothing, Nothing)
        tax.BeginDate = Today.ToString("MM/dd/yyyy 00:00:00")
        tax.EndDate = Today.ToString("MM/dd/yyyy 23:59:59")
        ' One tax row: rate 6.5, taxable amount 8.00, tax 0.52.
        Assert.Equal({"State|6.5|8.00|0.52"}, Preview(Sub() tax.ShowReport(False, False, Nothing), 4).Rows.Take(1))
        Dim payments As New ReportLogic(ReportLogic.ReportTypeEnum.PaymentReport, Nothing, "TransactionNumber DESC", Nothing)
        ' A title set on the report replaces the default one in the preview.
        payments.Report.Title = "Payment Report by Transaction Number"
        payments.BeginDate = tax.BeginDate
        payments.EndDate = tax.EndDate
        Dim shown = Preview(Sub() payments.ShowReport(True, True, Nothing), 8)
        Assert.Equal("Payment Report by Transaction Number", shown.Title)
        ' The second and third cells are blanked before comparing, so their values play no part;
        ' the total is 20.00 - 11.48 = 8.52.
        Assert.Equal({"101|||Cash||||20.00", "101|||ChangeDue||||-11.48", "Total|||||||8.52"}, shown.Rows.Select(Function(r) String.Join("|", r.Split("|"c).Select(Function(v, i) If(i = 1 OrElse i = 2, "", v)))))
        Dim users As New ReportLogic(ReportLogic.ReportTypeEnum.UserDetail, Nothing, "UserName ASC", Nothing)
        ' The user list includes the account inserted above, with its first and last names.
        Assert.Contains("jsmith|Jane|Smith", Preview(Sub() users.ShowReport(False, False, Nothing), 3).Rows)
    End Sub

    ' 008's full-page receipt: items with their notes, tax and payments (no ChangeDue), total and
    ' change; a gift receipt zeroes the prices and hides the totals, tax and payments.
    <Fact>
    Public Sub PrintInvoice_PrintsTheReceiptAndAGiftReceiptWithoutPrices()
        UseStore()
        Options.ReceiptFooterNotes = "Thank you"
        ' Subtotal 2 × 4 + 9.5 = 17.50 and tax round(17.5 × 0.065, 2) = 1.14 give a total of
        ' 18.64, and 20.00 cash leaves -1.36 as ChangeDue.
        Dim tranId As Integer = Sale(101, {Tuple.Create("H-1", 2D, 4D), Tuple.Create("D-2", 1D, 9.5D)}, 17.5D)
        ' A note owned by the transaction, which the receipt prints.
        Proc("Note_INS", "OwnerId", tranId, "Note", "Deliver Friday", "NoteTypeDescr", "Transaction")

        Dim rl As New ReportLogic()
        ' Each call appends one job, and the second call, with both flags set, produces the gift
        ' receipt.
        rl.PrintInvoice(tranId, Options.ReportPrinterDeviceName, False, False)
        rl.PrintInvoice(tranId, Options.ReportPrinterDeviceName, True, True)
        rl.Dispose()

        Dim jobs As String() = File.ReadAllText(_printFile).Split({"==== Print job"}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, jobs.Length)
        Assert.Contains("*** EVALUATION MODE ***", jobs(0))
        Assert.Contains("Transaction #: 101", jobs(0))
        Assert.Matches("(?m)^H-1 +Hammer +2 +4\.00 +8\.00", jobs(0))
        Assert.Contains("Total: 18.64", jobs(0))
        Assert.Contains("Change: -1.36", jobs(0))
        Assert.Matches("(?m)^State +1\.14", jobs(0))
        Assert.Matches("(?m)^Cash +20\.00", jobs(0))
        ' The ChangeDue payment is not listed among the payments; the change appears on its own
        ' line instead.
        Assert.DoesNotContain("ChangeDue", jobs(0))
        Assert.Contains("Deliver Friday", jobs(0))
        Assert.Contains("Thank you", jobs(0))
        Assert.DoesNotContain("Signature", jobs(0))
        Assert.Contains("*** GIFT RECEIPT ***", jobs(1))
        ' The gift receipt keeps the quantities but shows zero prices and amounts.
        Assert.Matches("(?m)^H-1 +Hammer +2 +0\.00 +0\.00", jobs(1))
        Assert.DoesNotContain("Total:", jobs(1))
        Assert.DoesNotMatch("(?m)^Cash ", jobs(1))
        Assert.Contains("Thank you", jobs(1))
    End Sub

#Region "Helpers"
    Private Shared Sub UseStore()
        ' Each call starts a new database, and BusinessId 1 and TerminalId 1 match the ids the
        ' helpers below pass.
        UseNewDatabase("rpt")
        Options.BusinessId = 1
        Options.TerminalId = 1
    End Sub

    ' Runs a stored procedure with name/value pairs and returns its RETURN value.
    Private Shared Function Proc(name As String, ParamArray args() As Object) As Integer
        Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command(name)
        ' Arguments alternate name and value, so an odd count runs past the end of the array.
        For i As Integer = 0 To args.Length - 1 Step 2
            Dim v As Object = args(i + 1)
            ' String maps to VarChar, Decimal to Decimal and Boolean to Bit; anything else,
            ' including Integer and Nothing, maps to BigInt.
            Dim type As SqlDbType = If(TypeOf v Is String, SqlDbType.VarChar, If(TypeOf v Is Decimal, SqlDbType.Decimal, If(TypeOf v Is Boolean, SqlDbType.Bit, SqlDbType.BigInt)))
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, CStr(args(i)), type, v)
        Next
        Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)
    End Function

    Private Shared Function AddItem(sku As String, descr As String, onHand As Decimal, cost As Decimal, price As Decimal, ParamArray attributeIds() As Integer) As Integer
        Dim id As Integer = Proc("Item_INS", "BusinessId", 1, "SKU", sku, "ItemDescr", descr, "OnHand", onHand, "AvgCost", cost, "SalesPrice", price)
        ' Each attribute id given is linked to the item as selected; with none, the item has no
        ' attributes.
        For Each a As Integer In attributeIds
            Proc("ItemAttribute_INS", "ItemId", id, "AttributeId", a, "AttributeSelected", True)
        Next
        Return id
    End Function

    ' A sale today of (SKU, quantity, price) lines, taxed at 6.5% when taxable is given, paid with
    ' cash 20.00 or the exact amount, the change as a ChangeDue payment.
    Private Shared Function Sale(number As Integer, lines As Tuple(Of String, Decimal, Decimal)(), Optional taxable As Decimal = 0D) As Integer
        ' The subtotal is the sum of quantity × price, for example 2 × 4 + 1 × 9.5 = 17.5.
        Dim subTotal As Decimal = lines.Sum(Function(l) l.Item2 * l.Item3)
        ' Tax is zero when no taxable amount is given; 17.5 × 0.065 = 1.1375 rounds to 1.14.
        Dim tax As Decimal = Math.Round(taxable * 0.065D, 2)
        Dim id As Integer = Proc("Transaction_INS", "BusinessId", 1, "TransactionNumber", CStr(number), "Type", "Sale", "SubTotal", subTotal, "SalesTaxTotal", tax)
        For Each l In lines
            Dim item As Integer = Proc("TransactionItem_INS", "TransactionId", id, "SKU", l.Item1, "ItemDescr", If(l.Item1 = "H-1", "Hammer", "Drill"), "Quantity", l.Item2, "ActualSalesPrice", l.Item3)
            ' The whole tax amount is recorded against the first line only, found by reference
            ' comparison, and only for a taxed sale.
            If taxable <> 0 AndAlso l Is lines(0) Then
                Proc("TransactionItemSalesTax_INS", "TransactionId", id, "TransactionItemId", item, "SalesTaxId", 1, "SalesTaxAmount", tax, "SalesTaxDescr", "State", "SalesTaxPercent", 6.5D)
            End If
        Next
        ' The cash paid is at least 20.00: a 12.00 sale pays 20.00, while a 25.00 sale pays 25.00.
        Dim paid As Decimal = If(subTotal + tax < 20D, 20D, subTotal + tax)
        Proc("TransactionPayment_INS", "TransactionId", id, "Amount", paid, "PaymentType", "Cash")
        ' An overpayment records the change as a negative ChangeDue payment, 12 - 20 = -8; an
        ' exact payment adds none.
        If paid > subTotal + tax Then Proc("TransactionPayment_INS", "TransactionId", id, "Amount", subTotal + tax - paid, "PaymentType", "ChangeDue")
        Return id
    End Function

    ' Shows a report; returns the preview's title and its rows as the first cells joined by "|".
    Private Shared Function Preview(show As Action, cells As Integer) As (Title As String, Rows As String())
        Dim title As String = Nothing, rows As String() = Nothing
        WhileOpen(Sub(f)
                      ' Any form other than the preview fails the test.
                      Assert.IsType(Of ReportPreview)(f)
                      title = Find(Of Label)(f, "lblTitle").Text
                      ' Each grid row becomes the formatted values of its first cells joined by
                      ' "|", with the count set by cells.
                      rows = Find(Of DataGridView)(f, "gridData").Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Take(cells).Select(Function(c) c.FormattedValue))).ToArray()
                      ' Closing the form lets the show action return.
                      f.Close()
                  End Sub, show)
        Return (title, rows)
    End Function
#End Region
End Class
