Namespace Global.POS.Transaction.Objects

    ''' <summary>
    ''' One line of a sale or refund. TransactionLogic keys it by a Guid string and ties it to its
    ''' grid row through DataRowId.
    ''' </summary>
    Public Class TransactionItem
        Public Property SKU As String
        Public Property ItemId As Integer
        Public Property OwnerItemId As Integer
        Public Property ItemDescr As String
        Public Property OriginalSalesPrice As Decimal
        Public Property ActualSalesPrice As Decimal
        Public Property AvgCost As Decimal
        Public Property Quantity As Decimal
        Public Property IsTaxable As Boolean
        Public Property SalesTaxId As Integer
        Public Property IsEBTQualified As Boolean
        ''' <summary>
        ''' On until a manual price is set; while on, price breaks reprice the line.
        ''' </summary>
        Public Property CalculateDiscount As Boolean = True
        Public Property Notes As String
        Public Property DataRowId As Integer
        Public Property IsRWB As Boolean
        Public Property OnHand As Decimal
        Public Property OnHandMin As Decimal
        Public Property ShowOnReorderReport As Boolean
        Public Property AskSellBelowCost As Boolean
        Public ReadOnly Property SalesTaxDetail As New List(Of TransactionItemSalesTax)
        Public ReadOnly Property Attributes As New List(Of TransactionItemAttribute)

        ''' <summary>
        ''' Quantity times the actual price, unrounded.
        ''' </summary>
        Public ReadOnly Property ExtendedPrice As Decimal
            Get
                Return Quantity * ActualSalesPrice
            End Get
        End Property
    End Class

End Namespace
