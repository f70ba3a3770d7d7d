' Keeps cached counts of visits and related status values for the selected location, and uses them
' with the current user's rights to enable or disable the application's commands. Update is
' reached three ways: on the first read of any count property, after certain save or delete
' business services run, and on each timer tick while the application is active, through a
' background worker. Update calls ExecuteUpdate to query the counts, then sets each command's
' Enabled and Available state and raises StatusUpdated. The _isRunning flag makes a call that
' arrives while a pass is still running return at once.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices


Public Class StatusManager


#Region " ITEMS "

    ''' <summary>
    ''' The session passed is the one given to Update. It is Nothing for passes started by the timer
    ''' or by a property read.
    ''' </summary>
    Public Delegate Sub StatusUpdatedDelegate(ByVal session As ServiceSession)

    Public Event StatusUpdated As StatusUpdatedDelegate

    ''' <summary>
    ''' WithEvents lets _timer_Elapsed attach through its Handles clause. A System.Timers.Timer
    ''' raises Elapsed on a thread-pool thread.
    ''' </summary>
    Private WithEvents _timer As Timers.Timer

    ''' <summary>
    ''' -1 marks a count that has not been loaded yet. If the first query fails, the properties keep
    ''' returning -1, while SyncStatus starts at 0.
    ''' </summary>
    Private _activeVisitCount As Long = -1
    Private _todaysVisitCount As Long = -1
    Private _onHoldCount As Long = -1
    Private _onLunchCount As Long = -1
    Private _oldVisitCount As Long = -1
    Private _staffLoggedInCount As Long = -1
    Private _wifiCount As Long = -1
    Private _databaseApplicationBuildNo As Integer = -1
    Private _syncStatus As Long = 0

    ''' <summary>
    ''' _hasData turns true after the first query that returns, and nothing in this class sets it
    ''' back to false.
    ''' </summary>
    Private _hasData As Boolean = False
    Private _newData As Boolean = False
    Private _isRunning As Boolean = False
#End Region

#Region " CONTRUCTOR "

    ''' <summary>
    ''' freqSeconds is converted to milliseconds, so 30 gives a 30000 ms interval. The product is an
    ''' Integer, so freqSeconds must stay at or below 2147483.
    ''' </summary>
    Public Sub New(ByVal freqSeconds As Integer)


        ' Every service run through the service manager reaches OnServiceExecuted, which filters
        ' by service type.
        AddHandler Alnovik.BusinessServices.ServiceManager.Singleton.ServiceExecuted, AddressOf Me.OnServiceExecuted
        Me._timer = New Timers.Timer(freqSeconds * 1000)
        Me._timer.Enabled = True
    End Sub

#End Region


#Region " ANSWER SERVISE EXECUTED "

    Private Sub OnServiceExecuted(ByVal bs As BusinessService, ByVal session As ServiceSession)

        ' Only occasion saves, deletes and list saves, and global or local settings saves, trigger
        ' a refresh. These can change the counts or the settings that feed the query.
        If Not TypeOf bs Is BsOccasionSave AndAlso
           Not TypeOf bs Is BsOccasionDelete AndAlso
           Not TypeOf bs Is BsOccasionListSave AndAlso
           Not TypeOf bs Is BsGlobalSettingsSave AndAlso
           Not TypeOf bs Is BsLocalSettingsSave Then Exit Sub

        ' Passing the service's session makes the count query run in that same session.
        Me.Update(session)
    End Sub

#End Region

#Region " PROPERTIES "

    ''' <summary>
    ''' The first read of any count property runs Update synchronously on the caller's thread. Later
    ''' reads return the cached value, which only the timer or a matching service refreshes.
    ''' </summary>
    Public ReadOnly Property ActiveVisitCount As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._activeVisitCount
        End Get
    End Property

    Public ReadOnly Property TodaysVisitCount As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._todaysVisitCount
        End Get
    End Property

    Public ReadOnly Property OnHoldCount As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._onHoldCount
        End Get
    End Property

    Public ReadOnly Property OnLunchCount As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._onLunchCount
        End Get
    End Property

    Public ReadOnly Property OldVisitCount As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._oldVisitCount
        End Get
    End Property

    Public ReadOnly Property StaffLoggedInCount As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._staffLoggedInCount
        End Get
    End Property

    Public ReadOnly Property WifiCount As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._wifiCount
        End Get
    End Property

    Public ReadOnly Property SyncStatus As Long
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._syncStatus
        End Get
    End Property

    Public ReadOnly Property DatabaseApplicationBuildNo As Integer
        Get
            If Not Me._hasData Then Me.Update()
            Return Me._databaseApplicationBuildNo
        End Get
    End Property

