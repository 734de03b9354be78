' Drives the sale screen end to end. OpenRegister builds a new store with a tax and two items,
' then shows the form. Scan, Key, Tool and Tender act through the form's key handling or buttons,
' each wrapped in Run, which passes opened dialogs to the answer callbacks in order and fails on
' any dialog left unanswered. Pad, Msg and Click build those callbacks, and Msg collects message
' texts in _shown for later asserts. Results are read back through the private _TranLogic field,
' on-screen labels, the device log file and row counts. Every readable, writable, non-indexed
' static Options property is captured in the constructor and restored in Dispose, so option
' changes stay within one test.
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports CalteTia.Business.Input.Forms
Imports POS.GlobalObjects
Imports POS.GlobalObjects.Data
Imports POS.GlobalObjects.GuiLogic
Imports POS.Inventory.Data
Imports POS.SalesTax.Data
Imports POS.Transaction.Data

' 004's sale screen (CashFootprintPOS) selling as a cashier does: keys and buttons on the shown form, each
' dialog it opens answered as it appears, on the SQL Server stand-in; receipts and drawer kicks go to the
' printer stand-in, which records them to POS_DEVICE_LOG.
<Collection("Database")>
Public Class PosSellingTests
    Implements IDisposable

    Private ReadOnly _deviceLog As String = Path.Combine(Path.GetTempPath(), "pos_selling_" & Guid.NewGuid().ToString("N") & ".log")
    ''' <summary>
    ''' Snapshot of Options' settable static properties, taken when the test instance is created,
    ''' before any test body runs.
    ''' </summary>
    Private ReadOnly _saved As Dictionary(Of PropertyInfo, Object)
    ''' <summary>
    ''' Message texts from every Msg answer in the test, kept in the order shown. Tests index into
    ''' it, so a dialog added or removed would shift later indexes.
    ''' </summary>
    Private ReadOnly _shown As New List(Of String)
    Private _pos As POS.CashFootprintPOS

    Public Sub New()
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", _deviceLog)
        ' Indexed properties and read-only or write-only ones are excluded, since they cannot be
        ' read back and set with no arguments.
        _saved = GetType(Options).GetProperties(BindingFlags.Public Or BindingFlags.Static).
            Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0).
            ToDictionary(Function(p) p, Function(p) p.GetValue(Nothing))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Detaches the grid's data source, then hides and disposes the form. This runs only if
        ' OpenRegister created one.
        If _pos IsNot Nothing Then Grid().DataSource = Nothing : _pos.Hide() : _pos.Dispose()
        For Each kv In _saved
            ' Puts back each captured value, including options a test set before OpenRegister,
            ' such as AcceptEBT.
            kv.Key.SetValue(Nothing, kv.Value)
        Next
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", Nothing)
        If File.Exists(_deviceLog) Then File.Delete(_deviceLog)
    End Sub

    ' A fresh store signed in with the given permissions, a 10% tax, APPLE at 10.00 (cost 4.00) and the
    ' weighed, EBT-qualified 000777 at 2.40 a pound, then the sale screen shown.
    Private Sub OpenRegister(prefix As String, ParamArray permissions As String())
        Maintenance.UseNewStore(prefix)
        Options.TerminalId = OptionsLogic.InsertTerminal()
        Options.TerminalDescr = "Front" : Options.UserName = "admin"
        ' Two decimal places give labels such as "17.60". Quantities are shown with none.
        Options.DecimalPlaces = 2 : Options.QuantityDecimalPlaces = 0
        ' Session and drawer start closed, so the first scan must open them, as the cash-sale test
        ' checks.
        Options.SessionOpen = False : Options.DrawerOpen = False : Options.PromptStartingAmount = False
        ' With PrinterDrawerOpen on, a cash sale writes "DRAWER OPEN" to the device log.
        Options.PrinterDriver = "POSX_or_EPSON_Windows_Driver" : Options.PrinterDeviceName = "Receipt" : Options.PrinterDrawerOpen = True
        Options.PolePortName = "None" : Options.MerchantProcessorType = "None"
        Options.ScannerRWBIsActive = True : Options.ScannerRWBPLULength = 6 : Options.ScannerRWBPriceStart = 7 : Options.ScannerRWBPriceLength = 5
        ' Only POS is added here, not LOGIN as in the menu tests.
        Options.UserPermissionCollection = permissions.Concat({"POS"}).ToDictionary(Function(k) k, Function(k) True)
        Dim taxId As Integer = New SalesTaxLogic().InsertSalesTax(0, "State", 10D)
        Dim typeId As Integer = CInt(POS.Inventory.GuiLogic.ItemTypeGuiLogic.SelectItemTypes().Select("TypeDescr = 'Single Item'")(0)("TypeId"))
        ' APPLE sells at 10.00 under the 10% tax.
        Call New ItemLogic().InsertItem("APPLE", "", "Apple", 50, 0, 0, True, True, False, 10D, 4D, False, False, False, taxId, typeId)
        ' 000777 sells at 2.40 per unit. Scanned with an embedded price, it becomes a weighed
        ' line.
        Call New ItemLogic().InsertItem("000777", "", "Ham per lb", 50, 0, 0, True, True, True, 2.4D, 1D, False, False, False, taxId, typeId)
        _pos = New POS.CashFootprintPOS()
        _pos.Show()
    End Sub

    ' --- driving the screen ---

    Private Sub Key(k As Keys, ParamArray answers As Action(Of Form)())
        ' ProcessCmdKey is protected, so it is invoked by reflection. Shortcut keys then go
        ' through the form's own key handler with an empty Message.
        Run(Sub() GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(_pos, {New Message(), k}), answers)
    End Sub

    Private Sub Scan(sku As String, ParamArray answers As Action(Of Form)())
        Dim box = Ui.Find(Of SearchTextBox)(_pos, "txtItemSearch")
        box.Text = sku
        ' The search box must be the active control for Enter to be taken as a scan.
        _pos.ActiveControl = box
        Key(Keys.Enter, answers)
    End Sub

    Private Sub Tool(name As String, ParamArray answers As Action(Of Form)())
        Run(Sub() Maintenance.Tool(_pos, name), answers)
    End Sub

    ' Tenders other than cash and credit sit in the panel the Other button opens.
    Private Sub Tender(name As String, ParamArray answers As Action(Of Form)())
        ' The Other panel is opened before Run starts, so only dialogs from the tender button
        ' itself are matched to answers.
        Ui.Click(_pos, "btnOtherTenderTypes")
        Run(Sub() Ui.Click(_pos, name), answers)
    End Sub

    ' Runs body and hands each dialog that opens meanwhile to the next answer, in order.
    Private Sub Run(body As Action, answers As Action(Of Form)())
        Dim i As Integer = 0
        Dim extra As String = Nothing
        Ui.WhileOpen(Sub(f)
                         ' A surplus dialog is cancelled and its title and text are kept, so the
                         ' failure shows what appeared instead of an index error.
                         If i >= answers.Length Then extra = f.Text & ": " & Ui.Answer(f, DialogResult.Cancel) : Return
                         answers(i)(f)
                         i += 1
                     End Sub, body)
        ' Any unexpected dialog fails here, and too few dialogs fail on the next line.
        Assert.Null(extra)
        Assert.Equal(answers.Length, i)
    End Sub

    Private Function Pad(amount As Decimal, Optional check As Action(Of NumberPad) = Nothing) As Action(Of Form)
        Return Sub(f)
                   Dim p = DirectCast(f, NumberPad)
                   ' The check runs before Amount is overwritten, so it sees the pad's pre-filled
                   ' amount and limits.
                   If check IsNot Nothing Then check(p)
                   p.Amount = amount
                   ' Setting DialogResult closes the modal pad and accepts the amount.
                   p.DialogResult = DialogResult.OK
               End Sub
    End Function

    Private Function Msg(result As DialogResult) As Action(Of Form)
        Return Sub(f) _shown.Add(Ui.Answer(f, result))
    End Function

    Private Shared Function Click(ParamArray names As String()) As Action(Of Form)
        Return Sub(f)
                   For Each n In names
                       ' Clicks the named buttons in order on the same form. The receipt dialog
                       ' takes several clicks before Continue closes it.
                       Ui.Click(f, n)
                   Next
               End Sub
    End Function

    Private ReadOnly Property Tran As TransactionLogic
        Get
            ' Reading the private field by reflection returns Nothing once no sale is open.
            Return DirectCast(GetType(POS.CashFootprintPOS).GetField("_TranLogic", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(_pos), TransactionLogic)
        End Get
    End Property

    Private Function Label(name As String) As String
        ' Trims the label text so asserts compare just the number or message.
        Return Ui.Find(Of Control)(_pos, name).Text.Trim()
    End Function

    Private Function Grid() As DataGridView
        Return Ui.Find(Of DataGridView)(_pos, "dgSaleItems")
    End Function

    Private Function DeviceLog() As String
        ' Tests that never printed have no file and get an empty string.
        Return If(File.Exists(_deviceLog), File.ReadAllText(_deviceLog), "")
    End Function

    Private Shared Function Count(sql As String) As Integer
        ' sql is whatever follows "dbo.", so it can carry a WHERE clause, as in the No Sale test.
        Return CInt(CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Execute_Command_ReturnDataTable(
            CalteTia.Business.DAL.GenericDbModel(Of SqlClient.SqlConnection).Create_Command("SELECT COUNT(*) AS N FROM dbo." & sql, CommandType.Text)).Rows(0)("N"))
    End Function

    ' --- jobs ---

    <Fact>
    Public Sub Sale_TypedAndWeighedItems_PaidInCash_IsSavedPrintedAndFollowedUp()
        OpenRegister("sell_cash")
        Scan("APPLE")
        ' The first scan opened both the session and the drawer.
        Assert.True(Options.SessionOpen AndAlso Options.DrawerOpen)
        ' 2 + PLU 000777 + 0 + price 00600: 6.00 of ham at 2.40 a pound.
        Scan("200077700600")
        ' The embedded price is read as 6.00, and 6.00 / 2.40 gives the 2.5 quantity.
        Assert.Equal(2.5D, Tran.Items.Values.Single(Function(i) i.SKU = "000777").Quantity)
        ' APPLE 10.00 plus ham 6.00 is 16.00. Adding 10% tax gives 17.60.
        Assert.Equal("17.60", Label("lblTotal"))
        ' Process stays disabled until payment covers the total.
        Assert.False(Ui.Find(Of Button)(_pos, "btnProcessTransaction").Enabled)

        ' The cash pad opens pre-filled with the 17.60 total. Paying 20.00 leaves 2.40 change.
        Key(Keys.F9, Pad(20D, Sub(p) Assert.Equal(17.6D, p.Amount)))
        Assert.Equal("2.40", Label("lblChangeDue"))
        Assert.True(Ui.Find(Of Button)(_pos, "btnProcessTransaction").Enabled)

        ' F12 processes the sale. On the receipt dialog the test reprints, prints a gift receipt,
        ' then continues.
        Key(Keys.F12, Click("btnReprint", "btnGiftReceipt", "btnContinue"))
        Assert.Equal(1, Count("tblTransaction"))
        Dim log As String = DeviceLog()
        Assert.Contains("Printer Receipt: DRAWER OPEN", log)
        ' Original, reprint and gift receipt give three "Sale: #1" prints.
        Assert.Equal(3, Regex.Matches(log, "Sale: #1").Count)
        Assert.Null(Tran)
        ' After Continue the screen is reset to no transaction.
        Assert.Equal("Transaction#: Not Set", Label("lblTranId"))
    End Sub

    <Fact>
    Public Sub Scan_RefusesAnEmptySkuAndQuickAddsAnUnknownOne()
        ' INV allows the unknown-SKU prompt to open the quick item form.
        OpenRegister("sell_quick", "INV")
        ' A whitespace-only SKU is refused with one message.
        Scan("  ", Msg(DialogResult.OK))
        Assert.StartsWith("Please enter or scan", _shown(0))
        ' No match is offered for quick add (Yes). The item form is filled and saved. Because the
        ' new item has no stock, two stock warnings follow, both answered Yes.
        Scan("NEW1", Msg(DialogResult.Yes),
             Sub(f)
                 Ui.Find(Of TextBox)(f, "txtDescr").Text = "New thing"
                 Ui.Find(Of TextBox)(f, "txtSalesPrice").Text = "3.00"
                 Maintenance.Tool(f, "btnSave")
             End Sub,
             Msg(DialogResult.Yes), Msg(DialogResult.Yes))
        Assert.StartsWith("No matches found for Item Number/SKU: NEW1", _shown(1))
        Assert.StartsWith("This item is not in stock.", _shown(2))
        Assert.StartsWith("You do not have enough items in stock.", _shown(3))
        ' The added line uses the 3.00 price typed on the quick form.
        Assert.Equal(3D, Tran.Items.Values.Single().ActualSalesPrice)
    End Sub

    <Fact>
    Public Sub QuantityPriceAndDiscount_ChangeTheSelectedLine()
        OpenRegister("sell_change", "CHGPRC")
        Scan("APPLE")
        Dim line = Tran.Items.Values.Single()
        ' A zero quantity is refused: the pad, then the message.
        Key(Keys.F2, Pad(0D), Msg(DialogResult.OK))
        Assert.StartsWith("New Quantity must be", _shown(0))
        Key(Keys.F2, Pad(3D))
        Assert.Equal(3D, line.Quantity)
        ' Below the 4.00 cost without SELLBELOWCOST: the manager override is declined.
        Key(Keys.F3, Pad(3D), Msg(DialogResult.OK), Click("btnCancel"))
        Assert.Equal(10D, line.ActualSalesPrice)
        ' 8.00 is above cost and is accepted with no further dialog.
        Key(Keys.F3, Pad(8D))
        Assert.Equal(8D, line.ActualSalesPrice)
        Key(Keys.F4, Sub(f)
                         ' 25% down from 8.00 gives 6.00.
                         Ui.Find(Of RadioButton)(f, "IsPercent").Checked = True
                         Ui.Find(Of RadioButton)(f, "IsDown").Checked = True
                         Ui.Find(Of Control)(f, "txtDiscountAmount").Text = "25"
                         Ui.Click(f, "btnOK")
                     End Sub)
        Assert.Equal(6D, line.ActualSalesPrice)
        Key(Keys.F4, Sub(f)
                         ' A fixed 1.50 up from 6.00 gives 7.50.
                         Ui.Find(Of RadioButton)(f, "IsFixedAmount").Checked = True
                         Ui.Find(Of RadioButton)(f, "IsUp").Checked = True
                         Ui.Find(Of Control)(f, "txtDiscountAmount").Text = "1.50"
                         Ui.Click(f, "btnOK")
                     End Sub)
        Assert.Equal(7.5D, line.ActualSalesPrice)
        ' 3 × 7.50 is 22.50. Adding 10% tax gives 24.75.
        Assert.Equal("24.75", Label("lblTotal"))
    End Sub

    <Fact>
    Public Sub LinesNotesTypeAndTax_AreSetFromTheToolbar()
        OpenRegister("sell_lines")
        Scan("APPLE")
        Scan("APPLE")
        ' Two scans made two lines. Delete is confirmed with Yes, leaving one.
        Tool("btnDelete", Msg(DialogResult.Yes))
        Assert.Equal(1, Tran.Items.Count)
        ' The remaining row is selected so Detail edits that line.
        Grid().Rows(0).Selected = True
        Tool("btnDetail", Sub(f)
                              Ui.Find(Of TextBox)(f, "txtNotes").Text = "gift wrap"
                              Ui.Click(f, "btnOK")
                          End Sub)
        Assert.Equal("gift wrap", Tran.Items.Values.Single().Notes)
        ' F7 opens notes for the whole transaction, separate from the line notes set above.
        Key(Keys.F7, Sub(f)
                         Ui.Find(Of TextBox)(f, "txtNotes").Text = "call back"
                         Ui.Click(f, "btnOK")
                     End Sub)
        Assert.Equal("call back", Tran.Notes)

        Key(Keys.F6)
        ' With tax, 10.00 would be 11.00. After F6 the total is the untaxed 10.00.
        Assert.Equal("10.00", Label("lblTotal"))
        Key(Keys.F5)
        ' F5 switches the sale to a credit, and the credit tender button is disabled for it.
        Assert.Equal(TransactionLogic.TransactionTypeEnum.Credit, Tran.Type)
        Assert.False(Ui.Find(Of Button)(_pos, "btnTenderCredit").Enabled)
        ' A credit is processed only with no change due.
        Key(Keys.F9, Pad(12D))
        Assert.False(Ui.Find(Of Button)(_pos, "btnProcessTransaction").Enabled)
        Key(Keys.F9, Pad(10D))
        Assert.True(Ui.Find(Of Button)(_pos, "btnProcessTransaction").Enabled)
    End Sub

    <Fact>
    Public Sub Customer_IsAttachedAndStoreCreditIsCappedAtItsBalance()
        OpenRegister("sell_cust")
        ' Customer C100 has a 5.00 balance, less than the 11.00 sale total, so the balance is the
        ' limit.
        Call New POS.Customer.Data.CustomerLogic().InsertCustomer("Pat Smith", "C100", "", 5D, "", "", "", "", "", "", "", "", "")
        Scan("APPLE")
        Dim box = Ui.Find(Of SearchTextBox)(_pos, "txtCustSearch")
        ' The Validating handler is called directly by reflection with a fresh CancelEventArgs, as
        ' if focus had left the box.
        Dim validate = Sub() GetType(POS.CashFootprintPOS).GetMethod("txtCustSearch_Validating", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(_pos, {box, New System.ComponentModel.CancelEventArgs()})
        box.Text = "C999"
        ' The unknown-number message is answered No, so no customer is attached.
        Run(validate, {Msg(DialogResult.No)})
        Assert.StartsWith("No matches found for a customer with the number 'C999'", _shown(0))
        Assert.Null(Tran.Customer)
        box.Text = "C100"
        ' No answers are given, so any dialog here fails the test.
        Run(validate, {})
        Assert.Equal("C100", Tran.Customer.CustomerNumber)

        ' Both the pad's maximum and its pre-filled amount equal the 5.00 balance.
        Tender("btnTenderStore_Credit", Pad(5D, Sub(p) Assert.Equal({5D, 5D}, {p.MaxAmount, p.Amount})))
        Assert.Equal(5D, Tran.Payments("STORE_CREDIT").Amount)
        ' Clearing the customer takes the store credit back off.
        box.Text = ""
        Run(validate, {})
        Assert.Null(Tran.Customer)
        Assert.False(Tran.Payments.ContainsKey("STORE_CREDIT"))
    End Sub

    <Fact>
    Public Sub Ebt_IsCappedAtTheQualifiedTotalAndExemptsThoseItemsFromTax()
        ' Set before OpenRegister, while still restored afterwards from the constructor's
        ' snapshot.
        Options.AcceptEBT = True
        OpenRegister("sell_ebt")
        Scan("APPLE")
        Scan("200077700600")
        Assert.Equal("17.60", Label("lblTotal"))
        ' The EBT pad's maximum is the qualified total from the transaction.
        Tender("btnTenderEBT", Pad(6D, Sub(p) Assert.Equal(Tran.QualifiedEBTTotal, p.MaxAmount)))
        ' Paying by EBT drops 0.60 of tax on the ham, so 17.60 becomes 17.00. 17.00 − 6.00 leaves
        ' 11.00.
        Assert.Equal("17.00", Label("lblTotal"))
        Assert.Equal("11.00", Label("lblRemainingBalance"))
    End Sub

    <Fact>
    Public Sub Process_AsksTheCheckNumberAndTakesTheCardByHand()
        OpenRegister("sell_card")
        Scan("APPLE")
        ' F11 and F10 add 5.00 and 6.00 tenders, which together cover the 11.00 total.
        Key(Keys.F11, Pad(5D))
        Key(Keys.F10, Pad(6D))
        ' Processing first asks for a check number (given blank), then a manual card entry, then
        ' the receipt dialog's Continue.
        Key(Keys.F12,
            Sub(f)
                f.Controls.OfType(Of TextBox)().Single().Text = " "
                f.DialogResult = DialogResult.OK
            End Sub,
            Sub(f)
                Ui.Find(Of TextBox)(f, "txtCardNumber").Text = "4242"
                Ui.Find(Of TextBox)(f, "txtAuthCode").Text = "AUTH1"
                f.DialogResult = DialogResult.OK
            End Sub,
            Click("btnContinue"))
        Dim saved As New TransactionLogic()
        ' Reloads the saved transaction with number 1 from the database, so the asserts read
        ' stored values.
        saved.GetTransaction(CInt(saved.SelectTransaction_ByTransactionNumber(1, 0, True).Rows(0)("TransactionId")), False)
        ' The blank check number is stored as "Not Set".
        Assert.Equal("Not Set", saved.Payments("CHECK").PaymentNumber)
        Assert.Equal({"4242", "AUTH1"}, {saved.Payments("CREDIT").PaymentNumber, saved.Payments("CREDIT").PaymentAuthCode})
        ' A credit card payment prints a merchant copy too.
        Assert.Equal(2, Regex.Matches(DeviceLog(), "Sale: #1").Count)
    End Sub

    <Fact>
    Public Sub Process_ChargesTheCardThroughThePayLinkDllAndStopsOnADecline()
        OpenRegister("sell_paylink")
        Options.MerchantProcessorType = "Assure Secure Processing"
        Options.MerchantVTDllFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PayLink.dll")
        ' The lines written to this file decide the charge outcome, as the decline and approval
        ' below show.
        Dim control As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PayLinkStandIn.control")
        Scan("APPLE")
        Key(Keys.F10, Pad(11D))
        File.WriteAllLines(control, {"card=4111111111111111"})
        ' The decline message is answered OK, and no transaction is saved.
        Key(Keys.F12, Msg(DialogResult.OK))
        Assert.Equal("Card Declined: DECLINED", _shown(0))
        Assert.Equal(0, Count("tblTransaction"))
        File.WriteAllLines(control, {"card=4111111111111111", "approve=true"})
        ' With approve=true the charge goes through and the receipt dialog opens.
        Key(Keys.F12, Click("btnContinue"))
        Assert.Equal(1, Count("tblTransaction"))
        ' The receipt carries the card's last four digits.
        Assert.Contains("1111", DeviceLog())
        File.Delete(control)
    End Sub

    <Fact>
    Public Sub HeldSale_IsReopenedFromTheOpenDialog()
        OpenRegister("sell_hold")
        ' Save and Open work only with EnableTranSave on.
        Options.EnableTranSave = True
        Scan("APPLE")
        Tool("btnSave", Msg(DialogResult.OK))
        ' After saving, the screen clears and there is no open sale.
        Assert.Equal("Transaction saved.", _shown(0))
        Assert.Null(Tran)
        Tool("btnOpen", Sub(f)
                            Dim dg = Ui.Find(Of PagedDataGridView)(f, "PagedDataGridView1").DataGridViewEx
                            ' Waits until the held sales have loaded into the grid before
                            ' selecting the first one.
                            Ui.PumpUntil(Function() dg.Rows.Count > 0)
                            dg.Rows(0).Selected = True
                            Ui.Click(f, "btnOK")
                        End Sub)
        Assert.Equal("APPLE", Tran.Items.Values.Single().SKU)
        ' Reopened APPLE at 10.00 plus 10% tax gives 11.00.
        Assert.Equal("11.00", Label("lblTotal"))
        ' A held sale is not written to tblTransaction.
        Assert.Equal(0, Count("tblTransaction"))
    End Sub

    <Fact>
    Public Sub NoSale_OpensTheDrawerAndRecordsIt()
        OpenRegister("sell_nosale", "NOSALE")
        ' With session and terminal closed, a prompt appears. Yes lets No Sale go ahead and open
        ' the drawer.
        Tool("btnNoSale", Msg(DialogResult.Yes))
        Assert.StartsWith("The store session and terminal are not open.", _shown(0))
        Assert.Contains("Printer Receipt: DRAWER OPEN", DeviceLog())
        Assert.Equal(1, Count("tblDrawerAdjustment WHERE AdjustmentTypeDescr = 'No Sale'"))
    End Sub

    <Fact>
    Public Sub TenderLayout_FollowsTheAcceptedTenders()
        OpenRegister("sell_layout")
        Dim btn = Function(n As String) Ui.Find(Of Button)(_pos, "btnTender" & n)
        ' Credit's position is kept so the test can see which button takes that slot.
        Dim creditSlot As System.Drawing.Point = btn("Credit").Location
        Options.AcceptCredit = False : Options.AcceptCheck = True : Options.AcceptStore_Credit = False
        Options.AcceptEBT = False : Options.AcceptGift_Card = False : Options.AcceptTrade_In = False
        ' MovePaymentButtons re-lays out the tender buttons from the current Accept options.
        _pos.MovePaymentButtons()
        Assert.Equal({True, False, True}, {btn("Cash").Visible, btn("Credit").Visible, btn("Check").Visible})
        ' With credit hidden, Check moves up into credit's slot.
        Assert.Equal(creditSlot, btn("Check").Location)
        ' With only cash and check accepted, the Other button is hidden.
        Assert.False(Ui.Find(Of Button)(_pos, "btnOtherTenderTypes").Visible)

        Options.AcceptCredit = True : Options.AcceptStore_Credit = True : Options.AcceptEBT = True
        Options.AcceptGift_Card = True : Options.AcceptTrade_In = True
        _pos.MovePaymentButtons()
        Dim panel = Ui.Find(Of Control)(_pos, "pnlOtherTenderTypes")
        Assert.Equal({True, True}, {btn("Credit").Visible, Ui.Find(Of Button)(_pos, "btnOtherTenderTypes").Visible})
        Assert.Equal(creditSlot, btn("Credit").Location)
        ' With every tender accepted, all five extra tenders are moved into the Other panel.
        Assert.All({"Check", "Store_Credit", "EBT", "Gift_Card", "Trade_In"}, Sub(n) Assert.Same(panel, btn(n).Parent))
    End Sub
End Class
