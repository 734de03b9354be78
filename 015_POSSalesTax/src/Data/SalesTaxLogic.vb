Imports System.Data
Imports System.Data.SqlClient
Imports CalteTia.Business.DAL

Namespace Data
''' <summary>
''' Sales tax groups (OwnerSalesTaxId 0) and the detailed taxes under them. Every method sends
''' errors to the central handler and returns a neutral value (Nothing, 0 or False).
''' </summary>
Public Class SalesTaxLogic

    ''' <summary>
    ''' Every sales tax entry of the current business, groups and detailed entries.
    ''' </summary>
    Public Function SelectSalesTax() As DataTable
        Try
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable( _
                        "SalesTax_SEL", _
                        "BusinessId", SqlDbType.BigInt, POS.GlobalObjects.Options.BusinessId)
        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The taxes an item of this tax group pays: the group's detailed entries, or the group itself
    ''' when it has none. -1 ("Default Tax") stands for the business's default tax group and 0
    ''' ("Non-Taxable") gives no rows.
    ''' </summary>
    Public Function SelectSalesTax(ByVal SalesTaxId As Integer) As DataTable
        Try
            If SalesTaxId = -1 Then SalesTaxId = POS.GlobalObjects.Options.DefaultSalesTaxId

            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("SalesTax_SEL")
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, POS.GlobalObjects.Options.BusinessId)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "SalesTaxId", SqlDbType.BigInt, SalesTaxId)
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(cmd)
        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    Public Function InsertSalesTax(ByVal OwnerSalesTaxId As Integer, _
                                   ByVal SalesTaxDescr As String, _
                                   ByVal SalesTaxPercent As Decimal) As Integer
        Try
            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("SalesTax_INS")
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, POS.GlobalObjects.Options.BusinessId)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "OwnerSalesTaxId", SqlDbType.BigInt, OwnerSalesTaxId)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "SalesTaxDescr", SqlDbType.VarChar, SalesTaxDescr)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "SalesTaxPercent", SqlDbType.Decimal, SalesTaxPercent)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, POS.GlobalObjects.Options.UserId)
            ' The new SalesTaxId, or 0 when nothing was inserted.
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)
        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return 0
        End Try
    End Function

    Public Function UpdateSalesTax(ByVal SalesTaxId As Integer, _
                                   ByVal OwnerSalesTaxId As Integer, _
                                   ByVal SalesTaxDescr As String, _
                                   ByVal SalesTaxPercent As Decimal) As Boolean
        Try
            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("SalesTax_UPD")
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "SalesTaxId", SqlDbType.BigInt, SalesTaxId)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "OwnerSalesTaxId", SqlDbType.BigInt, OwnerSalesTaxId)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "SalesTaxDescr", SqlDbType.VarChar, SalesTaxDescr)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "SalesTaxPercent", SqlDbType.Decimal, SalesTaxPercent)
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, POS.GlobalObjects.Options.UserId)
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd) <> 0
        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deleting a group also deletes its detailed entries.
    ''' </summary>
    Public Function DeleteSalesTax(ByVal SalesTaxId As Integer) As Boolean
        Try
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount( _
                   "SalesTax_DEL", _
                   "SalesTaxId", SqlDbType.BigInt, SalesTaxId) <> 0
        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function
End Class
End Namespace
