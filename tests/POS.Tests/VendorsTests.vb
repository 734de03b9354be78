' Tests the vendor maintenance form and the vendor combo loader, each against a fresh database.
' The form is driven through Maintenance's toolbar clicks and message capture. Saved vendors are
' read back through VendorLogic, so the checks cover both what the form shows and what was stored.
Imports System.Windows.Forms
Imports POS.Vendors.Data

' 018 and its data library 020: the Vendors form and the vendor combo of receiving.
<Collection("Database")>
Public Class VendorsTests

    <Fact>
    Public Sub VendorsForm_AddsEditsAndRemovesAVendor()
        Maintenance.UseNewStore("vend")
        Using frm As New POS.Vendors.Forms.Vendors
            frm.Show()
            Dim said = Maintenance.Messages(
                Sub()
                    Maintenance.Tool(frm, "btnAdd")
                    Ui.Find(Of TextBox)(frm, "txtName").Text = "Acme Supply"
                    Ui.Find(Of TextBox)(frm, "txtNumber").Text = "V-100"
                    ' Digits typed into the phone mask are stored formatted as '(555) 123-4567';
                    ' the untouched second phone comes back empty.
                    Ui.Find(Of MaskedTextBox)(frm, "txtPhone1").Text = "5551234567"
                    Ui.Find(Of TextBox)(frm, "txtCity").Text = "Springfield"
                    Maintenance.Tool(frm, "btnSave")
                    Maintenance.Tool(frm, "btnEdit")
                    Ui.Find(Of TextBox)(frm, "txtCity").Text = "Shelbyville"
                    Maintenance.Tool(frm, "btnSave")
                End Sub)
            Assert.Empty(said)
            Using logic As New VendorLogic
                logic.LoadVendors()
                ' Indexing the logic with a row gives the vendor object; the only vendor is in row
                ' 0.
                Dim acme = logic(logic.VendorDataTable.Rows(0))
                Assert.Equal({"Acme Supply", "V-100", "(555) 123-4567", "", "Shelbyville"}, {acme.Name, acme.VendorNumber, acme.Phone1, acme.Phone2, acme.City})
            End Using
            Assert.Equal("Acme Supply", Ui.Find(Of ListView)(frm, "lvwList").Items(0).Text)

            ' The default Yes answer accepts the delete confirmation.
            said = Maintenance.Messages(Sub() Maintenance.Tool(frm, "btnDelete"))
            Assert.Equal({"Are you sure you want to delete the selected vendor?"}, said)
            Assert.Equal(0, New VendorLogic().SelectVendor().Rows.Count)
            Assert.Equal(0, Ui.Find(Of ListView)(frm, "lvwList").Items.Count)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub VendorsForm_RefusesAVendorWithoutName()
        Maintenance.UseNewStore("vendreq")
        Using frm As New POS.Vendors.Forms.Vendors
            frm.Show()
            Dim said = Maintenance.Messages(
                Sub()
                    Maintenance.Tool(frm, "btnAdd")
                    Ui.Find(Of TextBox)(frm, "txtCity").Text = "Springfield"
                    ' The save is refused for the missing name, then Cancel drops the entry, so
                    ' nothing is stored.
                    Maintenance.Tool(frm, "btnSave")
                    Maintenance.Tool(frm, "btnCancel")
                End Sub)
            Assert.Equal({"You must enter a valid Vendor Name."}, said)
            Assert.Equal(0, New VendorLogic().SelectVendor().Rows.Count)
            frm.Close()
        End Using
    End Sub

    ' Receiving's vendor combo: "Undefined" (0) first, then the vendors by id.
    <Fact>
    Public Sub LoadVendors_OffersUndefinedAndTheVendors()
        Maintenance.UseNewStore("vendcombo")
        ' Both phones are passed as the empty mask text.
        Dim id As Integer = New VendorLogic().InsertVendor("Acme Supply", "", "", "", "", "", "", "(   )    -", "(   )    -", "")
        ' The combo sits on a shown form so that its data binding has a context from which to fill
        ' the items.
        Using host As New Form, combo As New ComboBox
            host.Controls.Add(combo)
            host.Show()
            POS.Vendors.GuiLogic.LoadVendors(combo)
            Assert.Equal({"Undefined", "Acme Supply"}, combo.Items.Cast(Of DataRowView)().Select(Function(r) r("VendorName").ToString()).ToArray())
            ' Selecting by id shows the name, so the combo's value is the vendor id and its text
            ' is the vendor name.
            combo.SelectedValue = id
            Assert.Equal("Acme Supply", combo.Text)
        End Using
    End Sub
End Class
