''' <summary>
''' Item lookup dialog. The caller reads SelectedItem after the form closes with DialogResult OK,
''' which is set either by the OK button or by double-clicking a data row.
''' </summary>
Public Class ItemSearch
    Private _sortCol As DataGridViewColumn
    Private _sortDir As System.ComponentModel.ListSortDirection
    ''' <summary>
    ''' Set to true on the first activation, so focus is pushed to the SKU box only once. Later
    ''' activations, such as returning from the keyboard dialog, leave focus where it is.
    ''' </summary>
    Private _init As Boolean
    ''' <summary>
    ''' ItemIds left out of search results. The list starts empty, so no row filter is applied
    ''' unless the caller fills it before a search runs.
    ''' </summary>
    Private _itemsToHide As New List(Of Integer)
    ''' <summary>
    ''' Holds the text box that most recently lost focus. Clicking the keypad button takes focus
    ''' away from that box, so this is how the button knows which box to edit.
    ''' </summary>
    Private _lastActiveTextControl As TextBox

    ''' <summary>
    ''' Search-mode constructor. A non-empty SKU is copied into the SKU box, and Load then runs a
    ''' search with it automatically.
    ''' </summary>
    Public Sub New(Optional ByVal SKU As String = Nothing)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This code expands the panel for use on smaller screens (so the search button isn't scrolled off the bottom of the form)
        Me.Panel3.Width = Me.ClientSize.Width + 2

        ' Place the sku into the search box
        Me.txtSearchSKU.Text = SKU

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Pick-list constructor. It shows a ready-made table of matches with the search controls
    ''' hidden, so the user can only choose a row. OK is enabled only when the table has at least
    ''' one row.
    ''' </summary>
    Public Sub New(ByVal dt As DataTable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This code expands the panel for use on smaller screens (so the search button isn't scrolled off the bottom of the form)
        Me.Panel3.Width = Me.ClientSize.Width + 2

        ' Make search things invisible
        Me.pnlLeft.Visible = False
        Me.Splitter1.Visible = False
        Me.btnNumPad.Visible = False
        Me.btnSearch.Visible = False

        ' Change title
        Me.Text = "Multiple Items Found - Select an item"

        ' Load the data into the grid.
        Me.dgResults.DisplaySearchingText()
        Me.dgResults.DataSource = dt

        If Me.dgResults.DataSource Is Nothing OrElse Me.dgResults.DataSource.Rows.Count <= 0 Then
            Me.btnOK.Enabled = False
        Else
            Me.btnOK.Enabled = True
        End If

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ItemSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not _init Then
            Me.txtSearchSKU.Focus()
        End If
        _init = True
    End Sub

    ''' <summary>
    ''' Builds the grid columns, wires double-click selection and fills the attribute tree, then
    ''' searches at once if a SKU is already present. The tree must be filled first because
    ''' SearchInventory reads its checked nodes.
    ''' </summary>
    Private Sub ItemSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Formatted before the columns go in: Mono sizes AllCells columns over the new-item row too.
        GlobalObjects.GuiLogic.Methods.FormatDataGridView(Me.dgResults.DataGridViewEx, False, True)
        With Me.dgResults
            .DataGridViewEx.Columns.Clear()
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Item #", "SKU", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Group Code", "GroupCode", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Description", "ItemDescr", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("On Hand", "OnHand", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 0, DataGridViewAutoSizeColumnMode.AllCells, "", DataGridViewColumnSortMode.Automatic))
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Price", "SalesPrice", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 0, DataGridViewAutoSizeColumnMode.AllCells, String.Format("N{0}", GlobalObjects.Options.DecimalPlaces), DataGridViewColumnSortMode.Automatic))

            ' The Cost column is shown only to users holding either the VIEWINVCOST or the INV
            ' permission. SelectedItem still reads AvgCost from the underlying row either way.
            If GlobalObjects.Options.UserPermissionGranted("VIEWINVCOST") OrElse GlobalObjects.Options.UserPermissionGranted("INV") Then
                .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Cost", "AvgCost", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 0, DataGridViewAutoSizeColumnMode.AllCells, String.Format("N{0}", GlobalObjects.Options.DecimalPlaces), DataGridViewColumnSortMode.Automatic))
            End If
        End With
        ' Double-clicking a data cell closes the dialog with OK. The handler ignores header cells.
        AddHandler Me.dgResults.DataGridViewEx.CellDoubleClick, AddressOf Me.DataGridView_CellDoubleClick

        Me.LoadAttributes()

        If Not Me.txtSearchSKU.Text Is Nothing AndAlso Me.txtSearchSKU.Text <> "" Then
            Me.SearchInventory()
        End If
    End Sub

    Public Property ItemsToHide As List(Of Integer)
        Get
            Return _itemsToHide
        End Get
        Set(value As List(Of Integer))
            _itemsToHide = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the attribute tree from SelectItemAttribute(0). A new parent node starts whenever a
    ''' row's group description differs from the current parent's text, so rows must arrive grouped;
    ''' a group that appears in two separate runs gets two parent nodes. Each leaf keeps
    ''' ItemAttributeId as its key and AttributeId in Tag, and Tag is the value GetCheckedAttributes
    ''' collects.
    ''' </summary>
    Public Sub LoadAttributes()
        Dim attrib As New Data.ItemAttributeLogic
        Dim attdt = attrib.SelectItemAttribute(0)
        Me.tvwAttributes.Nodes.Clear()

        If attdt.Rows.Count > 0 Then
            Dim parent As TreeNode
            Dim child As TreeNode
            parent = Nothing
            For Each dr As DataRow In attdt.Rows
                ' For example, rows in groups Color, Color, Size give two parents: Color with two
                ' children and Size with one.
                If parent Is Nothing OrElse Not parent.Text = dr("AttributeDescrGroup").ToString Then
                    parent = Me.tvwAttributes.Nodes.Add(dr("AttributeIdGroup").ToString, dr("AttributeDescrGroup").ToString)
                End If
                child = parent.Nodes.Add(dr("ItemAttributeId").ToString, dr("AttributeDescr").ToString)
                child.Tag = dr("AttributeId").ToString
            Next
            Me.tvwAttributes.ExpandAll()
            ' Scrolls back to the first group after ExpandAll. The row-count check above keeps
            ' Nodes(0) from being read on an empty tree.
            Me.tvwAttributes.Nodes.Item(0).EnsureVisible()
        End If
    End Sub

    ''' <summary>
    ''' Builds an InventoryItem from the first selected grid row by parsing each column's string
    ''' form, and returns Nothing when there is no data source or no selection. A DBNull column
    ''' turns into an empty string and fails to parse, so every column listed must hold a value.
    ''' </summary>
    Public ReadOnly Property SelectedItem As POS.Inventory.Objects.InventoryItem
        Get
            If Not Me.dgResults.DataGridViewEx.DataSource Is Nothing AndAlso Me.dgResults.DataGridViewEx.SelectedRows.Count > 0 Then
                ' The bound item is a DataRowView because the grid is fed DataTables, which bind
                ' through their default view.
                Dim currRow As DataRow = CType(Me.dgResults.DataGridViewEx.SelectedRows(0).DataBoundItem, System.Data.DataRowView).Row
                Dim item As New Objects.InventoryItem
                item.ItemId = Integer.Parse(currRow("ItemId").ToString)
                item.OwnerItemId = Integer.Parse(currRow("OwnerItemId").ToString)
                item.BusinessId = Integer.Parse(currRow("BusinessId").ToString)
                item.SKU = currRow("SKU").ToString
                item.ItemDescr = currRow("ItemDescr").ToString
                item.OnHand = Decimal.Parse(currRow("OnHand").ToString)
                item.SalesPrice = Decimal.Parse(currRow("SalesPrice").ToString)
                item.AvgCost = Decimal.Parse(currRow("AvgCost").ToString)
                item.AskForPrice = CBool(currRow("AskForPrice").ToString)
                item.AskForQuantity = CBool(currRow("AskForQuantity").ToString)
                item.AskSellBelowCost = CBool(currRow("AskSellBelowCost").ToString)
                item.SalesTaxId = Integer.Parse(currRow("SalesTaxId").ToString)
                item.ItemTypeId = Integer.Parse(currRow("ItemTypeId").ToString)
                item.EnteredBy = Integer.Parse(currRow("EnteredBy").ToString)
                item.DateEntered = CDate(currRow("DateEntered").ToString)
                item.ModifiedBy = Integer.Parse(currRow("ModifiedBy").ToString)
                item.DateModified = CDate(currRow("DateModified").ToString)
                item.Active = Boolean.Parse(currRow("Active").ToString)
                Return item
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.SearchInventory()
    End Sub

    ''' <summary>
    ''' The row index is -1 for header cells, so only data rows accept the selection.
    ''' </summary>
    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not e.RowIndex < 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Searches using the Any/All choice, both text boxes and the checked attribute ids. It then
    ''' filters out hidden items and rebinds the grid, and OK is enabled only if rows remain.
    ''' </summary>
    Public Sub SearchInventory()
        Me.dgResults.DisplaySearchingText()
        Dim logic As New Data.ItemLogic
        Dim nodeIds As String = Me.GetCheckedAttributes()
        Dim dt As DataTable = logic.SelectItemSearch(Me.rbtnAny.Checked, Me.txtSearchSKU.Text, Me.txtSearchDescr.Text, nodeIds)
        If dt Is Nothing Then
            Me.dgResults.DataSource = Nothing
        Else
            ' Row filter example: hiding items 5 and 12 gives "ItemId NOT IN (5,12)". ToTable then
            ' copies only the passing rows into a new table for the grid.
            Dim dv As New DataView(dt)
            If _itemsToHide.Count > 0 Then
                Dim sbToHide = New Text.StringBuilder
                For Each itemId In _itemsToHide
                    If sbToHide.Length > 0 Then
                        sbToHide.AppendFormat(",{0}", CStr(itemId))
                    Else
                        sbToHide.Append(CStr(itemId))
                    End If
                Next
                dv.RowFilter = String.Format("ItemId NOT IN ({0})", sbToHide.ToString)
            End If
            Me.dgResults.DataSource = dv.ToTable
        End If


        ' This check runs after filtering, so hiding every match also disables OK.
        If Me.dgResults.DataSource Is Nothing OrElse Me.dgResults.DataSource.Rows.Count <= 0 Then
            Me.btnOK.Enabled = False
        Else
            Me.btnOK.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Recursive method to output a comma-delimited list of ids in a treeview
    ''' </summary>
    ''' <param name="NodeCollection">Treenodes that contain Ids</param>
    ''' <param name="nodeIdString">String to append node ids to (start with nothing!)</param>
    ''' <returns>The complete list of ids of child nodes with checked=true</returns>
    Public Function GetCheckedAttributes(Optional ByVal NodeCollection As TreeNodeCollection = Nothing, Optional ByVal nodeIdString As Text.StringBuilder = Nothing) As String
        If NodeCollection Is Nothing Then
            NodeCollection = Me.tvwAttributes.Nodes
        End If
        If nodeIdString Is Nothing Then
            nodeIdString = New Text.StringBuilder
        End If

        ' Only leaf nodes add ids, and group nodes are always descended into, whether or not they
        ' are checked. For example, checked leaves tagged 3 and 7 under Color, plus a checked leaf
        ' tagged 9 under Size, give "3,7,9". With nothing checked the result is an empty string.
        For Each node As TreeNode In NodeCollection
            If node.GetNodeCount(False) = 0 Then
                If node.Checked Then
                    If nodeIdString.Length > 0 Then nodeIdString.Append(",")
                    nodeIdString.Append(node.Tag)
                End If
            Else
                Call GetCheckedAttributes(node.Nodes, nodeIdString)
            End If
        Next

        Return nodeIdString.ToString
    End Function

    ''' <summary>
    ''' Enter in either search box runs the same search as the Search button.
    ''' </summary>
    Private Sub Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchSKU.KeyDown, txtSearchDescr.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SearchInventory()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Records which box lost focus for the keypad. The grid's current-page box is included through
    ''' CurrentPageLeave.
    ''' </summary>
    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchSKU.Leave, txtSearchDescr.Leave, dgResults.CurrentPageLeave
        _lastActiveTextControl = CType(sender, TextBox)
    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard with the remembered box's text and length limit. The text is
    ''' written back only when the keyboard returns OK, and an edit to the page box also loads that
    ''' page. Either way, focus returns to the box before the keyboard is disposed.
    ''' </summary>
    Private Sub btnNumPad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        Dim kb As New CalteTia.Business.Input.Forms.Keyboard
        kb.TextValue = _lastActiveTextControl.Text
        kb.MaxLength = _lastActiveTextControl.MaxLength
        If kb.ShowDialog = Windows.Forms.DialogResult.OK Then
            _lastActiveTextControl.Text = kb.TextValue
            If _lastActiveTextControl.Name = "txtCurrentPage" Then
                Me.dgResults.DisplayLoadingCurrentPage()
            End If
        End If
        _lastActiveTextControl.Focus()
        kb.Dispose()
    End Sub

End Class
