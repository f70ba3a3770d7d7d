' A stand-in for the PowerPoint slide show that a survey may run before it starts, because
' PowerPoint (a host program) is not installed here: it reports that, and the survey goes on
' without the slide show.

''' <summary>
''' Runs a PowerPoint file as a slide show over the given form.
''' </summary>
Public Class PowerPointPresentation

    Public Sub StartSlideShow(ByVal filePath As String, ByVal owner As System.Windows.Forms.IWin32Window)
        Throw New InvalidOperationException("PowerPoint is not installed; the slide show " & filePath & " is not shown.")
    End Sub

End Class
