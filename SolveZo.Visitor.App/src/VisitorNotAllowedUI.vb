''' <summary>
''' The notice that a visitor may not sign in (blocked visitor, missing fingerprint, refused card):
''' the not-logged-in popup with a stop or info icon. Like that popup, Show does not block and the
''' notice closes itself after the given seconds.
''' </summary>
Public Class VisitorNotAllowedUI
    Inherits VisitorNotLoggedInUI

    Public Enum IconTypes
        Info
        StopHand
    End Enum

    Public Overloads Sub Show(ByVal promptText As String, ByVal waitSeconds As Integer, ByVal iconType As IconTypes)
        pbFormInfo.Image = If(iconType = IconTypes.StopHand, SystemIcons.Hand, SystemIcons.Information).ToBitmap()
        MyBase.Show(promptText, waitSeconds)
    End Sub

End Class
