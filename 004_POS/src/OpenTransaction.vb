' Lets the user find a past transaction, either by its transaction number or by listing all
' transactions from the start of 2000 through today, optionally for one customer, and shows the
' results in a paged grid. Search checks the inputs and then starts BackgroundWorker1 in "ID" or
' "DATERANGE" mode, and RunWorkerCompleted binds the result to the grid. Selecting a row copies
' its id into the public TransactionId field and enables OK and Reprint, so a caller can read that
' field after the dialog closes with OK. An on-screen number pad or keyboard edits whichever text
' box last lost focus.
Imports POS.GlobalObjects.GuiLogic.Methods
Imports POS.GlobalObjects.GuiLogic
Imports POS.GlobalObjects
Imports CalteTia.Business.Input
Imports CalteTia.Business.DAL

Public Class OpenTransaction

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Form Load"
    ''' <summary>
    ''' The grid columns and event handlers must exist before the first Search at the end of this
    ''' method. At load the transaction number is empty, so that first Search runs in "DATERANGE"
    ''' mode with no customer filter.
    ''' </summary>
    Private Sub OpenTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Search Box
        txtCustSearch.BackColor = SystemColors.Control
        txtCustSearch.BorderStyle = BorderStyle.None
        txtCustSearch.SearchTextBox.Font = txtTranNumber.Font
        txtCustSearch.SearchTextBox.BorderStyle = BorderStyle.Fixed3D


        'Datagrid
        With PagedDataGridView1
            ' Formatted before the columns are added: Mono's grid fails to size a new column while
            ' the empty new-row is still there.
            FormatDataGridView(.DataGridViewEx, False, True)
            .DataGridViewEx.Columns.Add(CreateDataGridTextBoxColumn("Date", "DateEntered", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(CreateDataGridTextBoxColumn("Transaction #", "TransactionNumber", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(CreateDataGridTextBoxColumn("Customer", "CustomerNumber", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            ' The Total format is built from Options.DecimalPlaces, so a value of 2 gives "N2" and
            ' 1234.5 shows as 1,234.50 with the culture's separators.
            .DataGridViewEx.Columns.Add(CreateDataGridTextBoxColumn("Total", "Total", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, String.Format("N{0}", Options.DecimalPlaces), DataGridViewColumnSortMode.Automatic))

        End With

        ' SelectionChanged keeps TransactionId, OK and Reprint in step with the selected row.
        ' Double-clicking a cell accepts the dialog.
        AddHandler PagedDataGridView1.DataGridViewEx.SelectionChanged, AddressOf DataGridView_SelectionChanged
        AddHandler PagedDataGridView1.DataGridViewEx.CellDoubleClick, AddressOf DataGridView_CellDoubleClick

        Search()
    End Sub
#End Region

#Region "Search"
    Public Sub Search()
        Dim custLogic As New Customer.Data.CustomerLogic
        Dim customerId As Integer

        'OBTAIN THE CUSTOMER ID IF ANY
        If txtCustSearch.Enabled AndAlso txtCustSearch.Text IsNot Nothing AndAlso txtCustSearch.Text.Trim <> "" Then
            Dim dtCustomer As DataTable = custLogic.SelectCustomer(0, txtCustSearch.Text)

            If dtCustomer IsNot Nothing AndAlso dtCustomer.Rows.Count > 0 Then
                ' When several customers match, the id from the first returned row is used.
                customerId = Integer.Parse(dtCustomer.Rows(0).Item("CustomerId").ToString)
                txtCustSearch.Tag = customerId
            Else
                'Customer number incorrect
                MessageBoxEx.Show("The customer number you have entered is incorrect.", "Incorrect Customer Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                txtCustSearch.SelectAll()
                txtCustSearch.Focus()
                Return
            End If
        End If

        If txtTranNumber.TextLength > 0 Then
            ' OrElse stops at the first failing test, so Integer.Parse runs only on text that has
            ' no space or period and is numeric. For example, "12.5" stops at the period check and
            ' "0" fails the greater-than-zero check.
            If txtTranNumber.Text.Contains(" ") OrElse _
                txtTranNumber.Text.Contains(".") OrElse _
                Not IsNumeric(txtTranNumber.Text) OrElse _
                Integer.Parse(txtTranNumber.Text) <= 0 Then
                MessageBoxEx.Show("The transaction number must be a whole number greater than zero.", "Incorrect Transaction Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                txtTranNumber.Focus()
                txtTranNumber.SelectAll()
                Return
            End If
        End If

        ' The wait cursor set here is restored in RunWorkerCompleted.
        PagedDataGridView1.DisplaySearchingText()
        Me.Cursor = Cursors.WaitCursor

        'Start the search in the background
        If BackgroundWorker1.IsBusy <> True Then
            ' Text that is not numeric has already been rejected unless it is empty, so
            ' "DATERANGE" in practice means no transaction number was entered.
            BackgroundWorker1.RunWorkerAsync(If(IsNumeric(txtTranNumber.Text), "ID", "DATERANGE"))
        End If
    End Sub

    Private Sub DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Selection changes that happen while results are still loading are ignored, and OK stays
        ' disabled.
        If Not BackgroundWorker1.IsBusy AndAlso DirectCast(sender, DataGridView).SelectedRows.Count > 0 Then
            ' This cast expects the grid rows to be bound to DataRowView items, as they are when
            ' the worker returns a DataTable.
            Dim dr As DataRow = DirectCast(DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0), DataGridViewRow).DataBoundItem, DataRowView).Row
            ' TryParse writes the id straight into the public TransactionId, and OK is enabled
            ' only when the parse succeeds.
            btnOK.Enabled = Integer.TryParse(dr.Item("TransactionId").ToString, TransactionId)
        Else
            btnOK.Enabled = False
        End If

        btnReprint.Enabled = btnOK.Enabled
    End Sub

    ''' <summary>
    ''' Closing with OK relies on TransactionId having been set by the SelectionChanged that the
    ''' click on the row caused first.
    ''' </summary>
    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region

#Region "BackgroundWorker1"
    ''' <summary>
    ''' This instance is used on the worker thread during a search and on the UI thread by the
    ''' Reprint button.
    ''' </summary>
    Private _tranLogic As New Transaction.Data.TransactionLogic
    Public TransactionId As Integer

    ''' <summary>
    ''' Runs on the worker thread and reads the text box and the customer Tag as they are when it
    ''' runs. The date range runs from "01/01/2000 00:00:00" to today with a fixed "23:59:59", so
    ''' whole days are covered. A customer id of 0 is passed when no customer was resolved.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            If e.Argument.ToString = "ID" Then
                e.Result = _tranLogic.SelectTransaction_ByTransactionNumber(Integer.Parse(txtTranNumber.Text), 0, False)
            ElseIf e.Argument.ToString = "DATERANGE" Then
                e.Result = _tranLogic.SelectTransaction_ByDateRange(DateSerial(2000, 1, 1).ToString("MM/dd/yyyy 00:00:00"), Now.ToString("MM/dd/yyyy 23:59:59"), If(txtCustSearch.Tag Is Nothing, 0, Integer.Parse(txtCustSearch.Tag.ToString)), False)
            Else
                e.Result = Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        PagedDataGridView1.DataSource = e.Result
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "btnCustSearch_Click"
    ''' <summary>
    ''' Shows the customer search screen filled with the current text. Only the chosen customer
    ''' number is copied back, and the next Search looks up its id.
    ''' </summary>
    Private Sub btnCustSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustSearch.SearchClick
        Dim custGuiLogic As New Customer.GuiLogic.CustomerGuiLogic
        Dim selectedCustomer As Customer.Objects.Customer = Nothing

        selectedCustomer = custGuiLogic.DisplayCustomerSearchScreen(txtCustSearch.Text, Nothing)
        If selectedCustomer Is Nothing Then
            txtCustSearch.SelectAll()
            txtCustSearch.Focus()
        Else
            txtCustSearch.Text = selectedCustomer.CustomerNumber
        End If
    End Sub
#End Region

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            ' Enter in a text box, search box or date picker runs Search. Returning True consumes
            ' the key, so Enter does nothing else on those controls. Every other key gets the
            ' default handling.
            Case Keys.Enter
                If TypeOf ActiveControl Is TextBox OrElse _
                    TypeOf ActiveControl Is GuiLogic.SearchTextBox OrElse _
                    TypeOf ActiveControl Is DateTimePicker Then
                    Search()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

        Return True
    End Function

    Private Sub txtTranNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTranNumber.KeyPress
        ' Non-digit keys are blocked here, but Search still checks the whole text before using it.
        If GuiLogic.Methods.ValidNumberKeyChar(e.KeyChar, "1234567890", Nothing) = False Then e.Handled = True
    End Sub

    Private Sub txtTranNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTranNumber.TextChanged
        ' Typing a transaction number disables the customer filter, and clearing it turns the
        ' filter back on.
        txtCustSearch.Enabled = txtTranNumber.TextLength = 0
    End Sub

#Region "Numberpad"
    ''' <summary>
    ''' Tracks the last text box which had the focus
    ''' </summary>
    ''' <remarks></remarks>
    Private _lastActiveTextControl As TextBox

    ''' <summary>
    ''' The number pad button is enabled only when the control that got focus is a plain TextBox.
    ''' </summary>
    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustSearch.SearchGotFocus, txtTranNumber.GotFocus
        If TypeOf sender Is TextBox Then
            Me.btnNumPad.Enabled = True
        Else
            Me.btnNumPad.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Remembers the target for the number pad button. For the search control the inner text box is
    ''' stored, so its name decides which input form opens.
    ''' </summary>
    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTranNumber.Leave, txtCustSearch.SearchLeave
        If TypeOf sender Is GuiLogic.SearchTextBox Then
            _lastActiveTextControl = DirectCast(sender, GuiLogic.SearchTextBox).SearchTextBox
        Else
            _lastActiveTextControl = DirectCast(sender, TextBox)
        End If
    End Sub

    Private Sub btnNumPad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        If _lastActiveTextControl Is Nothing Then Return

        ' A box named "txtSearch" gets the full keyboard, limited to the box's MaxLength. Any
        ' other box gets the number pad.
        If _lastActiveTextControl.Name = "txtSearch" Then
            Dim keyboardForm As New CalteTia.Business.Input.Forms.Keyboard
            keyboardForm.TextValue = _lastActiveTextControl.Text
            keyboardForm.MaxLength = _lastActiveTextControl.MaxLength

            If keyboardForm.ShowDialog = DialogResult.OK Then
                _lastActiveTextControl.Text = keyboardForm.TextValue
                Search()
            End If
            keyboardForm.Dispose()
        Else
            Dim numPad As New CalteTia.Business.Input.Forms.NumberPad(0, -1, 0, Nothing, True, False)
            ' Text that is not numeric starts the pad at 0.
            numPad.Amount = If(IsNumeric(_lastActiveTextControl.Text), Decimal.Parse(_lastActiveTextControl.Text), 0)

            If numPad.ShowDialog = Windows.Forms.DialogResult.OK Then
                _lastActiveTextControl.Text = numPad.Amount.ToString

                ' A box named "txtCurrentPage" makes the pager reload the page just entered.
                If _lastActiveTextControl.Name = "txtCurrentPage" Then
                    PagedDataGridView1.DisplayLoadingCurrentPage()
                ElseIf _lastActiveTextControl.Name = txtTranNumber.Name Then
                    ' An amount of 0 clears the box, so Search lists transactions by date instead
                    ' of rejecting 0 as a transaction number.
                    If numPad.Amount = 0 Then _lastActiveTextControl.Text = ""
                    Search()
                End If
            End If
            numPad.Dispose()
        End If

        ' Focus goes back to the edited box, which triggers Leave again and keeps it as the number
        ' pad target.
        _lastActiveTextControl.Focus()
    End Sub
