' A Windows form for browsing, adding, editing and deleting users along with their grouped
' permission checkboxes. RefreshUserList fills the list view from userLogic and stores each UserId
' in the item Tag. Selecting an item loads the row through LoadDetails, which calls
' LoadPermissions to build the tree. The current mode is held in txtFirstName.Tag ("Add", "Edit"
' or ""), which LoadDetails and btnSave_Click read. Saving writes the user, then walks the tree
' with SavePermissions, then refreshes the list with the saved user selected and returns to
' browsing.
Imports POS.GlobalObjects.GuiLogic
Imports POS.GlobalObjects

Public Class Users
    ''' <summary>
    ''' Data object for user rows, shared by every handler on this form and set to Nothing once the
    ''' form is allowed to close.
    ''' </summary>
    Dim userLogic As New Data.UserLogic
    ''' <summary>
    ''' True while code is filling the permission tree, so tvwPermissions_BeforeCheck lets checkbox
    ''' changes through even when the form is not in edit mode.
    ''' </summary>
    Dim _loading As Boolean
    Public Enum EditModeEnum
        Editing = 0
        Browsing = 1
    End Enum

#Region " Init "

    ''' <summary>
    ''' An enabled Cancel button is the sign of edit mode; answering No cancels the close and leaves
    ''' userLogic in place.
    ''' </summary>
    Private Sub Users_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If btnCancel.Enabled = True Then
            If MessageBoxEx.Show("You are still in edit mode.  Do you want to exit without saving?", "Still in Edit Mode", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        userLogic = Nothing
    End Sub

    Private Sub Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)

        'Format the toolstrip 
        Methods.FormatToolStrip(tsEmployees, Options.ShowToolbarImageAndText)

        ' The list is filled before the buttons are set, because browsing mode enables Edit and
        ' Delete only when the list has items.
        RefreshUserList()
        ToggleEnabledButtons(EditModeEnum.Browsing)
    End Sub

#End Region 'Init

