' Fills the general global settings page with text from the manager string table and then lays out
' its controls again so that each caption and its input sit on one line. LocalizePage first gives
' the header, buttons, radio buttons, check boxes and labels their text from keys of the
' ManagerStringTable. Some of those keys are shared with other screens. It then sets the Left of
' inputs, follow-on labels and the right panel from the Right edges of their neighbours. The
' layout runs only after all text is set, so it reads each control's bounds as they stand with the
' new text. Last, it scrolls the top header into view.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik
Imports System.Web

Partial Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase



#Region " LocalizePage "
    ''' <summary>
    ''' Override of the base page's localization hook. The order inside matters: the With block
    ''' assigns text, and only then are positions computed from Right values.
    ''' </summary>
    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        With strings
            ' The top info header takes both a title and a body text.
            hdrTop.InfoHeaderText = .GeneralGlobalSettingsUI_hdrTopInfoHeaderText
            hdrTop.InfoText = .GeneralGlobalSettingsUI_hdrTopInfoText


            ' This key belongs to VisitorScreenSettingsUI, so editing that string also changes the
            ' visitor screen's save button.
            btnSave.Text = .VisitorScreenSettingsUI_btnSave
            ' Only this entry passes its string through ApplyMacros before assigning it. Every
            ' other text is assigned exactly as the table returns it.
            btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            btnCancel.Text = .ButtonCancel


            ' Captions for the checkout-handling radio options. The no-relogin variant of this
            ' group is set further down.
            radHandleCheckoutAuto.Text = .GeneralGlobalSettingsUI_radHandleCheckoutAuto
            radHandleCheckoutForce.Text = .GeneralGlobalSettingsUI_radHandleCheckoutForce
            lblLogoutMethod.Text = .GeneralGlobalSettingsUI_lblLogoutMethod
            lblMaxSearchResult.Text = .GeneralGlobalSettingsUI_lblMaxSearchResult
            rbAutoLogoutVisitors.Text = .GeneralGlobalSettingsUI_rbAutoLogoutVisitors
            chkTempraryOut.Text = .GeneralGlobalSettingsUI_chkTemporaryOut
            chkAutoLogoutVisitorAddValidToTime.Text = .GeneralGlobalSettingsUI_chkAutoLogoutVisitorAddValidToTime
            lblAutoLogoutVisitorAddValidToTimeHours.Text = .GeneralGlobalSettingsUI_lblAutoLogoutVisitorAddValidToTimeHours
            lblAutoLogoutVisitorAddValidToTimeMinute.Text = .GeneralGlobalSettingsUI_lblAutoLogoutVisitorAddValidToTimeMinute
            rbAutoLogoutStaff.Text = .GeneralGlobalSettingsUI_rbAutoLogoutStaff
            lblPrebookOption.Text = .GeneralGlobalSettingsUI_lblPrebookOption
            ' Here and in the next line, control names and key names differ. Look up a caption by
            ' the key on the right, not by the control name.
            rbShowPrebookedDropDown.Text = .GeneralGlobalSettingsUI_rbNewPrebookedVisitor
            rbSelectVisitorsFromPrebookDropDown.Text = .GeneralGlobalSettingsUI_rbPrebookedVisitor
            rbShowPrebookDropDownAndSuggestPrebookedVisitor.Text = .GeneralGlobalSettingsUI_rbShowPrebookDropDownAndSuggestPrebookedVisitor
            chkAccessGroupVisitor.Text = .GeneralGlobalSettingsUI_chkAccessGroupVisitor
            rbSelectFromPrebookedUsers.Text = .GeneralGlobalSettingsUI_rbSelectFromPrebookedUsers
            rbOnlySuggestFromPrebookedVisitors.Text = .GeneralGlobalSettingsUI_rbOnlySuggestFromPrebookedVisitors
            rbSelectFromPrebookedUsersOnlySuggest.Text = .GeneralGlobalSettingsUI_rbSelectFromPrebookedUsersOnlySuggest
            rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Text = .GeneralGlobalSettingsUI_rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch
            rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Text = .GeneralGlobalSettingsUI_rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration
            chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.Text = .GeneralGlobalSettingsUI_chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted
            chkNotValidManagerPrebookedVisitors.Text = .GeneralGlobalSettingsUI_chkNotValidManagerPrebookedVisitors
            radHideVisitor.Text = .GeneralGlobalSettingsUI_radHideVisitor
            lblRefreshList.Text = .GeneralGlobalSettingsUI_lblRefreshList
            ' A check box that takes a key named for a radio button. Keep it if the control type
            ' changes.
            chkViewDialogLoggoutUser.Text = .GeneralGlobalSettingsUI_rbViewLoggedOutDialog
            lblKioskCacheRefreshSeconds.Text = .GeneralGlobalSettingsUI_lblKioskCacheRefreshSeconds
            chkAdminPassword.Text = .GeneralGlobalSettingsUI_chkAdminPassword
            lblBadgeDefalutTime.Text = .GeneralGlobalSettingsUI_lblBadgeDefalutTime
            lblComment.Text = .GeneralGlobalSettingsUI_lblComment
            lblDays.Text = .GeneralGlobalSettingsUI_lblDays
            lblHours.Text = .GeneralGlobalSettingsUI_lblHours
            lblWIFIheader.Text = .GeneralGlobalSettingsUI_lblWIFIheader
            chkWiFiEnable.Text = .GeneralGlobalSettingsUI_chkWiFiEnable
            btnWIFIEdit.Text = .GeneralGlobalSettingsUI_btnWIFIEdit

            rbVaildDefaultTimeSameDay.Text = .GeneralGlobalSettingsUI_rbVaildDefaultTimeSameDay
            lblYear.Text = .GeneralGlobalSettingsUI_lblYear
            ' A key shared with SignInUI; changing the text affects that screen too.
            chkMaxEndDate.Text = .SignInUI_chkMaxEndDate
            chkVisitorsCanNotLogInAgainAfterLoggingOut.Text = .GeneralGlobalSettingsUI_chkVisitorsCanNotLogInAgainAfterLoggingOut
            radHandleCheckoutAutoNoRelogin.Text = .GeneralGlobalSettingsUI_radHandleCheckoutAutoNoRelogin
            lblTemplate.Text = .LocalSettingsUI_lbltemplate
            lblWebPrebookSett.Text = .GeneralGlobalSettingsUI_lblWebPrebookSett
            lblWebPrebookSettDescription.Text = .GeneralGlobalSettingsUI_lblWebPrebookSettDescription
            lblControl.Text = .GeneralGlobalSettingsUI_lblControl
            lblMandatory.Text = .GeneralGlobalSettingsUI_lblMandatory
            lblTelephone.Text = .GeneralGlobalSettingsUI_lblTelephone
            lblCellPhone.Text = .GeneralGlobalSettingsUI_lblCellPhone
            lblEmail.Text = .GeneralGlobalSettingsUI_lblEmail
            lblDescription.Text = .GeneralGlobalSettingsUI_lblDescription
            lblDepartment.Text = .GeneralGlobalSettingsUI_lblDepartment
            lblLocation.Text = .GeneralGlobalSettingsUI_lblLocation
            lblCitizenship.Text = .GeneralGlobalSettingsUI_lblCitizenship
            ' The only entry that appends text: " :" is added after a key shared with
            ' EditVisitorUI, so that screen's string stays without the suffix.
            lblCarRegistrationNo.Text = .EditVisitorUI_lblCarRegistrationNo + " :"
            lblDefaultLanguage.Text = .GeneralGlobalSettingsUI_lblDefaultLanguage
            chkIsWebControlExpanded.Text = .GeneralGlobalSettingsUI_chkIsWebControlExpanded
            ' These two check boxes reuse SignInUI keys.
            chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.Text = .SignInUI_chkHideVisitor
            chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.Text = .SignInUI_chkMultiLogin
            chkNotValidWebPrebookedVisitors.Text = .GeneralGlobalSettingsUI_chkNotValidWebPrebookedVisitors
            chkAutoFillVisitorAndCompanyAtWeb.Text = .GeneralGlobalSettingsUI_chkAutoFillVisitorAndCompanyAtWeb
            chkAutoFillHostAtWeb.Text = .GeneralGlobalSettingsUI_chkAutoFillHostAtWeb
            chkShowImportVisitorsAtWeb.Text = .GeneralGlobalSettingsUI_chkShowImportVisitorsAtWeb
            chkAddNewPictureAtPrebookWeb.Text = .GeneralGlobalSettingsUI_chkAddNewPictureAtPrebookWeb
            chkAllowUserToAddNewHostFromPrebookOnlyWeb.Text = .GeneralGlobalSettingsUI_chkAllowUserToAddNewHostFromPrebookOnlyWeb
            chkActivateLogonFormAtPrebookScreenAtWeb.Text = .GeneralGlobalSettingsUI_chkActivateLogonFormAtPrebookScreenAtWeb
            radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Text = .GeneralGlobalSettingsUI_radActivateAutoLogonAtPrebookScreenAtWeb
            radActivateADLightLogonAtPrebookWeb.Text = .GeneralGlobalSettingsUI_radActivateADLightLogonAtPrebookWeb
            lblVisitorPrefixLabel.Text = .GeneralGlobalSettingsUI_lblVisitorPrefixLabel
            lblVisitorPrefixHeader.Text = .GeneralGlobalSettingsUI_lblVisitorPrefixHeader
            lblVisitorIDFormat.Text = .GeneralGlobalSettingsUI_lblVisitorIDFormat
            chkBookingIdformat.Text = .GeneralGlobalSettingsUI_lblBookingIDForPrebookVisitor
            lblPINformat.Text = .GeneralGlobalSettingsUI_lblPINFormat
            lblImportHostSettings.Text = .GeneralGlobalSettingsUI_lblImportHostSettings
            lblImportHostSettingsInfo.Text = .GeneralGlobalSettingsUI_lblImportHostSettingsInfo
            lblPassSysIntegration.Text = .GeneralGlobalSettingsUI_lblPassSysIntegration
            ' The passage-system check box uses the supplier-model key. The edit button on the
            ' next line reuses the WiFi edit key.
            chkPassageSystemIntegrationOn.Text = .GeneralGlobalSettingsUI_chkSupplierModel
            btnSupplierModelEdit.Text = .GeneralGlobalSettingsUI_btnWIFIEdit
            btnADSettings.Text = .LocalSettingsUI_btnADSettings
            btnImportTextFileSettings.Text = .LocalSettingsUI_btnImportTextFileSettings
            btnImportWebApiAzure.Text = .LocalSettingsUI_btnAzureADSettings
            lblHostFilter.Text = .GeneralGlobalSettingsUI_lblHostFilterforwebPrebook
            lblSyncFromPC.Text = .GeneralGlobalSettingsUI_lblCloudSyncFromPc
            btnImportWebApiSettings.Text = .GeneralGlobalSettingsUI_btnImportWebAPIsetting
            btnSQLServerSettings.Text = .GeneralGlobalSettingsUI_btnSqlServerSetting
            ' Last text assignment. Everything below is layout.
            ChkADFSlogin.Text = .GeneralGlobalSettingsUI_chkadfslogin
        End With

        ' Chained placement: each control starts where the previous one ends. The chain must run
        ' in this order because each line reads a Right that the line before may just have moved.
        ' Example: chkMaxEndDate.Right = 150 and lblYear is 40 wide, so lblYear.Left = 150 and
        ' lblYear.Right = 190, giving noMaxYear.Left = 190.
        lblYear.Left = chkMaxEndDate.Right
        noMaxYear.Left = lblYear.Right
        ' The auto-logout time pickers are placed directly after their radio buttons, so a longer
        ' translation pushes the picker right.
        dtpAutoLogoutAtTime.Left = rbAutoLogoutVisitors.Right
        dtpAutoLogoutStaffAtTime.Left = rbAutoLogoutStaff.Right
        txtVisitorPrefix.Left = lblVisitorPrefixLabel.Right
        numVisitorIdFormat.Left = lblVisitorIDFormat.Right
        ' The format example label follows the numeric field, which was itself just moved after
        ' its label.
        lblVisitorIDformatExample.Left = numVisitorIdFormat.Right
        numKioskCacheRefreshSeconds.Left = lblKioskCacheRefreshSeconds.Right
        ' Here a 5-pixel gap is added. With lblPINformat.Right = 120, numPINFormat.Left becomes
        ' 125.
        numPINFormat.Left = lblPINformat.Right + 5
        ' Four-step chain: hours field, hours label, minutes field, minutes label. Reordering
        ' these lines would place a control against a neighbour that has not yet been moved.
        numAutoLogoutVisitorAddValidToTimeHours.Left = chkAutoLogoutVisitorAddValidToTime.Right
        lblAutoLogoutVisitorAddValidToTimeHours.Left = numAutoLogoutVisitorAddValidToTimeHours.Right
        numAutoLogoutVisitorAddValidToTimeMinute.Left = lblAutoLogoutVisitorAddValidToTimeHours.Right
        lblAutoLogoutVisitorAddValidToTimeMinute.Left = numAutoLogoutVisitorAddValidToTimeMinute.Right
        ' The right panel keeps a 20-pixel gap after the left panel, so a wider left panel shifts
        ' the whole right column.
        pnlRight.Left = pnlLeft.Right + 20
        btnHostFilter.Left = lblHostFilter.Right + 5
        ' cmbLanguage gets no text here, so this position depends only on the combo box's current
        ' bounds.
        btnLanguage.Left = cmbLanguage.Right + 5
        ' Runs after the layout so that the view starts at the header.
        ScrollControlIntoView(hdrTop)
    End Sub

#End Region


End Class
