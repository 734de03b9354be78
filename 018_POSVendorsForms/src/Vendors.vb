' Windows Forms screen for browsing, adding, editing and deleting vendors through one VendorLogic
' instance. LoadVendors fills the list from the logic's data table, and each selection change
' copies the chosen vendor into the detail fields. Add and Edit set _editMode, and
' ToggleEnabledButtons turns that mode into toolbar, list and field states, so it must run after
' every mode change. Save and Delete call the logic, reload the list and return to Browsing. The
' logic is disposed only when the form actually closes.
Imports POS.Vendors.Data
Imports POS.GlobalObjects.GuiLogic
Imports POS.GlobalObjects.Options
Imports CalteTia.Business.MessageBoxEx

Public Class Vendors
	Public Enum EditModeEnum
		Browsing
		Add
		Edit
	End Enum
	Private _vendorLogic As New VendorLogic()
	Private _editMode As EditModeEnum = EditModeEnum.Browsing

	Private Sub Vendors_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' btnCancel is enabled only in Add or Edit mode, so it tells whether unsaved entries
		' exist. Answering No cancels the close and keeps the logic alive; any other path disposes
		' it.
		If btnCancel.Enabled AndAlso CalteTia.Business.MessageBoxEx.Show("You are still in edit mode.  Do you want to exit without saving?", "Still in Edit Mode", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
			e.Cancel = True
		Else
      _vendorLogic.Dispose()
      _vendorLogic = Nothing
		End If
  End Sub

	Private Sub Vendors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)
		FormatToolStrip(tsEmployees, ShowToolbarImageAndText)
		LoadVendors()
		ToggleEnabledButtons()
	End Sub

  ''' <summary>
  ''' Delete removes a vendor only when the list has focus, and returning True marks the key as
  ''' handled. In a text box the key goes to the base handler, so normal text deletion still works.
  ''' </summary>
  Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
    Select Case keyData
      Case Keys.Delete
        If Me.ActiveControl Is lvwList Then
          DeleteVendor()
        Else
          Return MyBase.ProcessCmdKey(msg, keyData)
        End If

      Case Else
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Select

    Return True
  End Function

	''' <summary>
	''' Also handles Cancel, where reloading the selected vendor's details discards typed changes
	''' before going back to Browsing. A selection change that leaves nothing selected leaves the
	''' fields as they are.
	''' </summary>
	Private Sub lvwList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwList.SelectedIndexChanged, btnCancel.Click
		If lvwList.SelectedItems.Count > 0 Then
			LoadDetails(CInt(lvwList.SelectedItems(0).Tag))
		End If
    If sender IsNot Nothing AndAlso TypeOf sender Is ToolStripButton AndAlso CType(sender, ToolStripButton).Name = btnCancel.Name Then
      _editMode = EditModeEnum.Browsing
      ToggleEnabledButtons()
    End If
  End Sub

	Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
		' First clear the entry fields
		ClearDetails()
		LoadVendors()
	End Sub

	Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		ClearDetails()
		_editMode = EditModeEnum.Add
		ToggleEnabledButtons()
  End Sub

  ''' <summary>
  ''' Double-clicking a row also enters Edit mode. The fields already hold that row's details from
  ''' the selection change.
  ''' </summary>
  Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lvwList.DoubleClick
    _editMode = EditModeEnum.Edit
    ToggleEnabledButtons()
  End Sub

	Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
    ' Validate validates the focused control. If validation fails, nothing is saved and the form
    ' stays in its current mode.
    If Not Me.Validate Then Exit Sub
		SaveVendor()
	End Sub

	Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
    DeleteVendor()
  End Sub

	''' <summary>
	''' SelectRowByVendorId marks the row to reselect after a reload. For example, LoadVendors(12)
	''' after saving vendor 12 selects that row, and the selection change reloads its details. If no
	''' row matches, the first row is selected instead.
	''' </summary>
	Private Sub LoadVendors(Optional ByVal SelectRowByVendorId As Integer = 0)
		Dim item As ListViewItem
		Dim vendor As Objects.Vendor

    lvwList.Items.Clear()
    ' Load the data.
    _vendorLogic.LoadVendors(0)

    ' Add each row to the list view.
    If _vendorLogic.HasRows Then
      For Each dr As DataRow In _vendorLogic.VendorDataTable.Rows
        ' The DataRow indexer of the logic builds a Vendor from a row, while LoadDetails uses the
        ' Integer indexer. Tag keeps the Id for LoadDetails, DeleteVendor and SaveVendor.
        vendor = _vendorLogic(dr)

        ' Add the record to the listview.
        item = lvwList.Items.Add(New ListViewItem(vendor.Name))
        item.SubItems.Add(vendor.Phone1)
        item.Tag = vendor.Id

        ' Set the selected flag, if desired.
        If SelectRowByVendorId = vendor.Id Then
          item.Selected = True
        End If
      Next
      vendor = Nothing
      ' Ensures a row is selected whenever the list has items, so the detail fields show a vendor.
      If lvwList.SelectedItems.Count = 0 AndAlso lvwList.Items.Count > 0 Then
        lvwList.Items(0).Selected = True
      End If
    End If

  End Sub

	Private Sub ClearDetails()
		txtName.Text = Nothing
		txtNumber.Text = Nothing
		txtPhone1.Text = ""
		txtPhone2.Text = ""
		txtEmail.Text = Nothing
		txtAddress1.Text = Nothing
		txtAddress2.Text = Nothing
		txtCity.Text = Nothing
		txtState.Text = Nothing
		txtPostalCode.Text = Nothing
	End Sub

	Private Sub LoadDetails(ByVal vendorId As Integer)
		Dim vendor As Objects.Vendor = _vendorLogic(vendorId)

		If vendor Is Nothing Then
			ClearDetails()
		Else
			txtName.Text = vendor.Name
			txtNumber.Text = vendor.VendorNumber
			txtPhone1.Text = vendor.Phone1
			txtPhone2.Text = vendor.Phone2
			txtEmail.Text = vendor.Email
			txtAddress1.Text = vendor.Address1
			txtAddress2.Text = vendor.Address2
			txtCity.Text = vendor.City
			txtState.Text = vendor.State
			txtPostalCode.Text = vendor.PostalCode
		End If
	End Sub

  ''' <summary>
  ''' Browsing enables Edit and Delete only when rows exist, and clears the fields when the list is
  ''' empty. Add and Edit leave only Save and Cancel enabled.
  ''' </summary>
  Private Sub ToggleEnabledButtons()
    Select Case _editMode
      Case EditModeEnum.Browsing
        btnRefresh.Enabled = True
        btnAdd.Enabled = True
        btnSave.Enabled = False
        btnCancel.Enabled = False
        If lvwList.Items.Count = 0 Then
          btnEdit.Enabled = False
          btnDelete.Enabled = False
          ClearDetails()
        Else
          btnEdit.Enabled = True
          btnDelete.Enabled = True
        End If
        Me.EnableDetailFields(False)
        lvwList.Focus()
      Case EditModeEnum.Add, EditModeEnum.Edit
        btnRefresh.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnSave.Enabled = True
        btnCancel.Enabled = True
        btnDelete.Enabled = False
        EnableDetailFields(True)
        txtName.Focus()
    End Select
	End Sub

  Private Sub EnableDetailFields(ByVal enable As Boolean)
    ' Disabling the list while editing keeps the selection fixed. SaveVendor in Edit mode relies
    ' on this because it reads SelectedItems(0).
    lvwList.Enabled = Not enable
    txtName.ReadOnly = Not enable
    txtNumber.ReadOnly = Not enable
    txtPhone1.ReadOnly = Not enable
    txtPhone2.ReadOnly = Not enable
    txtEmail.ReadOnly = Not enable
    txtAddress1.ReadOnly = Not enable
    txtAddress2.ReadOnly = Not enable
    txtCity.ReadOnly = Not enable
    txtState.ReadOnly = Not enable
    txtPostalCode.ReadOnly = Not enable
  End Sub


  Private Sub DeleteVendor()
    ' If no vendor selected...
    If lvwList.SelectedItems.Count = 0 Then
      MessageBoxEx.Show("Please select a vendor to delete.", "Select", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If

    ' Confirm the deletion.
    If MessageBoxEx.Show("Are you sure you want to delete the selected vendor?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
      ' Delete the vendor from the database (the list item's tag holds its vendorId)
      With lvwList.SelectedItems(0)
        ' Tag holds the Integer vendor Id set in LoadVendors, passed here as Object.
        _vendorLogic.DeleteVendor(.Tag)
      End With

      ' Update the GUI
      LoadVendors()
      _editMode = EditModeEnum.Browsing
      ToggleEnabledButtons()
    End If
  End Sub

	Private Sub SaveVendor()
		' Validate input.
		If txtName.Text.Trim() = "" Then
			CalteTia.Business.MessageBoxEx.Show("You must enter a valid Vendor Name.", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
			tcDetail.SelectTab(0)
			txtName.Focus()
			Exit Sub
		End If

		Dim vendorId as Integer
		' All OK. Write to database.
		If _editMode = EditModeEnum.Edit Then
			' The Id comes from the selected row, which could not change during editing because
			' the list was disabled.
			vendorId = Integer.Parse(lvwList.SelectedItems(0).Tag.ToString)
			' If UpdateVendor returns False, the form stays in Edit mode with the entries intact
			' so the user can retry.
			If _vendorLogic.UpdateVendor( _
				vendorId, _
				txtName.Text, _
				txtNumber.Text, _
				txtAddress1.Text, _
				txtAddress2.Text, _
				txtCity.Text, _
				txtState.Text, _
				txtPostalCode.Text, _
				txtPhone1.Text, _
				txtPhone2.Text, _
				txtEmail.Text) Then
				' Update the GUI
				LoadVendors(vendorId)
				_editMode = EditModeEnum.Browsing
				ToggleEnabledButtons()
			End If

		ElseIf _editMode = EditModeEnum.Add Then
			' InsertVendor returns the new vendor's Id. That Id is used to reselect the new row
			' after the reload.
			vendorId = _vendorLogic.InsertVendor( _
				txtName.Text, _
				txtNumber.Text, _
				txtAddress1.Text, _
				txtAddress2.Text, _
				txtCity.Text, _
				txtState.Text, _
				txtPostalCode.Text, _
				txtPhone1.Text, _
				txtPhone2.Text, _
				txtEmail.Text)
			' A zero Id counts as a failed insert, so the form stays in Add mode with the entries
			' kept.
			if vendorId <> 0 Then
				' Update the GUI
				LoadVendors(vendorId)
				_editMode = EditModeEnum.Browsing
				ToggleEnabledButtons()
			End If
		End If

	End Sub
End Class
