' A modal customer lookup dialog in which the user fills criteria boxes and runs a search with
' Enter, the Search button, or automatically when the form loads. SearchCustomers queries a fresh
' CustomerLogic, sorts the rows by name and binds them to the grid. Double-clicking a data row or
' pressing OK closes the dialog with DialogResult.OK, and the caller then reads SelectedCustomer,
' which rebuilds a Customer from the selected row. Focusing an editable text box records it so the
' on-screen keyboard button can edit that box.
Imports Microsoft.VisualBasic
Imports POS.Customer.Data
Imports POS.Customer.Objects
Imports POS.GlobalObjects.GuiLogic.Methods
Imports POS.GlobalObjects
Imports CalteTia.Business.Input.Forms

Public Class CustomerSearch

    Dim custLogic As POS.Customer.Data.CustomerLogic
    ''' <summary>
    ''' Returns Nothing when the grid has no data source or no selected row; otherwise it converts
    ''' the first selected row's DataRowView through custLogic, which only SearchCustomers assigns,
    ''' so it should be read after a search has run.
    ''' </summary>
    Public ReadOnly Property SelectedCustomer() As POS.Customer.Objects.Customer
        Get
            Dim row As DataRow
            If dgResults.DataGridViewEx.DataSource IsNot Nothing AndAlso dgResults.DataGridViewEx.SelectedRows.Count > 0 Then
                row = CType(dgResults.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row
                Return custLogic.Customer(row)
            Else
                Return Nothing
            End If
        End Get

    End Property

    Public Sub New(Optional ByVal CustomerNumber As String = Nothing, Optional ByVal FormTitleOverride As String = Nothing)

        InitializeComponent()
        ' Set after InitializeComponent so the designer layout does not override this width.
        Me.Panel3.Width = ClientSize.Width + 2
        Me.txtNumber.Text = CustomerNumber
        If FormTitleOverride IsNot Nothing Then Text = FormTitleOverride
    End Sub

    ''' <summary>
    ''' Makes Activated focus txtNumber only the first time, so later re-activations, such as
    ''' returning from the keyboard dialog, do not pull focus away from the box being edited.
    ''' </summary>
    Private _init As Boolean
    Private Sub CustomerSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If _init = False Then txtNumber.Focus()
        _init = True
    End Sub

    Private Sub CustomerSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetTextBoxEventHandlers(Me)

        ' Formatted before the columns are added: Mono's grid fails to size a new column while
        ' the empty new-row is still there.
        FormatDataGridView(Me.dgResults.DataGridViewEx)
        With Me.dgResults.DataGridViewEx.Columns
            .Clear()

            'Create the Columns
            .Add(CreateDataGridTextBoxColumn("Customer #", "CustomerNumber"))
            .Add(CreateDataGridTextBoxColumn("Name", "CustomerName"))
            .Add(CreateDataGridTextBoxColumn("Company", "CompanyName"))
            .Add(CreateDataGridTextBoxColumn("Phone 1", "Phone1"))
            .Add(CreateDataGridTextBoxColumn("Phone 2", "Phone2"))
            ' The store credit column appears only when store credit is accepted; with
            ' DecimalPlaces of 2 the format is "N2", so 1234.5 displays as 1,234.50.
            If Options.AcceptStore_Credit = True Then
                .Add(CreateDataGridTextBoxColumn("SC Bal.", "StoreCreditBalance", , , , , String.Format("N{0}", Options.DecimalPlaces)))
            End If
            .Add(CreateDataGridTextBoxColumn("Email", "Email"))
            .Add(CreateDataGridTextBoxColumn("Address 1", "Address1"))
            .Add(CreateDataGridTextBoxColumn("Address 2", "Address2"))
            .Add(CreateDataGridTextBoxColumn("City", "City"))
            .Add(CreateDataGridTextBoxColumn("State", "State"))
            .Add(CreateDataGridTextBoxColumn("PostalCode", "PostalCode"))
            ' A blank trailing column in Fill mode takes up leftover grid width.
            .Add(CreateDataGridTextBoxColumn("", "", , , , DataGridViewAutoSizeColumnMode.Fill))
        End With

        '---- Add handlers for rows
        AddHandler dgResults.DataGridViewEx.CellDoubleClick, AddressOf DataGridView_CellDoubleClick

        'Search if Customer Number set
        If Me.txtNumber.Text IsNot Nothing Then SearchCustomers()

    End Sub

    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' RowIndex is -1 for the header row, so double-clicking a column header does not close the
        ' dialog.
        If e.RowIndex >= 0 Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter in any hooked box runs the search, except in a control named txtCurrentPage;
        ' sender is Object, so Name is resolved late-bound.
        If e.KeyCode = Keys.Enter AndAlso sender.Name <> "txtCurrentPage" Then SearchCustomers()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        SearchCustomers()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Recurses only into non-text controls that have children. Every non-Button control, including
    ''' containers, gets the GotFocus handler, so focusing anything other than an editable box
    ''' disables the keyboard button.
    ''' </summary>
    Private Sub SetTextBoxEventHandlers(ByVal Page As Windows.Forms.Control)
        For Each ctrl As Windows.Forms.Control In Page.Controls
            If TypeOf (ctrl) Is System.Windows.Forms.TextBox OrElse TypeOf (ctrl) Is System.Windows.Forms.MaskedTextBox Then
                AddHandler ctrl.Leave, AddressOf TextBox_Leave
                AddHandler ctrl.KeyDown, AddressOf Search_KeyDown
            ElseIf ctrl.Controls.Count > 0 Then
                'Check Child Controls
                SetTextBoxEventHandlers(ctrl)
            End If
            If Not TypeOf (ctrl) Is System.Windows.Forms.Button Then AddHandler ctrl.GotFocus, AddressOf TextBox_GotFocus
        Next
    End Sub

    Private Sub SearchCustomers()
        'Performs the search, populating the dgResults with data
        dgResults.DisplaySearchingText()
        ' A new CustomerLogic is created on each search, and SelectedCustomer converts rows with
        ' this latest instance.
        custLogic = New CustomerLogic
        Dim dv As New DataView(custLogic.SelectCustomer_Search(Me.rbtnAny.Checked, Me.txtName.Text, Me.txtNumber.Text, _
                                                               Me.txtCompany.Text, Me.txtAddress.Text, Me.txtPhone.Text, Me.txtEmail.Text))
        ' ToTable copies the rows in the view's sort order, so the table bound to the grid is
        ' already ordered by name.
        dv.Sort = "CustomerName ASC"
        Me.dgResults.DataSource = dv.ToTable

        ' OK is enabled only when the search returned at least one row.
        If dgResults.DataSource IsNot Nothing AndAlso dgResults.DataSource.Rows.Count > 0 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If

    End Sub




    'Keyboard Handling
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '---- Is textbox
        If TypeOf (sender) Is System.Windows.Forms.TextBox AndAlso CType(sender, Windows.Forms.TextBox).ReadOnly = False Then
            btnNumPad.Enabled = True
            _lastActiveTextControl = sender
        ElseIf TypeOf (sender) Is System.Windows.Forms.MaskedTextBox AndAlso CType(sender, Windows.Forms.MaskedTextBox).ReadOnly = False Then
            btnNumPad.Enabled = True
            _lastActiveTextControl = sender
        Else
            btnNumPad.Enabled = False
        End If

    End Sub

    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub


    Private _lastActiveTextControl As Control
    ''' <summary>
    ''' Copies the last focused box's text and MaxLength into the keyboard dialog and writes the
    ''' text back only on OK. Because Enter in txtCurrentPage skips the search, a page number
    ''' entered here triggers the page load explicitly instead. Focus then returns to the box and
    ''' the dialog is disposed.
    ''' </summary>
    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click

        Dim keyBoard As New Keyboard()
        keyBoard.TextValue = _lastActiveTextControl.Text

        If TypeOf (_lastActiveTextControl) Is System.Windows.Forms.TextBox Then
            keyBoard.MaxLength = CType(_lastActiveTextControl, Windows.Forms.TextBox).MaxLength
        ElseIf TypeOf (_lastActiveTextControl) Is System.Windows.Forms.MaskedTextBox Then
            keyBoard.MaxLength = CType(_lastActiveTextControl, Windows.Forms.MaskedTextBox).MaxLength
        End If

        If keyBoard.ShowDialog() = DialogResult.OK Then
            _lastActiveTextControl.Text = keyBoard.TextValue

            'Must Check for "txtCurrentPage" and do loadings 
            If _lastActiveTextControl.Name = "txtCurrentPage" Then
                dgResults.DisplayLoadingCurrentPage()
            End If

        End If
        _lastActiveTextControl.Focus()
        keyBoard.Dispose()

    End Sub

End Class
