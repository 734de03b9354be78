Namespace Global.POS.Transaction.Objects

    ''' <summary>
    ''' One tender of a transaction. The type names are stored as PaymentType text, matched to the
    ''' "btnTender" buttons and to the Options "Accept" properties, so their spelling matters.
    ''' </summary>
    Public Class TransactionPayment
        Public Enum PaymentTypeEnum
            NONE
            Cash
            Credit
            Check
            Store_Credit
            EBT
            Gift_Card
            Trade_In
            AllPayment
        End Enum

        ''' <summary>
        ''' The tender types, in button order, without NONE and AllPayment.
        ''' </summary>
        Public Shared Function PaymentTypes() As PaymentTypeEnum()
            Return {PaymentTypeEnum.Cash, PaymentTypeEnum.Credit, PaymentTypeEnum.Check, PaymentTypeEnum.Store_Credit, PaymentTypeEnum.EBT, PaymentTypeEnum.Gift_Card, PaymentTypeEnum.Trade_In}
        End Function

        Public Property Amount As Decimal
        Public Property Type As PaymentTypeEnum
        Public Property PaymentAuthCode As String
        Public Property PaymentTransactionId As Long
        Public Property PaymentNumber As String
        Public Property CardLogo As String
        Public Property Swiped As Boolean
        ''' <summary>
        ''' The amount the payment was created with; a refund caps each tender by it.
        ''' </summary>
        Public ReadOnly Property OriginalAmount As Decimal

        Public Sub New(ByVal Amount As Decimal, ByVal Type As PaymentTypeEnum)
            Me.Amount = Amount
            Me.Type = Type
            _OriginalAmount = Amount
        End Sub
    End Class

End Namespace
