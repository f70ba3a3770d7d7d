' Event handlers for a global settings page. Checkbox and radio changes enable or disable
' dependent controls, and button clicks open modal editors whose results flow back into
' GlobalSettings or into per-model setting fields. Several handlers set the page's IsDirty flag to
' record unsaved changes. The five buttons in the Event Handlers region each call LoadSettings
' after their editor returns. The passage-system editor picks its branch by comparing the model
' combo's SelectedIndex with PassageSystemModelTypes values, and for two model types it copies a
' setting object field by field into a shared HTTP request dialog and, on OK, back again.
#Region "Imports"

Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.Windows.Forms
Imports Alnovik.Common

Imports Alnovik.Data
Imports Alnovik.BusinessServices

#End Region

Partial Public Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase


    ''' <summary>
    ''' Sets the dependent WiFi controls from chkWiFiEnable: the red picture is moved onto the green
    ''' picture's position, and the edit button and router combo are enabled only while WiFi is
    ''' enabled. It is called from the checkbox's CheckedChanged handler, so both user clicks and
    ''' changes made in code keep these controls in step.
    ''' </summary>
    Private Sub SyncWiFiControlls()
        picWIFIRed.Location = picWIFIGreen.Location
        btnWIFIEdit.Enabled = chkWiFiEnable.Checked
        cmbRouter.Enabled = chkWiFiEnable.Checked
        If chkWiFiEnable.Checked = False Then
        End If
    End Sub


    ''' <summary>
    ''' Syncs the WiFi controls before marking the page dirty; CheckedChanged also fires when
    ''' Checked is set in code, so loading a value here marks the page dirty too.
    ''' </summary>
    Private Sub chkWiFiEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWiFiEnable.CheckedChanged
        SyncWiFiControlls()
        IsDirty = True
    End Sub

    ''' <summary>
    ''' Both radios share this handler and it reads only the SameDay button, so whichever of the two
    ''' raises CheckedChanged the result is the same: with SameDay checked, the day and hour
    ''' spinners and the max-end-date checkbox are disabled.
    ''' </summary>
    Private Sub rbVaildDefaultTimeSameDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVaildDefaultTimeSameDay.CheckedChanged, rbVaildDefaultTimeSpecified.CheckedChanged
        NumericUpDownDays.Enabled = Not rbVaildDefaultTimeSameDay.Checked
        NumericUpDownHours.Enabled = Not rbVaildDefaultTimeSameDay.Checked
        chkMaxEndDate.Enabled = Not rbVaildDefaultTimeSameDay.Checked
        ' Here noMaxYear follows both the checkbox's Enabled and Checked states. Checked changes
        ' are also applied in chkMaxEndDate_CheckedChanged.
        noMaxYear.Enabled = chkMaxEndDate.Enabled AndAlso chkMaxEndDate.Checked
    End Sub

    ''' <summary>
    ''' Example: with rbVaildDefaultTimeSpecified selected, ticking chkMaxEndDate enables noMaxYear
    ''' and unticking it disables noMaxYear again.
    ''' </summary>
    Private Sub chkMaxEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxEndDate.CheckedChanged
        noMaxYear.Enabled = chkMaxEndDate.Checked
    End Sub

    ''' <summary>
    ''' Wired to Click rather than CheckedChanged, and inverts the current Checked value each time
    ''' the button is clicked.
    ''' </summary>
    Private Sub radHandleCheckoutAutoNoRelogin_CheckedChanged(sender As Object, e As EventArgs) Handles radHandleCheckoutAutoNoRelogin.Click
        Dim radio As RadioButton = CType(sender, RadioButton)
        ' The Equals test limits the flip to radHandleCheckoutAutoNoRelogin even if the handler is
        ' attached to other buttons; the CType above throws InvalidCastException when the sender
        ' is not a RadioButton.
        If radio.Equals(radHandleCheckoutAutoNoRelogin) = True Then
            If radHandleCheckoutAutoNoRelogin.Checked = True Then
                radHandleCheckoutAutoNoRelogin.Checked = False
            Else
                radHandleCheckoutAutoNoRelogin.Checked = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Shared Click handler for three radio buttons that inverts the clicked button's Checked
    ''' value. The assignment from Object relies on implicit conversion, so a sender that is not a
    ''' RadioButton fails at that line. Each change of Checked raises that button's CheckedChanged,
    ''' so for rbAutoLogoutVisitors and rbAutoLogoutStaff the handlers below then update their
    ''' dependent controls.
    ''' </summary>
    Private Sub rb_Click(sender As Object, e As EventArgs) Handles radHideVisitor.Click, rbAutoLogoutVisitors.Click, rbAutoLogoutStaff.Click

        Dim thisRatio As System.Windows.Forms.RadioButton = sender
        thisRatio.Checked = Not thisRatio.Checked

    End Sub
    ''' <summary>
    ''' Enables the visitor auto-logout time, the temporary-out option and the add-valid-to-time
    ''' checkbox only while rbAutoLogoutVisitors is checked.
    ''' </summary>
    Private Sub rbAutoLogoutVisitors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAutoLogoutVisitors.CheckedChanged


        dtpAutoLogoutAtTime.Enabled = rbAutoLogoutVisitors.Checked
        chkTempraryOut.Enabled = rbAutoLogoutVisitors.Checked
        chkAutoLogoutVisitorAddValidToTime.Enabled = rbAutoLogoutVisitors.Checked
        ' The hour and minute spinners need both conditions, matching the checkbox handler below;
        ' for example, visitors checked but add-valid-to-time unchecked leaves both spinners
        ' disabled.
        numAutoLogoutVisitorAddValidToTimeHours.Enabled = rbAutoLogoutVisitors.Checked AndAlso chkAutoLogoutVisitorAddValidToTime.Checked
        numAutoLogoutVisitorAddValidToTimeMinute.Enabled = rbAutoLogoutVisitors.Checked AndAlso chkAutoLogoutVisitorAddValidToTime.Checked

    End Sub

    ''' <summary>
    ''' Repeats the same two-condition rule, so the spinners are correct whichever of the radio
    ''' button and the checkbox changes last.
    ''' </summary>
    Private Sub chkAutoLogoutVisitorAddValidToTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoLogoutVisitorAddValidToTime.CheckedChanged

        numAutoLogoutVisitorAddValidToTimeHours.Enabled = rbAutoLogoutVisitors.Checked AndAlso chkAutoLogoutVisitorAddValidToTime.Checked
        numAutoLogoutVisitorAddValidToTimeMinute.Enabled = rbAutoLogoutVisitors.Checked AndAlso chkAutoLogoutVisitorAddValidToTime.Checked

    End Sub

    ''' <summary>
    ''' The staff logout time picker is usable only while staff auto-logout is selected.
    ''' </summary>
    Private Sub rbAutoLogoutStaff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAutoLogoutStaff.CheckedChanged
        dtpAutoLogoutStaffAtTime.Enabled = rbAutoLogoutStaff.Checked
    End Sub

    ''' <summary>
    ''' Each handler from here through chkCarRegistrationNo follows one rule: a field's IsMandatory
    ''' checkbox can be changed only while that field itself is ticked. The mandatory box keeps its
    ''' Checked value while disabled.
    ''' </summary>
    Private Sub chkIDNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIDNumber.CheckedChanged
        chkIDNumberIsMandatory.Enabled = chkIDNumber.Checked
    End Sub

    Private Sub chkTelephone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTelephone.CheckedChanged
        chkTelephoneIsMandatory.Enabled = chkTelephone.Checked
    End Sub

    Private Sub chkCellPhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCellPhone.CheckedChanged
        chkCellPhoneIsMandatory.Enabled = chkCellPhone.Checked
    End Sub

    Private Sub chkEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmail.CheckedChanged
        chkEmailIsMandatory.Enabled = chkEmail.Checked
    End Sub

    Private Sub chkDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDescription.CheckedChanged
        chkDescriptionIsMandatory.Enabled = chkDescription.Checked
    End Sub

    Private Sub chkDepartment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepartment.CheckedChanged
        chkDepartmentIsMandatory.Enabled = chkDepartment.Checked
    End Sub


    Private Sub chkLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocation.CheckedChanged
        chkLocationIsMandatory.Enabled = chkLocation.Checked
    End Sub

    Private Sub chkCitizenship_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCitizenship.CheckedChanged
        chkCitizenshipIsMandatory.Enabled = chkCitizenship.Checked
    End Sub

    Private Sub chkCarRegistrationNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCarRegistrationNo.CheckedChanged
        chkCarRegistrationNoIsMandatory.Enabled = chkCarRegistrationNo.Checked
    End Sub

    ''' <summary>
    ''' Host auto-fill depends on visitor-and-company auto-fill: turning the latter off both
    ''' disables and clears the host option, so the host option cannot stay ticked while its
    ''' prerequisite is off.
    ''' </summary>
    Private Sub chkAutoFillVisitorAndCompanyAtWeb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoFillVisitorAndCompanyAtWeb.CheckedChanged
        chkAutoFillHostAtWeb.Enabled = chkAutoFillVisitorAndCompanyAtWeb.Checked
        If chkAutoFillVisitorAndCompanyAtWeb.Checked = False Then chkAutoFillHostAtWeb.Checked = False
    End Sub

    ''' <summary>
    ''' The two prebook logon radios are usable only while the logon form is active, and turning the
    ''' form off clears both, so neither option remains selected while disabled.
    ''' </summary>
    Private Sub chkActivateLogonFormAtPrebookScreenAtWeb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateLogonFormAtPrebookScreenAtWeb.CheckedChanged
        radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Enabled = chkActivateLogonFormAtPrebookScreenAtWeb.Checked
        radActivateADLightLogonAtPrebookWeb.Enabled = chkActivateLogonFormAtPrebookScreenAtWeb.Checked
        If chkActivateLogonFormAtPrebookScreenAtWeb.Checked = False Then
            radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Checked = False
            radActivateADLightLogonAtPrebookWeb.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Shared Click handler for the two prebook logon radios; it hands the clicked button and both
    ''' group members to Helper.RadioButtonGroupClickCheckUncheck, leaving the resulting Checked
    ''' states to that helper.
    ''' </summary>
    Private Sub radPrebookLogonOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Click,
        radActivateADLightLogonAtPrebookWeb.Click

        Dim thisRatio As System.Windows.Forms.RadioButton = sender

        Helper.RadioButtonGroupClickCheckUncheck(thisRatio, radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb, radActivateADLightLogonAtPrebookWeb)


    End Sub

    ''' <summary>
    ''' The format number and the prefix text both route to ShowVisitorIDFormat, so it re-runs
    ''' whenever either input changes, including when values are set in code.
    ''' </summary>
    Private Sub numVisitorIdFormat_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numVisitorIdFormat.ValueChanged
        ShowVisitorIDFormat()
    End Sub

    Private Sub txtVisitorPrefix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVisitorPrefix.TextChanged
        ShowVisitorIDFormat()
    End Sub

