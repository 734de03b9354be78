Namespace GuiLogic
''' <summary>
''' A combo box entry that shows its text and carries a value.
''' </summary>
Public Class ComboBoxItem
    Private _text As String
    Private _value As String

    Public Sub New(ByVal text As String, ByVal value As String)
        _text = text
        _value = value
    End Sub

    Public ReadOnly Property Value() As String
        Get
            Return _value
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return _text
    End Function
End Class
End Namespace
