' Provides data access for attributes through four stored procedures: select, insert, update and
' delete. Each method builds its call through GenericDbModel over SqlConnection and takes the
' business or user id from POS.GlobalObjects.Options where the procedure needs it. Exceptions are
' passed to ExceptionHandler.HandleDataException and turned into a plain result (Nothing, 0 or
' False) instead of being thrown, so callers must check what comes back.
Imports System.Data
Imports POS.GlobalObjects
Imports System.Data.SqlClient
Imports CalteTia.Business.DAL
Namespace Data
Public Class AttributeLogic

    ''' <summary>
    ''' Rows are limited to the current business id from Options; the method returns Nothing when
    ''' the query throws, so a failure is not the same as an empty table.
    ''' </summary>
    Public Function SelectAttribute() As DataTable
        Try
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable( _
                        "Attribute_SEL", _
                        "BusinessId", SqlDbType.BigInt, POS.GlobalObjects.Options.BusinessId)
        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the id produced by Attribute_INS, or 0 when any exception is handled;
    ''' OwnerAttributeId is passed ByRef but is only read here.
    ''' </summary>
    Public Function InsertAttribute(ByRef OwnerAttributeId As Integer, _
                             ByVal AttributeDescr As String, _
                             ByVal DefaultAttributeSelected As Boolean _
                             ) As Integer
        Try

            Dim cmd As IDbCommand = _
                GenericDbModel(Of SqlConnection).Create_Command( _
                "Attribute_INS")

            GenericDbModel(Of SqlConnection).AddInputParameter( _
            cmd, "BusinessId", SqlDbType.BigInt, POS.GlobalObjects.Options.BusinessId)

            GenericDbModel(Of SqlConnection).AddInputParameter( _
               cmd, "OwnerAttributeId", SqlDbType.BigInt, OwnerAttributeId)

            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "AttributeDescr", SqlDbType.VarChar, AttributeDescr)

            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "DefaultAttributeSelected", SqlDbType.Bit, DefaultAttributeSelected)

            ' EditUserId records the current user from Options as the one who made the change.
            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "EditUserId", SqlDbType.BigInt, POS.GlobalObjects.Options.UserId)

            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)

        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' True only when Attribute_UPD reports at least one affected row; zero rows, for example for
    ''' an AttributeId that matches nothing, and a handled exception both give False.
    ''' </summary>
    Public Function UpdateAttribute(ByRef AttributeId As Integer, _
                                              ByRef OwnerAttributeId As Integer, _
                                               ByVal AttributeDescr As String, _
                                              ByVal DefaultAttributeSelected As Boolean _
                                              ) As Boolean
        Try

            Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command( _
                "Attribute_UPD")

            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "AttributeId", SqlDbType.BigInt, AttributeId)

            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "OwnerAttributeId", SqlDbType.BigInt, OwnerAttributeId)

            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "AttributeDescr", SqlDbType.VarChar, AttributeDescr)

            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "DefaultAttributeSelected", SqlDbType.Bit, DefaultAttributeSelected)

            GenericDbModel(Of SqlConnection).AddInputParameter( _
                cmd, "EditUserId", SqlDbType.BigInt, POS.GlobalObjects.Options.UserId)

            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd) <> 0

        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the overload that builds and runs the command in one call; False covers both a missing
    ''' row and a handled exception.
    ''' </summary>
    Public Function DeleteAttribute( _
    ByRef AttributeId As Integer _
    ) As Boolean
        Try
            Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount( _
                   "Attribute_DEL", _
                   "AttributeId", SqlDbType.BigInt, AttributeId) <> 0
        Catch ex As Exception
            POS.GlobalObjects.ExceptionHandler.HandleDataException(ex)
            Return False
        End Try
    End Function
End Class
End Namespace
