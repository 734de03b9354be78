' Declares the query class's private state: endpoint, credentials, search filters, a start and end
' date, and filters typed by the enums nested in this partial class.
Namespace Objects
Partial Friend Class AlphaCardServicesQuery

#Region "Fields"
    Private _query_url As String
    Private _username As String
    Private _password As String
    Private _transaction_id As String
    Private _order_id As String
    Private _last_name As String
    Private _email As String
    Private _cc_number As String
    Private _start_date As String
    Private _end_date As String
    Private _condition As ConditionEnum
    Private _transaction_type As TransactionTypeEnum
    Private _action_type As ActionTypeEnum
    Private _report_type As ReportTypeEnum
    Private _customer_vault_id As String
#End Region

End Class
End Namespace
