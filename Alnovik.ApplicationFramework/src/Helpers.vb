Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions

''' <summary>
''' Small helpers for images, files and input checks.
''' </summary>
Public Class Helpers

    ''' <summary>
    ''' The file's size in whole megabytes, rounded down.
    ''' </summary>
    Public Shared Function GetFileInMB(ByVal fileName As String) As Long
        Return New IO.FileInfo(fileName).Length \ (1024L * 1024L)
    End Function

    ''' <summary>
    ''' Whether the running application is the activated one: one of its windows is active.
    ''' </summary>
    Public Shared Function ApplicationIsActivated() As Boolean
        Return CommonApplication.Singleton IsNot Nothing AndAlso CommonApplication.Singleton.IsApplicationActivated
    End Function

    Public Shared Function IsValidEmail(ByVal email As String) As Boolean
        If email Is Nothing Then Return False
        Return Regex.IsMatch(email.Trim(), "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>
    ''' A copy of the image in the given size; with keepProportion it is scaled to fit inside
    ''' the size, keeping its aspect ratio.
    ''' </summary>
    Public Shared Function ResizeImage(ByVal img As Image, ByVal width As Integer, ByVal height As Integer, ByVal keepProportion As Boolean) As Image
        If img Is Nothing OrElse width <= 0 OrElse height <= 0 Then Return img
        If keepProportion Then
            Dim scale As Double = Math.Min(width / img.Width, height / img.Height)
            width = Math.Max(1, CInt(img.Width * scale))
            height = Math.Max(1, CInt(img.Height * scale))
        End If
        Dim bmp As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.DrawImage(img, 0, 0, width, height)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' An image of exactly the given size holding the image scaled to fit and centered.
    ''' </summary>
    Public Shared Function ProportionImage(ByVal img As Image, ByVal width As Integer, ByVal height As Integer) As Image
        Dim scaled As Image = ResizeImage(img, width, height, True)
        If scaled Is img Then Return img
        Dim bmp As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.DrawImage(scaled, (width - scaled.Width) \ 2, (height - scaled.Height) \ 2, scaled.Width, scaled.Height)
        End Using
        scaled.Dispose()
        Return bmp
    End Function

End Class
