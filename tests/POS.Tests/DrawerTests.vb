' Drives a terminal's cash drawer through its whole life in a fresh store per test: opened with a
' starting amount, adjusted, reconciled against GUM sales and closed. NewStore resets the shared
' Options and adds one item, Sell saves paid transactions, and CountAndClose fills the
' reconciliation form, presses OK and collects any messages raised. Closed then reads the single
' drawer row that the close wrote. Each test instance points POS_DEVICE_LOG at its own temp file
' in the constructor, and Dispose clears the variable and deletes the file, so each test reads
' back only its own printed X-out lines.
Imports System.Windows.Forms
Imports POS.Drawer.Data
Imports POS.Drawer.Forms
Imports POS.GlobalObjects
Imports POS.GlobalObjects.Data
Imports POS.Inventory.Data
Imports POS.Transaction.Data
Imports POS.Transaction.Objects

' 010: a drawer opened with its starting cash, adjusted, counted against the sales and closed, through
' DrawerLogic and the drawer forms as 004 drives them, on the SQL Server stand-in. The X-out is printed on
' the receipt printer stand-ins, which record it to POS_DEVICE_LOG.
<Collection("Database")>
Public Class DrawerTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID keeps each instance's log separate, and xUnit makes a new instance for every test,
    ''' so no test reads another test's device output.
    ''' </summary>
    Private ReadOnly _deviceLog As String = Path.Combine(Path.GetTempPath(), "pos_xout_devices_" & Guid.NewGuid().ToString("N") & ".log")

    Public Sub New()
        ' This is set before the test body runs, so every device write during the test lands in
        ' this file.
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", _deviceLog)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The variable is process-wide, so it is cleared before its file is removed.
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", Nothing)
        If File.Exists(_deviceLog) Then File.Delete(_deviceLog)
    End Sub

    ' A fresh store: the administrator on a new terminal with 100.00 starting cash, and GUM at 2.15 (no tax).
    Private Shared Sub NewStore(prefix As String)
        ' Options is static and outlives a test, so every field the drawer code reads is set again
        ' here after the switch to a new store.
        Maintenance.UseNewStore(prefix)
        Options.TerminalId = OptionsLogic.InsertTerminal()
        Options.TerminalDescr = "Front"
        Options.UserName = "admin"
        Options.DecimalPlaces = 2
        Options.QuantityDecimalPlaces = 0
        ' The recon tests count against 100.00 of starting cash; only the open-drawer test
        ' replaces it with 150.
        Options.DrawerStartingAmount = 100D
        Options.DrawerOpen = True
        ' X-out printing is off by default, and only the tests that read the device log switch it
        ' on.
        Options.ReportPrintXoutReport = Options.PrintOptions.NoPrint
        ' The type id is looked up by description rather than assumed, and the (0) index throws if
        ' the seeded types lack Single Item.
        Dim typeId As Integer = CInt(POS.Inventory.GuiLogic.ItemTypeGuiLogic.SelectItemTypes().Select("TypeDescr = 'Single Item'")(0)("TypeId"))
        Call New ItemLogic().InsertItem("GUM", "", "Gum", 50, 0, 0, True, True, False, 2.15D, 1D, False, False, False, 0, typeId)
    End Sub

    ' A sale of GUM saved through TransactionLogic, paid by one tender.
    Private Shared Sub Sell(qty As Decimal, key As String, type As TransactionPayment.PaymentTypeEnum, tendered As Decimal)
        Dim tran As New TransactionLogic
        ' The invoice number is assigned before the item and payment are added.
        tran.AssignInvoiceNumber()
        Dim itemId As Integer = CInt(New ItemLogic().SelectItemSearch("GUM").Select("SKU = 'GUM'")(0)("ItemId"))
        tran.AddItem("GUM", New TransactionItem With {.SKU = "GUM", .ItemId = itemId, .ItemDescr = "Gum", .OriginalSalesPrice = 2.15D,
                                                      .ActualSalesPrice = 2.15D, .AvgCost = 1D, .Quantity = qty})
        ' A tender above the line total leaves change: 5 x 2.15 = 10.75 against 20.00 gives 9.25,
        ' and only the 10.75 counts toward expected cash.
        tran.UpdatePayment(key, tendered, type)
        ' SaveTransaction returns the new id, so a non-positive result fails the test at the sale
        ' rather than later at the count.
        Assert.True(tran.SaveTransaction(True) > 0)
    End Sub

    ' 004's Close Drawer menu: the recon form for this terminal's open drawer, counted by count, then OK.
    Private Shared Function CountAndClose(count As Action(Of Form)) As List(Of String)
        ' Whatever Messages returns for the wrapped action is handed back, and the callers expect
        ' an empty list, meaning the close raised no messages.
        Return Maintenance.Messages(
            Sub()
                ' Rows(0) needs an open drawer for this terminal, so every caller inserts one
                ' first.
                Dim open As DataRow = New DrawerLogic().SelectOpenDrawer(Options.TerminalId).Rows(0)
                Using f As New CashDrawerRecon
                    f.DrawerId = CInt(open("DrawerId").ToString)
                    f.DateOpened = CDate(open("DateOpened").ToString)
                    f.OpenedBy = open("UserName").ToString
                    ' The drawer id, date opened and user are set before GetCounts so it loads
                    ' this drawer, and Show comes before count so the caller edits a live form.
                    f.GetCounts()
                    f.Show()
                    count(f)
                    Ui.Click(f, "btnOK")
                End Using
            End Sub)
    End Function

    Private Shared Function Closed() As DataRow
        ' Single throws unless exactly one drawer row exists; that holds because each test uses a
        ' new store and opens one drawer.
        Return New DrawerLogic().SelectDrawer().Rows.Cast(Of DataRow)().Single()
    End Function

    <Fact>
    Public Sub CashDrawerOpen_NewStartingAmount_OpensTheDrawer()
        NewStore("drwopen")
        Using f As New CashDrawerOpen
            f.DecimalPlaces = Options.DecimalPlaces
            f.DrawerStartingAmount = Options.DrawerStartingAmount
            f.PromptStartingAmount = Options.PromptStartingAmount
            f.Show()
            ' 150 replaces the 100.00 handed to the form, as the operator would type it.
            Ui.Find(Of TextBox)(f, "txtStartingAmount").Text = "150"
            Dim save As CheckBox = Ui.Find(Of CheckBox)(f, "chkSaveNewAmount")
            ' The save box is expected in dark red after the amount is changed and before it is
            ' ticked.
            Assert.Equal(Drawing.Color.DarkRed, save.ForeColor)
            save.Checked = True
            ' This mirrors the caller: the form only reports the choice, and the new amount
            ' reaches Options only when SaveNewStartingCashAmount is true.
            If f.SaveNewStartingCashAmount Then Options.DrawerStartingAmount = f.DrawerStartingAmount
        End Using
        Assert.Equal(150D, Options.DrawerStartingAmount)

        ' The drawer is opened with no arguments, and the row below is checked for the user set in
        ' Options.
        Dim id As Integer = New DrawerLogic().InsertOpenDrawer()
        Dim open As DataRow = New DrawerLogic().SelectOpenDrawer(Options.TerminalId).Rows.Cast(Of DataRow)().Single()
        Assert.Equal(id, CInt(open("DrawerId")))
        ' Terminal id 0 still returns this drawer, and its TerminalDescr holds the machine name
        ' rather than the Front description set in Options.
        Assert.Equal({"admin", Environment.MachineName}, {open("UserName").ToString, New DrawerLogic().SelectOpenDrawer(0).Rows(0)("TerminalDescr").ToString})
    End Sub

    <Fact>
    Public Sub CashDrawerAdjustment_EachType_IsTotalledForTheDrawer()
        NewStore("drwadj")
        Dim id As Integer = New DrawerLogic().InsertOpenDrawer()
        ' Add Cash appears twice so that its total is a sum: 50 + 5.25 = 55.25 over 2 entries.
        For Each adj In {("Add Cash", "50"), ("Remove Cash", "20"), ("Cash Check", "30"), ("Add Cash", "5.25")}
            Using f As New CashDrawerAdjustment
                f.DecimalPlaces = 2
                f.Show()
                ' The type is set after Show, and the typed text is read back through Amount, so
                ' the saved values are the form's own.
                f.AdjustmentType = adj.Item1
                Ui.Find(Of TextBox)(f, "txtAdjustmentAmount").Text = adj.Item2
                Assert.True(New DrawerLogic().InsertDrawerAdjustment(id, f.AdjustmentType, f.Amount) > 0)
            End Using
        Next
        ' No Sale carries no amount and bypasses the form, but it still counts once.
        Call New DrawerLogic().InsertDrawerAdjustment(id, "No Sale", 0D)

        ' Totals are keyed by type description, so ToDictionary throws on a duplicate and a
        ' missing type fails its lookup below.
        Dim totals = New DrawerLogic().SelectDrawerAdjustmentTotals(id).Rows.Cast(Of DataRow)().ToDictionary(
            Function(r) r("AdjustmentTypeDescr").ToString, Function(r) (CDec(r("Amount")), CInt(r("AdjustmentTypeCount"))))
        Assert.Equal((55.25D, 2), totals("Add Cash"))
        Assert.Equal((20D, 1), totals("Remove Cash"))
        Assert.Equal((30D, 1), totals("Cash Check"))
        Assert.Equal((0D, 1), totals("No Sale"))
    End Sub

    ' Sales paid by cash (with change), check and credit plus the adjustments give the expected amount per
    ' tender; the counted drawer is closed with them and the X-out printed on the receipt printer.
    <Fact>
    Public Sub CashDrawerRecon_CountMatchingTheSales_ClosesTheDrawerAndPrintsTheXOut()
        NewStore("drwclose")
        Dim id As Integer = New DrawerLogic().InsertOpenDrawer()
        Sell(5, "CASH", TransactionPayment.PaymentTypeEnum.Cash, 20D)      ' 10.75, change 9.25
        Sell(2, "CHECK", TransactionPayment.PaymentTypeEnum.Check, 4.3D)
        Sell(3, "CREDIT", TransactionPayment.PaymentTypeEnum.Credit, 6.45D)
        Dim logic As New DrawerLogic
        ' The cash effect nets to 50 - 20 - 30 = 0, so expected cash stays at the 10.75 of cash
        ' sales, while the 30 cashed check raises expected checks to 4.30 + 30 = 34.30.
        logic.InsertDrawerAdjustment(id, "Add Cash", 50D)
        logic.InsertDrawerAdjustment(id, "Remove Cash", 20D)
        logic.InsertDrawerAdjustment(id, "Cash Check", 30D)
        logic.InsertDrawerAdjustment(id, "No Sale", 0D)
        ' The X-out goes to the receipt printer with drawer opening allowed, so the log can show
        ' that closing prints the report without kicking the drawer.
        Options.ReportPrintXoutReport = Options.PrintOptions.Print
        Options.ReportPrintTo = Options.PrintTo.Receipt_Printer
        Options.PrinterDriver = "POSX_or_EPSON_Windows_Driver"
        Options.PrinterDeviceName = "TM-T88"
        Options.PrinterDrawerPulse = "B_100ms"
        Options.PrinterDrawerOpen = True

        ' 100.00 starting + 10.75 cash expected; 34.30 in checks; credit is prefilled.
        Dim said As List(Of String) = CountAndClose(
            Sub(f)
                ' The count is 1 x 100 + 1 x 10 + 3 x 0.25 = 110.75, exactly the 100.00 starting
                ' cash plus 10.75 of expected cash.
                Ui.Find(Of TextBox)(f, "txt100Qty").Text = "1"
                Ui.Find(Of TextBox)(f, "txt10Qty").Text = "1"
                Ui.Find(Of TextBox)(f, "txt025Qty").Text = "3"
                ' A single check entry of 34.30 matches 4.30 sold plus 30.00 cashed, and
                ' btnAddCheck adds it to the form.
                Ui.Find(Of TextBox)(f, "txtCheckAmount").Text = "34.30"
                Ui.Click(f, "btnAddCheck")
            End Sub)

        ' No message was raised during the close.
        Assert.Equal(New String() {}, said.ToArray())
        ' Closing clears the shared DrawerOpen flag as well as the open-drawer row.
        Assert.False(Options.DrawerOpen)
        Assert.Equal(0, New DrawerLogic().SelectOpenDrawer(Options.TerminalId).Rows.Count)
        Dim row As DataRow = Closed()
        ' With a matching count, actual equals received for each tender: 10.75 cash, 34.30 check
        ' and 6.45 credit.
        Assert.Equal({10.75D, 34.3D, 6.45D}, {CDec(row("CashActual")), CDec(row("CheckActual")), CDec(row("CreditActual"))})
        Assert.Equal({10.75D, 34.3D, 6.45D}, {CDec(row("CashReceived")), CDec(row("CheckReceived")), CDec(row("CreditReceived"))})
        ' Three sales total 10.75 + 4.30 + 6.45 = 21.50.
        Assert.Equal({3D, 21.5D, 100D}, {CDec(row("SalesCount")), CDec(row("SalesAmount")), CDec(row("StartingCash"))})
        ' Each adjustment type lands in its own count and amount columns, and No Sale has only a
        ' count.
        Assert.Equal({1D, 50D, 1D, 20D, 1D, 30D, 1D}, {CDec(row("AddCashCount")), CDec(row("AddCashAmount")), CDec(row("RemoveCashCount")),
                     CDec(row("RemoveCashAmount")), CDec(row("CashedChecksCount")), CDec(row("CashedChecksAmount")), CDec(row("NoSalesCount"))})

        Dim printed As String() = File.ReadAllLines(_deviceLog)
        ' The Terminal line uses TerminalDescr from Options, and the Actual line shows cash to two
        ' decimals.
        Assert.Contains("Printer TM-T88: TEXT Terminal:  Front", printed)
        Assert.Contains("Printer TM-T88: TEXT          Actual:          10.75", printed)
        ' Drawer opening is allowed in Options, yet printing the X-out must not open the drawer.
        Assert.DoesNotContain(printed, Function(l) l.Contains("DRAWER"))
    End Sub

    ' Add Cash raises the expected cash, Remove Cash lowers it, Cash Check moves it to the checks, No Sale
    ' leaves both alone.
    <Theory>
    <InlineData("Add Cash", 50, 50, 0)>
    <InlineData("Remove Cash", 20, -20, 0)>
    <InlineData("Cash Check", 30, -30, 30)>
    <InlineData("No Sale", 0, 0, 0)>
    Public Sub CashDrawerRecon_AdjustmentTypes_MoveTheExpectedCash(type As String, amount As Decimal, cash As Decimal, check As Decimal)
        NewStore("drwrule")
        Dim id As Integer = New DrawerLogic().InsertOpenDrawer()
        ' With one adjustment and no sales, the expected movement comes from the adjustment alone.
        Call New DrawerLogic().InsertDrawerAdjustment(id, type, amount)

        ' The count holds only the 100.00 starting cash, yet no message is expected, and
        ' CashActual carries the adjustment's movement: Remove Cash 20 gives -20, and Cash Check
        ' 30 gives -30 cash and +30 check.
        Assert.Empty(CountAndClose(Sub(f) Ui.Find(Of TextBox)(f, "txt100Qty").Text = "1"))
        Assert.Equal({cash, check}, {CDec(Closed()("CashActual")), CDec(Closed()("CheckActual"))})
    End Sub

    ' A short count shows over/short per tender on the X-out, the drawer staying shut.
    <Fact>
    Public Sub CashDrawerRecon_ShortCount_PrintsOverShortPerTenderOnTheReceiptPrinter()
        NewStore("drwshort")
        Call New DrawerLogic().InsertOpenDrawer()
        ' An exact cash tender of 10.75 for 5 GUM makes expected cash 110.75 and expected checks
        ' 4.30.
        Sell(5, "CASH", TransactionPayment.PaymentTypeEnum.Cash, 10.75D)
        Sell(2, "CHECK", TransactionPayment.PaymentTypeEnum.Check, 4.3D)
        Options.ReportPrintXoutReport = Options.PrintOptions.Print
        Options.ReportPrintTo = Options.PrintTo.Receipt_Printer
        ' This test uses the OPOS driver, where the matching-count test used the Windows driver,
        ' so the X-out is also printed through the OPOS path.
        Options.PrinterDriver = "OPOS_Driver"
        Options.PrinterOPOSDeviceName = "Unit1"
        Options.PrinterDeviceName = "None"
        Options.PrinterDrawerPulse = "B_100ms"
        Options.PrinterDrawerOpen = True

        Assert.Empty(CountAndClose(
            Sub(f)
                ' The count is 100 + 5 + 0.75 = 105.75 of cash against 110.75 expected, plus one
                ' 4.00 check against 4.30.
                Ui.Find(Of TextBox)(f, "txt100Qty").Text = "1"
                Ui.Find(Of TextBox)(f, "txt5Qty").Text = "1"
                Ui.Find(Of TextBox)(f, "txt025Qty").Text = "3"
                Ui.Find(Of TextBox)(f, "txtCheckAmount").Text = "4"
                Ui.Click(f, "btnAddCheck")
            End Sub))

        Dim log As String() = File.ReadAllLines(_deviceLog)
        ' Each Over/Short line ends in its amount, so splitting on ':' and taking the last piece
        ' isolates the figure.
        Dim overShort As String() = log.Where(Function(l) l.Contains("Over/Short:")).Select(Function(l) l.Split(":"c).Last().Trim()).ToArray()
        ' The order is cash, check, credit, total: -5.00, -0.30, 0.00 (there were no credit sales)
        ' and -5.30.
        Assert.Equal({"-5.00", "-0.30", "0.00", "-5.30"}, overShort)
        Assert.DoesNotContain(log, Function(l) l.Contains("DRAWER"))
    End Sub
End Class
