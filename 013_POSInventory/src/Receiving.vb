Public Class Receiving
    Private _receivingLogic As New POS.Inventory.Data.ReceivingLogic  'the logic routines
    Private _currentItemId As Integer  'CAREFUL:  this may be set to the itemids of the quick add item!!!
    Private _editMode As EditModeEnum = EditModeEnum.Add

    Private Enum EditModeEnum
        Add
        Edit
    End Enum

    Private Enum ValueTypeEnum
        Cost
        Quantity
    End Enum

    ''' <summary>
    ''' Closing with no save
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Receiving_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The prompt appears only when there are unsaved changes. Answering No keeps the form open
        ' and the logic object alive.
        If _receivingLogic.HasChanges AndAlso MessageBoxEx.Show("There are unsaved items.  Would you like to exit anyway and lose your items?", "Unsaved items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = System.Windows.Forms.DialogResult.No Then
            'cancel closing
            e.Cancel = True
        Else
            ' The logic object is disposed only when the close goes ahead, so a cancelled close
            ' can keep using it.
            _receivingLogic.Dispose()
        End If

    End Sub

#Region "Form Navigation"
    ''' <summary>
    '''  Initialization routines
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Receiving_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        'title
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)

        'format the cost/qty text boxes
        txtCost.DecimalPlaces = GlobalObjects.Options.DecimalPlaces
        ' These values from the options override the two decimal places set in the designer.
        txtQty.DecimalPlaces = GlobalObjects.Options.QuantityDecimalPlaces

        GlobalObjects.GuiLogic.Methods.FormatToolStrip(tsReceiving, GlobalObjects.Options.ShowToolbarImageAndText)

        ' The grid is formatted before its columns go in: Mono sizes columns over the new-item row too.
        Dim dgTemp As DataGridView = dgItems
        GlobalObjects.GuiLogic.Methods.FormatDataGridView(dgTemp)
        dgItems = dgTemp

        'Setup data grid columns (that never need to change or be saved)
        dgItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Item #", "SKU", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 100))
        dgItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Description", "ItemDescr"))
        ' The format string follows the options. For example, QuantityDecimalPlaces = 3 gives
        ' "N3", which shows 1234.5 as 1,234.500.
        dgItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Qty", "Quantity", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 60, DataGridViewAutoSizeColumnMode.Fill, String.Format("N{0}", GlobalObjects.Options.QuantityDecimalPlaces)))
        dgItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Cost", "Cost", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 90, DataGridViewAutoSizeColumnMode.Fill, String.Format("N{0}", GlobalObjects.Options.DecimalPlaces)))
        dgItems.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Ext. Cost", "ExtCost", DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, 90, DataGridViewAutoSizeColumnMode.Fill, String.Format("N{0}", GlobalObjects.Options.DecimalPlaces)))

        'Set the initial receiving datatable
        dgItems.DataSource = _receivingLogic.ReceivingDataTable

        'Load the vendors
        Vendors.GuiLogic.VendorGuiLogic.LoadVendors(cboVendor)

        'set the initial focus
        Me.ActiveControl = txtSKU
        ' Focus() does nothing before the form is visible. Setting ActiveControl makes the SKU box
        ' take focus when the form is shown.
        txtSKU.Focus()

        'enable the toolbar buttons and menu
        EnableToolbarButtonsAndMenu()

    End Sub

    ''' <summary>
    ''' Setup hotkeys
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        ' ProcessCmdKey runs before the focused control sees the key, so F2, F3 and F12 work from
        ' any control. Returning True consumes the key.
        Select Case keyData
            Case Keys.F2 'change quantity
                ChangeValue(ValueTypeEnum.Quantity)
                Return True
            Case Keys.F3 'change price
                ChangeValue(ValueTypeEnum.Cost)
                Return True
            Case Keys.F12 'save
                ' This calls the logic directly, skipping the form's SaveReceiving. There is no
                ' empty-list check, no messages and no red error marking.
                _receivingLogic.SaveReceiving()
                Return True
            Case Keys.Delete 'delete item(s)
                'Delete items when the grid is in focus
                If Me.ActiveControl Is dgItems Then
                    DeleteItem()
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Keys.Enter 'move to text box on enter key
                ' Enter steps from SKU to quantity to cost. Leaving the SKU box fires its
                ' validation, which can keep focus there.
                If Me.ActiveControl Is txtSKU Then
                    'set input focus to the quantity
                    txtQty.Focus()
                    Return True
                ElseIf Me.ActiveControl Is txtQty Then
                    'set input focus to the cost
                    txtCost.Focus()
                    Return True
                ElseIf Me.ActiveControl Is txtCost Then
                    'Try to add item to the grid
                    If LoadItemToGrid() Then
                        'clear the item detail
                        ClearItemDetails()
                    End If
                    ' The key is consumed even when the add fails, so the failed entry stays in
                    ' the fields.
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Keys.Escape 'Cancel edit
                ' In add mode Escape goes on to the base handler, where the CancelButton
                ' (btnClose) closes the form and raises the unsaved-items prompt.
                If _editMode = EditModeEnum.Edit Then
                    CancelEdit()
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

    End Function

