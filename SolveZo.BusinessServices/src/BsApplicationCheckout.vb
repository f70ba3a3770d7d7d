' Signs out one or more visit occasions. It first sets each occasion's logout time, valid-to time
' and check-out source in memory, then writes the logout for all of their IDs in one bulk
' BsOccasionCheckOut call. After that it stamps history in bulk and, depending on the GDPR
' settings, makes old visitor data anonymous and deletes visitor history. LogoutTimeInfo picks the
' time used: the current time, the end of the login day, or a given time.
Imports SolveZo.BusinessObjects

Public Class BsApplicationCheckout
    Inherits Alnovik.BusinessServices.BusinessService

#Region "Private members"

    Private _occasionList As New List(Of VisitOccasion)
    Private _sourceType As VisitOccasion.SourceType
    Private _sets As SolveZoGlobalSettings
    Private _mGDPRSettings As SolveZo.BusinessObjects.GDPRSettings

    Private _logoutTimeInfo As New LogoutTimeInfo

#End Region

    Public StaffLogOutMessage As String = String.Empty
#Region "Construction"
    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings, ByVal mGDPRSettings As GDPRSettings)
        _sourceType = source
        _sets = sets
        _mGDPRSettings = mGDPRSettings
    End Sub
    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings, ByVal mGDPRSettings As GDPRSettings, ByVal timeInfo As LogoutTimeInfo)
        _sourceType = source
        _sets = sets
        _mGDPRSettings = mGDPRSettings
        _logoutTimeInfo = timeInfo
    End Sub
    ''' <summary>
    ''' Only this constructor seeds the list; with the other two, callers add occasions through
    ''' OccasionList, which returns the same list object.
    ''' </summary>
    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings, ByVal mGDPRSettings As GDPRSettings, ByVal occasion As VisitOccasion)
        Me.New(source, sets, mGDPRSettings)
        _occasionList.Add(occasion)
    End Sub

