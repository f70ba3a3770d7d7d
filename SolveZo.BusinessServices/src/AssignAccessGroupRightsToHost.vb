' Runs a background worker that periodically grants access-group rights to the hosts of visit
' occasions. StartMe stores the shared settings objects and starts the thread. On each pass the
' thread reloads the global settings into that same object and fetches occasions through
' BsOccasionGetList. For each host that has an RFID code and a room found in the
' room-to-access-group list, it calls AssignAccessGroupRightToHost. StopMe clears _run and aborts
' the thread; passes repeat every 10 minutes while staff card scanning is enabled and every 30
' minutes while it is off.
Imports System.Threading
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class AssignAccessGroupRightsToHost
    ''' <summary>
    ''' Loop condition of the worker; StopMe sets it to False.
    ''' </summary>
    Private _run As Boolean = True 'run the thread is true 
    Private _AssignAccessgrouprightstohostThread As Thread = Nothing
    Private _visitOccasionlist As VisitOccasion.List
    Private _visitOccasion As VisitOccasion
    Private _globalSetting As SolveZoGlobalSettings
    Private _localSetting As SolveZoLocalSettings

    ''' <summary>
    ''' The settings are stored before Start because the worker reads _globalSetting as soon as it
    ''' runs.
    ''' </summary>
    Public Sub StartMe(ByVal globalSetting As SolveZoGlobalSettings, ByVal localSetting As SolveZoLocalSettings)
        Me._globalSetting = globalSetting
        Me._localSetting = localSetting
        Try
            _AssignAccessgrouprightstohostThread = New Thread(AddressOf CheckAccessGroupRightsToHostRco)
            ' A background thread does not keep the process alive at shutdown.
            _AssignAccessgrouprightstohostThread.IsBackground = True
            _AssignAccessgrouprightstohostThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "GiveAccessGroupRightToHost:StartMe:" & ex.Message)
        End Try
    End Sub

    Public Sub StopMe()
        ' The flag is cleared first so the loop ends at its next check even if Abort fails. The
        ' worker's Catch lets the ThreadAbortException pass, so the thread ends at once.
        _run = False
        Try
            If Not _AssignAccessgrouprightstohostThread Is Nothing AndAlso _AssignAccessgrouprightstohostThread.IsAlive() Then
                _AssignAccessgrouprightstohostThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "AssignAccessgrouprightstohostThread:StopMe:" & ex.Message)
        End Try
    End Sub

    Private Sub CheckAccessGroupRightsToHostRco()
        Dim visitoccasionidlist As String = String.Empty
        Dim accessgroupmeetingmin As Integer
        While (_run)
            Try

                ' Reloading into the shared object on each pass lets settings changes take effect
                ' without restarting the worker.
                SettingsManager.LoadGlobalSettings(_globalSetting)

                If _globalSetting.RcoRCardM5SystemSetting.ScanCardOfStaff Then
                    accessgroupmeetingmin = _globalSetting.RcoRCardM5SystemSetting.AccessgroupMeetingMin

                    Dim options As New IVisitOccasionServices.GetListOptions
                    options.DateFilter = IVisitOccasionServices.DateFilterType.PrebookAccessGroup
                    options.AccessGroupMeetingMin = accessgroupmeetingmin
                    options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.All
                    Dim service As New BsOccasionGetList(_globalSetting.UserDefinedFields, options)
                    Dim serviceSession As New alnovik.BusinessServices.ServiceSession()
                    serviceSession.ExecuteDataContextService(service)
                    Dim visitoccasionlist As List(Of VisitOccasion) = service.Result


                    Dim result As WebServiceApiResponse
                    visitoccasionidlist = String.Empty

                    ' Occasions without a host, an RFID code or a room are skipped, since in VB a
                    ' Nothing string also equals String.Empty. If the result list is Nothing, For
                    ' Each throws, and the outer Catch logs it and waits 10 minutes.
                    For Each visitoccasionx As VisitOccasion In visitoccasionlist
                        If visitoccasionx.Host IsNot Nothing Then
                            If visitoccasionx.Host.RFIDCode <> String.Empty Then
                                If visitoccasionx.Room <> String.Empty AndAlso _globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count > 0 Then
                                    For i = 0 To _globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count - 1
                                        ' Every list entry whose RoomNameId equals the room
                                        ' triggers a call, so duplicate room entries grant several
                                        ' groups; AccessGroupStaffId is converted with CInt.
                                        If visitoccasionx.Room = _globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList(i).RoomNameId Then
                                            ' A failure for one host is logged, and the loop goes
                                            ' on with the remaining entries and occasions.
                                            Try
                                                result = _globalSetting.RcoRCardM5SystemSetting.AssignAccessGroupRightToHost(visitoccasionx.Host.RFIDCode, CInt(_globalSetting.RcoRCardM5SystemSetting.httpRoomAccessGroupList(i).AccessGroupStaffId))
                                            Catch ex As Exception
                                                LogEvent.AddEventLog(Me, "AssinAccessGroupRightsToHost: RFID Number : " + visitoccasionx.Host.RFIDCode + "," + ex.Message)
                                            End Try
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next

                    Thread.Sleep(600000) ' wait for 10 min
                Else
                    Thread.Sleep(1800000) ' 30 min
                End If

            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                LogEvent.AddEventLog(Me, "AssinAccessGroupRightsToHost:AsignAccessGroupRightsToHost:" & ex.Message)
                ' Waiting after an error keeps a persistent failure from being retried and logged
                ' in a tight loop.
                Thread.Sleep(600000) ' wait for 10 min
            End Try
        End While
    End Sub
End Class
