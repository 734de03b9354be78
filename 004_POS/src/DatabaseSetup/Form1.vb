Imports System.Data.SqlClient
Imports CalteTia.Business.DAL

Namespace Global.DatabaseSetup

    ''' <summary>
    ''' Creates the store database on the server that the DAL's shared connection points at (master
    ''' while the program starts).
    ''' </summary>
    Public Class Form1

        Public Shared Function CreateDatabase(ByVal name As String) As Boolean
            Try
                Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command(String.Format("CREATE DATABASE {0}", New SqlCommandBuilder().QuoteIdentifier(name)), CommandType.Text)
                GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd)
                Return True
            Catch ex As Exception
                CalteTia.Business.MessageBoxEx.Show(String.Format("The database {0} could not be created.", name), "Create Database", MessageBoxButtons.OK, MessageBoxIcon.Error, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
