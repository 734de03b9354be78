' Runs item-attribute database commands through GenericDbModel and turns each outcome into a plain
' return value. Each method builds a named command, adds its parameters, executes it and returns
' the result. The selects and the description-based insert send P.Options.BusinessId, and every
' write sends P.Options.UserId as EditUserId. No state is kept between calls. Exceptions go to
' P.ExceptionHandler.HandleDataException and come back as Nothing, 0 or False instead of being
' rethrown.
Imports CalteTia.Business.DAL
Imports System.Data.SqlClient
Imports System.Data
Imports POS.GlobalObjects
Imports P = POS.GlobalObjects

Namespace Data

Public Class ItemAttributeLogic

    ''' <summary>
    ''' Called without an argument, ItemId is sent as 0, and ItemAttribute_SEL alone decides what
    ''' rows that returns; any failure yields Nothing rather than an empty table.
    ''' </summary>
    Public Function SelectItemAttribute(Optional ItemId As Integer = 0) As DataTable

        Dim dt As DataTable

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemAttribute_SEL")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, P.Options.BusinessId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ItemId", SqlDbType.BigInt, ItemId)
            End With

            dt = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            ' Nothing, not an empty DataTable, marks a failed read, so callers must test for it
            ' before binding or iterating.
            dt = Nothing
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Same shape as SelectItemAttribute but runs ItemAttribute_SEL_ActiveByItemId, and ItemId is
    ''' required.
    ''' </summary>
    Public Function SelectItemAttribute_ActiveByItemId(ItemId As Integer) As DataTable

        Dim dt As DataTable

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemAttribute_SEL_ActiveByItemId")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, P.Options.BusinessId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ItemId", SqlDbType.BigInt, ItemId)
            End With

            dt = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            dt = Nothing
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Links an attribute to an item by numeric ids and returns the id given by
    ''' Execute_Command_ReturnId; BusinessId is not sent here.
    ''' </summary>
    Public Function InsertItemAttribute(ItemId As Integer, AttributeId As Integer, AttributeSelected As Boolean) As Integer

        Dim NewId As Integer

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemAttribute_INS")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ItemId", SqlDbType.BigInt, ItemId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "AttributeId", SqlDbType.BigInt, AttributeId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "AttributeSelected", SqlDbType.Bit, AttributeSelected)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, P.Options.UserId)
            End With

            NewId = GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            ' A returned 0 is the failure sentinel, so callers read 0 as "not inserted".
            NewId = 0
        End Try

        Return NewId

    End Function

    ''' <summary>
    ''' Identifies the attribute by text instead of ids: both descriptions go as VarChar with
    ''' BusinessId, and matching them to attributes is left to ItemAttribute_INS_ByDescr.
    ''' </summary>
    Public Function InsertItemAttributeByDescr(ItemId As Integer, OwnerAttributeDescr As String, AttributeDescr As String, AttributeSelected As Boolean) As Integer

        Dim NewId As Integer

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemAttribute_INS_ByDescr")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, P.Options.BusinessId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ItemId", SqlDbType.BigInt, ItemId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "OwnerAttributeDescr", SqlDbType.VarChar, OwnerAttributeDescr)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "AttributeDescr", SqlDbType.VarChar, AttributeDescr)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "AttributeSelected", SqlDbType.Bit, AttributeSelected)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, P.Options.UserId)
            End With

            NewId = GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            NewId = 0
        End Try

        Return NewId

    End Function

    ''' <summary>
    ''' Changes only the selected flag of one existing item-attribute row.
    ''' </summary>
    Public Function UpdateItemAttribute(ItemAttributeId As Integer,
                                        AttributeSelected As Boolean) As Boolean
        Dim RowCount As Integer

        Try

            Dim cmd = GenericDbModel(Of SqlConnection).Create_Command("ItemAttribute_UPD")

            With cmd
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ItemAttributeId", SqlDbType.BigInt, ItemAttributeId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "AttributeSelected", SqlDbType.Bit, AttributeSelected)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, P.Options.UserId)
            End With

            RowCount = GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd)

        Catch ex As Exception
            P.ExceptionHandler.HandleDataException(ex)
            RowCount = 0
        End Try

        ' A count of 1 gives True; 0 gives False whether no row matched or the command threw, so
        ' the two cases look the same to the caller.
        Return If(RowCount = 0, False, True)

    End Function

End Class

End Namespace
