''' <summary>
''' Helpers of the visual controls that use the application's color scheme.
''' </summary>
Public Class VisualControlUtils

    ''' <summary>
    ''' Draws the one-pixel control border of the color scheme around a control of the given size.
    ''' </summary>
    Public Shared Sub DrawBorder(ByVal width As Integer, ByVal height As Integer, ByVal gfx As Graphics)
        If width <= 0 OrElse height <= 0 Then Return
        Using pn As New Pen(CommonApplication.Singleton.ColorScheme.ControlBorderColor)
            gfx.DrawRectangle(pn, 0, 0, width - 1, height - 1)
        End Using
    End Sub

End Class
