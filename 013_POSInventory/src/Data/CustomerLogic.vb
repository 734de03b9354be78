' Adds a four-argument UpdateCustomer overload that forwards to the vendor-side CustomerLogic,
' passing an empty string as its fifth argument, and returns that call's Boolean result.
Imports POS.Vendors

Namespace Data
    Public Class CustomerLogic
        Inherits CustomerData

        Public Overloads Function UpdateCustomer(ByVal CustomerId As Integer, ByVal OwnerEntityId As Integer, ByVal EntityTypeCode As String, ByVal CustomerName As String) As Boolean

            Dim blnRtn As Boolean

            Dim SysLogic As New POS.GlobalObjects.Data.UtilityLogic
            Dim strImageId As String = SysLogic.NewGuid

            Dim CustomerLogic As New POS.Vendors.Data.CustomerLogic

            blnRtn = CustomerLogic.UpdateCustomer(CustomerId, OwnerEntityId, EntityTypeCode, CustomerName, "")

            SysLogic = Nothing

            ' The result is already held in blnRtn, so the vendor logic object can be disposed
            ' before returning.
            CustomerLogic.Dispose()
            CustomerLogic = Nothing

            Return blnRtn

        End Function

    End Class
End Namespace
