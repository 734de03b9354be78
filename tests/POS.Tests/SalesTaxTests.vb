' Drives the Sales Tax form through its toolbar buttons and checks the stored results through
' SalesTaxLogic queries and GuiLogic.LoadSalesTaxGroups. Each test starts from a new store, so
' ids, percent sums and row counts depend only on what that test adds. Add fills and saves the
' form the way a user would. The lookup helpers read rows back by description, so the assertions
' check stored data rather than what the form displays.
Imports System.Windows.Forms
Imports POS.GlobalObjects
Imports POS.SalesTax.Data

' 015: the Sales Tax form, the taxes a sale looks up and the tax group combo.
<Collection("Database")>
Public Class SalesTaxTests

    ' A group's percent follows its detailed taxes, and a sale of that group pays each of them.
    <Fact>
    Public Sub SalesTaxForm_AddsATaxGroupWithTwoTaxesEditsAndDeletesThem()
        ' A store of its own keeps the percent sums and row counts below free of rows added by
        ' other tests.
        Maintenance.UseNewStore("tax")
        Using frm As New POS.SalesTax.SalesTax
            frm.Show()
            Dim tree = Ui.Find(Of TreeView)(frm, "tvwSalesTax")
            ' said holds the texts of the messages shown while the adds run, so Assert.Empty means
            ' every save passed validation.
            Dim said = Maintenance.Messages(
                Sub()
                    ' Parent None makes City Sales Tax a group, and its 0 percent is later
                    ' replaced by the sum of its taxes.
                    Add(frm, "None", "City Sales Tax", "0")
                    Add(frm, "City Sales Tax", "State", "6")
                    Add(frm, "City Sales Tax", "County", "1.25")
                End Sub)
            Assert.Empty(said)
            Dim groupId As Integer = Id("City Sales Tax")
            ' 6 + 1.25 = 7.25, which is the sum of the detailed taxes and not the 0 the group was
            ' saved with.
            Assert.Equal(7.25D, Percent("City Sales Tax"))
            ' Descrs sorts by description, which is why County comes before State.
            Assert.Equal({"County", "State"}, Descrs(New SalesTaxLogic().SelectSalesTax(groupId)))
            Options.DefaultSalesTaxId = groupId
            ' -1 asks for the store default, which Options.DefaultSalesTaxId now points at this
            ' group, so the same two taxes come back.
            Assert.Equal({"County", "State"}, Descrs(New SalesTaxLogic().SelectSalesTax(-1)))
            ' 0 returns no taxes at all.
            Assert.Empty(Descrs(New SalesTaxLogic().SelectSalesTax(0)))

            ' Node keys are tax ids as text, and searchAllChildren True reaches the detailed taxes
            ' nested under the group node.
            tree.SelectedNode = tree.Nodes.Find(Id("County").ToString(), True).Single()
            Maintenance.Tool(frm, "btnEdit")
            Ui.Find(Of TextBox)(frm, "txtTaxPercent").Text = "1.5"
            Maintenance.Tool(frm, "btnSave")
            ' 6 + 1.5 = 7.5 after County's edit.
            Assert.Equal(7.5D, Percent("City Sales Tax"))

            tree.SelectedNode = tree.Nodes.Find(Id("State").ToString(), True).Single()
            ' The confirmation is the only message shown, and the next two asserts show the delete
            ' still goes through.
            said = Maintenance.Messages(Sub() Maintenance.Tool(frm, "btnDelete"))
            Assert.Equal({"Are you sure you want to delete the selected tax entry?"}, said)
            Assert.Equal({"County"}, Descrs(New SalesTaxLogic().SelectSalesTax(groupId)))
            ' With State gone, only County's 1.5 is left in the group.
            Assert.Equal(1.5D, Percent("City Sales Tax"))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SalesTaxForm_RefusesAReservedNameOrAPercentThatIsNotANumber()
        Maintenance.UseNewStore("taxreq")
        Using frm As New POS.SalesTax.SalesTax
            frm.Show()
            Dim said = Maintenance.Messages(
                Sub()
                    ' Default Tax is refused even as a group name.
                    Add(frm, "None", "Default Tax", "5")
                    ' No btnAdd is clicked here because the refused save leaves the form in add
                    ' mode, so only the text boxes are refilled.
                    Ui.Find(Of TextBox)(frm, "txtDescr").Text = "Local"
                    Ui.Find(Of TextBox)(frm, "txtTaxPercent").Text = "five"
                    Maintenance.Tool(frm, "btnSave")
                    Maintenance.Tool(frm, "btnCancel")
                End Sub)
            Assert.Equal({"Invalid Description.  Default Tax is a reserved tax name.  Please enter a different tax description.",
                          "Invalid Percentage.  Percentage must be numeric."}, said)
            ' The table is empty, so neither refused entry was stored and Cancel dropped the
            ' pending add.
            Assert.Equal(0, New SalesTaxLogic().SelectSalesTax().Rows.Count)
            frm.Close()
        End Using
    End Sub

    ' Item forms offer "Default Tax" (-1) and select it; the options form leaves it out and selects
    ' the store's default group.
    <Fact>
    Public Sub LoadSalesTaxGroups_OffersTheReservedEntriesAndTheGroups()
        Maintenance.UseNewStore("taxcombo")
        ' Parent 0 makes a group, and the id it returns becomes State's parent.
        Dim groupId As Integer = New SalesTaxLogic().InsertSalesTax(0, "City Sales Tax", 7D)
        Call New SalesTaxLogic().InsertSalesTax(groupId, "State", 7D)
        Options.DefaultSalesTaxId = groupId
        Using host As New Form, combo As New ComboBox
            host.Controls.Add(combo)
            host.Show()
            POS.SalesTax.GuiLogic.LoadSalesTaxGroups(combo)
            ' Only groups are listed, so State, being a detailed tax, does not appear.
            Assert.Equal({"Default Tax", "Non-Taxable", "City Sales Tax"}, combo.Items.Cast(Of DataRowView)().Select(Function(r) r("SalesTaxDescr").ToString()).ToArray())
            Assert.Equal(-1, combo.SelectedValue)
            POS.SalesTax.GuiLogic.LoadSalesTaxGroups(combo, False)
            Assert.Equal({"Non-Taxable", "City Sales Tax"}, combo.Items.Cast(Of DataRowView)().Select(Function(r) r("SalesTaxDescr").ToString()).ToArray())
            ' The selection follows Options.DefaultSalesTaxId set above, not the list's first row.
            Assert.Equal(groupId, combo.SelectedValue)
        End Using
    End Sub

    ''' <summary>
    ''' Mirrors a user's add: click btnAdd, choose the parent by its exact combo text, fill both
    ''' boxes and save. A group text the combo lacks makes FindStringExact return -1, which leaves
    ''' nothing selected.
    ''' </summary>
    Private Shared Sub Add(frm As Form, group As String, descr As String, percent As String)
        Maintenance.Tool(frm, "btnAdd")
        Dim combo = Ui.Find(Of ComboBox)(frm, "cboSalesTax")
        combo.SelectedIndex = combo.FindStringExact(group)
        Ui.Find(Of TextBox)(frm, "txtDescr").Text = descr
        Ui.Find(Of TextBox)(frm, "txtTaxPercent").Text = percent
        Maintenance.Tool(frm, "btnSave")
    End Sub

    Private Shared Function Row(descr As String) As DataRow
        ' Filters the whole tax table with a DataTable expression, and Single throws if the
        ' description is missing or appears more than once.
        Return New SalesTaxLogic().SelectSalesTax().Select("SalesTaxDescr = '" & descr & "'").Single()
    End Function

    Private Shared Function Id(descr As String) As Integer
        Return CInt(Row(descr)("SalesTaxId"))
    End Function

    Private Shared Function Percent(descr As String) As Decimal
        Return CDec(Row(descr)("SalesTaxPercent"))
    End Function

    Private Shared Function Descrs(dt As DataTable) As String()
        ' The empty filter keeps every row and the sort orders them by description, so the
        ' comparisons do not depend on insert order.
        Return dt.Select("", "SalesTaxDescr").Select(Function(r) r("SalesTaxDescr").ToString()).ToArray()
    End Function
End Class
