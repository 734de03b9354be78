' Enum of transaction states stored in the query's condition field.
Namespace Objects
Partial Class AlphaCardServicesQuery
    Public Enum ConditionEnum
        pending
        pendingsettlement
        failed
        canceled
        complete
        unknown
    End Enum
End Class
End Namespace
