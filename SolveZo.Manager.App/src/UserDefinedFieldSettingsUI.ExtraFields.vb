' Edits the visitor extra-field settings and the allowed locations for the first user-defined text
' field. The visitor handler copies the page's checkboxes and ID format text into a modal dialog.
' Only when that dialog returns OK does it copy the edited values back to the page and then write
' them into GlobalSettings.UserDefinedFields. The location handler fills in a missing
' allowed-location list before opening a selection dialog that can replace it. UDF pairs a checked
' flag with a string value.
Imports SolveZo.BusinessServices
Imports SolveZo.ChatSMS
Imports SolveZo.BusinessObjects
Imports System.Web.HttpUtility
Partial Public Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase

    ''' <summary>
    ''' The page controls hold the values that are current. The dialog edits a copy of them, and
    ''' nothing is saved unless the user confirms.
    ''' </summary>
    Private Sub btnVisitorExtraFields_Click(sender As Object, e As EventArgs) Handles btnVisitorExtraFields.Click
        Using extraFiedl As New AddVisitorExtraFieldsUI
        extraFiedl.lblKioskSettingDescription.Text = ManagerApplication.Singleton.Resources.Strings.AddVisitorExtraFieldsUI_lblKioskSettingDescription
        extraFiedl.lblKioskSetting.Text = ManagerApplication.Singleton.Resources.Strings.AddVisitorExtraFieldsUI_lblKioskSetting
        extraFiedl.Text = ManagerApplication.Singleton.Resources.Strings.AddVisitorExtraFieldsUI_Text
        ' The visitor company controls are hidden in this dialog instance, and no company setting
        ' is written below.
        extraFiedl.ChkVisitorCompany.Visible = False
        extraFiedl.lblVisitorCompany.Visible = False
        extraFiedl.ChkVisitorCompanyIsMandatory.Visible = False

        ' Each checkbox is matched by name. A new visitor field needs a matching line in four
        ' places: the copy into the dialog, the copy back to the page, the Active block and the
        ' IsRequried block.
        extraFiedl.chkVisitorIDNumber.Checked = chkVisitorIDNumber.Checked
        extraFiedl.chkVisitorTelephone.Checked = chkVisitorTelephone.Checked
        extraFiedl.chkVisitorCellPhone.Checked = chkVisitorCellPhone.Checked
        extraFiedl.chkVisitorEmail.Checked = chkVisitorEmail.Checked
        extraFiedl.chkVisitorDescription.Checked = chkVisitorDescription.Checked
        extraFiedl.chkVisitorDepartment.Checked = chkVisitorDepartment.Checked
        extraFiedl.chkVisitorLocation.Checked = chkVisitorLocation.Checked
        extraFiedl.chkVisitorCitizenship.Checked = chkVisitorCitizenship.Checked
        extraFiedl.chkVisitorCarRegistrationNo.Checked = chkVisitorCarRegistrationNo.Checked


        extraFiedl.chkVisitorIDNumberIsMandatory.Checked = chkVisitorIDNumberIsMandatory.Checked
        extraFiedl.chkVisitorTelephoneIsMandatory.Checked = chkVisitorTelephoneIsMandatory.Checked
        extraFiedl.chkVisitorCellPhoneIsMandatory.Checked = chkVisitorCellPhoneIsMandatory.Checked
        extraFiedl.chkVisitorEmailIsMandatory.Checked = chkVisitorEmailIsMandatory.Checked
        extraFiedl.chkVisitorDescriptionIsMandatory.Checked = chkVisitorDescriptionIsMandatory.Checked
        extraFiedl.chkVisitorDepartmentIsMandatory.Checked = chkVisitorDepartmentIsMandatory.Checked
        extraFiedl.chkVisitorLocationIsMandatory.Checked = chkVisitorLocationIsMandatory.Checked
        extraFiedl.chkVisitorCitizenshipIsMandatory.Checked = chkVisitorCitizenshipIsMandatory.Checked
        extraFiedl.chkVisitorCarRegistrationNoIsMandatory.Checked = chkVisitorCarRegistrationNoIsMandatory.Checked


        ' These two texts belong to the ID number field and end up in VisitorIDNumberField7 below.
        extraFiedl.txtInputMask.Text = txtInputMask.Text
        extraFiedl.txtOutput.Text = txtOutput.Text

        ' Returning from inside Using still disposes the dialog. On any result other than OK,
        ' neither the page nor the settings change.
        If extraFiedl.ShowDialog() <> DialogResult.OK Then Return

        ' The copy back must happen before the With block, because that block reads the page
        ' controls. If the order were reversed, the settings would receive the old values.
        chkVisitorIDNumber.Checked = extraFiedl.chkVisitorIDNumber.Checked
        chkVisitorTelephone.Checked = extraFiedl.chkVisitorTelephone.Checked
        chkVisitorCellPhone.Checked = extraFiedl.chkVisitorCellPhone.Checked
        chkVisitorEmail.Checked = extraFiedl.chkVisitorEmail.Checked
        chkVisitorDescription.Checked = extraFiedl.chkVisitorDescription.Checked
        chkVisitorDepartment.Checked = extraFiedl.chkVisitorDepartment.Checked
        chkVisitorLocation.Checked = extraFiedl.chkVisitorLocation.Checked
        chkVisitorCitizenship.Checked = extraFiedl.chkVisitorCitizenship.Checked
        chkVisitorCarRegistrationNo.Checked = extraFiedl.chkVisitorCarRegistrationNo.Checked

        chkVisitorIDNumberIsMandatory.Checked = extraFiedl.chkVisitorIDNumberIsMandatory.Checked
        chkVisitorTelephoneIsMandatory.Checked = extraFiedl.chkVisitorTelephoneIsMandatory.Checked
        chkVisitorCellPhoneIsMandatory.Checked = extraFiedl.chkVisitorCellPhoneIsMandatory.Checked
        chkVisitorEmailIsMandatory.Checked = extraFiedl.chkVisitorEmailIsMandatory.Checked
        chkVisitorDescriptionIsMandatory.Checked = extraFiedl.chkVisitorDescriptionIsMandatory.Checked
        chkVisitorDepartmentIsMandatory.Checked = extraFiedl.chkVisitorDepartmentIsMandatory.Checked
        chkVisitorLocationIsMandatory.Checked = extraFiedl.chkVisitorLocationIsMandatory.Checked
        chkVisitorCitizenshipIsMandatory.Checked = extraFiedl.chkVisitorCitizenshipIsMandatory.Checked
        chkVisitorCarRegistrationNoIsMandatory.Checked = extraFiedl.chkVisitorCarRegistrationNoIsMandatory.Checked

        txtInputMask.Text = extraFiedl.txtInputMask.Text
        txtOutput.Text = extraFiedl.txtOutput.Text

        ' The number in each property name does not follow the checkbox order. For example, the ID
        ' number checkbox, which is copied first, maps to VisitorIDNumberField7, and telephone
        ' maps to Field1.
        With GlobalSettings.UserDefinedFields
            .VisitorTelephoneField1.Active = chkVisitorTelephone.Checked
            .VisitorCellPhoneField2.Active = chkVisitorCellPhone.Checked
            .VisitorEmailField3.Active = chkVisitorEmail.Checked
            .VisitorDescriptionField4.Active = chkVisitorDescription.Checked
            .VisitorDepartmentField5.Active = chkVisitorDepartment.Checked
            .VisitorLocationField6.Active = chkVisitorLocation.Checked
            .VisitorIDNumberField7.Active = chkVisitorIDNumber.Checked
            .VisitorCitizenshipField8.Active = chkVisitorCitizenship.Checked
            .VisitorCarRegistrationNoField9.Active = chkVisitorCarRegistrationNo.Checked

            ' The mandatory flag is stored separately from Active. A field can be saved as
            ' required while it is inactive, because nothing here links the two flags.
            .VisitorTelephoneField1.IsRequried = chkVisitorTelephoneIsMandatory.Checked
            .VisitorCellPhoneField2.IsRequried = chkVisitorCellPhoneIsMandatory.Checked
            .VisitorEmailField3.IsRequried = chkVisitorEmailIsMandatory.Checked
            .VisitorDescriptionField4.IsRequried = chkVisitorDescriptionIsMandatory.Checked
            .VisitorDepartmentField5.IsRequried = chkVisitorDepartmentIsMandatory.Checked
            .VisitorLocationField6.IsRequried = chkVisitorLocationIsMandatory.Checked
            .VisitorIDNumberField7.IsRequried = chkVisitorIDNumberIsMandatory.Checked
            .VisitorCitizenshipField8.IsRequried = chkVisitorCitizenshipIsMandatory.Checked
            .VisitorCarRegistrationNoField9.IsRequried = chkVisitorCarRegistrationNoIsMandatory.Checked

            ' Only the ID number field receives input mask and output format strings. The text
            ' boxes are stored as typed, and an empty box stores an empty string.
            .VisitorIDNumberField7.IdInputMaskFormat = txtInputMask.Text
            .VisitorIDNumberField7.IdOutputFormat = txtOutput.Text
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Only TextField1 is handled, as the Handles clause ties this method to that field's button
    ''' alone.
    ''' </summary>
    Private Sub btnUserDefinedTextFieldAllowedLocation_Click(sender As Object, e As EventArgs) Handles btnUserDefinedtextField1AllowedLocation.Click
        Dim allOfLocations = ManagerApplication.Singleton.GetLocations()
        With GlobalSettings.UserDefinedFields
            ' When no list exists yet, it is filled with every location so the dialog starts from
            ' the full set. This happens before the dialog opens, so the full list stays in the
            ' settings even if the user cancels.
            If (.TextField1.UserDefinedTextFieldAllowedLocationList Is Nothing) Then
                .TextField1.UserDefinedTextFieldAllowedLocationList = New AllowedLocationList
                For Each loc As Location In allOfLocations
                    .TextField1.UserDefinedTextFieldAllowedLocationList.Add(loc)
                Next
            End If
            ' The dialog receives every location as the choices, along with the current allowed
            ' list.
            Using selectLocationUserControl As New SelectLocationUI(allOfLocations, .TextField1.UserDefinedTextFieldAllowedLocationList, "forudftextfield")
            If selectLocationUserControl.ShowDialog() <> DialogResult.OK Then Return
            ' On OK, the stored list is replaced by whatever the dialog returns.
            .TextField1.UserDefinedTextFieldAllowedLocationList = selectLocationUserControl.AllowedLocation
            End Using
        End With

    End Sub
End Class

''' <summary>
''' A plain holder with public fields that default to unchecked and an empty string.
''' </summary>
Public Class UDF
    Public Checked As Boolean = False
    Public Value As String = String.Empty
End Class
