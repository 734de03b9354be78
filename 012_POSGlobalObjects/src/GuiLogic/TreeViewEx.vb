' Extends TreeView so that collapsing is refused unless enabled and double-clicks are swallowed.
' In OwnerDrawAll mode with a group image set, it draws root nodes itself as that image followed
' by the node text.
Imports System.ComponentModel
Namespace GuiLogic
Public Class TreeViewEx
    Inherits TreeView
#Region "Members"
    ''' <summary>
    ''' False means nodes cannot collapse until a caller sets AllowCollapse.
    ''' </summary>
    Private _AllowCollapse As Boolean = False
    Private _GroupImage As Image
#End Region
#Region "Properties"
    <DefaultValue(False)> _
    <DisplayName("AllowCollapse")> _
    Public Property AllowCollapse() As Boolean
        Get
            Return _AllowCollapse
        End Get
        Set(ByVal value As Boolean)
            _AllowCollapse = value
        End Set
    End Property
    <DisplayName("GroupImage")> _
    Public Property GroupImage() As Image
        Get
            Return _GroupImage
        End Get
        Set(ByVal value As Image)
            _GroupImage = value
        End Set
    End Property
#End Region
#Region "Methods"
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H203 is the Windows left-button double-click message; dropping it stops double-clicks
        ' from toggling nodes.
        If m.Msg = &H203 Then
            m.Result = New IntPtr(0)
        Else
            MyBase.WndProc(m)
        End If
    End Sub
    Protected Overrides Sub OnBeforeCollapse(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        ' The base method is not called, so BeforeCollapse handlers never run.
        e.Cancel = Not _AllowCollapse
    End Sub
    Protected Overrides Sub OnDrawNode(ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs)
        If Me.DrawMode = TreeViewDrawMode.OwnerDrawAll AndAlso Not _GroupImage Is Nothing AndAlso e.Node.Level = 0 Then
            Dim backgroundColor As Color = e.Node.TreeView.BackColor
            Dim foregroundColor As Color = e.Node.TreeView.ForeColor
            e.Graphics.DrawImage(_GroupImage, e.Bounds.X, e.Bounds.Y)

            ' Text starts right after the image, e.g. at x 16 for a 16-pixel image at x 0, in the
            ' tree's colours, so no selection highlight is drawn.
            TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.TreeView.Font, New Point(e.Bounds.X + _GroupImage.Width, e.Bounds.Y), foregroundColor, backgroundColor)

        Else
            e.DrawDefault = True
            MyBase.OnDrawNode(e)
        End If
    End Sub
#End Region

End Class
End Namespace
