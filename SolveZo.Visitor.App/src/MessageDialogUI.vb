''' <summary>
''' Shows a help message on the kiosk and either closes it after a countdown or offers a panel where
''' the visitor enters a mobile number and sends a help SMS. ShowMe stores the message, language,
''' screen settings, global settings and start-page flag, then calls Localize, which fills texts,
''' colours and fonts and picks the mode. Localize and SetLanguage read the stored settings, so
''' ShowMe must run before either is called directly. The countdown tick, OK and Cancel (or the
''' close link) each stop the timer, hide the control and raise HelpMessageUIClosed with the
''' start-page flag. OK hands the SMS to a background thread that builds the body from the settings
''' plus the typed number and sends it through the cloud manager.
''' </summary>
Public Class MessageDialogUI
    Private _messageText As String = String.Empty
    Private _locationvisitorscreensetting As BusinessObjects.LocationVisitorScreenSettings = Nothing
    Private _language As BusinessObjects.VisitorLanguage = Nothing
    Private _globalSettings As BusinessObjects.SolveZoGlobalSettings = Nothing
    Private threadSendVisitorHelpMsg As Threading.Thread = Nothing
    Private _visitormobnumber As String = String.Empty
    Private _buttonFont As Font = Nothing

    Public Event HelpMessageUIClosed(ByVal isFromStartPage As Boolean)
    ''' <summary>
    ''' Counter decremented on each timer tick; it is reloaded from the settings only in ShowMe, so
    ''' each showing starts a fresh countdown.
    ''' </summary>
    Private _SecondToShowHelpMessageAtKiosk As Integer

    Dim _isfromstartpage As Boolean = False

    Public Sub ShowMe(ByVal messageText As String, ByVal language As BusinessObjects.VisitorLanguage, ByVal locationvisitorscreensetting As BusinessObjects.LocationVisitorScreenSettings, ByVal globalSettings As BusinessObjects.SolveZoGlobalSettings, ByVal isfromstartpage As Boolean)
        _messageText = messageText
        _language = language
        _locationvisitorscreensetting = locationvisitorscreensetting
        _globalSettings = globalSettings
        _isfromstartpage = isfromstartpage

        ' Copied rather than read live so the tick handler can count it down without changing the
        ' settings object.
        _SecondToShowHelpMessageAtKiosk = locationvisitorscreensetting.SecondToShowHelpMessageAtKiosk

        Me.Visible = True
        Me.BringToFront()
        Me.Localize()
        Me.txtVisitorMobNo.Select()
    End Sub

    Public Sub Localize()

        ' Text containing an RTF header is loaded as formatted RTF, and anything else is loaded as
        ' plain text.
        If _messageText.Contains("{\rtf") Then
            Me.rtfMessage.Rtf = _messageText
        Else
            Me.rtfMessage.Text = _messageText
        End If

        ' With both SMS flags on, the number panel is shown, the countdown label is hidden and the
        ' timer is stopped so the visitor has time to type; otherwise the label shows the
        ' countdown and the timer starts.
        If _locationvisitorscreensetting.ActivateHelpSms = True _
        AndAlso _locationvisitorscreensetting.ActivateHelpSmsVisitorMobNo = True Then

            Me.lblFormCloseTime.Visible = Not ((_locationvisitorscreensetting.ActivateHelpSms = True AndAlso _locationvisitorscreensetting.ActivateHelpSmsVisitorMobNo = True))
            Me.btnOK.Visible = True
            Me.frmCloseTimer.Stop()
            Me.pnlActivateHelpSms.Visible = ((_locationvisitorscreensetting.ActivateHelpSms = True AndAlso _locationvisitorscreensetting.ActivateHelpSmsVisitorMobNo = True))
            Me.pnlActivateHelpSms.BringToFront()
        Else
            Me.lblFormCloseTime.Visible = Not ((_locationvisitorscreensetting.ActivateHelpSms = True AndAlso _locationvisitorscreensetting.ActivateHelpSmsVisitorMobNo = True))
            Me.pnlActivateHelpSms.Visible = ((_locationvisitorscreensetting.ActivateHelpSms = True AndAlso _locationvisitorscreensetting.ActivateHelpSmsVisitorMobNo = True))
            If _locationvisitorscreensetting.ActivateHelpSms Then
                Me.btnOK.Enabled = True
            Else
                Me.btnOK.Visible = False
            End If

            '' ''Ticket No 238
            '' ''Waiting time to close the help message UI is taken from Visitor Screen Settings
            Me.lblFormCloseTime.Text = String.Format("{0} " + _language.GetElementValue("FingerScanPromptDialogCloseText"), _locationvisitorscreensetting.SecondToShowHelpMessageAtKiosk)
            Me.frmCloseTimer.Start()
        End If


        Me.lblAskForAssistance.Text = _language.GetElementValue("Ask for assistance, click here")
        Me.lblVisitorMobNo.Text = _language.GetElementValue("Your mobile number")

        Me.BackColor = _locationvisitorscreensetting.HelpMessageAtKioskBodyColor.ActualColor
        Me.lblFormCloseTime.BackColor = _locationvisitorscreensetting.HelpMessageAtKioskBodyColor.ActualColor
        Me.pnlMessage.BackColor = _locationvisitorscreensetting.HelpMessageAtKioskBodyColor.ActualColor
        Me.rtfMessage.BackColor = _locationvisitorscreensetting.HelpMessageAtKioskBodyColor.ActualColor

        ' The new font is assigned to both buttons before the old one is disposed, so neither
        ' button ever holds a disposed font.
        Dim oldButtonFont As Font = _buttonFont
        _buttonFont = New Font(_locationvisitorscreensetting.Font_Name, _locationvisitorscreensetting.FontSize)
        Me.btnOK.Font = _buttonFont
        Me.btnCancel.Font = _buttonFont
        If oldButtonFont IsNot Nothing Then oldButtonFont.Dispose()


        '----ForeColor, background color and button border color----------
        If _locationvisitorscreensetting.ForeColor.ActualColor <> Nothing Then
            Me.btnOK.ForeColor = _locationvisitorscreensetting.ForeColor.ActualColor
            Me.btnCancel.ForeColor = _locationvisitorscreensetting.ForeColor.ActualColor
        End If
        If _locationvisitorscreensetting.ButtonColor.ActualColor <> Nothing Then
            Me.btnOK.BackColor = _locationvisitorscreensetting.ButtonColor.ActualColor
            Me.btnCancel.BackColor = _locationvisitorscreensetting.ButtonColor.ActualColor
        End If

        If _locationvisitorscreensetting.ButtonBorderColor.ActualColor <> Nothing Then
            Me.btnOK.ExtraBorderColor = _locationvisitorscreensetting.ButtonBorderColor.ActualColor
            Me.btnCancel.ExtraBorderColor = _locationvisitorscreensetting.ButtonBorderColor.ActualColor
        End If
        '-----------------------------------

        Me.btnCancel.Text = _language.GetElementValue("CloseButton")
        Me.btnOK.Text = _language.GetElementValue("Send")

        ' Keeps the OK button 10 pixels to the left of Cancel, which matters after localized text
        ' changes the layout.
        Me.btnOK.Left = Me.btnCancel.Left - Me.btnOK.Width - 10
    End Sub

    Private Sub frmCloseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frmCloseTimer.Tick

        ' The label shows the value before decrementing; with a setting of 3, ticks show 3, 2, 1,
        ' 0 and the tick that shows 0 drops the counter to -1 and closes the panel.
        Me.lblFormCloseTime.Text = String.Format("{0} " + _language.GetElementValue("FingerScanPromptDialogCloseText"), _SecondToShowHelpMessageAtKiosk)
        _SecondToShowHelpMessageAtKiosk = _SecondToShowHelpMessageAtKiosk - 1

        If _SecondToShowHelpMessageAtKiosk = -1 Then
            Me.frmCloseTimer.Stop()
            Me.Visible = False
            RaiseEvent HelpMessageUIClosed(_isfromstartpage)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A help SMS needs both a receiver message and a receiver number in the settings; the
        ' typed number is stored for the thread only when the visitor entered one.
        If Not (_locationvisitorscreensetting.ActivateHelpSmsReceiverMessage = String.Empty) _
            AndAlso Not (_locationvisitorscreensetting.ActivateHelpSmsReceiverMobileNo = String.Empty) _
            AndAlso Not (txtVisitorMobNo.Text = String.Empty) Then
            _visitormobnumber = txtVisitorMobNo.Text
            ' Sending runs on a background thread so the panel closes at once and a slow send does
            ' not block the UI or keep the process alive at exit.
            threadSendVisitorHelpMsg = New Threading.Thread(AddressOf SendSms)
            threadSendVisitorHelpMsg.IsBackground = True
            threadSendVisitorHelpMsg.Start()

        ElseIf Not (_locationvisitorscreensetting.ActivateHelpSmsReceiverMessage = String.Empty) _
           AndAlso Not (_locationvisitorscreensetting.ActivateHelpSmsReceiverMobileNo = String.Empty) Then
            threadSendVisitorHelpMsg = New Threading.Thread(AddressOf SendSms)
            threadSendVisitorHelpMsg.IsBackground = True
            threadSendVisitorHelpMsg.Start()

        End If

        ' Clearing the box fires TextChanged, which disables OK for the next showing.
        Me.txtVisitorMobNo.Text = String.Empty
        Me.frmCloseTimer.Stop()
        Me.Visible = False
        RaiseEvent HelpMessageUIClosed(_isfromstartpage)


    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, lnkClose.Click
        Me.txtVisitorMobNo.Text = String.Empty
        Me.frmCloseTimer.Stop()
        Me.Visible = False
        RaiseEvent HelpMessageUIClosed(_isfromstartpage)
    End Sub
    Private Sub SendSms()
        If Not (_locationvisitorscreensetting.ActivateHelpSmsReceiverMessage = String.Empty) _
            AndAlso Not (_locationvisitorscreensetting.ActivateHelpSmsReceiverMobileNo = String.Empty) Then
            '' ''Ticket No-374
            Try
                ' Literal two-character "\n" sequences in the configured message become real line
                ' breaks, and the visitor number goes on its own last line; for example
                ' "Help\nDesk 2" with number 12345 gives three lines: Help, Desk 2, 12345.
                SendHelpSMS(_locationvisitorscreensetting.ActivateHelpSmsReceiverMessage.Replace("\n", Environment.NewLine) + Environment.NewLine + _visitormobnumber, _locationvisitorscreensetting.ActivateHelpSmsReceiverMobileNo)
            Catch ex As Exception
                ' A failed send must not end the kiosk; the panel has already closed.
            End Try

        End If
    End Sub

    Private Sub SendHelpSMS(ByVal messagebodytext As String, ByVal sendtomobileno As String)
        ' The cloud company settings supply both the CloudID stamped on the message and the
        ' configuration for the CloudManager that sends it.
        Dim oCloudCompanySetting As BusinessObjects.CloudCompanySetting = _globalSettings.CloudCompanySettings
        Dim smsMessage As New BusinessObjects.SendSMS
        smsMessage.CloudID = oCloudCompanySetting.CloudID
        smsMessage.MessageText = messagebodytext
        Dim tmpToMobileNo As String = sendtomobileno
        ' A blank receiver number leaves ToMobileNumber as the SendSMS object set it, and the send
        ' happens only if that value is non-blank after trimming.
        If tmpToMobileNo.Trim <> String.Empty Then smsMessage.ToMobileNumber = tmpToMobileNo
        If smsMessage.ToMobileNumber.Trim <> String.Empty Then
            Call New BusinessServices.CloudManager(oCloudCompanySetting).SendSMS(smsMessage)


        End If
    End Sub
    ''' <summary>
    ''' A null language keeps the current one, and the texts are refreshed either way; this relies
    ''' on ShowMe having already stored the screen settings.
    ''' </summary>
    Public Sub SetLanguage(ByVal langauge As BusinessObjects.VisitorLanguage)
        If langauge IsNot Nothing Then
            _language = langauge
        End If

        ' Shows the configured total, not the running counter, so a language switch during a
        ' countdown resets the label until the next tick.
        Me.lblFormCloseTime.Text = String.Format("{0} " + _language.GetElementValue("FingerScanPromptDialogCloseText"), _locationvisitorscreensetting.SecondToShowHelpMessageAtKiosk)
        Me.lblAskForAssistance.Text = _language.GetElementValue("Ask for assistance, click here")
        Me.lblVisitorMobNo.Text = _language.GetElementValue("Your mobile number")
        Me.btnCancel.Text = _language.GetElementValue("CloseButton")
        Me.btnOK.Text = _language.GetElementValue("Send")

    End Sub

    Private Sub txtVisitorMobNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVisitorMobNo.KeyPress
        ' Keys other than Backspace, code 43 and codes 48 through 57 are marked handled, so the
        ' box drops them; pasted text does not pass through this filter.
        If Asc(e.KeyChar) <> Keys.Back Then
            If Asc(e.KeyChar) <> 43 Then
                If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub txtVisitorMobNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorMobNo.TextChanged
        ' OK is enabled only while the box holds text, and this overrides the enabled state set in
        ' Localize as soon as the visitor types.
        If Me.txtVisitorMobNo.Text.Length > 0 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If
    End Sub

End Class
