Imports System.Reflection
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Base class of the SolveZo programs (Manager, Visitor kiosk, Scanner, Time report). Run shows
''' the splash, loads the provider and the settings, signs the user in, creates the main form
''' and starts the background services through the Run* steps that each program overrides.
''' </summary>
Public MustInherit Class SolveZoApplicationBase
    Inherits CommonApplication

    Public Enum ApplicationBrands
        SolveZo
        ConnectVisit
        ConnectVisitChina
        EasyVisit
        VisitMe
        ACS
        CNV
        EV
        VRF
        FentaRia
        MitaVo
        ZalsaTo
    End Enum

    ''' <summary>
    ''' The provider assembly the settings name; the setup wizard offers the provider types of
    ''' its IProviderFactory.
    ''' </summary>
    Private Const PROVIDER_ASSEMBLY As String = "SolveZo.Provider.MsSqlServer.dll"

    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    Private _gdprSettings As GDPRSettings
    Private _selectedUser As User
    Private _selectedLocationID As Long
    Private _allowedUserCommandList As New AllowedCommandList
    Private _allowedAdminCommandList As New AllowedCommandList
    Private _allowedLocationList As New AllowedLocationList
    Private _lists As New ApplicationLists
    Private _splash As SplashUI

    ''' <summary>
    ''' Module flags of the licence. RegistrationUI.CheckModulActivated sets them from the
    ''' stored licence; without a valid licence every module stays off.
    ''' </summary>
    Friend Modules As New List(Of String)
    Friend Brand As ApplicationBrands = ApplicationBrands.SolveZo

    Public Event GlobalSettingsUpdated()

#Region " Background services "
    Public AutoLogoutService As New LogOutManager
    Public AutoDeleteOlderPrebookedService As New DeleteOlderPrebookedService
    Public AutoMakeAnonymousVisitorInfoService As New MakeAnonymousVisitorInfo
    Public AutoSendPrebookMessageService As New SendPrebookMessage
    Public AutoAssignAccessGroupRightsTOHost As New AssignAccessGroupRightsToHost
    Public AutoDeleteOlderLogsFiles As New DeleteOlderLogs
    Public AutoDeleteVirtualCardRemoveAccessGroupRightsFromCard As New DeleteVirtualCardRemoveAccessGroupRightFromPhysicalCard
    Public AutoImportAccessGroupRights As New ImportAccessGroupRights
    Public AutoSendSignOutMessage As New SendSignInOutMessageService(False)
    Public AutoSendSignInMessage As New SendSignInOutMessageService(True)
    Public AutoImportHostFromTextFile As New ImportHostListManager
    Public AutoPreventSolveZoUpdate As New PreventSolveZoUpdateService
    Public CloudSync As New CloudSynchronization
    Public AsyncCleanup As New AsyncCleanupService
    Public DirectoryImportService As New DirectoryService
    Public SqlHostImportService As New ImportHostSqlMangerService
    Public WebApiHostImportService As New ImportHostWebApiManagerService
    Public VisitorHistoryManagerService As New VisitorHistoryManagerService
    Public StartScannerAppService As New StartScannerApp
#End Region

    Public Shared Shadows ReadOnly Property Singleton() As SolveZoApplicationBase
        Get
            Return TryCast(CommonApplication.Singleton, SolveZoApplicationBase)
        End Get
    End Property

#Region " Run "

    ''' <summary>
    ''' Shows the splash while the provider, the settings and the login load; the splash closes
    ''' when the main form is shown, or when Run gives up.
    ''' </summary>
    Public Overrides Sub Run(ByVal args() As String)
        _splash = New SplashUI(ApplicationBrandName, GetSplashStatus())
        _splash.Show()
        _splash.Refresh()
        Try
            MyBase.Run(args)
        Finally
            HideSS()
        End Try
    End Sub

    Protected Overrides Function OnProviderLoaded() As Boolean
        ' The global settings are brought up to the program's version first; a new database gets
        ' its default visitor-screen languages here.
        Dim update As New BsGlobalSettingsUpdate
        update.ExecuteNonSession()
        _globalSettings = update.Result
        SettingsManager.LoadGlobalSettings(_globalSettings)
        SettingsManager.LoadLocalSettings(_localSettings)
        SettingsManager.LoadGDPRSettings(_gdprSettings)
        If _localSettings IsNot Nothing Then
            _selectedLocationID = _localSettings.LocationId
            Dim strings As ManagerResources = TryCast(Resources, ManagerResources)
            If strings IsNot Nothing Then
                strings.ActivateManagerLanguage(If(_localSettings.LanguageUseWindows, strings.GetRegionalOptionsLanguage(), _localSettings.LanguageSpecificShortName))
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Starts the background services in the order of the Run* steps, then the scanner program.
    ''' </summary>
    Protected Overrides Sub OnMainFormCreated()
        AddHandler MainForm.Shown, Sub(sender As Object, e As EventArgs) HideSS()
        RunAutoLogoutService()
        RunAutoLogoutByHoursService()
        RunAutoTemporaryLogoutByHoursService()
        RunAutoLogoutStaffByHoursService()
        RunDeleteOlderPrebookedByDays()
        RunMakeAnonymousVisitorInfo()
        RunSendPrebookedMessage()
        RunAssignAccessGroupRightsToHost()
        RunDeleteOlderLogFiles()
        RunDeleteVirtualCardRemoveAccessGroupRightsFromCard()
        RunImportAccessGroupRights()
        RunSendSignOutMessage()
        RunSendSignInMessage()
        RunImportHostFromTextFile()
        RunPreventSolveZoUpdate()
        RunCloudSync()
        RunAsyncCleanup()
        RunDirectoryImportService()
        RunSqlHostImportService()
        RunWebApiHostImportService()
        RunVisitorHistoryManagerService()
        AttachSkypeAPI()
        StartScannerAppIfNotRunning()
    End Sub

    Public Overridable Function GetSplashStatus() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Closes the splash screen, if it is still open.
    ''' </summary>
    Public Sub HideSS()
        If _splash IsNot Nothing Then
            _splash.Close()
            _splash = Nothing
        End If
    End Sub

    Public Overrides ReadOnly Property ApplicationShortName() As String
        Get
            Return "SolveZo"
        End Get
    End Property

    ''' <summary>
    ''' The provider types come from the provider assembly in the program's folder.
    ''' </summary>
    Protected Overrides Function CreateProviderFactory() As IProviderFactory
        Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, PROVIDER_ASSEMBLY)
        For Each t As Type In Assembly.LoadFrom(file).GetExportedTypes()
            If GetType(IProviderFactory).IsAssignableFrom(t) AndAlso Not t.IsAbstract Then
                Return CType(Activator.CreateInstance(t), IProviderFactory)
            End If
        Next
        Return Nothing
    End Function

    Public Overridable Sub RunAutoLogoutService()
    End Sub
    Public Overridable Sub RunAutoLogoutByHoursService()
    End Sub
    Public Overridable Sub RunAutoTemporaryLogoutByHoursService()
    End Sub
    Public Overridable Sub RunAutoLogoutStaffByHoursService()
    End Sub
    Public Overridable Sub RunDeleteOlderPrebookedByDays()
    End Sub
    Public Overridable Sub RunMakeAnonymousVisitorInfo()
    End Sub
    Public Overridable Sub RunSendPrebookedMessage()
    End Sub
    Public Overridable Sub RunAssignAccessGroupRightsToHost()
    End Sub
    Public Overridable Sub RunDeleteOlderLogFiles()
    End Sub
    Public Overridable Sub RunDeleteVirtualCardRemoveAccessGroupRightsFromCard()
    End Sub
    Public Overridable Sub RunImportAccessGroupRights()
    End Sub
    Public Overridable Sub RunSendSignOutMessage()
    End Sub
    Public Overridable Sub RunSendSignInMessage()
    End Sub
    Public Overridable Sub RunImportHostFromTextFile()
    End Sub
    Public Overridable Sub RunPreventSolveZoUpdate()
    End Sub
    Public Overridable Sub RunCloudSync()
    End Sub
    Public Overridable Sub RunAsyncCleanup()
    End Sub
    Public Overridable Sub RunDirectoryImportService()
    End Sub
    Public Overridable Sub RunSqlHostImportService()
    End Sub
    Public Overridable Sub RunWebApiHostImportService()
    End Sub
    Public Overridable Sub RunVisitorHistoryManagerService()
    End Sub
    Public Overridable Sub AttachSkypeAPI()
    End Sub
    Public Overridable Sub StartScannerAppIfNotRunning()
    End Sub

