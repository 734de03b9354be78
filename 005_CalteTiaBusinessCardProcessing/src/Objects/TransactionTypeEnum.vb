' Enum of the two transaction kinds stored in the query's type field.
Namespace Objects
Partial Class AlphaCardServicesQuery
    Public Enum TransactionTypeEnum
        cc
        ck
    End Enum
End Class
End Namespace