#End Region

#Region "Button Handlers"
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    Private Sub btnReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReprint.Click
        ' Only one transaction's receipt can be previewed at a time.
        If PagedDataGridView1.DataGridViewEx.SelectedRows.Count > 1 Then
            MessageBoxEx.Show("Please select one transaction to view at a time.", "Receipt Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Return
        End If

        ' Stops without a message when no receipt image is stored for the selected transaction.
        Dim dt As DataTable = _tranLogic.SelectTransactionReceiptImage(Integer.Parse(DirectCast(DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0), DataGridViewRow).DataBoundItem, DataRowView).Row.Item("TransactionId").ToString))

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return
        End If

        ' Using disposes the preview form once its modal dialog closes.
        Using view As New ReceiptPreview
            view.TransactionId = Integer.Parse(DirectCast(DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0), DataGridViewRow).DataBoundItem, DataRowView).Row.Item("TransactionId").ToString)
            view.TransactionNumber = DirectCast(DirectCast(PagedDataGridView1.DataGridViewEx.SelectedRows(0), DataGridViewRow).DataBoundItem, DataRowView).Row.Item("TransactionNumber").ToString
            view.ReceiptImage = dt.Rows(0).Item("ReceiptImage").ToString

            view.ShowDialog()
        End Using
    End Sub
#End Region

End Class
