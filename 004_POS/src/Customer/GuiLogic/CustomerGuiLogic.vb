' Turns the text typed into a customer search box into a customer, taking the user through
' whichever path the lookup result calls for. ValidateCustomerSearchBox queries CustomerLogic by
' the typed number. Depending on whether it finds zero, one or many rows, it accepts an exact
' match, offers a near match, opens the search screen, or falls through to Helper_AddCustomer,
' which may call QuickAddCustomer. Each path marks the box as good, bad or default and ends in a
' ReturnValue that pairs a ValidationResultEnum with the customer or Nothing. silentValidation
' replaces the yes/no prompts with an automatic No.
Imports POS.GlobalObjects
Imports POS.Customer
Imports POS.Customer.Objects
Imports POS.Customer.Data
Imports CalteTia.Business

Namespace Customer.GuiLogic
    Public Class CustomerGuiLogic
        ''' <summary>
        ''' Callers branch on the returned Result. Customer is set only for Valid, Selected and
        ''' Added.
        ''' </summary>
        Public Function ValidateCustomerSearchBox(ByVal searchBox As GlobalObjects.GuiLogic.SearchTextBox, Optional ByVal silentValidation As Boolean = False) As ReturnValue
            ' Blank or whitespace-only text returns Clear before any database lookup is made.
            If searchBox.Text Is Nothing OrElse searchBox.Text.Trim = "" Then
                ' No customer selected, thats ok, Walk in customer (clear the search BOX)
                searchBox.MarkSearchAsDefault()
                Return New ReturnValue(ValidationResultEnum.Clear, Nothing)
            Else
                Dim objCustomer As POS.Customer.Objects.Customer
                'Lookup on Customer Number
                Dim custLogic As New CustomerLogic
                ' The typed text goes in as the second SelectCustomer argument. A Nothing table is
                ' treated the same as zero rows.
                Dim customers As DataTable = custLogic.SelectCustomer(, searchBox.Text)
                If Not customers Is Nothing AndAlso customers.Rows.Count > 0 Then
                    ' One row is accepted silently only when its CustomerNumber equals the typed
                    ' text exactly.
                    If customers.Rows.Count = 1 Then
                        ' Only one customer matches the search criteria given (customer number)
                        If searchBox.Text = custLogic.Customer(customers.Rows(0)).CustomerNumber Then
                            ' Found customer based on Customer Number
                            objCustomer = custLogic.Customer(customers.Rows(0))
                            searchBox.Text = objCustomer.CustomerNumber
                            searchBox.MarkSearchAsGood()
                            Return New ReturnValue(ValidationResultEnum.Valid, objCustomer)
                        Else
                            ' When the single row's number differs from the text, for example
                            ' typed '100' but the row holds '1005', the user confirms it. In
                            ' silent mode this counts as No.
                            Dim rtnVal As System.Windows.Forms.DialogResult
                            If silentValidation = True Then
                                rtnVal = Windows.Forms.DialogResult.No
                            Else
                                rtnVal = MessageBoxEx.Show(String.Format("Customer with number '{1}' not found, however, there is a customer with number '{2}'.{0}{0}Is this the correct customer?", Environment.NewLine, searchBox.Text, custLogic.Customer(customers.Rows(0)).CustomerNumber), "Similar Customer Found", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            End If
                            If rtnVal = Windows.Forms.DialogResult.Yes Then
                                objCustomer = custLogic.Customer(customers.Rows(0))
                                ' The box text is replaced with the accepted customer's real
                                ' number.
                                searchBox.Text = objCustomer.CustomerNumber
                                searchBox.MarkSearchAsGood()
                                Return New ReturnValue(ValidationResultEnum.Valid, objCustomer)
                            Else
                                ' Declining the near match leads to the offer to add a customer
                                ' under the typed number.
                                Return Helper_AddCustomer(searchBox, String.Format("Would you like to add a customer with the number '{0}'?", searchBox.Text, Environment.NewLine), silentValidation)
                            End If
                        End If
                    Else
                        'lookup multiple customers and let the user pick which one they want
                        objCustomer = Me.DisplayCustomerSearchScreen(searchBox.Text)
                        ' The search screen opens here even when silentValidation is True.
                        ' Cancelling it yields Nothing and leads to the add offer.
                        If objCustomer Is Nothing Then
                            Return Helper_AddCustomer(searchBox, String.Format("Would you like to add a customer with the number '{0}'?", searchBox.Text, Environment.NewLine), silentValidation)
                        Else
                            searchBox.MarkSearchAsGood()
                            ' Returns Selected rather than Valid, so callers can tell a pick from
                            ' the list apart from a direct match.
                            Return New ReturnValue(ValidationResultEnum.Selected, objCustomer)
                        End If
                    End If
                Else
                    ' This branch covers both zero rows and a Nothing table.
                    Return Helper_AddCustomer(searchBox, String.Format("No matches found for a customer with the number '{0}'.{1}{1}Would you like to add one?", searchBox.Text, Environment.NewLine), silentValidation)
                End If
            End If
        End Function
        ''' <summary>
        ''' Shows displayMessage, or assumes No when silent. The box is marked bad with InValid
        ''' unless QuickAddCustomer returns a customer.
        ''' </summary>
        Private Function Helper_AddCustomer(ByVal searchBox As GlobalObjects.GuiLogic.SearchTextBox, ByVal displayMessage As String, Optional ByVal silentValidation As Boolean = False) As ReturnValue
            'Response to add Customer
            'If a customer does not exist, then ask the user if they want to add one
            Dim rtnVal As System.Windows.Forms.DialogResult
            If silentValidation = True Then
                rtnVal = Windows.Forms.DialogResult.No
            Else
                rtnVal = MessageBoxEx.Show(displayMessage, "Customer Not Found", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing)
            End If
            If rtnVal = Windows.Forms.DialogResult.Yes Then
                'Add a new customer with the 'entered customer number'
                Dim newCustomer As POS.Customer.Objects.Customer = Me.QuickAddCustomer(searchBox.Text)
                ' If the new customer is null, then they either selected cancel, or canceled the add dialog
                If newCustomer Is Nothing Then
                    searchBox.MarkSearchAsBad()
                    Return New ReturnValue(ValidationResultEnum.InValid, Nothing)
                Else
                    searchBox.MarkSearchAsGood()
                    Return New ReturnValue(ValidationResultEnum.Added, newCustomer)
                End If
            Else
                searchBox.MarkSearchAsBad()
                Return New ReturnValue(ValidationResultEnum.InValid, Nothing)
            End If
        End Function
        ''' <summary>
        ''' Returns the chosen customer only when the dialog closes with OK, and Nothing otherwise.
        ''' </summary>
        Public Function DisplayCustomerSearchScreen(Optional ByVal CustomerNumber As String = Nothing, Optional ByVal FormTitleOverride As String = Nothing) As POS.Customer.Objects.Customer
            Dim SearchScreen As New CustomerSearch(CustomerNumber, FormTitleOverride)
            Dim ReturnVal As System.Windows.Forms.DialogResult = SearchScreen.ShowDialog()
            Dim Customer As POS.Customer.Objects.Customer = Nothing
            If ReturnVal = Windows.Forms.DialogResult.OK Then
                Customer = SearchScreen.SelectedCustomer
            End If

            ' SelectedCustomer is read before the form is disposed.
            SearchScreen.Dispose()
            If ReturnVal = Windows.Forms.DialogResult.OK Then
                Return Customer
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Returns the newly saved customer, or Nothing on refusal, cancel or any exception.
        ''' </summary>
        Public Function QuickAddCustomer(Optional ByVal CustomerNumber As String = Nothing) As POS.Customer.Objects.Customer
            ' A user without the CUST permission needs manager authorization. A refusal exits and
            ' returns Nothing.
            If Not Options.UserPermissionGranted("CUST") Then
                If Not CashFootprintPOS.IsManagerAuthorizationGranted({"LOGIN", "CUST"}) Then
                    Exit Function
                End If
            End If
            Dim NewCustomers As Customers = Nothing
            Try
                NewCustomers = New Customers(True)
                ' Prefills the add form with the searched number.
                NewCustomers.QuickAddCustomerNumber = CustomerNumber 'default a new customer with the searched customer number
                If NewCustomers.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Using custLogic As New POS.Customer.Data.CustomerLogic
                        Try
                            ' The customer is re-read by the number passed in, taking the first
                            ' row. If no row comes back, the exception is caught and Nothing is
                            ' returned.
                            Return custLogic.Customer(custLogic.SelectCustomer(, CustomerNumber).Rows(0))
                        Catch ex As Exception
                            Return Nothing
                        End Try
                    End Using
                Else
                    Return Nothing
                End If
                Exit Function
            Catch ex As Exception
            Finally
                ' Runs on every exit, including the Returns inside the Try, so the form is always
                ' disposed.
                If NewCustomers IsNot Nothing Then NewCustomers.Dispose()
            End Try
            ' This is reached only when the outer Catch swallows an exception.
            Return Nothing
        End Function

        ''' <summary>
        ''' Carries the outcome of ValidateCustomerSearchBox. Customer is Nothing for Clear and
        ''' InValid.
        ''' </summary>
        Public Structure ReturnValue
            Public Result As ValidationResultEnum
            Public Customer As POS.Customer.Objects.Customer
            Public Sub New(ByVal validationResult As ValidationResultEnum, ByVal objCustomer As POS.Customer.Objects.Customer)
                Me.Result = validationResult
                Me.Customer = objCustomer
            End Sub
        End Structure
        ''' <summary>
        ''' Valid means an exact or accepted near match, Selected a pick from the search screen,
        ''' Added a quick-added customer, InValid a declined or cancelled add, and Clear a blank
        ''' box.
        ''' </summary>
        Public Enum ValidationResultEnum
            Added
            Clear
            InValid
            Selected
            Valid
        End Enum
    End Class
End Namespace
