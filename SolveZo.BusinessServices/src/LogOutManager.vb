' Runs four background polling loops that close open visits. There is one daily pass for when
' manual logout is not forced, plus separate visitor, temporary-visitor and staff passes for when
' it is. Each Start method stores the shared settings object and launches its loop on a background
' thread. Each loop passes that object to SettingsManager.LoadGlobalSettings at the start of every
' pass before reading its flags. All loops test one _run flag, so any Stop call ends every loop at
' its next check, while only the matching thread is aborted to cut its sleep short. Errors other
' than an abort are logged and the loop retries after 50 minutes.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class LogOutManager
#Region "Private Members"
    Private _autoLogutThread As System.Threading.Thread = Nothing
    Private _autoLogutByHoursThread As System.Threading.Thread = Nothing
    Private _autoTemporaryLogutByHoursThread As System.Threading.Thread = Nothing
    Private _autoLogutStaffByHoursThread As System.Threading.Thread = Nothing
    ''' <summary>
    ''' Shared by all four loops; every Start call replaces it, and each loop reads its flags only
    ''' after reloading it.
    ''' </summary>
    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    ''' <summary>
    ''' Never set back to True, so a loop started after any Stop method has run leaves its While at
    ''' once without a pass.
    ''' </summary>
    Private _run As Boolean = True
#End Region

