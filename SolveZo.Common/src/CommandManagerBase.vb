Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The commands every SolveZo program has: sign in, sign out, lunch, badges and host messages.
''' </summary>
Public Class CommandManagerBase
    Inherits CommandManager

    Public CheckIn As New CheckInCommand
    Public CheckOut As New CheckOutCommand
    Public OnLunch As New OnLunchCommand
    Public OffLunch As New OffLunchCommand
    Public PrintBadge As New PrintBadgeCommand(False)
    ''' <summary>
    ''' Shows the badge in a print preview instead of printing it.
    ''' </summary>
    Public PrintPriviousBadge As New PrintBadgeCommand(True)
    Public PrebookedCommand As New PrebookedCommand
    Public SendHostMail As New SendHostMailCommand
    Public SendHostSMS As New SendHostSMSCommand
    Public SendGDPRMail As New SendGDPRMailCommand

    ''' <summary>
    ''' Writes one entry of the user activity log: the signed-in user (the given one at login),
    ''' this computer's name and address, the table and id the action touched.
    ''' </summary>
    Public Shared Sub WriteUserLog(ByVal user As User, ByVal action As UserLog.UserLogActions, ByVal type As UserLog.UserLogTypes, ByVal tableName As String, ByVal tableID As Long, ByVal description As String)
        Dim entry As New UserLog With {.LogAction = action, .UserLogType = type, .TableName = tableName, .TableID = tableID, .LogDescription = description}
        If user IsNot Nothing Then entry.User = user
        Call New BsUserLogSave(entry).Execute()
    End Sub

    Public Shared Sub WriteUserLog(ByVal action As UserLog.UserLogActions, ByVal occasions As IEnumerable(Of VisitOccasion))
        Dim app As SolveZoApplicationBase = SolveZoApplicationBase.Singleton
        For Each vo As VisitOccasion In occasions
            WriteUserLog(If(app Is Nothing, Nothing, app.SelectedUser), action, UserLog.UserLogTypes.VisitOccasion, "visitoccasion", vo.ID.Number, vo.Visitor.FullName)
        Next
    End Sub

End Class

