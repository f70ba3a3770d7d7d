''' <summary>
''' Dialog that lets the user choose which extra visitor fields are shown and, for each, whether it
''' is mandatory. On load it fills its labels from the application's localized strings. Ticking a
''' field's checkbox enables that field's mandatory checkbox, and the ID-number checkbox also
''' enables the format button. That button opens a sub-dialog pre-filled from this form's mask and
''' output boxes, and writes its values back only when it closes with OK. OK and Cancel just set
''' DialogResult and close, so the caller reads the checkbox and text values afterwards.
''' </summary>
Public Class AddVisitorExtraFieldsUI

  Private Sub AddVisitorExtraFieldsUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Localize()
  End Sub

#Region " LOCALIZE "

  ''' <summary>
  ''' Texts come from the shared resource strings. The car registration label borrows the
  ''' edit-visitor form's string and appends its own colon.
  ''' </summary>
  Private Sub Localize()
    With ManagerApplication.Singleton.Resources.Strings
      lblControl.Text = .GeneralGlobalSettingsUI_lblControl
      lblMandatory.Text = .GeneralGlobalSettingsUI_lblMandatory
      lblVisitorTelephone.Text = .GeneralGlobalSettingsUI_lblTelephone
      lblVisitorCellPhone.Text = .GeneralGlobalSettingsUI_lblCellPhone
      lblVisitorEmail.Text = .GeneralGlobalSettingsUI_lblEmail
      lblVisitorDescription.Text = .GeneralGlobalSettingsUI_lblDescription
      lblVisitorDepartment.Text = .GeneralGlobalSettingsUI_lblDepartment
      lblVisitorLocation.Text = .GeneralGlobalSettingsUI_lblLocation
      lblVisitorCitizenship.Text = .GeneralGlobalSettingsUI_lblCitizenship
      lblVisitorCarRegistrationNo.Text = .EditVisitorUI_lblCarRegistrationNo & ":"
      lblFormat.Text = .GeneralGlobalSettingsUI_lblFormat

      lblVisitorCompany.Text = .GeneralGlobalSettingsUI_lblVisitorCompany

    End With
  End Sub

#End Region

  ''' <summary>
  ''' Besides its mandatory checkbox, the ID number also gates the format button, so a format can
  ''' only be edited while the field is on.
  ''' </summary>
  Private Sub chkVisitorIDNumber_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkVisitorIDNumber.CheckedChanged
    Me.chkVisitorIDNumberIsMandatory.Enabled = Me.chkVisitorIDNumber.Checked
    Me.btnAddUDFFieldFormat.Enabled = Me.chkVisitorIDNumber.Checked
  End Sub

  ''' <summary>
  ''' These handlers run only when Checked actually changes, so the mandatory boxes start in
  ''' whatever Enabled state the designer or caller set.
  ''' </summary>
  Private Sub chkVisitorTelephone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorTelephone.CheckedChanged
    Me.chkVisitorTelephoneIsMandatory.Enabled = Me.chkVisitorTelephone.Checked
  End Sub

  Private Sub chkVisitorCellPhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorCellPhone.CheckedChanged
    Me.chkVisitorCellPhoneIsMandatory.Enabled = Me.chkVisitorCellPhone.Checked
  End Sub

  Private Sub chkVisitorEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorEmail.CheckedChanged
    Me.chkVisitorEmailIsMandatory.Enabled = Me.chkVisitorEmail.Checked
  End Sub

  Private Sub chkVisitorDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorDescription.CheckedChanged
    Me.chkVisitorDescriptionIsMandatory.Enabled = Me.chkVisitorDescription.Checked
  End Sub

  Private Sub chkVisitorDepartment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorDepartment.CheckedChanged
    Me.chkVisitorDepartmentIsMandatory.Enabled = Me.chkVisitorDepartment.Checked
  End Sub

  Private Sub chkVisitorLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorLocation.CheckedChanged
    Me.chkVisitorLocationIsMandatory.Enabled = Me.chkVisitorLocation.Checked
  End Sub

  Private Sub chkVisitorCitizenship_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorCitizenship.CheckedChanged
    Me.chkVisitorCitizenshipIsMandatory.Enabled = Me.chkVisitorCitizenship.Checked
  End Sub

  Private Sub chkVisitorCarRegistrationNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorCarRegistrationNo.CheckedChanged
    Me.chkVisitorCarRegistrationNoIsMandatory.Enabled = Me.chkVisitorCarRegistrationNo.Checked
  End Sub

  Private Sub ChkVisitorCompany_CheckedChanged(sender As Object, e As EventArgs) Handles ChkVisitorCompany.CheckedChanged
    Me.ChkVisitorCompanyIsMandatory.Enabled = Me.ChkVisitorCompany.Checked
  End Sub

  ''' <summary>
  ''' Closing with OK tells the caller to keep the values now in the controls; Cancel below tells it
  ''' to discard them.
  ''' </summary>
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnAddUDFFieldFormat_Click(sender As Object, e As EventArgs) Handles btnAddUDFFieldFormat.Click
    ' The Using block disposes the sub-dialog on exit. The tooltip is not owned by that form, so
    ' it is disposed from the form's Disposed event.
    Using form As New AddUDFFieldFormat()
    With ManagerApplication.Singleton.Resources.Strings
      form.Text = .GeneralGlobalSettingsUI_FormFormatUDFId
      form.lblInputMask.Text = .GeneralGlobalSettingsUI_lblInputMask
      form.lblOutput.Text = .GeneralGlobalSettingsUI_lblOutput
      Dim ToolTip1 As New ToolTip()
      AddHandler form.Disposed, Sub(s As Object, ev As EventArgs) ToolTip1.Dispose()
      ' The resource text stores line breaks as a literal backslash-n pair, which is turned into
      ' real newlines here.
      ToolTip1.SetToolTip(form.pbInputMaskinfo, .GeneralGlobalSettingsUI_pbInputMaskInfo.Replace("\n", Environment.NewLine))
    End With
    If Not Me.txtInputMask.Text = String.Empty Then
      ' The mask is split at its first hyphen, so "AB-12-3" gives left "AB" and right "12-3". A
      ' mask without a hyphen leaves both halves blank.
      If Me.txtInputMask.Text.Contains("-") Then
        form.txtInputMaskleft.Text = Me.txtInputMask.Text.Substring(0, Me.txtInputMask.Text.IndexOf("-"))
        form.txtInputMaskright.Text = Me.txtInputMask.Text.Substring(Me.txtInputMask.Text.IndexOf("-") + 1, Me.txtInputMask.Text.Length - Me.txtInputMask.Text.IndexOf("-") - 1)
      End If
    End If
    form.txtOutput.Text = Me.txtOutput.Text

    ' The option is chosen from the output length alone: 11 characters selects opt10digit, 13
    ' selects opt12Digit, and any other length, including empty, selects optNone.
    If form.txtOutput.Text.Length = 11 Then
      form.opt10digit.Checked = True
    End If
    If form.txtOutput.Text.Length = 13 Then
      form.opt12Digit.Checked = True
    End If
    If Not form.opt10digit.Checked AndAlso Not form.opt12Digit.Checked Then
      form.optNone.Checked = True
    End If

    If form.ShowDialog() = Windows.Forms.DialogResult.OK Then

      ' The hyphen is always inserted, so two empty halves store "-". Reopening the dialog then
      ' splits that back into two empty halves.
      Me.txtInputMask.Text = form.txtInputMaskleft.Text & "-" & form.txtInputMaskright.Text

      Me.txtOutput.Text = form.txtOutput.Text
    End If
    End Using
  End Sub

End Class
