''' <summary>
''' Form with no controls; its designer part only sets the caption.
''' </summary>
Public Class EditResourcesUI

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
