Imports System.Xml.Serialization
Imports Alnovik.BusinessServices

Public Class RouterHandler
    ''' <summary>
    ''' Creates a new instance of every router on each call, so state such as loaded connection info
    ''' is never shared between calls; list order follows creation order except that Ruckus precedes
    ''' SWEDOLXML.
    ''' </summary>
    Public Shared Function GetRouterList() As RouterList
        Dim RouterMeru As New RouterMeru()
        Dim RouterCisco As New RouterCisco()
        Dim RouterActiveDirectory As New RouterActiveDirectory()
        Dim RouterLocal As New RouterLocal()
        Dim RouterAruba As New RouterAruba()
        Dim RouterArubaTelnet As New RouterArubaTelnet()
        Dim RouterArubaClearPass As New RouterArubaClearPass()
        Dim RouterCiscoWLCTelnet As New RouterCiscoWLCTelnet()
        Dim RouterCiscoISE As New RouterCiscoISE()
        Dim RouterAdtran As New RouterAdtran()
        Dim RouterScratchCodes As New RouterScratchCodes()
        Dim RouterSSH As New RouterSSH()
        Dim RouterGeneralXML As New RouterGeneralXML()
        Dim RouterGeneralJSON As New RouterGeneralJSON()
        Dim RouterSWEDOLXML As New RouterSWEDOLXML()
        Dim RouterRuckus As New RouterRuckus()

        Dim RouterList As New RouterList
        RouterList.Add(RouterMeru)
        RouterList.Add(RouterCisco)
        RouterList.Add(RouterActiveDirectory)
        RouterList.Add(RouterLocal)
        RouterList.Add(RouterAruba)
        RouterList.Add(RouterArubaTelnet)
        RouterList.Add(RouterArubaClearPass)
        RouterList.Add(RouterCiscoWLCTelnet)
        RouterList.Add(RouterCiscoISE)
        RouterList.Add(RouterAdtran)
        RouterList.Add(RouterScratchCodes)
        RouterList.Add(RouterSSH)
        RouterList.Add(RouterGeneralXML)
        RouterList.Add(RouterGeneralJSON)
        RouterList.Add(RouterRuckus)
        RouterList.Add(RouterSWEDOLXML)
        Return RouterList
    End Function

    ''' <summary>
    ''' Checks only the type of the selected router and loads no connection info, unlike
    ''' GetScratchCodeRouter.
    ''' </summary>
    Public Shared Function IsScratchCodeRouter(globalSettings As SolveZoGlobalSettings) As Boolean
        Dim routerList As RouterList = GetRouterList()
        Dim r As Router = RouterHandler.GetDefaultRouter(routerList, globalSettings.WiFiModule)
        If r Is Nothing Then
            Return False
        End If
        If TypeOf r Is RouterScratchCodes Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function GetScratchCodeRouter(globalSettings As SolveZoGlobalSettings) As RouterScratchCodes
        Dim routerList As RouterList = GetRouterList()
        Dim r As Router = RouterHandler.GetDefaultRouter(routerList, globalSettings.WiFiModule)
        If r Is Nothing Then
            Return Nothing
        End If
        If TypeOf r Is RouterScratchCodes Then
            ' Connection info is loaded before returning, and its result is not checked.
            r.LoadConnectionInfo(globalSettings.WiFiModule)
            Return CType(r, RouterScratchCodes)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Finds the default router, sends the command, and on success of Login or Update writes the
    ''' returned user name, password and external ID onto visitOccasion; Logout and failures leave
    ''' the visit unchanged.
    ''' </summary>
    Public Shared Sub ApplyWifiInformation(visitOccasion As VisitOccasion, globalSettings As SolveZoGlobalSettings, type As RequestCommandType)
        Dim routerList As RouterList = GetRouterList()
        Dim r As Router = RouterHandler.GetDefaultRouter(routerList, globalSettings.WiFiModule)
        If r Is Nothing Then
            Exit Sub
        End If
        ' LoadConnectionInfo always runs first; IsConnectionRequired is consulted only when
        ' loading fails, so routers that need no connection still proceed.
        If (r.LoadConnectionInfo(globalSettings.WiFiModule) OrElse (Not r.IsConnectionRequired())) Then
            ' Routers that expose per-command settings skip commands not marked active for this
            ' type.
            If (r.IsRequestCommandView) Then
                If (Not r.IsActiveRequestCommand(type)) Then
                    Exit Sub
                End If
            End If

            Dim rResponse As RouterResponse = r.GetResponse(visitOccasion, globalSettings, type)
            If rResponse Is Nothing Then
                Exit Sub
            End If
            If (rResponse.IsSuccess) Then
                If (type = RequestCommandType.Login OrElse type = RequestCommandType.Update) Then
                    visitOccasion.WifiPassword = rResponse.Password
                    visitOccasion.WifiUserName = rResponse.UserName
                    visitOccasion.WifiExternallyID = rResponse.WIFIExternallyID
                End If
            End If
        Else
            LogEvent.AddEventLog("RouterHandler:LoadConnectionInfo", "Can not load connection information", "SolveZo", EventLogEntryType.Information, 0)
        End If
    End Sub

    ''' <summary>
    ''' Linear search returning the first router whose ID equals DefaultRouterID, or Nothing when
    ''' none matches.
    ''' </summary>
    Public Shared Function GetDefaultRouter(ByVal routerList As RouterList, ByVal wifimodul As WiFiModule) As Router
        For Each r As Router In routerList
            If r.ID = wifimodul.DefaultRouterID Then
                Return r
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Draws four random bytes per character and takes their UInt32 value modulo 26 to index A–Z;
    ''' e.g. a value of 30 gives 30 mod 26 = 4, the letter E. A length of 0 yields an empty string.
    ''' </summary>
    Public Shared Function CreateRandomCharter(ByVal lenght As Int32) As String
        Dim pass As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim chars(lenght - 1) As Char
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            Dim buffer(3) As Byte
            For i As Integer = 0 To lenght - 1
                rng.GetBytes(buffer)
                chars(i) = pass(CInt(BitConverter.ToUInt32(buffer, 0) Mod CUInt(pass.Length)))
            Next
        End Using
        Return New String(chars).ToString()
    End Function

    ''' <summary>
    ''' Same scheme over the ten digits; the value modulo 10 indexes the string, so 0 maps to '1'
    ''' and 9 to '0'.
    ''' </summary>
    Public Shared Function CreateRandomNumeric(ByVal lenght As Int32) As String
        Dim pass As String = "1234567890"
        Dim chars(lenght - 1) As Char
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            Dim buffer(3) As Byte
            For i As Integer = 0 To lenght - 1
                rng.GetBytes(buffer)
                chars(i) = pass(CInt(BitConverter.ToUInt32(buffer, 0) Mod CUInt(pass.Length)))
            Next
        End Using
        Return (New String(chars))
    End Function

End Class
