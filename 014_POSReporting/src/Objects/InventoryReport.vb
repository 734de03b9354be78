' Extends CommonReport with an integer ReceivedId, which stays 0 until set. The constructor passes
' the file name, title and stored procedure straight to the base.
Namespace Objects
Public Class InventoryReport
    Inherits CommonReport

    Private _receivedId As Integer

    Public Property ReceivedId() As Integer
        Get
            Return Me._receivedId
        End Get
        Set(ByVal value As Integer)
            Me._receivedId = value
        End Set
    End Property

    Public Sub New(ByVal reportFileName As String, ByVal reportTitle As String, ByVal storedProcedure As String)
        MyBase.New(reportFileName, reportTitle, storedProcedure)
    End Sub
End Class
End Namespace
