' Maintains links between an owner item and other items, each link carrying a decimal quantity,
' through ItemLink_ commands run by GenericDbModel. SelectLinkedItem reads by OwnerItemId, while
' updates and deletes address a single link by ItemLinkId rather than by item pair. Writes return
' True when the command reports an affected row. Exceptions go to
' P.ExceptionHandler.HandleDataException and yield Nothing or False.
Imports CalteTia.Business.DAL
Imports System.Data.SqlClient
Imports System.Data
Imports POS.GlobalObjects
Imports P = POS.GlobalObjects

Namespace Data

Public Class ItemLinkLogic

    ''' <summary>
    ''' Returns the link rows for OwnerItemId, or Nothing on failure; unlike the attribute selects,
    ''' no BusinessId is sent.
    ''' </summary>
    Public Function SelectLinkedItem(OwnerItemId As Integer) As DataTable

        Dim dt As DataTable

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemLink_SEL")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "OwnerItemId", SqlDbType.BigInt, OwnerItemId)
            End With

            dt = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            dt = Nothing
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Reports success as a Boolean from the row count instead of returning the new link's id,
    ''' unlike the attribute inserts.
    ''' </summary>
    Public Function InsertLinkedItem(
        ItemId As Integer,
        OwnerItemId As Integer,
        Quantity As Decimal
        ) As Boolean
        Dim RowCount As Integer

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemLink_INS")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ItemId", SqlDbType.BigInt, ItemId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "OwnerItemId", SqlDbType.BigInt, OwnerItemId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Quantity", SqlDbType.Decimal, Quantity)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, P.Options.UserId)
            End With

            RowCount = GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            RowCount = 0
        End Try

        Return If(RowCount = 0, False, True)

    End Function

    ''' <summary>
    ''' Changes only the quantity of one existing link; False means no row was affected or the
    ''' command failed.
    ''' </summary>
    Public Function UpdateLinkedItem(
        ItemLinkId As Integer,
        Quantity As Decimal
        ) As Boolean
        Dim RowCount As Integer

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemLink_UPD")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ItemLinkId", SqlDbType.BigInt, ItemLinkId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "Quantity", SqlDbType.Decimal, Quantity)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, P.Options.UserId)
            End With

            RowCount = GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            RowCount = 0
        End Try

        Return If(RowCount = 0, False, True)

    End Function

    Public Function DeleteLinkedItem(ItemLinkId As Integer) As Boolean

        Dim RowCount As Integer

        Try

            ' This overload takes the command name and its single parameter in one call, so no
            ' separate command object is built.
            RowCount = GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount("ItemLink_DEL",
                    "ItemLinkId", SqlDbType.BigInt, ItemLinkId)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            RowCount = 0
        End Try

        ' A matching ItemLinkId gives a nonzero count and True; an id that matches nothing gives 0
        ' and False.
        Return If(RowCount = 0, False, True)

    End Function

End Class

End Namespace
