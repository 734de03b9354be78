' Runs the main point-of-sale form's lifecycle and keyboard handling. The constructor restores the
' saved window size and state. Load wires shortcut painting and click handlers onto the tender
' buttons, hooks mouse clicks that hide the other-tender-types panel, builds the sale grid's
' columns, then refreshes toolbar, screen and pole display. Function keys drive the sale actions
' while the user holds the POS permission. A timer and the customer search box both work on the
' shared _TranLogic transaction and the pole display.
Imports POS.GlobalObjects
Imports CalteTia.Business.Hardware
Imports POS.GlobalObjects.GuiLogic
Imports POS.Transaction
Imports POS.Customer
Imports POS.Customer.GuiLogic
Imports POS.Inventory
Imports POS.Transaction.Objects
Imports POS.Transaction.Data
Imports POS.GlobalObjects.Data

Partial Public Class CashFootprintPOS
    Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "Event Handlers"

#Region "Form Events"

    ''' <summary>
    ''' InitializeComponent must run first, because the lines after it use designer-created controls
    ''' such as dgSaleItems.
    ''' </summary>
    Public Sub New()

        ' Adjust Window Size to previously saved setting
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Size is set before WindowState, so a window restored from a saved maximized state
        ' returns to the saved size.
        Me.Size = POS.GlobalObjects.Options.WindowSize  ' Set Saved Window Size
        Me.WindowState = POS.GlobalObjects.Options.WindowState ' Set Saved Window State
        dgSaleItems.BgImage = My.Resources.LogoFull

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The gradient is drawn only when the application title matches this exact string; any
        ' other title gets the plain system control colour.
        If My.Application.Info.Title = "CashFootprint Point-of-Sale" Then
            POS.GlobalObjects.GuiLogic.Methods.ApplyFormGradient(Me, e.Graphics, "#AECC9D", 25)
        Else
            Me.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>Adds a MouseDown hook to anthing clickable</summary>
    ''' <param name="owner">The control to hook and inspect.</param>
    Private Sub AddMouseDownHook(ByVal owner As Control)
        ' The owner is hooked first, then each child. A container with children is hooked by the
        ' recursive call, and a leaf is hooked directly. The other-tender panel and the button
        ' that opens it are skipped, so clicking them does not hide the panel.
        AddHandler owner.MouseDown, AddressOf Me.Control_MouseDown
        For Each c As Control In owner.Controls
            Try
                If c.Name = pnlOtherTenderTypes.Name _
                    Or c.Parent.Name = pnlOtherTenderTypes.Name _
                    Or c.Name = btnOtherTenderTypes.Name Then
                    Continue For
                End If
                Select Case c.Name
                    ' ToolStrip items are not in Controls, so each item is hooked separately.
                    Case tsMain.Name, StatusStrip1.Name, menuMain.Name
                        AddHandler c.MouseDown, AddressOf Me.Control_MouseDown
                        For Each item As ToolStripItem In CType(c, ToolStrip).Items
                            AddHandler item.MouseDown, AddressOf Me.Control_MouseDown
                        Next
                    Case Else
                        If c.Controls.Count > 0 Then
                            AddMouseDownHook(c)
                        Else
                            AddHandler c.MouseDown, AddressOf Me.Control_MouseDown
                        End If
                End Select
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Any hooked mouse-down outside the tender panel closes it.
    ''' </summary>
    Private Sub Control_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        pnlOtherTenderTypes.Visible = False
    End Sub

    ''' <summary>
    ''' Draws the shortcut text 46 px in from the right edge, vertically centred, grey when
    ''' disabled. Example: an item 22 px high with a 15 px font gives (22-15)/2 = 3.5, which VB
    ''' rounds to 4 for the Point.
    ''' </summary>
    Public Sub PaintMenuItemHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim mi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim f As Font = New Font(mi.Font, FontStyle.Regular)
        e.Graphics.DrawString(mi.ShortcutKeyDisplayString, f, If(mi.Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), New Point(mi.Width - 46, (mi.Height - mi.Font.Height) / 2))
        e.Graphics.Save()
    End Sub

    ''' <summary>
    ''' Same as the menu item painter, but it uses a fixed 9 pt font of the button's family, sits 38
    ''' px from the right, and uses ControlDark when disabled.
    ''' </summary>
    Public Sub PaintButtonExHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim b As ButtonEx = DirectCast(sender, ButtonEx)
        Dim f As Font = New Font(b.Font.FontFamily, 9)
        e.Graphics.DrawString(b.ShortcutKeyDisplayString, f, If(b.Enabled, SystemBrushes.ControlText, SystemBrushes.ControlDark), New Point(b.Width - 38, (b.Height - b.Font.Height) / 2))
        e.Graphics.Save()
    End Sub

    Private Sub POS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set Styles to get a form with transparency ability
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint _
            Or ControlStyles.UserPaint _
            Or ControlStyles.DoubleBuffer _
            Or ControlStyles.ResizeRedraw, True)
        ' Substitutes the application title for the [Title] placeholder in the menu text.
        Me.RunOnWindowsStartupToolStripMenuItem.Text = Me.RunOnWindowsStartupToolStripMenuItem.Text.Replace("[Title]", My.Application.Info.Title)
        Me.RunOnWindowsStartupToolStripMenuItem.Checked = OptionsLogic.WillRunOnStartup
        Me.Text = My.Application.Info.Title
        Me.Icon = My.Resources.appicon
        ' Lets form-level key events see keystrokes before the focused control does.
        KeyPreview = True

        ' Paint on Buttons with Shortcuts
        AddHandler btnProcessTransaction.Paint, AddressOf PaintButtonExHandler

        ' Each payment type needs a button named btnTender plus the enum name, for example
        ' btnTenderCash. First throws if no such control exists, which stops the load.
        For Each tenderType As Transaction.Objects.TransactionPayment.PaymentTypeEnum In Transaction.Objects.TransactionPayment.PaymentTypes
            With CType(Me.Controls.Find(String.Format("btnTender{0}", tenderType.ToString), True).First, ButtonEx)
                AddHandler .Paint, AddressOf PaintButtonExHandler
                AddHandler .Click, AddressOf TenderButtons_Click
            End With
        Next

        ' Hooking runs after the controls exist and covers the whole form recursively.
        AddMouseDownHook(Me)
        POS.GlobalObjects.GuiLogic.Methods.FormatToolStrip(tsMain, Options.ShowToolbarImageAndText)
        ' Formatted before the columns are added: Mono's grid fails to size a new column while
        ' the empty new-row is still there.
        POS.GlobalObjects.GuiLogic.Methods.FormatDataGridView(dgSaleItems, True, True)
        ' Add dgSaleItems columns
        With dgSaleItems.Columns
            .Add(POS.GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Item #", "SKU", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.NotSortable))
            .Add(POS.GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Description", "ItemDescr", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.NotSortable))
            ' The format is "N" plus the configured places. For example, 2 quantity decimals gives
            ' "N2", which shows 1234.5 as 1,234.50 in the current culture.
            .Add(POS.GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Qty", "Quantity", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 0, DataGridViewAutoSizeColumnMode.AllCells, "N" & POS.GlobalObjects.Options.QuantityDecimalPlaces, DataGridViewColumnSortMode.NotSortable))
            .Add(POS.GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Price", "SalesPrice", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 0, DataGridViewAutoSizeColumnMode.AllCells, "N" & POS.GlobalObjects.Options.DecimalPlaces, DataGridViewColumnSortMode.NotSortable))
            .Add(POS.GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Ext. Price", "ExtSalesPrice", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 0, DataGridViewAutoSizeColumnMode.AllCells, "N" & POS.GlobalObjects.Options.DecimalPlaces, DataGridViewColumnSortMode.NotSortable))
            .Add(POS.GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Tax", "ItemTaxable", DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.NotSortable))
        End With
        ' datasource must be set last.  Or column headings are foobar.
        dgSaleItems.DataSource = Nothing

        ' The pole must be initialized before QuickUpdate shows the ready message on it.
        EnableToolbarButtonsAndMenu()
        UpdateForm_MenuAccess_StatusBar()
        UpdateScreen()
        InitializePole()
        pole.QuickUpdate(Options.PoleReadyMessageLine1, Options.PoleReadyMessageLine2)
    End Sub

    Private Sub POS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is cancelled whenever AppCleanup returns False.
        e.Cancel = Not AppCleanup()
    End Sub

    Private Sub dgSaleItems_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSaleItems.SelectionChanged
        ' Which toolbar and menu actions are enabled depends on the selected grid row.
        EnableToolbarButtonsAndMenu()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Without the POS permission every shortcut is inactive and keys get default handling.
        If Options.UserPermissionGranted("POS") = False Then
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        Select Case keyData
            Case Keys.F1
                DisplayItemSearchScreen()
            Case Keys.F2
                ChangeQuantity()
            Case Keys.F3
                ChangePrice()
            Case Keys.F4
                ApplyDiscount()
            Case Keys.F5 ' toggle through the transaction types.
                ' F5 toggles only when both type buttons are visible and enabled. Sale checked
                ' switches to Credit, and anything else switches to Sale.
                If btnTranTypeSale.Visible AndAlso btnTranTypeSale.Enabled AndAlso btnTranTypeCredit.Visible AndAlso btnTranTypeCredit.Enabled Then
                    If btnTranTypeSale.Checked Then
                        SetTransactionType(TransactionLogic.TransactionTypeEnum.Credit)
                    Else
                        SetTransactionType(TransactionLogic.TransactionTypeEnum.Sale)
                    End If
                End If
            Case Keys.F6 ' toggle the Transaction Taxable Status.
                ' The new taxable state is the opposite of the tax button's current checked state.
                SetTransactionIsTaxable(Not btnTax.Checked)
            Case Keys.F7
                SetNotes()
            Case Keys.F8
                DisplayRefundSearch()
            Case Keys.F9
                ' F9 to F11 pay with the matching tender button, as if it had been clicked.
                GetPayment(btnTenderCash)
            Case Keys.F10
                GetPayment(btnTenderCredit)
            Case Keys.F11
                GetPayment(btnTenderCheck)
            Case Keys.F12
                ProcessTransaction()
            Case Keys.Delete
                ' Delete removes a sale line only when the grid has focus, so Delete still edits
                ' text in the search boxes.
                If Me.ActiveControl Is dgSaleItems Then
                    GridDeleteItem()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Keys.Enter
                If Me.ActiveControl Is txtItemSearch Then
                    ValidateThenAddItemToGrid(txtItemSearch.Text)
                ElseIf Me.ActiveControl Is txtCustSearch Then
                    txtItemSearch.Focus()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        ' Returning True marks the key as handled, so the focused control never receives it.
        Return True
    End Function

    Private Sub poleTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles poleTimer.Tick
        ' A port name of "None" means no pole display is configured.
        If Options.PolePortName = "None" Then Exit Sub
        ' Only update if at least 2 seconds have elapsed since last pole screen update
        ' and there are items.
        If _TranLogic IsNot Nothing AndAlso _TranLogic.Items.Count > 0 AndAlso DateDiff(DateInterval.Second, pole.LastUpdate, Now) >= 2 Then
            Dim message1 As String = String.Format("{0} Total", _TranLogic.Type.ToString)
            Dim message2 As String = Mid(lblTotal.Text, 1, 20).PadLeft(20, " ")
            pole.QuickUpdate(message1, message2)
        End If
    End Sub

    Private Sub txtItemSearch_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtItemSearch.SearchValidating
        ' A blank or whitespace-only entry puts the search box back into its default state.
        If txtItemSearch.Text Is Nothing OrElse txtItemSearch.Text.Trim = "" Then
            txtItemSearch.MarkSearchAsDefault()
        End If
    End Sub

    Private Sub txtCustSearch_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCustSearch.SearchValidating
        Dim cgl As New CustomerGuiLogic
        Dim retVal As CustomerGuiLogic.ReturnValue = cgl.ValidateCustomerSearchBox(txtCustSearch, False)
        Select Case retVal.Result
            ' InitializeTransaction runs before the customer is assigned, because _TranLogic is
            ' used right after it.
            Case CustomerGuiLogic.ValidationResultEnum.Added, CustomerGuiLogic.ValidationResultEnum.Selected, CustomerGuiLogic.ValidationResultEnum.Valid
                InitializeTransaction()
                _TranLogic.Customer = retVal.Customer
            Case CustomerGuiLogic.ValidationResultEnum.InValid, CustomerGuiLogic.ValidationResultEnum.Clear
                ' Clear out the customer in the transaction.
                If _TranLogic IsNot Nothing Then
                    ' Removing the customer also zeroes any store credit payment recorded under
                    ' the store credit button's key.
                    _TranLogic.Customer = Nothing
                    'Look for the StoreCredit button associated with the PaymentType
                    'Then UpdatePayment to zero
                    If _TranLogic.Payments.ContainsKey(btnTenderStore_Credit.Key) Then
                        ' The button's Key is parsed case-insensitively as a PaymentTypeEnum name.
                        ' Enum.Parse throws if the key is not one.
                        Dim paymentType As TransactionPayment.PaymentTypeEnum = CType([Enum].Parse(GetType(TransactionPayment.PaymentTypeEnum), btnTenderStore_Credit.Key, True), TransactionPayment.PaymentTypeEnum)
                        _TranLogic.UpdatePayment(btnTenderStore_Credit.Key, 0, paymentType)
                    End If
                End If
        End Select
        ' The screen and toolbar refresh after every validation outcome, including ones that
        ' changed nothing.
        UpdateScreen()
        EnableToolbarButtonsAndMenu()
    End Sub

#End Region

#End Region

#End Region

End Class
