' Provides a Windows Forms screen for browsing, adding, editing and deleting inventory items, with
' a grid of items on one side and the selected item's fields, attribute tree and price-level list
' on the other. The field _editMode decides which controls are editable, and ToggleEnabledButtons
' is the only place that changes it; Save and Cancel both return to Browsing. Saving goes through
' ItemLogic first, then writes attributes and price levels under the returned or selected item id,
' and finally updates the grid's bound DataRow in place instead of reloading. In QuickAdd mode the
' grid and list buttons are removed, the form starts directly in Add mode with a preset SKU, and
' it closes with OK after a successful save or with Cancel otherwise.
Imports System.ComponentModel
Imports POS.Inventory.GuiLogic
Imports POS.SalesTax.GuiLogic
Imports POS.Vendors.GuiLogic
Imports POS.GlobalObjects
Imports POS.GlobalObjects.GuiLogic
Imports CalteTia.Business.MessageBoxEx

Public Class Inventory

    ''' <summary>
    ''' Shared data-access object for item select, search, insert, update and delete calls;
    ''' FormClosing sets it to Nothing once the user agrees to discard unsaved edits.
    ''' </summary>
    Private _itemLogic As New Data.ItemLogic
    ''' <summary>
    ''' Raised while LoadDetails fills the screen and while the attribute handler unchecks siblings,
    ''' so tvwAttributes_BeforeCheck lets those programmatic checks through without applying the
    ''' edit-mode block or the one-per-group rule.
    ''' </summary>
    Private _loading As Boolean
    ''' <summary>
    ''' Set once by the constructor and read by Load, Save, CancelEdit and FormClosing to choose
    ''' between closing the dialog and returning to the grid.
    ''' </summary>
    Private _quickAdd As Boolean

    ''' <summary>
    ''' Browsing keeps the detail controls read-only; Add and Edit unlock them, and btnSave_Click
    ''' branches on which of the two is active.
    ''' </summary>
    Enum EditModeEnum
        [Browsing] = 0
        [Add] = 1
        [Edit] = 2
    End Enum
    Private _editMode As EditModeEnum = EditModeEnum.Browsing

    ''' <summary>
    ''' Must be assigned before the form loads: the QuickAdd branch of Inventory_Load copies it into
    ''' txtSKU after AddNew has cleared the fields, then locks the SKU box.
    ''' </summary>
    Public QuickAddItemSKU As String

    ''' <summary>
    ''' Sets up the layout once; the QuickAdd flag only changes layout here, and the Load handler
    ''' does the data work.
    ''' </summary>
    Public Sub New(Optional ByVal QuickAdd As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The button is shown only when a marketing access token is present and the user holds the
        ' TWEET permission; either check failing hides it.
        btnTweet.Visible = If(String.IsNullOrEmpty(Options.MarketingAccessToken), False, If(Options.UserPermissionGranted("TWEET"), True, False))

        ' Add any initialization after the InitializeComponent() call.
        txtAvgCost.DecimalPlaces = Options.DecimalPlaces
        ' Money fields use the general decimal-place option, while the three on-hand boxes below
        ' use the separate quantity option.
        txtExtPrice.DecimalPlaces = Options.DecimalPlaces
        txtSalesPrice.DecimalPlaces = Options.DecimalPlaces
        txtOnHand.DecimalPlaces = Options.QuantityDecimalPlaces
        txtOnHandMin.DecimalPlaces = Options.QuantityDecimalPlaces
        txtOnHandMax.DecimalPlaces = Options.QuantityDecimalPlaces

        ' QuickAdd hides every list-related control, so the form shows only the properties for one
        ' new item.
        If QuickAdd Then
            Me.Text = "QuickAdd: " & Me.Text
            grpItems.Visible = False
            ' Out of the table as well: Mono lays out hidden controls too, and the list's cell would
            ' leave no room for the span below.
            TableLayoutPanel1.Controls.Remove(grpItems)
            btnAdd.Visible = False
            btnEdit.Visible = False
            btnDelete.Visible = False
            btnRefresh.Visible = False

            btnAddFilter.Visible = False
            btnClearFilter.Visible = False

            ' Moving the properties group into column 0 and spanning both columns lets it take the
            ' width freed by removing grpItems.
            TableLayoutPanel1.SetColumn(grpProperties, 0)
            TableLayoutPanel1.SetColumnSpan(grpProperties, 2)
        End If

        _quickAdd = QuickAdd
    End Sub

    ''' <summary>
    ''' Prompts only when the form is in Add or Edit mode; answering No cancels the close, while Yes
    ''' drops the logic object and, in QuickAdd, reports Cancel to the caller. Save and CancelEdit
    ''' switch to Browsing before calling Close, so their closes never reach this prompt.
    ''' </summary>
    Private Sub Inventory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'check if you are in edit mode
        If _editMode <> EditModeEnum.Browsing Then
            If MessageBoxEx.Show("You are still in edit mode.  Do you want to exit without saving?", _
                                             "Still in Edit Mode", _
                                             MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Warning, Nothing) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            Else
                _itemLogic = Nothing
                If _quickAdd Then Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        End If
    End Sub

    Private Sub Inventory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Fills the "[Title]" placeholder in the caption with the application title; in QuickAdd
        ' the constructor has already prefixed the caption, and the placeholder survives that.
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)

        Methods.FormatToolStrip(tsInventory, Options.ShowToolbarImageAndText)
        Methods.FormatDataGridView(dgInventory.DataGridViewEx)

        'Load Sales Tax
        LoadSalesTaxGroups(cboSalesTax)

        'Load Item Types
        ItemTypeGuiLogic.LoadItemTypes(cboItemType)

        ' The EBT checkbox appears only when the business accepts EBT; its value is still saved
        ' either way.
        chkIsEBTQualified.Visible = Options.AcceptEBT

        ' AddNew runs before the SKU is set because it calls LoadDetails, which would blank
        ' txtSKU; focus then goes to the description since the SKU is fixed.
        If _quickAdd Then
            AddNew()
            txtSKU.Text = QuickAddItemSKU
            txtSKU.Enabled = False
            Me.ActiveControl = txtDescr
            txtDescr.Focus()
        Else
            ' The grid must be bound before ToggleEnabledButtons counts its rows and before
            ' LoadDetailsCurrentRow reads the selected row.
            RefreshItemList()
            ToggleEnabledButtons(EditModeEnum.Browsing)
            LoadDetailsCurrentRow()
        End If

        ' Called last so every control built by the designer, at any nesting depth, gets the
        ' GotFocus handler that drives the number-pad button.
        SetEventHandlers(Me)
    End Sub

    ' Handles Escape (cancel edit) and Enter (apply the search filters)
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Returning True marks the key as handled. Escape is consumed only while editing, and
        ' Enter only when a search box has focus, so elsewhere both keys fall through to normal
        ' form handling.
        Select Case keyData
            Case Keys.Escape
                If _editMode <> EditModeEnum.Browsing Then
                    CancelEdit()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Keys.Return
                If Me.ActiveControl Is txtSearchDescr Then
                    ApplyFilters()
                    txtSearchDescr.Focus()
                    txtSearchDescr.SelectAll()
                ElseIf Me.ActiveControl Is txtSearchSKU Then
                    ApplyFilters()
                    txtSearchSKU.Focus()
                    txtSearchSKU.SelectAll()
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Attached in RefreshItemList rather than by a Handles clause because the handlers target the
    ''' inner DataGridViewEx of the custom grid.
    ''' </summary>
    Private Sub DataGridView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        EditItem()
    End Sub

    ''' <summary>
    ''' Fires on every selection change, including rebinding after a filter, so the detail panel
    ''' always follows the first selected row.
    ''' </summary>
    Private Sub DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadDetailsCurrentRow()
    End Sub

    ''' <summary>
    ''' btnCancel is enabled only in Add or Edit mode, so this check stands in for the edit mode.
    ''' When Save adds the new row it is still in Add mode, so this makes the new row current before
    ''' the switch back to Browsing.
    ''' </summary>
    Private Sub DataGridView_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)
        If btnCancel.Enabled = True Then
            dgInventory.DataGridViewEx.CurrentCell = dgInventory.DataGridViewEx.Rows(e.RowIndex).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Attributes may be added or removed in that dialog, so the current row is reloaded afterwards
    ''' to rebuild the tree from the data layer.
    ''' </summary>
    Private Sub btnConfigAttributes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigAttributes.Click
        Using attributeForm As New Attributes.Attributes
            attributeForm.ShowDialog()
        End Using

        LoadDetailsCurrentRow()
    End Sub

    ''' <summary>
    ''' While _loading is False, checks are refused outside edit mode. In edit mode, checking a
    ''' child node clears its siblings, so each group ends up with one checked attribute.
    ''' </summary>
    Private Sub tvwAttributes_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwAttributes.BeforeCheck
        If Not _loading Then
            If Not btnCancel.Enabled Then
                ' If the state is not the 'edit' state, then don't allow the nodes to be changed.
                e.Cancel = True
            ElseIf e.Node.Level <> 0 Then
                ' Create a workaround to allow only one attribute in the same group to be selected at a time.
                _loading = True
                ' Level is not 0 here, so Parent is never Nothing; _loading stops these sibling
                ' changes from re-entering this rule.
                For Each tn As TreeNode In e.Node.Parent.Nodes
                    If tn IsNot e.Node Then tn.Checked = False
                Next
                _loading = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Visibility depends on the displayed text "Single Item", and no selection is treated the same
    ''' way. The sales price stays visible in both branches; every other pricing, stock and tax
    ''' control is hidden for other types.
    ''' </summary>
    Private Sub cboItemType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboItemType.SelectedIndexChanged

        'Display inventory controls if Item Type is set to Single Item

        If cboItemType.SelectedItem Is Nothing OrElse cboItemType.Text = "Single Item" Then
            lblOnHand.Visible = True
            txtOnHand.Visible = True
            grpOnHandLevels.Visible = True
            chkAutoUpdateOnHand.Visible = True
            lblSalesPrice.Visible = True
            txtSalesPrice.Visible = True
            lblAvgCost.Visible = True
            txtAvgCost.Visible = True
            btnAdjustSalesPrice.Visible = True
            chkAskForPrice.Visible = True
            chkAskForQuantity.Visible = True
            chkAskSellBelowCost.Visible = True
            lblSalesTax.Visible = True
            cboSalesTax.Visible = True
            btnSalesTax.Visible = True
        Else
            lblOnHand.Visible = False
            txtOnHand.Visible = False
            grpOnHandLevels.Visible = False
            chkAutoUpdateOnHand.Visible = False
            lblSalesPrice.Visible = True
            txtSalesPrice.Visible = True
            lblAvgCost.Visible = False
            txtAvgCost.Visible = False
            btnAdjustSalesPrice.Visible = False
            chkAskForPrice.Visible = False
            chkAskForQuantity.Visible = False
            chkAskSellBelowCost.Visible = False
            lblSalesTax.Visible = False
            cboSalesTax.Visible = False
            btnSalesTax.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the first selected price level into the editor fields. An empty begin date means the
    ''' level has no sale range; otherwise both stored dates are parsed back with CDate, so they
    ''' must be in a format the current culture can read.
    ''' </summary>
    Private Sub lvwPriceLevelList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPriceLevelList.SelectedIndexChanged
        If lvwPriceLevelList.Items.Count > 0 AndAlso lvwPriceLevelList.SelectedItems.Count > 0 Then
            Dim lstItem As ListViewItem = lvwPriceLevelList.SelectedItems(0)
            txtExtQuantity.Text = lstItem.SubItems("Quantity").Text
            txtExtPrice.Text = lstItem.SubItems("Price").Text
            If lstItem.SubItems("DateSaleBegin").Text = "" Then
                chkUseExtPriceDateRange.Checked = False
            Else
                chkUseExtPriceDateRange.Checked = True
                dtpExtBeginDate.Value = CDate(lstItem.SubItems("DateSaleBegin").Text)
                dtpExtEndDate.Value = CDate(lstItem.SubItems("DateSaleEnd").Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The date pickers are editable only when a date range is in use; their values are kept when
    ''' disabled but not applied.
    ''' </summary>
    Private Sub chkUseExtPriceDateRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseExtPriceDateRange.CheckedChanged
        dtpExtBeginDate.Enabled = chkUseExtPriceDateRange.Checked
        dtpExtEndDate.Enabled = chkUseExtPriceDateRange.Checked
    End Sub
    ''' <summary>
    ''' Remembers the current tax group before opening the tax editor, reloads the list afterwards,
    ''' then restores that group. If the assignment throws, it falls back to the entry whose text is
    ''' exactly "Default Tax"; if no such entry exists FindStringExact returns -1, which leaves
    ''' nothing selected.
    ''' </summary>
    Private Sub btnSalesTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesTax.Click

        With New SalesTax.SalesTax
            'Store selected sales tax group
            Dim selectedSalesTaxGroup As Object = cboSalesTax.SelectedValue
            'Show Sales Tax Form
            .ShowDialog()

            'reload sales tax
            LoadSalesTaxGroups(cboSalesTax)
            Try
                'Attempt to select the last stored sales tax group
                cboSalesTax.SelectedValue = selectedSalesTaxGroup
            Catch ex As Exception
                'Set it to the default if last selected no longer exists
                cboSalesTax.SelectedIndex = cboSalesTax.FindStringExact("Default Tax")
            End Try

            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Writes the editor values into the selected list rows only; nothing reaches the database
    ''' until Save calls SaveItemPrice. The checks run in order: multi-row confirmation, date range,
    ''' then non-zero price.
    ''' </summary>
    Private Sub btnApplyExtDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyExtDetail.Click

        If lvwPriceLevelList.Items.Count > 0 AndAlso lvwPriceLevelList.SelectedItems.Count > 0 Then
            Try
                Dim lstItem As ListViewItem
                ' AndAlso means the confirmation appears only when more than one level is
                ' selected; a single selection is updated without asking.
                If lvwPriceLevelList.SelectedItems.Count > 1 AndAlso _
                    MessageBoxEx.Show("Apply details to all selected price levels for this item?", _
                                     "Confirm Multiple Updates", _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question, Nothing) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If chkUseExtPriceDateRange.Checked = True AndAlso dtpExtEndDate.Value < dtpExtBeginDate.Value Then
                    MessageBoxEx.Show("End Date must be equal to or greater than the Begin Date.", _
                                     "Invalid Date Range", _
                                     MessageBoxButtons.OK, _
                                     MessageBoxIcon.Warning, Nothing)
                    Exit Sub
                End If
                ' Decimal.Parse throws on text that is not a number; the Catch below shows that
                ' message and nothing is applied.
                If Decimal.Parse(txtExtPrice.Text) = 0 Then
                    MessageBoxEx.Show("Price can not be zero.", _
                                     "Invalid Price", _
                                     MessageBoxButtons.OK, _
                                     MessageBoxIcon.Warning, Nothing)
                    Exit Sub
                End If
                ' Every selected level receives the same quantity, price and dates, stored as
                ' text; SaveItemPrice parses them back with Decimal.Parse.
                For Each lstItem In lvwPriceLevelList.SelectedItems

                    'Add applicable Item Prices based on selection
                    lstItem.SubItems("Quantity").Text = txtExtQuantity.Text
                    lstItem.SubItems("Price").Text = txtExtPrice.Text

                    If chkUseExtPriceDateRange.Checked Then
                        lstItem.SubItems("DateSaleBegin").Text = dtpExtBeginDate.Value.ToShortDateString
                        lstItem.SubItems("DateSaleEnd").Text = dtpExtEndDate.Value.ToShortDateString
                    Else
                        lstItem.SubItems("DateSaleBegin").Text = ""
                        lstItem.SubItems("DateSaleEnd").Text = ""
                    End If
                Next
            Catch Ex As Exception
                MsgBox(Ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Seeds the price-adjustment dialog with the current sales price and average cost, with IsUp
    ''' False, and writes the result only into the price-level editor, not into the item's sales
    ''' price.
    ''' </summary>
    Private Sub btnExtPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtPrice.Click
        With New ItemPriceAdjustment(False)
            .Price = Decimal.Parse(txtSalesPrice.Text)
            .Cost = Decimal.Parse(txtAvgCost.Text)
            .IsUp = False
            .IsFromCost = False
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtExtPrice.Text = Options.FormatPrice(.Price)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Uses the first selected grid row's ItemId; with no selected row nothing opens.
    ''' </summary>
    Private Sub btnLinkedItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinkedItems.Click
        If dgInventory.DataGridViewEx.SelectedRows.Count > 0 Then
            Dim drItem As DataRow = DirectCast( _
                                         dgInventory.DataGridViewEx.SelectedRows(0).DataBoundItem, _
                                         DataRowView _
                              ).Row
            With New LinkedItems(Integer.Parse(drItem("ItemId").ToString()))
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub

#Region " Routines and Functions "
    ''' <summary>
    ''' RefreshItemList rebuilds the columns and binds the full list, then ApplyFilters replaces
    ''' that source with the filtered result whenever a search box has text.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshItemList()

        'Re-apply Filters
        ApplyFilters()

        ToggleEnabledButtons(EditModeEnum.Browsing)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddNew()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EditItem()
    End Sub

    ''' <summary>
    ''' Validate runs the controls' validation first; a failure leaves the form in its current mode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'validate data
        If Not Me.Validate Then Exit Sub

        ' A blank or whitespace-only SKU is rejected before any database call, and the first tab
        ' is shown so the SKU box can receive focus.
        If txtSKU.Text.Trim = "" Then
            MessageBoxEx.Show("You must enter a valid Item Number/SKU.", _
                             "Invalid Entry", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Error, Nothing)
            tcProperties.SelectTab(0)
            txtSKU.Focus()
            Exit Sub
        End If

        'check for unsaved price level
        If lvwPriceLevelList.SelectedItems IsNot Nothing AndAlso lvwPriceLevelList.SelectedItems.Count > 0 Then
            Dim lstItem As ListViewItem = lvwPriceLevelList.SelectedItems(0)
            If lstItem.SubItems("Quantity").Text = txtExtQuantity.Text AndAlso _
                lstItem.SubItems("Price").Text = txtExtPrice.Text AndAlso _
                ((chkUseExtPriceDateRange.Checked = False AndAlso lstItem.SubItems("DateSaleBegin").Text = "") OrElse _
                 (chkUseExtPriceDateRange.Checked AndAlso lstItem.SubItems("DateSaleBegin").Text = dtpExtBeginDate.Value.ToShortDateString)) Then
                ' We are good to go.
            Else
                If MessageBoxEx.Show(String.Format("The selected price level has unapplied changes.{0}{0}Continue without applying the changes?", vbCrLf), _
                                 "Unapplied Changes", _
                                 MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question, Nothing) = Windows.Forms.DialogResult.No Then
                    tcProperties.SelectTab(2)
                    btnApplyExtDetail.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' In Edit mode the grid is disabled, so SelectedRows(0) is still the row that was loaded
        ' into the editor.
        If _editMode = EditModeEnum.Edit Then
            'Update Item
            Dim drItem As DataRow = DirectCast( _
                                            dgInventory.DataGridViewEx.SelectedRows(0).DataBoundItem, _
                                            DataRowView _
                                  ).Row

            ' UpdateItem returns a Boolean; attributes, price levels and the grid row are updated
            ' only when it returns True, otherwise the form stays in Edit mode.
            If _itemLogic.UpdateItem(Integer.Parse(drItem("ItemId").ToString()), _
                                     Integer.Parse(drItem("OwnerItemId").ToString()), _
                                     txtSKU.Text, _
                                     txtGroupCode.Text, _
                                     txtDescr.Text, _
                                     txtOnHand.Amount, _
                                     txtOnHandMin.Amount, _
                                     txtOnHandMax.Amount, _
                                     chkShowOnReOrderReport.Checked, _
                                     chkAutoUpdateOnHand.Checked, _
                                     chkIsEBTQualified.Checked, _
                                     txtSalesPrice.Amount, _
                                     txtAvgCost.Amount, _
                                     chkAskForPrice.Checked, _
                                     chkAskForQuantity.Checked, _
                                     chkAskSellBelowCost.Checked, _
                                     Integer.Parse(cboSalesTax.SelectedValue.ToString()), _
                                     Integer.Parse(cboItemType.SelectedValue.ToString())) Then

                'Save Item Attributes
                SaveAttributes(Integer.Parse(drItem("ItemId").ToString()))

                'Save Price Levels
                SaveItemPrice(Integer.Parse(drItem("ItemId").ToString()))

                ' Update grid and return to 'Browse' mode.
                drItem("SKU") = txtSKU.Text
                drItem("GroupCode") = txtGroupCode.Text
                drItem("ItemDescr") = txtDescr.Text
                drItem("OnHand") = txtOnHand.Amount
                drItem("OnHandMin") = txtOnHandMin.Amount
                drItem("OnHandMax") = txtOnHandMax.Amount
                drItem("ShowOnReorderReport") = chkShowOnReOrderReport.Checked
                drItem("AutoUpdateOnHand") = chkAutoUpdateOnHand.Checked
                drItem("IsEBTQualified") = chkIsEBTQualified.Checked
                drItem("SalesPrice") = txtSalesPrice.Amount
                drItem("AvgCost") = txtAvgCost.Amount
                drItem("AskForPrice") = chkAskForPrice.Checked
                drItem("AskForQuantity") = chkAskForQuantity.Checked
                drItem("AskSellBelowCost") = chkAskSellBelowCost.Checked

                drItem("SalesTaxId") = cboSalesTax.SelectedValue
                drItem("ItemTypeId") = cboItemType.SelectedValue

                drItem.AcceptChanges()

                ToggleEnabledButtons(EditModeEnum.Browsing)
            End If
        ElseIf _editMode = EditModeEnum.Add Then
            'Add new Item
            Dim itemId As Integer = _itemLogic.InsertItem( _
                                            txtSKU.Text, _
                                            txtGroupCode.Text, _
                                            txtDescr.Text, _
                                            txtOnHand.Amount, _
                                            txtOnHandMin.Amount, _
                                            txtOnHandMax.Amount, _
                                            chkShowOnReOrderReport.Checked, _
                                            chkAutoUpdateOnHand.Checked, _
                                            chkIsEBTQualified.Checked, _
                                            txtSalesPrice.Amount, _
                                            txtAvgCost.Amount, _
                                            chkAskForPrice.Checked, _
                                            chkAskForQuantity.Checked, _
                                            chkAskSellBelowCost.Checked, _
                                            Integer.Parse(cboSalesTax.SelectedValue.ToString()), _
                                            Integer.Parse(cboItemType.SelectedValue.ToString()), True)
            ' Nothing for an Integer is 0, so this goes on only when the insert returned a
            ' non-zero id.
            If itemId <> Nothing Then
                'Save Item Attributes
                SaveAttributes(itemId)

                'Save Price Levels
                SaveItemPrice(itemId)

                ' Add a new record to the end of the grid.  Update grid and leave Add mode.
                If _quickAdd Then
                    ToggleEnabledButtons(EditModeEnum.Browsing)
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                Else
                    ' With no bound table there is no row to append to, so the whole list is
                    ' reloaded and filtered instead.
                    If dgInventory.DataSource Is Nothing Then
                        'Refresh everything
                        RefreshItemList()
                        'Re-apply Filters
                        ApplyFilters()
                    ElseIf (txtSearchSKU.Text.Trim = "" OrElse txtSKU.Text.Contains(txtSearchSKU.Text)) _
                           AndAlso _
                           (txtSearchDescr.Text.Trim = "" OrElse txtDescr.Text.Contains(txtSearchDescr.Text)) _
                       Then
                        ' DataSource is treated as a DataTable here; OwnerItemId is set to 0 for
                        ' the new item and BusinessId comes from the options.
                        Dim dr As DataRow = dgInventory.DataSource.NewRow
                        dr.Item("ItemId") = itemId
                        dr.Item("OwnerItemId") = 0
                        dr.Item("BusinessId") = Options.BusinessId
                        dr.Item("SKU") = txtSKU.Text
                        dr.Item("GroupCode") = txtGroupCode.Text
                        dr.Item("ItemDescr") = txtDescr.Text
                        dr.Item("OnHand") = txtOnHand.Amount
                        dr.Item("OnHandMin") = txtOnHandMin.Amount
                        dr.Item("OnHandMax") = txtOnHandMax.Amount
                        dr.Item("ShowOnReorderReport") = chkShowOnReOrderReport.Checked
                        dr.Item("AutoUpdateOnHand") = chkAutoUpdateOnHand.Checked
                        dr.Item("IsEBTQualified") = chkIsEBTQualified.Checked
                        dr.Item("SalesPrice") = txtSalesPrice.Amount
                        dr.Item("AvgCost") = txtAvgCost.Amount
                        dr.Item("AskForPrice") = chkAskForPrice.Checked
                        dr.Item("AskForQuantity") = chkAskForQuantity.Checked
                        dr.Item("AskSellBelowCost") = chkAskSellBelowCost.Checked

                        dr.Item("SalesTaxId") = cboSalesTax.SelectedValue
                        dr.Item("ItemTypeId") = cboItemType.SelectedValue

                        ' Adding the row raises the grid's RowsAdded while btnCancel is still
                        ' enabled, so DataGridView_RowsAdded makes the new row current;
                        ' AcceptChanges then clears its pending-add state.
                        dgInventory.DataSource.Rows.Add(dr)
                        dr.AcceptChanges()
                    End If
                    ToggleEnabledButtons(EditModeEnum.Browsing)
                End If
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelEdit()
    End Sub

    ''' <summary>
    ''' Each selected row is deleted through the data layer by its ItemId and is removed from the
    ''' grid only when DeleteItem returns True, so a failed delete stays visible.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'Delete from database
        If MessageBoxEx.Show("Are you sure you want to delete the selected item(s)?  This action cannot be undone!", _
                             "Confirm Item Deletion", _
                             MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Question, Nothing) = Windows.Forms.DialogResult.Yes Then

            'Delete selected item(s)
            For Each dgvi As DataGridViewRow In dgInventory.DataGridViewEx.SelectedRows
                'Delete item based on ItemId
                If _itemLogic.DeleteItem( _
                            Integer.Parse( _
                            DirectCast( _
                            dgvi.DataBoundItem, _
                            DataRowView _
                            ).Row.Item("ItemId").ToString() _
                        ) _
                       ) Then

                    dgInventory.DataGridViewEx.Rows.Remove(dgvi)
                End If
            Next

            ' Accepting changes on the table clears the deletions left by removing bound rows, so
            ' the table holds no pending changes.
            If dgInventory.DataSource IsNot Nothing Then
                dgInventory.DataSource.AcceptChanges()
            End If

            ' Reselects the current row so the detail panel and the Edit and Delete buttons have a
            ' row to act on.
            If dgInventory.DataGridViewEx.Rows.Count > 0 Then
                dgInventory.DataGridViewEx.CurrentRow.Selected = True
            End If

            ToggleEnabledButtons(EditModeEnum.Browsing)
        End If
    End Sub

    ''' <summary>
    ''' Focus returns to the SKU box with its text selected, so the next search can be typed
    ''' straight over it.
    ''' </summary>
    Private Sub btnAddFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFilter.Click
        ApplyFilters()
        txtSearchSKU.Focus()
        txtSearchSKU.SelectAll()
    End Sub

    ''' <summary>
    ''' Clearing both boxes makes ApplyFilters load the unfiltered list.
    ''' </summary>
    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click
        txtSearchSKU.Text = Nothing
        txtSearchDescr.Text = Nothing
        ApplyFilters()
        txtSearchSKU.Focus()
        txtSearchSKU.SelectAll()
    End Sub
    ''' <summary>
    ''' Opens the posting dialog with the stored marketing token and secret; nothing on this form
    ''' changes afterwards.
    ''' </summary>
    Private Sub btnTweet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTweet.Click
        With New CalteTia.Business.SocialMedia.twitter_tweet(Options.MarketingAccessToken, Options.MarketingAccessSecret)
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' The only place that assigns _editMode; other handlers read that field or the enabled state
    ''' of btnCancel.
    ''' </summary>
    Private Sub ToggleEnabledButtons(ByVal newEditMode As EditModeEnum)
        _editMode = newEditMode

        Select Case newEditMode

            Case EditModeEnum.Browsing
                'toggle menu buttons
                btnRefresh.Enabled = True
                btnAdd.Enabled = True
                btnSave.Enabled = False
                btnCancel.Enabled = False
                btnAddFilter.Enabled = True
                btnClearFilter.Enabled = True

                ' With an empty grid there is no row to show, so LoadDetails with no row resets
                ' the panel to new-item defaults.
                If dgInventory.DataGridViewEx.Rows.Count = 0 Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    btnSaveAs.Enabled = False
                    LoadDetails()
                Else
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                    btnSaveAs.Enabled = True
                End If

                'toggle detail buttons
                txtSKU.ReadOnly = True
                txtGroupCode.ReadOnly = True
                txtDescr.ReadOnly = True
                txtOnHand.ReadOnly = True
                txtOnHandMin.Enabled = False
                txtOnHandMax.Enabled = False
                chkShowOnReOrderReport.Enabled = False
                chkAutoUpdateOnHand.Enabled = False
                chkIsEBTQualified.Enabled = False
                txtSalesPrice.ReadOnly = True
                btnAdjustSalesPrice.Enabled = False
                txtAvgCost.ReadOnly = True
                chkAskForPrice.Enabled = False
                chkAskForQuantity.Enabled = False
                chkAskSellBelowCost.Enabled = False
                cboSalesTax.Enabled = False
                btnSalesTax.Enabled = False
                cboItemType.Enabled = False
                btnLinkedItems.Enabled = False
                txtSearchDescr.Enabled = True
                txtSearchSKU.Enabled = True
                ' The grid is enabled only while browsing; disabling it during editing keeps the
                ' selected row fixed for Save.
                dgInventory.Enabled = True
                grpPriceLevelDetail.Enabled = False

                ' Set focus to the grid.
                dgInventory.DataGridViewEx.Focus()

            Case EditModeEnum.Add, EditModeEnum.Edit
                'toggle menu buttons
                btnRefresh.Enabled = False
                btnAdd.Enabled = False
                btnEdit.Enabled = False
                btnSave.Enabled = True
                btnCancel.Enabled = True
                btnDelete.Enabled = False
                btnSaveAs.Enabled = False
                btnAddFilter.Enabled = False
                btnClearFilter.Enabled = False

                'toggle detail buttons
                txtSKU.ReadOnly = False
                txtGroupCode.ReadOnly = False
                txtDescr.ReadOnly = False
                txtOnHand.ReadOnly = False
                txtOnHandMin.Enabled = True
                txtOnHandMax.Enabled = True
                chkShowOnReOrderReport.Enabled = True
                chkAutoUpdateOnHand.Enabled = True
                chkIsEBTQualified.Enabled = True
                txtSalesPrice.ReadOnly = False
                btnAdjustSalesPrice.Enabled = True
                txtAvgCost.ReadOnly = False
                chkAskForPrice.Enabled = True
                chkAskForQuantity.Enabled = True
                chkAskSellBelowCost.Enabled = True
                cboSalesTax.Enabled = True
                ' The tax editor button is enabled only for users with TAX permission; Browsing
                ' always disables it.
                If Options.UserPermissionGranted("TAX") Then btnSalesTax.Enabled = True
                cboItemType.Enabled = True
                btnLinkedItems.Enabled = True
                txtSearchDescr.Enabled = False
                txtSearchSKU.Enabled = False
                dgInventory.Enabled = False
                grpPriceLevelDetail.Enabled = True

                'Select Item Number
                Me.ActiveControl = txtSKU
                txtSKU.Focus()

        End Select
    End Sub
    ''' <summary>
    ''' Columns are cleared and rebuilt on each call, so the grid shows only SKU and description
    ''' whatever the source table holds.
    ''' </summary>
    Private Sub RefreshItemList()
        'Load grid

        dgInventory.DataGridViewEx.Columns.Clear()

        dgInventory.DataGridViewEx.Columns.Add( _
            Methods.CreateDataGridTextBoxColumn("Item Number", "SKU", _
                Windows.Forms.DataGridViewContentAlignment.TopLeft, _
                Windows.Forms.DataGridViewContentAlignment.MiddleLeft, _
                100, _
                Windows.Forms.DataGridViewAutoSizeColumnMode.Fill, , _
                Windows.Forms.DataGridViewColumnSortMode.Automatic) _
            )
        dgInventory.DataGridViewEx.Columns.Add( _
            Methods.CreateDataGridTextBoxColumn("Description", "ItemDescr", _
                Windows.Forms.DataGridViewContentAlignment.TopLeft, _
                Windows.Forms.DataGridViewContentAlignment.MiddleLeft, _
                0, _
                Windows.Forms.DataGridViewAutoSizeColumnMode.Fill, , _
                Windows.Forms.DataGridViewColumnSortMode.Automatic _
                ) _
            )

        ' Binding the full unfiltered list here; ApplyFilters later replaces the source when
        ' search text is present.
        dgInventory.DataSource = _itemLogic.SelectItem()
        AddHandler dgInventory.DataGridViewEx.DoubleClick, AddressOf DataGridView_DoubleClick
        AddHandler dgInventory.DataGridViewEx.RowsAdded, AddressOf DataGridView_RowsAdded
        AddHandler dgInventory.DataGridViewEx.SelectionChanged, AddressOf DataGridView_SelectionChanged
    End Sub

    ''' <summary>
    ''' With more than one row selected, Add and Edit are disabled; with one or none, Edit depends
    ''' on the grid having rows. Details always come from the first selected row.
    ''' </summary>
    Private Sub LoadDetailsCurrentRow()
        If dgInventory.DataGridViewEx.SelectedRows.Count > 1 Then
            btnAdd.Enabled = False
            btnEdit.Enabled = False
        Else
            btnAdd.Enabled = True
            If dgInventory.DataGridViewEx.Rows.Count = 0 Then
                btnEdit.Enabled = False
            Else
                btnEdit.Enabled = True
            End If
        End If

        If dgInventory.DataGridViewEx.SelectedRows.Count > 0 Then
            Dim drItemInfo As DataRow = DirectCast( _
                                            dgInventory.DataGridViewEx.SelectedRows(0).DataBoundItem, _
                                            DataRowView _
                                  ).Row

            LoadDetails(drItemInfo)
        End If
    End Sub

    ''' <summary>
    ''' With no row, fills new-item defaults and loads attributes and prices for id 0; with a row,
    ''' copies its fields. _loading is raised throughout so attribute checks made here bypass the
    ''' BeforeCheck rules.
    ''' </summary>
    Private Sub LoadDetails(Optional ByVal drItemInfo As DataRow = Nothing)

        _loading = True

        If drItemInfo Is Nothing Then
            txtSKU.Text = Nothing
            txtGroupCode.Text = Nothing
            txtDescr.Text = Nothing
            txtOnHand.Text = "0.00"
            txtOnHandMin.Text = "0.00"
            txtOnHandMax.Text = "0.00"
            chkShowOnReOrderReport.Checked = True
            chkAutoUpdateOnHand.Checked = True
            chkIsEBTQualified.Checked = False
            txtSalesPrice.Text = "0.00"
            txtAvgCost.Text = "0.00"
            chkAskForPrice.Checked = False
            chkAskForQuantity.Checked = False
            chkAskSellBelowCost.Checked = False
            ' A SelectedValue of -1 matches no tax group, so the combo starts with nothing
            ' selected.
            cboSalesTax.SelectedValue = -1
            cboItemType.SelectedIndex = cboItemType.FindStringExact("Single Item")
            'Load Attributes
            LoadAttributes()
            'Load Price Levels
            LoadItemPrices()
        Else
            txtSKU.Text = drItemInfo("SKU").ToString
            txtGroupCode.Text = drItemInfo("GroupCode").ToString
            txtDescr.Text = drItemInfo("ItemDescr").ToString
            txtOnHand.Text = drItemInfo("OnHand").ToString
            txtOnHandMin.Text = drItemInfo("OnHandMin").ToString
            txtOnHandMax.Text = drItemInfo("OnHandMax").ToString
            chkShowOnReOrderReport.Checked = CBool(drItemInfo("ShowOnReorderReport").ToString)
            chkAutoUpdateOnHand.Checked = CBool(drItemInfo("AutoUpdateOnHand").ToString)
            chkIsEBTQualified.Checked = CBool(drItemInfo("IsEBTQualified").ToString)
            txtSalesPrice.Text = drItemInfo("SalesPrice").ToString
            txtAvgCost.Text = drItemInfo("AvgCost").ToString
            chkAskForPrice.Checked = CBool(drItemInfo("AskForPrice").ToString)
            chkAskForQuantity.Checked = CBool(drItemInfo("AskForQuantity").ToString)
            chkAskSellBelowCost.Checked = CBool(drItemInfo("AskSellBelowCost").ToString)
            ' Values of the lists' own types: Mono matches a selected value without converting it.
            cboSalesTax.SelectedValue = CInt(drItemInfo("SalesTaxId"))
            cboItemType.SelectedValue = CLng(drItemInfo("ItemTypeId"))

            'Load Attributes
            LoadAttributes(Integer.Parse(drItemInfo("ItemId").ToString()))

            'Load Price Levels
            LoadItemPrices(Integer.Parse(drItemInfo("ItemId").ToString()))
        End If

        _loading = False
    End Sub

    ''' <summary>
    ''' The column keys double as sub-item names, which every other method uses through
    ''' SubItems("..."); the two id columns have width 0 so they are hidden. The default itemId of 0
    ''' loads the levels for a new item.
    ''' </summary>
    Private Sub LoadItemPrices(Optional ByVal itemId As Integer = 0)
        Dim itemPriceLogic As New Data.ItemPriceLogic
        Dim dtItemPrices As DataTable = itemPriceLogic.SelectItemPrice(itemId)
        Dim lstItem As ListViewItem

        'Insert price level if price level not in dt
        lvwPriceLevelList.Items.Clear()
        lvwPriceLevelList.Columns.Clear()
        lvwPriceLevelList.Columns.Add("ItemPriceId", "", 0)
        lvwPriceLevelList.Columns.Add("PriceLevelId", "", 0)
        lvwPriceLevelList.Columns.Add("PriceLevel", "Price Level", 75)
        lvwPriceLevelList.Columns.Add("Quantity", "Quantity Trigger", 100, HorizontalAlignment.Right, 0)
        lvwPriceLevelList.Columns.Add("Price", "Price", 100, HorizontalAlignment.Right, 0)
        lvwPriceLevelList.Columns.Add("DateSaleBegin", "Begin Date", 100)
        lvwPriceLevelList.Columns.Add("DateSaleEnd", "End Date", 100)
        For Each dr As DataRow In dtItemPrices.Rows
            'Add applicable Item Prices based on selection
            lstItem = lvwPriceLevelList.Items.Add("ItemPriceId", dr("ItemPriceId").ToString, 0)
            lstItem.SubItems(0).Name = "ItemPriceId"
            lstItem.SubItems.Add(dr("PriceLevelId").ToString()).Name = "PriceLevelId"
            lstItem.SubItems.Add(dr("PriceLevelDescr").ToString()).Name = "PriceLevel"
            lstItem.SubItems.Add(dr("Quantity").ToString()).Name = "Quantity"
            lstItem.SubItems.Add(Options.FormatPrice(Decimal.Parse(dr("Price").ToString))).Name = "Price"
            ' A null or empty begin date gives empty text in both date columns, which other
            ' methods read as "no date range".
            If dr("DateSaleBegin") Is DBNull.Value OrElse dr("DateSaleBegin").ToString = "" Then
                lstItem.SubItems.Add("").Name = "DateSaleBegin"
                lstItem.SubItems.Add("").Name = "DateSaleEnd"
            Else
                lstItem.SubItems.Add(CDate(dr("DateSaleBegin").ToString()).ToShortDateString).Name = "DateSaleBegin"
                lstItem.SubItems.Add(CDate(dr("DateSaleEnd").ToString()).ToShortDateString).Name = "DateSaleEnd"
            End If
        Next

        ' Selecting the first level fires lvwPriceLevelList_SelectedIndexChanged, which loads it
        ' into the editor fields.
        If lvwPriceLevelList.Items.Count > 0 Then lvwPriceLevelList.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' Levels with ItemPriceId "0" are inserted and all others are updated, so each visible level
    ''' is written on every save.
    ''' </summary>
    Private Sub SaveItemPrice(ByVal itemId As Integer)
        Dim itemPriceLogic As New Data.ItemPriceLogic
        For Each lvi As ListViewItem In lvwPriceLevelList.Items
            If lvi.SubItems("ItemPriceId").Text = "0" Then
                'Add Price Level
                If Decimal.Parse(lvi.SubItems("Price").Text) = 0 AndAlso _
                    Decimal.Parse(lvi.SubItems("Quantity").Text) = 0 AndAlso _
                    lvi.SubItems("DateSaleBegin").Text = "" Then
                    'do not save
                Else
                    itemPriceLogic.InsertItemPrice( _
                        itemId, _
                        Integer.Parse(lvi.SubItems("PriceLevelId").Text), _
                        Decimal.Parse(lvi.SubItems("Price").Text), _
                        Decimal.Parse(lvi.SubItems("Quantity").Text), _
                        lvi.SubItems("DateSaleBegin").Text, _
                        lvi.SubItems("DateSaleEnd").Text)
                End If
            Else
                'Update Price Level
                itemPriceLogic.UpdateItemPrice( _
                    Integer.Parse(lvi.SubItems("ItemPriceId").Text), _
                    Decimal.Parse(lvi.SubItems("Price").Text), _
                    Decimal.Parse(lvi.SubItems("Quantity").Text), _
                    lvi.SubItems("DateSaleBegin").Text, _
                    lvi.SubItems("DateSaleEnd").Text)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rows must arrive grouped by group description: a new top-level node starts whenever the
    ''' description differs from the previous row's. Each child node's Name is the ItemAttributeId,
    ''' and its Tag holds the AttributeId and the default-selected flag as strings.
    ''' </summary>
    Private Sub LoadAttributes(Optional ByVal ItemId As Integer = 0)
        Dim itemAttributeLogic As New Data.ItemAttributeLogic
        Dim dtGroups As DataTable = itemAttributeLogic.SelectItemAttribute(ItemId)
        Dim nAttribute As TreeNode
        Dim nGroup As TreeNode

        tvwAttributes.Nodes.Clear()

        If dtGroups.Rows.Count > 0 Then
            nGroup = Nothing
            For Each dr As DataRow In dtGroups.Rows

                If nGroup Is Nothing OrElse nGroup.Text <> dr("AttributeDescrGroup").ToString Then
                    nGroup = tvwAttributes.Nodes.Add(dr("AttributeIdGroup").ToString, dr("AttributeDescrGroup").ToString)
                End If

                nAttribute = nGroup.Nodes.Add(dr("ItemAttributeId").ToString, dr("AttributeDescr").ToString)
                nAttribute.Tag = New List(Of String)(New String() {dr("AttributeId").ToString, dr("DefaultAttributeSelected").ToString})
                nAttribute.Checked = Boolean.Parse(dr("AttributeSelected").ToString)
            Next

            tvwAttributes.ExpandAll()
            ' Rows.Count is above 0 here, so at least one group node exists and Nodes(0) is valid.
            tvwAttributes.Nodes(0).EnsureVisible()
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree recursively; nodes without children are saved when their Name is numeric. A
    ''' Name of 0 is inserted only if the node is checked or its default flag is set; any other id
    ''' is updated with the current checked state.
    ''' </summary>
    Private Sub SaveAttributes(ByVal ItemId As Integer, Optional ByVal NodeCollection As TreeNodeCollection = Nothing)
        'On the first iteration it should be set to Nothing
        If NodeCollection Is Nothing Then NodeCollection = tvwAttributes.Nodes

        Dim nAttribute As TreeNode
        Dim itemAttributeLogic As Data.ItemAttributeLogic

        For Each nAttribute In NodeCollection
            If nAttribute.GetNodeCount(False) = 0 Then
                'We have found an individual item record, not a node.  Save it!
                If IsNumeric(nAttribute.Name) Then
                    itemAttributeLogic = New Data.ItemAttributeLogic
                    If Integer.Parse(nAttribute.Name) = 0 Then
                        'Insert Item Attribute
                        Dim attributeId As Integer = Integer.Parse(DirectCast(nAttribute.Tag, List(Of String))(0))
                        Dim attributeDef As Boolean = CBool(DirectCast(nAttribute.Tag, List(Of String))(1))
                        If nAttribute.Checked OrElse attributeDef Then
                            itemAttributeLogic.InsertItemAttribute( _
                                                ItemId, _
                                                attributeId, _
                                                nAttribute.Checked _
                                          )
                        End If
                    Else
                        'Update Item Attribute
                        itemAttributeLogic.UpdateItemAttribute( _
                                            Integer.Parse(nAttribute.Name), _
                                            nAttribute.Checked _
                                      )

                    End If
                End If
            Else
                'We have an attribute node with child nodes.  Recurse through those child nodes.
                SaveAttributes(ItemId, nAttribute.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both boxes blank loads the full list; otherwise the search runs with both texts. Any
    ''' exception is shown as an invalid filter and the grid and mode are left unchanged.
    ''' </summary>
    Private Sub ApplyFilters()
        Try
            dgInventory.DisplaySearchingText()
            Dim dtItems As DataTable
            If txtSearchSKU.Text.Trim = "" AndAlso txtSearchDescr.Text.Trim = "" Then
                dtItems = _itemLogic.SelectItem()
            Else
                dtItems = _itemLogic.SelectItemSearch(False, txtSearchSKU.Text, txtSearchDescr.Text, "")
            End If
            dgInventory.DataSource = dtItems

            ToggleEnabledButtons(EditModeEnum.Browsing)
        Catch ex As Exception
            MessageBoxEx.Show(ex.Message, _
                             "Invalid Filter Value", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Warning, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing details before switching to Add ensures the edit controls open on defaults, not on
    ''' the last selected row.
    ''' </summary>
    Private Sub AddNew()
        LoadDetails()
        ToggleEnabledButtons(EditModeEnum.Add)
    End Sub

    ''' <summary>
    ''' Enters Edit mode without reloading, so the detail panel keeps showing whatever the selected
    ''' row loaded.
    ''' </summary>
    Private Sub EditItem()
        ToggleEnabledButtons(EditModeEnum.Edit)
    End Sub

    ''' <summary>
    ''' In QuickAdd, switching to Browsing before Close skips the FormClosing prompt. Otherwise the
    ''' details are reloaded from the grid row, which Save has not changed, so all unsaved edits are
    ''' discarded.
    ''' </summary>
    Private Sub CancelEdit()
        'Show original record
        If _quickAdd Then
            ToggleEnabledButtons(EditModeEnum.Browsing)
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        Else
            LoadDetailsCurrentRow()
            ToggleEnabledButtons(EditModeEnum.Browsing)
        End If
    End Sub
    ''' <summary>
    ''' Recurses into every container and hooks GotFocus on every control that is not a Button,
    ''' containers included.
    ''' </summary>
    Private Sub SetEventHandlers(ByVal Page As Control)
        For Each ctl As Control In Page.Controls
            If ctl.Controls.Count > 0 Then
                SetEventHandlers(ctl)
            End If
            If Not TypeOf ctl Is Button Then
                AddHandler ctl.GotFocus, AddressOf TextBox_GotFocus
            End If
        Next
    End Sub

    ''' <summary>
    ''' Enables the number-pad button only for an editable TextBox or MaskedTextBox and remembers it
    ''' as the target; any other control disables the button and leaves the previous target in
    ''' place.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is TextBox AndAlso Not DirectCast(sender, TextBox).ReadOnly Then

        ElseIf TypeOf sender Is MaskedTextBox AndAlso Not DirectCast(sender, MaskedTextBox).ReadOnly Then

        Else
            btnNumPad.Enabled = False
            Exit Sub
        End If

        btnNumPad.Enabled = True
        _lastActiveTextControl = sender
    End Sub

    ''' <summary>
    ''' Target of the number-pad button; set only by TextBox_GotFocus.
    ''' </summary>
    Private _lastActiveTextControl As Control
    ''' <summary>
    ''' A DecimalTextBox gets the number pad with its decimal places and current amount; any other
    ''' target gets the keyboard with its MaxLength. Focus then goes back to the target.
    ''' </summary>
    Private Sub btnNumPad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        If TypeOf _lastActiveTextControl Is DecimalTextBox Then
            Dim nPad As New CalteTia.Business.Input.Forms.NumberPad
            nPad.DecimalPlaces = CType(_lastActiveTextControl, DecimalTextBox).DecimalPlaces
            nPad.Amount = CType(_lastActiveTextControl, DecimalTextBox).Amount
            If nPad.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _lastActiveTextControl.Text = nPad.Amount
            End If
            nPad.Dispose()
        Else
            Dim kPad As New CalteTia.Business.Input.Forms.Keyboard
            kPad.TextValue = _lastActiveTextControl.Text
            If TypeOf _lastActiveTextControl Is TextBox Then
                kPad.MaxLength = CType(_lastActiveTextControl, TextBox).MaxLength
            ElseIf TypeOf _lastActiveTextControl Is MaskedTextBox Then
                kPad.MaxLength = CType(_lastActiveTextControl, MaskedTextBox).MaxLength
            End If
            If kPad.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _lastActiveTextControl.Text = kPad.TextValue
            End If
            kPad.Dispose()
        End If
        _lastActiveTextControl.Focus()
    End Sub

    ''' <summary>
    ''' Forces a full repaint on every resize so the table layout redraws.
    ''' </summary>
    Private Sub Inventory_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Same dialog as btnExtPrice_Click but with IsUp True, and the result goes into the item's own
    ''' sales price.
    ''' </summary>
    Private Sub btnAdjustSalesPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustSalesPrice.Click
        With New ItemPriceAdjustment(False)
            .Price = Decimal.Parse(txtSalesPrice.Text)
            .Cost = Decimal.Parse(txtAvgCost.Text)
            .IsUp = True
            .IsFromCost = False
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSalesPrice.Text = Options.FormatPrice(.Price)
            End If
            .Dispose()
        End With
    End Sub
#End Region

End Class
