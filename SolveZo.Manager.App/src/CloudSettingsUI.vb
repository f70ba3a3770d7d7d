' Shows the cloud company settings read-only and lets the user change them only through an edit
' dialog. A shared provider keeps one instance of the page, LocalizePage sets the texts and
' layout, and ShowSettings fills the controls and picks the layout from whether a cloud ID above
' zero is present. When the dialog returns OK, the click handler copies the edited cloud settings
' back, optionally rebuilds the host messaging list per location through GetMessageSetting, resets
' the sync row version to 0, and then redisplays and saves.
#Region "Imports"
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework
#End Region

''' <summary>
''' Represents the settings category Cloud Settings.
''' </summary>
''' <remarks></remarks>
Public Class CloudSettingsUI

#Region "Methods"

    ''' <summary>
    ''' Used for keeping a single instance of this page alive across the application.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Provider As New GenericSingletonPageProvider(Of CloudSettingsUI)()

    ''' <summary>
    ''' Form constructor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Initiate form controls.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Localizes our page.
    ''' </summary>
    ''' <param name="strings"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)

        With strings

            ' Localize the page.
            Me.hdrTop.InfoHeaderText = .CloudSettingsUI_InfoHeaderText
            Me.hdrTop.InfoText = .CloudSettingsUI_InfoText
            Me.lblCloudSettings.Text = .CloudSettingsUI_lblCloudSettings
            Me.lblCloudID.Text = .CloudSettingsUI_lblCloudID
            Me.lblCompanyName.Text = .CloudSettingsUI_lblCompanyName
            Me.lblContactPerson.Text = .CloudSettingsUI_lblContactPerson
            Me.lblContactEmail.Text = .CloudSettingsUI_lblContactEmail
            Me.lblSMSServiceSettings.Text = .CloudSettingsUI_lblSMSServiceSettings
            Me.chkSMSServiceOn.Text = .CloudSettingsUI_chkSMSServiceOn
            ' The sender label gets a trailing " :" because its value is shown in a separate label
            ' placed beside it.
            Me.lblSenderName.Text = .CloudSettingsUI_lblSenderName & " :"
            Me.chkHostReplyOn.Text = .CloudSettingsUI_chkHostReplyOn
            Me.chkVisitorReplyOn.Text = .CloudSettingsUI_chkVisitorReplyOn
            Me.chkSyncSMSConversationOn.Text = .CloudSettingsUI_chkSyncSMSConversationOn
            Me.lblMobileAppSettings.Text = .CloudSettingsUI_lblMobileAppSettings
            Me.chkActivateMobileAppConnection.Text = .CloudSettingsUI_chkActivateMobileAppConnection
            Me.chkSaveEmergencyListAtCloudOn.Text = .CloudSettingsUI_chkSaveEmergencyListAtCloudOn
            Me.lblCloudSettingNotConnectedText.Text = .ApplyMacros(.CloudSettingsUI_lblCloudSettingNotConnectedText)

            ' Localize common controls.
            Me.btnSave.Text = .VisitorScreenSettingsUI_btnSave
            Me.btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            Me.btnCancel.Text = .ButtonCancel

            ' This must run after the sender label's text is set. The value then starts 5 pixels
            ' past the label's right edge; for example, Left 10 and Width 80 give the value a Left
            ' of 95.
            lblSenderNameValue.Left = lblSenderName.Left + lblSenderName.Width + 5
        End With

        ' Keeps a 20 pixel gap between the two columns, whatever width the left panel ends up
        ' with.
        pnlRight.Left = pnlLeft.Right + 20

        ' Scrolls back to the header so the page opens at its top.
        Me.ScrollControlIntoView(Me.hdrTop)

    End Sub 'LocalizePage

    ''' <summary>
    ''' Show settings in the form.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ShowSettings()
        ' Adds extra scroll room of 150 wide by 70 high past the last control.
        SetAutoScrollMargin(150, 70)
        With Me.GlobalSettings.CloudCompanySettings
            ' An ID above zero counts as connected. Zero or a negative ID hides the SMS and mobile
            ' app panels and shows the not-connected text instead.
            If .ID > 0 Then
                Me.lblCloudSettingNotConnectedText.Visible = False
                Me.pnlSMSServiceSetting.Visible = True
                Me.pnlMobileAppSetting.Visible = True
                ' The connected layout uses a fixed height that fits the four company detail rows.
                Me.pnlCloudSetting.Height = 110
            Else
                Me.lblCloudSettingNotConnectedText.Visible = True
                Me.pnlSMSServiceSetting.Visible = False
                Me.pnlMobileAppSetting.Visible = False

                ' The not-connected text takes the place of the cloud ID row, starting 5 pixels
                ' higher.
                Me.lblCloudSettingNotConnectedText.Top = Me.lblCloudID.Top - 5
                Me.lblCloudSettingNotConnectedText.Left = Me.lblCloudID.Left
                ' Both heights follow the left panel. With a client height of 500, the text gets
                ' 400 and the cloud panel 430.
                Me.lblCloudSettingNotConnectedText.Height = Me.pnlLeft.ClientSize.Height - 100

                Me.pnlCloudSetting.Height = Me.pnlLeft.ClientSize.Height - 70

                ' The panel is brought forward after the label, so among shared siblings it ends
                ' up in front.
                lblCloudSettingNotConnectedText.BringToFront()
                pnlCloudSetting.BringToFront()
            End If


            ' The values are filled in both layouts, so hidden panels still hold the current
            ' settings.
            Me.lblCloudIDValue.Text = .CloudID
            Me.lblCompanyNameValue.Text = .CompanyName
            Me.lblContactPersonValue.Text = .ContactPerson
            Me.lblContactEmailValue.Text = .ContactEmail

            Me.chkSMSServiceOn.Checked = .SMSServiceOn
            Me.lblSenderNameValue.Text = .SenderName
            Me.chkHostReplyOn.Checked = .HostReplyOn
            Me.chkVisitorReplyOn.Checked = .VisitorReplyOn
            Me.chkSyncSMSConversationOn.Checked = .SyncSMSConversationOn
            Me.chkActivateMobileAppConnection.Checked = .ActivateMobileAppConnection
            Me.chkSaveEmergencyListAtCloudOn.Checked = .SaveEmergencyListAtCloudOn

        End With

    End Sub 'ShowSettings

    ''' <summary>
    ''' Update settings in the form.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub UpdateSettings()

    End Sub 'UpdateSettings

    ''' <summary>
    ''' Edit Cloud settings and save it
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' The dialog works on the same GlobalSettings reference. On OK the cloud company settings
        ' are read back from the dialog.
        Dim objEditCloudSettingsUI As New EditCloudSettingsUI
        With objEditCloudSettingsUI
            .GlobalSettings = Me.GlobalSettings
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.GlobalSettings.CloudCompanySettings = objEditCloudSettingsUI.GlobalSettings.CloudCompanySettings

                ' Auto-fill builds a fresh messaging list from the locations the service returns,
                ' reusing and repairing each location's existing setting.
                If objEditCloudSettingsUI.chkAutoFillSmsSetting.Checked Then
                    Dim objBsLocationGetList As New SolveZo.BusinessServices.BsLocationGetList()
                    Dim objServiceSession As New ServiceSession()

                    ' The service runs synchronously here, and its Result is read right after.
                    objServiceSession.ExecuteDataContextService(objBsLocationGetList)

                    Dim objLoc As Location.List = objBsLocationGetList.Result

                    Dim objMsgSetting As New MessagingSetting.List


                    For Each Loc As Location In objLoc
                        ' GetMessageSetting looks only in the current list, so it must run before
                        ' that list is replaced below.
                        Dim locationSetting As MessagingSetting = GetMessageSetting(Loc.ID.Number)
                        If locationSetting IsNot Nothing Then objMsgSetting.Add(locationSetting)
                    Next

                    ' The whole list is replaced, so settings for locations the service does not
                    ' return, or that have none, are dropped.
                    Me.GlobalSettings.HostMessagingSettings = objMsgSetting
                End If

                ' The sync row version is reset to 0 both in memory and through
                ' UpdateSyncRowVersion.
                GlobalSettings.SyncRowVersion = 0
                BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)

                ' The page is redisplayed first so it matches the new cloud settings, then
                ' SaveSettings is called.
                Me.ShowSettings()
                Me.SaveSettings()
            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns the first messaging setting whose LocationID matches, or Nothing. If host SMS and
    ''' confirm SMS are both off and the confirm body is blank after trimming, the SMS settings are
    ''' rewritten in place to send through the cloud HTTP API.
    ''' </summary>
    Private Function GetMessageSetting(ByVal LocationId As Long) As MessagingSetting
        Dim objMsgSetting As MessagingSetting
        ' This is Nothing when the location has no messaging setting; the repair is then skipped
        ' and Nothing is returned, which the caller leaves out of the list.
        objMsgSetting = (From msg In Me.GlobalSettings.HostMessagingSettings Where msg.LocationID = LocationId).FirstOrDefault

        'Repair bad sms data: Ubuntu - Cloud - SMS API: "An Invalid URL was supplied." in Manager not updated at Cloud
        If objMsgSetting IsNot Nothing AndAlso _
            objMsgSetting.SMSMailSettings.SendSMSToHost = False AndAlso _
            objMsgSetting.SMSMailSettings.SendSMSToHost = False AndAlso _
            objMsgSetting.SMSMailSettings.ActivateConfirmHostSMS = False AndAlso _
            objMsgSetting.SMSMailSettings.SMSBodyConfirmHost.Trim = String.Empty Then
            With objMsgSetting.SMSMailSettings
                ' The default text is written only when the body is exactly empty. A body of
                ' spaces passes the trimmed check above, skips this block, and still has every
                ' field below overwritten.
                If .SMSBodyConfirmHost = String.Empty Then
                    ' The language comes from the lowercase short name: "swe", then "no",
                    ' otherwise English. VB does not treat \n as an escape, so these texts hold
                    ' the backslash-n pairs as written.
                    If ManagerApplication.Singleton.LocalSettings.LanguageSpecificShortName.ToLower = "swe" Then
                        .SMSBodyConfirmHost = "Hej  #HostName#,\n\n" & _
                                                   "Ditt besök  #VisitorName# från  #VisitorCompany# har kommit och väntar i receptionen.\n\n/Receptionen"
                        .MessageBody = "Hej  #HostName#,\n\n" & _
                                                   "Ditt besök  #VisitorName# från  #VisitorCompany# har kommit och väntar i receptionen.\n\n/Receptionen"

                    ElseIf ManagerApplication.Singleton.LocalSettings.LanguageSpecificShortName.ToLower = "no" Then
                        .SMSBodyConfirmHost = "Hei #HostName#,\n\nDitt besøk #VisitorName# fra #VisitorCompany# er ankommet og venter i resepsjonen.\n\n/Mottak"
                        .MessageBody = "Hei #HostName#,\n\nDitt besøk #VisitorName# fra #VisitorCompany# er ankommet og venter i resepsjonen.\n\n/Mottak"

                    Else
                        .SMSBodyConfirmHost = "Hi #HostName#,\n\nYour visit #VisitorName# from #VisitorCompany# has arrived and is waiting at reception.\n\n/Reception"
                        .MessageBody = "Hi #HostName#,\n\nYour visit #VisitorName# from #VisitorCompany# has arrived and is waiting at reception.\n\n/Reception"

                    End If

                End If

                ' Whatever delivery mode was set before, both SMS flags are switched on and
                ' sending is forced to the HTTP API instead of email or domain accounts.
                .SendSMSToHost = True
                .ActivateConfirmHostSMS = True
                .Port = 25
                .IsEmailSMSAccount = False
                .IsSMSDomainAccount = False
                .IsSendSMSWithHttpAPI = True
                .HTTPProviderName = "Cloud SMS Service"
                .HTTPDefaultSetting = "Cloud SMS Service"
                .HTTPAPIUserName = String.Empty
                .HTTPAPIPassword = String.Empty
                ' The request URL is built from CloudManager.CloudURL plus a fixed path, sent as a
                ' JSON POST with no authorization.
                .HTTPRequestCommand = SolveZo.BusinessServices.CloudManager.CloudURL & "/Cloud/v2/LoginVisitor"
                .HTTPMethod = "POST"
                .HTTPContentType = "application/json"
                .HTTPCharset = String.Empty
                .HTTPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.NoAuth
                .HTTPBasicAuthorizationUserName = String.Empty
                .HTTPBasicAuthorizationPassword = String.Empty
                .HTTPBodyType = SMSMailSettings.HTTPBodyTypes.Raw
                ' The raw body is only the placeholder token, in braces.
                .HTTPBodyRawData = "{#cloudservicedata#}"
                .HTTPCompanyName = "Northwind"
            End With
        End If

        ' The setting is returned whether or not it was repaired; Nothing comes back only when the
        ' location has no setting.
        Return objMsgSetting
    End Function

#End Region

End Class 'CloudSettingsUI
