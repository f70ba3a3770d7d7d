Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Gives a visitor Wi-Fi access through the router of the Wi-Fi module, and takes it away.
''' </summary>
Public NotInheritable Class WifiHandler

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Creates the visitor's Wi-Fi login and stores it with the visit.
    ''' </summary>
    Public Shared Sub SaveWifiInformation(ByVal vo As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings)
        RouterHandler.ApplyWifiInformation(vo, globalSettings, RequestCommandType.Login)
        If vo.WifiUserName <> String.Empty OrElse vo.WifiPassword <> String.Empty Then
            Call New BsOccsasionBsOccsasionSetWIFIInformation(vo).Execute()
        End If
    End Sub

    Public Shared Sub DisableWifiInformation(ByVal vo As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings)
        RouterHandler.ApplyWifiInformation(vo, globalSettings, RequestCommandType.Logout)
    End Sub

End Class
