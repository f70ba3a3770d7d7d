' Fills the prebooked-visitor drop-down from validated prebooked visit occasions, chooses which
' webcam preview control to show, and controls which user-defined field slots are visible. The UDF
' methods all walk the configured field order. They keep only IDs starting with "T" or "L" that
' belong to an active field visible on this computer, and map the n-th such field to slot n
' through GetUserFieldControl and GetUserFieldLabel, so their slot counting must agree.
' HideFromStartUDF sets the starting visibility, HideVisibilityUDFControls hides the targets of
' show-after-selection rules, and ShowAfterSelectionUDF applies the rules of the value picked in a
' list field. SetAccessGroupVisitor copies the access group of the picked L1 value into form
' fields.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports Camera_NET
Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements CheckInCommand.ICheckinUI


    Private Sub InitPrebookedVisitors()
        ' Any of the three prebooked-matching settings makes company and host read-only, even when
        ' the prebooked drop-down itself is hidden.
        If _globalSettings.SelectFromPrebookedUsers OrElse _globalSettings.SelectFromPrebookedUsersOnlySuggest _
            OrElse _globalSettings.VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration Then
            txtVisitorCompany.ReadOnly = True
            txtHostName.ReadOnly = True
        End If
        ' Everything else, including the service query, runs only when the drop-down is visible.
        If cbPrebookedVisitors.Visible Then

            With _globalSettings
                If .ShowExistingPrebookedVisitor Then
                    ReadOnlyControls(True)
                End If

            End With
            lblPrebookedVisitors.Font = New Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
            cbPrebookedVisitors.Items.Clear()

            Dim opts As New IVisitOccasionServices.GetListOptions
            opts.DateFilter = IVisitOccasionServices.DateFilterType.None
            ' Both ends of the range are today's date at midnight, while the filter type is None.
            opts.DateFilterFrom = Date.Now.Date
            opts.DateFilterTo = Date.Now.Date
            ' When IsSetVisitorToLocationEnable returns True, LocationID is left unset, so the
            ' query is not narrowed to this client's location.
            If (IsSetVisitorToLocationEnable() = False) Then
                opts.LocationID = _localSettings.LocationId
            End If
            opts.getValidatedPrebookOnly = True
            opts.Scope = IVisitOccasionServices.GetListOptions.ScopeType.Prebooked
            ' The service is built with the UDF settings and the options, run through a
            ' ServiceSession, and only then is Result read; reading Result before
            ' ExecuteDataContextService would skip the query.
            Dim getListService As New BsOccasionGetList(_globalSettings.UserDefinedFields, opts)

            Dim ss As New ServiceSession()
            ss.ExecuteDataContextService(getListService)

            Dim matchingVisitOccasions As List(Of VisitOccasion) = getListService.Result

            For Each occas As VisitOccasion In matchingVisitOccasions
                ' With the hide-at-web setting on, occasions flagged DontShowAtWeb are left out of
                ' the drop-down, though they still count in matchingVisitOccasions.Count below.
                If _globalSettings.IsHidePrebookedAtWeb AndAlso occas.DontShowAtWeb Then
                    'Do not add, because of webOnly option
                Else
                    ' Each kept occasion becomes a VisitOccassionInfo keyed by the occasion ID
                    ' number, copying visitor, host, UDF, location and access group data; these
                    ' objects are what the combo box holds.
                    Dim occass As New VisitOccassionInfo(occas.ID.Number)
                    With occass
                        .VisitorFullName = occas.Visitor.FullName
                        .VisitorCompany = occas.Visitor.Company
                        .VisitorCellPhone = occas.Visitor.CellPhone
                        .VisitorPhone = occas.Visitor.Phone
                        .VisitorEmail = occas.Visitor.Email
                        .VisitorDescription = occas.Visitor.Description
                        .VisitorDepartment = occas.Visitor.Department
                        .VisitorLocation = occas.Visitor.Location
                        .VisitorCitizenship = occas.Visitor.Citizenship
                        .VisitorCarRegistrationNo = occas.Visitor.CarRegistrationNo
                        .VisitorPreBookedTime = occas.PrebookedTime
                        .VisitorvalidToTime = occas.ValidToTime
                        .VistorID = occas.Visitor.ID.Number
                        .HostID = occas.Host.ID.Number
                        .HostFullName = occas.Host.FullName
                        .udfValuesPrebook = occas.UDFValues

                        .LocationId = occas.Location.ID.Number
                        .AccessGroupVisitorId = occas.AccessGroupVisitorId
                        .AccessGroupVisitorName = occas.AccessGroupVisitorName
                    End With
                    cbPrebookedVisitors.Items.Add(occass)
                End If
            Next
            ' Prompt entries are added around the occasions according to the display mode. In the
            ' new-only mode with 3 occasions A, B, C the list becomes choose-prompt, A, B, C,
            ' new-prompt; with 0 occasions it holds only the new-prompt.
            With _globalSettings
                If .ShowNewPrebookedVisitor AndAlso (Not .ShowExistingPrebookedVisitor) Then
                    ' Sorting is turned off before inserting so the prompts stay at the positions
                    ' chosen for them.
                    cbPrebookedVisitors.Sorted = False
                    cbPrebookedVisitors.Items.Insert(cbPrebookedVisitors.Items.Count, _langcbPrebookedVisitors)
                    ' The count comes from the unfiltered query result, so the choose-prompt
                    ' appears even if every occasion was hidden by the web option.
                    If matchingVisitOccasions.Count <> 0 Then
                        cbPrebookedVisitors.Items.Insert(0, _langcbChooseNamePrebookedVisitors)
                    End If
                ' With both existing and new shown, only the choose-prompt is added at the top and
                ' the Sorted setting is left as it was.
                ElseIf .ShowExistingPrebookedVisitor AndAlso .ShowNewPrebookedVisitor Then
                    cbPrebookedVisitors.Items.Insert(0, _langcbChooseNamePrebookedVisitors)
                ' Suggest mode without select-from-prebooked behaves like the new-only branch:
                ' new-prompt last, choose-prompt first only when occasions were returned.
                ElseIf .ShowPrebookDropDownAndSuggestPrebookedVisitor AndAlso Not .SelectFromPrebookedUsers Then
                    cbPrebookedVisitors.Sorted = False
                    cbPrebookedVisitors.Items.Insert(cbPrebookedVisitors.Items.Count, _langcbPrebookedVisitors)
                    If matchingVisitOccasions.Count <> 0 Then
                        cbPrebookedVisitors.Items.Insert(0, _langcbChooseNamePrebookedVisitors)
                    End If
                ElseIf .SelectFromPrebookedUsers AndAlso .ShowPrebookDropDownAndSuggestPrebookedVisitor Then
                    cbPrebookedVisitors.Items.Insert(0, _langcbChooseNamePrebookedVisitors)
                End If
            End With

            ' Runs only after the items and prompts are in place.
            SetPreBookedToDefault(False)
        End If
    End Sub

    Private Sub TryLockPreBookField()
        With _globalSettings
            ' Applies only in the new-only mode. Inputs are enabled unless the selected item's
            ' text equals the choose-prompt, compared trimmed and case-insensitively. An item must
            ' be selected, since SelectedItem.ToString is called.
            If .ShowNewPrebookedVisitor AndAlso (Not .ShowExistingPrebookedVisitor) Then
                LockAllInputs(Not cbPrebookedVisitors.SelectedItem.ToString.Trim().ToLower = _langcbChooseNamePrebookedVisitors.ToLower.Trim())
            End If
        End With
    End Sub

    ''' <summary>
    ''' True enables and False disables the visitor name, host, company and all six UDF slots A to F
    ''' together.
    ''' </summary>
    Private Sub LockAllInputs(ByVal isEnable As Boolean)
        txtVisitorName.Enabled = isEnable
        txtHostName.Enabled = isEnable
        txtVisitorCompany.Enabled = isEnable

        udfValueA.Enabled = isEnable
        udfValueB.Enabled = isEnable
        udfValueC.Enabled = isEnable
        udfValueD.Enabled = isEnable
        udfValueE.Enabled = isEnable
        udfValueF.Enabled = isEnable

    End Sub
    Private Sub InitWebcamView()
        Try
            With _localSettings
                If .UseWebCam Then
                    ' When no capture device is connected, none of the preview controls is changed
                    ' or started.
                    If WebCamDirectShow.IsCaptureDeviceConnect Then

                        ' The DirectShow path always hides camView and tries camSelected first,
                        ' falling back to camDirectShow.
                        If .UseDirectShowWebCam Then
                            camView.Visible = False

                            If .UseSelectedWebCam Then
                                Dim cameraChoice As New CameraChoice()
                                cameraChoice.UpdateDeviceList()

                                ' The stored index must be inside the current device list and not
                                ' -1; with 2 devices, index 2 or -1 leaves camSelected unused and
                                ' triggers the fallback below.
                                If cameraChoice.Devices.Count > .SelectedWebCamIndex AndAlso .SelectedWebCamIndex <> -1 Then
                                    camDirectShow.Visible = False
                                    camSelected.SetCamera(cameraChoice.Devices(.SelectedWebCamIndex).Mon, Nothing)
                                    _isUseSelectedCam = True
                                End If
                            Else
                                ' Without a chosen camera, the first enumerated device is used
                                ' when any exists.
                                Dim cameraChoice As New CameraChoice()
                                cameraChoice.UpdateDeviceList()

                                If cameraChoice.Devices.Count > 0 Then
                                    camDirectShow.Visible = False
                                    camSelected.SetCamera(cameraChoice.Devices(0).Mon, Nothing)
                                    _isUseSelectedCam = True
                                End If

                            End If
                            ' The flag is only ever set to True in this method, so the fallback
                            ' runs when no device was bound above: camSelected is hidden and
                            ' closed, and camDirectShow starts its preview.
                            If _isUseSelectedCam = False Then
                                camSelected.Visible = False
                                camSelected.CloseCamera()
                                camDirectShow.StartPreview()
                            End If
                        Else
                            camDirectShow.Visible = False
                            camSelected.Visible = False

                            ' The other path uses camView with the first video source at the
                            ' global preview rate, and only if some source exists.
                            If WebCamView2.GetVideoSourceList.Count > 0 Then
                                camView.VideoSourceIndex = 0
                                camView.StartPreview( _
                                    _globalSettings.WebCamPreviewRate)
                            End If
                        End If

                    End If
                Else
                    ' With the webcam disabled, every preview control and the camera info label
                    ' are hidden.
                    camDirectShow.Visible = False
                    camView.Visible = False
                    camSelected.Visible = False
                    lblCamInfo.Visible = False
                End If
            End With
        Catch ex As Exception
            ' Any failure during camera setup is only reported in a message box; controls set
            ' before the failure keep their state.
            MessageBox.Show(ex.Message, "Error")
        End Try

    End Sub


    Private Sub HideFromStartUDF()
        Dim fieldSettings As UserDefinedFieldSettings = VisitorApplication.Singleton.GlobalSettings.UserDefinedFields
        Dim udfList As List(Of UserDefinedField) = fieldSettings.GetAllFields(False)
        Dim computerName As String = My.Computer.Name
        Dim numberHiddenUDF As Integer = 0
        ' StartsWith is case-sensitive here, so only upper-case T and L IDs are considered. The
        ' slot counter advances only when an active, client-visible field matches, so skipped IDs
        ' use no slot: with order T1, T2, L1 and T2 inactive, T1 fills slot 0 and L1 slot 1.
        For Each udfID As String In fieldSettings.FieldOrderIDList.Where(Function(a) a.StartsWith("T") OrElse a.StartsWith("L"))

            For Each udf As UserDefinedField In udfList
                ' IDs are compared case-insensitively. Exit For stops at the first matching field,
                ' so one order ID never uses two slots.
                If udf.Active AndAlso udf.ID.ToLower = udfID.ToLower AndAlso udf.IsVisibleForClient(computerName) Then
                    Dim fieldControl As Common.UserDefinedFieldControl = Me.GetUserFieldControl(numberHiddenUDF)
                    Dim fieldLabelControl As Label = Me.GetUserFieldLabel(numberHiddenUDF)
                    ' Control and label take the same visibility, shown unless the field is marked
                    ' HideFromStart.
                    fieldControl.Visible = Not udf.HideFromStart
                    fieldLabelControl.Visible = Not udf.HideFromStart
                    numberHiddenUDF = numberHiddenUDF + 1
                    Exit For
                End If
            Next udf
        Next udfID
    End Sub


    Private Sub ShowAfterSelectionUDF(ByVal listFieldControl As Common.UserDefinedFieldControl)
        ' Nothing changes unless the selected item is a list value that carries at least one
        ' visibility rule.
        If TypeOf listFieldControl.SelectedItem Is Common.UserDefinedFieldControl.VisualListValue Then

            Dim listVisualValue As Common.UserDefinedFieldControl.VisualListValue = CType(listFieldControl.SelectedItem, Common.UserDefinedFieldControl.VisualListValue)
            If listVisualValue.ListValue.UserDefinedListValueVisibilityList.Count <> 0 Then
                Dim fieldSettings As UserDefinedFieldSettings = VisitorApplication.Singleton.GlobalSettings.UserDefinedFields
                Dim udfList As List(Of UserDefinedField) = fieldSettings.GetAllFields(False)
                ' Starts at 0 by default, the first slot.
                Dim visibleUDFListCount As Integer
                Dim computerName As String = My.Computer.Name

                For Each udfDisplayType As String In fieldSettings.FieldOrderIDList.Where(Function(a) a.StartsWith("T") OrElse a.StartsWith("L"))
                    If udfList.Any(Function(udf) udf.Active AndAlso udf.ID.ToLower = udfDisplayType.ToLower AndAlso udf.IsVisibleForClient(computerName)) Then
                        For Each udfAfterSelection As UserDefinedListValueVisibility In listVisualValue.ListValue.UserDefinedListValueVisibilityList
                            ' A rule applies to this slot only if it targets the current order ID
                            ' and that ID belongs to an active field.
                            If udfList.Any(Function(udf) udf.Active AndAlso udf.ID.ToLower = udfAfterSelection.UDFID.ToLower) AndAlso udfDisplayType.ToLower = udfAfterSelection.UDFID.ToLower Then

                                ' A rule targeting the list field itself is ignored, so a
                                ' selection never hides its own control.
                                If udfDisplayType.ToLower = listFieldControl.Field.ID.ToLower Then
                                    Exit For
                                Else
                                    Dim fieldControl As Common.UserDefinedFieldControl = Me.GetUserFieldControl(visibleUDFListCount)
                                    Dim fieldLabelControl As Label = Me.GetUserFieldLabel(visibleUDFListCount)


                                    ' A rule with IsShowAfterSelection False hides its target, and
                                    ' a slot with no bound Field is always hidden.
                                    fieldControl.Visible = (fieldControl.Field IsNot Nothing) AndAlso udfAfterSelection.IsShowAfterSelection
                                    fieldLabelControl.Visible = (fieldControl.Field IsNot Nothing) AndAlso udfAfterSelection.IsShowAfterSelection
                                    Exit For

                                End If
                            End If
                        Next
                        ' The slot counter advances only for active fields visible on this computer,
                        ' whether or not they matched a rule, so the slot index matches the one used
                        ' to fill the controls.
                        visibleUDFListCount = visibleUDFListCount + 1
                    End If
                Next
            End If

        End If
    End Sub


    ''' <summary>
    ''' Only combo boxes in DropDown style are processed. Rules from every item are gathered first,
    ''' so a field targeted by any value's show-after-selection rule is hidden. For example, if one
    ''' L1 value shows T2 after selection, the T2 slot stays hidden until ShowAfterSelectionUDF
    ''' reveals it.
    ''' </summary>
    Private Sub HideVisibilityUDFControls(ByVal listFieldControl As Common.UserDefinedFieldControl)
        If listFieldControl.DropDownStyle = ComboBoxStyle.DropDown Then
            Dim allUserDefinedListValueVisibility As New List(Of UserDefinedListValueVisibility)
            For Each cbItem As Object In listFieldControl.Items
                If TypeOf cbItem Is Common.UserDefinedFieldControl.VisualListValue Then
                    Dim listVisualValue As Common.UserDefinedFieldControl.VisualListValue = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue)
                    allUserDefinedListValueVisibility.AddRange(listVisualValue.ListValue.UserDefinedListValueVisibilityList)
                End If
            Next
            Dim fieldSettings As UserDefinedFieldSettings = VisitorApplication.Singleton.GlobalSettings.UserDefinedFields
            Dim udfList As List(Of UserDefinedField) = fieldSettings.GetAllFields(False)
            Dim numberHiddenUDF As Integer = 0

            ' When no value has a show-after-selection rule, no slot is touched.
            If allUserDefinedListValueVisibility.Any(Function(a) a.IsShowAfterSelection) Then

                For Each udfAfterSelectionID As String In fieldSettings.FieldOrderIDList.Where(Function(a) a.StartsWith("T") OrElse a.StartsWith("L"))
                    If udfList.Any(Function(udf) udf.Active AndAlso udf.ID.ToLower = udfAfterSelectionID.ToLower AndAlso udf.IsVisibleForClient(My.Computer.Name)) Then

                        ' The filtered list is rebuilt for each field but gives the same result
                        ' each time.
                        Dim getFilterVisibilyList As List(Of UserDefinedListValueVisibility) = allUserDefinedListValueVisibility.Where(Function(a) a.IsShowAfterSelection).ToList
                        For Each udfAfterSelection As UserDefinedListValueVisibility In getFilterVisibilyList
                            If udfAfterSelectionID.ToLower = udfAfterSelection.UDFID.ToLower Then
                                ' The list field's own slot is never hidden.
                                If udfAfterSelectionID.ToLower = listFieldControl.Field.ID.ToLower Then
                                    Exit For
                                Else
                                    Dim fieldControl As Common.UserDefinedFieldControl = Me.GetUserFieldControl(numberHiddenUDF)
                                    Dim fieldLabelControl As Label = Me.GetUserFieldLabel(numberHiddenUDF)
                                    fieldControl.Visible = False
                                    fieldLabelControl.Visible = False
                                    Exit For
                                End If
                            End If
                        Next
                        ' Advances once per active, client-visible T or L field, matching the slot
                        ' numbering used by the other UDF methods.
                        numberHiddenUDF = numberHiddenUDF + 1
                    End If
                Next
            End If
        End If
    End Sub


    Private Sub SetAccessGroupVisitor(ByVal listFieldControl As Common.UserDefinedFieldControl)
        ' Applies only to the field whose ID is exactly "L1", compared case-sensitively, unlike
        ' the other UDF methods. If the text matches no item, the access group fields keep their
        ' earlier values; if several items match, the last one wins, since the loop never exits
        ' early.
        If listFieldControl.Field.ID = "L1" Then
            For Each cbItem As Object In listFieldControl.Items
                If (TypeOf cbItem Is Common.UserDefinedFieldControl.VisualListValue) Then
                    ' The control's name selects which of the six slot text boxes is compared; a
                    ' control with any other name changes nothing.
                    Select Case listFieldControl.Name
                        Case "udfValueA"
                            ' The match is an exact, case-sensitive comparison of the slot's
                            ' displayed text with the item's list value.
                            If udfValueA.Text = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.Value Then
                                _accessgroupvisitorid = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorId
                                _accessgroupvisitorname = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorName
                            End If
                        Case "udfValueB"
                            If udfValueB.Text = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.Value Then
                                _accessgroupvisitorid = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorId
                                _accessgroupvisitorname = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorName
                            End If
                        Case "udfValueC"
                            If udfValueC.Text = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.Value Then
                                _accessgroupvisitorid = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorId
                                _accessgroupvisitorname = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorName
                            End If
                        Case "udfValueD"
                            If udfValueD.Text = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.Value Then
                                _accessgroupvisitorid = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorId
                                _accessgroupvisitorname = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorName
                            End If
                        Case "udfValueE"
                            If udfValueE.Text = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.Value Then
                                _accessgroupvisitorid = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorId
                                _accessgroupvisitorname = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorName
                            End If
                        Case "udfValueF"
                            If udfValueF.Text = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.Value Then
                                _accessgroupvisitorid = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorId
                                _accessgroupvisitorname = CType(cbItem, Common.UserDefinedFieldControl.VisualListValue).ListValue.AccessGroupVisitorName
                            End If
                    End Select
                End If
            Next
        End If
    End Sub
End Class
