Namespace Global.POS.Transaction.Objects

    ''' <summary>
    ''' An attribute of a sold item (e.g. "Red" of group "Color").
    ''' </summary>
    Public Class TransactionItemAttribute
        Public Property AttributeDescription As String
        Public Property AttributeGroupDescription As String

        Public Sub New(ByVal AttributeDescription As String, ByVal AttributeGroupDescription As String)
            Me.AttributeDescription = AttributeDescription
            Me.AttributeGroupDescription = AttributeGroupDescription
        End Sub
    End Class

End Namespace
