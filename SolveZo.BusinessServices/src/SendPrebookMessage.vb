Imports SolveZo.BusinessObjects
Imports System.Threading

''' <summary>
''' Mails the prebook messages of visits to visitor and host: the confirmation at once for one
''' visit (SendInstant), and, as a background service, the reminders of the visits prebooked
''' within the configured days and hours from now.
''' </summary>
Public Class SendPrebookMessage

    Private _thread As Thread = Nothing
    Private _run As Boolean = False
    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    Private _interval As Integer = 60000

    ''' <summary>
    ''' Sends the confirmation mails of the visit's location that are switched on.
    ''' </summary>
    Public Sub SendInstant(ByVal globalSettings As SolveZoGlobalSettings, ByVal vo As VisitOccasion, ByVal localSettings As SolveZoLocalSettings)
        Dim visitorSets As MessagingSetting = FindSettings(globalSettings.VisitorMessagingSettings, vo)
        If visitorSets IsNot Nothing AndAlso visitorSets.MailSettings.ActivateConfirmVisitorMail Then
            SendMail(visitorSets.MailSettings, vo.Visitor.Email, visitorSets.MailSettings.MailBodyConfirmMailToVisitor, vo, globalSettings)
        End If
        Dim hostSets As MessagingSetting = FindSettings(globalSettings.HostMessagingSettings, vo)
        If hostSets IsNot Nothing AndAlso hostSets.MailSettings.ActivateConfirmHostMail Then
            SendMail(hostSets.MailSettings, vo.Host.Email, hostSets.MailSettings.MailBodyConfirmHost, vo, globalSettings)
        End If
    End Sub

    Public Sub StartMe(ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings)
        _globalSettings = globalSettings
        _localSettings = localSettings
        _run = True
        _thread = New Thread(AddressOf Run)
        _thread.IsBackground = True
        _thread.Start()
    End Sub

    Public Sub StopMe()
        _run = False
    End Sub

    Private Sub Run()
        While _run
            Try
                SettingsManager.LoadGlobalSettings(_globalSettings)
                If _globalSettings.IsSendPrebookMessage Then
                    SendReminders(_globalSettings)
                End If
            Catch ex As Exception
                Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "SendPrebookMessage:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            End Try
            Thread.Sleep(_interval)
        End While
    End Sub

    ''' <summary>
    ''' Mails the reminders of the prebooked visits not yet mailed whose prebook time lies within
    ''' SendPrebookMessageDays and SendPrebookMessageHours from now, and marks each as mailed.
    ''' </summary>
    Public Sub SendReminders(ByVal globalSettings As SolveZoGlobalSettings)
        Dim options As New IVisitOccasionServices.GetListOptions
        options.DateFilter = IVisitOccasionServices.DateFilterType.PrebookEmail
        options.DateFilterFrom = Date.Now
        options.SendPrebookMessageDays = globalSettings.SendPrebookMessageDays
        options.SendPrebookMessageHours = globalSettings.SendPrebookMessageHours
        Dim getList As New BsOccasionGetList(globalSettings.UserDefinedFields, options)
        getList.Execute()
        For Each vo As VisitOccasion In getList.Result
            Dim visitorSets As MessagingSetting = FindSettings(globalSettings.VisitorMessagingSettings, vo)
            If visitorSets IsNot Nothing AndAlso visitorSets.MailSettings.ActivateReminderVisitorMail Then
                SendMail(visitorSets.MailSettings, vo.Visitor.Email, visitorSets.MailSettings.MailBodyRem, vo, globalSettings)
            End If
            Dim hostSets As MessagingSetting = FindSettings(globalSettings.HostMessagingSettings, vo)
            If hostSets IsNot Nothing AndAlso hostSets.MailSettings.ActivateReminderHostMail Then
                SendMail(hostSets.MailSettings, vo.Host.Email, hostSets.MailSettings.MailBodyReminderHost, vo, globalSettings)
            End If
            Dim mailSent As New BsOccasionMailSent(vo)
            mailSent.Execute()
        Next
    End Sub

    Private Function FindSettings(ByVal list As MessagingSetting.List, ByVal vo As VisitOccasion) As MessagingSetting
        Return list.Where(Function(ms) ms.LocationID = vo.Location.ID.Number).FirstOrDefault()
    End Function

    Private Sub SendMail(ByVal sets As MailSettings, ByVal toAddress As String, ByVal body As String, ByVal vo As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings)
        If String.IsNullOrEmpty(toAddress) OrElse toAddress.Trim = String.Empty Then Return
        Dim subject As String = VisitOccasionMacro.ApplyMacros(sets.MessageSubject, vo, globalSettings, False, True, "")
        Dim msg As New MailMessage(sets.From, toAddress, subject, VisitOccasionMacro.ApplyMacros(body, vo, globalSettings, True, True, ""), System.Text.Encoding.UTF8)
        msg.IsBodyHtml = True
        If sets.UseAuthentication Then
            msg.SetAuthentication(sets.AuthenticationUserName, sets.AuthenticationPassword)
        End If
        Dim errormsg As String = String.Empty
        msg.Send(sets.SmtpMailServer, sets.Port, sets.UseAuthentication, sets.ModernAuthentication, sets.Tenantid, sets.Clientid, sets.ClientSecret, sets.Scope, errormsg, sets.UseSSL, sets.UseAnonymous, vo)
        If errormsg <> String.Empty Then
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "SendPrebookMessage:" & errormsg, "SolveZo", EventLogEntryType.Error, Convert.ToInt32(vo.ID.Number))
        End If
    End Sub

End Class
