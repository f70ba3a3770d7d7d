' Moves the user-defined and visitor field settings between GlobalSettings.UserDefinedFields and
' the page's controls. ShowSettings fills the controls and records the six custom names and active
' flags. It rebuilds the display order from the stored IDs and takes cloned value lists, then sets
' _initiated and calls SynchPage. SynchPage redraws the order and value lists and ties each custom
' field's controls to its active checkbox, but does nothing until _initiated is True.
' UpdateSettings writes everything back, calls UpdateUDFAllsettingText only when a recorded name
' or flag changed, and always resets the sync row version to zero.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.UserDefinedFieldSettings
Imports SolveZo.Common

Partial Public Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase

    Protected Overrides Sub ShowSettings()
        ' Cleared first so that any SynchPage call made while the controls below are being filled
        ' returns at once, before the order and value lists have been loaded.
        _initiated = False

        Dim settings As UserDefinedFieldSettings = GlobalSettings.UserDefinedFields
        chkActiveText1.Checked = settings.TextField1.Active
        chkActiveText2.Checked = settings.TextField2.Active
        chkActiveText3.Checked = settings.TextField3.Active
        chkActiveList1.Checked = settings.ListField1.Active
        chkActiveList2.Checked = settings.ListField2.Active
        chkActiveList3.Checked = settings.ListField3.Active

        chkVisitorTelephone.Checked = settings.VisitorTelephoneField1.Active
        chkVisitorCellPhone.Checked = settings.VisitorCellPhoneField2.Active
        chkVisitorEmail.Checked = settings.VisitorEmailField3.Active
        chkVisitorDescription.Checked = settings.VisitorDescriptionField4.Active
        chkVisitorDepartment.Checked = settings.VisitorDepartmentField5.Active
        chkVisitorLocation.Checked = settings.VisitorLocationField6.Active
        chkVisitorIDNumber.Checked = settings.VisitorIDNumberField7.Active
        chkVisitorCitizenship.Checked = settings.VisitorCitizenshipField8.Active
        chkVisitorCarRegistrationNo.Checked = settings.VisitorCarRegistrationNoField9.Active

        txtNameText1.Text = settings.TextField1.Name
        txtNameText2.Text = settings.TextField2.Name
        txtNameText3.Text = settings.TextField3.Name
        txtNameList1.Text = settings.ListField1.Name
        txtNameList2.Text = settings.ListField2.Name
        txtNameList3.Text = settings.ListField3.Name
        ' Taken after the text boxes and checkboxes are filled, so these hold exactly what the
        ' page first shows; UpdateSettings compares against them. The _oldchk... fields hold
        ' Booleans despite their names.
        _oldtxtf1name = txtNameText1.Text
        _oldtxtf2name = txtNameText2.Text
        _oldtxtf3name = txtNameText3.Text
        _oldlstf1name = txtNameList1.Text
        _oldlstf2name = txtNameList2.Text
        _oldlstf3name = txtNameList3.Text
        _oldchktxtf1name = chkActiveText1.Checked
        _oldchktxtf2name = chkActiveText2.Checked
        _oldchktxtf3name = chkActiveText3.Checked
        _oldchklstf1name = chkActiveList1.Checked
        _oldchklstf2name = chkActiveList2.Checked
        _oldchklstf3name = chkActiveList3.Checked
        ' Sets Name on each field returned by GetAllFields(True) whose ID is listed below, using
        ' localized sign-in labels. Fields with other IDs keep their names. The custom names were
        ' already copied into the text boxes above, so those boxes show the names from before this
        ' loop.
        For Each field As UserDefinedField In settings.GetAllFields(True)
            Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
            ' The F IDs get a "* " prefix before the label. For example, field "F2" becomes "* "
            ' followed by the company label. The V IDs get the bare label.
            Select Case field.ID
                Case "F1"
                    field.Name = "* " & strings.SignInUI_lblVisitorName
                Case "F2"
                    field.Name = "* " & strings.SignInUI_lblVisitorCompany
                Case "F3"
                    field.Name = "* " & strings.SignInUI_lblVisitorHost
                Case "V1"
                    field.Name = strings.SignInUI_lblTelephone
                Case "V2"
                    field.Name = strings.SignInUI_lblCellPhone
                Case "V3"
                    field.Name = strings.SignInUI_lblEmail
                Case "V4"
                    field.Name = strings.SignInUI_lblDescription
                Case "V5"
                    field.Name = strings.SignInUI_lblDepartment
                Case "V6"
                    field.Name = strings.SignInUI_lblLocation
                Case "V7"
                    field.Name = strings.EditVisitorUI_lblIDNumber
                Case "V8"
                    field.Name = strings.GeneralGlobalSettingsUI_lblCitizenship
                Case "V9"
                    field.Name = strings.EditVisitorUI_lblCarRegistrationNo
            End Select

            strings = Nothing

        Next


        ' Each visibility control is handed its field object here; UpdateSettings later calls
        ' UpdateFieldWithEditedValues on the same six controls.
        udfVisibilityText1.InitControl(settings.TextField1)
        udfVisibilityText2.InitControl(settings.TextField2)
        udfVisibilityText3.InitControl(settings.TextField3)

        udfVisibilityList1.InitControl(settings.ListField1)
        udfVisibilityList2.InitControl(settings.ListField2)
        udfVisibilityList3.InitControl(settings.ListField3)


        ' Rows A, B and C pair text field n with list field n: a suffix of 1 is the text field and
        ' 2 is the list field. The same pattern holds for the clear-field checkboxes further down.
        chkRequiredA1.Checked = settings.TextField1.IsRequried
        chkRequiredA2.Checked = settings.ListField1.IsRequried
        chkRequiredB1.Checked = settings.TextField2.IsRequried
        chkRequiredB2.Checked = settings.ListField2.IsRequried
        chkRequiredC1.Checked = settings.TextField3.IsRequried
        chkRequiredC2.Checked = settings.ListField3.IsRequried

        chkVisitorTelephoneIsMandatory.Checked = settings.VisitorTelephoneField1.IsRequried
        chkVisitorCellPhoneIsMandatory.Checked = settings.VisitorCellPhoneField2.IsRequried
        chkVisitorEmailIsMandatory.Checked = settings.VisitorEmailField3.IsRequried
        chkVisitorDescriptionIsMandatory.Checked = settings.VisitorDescriptionField4.IsRequried
        chkVisitorDepartmentIsMandatory.Checked = settings.VisitorDepartmentField5.IsRequried
        chkVisitorLocationIsMandatory.Checked = settings.VisitorLocationField6.IsRequried
        chkVisitorIDNumberIsMandatory.Checked = settings.VisitorIDNumberField7.IsRequried
        chkVisitorCitizenshipIsMandatory.Checked = settings.VisitorCitizenshipField8.IsRequried
        chkVisitorCarRegistrationNoIsMandatory.Checked = settings.VisitorCarRegistrationNoField9.IsRequried

        ' The input mask and output format exist only on the ID number field, so only that field
        ' is read here.
        txtInputMask.Text = settings.VisitorIDNumberField7.IdInputMaskFormat
        txtOutput.Text = settings.VisitorIDNumberField7.IdOutputFormat


        chkClearFieldA1.Checked = settings.TextField1.IsClearField
        chkClearFieldB1.Checked = settings.TextField2.IsClearField
        chkClearFieldC1.Checked = settings.TextField3.IsClearField

        chkClearFieldA2.Checked = settings.ListField1.IsClearField
        chkClearFieldB2.Checked = settings.ListField2.IsClearField
        chkClearFieldC2.Checked = settings.ListField3.IsClearField

        ' Rebuilds the display order from the stored ID list, in stored order. A stored ID with no
        ' matching field adds nothing, and a repeated ID adds its field again. If the resulting
        ' count differs from the active count, the first SynchOrderList call replaces this order.
        _currentOrderList.Clear()
        For Each fieldId As String In settings.FieldOrderIDList
            For Each field As UserDefinedField In settings.GetAllFields(True)
                ' Compared in lower case, so a stored "v3" still matches a field with ID "V3".
                If field.ID.ToLower() = fieldId.ToLower() Then
                    Me._currentOrderList.Add(field)
                End If
            Next
        Next

        settings = Nothing

        Dim udfsettings As UserDefinedFieldSettings = GlobalSettings.UserDefinedFields
        ' The page works on the objects returned by Clone, held in _currentList1 to _currentList3.
        ' UpdateSettings assigns them back to the list fields only on save.
        Me._currentList1 = udfsettings.ListField1.List.Clone()
        Me._currentList2 = udfsettings.ListField2.List.Clone()
        Me._currentList3 = udfsettings.ListField3.List.Clone()
        udfsettings = Nothing
        ' Set only after every piece of state above is loaded, so the following SynchPage call is
        ' the first one that does any work.
        Me._initiated = True

        SynchPage()
    End Sub

    ''' <summary>
    ''' Includes the two fixed fields. The result therefore ranges from 2, when no checkbox is
    ''' ticked, to 17, when all six custom and nine visitor boxes are ticked.
    ''' </summary>
    Private Function GetSelectedActiveCount() As Integer
        Return GetSelectedActiveFields().Count
    End Function

    ''' <summary>
    ''' Built from the current checkbox states rather than the saved Active flags, so it reflects
    ''' unsaved edits. FixedField1 and FixedField3 always come first. The checked text fields, list
    ''' fields and visitor fields follow in that fixed order, which becomes the default display
    ''' order whenever SynchOrderList resets.
    ''' </summary>
    Private Function GetSelectedActiveFields() As List(Of UserDefinedField)
        Dim list As New List(Of UserDefinedField)
        Dim settings As UserDefinedFieldSettings = GlobalSettings.UserDefinedFields

        list.Add(settings.FixedField1)
        list.Add(settings.FixedField3)

        If chkActiveText1.Checked Then list.Add(settings.TextField1)
        If chkActiveText2.Checked Then list.Add(settings.TextField2)
        If chkActiveText3.Checked Then list.Add(settings.TextField3)
        If chkActiveList1.Checked Then list.Add(settings.ListField1)
        If chkActiveList2.Checked Then list.Add(settings.ListField2)
        If chkActiveList3.Checked Then list.Add(settings.ListField3)

        If chkVisitorTelephone.Checked Then list.Add(settings.VisitorTelephoneField1)
        If chkVisitorCellPhone.Checked Then list.Add(settings.VisitorCellPhoneField2)
        If chkVisitorEmail.Checked Then list.Add(settings.VisitorEmailField3)
        If chkVisitorDescription.Checked Then list.Add(settings.VisitorDescriptionField4)
        If chkVisitorDepartment.Checked Then list.Add(settings.VisitorDepartmentField5)
        If chkVisitorLocation.Checked Then list.Add(settings.VisitorLocationField6)
        If chkVisitorIDNumber.Checked Then list.Add(settings.VisitorIDNumberField7)
        If chkVisitorCitizenship.Checked Then list.Add(settings.VisitorCitizenshipField8)
        If chkVisitorCarRegistrationNo.Checked Then list.Add(settings.VisitorCarRegistrationNoField9)

        settings = Nothing
        Return list
    End Function

    Private Sub SynchPage()
        ' Returns without touching any control until ShowSettings has finished loading the order
        ' and value lists.
        If Not _initiated Then Return

        ' Both lists are redrawn from the page's working state on every call, before the enabled
        ' states are applied.
        SynchOrderList()
        SynchValueLists()

        ' Every control belonging to a custom field follows that field's active checkbox. The
        ' visitor field checkboxes have no dependent controls in this method.
        txtNameText1.Enabled = chkActiveText1.Checked
        txtNameText2.Enabled = chkActiveText2.Checked
        txtNameText3.Enabled = chkActiveText3.Checked

        txtNameList1.Enabled = chkActiveList1.Checked
        txtNameList2.Enabled = chkActiveList2.Checked
        txtNameList3.Enabled = chkActiveList3.Checked

        btnUserDefinedtextField1AllowedLocation.Enabled = chkActiveText1.Checked
        btnUserDefinedtextField2AllowedLocation.Enabled = chkActiveText2.Checked
        btnUserDefinedtextField3AllowedLocation.Enabled = chkActiveText3.Checked
        btnUserDefinedListField1AllowedLocation.Enabled = chkActiveList1.Checked
        btnUserDefinedListField2AllowedLocation.Enabled = chkActiveList2.Checked
        btnUserDefinedListField3AllowedLocation.Enabled = chkActiveList3.Checked

        chkClearFieldA1.Enabled = chkActiveText1.Checked
        chkClearFieldB1.Enabled = chkActiveText2.Checked
        chkClearFieldC1.Enabled = chkActiveText3.Checked

        chkClearFieldA2.Enabled = chkActiveList1.Checked
        chkClearFieldB2.Enabled = chkActiveList2.Checked
        chkClearFieldC2.Enabled = chkActiveList3.Checked

        chkRequiredA1.Enabled = chkActiveText1.Checked
        chkRequiredB1.Enabled = chkActiveText2.Checked
        chkRequiredC1.Enabled = chkActiveText3.Checked

        chkRequiredA2.Enabled = chkActiveList1.Checked
        chkRequiredB2.Enabled = chkActiveList2.Checked
        chkRequiredC2.Enabled = chkActiveList3.Checked

        ' EnableList changes the back colour as well as Enabled, so an inactive value list also
        ' looks greyed.
        EnableList(lstValues1, chkActiveList1.Checked)
        EnableList(lstValues2, chkActiveList2.Checked)
        EnableList(lstValues3, chkActiveList3.Checked)

        btnValueAdd1.Enabled = chkActiveList1.Checked
        btnValueDel1.Enabled = chkActiveList1.Checked
        btnValueEdit1.Enabled = chkActiveList1.Checked

        btnValueAdd2.Enabled = chkActiveList2.Checked
        btnValueDel2.Enabled = chkActiveList2.Checked
        btnValueEdit2.Enabled = chkActiveList2.Checked

        btnValueAdd3.Enabled = chkActiveList3.Checked
        btnValueDel3.Enabled = chkActiveList3.Checked
        btnValueEdit3.Enabled = chkActiveList3.Checked

        ' The visibility controls are enabled through their own SetEnabled method, with the same
        ' active flags as the other controls for each field.
        udfVisibilityText1.SetEnabled(chkActiveText1.Checked)
        udfVisibilityText2.SetEnabled(chkActiveText2.Checked)
        udfVisibilityText3.SetEnabled(chkActiveText3.Checked)

        udfVisibilityList1.SetEnabled(chkActiveList1.Checked)
        udfVisibilityList2.SetEnabled(chkActiveList2.Checked)
        udfVisibilityList3.SetEnabled(chkActiveList3.Checked)
    End Sub

    Private Sub SynchValueLists()
        Me.SynchValueList(Me.lstValues1, Me._currentList1)
        Me.SynchValueList(Me.lstValues2, Me._currentList2)
        Me.SynchValueList(Me.lstValues3, Me._currentList3)
    End Sub

    ''' <summary>
    ''' Clears and refills the box from the working list. Only values with Visible True are added,
    ''' and hidden values stay in the list object that UpdateSettings saves. The box holds the value
    ''' objects themselves, so their text comes from ToString.
    ''' </summary>
    Private Sub SynchValueList(ByVal listcontrol As ListBox, ByVal list As UserDefinedList)
        listcontrol.Items.Clear()
        For Each value As UserDefinedListValue In list.Values
            If value.Visible Then listcontrol.Items.Add(value)
        Next
    End Sub

    Private Sub EnableList(ByVal lst As ListBox, ByVal value As Boolean)
        lst.Enabled = value
        If value Then
            ' Enabled lists get the normal window colour; disabled ones get the control colour.
            lst.BackColor = SystemColors.Window
        Else
            lst.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' Keeps the user's arrangement only while its length equals the active count. For example,
    ''' with 5 fields ordered and ListField2 then ticked, the count of 6 no longer matches 5. The
    ''' order resets to the GetSelectedActiveFields sequence: FixedField1, FixedField3, then the
    ''' checked fields.
    ''' </summary>
    Private Sub SynchOrderList()
        Dim activeList As List(Of UserDefinedField) = GetSelectedActiveFields()

        ' The box is always cleared and refilled from _currentOrderList, so the list and the box
        ' show the same entries.
        lstFieldOrder.Items.Clear()
        If _currentOrderList.Count <> activeList.Count Then
            Me._currentOrderList.Clear()
            Me._currentOrderList.AddRange(activeList)
        End If


        For Each field As UserDefinedField In _currentOrderList
            lstFieldOrder.Items.Add(field)
        Next
    End Sub

    ''' <summary>
    ''' Copies every control value back onto the shared settings object. The order of the steps up
    ''' to the FieldOrderIDList rewrite does not matter, because each step writes a different
    ''' property.
    ''' </summary>
    Protected Overrides Sub UpdateSettings()
        Dim settings As UserDefinedFieldSettings = GlobalSettings.UserDefinedFields

        settings.TextField1.Active = chkActiveText1.Checked
        settings.TextField2.Active = chkActiveText2.Checked
        settings.TextField3.Active = chkActiveText3.Checked
        settings.ListField1.Active = chkActiveList1.Checked
        settings.ListField2.Active = chkActiveList2.Checked
        settings.ListField3.Active = chkActiveList3.Checked

        settings.VisitorTelephoneField1.Active = chkVisitorTelephone.Checked
        settings.VisitorCellPhoneField2.Active = chkVisitorCellPhone.Checked
        settings.VisitorEmailField3.Active = chkVisitorEmail.Checked
        settings.VisitorDescriptionField4.Active = chkVisitorDescription.Checked
        settings.VisitorDepartmentField5.Active = chkVisitorDepartment.Checked
        settings.VisitorLocationField6.Active = chkVisitorLocation.Checked
        settings.VisitorIDNumberField7.Active = chkVisitorIDNumber.Checked
        settings.VisitorCitizenshipField8.Active = chkVisitorCitizenship.Checked
        settings.VisitorCarRegistrationNoField9.Active = chkVisitorCarRegistrationNo.Checked

        ' Names are written even for inactive fields, because the text boxes keep their text while
        ' disabled.
        settings.TextField1.Name = txtNameText1.Text
        settings.TextField2.Name = txtNameText2.Text
        settings.TextField3.Name = txtNameText3.Text
        settings.ListField1.Name = txtNameList1.Text
        settings.ListField2.Name = txtNameList2.Text
        settings.ListField3.Name = txtNameList3.Text

        ' Assigns the working lists taken in ShowSettings, including any values added, edited or
        ' hidden on the page.
        settings.ListField1.List = _currentList1
        settings.ListField2.List = _currentList2
        settings.ListField3.List = _currentList3

        settings.TextField1.IsRequried = chkRequiredA1.Checked
        settings.ListField1.IsRequried = chkRequiredA2.Checked
        settings.TextField2.IsRequried = chkRequiredB1.Checked
        settings.ListField2.IsRequried = chkRequiredB2.Checked
        settings.TextField3.IsRequried = chkRequiredC1.Checked
        settings.ListField3.IsRequried = chkRequiredC2.Checked

        settings.VisitorTelephoneField1.IsRequried = chkVisitorTelephoneIsMandatory.Checked
        settings.VisitorCellPhoneField2.IsRequried = chkVisitorCellPhoneIsMandatory.Checked
        settings.VisitorEmailField3.IsRequried = chkVisitorEmailIsMandatory.Checked
        settings.VisitorDescriptionField4.IsRequried = chkVisitorDescriptionIsMandatory.Checked
        settings.VisitorDepartmentField5.IsRequried = chkVisitorDepartmentIsMandatory.Checked
        settings.VisitorLocationField6.IsRequried = chkVisitorLocationIsMandatory.Checked
        settings.VisitorIDNumberField7.IsRequried = chkVisitorIDNumberIsMandatory.Checked
        settings.VisitorCitizenshipField8.IsRequried = chkVisitorCitizenshipIsMandatory.Checked
        settings.VisitorCarRegistrationNoField9.IsRequried = chkVisitorCarRegistrationNoIsMandatory.Checked

        settings.VisitorIDNumberField7.IdInputMaskFormat = txtInputMask.Text
        settings.VisitorIDNumberField7.IdOutputFormat = txtOutput.Text

        settings.TextField1.IsClearField = chkClearFieldA1.Checked
        settings.TextField2.IsClearField = chkClearFieldB1.Checked
        settings.TextField3.IsClearField = chkClearFieldC1.Checked

        settings.ListField1.IsClearField = chkClearFieldA2.Checked
        settings.ListField2.IsClearField = chkClearFieldB2.Checked
        settings.ListField3.IsClearField = chkClearFieldC2.Checked


        ' Each visibility control writes its edits into the field object it was given by
        ' InitControl in ShowSettings.
        udfVisibilityText1.UpdateFieldWithEditedValues()
        udfVisibilityText2.UpdateFieldWithEditedValues()
        udfVisibilityText3.UpdateFieldWithEditedValues()

        udfVisibilityList1.UpdateFieldWithEditedValues()
        udfVisibilityList2.UpdateFieldWithEditedValues()
        udfVisibilityList3.UpdateFieldWithEditedValues()

        ' Cleared before refilling, so the stored list holds exactly the IDs now shown, in the
        ' box's order.
        settings.FieldOrderIDList.Clear()
        For Each field As UserDefinedField In _currentOrderList
            settings.FieldOrderIDList.Add(field.ID)
        Next

        settings = Nothing

        ' Runs UpdateUDFAllsettingText only when one of the six custom names or active flags
        ' differs from the values recorded in ShowSettings. Changes to the required, clear-field,
        ' visitor, value list or order settings alone do not trigger it.
        If Not (_oldtxtf1name = txtNameText1.Text) OrElse Not (_oldtxtf2name = txtNameText2.Text) OrElse Not (_oldtxtf3name = txtNameText3.Text) OrElse Not (_oldlstf1name = txtNameList1.Text) OrElse Not (_oldlstf2name = txtNameList2.Text) OrElse Not (_oldlstf3name = txtNameList3.Text) OrElse Not (_oldchktxtf1name = chkActiveText1.Checked) OrElse Not (_oldchktxtf2name = chkActiveText2.Checked) OrElse Not (_oldchktxtf3name = chkActiveText3.Checked) OrElse Not (_oldchklstf1name = chkActiveList1.Checked) OrElse Not (_oldchklstf2name = chkActiveList2.Checked) OrElse Not (_oldchklstf3name = chkActiveList3.Checked) Then
            UpdateUDFAllsettingText()
        End If
        ' When any udf settings are made we want to resync epfc
        GlobalSettings.SyncRowVersion = 0
        ' Runs on every save, even when nothing changed. The in-memory value and the value passed
        ' to the business service are both 0.
        SolveZo.BusinessServices.BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)

    End Sub

End Class