#Region "Event Handlers"


    ''' <summary>
    ''' Opens the editor modally on GlobalSettings, disposes it once it closes, brings this page
    ''' back to the front and then calls LoadSettings, whatever the dialog result was.
    ''' </summary>
    Private Sub btnADSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADSettings.Click

        Dim editSetting As EditADSettingUI = New EditADSettingUI(GlobalSettings)
        editSetting.ShowDialog(Me)
        editSetting.Dispose()
        Me.BringToFront()
        LoadSettings()

    End Sub

    ''' <summary>
    ''' Runs the EditImportTextFileSetting command with this page as its argument, then
    ''' LoadSettings; no dialog is created or disposed in this handler.
    ''' </summary>
    Private Sub btnImportTextFileSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportTextFileSettings.Click
        ManagerApplication.Singleton.Commands.EditImportTextFileSetting.Execute(Me)
        LoadSettings()
    End Sub


    ''' <summary>
    ''' Same sequence as btnADSettings_Click: modal dialog on GlobalSettings, dispose, bring to
    ''' front, LoadSettings.
    ''' </summary>
    Private Sub btnSQLServerSettings_Click(sender As Object, e As EventArgs) Handles btnSQLServerSettings.Click
        Dim editSetting As ImportHostFromSQLSettingUI = New ImportHostFromSQLSettingUI(GlobalSettings)
        editSetting.ShowDialog(Me)
        editSetting.Dispose()
        Me.BringToFront()
        LoadSettings()
    End Sub

    ''' <summary>
    ''' The wait cursor is set before the dialog is constructed and restored only after LoadSettings
    ''' returns, so it covers construction, the modal session and the reload. The empty second
    ''' argument is the only difference from btnImportWebApiAzure, which builds the same dialog type
    ''' with another string.
    ''' </summary>
    Private Sub btnImportWebApiSettings_Click(sender As Object, e As EventArgs) Handles btnImportWebApiSettings.Click
        Cursor = Cursors.WaitCursor
        Dim editSetting As ImportHostfromWebSettingUI = New ImportHostfromWebSettingUI(GlobalSettings, "")
        editSetting.ShowDialog(Me)
        editSetting.Dispose()
        Me.BringToFront()
        LoadSettings()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same sequence as btnImportWebApiSettings_Click; only the second constructor argument
    ''' differs.
    ''' </summary>
    Private Sub btnImportWebApiAzure_Click(sender As Object, e As EventArgs) Handles btnImportWebApiAzure.Click
        Cursor = Cursors.WaitCursor
        Dim editSetting As ImportHostfromWebSettingUI = New ImportHostfromWebSettingUI(GlobalSettings, "Azure")
        editSetting.ShowDialog(Me)
        editSetting.Dispose()
        Me.BringToFront()
        LoadSettings()
        Cursor = Cursors.Default
    End Sub



