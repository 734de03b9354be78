Imports System.ComponentModel
Imports System.Drawing.Imaging

''' <summary>
''' A grid that paints BgImage, centred and at BgOpacity percent, behind its rows.
''' </summary>
Public Class DataGridViewBg
    Inherits DataGridView

    Private _bgImage As Image
    <DefaultValue(GetType(Image), Nothing)> _
    Public Property BgImage() As Image
        Get
            Return _bgImage
        End Get
        Set(ByVal value As Image)
            _bgImage = value
            Invalidate()
        End Set
    End Property

    Private _bgOpacity As Single = 100.0!
    <DefaultValue(100.0!)> _
    Public Property BgOpacity() As Single
        Get
            Return _bgOpacity
        End Get
        Set(ByVal value As Single)
            _bgOpacity = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub PaintBackground(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal gridBounds As Rectangle)
        MyBase.PaintBackground(graphics, clipBounds, gridBounds)
        If _bgImage Is Nothing Then Return

        Dim matrix As New ColorMatrix()
        matrix.Matrix33 = Math.Max(0.0!, Math.Min(100.0!, _bgOpacity)) / 100.0!
        Using attributes As New ImageAttributes()
            attributes.SetColorMatrix(matrix)
            Dim x As Integer = gridBounds.X + (gridBounds.Width - _bgImage.Width) \ 2
            Dim y As Integer = gridBounds.Y + (gridBounds.Height - _bgImage.Height) \ 2
            graphics.DrawImage(_bgImage, New Rectangle(x, y, _bgImage.Width, _bgImage.Height), 0, 0, _bgImage.Width, _bgImage.Height, GraphicsUnit.Pixel, attributes)
        End Using
    End Sub
End Class