''' <summary>
''' Arguments of the commands that act on visits.
''' </summary>
Public Class OccasionCommandArguments
    Inherits AppCommandArguments

    Public Occasions As New List(Of VisitOccasion)
    Public SourceType As VisitOccasion.SourceType
    Public ShowDialog As Boolean
    Public ApplicationName As String = "SolveZo"
    Public Badge As Badge
End Class

''' <summary>
''' Signs a visitor in: the sign-in form fills the request, the visit is saved, and then the
''' badge is printed and the host told as the request asks.
''' </summary>
Public Class CheckInCommand
    Inherits AppCommand

    ''' <summary>
    ''' A sign-in form.
    ''' </summary>
    Public Interface ICheckinUI
        Sub PopulateRequest(ByVal request As BsApplicationCheckin.CheckinRequest)
        Sub FingerpintManager_ApplyScannedVisitor(ByVal mVisitor As Visitor)
    End Interface

    ''' <summary>
    ''' The visit the last sign-in saved.
    ''' </summary>
    Public SavedOccasion As VisitOccasion

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim ui As ICheckinUI = TryCast(sender, ICheckinUI)
        If ui Is Nothing Then Return

        Dim app As SolveZoApplicationBase = SolveZoApplicationBase.Singleton
        Dim request As New BsApplicationCheckin.CheckinRequest
        If app IsNot Nothing Then
            request.GlobalSettings = app.GlobalSettings
            request.LocalSettings = app.LocalSettings
            request.GDPRSettings = app.GDPRSettings
            request.LocationID = app.SelectedLocationID
            If app.SelectedUser IsNot Nothing Then request.CreatedBy = app.SelectedUser
        End If
        ui.PopulateRequest(request)

        Dim service As New BsApplicationCheckin(request)
        service.Execute()
        SavedOccasion = service.SavedOccasion

        Dim vo As VisitOccasion = SavedOccasion
        If vo Is Nothing OrElse request.IsStaffLogon Then Return
        CommandManagerBase.WriteUserLog(UserLog.UserLogActions.SignIn, {vo})
        ' The survey answers of the sign-in are stored with the saved visit, one row per question.
        If request.UserAnswerList IsNot Nothing AndAlso VisitBadgePrintDoc.Survey IsNot Nothing Then
            Dim history As New VisitorSurveyHistory.List
            For Each answer As SurveyAnswer In request.UserAnswerList
                history.Add(New VisitorSurveyHistory With {.VisitOccasionId = vo.ID.Number, .SurveyId = VisitBadgePrintDoc.Survey.ID.Number, .SurveyName = VisitBadgePrintDoc.Survey.Name, .QuestionText = answer.Text, .AnswerText = String.Join(", ", answer.Answers.ToArray())})
            Next
            Call New BsVisitorSurveyHistorySave(history).Execute()
        End If
        If request.GlobalSettings.WiFiModule.IsEnable AndAlso app IsNot Nothing AndAlso app.IsWIFIActivated Then
            WifiHandler.SaveWifiInformation(vo, request.GlobalSettings)
        End If
        If request.IsPrintBadge Then
            PrintBadgeCommand.PrintIfPrinter(vo, BadgeHandler.GetStandardBadge(request.GlobalSettings, request.LocalSettings), request.LocalSettings, request.GlobalSettings)
        End If
        If request.IsPrintWIFIBadge Then
            PrintBadgeCommand.PrintIfPrinter(vo, BadgeHandler.GetWifiBadge(request.GlobalSettings), request.LocalSettings, request.GlobalSettings)
        End If
        If request.IsSendNotificationToHost Then
            SendHostMailCommand.Send(vo, request.GlobalSettings)
            SendHostSMSCommand.Send(vo, request.GlobalSettings)
        End If
    End Sub

End Class

''' <summary>
''' Base of the commands that act on a list of visits.
''' </summary>
Public MustInherit Class ManageOccasionCommandBase
    Inherits AppCommand

    Public Overloads Sub Execute(ByVal sender As Object, ByVal list As List(Of VisitOccasion))
        Dim args As New OccasionCommandArguments
        args.Occasions.AddRange(list)
        MyBase.Execute(sender, args)
    End Sub

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim list As New VisitOccasion.List
        If TypeOf args Is OccasionCommandArguments Then list.AddRange(CType(args, OccasionCommandArguments).Occasions)
        If list.Count > 0 Then ManageOccasionList(list)
    End Sub

    Protected MustOverride Sub ManageOccasionList(ByVal list As VisitOccasion.List)

End Class

''' <summary>
''' Base of sign-out and lunch: with ShowDialog the user confirms first.
''' </summary>
Public MustInherit Class ChangeOccasionStateCommand
    Inherits AppCommand

    Public Overloads Sub Execute(ByVal sender As Object, ByVal list As List(Of VisitOccasion), ByVal source As VisitOccasion.SourceType, ByVal showDialog As Boolean, ByVal applicationName As String)
        Dim args As New OccasionCommandArguments
        args.Occasions.AddRange(list)
        args.SourceType = source
        args.ShowDialog = showDialog
        args.ApplicationName = applicationName
        MyBase.Execute(sender, args)
    End Sub

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim a As OccasionCommandArguments = TryCast(args, OccasionCommandArguments)
        If a Is Nothing OrElse a.Occasions.Count = 0 Then Return
        Dim app As SolveZoApplicationBase = SolveZoApplicationBase.Singleton
        If a.ShowDialog Then
            Dim resources As ManagerResources = CType(app.Resources, ManagerResources)
            Dim texts() As String = ConfirmTexts(resources.Strings)
            If Not resources.ShowSingleOrMultipleCountQuestionYesNo(texts(0), texts(1), texts(2), a.Occasions.Count) Then Return
        End If
        Try
            Run(a, app)
        Catch ex As Exception
            LogEvent.AddEventLog(Me, Me.GetType().Name & ":" & ex.Message, a.ApplicationName, EventLogEntryType.Error, 0)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The question for one visit, for several (%s is the count) and its caption.
    ''' </summary>
    Protected MustOverride Function ConfirmTexts(ByVal strings As ManagerStringTable) As String()

    Protected MustOverride Sub Run(ByVal args As OccasionCommandArguments, ByVal app As SolveZoApplicationBase)

End Class

