' Picks which on-screen touch keyboard the kiosk form shows and fills the form's labels and
' buttons with text for the current language. SetLanguage sets the numeric-keyboard flag to True,
' calls ShowSolvezoKeyboard, and then reads every caption from _language, choosing courier or
' visitor wording, brand text and user-defined field labels. ShowSolvezoKeyboard returns early
' while certain overlay pages are visible. Otherwise, when the inbuilt keyboard is enabled, it
' turns the language code into exactly one visible letter keyboard, or the numeric keyboard, and
' hides the rest. Both methods share _language, _localSettings, _globalSettings and the keyboard
' fields, so SetLanguage must run after _language points at the new language.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports System.Resources
Imports Alnovik.ApplicationFramework
Imports System.ComponentModel
Imports SolveZo.Manager.App.GetEmergencyList
Partial Public Class VisitorBaseUI
 Inherits Form
 Implements CheckInCommand.ICheckinUI

#Region "Field"

#End Region

#Region "properties"
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _engKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _sweKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _numKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _norwayKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _denmarkKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _germanyKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _austriaKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _polishKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _finnishKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _estoniaKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _latvianKeyboard As TouchKeyboard
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb/.vb: Private Property _italianKeyboard As TouchKeyboard

 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb: Private Property _startPage As StartPageUI
 ' Declared WithEvents in VisitorBaseUI.CacheLists.vb: Private Property _staffClockPage As StaffClockUI

#End Region

