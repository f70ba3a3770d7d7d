' Runs a background loop that reloads the global settings and, when passage integration is on with
' the RcoRCardM5 model and httpRcoEnable is set, imports access groups once per scheduled cycle
' and saves them back. StartMe stores the settings and the no-access label, then starts the
' thread. StopMe clears the run flag and aborts the thread. After each pass the loop sleeps until
' the next scheduled minute. It sleeps twelve hours when the import is off or an error was logged.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class ImportAccessGroupRights
    Private _ImportAccessGroupRightsThread As System.Threading.Thread = Nothing
    Private _globalSetting As SolveZoGlobalSettings
    Private _localSetting As SolveZoLocalSettings
    ''' <summary>
    ''' Checked only at the top of each pass, so a thread in a long sleep would not see it without
    ''' the Abort in StopMe.
    ''' </summary>
    Private _run As Boolean = True
    ''' <summary>
    ''' Name given to the extra entry with id 0 that is appended to every imported table.
    ''' </summary>
    Private _noAccess As String = String.Empty

    Public Sub StartMe(ByVal globalSetting As SolveZoGlobalSettings, ByVal localSetting As SolveZoLocalSettings, ByVal Noaccess As String)
        ' save the settings
        Me._globalSetting = globalSetting
        Me._localSetting = localSetting
        Me._noAccess = Noaccess

        ' run the thread
        Try
            Me._ImportAccessGroupRightsThread = New System.Threading.Thread(AddressOf ImportAccessGroupRights)
            ' A background thread does not keep the process alive on shutdown.
            Me._ImportAccessGroupRightsThread.IsBackground = True
            Me._ImportAccessGroupRightsThread.Start()
        Catch ex As Exception
            ' A start failure is only logged; the import loop then never runs.
            LogEvent.AddEventLog(Me, "ImportAccessGroupRights:StartMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StopMe()
        Me._run = False
        Try
            If Me._ImportAccessGroupRightsThread IsNot Nothing AndAlso Me._ImportAccessGroupRightsThread.IsAlive Then
                ' The abort ends a sleep of up to twelve hours. The catch filter in the loop lets
                ' ThreadAbortException pass, so it is not logged.
                Me._ImportAccessGroupRightsThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "ImportAccessGroupRights:StopMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try

    End Sub

    Private Sub ImportAccessGroupRights()
        While Me._run
            Try
                ' Load the system settings, this is needed because another process (web application) is changing them
                SettingsManager.LoadGlobalSettings(Me._globalSetting)
                ' Default wait used when the import is off. The sleep below clamps a negative wait
                ' to zero.
                Dim nextRun As Date = Now.AddHours(12)
                If Me._globalSetting.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso Me._globalSetting.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.RcoRCardM5 AndAlso Me._globalSetting.RcoRCardM5SystemSetting.httpRcoEnable Then
                    ' get the scheduled time and the time now
                    Dim fromTime As Date = New DateTime(Now.Year, Now.Month, Now.Day, Me._globalSetting.RcoRCardM5SystemSetting.ImportAccessGroupAtHours.Hour, Me._globalSetting.RcoRCardM5SystemSetting.ImportAccessGroupAtHours.Minute, 0)
                    ' Seconds are dropped so the comparison with the scheduled time works per
                    ' minute.
                    Dim timeNow As Date = New DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
                    ' wake up at the next scheduled time
                    If timeNow >= fromTime Then
                        ' With the schedule at 02:30 and the time now 10:15, the next wake-up is
                        ' tomorrow at 02:30 and the import runs now. At 01:00 it wakes today at
                        ' 02:30 and skips the import.
                        nextRun = fromTime.AddDays(1)
                    Else
                        nextRun = fromTime
                    End If
                    ' schedule Import
                    If timeNow >= fromTime Then
                        Dim table As DataTable
                        table = Me._globalSetting.RcoRCardM5SystemSetting.ImportWebApiServiceSendHTTPReguestRoom(Me._globalSetting.RcoRCardM5SystemSetting.Accessgroupfilter)
                        ' A Nothing result leaves the stored list and the saved settings
                        ' unchanged.
                        If table IsNot Nothing Then
                            Dim row As DataRow
                            row = table.NewRow
                            row("id") = 0
                            row("name") = Me._noAccess
                            table.Rows.Add(row)
                            ' The list is fully replaced, not merged.
                            Me._globalSetting.RcoRCardM5SystemSetting.AccessGroupRightsList.Clear()
                            For Each r As DataRow In table.Rows
                                Dim RoomRightsList As New AccessGroupRightsList
                                RoomRightsList.Name = r("name").ToString
                                ' A non-numeric id throws to the outer handler, which logs the
                                ' error and waits twelve hours.
                                RoomRightsList.Id = CInt(r("id").ToString)
                                Me._globalSetting.RcoRCardM5SystemSetting.AccessGroupRightsList.Add(RoomRightsList)
                            Next
                            ' The id 0 entry becomes the visitor group only when none is set yet,
                            ' so an existing choice is kept.
                            If Me._globalSetting.RcoRCardM5SystemSetting.AccessGroupOfVisitor Is Nothing Then
                                For Each group As AccessGroupRightsList In Me._globalSetting.RcoRCardM5SystemSetting.AccessGroupRightsList
                                    If group.Id = 0 Then
                                        Me._globalSetting.RcoRCardM5SystemSetting.AccessGroupOfVisitor = group
                                        Exit For
                                    End If
                                Next
                            End If
                            Dim session As New ServiceSession
                            Dim settingSaving As New BsGlobalSettingsSave(Me._globalSetting)

                            ' Saving lets the other process that reloads these settings see the
                            ' new groups.
                            session.ExecuteService(settingSaving)
                        End If
                    End If

                End If

                ' check again at the next scheduled time, or in 1/2 day when the import is off
                System.Threading.Thread.Sleep(CInt(Math.Max(0, (nextRun - Now).TotalMilliseconds)))
            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                LogEvent.AddEventLog(Me, "ImportAccessGroupRights:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                ' After an error the wait is a fixed twelve hours and ignores the schedule.
                System.Threading.Thread.Sleep(12 * 60 * 60000)
            End Try
        End While
    End Sub
End Class
