Imports System.Windows.Forms
Imports POS.GlobalObjects
Imports POS.Inventory
Imports POS.Inventory.Data

' 013: items (add, quick add, edit, delete, prices, attributes, tweet), item search, linked items,
' global price changes, receiving and the inventory import, against the SQL Server stand-in.
<Collection("Database")>
Public Class InventoryTests

    Private _red As Integer
    Private _vendorId As Integer

    ' A fresh store: business 1, user 1, a Color group with Red and Blue, and one vendor.
    Private Sub NewStore(prefix As String)
        TestDb.UseNewDatabase(prefix)
        Options.BusinessId = 1
        Options.UserId = 1
        Options.DecimalPlaces = 2
        Options.QuantityDecimalPlaces = 2
        Options.MarketingAccessToken = Nothing
        Options.UserPermissionCollection = New Dictionary(Of String, Boolean)
        Dim attributes As New POS.Attributes.Data.AttributeLogic
        Dim color As Integer = attributes.InsertAttribute(0, "Color", False)
        _red = attributes.InsertAttribute(color, "Red", False)
        attributes.InsertAttribute(color, "Blue", False)
        Using vendors As New POS.Vendors.Data.VendorLogic
            _vendorId = vendors.InsertVendor("Acme", "", "", "", "", "", "", "", "", "")
        End Using
    End Sub

    Private Shared Function NewItem(sku As String, Optional onHand As Decimal = 0, Optional price As Decimal = 5D, Optional cost As Decimal = 2D) As Integer
        Return New ItemLogic().InsertItem(sku, "", sku & " item", onHand, 0, 0, True, True, False, price, cost, False, False, False, -1, SingleItemTypeId())
    End Function

    Private Shared Function SingleItemTypeId() As Integer
        Return CInt(POS.Inventory.GuiLogic.ItemTypeGuiLogic.SelectItemTypes().Select("TypeDescr = 'Single Item'")(0)("TypeId"))
    End Function

    Private Shared Function ItemRow(sku As String) As DataRow
        Dim dt As DataTable = New ItemLogic().SelectItemSearch(sku)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    Private Shared Sub ClickItem(f As Control, name As String)
        For Each ts As ToolStrip In AllControls(f).OfType(Of ToolStrip)()
            If ts.Items.ContainsKey(name) Then ts.Items(name).PerformClick() : Return
        Next
        Throw New ArgumentException("No tool strip item " & name)
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Function Node(tvw As TreeView, text As String) As TreeNode
        Return tvw.Nodes.Cast(Of TreeNode)().SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)()).First(Function(n) n.Text = text)
    End Function

    <Fact>
    Public Sub Inventory_AddsAnItemWithAPriceLevelAndAnAttribute()
        NewStore("inv_add")
        Using f As New POS.Inventory.Inventory()
            f.Show()
            ClickItem(f, "btnAdd")
            Ui.Find(Of TextBox)(f, "txtSKU").Text = "CUP1"
            Ui.Find(Of TextBox)(f, "txtDescr").Text = "Coffee cup"
            Ui.Find(Of TextBox)(f, "txtSalesPrice").Text = "5.00"
            Node(Ui.Find(Of TreeView)(f, "tvwAttributes"), "Red").Checked = True
            Dim tabs As TabControl = Ui.Find(Of TabControl)(f, "tcProperties")
            tabs.SelectedTab = tabs.TabPages("tabExtPricing")
            Dim levels As ListView = Ui.Find(Of ListView)(f, "lvwPriceLevelList")
            levels.Items(0).Selected = True
            Ui.Find(Of TextBox)(f, "txtExtQuantity").Text = "10"
            Ui.Find(Of TextBox)(f, "txtExtPrice").Text = "4.50"
            Ui.Click(f, "btnApplyExtDetail")
            ClickItem(f, "btnSave")
            Assert.True(Ui.Find(Of TextBox)(f, "txtSKU").ReadOnly)
        End Using

        Dim item As DataRow = ItemRow("CUP1")
        Assert.Equal("Coffee cup", item("ItemDescr").ToString())
        Assert.Equal(5D, CDec(item("SalesPrice")))
        Dim itemId As Integer = CInt(item("ItemId"))
        Dim level As DataRow = New ItemPriceLogic().SelectItemPrice(itemId).Select("ItemPriceId <> 0").Single()
        Assert.Equal("Level 1", level("PriceLevelDescr").ToString())
        Assert.Equal({10D, 4.5D}, {CDec(level("Quantity")), CDec(level("Price"))})
        Dim attr As DataRow = New ItemAttributeLogic().SelectItemAttribute_ActiveByItemId(itemId).Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"Red", "Color"}, {attr("AttributeDescr").ToString(), attr("AttributeDescrGroup").ToString()})
    End Sub

    ' Price levels come back by trigger quantity, so at the register the highest one reached applies.
    <Fact>
    Public Sub ItemPrice_TheHighestPriceLevelReachedSetsTheSalePrice()
        NewStore("inv_level")
        Dim itemId As Integer = NewItem("CUP1", price:=10D)
        Dim levels As DataTable = New ItemPriceLogic().SelectItemPrice(0)
        Call New ItemPriceLogic().InsertItemPrice(itemId, CInt(levels.Rows(0)("PriceLevelId")), 8D, 10D, "", "")
        Call New ItemPriceLogic().InsertItemPrice(itemId, CInt(levels.Rows(1)("PriceLevelId")), 9D, 5D, "", "")
        Dim tran As New POS.Transaction.Data.TransactionLogic
        Dim prices As Decimal() = {3D, 7D, 12D}.Select(Function(q) tran.CalculatePriceLevelDiscount(
            New POS.Transaction.Objects.TransactionItem With {.ItemId = itemId, .Quantity = q, .OriginalSalesPrice = 10D, .ActualSalesPrice = 10D})).ToArray()
        Assert.Equal({10D, 9D, 8D}, prices)
    End Sub

    <Fact>
    Public Sub Inventory_QuickAddFromTheRegisterSavesTheGivenSku()
        NewStore("inv_quick")
        Dim result As DialogResult
        Using f As New POS.Inventory.Inventory(True)
            f.QuickAddItemSKU = "0123456789"
            Ui.WhileOpen(Sub(shown)
                             If shown IsNot f Then Return
                             Assert.False(Ui.Find(Of TextBox)(f, "txtSKU").Enabled)
                             Ui.Find(Of TextBox)(f, "txtDescr").Text = "Scanned item"
                             ClickItem(f, "btnSave")
                         End Sub,
                         Sub() result = f.ShowDialog())
        End Using
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal("Scanned item", ItemRow("0123456789")("ItemDescr").ToString())
    End Sub

    <Fact>
    Public Sub Inventory_EditsAndDeletesTheSelectedItem()
        NewStore("inv_edit")
        NewItem("PEN1")
        Using f As New POS.Inventory.Inventory()
            f.Show()
            ClickItem(f, "btnEdit")
            Ui.Find(Of TextBox)(f, "txtSalesPrice").Text = "7.25"
            ClickItem(f, "btnSave")
            Assert.Equal(7.25D, CDec(ItemRow("PEN1")("SalesPrice")))

            Dim asked As String = Nothing
            Ui.WhileOpen(Sub(m) asked = Ui.Answer(m, DialogResult.Yes), Sub() ClickItem(f, "btnDelete"))
            Assert.Contains("delete the selected item", asked)
            Assert.Null(ItemRow("PEN1"))
        End Using
    End Sub

    <Fact>
    Public Sub Inventory_TweetButtonOpensTheTweetFormForAMarketingAccount()
        NewStore("inv_tweet")
        Options.MarketingAccessToken = "token"
        Options.MarketingAccessSecret = "secret"
        Options.UserPermissionCollection("TWEET") = True
        Dim opened As Form = Nothing
        Using f As New POS.Inventory.Inventory()
            f.Show()
            Assert.True(AllControls(f).OfType(Of ToolStrip)().Single().Items.Item("btnTweet").Visible)
            Ui.WhileOpen(Sub(m)
                             opened = m
                             m.Close()
                         End Sub, Sub() ClickItem(f, "btnTweet"))
        End Using
        Assert.IsType(Of CalteTia.Business.SocialMedia.twitter_tweet)(opened)
    End Sub

    <Fact>
    Public Sub ItemSearch_FindsBySkuAndByAttribute()
        NewStore("inv_search")
        Dim cup As Integer = NewItem("CUP1")
        NewItem("CUP2")
        Call New ItemAttributeLogic().InsertItemAttribute(cup, _red, True)

        Using f As New ItemSearch("CUP")
            f.Show()
            Dim grid As POS.GlobalObjects.PagedDataGridView = Ui.Find(Of POS.GlobalObjects.PagedDataGridView)(f, "dgResults")
            Assert.Equal(2, grid.DataSource.Rows.Count)

            Ui.Find(Of TextBox)(f, "txtSearchSKU").Text = ""
            Node(Ui.Find(Of TreeView)(f, "tvwAttributes"), "Red").Checked = True
            Ui.Click(f, "btnSearch")
            Assert.Equal(1, grid.DataSource.Rows.Count)
            grid.DataGridViewEx.CurrentCell = grid.DataGridViewEx.Rows(0).Cells(0)
            Assert.Equal("CUP1", f.SelectedItem.SKU)

            ' All: an item must have every checked attribute.
            Node(Ui.Find(Of TreeView)(f, "tvwAttributes"), "Blue").Checked = True
            f.SearchInventory()
            Assert.Null(grid.DataSource)
            Ui.Find(Of RadioButton)(f, "rbtnAny").Checked = True
            f.SearchInventory()
            Assert.Equal(1, grid.DataSource.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LinkedItems_LinksAnItemFoundInTheSearchAndUnlinksIt()
        NewStore("inv_link")
        Dim owner As Integer = NewItem("KIT1")
        NewItem("PART1")
        Using f As New LinkedItems(owner)
            f.Show()
            Ui.WhileOpen(Sub(s)
                             Ui.Find(Of TextBox)(s, "txtSearchSKU").Text = "1"
                             Ui.Click(s, "btnSearch")
                             ' The item itself is hidden from the search.
                             Dim grid As DataGridView = Ui.Find(Of POS.GlobalObjects.PagedDataGridView)(s, "dgResults").DataGridViewEx
                             Assert.Equal(1, grid.Rows.Count)
                             grid.CurrentCell = grid.Rows(0).Cells(0)
                             Ui.Click(s, "btnOK")
                         End Sub, Sub() ClickItem(f, "btnAdd"))
            Dim linked As DataTable = New ItemLinkLogic().SelectLinkedItem(owner)
            Assert.Equal("PART1", linked.Rows.Cast(Of DataRow)().Single()("SKU").ToString())
            Assert.Equal(1, Ui.Find(Of DataGridView)(f, "dgvItems").Rows.Count)

            Ui.Find(Of DataGridView)(f, "dgvItems").Rows(0).Selected = True
            Ui.WhileOpen(Sub(m) Ui.Answer(m, DialogResult.Yes), Sub() ClickItem(f, "btnDelete"))
            Assert.Equal(0, New ItemLinkLogic().SelectLinkedItem(owner).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ItemPriceAdjustment_GlobalMarkupRaisesOnlyItemsWithTheSelectedAttribute()
        NewStore("inv_adjust")
        Dim red As Integer = NewItem("RED1", price:=10D)
        NewItem("PLAIN1", price:=10D)
        Call New ItemAttributeLogic().InsertItemAttribute(red, _red, True)
        Dim messages As New List(Of String)
        Using f As New ItemPriceAdjustment(True)
            Ui.WhileOpen(Sub(shown)
                             If shown Is f Then
                                 Ui.Find(Of RadioButton)(f, "chkUp").Checked = True
                                 Ui.Find(Of TextBox)(f, "txtMarkupAmount").Text = "10"
                                 Node(Ui.Find(Of TreeView)(f, "tvwAttributes"), "Red").Checked = True
                                 Ui.Click(f, "btnOK")
                                 If f.Visible Then f.DialogResult = DialogResult.Cancel ' a refused update keeps it open
                             Else
                                 messages.Add(Ui.Answer(shown, If(shown.Text = "Confirm Update", DialogResult.Yes, DialogResult.OK)))
                             End If
                         End Sub,
                         Sub() f.ShowDialog())
        End Using
        Assert.Contains("Global price adjustment complete", messages.Last())
        Assert.Equal(11D, CDec(ItemRow("RED1")("SalesPrice")))
        Assert.Equal(10D, CDec(ItemRow("PLAIN1")("SalesPrice")))
    End Sub

    <Fact>
    Public Sub ItemPriceAdjustment_MarginPricesFromTheCost()
        Using f As New ItemPriceAdjustment()
            f.Show()
            f.Cost = 60D
            f.Price = 100D
            Dim tabs As TabControl = Ui.Find(Of TabControl)(f, "tabAdjust")
            tabs.SelectedTab = tabs.TabPages("tabMargin")
            Ui.Find(Of TextBox)(f, "txtMarginAmount").Text = "25"
            Ui.Click(f, "btnOK")
            Assert.Equal(80D, f.Price)
        End Using
    End Sub

    <Fact>
    Public Sub Receiving_ProcessAddsOnHandAndAveragesTheCost()
        NewStore("inv_recv")
        NewItem("CUP1", onHand:=10D, cost:=2D)
        Dim messages As New List(Of String)
        Using f As New Receiving()
            f.Show()
            Ui.Find(Of TextBox)(f, "txtSKU").Text = "CUP1"
            Assert.True(f.GetItemDetails())
            Ui.Find(Of ComboBox)(f, "cboVendor").SelectedValue = _vendorId
            Ui.Find(Of TextBox)(f, "txtQty").Text = "10"
            Ui.Find(Of TextBox)(f, "txtCost").Text = "3.00"
            ClickItem(f, "btnAdd")
            Ui.WhileOpen(Sub(m) messages.Add(Ui.Answer(m, DialogResult.No)), Sub() Ui.Click(f, "btnProcess"))
        End Using
        Assert.Contains("successfully processed", messages.Single())
        Dim item As DataRow = ItemRow("CUP1")
        Assert.Equal(20D, CDec(item("OnHand")))
        Assert.Equal(2.5D, CDec(item("AvgCost")))
        Assert.Equal(3D, CDec(item("LastCost")))
        Assert.Equal(_vendorId, CInt(item("LastVendorId")))

        ' Processed receivings are offered for printing, no longer for opening.
        Using open As New ReceivingOpen(ReceivingOpen.SelectionTypeEnum.Open)
            Assert.Equal(0, Ui.Find(Of ListView)(open, "lvwReceivings").Items.Count)
        End Using
        Using print As New ReceivingOpen(ReceivingOpen.SelectionTypeEnum.Print)
            print.Show()
            Dim row As ListViewItem = Ui.Find(Of ListView)(print, "lvwReceivings").Items.Cast(Of ListViewItem)().Single()
            Assert.Equal("1", row.SubItems(3).Text)
            row.Selected = True
            Assert.True(print.SelectedReceivedId > 0)
        End Using
    End Sub

    <Fact>
    Public Sub Receiving_ADeletedSavedLineIsDeletedFromTheReceiving()
        NewStore("inv_recvdel")
        Dim cup As Integer = NewItem("CUP1")
        Dim pen As Integer = NewItem("PEN1")
        Using logic As New ReceivingLogic()
            logic.AddItem(cup, _vendorId, "CUP1", "cup", 5D, 2D)
            logic.AddItem(pen, _vendorId, "PEN1", "pen", 3D, 1D)
            Assert.True(logic.SaveReceiving())
            logic.DeleteItem(logic.ReceivingDataTable.Rows(0))
            Assert.True(logic.HasChanges)
            Assert.True(logic.SaveReceiving())
            Dim lines As DataTable = logic.SelectReceivingItem(logic.ReceivedId)
            Assert.Equal("PEN1", lines.Rows.Cast(Of DataRow)().Single()("SKU").ToString())
        End Using
    End Sub

    <Fact>
    Public Sub ImportLogic_ImportsACsvAndRefusesTheRowWithoutASku()
        NewStore("inv_import")
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        IO.File.WriteAllLines(file, {"Sku,Description,Price,Tax,Color",
                                     "IMP1,Imported one,1.50,,Red",
                                     "IMP2,Imported two,2.50,Non-Taxable,",
                                     ",No number,3.00,,"})
        ' The logs go to the Desktop; here a fresh folder stands for it.
        Dim desktop As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        Dim issues As String = Path.Combine(desktop, "POS_ImportWizard_Issues.csv")
        Dim messages As New List(Of String)
        Dim failure As Exception = Nothing
        Ui.WhileOpen(Sub(f)
                         If TypeOf f Is POS.GlobalObjects.Forms.Progress Then Return
                         If f.Text = "Import Wizard - Source File & Format" Then
                             Ui.Find(Of CheckBox)(f, "chkFirstRowIsHeader").Checked = True
                             Ui.Click(f, "btnFileBrowse")
                             Ui.Click(f, "btnNext")
                         ElseIf f.Text = "File to Import" Then
                             f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                             f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                         ElseIf f.Text = "Import Wizard - Destination Column Mapping" Then
                             Dim map As New Dictionary(Of String, String) From {{"Item Number (SKU)", "Sku"}, {"Description", "Description"},
                                 {"Sales Price", "Price"}, {"Sales Tax", "Tax"}, {"Color Attribute", "Color"}}
                             For Each row As DataGridViewRow In Ui.Find(Of DataGridView)(f, "dgMap").Rows
                                 Dim source As String = Nothing
                                 If map.TryGetValue(row.Cells(0).Value.ToString(), source) Then DirectCast(row.DataBoundItem, DataRowView).Row("Source") = source
                             Next
                             Try
                                 Ui.Click(f, "btnFinish")
                             Catch ex As Exception
                                 ' Close the wizard too, so the test fails instead of waiting on it.
                                 failure = ex
                                 Application.OpenForms.OfType(Of CalteTia.Business.DAL.Forms.ImportWizardMain)().ToList().ForEach(Sub(w) w.Close())
                             End Try
                         Else
                             messages.Add(Ui.Answer(f, DialogResult.OK))
                         End If
                     End Sub,
                     Sub() Call New ImportLogic().InitializeImportWizard())
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        If failure IsNot Nothing Then Throw New Exception("The import failed.", failure)

        Assert.Contains("Import process complete.  Log files saved", messages.Last())
        Dim one As DataRow = ItemRow("IMP1")
        Assert.Equal({"Imported one", "-1"}, {one("ItemDescr").ToString(), one("SalesTaxId").ToString()})
        Assert.Equal(1.5D, CDec(one("SalesPrice")))
        Assert.Equal("Red", New ItemAttributeLogic().SelectItemAttribute_ActiveByItemId(CInt(one("ItemId"))).Rows(0)("AttributeDescr").ToString())
        Assert.Equal("0", ItemRow("IMP2")("SalesTaxId").ToString())
        Assert.Equal(2, New ItemLogic().SelectItem().Rows.Count)
        Assert.Contains("No number", IO.File.ReadAllText(issues))
        Assert.DoesNotContain("IMP1", IO.File.ReadAllText(issues))
    End Sub
End Class