#Region "Keyboard"
 ''' <summary>
 ''' Shows at most one letter keyboard plus, in numeric mode, the numeric keyboard. It changes
 ''' nothing when an overlay page blocks it, when the inbuilt keyboard is off, or when the language
 ''' code matches no case.
 ''' </summary>
 Private Sub ShowSolvezoKeyboard()

     Dim mGDPRSetting = VisitorApplication.Singleton.GDPRSettings
     ' The keyboard stays hidden over a visible GDPR info page only while mail sending is off.
     ' With SendMailActivated True the checks below run and the keyboard can appear over that
     ' page.
     If mGDPRSetting.GDPRActivated AndAlso mGDPRSetting.ShowGDPRButtonAtScreen AndAlso Not _mGDPRInfoPage Is Nothing AndAlso _mGDPRInfoPage.Visible AndAlso Not mGDPRSetting.SendMailActivated Then
       ' Clearing the local only drops this method's reference; the singleton's settings object is
       ' not touched.
       mGDPRSetting = Nothing
       Exit Sub
     End If
     mGDPRSetting = Nothing

     ' Each visible page in this list stops the keyboard. The staff clock page is the exception:
     ' it lets the keyboard through when its IsShowKeyboard is True.
     If Not _startPage Is Nothing AndAlso _startPage.Visible Then Exit Sub
     If Not _HelpMessagePage Is Nothing AndAlso _HelpMessagePage.Visible Then Exit Sub
     If Not _staffClockPage Is Nothing AndAlso _staffClockPage.Visible AndAlso Not _staffClockPage.IsShowKeyboard Then Exit Sub
     If Not _CovidPassCheck Is Nothing AndAlso _CovidPassCheck.Visible Then Exit Sub
     If Not _VisitQueueTicketUi Is Nothing AndAlso _VisitQueueTicketUi.Visible Then Exit Sub
     ' Over the PIN page the keyboard is allowed only when GDPR is active, its button is shown,
     ' and the GDPR info page is either not created or visible. For example, GDPR active with the
     ' info page created but hidden exits here.
     If Not _PINCodePage Is Nothing AndAlso _PINCodePage.Visible Then
       Dim mGDPRSetting1 = VisitorApplication.Singleton.GDPRSettings
       If mGDPRSetting1.GDPRActivated AndAlso mGDPRSetting1.ShowGDPRButtonAtScreen AndAlso (_mGDPRInfoPage Is Nothing OrElse _mGDPRInfoPage.Visible) Then
         mGDPRSetting1 = Nothing
       Else
         Exit Sub
       End If

     End If

     ' These two pages block the keyboard the same way as the checks above.
     If Not _QrCodeGuidePage Is Nothing AndAlso _QrCodeGuidePage.Visible Then Exit Sub
     If Not _QueueMessageUI Is Nothing AndAlso _QueueMessageUI.Visible Then Exit Sub
     Dim lang As String = String.Empty
     ' The screen language's "Code" element is the default key for the Select Case below.
     lang = _language.GetElementValue("Code")

     Dim _VisitorLanguage As VisitorLanguage
     ' When the inbuilt keyboard is off, the whole selection is skipped and the visibility of
     ' every keyboard stays as it was.
     If _localSettings.UseInbuiltKeybooard Then
       If _localSettings.StaticKeyboardLanguageAtKiosk = True Then
         ' FirstOrDefault returns Nothing when no language has the configured static ID. In that
         ' case lang keeps the screen language code instead of the fixed kiosk language.
         _VisitorLanguage = _globalSettings.VisitorScreenLanguage.LanguageList.Where(Function(a) a.ID = _localSettings.StaticKeyboardLanguageID).FirstOrDefault
         If Not _VisitorLanguage Is Nothing Then lang = _VisitorLanguage.GetElementValue("Code")
       End If
       ' Handled codes are "eng", "swe", "no", "den", "ger", "aus", "pol", "fin", "lat", "est" and
       ' "itl". Any other code falls through with no keyboard shown or hidden.
       Select Case lang
         Case "eng"
           ' Only the chosen keyboard is tested for Nothing. The branch then uses _numKeyboard and
           ' the ten other language keyboards directly, so all of them must already exist.
           If _engKeyboard IsNot Nothing Then
             ' Numeric mode needs both the kiosk setting and the flag that SetLanguage sets to
             ' True. Either one False shows the letter keyboard and hides the numeric one.
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               ' The backspace key gets the language's own word on whichever keyboard is shown, so
               ' the numeric keyboard takes over the current language's label.
               _numKeyboard.BackspaceKey.Text = "Delete"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _engKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _engKeyboard.BackspaceKey.Text = "Delete"
               _engKeyboard.Visible = True
               _engKeyboard.BringToFront()
             End If

             ' Hiding every other language keyboard keeps only one letter layout on screen after a
             ' language switch, whatever was visible before.
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _sweKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _finnishKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' Same pattern as "eng": numeric or Swedish keyboard by the same two conditions, then all
         ' other letter keyboards hidden.
         Case "swe"
           If _sweKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Radera"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _sweKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _sweKeyboard.BackspaceKey.Text = "Radera"
               _sweKeyboard.Visible = True
               _sweKeyboard.BringToFront()
             End If
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _finnishKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' The Norwegian branch is keyed on "no", a two-letter code, while the other cases use
         ' three letters.
         Case "no"
           If _norwayKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Slett"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _norwayKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _norwayKeyboard.BackspaceKey.Text = "Slett"
               _norwayKeyboard.Visible = True
               _norwayKeyboard.BringToFront()
             End If
             _sweKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _finnishKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' Danish uses "Slet" and Norwegian uses "Slett"; each backspace label is set separately
         ' per branch.
         Case "den"
           If _denmarkKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Slet"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _denmarkKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _denmarkKeyboard.BackspaceKey.Text = "Slet"
               _denmarkKeyboard.Visible = True
               _denmarkKeyboard.BringToFront()
             End If
             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _finnishKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' German and the "aus" branch below share the backspace word "Löschen" but each has its
         ' own keyboard object.
         Case "ger"
           If _germanyKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Löschen"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _germanyKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _germanyKeyboard.BackspaceKey.Text = "Löschen"
               _germanyKeyboard.Visible = True
               _germanyKeyboard.BringToFront()
             End If

             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _finnishKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' The hide list here leaves out _austriaKeyboard and includes _germanyKeyboard, so the
         ' German keyboard is hidden when this one is shown.
         Case "aus"
           If _austriaKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Löschen"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _austriaKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _austriaKeyboard.BackspaceKey.Text = "Löschen"
               _austriaKeyboard.Visible = True
               _austriaKeyboard.BringToFront()
             End If
             _germanyKeyboard.Visible = False
             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _engKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _finnishKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' The Polish label contains a non-ASCII character; it is assigned as a literal like the
         ' other labels.
         Case "pol"
           If _polishKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Kasować"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _polishKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _polishKeyboard.BackspaceKey.Text = "Kasować"
               _polishKeyboard.Visible = True
               _polishKeyboard.BringToFront()
             End If
             _germanyKeyboard.Visible = False
             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _finnishKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' The hide order differs from other branches, but the set is the same: every language
         ' keyboard except Finnish.
         Case "fin"
           If _finnishKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Poistaa"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _finnishKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _finnishKeyboard.BackspaceKey.Text = "Poistaa"
               _finnishKeyboard.Visible = True
               _finnishKeyboard.BringToFront()
             End If
             _polishKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' Latvian branch; same numeric-or-letter choice, then the other ten letter keyboards
         ' hidden.
         Case "lat"
           If _latvianKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Dzēst"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _latvianKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _latvianKeyboard.BackspaceKey.Text = "Dzēst"
               _latvianKeyboard.Visible = True
               _latvianKeyboard.BringToFront()
             End If
             _finnishKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' Estonian branch; its hide list covers Latvian and Italian along with the rest.
         Case "est"
           If _estoniaKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Eemalda"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _estoniaKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _estoniaKeyboard.BackspaceKey.Text = "Eemalda"
               _estoniaKeyboard.Visible = True
               _estoniaKeyboard.BringToFront()
             End If
             _finnishKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _italianKeyboard.Visible = False
           End If
         ' Italian is keyed on "itl". A language whose code element is anything else gets no
         ' keyboard change.
         Case "itl"
           If _italianKeyboard IsNot Nothing Then
             If _localSettings.DefaultNumericKeyboardAtKiosk AndAlso (_isShowDefaultNumericKeyboard = True) Then
               _numKeyboard.BackspaceKey.Text = "Elimina"
               _numKeyboard.Visible = True
               _numKeyboard.BringToFront()
               _italianKeyboard.Visible = False
             Else
               _numKeyboard.Visible = False
               _italianKeyboard.BackspaceKey.Text = "Elimina"
               _italianKeyboard.Visible = True
               _italianKeyboard.BringToFront()
             End If
             _finnishKeyboard.Visible = False
             _polishKeyboard.Visible = False
             _germanyKeyboard.Visible = False
             _sweKeyboard.Visible = False
             _norwayKeyboard.Visible = False
             _denmarkKeyboard.Visible = False
             _engKeyboard.Visible = False
             _austriaKeyboard.Visible = False
             _latvianKeyboard.Visible = False
             _estoniaKeyboard.Visible = False
           End If
       End Select

     End If

 End Sub
#End Region

#Region "Language"
 ''' <summary>
 ''' Reapplies all language-dependent text to the form. It runs the keyboard selection first so the
 ''' keyboard matches the same _language.
 ''' </summary>
 Private Sub SetLanguage()
   ' Setting the flag before ShowSolvezoKeyboard means a language change shows the numeric
   ' keyboard whenever DefaultNumericKeyboardAtKiosk is on.
   _isShowDefaultNumericKeyboard = True

   ShowSolvezoKeyboard()
   lblHost.Text = _language.GetElementValue("Host")
   ' In courier-with-PIN mode every visitor field label is read from the "Courier ..." keys, so
   ' each courier key must exist in the language for those labels.
   If _couriermodewithpin Then
     lblVisitorName.Text = _language.GetElementValue("Courier Name")
     lblVisitorCompany.Text = _language.GetElementValue("Courier  Company")
     lblVisitorIDNumber.Text = _language.GetElementValue("Courier ID Number")
     lblVisitorTelephone.Text = _language.GetElementValue("Courier TelePhone")
     lblVisitorCellPhone.Text = _language.GetElementValue("Courier CellPhone")
     lblVisitorEmail.Text = _language.GetElementValue("Courier Email")
     lblVisitorDescription.Text = _language.GetElementValue("Courier Description")
     lblVisitorDepartment.Text = _language.GetElementValue("Courier Department")
     lblVisitorLocation.Text = _language.GetElementValue("Courier Location")
     lblVisitorCitizenship.Text = _language.GetElementValue("Courier Citizenship")
     lblVisitorCarRegistrationNo.Text = _language.GetElementValue("Courier Car Registration No")
   Else
     lblVisitorName.Text = _language.GetElementValue("VisitorName")
     lblVisitorCompany.Text = _language.GetElementValue("VisitorCompany")
     lblVisitorIDNumber.Text = _language.GetElementValue("VisitorIDNumber")
     lblVisitorTelephone.Text = _language.GetElementValue("VisitorTelephone")
     lblVisitorCellPhone.Text = _language.GetElementValue("VisitorCellPhone")
     lblVisitorEmail.Text = _language.GetElementValue("VisitorEmailID")
     lblVisitorDescription.Text = _language.GetElementValue("VisitorDescription")
     lblVisitorDepartment.Text = _language.GetElementValue("VisitorDepartment")
     lblVisitorLocation.Text = _language.GetElementValue("VisitorLocation")
     lblVisitorCitizenship.Text = _language.GetElementValue("VisitorCitizenship")
     lblVisitorCarRegistrationNo.Text = _language.GetElementValue("VisitorCarRegistrationNo")
   End If

   ' The ID label text set above is replaced only when ID scanning is on and the prebooked combo
   ' is hidden. This step must follow the courier and visitor block, or that block would overwrite
   ' it.
   lblIDNumberIsExist.Text = _language.GetElementValue("Invalid ID number")
   If _localSettings.ActivateIDScanFunctionAtKiosk Then
     If cbPrebookedVisitors.Visible = False Then
       lblVisitorIDNumber.Text = _language.GetElementValue("VisitorIDNumberEnterOrScan")
     End If
   End If
   lblCamInfo.Text = _language.GetElementValue("WebCamInfo")
   lblPrebookedVisitors.Text = _language.GetElementValue("PrebookedVisitors")
   lblHostImageSuggestion.Text = _language.GetElementValue("HostImageSuggestionText")

   '---Get main form lang--
   Dim mKeysConvert As New KeysConverter
   ' The literal "F11" in the translated text is replaced by the display name of the key
   ' GetEmergencyKey returns. For example, if that key is F12, "Press F11 for emergency" becomes
   ' "Press F12 for emergency". Text without "F11" is left as is.
   lblEmergency.Text = _language.GetElementValue("Emergency").Replace("F11", mKeysConvert.ConvertToString(GetEmergencyKey(_globalSettings)))

   InitFixedLables()

   With _globalSettings
     ' The combo captions change only when some prebook option is on and both texts are non-empty.
     ' For example, "New visitor" becomes "[New visitor]". Otherwise the previous captions stay.
     If .ShowNewPrebookedVisitor OrElse .ShowExistingPrebookedVisitor OrElse .ShowPrebookDropDownAndSuggestPrebookedVisitor OrElse .SelectFromPrebookedUsers Then
       If Not (_language.GetElementValue("NewVisitorCbItem") = String.Empty OrElse _language.GetElementValue("NewVisitorCbItemChooseName") = String.Empty) Then
         _langcbPrebookedVisitors = "[" + _language.GetElementValue("NewVisitorCbItem") + "]"
         _langcbChooseNamePrebookedVisitors = "[" + _language.GetElementValue("NewVisitorCbItemChooseName") + "]"
       End If
     End If

   End With
   ' Courier-only mode relabels the accept button. This check uses _couriermodeonly, while the PIN
   ' button below uses _couriermodewithpin.
   If _couriermodeonly Then
     btnAccept.Text = _language.GetElementValue("Courier Login")
   Else
     btnAccept.Text = _language.GetElementValue("LoginButton")
   End If

   If _couriermodewithpin Then
     btnGetPinCode.Text = _language.GetElementValue("Courier PIN Code")
   Else
     btnGetPinCode.Text = _language.GetElementValue("Get Pin Code")
   End If
   btnCheckout.Text = _language.GetElementValue("LogoutButton")
   btnClearform.Text = _language.GetElementValue("ClearformButton")
   btnBack.Text = _language.GetElementValue("BackButton")
   lblMultiLoginText.Text = _language.GetElementValue("LoginMultipleCheck")
   lblFingerPrintScannerInfo.Text = _language.GetElementValue("FingerScanActivactionText")
   ' The exit-map label is a fixed string and is not looked up in the language.
   lblEmergencyExitMap.Text = "Exit"
   lblStaffLogin.Text = _language.GetElementValue("ElemId_StaffButton")
   lblSkypeCall.Text = _language.GetElementValue("ElemId_CallButton")
   lblHelpMessage.Text = _language.GetElementValue("HelpButton")
   lblQueueVisitor.Text = _language.GetElementValue("QueueButtonSmall")
   lblGDPRText.Text = _language.GetElementValue("GDPRButton")
   btnRegisterVisitor.Text = _language.GetElementValue("Register New Visit")
   lblNoMatchFound.Text = _language.GetElementValue("No match,register new visit?")
   ' Short GDPR text gets a larger font. "GDPR" has 4 characters and gives 18 pt; "Privacy" has 7
   ' and gives 16 pt.
   If lblGDPRText.Text.Length <= 4 Then
     lblGDPRText.Font = New Font("Arial", 18, FontStyle.Bold, GraphicsUnit.Point, 0)
   Else
     lblGDPRText.Font = New Font("Arial", 16, FontStyle.Bold, GraphicsUnit.Point, 0)
   End If

   ' A brand not listed here leaves lblSelvera unchanged.
   Select Case VisitorApplication.Singleton.ApplicationBrand
     Case SolveZoApplicationBase.ApplicationBrands.SolveZo
       lblSelvera.Text = _language.GetElementValue("SolveZo")
     Case SolveZoApplicationBase.ApplicationBrands.ConnectVisit
       lblSelvera.Text = _language.GetElementValue("ConnectVisit")
     Case SolveZoApplicationBase.ApplicationBrands.EasyVisit
       lblSelvera.Text = _language.GetElementValue("EasyVisit")
     Case SolveZoApplicationBase.ApplicationBrands.VisitMe
       lblSelvera.Text = _language.GetElementValue("VisitMe")
   End Select

     ' The index Cnt runs over the fields returned by GetAllFields(False). The same index selects
     ' the matching control and label, so both helpers must map indexes the same way.
     For Cnt As Int32 = 0 To _globalSettings.UserDefinedFields.GetAllFields(False).Count - 1
       Dim udfControl = GetUserFieldControl(Cnt)
       ' Controls with no Field bound are skipped, so their labels keep their old text.
       If Not udfControl.Field Is Nothing Then
         Dim udfLabel = GetUserFieldLabel(Cnt)
         udfLabel.Text = _language.GetElementValue(udfControl.Field.ID)
         ' When the language has no translation for the field ID, the label falls back to the
         ' field's own Name.
         If udfLabel.Text = String.Empty Then udfLabel.Text = udfControl.Field.Name
         ' The Then part is empty on purpose. For field "L1" with a non-empty default value on the
         ' logo login UI, the control is not re-localized and keeps its value. Every other field
         ' gets SetLanguage with the language and location ID.
         If String.Equals(udfControl.Field.ID, "L1") AndAlso Not _LoginWithLogoUi Is Nothing AndAlso _LoginWithLogoUi._Udfdefaultvalue <> "" Then Else udfControl.SetLanguage(_language, _localSettings.LocationId)
         ' Only editable drop-downs (DropDown style) get a host filter condition. DropDownList and
         ' Simple combos are left alone.
         If udfControl.DropDownStyle = ComboBoxStyle.DropDown Then SetHostFilterCondition(udfControl)
       End If
     Next

   ' "PCNAME" in the translated message is replaced by the configured sync PC name. For example,
   ' with SyncPcName "KIOSK01" the message ends "check pc KIOSK01".
   lblSyncStatus.Text = _language.GetElementValue("Mobile cloud sync is not running, check pc PCNAME").Replace("PCNAME", _globalSettings.SyncPcName)
   ' Runs last, after all captions are set.
   LocationClearLogoutBtn()
 End Sub
#End Region

#Region "Visitor"
#End Region

End Class
