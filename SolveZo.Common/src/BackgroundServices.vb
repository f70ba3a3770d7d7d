Imports System.Threading
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Base of the background services that repeat one job on a background thread until StopMe.
''' </summary>
Public MustInherit Class RepeatingService

    Private _thread As Thread
    Private _run As Boolean
    Private ReadOnly _interval As Integer

    Protected Sub New(ByVal intervalMilliseconds As Integer)
        _interval = intervalMilliseconds
    End Sub

    Protected Sub StartThread()
        _run = True
        _thread = New Thread(AddressOf [Loop])
        _thread.IsBackground = True
        _thread.Start()
    End Sub

    Public Sub StopMe()
        _run = False
    End Sub

    Private Sub [Loop]()
        While _run
            Try
                DoWork()
            Catch ex As Exception
                LogEvent.AddEventLog(Me, Me.GetType().Name & ":" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            End Try
            Thread.Sleep(_interval)
        End While
    End Sub

    Protected MustOverride Sub DoWork()

End Class

''' <summary>
''' Deletes prebooked visits older than the GDPR settings allow, once an hour.
''' </summary>
Public Class DeleteOlderPrebookedService
    Inherits RepeatingService

    Private _gdprSettings As GDPRSettings

    Public Sub New()
        MyBase.New(3600000)
    End Sub

    Public Sub StartMe(ByVal gdprSettings As GDPRSettings)
        _gdprSettings = gdprSettings
        StartThread()
    End Sub

    Protected Overrides Sub DoWork()
        SettingsManager.LoadGDPRSettings(_gdprSettings)
        Dim service As New BsOccasionDeleteOlderPrebooked(_gdprSettings.DeletePrebookedVisitorDays, _gdprSettings.DeletePrebookedVisitorHours)
        service.Execute()
    End Sub

End Class

''' <summary>
''' Mails the host when a visitor has signed in (or out) and marks the visit as messaged; runs
''' once a minute.
''' </summary>
Public Class SendSignInOutMessageService
    Inherits RepeatingService

    Private ReadOnly _isSignIn As Boolean
    Private _globalSettings As SolveZoGlobalSettings

    Public Sub New(ByVal isSignIn As Boolean)
        MyBase.New(60000)
        _isSignIn = isSignIn
    End Sub

    Public Sub StartMe(ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings)
        _globalSettings = globalSettings
        StartThread()
    End Sub

    Protected Overrides Sub DoWork()
        SettingsManager.LoadGlobalSettings(_globalSettings)
        Dim options As New IVisitOccasionServices.GetListOptions
        options.DateFilter = If(_isSignIn, IVisitOccasionServices.DateFilterType.VirtualCardSigninMessage, IVisitOccasionServices.DateFilterType.VirtualCardSignoutMessage)
        Dim getList As New BsOccasionGetList(_globalSettings.UserDefinedFields, options)
        getList.Execute()

        Dim ids As New List(Of String)
        For Each vo As VisitOccasion In getList.Result
            Dim sets As MessagingSetting = _globalSettings.HostMessagingSettings.Where(Function(ms) ms.LocationID = vo.Location.ID.Number).FirstOrDefault()
            If sets IsNot Nothing Then
                With sets.MailSettings
                    If _isSignIn AndAlso .SendMailToHost Then
                        SendMail(sets.MailSettings, vo, .MessageBody)
                    ElseIf Not _isSignIn AndAlso .ActivateVisitorSignoutMailToHost Then
                        SendMail(sets.MailSettings, vo, .MailBodyVisitorSignoutMailToHost)
                    End If
                End With
            End If
            ids.Add(vo.ID.Number.ToString())
        Next
        If ids.Count = 0 Then Return

        If _isSignIn Then
            Call New BsOccasionUpdateIsSignInMessage(String.Join(",", ids)).Execute()
        Else
            Call New BsOccasionUpdateIsSignOutMessage(String.Join(",", ids)).Execute()
        End If
    End Sub

    Private Sub SendMail(ByVal sets As MailSettings, ByVal vo As VisitOccasion, ByVal body As String)
        If String.IsNullOrEmpty(vo.Host.Email) Then Return
        Dim subject As String = SolveZo.BusinessObjects.VisitOccasionMacro.ApplyMacros(sets.MessageSubject, vo, _globalSettings, False, True, "")
        Dim msg As New SolveZo.BusinessServices.MailMessage(sets.From, vo.Host.Email, subject, SolveZo.BusinessObjects.VisitOccasionMacro.ApplyMacros(body, vo, _globalSettings, True, True, ""), System.Text.Encoding.UTF8)
        msg.IsBodyHtml = True
        If sets.UseAuthentication Then msg.SetAuthentication(sets.AuthenticationUserName, sets.AuthenticationPassword)
        Dim errorMessage As String = String.Empty
        msg.Send(sets.SmtpMailServer, sets.Port, sets.UseAuthentication, sets.ModernAuthentication, sets.Tenantid, sets.Clientid, sets.ClientSecret, sets.Scope, errorMessage, sets.UseSSL)
        If errorMessage <> String.Empty Then
            LogEvent.AddEventLog(Me, "SendSignInOutMessageService:" & errorMessage, "SolveZo", EventLogEntryType.Error, 0)
        End If
    End Sub

End Class

''' <summary>
''' Keeps the application version in the database up to date with the build number of the
''' running program (StartMe), checked at start, once an hour and whenever CheckVersion is
''' called.
''' </summary>
Public Class PreventSolveZoUpdateService
    Inherits RepeatingService

    Private _buildNumber As Integer

    Public Sub New()
        MyBase.New(3600000)
    End Sub

    Public Sub StartMe(ByVal buildNumber As Integer)
        _buildNumber = buildNumber
        StartThread()
    End Sub

    Protected Overrides Sub DoWork()
        CheckVersion()
    End Sub

    ''' <summary>
    ''' Stores the build number when the database holds an older one.
    ''' </summary>
    Public Sub CheckVersion()
        If _buildNumber = 0 Then Return
        Try
            Dim lastVersion As New BsGetLastApplicationVersion()
            lastVersion.Execute()
            If lastVersion.Result < _buildNumber Then
                Dim update As New BsApplicationUpdate()
                update.BuildNo = _buildNumber
                update.Execute()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "PreventSolveZoUpdateService:CheckVersion:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

End Class
