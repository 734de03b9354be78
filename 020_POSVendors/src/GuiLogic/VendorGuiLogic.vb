' Fills a combo from a fresh table whose first row is 0 "Undefined", followed by each vendor
' SelectVendor returns. If the query fails (Nothing), only that first row is left.
Imports System.Windows.Forms

Namespace GuiLogic
''' <summary>
''' Fills a vendor combo with "Undefined" (0) and the business's vendors, with VendorId as the
''' value.
''' </summary>
Public Module VendorGuiLogic
    Public Sub LoadVendors(ByVal cbo As ComboBox)
        Dim dt As New DataTable
        dt.Columns.Add("VendorId", GetType(Integer))
        dt.Columns.Add("VendorName", GetType(String))
        dt.Rows.Add(0, "Undefined")

        Using vendorLogic As New Data.VendorLogic
            Dim dtVendor As DataTable = vendorLogic.SelectVendor()
            If dtVendor IsNot Nothing Then
                For Each dr As DataRow In dtVendor.Rows
                    dt.Rows.Add(Integer.Parse(dr("VendorId").ToString), dr("VendorName").ToString)
                Next
            End If
        End Using

        ' Unbinding first keeps the new member names from being applied to a previous source that
        ' may lack these columns.
        cbo.DataSource = Nothing
        cbo.DisplayMember = "VendorName"
        cbo.ValueMember = "VendorId"
        cbo.DataSource = dt
    End Sub
End Module
End Namespace