#End Region

#Region " Settings "

    Public ReadOnly Property GlobalSettings() As SolveZoGlobalSettings
        Get
            Return _globalSettings
        End Get
    End Property

    Public ReadOnly Property LocalSettings() As SolveZoLocalSettings
        Get
            Return _localSettings
        End Get
    End Property

    Public ReadOnly Property GDPRSettings() As GDPRSettings
        Get
            Return _gdprSettings
        End Get
    End Property

    ''' <summary>
    ''' Loads the global settings again when another PC has saved them since they were loaded.
    ''' True when they were reloaded.
    ''' </summary>
    Public Function ReloadGlobalSettingsIfNeeded() As Boolean
        Dim current As SolveZoGlobalSettings = _globalSettings
        SettingsManager.LoadGlobalSettings(_globalSettings)
        If current Is _globalSettings Then Return False
        RaiseEvent GlobalSettingsUpdated()
        Return True
    End Function

    Public Function ReloadLocalSettingsIfNeeded() As Boolean
        Dim current As SolveZoLocalSettings = _localSettings
        SettingsManager.LoadLocalSettings(_localSettings)
        Return current IsNot _localSettings
    End Function

    Public Function ReloadGDPRSettingsIfNeeded() As Boolean
        Dim current As GDPRSettings = _gdprSettings
        SettingsManager.LoadGDPRSettings(_gdprSettings)
        Return current IsNot _gdprSettings
    End Function

    ''' <summary>
    ''' Takes settings the caller has saved.
    ''' </summary>
    Public Sub SetNewGlobalSettings(ByVal settings As SolveZoGlobalSettings)
        _globalSettings = settings
        RaiseEvent GlobalSettingsUpdated()
    End Sub

    Public Sub SetNewLocalSettings(ByVal settings As SolveZoLocalSettings)
        _localSettings = settings
    End Sub

#End Region

#Region " User, location and lists "

    Public ReadOnly Property SelectedUser() As User
        Get
            Return _selectedUser
        End Get
    End Property

    ''' <summary>
    ''' Signs the user in and loads the commands and locations the user may use.
    ''' </summary>
    Public Sub SetSelectedUser(ByVal user As User)
        _selectedUser = user
        _allowedUserCommandList = GetAllowedCommandList(user, "__user")
        _allowedAdminCommandList = GetAllowedCommandList(user, "__admin")
        _allowedLocationList = GetAllowedLocationList(user)
        ' The signed-in user may use the locations of the user's groups too. A superuser, and a user
        ' whose scope names no location, may use every location.
        For Each grp As Group In GetAllowedGroupList(user)
            _allowedLocationList.AddRange(GetAllowedLocationList(grp).Where(Function(l) Not _allowedLocationList.IsLocationAllowed(l)).ToList())
        Next
        If user.IsSuperUser OrElse _allowedLocationList.Count = 0 Then
            _allowedLocationList.AddRange(GetLocations().Where(Function(l) Not _allowedLocationList.IsLocationAllowed(l)).ToList())
        End If
        CommandManagerBase.WriteUserLog(user, UserLog.UserLogActions.UserLogin, UserLog.UserLogTypes.User, "user", user.ID.Number, user.UserName)
    End Sub

    Public ReadOnly Property SelectedLocationID() As Long
        Get
            Return _selectedLocationID
        End Get
    End Property

    Public Sub SetSelecteLocationID(ByVal locationID As Long)
        _selectedLocationID = locationID
    End Sub

    Public ReadOnly Property AllowedUserCommandList() As AllowedCommandList
        Get
            Return _allowedUserCommandList
        End Get
    End Property

    Public ReadOnly Property AllowedAdminCommandList() As AllowedCommandList
        Get
            Return _allowedAdminCommandList
        End Get
    End Property

    Public ReadOnly Property AllowedLocationList() As AllowedLocationList
        Get
            Return _allowedLocationList
        End Get
    End Property

    Public ReadOnly Property Lists() As ApplicationLists
        Get
            Return _lists
        End Get
    End Property

    Public Function GetAllowedCommandList(ByVal user As User, ByVal roleCommandType As String) As AllowedCommandList
        Dim service As New BsUserRoleCommandGetAllowedCommandList(user, roleCommandType)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetAllowedCommandList(ByVal group As Group, ByVal roleCommandType As String) As AllowedCommandList
        Dim service As New BsGroupRoleCommandGetAllowedCommandList(group, roleCommandType)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetAllowedLocationList(ByVal user As User) As AllowedLocationList
        Dim service As New BsUserLocationGetAllowedLocationList(user)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetAllowedLocationList(ByVal group As Group) As AllowedLocationList
        Dim service As New BsGroupLocationGetAllowedLocationList(group)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetAllowedGroupList(ByVal user As User) As AllowedGroupList
        Dim service As New BsUserGroupGetAllowedGroupList(user)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetAllowedUserList(ByVal group As Group) As AllowedUserList
        Dim service As New BsUserGroupGetAllowedUserList(group)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetLocations() As Location.List
        Dim service As New BsLocationGetList()
        service.Execute()
        Return service.Result
    End Function

    Public Function GetGroups() As Group.List
        Dim service As New BsGroupGetList()
        service.Execute()
        Return service.Result
    End Function

    Public Function GetUsers() As User.List
        Dim service As New BsUserGetList()
        service.Execute()
        Return service.Result
    End Function

    Public Function GetHostList() As Host.List
        Return _lists.GetHostList(True, Nothing)
    End Function

