' Enum of transaction action names stored in the query's action-type field.
Namespace Objects
Partial Class AlphaCardServicesQuery
    Public Enum ActionTypeEnum
        sale
        refund
        credit
        auth
        capture
        [void]
    End Enum
End Class
End Namespace
