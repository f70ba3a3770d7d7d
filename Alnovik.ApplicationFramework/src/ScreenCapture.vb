''' <summary>
''' Captures what a window shows on screen.
''' </summary>
Public Class ScreenCapture

    ''' <summary>
    ''' Copies the screen area of the window's client area into a new image.
    ''' </summary>
    Public Function CaptureWindow(ByVal handle As IntPtr) As Image
        Dim ctl As Control = Control.FromHandle(handle)
        Dim rec As Rectangle = ctl.RectangleToScreen(ctl.ClientRectangle)
        Dim bmp As New Bitmap(Math.Max(1, rec.Width), Math.Max(1, rec.Height))
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(rec.Location, Point.Empty, rec.Size)
        End Using
        Return bmp
    End Function

End Class
