' Carries one tax charged on a transaction line: its tax id, amount, rate and description. The
' single constructor sets each of them, and the public setters can still change them afterwards.
Namespace Global.POS.Transaction.Objects

    ''' <summary>
    ''' One tax a line pays; the amount is unrounded.
    ''' </summary>
    Public Class TransactionItemSalesTax
        Public Property SalesTaxId As Integer
        Public Property SalesTaxAmount As Decimal
        Public Property SalesTaxPercent As Decimal
        Public Property SalesTaxDescr As String

        Public Sub New(ByVal SalesTaxId As Integer, ByVal SalesTaxAmount As Decimal, ByVal SalesTaxPercent As Decimal, ByVal SalesTaxDescr As String)
            Me.SalesTaxId = SalesTaxId
            Me.SalesTaxAmount = SalesTaxAmount
            Me.SalesTaxPercent = SalesTaxPercent
            Me.SalesTaxDescr = SalesTaxDescr
        End Sub
    End Class

End Namespace
