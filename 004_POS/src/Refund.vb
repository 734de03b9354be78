' Runs the refund screen for one earlier sale. A background load turns that sale into a refund
' transaction in which every line starts at quantity zero and every payment at zero. Earlier
' refunds of the same sale are then applied, so each line shows what is still refundable. The
' cashier sets line quantities within those limits and splits the refund across tenders, each
' capped by what the sale originally took in that tender. ProcessRefund then takes a check number,
' runs any card refund, saves, prints and closes with OK. Most handlers share _tranLogic, the
' per-line limit dictionary and the pole display, and TransactionId and TransactionNumber must be
' set before the form loads because the load reads them.
Imports DatabaseSetupWizard.General
Imports DatabaseSetupWizard.UI
Imports POS.Data
Imports POS.GlobalObjects
Imports POS.GlobalObjects.GuiLogic
Imports POS.Reporting
Imports POS.SalesTax.Data
Imports POS.Transaction.Data
Imports POS.Transaction.Objects
Imports POS.Customer.Objects
Imports POS.Users.Objects
Imports POS.Inventory.Objects
Imports CalteTia.Business.Hardware
Imports CalteTia.Business.Input.Forms
Imports CalteTia.Business.Input.Dialogs
Imports CalteTia.Business.CardProcessing
Imports CalteTia.Business.CardProcessing.Forms
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports CalteTia.Business
Imports POS.Customer

