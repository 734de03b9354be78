Namespace GuiLogic
''' <summary>
''' A tender button. Key names the payment type the button stands for, and the forms draw
''' ShortcutKeyDisplayString on it in their Paint handlers.
''' </summary>
Public Class ButtonEx
    Inherits Button

    Private _key As String = ""
    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal value As String)
            _key = value
        End Set
    End Property

    Private _shortcutKeyDisplayString As String = ""
    Public Property ShortcutKeyDisplayString() As String
        Get
            Return _shortcutKeyDisplayString
        End Get
        Set(ByVal value As String)
            _shortcutKeyDisplayString = value
        End Set
    End Property
End Class
End Namespace
