' Shows and edits the list of items linked to the one item whose id is passed to the constructor.
' On load, the toolstrip and grid are formatted, RefreshItemList binds the links, and the buttons
' are set for browsing. RefreshItemList reapplies the last sort, which dgvItems_Sorted records in
' _sortCol and _sortDir. Add links an item picked from a search dialog with quantity 1. Delete
' removes the links for the selected rows after confirmation. After either change,
' ToggleEnabledButtons decides again whether Delete can be used.
Imports POS.GlobalObjects

Public Class LinkedItems

#Region "Member Variables"
    Private _itemLinkLogic As Data.ItemLinkLogic = New Data.ItemLinkLogic
    ''' <summary>
    ''' Set by dgvItems_Sorted after every grid sort, so a refresh can restore the user's sort
    ''' column and direction.
    ''' </summary>
    Private _sortCol As DataGridViewColumn
    Private _sortDir As System.ComponentModel.ListSortDirection
    Private _itemId As Integer
#End Region


#Region "Enums"
    Public Enum EditModeEnum
        Editing
        Browsing
    End Enum

#End Region

#Region "Constructors"
    Public Sub New(ByVal itemId As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _itemId = itemId

    End Sub
#End Region


#Region "Form Events"
    Private Sub ItemBundle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)

        'Format the toolstip with specific options for this page
        GlobalObjects.GuiLogic.Methods.FormatToolStrip(tsLinkedItems, Options.ShowToolbarImageAndText)

        'Format the datagrids
        GlobalObjects.GuiLogic.Methods.FormatDataGridView(dgvItems)


        'Refresh the item list
        RefreshItemList()

        ToggleEnabledButtons(EditModeEnum.Browsing)

    End Sub
#End Region


#Region "Functions"
    Public Sub RefreshItemList()
        ' Columns are rebuilt on every refresh, so any column object kept from an earlier refresh
        ' no longer belongs to the grid.
        dgvItems.Columns.Clear()
        dgvItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Item Number", "SKU", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 100, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
        dgvItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Quantity", "Quantity", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 80, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
        dgvItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Description", "ItemDescr", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill, "", DataGridViewColumnSortMode.Automatic))
        ' Binds the links of the current item. Delete later casts this source back to a DataTable
        ' and reads its ItemLinkId field.
        dgvItems.DataSource = _itemLinkLogic.SelectLinkedItem(_itemId)
        If _sortCol Is Nothing Then
            dgvItems.Sort(dgvItems.Columns(0), ComponentModel.ListSortDirection.Ascending)
        Else
            ' The saved column is stale after the rebuild, so only its Index is used to find the
            ' new column at the same position.
            dgvItems.Sort(dgvItems.Columns(_sortCol.Index), _sortDir)
        End If
    End Sub

    Private Sub dgvItems_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItems.Sorted
        _sortCol = dgvItems.SortedColumn
        ' A SortOrder of None is stored as Ascending.
        _sortDir = IIf(dgvItems.SortOrder = SortOrder.Ascending Or dgvItems.SortOrder = SortOrder.None, ComponentModel.ListSortDirection.Ascending, ComponentModel.ListSortDirection.Descending)
    End Sub

    Public Sub ToggleEnabledButtons(ByVal EditMode As EditModeEnum)

        'Toggle the appropriate controls on or off
        Select Case EditMode
            Case EditModeEnum.Browsing
                btnRefresh.Enabled = True
                btnAdd.Enabled = True
                ' Delete is enabled only when there is at least one row to delete.
                If dgvItems.Rows.Count = 0 Then
                    btnDelete.Enabled = False
                Else
                    btnDelete.Enabled = True
                End If

            Case EditModeEnum.Editing
                btnRefresh.Enabled = False
                btnAdd.Enabled = False
                btnDelete.Enabled = False

        End Select

    End Sub
#End Region

#Region "Button Events"
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshItemList()
        ToggleEnabledButtons(EditModeEnum.Browsing)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If MessageBoxEx.Show("Are you sure you want to delete the selected items?", "Confirm Item Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then

            'Update the current data.
            Dim SelectedRow As DataGridViewRow
            For Each SelectedRow In dgvItems.SelectedRows
                ' The ItemLinkId used for the delete comes from the bound DataRow, not from a
                ' visible column.
                Dim RowDetails As DataRow = CType(SelectedRow.DataBoundItem, DataRowView).Row

                If _itemLinkLogic.DeleteLinkedItem(Integer.Parse(RowDetails.Item("ItemLinkId").ToString)) = True Then
                    ' The grid row is removed only when the delete reports success, so a link that
                    ' fails to delete stays listed.
                    dgvItems.Rows.Remove(SelectedRow)
                End If

            Next

            ' Commits the removals in the bound table so they are not left as pending deletions.
            CType(dgvItems.DataSource, DataTable).AcceptChanges()
            ' The guard skips reselection when the last row was deleted.
            If dgvItems.Rows.Count > 0 Then dgvItems.CurrentRow.Selected = True
            ToggleEnabledButtons(EditModeEnum.Browsing)


        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'Show the search dialog
        Dim SearchDialog As New ItemSearch()
        ' The current item is hidden from the search so it cannot be linked to itself.
        SearchDialog.ItemsToHide.Add(_itemId)


        If SearchDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'Link the selected item to the current item
            If _itemLinkLogic.InsertLinkedItem(SearchDialog.SelectedItem.ItemId, _itemId, 1D) Then
                RefreshItemList()
                ToggleEnabledButtons(EditModeEnum.Browsing)
            End If
        End If
        ' ShowDialog does not dispose the form when it closes, so it is disposed here after the
        ' result has been read.
        SearchDialog.Dispose()
    End Sub
#End Region

End Class
