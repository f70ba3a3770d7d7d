Imports SolveZo.BusinessObjects

''' <summary>
''' Mails the answer given to prebookings (a prebook-confirmation value) to its recipients and,
''' when the value says so, to each visit's host, through the mail server of the prebook
''' confirmation settings.
''' </summary>
Public Class SendPrebookedConfirmationMailCommand

    ''' <summary>
    ''' Sends one mail per visit; a mail that fails is logged and the others are still sent.
    ''' </summary>
    Public Sub StartSendMail(ByVal visits As IEnumerable(Of VisitOccasion), ByVal value As PrebookConfirmValue)
        Dim gs As SolveZoGlobalSettings = ManagerApplication.Singleton.GlobalSettings
        Dim sets As PrebookConfirmationSettings = gs.PrebookConfirmationSettings
        For Each vo As VisitOccasion In visits
            Dim recipients As New List(Of String)(value.EmailIDs.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(a) a.Trim))
            If value.SendMailToHost AndAlso vo.Host.Email <> String.Empty Then recipients.Add(vo.Host.Email)
            If recipients.Count = 0 Then Continue For
            Dim subject As String = VisitOccasionMacro.ApplyMacros(value.MessageSubject, vo, gs, False, True, String.Empty)
            Dim body As String = VisitOccasionMacro.ApplyMacros(value.MessageBody, vo, gs, False, True, String.Empty)
            Dim mail As New SolveZo.BusinessServices.MailMessage(sets.From, String.Join(",", recipients), subject, body, System.Text.Encoding.UTF8)
            If sets.UseAuthentication Then mail.SetAuthentication(sets.AuthenticationUserName, sets.AuthenticationPassword)
            Dim errorMessage As String = String.Empty
            mail.Send(sets.SmtpMailServer, sets.Port, sets.UseAuthentication, sets.ModernAuthentication, sets.Tenantid, sets.Clientid,
                      sets.ClientSecret, sets.Scope, errorMessage, sets.UseSSL)
            If errorMessage <> String.Empty Then
                Alnovik.BusinessServices.LogEvent.AddEventLog("SendPrebookedConfirmationMailCommand", errorMessage, "SolveZo", EventLogEntryType.Warning, 0)
            End If
        Next
    End Sub

End Class
