Imports System.Drawing.Drawing2D

''' <summary>
''' Panel filled with a vertical gradient, framed by a border and cast a shadow of ShadowOffSet
''' pixels to the lower right; Image is drawn at ImageLocation.
''' </summary>
Public Class ShadowPanel
    Inherits Panel

    Private _borderColor As Color = Color.Gray
    Private _borderWidth As Integer = 1
    Private _gradientStartColor As Color = Color.White
    Private _gradientEndColor As Color = Color.White
    Private _image As Image
    Private _imageLocation As New Point(4, 4)
    Private _shadowOffSet As Integer = 0
    Private _roundCornerRadius As Integer = 0

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return _borderWidth
        End Get
        Set(ByVal value As Integer)
            _borderWidth = value
            Invalidate()
        End Set
    End Property

    Public Property GradientStartColor() As Color
        Get
            Return _gradientStartColor
        End Get
        Set(ByVal value As Color)
            _gradientStartColor = value
            Invalidate()
        End Set
    End Property

    Public Property GradientEndColor() As Color
        Get
            Return _gradientEndColor
        End Get
        Set(ByVal value As Color)
            _gradientEndColor = value
            Invalidate()
        End Set
    End Property

    Public Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
            Invalidate()
        End Set
    End Property

    Public Property ImageLocation() As Point
        Get
            Return _imageLocation
        End Get
        Set(ByVal value As Point)
            _imageLocation = value
            Invalidate()
        End Set
    End Property

    Public Property ShadowOffSet() As Integer
        Get
            Return _shadowOffSet
        End Get
        Set(ByVal value As Integer)
            _shadowOffSet = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Radius of the corners; 0 gives square corners.
    ''' </summary>
    Public Property RoundCornerRadius() As Integer
        Get
            Return _roundCornerRadius
        End Get
        Set(ByVal value As Integer)
            _roundCornerRadius = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim rec As New Rectangle(0, 0, Width - _shadowOffSet - 1, Height - _shadowOffSet - 1)
        e.Graphics.Clear(If(Parent IsNot Nothing, Parent.BackColor, BackColor))
        If rec.Width <= 0 OrElse rec.Height <= 0 Then Return
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        If _shadowOffSet > 0 Then
            Using br As New SolidBrush(Color.FromArgb(80, Color.Black)), shadow As GraphicsPath = GetOutline(New Rectangle(_shadowOffSet, _shadowOffSet, rec.Width, rec.Height))
                e.Graphics.FillPath(br, shadow)
            End Using
        End If
        Using br As New LinearGradientBrush(New Rectangle(0, 0, rec.Width + 1, rec.Height + 1), _gradientStartColor, _gradientEndColor, LinearGradientMode.Vertical), outline As GraphicsPath = GetOutline(rec)
            e.Graphics.FillPath(br, outline)
            If _image IsNot Nothing Then e.Graphics.DrawImage(_image, _imageLocation.X, _imageLocation.Y, _image.Width, _image.Height)
            If _borderWidth > 0 Then
                Using pn As New Pen(_borderColor, _borderWidth)
                    pn.Alignment = PenAlignment.Inset
                    e.Graphics.DrawPath(pn, outline)
                End Using
            End If
        End Using
        MyBase.OnPaint(e)
    End Sub

    Private Function GetOutline(ByVal rec As Rectangle) As GraphicsPath
        If _roundCornerRadius > 0 Then Return GraphicUtils.CreateRoundedRectanglePath(rec, _roundCornerRadius)
        Dim path As New GraphicsPath()
        path.AddRectangle(rec)
        Return path
    End Function

End Class