#End Region


    Public ReadOnly Property OccasionList() As System.Collections.Generic.List(Of VisitOccasion)
        Get
            Return _occasionList
        End Get
    End Property

    Public ReadOnly Property TimeInfo() As LogoutTimeInfo
        Get
            Return _logoutTimeInfo
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Dim localSettings As SolveZoLocalSettings = Nothing
        Dim localSettingsSession As New Alnovik.BusinessServices.ServiceSession
        Dim localSettingsGet As New BsLocalSettingsGet
        localSettingsSession.ExecuteDataContextService(localSettingsGet)
        localSettings = localSettingsGet.Result


        Dim strIDs As String = String.Empty
        ' Valid-to time is always one millisecond before the logout time, so the occasion is no
        ' longer valid at the moment of logout.
        For Each curOccasion As VisitOccasion In _occasionList
            Select Case _logoutTimeInfo.DateInfoType
                Case LogoutTimeInfo.LogoutTimeInfoType.UseCurrentTime
                    curOccasion.LogoutTime.Value = Date.Now
                    curOccasion.ValidToTime.Value = curOccasion.LogoutTime.Value.AddMilliseconds(-1)
                Case LogoutTimeInfo.LogoutTimeInfoType.UseEndOfLogInDate
                    With curOccasion.LoginTime.Value
                        ' For example, a login on any day with EndOfWorkDayHour 17 gives a logout
                        ' at 17:59:00 that day, and a valid-to time of 17:58:59.999.
                        curOccasion.LogoutTime.Value = New Date(.Year, .Month, .Day, _sets.EndOfWorkDayHour, 59, 0)
                    End With
                    curOccasion.ValidToTime.Value = curOccasion.LogoutTime.Value.AddMilliseconds(-1)
                Case LogoutTimeInfo.LogoutTimeInfoType.UseOtherTime
                    curOccasion.LogoutTime.Value = _logoutTimeInfo.OtherTime
                    curOccasion.ValidToTime.Value = curOccasion.LogoutTime.Value.AddMilliseconds(-1)
            End Select

            ' The UTC offset is taken from the local time zone at the logout time itself, so a
            ' daylight-saving change between login and logout is reflected.
            curOccasion.CheckOutSource.UTCTimeSpan = System.TimeZone.CurrentTimeZone.GetUtcOffset(curOccasion.LogoutTime.Value)
            curOccasion.CheckOutSource.Create(_sourceType, localSettings.Location)

            If strIDs = String.Empty Then
                strIDs += curOccasion.ID.Number.ToString
            Else
                strIDs += "," + curOccasion.ID.Number.ToString
            End If
        Next
        ' With no occasions nothing is written: the bulk checkout, history stamp and GDPR steps
        ' are all skipped.
        If strIDs = String.Empty Then
            Exit Sub
        End If

        Dim logoutTime As String = ""
        Dim validToTime As String = ""
        Dim myLogoutTime As Date = Now()
        Dim myValidToTime As Date = Now()
        Select Case _logoutTimeInfo.DateInfoType
            Case LogoutTimeInfo.LogoutTimeInfoType.UseCurrentTime
                logoutTime = "@endtime"
                validToTime = "@vaildtotime"
                myLogoutTime = System.DateTime.Now
                myValidToTime = System.DateTime.Now.AddMilliseconds(-1)
            Case LogoutTimeInfo.LogoutTimeInfoType.UseEndOfLogInDate
                ' This case computes the times in SQL from each row's starttime2 truncated to
                ' midnight, so each occasion uses its own login day. Hour 17 gives 17:59 for
                ' logout and 17:58:59.999 for valid-to, which matches the in-memory values above.
                logoutTime = " DATEADD(MINUTE,59,DATEADD(hh," & CStr(_sets.EndOfWorkDayHour) & ", DATEADD(dd, 0, DATEDIFF(dd, 0, starttime2))))"
                validToTime = " DATEADD(MINUTE,59,DATEADD(ms,-1, DATEADD(hh," & CStr(_sets.EndOfWorkDayHour) & ", DATEADD(dd, 0, DATEDIFF(dd, 0, starttime2)))))"
            Case LogoutTimeInfo.LogoutTimeInfoType.UseOtherTime
                logoutTime = "@endtime"
                validToTime = "@vaildtotime"
                myLogoutTime = _logoutTimeInfo.OtherTime
                myValidToTime = _logoutTimeInfo.OtherTime.AddMilliseconds(-1)
        End Select
        ' This occasion only serves to build one CheckOutSource that is shared by every ID in the
        ' bulk update.
        Dim vo As New VisitOccasion
        vo.CheckOutSource.Create(_sourceType, localSettings.Location)
        Dim req As New BsOccasionCheckOut(logoutTime, myLogoutTime, validToTime, myValidToTime, vo.CheckOutSource, strIDs, StaffLogOutMessage)
        session.ExecuteService(req)

        Dim req2 As New BsOccsasionStampHistoryBulk(strIDs)
        session.ExecuteService(req2)

        ' GDPR cleanup runs only after the checkout and history stamp, in the caller's session:
        ' anonymising by the configured day count, then deleting history when GDPR is activated.
        If _mGDPRSettings.IsAnonymousVisitorInfo = True Then
            Dim mBsOccasionMakeAnonymous As New BsOccasionMakeAnonymous(_mGDPRSettings.AnonymousVisitorInfoDays)
            session.ExecuteService(mBsOccasionMakeAnonymous)
        End If

        If _mGDPRSettings.GDPRActivated Then
            Dim del As New BsOccasionVisitorHistoryDelete()
            session.ExecuteDataContextService(del)
        End If

    End Sub

    Public Class LogoutTimeInfo

        Public Enum LogoutTimeInfoType
            UseCurrentTime
            UseEndOfLogInDate
            UseOtherTime
            ''' <summary>
            ''' This alias has the same value as UseCurrentTime, so the Select cases treat it as the
            ''' current time.
            ''' </summary>
            LogoutByAppTime = UseCurrentTime
        End Enum

        Public DateInfoType As LogoutTimeInfoType = LogoutTimeInfoType.UseCurrentTime
        ''' <summary>
        ''' Defaults to the moment this LogoutTimeInfo was created; it is used only with
        ''' UseOtherTime.
        ''' </summary>
        Public OtherTime As Date = Date.Now

    End Class

End Class
