' Extends CommonReport with a ShowVoidsOnly flag, which stays False until set. The constructor
' forwards the file name, title and stored procedure to the base.
Namespace Objects
Public Class SalesReport
    Inherits CommonReport

    Private _voidOnly As Boolean

    Public Property ShowVoidsOnly() As Boolean
        Get
            Return Me._voidOnly
        End Get
        Set(ByVal value As Boolean)
            Me._voidOnly = value
        End Set
    End Property

    Public Sub New(ByVal reportFileName As String, ByVal reportTitle As String, ByVal storedProcedure As String)
        MyBase.New(reportFileName, reportTitle, storedProcedure)
    End Sub
End Class
End Namespace
