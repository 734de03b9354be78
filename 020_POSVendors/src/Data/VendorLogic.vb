' Reads and writes vendor rows through the Vendor_SEL, Vendor_INS, Vendor_UPD and Vendor_DEL
' stored procedures, with GenericDbModel building and running each command. Select and insert are
' scoped by Options.BusinessId. Insert and update share AddVendorParameters for the descriptive
' fields and the editing user. LoadVendors keeps a SelectVendor result as the only shared state,
' and the two default Item properties turn its rows into Vendor objects, so LoadVendors must run
' before any lookup by id.
Imports System.Data.SqlClient
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects

Namespace Data
''' <summary>
''' Wraps the vendor stored procedures and caches one loaded table that the Item properties read;
''' disposing releases that table. Errors go to the central handler and come back as a neutral
''' value (Nothing, 0 or False).
''' </summary>
Public Class VendorLogic
    Implements IDisposable

    ''' <summary>
    ''' Set only by LoadVendors. It is Nothing before the first load or after a failed one, and each
    ''' later load replaces it.
    ''' </summary>
    Private _dtVendor As DataTable

    Public ReadOnly Property HasRows As Boolean
        Get
            Return _dtVendor IsNot Nothing AndAlso _dtVendor.Rows.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Hands out the cached table itself, so a caller sees the same rows Item reads; the table is
    ''' disposed together with this object.
    ''' </summary>
    Public ReadOnly Property VendorDataTable As DataTable
        Get
            Return _dtVendor
        End Get
    End Property

    ''' <summary>
    ''' The loaded vendor with this id, or Nothing when it is not in the loaded table.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal VendorId As Integer) As Objects.Vendor
        Get
            If HasRows Then
                For Each vendorRow As DataRow In _dtVendor.Rows
                    ' The id is parsed from its text, so any numeric column type matches, but a
                    ' DBNull id gives empty text and makes Integer.Parse throw. The first row with
                    ' the id wins.
                    If Integer.Parse(vendorRow("VendorId").ToString) = VendorId Then
                        Return Item(vendorRow)
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal vendorRow As DataRow) As Objects.Vendor
        Get
            ' Each column named below must be in the row or the indexer throws; a DBNull value
            ' becomes an empty string through ToString.
            Dim vendor As New Objects.Vendor
            vendor.Id = Integer.Parse(vendorRow("VendorId").ToString)
            vendor.Name = vendorRow("VendorName").ToString
            vendor.VendorNumber = vendorRow("VendorNumber").ToString
            vendor.Address1 = vendorRow("Address1").ToString
            vendor.Address2 = vendorRow("Address2").ToString
            vendor.City = vendorRow("City").ToString
            vendor.State = vendorRow("State").ToString
            vendor.PostalCode = vendorRow("PostalCode").ToString
            vendor.Phone1 = vendorRow("Phone1").ToString
            vendor.Phone2 = vendorRow("Phone2").ToString
            vendor.Email = vendorRow("Email").ToString
            Return vendor
        End Get
    End Property

    ''' <summary>
    ''' The vendors of the current business; 0 means every vendor.
    ''' </summary>
    Public Function SelectVendor(Optional ByVal VendorId As Integer = 0) As DataTable
        Try
            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Vendor_SEL")
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            ' For 0, the VendorId parameter is left off altogether rather than sent as 0.
            If VendorId <> 0 Then
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "VendorId", SqlDbType.BigInt, VendorId)
            End If
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(cmd)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            ' HasRows and VendorGuiLogic read this Nothing as no vendors.
            Return Nothing
        End Try
    End Function

    Public Sub LoadVendors(Optional ByVal VendorId As Integer = 0)
        _dtVendor = SelectVendor(VendorId)
    End Sub

    Public Function InsertVendor(ByVal Name As String, ByVal VendorNumber As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal PostalCode As String, ByVal Phone1 As String, ByVal Phone2 As String, ByVal Email As String) As Integer
        Try
            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Vendor_INS")
            ' Only insert sends BusinessId; UpdateVendor finds the row by VendorId alone.
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            AddVendorParameters(cmd, Name, VendorNumber, Address1, Address2, City, State, PostalCode, Phone1, Phone2, Email)
            ' The new VendorId, or 0 when nothing was inserted.
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return 0
        End Try
    End Function

    Public Function UpdateVendor(ByVal VendorId As Integer, ByVal Name As String, ByVal VendorNumber As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal PostalCode As String, ByVal Phone1 As String, ByVal Phone2 As String, ByVal Email As String) As Boolean
        Try
            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Vendor_UPD")
            GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "VendorId", SqlDbType.BigInt, VendorId)
            AddVendorParameters(cmd, Name, VendorNumber, Address1, Address2, City, State, PostalCode, Phone1, Phone2, Email)
            ' True when any row changed. An unknown VendorId changes none and so gives False, the
            ' same answer as a caught error.
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd) <> 0
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    Public Function DeleteVendor(ByVal VendorId As Integer) As Boolean
        Try
            ' Runs Vendor_DEL through the overload that takes the single parameter's name, type
            ' and value directly; 0 rows affected gives False.
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount("Vendor_DEL", "VendorId", SqlDbType.BigInt, VendorId) <> 0
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A phone box left blank gives only its mask's literals, which are stored as an empty string.
    ''' </summary>
    Private Sub AddVendorParameters(ByVal cmd As IDbCommand, ByVal Name As String, ByVal VendorNumber As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal PostalCode As String, ByVal Phone1 As String, ByVal Phone2 As String, ByVal Email As String)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "VendorName", SqlDbType.VarChar, Name)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "VendorNumber", SqlDbType.VarChar, VendorNumber)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Address1", SqlDbType.VarChar, Address1)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Address2", SqlDbType.VarChar, Address2)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "City", SqlDbType.VarChar, City)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "State", SqlDbType.VarChar, State)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "PostalCode", SqlDbType.VarChar, PostalCode)
        ' Trim runs before Replace, so a blank box, spaces included, reduces to exactly the mask's
        ' literals and then to an empty string, while a partly typed number keeps its literals. A
        ' Nothing phone throws here, and the calling method's Catch turns that into 0 or False.
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Phone1", SqlDbType.VarChar, Phone1.Trim.Replace("(   )    -", ""))
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Phone2", SqlDbType.VarChar, Phone2.Trim.Replace("(   )    -", ""))
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Email", SqlDbType.VarChar, Email)
        GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeated calls harmless, and the table is released only on the
        ' disposing path that Dispose() takes.
        If Not disposedValue AndAlso disposing AndAlso _dtVendor IsNot Nothing Then
            _dtVendor.Dispose()
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
End Namespace