Public Class Refund


    ''' <summary>
    ''' Maps each original item's "Id" column value to a RefundDetails that holds the quantity sold
    ''' and the quantity already refunded by earlier refunds. IncrementQty, ChangeQuantity and
    ''' FullQuantity use it as the ceiling for this refund. It is filled only by the load-completed
    ''' handler and cleared when the load returns no rows; a repeated Id makes Dictionary.Add throw.
    ''' </summary>
    Private _dicOriginalTransactionItemDetails As New Dictionary(Of Integer, RefundDetails) '(Original ID, Details)
    ''' <summary>
    ''' Holds the refund transaction built from the original sale. It stays Nothing until the
    ''' background load finishes with at least one item row, and most handlers below read it
    ''' directly.
    ''' </summary>
    Private _tranLogic As TransactionLogic
    ''' <summary>
    ''' Customer-facing pole display, created in Form_Load and written by quantity changes, tenders,
    ''' the idle timer, printing and ResetAll.
    ''' </summary>
    Private pole As PoleDisplay

    Public Property DateEntered() As String
        Get
            Return _dateEntered
        End Get
        Set(ByVal value As String)
            _dateEntered = value
            lblDateEntered.Text = String.Format("Date: {0}", value)
        End Set
    End Property
    Private _dateEntered As String

    ''' <summary>
    ''' Must be set before the form loads, because the background worker reads the field to fetch
    ''' the sale. Reprint and the previous-refund lookup also use it.
    ''' </summary>
    Public Property TransactionId() As Integer
        Get
            Return _transactionId
        End Get
        Set(ByVal value As Integer)
            _transactionId = value
        End Set
    End Property
    Private _transactionId As Integer

    ''' <summary>
    ''' The setter also updates the label. The worker copies the value onto the refund as the owner
    ''' transaction number.
    ''' </summary>
    Public Property TransactionNumber() As Integer
        Get
            Return _transactionNumber
        End Get
        Set(ByVal value As Integer)
            _transactionNumber = value
            lblTranNumber.Text = String.Format("Tran #: {0}", value)
        End Set
    End Property
    Private _transactionNumber As Integer

    Public Property TerminalDescr() As String
        Get
            Return _terminalDescr
        End Get
        Set(ByVal value As String)
            _terminalDescr = value
            lblTerminal.Text = String.Format("Terminal: {0}", value)
        End Set
    End Property
    Private _terminalDescr As String

    Public Property UserName() As String
        Get
            Return _userName
        End Get
        Set(ByVal value As String)
            _userName = value
            lblUser.Text = String.Format("User: {0}", value)
        End Set
    End Property
    Private _userName As String

    ''' <summary>
    ''' Shows "Not Set" on the label when the value is Nothing or blank. It also copies the value
    ''' into the customer search box and runs the customer validation on it, discarding the returned
    ''' result. This setter never assigns _tranLogic.Customer; only txtCustSearch_Validating does
    ''' that.
    ''' </summary>
    Public Property CustomerNumber() As String
        Get
            Return _customerNumber
        End Get
        Set(ByVal value As String)
            _customerNumber = value
            lblCustomerNumber.Text = String.Format("Customer#: {0}", If(_customerNumber Is Nothing OrElse _customerNumber.Trim = "", "Not Set", _customerNumber))
            txtCustSearch.Text = _customerNumber
            Dim guiCust As New POS.Customer.GuiLogic.CustomerGuiLogic
            guiCust.ValidateCustomerSearchBox(txtCustSearch, True)
        End Set
    End Property
    Private _customerNumber As String

    ''' <summary>
    ''' Walks the control tree recursively so that a mouse-down almost anywhere hides the Other
    ''' tenders popup. A container gets its handler when it is passed back in as owner, and a leaf
    ''' gets one directly. Tool strip items are hooked one by one because they are not in Controls.
    ''' The popup panel, its children and the Other button are skipped with Exit Try so that clicks
    ''' on them don't close the popup, and any error on one control is swallowed so the loop goes on
    ''' to the next.
    ''' </summary>
    Private Sub AddMouseDownHook(ByVal owner As Control)
        AddHandler owner.MouseDown, AddressOf Control_MouseDown
        For Each ctl As Control In owner.Controls
            Try
                'Auto implement mousedown handler on all controls except for those on this panel
                If ctl.Name = pnlOtherTenderTypes.Name Or ctl.Parent.Name = pnlOtherTenderTypes.Name _
                    Or ctl.Name = btnOtherTenderTypes.Name Then Exit Try

                Select Case ctl.Name
                    Case tsMain.Name
                        AddHandler ctl.MouseDown, AddressOf Control_MouseDown
                        For Each item As ToolStripItem In CType(ctl, ToolStrip).Items
                            AddHandler item.MouseDown, AddressOf Control_MouseDown
                        Next
                    Case Else
                        If ctl.Controls.Count > 0 Then
                            Me.AddMouseDownHook(ctl)
                        Else
                            AddHandler ctl.MouseDown, AddressOf Control_MouseDown
                        End If
                End Select
            Catch ex As Exception
                'Ignore errors
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Closes the popup on any hooked mouse-down. GetPayment and ResetAll hide it as well.
    ''' </summary>
    Sub Control_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        pnlOtherTenderTypes.Visible = False
    End Sub
    ''' <summary>
    ''' Draws the button's shortcut text in a 9-point font, 38 pixels in from the right edge and
    ''' vertically centred on the button font. For example, a 60-pixel-high button with a 16-pixel
    ''' font puts the text at y 22. The text is grey when the button is disabled.
    ''' </summary>
    Sub PaintButtonExHandler(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim btn As ButtonEx = CType(sender, ButtonEx)
        Dim smallFont As System.Drawing.Font = New Font(btn.Font.FontFamily, 9)
        e.Graphics.DrawString(btn.ShortcutKeyDisplayString, smallFont, If(btn.Enabled, SystemBrushes.ControlText, SystemBrushes.ControlDark), _
                              New Point(btn.Width - 38, (btn.Height - btn.Font.Height) / 2))
        e.Graphics.Save()
    End Sub

    ''' <summary>
    ''' Hides the popup and puts the pole display back to its ready message when the form closes,
    ''' whether or not a refund was processed.
    ''' </summary>
    Private Sub Refund_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.ResetAll()
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        'apply custom gradient brush to From Background
        Methods.ApplyFormGradient(Me, e.Graphics, "#E6D0AA")
    End Sub
    ''' <summary>
    ''' The order of these steps matters. Handlers are hooked first, then the grid columns are
    ''' defined, then the background load starts. The pole is created after the load starts, which
    ''' works because RunWorkerCompleted runs on the UI thread only after Load returns, and the
    ''' quantity updates it makes skip the pole while InitialLoad is True.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Double buffer form
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint, True)

        'update control paint events
        AddMouseDownHook(Me)
        AddHandler btnProcessTransaction.Paint, AddressOf PaintButtonExHandler

        'Load buttons
        'Payment buttons
        For Each paymentType As TransactionPayment.PaymentTypeEnum In TransactionPayment.PaymentTypes
            ' Finds each tender button by the name "btnTender" plus the enum member name, NONE
            ' included. Every member returned by PaymentTypes therefore needs a matching ButtonEx,
            ' or First throws.
            AddHandler CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx).Paint, AddressOf PaintButtonExHandler
            AddHandler CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx).Click, AddressOf Me.TenderButtons_Click
        Next

        'Datagrid view setup
        'Add columns
        dgSaleItems.Columns.Add(Methods.CreateDataGridTextBoxColumn("Item #", "SKU", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 100, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
        ' The columns bind by data property name to ItemsDataTable. "Sold" and "Refunded" are not
        ' part of the loaded table; the completion handler adds them before the table is bound.
        dgSaleItems.Columns.Add(Methods.CreateDataGridTextBoxColumn("Description", "ItemDescr", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
        dgSaleItems.Columns.Add(Methods.CreateDataGridTextBoxColumn("Qty", "Quantity", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 60, DataGridViewAutoSizeColumnMode.Fill, String.Format("N{0}", Options.QuantityDecimalPlaces), DataGridViewColumnSortMode.Automatic))
        dgSaleItems.Columns.Add(Methods.CreateDataGridTextBoxColumn("Sold", "Sold", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 60, DataGridViewAutoSizeColumnMode.Fill, String.Format("N{0}", Options.QuantityDecimalPlaces), DataGridViewColumnSortMode.Automatic))
        dgSaleItems.Columns.Add(Methods.CreateDataGridTextBoxColumn("Refunded", "Refunded", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 60, DataGridViewAutoSizeColumnMode.Fill, String.Format("N{0}", Options.QuantityDecimalPlaces), DataGridViewColumnSortMode.Automatic))
        dgSaleItems.Columns.Add(Methods.CreateDataGridTextBoxColumn("Price", "SalesPrice", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 90, DataGridViewAutoSizeColumnMode.Fill, String.Format("N{0}", Options.DecimalPlaces), DataGridViewColumnSortMode.Automatic))
        dgSaleItems.Columns.Add(Methods.CreateDataGridTextBoxColumn("Tax", "ItemTaxable", DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, 40, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))

        'Set column totals
        Methods.FormatDataGridView(dgSaleItems)
        ' The grid stays unbound until the worker started next has loaded the sale, so buttons
        ' that check DataSource do nothing until then.
        dgSaleItems.DataSource = Nothing

        'Populate Datagrid data source
        If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()

        'Initialize pole display
        pole = New PoleDisplay(Options.PolePortName, Options.PoleBaudRate, Options.PoleParity, _
                                         Options.PoleDataBits, Options.PoleStopBits)
        ' SetCommandSet turns the option value into the command set, which is assigned back onto
        ' the same display.
        pole.CommandSet = pole.SetCommandSet(Options.PoleCommandSet)
        pole.MaxLineCharacters = Options.PoleMaxLineCharacters

        'Move buttons around to correspond with what is accepted
        MovePaymentButtons()
    End Sub

    ''' <summary>
    ''' Shows only the accepted tenders and packs them into the fixed slots. Cash keeps its own
    ''' place. The first accepted non-cash type claims the Credit slot, and it is moved there only
    ''' when Credit itself is not accepted. A later type may take the Other button's place. All the
    ''' rest go into the popup panel in a single column, 52 pixels apart.
    ''' </summary>
    Public Sub MovePaymentButtons()
        Dim creditPaymentMoved As Boolean, otherPaymentMoved As Boolean

        'Loop through payment types
        Dim otherPaymentButtonCount As Integer = 0
        For Each paymentType As TransactionPayment.PaymentTypeEnum In TransactionPayment.PaymentTypes
            If paymentType <> TransactionPayment.PaymentTypeEnum.NONE Then

                ' Whether a type is accepted is read by reflection from a shared Options property
                ' named "Accept" plus the enum name. A missing property makes GetProperty return
                ' Nothing and the call fail.
                Dim btn As ButtonEx = CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx)

                'Get accepted property
                Dim value As Boolean = CBool(GetType(Options).GetProperty(String.Format("Accept{0}", paymentType.ToString)).GetValue(GetType(Options), Nothing).ToString)

                'Show or hide payment type button
                btn.Visible = value

                'If we are handling checks and credit accepted then roll payment button around
                ' Cash keeps its own slot; Credit and the other tenders are laid out below.
                If value AndAlso paymentType <> TransactionPayment.PaymentTypeEnum.Cash Then
                    'show payment under 'Credit' button?
                    If Not creditPaymentMoved Then
                        ' With Credit accepted, the first non-cash type only marks the slot as
                        ' taken and the button stays where it is.
                        If Not Options.AcceptCredit Then MovePaymentButton(btn, btnTenderCredit.Location, Me)
                        creditPaymentMoved = True
                    Else
                        ' AndAlso binds tighter than OrElse, so this reads as (slot free, Credit
                        ' not accepted and two extended types) or (Credit accepted and one
                        ' extended type). In both cases the button fits exactly in the Other
                        ' button's place and no popup is needed.
                        If Not otherPaymentMoved AndAlso Not Options.AcceptCredit AndAlso Options.AcceptedExtPaymentCount = 2 _
                            OrElse Options.AcceptCredit AndAlso Options.AcceptedExtPaymentCount = 1 Then
                            MovePaymentButton(btn, btnOtherTenderTypes.Location, Me)
                            otherPaymentMoved = True
                        Else
                            ' Location is relative to the panel. For example, the third popup
                            ' button (count 2) lands at (2, 109).
                            MovePaymentButton(btn, New Point(2, 3 + (otherPaymentButtonCount * 52)), pnlOtherTenderTypes)

                            'Set button order to put 'Other' button on the page
                            pnlOtherTenderTypes.Controls.SetChildIndex(btn, otherPaymentButtonCount)

                            'count previous button order before adding new button
                            otherPaymentButtonCount += 1
                        End If
                    End If
                End If

            End If
        Next

        'Handle size of display
        If otherPaymentButtonCount > 0 Then
            'Handle filling first and second column
            If otherPaymentButtonCount <= 3 Then 'up to 3
                ' One column. Height is n buttons plus 6 pixels each plus 2. For example, a
                ' 46-pixel button and n = 2 give 2*46 + 12 + 2 = 106.
                pnlOtherTenderTypes.Height = ((btnOtherTenderTypes.Height * otherPaymentButtonCount) + (otherPaymentButtonCount * 6) + 2)
                pnlOtherTenderTypes.Width = 224
                pnlOtherTenderTypes.Left = btnOtherTenderTypes.Left - 3
            ElseIf otherPaymentButtonCount = 4 Then
                ' Four buttons take two rows at double width. The panel is shifted 224 pixels
                ' further left so it grows away from the Other button.
                pnlOtherTenderTypes.Height = ((btnOtherTenderTypes.Height * 2) + 14)
                pnlOtherTenderTypes.Width = 448
                pnlOtherTenderTypes.Left = btnOtherTenderTypes.Left - 3 - 224
            ElseIf otherPaymentButtonCount <= 6 Then
                ' Five or six buttons take three rows at double width, anchored the same way as
                ' four.
                pnlOtherTenderTypes.Height = ((btnOtherTenderTypes.Height * 3) + 20)
                pnlOtherTenderTypes.Width = 448
                pnlOtherTenderTypes.Left = btnOtherTenderTypes.Left - 3 - 224
            End If
        Else
            ' Nothing went to the popup, so the Other button is hidden.
            btnOtherTenderTypes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The new point is taken relative to the new parent, so the control must be reparented before
    ''' its location is set.
    ''' </summary>
    Public Sub MovePaymentButton(ByVal btn As ButtonEx, ByVal pt As Point, ByVal parent As Control)
        If btn.Parent IsNot parent Then btn.Parent = parent
        btn.Location = pt
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts mirror the buttons. Returning True marks the key as handled. Enter is
    ''' passed to the base only when neither search box has focus, so dialogs and grid editing still
    ''' get it.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.F2 'Change quantity
                Me.ChangeQuantity()
            Case Keys.F3 'Full quantity
                Me.FullQuantity()
            Case Keys.Enter
                'if item search is focused then add item, if cust search is focused look up customer
                If Me.ActiveControl Is txtItemSearch Then
                    ' Enter in the item box adds one unit of that SKU to the refund, within what
                    ' remains refundable.
                    IncrementQty(txtItemSearch.Text)
                ElseIf Me.ActiveControl Is txtCustSearch Then
                    ' Enter in the customer box just moves focus on to item entry.
                    txtItemSearch.Focus()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Keys.F9 'Cash Tender
                GetPayment(btnTenderCash)
            Case Keys.F10 'Credit Tender
                GetPayment(btnTenderCredit)
            Case Keys.F11 'Check Tender
                GetPayment(btnTenderCheck)
            Case Keys.F12 'Process Transaction
                ' ProcessRefund itself checks that the process button is enabled, so F12 follows
                ' the same rule as the button.
                ProcessRefund()
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Runs on the worker thread. It loads the original sale, links the new transaction to it as
    ''' owner and adds a store credit payment under the store credit button's Key with the value 1.
    ''' InitialLoad is set so that the quantity zeroing done on completion leaves the pole display
    ''' alone.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim tranLogic As New TransactionLogic
        tranLogic.GetTransaction(_transactionId, False)
        tranLogic.OwnerTransactionId = _transactionId
        tranLogic.OwnerTransactionNumber = _transactionNumber

        'Process as store credit tender type automatically
        tranLogic.UpdatePayment(btnTenderStore_Credit.Key, 1, TransactionPayment.PaymentTypeEnum.STORE_CREDIT)

        tranLogic.InitialLoad = True
        e.Result = tranLogic
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once loading is done. An empty or missing result leaves the grid
    ''' unbound and the limits empty. Otherwise the transaction is switched to the Refund type, the
    ''' limits are recorded, the refund is emptied, earlier refunds are applied and the table is
    ''' bound. UpdateScreen runs in every case.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If DirectCast(e.Result, TransactionLogic) Is Nothing OrElse _
            DirectCast(e.Result, TransactionLogic).ItemsDataTable.Rows.Count = 0 Then

            dgSaleItems.DataSource = Nothing
            _dicOriginalTransactionItemDetails.Clear()
        Else
            'Update datagrid
            _tranLogic = DirectCast(e.Result, TransactionLogic)

            If _tranLogic Is Nothing Then
                dgSaleItems.DataSource = Nothing
                _dicOriginalTransactionItemDetails.Clear()
            Else
                'change .Type to Refund (null type PK issue)
                _tranLogic.Type = TransactionLogic.TransactionTypeEnum.Refund

                'Cache original transaction item details
                _dicOriginalTransactionItemDetails.Clear()
                'Add datatable columns
                Dim dcSold As DataColumn = New DataColumn("Sold", GetType(Decimal))
                ' "Sold" defaults to 0 and is filled per row below. It keeps the original quantity
                ' visible after Quantity becomes the refund quantity.
                dcSold.DefaultValue = 0
                _tranLogic.ItemsDataTable.Columns.Add(dcSold)

                'Add original items as critera for quantity
                For Each dr As DataRow In _tranLogic.ItemsDataTable.Rows
                    ' The original quantity must be read into the limits and into Sold before
                    ' UpdateItemQuantity sets Quantity to 0, because afterwards the row holds only
                    ' the quantity being refunded now.
                    _dicOriginalTransactionItemDetails.Add(Integer.Parse(dr.Item("Id").ToString), New RefundDetails(Decimal.Parse(dr.Item("Quantity").ToString)))
                    dr.Item("Sold") = Decimal.Parse(dr.Item("Quantity").ToString)
                    UpdateItemQuantity(dr.Item("Key").ToString, 0)
                Next

                'Reset payments
                For Each payment As TransactionPayment In _tranLogic.Payments.Values
                    ' The payments still carry the sale's amounts. They are set to 0 so that the
                    ' refund starts with nothing tendered, while OriginalAmount stays as the
                    ' per-tender cap used by GetPayment.
                    payment.Amount = 0
                Next

                'Add datatable columns
                Dim dcRefunded As DataColumn = New DataColumn("Refunded", GetType(Decimal))
                ' "Refunded" defaults to 0 for lines that no earlier refund matches.
                dcRefunded.DefaultValue = 0
                _tranLogic.ItemsDataTable.Columns.Add(dcRefunded)

                'Calculate refunded items from previous refunded amounts
                Dim dtRefunded As DataTable = _tranLogic.SelectTransactionRefundedItems(_transactionId)
                Dim currRefundDetails As RefundDetails = Nothing
                For Each dr As DataRow In dtRefunded.Rows
                    ' A previous refund quantity is spread over matching original lines in table
                    ' order, filling each line's remainder before going to the next. For example,
                    ' with lines A (2 sold) and B (3 sold) of the same SKU and price and an
                    ' earlier refund of 4, A takes 2 and B takes the remaining 2. A line with
                    ' nothing left takes 0 and the loop moves on.
                    Dim quantityRefunded As Decimal = Decimal.Parse(dr.Item("Quantity").ToString)
                    For Each drOriginal As DataRow In _tranLogic.ItemsDataTable.Rows
                        If drOriginal.Item("SKU").ToString = dr.Item("SKU").ToString AndAlso _
                            drOriginal.Item("SalesPrice").ToString = dr.Item("ActualSalesPrice").ToString Then
                            'match found add if still possible to refund more
                            currRefundDetails = _dicOriginalTransactionItemDetails.Item(Integer.Parse(drOriginal.Item("Id").ToString))

                            ' More was refunded than this line still holds, so the line is filled
                            ' and the excess is carried on to the next matching line.
                            If quantityRefunded > currRefundDetails.RemainingQuantity Then
                                'We have refunded more than the original quantity
                                quantityRefunded -= currRefundDetails.RemainingQuantity
                                currRefundDetails.RefundedQuantity += currRefundDetails.RemainingQuantity
                                drOriginal.Item("Refunded") = currRefundDetails.RefundedQuantity
                            ElseIf quantityRefunded = currRefundDetails.RemainingQuantity Then
                                'we have exactly refunded the total original quantity
                                currRefundDetails.RefundedQuantity += quantityRefunded
                                drOriginal.Item("Refunded") = currRefundDetails.RefundedQuantity
                                ' Exit For stops the search for this earlier refund line once its
                                ' whole quantity has been placed.
                                Exit For
                            ElseIf quantityRefunded < currRefundDetails.RemainingQuantity Then
                                'We still have quantity left
                                currRefundDetails.RefundedQuantity += quantityRefunded
                                drOriginal.Item("Refunded") = currRefundDetails.RefundedQuantity
                                Exit For
                            End If
                        End If
                    Next
                Next

                ' From here on, quantity changes also update the pole display.
                _tranLogic.InitialLoad = False
                dgSaleItems.DataSource = _tranLogic.ItemsDataTable
            End If
        End If
        Me.UpdateScreen()
    End Sub

    Private Sub dgSaleItems_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSaleItems.CellValueChanged
        Me.UpdateScreen()
    End Sub

    ''' <summary>
    ''' Commits an edit as soon as the cell is dirty, so CellValueChanged, and with it UpdateScreen,
    ''' fires on each change and not only when the cell is left.
    ''' </summary>
    Public Sub dataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgSaleItems.CurrentCellDirtyStateChanged
        If dgSaleItems.IsCurrentCellDirty Then
            dgSaleItems.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Shows the running refund total on the pole once the display has gone 2 seconds without an
    ''' update, so item and tender messages stay up briefly before the total replaces them. The
    ''' label text is cut to 20 characters and right-aligned in 20.
    ''' </summary>
    Private Sub poleTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles poleTimer.Tick
        If _tranLogic IsNot Nothing AndAlso _tranLogic.Items.Count > 0 Then
            If DateDiff(DateInterval.Second, pole.LastUpdate, Now) >= 2 Then
                pole.QuickUpdate("Refund Total", Mid(lblTotal.Text, 1, 20).PadLeft(20, " "c))
            End If
        End If
    End Sub

    Private Sub txtItemSearch_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtItemSearch.SearchValidating
        ' A blank item box goes back to its default look instead of staying marked as good or bad.
        If txtItemSearch.Text Is Nothing OrElse txtItemSearch.Text.Trim = "" Then
            txtItemSearch.MarkSearchAsDefault()
        End If
    End Sub
    Private Sub txtCustSearch_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCustSearch.SearchValidating
        Dim guiCust As New POS.Customer.GuiLogic.CustomerGuiLogic
        Dim retval As POS.Customer.GuiLogic.CustomerGuiLogic.ReturnValue = guiCust.ValidateCustomerSearchBox(txtCustSearch, False)
        Select Case retval.Result
            ' Added, Selected or Valid attaches the returned customer.
            ' EnableExtendedPaymentButtons then allows store credit when that customer has an Id
            ' above 0.
            Case POS.Customer.GuiLogic.CustomerGuiLogic.ValidationResultEnum.Added, POS.Customer.GuiLogic.CustomerGuiLogic.ValidationResultEnum.Selected, POS.Customer.GuiLogic.CustomerGuiLogic.ValidationResultEnum.Valid
                _tranLogic.Customer = retval.Customer
            ' Clearing or failing validation removes the customer and zeroes any store credit
            ' amount, since store credit is only offered with a customer.
            Case POS.Customer.GuiLogic.CustomerGuiLogic.ValidationResultEnum.Clear, POS.Customer.GuiLogic.CustomerGuiLogic.ValidationResultEnum.InValid
                'reset customer to null
                If _tranLogic IsNot Nothing Then
                    _tranLogic.Customer = Nothing
                    'Remove store credit payment
                    If _tranLogic.Payments.ContainsKey(btnTenderStore_Credit.Key) Then
                        _tranLogic.Payments(btnTenderStore_Credit.Key).Amount = 0
                    End If
                End If
        End Select
        Me.UpdateScreen()
    End Sub
    Private Sub btnChangeQuantity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeQuantity.Click
        Me.ChangeQuantity()
    End Sub
    Private Sub btnClearQuantity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearQuantity.Click
        ' Sets every selected line's refund quantity back to 0. The limits are unchanged, so the
        ' line can be added again later.
        If Not btnClearQuantity.Enabled OrElse dgSaleItems.DataSource Is Nothing OrElse CType(dgSaleItems.DataSource, DataTable).Rows.Count <= 0 Then Exit Sub
        Dim dr As DataRow
        For Each dg As DataGridViewRow In dgSaleItems.SelectedRows
            dr = CType(dg.DataBoundItem, DataRowView).Row
            'QTY
            Me.UpdateItemQuantity(dr.Item("Key").ToString, 0)
        Next
        Me.UpdateScreen()
    End Sub
    Private Sub btnFullRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFullRefund.Click
        FullQuantity()
    End Sub
    ''' <summary>
    ''' Shows the stored receipt image of the original sale. It needs no loaded transaction, and
    ''' nothing happens when no image row exists.
    ''' </summary>
    Private Sub btnReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReprint.Click
        Dim tranLogic As New TransactionLogic
        Dim dt As DataTable = tranLogic.SelectTransactionReceiptImage(_transactionId)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            Using preview As New ReceiptPreview
                preview.TransactionId = _transactionId
                preview.TransactionNumber = _transactionNumber.ToString
                preview.ReceiptImage = dt.Rows(0).Item("ReceiptImage").ToString
                preview.ShowDialog()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Only fills and marks the customer box and moves focus on. Attaching the customer to the
    ''' refund is left to txtCustSearch_Validating.
    ''' </summary>
    Private Sub btnCustSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustSearch.SearchClick
        Dim guiLogic As New POS.Customer.GuiLogic.CustomerGuiLogic
        Dim cust As POS.Customer.Objects.Customer = guiLogic.DisplayCustomerSearchScreen(txtCustSearch.Text, Nothing)
        If cust Is Nothing Then 'no customer selected select all
            txtCustSearch.SelectAll()
        Else 'customer selected
            txtCustSearch.Text = cust.CustomerNumber
            txtCustSearch.MarkSearchAsGood()
            txtItemSearch.Focus()
        End If
    End Sub
    Private Sub TenderButtons_Click(ByVal sender As Object, ByVal e As EventArgs)
        GetPayment(sender)
    End Sub
    ''' <summary>
    ''' Toggles the popup. When it opens, focus goes to the first enabled non-cash tender that
    ''' actually sits in the panel, in enumeration order.
    ''' </summary>
    Private Sub btnOtherTenderTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtherTenderTypes.Click
        pnlOtherTenderTypes.Visible = Not pnlOtherTenderTypes.Visible
        If pnlOtherTenderTypes.Visible Then
            For Each paymentType As TransactionPayment.PaymentTypeEnum In TransactionPayment.PaymentTypes
                If paymentType <> TransactionPayment.PaymentTypeEnum.NONE AndAlso _
                    paymentType <> TransactionPayment.PaymentTypeEnum.CASH AndAlso _
                    CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx).Parent Is pnlOtherTenderTypes AndAlso _
                    CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx).Enabled Then
                    CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx).Focus()
                    Exit For
                End If
            Next
        End If
    End Sub
    Private Sub btnProcessTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessTransaction.Click
        ProcessRefund()
    End Sub

    ''' <summary>
    ''' Adds one unit to a line with this SKU. Matching lines are sorted by price ascending, so the
    ''' cheapest line that still has room goes first. ToTable works on a copy, so the real row is
    ''' found by Id and changed through its Key. An unbound table or one without a SKU column does
    ''' nothing and shows no message.
    ''' </summary>
    Public Sub IncrementQty(ByVal SKU As String)
        Dim dt As DataTable = CType(dgSaleItems.DataSource, DataTable)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Columns.Contains("SKU") Then
            Using dv As New DataView(dt)
                ' Single quotes are doubled so that the SKU stays one string literal in the
                ' RowFilter expression.
                dv.RowFilter = String.Format("SKU='{0}'", Replace(SKU, "'", "''"))
                dv.Sort = "SalesPrice ASC"
                If dv.ToTable.Rows.Count > 0 Then
                    Dim incremented As Boolean
                    Dim itemDetails As RefundDetails = Nothing
                    For Each dr As DataRow In dv.ToTable.Rows
                        ' A line has room when its current refund quantity is below its remaining
                        ' quantity. For example, with 3 sold, 1 refunded before and 1 now, 1 < 2,
                        ' so the line goes to 2.
                        itemDetails = _dicOriginalTransactionItemDetails.Item(Integer.Parse(dr("Id").ToString))

                        'Add refunded quantity if remaining quantity is not matched
                        If Decimal.Parse(dr.Item("Quantity").ToString) < itemDetails.RemainingQuantity Then
                            For Each dr2 As DataRow In dt.Rows
                                If dr2.Item("Id").ToString = dr.Item("Id").ToString Then
                                    UpdateItemQuantity(dr2.Item("Key").ToString, Decimal.Parse(dr2.Item("Quantity").ToString) + 1)
                                End If
                            Next
                            incremented = True
                            txtItemSearch.Focus()
                            txtItemSearch.Text = Nothing
                            Exit For
                        End If
                    Next
                    ' No matching line had room, so the limit message is shown instead of the
                    ' no-match message.
                    If incremented Then
                        UpdateScreen()
                    Else
                        'SKU limit hit
                        MessageBoxEx.Show(String.Format("Quantity limit hit for Item Number/SKU: {0}.  " & _
                                                        "Cannot refund more than what was initially sold.", SKU), "No Matches Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        txtItemSearch.MarkSearchAsBad()
                    End If
                Else
                    'no matches found
                    MessageBoxEx.Show(String.Format("No matches found for Item Number/SKU: {0}", SKU), "No Matches Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtItemSearch.MarkSearchAsBad()
                End If
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Works on exactly one selected line. At least 1 and at most the remaining quantity is
    ''' applied. More than that shows a warning and leaves the line as it was. Anything below 1,
    ''' such as 0.5, sets it to 0, and Cancel changes nothing.
    ''' </summary>
    Public Sub ChangeQuantity()
        If Not btnChangeQuantity.Enabled OrElse dgSaleItems.DataSource Is Nothing OrElse CType(dgSaleItems.DataSource, DataTable).Rows.Count <= 0 Then Exit Sub

        If dgSaleItems.SelectedRows.Count = 1 Then
            Dim qty As Decimal
            Dim dr As DataRow
            For Each dg As DataGridViewRow In dgSaleItems.SelectedRows
                dr = CType(dg.DataBoundItem, DataRowView).Row

                'Get old quantity
                qty = Decimal.Parse(dr.Item("Quantity").ToString)

                'Get remaining quantity (quantity not already refunded)
                Dim dQtyAvailable As Decimal = _dicOriginalTransactionItemDetails.Item(Integer.Parse(dr.Item("Id").ToString)).RemainingQuantity

                'Prompt for new qty
                Dim np As New NumberPad(qty, -1, Options.QuantityDecimalPlaces)
                np.Text = "Change Quantity"
                If np.ShowDialog = DialogResult.OK Then
                    ' The limit used here is the line's remaining quantity from the limits
                    ' dictionary (sold minus earlier refunds), not the current value of the
                    ' Quantity cell.
                    If np.Amount >= 1 Then
                        'UpdateQuantity
                        If np.Amount <= dQtyAvailable Then
                            Me.UpdateItemQuantity(dr.Item("Key").ToString, np.Amount)
                        Else
                            'Original quantity exceeded
                            MessageBoxEx.Show(String.Format("New Quantity must be a number greater than zero and less than original quantity of {0}.", dQtyAvailable), _
                                              "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        'Remove from transaction if its 0
                        UpdateItemQuantity(dr.Item("Key").ToString, 0)
                    End If
                End If
                np.Dispose()
            Next
            UpdateScreen()
        Else
            'multiple selected items
            MessageBoxEx.Show("You must select one item to change at a time.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Sets each selected line to everything still refundable. For example, 5 sold and 2 refunded
    ''' earlier gives 3.
    ''' </summary>
    Public Sub FullQuantity()
        If Not btnFullRefund.Enabled OrElse dgSaleItems.DataSource Is Nothing OrElse CType(dgSaleItems.DataSource, DataTable).Rows.Count <= 0 Then Exit Sub
        Dim dr As DataRow
        For Each dg As DataGridViewRow In dgSaleItems.SelectedRows
            dr = CType(dg.DataBoundItem, DataRowView).Row
            'QTY
            Me.UpdateItemQuantity(dr.Item("Key").ToString, _dicOriginalTransactionItemDetails.Item(Integer.Parse(dr.Item("Id").ToString)).RemainingQuantity)
        Next
        Me.UpdateScreen()
    End Sub
    ''' <summary>
    ''' Key identifies the line inside TransactionLogic, while the separate "Id" column is what the
    ''' limits dictionary uses. Tax is adjusted for the changed item, and the pole shows the item's
    ''' extended price except during the initial load.
    ''' </summary>
    Public Sub UpdateItemQuantity(ByVal Key As String, ByVal Value As Object)
        Dim item As TransactionItem = _tranLogic.UpdateItem(Key, Value, TransactionLogic.ColumnTypeEnum.Quantity)
        _tranLogic.AdjustSalesTax(item)
        If Not _tranLogic.InitialLoad Then pole.QuickUpdate(item.ItemDescr, Options.FormatPrice(item.ExtendedPrice).PadLeft(20, " "c))
    End Sub
    Public Sub ResetAll()
        pnlOtherTenderTypes.Visible = False
        pole.QuickUpdate(Options.PoleReadyMessageLine1, Options.PoleReadyMessageLine2)
    End Sub
    ''' <summary>
    ''' Totals come from _tranLogic. Processing is enabled only when the refund total is not 0,
    ''' nothing remains, no change is due and there is at least one item, which means the tenders
    ''' exactly cover the refund. A zero total disables every tender.
    ''' </summary>
    Public Sub UpdateScreen()
        If Not _tranLogic Is Nothing Then
            lblSubTotal.Text = String.Format("{0}", Options.FormatPrice(_tranLogic.SubTotal))
            lblTaxTotal.Text = String.Format("{0}", Options.FormatPrice(_tranLogic.TaxTotal))
            lblTotal.Text = String.Format("{0}", Options.FormatPrice(_tranLogic.Total))
            lblRemainingBalance.Text = Options.FormatPrice(_tranLogic.RemainingBalance)
            lblOverage.Text = Options.FormatPrice(_tranLogic.ChangeDue)
            If _tranLogic.Total = 0 Then
                btnProcessTransaction.Enabled = False
                EnableExtendedPaymentButtons(False)
            Else
                btnProcessTransaction.Enabled = (_tranLogic.RemainingBalance = 0 AndAlso _tranLogic.ChangeDue = 0 AndAlso _tranLogic.Items.Count > 0)
                EnableExtendedPaymentButtons(True)
            End If
            btnReprint.Enabled = True
        Else
            lblSubTotal.Text = String.Format("{0}", Options.FormatPrice(0))
            lblTaxTotal.Text = String.Format("{0}", Options.FormatPrice(0))
            lblTotal.Text = String.Format("{0}", Options.FormatPrice(0))
            lblRemainingBalance.Text = Options.FormatPrice(0)
            lblOverage.Text = Options.FormatPrice(0)
            btnProcessTransaction.Enabled = False
            EnableExtendedPaymentButtons(False)
            btnReprint.Enabled = False
        End If

        'Update payment buttons
        For Each paymentType As TransactionPayment.PaymentTypeEnum In TransactionPayment.PaymentTypes
            ' Refreshes every tender caption, including NONE's button, so that amounts entered
            ' through GetPayment appear on the buttons.
            UpdatePaymentButton(CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx))
        Next

        If _tranLogic IsNot Nothing Then
            'Get amount paid for other tender
            Dim otherAmount As Decimal = 0
            For Each payment As TransactionPayment In _tranLogic.Payments.Values
                ' Sums every positive payment except NONE and CASH, so Credit and Check amounts
                ' count here too. For example, Credit 10 plus Store Credit 5 shows " Other: $15"
                ' using the raw decimal, not FormatPrice.
                If payment.Amount > 0 AndAlso payment.Type <> TransactionPayment.PaymentTypeEnum.NONE _
                AndAlso payment.Type <> TransactionPayment.PaymentTypeEnum.CASH Then otherAmount += payment.Amount
            Next
            If otherAmount > 0 Then
                btnOtherTenderTypes.Text = String.Format(" Other: {0}{1}", System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol, otherAmount)
            Else
                btnOtherTenderTypes.Text = " Other"
            End If
        Else
            btnOtherTenderTypes.Text = " Other"
        End If

    End Sub

    Public Sub EnableExtendedPaymentButtons(ByVal enableButton As Boolean)
        If enableButton Then
            ' A tender is offered only when the original sale's payments contain its key. Cash is
            ' also offered when the sale was paid by check. Store credit, which the load always
            ' adds, depends on a saved customer instead.
            btnTenderCash.Enabled = (_tranLogic.Payments.ContainsKey(btnTenderCash.Key) OrElse _tranLogic.Payments.ContainsKey(btnTenderCheck.Key))
            btnTenderCheck.Enabled = _tranLogic.Payments.ContainsKey(btnTenderCheck.Key)
            btnTenderCredit.Enabled = _tranLogic.Payments.ContainsKey(btnTenderCredit.Key)
            btnTenderStore_Credit.Enabled = _tranLogic.Customer IsNot Nothing AndAlso _tranLogic.Customer.Id > 0
            btnTenderEBT.Enabled = _tranLogic.Payments.ContainsKey(btnTenderEBT.Key)
            btnTenderGift_Card.Enabled = _tranLogic.Payments.ContainsKey(btnTenderGift_Card.Key)
            btnTenderTrade_In.Enabled = _tranLogic.Payments.ContainsKey(btnTenderTrade_In.Key)
        Else
            For Each paymentType As TransactionPayment.PaymentTypeEnum In TransactionPayment.PaymentTypes
                ' Disabling also covers NONE's button, because it goes through the full
                ' PaymentTypes list.
                CType(Me.Controls.Find(String.Format("btnTender{0}", paymentType.ToString), True).First, ButtonEx).Enabled = False
            Next
        End If
        btnOtherTenderTypes.Enabled = enableButton
    End Sub

    Public Sub UpdatePaymentButton(ByVal btn As ButtonEx)
        If Not _tranLogic Is Nothing AndAlso _
            _tranLogic.Payments.ContainsKey(btn.Key) AndAlso _
            _tranLogic.Payments.Item(btn.Key).Amount > 0 Then
            ' The caption comes from the Key with underscores turned into spaces and proper-cased,
            ' so "STORE_CREDIT" becomes "Store Credit". Placeholders {2}{1} put the currency
            ' symbol in front of the formatted amount.
            btn.Text = String.Format(" {0}: {2}{1}", StrConv(btn.Key.Replace("_", " "), VbStrConv.ProperCase), Options.FormatPrice(_tranLogic.Payments.Item(btn.Key).Amount), System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol)
        Else
            btn.Text = String.Format(" {0}", StrConv(btn.Key.Replace("_", " "), VbStrConv.ProperCase))
        End If
    End Sub
    ''' <summary>
    ''' Sets one tender's amount, replacing rather than adding to it. The cap and the default are
    ''' both the remaining balance plus this tender's current amount, and for tenders other than
    ''' store credit that is further held to the amount originally paid that way. Change due is then
    ''' taken off. The popup is hidden afterwards even for a disabled button.
    ''' </summary>
    Public Sub GetPayment(ByVal btn As ButtonEx)
        If btn.Enabled Then
            Dim np As New NumberPad
            np.DecimalPlaces = Options.DecimalPlaces
            np.Text = String.Format("Refund {0} Amount", StrConv(btn.Key, VbStrConv.ProperCase))

            'amount available to refund
            If btn.Key = "STORE_CREDIT" Then
                ' Store credit is not tied to any original payment, so it can take the whole
                ' outstanding balance plus whatever it already holds.
                np.MaxAmount = _tranLogic.RemainingBalance + _tranLogic.Payments(btn.Key).Amount
            Else
                'For cash and other payments only allow the user to refund up to what was originally used for payment
                If _tranLogic.RemainingBalance > _tranLogic.Payments(btn.Key).OriginalAmount Then
                    ' Both branches reduce to the lesser of OriginalAmount and balance plus
                    ' current amount. For example, with a 30 refund, cash originally 20 and none
                    ' entered yet, the cap is 20.
                    np.MaxAmount = _tranLogic.Payments(btn.Key).OriginalAmount
                ElseIf (_tranLogic.RemainingBalance + _tranLogic.Payments(btn.Key).Amount) > _tranLogic.Payments(btn.Key).OriginalAmount Then
                    np.MaxAmount = _tranLogic.Payments(btn.Key).OriginalAmount
                Else
                    np.MaxAmount = _tranLogic.RemainingBalance + _tranLogic.Payments(btn.Key).Amount
                End If
            End If
            ' Change due is taken off only when the cap exceeds it. For example, a cap of 20 with
            ' 5 change due becomes 15, while a cap of 4 stays 4.
            If np.MaxAmount > _tranLogic.ChangeDue Then np.MaxAmount -= _tranLogic.ChangeDue

            If btn.Key = "STORE_CREDIT" Then
                np.Amount = _tranLogic.RemainingBalance + _tranLogic.Payments(btn.Key).Amount
            Else
                'For cash and other payments only allow the user to refund up to what was originally used for payment
                If _tranLogic.RemainingBalance > _tranLogic.Payments(btn.Key).OriginalAmount Then
                    np.Amount = _tranLogic.Payments(btn.Key).OriginalAmount
                ElseIf (_tranLogic.RemainingBalance + _tranLogic.Payments(btn.Key).Amount) > _tranLogic.Payments(btn.Key).OriginalAmount Then
                    np.Amount = _tranLogic.Payments(btn.Key).OriginalAmount
                Else
                    np.Amount = _tranLogic.RemainingBalance + _tranLogic.Payments(btn.Key).Amount
                End If
            End If
            ' Takes change due off the default amount in the same way it was taken off the cap.
            If np.Amount > _tranLogic.ChangeDue Then np.Amount -= _tranLogic.ChangeDue

            If np.ShowDialog = DialogResult.OK Then
                ' Replaces the tender's amount, so entering a payment again corrects it instead of
                ' stacking on top.
                _tranLogic.Payments(btn.Key).Amount = np.Amount
                pole.QuickUpdate(String.Format("Refund as {0}", _tranLogic.Payments(btn.Key).Type.ToString), Options.FormatPrice(np.Amount).PadLeft(20, " "c))
                UpdateScreen()
            End If
            np.Dispose()
        End If
        pnlOtherTenderTypes.Visible = False
    End Sub
    ''' <summary>
    ''' Runs the refund in a fixed order: store and drawer must be open, then the invoice number is
    ''' assigned, the check number taken, the card refunded and the transaction saved. Only after a
    ''' successful save does it print and close with OK. Any step that fails or is cancelled leaves
    ''' the form open with the refund as entered.
    ''' </summary>
    Public Sub ProcessRefund()
        If Not btnProcessTransaction.Enabled Then Exit Sub

        'check to see if drawer is open
        If Not CashFootprintPOS.OpenSession Then
            MessageBoxEx.Show("Transaction can not be processed until the store has been opened.", "Store Not Open", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            If Not CashFootprintPOS.OpenDrawer Then
                MessageBoxEx.Show("Transaction can not be processed until the cash drawer starting amount has been established.", "Cash Drawer Not Open", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        'Enable command and auxcommand menu items since we know nothing will fail later on
        CashFootprintPOS.EnableToolbarButtonsAndMenu()

        ' DoEvents lets the wait cursor show before the slower steps run.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        'reassign invoice number
        _tranLogic.AssignInvoiceNumber()

        'Get check number if exists
        If ProcessCheckPayment() Then
            'process credit
            If ProcessCard() Then
                'Save
                Dim rowsAffected As Integer = _tranLogic.SaveTransaction(True)
                ' SaveTransaction reports the rows affected, and 0 is treated as a failed save, so
                ' nothing is printed and the form stays open.
                If rowsAffected = 0 Then
                    MessageBoxEx.Show("Refund failed to save to database.  Processing aborted.  Please try again.", "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    'print reciept - drawer - other hardware - etc.
                    ProcessHardwareRequest()

                    'Success
                    MessageBoxEx.Show("Refund processed successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    'Close form with result set to OK
                    Me.DialogResult = DialogResult.OK
                    ' Closing with DialogResult OK lets the caller know the refund was saved.
                    ' FormClosing then resets the pole display.
                    Me.Close()
                End If
            End If
        End If
        ' Reached on every path, so the cursor is restored after a failure or after closing.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the printer from Options. Enum.Parse throws if the driver or pulse option is not a
    ''' member name. The drawer can open only when a CASH or CHECK payment key exists, because the
    ''' test is on key presence and not on amount. A failed print is reported but doesn't undo the
    ''' saved refund.
    ''' </summary>
    Private Sub ProcessHardwareRequest()
        Dim pr As New ReceiptPrinter
        pr.OPOSDeviceName = Options.PrinterOPOSDeviceName
        pr.DeviceName = Options.PrinterDeviceName
        pr.PrinterDriver = System.Enum.Parse(GetType(ReceiptPrinter.DriverTypeEnum), Options.PrinterDriver)
        pr.BarcodeText = If(Options.PrinterReceiptBarcode, _tranLogic.TransactionNumber.ToString, Nothing)
        pr.BarcodeShowText = Options.PrinterReceiptBarcodeShowText
        pr.BoldTotal = Options.PrinterReceiptBoldTotal
        pr.AllowCutPaper = Options.PrinterReceiptCut
        If _tranLogic.Payments.ContainsKey("CASH") Or _tranLogic.Payments.ContainsKey("CHECK") Then
            pr.AllowOpenDrawer = Options.PrinterDrawerOpen
        Else
            pr.AllowOpenDrawer = False
        End If
        pr.DrawerPulse = System.Enum.Parse(GetType(ReceiptPrinter.DrawerPulseEnum), Options.PrinterDrawerPulse)

        'get receipt image root with detail
        pr.ReceiptImage = _tranLogic.ReceiptImage()
        ' The store copy is printed first, using the default receipt image.
        pr.TransactionId = _tranLogic.TransactionId
        If Not pr.Print Then
            MessageBoxEx.Show(pr.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        'print another copy for the customer if the payment uses a card
        If _tranLogic.Payments.ContainsKey("CREDIT") Then
            ' A CREDIT payment key adds a second print with the alternate receipt image.
            pr.ReceiptImage = _tranLogic.ReceiptImage(False, True)
            If Not pr.Print Then
                MessageBoxEx.Show(pr.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        pr = Nothing

        'Update pole display
        pole.QuickUpdate("Amount Refunded", Mid(lblTotal.Text, 1, 20).PadLeft(20, " "c))
        ' Stops the idle timer so it no longer replaces the "Amount Refunded" message with the
        ' running total.
        poleTimer.Enabled = False
    End Sub
    Private Function ProcessCheckPayment() As Boolean
        'Display check input dialog box if check has been established as a payment type
        If _tranLogic.Payments.ContainsKey("CHECK") AndAlso _
            _tranLogic.Payments.Item("CHECK").Amount > 0 Then
            ' Prompts only when a positive check amount is tendered, allowing up to 20 characters.
            ' OK with a blank value stores "Not Set", and Cancel returns False, which stops
            ' ProcessRefund before the card and the save.
            Dim ie As New CalteTia.Business.Input.Forms.InputBoxEx("Enter Check Number", "Check Number (optional)", 20)
            If ie.ShowDialog = Windows.Forms.DialogResult.OK Then
                System.Windows.Forms.Application.DoEvents()
                'Attach check number to the payment
                _tranLogic.Payments.Item("CHECK").PaymentNumber = If(ie.Value.Trim = "", "Not Set", ie.Value)
            Else
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Acts only when a positive credit amount is tendered. With no merchant processor, it takes an
    ''' auth code and the last four digits from a manual dialog, and a blank code or Cancel aborts.
    ''' Otherwise it sends the refund through CardProcessor. Only Success returns True, and every
    ''' other result shows the processor's message and returns False.
    ''' </summary>
    Private Function ProcessCard() As Boolean
        'Process card payment if anything with the card number or processor type changed
        If _tranLogic.Payments.ContainsKey("CREDIT") AndAlso _
                _tranLogic.Payments.Item("CREDIT").Amount > 0 Then
            'Display manual swipe dialog box if no merchant service has been established
            If Options.MerchantProcessorType = "None" Then
                Dim mc As New ManualCardInfo()
                If mc.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If mc.PaymentAuthCode <> "" Then
                        System.Windows.Forms.Application.DoEvents()
                        _tranLogic.Payments.Item("CREDIT").PaymentAuthCode = mc.PaymentAuthCode
                        'Retrieve only 4 right digits
                        _tranLogic.Payments.Item("CREDIT").PaymentNumber = mc.LastFour
                    Else
                        Return False
                    End If
                Else
                    mc = Nothing
                    Return False
                End If
                mc = Nothing
            Else
                Dim cp As New CardProcessor
                cp.MerchantUsername = Options.MerchantUsername
                cp.MerchantPassword = Options.MerchantPassword
                cp.MerchantPostUrl = Options.MerchantPostUrl
                cp.MerchantQueryUrl = Options.MerchantQueryUrl
                cp.MerchantTerminalAppPath = Options.MerchantVTDllFile

                ' Passes the transaction type, which is Refund here, the formatted amount, the new
                ' transaction number and the CREDIT payment's existing PaymentTransactionId. The
                ' Nothing arguments leave card details unset for the processor.
                Dim result As CardProcessor.ProcessResultEnum = cp.ProcessCard(Options.MerchantProcessorType, _
                                                                               _tranLogic.Type, _
                                                                               Options.FormatPrice(_tranLogic.Payments.Item("CREDIT").Amount), _
                                                                               _tranLogic.TransactionNumber.ToString, _
                                                                               Nothing, Nothing, Nothing, _
                                                                               _tranLogic.Payments.Item("CREDIT").PaymentTransactionId, False, _
                                                                               Options.TerminalDescr, Options.UserName)
                Select Case result
                    Case CardProcessor.ProcessResultEnum.Success
                        ' On success the processor's auth code, transaction id and card logo
                        ' replace those on the CREDIT payment before SaveTransaction stores them.
                        _tranLogic.Payments.Item("CREDIT").PaymentAuthCode = cp.PaymentAuthCode
                        _tranLogic.Payments.Item("CREDIT").PaymentTransactionId = cp.PaymentTransactionId
                        _tranLogic.Payments.Item("CREDIT").CardLogo = cp.CardLogo

                    Case Else
                        'Notify the user that processing failed
                        MessageBoxEx.Show(cp.ErrorMessage, "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False

                End Select
            End If
        End If
        Return True
    End Function

#Region "Keyboard entry"

    ''' <summary>
    ''' The inner TextBox of whichever search box last got focus. btnNumPad_Click needs one of the
    ''' two boxes to have been focused first.
    ''' </summary>
    Private _lastActiveTextControl As TextBox

    ''' <summary>
    ''' A SearchTextBox sender is replaced by its inner TextBox, so that Text and MaxLength are read
    ''' from the real edit box.
    ''' </summary>
    Private Sub Contorl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemSearch.SearchGotFocus, txtCustSearch.SearchGotFocus
        If TypeOf sender Is SearchTextBox Then
            _lastActiveTextControl = CType(sender, SearchTextBox).SearchTextBox
        Else
            _lastActiveTextControl = CType(sender, TextBox)
        End If
    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard for the last focused box, keeping its text and length limit.
    ''' The box is identified by its grandparent's name, so the inner box must sit two levels below
    ''' txtCustSearch. OK in the customer box moves on to item entry, and OK in the item box adds
    ''' one unit of the typed SKU.
    ''' </summary>
    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        Dim kbd As New Keyboard
        kbd.TextValue = _lastActiveTextControl.Text
        kbd.MaxLength = _lastActiveTextControl.MaxLength

        If _lastActiveTextControl.Parent.Parent.Name = txtCustSearch.Name Then
            kbd.ShadowText = "Enter Customer #"
            kbd.Text = "Enter Customer #"
        Else
            kbd.ShadowText = "Enter Item #"
            kbd.Text = "Enter Item #"
        End If
        If kbd.ShowDialog() = DialogResult.OK Then
            _lastActiveTextControl.Text = kbd.TextValue

            If _lastActiveTextControl.Parent.Parent.Name = txtCustSearch.Name Then
                txtItemSearch.Focus()
            Else
                IncrementQty(_lastActiveTextControl.Text)
            End If
        End If
        kbd.Dispose()
    End Sub

    ''' <summary>
    ''' Holds one original line's limits. RefundedQuantity counts only earlier refunds, because the
    ''' current refund's quantity lives in the table's Quantity column. So RemainingQuantity is what
    ''' this refund may reach: 5 sold and 2 refunded gives 3.
    ''' </summary>
    Public Class RefundDetails
        Public OriginalQuantity As Decimal
        Public RefundedQuantity As Decimal = 0
        Public ReadOnly Property RemainingQuantity() As Decimal
            Get
                Return OriginalQuantity - RefundedQuantity
            End Get
        End Property
        Public ReadOnly Property RefundComplete() As Boolean
            Get
                ' True once earlier refunds have reached or passed the quantity sold, which is
                ' when RemainingQuantity is 0 or below.
                Return OriginalQuantity <= RefundedQuantity
            End Get
        End Property
        Public Sub New(ByVal Quantity As Decimal)
            'populate properties
            OriginalQuantity = Quantity
        End Sub
    End Class
#End Region

End Class
