' Visitor prebook-message settings are shown, validated and written back to the global settings,
' with per-location messaging handled by a child LocationBasedMessagingControl. ShowSettings
' copies the prebook flag, day and hour lead time and calendar-booking flag into the controls,
' then rebuilds the child control from the visitor messaging settings. ValidateSettings and
' UpdateSettings both use that child control, so ShowSettings must run before either of them. The
' prebook radio button decides whether the lead-time boxes, the calendar-booking option and the
' location panel are enabled.
Option Strict On
Option Explicit On
Option Infer Off

Imports SolveZo.Common
Imports Alnovik.ApplicationFramework

Partial Public Class VisitorMessagingSettingsUI
    Inherits GlobalSettingsPageBase

    Public Shared Provider As New GenericSingletonPageProvider(Of VisitorMessagingSettingsUI)

    ''' <summary>
    ''' Stays Nothing until ShowSettings runs, and ValidateSettings and UpdateSettings dereference
    ''' it without a check.
    ''' </summary>
    Private _locationBasedMessagingControl As LocationBasedMessagingControl = Nothing

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As Common.ManagerStringTable)
        With strings
            hdrTop.InfoHeaderText = .VisitorMessagingSettingsUI_hdrTopInfoHeaderText
            hdrTop.InfoText = .VisitorMessagingSettingsUI_hdrTopInfoText

            btnSave.Text = .VisitorScreenSettingsUI_btnSave
            btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            btnCancel.Text() = .ButtonCancel
            lblExplainingText.Text = .VisitorMessagingSettingsUI_lblExplainingText
            rbMailCalendarBooking.Text = .VisitorMessagingSettingsUI_rbMailCalendarBooking

            rbIsSendPrebookMessage.Text = .GeneralGlobalSettingsUI_rbIsSendPrebookMessage
            lblSendPrebookMessagePrefix.Text = .GeneralGlobalSettingsUI_lblSendPrebookMessagePrefix
            lblSendPrebookMessageSufix.Text = .GeneralGlobalSettingsUI_lblSendPrebookMessageSufix
            lblSendPrebookMessageSufixEnd.Text = .GeneralGlobalSettingsUI_lblSendPrebookMessageSufixEnd
        End With

        ' Lays the sentence out left to right after the localized texts have set the label widths;
        ' each Left depends on the Right set just before it, so the order matters. For example, if
        ' the prefix label ends at 120, the days box starts at 120.
        numSendPrebookMessageDays.Left = lblSendPrebookMessagePrefix.Right
        lblSendPrebookMessageSufix.Left = numSendPrebookMessageDays.Right
        numSendPrebookMessageHours.Left = lblSendPrebookMessageSufix.Right
        lblSendPrebookMessageSufixEnd.Left = numSendPrebookMessageHours.Right
    End Sub

    Protected Overrides Function ValidateSettings() As Boolean

        ' Rejects an enabled prebook message with no lead time: 0 days and 0 hours fails here,
        ' while 0 days and 2 hours goes on to the child control's validation.
        If rbIsSendPrebookMessage.Checked AndAlso numSendPrebookMessageDays.Value = 0 AndAlso numSendPrebookMessageHours.Value = 0 Then
            With ManagerApplication.Singleton.Resources
                .ShowMessage(.Strings.GeneralGlobalSettingsUI_ValidationDaysHourstext, .Strings.CommonApplication_WarningText)
            End With
            Return False
        End If
        ' Reached only when the lead-time check passes, so the per-location settings decide the
        ' final result.
        Return _locationBasedMessagingControl.ValidateSettings
    End Function

    Protected Overrides Sub ShowSettings()


        rbIsSendPrebookMessage.Checked = GlobalSettings.IsSendPrebookMessage
        numSendPrebookMessageDays.Value = GlobalSettings.SendPrebookMessageDays
        numSendPrebookMessageHours.Value = GlobalSettings.SendPrebookMessageHours
        rbMailCalendarBooking.Checked = GlobalSettings.IsMailCalendarBooking
        ' Set directly here because assigning Checked raises CheckedChanged only when the value
        ' actually changes, so the handler alone could leave stale Enabled states.
        numSendPrebookMessageDays.Enabled = rbIsSendPrebookMessage.Checked
        numSendPrebookMessageHours.Enabled = rbIsSendPrebookMessage.Checked
        rbMailCalendarBooking.Enabled = rbIsSendPrebookMessage.Checked
        pnlLocationTab.Enabled = rbIsSendPrebookMessage.Checked

        'remove old location tabs
        If _locationBasedMessagingControl IsNot Nothing Then _locationBasedMessagingControl.Dispose()
        ' Disposing and clearing first keeps repeated calls to ShowSettings from stacking child
        ' controls in the panel.
        pnlLocationTab.Controls.Clear()
        ' create and add new location tabs
        _locationBasedMessagingControl = New LocationBasedMessagingControl
        _locationBasedMessagingControl.Dock = DockStyle.Fill
        pnlLocationTab.Controls.Add(_locationBasedMessagingControl)
        ' The child control starts from the current visitor messaging settings, which
        ' UpdateSettings later replaces with its output.
        _locationBasedMessagingControl.Init(GlobalSettings.VisitorMessagingSettings, MailSMSControl.MessagingTypes.VisiorMassaging)

    End Sub

    Protected Overrides Sub UpdateSettings()
        GlobalSettings.IsSendPrebookMessage = rbIsSendPrebookMessage.Checked
        ' NumericUpDown values are Decimal, so CInt converts them, rounding any fraction to even.
        GlobalSettings.SendPrebookMessageDays = CInt(numSendPrebookMessageDays.Value)
        GlobalSettings.SendPrebookMessageHours = CInt(numSendPrebookMessageHours.Value)
        GlobalSettings.IsMailCalendarBooking = rbMailCalendarBooking.Checked

        ' Clear followed by AddRange replaces the contents of the existing list object rather than
        ' assigning a new list.
        GlobalSettings.VisitorMessagingSettings.Clear()
        GlobalSettings.VisitorMessagingSettings.AddRange(_locationBasedMessagingControl.GetMessagingSettings)
    End Sub

    Private Sub rbIsSendPrebookMessage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbIsSendPrebookMessage.CheckedChanged
        'don't work with clicks only setValue
        numSendPrebookMessageDays.Enabled = rbIsSendPrebookMessage.Checked
        numSendPrebookMessageHours.Enabled = rbIsSendPrebookMessage.Checked
        rbMailCalendarBooking.Enabled = rbIsSendPrebookMessage.Checked
        pnlLocationTab.Enabled = rbIsSendPrebookMessage.Checked
    End Sub

    Private Sub rbIsSendPrebookMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbIsSendPrebookMessage.Click
        ' This click passes both radio buttons to the helper, while the calendar-booking click
        ' passes only its own button.
        Helper.RadioButtonGroupClickCheckUncheck(CType(sender, RadioButton), rbIsSendPrebookMessage, rbMailCalendarBooking)
    End Sub

    Private Sub rbMailCalendarBooking_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbMailCalendarBooking.Click
        Helper.RadioButtonGroupClickCheckUncheck(CType(sender, RadioButton), rbMailCalendarBooking)
    End Sub
End Class
