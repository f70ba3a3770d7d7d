' Handles the visitor kiosk's name, host and user-defined-field input: it validates and clears
' custom fields, suggests hosts with pictures while a host name is typed, and fills the visitor
' form when a known or prebooked visitor is picked. Text and selection events on the input
' controls feed into SynchControls, which recomputes whether Accept and the PIN button are enabled
' after every change. Picking a visitor runs VisitorNameFocusControl, which checks prebook time
' windows and then copies the stored visitor, host and custom field values into the controls. The
' ID number field is reformatted as it is typed and can trigger ID lookups directly.
Imports System.Text.RegularExpressions
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports System.Linq
Imports System.Drawing.Drawing2D
Imports Alnovik.ApplicationFramework
Imports System.Text.RegularExpressions.Regex
Imports System.ComponentModel

Partial Public Class VisitorBaseUI
    Inherits Form
    Implements CheckInCommand.ICheckinUI

#Region "New on Visit Topic"
    ''' <summary>
    ''' Returns False only when a required field is left empty. Courier modes use the
    ''' courier-required flags and the normal modes use the regular ones; a control with no bound
    ''' field always passes.
    ''' </summary>
    Private Function ValidateUDF(ByVal tmpUDF As UserDefinedFieldControl) As Boolean
        If tmpUDF.Field Is Nothing Then Return True
        If _couriermodeonly OrElse _couriermodewithpin Then
            If tmpUDF.Field.IsRequriedCourier Then
                If TypeOf tmpUDF.Field Is UserDefinedTextField AndAlso String.IsNullOrEmpty(tmpUDF.Text) Then Return False
                ' For list fields an index of 0 counts as not chosen, the same as -1, so the first
                ' entry can never satisfy a required list.
                If TypeOf tmpUDF.Field Is UserDefinedListField AndAlso tmpUDF.SelectedIndex <= 0 Then Return False
            End If
            ' In courier modes the company text box is checked as well, on every call and whatever
            ' field is passed, when fixed field 2 is marked courier-required.
            If _globalSettings.UserDefinedFields.FixedField2.IsRequriedCourier AndAlso String.IsNullOrEmpty(Me.txtVisitorCompany.Text) Then Return False
        Else
            If tmpUDF.Field.IsRequried Then
                If TypeOf tmpUDF.Field Is UserDefinedTextField AndAlso String.IsNullOrEmpty(tmpUDF.Text) Then Return False
                If TypeOf tmpUDF.Field Is UserDefinedListField AndAlso tmpUDF.SelectedIndex <= 0 Then Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Resets a field only when it is flagged to be cleared: text fields become empty and list
    ''' fields go back to their default entry.
    ''' </summary>
    Private Sub ClearTextUDF(ByVal tmpUDF As UserDefinedFieldControl)
        If tmpUDF.Field IsNot Nothing Then
            If tmpUDF.Field.IsClearField Then
                If TypeOf tmpUDF.Field Is UserDefinedTextField Then
                    tmpUDF.Text = String.Empty
                End If
                If TypeOf tmpUDF.Field Is UserDefinedListField Then
                    tmpUDF.SelectedIndex = Me.GetUDFDefaultValueIndex(tmpUDF)
                End If
            End If
        End If
    End Sub

  'This function get index of default value for UDF-list
  Private Function GetUDFDefaultValueIndex(ByRef udfc As UserDefinedFieldControl) As Integer
    'get defined list
    Dim ulf As UserDefinedListField = CType(udfc.Field, UserDefinedListField)
    ' Only visible values can supply the default, and the first visible value flagged as default
    ' wins.
    For Each udlv As UserDefinedListValue In ulf.List.Values
      If udlv.Visible AndAlso udlv.IsDefalutValue Then
        ' The index comes from searching the control's own entries for the exact value text, so it
        ' follows the order the control shows, not the order of the list definition.
        Return udfc.FindStringExact(udlv.Value) 'get value index in combobox
      End If
    Next
    ' -1 means no visible default exists, which leaves the list with nothing selected.
    Return -1
  End Function
  Private Function IsNewVistorPrebookedSelected() As Boolean
    ' Returns False when nothing is selected; otherwise it compares the selected item's text with
    ' the localized caption held in _langcbPrebookedVisitors.
    If cbPrebookedVisitors.SelectedItem Is Nothing Then
      Return False
    End If
    Return cbPrebookedVisitors.SelectedItem.ToString() = _langcbPrebookedVisitors
  End Function

  'end "New for Prebook user"

#End Region

  Private Sub SynchControls()
    ' Accept needs both a valid form and an enabled check-in command, so either one can disable
    ' it.
    Me.btnAccept.Enabled = Me.ValidateApply() AndAlso VisitorApplication.Singleton.Commands.CheckIn.Enabled
    Me.btnGetPinCode.Enabled = Me.PinCodeValidateApply()
  End Sub
#Region "Host"

  Private Sub txtHostName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHostName.TextChanged
    ' Case correction runs before validation, so SynchControls sees the adjusted text.
    FirstChartToTitelCase(txtHostName)
    SynchControls()
    ' Picture suggestions appear only when kiosk picture search is on, searching is allowed right
    ' now, the host field is shown and the courier security module is off.
    If _localSettings.UseHostPictureSearchAtKiosk Then
      If _allowToSearchPicture Then
        If Not _localSettings.HideHostField Then
          If Not _localSettings.ActivateCourierSecurityModule Then
            Dim matches As Boolean = False
            ' Suggestions are hidden first, so they stay hidden when fewer than two characters are
            ' typed or nothing matches.
            Me.lblHostImageSuggestion.Visible = matches
            Me._flpHostImage.Visible = matches
            If txtHostName.Text.Length >= 2 Then
              Dim flpcnt As Integer = 0
              ' Every existing picture box is hidden before refilling, so matches left from the
              ' previous text do not remain visible.
              For flpd As Integer = 0 To _flpHostImage.Controls.Count - 1
                _flpHostImage.Controls(flpd).Visible = False
              Next
              ' Matches are written into the panel's existing controls in order by index, and a
              ' host without an image gets the built-in no-image picture.
              For Each hostItem As Host In _hostList
                If txtHostName.ConditionFilter(hostItem) Then
                  If hostItem.HostImage Is Nothing Then
                    CType((_flpHostImage.Controls(flpcnt)), PictureBoxWithText).HostImage = My.Resources.no_image
                  Else
                    CType((_flpHostImage.Controls(flpcnt)), PictureBoxWithText).HostImage = hostItem.HostImage
                  End If
                  CType((_flpHostImage.Controls(flpcnt)), PictureBoxWithText).HostNameTextBox = Me.txtHostName
                  ' The control's name holds the host's id number as text, which lets a clicked
                  ' picture be tied back to its host.
                  CType((_flpHostImage.Controls(flpcnt)), PictureBoxWithText).Name = hostItem.Id.Number.ToString
                  CType((_flpHostImage.Controls(flpcnt)), PictureBoxWithText).Width = 150
                  CType((_flpHostImage.Controls(flpcnt)), PictureBoxWithText).Height = 175
                  CType((_flpHostImage.Controls(flpcnt)), PictureBoxWithText).ImageText = hostItem.FullName
                  _flpHostImage.Controls(flpcnt).Visible = True
                  matches = True
                  flpcnt += 1
                  ' At most 20 suggestions are shown, and the loop stops at the 20th match.
                  If flpcnt = 20 Then
                    Exit For
                  End If
                End If
              Next
            End If
            Me.lblHostImageSuggestion.Visible = matches
            Me._flpHostImage.Visible = matches
            ' Both controls are brought to the front so the suggestion panel draws over the rest
            ' of the form.
            lblHostImageSuggestion.BringToFront()
            _flpHostImage.BringToFront()
          End If
        End If
      End If
    End If
  End Sub
#End Region
#Region "VisitorName"
  Private Sub txtVisitorName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorName.TextChanged
    ' The filter mode is re-evaluated on each keystroke, so settings read by GetFilter take effect
    ' without restarting.
    txtVisitorName.SetFilter(Me.GetFilter())
    If _globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch Then
      If txtVisitorName.Text.Length >= 2 Then
        ' Looks for a prebooked visitor whose name matches exactly, ignoring case. The stored name
        ' is trimmed but the typed text is not, so "anna berg" matches a stored "Anna Berg " while
        ' "anna berg " does not. No match leaves _selectedvisitorHost as Nothing.
        _selectedvisitorHost = Me._visitorHostList.Where(Function(a) a.IsPrebooked And a.VisitorFullName.ToLower().Trim() = txtVisitorName.Text.ToLower()).FirstOrDefault
        ' The lookup result is applied at once, so an exact match fills the form with no dropdown
        ' choice. A miss goes through the empty-item path, which can clear company and host.
        VisitorNameFocusControl()
      End If
    End If
    FirstChartToTitelCase(txtVisitorName)
    SynchControls()
  End Sub
  ''' <summary>
  ''' Always returns the default local list option, whatever the settings are.
  ''' </summary>
  Private Function GetLocalOption() As SolveZo.BusinessServices.IVisitorHostServices.LocalListOption
    Return IVisitorHostServices.LocalListOption.Default
  End Function
  ''' <summary>
  ''' Chooses the visitor name filter by checking settings in order of priority. The
  ''' dropdown-with-suggest setting comes first, then suggest-only-from-prebooked, then
  ''' exact-match-without-dropdown, then local auto fill. Within the first two, the
  ''' select-from-prebooked flag wins over the local name/company auto fill options.
  ''' </summary>
  Private Function GetFilter() As VisitorNameTextBoxDT.FilterType

    If _globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor Then
      If _globalSettings.SelectFromPrebookedUsers Then 'AutoComplete exact match with prebooked visitor
        Return VisitorNameTextBoxDT.FilterType.SelectFromPrebookedUsers
      ElseIf _localSettings.UseAutoFillNameCompany AndAlso Not _localSettings.UseAutoFill Then 'Autofilter works exact match like before
        Return VisitorNameTextBoxDT.FilterType.UseAutoFillNameCompany
      ElseIf _localSettings.UseAutoFillNameCompany AndAlso _localSettings.UseAutoFill Then 'AutoFilter with Begins with Visitor
        Return VisitorNameTextBoxDT.FilterType.SuggestFromVisitorMatchBegins
      Else
        Return VisitorNameTextBoxDT.FilterType.SelectFromPrebookedUsers 'Default AutoComplete exact match with prebooked visitor
      End If
    ElseIf _globalSettings.OnlySuggestFromPrebookedVisitors Then
      If _globalSettings.SelectFromPrebookedUsersOnlySuggest Then
        Return VisitorNameTextBoxDT.FilterType.SelectFromPrebookedUsers
      ElseIf _localSettings.UseAutoFillNameCompany AndAlso Not _localSettings.UseAutoFill Then 'Autofilter works exact match like before
        Return VisitorNameTextBoxDT.FilterType.UseAutoFillNameCompany
      ElseIf _localSettings.UseAutoFillNameCompany AndAlso _localSettings.UseAutoFill Then 'AutoFilter with Begins with Visitor
        Return VisitorNameTextBoxDT.FilterType.SuggestFromVisitorMatchBegins
      Else
        Return VisitorNameTextBoxDT.FilterType.SelectFromPrebookedUsers 'Default AutoComplete exact match with prebooked visitor
      End If
    ElseIf _globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch Then
      Return VisitorNameTextBoxDT.FilterType.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch
    ElseIf _localSettings.UseAutoFill Then
      Return VisitorNameTextBoxDT.FilterType.UseAutoFill
    ElseIf _globalSettings.OnlySuggestFromPrebookedVisitors AndAlso Not _globalSettings.SelectFromPrebookedUsersOnlySuggest AndAlso Not _localSettings.UseAutoFill Then
      If Not _localSettings.UseAutoFillNameCompany Then
      End If
      Return VisitorNameTextBoxDT.FilterType.SuggestFromPrebookVisitorMatchBegins
    Else
      Return VisitorNameTextBoxDT.FilterType.SuggestFromPrebookVisitorMatchBegins
    End If
  End Function
  Private Sub txtVisitorName_SelectedItemChanged() Handles txtVisitorName.SelectedItemChanged
    VisitorNameFocusControl()
  End Sub

  Private Function IsAutoFillEnable() As Boolean
    ' ID scanning at the kiosk turns auto fill off before any other setting is considered.
    If _localSettings.ActivateIDScanFunctionAtKiosk Then Return False
    If (_localSettings.UseAutoFill OrElse _localSettings.UseAutoFillNameCompany) Then
      ' Local auto fill options count only when multi-login is not checked. When it is checked,
      ' the result falls through to the global prebook settings.
      If Not chkMultiLogin.Checked Then
        Return True
      End If
    End If

    ' Any of the three prebook suggestion modes enables auto fill, whatever the local settings
    ' say.
    If _globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor Then
      Return True
    ElseIf _globalSettings.OnlySuggestFromPrebookedVisitors Then
      Return True
    ElseIf _globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Loads the custom field values of one visit occasion, found by its id, into the custom field
  ''' controls.
  ''' </summary>
  Private Sub FillUDF(ByVal voID As Long)
    'get udfValues
    Dim vog As IVisitOccasionServices.GetListOptions = New IVisitOccasionServices.GetListOptions()
    vog.Scope = SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions.ScopeType.ByVoID
    vog.FieldFilter = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterType.VoID
    vog.FieldFilterOp = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterOperation.Equal
    vog.FieldFilterValue = voID
    Dim bsvo As New BsOccasionGetList(_globalSettings.UserDefinedFields, vog)
    Dim ss As New Alnovik.BusinessServices.ServiceSession()

    ' The service fills bsvo.Result, which is read right after; an empty list leaves every control
    ' as it was.
    ss.ExecuteDataContextService(bsvo)
    Dim voList As List(Of VisitOccasion) = bsvo.Result
    Dim tmpVisit As SolveZo.BusinessObjects.VisitOccasion = Nothing
    If voList.Count > 0 Then
      ' Only the first occasion returned is used.
      tmpVisit = voList(0)
      With _globalSettings.UserDefinedFields
        Dim listUdf = .GetAllFields(False)
        Dim cnt As Integer = 0
        ' Controls are assigned in FieldOrderIDList order. cnt advances only for active fields
        ' visible on this computer that match, so other fields take no control slot.
        For Each UdfID In .FieldOrderIDList
          For Each udf As UserDefinedField In listUdf
            If udf.Active = False OrElse Not udf.IsVisibleForClient(My.Computer.Name) Then Continue For
            ' The id comparison ignores case, but the Select Case below compares ids exactly, so
            ' only the upper-case ids T1 to T3 and L1 to L3 copy a value. Any other id still uses
            ' up a control slot.
            If udf.Id.ToLower = UdfID.ToLower Then
              Dim udfc As UserDefinedFieldControl = GetUserFieldControl(cnt)
              If udfc.Field IsNot Nothing Then
                Select Case udf.Id
                  Case "T1"
                    udfc.Text = tmpVisit.UDFValues.TextValue1
                  Case "T2"
                    udfc.Text = tmpVisit.UDFValues.TextValue2
                  Case "T3"
                    udfc.Text = tmpVisit.UDFValues.TextValue3
                  Case "L1"
                    If tmpVisit.UDFValues.ListValue1 IsNot Nothing Then
                      ' A list value shows its translated text when the language table has an
                      ' entry for its id, and falls back to the stored string when the translation
                      ' is empty.
                      If _language.GetElementValue(tmpVisit.UDFValues.ListValue1.Id) = String.Empty Then
                        udfc.Text = tmpVisit.UDFValues.ListValue1String()
                      Else
                        udfc.Text = _language.GetElementValue(tmpVisit.UDFValues.ListValue1.Id)
                      End If
                    End If
                  Case "L2"
                    If tmpVisit.UDFValues.ListValue2 IsNot Nothing Then
                      If _language.GetElementValue(tmpVisit.UDFValues.ListValue2.Id) = String.Empty Then
                        udfc.Text = tmpVisit.UDFValues.ListValue2String()
                      Else
                        udfc.Text = _language.GetElementValue(tmpVisit.UDFValues.ListValue2.Id)
                      End If
                    End If
                  Case "L3"
                    If tmpVisit.UDFValues.ListValue3 IsNot Nothing Then
                      If _language.GetElementValue(tmpVisit.UDFValues.ListValue3.Id) = String.Empty Then
                        udfc.Text = tmpVisit.UDFValues.ListValue3String()
                      Else
                        udfc.Text = _language.GetElementValue(tmpVisit.UDFValues.ListValue3.Id)
                      End If
                    End If
                End Select
              End If
              cnt += 1
              Exit For
            End If
          Next
        Next
      End With
    End If
  End Sub
  Private Sub VisitorNameFocusControl()
    Dim item As VisitorHost

    ' In exact-match mode the visitor comes from the typed-name lookup; otherwise it comes from
    ' the dropdown selection.
    item = If(_globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch, _selectedvisitorHost, txtVisitorName.SelectedItem)

    If item Is Nothing Then
      ' With no visitor picked, company is cleared when it is already empty or was filled by an
      ' earlier pick (flag 1), so typed-in company text survives. Host is cleared too unless it is
      ' hidden, in courier security mode or set by a UDF default.
      If chkMultiLogin.Checked = False AndAlso (txtVisitorCompany.Text = String.Empty Or flgForFirstLoginMail = 1) Then
        txtVisitorCompany.Text = String.Empty
        If Not _localSettings.HideHostField AndAlso Not _localSettings.ActivateCourierSecurityModule AndAlso Not _IsUDFDefaultHost Then
          'Clear hostName
          txtHostName.Text = String.Empty
        End If
      End If
    Else
      ' Time checks apply only to visitors with a real prebooked time. Each rejection shows a
      ' message for 5 seconds and clears the name, which raises the name's TextChanged event
      ' again.
      If Not item.PrebookedTime Is Nothing AndAlso Not item.PrebookedTime.IsNull Then
        If item.ValidToTime.HasValue Then
          ' Past the visitor's valid-to time, check-in is refused whether or not prebook login
          ' control is on.
          If DateTime.Now > item.ValidToTime.Value Then
            Dim ui As New VisitorNotLoggedInUI()

            ui.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodePrebookValidTimePassedMessage, 5)
            txtVisitorName.Text = String.Empty
            Return
          End If
        End If

        Dim tempvisitorDifferencesFromNow As New TimeSpan()
        Dim tempPrebookVisitorTimeDifference As New TimeSpan()

        ' A positive difference means the visitor is early. For example, booked at 14:00 with an
        ' allowance of 1 h 30 min, arriving before 12:30 is refused.
        tempvisitorDifferencesFromNow = item.PrebookedTime.Value.Subtract(Date.Now)
        tempPrebookVisitorTimeDifference = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrs, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMin, 0)
        If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso tempvisitorDifferencesFromNow > tempPrebookVisitorTimeDifference Then
          Dim ui As New VisitorNotLoggedInUI()

          ui.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeMessage, 5)
          txtVisitorName.Text = String.Empty
          Return
        End If
        ' The difference is now reversed to measure lateness. For example, booked at 14:00 with 0
        ' h 45 min allowed after, arriving after 14:45 is refused.
        tempvisitorDifferencesFromNow = Date.Now.Subtract(item.PrebookedTime.Value)
        tempPrebookVisitorTimeDifference = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrsAfterVisittime, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMinAfterVisittime, 0)
        If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso tempvisitorDifferencesFromNow > tempPrebookVisitorTimeDifference Then
          Dim ui As New VisitorNotLoggedInUI()

          ui.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeAfterMettingMessage, 5)
          txtVisitorName.Text = String.Empty

          Return
        End If
      End If
      ' Records that company was filled from a picked visitor, so a later miss is allowed to clear
      ' it.
      flgForFirstLoginMail = 1
      If chkMultiLogin.Checked = False Then
        txtVisitorCompany.Text = item.Company
      End If
      ' The ID number is not overwritten while ID scanning is active, because there that field is
      ' the scan input.
      If Not _localSettings.ActivateIDScanFunctionAtKiosk Then udfVisitorIDNumber.Text = item.VisitorIDNumber
      udfVisitorTelephone.Text = item.Phone
      udfVisitorCellPhone.Text = item.Cellphone
      udfVisitorEmail.Text = item.Email
      udfVisitorDescription.Text = item.Description
      udfVisitorDepartment.Text = item.Department
      udfVisitorLocation.Text = item.Location
      udfVisitorCitizenship.Text = item.Citizenship
      udfVisitorCarRegistrationNo.Text = item.CarRegistrationNo

      'New for Prebook user
      If item.IsPrebooked Then
        ' Only prebooked entries carry a visit occasion, so the visit's custom values and extra
        ' visitor info are loaded only for them.
        Me.FillUDF(item.VisitOccassionID)
        Me.LoadVisitorInfoByVisitorHost(item)
      End If
      ' The host comes from the picked entry only in auto fill or prebook suggestion modes.
      If _localSettings.UseAutoFill OrElse _globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor OrElse _globalSettings.OnlySuggestFromPrebookedVisitors OrElse _globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch Then
        txtHostName.Text = item.HostName
      End If

      ' Moves focus on to the next field still left empty once the form has been filled.
      SelectNextEmptyControl()
    End If
  End Sub

  Private Sub cmbHost_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHost.SelectedIndexChanged
    SynchControls()
  End Sub

  ''' <summary>
  ''' One handler serves the ID number, the six generic custom fields and the fixed visitor detail
  ''' fields; most of them only trigger SynchControls.
  ''' </summary>
  Private Sub udfValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
   udfVisitorIDNumber.TextChanged,
   udfValueA.TextChanged,
   udfValueB.TextChanged,
   udfValueC.TextChanged,
   udfValueD.TextChanged,
   udfValueE.TextChanged,
   udfValueF.TextChanged,
   udfVisitorTelephone.TextChanged,
   udfVisitorCellPhone.TextChanged,
   udfVisitorEmail.TextChanged,
   udfVisitorDescription.TextChanged,
   udfVisitorDepartment.TextChanged,
   udfVisitorLocation.TextChanged,
   udfVisitorCitizenship.TextChanged,
   udfVisitorCarRegistrationNo.TextChanged


    Try
      ' Dash formatting applies only to the ID number field, only with kiosk ID scanning, and only
      ' when the prebook dropdown is hidden and the mask holds a dash.
      If CType(sender, Control).Name = "udfVisitorIDNumber" Then 'IDCardNumber

        Dim tmpudf As UserDefinedFieldControl = CType(sender, UserDefinedFieldControl)

        If _localSettings.ActivateIDScanFunctionAtKiosk Then
          If Me.cbPrebookedVisitors.Visible = False Then
            If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Replace("-", "") <> String.Empty Then
              If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Contains("-") Then
                ' The handler is detached while Text is rewritten, so the rewrite does not call
                ' this handler again inside itself.
                RemoveHandler udfVisitorIDNumber.TextChanged, AddressOf Me.udfValue_TextChanged
                tmpudf.Text = tmpudf.Text.Replace("-", "")
                Dim number As Double
                ' With the mask dash at position 6, a numeric entry of 7 to 10 digits gets a dash
                ' before its last four digits; for example "1234567890" becomes "123456-7890".
                ' Position 8 works the same way for 9 to 12 digits.
                If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.IndexOf("-") = 6 Then
                  If tmpudf.Text.Length > 6 AndAlso tmpudf.Text.Length <= 10 AndAlso Double.TryParse(tmpudf.Text, number) Then
                    tmpudf.Text = tmpudf.Text.Insert(tmpudf.Text.Length - 4, "-")
                  End If
                End If
                If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.IndexOf("-") = 8 Then
                  If tmpudf.Text.Length > 8 AndAlso tmpudf.Text.Length <= 12 AndAlso Double.TryParse(tmpudf.Text, number) Then
                    tmpudf.Text = tmpudf.Text.Insert(tmpudf.Text.Length - 4, "-")
                  End If
                End If
                ' The caret goes to the end so typing continues after the inserted dash.
                tmpudf.SelectionStart = tmpudf.Text.Length + 1
                AddHandler udfVisitorIDNumber.TextChanged, AddressOf Me.udfValue_TextChanged
                Me.lblIDNumberIsExist.Visible = False
                If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.IndexOf("-") = 6 Then
                  ' The warning label shows when the entry is longer than the mask allows: more
                  ' than 10 digits without a dash or 11 characters with one, and 12 and 13 for the
                  ' position-8 mask.
                  If ((tmpudf.Text.Contains("-") AndAlso tmpudf.Text.Length > 11) OrElse _
                      (Not tmpudf.Text.Contains("-") AndAlso tmpudf.Text.Length > 10)) Then
                    Me.lblIDNumberIsExist.Visible = True
                  End If

                End If
                If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.IndexOf("-") = 8 Then
                  If ((tmpudf.Text.Contains("-") AndAlso tmpudf.Text.Length > 13) OrElse _
                      (Not tmpudf.Text.Contains("-") AndAlso tmpudf.Text.Length > 12)) Then
                    Me.lblIDNumberIsExist.Visible = True
                  End If
                End If
              End If


            End If
          End If
        End If
      End If

    Catch ex As Exception

    End Try
    If _localSettings.ActivateIDScanFunctionAtKiosk Then
      ' Without ID scanning the kiosk keeps the first custom field column. With it, a short ID
      ' hides the column unless a prebook display mode or barcode login is active.
      If udfVisitorIDNumber.Text.Length < _localSettings.MinimumIDNumberLength AndAlso Not _globalSettings.ShowNewPrebookedVisitor AndAlso Not _globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor AndAlso Not _scanBarcodeLogin Then
        pnlUDFColumn1.Visible = False
      End If
    End If

    ' ID type 3 (cellphone per the later comment): while some known cellphone still begins with
    ' the typed text, the lookup waits for an exact match. When no cellphone matches the prefix,
    ' lookup starts once the minimum length is reached.
    If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors = False AndAlso _localSettings.ActiveOtherScanIdType AndAlso udfVisitorIDNumber.Text.Trim <> String.Empty AndAlso _localSettings.ActiveOtherScanIdTypeValueInt = 3 Then
      If _visitorHostList.Where(Function(v) v.Cellphone.StartsWith(udfVisitorIDNumber.Text)).Count >= 1 Then
        If _visitorHostList.Where(Function(v) v.Cellphone = udfVisitorIDNumber.Text).Count >= 1 Then
          ApplyIDCardNumber(udfVisitorIDNumber.Text, _localSettings.ActiveOtherScanIdTypeValueInt)
        End If
      ElseIf udfVisitorIDNumber.Text.Length >= _localSettings.MinimumIDNumberLength Then
        ApplyIDCardNumber(udfVisitorIDNumber.Text, _localSettings.ActiveOtherScanIdTypeValueInt) 'ActivateIdType can be = 1, 2, 3 (IDCard, Passport, Cellphone)
      End If
    ElseIf _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors AndAlso _localSettings.ActiveOtherScanIdType AndAlso udfVisitorIDNumber.Text.Trim <> String.Empty AndAlso _localSettings.ActiveOtherScanIdTypeValueInt = 3 Then
      ' When only prebooked visitors are allowed, a prefix that matches no known cellphone shows a
      ' not-found message for 2 seconds. Focus goes back to the field and SynchControls is
      ' skipped.
      If _visitorHostList.Where(Function(v) v.Cellphone.StartsWith(udfVisitorIDNumber.Text)).Count >= 1 Then
        If _visitorHostList.Where(Function(v) v.Cellphone = udfVisitorIDNumber.Text).Count >= 1 Then
          ApplyIDCardNumber(udfVisitorIDNumber.Text, _localSettings.ActiveOtherScanIdTypeValueInt)
        End If
      Else
        Dim notAllowedUI As New VisitorNotAllowedUI()
        notAllowedUI.Show(_language.GetElementValue("VisitorIDNumberNotFound"), 2, VisitorNotAllowedUI.IconTypes.StopHand)
        udfVisitorIDNumber.Select()
        Return
      End If
    End If
    SynchControls()

  End Sub

  Private Sub udfValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    udfValueA.SelectedIndexChanged,
    udfValueB.SelectedIndexChanged,
    udfValueC.SelectedIndexChanged,
    udfValueD.SelectedIndexChanged,
    udfValueE.SelectedIndexChanged,
    udfValueF.SelectedIndexChanged
    ' Buttons are updated first; then the selection narrows the host filter, shows any dependent
    ' custom fields and reloads visitor info, in that order.
    SynchControls()
    SetHostFilterCondition(CType(sender, UserDefinedFieldControl))
    ShowAfterSelectionUDF(CType(sender, UserDefinedFieldControl))
    LoadVisitorInfo()

  End Sub

#End Region

End Class
