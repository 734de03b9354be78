' Checks CustomerLogic against a fresh store per test: inserting, searching, loading rows into
' Customer objects, updating and deleting, and how a search combines its criteria. Add calls
' InsertCustomer with fixed address fields and the given name, number, city and phone. Names
' reduces any result table to its customer names in row order, so results compare as arrays.
Imports POS.Customer.Data
Imports POS.GlobalObjects

' 003: customers added, searched, edited and deleted through CustomerLogic.
<Collection("Database")>
Public Class CustomerTests

    ''' <summary>
    ''' Returns the new customer's id, which the first test checks is not 0.
    ''' </summary>
    Private Shared Function Add(logic As CustomerLogic, name As String, number As String, city As String, phone As String) As Integer
        Return logic.InsertCustomer(name, number, "", 0D, "1 Main St", "", city, "TX", "75001", phone, "", "", "")
    End Function

    Private Shared Function Names(dt As DataTable) As String()
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) r("CustomerName").ToString()).ToArray()
    End Function

    <Fact>
    Public Sub Customer_IsAddedFoundEditedAndDeleted()
        Maintenance.UseNewStore("cust")
        Using logic As New CustomerLogic
            Dim id As Integer = Add(logic, "Pat Smith", "C100", "Dallas", "(214) 555-0100")
            Assert.NotEqual(0, id)
            ' The phone argument is the phone box's empty mask. The customer is still found by the
            ' name fragment and city, so an empty mask does not restrict the search.
            Dim found As DataTable = logic.SelectCustomer_Search(False, "smi", Nothing, Nothing, "Dallas", "(   )    -", Nothing)
            Assert.Equal({"Pat Smith"}, Names(found))
            Dim cust As POS.Customer.Objects.Customer = logic.Customer(found.Rows(0))
            Assert.Equal({CStr(id), "C100", "Dallas", "(214) 555-0100"}, {CStr(cust.Id), cust.CustomerNumber, cust.City, cust.Phone1})

            Assert.True(logic.UpdateCustomer(id, "Pat Jones", "C100", "Acme", 12.5D, "2 Elm St", "", "Austin", "TX", "78701", "", "", "pat@example.com", "VIP"))
            cust = logic.Customer(logic.SelectCustomer(id).Rows(0))
            Assert.Equal({"Pat Jones", "Acme", "Austin", "pat@example.com", "VIP"}, {cust.Name, cust.CompanyName, cust.City, cust.Email, cust.Notes})
            Assert.Equal(12.5D, cust.StoreCreditBalance)

            Assert.True(logic.DeleteCustomer(id))
            Assert.Empty(Names(logic.SelectCustomer_Search(False, "Pat", Nothing, Nothing, Nothing, Nothing, Nothing)))
            ' Deleting the same id again returns False because the row is already gone.
            Assert.False(logic.DeleteCustomer(id))
        End Using
    End Sub

    ' The search with "any criteria" takes a customer matching one of them, otherwise all must
    ' match; a customer number looks up from its start, the exact number first.
    <Fact>
    Public Sub Search_AnyOrAllCriteriaAndNumberLookup()
        Maintenance.UseNewStore("custsearch")
        Using logic As New CustomerLogic
            Add(logic, "Ann Lee", "C12", "Dallas", "")
            Add(logic, "Bob Ray", "C1", "Austin", "")
            Add(logic, "Cy Lee", "D7", "Austin", "")
            ' With any-criteria on, one customer matches by the name alone and another by the city
            ' alone. With it off, only the customer matching both is returned.
            Assert.Equal({"Ann Lee", "Bob Ray", "Cy Lee"}, Names(logic.SelectCustomer_Search(True, "Lee", Nothing, Nothing, "Austin", Nothing, Nothing)))
            Assert.Equal({"Cy Lee"}, Names(logic.SelectCustomer_Search(False, "Lee", Nothing, Nothing, "Austin", Nothing, Nothing)))
            ' Empty strings for every criterion restrict nothing and return all three customers.
            Assert.Equal({"Ann Lee", "Bob Ray", "Cy Lee"}, Names(logic.SelectCustomer_Search(False, "", "", "", "", "", "")))
            ' C1 matches its own number exactly and is the start of C12, so both are returned with
            ' the exact match first; D7 is left out.
            Assert.Equal({"Bob Ray", "Ann Lee"}, Names(logic.SelectCustomer(0, "C1")))
        End Using
    End Sub
End Class
