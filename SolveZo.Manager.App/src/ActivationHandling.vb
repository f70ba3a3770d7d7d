' Activates a list of visit occasions after one confirmation dialog, and deletes the occasions
' marked on lunch. ActivateOnHoldOccasionCommand works in two passes. The first pass gives each
' occasion its RCO door card values, either from a virtual card created over the web API or from a
' physical card scanned in a dialog, and any card failure stops the whole command. The second pass
' shares one service session and handles each occasion in turn: it requests a parking ticket where
' the location has parking integration, runs the activation service, logs the sign-in, notifies
' the host and prints the badges chosen in the dialog. The parking step reads two instance fields,
' which the second pass sets for each occasion just before calling it.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.SerializableEnums
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports System.Windows.Forms


Public Class ActivateOnHoldOccasionCommand
    Inherits ManageOccasionCommandBase

    ''' <summary>
    ''' Location screen settings for the occasion being activated. The second pass assigns it before
    ''' ApplyParkingInfromation reads its parking flag and UDF choice, so that order must be kept.
    ''' </summary>
    Dim _locationVisitorScreenSettings As LocationVisitorScreenSettings
    ''' <summary>
    ''' HTTP setting through which the parking request is sent. It starts as a new instance and is
    ''' replaced by the current location's setting before each parking step.
    ''' </summary>
    Dim ParkingSystemHttpSetting As ParkingSystemHttpSetting = New ParkingSystemHttpSetting


    Protected Overrides Sub ManageOccasionList(ByVal list As VisitOccasion.List)

        Dim app = ManagerApplication.Singleton
        Dim msg As String = String.Empty
        If list.Count = 1 Then
            msg = app.Resources.Strings.ActivateOnHoldOccasionCommand_UserConfirmPrintSingle
        Else
            msg = app.Resources.Strings.ActivateOnHoldOccasionCommand_UserConfirmPrintMultiple
        End If

        'check if RCO system is active
        Dim RCOOpenDoorPin As String = "0"
        Dim RCOOpenDoorid As Long = 0
        Dim IsRcoVirtualCard As Boolean = False

        Dim webapiresponse As WebServiceApiResponse

        Dim VisitorId As Integer = 0
        Dim VisitorFullName As String = String.Empty
        Dim bookedvisitValidToTime As TimeSpan = DateTime.Now.TimeOfDay

        'check the screen language by the setting setting screen of the proces
        Dim ScreenLanguage As VisitorLanguage
        ' The language comes from the Windows culture's three-letter ISO name in lower case, or
        ' else from the configured short name, and is only passed to the card scan dialog.
        If ManagerApplication.Singleton.LocalSettings.LanguageUseWindows Then
            ScreenLanguage = ManagerApplication.Singleton.GlobalSettings.GetLanguageByLanguageCode(Threading.Thread.CurrentThread.CurrentCulture.ThreeLetterISOLanguageName.ToLower)
        Else
            ScreenLanguage = ManagerApplication.Singleton.GlobalSettings.GetLanguageByLanguageCode(ManagerApplication.Singleton.LocalSettings.LanguageSpecificShortName)
        End If

        ' The confirmation is asked before the card steps, so no card is created or scanned
        ' unless the user answers Yes.
        Dim dlg_onhold = New ActivatePrebookedVisitUI(list.Count)
        Dim onholdResult As DialogResult = dlg_onhold.ShowDialog()
        If onholdResult <> DialogResult.Yes Then Exit Sub

        ' The card steps run once for each occasion, for its own visitor, and leave that card's
        ' pin, card id and virtual flag on the occasion.
        For Each vo As VisitOccasion In list
            VisitorId = vo.AccessGroupVisitorId
            VisitorFullName = vo.Visitor.FullName
            ' Each occasion needs a ValidToTime here, and only its time of day is kept as the end
            ' of the card's validity.
            bookedvisitValidToTime = vo.ValidToTime.Value.TimeOfDay
            ' Card values are reset for each occasion so that one with no card step does not
            ' inherit the previous visitor's card. With no card step the occasion keeps pin "0",
            ' id 0 and False.
            RCOOpenDoorPin = "0"
            RCOOpenDoorid = 0
            IsRcoVirtualCard = False

            ' A virtual card is created only when passage integration is on with the Onguard
            ' model, RCO over HTTP is enabled with virtual cards, and the occasion has a nonzero
            ' access group visitor id.
            If app.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso
               app.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Onguard AndAlso
               app.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable AndAlso
               app.GlobalSettings.RcoRCardM5SystemSetting.CreateVirtualCard AndAlso
               VisitorId <> 0 Then

                Dim ValidFromDate As Date = DateTime.Now.Date
                Dim ValidFromTime As TimeSpan = DateTime.Now.TimeOfDay

                ' The card's booking time is built from the current date and time and the booked
                ' visit's end time of day.
                Dim Rcovalidfromtime = ValidDateManager.GetRCOtimeBooking(ValidFromDate, ValidFromTime, bookedvisitValidToTime)

                webapiresponse = app.GlobalSettings.RcoRCardM5SystemSetting.CreateRcoCardDetail("", VisitorId, VisitorFullName, Rcovalidfromtime).Clone
                If webapiresponse.IsSuccess Then
                    RCOOpenDoorPin = webapiresponse.CardPinNum
                    RCOOpenDoorid = webapiresponse.CardIdentityNum
                    IsRcoVirtualCard = True
                Else
                    ManagerApplication.Singleton.Resources.ShowMessage(webapiresponse.ErrorMessage, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                    ' A failed card step ends the whole command before the second pass, so no
                    ' occasion in the list is activated, even those that already received card
                    ' values.
                    Exit Sub
                End If

            End If

            ' The physical card step runs after the virtual one under the same checks plus
            ' ActivatePhisicalCard. When both are enabled, a successful scan replaces the virtual
            ' card's values and clears the virtual flag, while a scan dialog closed without Yes
            ' keeps the virtual card.
            If app.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso
               app.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Onguard AndAlso
               app.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable AndAlso
               app.GlobalSettings.RcoRCardM5SystemSetting.ActivatePhisicalCard AndAlso VisitorId <> 0 Then

                Dim dlg = New RcoScanDailog(app.GlobalSettings, ScreenLanguage, VisitorId, VisitorFullName)
                If dlg.ShowDialog() = DialogResult.Yes Then
                    If dlg.rcowebapiresponse.IsSuccess Then
                        RCOOpenDoorPin = dlg.rcopinnumber
                        RCOOpenDoorid = dlg.rcocardidentitynum
                        IsRcoVirtualCard = False
                    Else
                        ManagerApplication.Singleton.Resources.ShowMessage(dlg.rcowebapiresponse.ErrorMessage, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                        Exit Sub
                    End If
                End If

            End If

            vo.VisitorRcoPinNumber = RCOOpenDoorPin
            vo.VisitorRcoCardIdentity = RCOOpenDoorid
            vo.IsRcoVirtualCard = IsRcoVirtualCard
        Next


        ' The card steps above run after the confirmation, so a card exists only when the user
        ' answered Yes.
        If onholdResult = DialogResult.Yes Then

            Dim session As New ServiceSession

            For Each vo As VisitOccasion In list

                'Test to see if parking system should run
                _locationVisitorScreenSettings = ManagerApplication.Singleton.GlobalSettings.LocationVisitorScreen.Where(Function(l) l.LocationID = vo.Location.ID.Number).FirstOrDefault
                ' FirstOrDefault returns Nothing for a location without a LocationVisitorScreen
                ' entry, and such a location has no parking integration.
                If _locationVisitorScreenSettings IsNot Nothing AndAlso _locationVisitorScreenSettings.ParkingSystemSetting.IsParkingSystemIntegrationOn Then
                    ' The field is replaced here because ApplyParkingInfromation sends its request
                    ' through it.
                    ParkingSystemHttpSetting = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting
                    Call ApplyParkingInfromation(vo)
                End If

                ' Each occasion is activated with the software app as its source, and its sign-in
                ' is logged before notification and printing.
                Dim activaterequest = New BsApplicationActivateOnHoldVisit(vo, VisitOccasion.SourceType.SOFTWAREAPP, app.GlobalSettings, app.LocalSettings, app.GDPRSettings)
                session.ExecuteService(activaterequest)
                CommandManagerBase.WriteUserLog(UserLog.UserLogActions.SignIn, {vo})

                ' When the dialog asks for no notification, the host is only flagged and neither
                ' mail nor SMS is sent.
                If dlg_onhold.Donnotsendnotification Then
                    vo.Host.NotSendNotification = True
                Else
                    app.Commands.SendHostMail.Execute(Me, vo)
                    app.Commands.SendHostSMS.Execute(Me, vo)
                End If

                WifiHandler.SaveWifiInformation(vo, ManagerApplication.Singleton.GlobalSettings)

                If dlg_onhold.IsPrintBadges Then
                    ' The standard badge is the one last used for prebooked printing, as
                    ' remembered in local settings, and it prints only if a printer is configured
                    ' for it.
                    Dim badge As Badge = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings,
                                                                       ManagerApplication.Singleton.LocalSettings,
                                                                       ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.PrebookedPrintLastUsedBadgeID)
                    If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, badge.ID) Then
                        ' IsBadgePrinted is saved through the session before printing, so the flag
                        ' is stored even if printing then fails.
                        vo.IsBadgePrinted = True
                        Dim SaveRequest As New BsOccasionSave(vo, False)
                        session.ExecuteService(SaveRequest)
                        app.Commands.PrintBadge.Execute(Me, vo, badge, False)
                    End If
                End If
                If dlg_onhold.IsWifiPrintBadges Then
                    Dim badge As Badge = BadgeHandler.GetWifiBadge(app.GlobalSettings, "")
                    ' Errors while printing the wifi badge are caught, so the remaining occasions
                    ' are still processed.
                    Try
                        app.Commands.PrintBadge.Execute(Me, vo, badge, False)
                    Catch ex As Exception

                    End Try
                End If
                If dlg_onhold.IsParkingPrintBadges Then
                    Dim badge As Badge = BadgeHandler.GetParkingBadge(app.GlobalSettings, "")
                    ' The parking badge prints only when HasParkingBadgeControls accepts it for
                    ' this occasion, and its print errors are caught like the wifi badge's.
                    If BadgeHandler.HasParkingBadgeControls(badge, vo) Then
                        Try
                            app.Commands.PrintBadge.Execute(Me, vo, badge, False)
                        Catch ex As Exception

                        End Try
                    End If
                End If

            Next

        End If

        app = Nothing
    End Sub

    ''' <summary>
    ''' Picks one value of the occasion as the parking ticket key and sets ParkingTicketResponse to
    ''' 1 when the parking API reports a new or existing ticket, and to 0 otherwise.
    ''' _locationVisitorScreenSettings must already be set and not Nothing. Any exception is caught,
    ''' and ParkingTicketResponse is then left as it was.
    ''' </summary>
    Private Sub ApplyParkingInfromation(ByVal vo As VisitOccasion)

        Try

            Dim ParkingTicketinformation As String = String.Empty
            Dim ParkingTicketResponse As ParkingSystemHttpSetting.ParkingApiRespond = New ParkingSystemHttpSetting.ParkingApiRespond

            If _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.CarRegistrationNoValue Then
                ParkingTicketinformation = vo.Visitor.CarRegistrationNo
            Else

                ' The UDF id picks the source: F1 to F3 give the visitor name, company and host
                ' name, V1 to V9 give visitor fields, T1 to T3 give text values and L1 to L3 give
                ' list values. For example "V3" sends the visitor's email, and any other id leaves
                ' the value empty.
                Select Case _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UDFvalue.ID 'Udf 
                    Case "F1"
                        ParkingTicketinformation = vo.Visitor.FullName
                    Case "F2"
                        ParkingTicketinformation = vo.Visitor.Company
                    Case "F3"
                        ParkingTicketinformation = vo.Host.FullName
                    Case "V1"
                        ParkingTicketinformation = vo.Visitor.Phone
                    Case "V2"
                        ParkingTicketinformation = vo.Visitor.CellPhone
                    Case "V3"
                        ParkingTicketinformation = vo.Visitor.Email
                    Case "V4"
                        ParkingTicketinformation = vo.Visitor.Description
                    Case "V5"
                        ParkingTicketinformation = vo.Visitor.Department
                    Case "V6"
                        ParkingTicketinformation = vo.Visitor.Location
                    Case "V7"
                        ParkingTicketinformation = vo.Visitor.VisitorIDNumber
                    Case "V8"
                        ParkingTicketinformation = vo.Visitor.Citizenship
                    Case "V9"
                        ParkingTicketinformation = vo.Visitor.CarRegistrationNo
                    Case "T1"
                        ParkingTicketinformation = vo.UDFValues.TextValue1
                    Case "T2"
                        ParkingTicketinformation = vo.UDFValues.TextValue2
                    Case "T3"
                        ParkingTicketinformation = vo.UDFValues.TextValue3
                    Case "L1"
                        ParkingTicketinformation = vo.UDFValues.ListValue1.Value
                    Case "L2"
                        ParkingTicketinformation = vo.UDFValues.ListValue2.Value
                    Case "L3"
                        ParkingTicketinformation = vo.UDFValues.ListValue3.Value
                End Select

            End If

            ParkingTicketResponse = New ParkingSystemHttpSetting.ParkingApiRespond
            ' An empty value sends no request, and the occasion then gets 0.
            If ParkingTicketinformation <> String.Empty Then
                ParkingTicketResponse = ParkingSystemHttpSetting.SendParkingVehicleRequest(ParkingTicketinformation)
            End If

            ' The message is lower-cased and compared with two exact texts, so "You already have a
            ' parking ticket." counts as success and gives 1. Any other message, including a
            ' different wording of success, gives 0.
            If ParkingTicketinformation <> String.Empty AndAlso (ParkingTicketResponse.message.ToLower = "your parking ticket is successfully created." OrElse ParkingTicketResponse.message.ToLower = "you already have a parking ticket.") Then
                vo.ParkingTicketResponse = 1
            Else
                vo.ParkingTicketResponse = 0
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when every occasion with a ValidToTime still ends after now and at least
    ''' one such occasion exists. If some have ended and some have not, it lists the ended visitors
    ''' and returns False. If all dated ones have ended, it shows SelectValidToTimeUI for the list
    ''' and returns that dialog's result. An empty list, or one with no ValidToTime, reaches the end
    ''' without Return and yields False. For example, occasions ending at 09:00 and 17:00 checked at
    ''' 10:00 give the message and False.
    ''' </summary>
    Public Shared Function IsNotPassedValidDate(ByVal voList As VisitOccasion.List) As Boolean

        If voList.Count > 0 Then

            Dim Items As String = String.Empty

            Dim Onhold As Boolean = False
            Dim active As Boolean = False

            For Each vo As VisitOccasion In voList

                If vo.ValidToTime.HasValue Then

                    ' The full date and time is compared with now, not only the time of day.
                    If vo.ValidToTime.Value < DateTime.Now Then
                        Onhold = True
                        Items += vo.Visitor.FullName & vbCrLf
                    Else
                        active = True
                    End If

                Else

                End If

            Next

            If Onhold Then
                If active Then

                    ManagerApplication.Singleton.Resources.ShowLargeMessage(ManagerApplication.Singleton.Resources.Strings.SelectValidToTimeUI_CombineText & vbCrLf & vbCrLf & Items, "Information")

                    Return False
                Else
                    If Onhold And Not active Then

                        Dim vtdlg As New SelectValidToTimeUI

                        Return vtdlg.ShowDialog(voList)

                    Else

                        'there are not visitor with passed ValidToTime

                    End If
                End If
            Else
                If Not Onhold And active Then

                    Return True

                Else
                    'there are not visitor with not passed ValidToTime

                End If
            End If
        Else

        End If

    End Function


