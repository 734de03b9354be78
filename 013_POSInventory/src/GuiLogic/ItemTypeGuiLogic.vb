' Reads the types owned by "Item" from the shared options data, and either returns them or binds
' them to a combo box that opens on "Single Item".
Imports System.Windows.Forms
Imports POS.GlobalObjects


Namespace GuiLogic
Public Class ItemTypeGuiLogic


#Region " Data Load Methods "

    Public Shared Function SelectItemTypes() As DataTable
        Return GlobalObjects.Data.OptionsLogic.SelectTypesByOwner("Item")
    End Function
    Public Shared Sub LoadItemTypes(ByVal cbo As ComboBox)
        Using dtItemTypes As DataTable = GlobalObjects.Data.OptionsLogic.SelectTypesByOwner("Item")
            cbo.DisplayMember = "TypeDescr"
            cbo.ValueMember = "TypeId"
            ' A copy is bound because the Using block disposes the original table.
            cbo.DataSource = dtItemTypes.Copy
            cbo.SelectedIndex = cbo.FindStringExact("Single Item")
        End Using
    End Sub

#End Region


End Class
End Namespace