Public Class CheckOutCommand
    Inherits ChangeOccasionStateCommand

    Protected Overrides Function ConfirmTexts(ByVal strings As ManagerStringTable) As String()
        Return {strings.CheckOutCommand_UserConfirmSingle, strings.CheckOutCommand_UserConfirmMultiple, strings.CheckOutCommand_UserConfirmHeader}
    End Function

    Protected Overrides Sub Run(ByVal args As OccasionCommandArguments, ByVal app As SolveZoApplicationBase)
        Dim service As New BsApplicationCheckout(args.SourceType, app.GlobalSettings, app.GDPRSettings)
        service.OccasionList.AddRange(args.Occasions)
        service.Execute()
        CommandManagerBase.WriteUserLog(UserLog.UserLogActions.SignOut, args.Occasions)
    End Sub

End Class

Public Class OnLunchCommand
    Inherits ChangeOccasionStateCommand

    Protected Overrides Function ConfirmTexts(ByVal strings As ManagerStringTable) As String()
        Return {strings.OnLunchCommand_UserConfirmSingle, strings.OnLunchCommand_UserConfirmMultiple, strings.OnLunchCommand_UserConfirmHeader}
    End Function

    Protected Overrides Sub Run(ByVal args As OccasionCommandArguments, ByVal app As SolveZoApplicationBase)
        Dim service As New BsApplicationOnLunch(args.SourceType, app.GlobalSettings)
        service.OccasionList.AddRange(args.Occasions)
        service.Execute()
    End Sub

End Class

Public Class OffLunchCommand
    Inherits ChangeOccasionStateCommand

    Protected Overrides Function ConfirmTexts(ByVal strings As ManagerStringTable) As String()
        Return {strings.OffLunchCommand_UserConfirmSingle, strings.OffLunchCommand_UserConfirmMultiple, strings.OffLunchCommand_UserConfirmHeader}
    End Function

    Protected Overrides Sub Run(ByVal args As OccasionCommandArguments, ByVal app As SolveZoApplicationBase)
        Dim service As New BsApplicationOffLunch(args.SourceType, app.GlobalSettings)
        service.OccasionList.AddRange(args.Occasions)
        service.Execute()
    End Sub

End Class