End Class

''' <summary>
''' After a yes/no confirmation worded for one or many, deletes only the listed occasions that are
''' on lunch and whose visitor has an identity, and leaves the rest of the list as it is.
''' </summary>
Public Class DeleteOnLunchCommand
    Inherits ManageOccasionCommandBase

    Protected Overrides Sub ManageOccasionList(ByVal list As VisitOccasion.List)
        Dim s As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        If ManagerApplication.Singleton.Resources.ShowSingleOrMultipleCountQuestionYesNo(s.DeleteOnHoldOccasionCommand_UserConfirmSingle,
                                                                                        s.DeleteOnHoldOccasionCommand_UserConfirmMultiple,
                                                                                        s.DeleteOnLunchOccasionCommand_UserConfirmHeader,
                                                                                        list.Count) Then


            Dim session As New ServiceSession

            'search for the visitors on lunch and make concatinated string 
            'All on hold options must only affect visits with remember
            Dim visitorIds As String = String.Empty
            ' The matching occasion ids are joined with commas and sent in one BsOccasionDelete;
            ' for example, ids 12 and 15 give "12,15".
            For Each vo In list
                If vo.OnLunch AndAlso vo.Visitor.HasIdentity Then
                    If visitorIds = String.Empty Then
                        visitorIds = vo.ID.Number.ToString
                    Else
                        visitorIds += "," + vo.ID.Number.ToString
                    End If
                End If
            Next

            If visitorIds <> String.Empty Then
                Dim del As New BsOccasionDelete(visitorIds)
                session.ExecuteService(del)

            End If

        End If
        s = Nothing
    End Sub


End Class
