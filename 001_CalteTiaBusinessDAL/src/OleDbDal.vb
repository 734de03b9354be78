' Binds the shared database helpers to OLE DB connections.
Imports System.Data.OleDB
Public Class OleDbDal
    Inherits GenericDbModel(Of OleDbConnection)

End Class
