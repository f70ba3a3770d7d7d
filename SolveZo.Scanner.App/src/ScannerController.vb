' Entry point and application object for the scanner app. Main admits one running instance through
' a named mutex, then builds and runs this controller. Most Run* overrides start a background job
' only when the configured sync PC name equals this computer's name, so imports, logouts,
' messaging and GDPR jobs run on that one machine. Log cleanup, update prevention and cloud sync
' run everywhere. CreateNewMainDialog wires the RFID services to the main form, and the shadowed
' properties return base-class objects cast to this app's types.
Imports SolveZo.Common
Imports Alnovik.BusinessServices

Imports System.Threading

Public Class ScannerController
    Inherits SolveZoApplicationBase


#Region "Var/Contants"
    ' This "Singleton" pattern lets us gain access to the custom properties
    ' of this class from any form or module. In the context of this application,
    ' we are considering this class to define the specific domain-logic and
    ' application-object model of the overall application.
    Private Shared _app As ScannerController = Nothing
    ''' <summary>
    ''' A shared field keeps the mutex referenced for the process lifetime, so the ownership taken
    ''' in main stays held.
    ''' </summary>
    Private Shared _mutex As Mutex
#End Region

#Region "Method:Main"
    <STAThread()> _
     Public Shared Sub main(ByVal args() As String)
        _mutex = New Mutex(False, "ScannerController")

        ' A zero timeout tests ownership without waiting. If another instance holds the mutex,
        ' main returns at once and this process shows nothing.
        If _mutex.WaitOne(TimeSpan.Zero, False) Then
            Try
                _app = New ScannerController()
                ' Exceptions from construction or Run are logged, and main then returns, ending
                ' the process.
                _app.Run(args)
            Catch ex As Exception
                LogEvent.AddEventLog("ScannerController:Main", ex.Message, , EventLogEntryType.Error)
            End Try
        End If

    End Sub
#End Region

    Public Overrides Sub RunAutoLogoutService()
        ' With SyncPcName "PC01", only the machine named "PC01" starts this job, and every other
        ' scanner skips it silently. The same check guards the Run* methods below unless noted.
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
            ' The GDPR jobs receive GDPRSettings, but their gate still reads GlobalSettings.
            Singleton.AutoDeleteOlderPrebookedService.StartMe(Singleton.GDPRSettings)
        End If
    End Sub
    Public Overrides Sub RunMakeAnonymousVisitorInfo()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoMakeAnonymousVisitorInfoService.StartMe(Singleton.GDPRSettings)
        End If
    End Sub
    Public Overrides Sub RunAssignAccessGroupRightsToHost()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoAssignAccessGroupRightsTOHost.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings)
        End If
    End Sub
    Public Overrides Sub RunDeleteOlderLogFiles()
        ' There is no sync PC check here, so every machine deletes its own old log files.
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
    Public Overrides Sub RunSendPrebookedMessage()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoSendPrebookMessageService.StartMe(Singleton.GlobalSettings, Singleton.LocalSettings)
        End If
    End Sub
    Public Overrides Sub RunImportHostFromTextFile()
        If Singleton.GlobalSettings.SyncPcName = My.Computer.Name Then
            Singleton.AutoImportHostFromTextFile.StartMe(Singleton.LocalSettings, True)
        End If
    End Sub

    Public Overrides Sub RunPreventSolveZoUpdate()
        ' This and RunCloudSync below have no sync PC check and run on every machine.
        Singleton.AutoPreventSolveZoUpdate.StartMe(23345)
    End Sub
    Public Overrides Sub RunCloudSync()
        Singleton.CloudSync.StartMe(Singleton.GlobalSettings, "scanner")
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
    Public Overrides Function GetSplashStatus() As String
        Return Singleton.Resources.Strings.ScannerApp_SplashStatus
    End Function

    ''' <summary>
    ''' The form is created first because both services take its NotifyIcon. Init then receives the
    ''' started services. The RCO service opens its port and pipe only when RCO is enabled, but it
    ''' is passed to Init either way.
    ''' </summary>
    Protected Overrides Function CreateNewMainDialog() As System.Windows.Forms.Form
        Dim mainDialog As New ScannerUI()
        Dim staffClockService As New StaffClockService

        staffClockService.StartListening(Me, mainDialog.NotifyIcon)

        Dim rcoReaderService As New RCOReaderService

        rcoReaderService.StartListening(Me, mainDialog.NotifyIcon)

        mainDialog.Init(Me, staffClockService, rcoReaderService)

        Return mainDialog
    End Function

    ''' <summary>
    ''' Works only when the framework's singleton is a ScannerController; otherwise CType throws
    ''' InvalidCastException. A Nothing singleton yields Nothing.
    ''' </summary>
    Public Shared Shadows ReadOnly Property Singleton() As ScannerController
        Get
            Return CType(Alnovik.ApplicationFramework.CommonApplication.Singleton, ScannerController)
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides the base property only for callers typed as ScannerController, and base-typed
    ''' references still see the untyped one. The cast holds because the constructor stores a
    ''' CommandManager.
    ''' </summary>
    Public Shadows ReadOnly Property Commands() As CommandManager
        Get
            Return CType(MyBase.Commands, CommandManager)
        End Get
    End Property

    Public Shadows ReadOnly Property Resources() As SolveZo.Common.ManagerResources
        Get
            Return CType(MyBase.Resources, SolveZo.Common.ManagerResources)
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        ' Assigning these here is what lets the casts in Commands and Resources succeed. Storing
        ' objects of other types would make those casts throw.
        MyBase.Commands = New CommandManager
        MyBase.Resources = New SolveZo.Common.ManagerResources()

    End Sub
End Class