''' <summary>
''' Saves prebooked visits.
''' </summary>
Public Class PrebookedCommand
    Inherits AppCommand

    Public Overloads Sub Execute(ByVal sender As Object, ByVal list As List(Of VisitOccasion), ByVal source As VisitOccasion.SourceType)
        Dim args As New OccasionCommandArguments
        args.Occasions.AddRange(list)
        args.SourceType = source
        MyBase.Execute(sender, args)
    End Sub

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim a As OccasionCommandArguments = TryCast(args, OccasionCommandArguments)
        If a Is Nothing Then Return
        Dim service As New BsOccasionPrebooked(a.SourceType, SolveZoApplicationBase.Singleton.GlobalSettings)
        service.OccasionList.AddRange(a.Occasions)
        service.Execute()
        CommandManagerBase.WriteUserLog(UserLog.UserLogActions.Prebook, a.Occasions)
    End Sub

End Class

''' <summary>
''' Prints visits on a badge on the printer the workstation set for the badge, or shows the
''' print preview.
''' </summary>
Public Class PrintBadgeCommand
    Inherits AppCommand

    ''' <summary>
    ''' A form that fills a sample sign-in for the badge preview.
    ''' </summary>
    Public Interface ICheckinUI
        Sub PopulateRequest(ByVal request As BsApplicationCheckin.CheckinRequest)
    End Interface

    Private ReadOnly _preview As Boolean

    Public Sub New(ByVal preview As Boolean)
        _preview = preview
    End Sub

    Public Overloads Sub Execute(ByVal sender As Object, ByVal occasion As VisitOccasion, ByVal badge As Badge, ByVal showDialog As Boolean)
        Execute(sender, New List(Of VisitOccasion) From {occasion}, badge, showDialog)
    End Sub

    ''' <summary>
    ''' With showDialog, a print failure is shown to the user; otherwise it is only logged.
    ''' </summary>
    Public Overloads Sub Execute(ByVal sender As Object, ByVal list As List(Of VisitOccasion), ByVal badge As Badge, ByVal showDialog As Boolean)
        Dim args As New OccasionCommandArguments
        args.Occasions.AddRange(list)
        args.Badge = badge
        args.ShowDialog = showDialog
        MyBase.Execute(sender, args)
    End Sub

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim a As OccasionCommandArguments = TryCast(args, OccasionCommandArguments)
        If a Is Nothing OrElse a.Badge Is Nothing Then Return
        Dim app As SolveZoApplicationBase = SolveZoApplicationBase.Singleton
        For Each vo As VisitOccasion In a.Occasions
            Try
                Using doc As VisitBadgePrintDoc = CreateDocument(vo, a.Badge, app.LocalSettings, app.GlobalSettings)
                    If _preview Then
                        Using dlg As New PrintPreviewDialog
                            dlg.Document = doc
                            dlg.ShowDialog(app.MainUI)
                        End Using
                    Else
                        doc.Print()
                    End If
                End Using
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "PrintBadgeCommand:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
                If a.ShowDialog Then app.Resources.ShowException(ex, app.ApplicationBrandName)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The badge document of the visit, set to the printer the workstation chose for the badge.
    ''' </summary>
    Public Shared Function CreateDocument(ByVal vo As VisitOccasion, ByVal badge As Badge, ByVal localSettings As SolveZoLocalSettings, ByVal globalSettings As SolveZoGlobalSettings) As VisitBadgePrintDoc
        Dim doc As New VisitBadgePrintDoc(vo, badge, globalSettings)
        doc.PrintController = New Printing.StandardPrintController()
        Dim printer As BadgePrinter = localSettings.BadgePrinterList.FirstOrDefault(Function(p) p.BadgeId = badge.ID)
        If printer IsNot Nothing AndAlso Not printer.BadgePrinterUseDefault AndAlso printer.BadgePrinterSpecificID <> String.Empty Then
            doc.PrinterSettings.PrinterName = printer.BadgePrinterSpecificID
        End If
        Return doc
    End Function

    ''' <summary>
    ''' Prints the badge when the workstation has a printer for it; failures are logged.
    ''' </summary>
    Public Shared Sub PrintIfPrinter(ByVal vo As VisitOccasion, ByVal badge As Badge, ByVal localSettings As SolveZoLocalSettings, ByVal globalSettings As SolveZoGlobalSettings)
        If badge Is Nothing OrElse Not BadgeHandler.HasPrinter(localSettings, badge.ID) Then Return
        Try
            Using doc As VisitBadgePrintDoc = CreateDocument(vo, badge, localSettings, globalSettings)
                doc.Print()
            End Using
        Catch ex As Exception
            LogEvent.AddEventLog("PrintBadgeCommand:PrintIfPrinter", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

End Class

''' <summary>
''' Mails the host of a visit that the visitor has arrived, when the location's host messaging
''' asks for it, and marks the visit as mailed.
''' </summary>
Public Class SendHostMailCommand
    Inherits ManageOccasionCommandBase

    Public Overloads Sub Execute(ByVal sender As Object, ByVal occasion As VisitOccasion)
        Dim args As New OccasionCommandArguments
        args.Occasions.Add(occasion)
        MyBase.Execute(sender, args)
    End Sub

    Protected Overrides Sub ManageOccasionList(ByVal list As VisitOccasion.List)
        For Each vo As VisitOccasion In list
            Send(vo, SolveZoApplicationBase.Singleton.GlobalSettings)
        Next
    End Sub

    Public Shared Sub Send(ByVal vo As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings)
        Dim sets As MessagingSetting = globalSettings.HostMessagingSettings.Where(Function(ms) ms.LocationID = vo.Location.ID.Number).FirstOrDefault()
        If sets Is Nothing OrElse Not sets.MailSettings.SendMailToHost OrElse String.IsNullOrEmpty(vo.Host.Email) OrElse vo.Host.NotSendNotification Then Return
        Try
            With sets.MailSettings
                Dim subject As String = SolveZo.BusinessObjects.VisitOccasionMacro.ApplyMacros(.MessageSubject, vo, globalSettings, False, True, String.Empty)
                Dim body As String = SolveZo.BusinessObjects.VisitOccasionMacro.ApplyMacros(.MessageBody, vo, globalSettings, True, True, String.Empty)
                Dim msg As New SolveZo.BusinessServices.MailMessage(.From, vo.Host.Email, subject, body, System.Text.Encoding.UTF8)
                msg.IsBodyHtml = True
                If .UseAuthentication Then msg.SetAuthentication(.AuthenticationUserName, .AuthenticationPassword)
                If .CC <> String.Empty Then msg.CC.Add(.CC)
                Dim errorMessage As String = String.Empty
                msg.Send(.SmtpMailServer, .Port, .UseAuthentication, .ModernAuthentication, .Tenantid, .Clientid, .ClientSecret, .Scope, errorMessage, .UseSSL)
                If errorMessage <> String.Empty Then
                    LogEvent.AddEventLog("SendHostMailCommand", errorMessage, "SolveZo", EventLogEntryType.Error, 0)
                    Return
                End If
            End With
            Call New BsOccasionUpdateEmailToHost(vo).Execute()
        Catch ex As Exception
            LogEvent.AddEventLog("SendHostMailCommand", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

End Class

''' <summary>
''' Sends the host of a visit an SMS that the visitor has arrived, when the location's host
''' messaging asks for it, and marks the visit as messaged.
''' </summary>
Public Class SendHostSMSCommand
    Inherits ManageOccasionCommandBase

    Public Overloads Sub Execute(ByVal sender As Object, ByVal occasion As VisitOccasion)
        Dim args As New OccasionCommandArguments
        args.Occasions.Add(occasion)
        MyBase.Execute(sender, args)
    End Sub

    Protected Overrides Sub ManageOccasionList(ByVal list As VisitOccasion.List)
        For Each vo As VisitOccasion In list
            Send(vo, SolveZoApplicationBase.Singleton.GlobalSettings)
        Next
    End Sub

    Public Shared Sub Send(ByVal vo As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings)
        Dim sets As MessagingSetting = globalSettings.HostMessagingSettings.Where(Function(ms) ms.LocationID = vo.Location.ID.Number).FirstOrDefault()
        If sets Is Nothing OrElse Not sets.SMSMailSettings.SendSMSToHost OrElse String.IsNullOrEmpty(vo.Host.CellPhone) OrElse vo.Host.NotSendNotification Then Return
        Try
            Dim text As String = SolveZo.BusinessObjects.VisitOccasionMacro.ApplyMacros(sets.SMSMailSettings.MessageBody, vo, globalSettings, False, True, String.Empty)
            sets.SMSMailSettings.SendSMSHTTPAPI(vo.Host.CellPhone, text, vo, globalSettings.CloudCompanySettings.CompanyName, globalSettings, VisitOccasion.SMSFromTo.VtoH)
            Call New BsOccasionUpdateSMSToHost(vo).Execute()
        Catch ex As Exception
            LogEvent.AddEventLog("SendHostSMSCommand", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

End Class

''' <summary>
''' Mails the GDPR document the visitor read to the address the visitor gave, through the
''' visitor messaging mail settings of the workstation's location.
''' </summary>
Public Class SendGDPRMailCommand
    Inherits AppCommand

    Private Class Arguments
        Inherits AppCommandArguments
        Public Address As String
        Public Html As String
    End Class

    Public Overloads Sub Execute(ByVal address As String, ByVal html As String)
        MyBase.Execute(Nothing, New Arguments With {.Address = address, .Html = html})
    End Sub

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim a As Arguments = TryCast(args, Arguments)
        If a Is Nothing OrElse a.Address = String.Empty Then Return
        Dim app As SolveZoApplicationBase = SolveZoApplicationBase.Singleton
        Dim sets As MessagingSetting = app.GlobalSettings.VisitorMessagingSettings.Where(Function(ms) ms.LocationID = app.LocalSettings.LocationId).FirstOrDefault()
        If sets Is Nothing Then Return
        Try
            With sets.MailSettings
                Dim msg As New SolveZo.BusinessServices.MailMessage(.From, a.Address, "GDPR", a.Html, System.Text.Encoding.UTF8)
                msg.IsBodyHtml = True
                If .UseAuthentication Then msg.SetAuthentication(.AuthenticationUserName, .AuthenticationPassword)
                Dim errorMessage As String = String.Empty
                msg.Send(.SmtpMailServer, .Port, .UseAuthentication, .ModernAuthentication, .Tenantid, .Clientid, .ClientSecret, .Scope, errorMessage, .UseSSL)
                If errorMessage <> String.Empty Then LogEvent.AddEventLog("SendGDPRMailCommand", errorMessage, "SolveZo", EventLogEntryType.Error, 0)
            End With
        Catch ex As Exception
            LogEvent.AddEventLog("SendGDPRMailCommand", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

End Class
