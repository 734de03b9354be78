Imports System.Data.SqlClient
Imports CalteTia.Business.DAL
Imports POS.GlobalObjects

Namespace Data
    ''' <summary>
    ''' The store's session: begun when the store opens, ended when it closes. Failures go to
    ''' ExceptionHandler.HandleDataException and the method returns Nothing, 0 or False.
    ''' </summary>
    Public Class SessionLogic

        ''' <summary>
        ''' With all False, the business's open session (no row when the store is closed); with all
        ''' True, every session: SessionId, DateOpened, OpenedBy, DateClosed (null while open), ClosedBy.
        ''' </summary>
        Public Function SelectSession(ByVal all As Boolean) As DataTable
            Try
                Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Session_SEL")
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "ShowAll", SqlDbType.Bit, all)
                Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(cmd)
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Opens a session for the business by the signed-in user; returns its SessionId, 0 on failure.
        ''' </summary>
        Public Function InsertBeginSession() As Integer
            Try
                Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Session_INS")
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
                Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnId(cmd)
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Closes the session by the signed-in user; True when it was open.
        ''' </summary>
        Public Function UpdateEndSession(ByVal SessionId As Integer) As Boolean
            Try
                Dim cmd As IDbCommand = GenericDbModel(Of SqlConnection).Create_Command("Session_UPD_End")
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "SessionId", SqlDbType.BigInt, SessionId)
                GenericDbModel(Of SqlConnection).AddInputParameter(cmd, "EditUserId", SqlDbType.BigInt, Options.UserId)
                Return GenericDbModel(Of SqlConnection).Execute_Command_ReturnRowCount(cmd) <> 0
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return False
            End Try
        End Function

    End Class
End Namespace
