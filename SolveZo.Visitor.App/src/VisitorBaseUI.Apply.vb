' Runs the kiosk check-in when the visitor form is submitted, and maps the kiosk control-size
' setting to a window scale factor. The submit path goes through a series of gates in order: a
' guard against a repeated request, an optional fingerprint scan, a server-side check that the
' visitor is allowed, prebooked-badge checks, and form validation. It then sets the SMS and mail
' flags on the shared LocalSettings, obtains an RCO or ARX access card, asks for GDPR consent,
' captures a webcam photo and runs the survey. Finally it executes the CheckIn command with this
' form as its UI. Any gate that fails shows a message or clears the form and leaves before
' check-in, so the order of the steps matters.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports System.Drawing
Imports System.IO.Stream
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices.ServiceSession
Imports Alnovik.BusinessServices
Imports System.Management

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements CheckInCommand.ICheckinUI



    ''' <summary>
    ''' Returns early at many points. Each failed gate must show its own feedback or reset the form
    ''' before leaving, because no later step will do it.
    ''' </summary>
    Private Sub TryApply()

        ' Ignores a resubmission. The work goes ahead only when there is no earlier request, or
        ' when the visitor name, host name, or minute-precision login time ("MM-dd-yyyy HH:mm")
        ' differs from it. The same visitor and host sent twice within one clock minute therefore
        ' falls to the final Exit Sub.
        If _lastRequest Is Nothing OrElse Me.txtVisitorName.Text.Trim.ToString Is String.Empty OrElse Me.txtHostName.Text.Trim Is String.Empty OrElse Not _lastRequest.NewVisitorName.Trim.ToString = Me.txtVisitorName.Text.Trim.ToString OrElse Not _lastRequest.NewHostName.Trim.ToString = Me.txtHostName.Text.Trim.ToString OrElse Not _lastRequest.LastLoginTime = DateTime.Now.ToString("MM-dd-yyyy HH:mm") Then

            'Via finger print device
            If _localSettings.ActivateFingerPrintScannerAtKiosk AndAlso _fingerpintManager IsNot Nothing AndAlso _fingerpintManager.FingerPrintScanFlag <> FingerPrintScanFlags.MatchedFingerImage AndAlso Not cbPrebookedVisitors.Visible Then
                ' The scan is skipped if the prebooked list is showing or a finger image has
                ' already matched. A failed scan blocks check-in only when the scan is mandatory;
                ' otherwise the flow continues without it.
                If Not ScanFingerImage() Then
                    If _localSettings.IsFingerPrintScanMandatory Then
                        Dim ui As New VisitorNotAllowedUI()
                        ui.Show(_language.GetElementValue("FailLogonWithoutScanFingerPromptText"), 2, VisitorNotAllowedUI.IconTypes.StopHand)
                        Exit Sub
                    End If
                End If
            End If




            ' Asks the business service whether this visitor name and company may check in. The
            ' request must run through the session's data context before Execute, and req.Result
            ' decides between the main path and the not-allowed message.
            Dim req As New BsVisitorCheckActive(Me.txtVisitorName.Text, Me.txtVisitorCompany.Text)
            Dim sesMan As New ServiceSession
            sesMan.ExecuteDataContextService(req)
            req.Execute()

            If req.Result Then

                ' When a prebooked visitor is chosen from the combo and the setting forbids login
                ' after the badge is printed, a true result from
                ' ShowMessagePrebookedBadgeIsPrinted stops check-in.
                If _globalSettings.DoNotLoginVisitorIfPrebookedBadgeIsPrinted AndAlso cbPrebookedVisitors.Visible AndAlso cbPrebookedVisitors.SelectedItem IsNot Nothing Then
                    If TypeOf cbPrebookedVisitors.SelectedItem Is VisitorBaseUI.VisitOccassionInfo Then
                        If ShowMessagePrebookedBadgeIsPrinted(DirectCast(cbPrebookedVisitors.SelectedItem, VisitorBaseUI.VisitOccassionInfo).VisitOccassionID) Then
                            Exit Sub
                        End If
                    End If
                End If

                ' Does the same prebooked check for a visitor picked from the name field's
                ' suggestions. It applies only when that suggestion's company and host still match
                ' the typed text exactly.
                If _globalSettings.DoNotLoginVisitorIfPrebookedBadgeIsPrinted AndAlso txtVisitorName.SelectedItem IsNot Nothing AndAlso TypeOf txtVisitorName.SelectedItem Is VisitorHost AndAlso txtVisitorName.SelectedItem.IsPrebooked Then
                    Dim vs As VisitorHost = txtVisitorName.SelectedItem
                    If vs.Company = txtVisitorCompany.Text AndAlso vs.HostName = txtHostName.Text Then
                        If ShowMessagePrebookedBadgeIsPrinted(vs.VisitOccassionID) Then
                            Exit Sub
                        End If
                    End If
                End If

                'Popup allert if badge prebooked is already printed

                If Me.btnAccept.Focused OrElse IsUDFLastOne() Then
                    ' Continues only when Accept has focus or the last user-defined field is
                    ' active. This keeps Enter presses in earlier fields from submitting the form.
                    Me.btnAccept.Enabled = False ' disable button accept to avoid double checkin

                    ' A failed validation skips everything down to the focus and sync calls, and
                    ' the Accept button stays disabled here.
                    If ValidateApply() Then

                        ' Turns all four SMS and mail flags off only for a repeat multi-login with
                        ' the same non-empty host and company as the previous request. For
                        ' example, a second visitor for host "A" and company "B" with multi-login
                        ' on sends no new notifications. Every other case turns all four on.
                        If Not _lastRequest Is Nothing AndAlso Not Me.txtHostName.Text.Trim Is String.Empty AndAlso Not Me.txtVisitorCompany.Text.Trim Is String.Empty Then
                            If _lastRequest.NewHostName.Trim.ToString = Me.txtHostName.Text.Trim.ToString AndAlso _lastRequest.NewVisitorCompany.Trim.ToString = Me.txtVisitorCompany.Text.Trim.ToString Then
                                If _lastmultiplelogin = True Then

                                    SolveZoApplicationBase.Singleton.LocalSettings.SMSSend = False
                                    SolveZoApplicationBase.Singleton.LocalSettings.SMSSendRem = False
                                    SolveZoApplicationBase.Singleton.LocalSettings.MailSend = False
                                    SolveZoApplicationBase.Singleton.LocalSettings.MailSendRem = False
                                Else

                                    SolveZoApplicationBase.Singleton.LocalSettings.SMSSend = True
                                    SolveZoApplicationBase.Singleton.LocalSettings.SMSSendRem = True
                                    SolveZoApplicationBase.Singleton.LocalSettings.MailSend = True
                                    SolveZoApplicationBase.Singleton.LocalSettings.MailSendRem = True

                                End If
                            Else
                                'Sms Send enable
                                SolveZoApplicationBase.Singleton.LocalSettings.SMSSend = True
                                SolveZoApplicationBase.Singleton.LocalSettings.SMSSendRem = True
                                'Mail Send enable
                                SolveZoApplicationBase.Singleton.LocalSettings.MailSend = True
                                SolveZoApplicationBase.Singleton.LocalSettings.MailSendRem = True
                            End If
                        Else
                            'Sms Send enable
                            SolveZoApplicationBase.Singleton.LocalSettings.SMSSend = True
                            SolveZoApplicationBase.Singleton.LocalSettings.SMSSendRem = True
                            'Mail Send enable
                            SolveZoApplicationBase.Singleton.LocalSettings.MailSend = True
                            SolveZoApplicationBase.Singleton.LocalSettings.MailSendRem = True
                        End If


                        ' In courier-only mode with the courier module active, the card, GDPR,
                        ' webcam and survey steps are skipped and the flow goes straight to
                        ' check-in.
                        If Not (_localSettings.ActivateCourierSecurityModule AndAlso _couriermodeonly) Then

                            ' Resets the PIN to "0" so that no card PIN from a previous visitor
                            ' carries over when no card is issued.
                            _rcopinnumber = "0"
                            ' Creates an RCO virtual card only when passage integration is on with
                            ' the RCO model, HTTP access and virtual cards are enabled, and an
                            ' access group has been chosen (non-zero).
                            If _globalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso _globalSettings.PassageSystemSetting.PassageSystemModelType = (PassageSystemSettings.PassageSystemModelTypes.RcoSystemSetting) AndAlso _globalSettings.RcoRCardM5SystemSetting.httpRcoEnable AndAlso _globalSettings.RcoRCardM5SystemSetting.CreateVirtualCard AndAlso _accessgroupvisitorid <> 0 Then

                                Dim todayDate As DateTime = DateTime.Today
                                Dim nowDate As DateTime = DateTime.Now
                                ' Works out the checkout time from the global validity rules and
                                ' today's date. The booking window sent to RCO runs from the start
                                ' of today to that checkout time of day.
                                Dim _checkoutdate As DateTime = ValidDateManager.ApplyVaildDates(SolveZoApplicationBase.Singleton.GlobalSettings, todayDate, nowDate)
                                Dim rcotimebooking As String = ValidDateManager.GetRCOtimeBooking(todayDate.Date, todayDate.TimeOfDay, _checkoutdate.TimeOfDay)

                                _rcowebapiresponse = _globalSettings.RcoRCardM5SystemSetting.CreateRcoCardDetail("", _accessgroupvisitorid, Me.txtVisitorName.Text, rcotimebooking)
                                If _rcowebapiresponse.IsSuccess Then
                                    _rcopinnumber = _rcowebapiresponse.CardPinNum
                                    _rcocardidentitynum = CInt(_rcowebapiresponse.CardIdentityNum)
                                    _isrcovirtualcard = True
                                Else
                                    Dim notAllowedUI As New VisitorNotAllowedUI
                                    notAllowedUI.Show(_rcowebapiresponse.ErrorMessage, 2, VisitorNotAllowedUI.IconTypes.StopHand)
                                    ' A failed card request aborts check-in. The form is reset,
                                    ' and the first argument keeps the entered data when
                                    ' multi-login is on.
                                    ClearUI(Not Me.chkMultiLogin.Checked, True, False)
                                    Exit Sub
                                End If
                            ElseIf _globalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso _globalSettings.PassageSystemSetting.PassageSystemModelType = (PassageSystemSettings.PassageSystemModelTypes.ArxSystemSetting) AndAlso _globalSettings.ArxSystemSetting.httpRcoEnable AndAlso _globalSettings.ArxSystemSetting.CreateVirtualCard AndAlso _accessgroupvisitorid <> 0 Then
                                ' The ARX branch follows the same rules but passes no time booking
                                ' and sends the access group name as well.
                                _rcowebapiresponse = _globalSettings.ArxSystemSetting.CreateArxCardDetail("", _accessgroupvisitorid, Me.txtVisitorName.Text, Nothing, _accessgroupvisitorname)
                                If _rcowebapiresponse.IsSuccess Then
                                    _rcopinnumber = _rcowebapiresponse.CardPinNum
                                    _rcocardidentitynum = CInt(_rcowebapiresponse.CardIdentityNum)
                                    _isrcovirtualcard = True
                                Else
                                    Dim notAllowedUI As New VisitorNotAllowedUI
                                    notAllowedUI.Show(_rcowebapiresponse.ErrorMessage, 2, VisitorNotAllowedUI.IconTypes.StopHand)
                                    ClearUI(Not Me.chkMultiLogin.Checked, True, False)
                                    Exit Sub
                                End If
                            End If

                            ' This check is separate from the virtual-card one. If both virtual
                            ' and physical cards are enabled, the dialog's physical card
                            ' overwrites the virtual card's PIN and identity.
                            If _globalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso _globalSettings.PassageSystemSetting.PassageSystemModelType = (PassageSystemSettings.PassageSystemModelTypes.RcoSystemSetting) AndAlso _globalSettings.RcoRCardM5SystemSetting.httpRcoEnable AndAlso _globalSettings.RcoRCardM5SystemSetting.ActivatePhisicalCard AndAlso _accessgroupvisitorid <> 0 Then
                                Dim rco As New RCODialog(_globalSettings, _localSettings, _language, _accessgroupvisitorid, Me.txtVisitorName.Text)
                                ' A Yes answer still needs a successful web API response. Any
                                ' other answer keeps whatever PIN the dialog holds and aborts only
                                ' when that PIN is empty.
                                If rco.ShowDialog() = DialogResult.Yes Then
                                    If rco.rcowebapiresponse.IsSuccess Then
                                        _rcopinnumber = rco.rcopinnumber
                                        _rcocardidentitynum = rco.rcocardidentitynum
                                        _isrcovirtualcard = False
                                    Else
                                        Dim notAllowedUI As New VisitorNotAllowedUI
                                        notAllowedUI.Show(rco.rcowebapiresponse.ErrorMessage, 2, VisitorNotAllowedUI.IconTypes.StopHand)
                                        ClearUI(Not Me.chkMultiLogin.Checked, True, False)
                                        Exit Sub
                                    End If
                                Else
                                    _rcopinnumber = rco.rcopinnumber
                                    _rcocardidentitynum = rco.rcocardidentitynum
                                    _isrcovirtualcard = False
                                    If _rcopinnumber = String.Empty Then
                                        Dim notLoggedInUI As New VisitorNotLoggedInUI()
                                        notLoggedInUI.Show(_language.GetElementValue("You are not logged in!"), 5)
                                        ClearUI(Not Me.chkMultiLogin.Checked, True, False)
                                        Exit Sub
                                    End If
                                End If
                            End If


                            ' Check-in requires GDPR consent; declining shows the not-logged-in
                            ' message and resets the form.
                            If Not ShowGDPRWIthConsent() Then
                                Dim notLoggedInUI As New VisitorNotLoggedInUI
                                notLoggedInUI.Show(_language.GetElementValue("You are not logged in!"), 5)
                                ClearUI(Not Me.chkMultiLogin.Checked, True, False)
                                Exit Sub
                            End If


                            ' Show webcamuI
                            If WebCamDirectShow.IsCaptureDeviceConnect AndAlso _localSettings.UseDirectShowWebCam AndAlso _localSettings.CenterdPhotoWithRetake Then
                                Dim webcamUI As New WebCamDialogUI(_localSettings, _globalSettings, _language)

                                Dim dr As DialogResult = webcamUI.ShowDialog()
                                If dr = DialogResult.OK Then
                                    _webcamImage = webcamUI.WebCamImage
                                End If


                            End If

                            ' With survey linkage enabled, the survey opens only if the selected
                            ' list value in the survey field is flagged SurveyEnable. If it is
                            ' not, SurveyResponse keeps its previous value. Without the linkage,
                            ' the survey always runs.
                            If IsSurveyEnable() Then

                                'Trova campo UDF con Survey
                                Dim cb As UserDefinedFieldControl
                                cb = FindUDFSurveyCombo()

                                'Se il Listvalue associato è flaggato come surveyEnable chiama la maschera del survey
                                If TypeOf (cb.SelectedItem) Is UserDefinedFieldControl.VisualListValue Then
                                    Dim ls = CType(cb.SelectedItem, UserDefinedFieldControl.VisualListValue)
                                    If ls IsNot Nothing Then
                                        If ls.ListValue.SurveyEnable Then
                                            SurveyResponse = ViewSurveyUI()
                                        End If
                                    End If

                                End If

                            Else
                                SurveyResponse = ViewSurveyUI()

                            End If

                            ' A failed survey resets the form, the prebooked list, focus and
                            ' control state, then leaves without checking in.
                            If SurveyResponse = False Then
                                ClearUI1(Not Me.chkMultiLogin.Checked, True, False)
                                SetPreBookedToDefault(chkMultiLogin.Checked)
                                HandelControlFocus()
                                SynchControls()

                                Exit Sub

                            End If

                        End If

                        ' Because AndAlso binds tighter than OrElse, check-in runs when UserStatus
                        ' is true. It also runs when UserStatus is false but the survey failure
                        ' action still allows finishing the visit or printing the badge.
                        If VisitBadgePrintDoc.UserStatus OrElse Not VisitBadgePrintDoc.UserStatus AndAlso (VisitBadgePrintDoc.Survey.FailureAction = survey.FailureActions.EnableButtonFinishTheVisit OrElse VisitBadgePrintDoc.Survey.FailureAction = survey.FailureActions.BadgeSurveyPrintingOnly) Then
                            VisitorApplication.Singleton.Commands.CheckIn.Execute(Me)
                        End If
                        ' Mail runs only for single logins. Courier mode is cleared so the next
                        ' visitor starts in the normal flow.
                        Me._isMailExecute = Not Me.chkMultiLogin.Checked
                        Me._couriermodeonly = False
                        ClearUI1(Not Me.chkMultiLogin.Checked, True, False)
                        SetPreBookedToDefault(chkMultiLogin.Checked)
                    End If

                    ' Runs after any validation result, including a failed one, so focus and
                    ' control state are refreshed.
                    HandelControlFocus()
                    SynchControls()

                End If
            Else
                Dim notAllowedUI As New VisitorNotAllowedUI
                notAllowedUI.Show(_language.GetElementValue("VisitorNotAllowedDialogText"), 2, VisitorNotAllowedUI.IconTypes.StopHand)

                Exit Sub
            End If
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Returns 1.0 for any control size not listed, LowMedium and Medium take their constants, and
    ''' Big doubles the size.
    ''' </summary>
    Private Function GetWindowsSizeFactor() As Single

        Dim size As Single = 1.0
        Select Case _localSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.LowMediumSize
                size = WINDOWS_SIZE_LOWMEDIUM
            Case SolveZoLocalSettings.ControlSize.MediumSize
                size = WINDOWS_SIZE_MEDIUM
            Case SolveZoLocalSettings.ControlSize.BigSize
                size = 2
        End Select
        Return size
    End Function


End Class
