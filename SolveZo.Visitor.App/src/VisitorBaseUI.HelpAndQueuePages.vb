' Builds and drives the kiosk's help-message page, queue-ticket feature, QR-code guide page and
' left icon strip, and holds two shared helpers that map filter conditions to text. The Init
' methods run only when their settings enable them: each creates its page once, adds it hidden to
' pnlBack, sizes it and wires its events. Later, click handlers fill a page with text for the
' current language, make it visible and bring it to front. Each page's close event leads back to
' the start page or the visitor page. Queue tickets read today's open/close setting before
' numbering a visitor and running the check-in command.
#Region "Imports"

Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

#End Region

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form

#Region "Private methods"

    ''' <summary>
    ''' Does nothing unless the location enables the kiosk help message. The page is built once and
    ''' hidden, and btnHelpMessage_Click later fills and shows it. Width is the client width less
    ''' 50, then cut to 90%. For example, 1920 becomes 1870 and then CInt(90*1870/100) = 1683.
    ''' Height leaves room below for whichever on-screen keyboard is in use.
    ''' </summary>
    Private Sub InitHelpMessage()
        If (_locationVisitorScreenSettings.IsShowHelpMessageAtKiosk) Then
            Me.btnHelpMessage.Controls.Add(Me.lblHelpMessage)
            Me.pnlHelpMessage.Visible = _locationVisitorScreenSettings.IsShowHelpMessageAtKiosk
            _HelpMessagePage = New MessageDialogUI
            Me.pnlBack.Controls.Add(_HelpMessagePage)
            Helper.ChangeFontSize(_HelpMessagePage, GetWindowsSizeFactor())
            Helper.SetControlSize(_HelpMessagePage, GetWindowsSizeFactor())

            ' Top is set before the height math because each height formula subtracts it.
            _HelpMessagePage.Top = 25

            _HelpMessagePage.BackColor = System.Drawing.Color.Transparent

            _HelpMessagePage.BringToFront()
            _HelpMessagePage.Visible = False
            If _useTouchKeyboard AndAlso Not _localSettings.UseInbuiltKeybooard Then
                Me.CreateScreenKeyboardEvent(_HelpMessagePage)
            End If
            _HelpMessagePage.Width = Me.ClientSize.Width - 50
            If _engKeyboard IsNot Nothing Then
                ' With the built-in English keyboard present, the page stops above that keyboard
                ' and its configured bottom offset. Without it, a touch keyboard reserves a fixed
                ' 375 pixels, and otherwise 50 are kept. For example, height 1080 with no keyboard
                ' gives 1080-25-50 = 1005.
                _HelpMessagePage.Height = Me.ClientSize.Height - _HelpMessagePage.Top - _engKeyboard.Height - _localSettings.KeyboardBottomLocationY
            ElseIf _localSettings.UseTouchKeybooard Then
                _HelpMessagePage.Height = Me.ClientSize.Height - _HelpMessagePage.Top - 375
            Else
                _HelpMessagePage.Height = Me.ClientSize.Height - _HelpMessagePage.Top - 50
            End If
            Dim tmpWidth As Integer = _HelpMessagePage.Width
            tmpWidth = CInt((90 * tmpWidth) / 100)
            _HelpMessagePage.Width = tmpWidth


            ' Centering runs after the final size is known. Top is then forced back to 25, so in
            ' effect only the horizontal centering remains.
            Helper.CenterInFormVertical(_HelpMessagePage, MyBase.ClientSize)
            Helper.CenterInFormHorizontal(_HelpMessagePage, MyBase.ClientSize)
            _HelpMessagePage.Top = 25

            AddHandler _HelpMessagePage.HelpMessageUIClosed, AddressOf HelpMessageUIClosed
            AddHandler btnHelpMessage.Click, AddressOf btnHelpMessage_Click
            ' The label sits inside the button, so both get the same handler and a click on either
            ' opens the page.
            AddHandler lblHelpMessage.Click, AddressOf btnHelpMessage_Click
            CreateControlEvent(_HelpMessagePage)
        End If
    End Sub

    ''' <summary>
    ''' isFromStartPage arrives from the help page's close event. When it is set, or when a PIN-code
    ''' or courier security module is active, the kiosk returns to the start page. Otherwise it
    ''' returns to the visitor page with an empty argument.
    ''' </summary>
    Private Sub HelpMessageUIClosed(ByVal isFromStartPage As Boolean)
        If isFromStartPage OrElse _localSettings.ActivateGetPinCodeSecurityModule OrElse _localSettings.ActivateCourierSecurityModule Then
            ShowStartPage(True)
        Else
            ShowVisitorPage(String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Hides any other overlay page that exists so the help page is the only one on top. It then
    ''' picks the help text for this location and language, may swap in the numeric keyboard, and
    ''' hands everything to ShowMe.
    ''' </summary>
    Private Sub btnHelpMessage_Click(ByVal sender As Object, ByVal e As EventArgs)
        If _StaffClockPage IsNot Nothing Then
            _StaffClockPage.Visible = False
        End If
        If _signoutPage IsNot Nothing Then
            _signoutPage.Visible = False
        End If
        If _mGDPRInfoPage IsNot Nothing Then
            _mGDPRInfoPage.Visible = False
        End If
        If _PINCodePage IsNot Nothing Then
            _PINCodePage.Visible = False
        End If
        Dim screenSettings As LocationVisitorScreenSettings = New LocationVisitorScreenSettings
        Dim helpMessage As String = String.Empty
        ' The initial New object is replaced on each pass. Every entry whose LocationID matches
        ' overwrites helpMessage, so the last match wins. With no match, the text stays empty.
        For Each screenSettings In _globalSettings.LocationVisitorScreen
            If screenSettings IsNot Nothing AndAlso screenSettings.LocationID = _localSettings.LocationId Then
                Select Case _language.ID
                    Case LANGID_SWE
                        helpMessage = screenSettings.HelpMsgTextAtKioskSwe
                    Case "_language_id_no"
                        helpMessage = screenSettings.HelpMsgTextAtKioskNor
                    Case "_language_id_den"
                        helpMessage = screenSettings.HelpMsgTextAtKioskDen
                    Case "_language_id_ger"
                        helpMessage = screenSettings.HelpMsgTextAtKioskGer
                    Case "_language_id_pol"
                        helpMessage = screenSettings.HelpMsgTextAtKioskPol
                    Case "_language_id_aus"
                        helpMessage = screenSettings.HelpMsgTextAtKioskAus
                    Case "_language_id_fin"
                        helpMessage = screenSettings.HelpMsgTextAtKioskFin
                    Case "_language_id_lat"
                        helpMessage = screenSettings.HelpMsgTextAtKioskLat
                    Case "_language_id_est"
                        helpMessage = screenSettings.HelpMsgTextAtKioskEst
                    ' Any language ID not listed falls back to the English text.
                    Case Else
                        helpMessage = screenSettings.HelpMsgTextAtKioskEng
                End Select
            End If
        Next
        If _localSettings.UseInbuiltKeybooard Then
            ' Only when help SMS to the visitor's own mobile number is enabled does the numeric
            ' keyboard replace the language keyboards. A code not listed leaves the backspace
            ' caption unchanged.
            If (_locationVisitorScreenSettings.ActivateHelpSms AndAlso _locationVisitorScreenSettings.ActivateHelpSmsVisitorMobNo) Then
                Select Case _language.GetElementValue("Code").ToLower()
                    Case "eng"
                        _numKeyboard.BackspaceKey.Text = "Delete"
                    Case "swe"
                        _numKeyboard.BackspaceKey.Text = "Radera"
                    Case "no"
                        _numKeyboard.BackspaceKey.Text = "Klart"
                    Case "den"
                        _numKeyboard.BackspaceKey.Text = "Slet"
                    Case "ger"
                        _numKeyboard.BackspaceKey.Text = "Löschen"
                    Case "aus"
                        _numKeyboard.BackspaceKey.Text = "Löschen"
                    Case "pol"
                        _numKeyboard.BackspaceKey.Text = "Kasować"
                    Case "fin"
                        _numKeyboard.BackspaceKey.Text = "Poistaa"
                    Case "lat"
                        _numKeyboard.BackspaceKey.Text = "Dzēst"
                    Case "est"
                        _numKeyboard.BackspaceKey.Text = "Eemalda"
                End Select
                _numKeyboard.Visible = True
                _numKeyboard.BringToFront()
                _engKeyboard.Visible = False
                _sweKeyboard.Visible = False
                _norwayKeyboard.Visible = False
                _denmarkKeyboard.Visible = False
                _germanyKeyboard.Visible = False
                _austriaKeyboard.Visible = False
                _polishKeyboard.Visible = False
                _finnishKeyboard.Visible = False
                _estoniaKeyboard.Visible = False
                _latvianKeyboard.Visible = False
                _italianKeyboard.Visible = False
            End If

        End If
        ' The last argument tells ShowMe whether the start page is currently visible when help is
        ' opened.
        _HelpMessagePage.ShowMe(helpMessage, _language, _locationVisitorScreenSettings, _globalSettings, _startPage IsNot Nothing AndAlso _startPage.Visible)

    End Sub

    ''' <summary>
    ''' Runs only with the queue module on. The panel starts hidden and is shown by whichever
    ''' sub-module block runs. If both the simple and the visit queue are enabled, both handler sets
    ''' attach to the same controls, so one click runs both handlers. Visibility is then set by the
    ''' later block.
    ''' </summary>
    Private Sub InitQueueVisitor()
        If (_localSettings.ActivateQueueModule) Then
            Me.pnlQueueVisitor.Visible = False
            If (_localSettings.ActivateSimpleQueueModule) Then

                ' Resolves the host that simple-queue tickets are sent for, before the panel
                ' becomes clickable.
                GetDefaultHostQueueVisitor()
                Me.pnlQueueVisitor.Controls.Add(pbQueueVisitor)
                Me.pnlQueueVisitor.Visible = _localSettings.ActivateQueueModule AndAlso _localSettings.ActivateSimpleQueueModule
                AddHandler pbQueueVisitor.Click, AddressOf pbQueueVisitor_Click
                AddHandler pnlQueueVisitor.Click, AddressOf pbQueueVisitor_Click
                AddHandler lblQueueVisitor.Click, AddressOf pbQueueVisitor_Click
            End If

            If (_localSettings.ActivateVisitQueueModule) Then

                Me.pnlQueueVisitor.Controls.Add(pbQueueVisitor)
                Me.pnlQueueVisitor.Visible = _localSettings.ActivateQueueModule AndAlso _localSettings.ActivateVisitQueueModule
                AddHandler pbQueueVisitor.Click, AddressOf pbVisitQueueQueueVisitor_Click
                AddHandler pnlQueueVisitor.Click, AddressOf pbVisitQueueQueueVisitor_Click
                AddHandler lblQueueVisitor.Click, AddressOf pbVisitQueueQueueVisitor_Click
            End If
            _QueueMessageUI = New QueueMessageUI(_localSettings, GetWindowsSizeFactor(), _language)
            _QueueMessageUI.BackColor = System.Drawing.Color.Transparent
            _QueueMessageUI.Visible = False
            Me.pnlBack.Controls.Add(_QueueMessageUI)
            Helper.CenterInForm(_QueueMessageUI, Me.ClientSize)
            ' After centering, the queue message page is raised 100 pixels.
            _QueueMessageUI.Top = _QueueMessageUI.Top - 100
            CreateControlEvent(_QueueMessageUI)
            ' The queue message page reuses the QR guide's close handler, which returns to the
            ' start page.
            AddHandler _QueueMessageUI.QueueMessagePageClosed, AddressOf QrCodeGuidePageClosed
        End If
    End Sub

    ''' <summary>
    ''' Shows the queue-closed message for 10 seconds. The caption text and timertick must both say
    ''' 10 to stay in step. The message is RTF, so each language setting must hold RTF content, and
    ''' a language ID not listed falls back to English.
    ''' </summary>
    Private Sub ShowQueueMessageUIPage()
        _QueueMessageUI.lblFormCloseTime.Text = "Closing in 10 seconds"
        Select Case _language.ID
            Case LANGID_SWE
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageSwe
            Case "_language_id_no"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageNor
            Case "_language_id_den"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageDen
            Case "_language_id_ger"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageGer
            Case "_language_id_pol"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessagePol
            Case "_language_id_aus"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageAus
            Case "_language_id_fin"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageFin
            Case "_language_id_lat"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageLat
            Case "_language_id_est"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageEst
            Case "_language_id_itl"
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageItl
            Case Else
                _QueueMessageUI.lblMessage.Rtf = _localSettings.OpenCloseQueueMessageEng
        End Select
        _QueueMessageUI.Visible = True
        _QueueMessageUI.timertick = 10
        _QueueMessageUI.tmrCloseForm.Enabled = True
        _QueueMessageUI.tmrCloseForm.Start()
        _QueueMessageUI.BringToFront()
        ' Stamps _lastKeyStroke with the current time as the page opens.
        _lastKeyStroke = DateTime.Now
    End Sub

    ''' <summary>
    ''' Stops the close timer before returning to the start page, so a hidden page cannot keep
    ''' counting down.
    ''' </summary>
    Private Sub HideQueueMessageUIPage()
        _QueueMessageUI.Visible = False
        _QueueMessageUI.tmrCloseForm.Enabled = False
        _QueueMessageUI.tmrCloseForm.Stop()
        ShowStartPage(True)
    End Sub

    Private Sub pbQueueVisitor_Click(ByVal sender As Object, ByVal e As EventArgs)
        SaveQueueVisitor()
    End Sub

    Private Sub pbVisitQueueQueueVisitor_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowTicketKioskPage(False)
    End Sub

    ''' <summary>
    ''' Looks up the default simple-queue host only when its ID is positive. If the lookup returns
    ''' Nothing, _queueVisitorHost keeps whatever value it already had.
    ''' </summary>
    Private Sub GetDefaultHostQueueVisitor()
        If _localSettings.DefaultHostIdSimpleQueueVisitor > 0 Then

            Dim bsHost As BsHostGet = New BsHostGet(_localSettings.DefaultHostIdSimpleQueueVisitor, New IHostServices.GetListOptions)
            bsHost.Execute()
            Dim defaultHost As Host = bsHost.Result
            If defaultHost IsNot Nothing Then
                _queueVisitorHost = defaultHost

            End If
        End If
    End Sub
    ''' <summary>
    ''' Issues a simple-queue ticket unless today's settings say the queue is on a break or past
    ''' closing. In that case it shows the queue message page instead and stops.
    ''' </summary>
    Private Sub SaveQueueVisitor()
        Dim openCloseQueues As List(Of OpenCloseQueueSetting) = SolveZoApplicationBase.Singleton.LocalSettings.OpenCloseQueueSettings
        ' DayOfWeek casts to 0 for Sunday through 6 for Saturday, so DayNo must use that
        ' numbering. The first setting for the day wins. With no setting for today, no time check
        ' is made.
        Dim openCloseFilteredQueueForToday = openCloseQueues.Where(Function(x) x.DayNo = CType(DateTime.Now.DayOfWeek, Integer)).FirstOrDefault()

        If openCloseFilteredQueueForToday IsNot Nothing AndAlso openCloseFilteredQueueForToday.IsBreakTimes Then
            ' TimeSpan.Parse throws on text not in a time format such as "12:00".
            Dim breakStartTime = TimeSpan.Parse(openCloseFilteredQueueForToday.BreakStartTime)
            Dim breakEndtime = TimeSpan.Parse(openCloseFilteredQueueForToday.BreakCloseTime)
            Dim businessOpenTime = TimeSpan.Parse(openCloseFilteredQueueForToday.OpenCloseTime)

            ' The break window includes both ends. For example, with a break from 12:00 to 13:00
            ' and an OpenCloseTime of 17:00, a press at 12:30 or at 17:05 shows the message, while
            ' 14:00 continues to issue a ticket.
            If breakStartTime <= DateTime.Now.TimeOfDay AndAlso DateTime.Now.TimeOfDay <= breakEndtime Then
                ShowQueueMessageUIPage()
                Exit Sub
            ElseIf businessOpenTime <= DateTime.Now.TimeOfDay Then
                ShowQueueMessageUIPage()
                Exit Sub
            End If
        End If

        ' Turns on SMS and mail sending and their reminder flags in the application's local
        ' settings before the check-in runs.
        SolveZoApplicationBase.Singleton.LocalSettings.SMSSend = True
        SolveZoApplicationBase.Singleton.LocalSettings.SMSSendRem = True
        SolveZoApplicationBase.Singleton.LocalSettings.MailSend = True
        SolveZoApplicationBase.Singleton.LocalSettings.MailSendRem = True
        Dim _counterloopendtime As Date = _localSettings.RestartSimpleQueueCounterLoopendAtTime
        ' The queue number comes from the service, which applies the restart-counter settings. The
        ' service may also move the loop end time, which is read back from it afterwards.
        Dim bsvisitorMaxNum As New BsVisitorGetMaxQueueNum(_localSettings.RestartSimpleQueueCounter, _localSettings.RestartSimpleQueueCounterAtTime,
                                                          _localSettings.RestartSimpleQueueCountloop, _localSettings.RestartSimpleQueueCountEnd, _counterloopendtime)
        bsvisitorMaxNum.Execute()
        visitorqueno = bsvisitorMaxNum.VisitorQueueNum
        _counterloopendtime = bsvisitorMaxNum._counterloopendtime
        ' Reports the host, ticket number and current time through the TRIO connection before the
        ' check-in.
        _localSettings.TRIOConnectionsetting.SendTrioAPIRequest(_queueVisitorHost.ToString, visitorqueno.ToString, DateTime.Now.ToString())
        VisitorApplication.Singleton.ReloadGDPRSettingsIfNeeded()
        _mGDPRSettings = VisitorApplication.Singleton.GDPRSettings
        If _mGDPRInfoPage IsNot Nothing Then

            Dim GDPRRuleList = _mGDPRSettings.GDPRRuleList
            ' Consent is marked agreed whenever any GDPR rule has the Consent legal state, since a
            ' queue visitor has no chance to accept it on screen.
            If GDPRRuleList.Any(Function(a) a.GDPRLegalState = GDPRLegalStates.Consent) = True Then
                _mGDPRInfoPage.IsConsentAgreed = True
            Else
                _mGDPRInfoPage.IsConsentAgreed = False
            End If
        End If
        ' _QueueVisitor is true only while the check-in command runs, marking this check-in as a
        ' queue ticket.
        _QueueVisitor = True
        VisitorApplication.Singleton.Commands.CheckIn.Execute(Me)
        ' A loop end time changed by the number service is stored back and saved. That way the
        ' next ticket counts from the new boundary.
        If (_localSettings.RestartSimpleQueueCountloop = True AndAlso _localSettings.RestartSimpleQueueCounterLoopendAtTime <> _counterloopendtime) Then
            _localSettings.RestartSimpleQueueCounterLoopendAtTime = _counterloopendtime
            Dim Session = New ServiceSession()
            Dim bsSaveSettings As BsLocalSettingsSave = New BsLocalSettingsSave(_localSettings)
            Session.ExecuteService(bsSaveSettings)
        End If
        _QueueVisitor = False
    End Sub

    ''' <summary>
    ''' Builds the QR-code guide page once, hidden and centered, when the kiosk icon is enabled. Its
    ''' close event returns to the start page.
    ''' </summary>
    Private Sub InitQRCodeGuidepage()
        If _localSettings.ActivateQrCodeGuidIconatKiosk Then
            _QrCodeGuidePage = New QrCodeGuidePage(_localSettings, _language, GetWindowsSizeFactor())
            _QrCodeGuidePage.BackColor = System.Drawing.Color.Transparent
            _QrCodeGuidePage.Visible = False
            Me.pnlBack.Controls.Add(_QrCodeGuidePage)
            Helper.CenterInForm(_QrCodeGuidePage, Me.ClientSize)
            CreateControlEvent(_QrCodeGuidePage)
            AddHandler _QrCodeGuidePage.QrCodeGuidePageClosed, AddressOf QrCodeGuidePageClosed
        End If
    End Sub

    Private Sub ShowQrCodeGuidePage()
        ' Builds the caption from the configured close time followed by the localized close text.
        ' For example, 15 gives "15 " plus that text. timertick uses the same setting, so the
        ' caption and the countdown agree.
        _QrCodeGuidePage.lblFormCloseTime.Text = String.Format("{0} " + _language.GetElementValue("FingerScanPromptDialogCloseText"), _localSettings.QrCodeGuidPageCloseTime.ToString())

        _QrCodeGuidePage.Visible = True
        _QrCodeGuidePage.timertick = _localSettings.QrCodeGuidPageCloseTime
        _QrCodeGuidePage.tmrCloseForm.Enabled = True
        _QrCodeGuidePage.tmrCloseForm.Start()
        _QrCodeGuidePage.BringToFront()
        _lastKeyStroke = DateTime.Now
    End Sub

    Private Sub QrCodeGuidePageClosed()
        ShowStartPage(True)
    End Sub

    ''' <summary>
    ''' The strip is shown if any feature that owns an icon in it is enabled by settings.
    ''' </summary>
    Private Sub ShowLeftIconPanel()
        Me.FlowLayoutPanel1.Visible = (_localSettings.ActivateSkypeCall _
                    OrElse _localSettings.ActivateStaffModule _
                    OrElse (_localSettings.ActivateQueueModule _
                    AndAlso (_localSettings.ActivateSimpleQueueModule OrElse _localSettings.ActivateVisitQueueModule)) OrElse (_isShowFingerprintScannerStatus OrElse (VisitorApplication.Singleton.GDPRSettings.GDPRActivated AndAlso VisitorApplication.Singleton.GDPRSettings.ShowGDPRButtonAtScreen) OrElse (_localSettings.EmergencyMapAtKioskSetting.ShowEmergencyMapAtKiosk AndAlso _localSettings.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk IsNot Nothing)) OrElse _locationVisitorScreenSettings.IsShowHelpMessageAtKiosk)
        ' Visible reads false for a control whose parent chain is hidden, so the count reflects
        ' icons actually on screen. Each icon takes 102 pixels. With fewer than all six visible,
        ' the strip shrinks and stays 80 pixels above the bottom. For example, 3 icons give a
        ' height of 306 and a top of ClientHeight-386. With six, the designer's size and position
        ' stay.
        If (Me.FlowLayoutPanel1.Visible) Then
            Dim visibleCount As Integer = 0
            If (Me.btnGDPRButton.Visible) Then
                visibleCount = visibleCount + 1
            End If
            If (Me.pbEmergencyExitMap.Visible) Then
                visibleCount = visibleCount + 1
            End If
            If (Me.pbStaffLogin.Visible) Then
                visibleCount = visibleCount + 1
            End If
            If (Me.pbSkypeCall.Visible) Then
                visibleCount = visibleCount + 1
            End If
            If (Me.pnlHelpMessage.Visible) Then
                visibleCount = visibleCount + 1
            End If
            If (Me.pnlQueueVisitor.Visible) Then
                visibleCount = visibleCount + 1
            End If
            If (visibleCount < 6) Then
                Me.FlowLayoutPanel1.Height = (visibleCount * 102)
                Me.FlowLayoutPanel1.Top = (Me.ClientSize.Height - Me.FlowLayoutPanel1.Height) - 80
            End If
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ClearUI(True, False, False)
        ' Puts the caret at the end of the ID field so further input appends.
        udfVisitorIDNumber.SelectionStart = udfVisitorIDNumber.Text.Length
        ' Setting the last scan time 10 seconds back from now lets the same ID be scanned again at
        ' once (the field starts at Date.MinValue, which cannot be moved earlier).
        _lastScanIDTime = DateTime.Now.AddSeconds(-10)
    End Sub

    ''' <summary>
    ''' Operands are padded with spaces so they can sit directly between two condition strings. NONE
    ''' and any unknown value give an empty string.
    ''' </summary>
    Private Shared Function GetOperand(ByVal filterCondition As FilterCondition) As String
        Select Case filterCondition.OperandType
            Case OperandType.NONE
                Return String.Empty
            Case OperandType.AND_TEXT
                Return " AND "
            Case OperandType.OR_TEXT
                Return " OR "
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Maps each field type to its fixed name, which is lower-case except "Company". NONE and any
    ''' unmapped type give an empty string.
    ''' </summary>
    Private Shared Function GetFieldName(ByVal filterCondition As FilterCondition) As String
        Select Case filterCondition.FieldType
            Case FieldType.NONE
                Return String.Empty
            Case FieldType.VisitorFullName
                Return "fullname"
            Case FieldType.Email
                Return "email"
            Case FieldType.Phone
                Return "phone"
            Case FieldType.DepartmentName
                Return "department"
            Case FieldType.LocationName
                Return "location"
            Case FieldType.CompanyName
                Return "Company"
            Case FieldType.Cellphone
                Return "cellphone"
            Case FieldType.Username
                Return "username"
            Case FieldType.Comments
                Return "comments"
            Case FieldType.IDNumber
                Return "idnumber"
            Case FieldType.PostCode
                Return "postcode"
            Case FieldType.Address
                Return "address"
            Case FieldType.City
                Return "city"
            Case FieldType.Country
                Return "country"
            Case FieldType.BankDetails
                Return "bankdetails"
            Case FieldType.NINO
                Return "nino"
            Case FieldType.CriminalConvictions
                Return "criminalconvictions"
            Case FieldType.Reference
                Return "reference"
            Case FieldType.TaxCode
                Return "taxcode"
            Case FieldType.PreviousEmployment
                Return "previousemployment"
            Case FieldType.RFIDCode
                Return "rfidcode"
            Case Else
                Return String.Empty
        End Select
    End Function

#End Region

End Class
