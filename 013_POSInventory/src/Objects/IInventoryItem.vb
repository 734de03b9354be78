' Defines the shape of an inventory item record: identifiers and owner link, SKU and description,
' stock, price and average cost, flags for prompting at sale, tax and type ids, audit stamps and
' an active flag.
Namespace Objects
Public Interface IInventoryItem
    Property ItemId() As Integer
    Property OwnerItemId() As Integer
    Property BusinessId() As Integer
    Property SKU() As String
    Property GroupCode() As String
    Property ItemDescr() As String
    Property OnHand() As Decimal
    Property SalesPrice() As Decimal
    Property AvgCost() As Decimal
    Property AskForPrice() As Boolean
    Property AskForQuantity() As Boolean
    Property AskSellBelowCost() As Boolean
    Property SalesTaxId() As Integer
    Property ItemTypeId() As Integer
    Property EnteredBy() As Integer
    Property DateEntered() As Date
    Property ModifiedBy() As Integer
    Property DateModified() As Date
    Property Active() As Boolean
End Interface
End Namespace