#End Region

    ''' <summary>
    ''' Supplies display text only when a string is requested: VisitorLanguage items show
    ''' LanguageDisplayName, any other item shows ToString, and other target types keep the default
    ''' value.
    ''' </summary>
    Private Sub cmbLanguage_Format(sender As Object, e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbLanguage.Format
        If e.DesiredType Is GetType(System.String) Then
            If TypeOf e.ListItem Is VisitorLanguage Then
                Dim ItemModel2 As VisitorLanguage = CType(e.ListItem, VisitorLanguage)
                e.Value = ItemModel2.LanguageDisplayName
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Handles chkPassageSystemIntegrationOn: the model combo and its edit button are usable only
    ''' while integration is on, and every change marks the page dirty.
    ''' cmbPassageSystemModelType_Format also re-applies the button's Enabled state.
    ''' </summary>
    Private Sub chkSupplierModel_CheckedChanged(sender As Object, e As EventArgs) Handles chkPassageSystemIntegrationOn.CheckedChanged
        btnSupplierModelEdit.Enabled = chkPassageSystemIntegrationOn.Checked
        cmbPassageSystemModelType.Enabled = chkPassageSystemIntegrationOn.Checked
        IsDirty = True
    End Sub


#Region "ButtonClick Events"

    ''' <summary>
    ''' Edits the connection of the router returned by GetCurrentRouter; when it returns Nothing the
    ''' handler does nothing.
    ''' </summary>
    Private Sub btnWIFIEdit_Click(sender As Object, e As EventArgs) Handles btnWIFIEdit.Click
        Dim currentRouter As Router = GetCurrentRouter()
        If currentRouter Is Nothing Then Exit Sub

        ' When no stored connection info loads from GlobalSettings.WiFiModule, a new one is
        ' created so the dialog has something to edit.
        If currentRouter.LoadConnectionInfo(GlobalSettings.WiFiModule) = False Then
            currentRouter.NewConnectionInfo()
        End If
        ' RouterScratchCodes gets its own editor; every other router type uses the generic
        ' connection editor. Both ShowDialog overloads return a Boolean, and only True saves the
        ' info back to WiFiModule; IsDirty is not set by this handler.
        If TypeOf currentRouter Is RouterScratchCodes Then
            Dim ui As New EditWiFiScratchCode
            If ui.ShowDialog(Me, CType(currentRouter, RouterScratchCodes)) Then
                currentRouter.SaveConnectionInfo(GlobalSettings.WiFiModule)
            End If
        Else
            Dim ui As New EditWiFiConnection
            If ui.ShowDialog(Me, currentRouter) Then
                currentRouter.SaveConnectionInfo(GlobalSettings.WiFiModule)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Opens the settings editor for the model selected in cmbPassageSystemModelType. Each branch
    ''' compares SelectedIndex with a PassageSystemModelTypes value, so the combo's item order must
    ''' match the enum: the item at index n has to be the model whose enum value is n. The branches
    ''' are separate If blocks, but because SelectedIndex is a single value at most one of them
    ''' runs.
    ''' </summary>
    Private Sub btnSupplierModelEdit_Click(sender As Object, e As EventArgs) Handles btnSupplierModelEdit.Click


        ' None opens nothing, and an index that matches no enum member falls through every branch
        ' below.
        If cmbPassageSystemModelType.SelectedIndex = PassageSystemSettings.PassageSystemModelTypes.None Then
            Exit Sub
        End If

        ' A confirmed dialog replaces GlobalSettings.PassageSystemSetting with the dialog's
        ' setting object and marks the page dirty; a cancelled one leaves both alone. The dialog
        ' is disposed in either case.
        If cmbPassageSystemModelType.SelectedIndex = PassageSystemSettings.PassageSystemModelTypes.Aptus Then

            Dim ui As New AptusSettingsUI(GlobalSettings, cmbPassageSystemModelType.Text)
            If ui.ShowDialog = Windows.Forms.DialogResult.OK Then
                GlobalSettings.PassageSystemSetting = ui.PassageSystemSetting
                IsDirty = True

            End If
            ui.Dispose()
        End If

        If cmbPassageSystemModelType.SelectedIndex = PassageSystemSettings.PassageSystemModelTypes.RcoRCardM5 Then

            ' The shared HTTP request editor is set up for this model by passing
            ' _RcoRCardM5Setting as the third argument with a mode string, and every value is then
            ' copied from the field into the dialog. Unlike the Arx branch, the field is not
            ' reloaded from GlobalSettings first, so the dialog starts from whatever the field
            ' currently holds.
            Dim ui As New EditHTTPRequestUI(GlobalSettings, Nothing, _RcoRCardM5Setting, Nothing, "RCO", Nothing)

            ui.Text = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_RcoSettingUIText
            ui.hdrTop.InfoHeaderText = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_RcoSettingUI_InfoHeaderText
            ui.hdrTop.InfoText = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_RcoSettingUI_InfoText
            ui.HttpRequest = _RcoRCardM5Setting.APIUrl
            ui.Username = _RcoRCardM5Setting.UserName
            ui.Password = _RcoRCardM5Setting.RcoPassword
            ui.HttpMethod = _RcoRCardM5Setting.HttpMethod
            ui.HttpContentType = _RcoRCardM5Setting.ContentType
            ui.HTTPCompanyName = _RcoRCardM5Setting.httpCompanyName
            ' An empty company name is replaced by a fixed default before the dialog opens, so a
            ' confirmed dialog writes that default back into the setting.
            If ui.HTTPCompanyName = "" Then
                'Set Default
                ui.HTTPCompanyName = "Northwind Systems"
            End If
            ui.ProviderName = _RcoRCardM5Setting.ProviderName
            ui.HTTPAuthorizationType = _RcoRCardM5Setting.httpPAuthorizationType
            ui.HTTPBasicAuthorizationUserName = _RcoRCardM5Setting.HTTPBasicAuthorizationUserName
            ui.HTTPBasicAuthorizationPassword = _RcoRCardM5Setting.HTTPBasicAuthorizationPassword
            ui.HttpCharset = _RcoRCardM5Setting.CharSet
            ui.HTTPBodyType = _RcoRCardM5Setting.httpBodyType
            ui.HTTPBodyRowData = _RcoRCardM5Setting.httpBodyRowData
            ' Access group rights are bound only when the stored URL passes IsValidUri; any
            ' exception from the check or the binding is discarded, so a failing bind does not
            ' stop the dialog from opening.
            Try
                If _RcoRCardM5Setting.IsValidUri(_RcoRCardM5Setting.APIUrl) Then
                    ui.BindAccessGroupRights(_RcoRCardM5Setting.AccessGroupRightsList)
                End If
            Catch ex As Exception
            End Try

            ui.AccessGroupRightsList = _RcoRCardM5Setting.AccessGroupRightsList
            ui.RcoCardComPort = _RcoRCardM5Setting.RCORFIDCOMPort
            ui.RcoUserIdforaccessCard = _RcoRCardM5Setting.RCOuserIDforaccessCards
            ui.RcoCardname = _RcoRCardM5Setting.RCOCardName
            ui.RcoCardType = _RcoRCardM5Setting.RCOCardType
            ui.ImportAccessGroupAtHours = _RcoRCardM5Setting.ImportAccessGroupAtHours
            ui.AccessgroupMeetingMin = _RcoRCardM5Setting.AccessgroupMeetingMin
            ui.AccessGroupOfVisitor = _RcoRCardM5Setting.AccessGroupOfVisitor
            ui.AccessGroupOfStaff = _RcoRCardM5Setting.AccessGroupOfStaff
            ui.HttpRoomAccessGroupList = _RcoRCardM5Setting.httpRoomAccessGroupList
            ui.CreateVirtualCard = _RcoRCardM5Setting.CreateVirtualCard
            ' The random card ID opens as on only when virtual cards are also enabled, and its
            ' checkbox is disabled otherwise; for example CreateVirtualCard False with
            ' SendRandomCardID True opens with the random option off.
            ui.SendRandomCardId = _RcoRCardM5Setting.CreateVirtualCard AndAlso _RcoRCardM5Setting.SendRandomCardID
            ui.chkSendRandonCard.Enabled = _RcoRCardM5Setting.CreateVirtualCard
            ui.ActivatePhysicalCard = _RcoRCardM5Setting.ActivatePhisicalCard
            ui.ScanCardOfStaff = _RcoRCardM5Setting.ScanCardOfStaff
            ui.httpRcoEnable = _RcoRCardM5Setting.httpRcoEnable

            'nur bei RCO benötigt, wenn das gleiche für RFID lokal laufende Geräte sein soll
            ui.cmdTestConnection.Visible = True
            ' These lines hide the company name and required-field controls and the raw-body
            ' special-text button, disable the default-setting combo, and leave the default-syntax
            ' button enabled.
            ui.lblCompanyName.Visible = False
            ui.txtCompanyName.Visible = False
            ui.lblRequiredField.Visible = False
            ui.cmbDefaultSetting.Enabled = False
            ui.btnDefaultSyntax.Enabled = True
            ui.tsbInsertSpecialTextBodyRaw.Visible = False

            ui.lblRequest.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_lblRequestRCO
            ' The default-syntax button is made visible only for the JSON_XML body type; for other
            ' body types its visibility stays as the dialog set it.
            If ui.HTTPBodyType = SMSMailSettings.HTTPBodyTypes.JSON_XML Then
                ui.btnDefaultSyntax.Visible = True
            End If

            ' The tbSelectGroup tab is removed before the dialog is shown, so it never appears for
            ' this model.
            ui.TabControl1.TabPages.Remove(ui.tbSelectGroup)
            ' On OK every edited value is copied back into the field and the page is marked dirty;
            ' Cancel leaves the field unchanged.
            If ui.ShowDialog = Windows.Forms.DialogResult.OK Then
                _RcoRCardM5Setting.APIUrl = ui.HttpRequest
                _RcoRCardM5Setting.UserName = ui.Username
                _RcoRCardM5Setting.RcoPassword = ui.Password
                _RcoRCardM5Setting.HttpMethod = ui.HttpMethod
                _RcoRCardM5Setting.ContentType = ui.HttpContentType
                _RcoRCardM5Setting.httpCompanyName = ui.HTTPCompanyName
                _RcoRCardM5Setting.ProviderName = ui.ProviderName
                _RcoRCardM5Setting.httpPAuthorizationType = ui.HTTPAuthorizationType
                _RcoRCardM5Setting.HTTPBasicAuthorizationUserName = ui.HTTPBasicAuthorizationUserName
                _RcoRCardM5Setting.HTTPBasicAuthorizationPassword = ui.HTTPBasicAuthorizationPassword
                _RcoRCardM5Setting.CharSet = ui.HttpCharset
                _RcoRCardM5Setting.httpBodyType = ui.HTTPBodyType
                _RcoRCardM5Setting.httpBodyRowData = ui.HTTPBodyRowData
                _RcoRCardM5Setting.AccessGroupOfVisitor = ui.AccessGroupOfVisitor
                _RcoRCardM5Setting.AccessGroupOfStaff = ui.AccessGroupOfStaff
                _RcoRCardM5Setting.httpRoomAccessGroupList = ui.HttpRoomAccessGroupList
                _RcoRCardM5Setting.AccessGroupRightsList = ui.AccessGroupRightsList
                _RcoRCardM5Setting.CreateVirtualCard = ui.CreateVirtualCard
                ' The stored random card ID is forced off when virtual cards are off, the same
                ' rule used when filling the dialog.
                _RcoRCardM5Setting.SendRandomCardID = ui.CreateVirtualCard AndAlso ui.SendRandomCardId
                _RcoRCardM5Setting.ActivatePhisicalCard = ui.ActivatePhysicalCard
                _RcoRCardM5Setting.ScanCardOfStaff = ui.ScanCardOfStaff
                ' The COM port is updated only when a physical card is activated, and the meeting
                ' minutes only when staff cards are scanned; otherwise the previously stored
                ' values are kept.
                If ui.ActivatePhysicalCard Then
                    _RcoRCardM5Setting.RCORFIDCOMPort = ui.RcoCardComPort
                End If
                _RcoRCardM5Setting.RCOuserIDforaccessCards = ui.RcoUserIdforaccessCard
                _RcoRCardM5Setting.RCOCardName = ui.RcoCardname
                _RcoRCardM5Setting.RCOCardType = ui.RcoCardType
                If ui.ScanCardOfStaff Then
                    _RcoRCardM5Setting.AccessgroupMeetingMin = ui.AccessgroupMeetingMin
                End If
                _RcoRCardM5Setting.ImportAccessGroupAtHours = ui.ImportAccessGroupAtHours
                _RcoRCardM5Setting.httpRcoEnable = ui.httpRcoEnable
                IsDirty = True

                ' The httpRcoEnable value taken from the dialog is provisional: this block
                ' replaces it with the outcome of a virtual-card request when the URL is valid, or
                ' False when it is not. Both outcomes of the IsSuccess test assign the same value,
                ' so the flag ends equal to results.IsSuccess; for example, a valid URL whose
                ' request fails leaves it False even if the user ticked it.
                If _RcoRCardM5Setting.IsValidUri(_RcoRCardM5Setting.APIUrl) Then

                    ' The request is sent with empty strings, zero and a fixed card name; it
                    ' returns its response directly, so it runs on the UI thread after the dialog
                    ' has closed.
                    Dim results As WebServiceApiResponse = _RcoRCardM5Setting.SendHTTPReguestCreateRcoVirtualCard("", "", 0, "RCOVirtual", "")
                    If results.IsSuccess Then

                        _RcoRCardM5Setting.httpRcoEnable = results.IsSuccess
                    Else

                        _RcoRCardM5Setting.httpRcoEnable = results.IsSuccess

                    End If
                Else
                    _RcoRCardM5Setting.httpRcoEnable = False
                End If
            End If
            ' Disposed whether or not the user confirmed.
            ui.Dispose()

        End If

        ' The field is refreshed from GlobalSettings.ArxSystemSetting on every click and passed as
        ' the sixth constructor argument with a mode string, while the third argument stays
        ' Nothing. All edits on OK are made on the object held in _ArxSetting; nothing is assigned
        ' back to GlobalSettings in this handler.
        If cmbPassageSystemModelType.SelectedIndex = PassageSystemSettings.PassageSystemModelTypes.Arx Then
            _ArxSetting = GlobalSettings.ArxSystemSetting
            Dim ui As New EditHTTPRequestUI(GlobalSettings, Nothing, Nothing, Nothing, "ARX", _ArxSetting)

            ui.Text = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_ARXSettingUIText
            ui.hdrTop.InfoHeaderText = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_ArxSettingUI_InfoHeaderText
            ui.hdrTop.InfoText = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_ArxSettingUI_InfoText
            ui.HttpRequest = _ArxSetting.APIUrl
            ui.Username = _ArxSetting.UserName
            ui.Password = _ArxSetting.Password
            ui.HttpMethod = _ArxSetting.HttpMethod
            ui.HttpContentType = _ArxSetting.ContentType
            ui.HTTPCompanyName = _ArxSetting.httpCompanyName
            ' Same empty-company default as the other HTTP branch, written back on OK.
            If ui.HTTPCompanyName = "" Then
                'Set Default
                ui.HTTPCompanyName = "Northwind Systems"
            End If
            ui.ProviderName = _ArxSetting.ProviderName
            ui.HTTPAuthorizationType = _ArxSetting.httpPAuthorizationType
            ui.HTTPBasicAuthorizationUserName = _ArxSetting.HTTPBasicAuthorizationUserName
            ui.HTTPBasicAuthorizationPassword = _ArxSetting.HTTPBasicAuthorizationPassword
            ui.HttpCharset = _ArxSetting.CharSet
            ui.HTTPBodyType = _ArxSetting.httpBodyType
            ui.HTTPBodyRowData = _ArxSetting.httpBodyRowData
            ' As above, rights binding is attempted only for a valid URL, and any failure is
            ' discarded so the dialog still opens.
            Try
                If _ArxSetting.IsValidUri(_ArxSetting.APIUrl) Then
                    ui.BindAccessGroupRights(_ArxSetting.AccessGroupRightsList)
                End If
            Catch ex As Exception
            End Try

            ui.AccessGroupRightsList = _ArxSetting.AccessGroupRightsList
            ui.RcoCardComPort = _ArxSetting.RCORFIDCOMPort
            ui.RcoUserIdforaccessCard = _ArxSetting.RCOuserIDforaccessCards
            ui.RcoCardname = _ArxSetting.RCOCardName
            ui.RcoCardType = _ArxSetting.RCOCardType
            ui.ImportAccessGroupAtHours = _ArxSetting.ImportAccessGroupAtHours
            ui.AccessgroupMeetingMin = _ArxSetting.AccessgroupMeetingMin
            ui.AccessGroupOfVisitor = _ArxSetting.AccessGroupOfVisitor
            ui.AccessGroupOfStaff = _ArxSetting.AccessGroupOfStaff
            ui.HttpRoomAccessGroupList = _ArxSetting.httpRoomAccessGroupList
            ui.CreateVirtualCard = _ArxSetting.CreateVirtualCard
            ui.SendRandomCardId = _ArxSetting.CreateVirtualCard AndAlso _ArxSetting.SendRandomCardID
            ui.chkSendRandonCard.Enabled = _ArxSetting.CreateVirtualCard
            ui.ActivatePhysicalCard = _ArxSetting.ActivatePhisicalCard
            ui.ScanCardOfStaff = _ArxSetting.ScanCardOfStaff
            ui.httpRcoEnable = _ArxSetting.httpRcoEnable

            ' The control layout matches the other HTTP branch; only the request label text comes
            ' from a different resource string.
            ui.cmdTestConnection.Visible = True
            ui.lblCompanyName.Visible = False
            ui.txtCompanyName.Visible = False
            ui.lblRequiredField.Visible = False
            ui.cmbDefaultSetting.Enabled = False
            ui.btnDefaultSyntax.Enabled = True
            ui.tsbInsertSpecialTextBodyRaw.Visible = False


            ui.lblRequest.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_lblRequestARX
            If ui.HTTPBodyType = SMSMailSettings.HTTPBodyTypes.JSON_XML Then
                ui.btnDefaultSyntax.Visible = True
            End If

            ui.TabControl1.TabPages.Remove(ui.tbSelectGroup)
            If ui.ShowDialog = Windows.Forms.DialogResult.OK Then
                _ArxSetting.APIUrl = ui.HttpRequest
                _ArxSetting.UserName = ui.Username
                _ArxSetting.Password = ui.Password
                _ArxSetting.HttpMethod = ui.HttpMethod
                _ArxSetting.ContentType = ui.HttpContentType
                _ArxSetting.httpCompanyName = ui.HTTPCompanyName
                _ArxSetting.ProviderName = ui.ProviderName
                _ArxSetting.httpPAuthorizationType = ui.HTTPAuthorizationType
                _ArxSetting.HTTPBasicAuthorizationUserName = ui.HTTPBasicAuthorizationUserName
                _ArxSetting.HTTPBasicAuthorizationPassword = ui.HTTPBasicAuthorizationPassword
                _ArxSetting.CharSet = ui.HttpCharset
                _ArxSetting.httpBodyType = ui.HTTPBodyType
                _ArxSetting.httpBodyRowData = ui.HTTPBodyRowData
                _ArxSetting.AccessGroupOfVisitor = ui.AccessGroupOfVisitor
                _ArxSetting.AccessGroupOfStaff = ui.AccessGroupOfStaff
                _ArxSetting.httpRoomAccessGroupList = ui.HttpRoomAccessGroupList
                _ArxSetting.AccessGroupRightsList = ui.AccessGroupRightsList
                _ArxSetting.CreateVirtualCard = ui.CreateVirtualCard
                ' The random card ID is stored only when virtual cards are also on.
                _ArxSetting.SendRandomCardID = (ui.CreateVirtualCard AndAlso ui.SendRandomCardId)
                _ArxSetting.ActivatePhisicalCard = ui.ActivatePhysicalCard
                _ArxSetting.ScanCardOfStaff = ui.ScanCardOfStaff
                If ui.ActivatePhysicalCard Then
                    _ArxSetting.RCORFIDCOMPort = ui.RcoCardComPort
                End If
                _ArxSetting.RCOuserIDforaccessCards = ui.RcoUserIdforaccessCard
                _ArxSetting.RCOCardName = ui.RcoCardname
                _ArxSetting.RCOCardType = ui.RcoCardType
                If ui.ScanCardOfStaff Then
                    _ArxSetting.AccessgroupMeetingMin = ui.AccessgroupMeetingMin
                End If
                _ArxSetting.ImportAccessGroupAtHours = ui.ImportAccessGroupAtHours
                _ArxSetting.httpRcoEnable = ui.httpRcoEnable
                IsDirty = True
                ' The test request uses "0" as its first argument and the visitor access group's
                ' Id and Name, so AccessGroupOfVisitor must be set whenever the URL is valid. As
                ' in the other branch, httpRcoEnable ends equal to results.IsSuccess, or False
                ' when the URL is invalid.
                If _ArxSetting.IsValidUri(_ArxSetting.APIUrl) Then
                    Dim results As WebServiceApiResponse = _ArxSetting.SendHTTPReguestCreateArxVirtualCard(0.ToString(), _ArxSetting.AccessGroupOfVisitor.Id, "ArxVirtual", Nothing, _ArxSetting.AccessGroupOfVisitor.Name)
                    If results.IsSuccess Then

                        _ArxSetting.httpRcoEnable = results.IsSuccess
                    Else

                        _ArxSetting.httpRcoEnable = results.IsSuccess

                    End If
                Else
                    _ArxSetting.httpRcoEnable = False
                End If
            End If
            ' Disposed in both outcomes.
            ui.Dispose()

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Maps each of the four model enum values to its display text when a string is requested;
    ''' non-enum items fall back to ToString. Formatting an enum item also re-applies
    ''' btnSupplierModelEdit.Enabled from the integration checkbox, so the button's state is
    ''' refreshed each time the combo formats its items.
    ''' </summary>
    Private Sub cmbPassageSystemModelType_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbPassageSystemModelType.Format
        If e.DesiredType Is GetType(System.String) Then
            If TypeOf e.ListItem Is PassageSystemSettings.PassageSystemModelTypes Then
                Select Case CType(e.ListItem, PassageSystemSettings.PassageSystemModelTypes)
                    Case PassageSystemSettings.PassageSystemModelTypes.None
                        e.Value = "None"
                    Case PassageSystemSettings.PassageSystemModelTypes.Aptus
                        e.Value = "Aptus"
                    Case PassageSystemSettings.PassageSystemModelTypes.RcoRCardM5
                        e.Value = "RCO R-Card M5"
                    Case PassageSystemSettings.PassageSystemModelTypes.Arx
                        e.Value = "Arx"

                End Select

                btnSupplierModelEdit.Enabled = chkPassageSystemIntegrationOn.Checked

            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any selection change, including one made in code, marks the page dirty.
    ''' </summary>
    Private Sub cmbPassageSystemModelType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPassageSystemModelType.SelectedIndexChanged
        IsDirty = True
    End Sub

End Class