#End Region

#Region " Brand and licence modules "

    Public ReadOnly Property ApplicationBrand() As ApplicationBrands
        Get
            Return Brand
        End Get
    End Property

    Public ReadOnly Property ApplicationBrandName() As String
        Get
            Return Brand.ToString()
        End Get
    End Property

    Public ReadOnly Property VersionInfo() As String
        Get
            Return Application.ProductVersion
        End Get
    End Property

    Private Function IsModuleActivated(ByVal name As String) As Boolean
        Return Modules.Contains(name)
    End Function

    Public ReadOnly Property IsWebSignInActivated() As Boolean
        Get
            Return IsModuleActivated("WebSignIn")
        End Get
    End Property

    Public ReadOnly Property IsTimeReportActivated() As Boolean
        Get
            Return IsModuleActivated("TimeReport")
        End Get
    End Property

    Public ReadOnly Property IsBewatorActivated() As Boolean
        Get
            Return IsModuleActivated("Bewator")
        End Get
    End Property

    Public ReadOnly Property IsWIFIActivated() As Boolean
        Get
            Return IsModuleActivated("WIFI")
        End Get
    End Property

    Public ReadOnly Property IsSMSActivated() As Boolean
        Get
            Return IsModuleActivated("SMS")
        End Get
    End Property

    Public ReadOnly Property IsStaffClockActivated() As Boolean
        Get
            Return IsModuleActivated("StaffClock")
        End Get
    End Property

#End Region

End Class
