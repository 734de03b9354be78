' Defines the transaction kinds and a property that records which kind an implementer performs.
Namespace Objects
Public Interface ICommon
    Enum TransactionTypeEnum
        Sale
        Refund
        Credit
        Void
        Authorization
        Validate
        Capture
        Update
        CancelRecurringBill
        Reversal
    End Enum

    Property TransactionType() As TransactionTypeEnum

End Interface
End Namespace
