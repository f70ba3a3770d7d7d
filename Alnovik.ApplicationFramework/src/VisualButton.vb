Imports System.Drawing.Drawing2D

''' <summary>
''' Button drawn with the colors of the application's color scheme, optionally framed by an
''' extra colored border.
''' </summary>
Public Class VisualButton
    Inherits Button

    ''' <summary>
    ''' Set by the kiosk application at start; screens shared with the kiosk read it.
    ''' </summary>
    Public Shared isKiosk As Boolean = False

    Private _extraBorderColor As Color = Color.Green
    Private _extraBorderSize As Integer = 2
    Private _showExtraColorBorder As Boolean = False

    Public Property ExtraBorderColor() As Color
        Get
            Return _extraBorderColor
        End Get
        Set(ByVal value As Color)
            _extraBorderColor = value
            Invalidate()
        End Set
    End Property

    Public Property ExtraBorderSize() As Integer
        Get
            Return _extraBorderSize
        End Get
        Set(ByVal value As Integer)
            _extraBorderSize = value
            Invalidate()
        End Set
    End Property

    Public Property ShowExtraColorBorder() As Boolean
        Get
            Return _showExtraColorBorder
        End Get
        Set(ByVal value As Boolean)
            _showExtraColorBorder = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim s As VisualColorScheme = If(CommonApplication.Singleton Is Nothing, New VisualColorScheme(), CommonApplication.Singleton.ColorScheme)
        Dim rec As New Rectangle(0, 0, Width - 1, Height - 1)
        If rec.Width <= 0 OrElse rec.Height <= 0 Then Return

        e.Graphics.Clear(If(Parent IsNot Nothing, Parent.BackColor, BackColor))
        Using br As New LinearGradientBrush(rec, s.ButtonTopColor, s.ButtonBottomColor, LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(br, rec)
        End Using
        Using pn As New Pen(If(Focused OrElse IsDefault, s.ButtonDefaultBorderColor, s.ButtonBorderColor))
            e.Graphics.DrawRectangle(pn, rec)
        End Using
        If _showExtraColorBorder AndAlso _extraBorderSize > 0 Then
            Using pn As New Pen(_extraBorderColor, _extraBorderSize)
                pn.Alignment = PenAlignment.Inset
                e.Graphics.DrawRectangle(pn, New Rectangle(1, 1, Width - 2, Height - 2))
            End Using
        End If

        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak
        Dim textRect As Rectangle = rec
        If Image IsNot Nothing Then
            e.Graphics.DrawImage(Image, 4, (Height - Image.Height) \ 2, Image.Width, Image.Height)
            textRect = New Rectangle(Image.Width + 4, 0, Width - Image.Width - 8, Height)
        End If
        TextRenderer.DrawText(e.Graphics, Text, Font, textRect, If(Enabled, ForeColor, SystemColors.GrayText), flags)
    End Sub

End Class
