' Enum of report kinds for the query; None is the zero default.
Namespace Objects
Partial Class AlphaCardServicesQuery
    Public Enum ReportTypeEnum
        None
        customer_vault
    End Enum
End Class
End Namespace