#End Region

#Region " METHODS "

    ''' <summary>
    ''' Updates the status. MUST RUN WITHIN AN UI THREAD
    ''' </summary>
    Friend Sub Update(Optional ByVal session As ServiceSession = Nothing)
        ' A pass that arrives while another is running is dropped, not queued.
        If Me._isRunning Then Exit Sub

        Try
            Me._newData = False
            Me._isRunning = True
            Me.ExecuteUpdate(session)
            ' Set only after ExecuteUpdate returns, so a failing first query leaves the properties
            ' retrying on each read.
            Me._hasData = True
            Dim commands As SolveZoCommandManager = ManagerApplication.Singleton.Commands
            If Me._newData Then
                Dim isSuperUser As Boolean = ManagerApplication.Singleton.SelectedUser.IsSuperUser
                Dim userCommandList As AllowedCommandList = ManagerApplication.Singleton.AllowedUserCommandList

                ' These views need both a positive count and the matching right. For example, an
                ' active count of 0 disables ViewActiveVisits and ViewCheckOut even for a super
                ' user.
                commands.ViewActiveVisits.Enabled = Me._activeVisitCount > 0 AndAlso
                       (isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewSignInVisits))
                commands.ViewCheckOut.Enabled = Me._activeVisitCount > 0 AndAlso
                       (isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewSignOut))
                commands.ViewTodaysVisits.Enabled = Me._todaysVisitCount > 0 AndAlso
                       (isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewTodayVisits))
                commands.ViewOnLunch.Enabled = Me._onLunchCount > 0 AndAlso
                       (isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewTemperoryOutVisits))
                commands.ViewCheckOutOldVisits.Enabled = Me._oldVisitCount > 0 AndAlso
                       (isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewNotSignOutOldVisits))
                ' Staff logged-in view depends on the count alone, with no role check.
                commands.ViewStaffLoggedIn.Enabled = Me._staffLoggedInCount > 0

                'enable commands if allowed
                commands.ViewCheckIn.Enabled = isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.SignIn)
                commands.ViewVisitorList.Enabled = isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewVisitors)
                commands.ViewSearchPage.Enabled = isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnableSearch)
                ' The settings panel opens for a super user or when the user has at least one
                ' admin command.
                commands.ViewSettingsPanel.Enabled = isSuperUser OrElse ManagerApplication.Singleton.AllowedAdminCommandList.Count > 0
                commands.ViewReportPage.Enabled = isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewStatistic)
                commands.ViewCheckInOnHold.Enabled = isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit)
                ' On-hold visits, quick add group and visitor import each need PrebookVisit plus
                ' their own specific right.
                commands.ViewOnHoldVisits.Enabled = isSuperUser OrElse (userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit) AndAlso
                   userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewPrebookedVisits))
                commands.QuickAddGroup.Enabled = isSuperUser OrElse (userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit) AndAlso
                   userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.QuickAddGroup))
                commands.ViewImportVisitorList.Enabled = isSuperUser OrElse (userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit) AndAlso
                   userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ImportVisitors))
                commands.ViewImportPrebookedList.Enabled = isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit)
                commands.PrintCurrentPage.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnablePrint)

                ' Handlers receive Update's original argument, not the session ExecuteUpdate may
                ' have created, since that parameter is passed ByVal.
                RaiseEvent StatusUpdated(session)
            End If
            ' Availability follows the current settings and is set on every pass that completes
            ' without an exception.
            commands.ViewCheckOutOldVisits.Available = ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut
            commands.ViewStaffLoggedIn.Available = ManagerApplication.Singleton.LocalSettings.ActivateStaffModule
        Catch ex As Exception
        Finally
            ' The Finally clears the guard even after an exception. The Catch ends the pass
            ' without rethrowing, so the earlier cached values and command states stay in place.
            Me._isRunning = False
        End Try
    End Sub

    ''' <summary>
    ''' Updates the status skipping all checks.
    ''' </summary>
    Private Sub ExecuteUpdate(Optional ByVal session As ServiceSession = Nothing)
        ' A fresh session is used when the caller supplied none.
        If session Is Nothing Then session = New ServiceSession
        Dim isSuperUser As Boolean = ManagerApplication.Singleton.SelectedUser.IsSuperUser
        Dim userCommandList As AllowedCommandList = ManagerApplication.Singleton.AllowedUserCommandList

        Dim param As New IVisitOccasionServices.GetVisitStatusCountOptions()
        param.LocationID = ManagerApplication.Singleton.SelectedLocationID
        param.ManualLogout = ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut
        param.IsViewTodaysPrebooked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewTodaysPrebooked
        ' Or evaluates both settings. If either security module is active, the remembered view
        ' options apply; otherwise prebooked visits are counted and pre-registered visits are not.
        If ManagerApplication.Singleton.LocalSettings.ActivateGetPinCodeSecurityModule Or
            ManagerApplication.Singleton.LocalSettings.ActivateCourierSecurityModule Then

            param.IsViewPrebookedVisit = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPrebookedVisit
            param.IsViewPreRegisteredVisit = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPreRegisteredVisit

        Else
            param.IsViewPrebookedVisit = True
            param.IsViewPreRegisteredVisit = False
        End If

        ' Super users and holders of MakeNotValidatedPrebookingsVisible count all prebookings;
        ' everyone else counts only validated ones.
        If isSuperUser OrElse userCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.MakeNotValidatedPrebookingsVisible) Then
            param.PrebookScope = IVisitOccasionServices.GetVisitStatusCountOptions.PrebookQueryScopeValue.All
        Else
            param.PrebookScope = IVisitOccasionServices.GetVisitStatusCountOptions.PrebookQueryScopeValue.OnlyValidated
        End If

        Dim bs As New BsOccasionGetVisitStatusCount(param)
        ' The service runs through the session's data context, and its Result is read only after
        ' this call returns.
        session.ExecuteDataContextService(bs)
        Dim r As VisitStatusCounts = bs.Result
        Me._activeVisitCount = r.ActiveVisitCount
        Me._todaysVisitCount = r.TodaysVisitCount
        ' The on-hold count comes from PrebookVisitCount, and the on-lunch count comes from
        ' TempLogoutCount.
        Me._onHoldCount = r.PrebookVisitCount
        Me._onLunchCount = r.TempLogoutCount
        Me._oldVisitCount = r.OldVisitCount
        Me._staffLoggedInCount = r.StaffLoggedInCount
        Me._wifiCount = r.WifiCount
        Me._syncStatus = r.SyncStatus
        Me._databaseApplicationBuildNo = r.ApplicationBuildNo
        ' Set last, so any exception thrown by the query or by reading the result leaves _newData
        ' false.
        Me._newData = True
    End Sub

#End Region

#Region " timer"


    Private Sub _timer_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs) Handles _timer.Elapsed
        Dim ApplicationIsActivated As Boolean = Helpers.ApplicationIsActivated()
        ' Ticks are ignored while none of this program's windows is the active one. Otherwise
        ' each tick starts a new worker.
        If ApplicationIsActivated Then
            ' Each tick gets its own worker, so Update runs off the timer thread. Overlapping
            ' ticks are held back only by _isRunning.
            Dim wk As New System.ComponentModel.BackgroundWorker()
            AddHandler wk.DoWork, AddressOf WorkerUpdate
            wk.RunWorkerAsync()
        End If
    End Sub
    Private Sub WorkerUpdate(sender As Object, args As System.ComponentModel.DoWorkEventArgs)

        ' Runs without a session, so ExecuteUpdate creates one and StatusUpdated handlers receive
        ' Nothing.
        Update()

    End Sub

#End Region

End Class