#Region " Methods "

    ''' <summary>
    ''' Also handles Cancel: reloading the selected user from userLogic drops unsaved text and
    ''' checkbox changes, and only then does the form return to browsing.
    ''' </summary>
    Private Sub lvwEmp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwEmp.SelectedIndexChanged, btnCancel.Click
        If lvwEmp.SelectedItems.Count > 0 Then
            ' The Tag holds the UserId stored by RefreshUserList; only the first returned row is
            ' shown.
            Dim dt As DataTable = userLogic.SelectUser(Integer.Parse(lvwEmp.SelectedItems(0).Tag.ToString))

            If Not dt Is Nothing Then
                _loading = True
                LoadDetails(dt.Rows(0))
                _loading = False
            End If
        End If

        ' The sender tells a Cancel click apart from a selection change, which must not leave edit
        ' mode.
        If TypeOf sender Is ToolStripButton AndAlso CType(sender, ToolStripButton).Name = btnCancel.Name Then
            ToggleEnabledButtons(EditModeEnum.Browsing)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the list from every row returned for id 0. Item text is "First Last", or only the
    ''' last name when FirstName is null; for example "Ann" and "Lee" give "Ann Lee", while null and
    ''' "Lee" give "Lee".
    ''' </summary>
    Public Sub RefreshUserList(Optional ByVal SelectRowByUserId As Integer = 0)
        Dim dt As DataTable
        Dim li As ListViewItem
        Dim dr As DataRow

        lvwEmp.Items.Clear()

        dt = userLogic.SelectUser(0)

        If dt Is Nothing Then Exit Sub

        For Each dr In dt.Rows
            li = lvwEmp.Items.Add(New ListViewItem(String.Format("{0}{1}", _
                                                                  If(dr("FirstName") Is DBNull.Value, "", String.Format("{0} ", dr("FirstName").ToString)), _
                                                                  dr("lastname").ToString)))
            li.SubItems.Add(If(dr("Phone1") Is DBNull.Value, "", dr("Phone1").ToString))
            li.Tag = dr("UserId")

            ' 0 means no row is asked for; selecting an item raises SelectedIndexChanged, which
            ' loads that user's details.
            If SelectRowByUserId <> 0 Then
                If Integer.Parse(dr("UserId").ToString) = SelectRowByUserId Then
                    li.Selected = True
                End If
            End If

        Next dr

        ' Falls back to the first user so that some details are shown whenever the list is not
        ' empty.
        If lvwEmp.SelectedItems.Count = 0 AndAlso lvwEmp.Items.Count > 0 Then
            lvwEmp.Items(0).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' With no row, the fields are cleared. In Add mode the tree is built for UserId -1; otherwise
    ''' it is left empty. With a row, the stored values are shown and that user's permissions are
    ''' loaded.
    ''' </summary>
    Public Sub LoadDetails(Optional ByVal dr As DataRow = Nothing)
        If dr Is Nothing = True Then
            'clear boxes

            txtFirstName.Text = Nothing
            txtLastName.Text = Nothing
            txtPhone1.Text = ""
            txtUserName.Text = Nothing
            txtPassword.Text = Nothing
            If txtFirstName.Tag.ToString = "Add" Then
                LoadPermissions(-1)
            Else
                LoadPermissions()
            End If
        Else
            txtFirstName.Text = dr("FirstName").ToString
            txtLastName.Text = dr("LastName").ToString
            txtPhone1.Text = dr("Phone1").ToString
            txtUserName.Text = dr("UserName").ToString
            ' The stored password is never displayed; a blank box on edit is passed to UpdateUser
            ' as it stands.
            txtPassword.Text = ""
            LoadPermissions(Integer.Parse(dr("UserId").ToString))
        End If
    End Sub

    ''' <summary>
    ''' Group nodes are created only when PermissionGroup differs from the previous row's, so rows
    ''' must arrive sorted by group or a group appears more than once. Each leaf's Name is its
    ''' UserPermissionId, its Tag is its PermissionId, and its check comes from parsing
    ''' PermissionGranted as "True" or "False".
    ''' </summary>
    Public Sub LoadPermissions(Optional ByVal UserId As Integer = 0)
        tvwPermissions.Nodes.Clear()
        ' -1 always loads; any other nonzero id loads only while a list item is selected; 0 just
        ' leaves the tree cleared.
        If UserId = -1 OrElse (UserId <> 0 AndAlso lvwEmp.SelectedItems.Count > 0) Then
            Dim dt As DataTable
            Dim UserPermissionLogic As New Data.UserPermissionLogic

            dt = UserPermissionLogic.SelectUserPermission(UserId)

            If dt.Rows.Count > 0 Then
                Dim tn As TreeNode
                Dim ceTn As TreeNode = Nothing
                For Each dr As DataRow In dt.Rows
                    If ceTn Is Nothing OrElse ceTn.Text <> dr("PermissionGroup").ToString Then

                        ceTn = tvwPermissions.Nodes.Add(dr("PermissionGroup").ToString, _
                                                        dr("PermissionGroup").ToString)
                    End If

                    tn = ceTn.Nodes.Add(dr("UserPermissionId").ToString, _
                                           dr("PermissionDescr").ToString)
                    tn.Tag = dr("PermissionId").ToString
                    tn.Checked = Boolean.Parse(dr("PermissionGranted").ToString)
                Next

                tvwPermissions.ExpandAll()
                ' Scrolls the tree back to the first group after ExpandAll.
                tvwPermissions.Nodes(0).EnsureVisible()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops the user from ticking permissions while browsing; changes made by code while _loading
    ''' is set still pass.
    ''' </summary>
    Private Sub tvwPermissions_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwPermissions.BeforeCheck
        If btnCancel.Enabled = False AndAlso Not _loading Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Browsing unlocks the list and locks the fields; with an empty list it also disables Edit and
    ''' Delete and clears the details. Editing locks the list so the selection cannot change under
    ''' an open edit.
    ''' </summary>
    Public Sub ToggleEnabledButtons(ByVal EditMode As EditModeEnum)
        Select Case EditMode
            Case EditModeEnum.Browsing
                btnRefresh.Enabled = True
                btnAdd.Enabled = True

                btnSave.Enabled = False
                btnCancel.Enabled = False

                If lvwEmp.Items.Count = 0 Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    txtFirstName.Text = Nothing
                    txtLastName.Text = Nothing
                    txtPhone1.Text = ""
                    txtUserName.Text = Nothing
                    txtPassword.Text = Nothing


                    LoadDetails()

                Else
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                End If
                ' Clearing the mode tag means neither branch of btnSave_Click runs until Add or
                ' Edit sets it again.
                txtFirstName.Tag = ""
                txtFirstName.ReadOnly = True
                txtLastName.ReadOnly = True
                txtPhone1.ReadOnly = True

                txtUserName.ReadOnly = True
                txtPassword.ReadOnly = True
                lvwEmp.Enabled = True

                lvwEmp.Focus()
            Case EditModeEnum.Editing
                btnRefresh.Enabled = False
                btnAdd.Enabled = False
                btnEdit.Enabled = False

                btnSave.Enabled = True
                btnCancel.Enabled = True
                btnDelete.Enabled = False

                txtFirstName.ReadOnly = False
                txtLastName.ReadOnly = False
                txtPhone1.ReadOnly = False

                txtUserName.ReadOnly = False
                txtPassword.ReadOnly = False
                lvwEmp.Enabled = False

                txtFirstName.Focus()
        End Select
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'If employee table is modified elsewhere this could still raise an error if a record is deleted
        'during the refresh.  It is a minor glitch and would not crash the application.
        LoadDetails()
        RefreshUserList()
    End Sub

    ''' <summary>
    ''' Double-clicking a user in the list also starts an edit of the selected row.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lvwEmp.DoubleClick
        txtFirstName.Tag = "Edit"
        ToggleEnabledButtons(EditModeEnum.Editing)

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        txtFirstName.Tag = "Add"
        ' The flag lets LoadDetails set checkboxes in the tree built for UserId -1 before edit
        ' mode begins.
        _loading = True
        LoadDetails()
        _loading = False
        ToggleEnabledButtons(EditModeEnum.Editing)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwEmp.SelectedItems.Count = 0 Then
            MessageBoxEx.Show("Please select an employee to delete.", "Select", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If MessageBoxEx.Show("Are you sure you want to delete the selected employee?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' After the delete, RefreshUserList selects the first remaining user, since no id
                ' is passed.
                userLogic.DeleteUser(Integer.Parse(lvwEmp.SelectedItems(0).Tag.ToString))
                RefreshUserList()
                ToggleEnabledButtons(EditModeEnum.Browsing)
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Stops when any control's validation fails.
        If Me.Validate = False Then Exit Sub

        If txtUserName.Text.Trim = "" Then
            MessageBoxEx.Show("You must enter a valid User Name.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
            tcEmpDetail.SelectTab(1)
            txtUserName.Focus()
            Return
        End If

        If txtFirstName.Tag.ToString = "Edit" Then
            Dim UserId As Integer

            UserId = Integer.Parse(lvwEmp.SelectedItems(0).Tag.ToString)

            If userLogic.UpdateUser(UserId, txtUserName.Text, txtPassword.Text, txtFirstName.Text, txtLastName.Text, txtPhone1.Text) = True Then
                ' Keeps the cached name of the signed-in user up to date; Trim removes the gap
                ' when the first name is blank, so "" and "Lee" give "Lee".
                If UserId = Options.UserId Then
                    Options.UserFullName = String.Format("{0} {1}", txtFirstName.Text, txtLastName.Text).Trim
                End If
                SavePermissions(UserId)
                RefreshUserList(UserId)
                ToggleEnabledButtons(EditModeEnum.Browsing)
            End If
        ElseIf txtFirstName.Tag.ToString = "Add" Then

            ' A password is required only for a new user; an edit may leave it blank.
            If txtPassword.Text.Trim = "" Then
                MessageBoxEx.Show("You must enter a valid Password.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
                tcEmpDetail.SelectTab(1)
                txtPassword.Focus()
                Return
            End If

            Dim NewUserId As Integer = userLogic.InsertUser(txtUserName.Text, txtPassword.Text, txtFirstName.Text, txtLastName.Text, txtPhone1.Text)
            ' An id of 0 is taken as a failed insert, so permissions are not saved and the form
            ' stays in edit mode.
            If NewUserId <> 0 Then
                SavePermissions(NewUserId)
                RefreshUserList(NewUserId)
                ToggleEnabledButtons(EditModeEnum.Browsing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recurses into group nodes and saves only leaves whose Name is numeric. A Name of 0 inserts a
    ''' new row using the PermissionId in the Tag, and any other Name updates that UserPermissionId
    ''' with the current check state.
    ''' </summary>
    Public Sub SavePermissions(ByVal UserId As Integer, Optional ByVal NodeCollection As System.Windows.Forms.TreeNodeCollection = Nothing)
        Dim UserPermissionLogic As New Data.UserPermissionLogic

        If NodeCollection Is Nothing Then
            NodeCollection = tvwPermissions.Nodes
        End If

        For Each tn As TreeNode In NodeCollection
            If tn.GetNodeCount(False) = 0 Then
                If IsNumeric(tn.Name) Then
                    If Integer.Parse(tn.Name) = 0 Then
                        UserPermissionLogic.InsertUserPermission(UserId, Integer.Parse(tn.Tag.ToString), tn.Checked)
                    Else
                        UserPermissionLogic.UpdateUserPermission(Integer.Parse(tn.Name), tn.Checked)
                    End If
                End If
            Else
                SavePermissions(UserId, tn.Nodes)
            End If
        Next
        ' This check also runs on each recursive call, so for the signed-in user PopulateOptions
        ' runs after each group as well as at the top level.
        If UserId = Options.UserId Then
            UserPermissionLogic.PopulateOptions()
        End If
    End Sub

#End Region 'Methods



End Class
