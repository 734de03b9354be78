' Drives the item attributes form through its toolbar, then reads the stored rows back through
' AttributeLogic to check what the form saved. Each test starts on a fresh store. Asserts on the
' row count and on the remaining descriptions show that store holds two locked groups, Category
' and Department. Add fills in and saves one entry, and Id turns a description into its key so
' that tree nodes, which are named by key, can be found.
Imports System.Windows.Forms
Imports POS.Attributes.Data

' 011: the Item Attributes form.
<Collection("Database")>
Public Class AttributesTests

    <Fact>
    Public Sub AttributesForm_AddsAGroupWithValuesEditsAndDeletesThem()
        Maintenance.UseNewStore("attr")
        Using frm As New POS.Attributes.Attributes
            frm.Show()
            Dim tree = Ui.Find(Of TreeView)(frm, "tvwAttribute")
            ' Every message box raised during these steps is collected, so an empty result shows
            ' that each save passed the form's validation.
            Dim said = Maintenance.Messages(
                Sub()
                    Add(frm, "None", "Color", False)
                    Add(frm, "Color", "Red", True)
                    Add(frm, "Color", "Blue", False)
                    ' The True searches nested nodes, because a value sits under its group's node.
                    tree.SelectedNode = tree.Nodes.Find(Id("Blue"), True).Single()
                    Maintenance.Tool(frm, "btnEdit")
                    Ui.Find(Of TextBox)(frm, "txtDescr").Text = "Navy"
                    Maintenance.Tool(frm, "btnSave")
                End Sub)
            Assert.Empty(said)
            Dim rows = New AttributeLogic().SelectAttribute()
            ' Filtering on Color's key and sorting by description gives exactly Navy and Red,
            ' which proves the edit renamed Blue in place rather than adding a row.
            Assert.Equal({"Navy", "Red"}, rows.Select("OwnerAttributeId = " & Id("Color"), "AttributeDescr").Select(Function(r) r("AttributeDescr").ToString()).ToArray())
            Assert.True(CBool(rows.Select("AttributeDescr = 'Red'").Single()("DefaultAttributeSelected")))

            ' The seeded groups are locked; deleting a group takes its values with it.
            tree.SelectedNode = tree.Nodes.Find(Id("Department"), False).Single()
            Assert.False(frm.Controls.Find("tsAttributes", True).Cast(Of ToolStrip)().Single().Items("btnDelete").Enabled)
            tree.SelectedNode = tree.Nodes.Find(Id("Color"), False).Single()
            said = Maintenance.Messages(Sub() Maintenance.Tool(frm, "btnDelete"))
            Assert.Contains("There are nested entries that will also be deleted.", said.Single())
            ' After the confirmation only the two seeded groups remain, so Color's values went
            ' with it.
            Assert.Equal({"Category", "Department"}, New AttributeLogic().SelectAttribute().Select("", "AttributeDescr").Select(Function(r) r("AttributeDescr").ToString()).ToArray())
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AttributesForm_RefusesABlankDescription()
        Maintenance.UseNewStore("attrreq")
        Using frm As New POS.Attributes.Attributes
            frm.Show()
            Dim said = Maintenance.Messages(
                Sub()
                    ' A description of a single space counts as blank. Cancel then leaves the
                    ' refused edit, so no pending entry is saved when the form closes.
                    Add(frm, "None", " ", False)
                    Maintenance.Tool(frm, "btnCancel")
                End Sub)
            Assert.Equal({"Invalid Description.  Description can not be blank."}, said)
            Assert.Equal(2, New AttributeLogic().SelectAttribute().Rows.Count)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Chooses the owning group by exact combo text, where "None" makes a top-level group, then
    ''' sets the description and the default flag before saving.
    ''' </summary>
    Private Shared Sub Add(frm As Form, group As String, descr As String, useForNewItems As Boolean)
        Maintenance.Tool(frm, "btnAdd")
        Dim combo = Ui.Find(Of ComboBox)(frm, "cboAttribute")
        combo.SelectedIndex = combo.FindStringExact(group)
        Ui.Find(Of TextBox)(frm, "txtDescr").Text = descr
        Ui.Find(Of CheckBox)(frm, "chkDefaultAttributeSelected").Checked = useForNewItems
        Maintenance.Tool(frm, "btnSave")
    End Sub

    Private Shared Function Id(descr As String) As String
        ' Single throws when no row or several rows match, so every description looked up here
        ' must be unique in the store.
        Return New AttributeLogic().SelectAttribute().Select("AttributeDescr = '" & descr & "'").Single()("AttributeId").ToString()
    End Function
End Class
