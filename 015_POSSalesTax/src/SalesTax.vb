' Maintains sales tax entries in a two-level tree: top-level nodes are tax groups and child nodes
' are detailed entries, with a side pane showing group, description and percentage. RefreshTree
' reloads the tree from stLogic and returns the form to browsing. Selecting a node fills the group
' combo and the detail fields. Add and Edit switch to editing, and Save or Cancel leave it again
' through RefreshTree or PopulateDetails. txtDescr.Tag holds "Add" or "Edit" to tell Save which
' operation to run, and each node's Name carries its id, so selections are found again after a
' reload through Nodes.Find.
Imports CalteTia.Business.MessageBoxEx

Public Class SalesTax
#Region " Fields "
    ''' <summary>
    ''' Data access for sales tax rows. Every reload, insert, update and delete goes through this
    ''' one instance, which is released when the form closes.
    ''' </summary>
    Private stLogic As New Data.SalesTaxLogic
#End Region
#Region " Form Actions / Controls "
    Private Sub SalesTax_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' btnCancel is enabled only in editing mode, so it serves as the unsaved-changes flag
        ' here.
        If btnCancel.Enabled = True Then
            If MessageBoxEx.Show("You are still in edit mode.  Do you want to exit without saving?", _
                                 "Still in Edit Mode", _
                                 MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Warning, _
                                 Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.No Then
                ' User doesn't want to close
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Dispose of object
        stLogic = Nothing
    End Sub
    ''' <summary>
    ''' Replaces the [Title] placeholder in the designer caption with the application title and
    ''' styles the toolbar from the user's option. It then loads the tree, which also puts the form
    ''' into browsing mode.
    ''' </summary>
    Private Sub SalesTax_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set form title
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)

        ' Format toolstrip
        GlobalObjects.GuiLogic.Methods.FormatToolStrip(tsSalesTax, GlobalObjects.Options.ShowToolbarImageAndText)

        ' Load data
        RefreshTree()
    End Sub
    Private Sub tvwSalesTax_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwSalesTax.AfterSelect
        ' Rebuilds the group list without the selected node, so a group is never offered as its
        ' own parent. This must run before PopulateDetails, which selects the parent's id in that
        ' list.
        LoadSalesTaxGroups(False)
        PopulateDetails(e.Node)
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshTree()
    End Sub
    Public Enum EditModeEnum
        Editing
        Browsing
    End Enum
    ''' <summary>
    ''' Editing locks the tree so the selection that Save relies on cannot change, and Browsing
    ''' unlocks it again. The toolbar buttons are switched to match.
    ''' </summary>
    Public Sub ToggleEnabledButtons(ByVal EditMode As EditModeEnum)
        ' Toggle enabled property of toolbar buttons and form controls
        Select Case EditMode
            Case EditModeEnum.Editing
                btnRefresh.Enabled = False
                btnAdd.Enabled = False
                btnEdit.Enabled = False
                btnSave.Enabled = True
                btnCancel.Enabled = True
                btnDelete.Enabled = False

                ' When editing a group that still has detailed entries, the group and percentage
                ' stay locked, so only its description can change. An empty group or any child can
                ' also be moved or given a percentage. With "Add" the later tests are skipped, so
                ' no selection is needed.
                If txtDescr.Tag.ToString = "Add" OrElse tvwSalesTax.SelectedNode.Parent IsNot Nothing OrElse _
                    (tvwSalesTax.SelectedNode.Parent Is Nothing AndAlso tvwSalesTax.SelectedNode.GetNodeCount(False) = 0) Then
                    ' If adding a new entry, editing a detailed entry or editing an empty tax group - enable detailed controls
                    cboSalesTax.Enabled = True
                    txtTaxPercent.ReadOnly = False
                End If

                ' Set rest of controls enabled state
                txtDescr.ReadOnly = False
                tvwSalesTax.Enabled = False

                ' Set focus to description textbox
                txtDescr.Focus()
            Case EditModeEnum.Browsing
                btnRefresh.Enabled = True
                btnAdd.Enabled = True
                btnSave.Enabled = False
                btnCancel.Enabled = False

                ' With no rows there is nothing to edit or delete. The detail fields are cleared
                ' because no AfterSelect will repopulate them.
                If tvwSalesTax.Nodes.Count = 0 Then
                    ' Empty table - disable edit and delete buttons
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    cboSalesTax.SelectedValue = 0
                    txtDescr.Text = ""
                    txtTaxPercent.Text = ""
                Else
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                End If

                ' Set rest of controls enabled state
                cboSalesTax.Enabled = False
                txtDescr.ReadOnly = True
                txtTaxPercent.ReadOnly = True
                tvwSalesTax.Enabled = True

                ' Set focus to tree
                tvwSalesTax.Focus()
        End Select
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Includes the selected node in the group list, since a selected group is a valid parent
        ' for a new entry.
        LoadSalesTaxGroups(True)
        ' Preselects the group: None with no selection, the selected group itself, or the parent
        ' of a selected detailed entry.
        If tvwSalesTax.SelectedNode Is Nothing Then
            cboSalesTax.SelectedIndex = 0
        ElseIf tvwSalesTax.SelectedNode.Parent Is Nothing Then
            SelectComboItem(tvwSalesTax.SelectedNode.Name)
        ElseIf tvwSalesTax.SelectedNode.Parent IsNot Nothing Then
            SelectComboItem(tvwSalesTax.SelectedNode.Parent.Name)
        End If

        txtDescr.Text = ""
        txtTaxPercent.Text = ""
        ' Marks the pending save as an insert, which btnSave_Click reads.
        txtDescr.Tag = "Add"
        ToggleEnabledButtons(EditModeEnum.Editing)
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, tvwSalesTax.DoubleClick
        ' Also runs on a tree double-click; without a selection there is nothing to edit.
        If tvwSalesTax.SelectedNode Is Nothing Then Exit Sub

        txtDescr.Tag = "Edit"
        ToggleEnabledButtons(EditModeEnum.Editing)
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Validate raises validation for the focused control and returns False if a handler
        ' cancelled it.
        If Not Me.Validate Then Exit Sub

        ' Validate entries
        If Not IsNumeric(txtTaxPercent.Text) Then
            MessageBoxEx.Show("Invalid Percentage.  Percentage must be numeric.", _
                              "Invalid Entry", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Warning, _
                              Nothing, Nothing, Nothing, Nothing)
            txtTaxPercent.SelectAll()
            txtTaxPercent.Focus()
            Exit Sub
        ElseIf txtDescr.Text.Trim = "" Then
            MessageBoxEx.Show("Invalid Description.  Description can not be blank.", _
                              "Invalid Entry", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Warning, _
                              Nothing, Nothing, Nothing, Nothing)
            txtDescr.Focus()
            Exit Sub
        ElseIf txtDescr.Text.Trim.ToLower = "non-taxable" OrElse txtDescr.Text.Trim.ToLower = "default tax" Then
            MessageBoxEx.Show("Invalid Description.  " & txtDescr.Text.Trim & " is a reserved tax name.  Please enter a different tax description.", _
                              "Invalid Entry", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Warning, _
                              Nothing, Nothing, Nothing, Nothing)
            txtDescr.Focus()
            Exit Sub
        End If

        ' Get tax group for item
        Dim TaxGroupSel As GlobalObjects.GuiLogic.ComboBoxItem = cboSalesTax.SelectedItem

        ' The combo value is the chosen group's id as a string, with "0" for None, which makes the
        ' entry top-level.
        If txtDescr.Tag.ToString = "Add" Then
            ' Insert new entry
            Dim NewSalesTaxId As Integer = stLogic.InsertSalesTax(Integer.Parse(TaxGroupSel.Value), txtDescr.Text, Decimal.Parse(txtTaxPercent.Text))

            ' A returned id of 0 counts as a failed insert, and the form stays in editing mode.
            If NewSalesTaxId <> 0 Then
                ' Successfull insert - reload tree and position to new sales tax entry
                RefreshTree()
                ' Find searches every level by node name, so a new detailed entry is located under
                ' its group. Selecting it raises AfterSelect to refill the details.
                Dim SelNodes() As TreeNode = tvwSalesTax.Nodes.Find(NewSalesTaxId.ToString, True)
                tvwSalesTax.SelectedNode = SelNodes.First
            End If
        ElseIf txtDescr.Tag.ToString = "Edit" Then
            ' Update sales tax entry
            Dim CurrentNodeKey As Integer = Integer.Parse(tvwSalesTax.SelectedNode.Name)
            Dim Success As Boolean = stLogic.UpdateSalesTax(Integer.Parse(tvwSalesTax.SelectedNode.Name), Integer.Parse(TaxGroupSel.Value), txtDescr.Text, Decimal.Parse(txtTaxPercent.Text))

            ' On failure nothing is reloaded and the form stays in editing mode.
            If Success Then
                ' Successfull update - reload tree and position to updated sales tax entry
                RefreshTree()
                ' Uses the id captured before RefreshTree, because the reload replaces every node
                ' and moves the selection to the first one.
                Dim SelNodes() As TreeNode = tvwSalesTax.Nodes.Find(CurrentNodeKey.ToString, True)
                tvwSalesTax.SelectedNode = SelNodes.First
            End If
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaving edit mode discards typed values by reloading them from the selected node.
        ToggleEnabledButtons(EditModeEnum.Browsing)
        If tvwSalesTax.SelectedNode IsNot Nothing Then
            PopulateDetails(tvwSalesTax.SelectedNode)
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Confirm deletion
        If tvwSalesTax.SelectedNode Is Nothing Then
            MessageBoxEx.Show("Please select a tax entry to delete.", _
                              "Nothing Selected", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Warning, _
                              Nothing, Nothing, Nothing, Nothing)
            Exit Sub
        End If

        Dim sb As New System.Text.StringBuilder
        sb.Append("Are you sure you want to delete the selected tax entry?")
        ' Deleting a group also removes its detailed entries, so the prompt warns when the node
        ' has children.
        If tvwSalesTax.SelectedNode.GetNodeCount(False) > 0 Then
            sb.AppendFormat("{0}{0}There are detailed tax entries that will also be deleted.", vbCrLf)
        End If

        If MessageBoxEx.Show(sb.ToString, _
                             "Confirm Deletion", _
                             MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Question, _
                             Nothing, Nothing, Nothing, Nothing) = DialogResult.Yes Then
            If stLogic.DeleteSalesTax(Integer.Parse(tvwSalesTax.SelectedNode.Name)) Then
                ' Successfull delete - reload tree - find position of next node
                Dim NextNodeId As Integer
                ' The replacement selection is picked before RefreshTree discards the old nodes:
                ' next sibling, else previous sibling, else parent. For siblings A, B, C, deleting
                ' B selects C, then deleting C selects B, and deleting an only child selects its
                ' group.
                If tvwSalesTax.SelectedNode.NextNode IsNot Nothing Then
                    NextNodeId = Integer.Parse(tvwSalesTax.SelectedNode.NextNode.Name)
                ElseIf tvwSalesTax.SelectedNode.PrevNode IsNot Nothing Then
                    NextNodeId = Integer.Parse(tvwSalesTax.SelectedNode.PrevNode.Name)
                ElseIf tvwSalesTax.SelectedNode.Parent IsNot Nothing Then
                    NextNodeId = Integer.Parse(tvwSalesTax.SelectedNode.Parent.Name)
                Else
                    ' Deleting a lone top-level node leaves 0, so the first node that RefreshTree
                    ' selects stays selected.
                    NextNodeId = 0
                End If

                ' Refresh tree and set selected node to next id
                RefreshTree()

                If NextNodeId <> 0 Then
                    Dim SelNodes() As TreeNode = tvwSalesTax.Nodes.Find(NextNodeId.ToString, True)
                    tvwSalesTax.SelectedNode = SelNodes.First
                End If
            End If
        End If
    End Sub
#End Region
#Region " Methods "
    ''' <summary>
    ''' Rebuilds the combo from top-level nodes only, after a None item with value "0", so entries
    ''' can only be attached to a group. With ShowSelectedNode False, the selected node is left out
    ''' when it is a group.
    ''' </summary>
    Public Sub LoadSalesTaxGroups(Optional ByVal ShowSelectedNode As Boolean = False)
        cboSalesTax.Items.Clear()
        Dim NoneItem As New GlobalObjects.GuiLogic.ComboBoxItem("None", "0")
        cboSalesTax.Items.Add(NoneItem)
        For Each GroupNode As TreeNode In tvwSalesTax.Nodes
            If ShowSelectedNode OrElse tvwSalesTax.SelectedNode IsNot GroupNode Then
                Dim Item As New GlobalObjects.GuiLogic.ComboBoxItem(GroupNode.Text, GroupNode.Name)
                cboSalesTax.Items.Add(Item)
            End If
        Next
    End Sub
    Public Sub RefreshTree()
        ' Fills the tree from the id, description, percentage and owner id columns; the owner id
        ' decides which group a row sits under.
        GlobalObjects.GuiLogic.Methods.FillTreeViewByDataTable(tvwSalesTax, stLogic.SelectSalesTax(), "SalesTaxId", "SalesTaxDescr", "SalesTaxPercent", "OwnerSalesTaxId")
        ToggleEnabledButtons(EditModeEnum.Browsing)

        If tvwSalesTax.Nodes.Count > 0 Then
            ' Selecting the first node raises AfterSelect, which fills the combo and details.
            tvwSalesTax.SelectedNode = tvwSalesTax.Nodes(0)
        End If
    End Sub
    ''' <summary>
    ''' Selects the first item whose value matches. If none matches, the current selection is left
    ''' unchanged.
    ''' </summary>
    Public Sub SelectComboItem(ByVal Value As String)
        For Each Item As GlobalObjects.GuiLogic.ComboBoxItem In cboSalesTax.Items
            If Item.Value = Value Then
                cboSalesTax.SelectedItem = Item
                Exit For
            End If
        Next
    End Sub
    Public Sub PopulateDetails(ByVal node As System.Windows.Forms.TreeNode)
        If node.Parent Is Nothing Then
            cboSalesTax.SelectedIndex = 0
        Else
            SelectComboItem(node.Parent.Name)
        End If

        ' Load details on right of form
        txtDescr.Text = node.Text
        ' A missing or non-numeric tag shows "0.00" rather than keeping the previous node's
        ' percentage.
        If node.Tag IsNot Nothing AndAlso IsNumeric(node.Tag.ToString) Then
            txtTaxPercent.Text = node.Tag.ToString
        Else
            txtTaxPercent.Text = "0.00"
        End If
    End Sub
    ''' <summary>
    ''' Sets a group node's tag to the sum of its children's tags, so children tagged 5 and 3 give
    ''' 8. A group without children gets 0.
    ''' </summary>
    Public Sub UpdateParentPercent(ByVal node As System.Windows.Forms.TreeNode)
        If node.GetNodeCount(False) = 0 Then
            ' No detailed entries - set node to 0
            node.Tag = 0
        Else
            node.Tag = 0
            For Each ChildNode As System.Windows.Forms.TreeNode In node.Nodes
                node.Tag = Integer.Parse(node.Tag.ToString) + Integer.Parse(ChildNode.Tag.ToString)
            Next
        End If
    End Sub
#End Region
End Class
