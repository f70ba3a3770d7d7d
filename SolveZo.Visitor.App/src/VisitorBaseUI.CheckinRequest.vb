' Arranges the kiosk footer buttons, shuts down background services and cameras when the check-in
' form closes, and forwards the accept and get-PIN-code clicks. It also fills a CheckinRequest
' from the form for the check-in command through the ICheckinUI callback PopulateRequest. That
' method reads text boxes, combo selections, camera, fingerprint, RFID, GDPR page and
' passage-system fields. It also resets several form flags it consumes: _scanBarcodeLogin,
' _PreRegisterVisitor, PINValidated and the RFID. Later blocks overwrite fields set by earlier
' ones, so their order decides which occasion, badge and location win. The finished request is
' kept in _lastRequest so the next call can compare host names when deciding on mail.
Imports Alnovik.ApplicationFramework.Utilities.ExceptionManagement

Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common.Web

Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Resources

Imports Camera_NET

Imports SolveZo.Manager.App


Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements SolveZo.Common.CheckInCommand.ICheckinUI


#Region " CONSTRUCTOR & DESTRUCTOR "

    ''' <summary>
    ''' Places the clear-form, checkout and back buttons in a row to the right of an anchor, which
    ''' is btnAccept when visible and btnGetPinCode otherwise. Each button's Left is the anchor's
    ''' right edge plus the widths of the buttons already placed, plus 10 pixels per gap (10, 20,
    ''' 30). For example, with btnAccept at Left 100 and Width 120, clear-form goes to 230; if
    ''' clear-form is 120 wide and checkout is enabled, checkout goes to 360. A button whose setting
    ''' is off keeps its current position.
    ''' </summary>
    Private Sub LocationClearLogoutBtn()
        If _localSettings.ShowClearformBtnAtKiosk Then
            If btnAccept.Visible Then
                btnClearform.Left = btnAccept.Left + btnAccept.Width + 10
                If _localSettings.ActivateManuallySignOutAtKiosk Then
                    btnCheckout.Left = btnAccept.Left + btnAccept.Width + btnClearform.Width + 20
                    ' The back button is placed only when the start screen, the PIN-code module or
                    ' the courier module is active; otherwise its position is left unchanged.
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                     _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                     _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + btnClearform.Width + btnCheckout.Width + 30
                    End If
                Else
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                  _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                  _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + btnClearform.Width + 20
                    End If
                End If
            Else
                btnClearform.Left = btnGetPinCode.Left + btnGetPinCode.Width + 10
                If _localSettings.ActivateManuallySignOutAtKiosk Then
                    btnCheckout.Left = btnGetPinCode.Left + btnGetPinCode.Width + btnClearform.Width + 20
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                        _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                        _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnGetPinCode.Left + btnGetPinCode.Width + btnClearform.Width + btnCheckout.Width + 30
                    End If
                Else
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                       _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                       _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnGetPinCode.Left + btnGetPinCode.Width + btnClearform.Width + 20
                    End If
                End If

            End If
            
        Else
            ' Without a clear-form button, checkout takes the first slot after the anchor and back
            ' takes the next one.
            If btnAccept.Visible Then
                If _localSettings.ActivateManuallySignOutAtKiosk Then
                    btnCheckout.Left = btnAccept.Left + btnAccept.Width + 10
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                         _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                         _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + btnCheckout.Width + 20
                    End If
                    ' The courier flags are checked after the general rule, so they override the
                    ' back position set just above. With both flags set, the courier-with-PIN
                    ' offset of 60 wins because it is assigned last.
                    If _couriermodeonly Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + 10
                    End If
                    If Me._couriermodewithpin Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + 60
                    End If
                Else
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                     _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                     _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + 10
                    End If
                End If
            Else
                If _localSettings.ActivateManuallySignOutAtKiosk Then
                    btnCheckout.Left = btnGetPinCode.Left + btnGetPinCode.Width + 10
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                       _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                       _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnGetPinCode.Left + btnGetPinCode.Width + btnCheckout.Width + 20
                    End If
                    ' In this branch the courier offsets are still measured from btnAccept, not
                    ' from btnGetPinCode, and they override the position set just above.
                    If _couriermodeonly Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + 10
                    End If
                    If Me._couriermodewithpin Then
                        btnBack.Left = btnAccept.Left + btnAccept.Width + 60
                    End If
                Else
                    If _localSettings.ActivateStartScreenAtKiosk OrElse _
                                       _localSettings.ActivateGetPinCodeSecurityModule OrElse _
                                       _localSettings.ActivateCourierSecurityModule Then
                        btnBack.Left = btnGetPinCode.Left + btnGetPinCode.Width + 10
                    End If
                End If
            End If

            
        End If
    End Sub

    ''' <summary>
    ''' Stops the application's background services, the cache-list update thread and the camera
    ''' previews, then restores kiosk accessibility. All stops share one Try block with an empty
    ''' handler. An exception in any call therefore skips the remaining stops in the block, while
    ''' RestoreAccessability, placed after the block, still runs.
    ''' </summary>
    Private Sub CloseDialog()
        Try
            VisitorApplication.Singleton.AutoLogoutService.StopAutoLogout()
            VisitorApplication.Singleton.AutoLogoutService.StopAutoLogoutByHours()
            VisitorApplication.Singleton.AutoDeleteOlderPrebookedService.StopMe()
            VisitorApplication.Singleton.AutoMakeAnonymousVisitorInfoService.StopMe()
            VisitorApplication.Singleton.AutoSendPrebookMessageService.StopMe()
            VisitorApplication.Singleton.AutoPreventSolveZoUpdate.StopMe()
            VisitorApplication.Singleton.AutoAssignAccessGroupRightsTOHost.StopMe()
            VisitorApplication.Singleton.AutoDeleteOlderLogsFiles.StopMe()
            VisitorApplication.Singleton.AutoDeleteVirtualCardRemoveAccessGroupRightsFromCard.StopMe()
            VisitorApplication.Singleton.AutoImportAccessGroupRights.StopMe()
            VisitorApplication.Singleton.AutoSendSignOutMessage.StopMe()
            VisitorApplication.Singleton.AutoSendSignInMessage.StopMe()
            ' The thread is aborted only when it was created and is still running.
            If Not threadCacheListUpdate Is Nothing Then
                If threadCacheListUpdate.IsAlive Then
                    threadCacheListUpdate.Abort()
                End If
            End If

            ' Stop camera
            camDirectShow.StopPreview()
            camView.StopPreview()
            ' camSelected is closed only when the selected-camera mode is in use.
            If _isUseSelectedCam Then camSelected.CloseCamera()
        Catch ex As Exception

        End Try
        _kioskManager.RestoreAccessability()
    End Sub

#End Region

#Region " EVENT HANDLERS "

    ''' <summary>
    ''' Runs the version check before TryApply starts the check-in.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()
        TryApply()
    End Sub

    Private Sub btnGetPinCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetPinCode.Click
        VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()
        ' Sets the pre-register flag before PreRegisterToGetPinCode, so the next PopulateRequest
        ' fills in the pre-register notify texts and the PIN code; PopulateRequest clears the flag
        ' after one use.
        Me._PreRegisterVisitor = True
        PreRegisterToGetPinCode()

    End Sub

#End Region

#Region "  VALIDATION "

#End Region

#Region " DATA ACCESS "

    ''' <summary>
    ''' Builds the check-in request in a fixed order: host and occasion matching, then badge, photo,
    ''' UDF values, mail, printing, WiFi badge, location, RFID, GDPR, access-group, pre-register,
    ''' parking and queue fields. Each step may overwrite fields set by an earlier one.
    ''' </summary>
    Public Sub PopulateRequest(ByVal request As BsApplicationCheckin.CheckinRequest) Implements CheckInCommand.ICheckinUI.PopulateRequest

        request.SourceType = BusinessObjects.VisitOccasion.SourceType.Kiosk
        ' The host is taken from the combo only when the typed text still equals the selected
        ' item's FullName. If the user edited the text after selecting, Host stays unset, and for
        ' a non-prebooked visit the typed name reaches the request through NewHostName.
        If Not txtHostName.SelectedItem Is Nothing AndAlso txtHostName.SelectedItem.FullName = txtHostName.Text Then
            request.Host = txtHostName.SelectedItem
        End If

        If _localSettings.ActivateIDScanFunctionAtKiosk Then
            ' When the scanned ID number is already known, the typed name, company and ID number
            ' are passed to BsVisitorUpdateByIDCardNumber and run before the request is built.
            If _isVisitorIDNumberExist Then
                Dim updatevisitor As New BsVisitorUpdateByIDCardNumber(txtVisitorName.Text, txtVisitorCompany.Text, udfVisitorIDNumber.Text)
                updatevisitor.Execute()

            End If
        End If


        ' Global settings are reloaded first so the request carries the current user-defined field
        ' settings.
        SolveZoApplicationBase.Singleton.ReloadGlobalSettingsIfNeeded()
        request.UserDefinedFieldSettings = SolveZoApplicationBase.Singleton.GlobalSettings.UserDefinedFields
        ' A visible prebooked-visitors combo marks visitor-only mode, which is later copied into
        ' Isvisitorlogin. When an occasion is chosen, its ID goes into the request, plus its
        ' location in location-based mode, with IsPrebooked set to False.
        If cbPrebookedVisitors.Visible Then
            _visitormodeonly = True
            If Not cbPrebookedVisitors.SelectedItem Is Nothing AndAlso TypeOf (cbPrebookedVisitors.SelectedItem) Is VisitorBaseUI.VisitOccassionInfo Then
                request.IsPrebooked = False
                request.VisitorOcassionId = DirectCast(cbPrebookedVisitors.SelectedItem, VisitOccassionInfo).VisitOccassionID
                If IsLocationBaseIsActivated() Then   'Location
                    request.LocationID = DirectCast(cbPrebookedVisitors.SelectedItem, VisitOccassionInfo).LocationId  'Location
                End If
            End If

        End If

        ' A prebooked entry picked from the visitor-name list is used only when company and host
        ' still match the form text; otherwise this selection changes nothing.
        If Not txtVisitorName.SelectedItem Is Nothing AndAlso CType(txtVisitorName.SelectedItem, VisitorHost).IsPrebooked Then
            Dim queueVisitorHost As VisitorHost = CType(txtVisitorName.SelectedItem, VisitorHost)
            If queueVisitorHost.Company = txtVisitorCompany.Text AndAlso queueVisitorHost.HostName = txtHostName.Text Then

                request.IsPrebooked = False
                request.VisitorOcassionId = txtVisitorName.SelectedItem.VisitOccassionID
                If IsLocationBaseIsActivated() Then
                    request.LocationID = txtVisitorName.SelectedItem.LocationID  'Location
                End If
            End If
        End If

        ' With exact-match suggestion on, a prebooked entry is looked up by name
        ' (case-insensitive) and by company and host (case-sensitive). When
        ' VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration is True, the lookup is
        ' skipped and whatever _selectedvisitorHost already holds is re-checked against company
        ' and host.
        If _globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch Then

            If _globalSettings.VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration = False Then
                _selectedvisitorHost = _visitorHostList.Where(Function(a) a.IsPrebooked AndAlso _
                  (a.VisitorFullName.ToLower() = txtVisitorName.Text.ToLower()) AndAlso a.Company = txtVisitorCompany.Text AndAlso a.HostName = txtHostName.Text).FirstOrDefault

            End If


            If _selectedvisitorHost IsNot Nothing Then
                If _selectedvisitorHost.IsPrebooked AndAlso Me._selectedvisitorHost.Company = txtVisitorCompany.Text AndAlso _selectedvisitorHost.HostName = txtHostName.Text Then

                    request.IsPrebooked = False
                    request.VisitorOcassionId = _selectedvisitorHost.VisitOccassionID
                    If IsLocationBaseIsActivated() Then
                        request.LocationID = _selectedvisitorHost.LocationID  'Location
                    End If
                End If
            End If
        End If

        ' With ID scanning on, the same lookup runs again and replaces _selectedvisitorHost. On a
        ' match the request becomes prebooked and takes the entry's occasion, PIN code and
        ' location. The cached entry's IsPrebooked is then cleared, so this filter cannot match it
        ' again.
        If _localSettings.ActivateIDScanFunctionAtKiosk = True Then
            _selectedvisitorHost = _visitorHostList.Where(Function(a) a.IsPrebooked AndAlso _
              (a.VisitorFullName.ToLower() = txtVisitorName.Text.ToLower()) AndAlso a.Company = txtVisitorCompany.Text AndAlso a.HostName = txtHostName.Text).FirstOrDefault

            If _selectedvisitorHost IsNot Nothing Then
                request.IsPrebooked = _selectedvisitorHost.IsPrebooked
                request.VisitorOcassionId = _selectedvisitorHost.VisitOccassionID
                request.PinCode = _selectedvisitorHost.PinCode
                _selectedvisitorHost.IsPrebooked = False
                If IsLocationBaseIsActivated() Then
                    request.LocationID = _selectedvisitorHost.LocationID  'Location
                End If
            End If
        End If


        ' A barcode login marks the request prebooked even when _selectedvisitorHost is Nothing;
        ' in that case no occasion ID is copied. The flag is reset so the next request is not
        ' treated as a barcode login.
        If _localSettings.IsShouldLogin AndAlso Me._scanBarcodeLogin Then
            request.IsPrebooked = True
            If Not Me._selectedvisitorHost Is Nothing Then
                request.VisitorOcassionId = _selectedvisitorHost.VisitOccassionID
                request.IsScanBarcodeLogin = Me._scanBarcodeLogin

                If IsLocationBaseIsActivated() Then  'Location
                    request.LocationID = Me._selectedvisitorHost.LocationID  'Location
                End If
            End If
            Me._scanBarcodeLogin = False
        End If

        'if getPinCode and Booking ID enable(that mean kiosk or mobile ui user id scan)
        If _localSettings.ActivateGetPinCodeSecurityModule OrElse _localSettings.ActivateCourierSecurityModule OrElse _
           (_localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.ActiveOtherScanIdType AndAlso _
           _globalSettings.BookingIDFormat AndAlso _localSettings.ActiveOtherScanIdTypeValueInt = 5) Then
            ' A validated PIN marks the request prebooked and copies occasion, PIN code and
            ' location from _selectedvisitorHost when one is held. PINValidated then stays True
            ' only in booking-ID scan mode (other scan type value 5). In every other case it is
            ' reset, so the next request does not inherit it.
            If _PINCodePage.PINValidated Then
                request.IsPrebooked = True
                If Not Me._selectedvisitorHost Is Nothing Then
                    request.VisitorOcassionId = _selectedvisitorHost.VisitOccassionID
                    request.PinCode = _selectedvisitorHost.PinCode
                    If IsLocationBaseIsActivated() Then  'Location
                        request.LocationID = Me._selectedvisitorHost.LocationID  'Location
                    End If
                End If
                If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.ActiveOtherScanIdType AndAlso _
                    _globalSettings.BookingIDFormat AndAlso _localSettings.ActiveOtherScanIdTypeValueInt = 5 Then
                    _PINCodePage.PINValidated = True
                Else
                    _PINCodePage.PINValidated = False
                End If
            End If
        End If

        ' Only requests that are not prebooked carry the typed names, signature and fingerprint.
        ' In queue mode the visitor name becomes the queue number and the host becomes the queue
        ' host's FullName, with an empty company.
        If Not request.IsPrebooked Then
            request.NewHostName = txtHostName.Text
            request.NewVisitorName = txtVisitorName.Text
            request.NewVisitorCompany = txtVisitorCompany.Text
            request.NewVisitorSignatureImage = _signatureImage
            If _QueueVisitor = True Then
                If Not _queueVisitorHost Is Nothing Then
                    request.NewVisitorName = visitorqueno.ToString
                    request.NewHostName = Me._queueVisitorHost.FullName
                    request.NewVisitorCompany = String.Empty
                End If
            End If
            If Not _fingerpintManager Is Nothing Then
                ' The fingerprint template is sent only when the manager reports a captured image.
                If _fingerpintManager.FingerPrintScanFlag = FingerPrintScanFlags.CapturedFingerImage Then
                    request.NewVisitorFingerPrintTemplate = _fingerpintManager.FingerprintTemplate
                End If
            End If
        End If

        ' Queue visitors get the fixed queue badge. Otherwise the badge is looked up for whatever
        ' occasion ID the earlier steps set.
        If _QueueVisitor Then
            request.BadgeID = _localSettings.DefaultBadgeIDSimpleQueue
        Else
            Dim occasionBadgeHandle As New BsOccasionGetBadgeID(request.VisitorOcassionId)
            occasionBadgeHandle.Execute()
            request.BadgeID = occasionBadgeHandle.Result
        End If


        ' Courier-with-PIN mode overrides either badge with the courier default.
        If _couriermodeonly AndAlso _couriermodewithpin Then
            request.BadgeID = _localSettings.DefaultBadgeIDCourier
        End If



        ' With centred photo and retake off, a frame is captured now from the active camera.
        ' Otherwise the image stored earlier in _webcamImage is used, and nothing is set when that
        ' is Nothing.
        If Not _localSettings.CenterdPhotoWithRetake Then

            If _localSettings.UseDirectShowWebCam Then
                If _isUseSelectedCam Then
                    request.ImageSnapshot = camSelected.SnapshotOutputImage
                End If
                If Not _isUseSelectedCam Then
                    request.ImageSnapshot = camDirectShow.CaptureImage
                End If

            Else
                request.ImageSnapshot = camView.CaptureImage

            End If

        ElseIf Not (_webcamImage Is Nothing) Then
            request.ImageSnapshot = _webcamImage
        End If

        Dim udfsettings As UserDefinedFieldSettings = _globalSettings.UserDefinedFields
        Dim list As List(Of UserDefinedField) = udfsettings.GetAllFields(False)
        ' UDF values are read only for non-queue visitors. The i-th field in the settings list is
        ' paired with the i-th control from GetUserFieldControl, and controls without a Field are
        ' skipped.
        If Not _QueueVisitor Then
            For i As Integer = 0 To list.Count - 1
                Dim cntUDF As UserDefinedFieldControl = GetUserFieldControl(i)
                If Not cntUDF.Field Is Nothing Then
                    request.UDFValues.SetValue(udfsettings, cntUDF.Field, cntUDF.SelectedUserDefinedData())
                End If
            Next
        End If

        ApplyEndTime(request)
        ApplyExtendedUserInfromation(request)
        ' Mail is forced when the host name differs from the previous request, compared trimmed
        ' and case-insensitive. Otherwise _isMailExecute decides, which is also the case on the
        ' first call, when _lastRequest is Nothing.
        If Not _lastRequest Is Nothing AndAlso _lastRequest.NewHostName.Trim.ToLower <> request.NewHostName.Trim.ToLower Then

            request.IsMailNeeded = True
        Else

            request.IsMailNeeded = _isMailExecute
        End If

        ' With badge printing tied to UDF lists, each list control is checked in turn. A selected
        ' value without PrintBadgeEnable turns printing off and stops the loop. A value with it
        ' switches to that value's badge ID when the standard badge has a printer. When no printer
        ' is found, IsPrintBadge keeps its earlier value.
        If IsPrintBadgeEnable() Then
            Dim badge = BadgeHandler.GetStandardBadge(_globalSettings, _localSettings, "")
            Dim udfDatalist As List(Of UserDefinedFieldControl) = FindUDFPrintBadgeComboList()
            For Each userField As UserDefinedFieldControl In udfDatalist
                If TypeOf userField.SelectedItem Is UserDefinedFieldControl.VisualListValue Then
                    Dim udflist As UserDefinedFieldControl.VisualListValue = userField.SelectedItem
                    If Not udflist Is Nothing Then

                        If udflist.ListValue.PrintBadgeEnable Then
                            ' The reserved badge ID string suppresses printing and leaves the
                            ' badge ID unchanged, but the dialog language is still set.
                            If request.BadgeID = "__do_not_print_badge_8f31e403ae5e4fb5b9c658862ab2b601" Then
                                request.IsPrintBadge = False
                                request.PrintingDialogLanguage = Me._language
                            Else
                                If BadgeHandler.HasPrinter(Me._localSettings, badge.ID) Then
                                    request.IsPrintBadge = True
                                    request.BadgeID = udflist.ListValue.PrintBadgeId
                                    request.PrintingDialogLanguage = Me._language
                                End If

                            End If

                        Else
                            request.IsPrintBadge = False
                            request.PrintingDialogLanguage = Nothing
                            Exit For
                        End If
                    End If
                Else
                    ' A control with no list value selected falls back to the standard printing
                    ' rule without changing the badge ID.
                    If request.BadgeID = "__do_not_print_badge_8f31e403ae5e4fb5b9c658862ab2b601" Then
                        request.IsPrintBadge = False
                        request.PrintingDialogLanguage = Me._language
                    Else
                        If BadgeHandler.HasPrinter(Me._localSettings, badge.ID) Then
                            request.IsPrintBadge = True
                            request.PrintingDialogLanguage = Me._language
                        End If

                    End If

                End If
            Next

        Else
            ' Without UDF badge control, printing depends only on the reserved no-print ID and on
            ' whether the standard badge has a printer.
            Dim badge = BadgeHandler.GetStandardBadge(_globalSettings, _localSettings, "")
            If request.BadgeID = "__do_not_print_badge_8f31e403ae5e4fb5b9c658862ab2b601" Then
                request.IsPrintBadge = False
                request.PrintingDialogLanguage = Me._language
            Else
                If BadgeHandler.HasPrinter(Me._localSettings, badge.ID) Then
                    request.IsPrintBadge = True
                    request.PrintingDialogLanguage = Me._language
                End If
            End If
        End If

        ' For the WiFi badge, a list value without WifiBadgeEnable turns it off and stops the
        ' loop, and queue visitors never get one. A control with no list selection allows it only
        ' for prebooked requests.
        If IsPrintWifiBadgeEnable() Then
            Dim udfDatalist As List(Of UserDefinedFieldControl) = FindUDFPrintWifiBadgeComboList()
            For Each userField As UserDefinedFieldControl In udfDatalist
                If TypeOf userField.SelectedItem Is UserDefinedFieldControl.VisualListValue Then
                    Dim udflist As UserDefinedFieldControl.VisualListValue = userField.SelectedItem
                    If Not udflist Is Nothing Then
                        If udflist.ListValue.WifiBadgeEnable Then
                            If _QueueVisitor Then
                                request.IsPrintWIFIBadge = False
                            Else
                                request.IsPrintWIFIBadge = True
                            End If

                        Else
                            request.IsPrintWIFIBadge = False
                            Exit For
                        End If
                    End If

                Else
                    If request.IsPrebooked Then
                        If _QueueVisitor Then

                            request.IsPrintWIFIBadge = False

                        Else
                            request.IsPrintWIFIBadge = True
                        End If
                    End If
                End If
            Next
        Else

            ' Without UDF control, only prebooked visitors who are neither queue nor courier-only
            ' get a WiFi badge.
            If _QueueVisitor OrElse _couriermodeonly OrElse Not request.IsPrebooked Then
                request.IsPrintWIFIBadge = False
            Else
                request.IsPrintWIFIBadge = True

            End If
        End If
        'Location

        If IsLocationBaseIsActivated() AndAlso request.IsPrebooked Then
            ' In location-based mode a prebooked request keeps the location copied from its
            ' occasion above; every other request uses the kiosk's configured location.
            request.LocationID = request.LocationID
        Else
            request.LocationID = _localSettings.LocationId
        End If

        ' A UDF list value that sets a location overrides the location chosen above, and the first
        ' such value in the list wins.
        If IsSetVisitorToLocationEnable() Then 'set visitor to location
            Dim udfDatalist As List(Of UserDefinedFieldControl) = FindUDFSetLocationTOVisitorList()
            For Each userField As UserDefinedFieldControl In udfDatalist
                If TypeOf userField.SelectedItem Is UserDefinedFieldControl.VisualListValue Then
                    Dim udflist As UserDefinedFieldControl.VisualListValue = userField.SelectedItem
                    If Not udflist Is Nothing Then
                        If udflist.ListValue.IsSetVisitorToLocation Then
                            request.LocationID = udflist.ListValue.SetVisitorToLocation
                            Exit For
                        End If
                    End If

                End If
            Next
        End If

        ' The RFID is read and then cleared so the next request does not reuse it.
        If _localSettings.BewatorSettings.IsEnable Then
            If _localSettings.BewatorSettings.IsRFIDReaderEnable Then
                request.RFID = _rfidHandler.GetRFID
                _rfidHandler.ClearRFID()
            End If
        End If

        'GDPR
        If Not _mGDPRInfoPage Is Nothing Then
            ' Consent picks the first anonymize rule and refusal picks the first delete rule. The
            ' rule's delete period is converted to days by GDPRSettings.GetHistoryDeleteDays. With
            ' no matching rule GDPRDeleteDays is left unset, while the GDPR timestamp is set in
            ' both cases.
            request.GDPRState = _mGDPRInfoPage.IsConsentAgreed
            If request.GDPRState Then
                'if annonymized get information 

                Dim gdpruleData As GDPRRule = _mGDPRSettings.GDPRRuleList.Where(Function(a) a.GDPRLegalState = GDPRLegalStates.Annonymize).FirstOrDefault
                If Not gdpruleData Is Nothing Then
                    request.GDPRDeleteDays = GDPRSettings.GetHistoryDeleteDays(gdpruleData.DeletePeriod)
                End If


            Else
                Dim gdpruleData As GDPRRule = _mGDPRSettings.GDPRRuleList.Where(Function(a) a.GDPRLegalState = GDPRLegalStates.Delete).FirstOrDefault

                If Not gdpruleData Is Nothing Then
                    request.GDPRDeleteDays = GDPRSettings.GetHistoryDeleteDays(gdpruleData.DeletePeriod)
                End If

            End If
            request.GDPRDateTime.Value = DateTime.Now
        End If

        request.UserAnswerList = userAnswerList
        ' This uses a 24-hour clock and month first. For example, 14:05 on 3
        ' July gives "07-03-yyyy 14:05".
        request.LastLoginTime = System.DateTime.Now.ToString("MM-dd-yyyy HH:mm")
        ' These are the default notify texts; the pre-register block below replaces them.
        request.LoggedInNotifyHeader = VisitorApplication.Singleton.Resources.Strings.ScannerApp_Visitor_Logged_In
        request.LoggedInNotifyValidDate = VisitorApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsValidToCol

        ' The RCO and ARX integrations pass the same card and access-group fields held on the
        ' form. Any other setup sends access group 0 with an empty name and leaves the RCO PIN and
        ' card fields unset.
        If _globalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso _
            _globalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.RCOInnerSharpSoftware AndAlso _
            _globalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
            request.RequestRcoPinNumber = _rcopinnumber
            request.RequestRcoCardIdentityNum = _rcocardidentitynum
            request.AccessGroupVisitorId = _accessgroupvisitorid
            request.AccessGroupVisitorName = _accessgroupvisitorname
            request.IsRcoVirtualCard = _isrcovirtualcard
        ElseIf _globalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso _
            _globalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.ArxCardM3SystemSoftware AndAlso _
                _globalSettings.ArxSystemSetting.httpRcoEnable Then
            request.RequestRcoPinNumber = _rcopinnumber
            request.RequestRcoCardIdentityNum = _rcocardidentitynum
            request.AccessGroupVisitorId = _accessgroupvisitorid
            request.AccessGroupVisitorName = _accessgroupvisitorname
            request.IsRcoVirtualCard = _isrcovirtualcard
        Else
            request.AccessGroupVisitorId = 0
            request.AccessGroupVisitorName = String.Empty
        End If
        ' Pre-register requests get their own notify header and a PIN code from GetPinCode. The
        ' flag is cleared so only this one request is marked.
        If _PreRegisterVisitor Then
            request.LoggedInNotifyHeader = VisitorApplication.Singleton.Resources.Strings.VisitorBaseUI_Visitor_PreRegister
            request.LoggedInNotifyValidDate = VisitorApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsValidToCol
            request.IsPreRegisterRequest = _PreRegisterVisitor
            request.PinCode = GetPinCode()
            _PreRegisterVisitor = False
        End If

        'Add Parking Information
        If _locationVisitorScreenSettings.ParkingSystemSetting.IsParkingSystemIntegrationOn Then
            ' The parking HTTP setting is assigned on the form before ApplyParkingInfromation
            ' runs.
            ParkingSystemHttpSetting = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting
            ApplyParkingInfromation(request)
        End If
        'Queue Visitor
        If _QueueVisitor Then
            ' Queue logins are never courier or visitor-login requests; otherwise the
            ' courier-with-PIN and visitor-only mode flags are copied.
            request.Iscourier = False
            request.Isvisitorlogin = False
        Else
            request.Iscourier = _couriermodewithpin
            request.Isvisitorlogin = _visitormodeonly
        End If
        
        request.Isqueuelogin = _QueueVisitor

        ' The request is kept for the host-name comparison on the next call. The dialog language
        ' set next replaces any value chosen in the badge steps, including Nothing.
        _lastRequest = request
        request.PrintingDialogLanguage = Me._language
        _lastRequest.IsShowAtPrebookScreen = _localSettings.Hidevisitoratwebscreen
    End Sub

#End Region

End Class
