Namespace Objects
''' <summary>
''' One vendor as the Vendors form shows it.
''' </summary>
Public Class Vendor
    Public Property Id As Integer
    Public Property Name As String
    Public Property VendorNumber As String
    Public Property Address1 As String
    Public Property Address2 As String
    Public Property City As String
    Public Property State As String
    Public Property PostalCode As String
    Public Property Phone1 As String
    Public Property Phone2 As String
    Public Property Email As String
End Class
End Namespace
