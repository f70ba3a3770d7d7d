' Runs a background worker that, while the passage system integration is on, fetches visit
' occasions selected by the DeleteVirtualRemoveAccessGroupRights filter and revokes their card
' access. For the Rco controller model, it removes host access-group rights for each matching
' room. It then deletes each virtual visitor card or strips the access-group rights from a
' physical one; for the Arx model, it only deletes virtual cards. The IDs of all processed
' occasions are then sent as one comma-separated list to
' BsOccasionDeleteVirtualCardRemoveAccessGroupRightFromCard. StartMe and StopMe start and abort
' the thread, which shares the settings objects and the _run flag with them.
Imports Alnovik.BusinessServices
Imports System.Threading
Imports SolveZo.BusinessObjects

Public Class DeleteVirtualCardRemoveAccessGroupRightFromPhysicalCard
    Private _run As Boolean = True 'run the thread is true 
    Private _DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread As Thread = Nothing
    Private _globalSetting As SolveZoGlobalSettings
    Private _localSetting As SolveZoLocalSettings

    ''' <summary>
    ''' The settings are stored before the thread starts because the worker reads _globalSetting on
    ''' its first pass.
    ''' </summary>
    Public Sub StartMe(ByVal globalSetting As SolveZoGlobalSettings, ByVal localSetting As SolveZoLocalSettings)
        Me._globalSetting = globalSetting
        Me._localSetting = localSetting
        Try
            _DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread = New Thread(AddressOf DeleteVirtualCardRemoveAccessGroupRightFromCard)
            _DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread.IsBackground = True
            _DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread:StartMe:" & ex.Message)
        End Try
    End Sub

    Public Sub StopMe()
        _run = False
        Try
            If Not _DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread Is Nothing AndAlso _DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread.IsAlive() Then
                _DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "DeleteVirtualCardRemoveAccessGroupRightsFromPhysicalCardThread:StopMe:" & ex.Message)
        End Try
    End Sub

    Private Sub DeleteVirtualCardRemoveAccessGroupRightFromCard()

        ' Collects the occasion ID numbers of one pass, each followed by a comma.
        Dim visitoccasionidlist As String = String.Empty
     
        While (_run)
            Try
                ' Reloaded into the shared object on each pass, so switching the integration or
                ' the model takes effect on the next pass.
                SettingsManager.LoadGlobalSettings(_globalSetting)

                If _globalSetting.PassageSystemSetting.IsPassageSystemIntegrationOn Then
                    Dim options As New IVisitOccasionServices.GetListOptions
                    options.DateFilter = IVisitOccasionServices.DateFilterType.DeleteVirtualRemoveAccessGroupRights
                    options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.All
                    Dim service As New BsOccasionGetList(_globalSetting.UserDefinedFields, options)
                    Dim serviceSession As New alnovik.BusinessServices.ServiceSession()
                    serviceSession.ExecuteDataContextService(service)
                    Dim visitoccasionlist As List(Of VisitOccasion) = service.Result


                    ' Cleared on each pass so that IDs sent in an earlier pass are not sent again.
                    visitoccasionidlist = String.Empty


                    ' Neither branch runs unless the configured model matches and that model's
                    ' httpRcoEnable is True; otherwise the fetched occasions are ignored.
                    If _globalSetting.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.PhysicalAccessControllerRco AndAlso _globalSetting.RcoRCardM5SystemSetting.httpRcoEnable = True Then

                        For Each visitoccasionx As VisitOccasion In visitoccasionlist
                            ' Host rights are removed only when staff card scanning is on and
                            ' rooms are mapped; the visitor card step below runs for every
                            ' occasion regardless.
                            If _globalSetting.RcoRCardM5SystemSetting.ScanCardOfStaff AndAlso _globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count > 0 Then
                                If visitoccasionx.Host IsNot Nothing AndAlso visitoccasionx.Host.RFIDCode <> String.Empty Then
                                    If _globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count > 0 Then
                                        For i = 0 To _globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count - 1
                                            ' The host's card loses the occasion's
                                            ' AccessGroupVisitorId once for each mapped entry that
                                            ' matches the room; an ID of zero skips the call.
                                            If visitoccasionx.Room = _globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList(i).RoomNameId AndAlso visitoccasionx.AccessGroupVisitorId <> 0 Then
                                                Try
                                                    _globalSetting.RcoRCardM5SystemSetting.SendHTTPReguestRemoveAccessGroupRightsOfHostCard(visitoccasionx.Host.RFIDCode, visitoccasionx.AccessGroupVisitorId)
                                                Catch ex As Exception
                                                    LogEvent.AddEventLog(Me, "RemoveAccessGroupRightsToHost: RFID Number : " + visitoccasionx.Host.RFIDCode + "," + ex.Message)
                                                End Try
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            Try
                                ' A value that converts to 1 marks a virtual card, which is
                                ' deleted outright. Any other value keeps the card and only
                                ' removes the occasion's access group from it.
                                If Convert.ToInt32(visitoccasionx.IsRcoVirtualCard) = 1 Then
                                    _globalSetting.RcoRCardM5SystemSetting.SendHTTPReguestDeleteVirtualCard(visitoccasionx.VisitorRcoCardIdentity.ToString())
                                Else
                                    _globalSetting.RcoRCardM5SystemSetting.SendHTTPReguestRemoveAccessGroupRightsOfVisitorCard(visitoccasionx.VisitorRcoCardIdentity.ToString(), visitoccasionx.AccessGroupVisitorId.ToString())

                                End If
                            Catch ex As Exception
                                ' The If keeps the log text from failing for an occasion without a
                                ' host.
                                LogEvent.AddEventLog(Me, "RemoveAccessGroupRightsToHost: RFID Number : " + If(visitoccasionx.Host IsNot Nothing, visitoccasionx.Host.RFIDCode, String.Empty) + "," + ex.Message)
                            End Try
                            ' The ID is appended after the Try, so an occasion is included in the
                            ' batch even when its card call failed.
                            visitoccasionidlist = visitoccasionidlist + visitoccasionx.ID.Number.ToString() + ","

                        Next

                        If visitoccasionidlist <> String.Empty AndAlso visitoccasionidlist.Length > 0 Then
                            ' Drops the trailing comma; for example, 12,15, becomes 12,15.
                            visitoccasionidlist = visitoccasionidlist.Substring(0, visitoccasionidlist.Length - 1)
                            Dim service1 As New BsOccasionDeleteVirtualCardRemoveAccessGroupRightFromCard(visitoccasionidlist)
                            Dim serviceSession1 As New alnovik.BusinessServices.ServiceSession()
                            ' ExecuteService runs the batch update, unlike the list fetch above,
                            ' which used ExecuteDataContextService.
                            serviceSession1.ExecuteService(service1)


                        End If

                        ' Together with the 30-minute sleep at the end of the loop, passes in this
                        ' branch are about 40 minutes apart.
                        Thread.Sleep(600000)
                    ElseIf _globalSetting.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Arx AndAlso _globalSetting.ArxSystemSetting.httpRcoEnable = True Then
                        For Each visitoccasionx As VisitOccasion In visitoccasionlist
                            Try
                                If Convert.ToInt32(visitoccasionx.IsRcoVirtualCard) = 1 Then
                                    _globalSetting.ArxSystemSetting.SendHTTPReguestDeleteVirtualCard(visitoccasionx.VisitorRcoCardIdentity.ToString())
                                End If
                            Catch ex As Exception
                                LogEvent.AddEventLog(Me, "RemoveAccessGroupRightsToHost: RFID Number : " + If(visitoccasionx.Host IsNot Nothing, visitoccasionx.Host.RFIDCode, String.Empty) + "," + ex.Message)
                            End Try
                            ' Non-virtual occasions are appended too, so they are part of the
                            ' batch even though no card call was made for them.
                            visitoccasionidlist = visitoccasionidlist + visitoccasionx.ID.Number.ToString() + ","

                        Next

                        If visitoccasionidlist <> String.Empty AndAlso visitoccasionidlist.Length > 0 Then
                            visitoccasionidlist = visitoccasionidlist.Substring(0, visitoccasionidlist.Length - 1)
                            Dim service1 As New BsOccasionDeleteVirtualCardRemoveAccessGroupRightFromCard(visitoccasionidlist)
                            Dim serviceSession1 As New alnovik.BusinessServices.ServiceSession()
                            serviceSession1.ExecuteService(service1)


                        End If

                        Thread.Sleep(600000)

                    End If

                End If

                ' Every pass waits here, including passes with the integration off and passes where
                ' neither model branch matched.
                Thread.Sleep(1800000) ' wait for 30 min

            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                LogEvent.AddEventLog(Me, "DeleteVirtualCardRemoveAccessGroupRightFromCard:AsignAccessGroupRightsToHost:" & ex.Message)
                ' An exception skips the 30-minute sleep, so after an error the next pass starts
                ' after 10 minutes.
                Thread.Sleep(600000) ' wait for 10 min
            End Try
        End While
    End Sub

End Class
