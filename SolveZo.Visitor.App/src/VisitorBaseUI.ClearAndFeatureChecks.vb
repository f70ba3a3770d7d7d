' Resets the visitor check-in form between visitors and answers feature questions about its six
' user-defined field controls. Entering the visitor, host or company box starts a background
' thread that refreshes that box's cache list; the visitor box runs a version check first. ClearUI
' empties the fields, restores the default access group through LoadVisitorInfo, sets focus
' through HandelControlFocus and returns to the start page, and PreRegisterToGetPinCode runs a
' check-in and then calls it. The survey, print-badge, Wi-Fi-badge and set-to-location helpers
' test udfValueA to udfValueF in that order and accept only list fields. Closing the form can
' require a close password.
Imports Alnovik.ApplicationFramework
Imports System.Windows.Forms
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports System.Threading
Imports System.Drawing
Imports SolveZo.BusinessServices
Imports System.Collections.Generic

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements CheckInCommand.ICheckinUI

    ' Declared WithEvents in VisitorBaseUI.CacheLists.vb: Private Property _signoutPage As SignoutUI

    ' Declared WithEvents in VisitorBaseUI.CacheLists.vb: Private Property _appSurveyUI As SurveyUI

    'fingerprint

    Private Sub txtVisitorName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorName.Enter
        ' Does nothing once _isKeyTouched is set. Otherwise it checks the version on each entry,
        ' but refreshes the cache only while the name box is still empty, so an entry made to
        ' correct a typed name does not start a reload.
        If _isKeyTouched = False Then
            'update application version
            VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()
            If (txtVisitorName.Text = String.Empty) Then
                ' A new thread is created on every qualifying entry and replaces the earlier
                ' reference in the field. IsBackground lets the process exit without waiting for
                ' the refresh to finish.
                threadVisitorCacheListUpdate = New Thread(AddressOf UpdateVisitorCacheList)
                threadVisitorCacheListUpdate.IsBackground = True
                threadVisitorCacheListUpdate.Start()
            End If
        End If

    End Sub

    Private Sub txtHostName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHostName.Enter
        If _isKeyTouched = False Then
            ' As with the visitor box, the host cache is reloaded only while the host text is
            ' empty and no key has been touched.
            If (txtHostName.Text = String.Empty) Then
                threadHostCacheListUpdate = New Thread(AddressOf UpdateHostCacheList)
                threadHostCacheListUpdate.IsBackground = True
                threadHostCacheListUpdate.Start()
            End If
        End If
    End Sub

    Private Sub txtVisitorCompany_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorCompany.Enter
        ' Unlike the visitor and host boxes, this has no empty-text check, so each entry with
        ' _isKeyTouched False starts a fresh company cache refresh.
        If _isKeyTouched = False Then
            threadCompanyCacheListUpdate = New Thread(AddressOf UpdateCompanyCacheList)
            threadCompanyCacheListUpdate.IsBackground = True
            threadCompanyCacheListUpdate.Start()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the starting item of the prebooked-visitor combo and only acts while the combo is
    ''' visible. Forcing selects the plain prebooked item. Otherwise the "choose name" item is
    ''' chosen when new is on and existing is off with at least two items, when new and existing are
    ''' both on, or when suggest and select-from-prebooked are both on. For example, new on and
    ''' existing off with a single item falls through to the plain item.
    ''' </summary>
    Private Sub SetPreBookedToDefault(ByVal forceToPrebookedVisitor As Boolean)
        If cbPrebookedVisitors.Visible Then
            If forceToPrebookedVisitor Then
                cbPrebookedVisitors.SelectedItem = _langcbPrebookedVisitors
            Else
                With _globalSettings
                    ' VB gives And and AndAlso the same precedence, so this reads as (count > 1
                    ' AndAlso new on) And existing off, evaluated left to right.
                    If (cbPrebookedVisitors.Items.Count > 1) AndAlso .ShowNewPrebookedVisitor = True And .ShowExistingPrebookedVisitor = False Then
                        cbPrebookedVisitors.SelectedItem = _langcbChooseNamePrebookedVisitors
                    ElseIf (.ShowExistingPrebookedVisitor = True AndAlso (.ShowNewPrebookedVisitor = True)) Then
                        cbPrebookedVisitors.SelectedItem = _langcbChooseNamePrebookedVisitors
                    ElseIf ((.ShowPrebookDropDownAndSuggestPrebookedVisitor = True AndAlso .SelectFromPrebookedUsers = True)) Then
                        cbPrebookedVisitors.SelectedItem = _langcbChooseNamePrebookedVisitors
                    Else
                        cbPrebookedVisitors.SelectedItem = _langcbPrebookedVisitors
                    End If
                End With
            End If
        End If
    End Sub

    'if user check agian in multiple check-in mode, reset userdefine field to default value
    Private Sub ClearUI(ByVal clearAll As Boolean, ByVal needToSetFirstLanguage As Boolean, Optional ByVal cbprebookvisible As Boolean = False)
        ' The focus-order list and the first UDF panel are emptied before anything else. Later
        ' focus steps read _listOfControl, so they see only what is added back during this call.
        _listOfControl.Clear()
        pnlUDFColumn1.Controls.Clear()
        Me.txtVisitorName.Text = String.Empty
        Me.udfVisitorIDNumber.Text = String.Empty
        Me.udfVisitorTelephone.Text = String.Empty
        Me.udfVisitorCellPhone.Text = String.Empty
        Me.udfVisitorEmail.Text = String.Empty
        Me.udfVisitorDescription.Text = String.Empty
        Me.udfVisitorDepartment.Text = String.Empty
        Me.udfVisitorLocation.Text = String.Empty
        Me.udfVisitorCitizenship.Text = String.Empty
        Me.udfVisitorCarRegistrationNo.Text = String.Empty

        ' ClearTextUDF is used on the six generic UDF controls instead of setting Text directly as
        ' done for the fixed visitor fields above.
        ClearTextUDF(Me.udfValueA)
        ClearTextUDF(Me.udfValueB)
        ClearTextUDF(Me.udfValueC)
        ClearTextUDF(Me.udfValueD)
        ClearTextUDF(Me.udfValueE)
        ClearTextUDF(Me.udfValueF)

        HideFromStartUDF()

        ' The multi-login state is saved here because the checkbox is forced off a few lines
        ' below. Callers that need the old value read _lastmultiplelogin.
        _lastmultiplelogin = chkMultiLogin.Checked

        ' In multi-login mode the host and company are kept so the next visitor of the same group
        ' does not retype them. Otherwise the host text is cleared only when the host field is
        ' shown, the courier module is off and the host does not come from a UDF default.
        If chkMultiLogin.Checked = False Then
            Me.cmbHost.SelectedItem = Nothing
            If (_localSettings.HideHostField = False AndAlso _localSettings.ActivateCourierSecurityModule = False AndAlso _IsUDFDefaultHost = False) Then
                Me.txtHostName.Text = String.Empty
            End If
            txtVisitorCompany.Text = String.Empty

        End If

        chkMultiLogin.Checked = False

        ' Puts the fingerprint reader back into its initialize state and refreshes the status
        ' image, so the next visitor starts a new scan.
        If (_fingerpintManager IsNot Nothing) Then
            _fingerpintManager.FingerPrintScanFlag = FingerPrintScanFlags.InitializeDevice
            SetFingerprintDeviceStatusImage()
        End If

        ' ID-scan kiosk layout, applied only when the prebooked combo is hidden. Inside this
        ' branch ActivateIDScanFunctionAtKiosk is True, so the first term of the panel test is
        ' always False. The panel then shows only if new-prebooked or suggest-prebooked is on.
        If (_localSettings.ActivateIDScanFunctionAtKiosk = True AndAlso cbPrebookedVisitors.Visible = False) Then
            udfVisitorIDNumber.Enabled = True
            lblVisitorIDNumber.Text = _language.GetElementValue("VisitorIDNumberEnterOrScan")
            pnlUDFColumn1.Visible = (_localSettings.ActivateIDScanFunctionAtKiosk = False) OrElse (_globalSettings.ShowNewPrebookedVisitor = True) OrElse (_globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor = True)
            btnBack.Visible = False
            btnCheckout.Visible = _localSettings.ActivateManuallySignOutAtKiosk
        End If

        ' Restores the default visitor access group. Any host-specific group set by
        ' LoadVisitorInfoByVisitorHost is overwritten when a default group is configured.
        LoadVisitorInfo()
        HandelControlFocus()
        ' The full start page, with clearAll True, is shown only when one of the start-screen,
        ' pin-code or courier modules is active, clearAll was requested and the caller did not
        ' pass cbprebookvisible. Every other case calls ShowStartPage(False).
        If ((_localSettings.ActivateStartScreenAtKiosk = True Or _localSettings.ActivateGetPinCodeSecurityModule = True) Or _localSettings.ActivateCourierSecurityModule = True) AndAlso clearAll = True AndAlso cbprebookvisible = False Then
            ShowStartPage(clearAll)
        Else
            ShowStartPage(False)
        End If
        If needToSetFirstLanguage Then
            SetFirstLanguage()
        End If

        ' Closes any open info or help overlay and clears the name on the sign-out page, so none
        ' of them carries over to the next visitor.
        If _mGDPRInfoPage IsNot Nothing Then
            _mGDPRInfoPage.Visible = False
        End If

        If _HelpMessagePage IsNot Nothing Then
            _HelpMessagePage.Visible = False
        End If

        If _signoutPage IsNot Nothing Then
            _signoutPage.txtVisitorName.Text = String.Empty
        End If

        ' The selected host is dropped and the numeric keyboard is marked as the default before
        ' the on-screen keyboard is shown again.
        _selectedvisitorHost = Nothing
        _isShowDefaultNumericKeyboard = True
        ShowSolvezoKeyboard()
    End Sub

    ''' <summary>
    ''' Copies the default visitor access group id and name from settings when passage-system
    ''' integration is on and the HTTP flag of the configured model is enabled. Only the two model
    ''' types tested here are handled. If the access group is Nothing, the fields keep their
    ''' previous values.
    ''' </summary>
    Private Sub LoadVisitorInfo()
        If VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn Then
            ' The model and enable checks read VisitorApplication.Singleton.GlobalSettings, while
            ' the group values come from _globalSettings.
            If VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = SolveZo.BusinessObjects.PassageSystemSettings.PassageSystemModelTypes.RcoRcardM5 _
                AndAlso VisitorApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                If Not _globalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor Is Nothing Then
                    _accessgroupvisitorid = _globalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Id
                    _accessgroupvisitorname = _globalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Name
                End If

            ElseIf VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = SolveZo.BusinessObjects.PassageSystemSettings.PassageSystemModelTypes.ARX _
               AndAlso VisitorApplication.Singleton.GlobalSettings.ArxSystemSetting.httpRcoEnable Then
                If Not _globalSettings.ArxSystemSetting.AccessGroupOfVisitor Is Nothing Then
                    _accessgroupvisitorid = _globalSettings.ArxSystemSetting.AccessGroupOfVisitor.Id
                    _accessgroupvisitorname = _globalSettings.ArxSystemSetting.AccessGroupOfVisitor.Name
                End If

            End If
        End If
    End Sub

    'On selecting Host name it will assign host access group id(prebooked visitor) for the host.
    Private Sub LoadVisitorInfoByVisitorHost(ByVal visitorhost As BusinessObjects.VisitorHost)
        ' A host overrides the default group only when its AccessgroupvisitorId is non-zero. A
        ' host with id 0 leaves whatever LoadVisitorInfo set. The same integration and model
        ' checks as LoadVisitorInfo apply, combined into one condition.
        If (VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn _
       AndAlso visitorhost.AccessgroupvisitorId <> 0) Then
            If (VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = SolveZo.BusinessObjects.PassageSystemSettings.PassageSystemModelTypes.RcoRcardM5 _
                                AndAlso VisitorApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable) _
                OrElse (VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = SolveZo.BusinessObjects.PassageSystemSettings.PassageSystemModelTypes.ARX _
                                AndAlso VisitorApplication.Singleton.GlobalSettings.ArxSystemSetting.httpRcoEnable) Then
                _accessgroupvisitorid = visitorhost.AccessgroupvisitorId
                _accessgroupvisitorname = visitorhost.AccessgroupvisitorName
            End If
        End If
    End Sub

    ''' <summary>
    ''' A visible combo with existing-prebooked enabled always takes focus. Otherwise the plain
    ''' prebooked item sends focus to the first ordered control, and any other selection focuses the
    ''' combo. Both remaining branches do the same thing. A hidden combo always goes to the first
    ''' ordered control.
    ''' </summary>
    Private Sub HandelControlFocus()
        If (cbPrebookedVisitors.Visible) Then
            If _globalSettings.ShowExistingPrebookedVisitor Then
                Me.cbPrebookedVisitors.Focus()
                Return
            End If
            ' This compares the selected item's text with the localized label, so it relies on
            ' SetPreBookedToDefault or the user having selected an item.
            If cbPrebookedVisitors.SelectedItem.ToString = _langcbPrebookedVisitors Then
                FocusFirstControlFromOrder()
                Return
            End If
            If cbPrebookedVisitors.SelectedItem.ToString = _langcbChooseNamePrebookedVisitors Then
                Me.cbPrebookedVisitors.Focus()
            Else
                Me.cbPrebookedVisitors.Focus()
            End If
        Else
            FocusFirstControlFromOrder()

        End If

    End Sub

    ''' <summary>
    ''' Does nothing when _listOfControl is empty. Otherwise it selects the accept button and then
    ''' moves focus to the first entry in the list.
    ''' </summary>
    Private Sub FocusFirstControlFromOrder()

        If _listOfControl.Count > 0 Then
            btnAccept.Select()
        End If
        If _listOfControl.Count > 0 Then
            _listOfControl.Item(0).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Closing proceeds only after ValidateClose passes. Application.Exit follows CloseDialog so
    ''' the whole application ends, not just this dialog. When validation fails, the close must be
    ''' attempted again after the password page succeeds.
    ''' </summary>
    Private Sub TryClose()
        If ValidateClose() Then
            CloseDialog()

            ' Force exit
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' No password configured (empty string) or a password already validated on the page allows the
    ''' close. Otherwise the password page is shown and False is returned without waiting for input.
    ''' </summary>
    Private Function ValidateClose() As Boolean
        ' Password protection
        If _globalSettings.VisitorScreen.ClosePassword = String.Empty OrElse _
              _closePasswordPage.PasswordValidated Then
            Return True
        Else
            _closePasswordPage.ShowMe()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False only when the survey form is cancelled or an exception occurs, which is
    ''' logged. No matching survey, or completing it, returns True so check-in can continue.
    ''' </summary>
    Private Function ViewSurveyUI() As Boolean
        Dim tmpSurvey As Survey = Nothing
        Try
            ' The list is cleared first, so a failed or empty lookup leaves no survey from an
            ' earlier visitor.
            _surveyList.Clear()
            ''get current survey
            Dim find As New BsSurveyFind(SurveyStatus.Active.ToString(), _language.ID)
            find.Execute()
            If find.Result IsNot Nothing AndAlso find.Result.Count > 0 Then
                _surveyList = find.Result
            End If


            ' Exit For leaves only the inner location loop. The outer loop keeps going, so when
            ' several surveys match the language and location, the last one in the list is used.
            For Each _survey As Survey In _surveyList
                If _survey.LanguageID = _language.ID Then
                    For Each _location As Location In _survey.SurveyAllowedLocationList


                        If _location.ID.Number = _localSettings.LocationId Then
                            tmpSurvey = _survey
                            Exit For
                        End If
                    Next
                End If
            Next
            If tmpSurvey IsNot Nothing Then
                ' The questions come from the cached _questionList, filtered to the chosen
                ' survey's id.
                questionList = _questionList.Where(Function(que) que.SurveyId = tmpSurvey.ID.Value).ToList()
                If questionList IsNot Nothing Then
                    ' The previous survey form is unhooked and disposed before a new one is
                    ' created, so its IdleMode handler no longer reaches this form.
                    If _appSurveyUI IsNot Nothing Then
                        RemoveHandler _appSurveyUI.IdleMode, AddressOf SurveyIdleMode
                        _appSurveyUI.Dispose()
                    End If
                    _appSurveyUI = New SurveyUI
                    ' The survey idle timestamp starts at the moment of opening. SurveyIdleMode
                    ' refreshes the same field while the form is in use.
                    _lastKeyStrokeSurvey = DateTime.Now
                    AddHandler _appSurveyUI.IdleMode, AddressOf SurveyIdleMode
                    _appSurveyUI.InitDialog(_language, tmpSurvey, questionList.Count)
                    _appSurveyUI.VisitorName = txtVisitorName.Text
                    ' _isSurveyVisible is true only while the modal dialog is open. Signature and
                    ' answers are copied out after it closes, even when it was cancelled.
                    _isSurveyVisible = True
                    Dim surveyResult As DialogResult = _appSurveyUI.ShowDialog()
                    _isSurveyVisible = False
                    _signatureImage = _appSurveyUI.SignatureImage
                    userAnswerList = _appSurveyUI._userAnswerList
                    If surveyResult = Windows.Forms.DialogResult.Cancel Then Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog("VisitorBaseUI:ViewSurveyUI", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Handler for the survey form's IdleMode event. It only stamps the current time into
    ''' _lastKeyStrokeSurvey.
    ''' </summary>
    Private Sub SurveyIdleMode()
        _lastKeyStrokeSurvey = DateTime.Now
    End Sub

    ''' <summary>
    ''' Returns True as soon as any of the six UDF controls, checked from A to F, is a list field
    ''' with survey enabled.
    ''' </summary>
    Private Function IsSurveyEnable() As Boolean


        If CheckUDFControllsIsSurvey(Me.udfValueA) Then
            Return True
        End If
        If CheckUDFControllsIsSurvey(Me.udfValueB) Then
            Return True
        End If
        If CheckUDFControllsIsSurvey(Me.udfValueC) Then
            Return True
        End If
        If CheckUDFControllsIsSurvey(Me.udfValueD) Then
            Return True
        End If
        If CheckUDFControllsIsSurvey(Me.udfValueE) Then
            Return True
        End If
        If CheckUDFControllsIsSurvey(Me.udfValueF) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Shared guard used by the check helpers: a control with no field, or with a field that is not
    ''' a UserDefinedListField, is never considered. The control's own flag then decides.
    ''' </summary>
    Private Function CheckUDFControllsIsSurvey(ByVal tmpUDF As UserDefinedFieldControl) As Boolean
        If tmpUDF.Field Is Nothing Then
            Return False
        End If
        If Not TypeOf tmpUDF.Field Is UserDefinedListField Then
            Return False
        End If

        Return tmpUDF.IsSurveyEnable()
    End Function

    ''' <summary>
    ''' Returns the first control from A to F whose list field has ID "L1", or Nothing. This test
    ''' does not ask whether survey is enabled on that field.
    ''' </summary>
    Private Function FindUDFSurveyCombo() As UserDefinedFieldControl
        If IsUDFSurveyControll(Me.udfValueA) Then
            Return Me.udfValueA
        End If
        If IsUDFSurveyControll(Me.udfValueB) Then
            Return Me.udfValueB

        End If
        If IsUDFSurveyControll(Me.udfValueC) Then
            Return Me.udfValueC
        End If
        If IsUDFSurveyControll(Me.udfValueD) Then
            Return Me.udfValueD
        End If
        If IsUDFSurveyControll(Me.udfValueE) Then
            Return Me.udfValueE

        End If
        If IsUDFSurveyControll(Me.udfValueF) Then
            Return Me.udfValueF
        End If
        Return Nothing
    End Function

    Private Function IsUDFSurveyControll(ByVal tmpUDF As UserDefinedFieldControl) As Boolean
        If tmpUDF.Field Is Nothing Then
            Return False
        End If
        If Not TypeOf tmpUDF.Field Is UserDefinedListField Then
            Return False
        End If
        If tmpUDF.Field.ID = "L1" Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns True when any UDF control from A to F is a list field with print-badge enabled,
    ''' stopping at the first match.
    ''' </summary>
    Private Function IsPrintBadgeEnable() As Boolean
        If CheckUDFControllsIsPrintBadge(Me.udfValueA) Then
            Return True
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueB) Then
            Return True
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueC) Then
            Return True
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueD) Then
            Return True
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueE) Then
            Return True
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueF) Then
            Return True
        End If

        Return False
    End Function

    Private Function CheckUDFControllsIsPrintBadge(ByVal tmpUDF As UserDefinedFieldControl) As Boolean
        If tmpUDF.Field Is Nothing Then
            Return False
        End If
        If Not TypeOf tmpUDF.Field Is UserDefinedListField Then
            Return False
        End If

        Return tmpUDF.IsPrintBadgeEnable()
    End Function

    ''' <summary>
    ''' Uses the same test as IsPrintBadgeEnable, so it returns the first control that made that
    ''' function True, or Nothing when it was False.
    ''' </summary>
    Private Function FindUDFPrintBadgeCombo() As UserDefinedFieldControl
        If CheckUDFControllsIsPrintBadge(Me.udfValueA) Then
            Return Me.udfValueA
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueB) Then
            Return Me.udfValueB
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueC) Then
            Return Me.udfValueC
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueD) Then
            Return Me.udfValueD
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueE) Then
            Return Me.udfValueE

        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueF) Then
            Return Me.udfValueF
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Collects every print-badge control in A to F order, unlike the single-result version above.
    ''' If none match, the list is empty rather than Nothing.
    ''' </summary>
    Private Function FindUDFPrintBadgeComboList() As List(Of SolveZo.Common.UserDefinedFieldControl)
        Dim result As New List(Of SolveZo.Common.UserDefinedFieldControl)
        If CheckUDFControllsIsPrintBadge(Me.udfValueA) Then
            result.Add(Me.udfValueA)
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueB) Then
            result.Add(Me.udfValueB)
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueC) Then
            result.Add(Me.udfValueC)
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueD) Then
            result.Add(Me.udfValueD)
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueE) Then
            result.Add(Me.udfValueE)
        End If
        If CheckUDFControllsIsPrintBadge(Me.udfValueF) Then
            result.Add(Me.udfValueF)
        End If
        Return result
    End Function

    ''' <summary>
    ''' The same first-match scan as IsPrintBadgeEnable, but asking each list field control whether
    ''' Wi-Fi badge printing is enabled.
    ''' </summary>
    Private Function IsPrintWifiBadgeEnable() As Boolean
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueA) Then
            Return True
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueB) Then
            Return True
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueC) Then
            Return True
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueD) Then
            Return True
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueE) Then
            Return True
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueF) Then
            Return True
        End If

        Return False
    End Function

    Private Function CheckUDFControllsIsPrintWifiBadge(ByVal tmpUDF As UserDefinedFieldControl) As Boolean
        If tmpUDF.Field Is Nothing Then
            Return False
        End If
        If Not TypeOf tmpUDF.Field Is UserDefinedListField Then
            Return False
        End If

        Return tmpUDF.IsPrintWifiBadgeEnable()
    End Function

    ''' <summary>
    ''' Collects every Wi-Fi badge control in A to F order and returns an empty list when none
    ''' match.
    ''' </summary>
    Private Function FindUDFPrintWifiBadgeComboList() As List(Of SolveZo.Common.UserDefinedFieldControl)
        Dim result As New List(Of SolveZo.Common.UserDefinedFieldControl)
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueA) Then
            result.Add(Me.udfValueA)
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueB) Then
            result.Add(Me.udfValueB)
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueC) Then
            result.Add(Me.udfValueC)

        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueD) Then
            result.Add(Me.udfValueD)
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueE) Then
            result.Add(Me.udfValueE)
        End If
        If CheckUDFControllsIsPrintWifiBadge(Me.udfValueF) Then
            result.Add(Me.udfValueF)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Reads the global settings rather than the controls. When ListField1 is active, the first
    ''' non-null list value with IsSetVisitorToLocation makes the result True. An inactive field or
    ''' no such value gives False.
    ''' </summary>
    Private Function IsLocationBaseIsActivated() As Boolean
        Dim result As Boolean = False
        Dim setting As UserDefinedFieldSettings = Me._globalSettings.UserDefinedFields
        If setting.ListField1.Active Then
            For Each ldv As UserDefinedListValue In setting.ListField1.List.Values
                If Not ldv Is Nothing AndAlso ldv.IsSetVisitorToLocation Then
                    result = ldv.IsSetVisitorToLocation
                    Return result
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' First checks the six controls, then falls back to the list-field settings. So a
    ''' set-to-location value configured on ListField1 enables the feature even when no control on
    ''' the form reports it.
    ''' </summary>
    Private Function IsSetVisitorToLocationEnable() As Boolean
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueA) Then
            Return True
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueB) Then
            Return True
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueC) Then
            Return True
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueD) Then
            Return True
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueE) Then
            Return True
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueF) Then
            Return True
        End If
        If IsLocationBaseIsActivated() Then
            Return True
        End If

        Return False
    End Function

    Private Function CheckUDFControllsIsSetVisitorToLocation(ByVal tmpUDF As UserDefinedFieldControl) As Boolean
        If tmpUDF.Field Is Nothing Then
            Return False
        End If
        If Not TypeOf tmpUDF.Field Is UserDefinedListField Then
            Return False
        End If

        Return tmpUDF.IsSetVisitorToLocation()
    End Function

    ''' <summary>
    ''' Returns only controls that report set-to-location themselves. The settings-based fallback in
    ''' IsSetVisitorToLocationEnable is not reflected here, so this list can be empty while that
    ''' function returns True.
    ''' </summary>
    Private Function FindUDFSetLocationTOVisitorList() As List(Of SolveZo.Common.UserDefinedFieldControl)
        Dim result As New List(Of SolveZo.Common.UserDefinedFieldControl)
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueA) Then
            result.Add(Me.udfValueA)
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueB) Then
            result.Add(Me.udfValueB)
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueC) Then
            result.Add(Me.udfValueC)
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueD) Then
            result.Add(Me.udfValueD)
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueE) Then
            result.Add(Me.udfValueE)
        End If
        If CheckUDFControllsIsSetVisitorToLocation(Me.udfValueF) Then
            result.Add(Me.udfValueF)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Asks whether the badge for this prebooked visit occasion was already printed. If so, it
    ''' shows the info dialog, passing 5 as its display argument, and returns True so the caller can
    ''' stop the login.
    ''' </summary>
    Private Function ShowMessagePrebookedBadgeIsPrinted(ByVal visitOccassionID As Int64) As Boolean
        Dim find As New BsOccasionGetPrebookedBadgeIsPrinted(visitOccassionID)
        find.Execute()
        If find.Result Then
            Dim dlg As New VisitorNotAllowedUI() With {._formCloseString = _language.GetElementValue("FingerScanPromptDialogCloseText")}
            dlg.Show(_language.GetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted"), 5, VisitorNotAllowedUI.IconTypes.Info)
            Return True
        End If
        Return False
    End Function

    'if visitor register, bypass ID scan
    Private Sub PreRegisterToGetPinCode()

        ' This form is passed as the ICheckinUI the check-in command works against.
        VisitorApplication.Singleton.Commands.CheckIn.Execute(Me)
        ' The mail flag must be computed before ClearUI, because ClearUI unchecks chkMultiLogin.
        ' For example, with multi-login checked, mail stays off and the screen is cleared without
        ' the full start page.
        _isMailExecute = Not chkMultiLogin.Checked
        ClearUI(Not chkMultiLogin.Checked, True)
        ' Focus and control state are set again after ClearUI so the form is ready for the next
        ' entry.
        HandelControlFocus()
        SynchControls()
    End Sub

End Class