#End Region

#Region "Change event handlers"

    ''' <summary>
    ''' Select all text on line
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSKU.GotFocus, txtQty.GotFocus, txtCost.GotFocus
        ' All three handled controls must derive from TextBox, or this cast throws.
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtSKU_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSKU.TextChanged
        ' Any change to the SKU text drops the looked-up item, so LoadItemToGrid refuses to add
        ' until validation finds the item again.
        _currentItemId = 0
    End Sub

    Private Sub txtSKU_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSKU.Validating
        ' A failed lookup cancels validation and keeps focus in the SKU box. A blank SKU returns
        ' True, so focus can leave it.
        e.Cancel = Not GetItemDetails()
    End Sub

    Private Sub dgItems_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgItems.SelectionChanged
        EnableToolbarButtonsAndMenu()
    End Sub
#End Region

#Region "Menu/Toolbar Click Handlers"

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        'if there are unsaved changes, ask to save
        If _receivingLogic.HasChanges Then
            ' The save result is not checked. The open dialog follows whichever answer is given.
            If MessageBoxEx.Show("There are unsaved items.  Would you like to save the items before opening an another list?", "Unsaved items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = DialogResult.Yes Then
                _receivingLogic.SaveReceiving()
            End If

        End If

        'open the open form
        Using ro As New ReceivingOpen(ReceivingOpen.SelectionTypeEnum.Open)
            If ro.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                'they selected something to open
                ClearItemDetails()
                _receivingLogic.LoadReceiving(ro.SelectedReceivedId)
                ' The grid is rebound after every load or reset so it shows the table the logic
                ' now exposes.
                dgItems.DataSource = _receivingLogic.ReceivingDataTable
            End If

        End Using


    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SaveReceiving(True)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If LoadItemToGrid() Then
            'clear the item detail
            ClearItemDetails()
        End If
    End Sub

    ''' <summary>
    ''' A double-click on the grid also enters edit mode.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, dgItems.DoubleClick
        If _receivingLogic.HasRows Then
            If dgItems.SelectedRows.Count = 1 Then
                ' This relies on the grid being bound to a DataTable, so that each row's
                ' DataBoundItem is a DataRowView.
                Dim ri As POS.Inventory.Objects.ReceivingItem = _receivingLogic.Item(CType(dgItems.SelectedRows(0).DataBoundItem, DataRowView).Row)
                _currentItemId = ri.ItemId
                txtSKU.Text = ri.SKU
                txtDescr.Text = ri.ItemDescr
                txtQty.Text = ri.Quantity.ToString
                txtCost.Text = ri.Cost.ToString
                cboVendor.SelectedValue = ri.VendorId
                ''Time to set edit mode
                _editMode = EditModeEnum.Edit
                EnableToolbarButtonsAndMenu()
                txtQty.Focus()
            Else
                MessageBoxEx.Show("You must select one item to change at a time.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If LoadItemToGrid() Then
            'clear the item detail
            ClearItemDetails()
        End If
    End Sub

    Private Sub btnCancelEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelEdit.Click
        CancelEdit()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteItem()
        EnableToolbarButtonsAndMenu()
    End Sub

    Private Sub btnChangePrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePrice.Click
        ChangeValue(ValueTypeEnum.Cost)
    End Sub

    Private Sub btnChangeQuantity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeQuantity.Click
        ChangeValue(ValueTypeEnum.Quantity)
    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        ' The receiving is saved quietly first, and processing runs only if that save succeeds. On
        ' failure the save has already shown its own message.
        If SaveReceiving(False) Then
            If _receivingLogic.ProcessReceiving Then
                'capture the received id
                Dim receivedId As Integer = _receivingLogic.ReceivedId
                'clear and start a new receiving
                ClearItemDetails()
                ' ReceivedId is read above, before this call starts a new receiving.
                _receivingLogic.InitializeReceiving()
                dgItems.DataSource = _receivingLogic.ReceivingDataTable
                ' This is needed because EnableToolbarButtonsAndMenu only ever turns Process on in
                ' add mode and never turns it off for an empty list.
                btnProcess.Enabled = False

                'ask if they want to print a receiving report
                If MessageBoxEx.Show("The receiving was successfully processed.  Would you like to view the receiving report?", "Processing Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
                    Dim inventoryReport As New Reporting.ReportLogic(Reporting.ReportLogic.ReportTypeEnum.InventoryReceivedReport, Nothing, "SKU", Nothing)  'hacked slightly so it does not sort by item category because the received date is the same.
                    ' ReceivedId is assigned only when the report object is an InventoryReport.
                    If TypeOf inventoryReport.Report Is Reporting.Objects.InventoryReport Then
                        CType(inventoryReport.Report, Reporting.Objects.InventoryReport).ReceivedId = receivedId
                    End If
                    inventoryReport.ShowReport(True, True, GlobalObjects.Options.ReportPrinterDeviceName)
                    inventoryReport.Dispose()
                End If
            Else
                MessageBoxEx.Show("There were issues processing the receved items.  Please try again.", "Unable to Process Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub btnVendor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVendor.Click

        'Save the currently selected vendor so it can be restored after the vendors are reloaded
        Dim qaCustomerId = cboVendor.SelectedValue

        'load and show the vendor edit form
        Dim v As New Vendors.Forms.Vendors
        v.ShowDialog()
        'Reload the vendors in case they were changed
        Vendors.GuiLogic.VendorGuiLogic.LoadVendors(cboVendor)
        Try
            cboVendor.SelectedValue = qaCustomerId
        Catch ex As Exception
            'very well possible that the person selected a vendor then deleted. This resets (hiddenly) to "Undefined".
            cboVendor.SelectedValue = 0
        End Try
        v.Dispose()

    End Sub
#End Region

    ''' <summary>
    ''' Enables the toolbar/menus depending on the current situaiton
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnableToolbarButtonsAndMenu()

        If _receivingLogic.HasRows Then
            SaveToolStripMenuItem.Enabled = True
        Else
            SaveToolStripMenuItem.Enabled = False
        End If

        If _editMode = EditModeEnum.Add Then
            'Enable/disable managing the list data grid
            dgItems.Enabled = True
            'Enable/disable edit mode
            btnSave.Enabled = False
            btnCancelEdit.Enabled = False
            'Enable/disable list mode
            btnAdd.Enabled = True
            ' Edit, price and quantity changes need exactly one selected row. Delete accepts any
            ' number.
            If dgItems.SelectedRows.Count >= 1 Then
                btnEdit.Enabled = (dgItems.SelectedRows.Count = 1)
                btnChangePrice.Enabled = (dgItems.SelectedRows.Count = 1)
                btnChangeQuantity.Enabled = (dgItems.SelectedRows.Count = 1)
                btnDelete.Enabled = True
            Else
                btnEdit.Enabled = False
                btnChangePrice.Enabled = False
                btnChangeQuantity.Enabled = False
                btnDelete.Enabled = False
            End If
            'Enable/disable form buttons
            btnClose.Enabled = True
            ' This only enables the button. Turning it off is left to edit mode and to the
            ' processing step.
            If CType(dgItems.DataSource, DataTable).Rows.Count > 0 Then
                btnProcess.Enabled = True
            End If
        Else
            'Enable/disable managing the list data grid
            dgItems.Enabled = False
            'Enable/disable edit mode
            btnSave.Enabled = True
            btnCancelEdit.Enabled = True
            'Enable/disable list mode
            btnEdit.Enabled = False
            btnAdd.Enabled = False
            btnChangePrice.Enabled = False
            btnChangeQuantity.Enabled = False
            btnDelete.Enabled = False
            'Enable/disable form buttons
            btnClose.Enabled = False
            btnProcess.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gets an item by SKU and populates the neccessary fields.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetItemDetails() As Boolean
        ' The ID is reset first so a failed or blank lookup never leaves a stale item ID behind.
        _currentItemId = 0

        'Get the item details
        If txtSKU.Text.Trim <> "" Then

            Dim itemTable As DataTable
            Dim il As New POS.Inventory.Data.ItemLogic
itemsearch:
            itemTable = il.SelectItemSearch(txtSKU.Text, False)

            If itemTable Is Nothing OrElse itemTable.Rows.Count = 0 Then
                If MessageBoxEx.Show(String.Format("No matches found for Item Number/SKU: {0}{1}{1}Would you like to add it?", txtSKU.Text, vbCrLf), "Item Not Found", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
                    'Show a quick add item, add row and start processing
                    Using i As New Inventory(True)
                        i.QuickAddItemSKU = txtSKU.Text
                        If i.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' The search runs again after a successful quick add, so the new
                            ' item's details come from the item table.
                            GoTo itemsearch
                        End If
                    End Using
                End If
                ' Clearing the SKU also zeroes _currentItemId through TextChanged. Returning False
                ' keeps focus in the SKU box.
                txtSKU.Text = Nothing
                Return False
            ElseIf itemTable.Rows.Count > 1 Then
                Dim searchForm As New ItemSearch(itemTable)
                If searchForm.ShowDialog <> DialogResult.OK Then
                    searchForm.Dispose()
                Else
                    ' The search runs again with the chosen SKU so the details below are read from
                    ' a fresh result.
                    txtSKU.Text = searchForm.SelectedItem.SKU
                    GoTo itemsearch
                End If
            End If
            'starting processing

            For Each r As DataRow In itemTable.Rows
                _currentItemId = Integer.Parse(r.Item("ItemId").ToString)
                txtDescr.Text = r.Item("ItemDescr").ToString
                If _editMode = EditModeEnum.Add Then
                    'Only do this is in add mode, we retain/duplicate the current SQK/Desc for mutliple entries against
                    'the same SKU
                    txtCost.Text = GlobalObjects.Options.FormatPrice(Decimal.Parse(r.Item("LastCost").ToString))
                    txtQty.Text = GlobalObjects.Options.FormatQuantity(0, 0)
                    cboVendor.SelectedValue = CInt(r.Item("LastVendorId"))
                End If
            Next
            itemTable.Dispose()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Change cost/quantity
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeValue(ByVal ValueType As ValueTypeEnum)

        ' Values are changed one row at a time. With no rows or a multi-row selection only the
        ' message is shown.
        If _receivingLogic.HasRows AndAlso dgItems.SelectedRows.Count = 1 Then
            Dim row As DataRow = CType(dgItems.SelectedRows(0).DataBoundItem, DataRowView).Row

            Dim np As New CalteTia.Business.Input.Forms.NumberPad
            'Setup the number pad form
            If ValueType = ValueTypeEnum.Quantity Then
                np.DecimalPlaces = GlobalObjects.Options.QuantityDecimalPlaces
            Else
                np.DecimalPlaces = GlobalObjects.Options.DecimalPlaces
            End If
            ' The enum member name doubles as the grid column name, so "Cost" and "Quantity" must
            ' match the table's columns. Renaming a member breaks this lookup.
            np.Amount = Decimal.Parse(row.Item(ValueType.ToString).ToString)
            np.Text = String.Format("Change {0}", ValueType.ToString)

            If np.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A zero or negative amount leaves the row unchanged.
                If np.Amount > 0 Then
                    If ValueType = ValueTypeEnum.Quantity Then
                        _receivingLogic.ChangeQuantity(row, np.Amount)
                    Else
                        _receivingLogic.ChangeCost(row, np.Amount)
                    End If
                Else
                    MessageBoxEx.Show(String.Format("New {0} must be a number greater than zero.", ValueType.ToString), "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                End If
            End If
            np.Dispose()
        Else
            MessageBoxEx.Show("You must select one item to change at a time.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Cancel edit mode
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CancelEdit()
        'Kill edit mode
        _editMode = EditModeEnum.Add
        'Enable buttons appropriately
        EnableToolbarButtonsAndMenu()
        'Clean out the textboxes
        ClearItemDetails()
    End Sub

    ''' <summary>
    ''' Deletes the selected item
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteItem()
        If _receivingLogic.HasRows AndAlso dgItems.SelectedRows.Count > 0 Then
            'Confirm delete
            If MessageBoxEx.Show("Are you sure you want to delete the selected item(s)?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
                ' Rows are removed from last to first, because deleting a bound row shrinks
                ' SelectedRows and would shift the indexes still to be visited.
                For i As Integer = dgItems.SelectedRows.Count - 1 To 0 Step -1
                    'Delete every selected row
                    _receivingLogic.DeleteItem(CType(dgItems.SelectedRows(i).DataBoundItem, DataRowView).Row)
                Next
                'Set focus to the SKU textbox
                txtSKU.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the current receiving
    ''' </summary>
    Private Function SaveReceiving(Optional ByVal displaySuccessMessages As Boolean = True) As Boolean

        ' This returns True only when there are rows and the logic saves them all.
        If _receivingLogic.HasRows Then
            If _receivingLogic.SaveReceiving Then
                If displaySuccessMessages Then
                    MessageBoxEx.Show("The receiving was successfully saved.", "Save Complete", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, Nothing, Nothing, Nothing)
                End If
                Return True
            Else
                MessageBoxEx.Show("There were issues saving the receved items.  Please try again.  The highlighted items were not saved.", "Unable to Save Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)

                Dim currentRow As DataGridViewRow
                For Each currentRow In dgItems.Rows
                    ' A failed save marks rows in red. Rows without an error are reset so marks
                    ' from an earlier failed save do not remain.
                    If currentRow.ErrorText <> "" Then 'this item has an error
                        currentRow.DefaultCellStyle.ForeColor = Color.Red
                        currentRow.DefaultCellStyle.SelectionBackColor = Color.Red
                    Else 'make sure there is no stale from the last save
                        currentRow.DefaultCellStyle.ForeColor = SystemColors.WindowText
                        currentRow.DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
                    End If

                Next

            End If
        Else
            MessageBoxEx.Show("There are no items int the list to save.", "No Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Load the item to the grid
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function LoadItemToGrid() As Boolean

        ' Checks run in the order SKU, quantity, cost. Focus moves to the first field that fails.
        If _currentItemId = 0 Then
            MessageBoxEx.Show("Please enter a valid SKU.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            txtSKU.Focus()
            Return False
        ElseIf txtQty.Amount <= 0 Then
            MessageBoxEx.Show("Quantity must be a number greater than zero.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            txtQty.Focus()
            Return False
        ElseIf txtCost.Amount <= 0 Then
            MessageBoxEx.Show("Cost must be a number greater than zero.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            txtCost.Focus()
            Return False
        Else
            If _editMode = EditModeEnum.Add Then
                ' A vendor must be selected. A Nothing SelectedValue fails on ToString before
                ' AddItem is reached.
                If _receivingLogic.AddItem(_currentItemId, CInt(cboVendor.SelectedValue.ToString), txtSKU.Text, txtDescr.Text, txtQty.Amount, txtCost.Amount) Then
                    EnableToolbarButtonsAndMenu()
                    Return True
                Else
                    Return False
                End If
            Else
                ' This updates whichever row is selected. That is the edited row only because the
                ' grid is disabled while in edit mode.
                If _receivingLogic.UpdateItem(CType(dgItems.SelectedRows(0).DataBoundItem, DataRowView).Row, _currentItemId, CInt(cboVendor.SelectedValue.ToString), txtSKU.Text, txtDescr.Text, txtQty.Amount, txtCost.Amount) Then
                    ' Add mode is restored only on a successful update. On failure the form stays
                    ' in edit mode with the fields intact.
                    _editMode = EditModeEnum.Add
                    EnableToolbarButtonsAndMenu()
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Clears the current item details textboxes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearItemDetails()
        _currentItemId = 0
        txtSKU.Text = Nothing
        txtDescr.Text = Nothing
        ' Resetting to "0" leaves both amounts at zero, which LoadItemToGrid rejects until new
        ' values are entered.
        txtQty.Text = "0"
        txtCost.Text = "0"
        cboVendor.SelectedValue = 0
        txtSKU.Focus()
    End Sub


End Class
