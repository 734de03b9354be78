Imports POS.GlobalObjects.GuiLogic
''' <summary>
''' Form for  work with Item's attributes 
''' </summary>
''' <remarks></remarks>
Public Class Attributes
#Region "Declarations"
#Region "Enumerations"
    Enum EditModeEnum
        Editing = 0
        Browsing
    End Enum
#End Region

#Region "Private Variables"
    Private _AttributeLogic As New Data.AttributeLogic

    ''' <summary>
    ''' Only root nodes are matched, against their lowercased text, so entries here must be
    ''' lowercase. A value with the same name is not locked.
    ''' </summary>
    Private _lockedAttributes As IList = New String() _
                                              {"department", _
                                               "category"}
#End Region
#End Region


#Region "Form Level Events"
    ''' <summary>
    ''' btnCancel is enabled only in Editing mode, so it serves as the edit-mode flag here.
    ''' </summary>
    Private Sub Attributes_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Ask the user if they really want to exit if in edit mode
        If btnCancel.Enabled AndAlso CalteTia.Business.MessageBoxEx.Show("You are still in edit mode.  Do you want to exit without saving?" _
                                                  , "Still in Edit Mode", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        Else
            ' The logic object is released only when closing is allowed to go ahead.
            _AttributeLogic = Nothing
        End If

    End Sub

    Private Sub Attributes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)
        Methods.FormatToolStrip(tsAttributes, POS.GlobalObjects.Options.ShowToolbarImageAndText)

        RefreshTree()
    End Sub
#End Region
#Region "Control Level Events"
#Region "Treeview Events"
    Private Sub tvwAttribute_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwAttribute.AfterSelect
        ' The combo is rebuilt first so the parent can be found by SelectComboItem in
        ' PopulateDetails.
        LoadAttributeGroups()
        PopulateDetails(e.Node)
        ToggleEnabledButtons(EditModeEnum.Browsing)
    End Sub
#End Region
#Region "Menu Events"
#Region "Toolbar"
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshTree()
    End Sub

    Public Sub ToggleEnabledButtons(ByVal EditMode As EditModeEnum)
        Select Case EditMode
            Case EditModeEnum.Browsing

                'Toolbar buttons
                btnRefresh.Enabled = True
                btnAdd.Enabled = True
                btnSave.Enabled = False
                btnCancel.Enabled = False
                'If no entries then disable the edit and delete buttons
                If tvwAttribute.Nodes.Count = 0 Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    cboAttribute.SelectedValue = 0
                    txtDescr.Text = ""
                ElseIf Not (tvwAttribute.SelectedNode Is Nothing) _
                    AndAlso tvwAttribute.SelectedNode.Level = 0 _
                    AndAlso _lockedAttributes.Contains(tvwAttribute.SelectedNode.Text.ToLower) Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                Else
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True

                End If

                'Detail fields
                cboAttribute.Enabled = False
                txtDescr.ReadOnly = True
                chkDefaultAttributeSelected.Enabled = False

                'Tree View
                tvwAttribute.Enabled = True
                tvwAttribute.Focus()

            Case EditModeEnum.Editing
                'Toolbar buttons
                btnRefresh.Enabled = False
                btnAdd.Enabled = False
                btnEdit.Enabled = False
                btnSave.Enabled = True
                btnCancel.Enabled = True
                btnDelete.Enabled = False

                'Detail fields
                ' If we are editing a top level group with nested entries make
                ' sure the Owner Group is not changed.
                If txtDescr.Tag.ToString = "Add" OrElse (tvwAttribute.SelectedNode.Parent IsNot Nothing _
                    OrElse (tvwAttribute.SelectedNode.Parent Is Nothing _
                    AndAlso tvwAttribute.SelectedNode.GetNodeCount(False) = 0)) Then

                    cboAttribute.Enabled = True
                    chkDefaultAttributeSelected.Enabled = True
                End If

                txtDescr.ReadOnly = False

                'Tree
                tvwAttribute.Enabled = False
                txtDescr.Focus()

        End Select
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        LoadAttributeGroups(True)
        If tvwAttribute.SelectedNode Is Nothing Then
            cboAttribute.SelectedIndex = 0
        ElseIf tvwAttribute.SelectedNode.Parent Is Nothing Then
            SelectComboItem(tvwAttribute.SelectedNode.Name)
        ElseIf Not tvwAttribute.SelectedNode.Parent Is Nothing Then
            'If the selected node is a child (ie is itself a child
            'then we can safely add an item to the same group that the
            'current node belongs to by default
            SelectComboItem(tvwAttribute.SelectedNode.Parent.Name)
        End If

        txtDescr.Text = ""
        ' New entries will not be checked by default
        chkDefaultAttributeSelected.Checked = False

        ' The mode string is read by ToggleEnabledButtons and btnSave_Click, so it must be set
        ' before switching to Editing.
        txtDescr.Tag = "Add"
        ToggleEnabledButtons(EditModeEnum.Editing)
    End Sub

    ''' <summary>
    ''' Double-click also lands here and skips the disabled Edit button, so the locked-group check
    ''' is repeated here. Without it, a built-in group could be opened for editing.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, tvwAttribute.DoubleClick
        If Not (tvwAttribute.SelectedNode Is Nothing) AndAlso _
            Not (_lockedAttributes.Contains(tvwAttribute.SelectedNode.Text.ToLower) _
                 AndAlso tvwAttribute.SelectedNode.Level = 0) Then
            txtDescr.Tag = "Edit"
            ToggleEnabledButtons(EditModeEnum.Editing)
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        '  Check if data is valid
        If Not Validate() Then Exit Sub

        ' Owner value 0 ("None") means a new top-level group. Only root nodes are counted, so with
        ' 10 groups shown an 11th is refused, while values under a group are not limited.
        If Integer.Parse(CType(cboAttribute.SelectedItem, ComboBoxItem).Value) = 0 _
            AndAlso tvwAttribute.Nodes.Count >= 10 Then
            CalteTia.Business.MessageBoxEx.Show("A maximum of 10 Attribute groups are allowed.", "Invalid Entry", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            cboAttribute.Focus()
            Exit Sub
        ElseIf txtDescr.Text.Trim = "" Then
            CalteTia.Business.MessageBoxEx.Show("Invalid Description.  Description can not be blank.", "Invalid Entry", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            txtDescr.Focus()
            Exit Sub
        End If
        Dim NewAttributeCode As Integer
        'Get the selected Item from the combo box
        Dim OwnerAttributeItem As ComboBoxItem = CType(cboAttribute.SelectedItem, ComboBoxItem)

        If txtDescr.Tag.ToString = "Add" Then
            'If the selected node is a parent of something
            'Then default the Attribute 
            NewAttributeCode = _AttributeLogic.InsertAttribute( _
                                            Integer.Parse(OwnerAttributeItem.Value), _
                                            txtDescr.Text, _
                                            chkDefaultAttributeSelected.Checked)

            ' Any nonzero id counts as a successful insert. A returned 0 leaves the form in edit
            ' mode with the text kept. First() throws if the new id is not found in the rebuilt
            ' tree.
            If NewAttributeCode Then
                ' RefreshTree selects the first node and returns to Browsing, and the new entry is
                ' then reselected by its id.
                RefreshTree()
                Dim nd() As TreeNode = tvwAttribute.Nodes.Find(NewAttributeCode.ToString, True)
                tvwAttribute.SelectedNode = nd.First()
            End If
        ElseIf txtDescr.Tag.ToString = "Edit" Then
            'If the selected node is a parent of something
            'Then default the Attribute 
            Dim CurrentAttributeCode As Integer = Integer.Parse(tvwAttribute.SelectedNode.Name)
            Dim Updated As Boolean = _AttributeLogic.UpdateAttribute( _
                        Integer.Parse(tvwAttribute.SelectedNode.Name), _
                        Integer.Parse(OwnerAttributeItem.Value), _
                        txtDescr.Text, _
                        chkDefaultAttributeSelected.Checked)
            ' If the update fails, the form stays in edit mode so the input is not lost.
            If Updated Then
                RefreshTree()
                Dim nd() As TreeNode = tvwAttribute.Nodes.Find(CurrentAttributeCode.ToString, True)
                tvwAttribute.SelectedNode = nd.First()
            End If
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Selection does not change on cancel, so AfterSelect will not fire. The details are
        ' reloaded from the node to undo the typed text.
        ToggleEnabledButtons(EditModeEnum.Browsing)
        If tvwAttribute.SelectedNode IsNot Nothing Then
            PopulateDetails(tvwAttribute.SelectedNode)
        End If

    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If tvwAttribute.SelectedNode Is Nothing Then
            CalteTia.Business.MessageBoxEx.Show("Please select an entry to delete.", "Nothing Selected", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        Else

            Dim Message As New System.Text.StringBuilder
            Message.Append("Are you sure you want to delete the selected entry?")

            ' Only direct children are counted, which is enough for a one-level tree.
            If tvwAttribute.SelectedNode.GetNodeCount(False) > 0 Then
                Message.AppendFormat("{0}{0}There are nested entries that will also be deleted.", vbCrLf)
            End If

            If CalteTia.Business.MessageBoxEx.Show(Message.ToString, "Confirm Deletion", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
                'If the user confirms the deletion then delete the entry
                Dim Deleted As Boolean = _AttributeLogic.DeleteAttribute(Integer.Parse(tvwAttribute.SelectedNode.Name))
                If Not Deleted Then
                    Exit Sub
                End If

                ' The id is saved before RefreshTree because the refresh rebuilds every node, so
                ' the sibling or parent node objects are lost. A value of 0 means there is nothing
                ' to reselect, and the first node stays selected.
                Dim NodeToSelect As Integer
                If Not tvwAttribute.SelectedNode.NextNode Is Nothing Then
                    ' Select the next node 
                    NodeToSelect = Integer.Parse(tvwAttribute.SelectedNode.NextNode.Name)
                ElseIf Not tvwAttribute.SelectedNode.PrevNode Is Nothing Then
                    ' If current node is the last then select the previous node
                    NodeToSelect = Integer.Parse(tvwAttribute.SelectedNode.PrevNode.Name)
                ElseIf Not tvwAttribute.SelectedNode.Parent Is Nothing Then
                    ' Select the parent of the current node
                    NodeToSelect = Integer.Parse(tvwAttribute.SelectedNode.Parent.Name)
                Else
                    ' The Current node is the only one
                    NodeToSelect = 0
                End If

                RefreshTree()
                If NodeToSelect Then
                    Dim nd() As TreeNode = tvwAttribute.Nodes.Find(NodeToSelect.ToString, True)
                    tvwAttribute.SelectedNode = nd.First()
                End If
            End If
        End If
    End Sub
#End Region
#End Region
#End Region

#Region "Form Level Methods"
    ''' <summary>
    ''' Loads the Attrribute Gropus for the drop down
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadAttributeGroups( _
        Optional ByVal ShowSelectedNode As Boolean = False)

        'list
        cboAttribute.Items.Clear()

        ' "None" must stay at index 0 with value "0". btnAdd and PopulateDetails select it by
        ' index, and btnSave treats 0 as "new group".
        Dim itm As ComboBoxItem = New ComboBoxItem("None", "0")
        cboAttribute.Items.Add(itm)

        Dim nd As TreeNode
        ' Only root nodes are offered as owners, so the tree is never more than one level deep.
        For Each nd In tvwAttribute.Nodes
            ' If Selected node is the top level group then don't show it 
            ' in the drop down
            If ShowSelectedNode OrElse Not tvwAttribute.SelectedNode Is nd Then
                itm = New ComboBoxItem(nd.Text, nd.Name)
                cboAttribute.Items.Add(itm)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Refreshes the treeview to show all of the currently 
    ''' saved attributes.  This will also clear any selected attribute.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshTree()
        'Clear the tree and any selected attributes.
        Methods.FillTreeViewByDataTable(tvwAttribute, _AttributeLogic.SelectAttribute, "AttributeId", "AttributeDescr", "DefaultAttributeSelected", "OwnerAttributeId", False)
        ToggleEnabledButtons(EditModeEnum.Browsing)

        'Select the first item.
        If tvwAttribute.Nodes.Count > 0 Then
            ' Setting SelectedNode raises AfterSelect, which fills the details and the combo.
            tvwAttribute.SelectedNode = tvwAttribute.Nodes(0)
        End If

    End Sub
    ''' <summary>
    ''' Selects a item from a combo box based on a value
    ''' and not the display text
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <remarks></remarks>
    Public Sub SelectComboItem(ByVal Value As String)
        Dim itm As ComboBoxItem
        For Each itm In cboAttribute.Items
            ' Values are compared as strings. If none match, the current selection is left as it
            ' was.
            If itm.Value = Value Then
                cboAttribute.SelectedItem = itm
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Populates the Attribute Details based on a selected node in the tree.
    ''' </summary>
    ''' <param name="node">TreeNode containing the Attribute value</param>
    ''' <remarks></remarks>
    Public Sub PopulateDetails(ByVal node As TreeNode)

        'If it has no parent then we default to None
        If node.Parent Is Nothing Then
            cboAttribute.SelectedIndex = 0
        Else
            'If it has a parent then locate the parent and set
            'it as the selected Attribute
            SelectComboItem(node.Parent.Name)
        End If

        'Copy the Attribute information into the txtDescr control,
        'this way we can restore it later if necessary.
        txtDescr.Text = node.Text
        ' Mark if item is Default selected one
        chkDefaultAttributeSelected.Checked = node.Tag
    End Sub
#End Region

End Class
