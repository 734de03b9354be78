' Lists past transactions in a paged grid, filtered either by one transaction number or by a date
' range with an optional customer, and lets the user reprint, refund or void the selected row.
' Search validates the inputs, resolves a typed customer number to its id in txtCustSearch.Tag,
' and starts BackgroundWorker1 with "ID" or "DATERANGE". DoWork reads the filter controls, queries
' the transaction logic and clears the Tag; RunWorkerCompleted binds the result and restores the
' cursor and search button. SelectionChanged sets the action buttons from the selected row. Focus
' and Leave handlers track the last text control so the keypad button can edit it and rerun the
' search.
Imports POS.GlobalObjects

Public Class TransactionHistory
    ''' <summary>
    ''' Shared by the reprint lookup and both background queries.
    ''' </summary>
    Dim _tranLogic As New Transaction.Data.TransactionLogic
    ''' <summary>
    ''' Set only through CustomerNumber; while it is not Nothing the customer box stays disabled and
    ''' Search still resolves its text to an id.
    ''' </summary>
    Private _customerNumber As String
    ''' <summary>
    ''' Set on Leave from the transaction number box, the customer search's inner text box or the
    ''' grid's page box; btnNumPad_Click chooses its keypad by this control's Name. It is Nothing
    ''' until one of those controls has been left.
    ''' </summary>
    Private _lastActiveTextControl As TextBox

    ''' <summary>
    ''' Fixes the customer filter by writing the number into the box and locking it, so Search takes
    ''' its ElseIf branch. Setting it before the form is shown lets the search run by Load already
    ''' use it.
    ''' </summary>
    Public WriteOnly Property CustomerNumber() As String
        Set(ByVal value As String)
            _customerNumber = value
            txtCustSearch.Text = value
            ' txtTranNumber_TextChanged keeps the box disabled afterwards, because _customerNumber
            ' is no longer Nothing.
            txtCustSearch.Enabled = False
        End Set
    End Property

    Private Sub TransactionHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Styles the search box's inner text box to look like txtTranNumber.
        txtCustSearch.BackColor = SystemColors.Control
        txtCustSearch.BorderStyle = BorderStyle.None
        txtCustSearch.SearchTextBox.Font = txtTranNumber.Font
        txtCustSearch.SearchTextBox.BorderStyle = BorderStyle.Fixed3D

        With PagedDataGridView1
            ' Formatted before the columns are added: Mono's grid fails to size a new column while
            ' the empty new-row is still there.
            GuiLogic.Methods.FormatDataGridView(.DataGridViewEx, False, True)
            ' The second arguments match the row fields the handlers read later, such as
            ' TypeDescr, TransactionNumber and UserName.
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("Status", "Status", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("Type", "TypeDescr", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("Date", "DateEntered", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("Transaction #", "TransactionNumber", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("Terminal", "TerminalDescr", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("Customer", "CustomerNumber", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("User", "UserName", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            ' The format follows Options.DecimalPlaces: with 2 it becomes "N2", so 1234.5 shows as
            ' 1,234.50, with separators depending on the culture.
            .DataGridViewEx.Columns.Add(GuiLogic.Methods.CreateDataGridTextBoxColumn("Total", "Total", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, String.Format("N{0}", Options.DecimalPlaces), DataGridViewColumnSortMode.Automatic))
        End With

        ' Attached after the columns exist and before the first search, so the buttons follow each
        ' selection made on the bound rows.
        AddHandler PagedDataGridView1.DataGridViewEx.SelectionChanged, AddressOf DataGridView_SelectionChanged

        ' The first search uses whatever the filters hold at load: the pickers' initial dates and
        ' the fixed customer, if one was set.
        Search()
    End Sub

    ''' <summary>
    ''' Opens the customer search screen seeded with the typed text. On cancel the text is selected
    ''' for retyping; otherwise only the number is written back, and Search resolves it to an id
    ''' later.
    ''' </summary>
    Private Sub btnCustSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustSearch.SearchClick
        Dim _cust As New Customer.GuiLogic.CustomerGuiLogic
        Dim _customer As Customer.Objects.Customer = _cust.DisplayCustomerSearchScreen(txtCustSearch.Text, Nothing)

        If _customer Is Nothing Then
            txtCustSearch.SelectAll()
            txtCustSearch.Focus()
        Else
            txtCustSearch.Text = _customer.CustomerNumber
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    ''' <summary>
    ''' Enter in a text box, customer search box or date picker runs Search and returns True so the
    ''' key goes no further. Enter on any other control and all other keys get the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                If TypeOf Me.ActiveControl Is TextBox _
                            OrElse TypeOf Me.ActiveControl Is GlobalObjects.GuiLogic.SearchTextBox _
                            OrElse TypeOf Me.ActiveControl Is DateTimePicker Then
                    Search()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

        Return True  'indicates that you handled this keystroke
    End Function

    Private Sub txtTranNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTranNumber.KeyPress
        ' Characters rejected by ValidNumberKeyChar are swallowed; Search still checks the whole
        ' text before using it.
        If Not GlobalObjects.GuiLogic.Methods.ValidNumberKeyChar(e.KeyChar, "1234567890", Nothing) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTranNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTranNumber.TextChanged
        ' Any transaction number makes this an ID search, so the date filters are switched off;
        ' DoWork then sends Nothing for a disabled picker.
        dtpBeginDate.Enabled = txtTranNumber.TextLength = 0
        dtpEndDate.Enabled = txtTranNumber.TextLength = 0
        ' The customer box reopens only when the number is cleared and no fixed customer was set.
        txtCustSearch.Enabled = (_customerNumber Is Nothing AndAlso txtTranNumber.TextLength = 0)
    End Sub

    Private Sub btnReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReprint.Click
        ' Reprint works on one row. SelectionChanged disables this button when no row is selected,
        ' so SelectedRows(0) is present for a normal click.
        If PagedDataGridView1.DataGridViewEx.SelectedRows.Count > 1 Then
            MessageBoxEx.Show("Please select one transaction to reprint at a time.", "Reprint Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        Else
            ' Fetches the stored receipt for the row's TransactionId; the preview opens only if at
            ' least one row comes back.
            Dim _dataTable As DataTable = _tranLogic.SelectTransactionReceiptImage(Integer.Parse(DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row.Item("TransactionId").ToString))

            If Not _dataTable Is Nothing _
                       AndAlso _dataTable.Rows.Count > 0 Then
                Using _preview As New ReceiptPreview
                    _preview.TransactionId = Integer.Parse(DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row.Item("TransactionId").ToString)
                    _preview.TransactionNumber = DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row.Item("TransactionNumber").ToString
                    ' Only the first returned row's ReceiptImage is shown, passed as text.
                    _preview.ReceiptImage = _dataTable.Rows(0)("ReceiptImage").ToString
                    _preview.ShowDialog()
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ignored while a search runs, so rebinding the grid does not toggle the buttons mid-load.
    ''' When the selection empties, reprint, refund and void are all disabled.
    ''' </summary>
    Private Sub DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not BackgroundWorker1.IsBusy Then
            If DirectCast(sender, DataGridView).SelectedRows.Count > 0 Then
                Dim _row As DataRow = DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row
                btnReprint.Enabled = True

                ' A voided row can still be reprinted, but never refunded or voided again.
                If _row.Item("Status").ToString = "Voided" Then
                    btnRefund.Enabled = False
                    btnVoid.Enabled = False
                Else
                    ' Refund needs the "POS" permission and a type of exactly "Sale"; void also
                    ' accepts "Refund". For example, a Refund row with the permission leaves
                    ' refund off and void on.
                    btnRefund.Enabled = (Options.UserPermissionGranted("POS") _
                          AndAlso _row.Item("TypeDescr").ToString = "Sale")
                    btnVoid.Enabled = (Options.UserPermissionGranted("POS") _
                              AndAlso (_row.Item("TypeDescr").ToString = "Sale" _
                                       OrElse _row.Item("TypeDescr").ToString = "Refund"))
                End If
            Else
                btnReprint.Enabled = False
                btnRefund.Enabled = False
                btnVoid.Enabled = False
            End If
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' Search picks the argument. "ID" parses the transaction number; any other value
            ' except "DATERANGE" leaves the result Nothing.
            If e.Argument.ToString = "ID" Then
                e.Result = _tranLogic.SelectTransaction_ByTransactionNumber(Integer.Parse(txtTranNumber.Text), 0, True)
            ElseIf e.Argument.ToString = "DATERANGE" Then
                ' Each range covers whole days, from 00:00:00 on the begin date to 23:59:59 on the
                ' end date, as MM/dd/yyyy strings. The customer id comes from the Tag, or 0 when
                ' none was resolved.
                e.Result = _tranLogic.SelectTransaction_ByDateRange(If(dtpBeginDate.Enabled, dtpBeginDate.Value.ToString("MM/dd/yyyy 00:00:00"), Nothing), _
                                                                    If(dtpEndDate.Enabled, dtpEndDate.Value.ToString("MM/dd/yyyy 23:59:59"), Nothing), _
                                                                    If(txtCustSearch.Tag Is Nothing, 0, Integer.Parse(txtCustSearch.Tag.ToString)), _
                                                                    True)
            Else
                e.Result = Nothing
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Clearing the Tag on every run means a customer id applies only to the search that
            ' resolved it; Search sets it again each time.
            txtCustSearch.Tag = Nothing
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' A Nothing result binds Nothing, which clears the grid.
        PagedDataGridView1.DataSource = DirectCast(e.Result, DataTable)
        Cursor = Cursors.Default
        btnSearch.Enabled = True
    End Sub

    ''' <summary>
    ''' Validation runs in this order: customer first, then transaction number. With a transaction
    ''' number of "12" it runs an ID search; an empty box runs a date-range search; "0" and "1.5"
    ''' are rejected with a message.
    ''' </summary>
    Sub Search()
        Dim _newCustomer As Integer
        Dim _cust As New Customer.Data.CustomerLogic

        'first, validate fields
        If txtCustSearch.Enabled AndAlso Not txtCustSearch.Text Is Nothing AndAlso (txtCustSearch.Text.Trim <> "") Then
            ' A typed customer number must match a customer. The first matching row's CustomerId
            ' becomes the filter, and an unknown number stops the search before any query.
            Dim _dataTable As DataTable = _cust.SelectCustomer(0, txtCustSearch.Text)
            If Not _dataTable Is Nothing _
                    AndAlso _dataTable.Rows.Count > 0 Then
                _newCustomer = Integer.Parse(_dataTable.Rows(0)("CustomerId").ToString)
                txtCustSearch.Tag = _newCustomer
            Else
                MessageBoxEx.Show("The customer number you have entered is invalid.", "Invalid Customer Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                txtCustSearch.SelectAll()
                txtCustSearch.Focus()
                Exit Sub
            End If
        ElseIf Not _customerNumber Is Nothing Then
            ' Used when the box is locked by CustomerNumber. A failed lookup shows no message, and
            ' the search runs with no customer filter, because the Tag stays Nothing and DoWork
            ' sends 0.
            Dim _dataTable As DataTable = _cust.SelectCustomer(0, txtCustSearch.Text)
            If Not _dataTable Is Nothing _
                       AndAlso _dataTable.Rows.Count > 0 Then
                _newCustomer = Integer.Parse(_dataTable.Rows(0)("CustomerId").ToString)
                txtCustSearch.Tag = _newCustomer
            End If
        End If

        ' The space, dot and IsNumeric checks come first, so Integer.Parse only sees numeric text.
        If txtTranNumber.TextLength > 0 AndAlso _
                (txtTranNumber.Text.Contains(" ") _
                 OrElse txtTranNumber.Text.Contains(".") _
                 OrElse Not IsNumeric(txtTranNumber.Text) _
                 OrElse Integer.Parse(txtTranNumber.Text) <= 0) Then
            MessageBoxEx.Show("Transaction# must be a whole number greater than zero.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            txtTranNumber.Focus()
            txtTranNumber.SelectAll()
        Else
            PagedDataGridView1.DisplaySearchingText()
            Cursor = Cursors.WaitCursor
            ' If a search is already running, it is left to finish and this request starts no
            ' worker.
            If Not BackgroundWorker1.IsBusy Then
                ' Numeric text means a lookup by number; an empty box means a date-range search.
                BackgroundWorker1.RunWorkerAsync(If(IsNumeric(txtTranNumber.Text), "ID", "DATERANGE"))
            End If
        End If
    End Sub

    Private Sub btnRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefund.Click
        If PagedDataGridView1.DataGridViewEx.SelectedRows.Count > 1 Then
            MessageBoxEx.Show("Please select one transaction to refund at a time.", "Refund Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        Else
            ' Refund reads the fields of the first selected row.
            Dim _row As DataRow = DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row
            ' TypeDescr is matched to the enum by name, ignoring case.
            Dim _type As Transaction.Data.TransactionLogic.TransactionTypeEnum = DirectCast([Enum].Parse(GetType(Transaction.Data.TransactionLogic.TransactionTypeEnum), _row.Item("TypeDescr").ToString, True), Transaction.Data.TransactionLogic.TransactionTypeEnum)

            If _type = Transaction.Data.TransactionLogic.TransactionTypeEnum.Sale Then
                Using _refund As New Refund
                    _refund.DateEntered = _row.Item("DateEntered").ToString
                    _refund.TransactionId = Integer.Parse(_row.Item("TransactionId").ToString)
                    _refund.TransactionNumber = Integer.Parse(_row.Item("TransactionNumber").ToString)
                    _refund.TerminalDescr = _row.Item("TerminalDescr").ToString
                    _refund.UserName = _row.Item("UserName").ToString
                    ' A customer number is passed only when the row has a positive CustomerId;
                    ' otherwise the refund form gets Nothing.
                    If Not _row.Item("CustomerId") Is DBNull.Value _
                           AndAlso Integer.Parse(_row.Item("CustomerId").ToString) > 0 Then
                        _refund.CustomerNumber = _row.Item("CustomerNumber").ToString
                    Else
                        _refund.CustomerNumber = Nothing
                    End If

                    ' Searching again after a completed refund reloads the grid, so the new
                    ' transaction and its status appear.
                    If _refund.ShowDialog = DialogResult.OK Then
                        Search()
                    End If
                End Using
            Else
                MessageBoxEx.Show(String.Format("Transaction {0} is not a Sale.  Unable to issue a refund.", _row.Item("TransactionNumber").ToString), "Invalid Transaction#", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub Control_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTranNumber.GotFocus, txtCustSearch.SearchGotFocus, PagedDataGridView1.CurrentPageGotFocus, dtpBeginDate.GotFocus, dtpEndDate.GotFocus
        ' The keypad button is usable only while a plain TextBox has focus; the date pickers
        ' disable it.
        If TypeOf sender Is TextBox Then
            btnNumPad.Enabled = True
        Else
            btnNumPad.Enabled = False
        End If
    End Sub

    Private Sub TextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustSearch.SearchLeave, PagedDataGridView1.CurrentPageLeave, txtTranNumber.Leave
        ' For the customer search control, the inner text box is stored so the keypad can edit its
        ' Text and MaxLength directly.
        If TypeOf sender Is GlobalObjects.GuiLogic.SearchTextBox Then
            _lastActiveTextControl = DirectCast(sender, GlobalObjects.GuiLogic.SearchTextBox).SearchTextBox
        Else
            _lastActiveTextControl = DirectCast(sender, TextBox)
        End If
    End Sub

    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        ' The customer's inner box is recognised by the name "txtSearch" and gets the full
        ' keyboard; any other stored box gets the number pad.
        If _lastActiveTextControl.Name = "txtSearch" Then
            Dim numPad As New CalteTia.Business.Input.Forms.Keyboard
            numPad.TextValue = _lastActiveTextControl.Text
            numPad.MaxLength = _lastActiveTextControl.MaxLength
            If numPad.ShowDialog = Windows.Forms.DialogResult.OK Then
                _lastActiveTextControl.Text = numPad.TextValue
                ' Accepting the keyboard writes the text back and searches at once.
                Search()
            End If
            numPad.Dispose()
        Else
            Dim numPad As New CalteTia.Business.Input.Forms.NumberPad(0D, -1D, 0, Nothing, True, False)
            ' The pad starts from the box's current value, or 0 when the text is not numeric.
            numPad.Amount = If(IsNumeric(_lastActiveTextControl.Text), Decimal.Parse(_lastActiveTextControl.Text), 0D)
            If numPad.ShowDialog = Windows.Forms.DialogResult.OK Then
                _lastActiveTextControl.Text = numPad.Amount.ToString
                ' For the grid's page box, the grid loads the entered page instead of running a
                ' search.
                If _lastActiveTextControl.Name = "txtCurrentPage" Then
                    PagedDataGridView1.DisplayLoadingCurrentPage()
                ElseIf _lastActiveTextControl.Name = txtTranNumber.Name Then
                    ' An amount of 0 clears the box, so the search falls back to the date range
                    ' instead of rejecting "0".
                    If numPad.Amount = 0D Then
                        _lastActiveTextControl.Text = ""
                    End If

                    Search()
                End If
            End If
            numPad.Dispose()
        End If

        ' Focus returns to the edited control, which also restores the keypad button through
        ' Control_GotFocus.
        _lastActiveTextControl.Focus()
    End Sub

    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        If PagedDataGridView1.DataGridViewEx.SelectedRows.Count > 1 Then
            MessageBoxEx.Show("Please select one transaction to refund at a time.", "Refund Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        Else
            ' Void reads the first selected row.
            Dim _row As DataRow = DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row

            ' The Void form receives only the TransactionId; a result of OK reruns the search to
            ' show the change.
            Dim _void As New Void(Integer.Parse(_row.Item("TransactionId").ToString))
            If _void.ShowDialog = DialogResult.OK Then
                Search()
            End If
        End If
    End Sub
End Class