#Region "Public Interface"
    ''' <summary>
    ''' A failure to create or start the thread is only logged, so the caller gets no sign that the
    ''' loop is not running.
    ''' </summary>
    Public Sub StartAutoLogout(ByVal globalSetting As SolveZoGlobalSettings)
        _globalSettings = globalSetting
        Try
            _autoLogutThread = New System.Threading.Thread(AddressOf AutoLogOutVisitorNextDay)
            _autoLogutThread.IsBackground = True
            _autoLogutThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StartAutoLogout:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the shared flag first also stops the other three loops, but only once their current
    ''' 50-minute sleep ends, since only this thread is aborted.
    ''' </summary>
    Public Sub StopAutoLogout()
        _run = False
        Try
            If Not _autoLogutThread Is Nothing AndAlso _autoLogutThread.IsAlive Then
                ' Abort interrupts a pending Sleep, so stopping does not wait out the
                ' interval. The loop's Catch lets the ThreadAbortException pass (Mono aborts the
                ' background threads when the program ends), so the thread ends at once.
                _autoLogutThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StopAutoLogout:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Private Sub AutoLogOutVisitorNextDay()
        Dim servicesSession As ServiceSession
        'Check the globals.config for the defined timespan
        While _run
            Try
                SettingsManager.LoadGlobalSettings(_globalSettings)

                ' Runs only while ForceManualLogOut is off, which is the opposite gate from the
                ' three by-hours loops. After a run it sleeps 30,000,000 ms (500 minutes); while
                ' the setting is on it rechecks every 3,000,000 ms (50 minutes).
                If Not (_globalSettings.ForceManualLogOut) Then
                    Dim nextDayLogout As New BsOccasionNextDayAutoLoggedOut()
                    servicesSession = New ServiceSession()
                    servicesSession.ExecuteDataContextService(nextDayLogout)
                    System.Threading.Thread.Sleep(30000000)
                Else
                    System.Threading.Thread.Sleep(3000000)
                End If
            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                System.Threading.Thread.Sleep(3000000)
                LogEvent.AddEventLog(Me, "LogOutManager:AutoLogOutVisitor:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End While
    End Sub


    Public Sub StartAutoLogoutByHours(ByVal globalSetting As SolveZoGlobalSettings)
        _globalSettings = globalSetting
        Try
            _autoLogutByHoursThread = New System.Threading.Thread(AddressOf AutoLogOutVisitorByHours)
            _autoLogutByHoursThread.IsBackground = True
            _autoLogutByHoursThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StartAutoLogoutByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StartAutoTemporaryLogoutByHours(ByVal globalSetting As SolveZoGlobalSettings)
        _globalSettings = globalSetting
        Try
            _autoTemporaryLogutByHoursThread = New System.Threading.Thread(AddressOf AutoTemporaryLogOutVisitorByHours)
            _autoTemporaryLogutByHoursThread.IsBackground = True
            _autoTemporaryLogutByHoursThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StartAutoLogoutByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StartAutoLogoutStaffByHours(ByVal globalSetting As SolveZoGlobalSettings)
        _globalSettings = globalSetting
        Try
            _autoLogutStaffByHoursThread = New System.Threading.Thread(AddressOf AutoLogOutStaffByHours)
            _autoLogutStaffByHoursThread.IsBackground = True
            _autoLogutStaffByHoursThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StartAutoLogoutStaffByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the flag shared by every loop, then aborts only the by-hours visitor thread.
    ''' </summary>
    Public Sub StopAutoLogoutByHours()
        _run = False
        Try
            If Not _autoLogutByHoursThread Is Nothing AndAlso _autoLogutByHoursThread.IsAlive Then
                _autoLogutByHoursThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StopAutoLogoutByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the other Stop methods: the shared flag ends all loops, and only the
    ''' temporary-logout thread is aborted.
    ''' </summary>
    Public Sub StopAutoTemporaryLogoutByHours()
        _run = False
        Try
            If Not _autoTemporaryLogutByHoursThread Is Nothing AndAlso _autoTemporaryLogutByHoursThread.IsAlive Then
                _autoTemporaryLogutByHoursThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StopAutotemporaryLogoutByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StopAutoLogoutStaffByHours()
        _run = False
        Try
            If Not _autoLogutStaffByHoursThread Is Nothing AndAlso _autoLogutStaffByHoursThread.IsAlive Then
                _autoLogutStaffByHoursThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "LogOutManager:StopAutoLogoutStaffByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub
#End Region

#Region "Private Interface"
    ' Auto Logout visitor 
    Private Sub AutoLogOutVisitorByHours()
        ' Closes each open visit at either the configured time of day on its login date or its
        ' valid-to time, whichever is earlier, or at an extended valid-to time when extra hours
        ' are configured. Visits are checked out only once that time has passed.
        Dim getListOptions As IVisitOccasionServices.GetListOptions
        Dim vol As BsOccasionGetList
        Dim services As ServiceSession
        Dim setValidToTimeToNull As String
        Dim setValidToTime As String
        Dim listVOL As List(Of VisitOccasion)
        'Check the globals.config for the defined timespan
        While _run
            Try
                SettingsManager.LoadGlobalSettings(_globalSettings)
                ' Needs both ForceManualLogOut and AutoLogoutVisitor; otherwise the loop only
                ' rechecks every 50 minutes.
                If _globalSettings.ForceManualLogOut AndAlso _globalSettings.AutoLogoutVisitor Then
                    SettingsManager.LoadLocalSettings(_localSettings)

                    getListOptions = New IVisitOccasionServices.GetListOptions()
                    ' Asks for visits not yet logged out; the loop below still checks LogoutTime
                    ' and LoginTime on each entry before acting.
                    getListOptions.DateFilter = IVisitOccasionServices.DateFilterType.AllNotLoggedOut
                    getListOptions.DateFilterFrom = DateTime.Now
                    getListOptions.Scope = IVisitOccasionServices.GetListOptions.ScopeType.All
                    vol = New BsOccasionGetList(_globalSettings.UserDefinedFields, getListOptions)
                    services = New ServiceSession()
                    services.ExecuteDataContextService(vol)
                    listVOL = vol.Result
                    setValidToTimeToNull = String.Empty
                    setValidToTime = String.Empty

                    ' These parameter names are handed to BsOccasionCheckOut together with the
                    ' logout and valid-to values they pair with.
                    setValidToTimeToNull = "@endtime"
                    setValidToTime = "@vaildtotime"

                    For Each vo As VisitOccasion In listVOL
                        If Not vo.LogoutTime.HasValue AndAlso vo.LoginTime.HasValue Then
                            ' The cutoff is the configured hour and minute on the login date, and
                            ' validTotime is ValidToTime with seconds dropped. Example: login at
                            ' 08:15, AutoLogoutVisitorAtTime 17:00 and ValidToTime 18:30:45 give
                            ' 17:00 and 18:30, and the earlier time, 17:00, becomes the logout
                            ' time below.
                            Dim autoLogutByHours = New DateTime(vo.LoginTime.Value.Year, vo.LoginTime.Value.Month, vo.LoginTime.Value.Day, _globalSettings.AutoLogoutVisitorAtTime.Hour, _globalSettings.AutoLogoutVisitorAtTime.Minute, 0)
                            Dim validTotime = New DateTime(vo.ValidToTime.Value.Year, vo.ValidToTime.Value.Month, vo.ValidToTime.Value.Day, vo.ValidToTime.Value.Hour, vo.ValidToTime.Value.Minute, 0)

                            ' When extra time is configured, the extended valid-to time replaces
                            ' the cutoff as well, so the comparison below always picks it.
                            If (_globalSettings.AutoLogoutVisitorAddValidToTime) Then
                                If _globalSettings.IsDefaultValidDaySameDay Then

                                    ' This branch keeps the seconds of ValidToTime. Example:
                                    ' adding 2 h to 18:30:45 gives 20:30:45, which is kept. Adding
                                    ' 6 h gives 00:30:45 on the next day, which is past 23:59 on
                                    ' the valid-to date and so is capped to 23:59.
                                    validTotime = vo.ValidToTime.Value

                                    validTotime = validTotime.AddHours(_globalSettings.AutoLogoutVisitorAddValidToTimeHours)
                                    validTotime = validTotime.AddMinutes(_globalSettings.AutoLogoutVisitorAddValidToTimeMinute)

                                    ' set validto same day
                                    Dim tempDate = New DateTime(vo.ValidToTime.Value.Year, vo.ValidToTime.Value.Month, vo.ValidToTime.Value.Day, 23, 59, 0)
                                    If validTotime > tempDate Then
                                        validTotime = tempDate
                                    End If
                                Else
                                    ' There is no same-day cap here, so the added hours can carry
                                    ' the time into a later day.
                                    validTotime = New DateTime(vo.ValidToTime.Value.Year, vo.ValidToTime.Value.Month, vo.ValidToTime.Value.Day, vo.ValidToTime.Value.Hour, vo.ValidToTime.Value.Minute, 0)
                                    validTotime = validTotime.AddHours(_globalSettings.AutoLogoutVisitorAddValidToTimeHours)
                                    validTotime = validTotime.AddMinutes(_globalSettings.AutoLogoutVisitorAddValidToTimeMinute)
                                End If

                                autoLogutByHours = validTotime
                                ' Writes the extended time back onto the visit so the checkout and
                                ' history services below receive it.
                                vo.ValidToTime.Value = validTotime
                                vo.LogoutTime.Value = validTotime
                            End If

                            ' Picks the earlier of the two times. After the extension branch both
                            ' are equal, so the extended time is used.
                            If (autoLogutByHours < validTotime) Then
                                vo.LogoutTime.Value = autoLogutByHours
                            Else
                                vo.LogoutTime.Value = validTotime
                            End If

                            ' Changes made to vo so far are sent to services only if the time
                            ' check below passes. Otherwise the visit is re-read and recomputed on
                            ' a later pass.
                            vo.CheckOutSource.Create(VisitOccasion.SourceType.AutoLogout.ToString(), String.Empty)
                            Dim checkOutSource As VisitOccasion.SourceInfo = vo.CheckOutSource

                            ' to avoid database has auto logoutime yesterday the user login today
                            If Now >= vo.LogoutTime.Value Then

                                ' The cleared prebooked time is carried into the history stamp
                                ' built from vo below.
                                vo.PrebookedTime.SetToNull()

                                ' Runs on the session created for this pass's list query, with the
                                ' visit number passed as text.
                                Dim bs As BsOccasionCheckOut = New BsOccasionCheckOut(setValidToTimeToNull, vo.LogoutTime.Value, setValidToTime, vo.ValidToTime.Value, checkOutSource, vo.ID.Number.ToString(), String.Empty)
                                services.ExecuteService(bs)

                                ' The history stamp is taken after the checkout, from the updated
                                ' vo.
                                Dim historyOccassion As BsOccsasionStampHistory = New BsOccsasionStampHistory(vo)
                                services.ExecuteService(historyOccassion)
                            End If
                        End If
                    Next
                    ' After a full pass the loop waits 50 minutes, so a visit whose logout time
                    ' falls during that wait is closed on the next pass, up to 50 minutes late.
                    System.Threading.Thread.Sleep(3000000)
                Else
                    System.Threading.Thread.Sleep(3000000)
                End If
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "LogOutManager:AutoLogOutVisitorByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                ' The abort exception is logged too. The runtime rethrows it at the end of the
                ' Catch, so skipping the sleep lets the thread end at once.
                If Not TypeOf ex Is System.Threading.ThreadAbortException Then
                    System.Threading.Thread.Sleep(3000000)
                End If
            End Try
        End While
    End Sub

    ' Temporary Auto Logout visitor 
    Private Sub AutoTemporaryLogOutVisitorByHours()
        ' Logs a visit out at the current time once the day's cutoff has passed while the visit is
        ' still inside its valid period. It needs TemporaryLogoutVisitor on top of the flags the
        ' full visitor loop needs, so both loops can act on the same open visits.
        Dim getListOptions As IVisitOccasionServices.GetListOptions
        Dim vol As BsOccasionGetList
        Dim services As ServiceSession
        Dim listVOL As List(Of VisitOccasion)
        'Check the globals.config for the defined timespan
        While _run
            Try
                SettingsManager.LoadGlobalSettings(_globalSettings)
                If _globalSettings.ForceManualLogOut AndAlso _globalSettings.AutoLogoutVisitor AndAlso _globalSettings.TemporaryLogoutVisitor Then
                    getListOptions = New IVisitOccasionServices.GetListOptions()
                    getListOptions.DateFilter = IVisitOccasionServices.DateFilterType.AllNotLoggedOut
                    getListOptions.DateFilterFrom = DateTime.Now
                    getListOptions.Scope = IVisitOccasionServices.GetListOptions.ScopeType.All
                    vol = New BsOccasionGetList(_globalSettings.UserDefinedFields, getListOptions)
                    services = New ServiceSession()
                    services.ExecuteDataContextService(vol)
                    listVOL = vol.Result

                    For Each vo As VisitOccasion In listVOL
                        If Not vo.LogoutTime.HasValue AndAlso vo.LoginTime.HasValue Then
                            Dim autoLogutByHours = New DateTime(vo.LoginTime.Value.Year, vo.LoginTime.Value.Month, vo.LoginTime.Value.Day, _globalSettings.AutoLogoutVisitorAtTime.Hour, _globalSettings.AutoLogoutVisitorAtTime.Minute, 0)
                            Dim validTotime = New DateTime(vo.ValidToTime.Value.Year, vo.ValidToTime.Value.Month, vo.ValidToTime.Value.Day, vo.ValidToTime.Value.Hour, vo.ValidToTime.Value.Minute, 0)

                            ' Unlike the full logout loop, this takes the later of the two times.
                            ' Example: a 17:00 cutoff and an 18:30 valid-to give 18:30, so at
                            ' 17:20 the test below holds and the visit is logged out at 17:20,
                            ' while at 19:00 nothing is done. With a 16:00 valid-to the later time
                            ' is the cutoff itself, so the test can never hold.
                            If (autoLogutByHours >= validTotime) Then
                                vo.LogoutTime.Value = autoLogutByHours
                            Else
                                vo.LogoutTime.Value = validTotime
                            End If

                            ' check time to set Temporary Logout
                            If Now > autoLogutByHours AndAlso Now < vo.LogoutTime.Value Then
                                ' This replaces the window end computed above, which served only
                                ' for the time test.
                                vo.LogoutTime.Value = DateTime.Now

                                vo.CheckOutSource.Create(VisitOccasion.SourceType.AutoLogout, "")
                                ' This service runs through its own Execute, while the history
                                ' stamp still goes through the session from the list query.
                                Dim bs As New BsOccasionUpdateLogOut(vo)
                                bs.Execute()


                                Dim historyOccassion As BsOccsasionStampHistory = New BsOccsasionStampHistory(vo)
                                services.ExecuteService(historyOccassion)
                            End If

                        End If
                    Next
                    System.Threading.Thread.Sleep(3000000)
                Else
                    System.Threading.Thread.Sleep(3000000)
                End If
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "LogOutManager:TemporaryLogOutVisitorByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                If Not TypeOf ex Is System.Threading.ThreadAbortException Then
                    System.Threading.Thread.Sleep(3000000)
                End If
            End Try
        End While
    End Sub

    ' Auto Logout staff
    Private Sub AutoLogOutStaffByHours()
        ' All staff checkouts are left to one bulk service; this loop only gates it on
        ' ForceManualLogOut and AutoLogoutStaff and paces it at 50 minutes.
        Dim services As ServiceSession
        'Check the globals.config for the defined timespan
        While _run
            Try
                SettingsManager.LoadGlobalSettings(_globalSettings)

                If _globalSettings.ForceManualLogOut AndAlso _globalSettings.AutoLogoutStaff Then
                    services = New ServiceSession()
                    Dim bs As New BsOccasionCheckOutStaffBulk()
                    services.ExecuteDataContextService(bs)

                    System.Threading.Thread.Sleep(3000000)
                Else
                    System.Threading.Thread.Sleep(3000000)
                End If
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "LogOutManager:AutoLogOutStaffByHours:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                If Not TypeOf ex Is System.Threading.ThreadAbortException Then
                    System.Threading.Thread.Sleep(3000000)
                End If
            End Try
        End While
    End Sub
#End Region

End Class
