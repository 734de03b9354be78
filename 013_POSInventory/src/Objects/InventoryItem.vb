' Two plain data holders: an inventory item record that exposes its fields through IInventoryItem,
' and a receiving line pairing an item with a vendor, cost and quantity. Only IsTaxable computes
' anything; everything else is stored as set.
Namespace Objects
    Public Class InventoryItem
        Implements IInventoryItem


        Public Property Active() As Boolean Implements IInventoryItem.Active
        Public Property AvgCost() As Decimal Implements IInventoryItem.AvgCost
        Public Property BusinessId() As Integer Implements IInventoryItem.BusinessId
        Public Property DateEntered() As Date Implements IInventoryItem.DateEntered
        Public Property DateModified() As Date Implements IInventoryItem.DateModified
        Public Property EnteredBy() As Integer Implements IInventoryItem.EnteredBy
        Public Property ItemDescr() As String Implements IInventoryItem.ItemDescr
        Public Property ItemId() As Integer Implements IInventoryItem.ItemId
        Public Property ItemTypeId As Integer Implements IInventoryItem.ItemTypeId
        Public Property ModifiedBy() As Integer Implements IInventoryItem.ModifiedBy
        Public Property OnHand() As Decimal Implements IInventoryItem.OnHand
        ''' <summary>
        ''' Unlike its neighbours, this flag is not mapped to IInventoryItem, so code holding only
        ''' the interface cannot read or set it.
        ''' </summary>
        Public Property AutoUpdateOnHand() As Boolean
        Public Property OwnerItemId() As Integer Implements IInventoryItem.OwnerItemId
        Public Property SalesPrice() As Decimal Implements IInventoryItem.SalesPrice
        Public Property SalesTaxId() As Integer Implements IInventoryItem.SalesTaxId
        ''' <summary>
        ''' Derived, never stored: any SalesTaxId above zero counts as taxable, so 3 gives True
        ''' while 0 or -1 gives False. It is also absent from the interface.
        ''' </summary>
        Public ReadOnly Property IsTaxable() As Boolean
            Get
                Return SalesTaxId > 0
            End Get
        End Property
        Public Property SKU() As String Implements IInventoryItem.SKU
        Public Property GroupCode() As String Implements IInventoryItem.GroupCode

        Public Property AskForPrice As Boolean Implements IInventoryItem.AskForPrice
        Public Property AskForQuantity As Boolean Implements IInventoryItem.AskForQuantity
        Public Property AskSellBelowCost As Boolean Implements IInventoryItem.AskSellBelowCost
    End Class

    ''' <summary>
    ''' Stands alone and implements no interface, so it cannot be passed where IInventoryItem is
    ''' expected.
    ''' </summary>
    Public Class ReceivingItem
        Public Property ItemId As Integer
        Public Property VendorId As Integer
        Public Property SKU As String
        Public Property ItemDescr As String
        Public Property Cost As Decimal
        Public Property Quantity As Decimal
    End Class
End Namespace
