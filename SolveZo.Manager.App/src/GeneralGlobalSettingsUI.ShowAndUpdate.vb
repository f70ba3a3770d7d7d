' Loads the shared SolveZoGlobalSettings object into the controls of the general settings page,
' and writes the controls back into it. ShowSettings first fills the language, PC name, passage
' system model, router and badge lists, then selects the stored values. While it does so it holds
' _initialValue True, so cmbRouter_SelectedIndexChanged ignores the programmatic selection.
' UpdateSettings copies the control state into the same object and applies dependency rules, such
' as a mandatory web field also having to be visible. It then sets the standard badge, hands the
' object to ManagerApplication.Singleton.SetNewGlobalSettings and starts a
' CloudCompanySynchronization. Between the two calls, event handlers keep dependent controls
' consistent: the prebook radio buttons behave as four linked pairs, the checkout mode enables or
' disables related controls, and a router change writes DefaultRouterID straight into the
' settings.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices


Partial Public Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase


    ''' <summary>
    ''' Copies every stored setting into its control. The lists must be filled before any stored
    ''' value is selected from them, and _initialValue stays True until the end so handlers that
    ''' test it treat the load as not being a user edit.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        ' Uses the WinForms ScrollableControl margin so the auto-scroll area extends 150 pixels
        ' past the rightmost control and 70 pixels past the bottom one.
        SetAutoScrollMargin(150, 70)
        _initialValue = True
        Dim globalSetting As SolveZoGlobalSettings = Me.GlobalSettings
        ' These three calls rebuild their lists from scratch, so calling ShowSettings again never
        ' leaves stale or duplicated entries.
        FillLanguage()
        FillPcName()
        FillPassageSystemModel()

        ' Setting one checkout radio raises radHandleCheckout_CheckedChanged, which changes
        ' whether the no-relogin option is enabled. In force mode the no-relogin option is always
        ' cleared; in auto mode it takes the stored value.
        If globalSetting.ForceManualLogOut Then
            Me.radHandleCheckoutForce.Checked = True
            Me.pnlValidTime.Enabled = True
            Me.radHandleCheckoutAutoNoRelogin.Checked = False
        Else
            Me.radHandleCheckoutAuto.Checked = True
            Me.pnlValidTime.Enabled = False

            Me.radHandleCheckoutAutoNoRelogin.Checked = globalSetting.IsAutoLogOutNoRelogin
        End If
        Me.numMaxSearchResult.Value = globalSetting.MaxVisitsToReturnOnSearch

        Me.numRefreshTime.Value = globalSetting.ListRefreshSeconds

        Me.rbShowPrebookedDropDown.Checked = globalSetting.ShowNewPrebookedVisitor
        Me.rbSelectVisitorsFromPrebookDropDown.Checked = globalSetting.ShowExistingPrebookedVisitor
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Checked = globalSetting.ShowPrebookDropDownAndSuggestPrebookedVisitor
        Me.rbSelectFromPrebookedUsers.Checked = globalSetting.SelectFromPrebookedUsers
        Me.rbOnlySuggestFromPrebookedVisitors.Checked = globalSetting.OnlySuggestFromPrebookedVisitors
        Me.rbSelectFromPrebookedUsersOnlySuggest.Checked = globalSetting.SelectFromPrebookedUsersOnlySuggest
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Checked = globalSetting.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Checked = globalSetting.VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.Checked = globalSetting.DoNotLoginVisitorIfPrebookedBadgeIsPrinted
        Me.chkNotValidManagerPrebookedVisitors.Checked = globalSetting.NotVisibleManagerPrebookedVisitors
        ' The supplier model edit button is usable only while passage system integration is
        ' ticked.
        Me.chkPassageSystemIntegrationOn.Checked = globalSetting.PassageSystemSetting.IsPassageSystemIntegrationOn
        Me.btnSupplierModelEdit.Enabled = Me.chkPassageSystemIntegrationOn.Checked

        Me.rbAutoLogoutVisitors.Checked = globalSetting.AutoLogoutVisitor
        ' The temporary-out option depends on automatic visitor logout. It is shown ticked only
        ' when that option is enabled, so a stored True is hidden while automatic logout is off.
        Me.chkTempraryOut.Enabled = Me.rbAutoLogoutVisitors.Checked
        Me.chkTempraryOut.Checked = globalSetting.TemporaryLogoutVisitor AndAlso Me.chkTempraryOut.Enabled
        Me.chkAutoLogoutVisitorAddValidToTime.Enabled = Me.rbAutoLogoutVisitors.Checked
        Me.numAutoLogoutVisitorAddValidToTimeHours.Enabled = Me.rbAutoLogoutVisitors.Checked AndAlso Me.chkAutoLogoutVisitorAddValidToTime.Checked
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Enabled = Me.rbAutoLogoutVisitors.Checked AndAlso Me.chkAutoLogoutVisitorAddValidToTime.Checked
        Me.chkAutoLogoutVisitorAddValidToTime.Checked = globalSetting.AutoLogoutVisitorAddValidToTime

        Me.numAutoLogoutVisitorAddValidToTimeHours.Value = globalSetting.AutoLogoutVisitorAddValidToTimeHours
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Value = globalSetting.AutoLogoutVisitorAddValidToTimeMinute

        ' The two time pickers take full DateTime values from the settings object.
        Me.dtpAutoLogoutAtTime.Value = globalSetting.AutoLogoutVisitorAtTime
        Me.rbAutoLogoutStaff.Checked = globalSetting.AutoLogoutStaff
        Me.dtpAutoLogoutStaffAtTime.Value = globalSetting.AutoLogoutStaffAtTime

        Me.chkViewDialogLoggoutUser.Checked = globalSetting.ShowDialogVisitorLoggedOut
        Me.chkAccessGroupVisitor.Checked = globalSetting.ShowAccessGroupVisitorAtPrebook
        Me.numKioskCacheRefreshSeconds.Value = globalSetting.KioskCacheRefreshSeconds

        Me.chkAdminPassword.Checked = globalSetting.IsAdminPassword
        Me.txtPasswordAdmin.Text = globalSetting.AdminPassword
        Me.NumericUpDownDays.Value = globalSetting.DefaultDaysSetting
        Me.NumericUpDownHours.Value = globalSetting.DefaultHourSetting
        Me.radHideVisitor.Checked = globalSetting.IsHidePrebookedAtWeb

        Me.chkWiFiEnable.Checked = globalSetting.WiFiModule.IsEnable
        ' Both radios come from one boolean, so exactly one of them is checked after loading.
        Me.rbVaildDefaultTimeSameDay.Checked = globalSetting.IsDefaultValidDaySameDay
        Me.rbVaildDefaultTimeSpecified.Checked = Not globalSetting.IsDefaultValidDaySameDay

        Me.chkMaxEndDate.Checked = globalSetting.IsDefaultMaxEndDate
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.Checked = globalSetting.VisitorsCanNotLogInAgainAfterLoggingOut
        ' The stored maximum end date is loaded whether or not chkMaxEndDate is ticked;
        ' UpdateSettings likewise saves it unconditionally.
        Me.noMaxYear.Value = globalSetting.DefaultMaxEndDate

        Me.txtVisitorPrefix.Text = globalSetting.VisitorIDPrefix
        Me.numVisitorIdFormat.Value = globalSetting.VisitorIDFormat
        Me.chkBookingIdformat.Checked = globalSetting.BookingIDFormat
        Me.numPINFormat.Value = globalSetting.BookingIDPINFormat
        ' The PIN length can only be edited while the booking ID format checkbox is ticked.
        Me.numPINFormat.Enabled = Me.chkBookingIdformat.Checked
        Me.chkTelephone.Checked = globalSetting.WebPrebookFields.IsTelephoneVisible
        Me.chkTelephoneIsMandatory.Checked = globalSetting.WebPrebookFields.IsTelephoneMandatory
        Me.chkCellPhone.Checked = globalSetting.WebPrebookFields.IsCellphoneVisible
        Me.chkCellPhoneIsMandatory.Checked = globalSetting.WebPrebookFields.IsCellphoneMandatory
        Me.chkEmail.Checked = globalSetting.WebPrebookFields.IsEmailVisible
        Me.chkEmailIsMandatory.Checked = globalSetting.WebPrebookFields.IsEmailMandatory
        Me.chkDescription.Checked = globalSetting.WebPrebookFields.IsDescriptionVisible
        Me.chkDescriptionIsMandatory.Checked = globalSetting.WebPrebookFields.IsDescriptionMandatory
        Me.chkDepartment.Checked = globalSetting.WebPrebookFields.IsDepartmentVisible
        Me.chkDepartmentIsMandatory.Checked = globalSetting.WebPrebookFields.IsDepartmentMandatory
        Me.chkLocation.Checked = globalSetting.WebPrebookFields.IsLocationVisible
        Me.chkLocationIsMandatory.Checked = globalSetting.WebPrebookFields.IsLocationMandatory
        Me.chkIDNumber.Checked = globalSetting.WebPrebookFields.IsIDNumberVisible
        Me.chkIDNumberIsMandatory.Checked = globalSetting.WebPrebookFields.IsIDNumberMandatory
        Me.chkCitizenship.Checked = globalSetting.WebPrebookFields.IsCitizenshipVisible
        Me.chkCitizenshipIsMandatory.Checked = globalSetting.WebPrebookFields.IsCitizenshipMandatory

        Me.chkCarRegistrationNo.Checked = globalSetting.WebPrebookFields.IsCarRegistrationNoVisible
        Me.chkCarRegistrationNoIsMandatory.Checked = globalSetting.WebPrebookFields.IsCarRegistrationNoMandatory
        Me.chkIsWebControlExpanded.Checked = globalSetting.WebPrebookFields.IsFieldExpanded

        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.Checked = globalSetting.ActivateHideVisitorOnlyShowInManagerAtPrebookWeb
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.Checked = globalSetting.ActivateMultipleLoginFromSameCompanyAtPrebookWeb
        Me.chkNotValidWebPrebookedVisitors.Checked = globalSetting.NotValidWebPrebookedVisitors
        Me.chkAutoFillVisitorAndCompanyAtWeb.Checked = globalSetting.IsAutoFillVisitorAndCompanyAtWeb

        Me.chkAutoFillHostAtWeb.Checked = globalSetting.IsAutoFillHostAtWeb

        Me.chkShowImportVisitorsAtWeb.Checked = globalSetting.ShowImportVisitorsAtWeb

        Me.chkAddNewPictureAtPrebookWeb.Checked = globalSetting.AddNewPictureAtPrebookWeb
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.Checked = globalSetting.AllowUserToAddNewHostFromPrebookOnlyWeb
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.Checked = globalSetting.ActivateLogonFormAtPrebookScreenAtWeb
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Checked = globalSetting.ActivateAutoLogonAtPrebookScreenAtWeb
        Me.radActivateADLightLogonAtPrebookWeb.Checked = globalSetting.ActivateADLightLogonAtPrebookWeb
        Me.ChkADFSlogin.Checked = globalSetting.ADFSLogin

        ' Picks the language whose Id matches the stored one and stops at the first match. If no
        ' active language matches, FillLanguage has left the selection at -1, and a later
        ' UpdateSettings stores String.Empty.
        For Each l As VisitorLanguage In Me.cmbLanguage.Items
            If l.Id = globalSetting.GlobalLanguageId Then
                Me.cmbLanguage.SelectedItem = l
                Exit For
            End If
        Next
        ' Selects the stored passage system model. If it is not among the four added items, the
        ' first item chosen by FillPassageSystemModel remains selected.
        For Each controlType As PassageSystemSettings.PassageSystemModelTypes In Me.cmbPassageSystemModelType.Items
            If controlType = globalSetting.PassageSystemSetting.PassageSystemModelType Then
                Me.cmbPassageSystemModelType.SelectedItem = controlType
                Exit For
            End If
        Next
        ' FillPcName has already set this text; it is set again here from the same stored value.
        Me.cmbPcName.Text = globalSetting.SyncPcName

        ' The router list is rebuilt only when WiFi is activated for the application.
        ' SetDefaultRouter selects an item while _initialValue is still True, so
        ' cmbRouter_SelectedIndexChanged neither marks the page dirty nor overwrites
        ' DefaultRouterID.
        If ManagerApplication.Singleton.IsWIFIActivated Then
            Me.cmbRouter.Items.Clear()
            Dim routerList As RouterList = RouterHandler.GetRouterList
            For Each router As Router In routerList
                Me.cmbRouter.Items.Add(router)
            Next
            ' Sorting is switched on after the items are added, so the list is reordered before
            ' the default router is selected.
            Me.cmbRouter.Sorted = True
            SetDefaultRouter(routerList)
            Me.SyncWiFiControlls()

        Else ' Disable  WIFI controlls
            ' With WiFi not activated these controls are only disabled. chkWiFiEnable keeps the
            ' value loaded above, and UpdateSettings still writes that value back to
            ' WiFiModule.IsEnable.
            Me.chkWiFiEnable.Enabled = False
            Me.btnWIFIEdit.Enabled = False
            Me.cmbRouter.Enabled = False

        End If


        ' The badge combo must be filled before SetDefaultBadge can select an item in it.
        LoadTemplateBadge()
        SetDefaultBadge()

        ' Must run after the prefix and format controls are loaded so the example label reflects
        ' the stored values.
        ShowVisitorIDFormat()
        ' Keeps the RcoRCardM5SystemSetting object from the current settings in a field of the
        ' page.
        _RcoRCardM5Setting = GlobalSettings.RcoRCardM5SystemSetting
        ' Called explicitly because assigning chkAdminPassword.Checked raises CheckedChanged only
        ' when the value actually changes.
        SyncControl()
        ' From here on, handlers that test _initialValue treat changes as user edits again.
        _initialValue = False
    End Sub

    ''' <summary>
    ''' Lists only the active languages from VisitorScreenLanguage and leaves nothing selected, so
    ''' ShowSettings can choose the stored language by Id.
    ''' </summary>
    Private Sub FillLanguage()
        Me.cmbLanguage.Items.Clear()


        For Each language As VisitorLanguage In GlobalSettings.VisitorScreenLanguage.LanguageList

            If language.IsActive Then
                Me.cmbLanguage.Items.Add(language)
            End If
        Next

        Me.cmbLanguage.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Asks the data service for all known PC names through a ServiceSession. Every name goes into
    ''' the combo, while _SyncPcNameList collects all names except the current sync PC. For example,
    ''' with names A, B and C and SyncPcName B, the combo lists A, B and C and _SyncPcNameList holds
    ''' A and C.
    ''' </summary>
    Private Sub FillPcName()
        Me.cmbPcName.Items.Clear()
        _SyncPcNameList.Clear()

        Dim session As New ServiceSession
        Dim service As New BsLocalSettingsGetPcNameList
        session.ExecuteDataContextService(service)

        For Each pcName As String In service.Result
            Me.cmbPcName.Items.Add(pcName)
            If Not pcName = GlobalSettings.SyncPcName Then
                _SyncPcNameList.Add(pcName)
            End If
        Next
        Me.cmbPcName.Text = GlobalSettings.SyncPcName
    End Sub

    ''' <summary>
    ''' Adds the four model values in enum order with sorting off, and preselects the first as the
    ''' fallback when no stored model matches.
    ''' </summary>
    Private Sub FillPassageSystemModel()
        Me.cmbPassageSystemModelType.Items.Clear()
        Me.cmbPassageSystemModelType.Sorted = False

        Me.cmbPassageSystemModelType.Items.Add(PassageSystemSettings.PassageSystemModelTypes.Model1)
        Me.cmbPassageSystemModelType.Items.Add(PassageSystemSettings.PassageSystemModelTypes.Model2)
        Me.cmbPassageSystemModelType.Items.Add(PassageSystemSettings.PassageSystemModelTypes.Model3)
        Me.cmbPassageSystemModelType.Items.Add(PassageSystemSettings.PassageSystemModelTypes.Model4)
        Me.cmbPassageSystemModelType.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Builds the sample label from the localized caption, a space, the trimmed prefix, and
    ''' whatever Visitor.FormatWith0 returns for the digit count in numVisitorIdFormat. The prefix
    ''' is trimmed here just as UpdateSettings trims it before saving.
    ''' </summary>
    Private Sub ShowVisitorIDFormat()
        Me.lblVisitorIDformatExample.Text = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_lblVisitorIdFormatExample + " " + Me.txtVisitorPrefix.Text.Trim + Visitor.FormatWith0(CInt(numVisitorIdFormat.Value))

    End Sub


    ''' <summary>
    ''' Writes the controls back into the same GlobalSettings object that ShowSettings read. Then it
    ''' applies the standard badge, publishes the object to the application, starts cloud
    ''' synchronization and refreshes the PC name list against the new sync PC.
    ''' </summary>
    Protected Overrides Sub UpdateSettings()
        Dim globalSetting As SolveZoGlobalSettings = Me.GlobalSettings
        ' Only the force radio is read; auto checkout is simply its False value.
        globalSetting.ForceManualLogOut = (Me.radHandleCheckoutForce.Checked)

        globalSetting.MaxVisitsToReturnOnSearch = Decimal.ToInt32(Me.numMaxSearchResult.Value)
        ' Copies the new limit into the list options exposed by IVisitOccasionServices, in
        ' addition to storing it in the settings.
        SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions.MaxItemsToReturn = globalSetting.MaxVisitsToReturnOnSearch
        globalSetting.ShowNewPrebookedVisitor = Me.rbShowPrebookedDropDown.Checked
        globalSetting.ShowExistingPrebookedVisitor = Me.rbSelectVisitorsFromPrebookDropDown.Checked
        globalSetting.ShowPrebookDropDownAndSuggestPrebookedVisitor = Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Checked
        globalSetting.SelectFromPrebookedUsers = Me.rbSelectFromPrebookedUsers.Checked
        globalSetting.OnlySuggestFromPrebookedVisitors = Me.rbOnlySuggestFromPrebookedVisitors.Checked
        globalSetting.SelectFromPrebookedUsersOnlySuggest = Me.rbSelectFromPrebookedUsersOnlySuggest.Checked
        globalSetting.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch = Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Checked
        globalSetting.VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration = Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Checked
        globalSetting.DoNotLoginVisitorIfPrebookedBadgeIsPrinted = Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.Checked
        globalSetting.NotVisibleManagerPrebookedVisitors = Me.chkNotValidManagerPrebookedVisitors.Checked
        globalSetting.PassageSystemSetting.IsPassageSystemIntegrationOn = Me.chkPassageSystemIntegrationOn.Checked


        globalSetting.AutoLogoutVisitor = Me.rbAutoLogoutVisitors.Checked
        ' Saved as True only when the checkbox is both enabled and ticked, matching how
        ' ShowSettings displays it.
        globalSetting.TemporaryLogoutVisitor = Me.chkTempraryOut.Enabled AndAlso Me.chkTempraryOut.Checked
        globalSetting.AutoLogoutVisitorAtTime = Me.dtpAutoLogoutAtTime.Value
        globalSetting.AutoLogoutVisitorAddValidToTime = Me.chkAutoLogoutVisitorAddValidToTime.Checked
        globalSetting.AutoLogoutVisitorAddValidToTimeHours = CInt(Me.numAutoLogoutVisitorAddValidToTimeHours.Value)
        globalSetting.AutoLogoutVisitorAddValidToTimeMinute = CInt(Me.numAutoLogoutVisitorAddValidToTimeMinute.Value)
        globalSetting.AutoLogoutStaff = Me.rbAutoLogoutStaff.Checked
        globalSetting.AutoLogoutStaffAtTime = Me.dtpAutoLogoutStaffAtTime.Value
        globalSetting.ListRefreshSeconds = Decimal.ToInt32(Me.numRefreshTime.Value)
        globalSetting.ShowDialogVisitorLoggedOut = Me.chkViewDialogLoggoutUser.Checked
        globalSetting.ShowAccessGroupVisitorAtPrebook = Me.chkAccessGroupVisitor.Checked
        globalSetting.KioskCacheRefreshSeconds = CInt(Me.numKioskCacheRefreshSeconds.Value)
        globalSetting.IsAdminPassword = Me.chkAdminPassword.Checked
        globalSetting.AdminPassword = Me.txtPasswordAdmin.Text
        globalSetting.DefaultDaysSetting = CInt(Me.NumericUpDownDays.Value)
        globalSetting.DefaultHourSetting = CInt(Me.NumericUpDownHours.Value)
        globalSetting.IsHidePrebookedAtWeb = Me.radHideVisitor.Checked


        'Wifi

        globalSetting.WiFiModule.IsEnable = Me.chkWiFiEnable.Checked
        globalSetting.IsDefaultValidDaySameDay = Me.rbVaildDefaultTimeSameDay.Checked
        ' Saved as True only when all three conditions hold. For example, with the box ticked, the
        ' specified-time option chosen and forced checkout on, the value is True; switch to
        ' automatic checkout and it becomes False even though the box stays ticked.
        globalSetting.IsDefaultMaxEndDate = (Me.chkMaxEndDate.Checked AndAlso Not Me.rbVaildDefaultTimeSameDay.Checked AndAlso Me.radHandleCheckoutForce.Checked)
        globalSetting.VisitorsCanNotLogInAgainAfterLoggingOut = Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.Checked
        globalSetting.DefaultMaxEndDate = CInt(Me.noMaxYear.Value)
        ' In forced checkout mode radHandleCheckout_CheckedChanged clears this radio, so it can
        ' only be saved as True in automatic mode.
        globalSetting.IsAutoLogOutNoRelogin = Me.radHandleCheckoutAutoNoRelogin.Checked

        globalSetting.VisitorIDPrefix = Me.txtVisitorPrefix.Text.Trim
        globalSetting.VisitorIDFormat = CInt(Me.numVisitorIdFormat.Value)
        globalSetting.BookingIDPINFormat = CInt(Me.numPINFormat.Value)
        globalSetting.BookingIDFormat = Me.chkBookingIdformat.Checked
        globalSetting.WebPrebookFields.IsTelephoneVisible = Me.chkTelephone.Checked
        ' Each Mandatory flag is ANDed with its Visible flag, so a hidden field is never saved as
        ' mandatory. For example, Telephone unticked with Mandatory ticked saves
        ' IsTelephoneMandatory as False.
        globalSetting.WebPrebookFields.IsTelephoneMandatory = (Me.chkTelephoneIsMandatory.Checked And Me.chkTelephone.Checked) ' Means if visable or not
        globalSetting.WebPrebookFields.IsCellphoneVisible = Me.chkCellPhone.Checked
        globalSetting.WebPrebookFields.IsCellphoneMandatory = (Me.chkCellPhoneIsMandatory.Checked And Me.chkCellPhone.Checked)
        globalSetting.WebPrebookFields.IsEmailVisible = Me.chkEmail.Checked
        globalSetting.WebPrebookFields.IsEmailMandatory = (Me.chkEmailIsMandatory.Checked And Me.chkEmail.Checked)
        globalSetting.WebPrebookFields.IsDescriptionVisible = Me.chkDescription.Checked
        globalSetting.WebPrebookFields.IsDescriptionMandatory = (Me.chkDescriptionIsMandatory.Checked And Me.chkDescription.Checked)
        globalSetting.WebPrebookFields.IsDepartmentVisible = Me.chkDepartment.Checked
        globalSetting.WebPrebookFields.IsDepartmentMandatory = (Me.chkDepartmentIsMandatory.Checked And Me.chkDepartment.Checked)
        globalSetting.WebPrebookFields.IsLocationVisible = Me.chkLocation.Checked
        globalSetting.WebPrebookFields.IsLocationMandatory = (Me.chkLocationIsMandatory.Checked And Me.chkLocation.Checked)
        globalSetting.WebPrebookFields.IsIDNumberVisible = Me.chkIDNumber.Checked
        globalSetting.WebPrebookFields.IsIDNumberMandatory = (Me.chkIDNumberIsMandatory.Checked And Me.chkIDNumber.Checked)
        globalSetting.WebPrebookFields.IsCitizenshipVisible = Me.chkCitizenship.Checked
        globalSetting.WebPrebookFields.IsCitizenshipMandatory = (Me.chkCitizenshipIsMandatory.Checked And Me.chkCitizenship.Checked)

        globalSetting.WebPrebookFields.IsCarRegistrationNoVisible = Me.chkCarRegistrationNo.Checked
        globalSetting.WebPrebookFields.IsCarRegistrationNoMandatory = (Me.chkCarRegistrationNoIsMandatory.Checked And Me.chkCarRegistrationNo.Checked)

        globalSetting.WebPrebookFields.IsFieldExpanded = Me.chkIsWebControlExpanded.Checked

        globalSetting.ActivateHideVisitorOnlyShowInManagerAtPrebookWeb = Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.Checked
        globalSetting.ActivateMultipleLoginFromSameCompanyAtPrebookWeb = Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.Checked
        globalSetting.NotValidWebPrebookedVisitors = Me.chkNotValidWebPrebookedVisitors.Checked
        globalSetting.IsAutoFillVisitorAndCompanyAtWeb = Me.chkAutoFillVisitorAndCompanyAtWeb.Checked
        globalSetting.IsAutoFillHostAtWeb = Me.chkAutoFillHostAtWeb.Checked

        globalSetting.ShowImportVisitorsAtWeb = Me.chkShowImportVisitorsAtWeb.Checked


        globalSetting.AddNewPictureAtPrebookWeb = Me.chkAddNewPictureAtPrebookWeb.Checked
        globalSetting.AllowUserToAddNewHostFromPrebookOnlyWeb = Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.Checked

        globalSetting.ActivateLogonFormAtPrebookScreenAtWeb = Me.chkActivateLogonFormAtPrebookScreenAtWeb.Checked
        globalSetting.ActivateAutoLogonAtPrebookScreenAtWeb = Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Checked
        globalSetting.ActivateADLightLogonAtPrebookWeb = Me.radActivateADLightLogonAtPrebookWeb.Checked


        ' The cloud company settings copy ForceManualLogOut, which was already set from
        ' radHandleCheckoutForce at the start of this method.
        globalSetting.CloudCompanySettings.ForceManualLogOutOn = globalSetting.ForceManualLogOut
        globalSetting.ADFSLogin = Me.ChkADFSlogin.Checked
        'Cloud Syncronization
        globalSetting.SyncRowVersion = 0
        ' Set Global setting Sync Rowversion
        BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)

        ' With no language selected the global language Id is cleared to String.Empty rather than
        ' kept at its old value.
        If Me.cmbLanguage.SelectedItem IsNot Nothing Then
            globalSetting.GlobalLanguageId = DirectCast(Me.cmbLanguage.SelectedItem, VisitorLanguage).Id
        Else

            globalSetting.GlobalLanguageId = String.Empty
        End If

        ' When nothing is selected the model falls back to Model1, the same default
        ' FillPassageSystemModel preselects.
        If Me.cmbPassageSystemModelType.SelectedItem IsNot Nothing Then
            globalSetting.PassageSystemSetting.PassageSystemModelType = DirectCast(Me.cmbPassageSystemModelType.SelectedItem, PassageSystemSettings.PassageSystemModelTypes)
        Else

            globalSetting.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Model1
        End If

        ' Stored from the combo text, so the new name drives the FillPcName refresh at the end of
        ' this method.
        globalSetting.SyncPcName = Me.cmbPcName.Text

        ' The standard badge is changed only when a badge is selected; otherwise the existing
        ' standard badge is left as it was.
        If cmbBadge.SelectedItem IsNot Nothing Then
            Dim id As String = DirectCast(Me.cmbBadge.SelectedItem, Badge).Id
            BadgeHandler.SetStandardBadge(GlobalSettings, id)
        End If
        ' Called after every field and the standard badge have been set, so the application
        ' receives the final state of the object.
        ManagerApplication.Singleton.SetNewGlobalSettings(GlobalSettings)

        ' Cloud synchronization starts from the settings object that has just been published.
        Dim cloudCompanySynchronization As New CloudCompanySynchronization
        cloudCompanySynchronization.StartMe(GlobalSettings)
        ' FillPcName now reads the updated SyncPcName and rebuilds _SyncPcNameList without it. The
        ' flag is raised around the refill, as in ShowSettings, so handlers that test it do not
        ' treat the refill as an edit.
        _initialValue = True
        FillPcName()
        _initialValue = False

    End Sub

    ''' <summary>
    ''' Lists only active print-type badges that BadgeHandler reports as having a printer in the
    ''' local settings. A badge whose internal name contains the standard marker is given the
    ''' localized standard badge caption as its TemplateName on the badge taken from BadgeList.
    ''' </summary>
    Private Sub LoadTemplateBadge()
        Me.cmbBadge.Items.Clear()
        With ManagerApplication.Singleton
            For Each currentBadge As Badge In Me.GlobalSettings.BadgeList

                If currentBadge.BadgeType = BatchPrintSettings.BadgeTypes.PrintBadge AndAlso currentBadge.IsActive Then
                    If BadgeHandler.HasPrinter(.LocalSettings, currentBadge.Id) Then
                        If currentBadge.InternalName.Contains("__standard_badge_name") Then
                            currentBadge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_StandardPrintBadge
                        End If
                        Me.cmbBadge.Items.Add(currentBadge)
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Searches the whole badge list, not just the filtered combo items, and selects the first
    ''' badge marked IsDefault.
    ''' </summary>
    Private Sub SetDefaultBadge()
        For Each currentBadge As Badge In Me.GlobalSettings.BadgeList
            If currentBadge.IsDefault Then
                Me.cmbBadge.SelectedItem = currentBadge
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Treats the eight prebook radios as four pairs, each with a main option and a dependent
    ''' option. Clicking a checked radio unchecks it, and unchecking a main option also unchecks its
    ''' dependent. Clicking an unchecked radio checks it, checks its main option if it is a
    ''' dependent, and clears the other three pairs. For example, clicking an unchecked
    ''' rbSelectFromPrebookedUsers checks it and rbShowPrebookDropDownAndSuggestPrebookedVisitor and
    ''' clears the other six radios.
    ''' </summary>
    Private Sub rbPrebookedVisitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbShowPrebookedDropDown.Click, rbSelectVisitorsFromPrebookDropDown.Click, rbSelectFromPrebookedUsersOnlySuggest.Click, rbOnlySuggestFromPrebookedVisitors.Click, rbSelectFromPrebookedUsers.Click, rbShowPrebookDropDownAndSuggestPrebookedVisitor.Click, rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Click, rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Click

        ' Only the eight prebook radios are wired to this handler, so the cast always receives a
        ' RadioButton.
        Dim currentRadioButton As RadioButton = DirectCast(sender, RadioButton)

        ' The toggle is driven by the state before the handler changes it, which lets a radio in
        ' this group be switched off by a second click.
        If currentRadioButton.Checked Then
            currentRadioButton.Checked = False

            ' Each main option that is switched off takes its dependent with it. Unchecking a
            ' dependent leaves its main option as it was.
            If currentRadioButton.Equals(rbShowPrebookedDropDown) Then
                rbSelectVisitorsFromPrebookDropDown.Checked = False
            End If

            If currentRadioButton.Equals(rbShowPrebookDropDownAndSuggestPrebookedVisitor) Then
                rbSelectFromPrebookedUsers.Checked = False
            End If

            If currentRadioButton.Equals(rbOnlySuggestFromPrebookedVisitors) Then
                rbSelectFromPrebookedUsersOnlySuggest.Checked = False
            End If

            If currentRadioButton.Equals(rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch) Then
                rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Checked = False
            End If
        Else
            currentRadioButton.Checked = True

            ' A dependent option cannot be on without its main option, so checking a dependent
            ' also checks its main option.
            If currentRadioButton.Equals(rbSelectVisitorsFromPrebookDropDown) Then
                rbShowPrebookedDropDown.Checked = True
            End If

            If currentRadioButton.Equals(rbSelectFromPrebookedUsers) Then
                rbShowPrebookDropDownAndSuggestPrebookedVisitor.Checked = True
            End If

            If currentRadioButton.Equals(rbSelectFromPrebookedUsersOnlySuggest) Then
                rbOnlySuggestFromPrebookedVisitors.Checked = True
            End If

            If currentRadioButton.Equals(rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration) Then
                rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Checked = True
            End If


            ' Each of the four blocks clears the six radios outside the clicked pair, so after
            ' this click only the clicked pair can have checked radios.
            If currentRadioButton.Equals(rbShowPrebookedDropDown) Or currentRadioButton.Equals(rbSelectVisitorsFromPrebookDropDown) Then

                Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Checked = False
                Me.rbSelectFromPrebookedUsers.Checked = False
                Me.rbOnlySuggestFromPrebookedVisitors.Checked = False
                Me.rbSelectFromPrebookedUsersOnlySuggest.Checked = False
                Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Checked = False
                Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Checked = False

            End If

            If currentRadioButton.Equals(rbShowPrebookDropDownAndSuggestPrebookedVisitor) Or currentRadioButton.Equals(rbSelectFromPrebookedUsers) Then

                Me.rbShowPrebookedDropDown.Checked = False
                Me.rbSelectVisitorsFromPrebookDropDown.Checked = False
                Me.rbOnlySuggestFromPrebookedVisitors.Checked = False
                Me.rbSelectFromPrebookedUsersOnlySuggest.Checked = False
                Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Checked = False
                Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Checked = False

            End If

            If currentRadioButton.Equals(rbOnlySuggestFromPrebookedVisitors) Or currentRadioButton.Equals(rbSelectFromPrebookedUsersOnlySuggest) Then

                Me.rbShowPrebookedDropDown.Checked = False
                Me.rbSelectVisitorsFromPrebookDropDown.Checked = False
                Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Checked = False
                Me.rbSelectFromPrebookedUsers.Checked = False
                Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Checked = False
                Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Checked = False

            End If

            If currentRadioButton.Equals(rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch) Or currentRadioButton.Equals(rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration) Then

                Me.rbShowPrebookedDropDown.Checked = False
                Me.rbSelectVisitorsFromPrebookDropDown.Checked = False
                Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Checked = False
                Me.rbSelectFromPrebookedUsers.Checked = False
                Me.rbOnlySuggestFromPrebookedVisitors.Checked = False
                Me.rbSelectFromPrebookedUsersOnlySuggest.Checked = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' Keeps the password box usable only while the admin password option is ticked.
    ''' </summary>
    Private Sub chkAdminPassword_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAdminPassword.CheckedChanged

        SyncControl()

    End Sub

    Private Sub SyncControl()
        txtPasswordAdmin.Enabled = chkAdminPassword.Checked
    End Sub
    ''' <summary>
    ''' Returns the selected router, or Nothing when nothing is selected.
    ''' </summary>
    Private Function GetCurrentRouter() As Router
        If Me.cmbRouter.SelectedItem IsNot Nothing Then
            Return DirectCast(Me.cmbRouter.SelectedItem, Router)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Both numeric default-validity boxes set IsDirty on every value change. They do not test
    ''' _initialValue, so assignments in ShowSettings that change a value also set it.
    ''' </summary>
    Private Sub NumericUpDownDays_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDownDays.ValueChanged
        Me.IsDirty = True
    End Sub

    Private Sub NumericUpDownHours_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDownHours.ValueChanged
        Me.IsDirty = True
    End Sub

    ''' <summary>
    ''' Handles both checkout radios and picks its branch by which button raised the event, not by
    ''' its Checked state. Force mode enables the valid-time panel and disables and clears the
    ''' no-relogin option; auto mode re-enables the no-relogin option and disables the panel.
    ''' </summary>
    Private Sub radHandleCheckout_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radHandleCheckoutForce.CheckedChanged, radHandleCheckoutAuto.CheckedChanged
        Dim radioButton As RadioButton = DirectCast(sender, RadioButton)
        If radioButton.Equals(Me.radHandleCheckoutForce) Then

            Me.pnlValidTime.Enabled = True
            Me.radHandleCheckoutAutoNoRelogin.Enabled = False
            Me.radHandleCheckoutAutoNoRelogin.Checked = False
        Else
            Me.radHandleCheckoutAutoNoRelogin.Enabled = True
            Me.pnlValidTime.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Ignored during loading. On a user change, the edit button's visibility follows the router's
    ''' HasEditDialog and DefaultRouterID is written straight into GlobalSettings.WiFiModule,
    ''' outside UpdateSettings. IsDirty is set even when the selection becomes empty.
    ''' </summary>
    Private Sub cmbRouter_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRouter.SelectedIndexChanged
        If Not Me._initialValue Then
            Dim currentRouter As Router = GetCurrentRouter()
            If currentRouter IsNot Nothing Then

                Me.btnWIFIEdit.Visible = currentRouter.HasEditDialog
                GlobalSettings.WiFiModule.DefaultRouterID = currentRouter.Id
            End If
            Me.IsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' RouterHandler chooses the default from the list and the WiFi module settings. When it
    ''' returns Nothing, the selection and the edit button visibility are left unchanged.
    ''' </summary>
    Private Sub SetDefaultRouter(ByVal routerList As RouterList)

        Dim defaultRouter As Router = RouterHandler.GetDefaultRouter(routerList, Me.GlobalSettings.WiFiModule)

        If defaultRouter IsNot Nothing Then
            cmbRouter.SelectedItem = defaultRouter

            Me.btnWIFIEdit.Visible = defaultRouter.HasEditDialog
        End If
    End Sub

End Class
