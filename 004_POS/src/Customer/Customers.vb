' A Windows Forms screen for browsing, adding, editing and deleting customers, which can also run
' as a reduced QuickAdd dialog that adds a single customer and closes. The customer logic object
' supplies the grid's data source. Selecting a row copies that row's customer into the detail
' fields, and Add or Edit switches the mode, which locks the grid and unlocks the fields. Save
' writes through the logic object and then mirrors the fields into the bound data row so the grid
' updates without a reload. The shared state is the edit mode, the QuickAdd flag and the last
' focused text box, which the on-screen keyboard writes to; in QuickAdd mode the caller must set
' QuickAddCustomerNumber before the form loads.
Imports System.Windows.Forms.DataGridViewCellPaintingEventArgs
Imports System.Windows.Forms.DataGridView
Imports POS.Customer.Data
Imports POS.Customer.Objects
Imports POS.GlobalObjects

Imports CalteTia.Business
Imports CalteTia.Business.MessageBoxEx
Imports POS.GlobalObjects.GuiLogic

Namespace Customer
''' <summary>This class is used to view, add, edit, and delete Customer records.</summary>
Public Class Customers

    'module level variable to handle customer add, edit, delete operations.
    Private _customerLogic As New CustomerLogic

    ''' <summary>Keeps track of whether the form is in browse or edit mode.</summary>
    Private _editMode As EditModeEnum = EditModeEnum.Browsing

    ''' <summary>Keeps track of the control that has the focus.</summary>
    Private _lastActiveTextControl As Control

    'is this QuickAdd mode?
    Private _quickAdd As Boolean

    ''' <summary>Customer Number to add when in QuickAdd mode.</summary>
    Public QuickAddCustomerNumber As String

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' In QuickAdd mode the grid panel and the add, edit, delete and refresh buttons are hidden,
    ''' and the form is resized to fit the detail tab control alone.
    ''' </summary>
    Public Sub New(Optional ByVal QuickAdd As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This is set before Load fills any values, so the store credit box shows amounts with the
        ' program-wide number of decimal places from the start.
        txtStoreCreditBalance.DecimalPlaces = POS.GlobalObjects.Options.DecimalPlaces

        If QuickAdd Then
            'reconfigure the form for QuickAdd
            Me.Text = "QuickAdd: " & Me.Text
            Me.btnAdd.Visible = False
            Me.btnEdit.Visible = False
            Me.btnDelete.Visible = False
            Me.btnRefresh.Visible = False
            ' Moves the tab control up to 48 pixels, the space the hidden toolbar area would
            ' otherwise take, and anchors it so it no longer stretches with the fixed dialog.
            Me.tcDetail.Top = 48
            Me.tcDetail.Anchor = AnchorStyles.Top Or AnchorStyles.Left
            Me.MinimumSize = New Size(0, 0)
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            ' The form wraps the tab control with a margin. For example, a tab control 300 pixels
            ' tall gives a height of 48 + 300 + 40 = 388, and one at Left 12 that is 500 wide
            ' gives a width of 12 + 500 + 16 = 528.
            Me.Height = Me.tcDetail.Top + Me.tcDetail.Height + 40
            Me.Width = Me.tcDetail.Left + Me.tcDetail.Width + 16
            Me.pnlGrid.Visible = False
        End If

        'set the QuickAdd field
        _quickAdd = QuickAdd
    End Sub

    ''' <summary>
    ''' The Cancel button is enabled only in Add or Edit mode, so it serves here as the "unsaved
    ''' edit" flag. Answering No keeps the form open; otherwise the logic object is disposed.
    ''' </summary>
    Private Sub Customers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'did they forget to save what they were doing before they closed the form?
        If Me.btnCancel.Enabled AndAlso MessageBoxEx.Show("You are still in edit mode.  Do you want to exit without saving?", "Still in Edit Mode", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
            e.Cancel = True
        Else
            'dispose of the logic tier class
            _customerLogic.Dispose()
            ' Dropping the reference after Dispose means any later use fails at once instead of
            ' reaching a disposed object.
            _customerLogic = Nothing
        End If
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>first occurs when the form is displayed.</summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' The caption text holds the placeholder "[Title]", which is replaced with the
        ' application's title.
        Me.Text = Me.Text.Replace("[Title]", Global.POS.My.Application.Info.Title)

        'set various GUI options based on our program options
        Methods.FormatToolStrip(Me.tsCustomers, Options.ShowToolbarImageAndText)

        ' This must run before LoadCustomersToGrid, which reads the panel's visibility to decide
        ' whether to add the store credit column.
        Me.pnlSC.Visible = Options.AcceptStore_Credit

        'general grid setup
        Methods.FormatDataGridView(Me.dgCustomers, False, True)

        Me.dgCustomers.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGoldenrodYellow
        Me.dgCustomers.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        Me.dgCustomers.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False

        ' QuickAdd never loads the grid. It goes straight into Add mode, fills the number the
        ' caller supplied and locks it, so the user only completes the remaining fields.
        If Me._quickAdd Then
            Me.AddCustomer()
            Me.txtNumber.Text = Me.QuickAddCustomerNumber
            Me.txtNumber.Enabled = False
            Me.ActiveControl = Me.txtName
            Me.txtName.Focus()
        Else
            'load the data grid and related controls, update toolbar, set current row
            Me.LoadCustomersToGrid()
            ' The grid is loaded before the buttons are set, because in browse mode
            ' ToggleEnabledButtons uses the grid's row count to decide whether History, Edit and
            ' Delete are available.
            Me.ToggleEnabledButtons()
            Me.LoadDetailsFromCurrentRow()
        End If

        'setup key and got focus handlers
        Me.SetEventHandlers(Me)
    End Sub

    ''' <summary>
    ''' The Delete key deletes customers only while the grid has focus, and True is then returned so
    ''' the key goes no further. Inside a text box the key reaches the base handler and deletes text
    ''' as usual.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Delete
                If Me.ActiveControl Is Me.dgCustomers Then
                    'chose to delete from either a button on the toolbar or the Delete key.
                    Me.DeleteCustomer()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
                Return True
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    ''' <summary>
    ''' Double-clicking a row enters Edit mode for the selected customer, the same as the Edit
    ''' button.
    ''' </summary>
    Private Sub DataGridView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.EditCustomer()
    End Sub

    ''' <summary>
    ''' Every change of selection refreshes the detail fields. Because the grid is disabled during
    ''' Add and Edit, this happens only while browsing.
    ''' </summary>
    Private Sub DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.LoadDetailsFromCurrentRow()
    End Sub

    ''' <summary>
    ''' During Add or Edit, each row that is added moves the current cell to that row. This keeps
    ''' the grid on the record being worked on when its rows are rebuilt.
    ''' </summary>
    Private Sub DataGridView_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs)
        If Me._editMode = EditModeEnum.Edit OrElse Me._editMode = EditModeEnum.Add Then
            'this keeps the current row selected in the ui when the data gets reloaded by adding a column filter, changing the filter, or removing the filter.
            Me.dgCustomers.CurrentCell = Me.dgCustomers.Rows(e.RowIndex).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' The details are cleared first because rebinding the grid may leave no row selected to reload
    ''' them from.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        Me.ClearDetails()
        Me.LoadCustomersToGrid()
    End Sub

    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHistory.Click
        Using trans As TransactionHistory = New TransactionHistory()
            trans.CustomerNumber = Me.txtNumber.Text
            ' The history dialog opens showing the last ninety days, counted back from midnight
            ' today, for the customer number currently in the detail fields.
            trans.dtpBeginDate.Value = DateAdd(DateInterval.Day, -90, Now.Date)
            trans.ShowDialog()
        End Using
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Me.AddCustomer()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Me.EditCustomer()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' Validate runs the focused control's validation, and a failure stops the save while the
        ' user stays in edit mode.
        If Not Me.Validate() Then Exit Sub
        Me.SaveCustomer()
    End Sub

    ''' <summary>
    ''' Both branches return to Browsing, which disables Cancel, so the FormClosing prompt about
    ''' unsaved edits does not appear. QuickAdd then closes with Cancel so the caller knows no
    ''' customer was added.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If Me._quickAdd Then
            Me._editMode = EditModeEnum.Browsing
            Me.ToggleEnabledButtons()
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Else
            'put back the data we had prior to edit mode
            Me.LoadDetailsFromCurrentRow()
            Me._editMode = EditModeEnum.Browsing
            Me.ToggleEnabledButtons()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Me.DeleteCustomer()
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' The fields are cleared before entering Add mode so a new record does not start with the
    ''' previously displayed customer's values.
    ''' </summary>
    Private Sub AddCustomer()
        Me.ClearDetails()
        Me._editMode = EditModeEnum.Add
        Me.ToggleEnabledButtons()
    End Sub

    ''' <summary>
    ''' Edit keeps the displayed values, which already match the selected row, and only unlocks
    ''' them.
    ''' </summary>
    Private Sub EditCustomer()
        Me._editMode = EditModeEnum.Edit
        Me.ToggleEnabledButtons()
    End Sub

    ''' <summary>Loads any available dataview information into the textboxes.</summary>
    Private Sub LoadDetailsFromCurrentRow()
        ' If no row is selected, the fields are left as they are.
        If Me.dgCustomers.SelectedRows.Count > 0 Then
            Dim oRow As DataGridViewRow = Me.dgCustomers.SelectedRows(0)
            ' The grid's rows must be bound to DataRowView items, which is what the data source
            ' from SelectCustomer provides when rows are selected.
            Dim drItemInfo As DataRow = CType(oRow.DataBoundItem, DataRowView).Row
            Me.LoadDetails(drItemInfo)
        End If
    End Sub

    ''' <summary>
    ''' Columns are rebuilt on every call so the store credit column follows the current panel
    ''' visibility. The second argument of each column is the data field name that UpdateDataGridRow
    ''' writes.
    ''' </summary>
    Private Sub LoadCustomersToGrid()
        Me.dgCustomers.Columns.Clear()
        'customer number
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Customer #", "CustomerNumber", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'customer name
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Name", "CustomerName", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'company name
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Company", "CompanyName", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'phone1
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Phone 1", "Phone1", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'phone2
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Phone 2", "Phone2", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'store credit balance
        If Me.pnlSC.Visible Then Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("SC Bal.", "StoreCreditBalance", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, String.Format("N{0}", Options.DecimalPlaces), DataGridViewColumnSortMode.Automatic))
        'email
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Email", "Email", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))

        'address 1
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Address 1", "Address1", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'address 2
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("Address 2", "Address2", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'city
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("City", "City", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'state
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("State", "State", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
        'postal code
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("PostalCode", "PostalCode", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))

        ' A trailing unbound column set to Fill takes up the leftover width, so the real columns
        ' keep their content-based widths.
        Me.dgCustomers.Columns.Add(Methods.CreateDataGridTextBoxColumn("", "", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
        Me.dgCustomers.DataSource = _customerLogic.SelectCustomer(0, Nothing)

        AddHandler Me.dgCustomers.DoubleClick, AddressOf DataGridView_DoubleClick
        AddHandler Me.dgCustomers.RowsAdded, AddressOf DataGridView_RowsAdded
        AddHandler Me.dgCustomers.SelectionChanged, AddressOf DataGridView_SelectionChanged
    End Sub

    Private Sub ClearDetails()
        Me.txtName.Text = Nothing
        Me.txtNumber.Text = Nothing
        Me.txtCompany.Text = Nothing
        ' The store credit box is reset to zero rather than blank, so UpdateDataGridRow can still
        ' parse it as a Decimal after an Add.
        Me.txtStoreCreditBalance.Text = 0
        ' Mono's MaskedTextBox throws on Nothing, so the phones are cleared with an empty string.
        Me.txtPhone1.Text = ""
        Me.txtPhone2.Text = ""
        Me.txtEmail.Text = Nothing
        Me.txtNotes.Text = Nothing
        Me.txtAddress1.Text = Nothing
        Me.txtAddress2.Text = Nothing
        Me.txtCity.Text = Nothing
        Me.txtState.Text = Nothing
        Me.txtPostalCode.Text = Nothing
    End Sub

    ''' <summary>
    ''' The logic object turns the data row into a customer object. If that yields Nothing, the
    ''' fields are cleared instead of filled.
    ''' </summary>
    Private Sub LoadDetails(Optional ByVal drItemInfo As DataRow = Nothing)
        Dim customerInfo As Objects.Customer = _customerLogic.Customer(drItemInfo)

        'if customer is null then quit
        If customerInfo Is Nothing Then
            Me.ClearDetails()
            Exit Sub
        End If

        Me.txtName.Text = customerInfo.Name
        Me.txtNumber.Text = customerInfo.CustomerNumber
        Me.txtCompany.Text = customerInfo.CompanyName
        Me.txtStoreCreditBalance.Text = customerInfo.StoreCreditBalance.ToString
        Me.txtPhone1.Text = customerInfo.Phone1
        Me.txtPhone2.Text = customerInfo.Phone2
        Me.txtEmail.Text = customerInfo.Email
        Me.txtNotes.Text = customerInfo.Notes
        Me.txtAddress1.Text = customerInfo.Address1
        Me.txtAddress2.Text = customerInfo.Address2
        Me.txtCity.Text = customerInfo.City
        Me.txtState.Text = customerInfo.State
        Me.txtPostalCode.Text = customerInfo.PostalCode
    End Sub

    ''' <summary>
    ''' Copies the detail fields into a bound data row so the grid shows the saved values without
    ''' reloading from the database.
    ''' </summary>
    Private Sub UpdateDataGridRow(ByVal customerRow As DataRow, Optional ByVal CustomerId As Integer = 0)

        ' The id is written only when a positive value is passed. Edits call this without an id
        ' and keep the row's existing one, while Adds pass the id returned by the insert.
        If CustomerId > 0 Then customerRow.Item("CustomerId") = CustomerId
        customerRow.Item("CustomerName") = Me.txtName.Text
        customerRow.Item("CustomerNumber") = Me.txtNumber.Text
        customerRow.Item("CompanyName") = Me.txtCompany.Text
        ' For example, the text "12.50" is stored as 12.5.
        customerRow.Item("StoreCreditBalance") = Decimal.Parse(Me.txtStoreCreditBalance.Text)
        customerRow.Item("Address1") = Me.txtAddress1.Text
        customerRow.Item("Address2") = Me.txtAddress2.Text
        customerRow.Item("City") = Me.txtCity.Text
        customerRow.Item("State") = Me.txtState.Text
        customerRow.Item("PostalCode") = Me.txtPostalCode.Text
        ' A blank phone mask, once trimmed, reads "(   )    -" and is stored as an empty string. A
        ' filled number such as "(555) 123-4567" is stored unchanged.
        customerRow.Item("Phone1") = Me.txtPhone1.Text.Trim.Replace("(   )    -", "")
        customerRow.Item("Phone2") = Me.txtPhone2.Text.Trim.Replace("(   )    -", "")
        customerRow.Item("Email") = Me.txtEmail.Text
    End Sub

    ''' <summary>
    ''' Browsing enables navigation and disables Save and Cancel, while Add and Edit do the reverse.
    ''' The state of Cancel is what FormClosing checks for unsaved work.
    ''' </summary>
    Private Sub ToggleEnabledButtons()
        Select Case Me._editMode
            Case EditModeEnum.Browsing
                Me.btnRefresh.Enabled = True
                Me.btnAdd.Enabled = True
                Me.btnSave.Enabled = False
                Me.btnCancel.Enabled = False
                Me.btnNumPad.Enabled = False

                ' With no rows, the data source is dropped as well. SaveCustomer checks for a
                ' missing data source and reloads the whole grid instead of adding a row to it.
                If Me.dgCustomers.Rows.Count = 0 Then
                    Me.btnHistory.Enabled = False
                    Me.btnEdit.Enabled = False
                    Me.btnDelete.Enabled = False
                    Me.ClearDetails()
                    Me.dgCustomers.DataSource = Nothing
                Else
                    Me.btnHistory.Enabled = True
                    Me.btnEdit.Enabled = True
                    Me.btnDelete.Enabled = True
                End If

                Me.EnableDetailFields(False)
                ' In browse mode focus returns to the grid, so the Delete key and arrow keys act
                ' on rows right away.
                Me.dgCustomers.Focus()
            Case EditModeEnum.Add, EditModeEnum.Edit
                Me.btnRefresh.Enabled = False
                Me.btnHistory.Enabled = False
                Me.btnAdd.Enabled = False
                Me.btnEdit.Enabled = False
                Me.btnSave.Enabled = True
                Me.btnCancel.Enabled = True
                Me.btnNumPad.Enabled = True
                Me.btnDelete.Enabled = False
                Me.EnableDetailFields(True)
                ' Focusing the number box also fires its GotFocus handler, which records it as the
                ' on-screen keyboard's target.
                Me.txtNumber.Focus()
        End Select
    End Sub

    Private Sub EnableDetailFields(ByVal enable As Boolean)
        ' The grid is disabled while the fields are editable, so the selection, and with it the
        ' detail fields, cannot change partway through an edit.
        Me.dgCustomers.Enabled = Not enable
        Me.txtName.ReadOnly = Not enable
        Me.txtNumber.ReadOnly = Not enable
        Me.txtCompany.ReadOnly = Not enable
        Me.txtPhone1.ReadOnly = Not enable
        Me.txtPhone2.ReadOnly = Not enable
        Me.txtEmail.ReadOnly = Not enable
        Me.txtNotes.ReadOnly = Not enable
        Me.txtAddress1.ReadOnly = Not enable
        Me.txtAddress2.ReadOnly = Not enable
        Me.txtCity.ReadOnly = Not enable
        Me.txtState.ReadOnly = Not enable
        Me.txtPostalCode.ReadOnly = Not enable
    End Sub

    ''' <summary>
    ''' Each selected row is deleted through the logic object, and only rows whose delete reports
    ''' success are removed from the grid.
    ''' </summary>
    Private Sub DeleteCustomer()
        If Me.dgCustomers.SelectedRows.Count = 0 Then
            MessageBoxEx.Show("Please select a customer to delete.", "Select", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBoxEx.Show("Are you sure you want to delete the selected customer?", _
                     "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Dim oRow As DataGridViewRow
            For Each oRow In Me.dgCustomers.SelectedRows

                'delete the record
                If Me._customerLogic.DeleteCustomer(Int32.Parse(CType(oRow.DataBoundItem, DataRowView).Row("CustomerId").ToString)) Then
                    'update grid
                    Me.dgCustomers.Rows.Remove(oRow)
                End If
            Next

            'drop the deleted row from the data table
            If Me.dgCustomers.DataSource IsNot Nothing Then Me.dgCustomers.DataSource.AcceptChanges()

            'update the selected record values to match the selected row
            If Me.dgCustomers.Rows.Count > 0 Then Me.dgCustomers.CurrentRow.Selected = True

            Me._editMode = EditModeEnum.Browsing
            Me.ToggleEnabledButtons()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub SaveCustomer()
        ' A number that is empty or only spaces is rejected. The first tab is selected before
        ' focusing the number box so the user can see the error location.
        If Me.txtNumber.Text.Trim = "" Then
            MessageBoxEx.Show("You must enter a valid Customer Number.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.tcDetail.SelectTab(0)
            Me.txtNumber.Focus()
            Exit Sub
        End If

        Dim customerId As Integer
        If Me._editMode = EditModeEnum.Edit Then
            'currently in edit mode, make sure we have all the info we need to edit the record
            Dim drItemInfo As DataRow = CType(Me.dgCustomers.SelectedRows(0).DataBoundItem, DataRowView).Row
            customerId = Int32.Parse(drItemInfo.Item("CustomerId").ToString)

            'update the db record
            If Me._customerLogic.UpdateCustomer(customerId, Me.txtName.Text, Me.txtNumber.Text, Me.txtCompany.Text, Me.txtStoreCreditBalance.Amount, Me.txtAddress1.Text, Me.txtAddress2.Text, Me.txtCity.Text, Me.txtState.Text, Me.txtPostalCode.Text, Me.txtPhone1.Text, Me.txtPhone2.Text, Me.txtEmail.Text, Me.txtNotes.Text) Then
                'update the datagrid
                Me.UpdateDataGridRow(drItemInfo)
                ' Marks the row unchanged, since the database already holds these values.
                drItemInfo.AcceptChanges()
                Me._editMode = EditModeEnum.Browsing
                Me.ToggleEnabledButtons()
            End If
        ElseIf Me._editMode = EditModeEnum.Add Then
            'add record to database
            customerId = Me._customerLogic.InsertCustomer(Me.txtName.Text, Me.txtNumber.Text, Me.txtCompany.Text, Me.txtStoreCreditBalance.Amount, Me.txtAddress1.Text, Me.txtAddress2.Text, Me.txtCity.Text, Me.txtState.Text, Me.txtPostalCode.Text, Me.txtPhone1.Text, Me.txtPhone2.Text, Me.txtEmail.Text, Me.txtNotes.Text)

            ' Any nonzero id returned by the insert counts as success. With zero, the form stays
            ' in Add mode and keeps the typed values.
            If customerId Then
                If Me._quickAdd Then
                    ' Switching to Browsing first disables Cancel, so closing does not trigger the
                    ' unsaved edit prompt. The OK result tells the caller a customer was added.
                    Me._editMode = EditModeEnum.Browsing
                    Me.ToggleEnabledButtons()
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ' A missing data source means the grid had no rows, so it is rebuilt from the
                    ' database rather than having a row added to it.
                    If Me.dgCustomers.DataSource Is Nothing Then
                        Me.LoadCustomersToGrid()
                    Else
                        ' NewRow is also late-bound on the data source. It creates a row with the
                        ' same columns, which is then filled from the fields and the new id.
                        Dim drItemInfo As DataRow = Me.dgCustomers.DataSource.NewRow
                        Me.UpdateDataGridRow(drItemInfo, customerId)
                        'update the datagrid
                        Me.dgCustomers.DataSource.Rows.Add(drItemInfo)
                        drItemInfo.AcceptChanges()
                    End If
                    Me._editMode = EditModeEnum.Browsing
                    Me.ToggleEnabledButtons()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively, so controls inside panels and tabs at any depth are
    ''' reached. Every control except buttons gets the focus handler, including containers and the
    ''' grid.
    ''' </summary>
    Private Sub SetEventHandlers(ByVal Page As Control)
        For Each ctl As Control In Page.Controls
            If ctl.Controls.Count > 0 Then
                Call SetEventHandlers(ctl)
            End If

            If Not TypeOf ctl Is Button Then
                AddHandler ctl.GotFocus, AddressOf TextBox_GotFocus
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only an editable text box or masked text box enables the on-screen keyboard and becomes its
    ''' target. Focus on anything else, including read-only fields while browsing, disables the
    ''' keyboard button.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is TextBox AndAlso Not CType(sender, TextBox).ReadOnly Then
            Me.btnNumPad.Enabled = True
            Me._lastActiveTextControl = CType(sender, Control)
        ElseIf TypeOf sender Is MaskedTextBox AndAlso Not CType(sender, MaskedTextBox).ReadOnly Then
            Me.btnNumPad.Enabled = True
            Me._lastActiveTextControl = CType(sender, Control)
        Else
            Me.btnNumPad.Enabled = False
        End If
    End Sub

    Private Sub btnNumPad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNumPad.Click
        ' The keyboard opens with the target's current text and its maximum length. Its result is
        ' written back only on OK, and focus returns to the target either way.
        Using onscreenKB As New Input.Forms.Keyboard
            onscreenKB.TextValue = Me._lastActiveTextControl.Text
            If TypeOf Me._lastActiveTextControl Is TextBox Then
                onscreenKB.MaxLength = CType(Me._lastActiveTextControl, TextBox).MaxLength
            ElseIf TypeOf Me._lastActiveTextControl Is MaskedTextBox Then
                onscreenKB.MaxLength = CType(Me._lastActiveTextControl, MaskedTextBox).MaxLength
            End If
            If onscreenKB.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me._lastActiveTextControl.Text = onscreenKB.TextValue
            End If
            Me._lastActiveTextControl.Focus()
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' The mode chosen here drives ToggleEnabledButtons, the grid's RowsAdded handling and which
    ''' branch SaveCustomer runs.
    ''' </summary>
    Public Enum EditModeEnum
        Browsing
        Add
        Edit
    End Enum
End Class
End Namespace
