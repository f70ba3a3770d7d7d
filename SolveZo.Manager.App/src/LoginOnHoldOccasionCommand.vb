Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.SerializableEnums
Imports SolveZo.BusinessServices
Imports SolveZo.Common
''' <summary>
''' Unlike ActivateOnHoldOccasionCommand, this has no confirmation, card, parking or wifi steps.
''' It always notifies the host.
''' </summary>
Public Class LoginOnHoldOccasionCommand
    Inherits ManageOccasionCommandBase

    ''' <summary>
    ''' True while a scanned code of a prebooked visit runs the command.
    ''' </summary>
    Public ByScanCode As Boolean


    Protected Overrides Sub ManageOccasionList(ByVal list As VisitOccasion.List)

        Dim app = ManagerApplication.Singleton

        Dim session As New Alnovik.BusinessServices.ServiceSession

        For Each vo As VisitOccasion In list

            Dim activaterequest = New BsApplicationActivateOnHoldVisit(vo, VisitOccasion.SourceType.SOFTWAREAPP, app.GlobalSettings, app.LocalSettings, app.GDPRSettings)
            session.ExecuteService(activaterequest)
            CommandManagerBase.WriteUserLog(UserLog.UserLogActions.SignIn, {vo})
            app.Commands.SendHostMail.Execute(Me, vo)
            app.Commands.SendHostSMS.Execute(Me, vo)


            ' An empty badge id is passed in place of a remembered one. The badge prints only
            ' when a printer is configured for it, and for a scanned code (the main window's
            ' barcode) when the local settings say so for visits activated by scan code.
            Dim badge As Badge = BadgeHandler.GetStandardBadge(app.GlobalSettings,
                                                            app.LocalSettings,
                                                            "")
            If (Not ByScanCode OrElse (app.LocalSettings.IsPrintBadgeIfPrebookVisitorActivateByScanCodeOn AndAlso Not app.LocalSettings.DoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn)) AndAlso
               BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, badge.ID) Then
                app.Commands.PrintBadge.Execute(Me, vo, badge, False)
            End If

        Next

        app = Nothing
    End Sub

End Class
