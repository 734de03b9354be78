Imports System.Data.SqlClient
Imports CalteTia.Business.DAL

Namespace Data
Public Class UtilityLogic
    ''' <summary>
    ''' The fields an import can fill for the named map: PropertyName, ColumnName, DataType (a
    ''' SqlDbType name) and Required.
    ''' </summary>
    Public Function SelectImportMap(ByVal mapName As String) As DataTable
        Dim dt As DataTable

        Try
            Dim dbCmd As IDbCommand
            dbCmd = GenericDbModel(Of SqlConnection).[Create_Command]("ImportMap_SEL", CommandType.StoredProcedure, Nothing, 600)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MapName", SqlDbType.VarChar, mapName)
            dt = GenericDbModel(Of SqlConnection).[Execute_Command_ReturnDataTable](dbCmd, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            dt = Nothing
        End Try

        Return dt
    End Function

    Public Function NewGuid() As String
        Return Guid.NewGuid().ToString()
    End Function
End Class
End Namespace
