' Hosts the manager program: Main builds the application object and runs it, logging any exception
' to the Windows event log. The constructor installs the command manager, resources, a status
' manager and local user settings, and attaches handlers to the base page manager. TryToLoginUser
' chooses a startup user: a superuser when no users exist, then the Windows account, then a login
' dialog. Most Run overrides start a shared background service only when the global SyncPcName
' equals this computer's name, so those jobs run on one machine. Before pages are shown, global
' settings are reloaded, and setting pages can be locked behind an admin password.
Imports System.Threading.Thread
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SX


Public Class ManagerApplication : Inherits SolveZoApplicationBase

    ''' <summary>
    ''' Built in the constructor with a refresh interval of STATUSMANAGER_FREQ_SECONDS and exposed
    ''' through Status.
    ''' </summary>
    Private _statusMngr As StatusManager

    Private _localUserSets As SolveZoLocalUserSettings
    Private WithEvents _pageMngrEvents As PageManager 'This is used to add event handlers to the passed page manager - it does not create a new one

    ''' <summary>
    ''' Passed to the StatusManager constructor, so the status manager works on a 3-second interval.
    ''' </summary>
    Private Const STATUSMANAGER_FREQ_SECONDS As Integer = 3

    <System.STAThread()> _
    Public Shared Sub Main(ByVal args() As String)
        Try
            Dim appBase As New ManagerApplication()
            appBase.Run(args)
        Catch ex As System.Exception
            LogEvent.AddEventLog("ManagerApplication:Main", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a user is selected or the dialog is confirmed, and False only when the
    ''' login dialog is cancelled.
    ''' </summary>
    Public Overrides Function TryToLoginUser() As Boolean
        Dim _bsGetSystemActiveUserCount As New BsUserGetSystemUserCount()

        _bsGetSystemActiveUserCount.Execute()

        ' With zero users in the system, a new User flagged IsSuperUser is selected and login
        ' succeeds without any prompt or credential check.
        If _bsGetSystemActiveUserCount.Result = 0 Then
            Dim u As New User

            u.IsSuperUser = True
            SetSelectedUser(u)
            Return True
        End If

        Dim userName As String = Environment.UserName
        Dim logged As Boolean = False

        'Try to login automatically as NT logged user
        If Not My.Computer.Keyboard.CtrlKeyDown Then
            If userName <> String.Empty Then
                ' Looks the user up by the Windows account name with an empty password string.
                Dim service As New BsGetLoginUser(userName, "", True, Singleton.GlobalSettings)
                With New ServiceSession
                    .ExecuteDataContextService(service)
                    Dim loggedUser As User = service.Result

                    ' A Nothing result means no match, so control falls through to the login
                    ' dialog.
                    If loggedUser Is Nothing Then
                        logged = False
                    Else
                        SetSelectedUser(loggedUser)
                        logged = True
                        Return True
                    End If
                End With
            End If
        End If

        If Not logged Then
            Dim dlg As New LoginUI

            ' Any dialog result other than Cancel counts as a successful login; this method does
            ' not call SetSelectedUser on that path.
            If dlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
            logged = True
        End If

        Return logged

    End Function

    Public Overrides Function GetSplashStatus() As String
        Return Singleton.Resources.Strings.ManagerApplication_SplashStatus
    End Function

    Public Overrides Sub RunAutoLogoutService()
        ' When SyncPcName is set to some other machine's name, this call does nothing here; the
        ' same guard is repeated in most of the Run overrides below.
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoLogoutService.StartAutoLogout(Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunAutoLogoutByHoursService()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoLogoutService.StartAutoLogoutByHours(Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunAutoTemporaryLogoutByHoursService()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoLogoutService.StartAutoTemporaryLogoutByHours(Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunAutoLogoutStaffByHoursService()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoLogoutService.StartAutoLogoutStaffByHours(Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunDeleteOlderPrebookedByDays()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoDeleteOlderPrebookedService.StartMe(Singleton.GDPRSettings)
        End If
    End Sub

    Public Overrides Sub RunMakeAnonymousVisitorInfo()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoMakeAnonymousVisitorInfoService.StartMe(Singleton.GDPRSettings)
        End If
    End Sub

    Public Overrides Sub RunSendPrebookedMessage()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoSendPrebookMessageService.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings)
        End If
    End Sub

    Public Overrides Sub RunAssignAccessGroupRightsToHost()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoAssignAccessGroupRightsTOHost.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings)
        End If
    End Sub

    ''' <summary>
    ''' Unlike most Run overrides, log-file cleanup starts on every machine, with no SyncPcName
    ''' check.
    ''' </summary>
    Public Overrides Sub RunDeleteOlderLogFiles()
        Singleton.AutoDeleteOlderLogsFiles.StartMe()
    End Sub

    Public Overrides Sub RunDeleteVirtualCardRemoveAccessGroupRightsFromCard()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoDeleteVirtualCardRemoveAccessGroupRightsFromCard.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings)
        End If
    End Sub

    Public Overrides Sub RunImportAccessGroupRights()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoImportAccessGroupRights.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings, Singleton.Resources.Strings.HostMessagingSettingsUI_NoAccess)
        End If
    End Sub

    Public Overrides Sub RunSendSignOutMessage()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoSendSignOutMessage.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings)
        End If
    End Sub

    Public Overrides Sub RunSendSignInMessage()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoSendSignInMessage.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings)
        End If
    End Sub

    Public Overrides Sub RunImportHostFromTextFile()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoImportHostFromTextFile.StartMe(Singleton.LocalSettings, True)
        End If
    End Sub

    Public Overrides Sub RunPreventSolveZoUpdate()
        ' Runs on every machine with the fixed argument 23345.
        Singleton.AutoPreventSolveZoUpdate.StartMe(23345)
    End Sub

    Public Overrides Sub RunCloudSync()
        ' Starts on every machine, passing the global settings and the literal "manager".
        Singleton.CloudSync.StartMe(Singleton.GlobalSettings, "manager")
    End Sub

    Public Overrides Sub RunAsyncCleanup()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AsyncCleanup.StartMe(Singleton.GlobalSettings)
        End If
    End Sub
    Public Overrides Sub RunDirectoryImportService()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.DirectoryImportService.Start(True, Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunSqlHostImportService()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.SqlHostImportService.Start(True, Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunWebApiHostImportService()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.WebApiHostImportService.Start(True, Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunVisitorHistoryManagerService()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.VisitorHistoryManagerService.Start(True, Singleton.GDPRSettings)
        End If
    End Sub

    Public Overrides Sub StartScannerAppIfNotRunning()
        ' Has no SyncPcName check, so it starts the scanner app service on any machine with local
        ' settings.
        Singleton.StartScannerAppService.StartMe(Singleton.LocalSettings)
    End Sub

    ''' <summary>
    ''' Commands and Resources are set on the base before anything reads them through the shadowed
    ''' typed properties below. Assigning MyBase.Pages to the WithEvents field attaches the Handles
    ''' methods to the existing page manager instead of creating one.
    ''' </summary>
    Public Sub New()
        MyBase.Commands = New SolveZoCommandManager
        MyBase.Resources = New ManagerResources
        _statusMngr = New StatusManager(STATUSMANAGER_FREQ_SECONDS)
        ' Local user settings are loaded once here and kept for the life of the application.
        _localUserSets = SolveZoLocalUserSettings.Load()
        _pageMngrEvents = MyBase.Pages        'Add handler for our -unique- page manager instance
    End Sub

    Public ReadOnly Property Status() As StatusManager
        Get
            Return _statusMngr
        End Get
    End Property

    Public Shared Shadows ReadOnly Property Singleton() As ManagerApplication
        Get
            ' Casts the framework's shared instance; it throws InvalidCastException when that
            ' instance is not a ManagerApplication, so check SingletonAvailable first when that
            ' can happen.
            Return DirectCast(Alnovik.ApplicationFramework.CommonApplication.Singleton, ManagerApplication)
        End Get
    End Property

    Public Shared Shadows ReadOnly Property SingletonAvailable() As Boolean
        Get
            ' Returns False when no instance is set or the instance is another application type,
            ' and never throws.
            Return (TypeOf (Alnovik.ApplicationFramework.CommonApplication.Singleton) Is ManagerApplication)
        End Get
    End Property

    Public ReadOnly Property LocalUserSettings() As SolveZoLocalUserSettings
        Get
            Return _localUserSets
        End Get
    End Property

    Public Shadows ReadOnly Property Commands() As SolveZoCommandManager
        Get
            ' Throws InvalidCastException if the base manager was replaced by another type;
            ' the constructor sets a SolveZoCommandManager.
            Return DirectCast(MyBase.Commands, SolveZoCommandManager)
        End Get
    End Property

    Public Shadows ReadOnly Property Resources() As ManagerResources
        Get
            Return DirectCast(MyBase.Resources, ManagerResources)
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the same base MainForm slot as RegistartionForm, so setting one replaces
    ''' the other.
    ''' </summary>
    Public Shadows Property MainForm() As MainUI
        Get
            Return DirectCast(MyBase.MainForm, MainUI)
        End Get
        Set(ByVal value As MainUI)
            MyBase.MainForm = value
        End Set
    End Property

    Public Shadows Property RegistartionForm() As RegistrationUI
        Get
            ' DirectCast throws when the stored form is a MainUI rather than a RegistrationUI.
            Return DirectCast(MyBase.MainForm, RegistrationUI)
        End Get
        Set(ByVal value As RegistrationUI)
            MyBase.MainForm = value
        End Set
    End Property
    ''' <summary>
    ''' Builds a new MainUI on each call and neither stores it nor sets it as MainForm.
    ''' </summary>
    Public Function RetMain() As Form

        Dim f As New MainUI()
        Return f
    End Function


    ''' <summary>
    ''' Each call returns a fresh MainUI.
    ''' </summary>
    Protected Overrides Function CreateNewMainDialog() As Form
        Return New MainUI
    End Function

    ''' <summary>
    ''' Runs each time the page manager is about to show a page; the reload result is ignored.
    ''' </summary>
    Private Sub _pageMngrEvents_BeforePageShown(ByVal page As PageManager.IPage) Handles _pageMngrEvents.BeforePageShown
        'Reload global settings if another copy of SolveZo has changed then - do NOT do on this
        'event on DCP as it makes everything incredibly slow!
        If MyBase.ReloadGlobalSettingsIfNeeded() Then
        End If
    End Sub
    ' If another copy of SolveZo has modified GlobalSettings, it loads from the server
    ' and then sets the page's IsAuthorized property
    Private Sub _pageMngrEvents_SecurityPageCheck(ByVal page As PageManager.ISettingPage) Handles _pageMngrEvents.SecurityPageCheck
        ' Reload first so an admin password changed by another copy of SolveZo applies before
        ' the check.
        Singleton.ReloadGlobalSettingsIfNeeded()

        Dim settings As SolveZoGlobalSettings = Singleton.GlobalSettings

        ' With an admin password set, the Password dialog is shown with the stored password and
        ' its result decides IsAuthorized; without one, every setting page is authorized.
        If settings.IsAdminPassword Then
            Dim dlg As New Password

            dlg.ShowDialog(settings.AdminPassword)
            page.IsAuthorized = dlg.IsAuthorized()
        Else
            page.IsAuthorized = True
        End If
    End Sub

End Class
