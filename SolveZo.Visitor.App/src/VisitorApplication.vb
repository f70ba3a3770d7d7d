' Entry point and application object for the visitor kiosk program. Main builds a
' VisitorApplication and hands control to the framework's Run; any exception escaping startup is
' written to the event log and the process exits. The constructor fills the base class's Commands
' and Resources slots with concrete types, and the shadowed accessors cast them back. The override
' hooks start background services, and most of them do so only when GlobalSettings.SyncPcName
' equals this computer's name, so on other machines those jobs are skipped.
Imports SolveZo.Common
Imports Alnovik.BusinessServices

Public Class VisitorApplication
    Inherits SolveZoApplicationBase

    <STAThread()> _
    Public Shared Sub Main(args() As String)
        Try
            Dim app As VisitorApplication = New VisitorApplication
            app.Run(args)
        Catch ex As Exception
            ' Only the exception message is logged, with no stack trace, under source "SolveZo"
            ' and event id 0.
            LogEvent.AddEventLog("VisitorApplication:Main", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            ' Exit code 0 is returned here, the same code a normal return from Main gives.
            Environment.Exit(0)
        End Try
    End Sub

    Public Overrides Function GetSplashStatus() As String
        Return Singleton.Resources.Strings.VisitorApplication_SplashStatus
    End Function

    Public Sub New()
        ' These must be these exact types: the Commands and Resources accessors below use CType,
        ' which throws InvalidCastException if the base holds anything else.
        MyBase.Commands = New CommandManager
        MyBase.Resources = New ManagerResources()
        ' This is a shared flag, so it applies to every VisualButton in the process, not just this
        ' application's forms.
        Alnovik.ApplicationFramework.VisualButton.isKiosk = True
    End Sub

#Region "ApplicationBase Event Handlers"
    Protected Overrides Function CreateNewMainDialog() As Form

        ' My.Forms hands back the project's default instance, created on first access and reused
        ' afterwards.
        Return My.Forms.VisitorBaseUI

    End Function
#End Region

#Region "Accessors"
    ''' <summary>
    ''' This hides the base Singleton, and the cast throws if the framework's current application
    ''' object is not a VisitorApplication.
    ''' </summary>
    Public Shared Shadows ReadOnly Property Singleton() As VisitorApplication
        Get
            Return CType(Alnovik.ApplicationFramework.CommonApplication.Singleton, VisitorApplication)
        End Get
    End Property

    Shadows ReadOnly Property Commands() As CommandManager
        Get
            Return CType(MyBase.Commands, CommandManager)
        End Get
    End Property

    Shadows ReadOnly Property Resources() As ManagerResources
        Get
            Return CType(MyBase.Resources, ManagerResources)
        End Get
    End Property
#End Region

#Region "Overrides"

    Public Overrides Sub RunAutoLogoutService()
        ' For example, if SyncPcName is "FRONTDESK" and this machine is named "FRONTDESK", auto
        ' logout starts; on any other machine name this call does nothing.
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoLogoutService.StartAutoLogout(VisitorApplication.Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunAutoLogoutByHoursService()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoLogoutService.StartAutoLogoutByHours(VisitorApplication.Singleton.GlobalSettings)
        End If
    End Sub
    Public Overrides Sub RunAutoTemporaryLogoutByHoursService()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoLogoutService.StartAutoTemporaryLogoutByHours(VisitorApplication.Singleton.GlobalSettings)
        End If
    End Sub
    Public Overrides Sub RunAutoLogoutStaffByHoursService()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoLogoutService.StartAutoLogoutStaffByHours(VisitorApplication.Singleton.GlobalSettings)
        End If
    End Sub

    Public Overrides Sub RunDeleteOlderPrebookedByDays()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            ' The GDPR jobs receive GDPRSettings rather than GlobalSettings, although the machine
            ' check still reads GlobalSettings.
            VisitorApplication.Singleton.AutoDeleteOlderPrebookedService.StartMe(VisitorApplication.Singleton.GDPRSettings)
        End If
    End Sub

    Public Overrides Sub RunMakeAnonymousVisitorInfo()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoMakeAnonymousVisitorInfoService.StartMe(VisitorApplication.Singleton.GDPRSettings)
        End If
    End Sub

    Public Overrides Sub RunSendPrebookedMessage()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            ' Messaging and access-group jobs take both the global and the local settings.
            VisitorApplication.Singleton.AutoSendPrebookMessageService.StartMe(VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings)
        End If
    End Sub
    Public Overrides Sub RunAssignAccessGroupRightsToHost()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoAssignAccessGroupRightsTOHost.StartMe(VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings)
        End If
    End Sub

    Public Overrides Sub RunDeleteOlderLogFiles()

        ' There is no machine-name check here, so every PC running the kiosk starts log cleanup.
        VisitorApplication.Singleton.AutoDeleteOlderLogsFiles.StartMe()
    End Sub

    Public Overrides Sub RunDeleteVirtualCardRemoveAccessGroupRightsFromCard()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoDeleteVirtualCardRemoveAccessGroupRightsFromCard.StartMe(VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings)
        End If
    End Sub

    Public Overrides Sub RunImportAccessGroupRights()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            ' The localized no-access text is passed in, so the service gets its wording from this
            ' application's resources.
            VisitorApplication.Singleton.AutoImportAccessGroupRights.StartMe(VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings, VisitorApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_NoAccess)
        End If
    End Sub

    Public Overrides Sub RunSendSignOutMessage()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoSendSignOutMessage.StartMe(VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings)
        End If
    End Sub

    Public Overrides Sub RunSendSignInMessage()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AutoSendSignInMessage.StartMe(VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings)
        End If
    End Sub


    Public Overrides Sub RunPreventSolveZoUpdate()
        ' Runs on every machine, and the same fixed number is passed on every call.
        VisitorApplication.Singleton.AutoPreventSolveZoUpdate.StartMe(23345)
    End Sub

    Public Overrides Sub RunCloudSync()
        ' Cloud sync also skips the machine check and identifies itself with the literal "kiosk".
        VisitorApplication.Singleton.CloudSync.StartMe(VisitorApplication.Singleton.GlobalSettings, "kiosk")
    End Sub

    Public Overrides Sub RunAsyncCleanup()
        If (VisitorApplication.Singleton.GlobalSettings.SyncPcName = My.Computer.Name) Then
            VisitorApplication.Singleton.AsyncCleanup.StartMe(VisitorApplication.Singleton.GlobalSettings)
        End If
    End Sub

    ''' <summary>
    ''' Deliberately empty, so nothing is attached for this application.
    ''' </summary>
    Public Overrides Sub AttachSkypeAPI()
    End Sub

    Public Overrides Sub StartScannerAppIfNotRunning()
        ' Runs on every machine and depends only on LocalSettings, not GlobalSettings.
        VisitorApplication.Singleton.StartScannerAppService.StartMe(VisitorApplication.Singleton.LocalSettings)
    End Sub


#End Region

End Class
