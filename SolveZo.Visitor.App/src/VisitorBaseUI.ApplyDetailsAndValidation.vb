' Collects the kiosk check-in form's input into a BsApplicationCheckin.CheckinRequest, checks it
' before submission, and runs the form's start-up licence check. The Apply methods each fill part
' of the request. ApplyExtendedUserInfromation copies prebooked data and then overwrites it with
' visible field values, ApplyParkingInfromation sends one configured value to the parking system,
' and ApplyEndTime sets a forced valid-to time. ValidateApply and PinCodeValidateApply gate
' submission, the TextChanged handlers keep _isVisitorIDNumberExist current through a service
' lookup, and loading hands the licence check to bwLicenceCheck, whose flag is read when it
' completes.
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports System.Data
Imports SolveZo.Manager.App

Partial Public Class VisitorBaseUI
  Inherits System.Windows.Forms.Form

#Region " Members "

  ''' <summary>
  ''' Returns a four-digit PIN that BsVisitorPinCodeNumberIsExist does not report as already in use,
  ''' drawing a fresh random value on each attempt.
  ''' </summary>
  Private Function GetPinCode() As Int16

    Dim tmpPinCode As Int16 = Nothing
    Dim rng As RNGCryptoServiceProvider
    Dim tmpBS As BsVisitorPinCodeNumberIsExist
    Dim tmpBytes(3) As Byte

    rng = New RNGCryptoServiceProvider()

    Do

      rng.GetBytes(tmpBytes)
      ' The unsigned value mod 8999 gives 0..8998, so the PIN runs from 1000 to 9998 and always
      ' fits Int16. For example, 20000 mod 8999 = 2002 gives 3002.
      tmpPinCode = Convert.ToInt16(1000 + CInt(BitConverter.ToUInt32(tmpBytes, 0) Mod 8999UI))

      ' Each attempt uses a new session. The loop ends only when the lookup returns False, so it
      ' has no attempt limit.
      Dim tmpSession As New ServiceSession()
      tmpBS = New BsVisitorPinCodeNumberIsExist(tmpPinCode)

      tmpSession.ExecuteService(tmpBS)

      If (tmpBS.Result) Then
        Continue Do
      End If
    Loop While tmpBS.Result = True
    ' Disposed only after the loop, once an unused PIN has been found.
    rng.Dispose()
    Return tmpPinCode
  End Function

  ''' <summary>
  ''' Picks one value to identify the visitor's vehicle, sends it to the parking system and records
  ''' on the request whether a ticket exists (1) or not (0). When CarRegistrationNoValue is set, it
  ''' reads the car registration already on the request, so that field must be filled first, for
  ''' example by ApplyExtendedUserInfromation.
  ''' </summary>
  Private Sub ApplyParkingInfromation(ByVal request As BsApplicationCheckin.CheckinRequest)
    Try
      Dim varParkingCarRegistrationNu As String = String.Empty
      If _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.CarRegistrationNoValue Then

        varParkingCarRegistrationNu = request.NewVisitorCarRegistrationNo
      Else
        ' Otherwise the configured UDF ID selects the source control. F codes map to the name,
        ' company and host boxes, V codes map to the fixed visitor fields, and T/L codes map to
        ' whichever generic slot carries that ID. An unlisted ID leaves the value empty.
        Select Case _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UDFvalue.ID
          Case "F1"
            varParkingCarRegistrationNu = txtVisitorName.Text
          Case "F2"
            varParkingCarRegistrationNu = txtVisitorCompany.Text
          Case "F3"
            varParkingCarRegistrationNu = txtHostName.Text

          Case "V1"
            varParkingCarRegistrationNu = udfVisitorTelephone.Text

          Case "V2"
            varParkingCarRegistrationNu = udfVisitorCellPhone.Text

          Case "V3"
            varParkingCarRegistrationNu = udfVisitorEmail.Text

          Case "V4"
            varParkingCarRegistrationNu = udfVisitorDescription.Text

          Case "V5"
            varParkingCarRegistrationNu = udfVisitorDepartment.Text

          Case "V6"
            varParkingCarRegistrationNu = udfVisitorLocation.Text

          Case "V7"
            varParkingCarRegistrationNu = udfVisitorIDNumber.Text

          Case "V8"
            varParkingCarRegistrationNu = udfVisitorCitizenship.Text

          Case "V9"
            varParkingCarRegistrationNu = udfVisitorCarRegistrationNo.Text

          Case "T1", "T2", "T3", "L1", "L2", "L3"
            varParkingCarRegistrationNu = GetUdfValueForParking(_locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UDFvalue.ID)

        End Select
      End If
      ' Reset on every call, so an earlier call's response does not carry over into this check.
      ParkingRespond = New ParkingSystemHttpSetting.ParkingApiRespond

      If varParkingCarRegistrationNu <> String.Empty Then

        ParkingRespond = ParkingSystemHttpSetting.SendParkingVehicleRequest(varParkingCarRegistrationNu)

      End If

      If varParkingCarRegistrationNu <> String.Empty Then
        ' Success is recognised only by these two exact messages, compared after lowercasing. Any
        ' other text records 0.
        If ParkingRespond.message.ToLower() = "your parking ticket is successfully created." OrElse ParkingRespond.message.ToLower() = "you already have a parking ticket." Then
          request.ParkingTicketResponse = 1
        Else
          request.ParkingTicketResponse = 0
        End If
      Else

        ' With no value to send, no parking request is made and the response is 0.
        request.ParkingTicketResponse = 0

      End If
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Finds the generic slot (A to F, in that order) whose assigned field has the given ID and
  ''' returns its text. Slots without a field are skipped and the first match wins. No match returns
  ''' an empty string, which ApplyParkingInfromation treats as nothing to send.
  ''' </summary>
  Private Function GetUdfValueForParking(ByVal udfid As String) As String

    If udfValueA.Field IsNot Nothing AndAlso udfValueA.Field.ID = udfid Then

      Return udfValueA.Text
    ElseIf udfValueB.Field IsNot Nothing AndAlso udfValueB.Field.ID = udfid Then
      Return udfValueB.Text
    ElseIf udfValueC.Field IsNot Nothing AndAlso udfValueC.Field.ID = udfid Then
      Return udfValueC.Text
    ElseIf udfValueD.Field IsNot Nothing AndAlso udfValueD.Field.ID = udfid Then
      Return udfValueD.Text
    ElseIf udfValueE.Field IsNot Nothing AndAlso udfValueE.Field.ID = udfid Then
      Return udfValueE.Text
    ElseIf udfValueF.Field IsNot Nothing AndAlso udfValueF.Field.ID = udfid Then
      Return udfValueF.Text
    Else
      Return String.Empty
    End If

  End Function

  ''' <summary>
  ''' Fills the visitor's contact and identity fields on the request in two passes. The first pass
  ''' copies the matched prebooked record. The second copies each visible field's text, which
  ''' overwrites the prebooked value even when the field is blank, while hidden fields leave the
  ''' earlier value in place.
  ''' </summary>
  Private Sub ApplyExtendedUserInfromation(ByVal request As BsApplicationCheckin.CheckinRequest)

    Dim selectedvisitorHost As VisitorHost
    ' When DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch is set, the match is held in
    ' _selectedvisitorHost. Otherwise it is the name box's selected item, which may be Nothing.
    If _globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch Then
      selectedvisitorHost = _selectedvisitorHost
    Else
      selectedvisitorHost = txtVisitorName.SelectedItem
    End If

    If Not selectedvisitorHost Is Nothing Then

      request.NewVisitorCompany = selectedvisitorHost.Company
      request.NewVisitorIDNumber = selectedvisitorHost.VisitorIDNumber
      request.NewVisitorPhone = selectedvisitorHost.Phone
      request.NewVisitorCellphone = selectedvisitorHost.Cellphone
      request.NewVisitorEmail = selectedvisitorHost.Email
      request.NewVisitorDescription = selectedvisitorHost.Description
      request.NewVisitorLocation = selectedvisitorHost.Location
      request.NewDepartment = selectedvisitorHost.Department
      request.NewVisitorCitizenShip = selectedvisitorHost.Citizenship
      request.NewVisitorCarRegistrationNo = selectedvisitorHost.CarRegistrationNo

    End If

    ' The ID number has four mutually exclusive sources, tried in order, and each applies only
    ' while the ID field is visible. With other-ID scanning and a matched prebooked visitor, the
    ' prebooked ID replaces whatever was typed or scanned.
    If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.ActiveOtherScanIdType _
AndAlso _localSettings.ActiveOtherScanIdTypeValueInt <> 0 AndAlso udfVisitorIDNumber.Text.Trim <> String.Empty _
AndAlso Not _selectedvisitorHost Is Nothing Then
      If udfVisitorIDNumber.Visible Then
        request.NewVisitorIDNumber = _selectedvisitorHost.VisitorIDNumber

      End If
    ElseIf _localSettings.ActivateIDScanFunctionAtKiosk AndAlso
        cbPrebookedVisitors.Visible = False AndAlso
        _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Replace("-", "") <> String.Empty AndAlso
        _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Contains("-") AndAlso
        udfVisitorIDNumber.Text.Contains("-") Then

      ' A mask holding dashes plus other characters means the typed ID carries mask dashes, and
      ' these are removed. For example, 123456-7890 is sent as 1234567890.
      If udfVisitorIDNumber.Visible Then
        request.NewVisitorIDNumber = udfVisitorIDNumber.Text.Replace("-", "")
      End If


    ElseIf SolveZoApplicationBase.Singleton.GlobalSettings.VisitorIDPrefix <> String.Empty AndAlso udfVisitorIDNumber.Text.Contains(SolveZoApplicationBase.Singleton.GlobalSettings.VisitorIDPrefix) Then
      If udfVisitorIDNumber.Visible Then
        ' Replace removes every occurrence of the prefix, not only a leading one.
        request.NewVisitorIDNumber = udfVisitorIDNumber.Text.Replace(SolveZoApplicationBase.Singleton.GlobalSettings.VisitorIDPrefix, "")

      End If

    Else
      If udfVisitorIDNumber.Visible Then
        request.NewVisitorIDNumber = udfVisitorIDNumber.Text

      End If
    End If
    ' From here on, each visible field overwrites its prebooked counterpart.
    If udfVisitorTelephone.Visible Then
      request.NewVisitorPhone = udfVisitorTelephone.Text
    End If

    If udfVisitorCellPhone.Visible Then
      request.NewVisitorCellphone = udfVisitorCellPhone.Text

    End If

    If udfVisitorEmail.Visible Then
      request.NewVisitorEmail = udfVisitorEmail.Text

    End If

    If udfVisitorDescription.Visible Then
      request.NewVisitorDescription = udfVisitorDescription.Text

    End If


    If udfVisitorDepartment.Visible Then
      request.NewDepartment = udfVisitorDepartment.Text

    End If


    If udfVisitorLocation.Visible Then
      request.NewVisitorLocation = udfVisitorLocation.Text

    End If


    If udfVisitorCitizenship.Visible Then
      request.NewVisitorCitizenShip = udfVisitorCitizenship.Text

    End If

    If udfVisitorCarRegistrationNo.Visible Then
      request.NewVisitorCarRegistrationNo = udfVisitorCarRegistrationNo.Text

    End If


  End Sub

  ''' <summary>
  ''' Acts only under ForceManualLogOut. It marks the visit as a long-time log-on and sets the
  ''' valid-to time from today's date and the current time through ValidDateManager; otherwise the
  ''' request is left unchanged.
  ''' </summary>
  Private Sub ApplyEndTime(ByVal request As BsApplicationCheckin.CheckinRequest)


    If SolveZoApplicationBase.Singleton.GlobalSettings.ForceManualLogOut Then
      request.IsVisitorLongTimeLogOn = True

      Dim selectedDate As DateTime = System.DateTime.Today
      Dim selectedTimeStart As DateTime = System.DateTime.Now

      request.VisitorValidToTime.Value = SolveZo.BusinessObjects.ValidDateManager.ApplyVaildDates(SolveZoApplicationBase.Singleton.GlobalSettings, selectedDate, selectedTimeStart)

    End If


  End Sub

  ''' <summary>
  ''' The form stays fully transparent while InitDialog builds it. RunWorkerAsync returns at once,
  ''' so the form is visible before the licence check finishes.
  ''' </summary>
  Private Sub VisitorBaseUI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    Opacity = 0
    InitDialog()
    bwLicenceCheck.RunWorkerAsync()
    Opacity = 1
  End Sub

  ''' <summary>
  ''' Runs on the worker thread. The flag ends True when either CheckLic or IsValidLicence returns
  ''' False, and RunWorkerCompleted reads it back on the UI thread.
  ''' </summary>
  Private Sub bwLicenceCheck_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bwLicenceCheck.DoWork
    Dim tmpRegistration As New RegistrationUI()
    tmpRegistration.SaveLicenceIfNotExist()
    _isValidLicence = Not tmpRegistration.CheckLic() OrElse Not tmpRegistration.IsValidLicence()
  End Sub

  Private Sub bwLicenceCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bwLicenceCheck.RunWorkerCompleted
    Dim tmpRegistration As New RegistrationUI()
    ' True means a check failed, so the registration dialog is shown modally and cancelling it
    ' closes the form. Otherwise the unused dialog instance is closed.
    If _isValidLicence Then
      VisitorApplication.Singleton.HideSS()
      If tmpRegistration.ShowDialog() = DialogResult.Cancel Then
        TryClose()
        Exit Sub
      End If
    Else
      tmpRegistration.Close()
    End If
  End Sub

  Private Sub lnkClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkClose.Click
    TryClose()
  End Sub

  ''' <summary>
  ''' Name and host must be non-blank, and at least one contact route (cell phone or email) must be
  ''' given. Entries containing only whitespace count as blank.
  ''' </summary>
  Private Function PinCodeValidateApply() As Boolean

    If txtVisitorName.Text.Trim = String.Empty Then
      Return False
    ElseIf txtHostName.Text.Trim = String.Empty Then
      Return False
    ElseIf udfVisitorCellPhone.Text.Trim = String.Empty AndAlso udfVisitorEmail.Text.Trim = String.Empty Then
      Return False
    Else
      Return True
    End If

  End Function

  ''' <summary>
  ''' Returns False at the first failed rule. The rules run in order: name and host present, a
  ''' prebooked match in prebooked-only modes, the prebooked time window, predefined hosts, UDF
  ''' values, then ID-scan format. The late-arrival rule shows a message and clears the name, but it
  ''' is reached only if the earlier rules pass.
  ''' </summary>
  Private Function ValidateApply() As Boolean

    If txtVisitorName.Text.Trim = String.Empty Then
      Return False
    End If

    If txtHostName.Text.Trim = String.Empty Then
      Return False
    End If

    If _globalSettings.SelectFromPrebookedUsersOnlySuggest OrElse _globalSettings.VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration Then
      If txtVisitorName.SelectedItem Is Nothing AndAlso _selectedvisitorHost Is Nothing Then
        Return False
      End If
    End If

    ' The time-window checks apply only to a matched visitor with a non-null prebooked time. A
    ' current time past ValidToTime always rejects.
    If Not _selectedvisitorHost Is Nothing AndAlso Not _selectedvisitorHost.PrebookedTime Is Nothing AndAlso Not _selectedvisitorHost.PrebookedTime.IsNull Then

      If DateTime.Compare(DateTime.Now, _selectedvisitorHost.ValidToTime.Value) > 0 Then
        Return False
      End If

      ' Early arrival example: prebooked 14:00, now 12:30 and an allowance of 1 h 0 min give a
      ' difference of 1:30, which exceeds 1:00 and rejects. The window counts only when
      ' ActivateControlForPrebookLogin is on.
      Dim tmpTimeDiff As TimeSpan = _selectedvisitorHost.PrebookedTime.Value.Subtract(DateTime.Now)
      Dim tmpAllowedTime As New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrs, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMin, 0)

      If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso tmpTimeDiff > tmpAllowedTime Then
        Return False
      End If

      ' Late arrival uses the same comparison measured forward from the prebooked time, with its
      ' own allowance. Failing it also shows the visitor a message and clears the name.
      tmpTimeDiff = DateTime.Now.Subtract(_selectedvisitorHost.PrebookedTime.Value)
      tmpAllowedTime = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrsAfterVisittime, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMinAfterVisittime, 0)

      If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso tmpTimeDiff > tmpAllowedTime Then
        Dim tmpNotLoggedIn As New VisitorNotLoggedInUI()
        tmpNotLoggedIn.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeAfterMettingMessage, 5)
        txtVisitorName.Text = String.Empty
        Return False
      End If

    End If

    If _locationVisitorScreenSettings.OnlyPredefinedHosts Then

      If Not txtHostName.BindingSource.DataSource Is Nothing Then

        ' With a bound host list, the trimmed name must match a row's fullname. Single quotes are
        ' doubled for the filter expression, so A'B becomes 'A''B'.
        If Not New DataView(txtHostName.GetDataTable(), String.Format("fullname='{0}'", txtHostName.Text.Trim().Replace("'", "''")), "", DataViewRowState.CurrentRows).ToTable().Rows.Count > 0 Then
          Return False
        End If

      Else

        ' Without a bound source, the active host list is searched, ignoring case and surrounding
        ' spaces.
        Dim tmpHostFound As Boolean = False

        For Each tmpHost As Host In VisitorApplication.Singleton.Lists.GetHostList(True, Nothing)
          If tmpHost.FullName.Trim().ToUpper() = txtHostName.Text.ToUpper().Trim() Then
            tmpHostFound = True
            Exit For
          End If
        Next

        If Not tmpHostFound Then
          Return False
        End If

      End If

    End If

    ' UDF rules run only when UDFs are configured and _IsUdfValidate is set. The six generic slots
    ' are checked first, then the fixed visitor fields, stopping at the first failure.
    If _globalSettings.UserDefinedFields.FieldOrderIDList.Count > 0 AndAlso _IsUdfValidate Then

      If Not ValidateUDF(udfValueA) Then
        Return False
      End If

      If Not ValidateUDF(udfValueB) Then
        Return False
      End If

      If Not ValidateUDF(udfValueC) Then
        Return False
      End If

      If Not ValidateUDF(udfValueD) Then
        Return False
      End If

      If Not ValidateUDF(udfValueE) Then
        Return False
      End If

      If Not ValidateUDF(udfValueF) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorIDNumber) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorTelephone) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorCellPhone) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorEmail) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorDescription) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorDepartment) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorLocation) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorCitizenship) Then
        Return False
      End If

      If Not ValidateUDF(udfVisitorCarRegistrationNo) Then
        Return False
      End If

    End If

    ' When other-ID scanning is limited to prebooked visitors, an empty ID rejects. Otherwise,
    ' while the prebooked dropdown is hidden, an ID shorter than MinimumIDNumberLength rejects.
    ' Barcode logins, BookingIDFormat and scan type 5 are exempt here and in the next rule.
    If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.ActiveOtherScanIdType _
