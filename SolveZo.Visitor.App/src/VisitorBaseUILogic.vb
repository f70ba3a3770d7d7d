' Lays out the kiosk check-in form's user-defined field area. It walks the configured field order,
' places each label and input pair down the UDF panel, then moves the multi-login panel and the
' action buttons below the panel's final height. Each placement goes through SetControlNew, which
' gets a running vertical offset and a counter used as tab index. Each input handled is added to
' _listOfControl, which a later call reads and clears before laying out again. Custom fields pass
' through SetHostFilterCondition, which links a dropdown choice to the host name box's filter and
' to a default host through SetDefaultHostForUDF. SetControl does its own label-above-input
' placement and adds an erase helper to text inputs.
Imports SolveZo.BusinessServices

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements SolveZo.Common.CheckInCommand.ICheckinUI


    ''' <summary>
    ''' Builds the UDF panel for the given mode. An empty mode shows active fields visible on this
    ''' kiosk, in the configured order. "pin" shows the fields allowed by the pin-code and courier
    ''' settings. Any other value matches no field, so only the panel height and button positions
    ''' are updated.
    ''' </summary>
    Private Sub InitUserDefinedFields(Optional ByVal mode As String = "")
        Dim UserDefinedSettings As SolveZo.BusinessObjects.UserDefinedFieldSettings
        UserDefinedSettings = _globalSettings.UserDefinedFields

        Dim AllFieldList As List(Of SolveZo.BusinessObjects.UserDefinedField)
        ' The full list is scanned once for each ordered ID below, so its own order matters only
        ' in pin mode.
        AllFieldList = UserDefinedSettings.GetAllFields(True)

        ' The machine name identifies this kiosk for IsVisibleForClient, so per-kiosk visibility
        ' follows the computer name.
        Dim kioskName As String = My.Computer.Name

        ' Indexes the reusable custom field controls and labels. It advances only for custom
        ' fields, so the Nth custom field handled gets the Nth pair.
        Dim HostUDFCounter As Integer = 0 'to count for host udf control

        ' Running vertical offset handed to every SetControlNew call. After the loop it sets
        ' pnlUDF.Height, less 5.
        Dim intLocationAdd As Integer = 0 ' to keep the total height of control that needs to be on the screen

        ' On a repeat call with the erase button option on, the children added under txtHostName
        ' and the panel control tagged with it are removed, so the new layout starts from the bare
        ' host box. The list is cleared only under this condition; otherwise entries from earlier
        ' calls stay in it.
        If _listOfControl.Count > 0 AndAlso _localSettings.UseEraseClearBtn = True Then
            For Each con As Control In _listOfControl
                If con.Name = "txtHostName" Then
                    ' A host box with no children has nothing to undo, so the search stops here;
                    ' the list is still cleared below.
                    If txtHostName.Controls.Count < 1 Then
                        Exit For
                    End If
                    ' Removes by index from the end, so each removal leaves the indices still to
                    ' visit unchanged.
                    For chIndex As Integer = txtHostName.Controls.Count - 1 To 0 Step -1
                        txtHostName.Controls.RemoveAt(chIndex)
                    Next
                    ' Only the first control tagged with the host box is removed. The loop exits
                    ' at once, so the collection is never enumerated after it changes.
                    For Each con1 As Control In pnlUDFColumn1.Controls
                        If con1.Tag Is txtHostName Then
                            pnlUDFColumn1.Controls.Remove(con1)
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
            _listOfControl.Clear()
        End If

        ' Reserves room for the prebooked visitor dropdown and its label when visitor login, or
        ' the courier module without pin code, uses it. Each adds its height plus 7. Example: a 30
        ' pixel combo and a 20 pixel label start the offset at 64.
        If _localSettings.ActivateVisitorLoginFunctionAtKiosk OrElse (_localSettings.ActivateCourierSecurityModule = True AndAlso _localSettings.ActivateCourierPinCodeSecurityModule = False) Then
            If _isShowPrebookDropdown Then
                intLocationAdd += cbPrebookedVisitors.Height + 7
                intLocationAdd += lblPrebookedVisitors.Height + 7
            End If
        End If
        ' Tab index source. It rises once per matched field, once more for each V field, and once
        ' more for the company box in default mode.
        Dim counter As Integer = 0
        For Each fieldID As String In UserDefinedSettings.FieldOrderIDList
            For Each udf As SolveZo.BusinessObjects.UserDefinedField In AllFieldList
                ' In default mode a field matches only if it is active, visible on this kiosk, and
                ' its ID equals the current ordered ID ignoring case. In pin mode every field
                ' passes without those checks, and the outer loop stops after one pass.
                If mode = "pin" OrElse (mode = String.Empty AndAlso udf.Active = True AndAlso udf.ID.ToLower = fieldID.ToLower AndAlso udf.IsVisibleForClient(kioskName)) Then
                    counter += 1

                    ' this section only display udf when we active it...
                    If udf.ID.StartsWith("F") Then
                        ' IDs starting with F are the fixed visitor and host fields. Any F ID
                        ' other than F1 or F3 gets no control but has still advanced the counter.
                        Select Case udf.ID
                            Case "F1"
                                'visitor udf
                                SetControlNew(intLocationAdd, lblVisitorName, txtVisitorName, counter)
                                ' The visitor name box is placed in either mode, with no setting
                                ' checked.
                                _listOfControl.Add(txtVisitorName)

                                If mode = String.Empty AndAlso _localSettings.HideCompanyField = False Then
                                    counter = counter + 1
                                    SetControlNew(intLocationAdd, lblVisitorCompany, txtVisitorCompany, counter)
                                    _listOfControl.Add(txtVisitorCompany)
                                End If
                                ' In pin mode the company box shows only with the pin-code module,
                                ' or when the courier module's display flag includes company. It
                                ' reuses the name's counter value as its tab index.
                                If mode = "pin" Then
                                    If _localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorCompany) Then
                                        SetControlNew(intLocationAdd, lblVisitorCompany, txtVisitorCompany, counter)
                                        _listOfControl.Add(txtVisitorCompany)

                                    End If
                                End If
                            ' The host box follows the HideHostField setting in default mode.
                            Case "F3"
                                'host udf
                                If mode = String.Empty AndAlso _localSettings.HideHostField = False Then
                                    SetControlNew(intLocationAdd, lblHost, txtHostName, counter)
                                    _listOfControl.Add(txtHostName)

                                End If
                                ' In pin mode the host box never shows under the courier module.
                                ' Otherwise it needs the pin-code module and a host field that is
                                ' not hidden.
                                If mode = "pin" AndAlso _localSettings.ActivateCourierSecurityModule = False Then
                                    If _localSettings.ActivateGetPinCodeSecurityModule AndAlso _localSettings.HideHostField = False Then
                                        SetControlNew(intLocationAdd, lblHost, txtHostName, counter)
                                        _listOfControl.Add(txtHostName)
                                    End If
                                End If
                        End Select
                    ElseIf udf.ID.StartsWith("V") Then
                        ' Each V field takes an extra tab step, so two V fields in a row end up
                        ' two tab indices apart.
                        counter += 1
                        Select Case udf.ID
                            Case "V1"
                                If mode = String.Empty Then
                                    ' Each V field's control is bound to its definition with Init
                                    ' before placement. V2 to V9 repeat this pattern, each with
                                    ' its own courier display flag.
                                    udfVisitorTelephone.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorTelephone, udfVisitorTelephone, counter)
                                    _listOfControl.Add(udfVisitorTelephone)

                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorTelephone)) Then
                                    udfVisitorTelephone.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorTelephone, udfVisitorTelephone, counter)
                                    _listOfControl.Add(udfVisitorTelephone)

                                End If
                            Case "V2"
                                If mode = String.Empty Then
                                    udfVisitorCellPhone.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorCellPhone, udfVisitorCellPhone, counter)
                                    _listOfControl.Add(udfVisitorCellPhone)

                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorCellPhone)) Then
                                    udfVisitorCellPhone.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorCellPhone, udfVisitorCellPhone, counter)
                                    _listOfControl.Add(udfVisitorCellPhone)

                                End If
                            Case "V3"

                                If mode = String.Empty Then
                                    udfVisitorEmail.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorEmail, udfVisitorEmail, counter)
                                    _listOfControl.Add(udfVisitorEmail)
                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorEmail)) Then
                                    udfVisitorEmail.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorEmail, udfVisitorEmail, counter)
                                    _listOfControl.Add(udfVisitorEmail)

                                End If
                            Case "V4"
                                If mode = String.Empty Then
                                    udfVisitorDescription.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorDescription, udfVisitorDescription, counter)
                                    _listOfControl.Add(udfVisitorDescription)
                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorDescription)) Then
                                    udfVisitorDescription.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorDescription, udfVisitorDescription, counter)
                                    _listOfControl.Add(udfVisitorDescription)

                                End If
                            Case "V5"
                                If mode = String.Empty Then
                                    udfVisitorDepartment.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorDepartment, udfVisitorDepartment, counter)
                                    _listOfControl.Add(udfVisitorDepartment)

                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorDepartment)) Then
                                    udfVisitorDepartment.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorDepartment, udfVisitorDepartment, counter)
                                    _listOfControl.Add(udfVisitorDepartment)

                                End If
                            Case "V6"
                                If mode = String.Empty Then
                                    udfVisitorLocation.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorLocation, udfVisitorLocation, counter)
                                    _listOfControl.Add(udfVisitorLocation)

                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorLocation)) Then
                                    udfVisitorLocation.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorLocation, udfVisitorLocation, counter)
                                    _listOfControl.Add(udfVisitorLocation)

                                End If
                            Case "V7"
                                ' With ID scanning at the kiosk the ID number field is skipped
                                ' entirely. It is not placed, and its label and prompt keep their
                                ' earlier parent and visibility.
                                If _localSettings.ActivateIDScanFunctionAtKiosk = True Then
                                    Exit Select
                                Else
                                    ' Moved onto the first UDF column so the ID field and its
                                    ' no-match prompt sit with the other field controls.
                                    lblVisitorIDNumber.Parent = pnlUDFColumn1
                                    udfVisitorIDNumber.Parent = pnlUDFColumn1
                                    If mode = String.Empty Then
                                        lblVisitorIDNumber.Visible = True
                                        udfVisitorIDNumber.Visible = True
                                    End If
                                    lblNoMatchFound.Parent = pnlUDFColumn1
                                    lblNoMatchFound.Parent = pnlUDFColumn1
                                    ' The no-match label and register button show only in pin
                                    ' mode, outside courier pin mode and without the pin-code
                                    ' module.
                                    If _couriermodewithpin OrElse _localSettings.ActivateGetPinCodeSecurityModule OrElse mode = String.Empty Then
                                        lblNoMatchFound.Visible = False
                                        btnRegisterVisitor.Visible = False
                                    Else
                                        lblNoMatchFound.Visible = True
                                        btnRegisterVisitor.Visible = True
                                    End If
                                    If mode = String.Empty Then
                                        ' Initialised from the VisitorIDNumberField7 setting
                                        ' rather than from the loop's udf.
                                        udfVisitorIDNumber.Init(UserDefinedSettings.VisitorIDNumberField7, 0)
                                        SetControlNew(intLocationAdd, lblVisitorIDNumber, udfVisitorIDNumber, counter)
                                        _listOfControl.Add(udfVisitorIDNumber)
                                    End If
                                    If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorIDNumber)) Then
                                        udfVisitorIDNumber.Init(UserDefinedSettings.VisitorIDNumberField7, 0)
                                        SetControlNew(intLocationAdd, lblVisitorIDNumber, udfVisitorIDNumber, counter)
                                        _listOfControl.Add(udfVisitorIDNumber)
                                    End If

                                End If
                            Case "V8"
                                If mode = String.Empty Then
                                    udfVisitorCitizenship.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorCitizenship, udfVisitorCitizenship, counter)
                                    _listOfControl.Add(udfVisitorCitizenship)
                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorCitizenship)) Then
                                    udfVisitorCitizenship.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorCitizenship, udfVisitorCitizenship, counter)
                                    _listOfControl.Add(udfVisitorCitizenship)
                                End If
                            Case "V9"
                                If mode = String.Empty Then
                                    udfVisitorCarRegistrationNo.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorCarRegistrationNo, udfVisitorCarRegistrationNo, counter)
                                    _listOfControl.Add(udfVisitorCarRegistrationNo)
                                End If
                                If mode = "pin" AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.courieruserdefinefeilddisplay.VisitorCarRegistrationNo)) Then
                                    udfVisitorCarRegistrationNo.Init(udf, 0)
                                    SetControlNew(intLocationAdd, lblVisitorCarRegistrationNo, udfVisitorCarRegistrationNo, counter)
                                    _listOfControl.Add(udfVisitorCarRegistrationNo)
                                End If
                        End Select
                    Else 'custom udf
                        'For courier with pin we only display master udf this means custom udf will not display
                        If _couriermodewithpin = False Then
                            ' Custom fields take the reusable control and label at position
                            ' HostUDFCounter, so their order decides which pair each one gets.
                            Dim c As SolveZo.Common.UserDefinedFieldControl = GetUserFieldControl(HostUDFCounter)
                            c.Init(udf, _localSettings.LocationId)
                            ' Called after Init, since SetHostFilterCondition reads the control's
                            ' items and selected item.
                            SetHostFilterCondition(c)
                            Dim l As Label = GetUserFieldLabel(HostUDFCounter)
                            l.Text = udf.Name
                            HostUDFCounter += 1

                            ' An L1 field is not placed when the login-with-logo screen exists and
                            ' gives a non-empty default value. OrElse short-circuits, so that
                            ' default is read only when the screen is not Nothing. The control is
                            ' still added to the list below.
                            If udf.ID <> "L1" OrElse _LoginWithLogoUi Is Nothing OrElse _LoginWithLogoUi._Udfdefaultvalue = "" Then
                                SetControlNew(intLocationAdd, l, c, counter)
                            End If

                            _listOfControl.Add(c)
                        End If
                    End If
                    ' In default mode only the first matching field for each ordered ID is placed.
                    ' An ID repeated in the order list is handled again.
                    If mode = String.Empty Then
                        Exit For
                    End If
                End If
            Next udf

            ' In pin mode the inner loop has already covered the whole list, so one pass is
            ' enough.
            If mode = "pin" Then
                Exit For
                ' end the loop, if we only display pin
            End If

        Next fieldID

        HideFromStartUDF()
        ' The panel height is the final offset less 5; for example, an offset of 400 gives a 395
        ' pixel panel.
        pnlUDF.Height = intLocationAdd - 5
        lblMultiLoginText.BringToFront()
        picChkMultipleLogin.BringToFront()
        ' With multi-login the panel goes 5 pixels below the UDF panel, and the buttons go below
        ' the multi-login panel.
        If _isMultiLogin Then
            pnlMultiLogin.Location = New Point(pnlMultiLogin.Location.X, pnlUDF.Top + pnlUDF.Height + 5)
            ' The jumbo2 size puts the buttons right under the multi-login panel; other sizes
            ' leave a 25 pixel gap.
            If _localSettings.ControlSizeAtKiosk = SolveZo.BusinessObjects.SolveZoLocalSettings.ControlSize.jumbo2 Then
                btnAccept.Location = New System.Drawing.Point(btnAccept.Location.X, pnlMultiLogin.Top + pnlMultiLogin.Height)
                ' btnGetPinCode takes btnAccept's X as well as the same Y, so both share one
                ' position.
                btnGetPinCode.Location = New System.Drawing.Point(btnAccept.Location.X, pnlMultiLogin.Top + pnlMultiLogin.Height)
            Else
                btnAccept.Location = New System.Drawing.Point(btnAccept.Location.X, pnlMultiLogin.Top + pnlMultiLogin.Height + 25)
                btnGetPinCode.Location = New System.Drawing.Point(btnAccept.Location.X, pnlMultiLogin.Top + pnlMultiLogin.Height + 25)
            End If

        Else
            ' Without multi-login both buttons go 5 pixels under the UDF panel, at the multi-login
            ' panel's X. Example: panel top 100 and height 395 give Y 500.
            btnAccept.Location = New Point(pnlMultiLogin.Location.X, pnlUDF.Top + pnlUDF.Height + 5)
            btnGetPinCode.Location = New Point(pnlMultiLogin.Location.X, pnlUDF.Top + pnlUDF.Height + 5)
        End If
        ' Checkout, clear and back each copy the top just set on the previous button, so all line
        ' up with Accept.
        btnCheckout.Top = btnAccept.Top
        btnClearform.Top = btnCheckout.Top
        btnBack.Top = btnClearform.Top
    End Sub

    ''' <summary>
    ''' Links a dropdown field to the host name box when any of its list values carries host filter
    ''' conditions. The selected value's conditions go to txtHostName, a typed host that no longer
    ''' matches is cleared, and SetDefaultHostForUDF gets the combined condition.
    ''' _allowToSearchPicture ends true only when a list value is selected.
    ''' </summary>
    Private Sub SetHostFilterCondition(ByVal fieldControl As SolveZo.Common.UserDefinedFieldControl)
        ' Only DropDown style controls take part; other styles return before _IsUDFDefaultHost is
        ' reset.
        If fieldControl.DropDownStyle <> ComboBoxStyle.DropDown Then
            Exit Sub
        End If
        Dim hasFilterCondition As Boolean = False
        ' Reset on each call for a DropDown control, even when the method returns early below.
        _IsUDFDefaultHost = False

        ' Looks for any item with at least one host filter condition; a single one marks the field
        ' as host-filtering.
        For Each vli As Object In fieldControl.Items
            If TypeOf vli Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                Dim vlv As SolveZo.Common.UserDefinedFieldControl.VisualListValue = CType(vli, SolveZo.Common.UserDefinedFieldControl.VisualListValue)
                If vlv.ListValue.HostFilterConditionList.Count > 0 Then
                    hasFilterCondition = True
                    If _isSelectedFromPrebookDropdown = True Then
                        Exit For
                    End If

                    Exit For
                End If
            End If
        Next
        If hasFilterCondition = False Then
            Exit Sub
        End If

        ' With no selection the host box gets AddHostFilterConditionList(False) and picture search
        ' is turned off.
        If fieldControl.SelectedItem Is Nothing Then
            txtHostName.AddHostFilterConditionList(False)
            _allowToSearchPicture = False
            Exit Sub

        End If
        If fieldControl.SelectedItem Is Nothing = False Then
            If TypeOf fieldControl.SelectedItem Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                Dim vlv As SolveZo.Common.UserDefinedFieldControl.VisualListValue = CType(fieldControl.SelectedItem, SolveZo.Common.UserDefinedFieldControl.VisualListValue)
                ' The selected value's conditions are handed to the host box even when the list is
                ' empty.
                txtHostName.AddUDFHostFilterConditionList(vlv.ListValue.HostFilterConditionList)
                If vlv.ListValue.HostFilterConditionList.Count <> 0 Then
                    If txtHostName.BindingSource.DataSource IsNot Nothing Then
                        ' Filters host data on the currently typed name, with quotes doubled so an
                        ' apostrophe stays inside the quoted literal. If no row remains and the
                        ' host field is shown with the courier module off, the typed host is
                        ' cleared. The filter is then reset to empty.
                        txtHostName.ApplyFilter(String.Format("(fullname='{0}')", txtHostName.Text.Trim.Replace("'", "''")))
                        If txtHostName.BindingSource.Count = 0 AndAlso _localSettings.HideHostField = False AndAlso _localSettings.ActivateCourierSecurityModule = False Then
                            txtHostName.Text = String.Empty
                        End If
                        txtHostName.ApplyFilter("")
                    End If
                    If _localSettings.HideHostField = False Then
                        Dim condition As String = String.Empty

                        ' Joins the conditions. The first adds only GetCondition, and each later
                        ' one is prefixed by its own GetOperand, so the first row's operand is
                        ' never used. Example: rows A and B give " (" + cond(A) + op(B) + cond(B)
                        ' + ")".
                        For Each row As SolveZo.BusinessObjects.FilterCondition In vlv.ListValue.HostFilterConditionList
                            If condition = String.Empty Then
                                condition += GetCondition(row)

                            Else

                                condition += GetOperand(row) + GetCondition(row)
                            End If
                        Next

                        ' Nothing is sent to SetDefaultHostForUDF when the joined condition is
                        ' empty.
                        If condition <> String.Empty Then
                            condition = String.Format(" ({0})", condition)
                            SetDefaultHostForUDF(condition)
                        End If

                    End If

                Else

                    ' The selected value has no conditions, so a typed host is cleared under the
                    ' same hidden-field and courier rule.
                    If _localSettings.HideHostField = False AndAlso _localSettings.ActivateCourierSecurityModule = False Then
                        txtHostName.Text = String.Empty
                    End If
                End If
                ' Picture search is allowed only once a list value is selected.
                _allowToSearchPicture = True
            Else
                'host udf in default mode
                txtHostName.AddHostFilterConditionList(False)
                _allowToSearchPicture = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Places a label at the running offset with the input just under it, and advances the offset
    ''' ByRef past both. With the erase option on, it adds the erase helper to text inputs.
    ''' </summary>
    Private Sub SetControl(ByRef location As Integer, ByVal lbl As Label, ByVal con As Control, _
    ByVal tabIndex As Integer)

        lbl.Location = New Point(0, location)
        lbl.Width = pnlUDF.Width
        lbl.Visible = True

        lbl.Font = New Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)

        ' Advances past the label plus 5 plus ApartControl. Example: offset 0, label 20 and
        ' ApartControl 10 give 35.
        location += lbl.Height + 5 + _locationVisitorScreenSettings.ApartControl

        ' The input's top is the label's top plus its height minus 1 (19 in the example), so
        ' ApartControl ends up as space below the input.
        con.Location = New Point(0, location - 6 - _locationVisitorScreenSettings.ApartControl)

        ' Every input takes the prebooked dropdown's width, so the fields line up with it.
        con.Width = cbPrebookedVisitors.Width
        ' Height is one measured line of the visitor name font plus 8, whatever font the control
        ' uses; for example, an 18 pixel line gives 26.
        Dim sizeOfText As Size = TextRenderer.MeasureText("dummy", txtVisitorName.Font, New Size(Int32.MaxValue, Int32.MaxValue), TextFormatFlags.SingleLine)
        con.Height = sizeOfText.Height + 8
        con.TabIndex = tabIndex
        con.Visible = True
        con.BringToFront()
        ' The next label starts 13 plus ApartControl below this input's bottom. In the example the
        ' offset ends at 35 + 26 + 7 = 68.
        location = location + con.Height + 7
        ' Only TextBox controls and UDF controls bound to a UserDefinedTextField get AddBackspace;
        ' other field types are left as they are.
        If con IsNot Nothing AndAlso _localSettings.UseEraseClearBtn = True Then
            If TypeOf (con) Is TextBox Then
                AddBackspace(con)


            ElseIf TypeOf (con) Is SolveZo.Common.UserDefinedFieldControl Then

                Dim h As SolveZo.Common.UserDefinedFieldControl
                h = CType(con, SolveZo.Common.UserDefinedFieldControl)
                If TypeOf (h.Field) Is SolveZo.BusinessObjects.UserDefinedTextField Then
                    AddBackspace(con)
                End If

            End If
        End If

    End Sub

End Class
