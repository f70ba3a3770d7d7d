Imports System.Drawing.Drawing2D

''' <summary>
''' Drawing helpers shared by the visual controls.
''' </summary>
Public Class GraphicUtils

    Public Shared Function CreateRoundedRectanglePath(ByVal rec As Rectangle, ByVal radius As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim d As Integer = Math.Max(1, Math.Min(radius * 2, Math.Min(rec.Width, rec.Height)))
        path.AddArc(rec.X, rec.Y, d, d, 180, 90)
        path.AddArc(rec.Right - d, rec.Y, d, d, 270, 90)
        path.AddArc(rec.Right - d, rec.Bottom - d, d, d, 0, 90)
        path.AddArc(rec.X, rec.Bottom - d, d, d, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    Public Shared Sub DrawRoundedRectangle(ByVal pn As Pen, ByVal rec As Rectangle, ByVal radius As Integer, ByVal gfx As Graphics)
        If rec.Width <= 0 OrElse rec.Height <= 0 Then Return
        Using path As GraphicsPath = CreateRoundedRectanglePath(rec, radius)
            Dim mode As SmoothingMode = gfx.SmoothingMode
            gfx.SmoothingMode = SmoothingMode.AntiAlias
            gfx.DrawPath(pn, path)
            gfx.SmoothingMode = mode
        End Using
    End Sub

    ''' <summary>
    ''' Draws the photo in a gray frame.
    ''' </summary>
    Public Shared Sub DrawPhotoImage(ByVal img As Image, ByVal rec As Rectangle, ByVal drawShadow As Boolean, ByVal gfx As Graphics)
        DrawPhotoImage(img, rec, Color.Gray, drawShadow, gfx)
    End Sub

    ''' <summary>
    ''' Draws the photo scaled to fit and centered in rec, framed in frameColor. With drawShadow
    ''' a light shadow falls to the lower right of the photo. Nothing draws only the frame.
    ''' </summary>
    Public Shared Sub DrawPhotoImage(ByVal img As Image, ByVal rec As Rectangle, ByVal frameColor As Color, ByVal drawShadow As Boolean, ByVal gfx As Graphics)
        Dim shadow As Integer = If(drawShadow, 3, 0)
        Dim area As New Rectangle(rec.X, rec.Y, rec.Width - shadow - 1, rec.Height - shadow - 1)
        If area.Width <= 0 OrElse area.Height <= 0 Then Return
        Dim target As Rectangle = area
        If img IsNot Nothing Then
            Dim scale As Double = Math.Min(area.Width / img.Width, area.Height / img.Height)
            Dim w As Integer = CInt(img.Width * scale)
            Dim h As Integer = CInt(img.Height * scale)
            target = New Rectangle(area.X + (area.Width - w) \ 2, area.Y + (area.Height - h) \ 2, w, h)
        End If
        If drawShadow Then
            Using br As New SolidBrush(Color.FromArgb(60, Color.Black))
                gfx.FillRectangle(br, New Rectangle(target.X + shadow, target.Y + shadow, target.Width, target.Height))
            End Using
        End If
        If img IsNot Nothing Then gfx.DrawImage(img, target)
        Using pn As New Pen(frameColor)
            gfx.DrawRectangle(pn, target)
        End Using
    End Sub

End Class