AndAlso _localSettings.ActiveOtherScanIdTypeValueInt <> 0 AndAlso _localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors _
AndAlso Not _scanBarcodeLogin AndAlso Not _globalSettings.BookingIDFormat AndAlso _localSettings.ActiveOtherScanIdTypeValueInt <> 5 Then

      If udfVisitorIDNumber.Text = String.Empty Then
        Return False
      End If

    ElseIf _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.MinimumIDNumberLength > udfVisitorIDNumber.Text.Length _
AndAlso Not cbPrebookedVisitors.Visible AndAlso Not _scanBarcodeLogin AndAlso Not _globalSettings.BookingIDFormat _
AndAlso _localSettings.ActiveOtherScanIdTypeValueInt <> 5 Then

      Return False

    End If

    ' With ID scanning on, a hidden UDF column rejects outright.
    If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not pnlUDFColumn1.Visible AndAlso Not _scanBarcodeLogin _
AndAlso Not _globalSettings.BookingIDFormat AndAlso _localSettings.ActiveOtherScanIdTypeValueInt <> 5 Then
      Return False
    End If

    ' A mask whose first dash is at index 6 requires an 11-character ID containing a dash, such as
    ' 123456-7890; index 8 below requires 13 characters. Only the length and the presence of a
    ' dash are checked, not where the dash is.
    If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not _isShowPrebookDropdown AndAlso
        _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.IndexOf("-") = 6 Then
      If Not udfVisitorIDNumber.Text.Contains("-") OrElse (udfVisitorIDNumber.Text.Contains("-") AndAlso udfVisitorIDNumber.Text.Length <> 11) Then
        Return False
      End If
    End If

    If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not _isShowPrebookDropdown AndAlso
        _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.IndexOf("-") = 8 Then
      If Not udfVisitorIDNumber.Text.Contains("-") OrElse (udfVisitorIDNumber.Text.Contains("-") AndAlso udfVisitorIDNumber.Text.Length <> 13) Then
        Return False
      End If
    End If

    Return True

  End Function

  ''' <summary>
  ''' Handles three TextChanged events and refreshes _isVisitorIDNumberExist from
  ''' BsVisitorIDNumberIsExist using name, company and ID; a blank name or ID resets it to False.
  ''' The flag is left unchanged while the ID field or UDF column is hidden, and the label is hidden
  ''' on every call.
  ''' </summary>
  Private Sub IDNumberIsExist(ByVal sender As Object, ByVal e As EventArgs) Handles txtVisitorName.TextChanged, txtVisitorCompany.TextChanged, udfVisitorIDNumber.TextChanged

    If udfVisitorIDNumber.Visible AndAlso pnlUDFColumn1.Visible Then
      Dim tmpIDNumber As String = udfVisitorIDNumber.Text

      If txtVisitorName.Text.Trim <> String.Empty AndAlso udfVisitorIDNumber.Text.Trim <> String.Empty Then
        Dim tmpSession As New ServiceSession()
        Dim tmpBS As New BsVisitorIDNumberIsExist(txtVisitorName.Text, txtVisitorCompany.Text, tmpIDNumber)

        tmpSession.ExecuteService(tmpBS)

        Dim tmpResult As Boolean = tmpBS.Result
        _isVisitorIDNumberExist = tmpResult
      Else
        _isVisitorIDNumberExist = False
      End If
    End If

    lblIDNumberIsExist.Visible = False

  End Sub

  ''' <summary>
  ''' A company change also raises IDNumberIsExist, so the same lookup runs twice. This handler
  ''' additionally calls SynchControls.
  ''' </summary>
  Private Sub txtVisitorCompany_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtVisitorCompany.TextChanged

    If udfVisitorIDNumber.Visible AndAlso pnlUDFColumn1.Visible Then
      Dim tmpIDNumber As String = udfVisitorIDNumber.Text

      If txtVisitorName.Text.Trim <> String.Empty AndAlso udfVisitorIDNumber.Text.Trim <> String.Empty Then
        Dim tmpSession As New ServiceSession()
        Dim tmpBS As New BsVisitorIDNumberIsExist(txtVisitorName.Text, txtVisitorCompany.Text, tmpIDNumber)

        tmpSession.ExecuteService(tmpBS)

        Dim tmpResult As Boolean = tmpBS.Result
        _isVisitorIDNumberExist = tmpResult
      Else
        _isVisitorIDNumberExist = False
      End If
    End If

    SynchControls()

  End Sub

  ''' <summary>
  ''' Tells whether focus is on the last usable UDF slot. Slots are read from A onward and the first
  ''' slot without a field marks the end. No configured UDFs, a hidden UDF column or an empty slot A
  ''' all count as last. For example, with fields only in A to C, the result is True only while C is
  ''' visible and focused.
  ''' </summary>
  Private Function IsUDFLastOne() As Boolean

    If _globalSettings.UserDefinedFields.FieldOrderIDList.Count > 0 AndAlso pnlUDFColumn1.Visible Then

      If udfValueA.Field Is Nothing Then
        Return True
      ElseIf IsUDFVisable(udfValueA) AndAlso udfValueA.Focused AndAlso udfValueB.Field Is Nothing Then
        Return True
      ElseIf IsUDFVisable(udfValueB) AndAlso udfValueB.Focused AndAlso udfValueC.Field Is Nothing Then
        Return True
      ElseIf IsUDFVisable(udfValueC) AndAlso udfValueC.Focused AndAlso udfValueD.Field Is Nothing Then
        Return True
      ElseIf IsUDFVisable(udfValueD) AndAlso udfValueD.Focused AndAlso udfValueE.Field Is Nothing Then
        Return True
      ElseIf IsUDFVisable(udfValueE) AndAlso udfValueE.Focused AndAlso udfValueF.Field Is Nothing Then
        Return True
      ElseIf IsUDFVisable(udfValueF) AndAlso udfValueF.Focused Then
        Return True
      Else
        Return False
      End If

    Else
      Return True
    End If

  End Function

  ''' <summary>
  ''' A slot counts as visible only when it has an assigned field and the control itself is visible.
  ''' </summary>
  Private Function IsUDFVisable(ByVal tmpUDF As UserDefinedFieldControl) As Boolean

    If tmpUDF.Field Is Nothing Then
      Return False
    ElseIf tmpUDF.Visible Then
      Return True
    Else
      Return False
    End If

  End Function

#End Region


End Class
