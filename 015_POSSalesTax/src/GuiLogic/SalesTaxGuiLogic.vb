Imports System.Data
Imports System.Windows.Forms

Namespace GuiLogic
''' <summary>
''' Fills a tax group combo: "Default Tax" (-1, when ShowDefaultTax), "Non-Taxable" (0) and the
''' top-level tax groups, with SalesTaxId as the value. "Default Tax" is selected, or, where it is
''' not offered, the business's default tax group.
''' </summary>
Public Module SalesTaxGuiLogic
    Public Sub LoadSalesTaxGroups(ByVal cbo As ComboBox, Optional ByVal ShowDefaultTax As Boolean = True)
        Dim dt As New DataTable
        dt.Columns.Add("SalesTaxId", GetType(Integer))
        dt.Columns.Add("SalesTaxDescr", GetType(String))

        If ShowDefaultTax Then dt.Rows.Add(-1, "Default Tax")
        dt.Rows.Add(0, "Non-Taxable")

        Dim stLogic As New Data.SalesTaxLogic
        Dim dtSalesTax As DataTable = stLogic.SelectSalesTax()
        If dtSalesTax IsNot Nothing Then
            For Each dr As DataRow In dtSalesTax.Rows
                If Integer.Parse(dr("OwnerSalesTaxId").ToString) = 0 Then
                    dt.Rows.Add(Integer.Parse(dr("SalesTaxId").ToString), dr("SalesTaxDescr").ToString)
                End If
            Next
        End If

        cbo.DataSource = Nothing
        cbo.DisplayMember = "SalesTaxDescr"
        cbo.ValueMember = "SalesTaxId"
        cbo.DataSource = dt
        cbo.SelectedValue = If(ShowDefaultTax, -1, POS.GlobalObjects.Options.DefaultSalesTaxId)
    End Sub
End Module
End Namespace
