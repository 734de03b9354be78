' Runs the point-of-sale form's item entry, quantity and price changes, and screen refresh. A
' scanned or typed SKU goes through ValidateThenAddItemToGrid, which checks the store session and
' cash drawer, may pull an embedded price out of the code, and looks the item up (offering a quick
' add when none matches). AddItemToGrid then builds a TransactionItem, asking for quantity and
' price as the item row requires, with stock and below-cost checks that can abort the add. The
' shared _TranLogic object holds the transaction. UpdateScreen and EnableToolbarButtonsAndMenu
' repaint totals and button states from it, and treat Nothing as "no transaction in progress".
Imports POS.Transaction.Data.TransactionLogic
Imports POS.Transaction.Objects.TransactionPayment
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects
Imports POS.GlobalObjects.GuiLogic
Imports POS.Attributes
Imports POS.Transaction.Data
Imports POS.Transaction.Objects

Partial Public Class CashFootprintPOS
    Inherits System.Windows.Forms.Form

#Region "Transaction Functions"

    Private Sub ValidateThenAddItemToGrid(ByVal SKU As String)
        ' Whitespace-only input is rejected before the session and drawer checks, so those checks
        ' never show a message for an empty scan.
        If SKU.Trim() = "" Then
            MessageBoxEx.Show("Please enter or scan an item number/sku to add to the list.", "Invalid Entry", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtItemSearch.MarkSearchAsBad()
            Exit Sub
        End If

        If Not OpenSession() Then
            MessageBoxEx.Show("Transaction can not be started until the store has been opened.", "Store Not Open", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtItemSearch.MarkSearchAsBad()
            Exit Sub
        End If

        If Not OpenDrawer() Then
            MessageBoxEx.Show("Transaction can not be started until the cash drawer starting amount has been established.", _
                        "Cash Drawer Not Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtItemSearch.MarkSearchAsBad()
            Exit Sub
        End If

        Dim ItemDT As DataTable, isRWB As Boolean = False, rwbPrice As Decimal = 0, L As Inventory.Data.ItemLogic

        ' With the scanner option active, a 12-digit code starting with "2" or a 13-digit code
        ' starting with "02" carries a price in the positions that Options sets. The price digits
        ' are read before SKU is cut down to its PLU part, because the cut removes them. Example:
        ' price digits "01234" with DecimalPlaces = 2 give 1234 / 10^2 = 12.34.
        If Options.ScannerRWBIsActive Then
            If (SKU.Length = 12 AndAlso SKU.StartsWith("2")) OrElse (SKU.Length = 13 AndAlso SKU.StartsWith("02")) Then
                isRWB = True
                rwbPrice = CDec(Integer.Parse(SKU.Substring(Options.ScannerRWBPriceStart, Options.ScannerRWBPriceLength))) / CDec(10 ^ Options.DecimalPlaces)
                ' The one-character or two-character prefix is skipped, so the PLU starts right
                ' after it in either layout.
                If SKU.Length = 12 AndAlso SKU.StartsWith("2") Then
                    SKU = SKU.Substring(1, Options.ScannerRWBPLULength)
                Else
                    SKU = SKU.Substring(2, Options.ScannerRWBPLULength)
                End If
            End If
        End If

        L = New Inventory.Data.ItemLogic()
        ItemDT = LookupItem(SKU, L)

        ' No match means LookupItem has already told the user and marked the search box, so the
        ' method exits quietly here.
        If ItemDT Is Nothing OrElse ItemDT.Rows.Count <= 0 Then
            Exit Sub
        End If

        ' Several matches open a picker, and the chosen SKU re-enters this method. The session,
        ' drawer and embedded-price checks therefore run again on that SKU.
        If ItemDT.Rows.Count > 1 Then
            Dim iSearch = New Inventory.ItemSearch(ItemDT)
            If iSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ValidateThenAddItemToGrid(iSearch.SelectedItem.SKU)
            End If
            iSearch.Dispose()
        Else
            AddItemToGrid(ItemDT.Rows(0), isRWB, rwbPrice)
        End If

    End Sub

    ''' <summary>
    ''' Returns the matching rows, or Nothing after marking the search as bad. On a miss it offers a
    ''' quick add, which needs INV permission or a manager login. After a successful add it calls
    ''' itself with accessGranted = True, so the permission prompt is not repeated.
    ''' </summary>
    Private Function LookupItem(ByVal SKU As String, ByRef itemLogic As Inventory.Data.ItemLogic, Optional accessGranted As Boolean = False) As DataTable

        Dim ItemDT As DataTable = itemLogic.SelectItemSearch(SKU, True)

        If ItemDT Is Nothing OrElse ItemDT.Rows.Count = 0 Then
            If MessageBoxEx.Show("No matches found for Item Number/SKU: " & SKU & vbNewLine & vbNewLine & "Would you like to add it?", _
                           "Item Not Found", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                If accessGranted = False _
                    AndAlso Options.UserPermissionGranted("INV") = False _
                    AndAlso IsManagerAuthorizationGranted({"LOGIN", "INV"}) = False Then
                    ' Cancelling, permission refusal and a failed add all end at the label below,
                    ' which marks the search bad and returns Nothing.
                    GoTo DeinedAddItemToDatabase
                End If

                Dim Inv As Inventory.Inventory = Nothing

                Try
                    Inv = New Inventory.Inventory(True)
                    Inv.QuickAddItemSKU = SKU
                    If Inv.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The recursive lookup runs inside the Try, so the quick-add form is
                        ' disposed in Finally only after the new item has been searched again.
                        Return LookupItem(SKU, itemLogic, True)
                    Else
                        GoTo DeinedAddItemToDatabase
                    End If
                Catch ex As Exception
                    GlobalObjects.ExceptionHandler.HandleDataException(ex)
                    GoTo DeinedAddItemToDatabase
                Finally
                    If Inv IsNot Nothing Then Inv.Dispose()
                End Try

            End If
DeinedAddItemToDatabase:
            txtItemSearch.MarkSearchAsBad()
            Return Nothing
        Else
            Return ItemDT
        End If

    End Function

#End Region

#Region "Change Quantity Functions"

    ''' <summary>
    ''' Allows the add when the SKU's total in the transaction stays within stock, and otherwise
    ''' asks the user. ExistingQuantity is the line's old amount, so a changed line is not counted
    ''' twice. Example: 3 already in the sale, a line changed from 2 to 5, 6 on hand: 3 - 2 + 5 = 6
    ''' is not over 6, so no prompt.
    ''' </summary>
    Private Function VerifyQuantityForStockAlert(ByVal SKU As String, ByVal OnHandQuantity As Decimal, _
                                                 Optional ExistingQuantity As Decimal = 0, Optional NewQuantity As Decimal = 1, Optional Message As String = Nothing) As Boolean
        If _TranLogic.QuantityBySKU(SKU) - ExistingQuantity + NewQuantity > OnHandQuantity Then
            Dim PromtText As String
            If Message Is Nothing Then
                PromtText = "You do not have enough items in stock.  Do you want to add it to the list anyway?"
            Else
                PromtText = Message
            End If
            If MessageBoxEx.Show(PromtText, "Stock Alert", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                        Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the quantity to use, or throws "New Quantity was denied." AddItemToGrid relies on
    ''' that exception to cancel the add. Items that do not ask for a quantity get 1 after the stock
    ''' check.
    ''' </summary>
    Private Function AskForQuantity(ByRef drItmX As DataRow) As Decimal
        If CBool(drItmX("AskForQuantity").ToString()) Then
            Dim FindQty As CalteTia.Business.Input.Forms.NumberPad = New CalteTia.Business.Input.Forms.NumberPad(1, -1, Options.QuantityDecimalPlaces, Nothing, False, True)
            Try
                FindQty.Text = "Enter Quantity"
                ' Cancelling the pad or entering zero also falls through to the throw below, the
                ' same as a stock denial.
                If FindQty.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If FindQty.Amount > 0 Then
                        If Not VerifyQuantityForStockAlert(drItmX("SKU").ToString, Decimal.Parse(drItmX("OnHand").ToString), 0, FindQty.Amount) Then _
                            GoTo NewQuantityDenied
                        Return FindQty.Amount
                    Else
                        MessageBoxEx.Show("Quantity must be a number greater than zero.", "Invalid Entry", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Catch ex As Exception
            Finally
                FindQty.Dispose()
            End Try
' This throw sits outside the Try, so the Catch above does not swallow it and it reaches the
' caller.
NewQuantityDenied:
            Throw New System.Exception("New Quantity was denied.")
        Else
            If VerifyQuantityForStockAlert(drItmX("SKU").ToString, Decimal.Parse(drItmX("OnHand").ToString)) Then
                Return 1
            Else
                Throw New System.Exception("New Quantity was denied.")
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False when the item needs a typed price and the user cancels, enters zero or is
    ''' refused below-cost selling. It returns True at once for items that take their stored price.
    ''' </summary>
    Private Function AskForPrice(ByRef drItmX As DataRow, ByVal tranItem As TransactionItem) As Boolean
        If CBool(drItmX("AskForPrice").ToString()) Then
            Dim DefaultPrice As Decimal
            ' The pad starts at the price after the price-level discount.
            DefaultPrice = _TranLogic.CalculatePriceLevelDiscount(tranItem)
            Dim FindPrice As CalteTia.Business.Input.Forms.NumberPad = New CalteTia.Business.Input.Forms.NumberPad(DefaultPrice, -1, Options.DecimalPlaces, Nothing, False, True)
            Try
                FindPrice.Text = "Enter Price"
                If FindPrice.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If FindPrice.Amount > 0 Then
                        If Not AllowSellBelowCost(FindPrice.Amount, tranItem) Then
                            GoTo NewPriceDenied
                        End If
                        ' Automatic discount calculation stays on only if the cashier kept that
                        ' default price. A hand-typed price turns it off.
                        tranItem.CalculateDiscount = (DefaultPrice = FindPrice.Amount)
                        tranItem.ActualSalesPrice = FindPrice.Amount
                        Return True
                    Else
                        MessageBoxEx.Show("Price must be a number greater than zero.", "Invalid Entry", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Catch ex As Exception
            Finally
                FindPrice.Dispose()
            End Try
NewPriceDenied:
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Works in two stages. First, if both the global and item-level ask flags are set, a price
    ''' under average cost needs a confirmation. Then the user must hold SELLBELOWCOST permission or
    ''' get a manager override. A price equal to cost passes both stages.
    ''' </summary>
    Private Function AllowSellBelowCost(newSellPrice As Decimal, itmX As TransactionItem) As Boolean

        If newSellPrice < itmX.AvgCost Then
            If Options.AskSellBelowCost AndAlso itmX.AskSellBelowCost = True Then
                Dim AllowSellBelowCostRslt As DialogResult = MessageBoxEx.Show(String.Format("Are you sure you want to sell item '{0}' below cost?", _
                                                                                             itmX.SKU), "Sell Below Cost?", _
                                                                               MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If AllowSellBelowCostRslt <> Windows.Forms.DialogResult.Yes Then GoTo SellBelowCostDenied
            End If

        End If

        ' Reached also after a confirmed below-cost price, so confirming alone does not grant
        ' permission.
        If newSellPrice >= itmX.AvgCost OrElse Options.UserPermissionGranted("SELLBELOWCOST") Then
            Return True
        Else
            If MessageBoxEx.Show(String.Format("You do not have permission to sell items below cost.  Manager override is required." & vbNewLine & vbNewLine & "Click OK to override.", itmX.SKU), _
                                          "Manager Override Required", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = _
                                                Windows.Forms.DialogResult.OK Then
                If IsManagerAuthorizationGranted({"LOGIN", "SELLBELOWCOST"}) Then _
                    Return True
            End If
        End If

SellBelowCostDenied:
        Return False

    End Function

    ''' <summary>
    ''' Builds a transaction line from the item row and adds it. The order of steps matters: stock
    ''' prompt, then quantity, then price. Any refusal jumps to dontAddItem, which leaves the grid
    ''' unchanged and re-selects the search text.
    ''' </summary>
    Private Sub AddItemToGrid(ByVal drItmX As DataRow, ByVal isRWB As Boolean, ByVal rwbPrice As Decimal)
        ' Called before any _TranLogic member below is used.
        InitializeTransaction()

        ' The out-of-stock prompt applies only to items whose on-hand count is tracked
        ' automatically.
        If CBool(drItmX("AutoUpdateOnHand").ToString()) AndAlso Decimal.Parse(drItmX("OnHand").ToString()) <= 0 Then
            If MessageBoxEx.Show("This item is not in stock.  Do you want to add it to the list anyway?", "Stock Alert", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then GoTo dontAddItem
        End If

        Dim itmX As New TransactionItem
        itmX.SKU = drItmX("SKU").ToString()
        itmX.ItemId = Integer.Parse(drItmX("ItemId").ToString())
        itmX.OwnerItemId = Integer.Parse(drItmX("OwnerItemId").ToString())
        itmX.ItemDescr = drItmX("ItemDescr").ToString()
        itmX.OriginalSalesPrice = Decimal.Parse(drItmX("SalesPrice").ToString())
        itmX.ActualSalesPrice = itmX.OriginalSalesPrice
        itmX.AvgCost = Decimal.Parse(drItmX("AvgCost").ToString())
        itmX.SalesTaxId = Integer.Parse(drItmX("SalesTaxId").ToString())
        ' A non-zero SalesTaxId marks the item taxable, but only while the transaction itself is
        ' taxable.
        itmX.IsTaxable = If(_TranLogic.IsTaxable, CBool(drItmX("SalesTaxId").ToString()), False)
        itmX.IsEBTQualified = CBool(drItmX("IsEBTQualified").ToString())
        itmX.IsRWB = isRWB
        itmX.OnHand = Decimal.Parse(drItmX("OnHand").ToString())
        itmX.OnHandMin = Decimal.Parse(drItmX("OnHandMin").ToString())
        itmX.ShowOnReorderReport = CBool(drItmX("ShowOnReorderReport").ToString())
        itmX.AskSellBelowCost = CBool(drItmX("AskSellBelowCost").ToString())
        itmX.Quantity = 1

        If isRWB Then
            ' For embedded-price codes, quantity is the scanned price over the unit price.
            ' Example: 12.34 / 4.00 = 3.085. A zero unit price falls back to 1 to avoid dividing
            ' by zero.
            itmX.Quantity = If(itmX.OriginalSalesPrice = 0, 1, rwbPrice / itmX.OriginalSalesPrice)
        Else
            Try : itmX.Quantity = AskForQuantity(drItmX)
            Catch ex As Exception : GoTo dontAddItem
            End Try
        End If

        If Not AskForPrice(drItmX, itmX) Then
            GoTo dontAddItem
        End If

        ' Each add gets a fresh GUID key in _TranLogic.Items.
        Dim sKey As String = Guid.NewGuid().ToString()
        Dim updatedItem As TransactionItem
        If _TranLogic.Items.ContainsKey(sKey) AndAlso _TranLogic.Items(sKey).ActualSalesPrice = itmX.ActualSalesPrice Then
            updatedItem = _TranLogic.UpdateItem(sKey, _TranLogic.Items(sKey).Quantity + itmX.Quantity, TransactionLogic.ColumnTypeEnum.Quantity, True)
        Else
            updatedItem = _TranLogic.AddItem(sKey, itmX, True, True)
        End If

        ' The added line is treated as the grid's last row, which is scrolled into view, selected
        ' and styled below.
        dgSaleItems.FirstDisplayedScrollingRowIndex = dgSaleItems.RowCount - 1
        dgSaleItems.ClearSelection()
        dgSaleItems.Rows(dgSaleItems.RowCount - 1).Selected = True

        If isRWB Then
            ' Three decimals show fractional quantities such as 3.085.
            dgSaleItems.Rows(dgSaleItems.RowCount - 1).DefaultCellStyle.Format = "N3"
        End If

        ' Lines for items at or below their reorder minimum are highlighted, with a darker shade
        ' while selected.
        If updatedItem.ShowOnReorderReport AndAlso updatedItem.OnHand <= updatedItem.OnHandMin Then
            dgSaleItems.Rows(dgSaleItems.RowCount - 1).DefaultCellStyle.BackColor = Color.OrangeRed
            dgSaleItems.Rows(dgSaleItems.RowCount - 1).DefaultCellStyle.SelectionBackColor = Color.DarkOrange
        End If

        UpdateScreen()

        EnableToolbarButtonsAndMenu()

        ' Update the pole to display
        pole.QuickUpdate(itmX.ItemDescr, Mid(Options.FormatPrice(itmX.ExtendedPrice), 1, 20).PadLeft(20, " "c))

        txtItemSearch.Focus()
        txtItemSearch.Text = Nothing
        txtItemSearch.MarkSearchAsDefault()
        Exit Sub
dontAddItem:
        EnableToolbarButtonsAndMenu()
        txtItemSearch.Focus()
        ' Selecting the search text lets the next scan replace the rejected entry.
        txtItemSearch.SelectAll()
    End Sub

    ''' <summary>
    ''' Changes the quantity of the one selected line. The For Each runs once, because more than one
    ''' selected row is refused below.
    ''' </summary>
    Private Sub ChangeQuantity()

        Dim iQty As Decimal
        Dim dgRow As DataGridViewRow
        Dim nmrPad As CalteTia.Business.Input.Forms.NumberPad

        If dgSaleItems.DataSource Is Nothing OrElse CType(dgSaleItems.DataSource, DataTable).Rows.Count <= 0 Then
            Exit Sub
        End If

        If dgSaleItems.SelectedRows.Count = 1 Then
            For Each dgRow In dgSaleItems.SelectedRows
                iQty = Decimal.Parse(CType(dgRow.DataBoundItem, DataRowView).Row("Quantity").ToString())
                nmrPad = New CalteTia.Business.Input.Forms.NumberPad(iQty, -1, Options.QuantityDecimalPlaces, Nothing, False, True)
                nmrPad.Text = "Change Quantity"
                If nmrPad.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If nmrPad.Amount > 0 Then
                        Dim L As New Inventory.Data.ItemLogic
                        Dim Key As String = CType(dgRow.DataBoundItem, DataRowView).Row("Key").ToString()
                        Dim Item As TransactionItem = _TranLogic.Items(Key)
                        ' On-hand is re-read from the database by ItemId rather than taken from
                        ' the cached line, and the line's current quantity is passed so it is not
                        ' counted twice.
                        Dim DT As DataTable = L.SelectItem(Item.ItemId)
                        If VerifyQuantityForStockAlert(Item.SKU, Decimal.Parse(DT.Rows(0)("OnHand").ToString), Item.Quantity, nmrPad.Amount, "You do not have enough items in stock.  Do you want to assign the new quantity anyway?") Then
                            _TranLogic.UpdateItem(Key, nmrPad.Amount, TransactionLogic.ColumnTypeEnum.Quantity, True)
                        End If
                        If DT IsNot Nothing Then DT.Dispose()

                    Else
                        MessageBoxEx.Show("New Quantity must be a number greater than zero.", "Invalid Entry", _
                                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                nmrPad.Dispose()
            Next

            ' Totals are repainted even when the pad was cancelled or the change refused.
            UpdateScreen()

        Else
            MessageBoxEx.Show("You must select one item to change at a time.", "Invalid Selection", _
                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Repaints totals and button labels from _TranLogic, or shows zeros and "Not Set" when there
    ''' is no transaction.
    ''' </summary>
    Private Sub UpdateScreen()

        'Reset Label Values
        If _TranLogic Is Nothing Then
            lblSubTotal.Text = Options.FormatPrice(0)
            lblTaxTotal.Text = Options.FormatPrice(0)
            lblTotal.Text = Options.FormatPrice(0)
            lblRemainingBalance.Text = Options.FormatPrice(0)
            lblChangeDue.Text = Options.FormatPrice(0)
            lblTranId.Text = "Transaction#: Not Set"
            btnProcessTransaction.Enabled = False
        Else
            lblSubTotal.Text = Options.FormatPrice(_TranLogic.SubTotal)
            lblTaxTotal.Text = Options.FormatPrice(_TranLogic.TaxTotal)
            lblTotal.Text = Options.FormatPrice(_TranLogic.Total)
            lblRemainingBalance.Text = Options.FormatPrice(_TranLogic.RemainingBalance)
            lblChangeDue.Text = Options.FormatPrice(_TranLogic.ChangeDue)
            lblTranId.Text = String.Format("Transaction#: {0}", _TranLogic.TransactionNumber)
            ' A sale can be processed once nothing remains to pay. Other transaction types also
            ' need zero change due, so they must be tendered exactly.
            If _TranLogic.Type = TransactionLogic.TransactionTypeEnum.Sale Then
                btnProcessTransaction.Enabled = (_TranLogic.RemainingBalance = 0 AndAlso _TranLogic.Items.Count > 0)
            Else
                btnProcessTransaction.Enabled = (_TranLogic.RemainingBalance = 0 AndAlso _TranLogic.ChangeDue = 0 AndAlso _TranLogic.Items.Count > 0)
            End If
        End If

        ' Credit mode hides change due and shows the totals in dark red.
        If btnTranTypeSale.Checked Then
            btnTranTypeCredit.ForeColor = SystemColors.WindowText
            lblChangeDue.Visible = True
            lblChangeDueCaption.Visible = True
        Else
            lblSubTotal.Text = String.Format("{0}", lblSubTotal.Text)
            lblTaxTotal.Text = String.Format("{0}", lblTaxTotal.Text)
            lblTotal.Text = String.Format("{0}", lblTotal.Text)
            btnTranTypeCredit.ForeColor = Color.DarkRed
            lblChangeDue.Visible = False
            lblChangeDueCaption.Visible = False
        End If

        lblSubTotal.ForeColor = btnTranTypeCredit.ForeColor
        lblTaxTotal.ForeColor = btnTranTypeCredit.ForeColor
        lblTotal.ForeColor = btnTranTypeCredit.ForeColor

        For Each Payment As TransactionPayment.PaymentTypeEnum In TransactionPayment.PaymentTypes
            ' Each payment type's button is found by name, for example Store_Credit →
            ' btnTenderStore_Credit. First throws if a type has no matching button.
            UpdatePaymentButton(CType(Me.Controls.Find(String.Format("btnTender{0}", Payment.ToString()), True).First, ButtonEx))
        Next

        If _TranLogic IsNot Nothing Then
            Dim OtherAmount As Decimal = 0
            For Each pay As TransactionPayment In _TranLogic.Payments.Values
                ' The Other button total adds every positive payment except store credit and EBT.
                If pay.Amount > 0 AndAlso pay.Type <> TransactionPayment.PaymentTypeEnum.Store_Credit AndAlso pay.Type <> TransactionPayment.PaymentTypeEnum.EBT Then
                    OtherAmount += pay.Amount
                End If
            Next
            If OtherAmount > 0 Then
                btnOtherTenderTypes.Text = String.Format(" Other: {0}{1}", System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol, OtherAmount)
            Else
                btnOtherTenderTypes.Text = " Other"
            End If
        Else
            btnOtherTenderTypes.Text = " Other"
        End If

    End Sub

    ''' <summary>
    ''' The button Key is both the payment dictionary key and its caption. "Gift_Card" shows as "
    ''' Gift Card", followed by the currency symbol and amount once that payment exists.
    ''' </summary>
    Private Sub UpdatePaymentButton(btn As ButtonEx)
        If _TranLogic IsNot Nothing AndAlso _TranLogic.Payments.ContainsKey(btn.Key) Then
            btn.Text = String.Format(" {0}: {2}{1}", StrConv(btn.Key.Replace("_", " "), VbStrConv.ProperCase), _
                    Options.FormatPrice(_TranLogic.Payments(btn.Key).Amount), System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol)
        Else
            btn.Text = String.Format(" {0}", StrConv(btn.Key.Replace("_", " "), VbStrConv.ProperCase))
        End If
    End Sub

    ''' <summary>
    ''' Refund, No Sale, Open and the drawer and store closing items work only with no transaction
    ''' in progress. Void, Notes and Save need one. Per-line buttons need exactly one selected row,
    ''' while Discount and Delete accept several.
    ''' </summary>
    Public Sub EnableToolbarButtonsAndMenu()

        btnVoid.Enabled = (_TranLogic IsNot Nothing)
        btnRefund.Enabled = (_TranLogic Is Nothing)
        btnNoSale.Enabled = (_TranLogic Is Nothing)

        btnNotes.Enabled = (_TranLogic IsNot Nothing)

        btnOpen.Enabled = (_TranLogic Is Nothing)
        btnSave.Enabled = (_TranLogic IsNot Nothing)

        CloseDrawerToolStripMenuItem.Enabled = (_TranLogic Is Nothing AndAlso Options.DrawerOpen)
        CashDrawerAdjustmentToolStripMenuItem.Enabled = (_TranLogic Is Nothing AndAlso Options.DrawerOpen)

        CloseStoreToolStripMenuItem.Enabled = (_TranLogic Is Nothing AndAlso Options.SessionOpen)

        If dgSaleItems.SelectedRows.Count >= 1 Then
            btnChangePrice.Enabled = (dgSaleItems.SelectedRows.Count = 1)
            btnChangeQuantity.Enabled = (dgSaleItems.SelectedRows.Count = 1)
            btnDiscount.Enabled = True
            btnDetail.Enabled = (dgSaleItems.SelectedRows.Count = 1)
            btnDelete.Enabled = True
            EnableExtendedPaymentButtons(True)
        Else
            btnChangePrice.Enabled = False
            btnChangeQuantity.Enabled = False
            btnDiscount.Enabled = False
            btnDetail.Enabled = False
            btnDelete.Enabled = False
            EnableExtendedPaymentButtons(False)
        End If

    End Sub

    ''' <summary>
    ''' Enabling reads _TranLogic.Customer and QualifiedEBTItems, so it must only be called with
    ''' True while a transaction exists. Disabling turns off every tender button by name.
    ''' </summary>
    Public Sub EnableExtendedPaymentButtons(enableButton As Boolean)
        If enableButton Then
            btnTenderCash.Enabled = True
            ' Credit card tender is offered only in sale mode.
            btnTenderCredit.Enabled = (Options.AcceptCredit AndAlso btnTranTypeSale.Checked)
            btnTenderCheck.Enabled = Options.AcceptCheck
            btnTenderStore_Credit.Enabled = (Options.AcceptStore_Credit AndAlso
                _TranLogic.Customer IsNot Nothing AndAlso _TranLogic.Customer.StoreCreditBalance > 0)
            btnTenderEBT.Enabled = (Options.AcceptEBT AndAlso _TranLogic.QualifiedEBTItems > 0)
            btnTenderGift_Card.Enabled = Options.AcceptGift_Card
            btnTenderTrade_In.Enabled = Options.AcceptTrade_In
        Else
            For Each Payment As TransactionPayment.PaymentTypeEnum In TransactionPayment.PaymentTypes
                CType(Me.Controls.Find(String.Format("btnTender{0}", Payment.ToString()), True).First, ButtonEx).Enabled = False
            Next
        End If

        btnOtherTenderTypes.Enabled = enableButton
    End Sub

    ''' <summary>
    ''' The toggle and the transaction flag are kept in step. With no transaction, only the button
    ''' state changes.
    ''' </summary>
    Private Sub SetTransactionIsTaxable(ByVal IsTaxable As Boolean)
        btnTax.Checked = IsTaxable
        If _TranLogic IsNot Nothing Then _TranLogic.IsTaxable = IsTaxable
        UpdateScreen()
    End Sub

End Class
