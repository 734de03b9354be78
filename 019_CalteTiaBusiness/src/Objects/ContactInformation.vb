' A plain data holder: an id and entry date plus free-text name, address, phone, email and notes
' fields, all settable, with no validation, defaults or behaviour of its own.
Namespace Objects

    ''' <summary>
    ''' Name, address and contact fields shared by contact records (customers).
    ''' </summary>
    Public Class ContactInformation
        Public Property Id As Integer
        Public Property DateEntered As DateTime
        Public Property Name As String
        Public Property Address1 As String
        Public Property Address2 As String
        Public Property City As String
        Public Property State As String
        Public Property PostalCode As String
        Public Property Phone1 As String
        Public Property Phone2 As String
        Public Property Email As String
        Public Property Notes As String
    End Class

End Namespace
