' Handles the user-defined-field part of a settings page. Checkbox and name-textbox events update
' the UserDefinedField objects taken from GlobalSettings.UserDefinedFields and the shared
' _currentOrderList, then call SynchPage. The list-value buttons open an AddUserDefinedListValueUI
' dialog to add or edit UserDefinedListValue entries, or hide the selected one, then refresh
' through SynchValueLists or SynchPage. The up and down buttons rebuild _currentOrderList with the
' selected field swapped with its neighbour. GetLoginMsgAtKioskSetting rewrites the #Name#
' placeholders in each kiosk login message from the saved old names to the current names. The
' checkbox and name handlers act only once _initiated is set.
Partial Public Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase


    ''' <summary>
    ''' Rewrites each field's placeholder in all eleven language messages. The placeholder is the
    ''' field's name with every space removed, wrapped in '#'. The old name comes from the matching
    ''' _old...name field and the new one from the name textbox. If the field's active checkbox is
    ''' unchecked, the placeholder is replaced with an empty string, which removes it from the text.
    ''' Example: old name "Car Reg" and new name "Plate No" turn "#CarReg#" into "#PlateNo#", or
    ''' into nothing when unchecked. The passes run one after another, so text written by an earlier
    ''' pass can be matched again by a later one.
    ''' </summary>
    Private Function GetLoginMsgAtKioskSetting(ByVal objSetting As BusinessObjects.LoginMsgAtKioskSetting) As BusinessObjects.LoginMsgAtKioskSetting
        ' Text field 1: the same substitution is applied to every language property, and
        ' String.Replace replaces every occurrence in the message, not just the first.
        objSetting.MsgTextAtKioskEng = objSetting.MsgTextAtKioskEng.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskAus = objSetting.MsgTextAtKioskAus.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskSwe = objSetting.MsgTextAtKioskSwe.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskNor = objSetting.MsgTextAtKioskNor.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskDen = objSetting.MsgTextAtKioskDen.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskGer = objSetting.MsgTextAtKioskGer.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskPol = objSetting.MsgTextAtKioskPol.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskFin = objSetting.MsgTextAtKioskFin.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskLat = objSetting.MsgTextAtKioskLat.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskEst = objSetting.MsgTextAtKioskEst.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskItl = objSetting.MsgTextAtKioskItl.Replace("#" & _oldtxtf1name.Replace(" ", "") & "#", If(chkActiveText1.Checked, "#" & txtNameText1.Text.Replace(" ", "") & "#", ""))

        ' Text field 2, using _oldtxtf2name, chkActiveText2 and txtNameText2 in the same pattern.
        objSetting.MsgTextAtKioskEng = objSetting.MsgTextAtKioskEng.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskAus = objSetting.MsgTextAtKioskAus.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskSwe = objSetting.MsgTextAtKioskSwe.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskNor = objSetting.MsgTextAtKioskNor.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskDen = objSetting.MsgTextAtKioskDen.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskGer = objSetting.MsgTextAtKioskGer.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskPol = objSetting.MsgTextAtKioskPol.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskFin = objSetting.MsgTextAtKioskFin.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskLat = objSetting.MsgTextAtKioskLat.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskEst = objSetting.MsgTextAtKioskEst.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskItl = objSetting.MsgTextAtKioskItl.Replace("#" & _oldtxtf2name.Replace(" ", "") & "#", If(chkActiveText2.Checked, "#" & txtNameText2.Text.Replace(" ", "") & "#", ""))

        ' Text field 3, using _oldtxtf3name, chkActiveText3 and txtNameText3.
        objSetting.MsgTextAtKioskEng = objSetting.MsgTextAtKioskEng.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskAus = objSetting.MsgTextAtKioskAus.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskSwe = objSetting.MsgTextAtKioskSwe.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskNor = objSetting.MsgTextAtKioskNor.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskDen = objSetting.MsgTextAtKioskDen.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskGer = objSetting.MsgTextAtKioskGer.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskPol = objSetting.MsgTextAtKioskPol.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskFin = objSetting.MsgTextAtKioskFin.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskLat = objSetting.MsgTextAtKioskLat.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskEst = objSetting.MsgTextAtKioskEst.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskItl = objSetting.MsgTextAtKioskItl.Replace("#" & _oldtxtf3name.Replace(" ", "") & "#", If(chkActiveText3.Checked, "#" & txtNameText3.Text.Replace(" ", "") & "#", ""))

        ' List field 1. List fields use the same #Name# placeholder form as text fields, with
        ' their names taken from the txtNameList textboxes.
        objSetting.MsgTextAtKioskEng = objSetting.MsgTextAtKioskEng.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskAus = objSetting.MsgTextAtKioskAus.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskSwe = objSetting.MsgTextAtKioskSwe.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskNor = objSetting.MsgTextAtKioskNor.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskDen = objSetting.MsgTextAtKioskDen.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskGer = objSetting.MsgTextAtKioskGer.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskPol = objSetting.MsgTextAtKioskPol.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskFin = objSetting.MsgTextAtKioskFin.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskLat = objSetting.MsgTextAtKioskLat.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskEst = objSetting.MsgTextAtKioskEst.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskItl = objSetting.MsgTextAtKioskItl.Replace("#" & _oldlstf1name.Replace(" ", "") & "#", If(chkActiveList1.Checked, "#" & txtNameList1.Text.Replace(" ", "") & "#", ""))

        ' List field 2, using _oldlstf2name, chkActiveList2 and txtNameList2.
        objSetting.MsgTextAtKioskEng = objSetting.MsgTextAtKioskEng.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskAus = objSetting.MsgTextAtKioskAus.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskSwe = objSetting.MsgTextAtKioskSwe.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskNor = objSetting.MsgTextAtKioskNor.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskDen = objSetting.MsgTextAtKioskDen.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskGer = objSetting.MsgTextAtKioskGer.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskPol = objSetting.MsgTextAtKioskPol.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskFin = objSetting.MsgTextAtKioskFin.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskLat = objSetting.MsgTextAtKioskLat.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskEst = objSetting.MsgTextAtKioskEst.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskItl = objSetting.MsgTextAtKioskItl.Replace("#" & _oldlstf2name.Replace(" ", "") & "#", If(chkActiveList2.Checked, "#" & txtNameList2.Text.Replace(" ", "") & "#", ""))

        ' List field 3, the last of the six passes.
        objSetting.MsgTextAtKioskEng = objSetting.MsgTextAtKioskEng.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskAus = objSetting.MsgTextAtKioskAus.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskSwe = objSetting.MsgTextAtKioskSwe.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskNor = objSetting.MsgTextAtKioskNor.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskDen = objSetting.MsgTextAtKioskDen.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskGer = objSetting.MsgTextAtKioskGer.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskPol = objSetting.MsgTextAtKioskPol.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskFin = objSetting.MsgTextAtKioskFin.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskLat = objSetting.MsgTextAtKioskLat.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskEst = objSetting.MsgTextAtKioskEst.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        objSetting.MsgTextAtKioskItl = objSetting.MsgTextAtKioskItl.Replace("#" & _oldlstf3name.Replace(" ", "") & "#", If(chkActiveList3.Checked, "#" & txtNameList3.Text.Replace(" ", "") & "#", ""))
        ' The setting object passed in is changed in place and the same instance is returned.
        Return objSetting
    End Function

    ''' <summary>
    ''' Keeps _currentOrderList in step with the active checkboxes. A checked field is appended at
    ''' the end of the order and an unchecked one is removed. The page is then resynchronised.
    ''' Nothing happens before _initiated is set, so checkbox changes made while the page is being
    ''' filled do not touch the order list.
    ''' </summary>
    Private Sub HandleCheckedChange(ByVal chk As CheckBox)
        If _initiated Then
            ' GetCheckboxField returns Nothing for a checkbox it does not know. Every checkbox
            ' wired to ActiveCheckedChanged has a case there, and a checkbox newly added to that
            ' Handles clause needs one too.
            Dim udf As BusinessObjects.UserDefinedField = GetCheckboxField(chk)
            ' List(Of T).Add does not check for duplicates, and Remove drops only the first match,
            ' doing nothing if the field is absent. The list therefore stays consistent only while
            ' each check is paired with a later uncheck.
            If chk.Checked Then
                ' Need to add to order list
                _currentOrderList.Add(udf)
            Else
                ' Need to remove from order list
                _currentOrderList.Remove(udf)
            End If

            ' The order list is changed first, so SynchPage runs against the updated list.
            SynchPage()
        End If
    End Sub

    ''' <summary>
    ''' Maps a checkbox to its field by reference identity (Is), not by name or text. Select Case
    ''' True tests the cases from top to bottom and returns on the first one that is True. Any other
    ''' checkbox gives Nothing.
    ''' </summary>
    Private Function GetCheckboxField(ByVal chk As CheckBox) As BusinessObjects.UserDefinedField
        Dim settings As BusinessObjects.UserDefinedFieldSettings = GlobalSettings.UserDefinedFields
        Select Case True
            Case chk Is chkActiveText1
                Return settings.TextField1
            Case chk Is chkActiveText2
                Return settings.TextField2
            Case chk Is chkActiveText3
                Return settings.TextField3
            Case chk Is chkActiveList1
                Return settings.ListField1
            Case chk Is chkActiveList2
                Return settings.ListField2
            Case chk Is chkActiveList3
                Return settings.ListField3

            ' The visitor checkboxes map to the fixed visitor fields. They have no case in
            ' GetTextboxField, so they can be switched on and off here but never renamed.
            Case chk Is chkVisitorTelephone
                Return settings.VisitorTelephoneField1
            Case chk Is chkVisitorCellPhone
                Return settings.VisitorCellPhoneField2
            Case chk Is chkVisitorEmail
                Return settings.VisitorEmailField3
            Case chk Is chkVisitorDescription
                Return settings.VisitorDescriptionField4
            Case chk Is chkVisitorDepartment
                Return settings.VisitorDepartmentField5
            Case chk Is chkVisitorLocation
                Return settings.VisitorLocationField6
            Case chk Is chkVisitorIDNumber
                Return settings.VisitorIDNumberField7
            Case chk Is chkVisitorCitizenship
                Return settings.VisitorCitizenshipField8
            Case chk Is chkVisitorCarRegistrationNo
                Return settings.VisitorCarRegistrationNoField9

            ' Returns Nothing when the checkbox is not one of the fields above.
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Maps only the six renamable fields (three text and three list) from their name textboxes,
    ''' again by reference identity.
    ''' </summary>
    Private Function GetTextboxField(ByVal txt As TextBox) As BusinessObjects.UserDefinedField
        Dim settings As BusinessObjects.UserDefinedFieldSettings = GlobalSettings.UserDefinedFields
        Select Case True
            Case txt Is txtNameText1
                Return settings.TextField1
            Case txt Is txtNameText2
                Return settings.TextField2
            Case txt Is txtNameText3
                Return settings.TextField3
            Case txt Is txtNameList1
                Return settings.ListField1
            Case txt Is txtNameList2
                Return settings.ListField2
            Case txt Is txtNameList3
                Return settings.ListField3
            ' HandleNameChange uses the result without a Nothing check, so only the six textboxes
            ' listed here may be wired to NameTextChanged.
            Case Else
                Return Nothing
        End Select
    End Function

    ' Handle checkbox checked change events
    Private Sub ActiveCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiveText1.CheckedChanged, chkActiveText2.CheckedChanged, chkActiveText3.CheckedChanged, chkActiveList3.CheckedChanged, chkActiveList2.CheckedChanged, chkActiveList1.CheckedChanged, chkVisitorLocation.CheckedChanged, chkVisitorDepartment.CheckedChanged, chkVisitorDescription.CheckedChanged, chkVisitorEmail.CheckedChanged, chkVisitorCellPhone.CheckedChanged, chkVisitorTelephone.CheckedChanged, chkVisitorIDNumber.CheckedChanged, chkVisitorCitizenship.CheckedChanged, chkVisitorCarRegistrationNo.CheckedChanged
        ' Every sender in the Handles list is a CheckBox, so the cast always succeeds.
        HandleCheckedChange(CType(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' Copies the textbox text, spaces included, straight into the field's Name on every keystroke
    ''' and resyncs the page each time. Spaces are stripped only when GetLoginMsgAtKioskSetting
    ''' builds placeholders. The change is ignored until _initiated is set.
    ''' </summary>
    Private Sub HandleNameChange(ByVal txt As TextBox)
        If _initiated Then
            Dim udf As BusinessObjects.UserDefinedField = GetTextboxField(txt)
            ' Writes into the shared field object held by GlobalSettings.UserDefinedFields, so the
            ' new name is seen wherever that object is used.
            udf.Name = txt.Text
            SynchPage()
        End If
    End Sub

    Private Sub NameTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameText1.TextChanged, txtNameText2.TextChanged, txtNameText3.TextChanged, txtNameList3.TextChanged, txtNameList2.TextChanged, txtNameList1.TextChanged
        ' The sender is always one of the six name textboxes, which GetTextboxField can map.
        HandleNameChange(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' List 1 is the only list that passes enableSurvey True and the id "L1". In AddValue and
    ''' EditValue, that id also turns on the location, logo, door-relay and access-group options.
    ''' </summary>
    Private Sub btnValueAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueAdd1.Click
        AddValue(_currentList1, True, "L1")
    End Sub

    Private Sub btnValueEdit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueEdit1.Click
        ' Edits the value selected in lstValues1. The call does nothing when no value is selected.
        EditValue(lstValues1, True, "L1")
    End Sub

    Private Sub btnValueDel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueDel1.Click
        ' Hides the value selected in list 1 rather than removing it.
        DeleteValue(lstValues1)
    End Sub

    Private Sub btnValueAdd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueAdd2.Click
        ' Lists 2 and 3 pass enableSurvey False, so the dialog's survey option is never set for
        ' them.
        AddValue(_currentList2, False, "L2")
    End Sub

    Private Sub btnValueEdit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueEdit2.Click
        EditValue(lstValues2, False, "L2")
    End Sub

    Private Sub btnValueDel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueDel2.Click
        DeleteValue(lstValues2)
    End Sub

    Private Sub btnValueAdd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueAdd3.Click
        ' List 3 follows the same add, edit and delete pattern as list 2, using "L3".
        AddValue(_currentList3, False, "L3")
    End Sub

    Private Sub btnValueEdit3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueEdit3.Click
        EditValue(lstValues3, False, "L3")
    End Sub

    Private Sub btnValueDel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueDel3.Click
        DeleteValue(lstValues3)
    End Sub


#Region "Helper"

    ''' <summary>
    ''' Clears the default flag on the list's values so that only one visible default remains.
    ''' Hidden (deleted) values are skipped and keep their flag.
    ''' </summary>
    Private Sub ClearDefaultValue(ByVal lst As BusinessObjects.UserDefinedList)
        For Each lstVal As BusinessObjects.UserDefinedListValue In lst.Values
            If lstVal.IsDefalutValue AndAlso lstVal.Visible Then
                lstVal.IsDefalutValue = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does the same as the overload above, but walks the items shown in a ListBox. Every item must
    ''' be a UserDefinedListValue, or CType throws InvalidCastException.
    ''' </summary>
    Private Sub ClearDefaultValue(ByVal lc As ListBox)
        For Each item As Object In lc.Items
            Dim listValue As BusinessObjects.UserDefinedListValue = CType(item, BusinessObjects.UserDefinedListValue)
            If listValue.IsDefalutValue AndAlso listValue.Visible Then
                listValue.IsDefalutValue = False
            End If
        Next
    End Sub


    ''' <summary>
    ''' Collects a new list value through the dialog in "add" mode. It appends the value to
    ''' lst.Values only when the user confirms with non-empty text.
    ''' </summary>
    Private Sub AddValue(ByVal lst As BusinessObjects.UserDefinedList, ByVal enableSurvey As Boolean, ByVal udfID As String)
        Dim addListValueUi As New AddUserDefinedListValueUI(udfID, "add")

        With addListValueUi
            .InputText = String.Empty
            ' For a survey-enabled list, a new value starts with the survey turned off. For other
            ' lists EnableSurvey is not called at all.
            If enableSurvey Then
                .EnableSurvey(False)
            End If
            ' New values start with badge and wifi-badge printing turned on and are not the
            ' default value.
            .EnablePrintBadge(True)
            .EnablePrintWifiBadge(True)
            .EnableDefaultValueInListbox(False)
            .LoadBadges()

            ' List 1 only: the location selector is preset to this installation's LocationId,
            ' while the set-to-location option starts off.
            If udfID = "L1" Then
                .LoadLocation()
                .EnableIsSetVisitorToLocation(False)
                .SetVisitorToLocation(ManagerApplication.Singleton.LocalSettings.LocationId)
                .cmbLocation.Visible = True
                .imgLOGO.Visible = True
                ' The relay list is loaded only when the web door opener is enabled. The relay
                ' combo is enabled only while the door-relay checkbox is ticked.
                If ManagerApplication.Singleton.LocalSettings.DoorOpnerWEB.IsEnable Then
                    .LoadRelayList()
                    .cmbRelayName.Visible = True
                    .EnableIsSetDoorRelayIp(False)
                    .cmbRelayName.Enabled = .chkDoorRelaySignal.Checked
                End If

            End If
            ' Runs for every list, so the location combo is enabled only while its checkbox is
            ' ticked, even when the combo is not visible.
            .cmbLocation.Enabled = .chkSetVisitortToLocation.Checked

            ' Access groups are offered only for list 1, when passage integration is on, the model
            ' is RCO and the RCO HTTP setting is enabled. The same test is used in
            ' EditValue.
            If (ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = BusinessObjects.PassageSystemSettings.PassageSystemModelTypes.Rco AndAlso ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable) AndAlso udfID = "L1" Then
                .lblAccessgroupVisitor.Visible = True
                .cmbAccessGroupVisitor.Visible = True
                .LoadAccessgroup()
            End If


            ' A fresh value object is given to the dialog before it is shown and read back after
            ' it closes.
            .UserDefinedListValue = New BusinessObjects.UserDefinedListValue()

            Dim result As DialogResult = .ShowDialog()
            ' Cancel, or OK with empty text, leaves the new object unused, and nothing is added.
            If result = System.Windows.Forms.DialogResult.OK AndAlso .InputText <> String.Empty Then
                ' The new value is not in lst.Values yet, so ClearDefaultValue resets only the
                ' older values. The flag is then set again so that the new value is the single
                ' default.
                If .UserDefinedListValue.IsDefalutValue Then
                    ClearDefaultValue(lst)
                    .UserDefinedListValue.IsDefalutValue = True
                End If
                ' Added only after the old defaults are cleared, so at most one visible value is
                ' marked default.
                lst.Values.Add(.UserDefinedListValue)
                ' SynchValueLists is called after the change, so the value lists are refreshed
                ' with the new entry.
                SynchValueLists()

            End If
        End With
    End Sub


    ''' <summary>
    ''' Opens the dialog in "edit" mode for the selected value and fills each option from that
    ''' value. The call does nothing when nothing is selected.
    ''' </summary>
    Private Sub EditValue(ByVal lc As ListBox, ByVal enableSurvey As Boolean, ByVal udfID As String)
        If Not lc.SelectedItem Is Nothing Then
            Dim editListValueUi As New AddUserDefinedListValueUI(udfID, "edit")

            ' The ListBox items are the UserDefinedListValue objects themselves, so the selected
            ' item is cast directly.
            Dim listValue As BusinessObjects.UserDefinedListValue = CType(lc.SelectedItem, BusinessObjects.UserDefinedListValue)
            With editListValueUi

                .InputText = listValue.Value
                If enableSurvey Then
                    .EnableSurvey(listValue.SurveyEnable)
                End If
                .EnablePrintBadge(listValue.PrintBadgeEnable)
                .LoadBadges()
                .SetBadgeDefault(listValue.PrintBadgeId)
                If udfID = "L1" Then
                    .LoadLocation()
                    .EnableIsSetVisitorToLocation(listValue.IsSetVisitorToLocation)
                    .SetVisitorToLocation(listValue.SetVisitorToLocation)
                    .cmbLocation.Visible = True
                    .imgLOGO.Visible = True
                    If ManagerApplication.Singleton.LocalSettings.DoorOpnerWEB.IsEnable Then
                        .LoadRelayList()
                        .cmbRelayName.Visible = True
                        .EnableIsSetDoorRelayIp(listValue.IsSetSendDoorSignal)
                        ' A value without a relay keeps the relay combo's initial selection.
                        If listValue.UdfRelayIp IsNot Nothing Then
                            .SetDoorRelayIp(listValue.UdfRelayIp.Relayname)
                        End If
                        .cmbRelayName.Enabled = .chkDoorRelaySignal.Checked
                    End If
                End If
                .cmbLocation.Enabled = .chkSetVisitortToLocation.Checked

                .EnablePrintWifiBadge(listValue.WifiBadgeEnable)
                .EnableDefaultValueInListbox(listValue.IsDefalutValue)
                ' The selected value is handed to the dialog, and the same reference is read back
                ' after the dialog closes.
                .UserDefinedListValue = listValue
                ' The logo is shown from the value's stored image.
                .imgLOGO.Image = listValue.Logoimage
                ' Same access-group condition as in AddValue, but here the dialog is also preset
                ' to the value's stored access group.
                If (ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = BusinessObjects.PassageSystemSettings.PassageSystemModelTypes.Rco AndAlso ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable) AndAlso udfID = "L1" Then
                    .lblAccessgroupVisitor.Visible = True
                    .cmbAccessGroupVisitor.Visible = True
                    .LoadAccessgroup()
                    .SetAccessGroupVisitor(listValue.AccessGroupVisitorId)
                End If
                Dim result As DialogResult = .ShowDialog()
                If result = System.Windows.Forms.DialogResult.OK AndAlso .InputText <> String.Empty Then
                    If .UserDefinedListValue.IsDefalutValue Then
                        ' The edited value is itself an item of lc, so ClearDefaultValue resets
                        ' its flag as well. Setting it True again afterwards is what keeps it as
                        ' the default.
                        ClearDefaultValue(lc)
                        .UserDefinedListValue.IsDefalutValue = True
                    End If
                    ' Edits change existing objects rather than the list's contents, so the whole
                    ' page is resynced, not just the value lists.
                    SynchPage()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Soft delete: the selected value is hidden and its logo dropped, but it stays in its list.
    ''' Hidden values are skipped by ClearDefaultValue.
    ''' </summary>
    Private Sub DeleteValue(ByVal lc As ListBox)
        If Not lc.SelectedItem Is Nothing Then
            Dim listValue As BusinessObjects.UserDefinedListValue = CType(lc.SelectedItem, BusinessObjects.UserDefinedListValue)
            listValue.Visible = False
            listValue.Logoimage = Nothing
            ' SynchValueLists is called after the value is hidden, so the value lists are
            ' refreshed.
            SynchValueLists()
        End If

    End Sub

#End Region


#Region "Move Fields up/down"

    Private Sub btnOrderUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderUp.Click
        ' MoveCurrent(True) moves the selected field one place toward the top of the order.
        MoveCurrent(True)
    End Sub

    Private Sub btnOrderDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderDown.Click
        MoveCurrent(False)
    End Sub

    ''' <summary>
    ''' Rebuilds the order from the ListBox items with the selected field swapped with its
    ''' neighbour. Example: items A, B, C, D with C selected (index 2) moving up. At i = 1 the loop
    ''' adds C and then B, skips C at i = 2, and ends with A, C, B, D. Moving B (index 1) down gives
    ''' the same result, because B is added right after C at i = 2.
    ''' </summary>
    Private Sub MoveCurrent(ByVal moveUp As Boolean)
        If Not lstFieldOrder.SelectedItem Is Nothing Then
            Dim selected As BusinessObjects.UserDefinedField = CType(lstFieldOrder.SelectedItem, BusinessObjects.UserDefinedField)
            Dim selectedIndex As Integer = lstFieldOrder.SelectedIndex

            ' Moving up from the top or down from the bottom would leave the order unchanged, so
            ' the method returns early.
            If (moveUp AndAlso selectedIndex = 0) OrElse (Not moveUp AndAlso selectedIndex = (lstFieldOrder.Items.Count - 1)) Then
                ' Can't move up if at top or move down if at bottom
                Return
            End If
            Dim newOrderList As New List(Of BusinessObjects.UserDefinedField)

            For i As Integer = 0 To lstFieldOrder.Items.Count - 1
                Dim currentField As BusinessObjects.UserDefinedField = CType(lstFieldOrder.Items(i), BusinessObjects.UserDefinedField)
                ' Identity comparison, so the selected field is left out at its old position and
                ' added back only next to its neighbour.
                If currentField Is selected Then
                    Continue For
                End If
                If moveUp Then
                    If i = selectedIndex - 1 Then
                        newOrderList.Add(selected)
                    End If
                    newOrderList.Add(currentField)
                Else
                    newOrderList.Add(currentField)
                    If i = selectedIndex + 1 Then
                        newOrderList.Add(selected)
                    End If
                End If
            Next

            ' The rebuilt list replaces _currentOrderList, so the ListBox contents become the
            ' stored order.
            _currentOrderList = newOrderList
            SynchPage()
            ' The moved field is selected again after the resync, so repeated clicks keep moving
            ' the same field.
            lstFieldOrder.SelectedItem = selected
        End If

    End Sub

#End Region


    Private Sub lnkLanguage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLanguage.LinkClicked
        ' Runs the visitor screen language settings command, passing this page.
        ManagerApplication.Singleton.Commands.ViewVistorScreenLanguageSettings.Execute(Me)

    End Sub

End Class
