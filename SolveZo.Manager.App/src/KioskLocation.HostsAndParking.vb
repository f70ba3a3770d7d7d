' Part of a Windows Forms user control that edits one location's visitor-kiosk settings: which
' visitor fields are shown or mandatory, display languages, the default host, web sign-in, and
' parking-system integration. Most handlers here simply enable a dependent control only while its
' parent checkbox or radio button is checked. The button handlers open modal dialogs (host picker,
' host filter, HTTP request editor) and, only when the dialog returns OK, write the results into
' the shared _locationVisitorScreenSettings object. That object must already be set through Init,
' which the nested KioskLocationTab calls right after creating the control. Cancelling any dialog
' leaves the settings untouched.
Partial Public Class KioskLocation
    Inherits System.Windows.Forms.UserControl
    Implements Alnovik.ApplicationFramework.ILocalizable



    ''' <summary>
    ''' The "is mandatory" box is usable only while its field is shown. Changing Enabled does not
    ''' touch Checked, so unchecking the field greys out the mandatory box but keeps its last value.
    ''' The six handlers below follow the same pattern for their own field pairs.
    ''' </summary>
    Private Sub chkCellPhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCellPhone.CheckedChanged
        Me.chkCellPhoneIsMandatory.Enabled = Me.chkCellPhone.Checked
    End Sub

    Private Sub chkEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmail.CheckedChanged
        Me.chkEmailIsMandatory.Enabled = Me.chkEmail.Checked
    End Sub

    Private Sub chkDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDescription.CheckedChanged
        Me.chkDescriptionIsMandatory.Enabled = Me.chkDescription.Checked
    End Sub

    Private Sub chkDepartment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepartment.CheckedChanged
        Me.chkDepartmentIsMandatory.Enabled = Me.chkDepartment.Checked
    End Sub

    ''' <summary>
    ''' Same rule for the location field: its mandatory flag can be edited only while the field
    ''' itself is turned on.
    ''' </summary>
    Private Sub chkLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocation.CheckedChanged
        Me.chkLocationIsMandatory.Enabled = Me.chkLocation.Checked
    End Sub

    Private Sub chkCitizenship_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCitizenship.CheckedChanged
        Me.chkCitizenshipIsMandatory.Enabled = Me.chkCitizenship.Checked
    End Sub

    Private Sub chkCarRegistrationNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCarRegistrationNo.CheckedChanged
        Me.chkCarRegistrationNoIsMandatory.Enabled = Me.chkCarRegistrationNo.Checked
    End Sub

    ''' <summary>
    ''' Supplies the text the language combo shows for each item. Only requests for a String are
    ''' handled; any other DesiredType leaves e.Value as the binding produced it. VisitorLanguage
    ''' items show their LanguageDisplayName, and anything else falls back to ToString.
    ''' </summary>
    Private Sub cmbLanguage_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbLanguage.Format
        If e.DesiredType Is GetType(System.String) Then
            If TypeOf (e.ListItem) Is SolveZo.BusinessObjects.VisitorLanguage Then
                Dim AL As SolveZo.BusinessObjects.VisitorLanguage = e.ListItem
                e.Value = AL.LanguageDisplayName
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same formatting rule as cmbLanguage_Format, applied to the combo that picks the kiosk's
    ''' starting language.
    ''' </summary>
    Private Sub cmbDefaultLanguageAtKiosk_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbDefaultLanguageAtKiosk.Format
        If e.DesiredType Is GetType(System.String) Then
            If TypeOf (e.ListItem) Is SolveZo.BusinessObjects.VisitorLanguage Then
                Dim AL As SolveZo.BusinessObjects.VisitorLanguage = e.ListItem
                e.Value = AL.LanguageDisplayName
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Three outcomes follow from the dialog. On OK with a host selected, the host's numeric ID,
    ''' its GUID and the shown name are all stored. On OK with no host, the ID is set to 0, the GUID
    ''' to Guid.Empty and the text box is cleared. On Cancel, nothing changes.
    ''' </summary>
    Private Sub btnSelectDefaultHost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectDefaultHost.Click
        Dim _selectHostUI As SelectHostUI
        _selectHostUI = New SelectHostUI()
        If _selectHostUI.ShowDialog(Me) = DialogResult.OK Then
            If _selectHostUI.SelectedHost IsNot Nothing Then
                _locationVisitorScreenSettings.HideHostIDAtWebKiosk = _selectHostUI.SelectedHost.ID.Number
                _locationVisitorScreenSettings.HideHostGuidIDAtWebKiosk = _selectHostUI.SelectedHost.ID.UniqueGUID
                txtDefaultHost.Text = _selectHostUI.SelectedHost.FullName
            Else
                _locationVisitorScreenSettings.HideHostIDAtWebKiosk = 0
                _locationVisitorScreenSettings.HideHostGuidIDAtWebKiosk = Guid.Empty
                txtDefaultHost.Text = String.Empty
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its result has been read.
        _selectHostUI.Dispose()
    End Sub

    Private Sub btnHostFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHostFilter.Click
        ' The dialog receives the current filter list together with the context string
        ' "websignin".
        Dim HostFilterConditionUI As New HostFilterConditionUI(_locationVisitorScreenSettings.HostFilterListAtWebKiosk, "websignin")

        If HostFilterConditionUI.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' On OK, the existing list object is emptied and refilled rather than replaced.
            ' Anything else holding a reference to HostFilterListAtWebKiosk therefore sees the new
            ' conditions.
            _locationVisitorScreenSettings.HostFilterListAtWebKiosk.Clear()
            _locationVisitorScreenSettings.HostFilterListAtWebKiosk.AddRange(HostFilterConditionUI.HostFilterList)
        End If
        HostFilterConditionUI.Dispose()
    End Sub

    ''' <summary>
    ''' The list limit checkbox and its numeric value apply only to the auto-suggested host list, so
    ''' both are disabled while suggestion is off.
    ''' </summary>
    Private Sub chkAutoSuggestHostListAtKiosk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoSuggestHostListAtKiosk.CheckedChanged
        Me.chkUseHostListLimit.Enabled = Me.chkAutoSuggestHostListAtKiosk.Checked
        Me.numHostListLimitValue.Enabled = Me.chkAutoSuggestHostListAtKiosk.Checked
    End Sub

    ''' <summary>
    ''' The default host can be chosen only while the host field is hidden. Disabling the controls
    ''' leaves the stored host ID and GUID as they are.
    ''' </summary>
    Private Sub chkHideHostField_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHideHostField.CheckedChanged
        Me.txtDefaultHost.Enabled = Me.chkHideHostField.Checked
        Me.btnSelectDefaultHost.Enabled = Me.chkHideHostField.Checked
    End Sub

    ''' <summary>
    ''' Copies exactly what the link label currently shows. That text is rebuilt only when the
    ''' domain box loses focus.
    ''' </summary>
    Private Sub btnCopyURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyURL.Click
        Clipboard.Clear()
        Clipboard.SetText(Me.lnkWebSigninUrl.Text)
    End Sub

    ''' <summary>
    ''' Reveals the domain box, the URL link and the copy button, then restacks the prebook controls
    ''' directly beneath the link.
    ''' </summary>
    Private Sub btnToseeWebSigninURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToseeWebSigninURL.Click
        Me.txtWebSigninDomainName.Visible = True
        Me.lnkWebSigninUrl.Visible = True
        Me.btnCopyURL.Visible = True

        ' Each control's Top is set to the previous control's Top plus its Height, with no gap.
        ' For example, a link at Top 100 with Height 20 puts the label at 120, and a label Height
        ' of 15 puts the first radio button at 135.
        Me.lblPrebookOption.Top = Me.lnkWebSigninUrl.Top + Me.lnkWebSigninUrl.Height
        Me.rbOnlySuggestFromPrebookedVisitors.Top = Me.lblPrebookOption.Top + Me.lblPrebookOption.Height
        Me.rbSelectFromPrebookedUsersOnlySuggest.Top = Me.rbOnlySuggestFromPrebookedVisitors.Top + Me.rbOnlySuggestFromPrebookedVisitors.Height
    End Sub

    Private Sub lnkWebSigninUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebSigninUrl.LinkClicked
        ' The label text is handed to the shell, which opens it with the default handler for that
        ' URL. A failure to start is caught, and nothing further happens.
        Dim proc As New System.Diagnostics.ProcessStartInfo(Me.lnkWebSigninUrl.Text)
        Try
            System.Diagnostics.Process.Start(proc)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtWebSigninDomainName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebSigninDomainName.Leave
        ' The URL is rebuilt only when focus leaves the domain box. It joins the typed domain,
        ' _websigninurl and the location GUID as plain text, with no separator added, so whatever
        ' the user leaves in the box becomes the URL's prefix.
        Me.lnkWebSigninUrl.Text = Me.txtWebSigninDomainName.Text & _websigninurl & _locationVisitorScreenSettings.LocationGuid.ToString()

    End Sub

    ''' <summary>
    ''' The built-in keyboard option only applies when touch keyboard use is switched on.
    ''' </summary>
    Private Sub chkUseTouchKeyboard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseTouchKeyboard.CheckedChanged
        Me.chkUseInbuiltKeyboard.Enabled = Me.chkUseTouchKeyboard.Checked
    End Sub

    ''' <summary>
    ''' The second prebook option can be chosen only while the first radio button is checked.
    ''' </summary>
    Private Sub rbOnlySuggestFromPrebookedVisitors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOnlySuggestFromPrebookedVisitors.CheckedChanged
        Me.rbSelectFromPrebookedUsersOnlySuggest.Enabled = Me.rbOnlySuggestFromPrebookedVisitors.Checked
    End Sub

    ''' <summary>
    ''' Fills the supplier combo with the enum values and selects index 0, the first item added.
    ''' Sorting is switched off so that items keep their insertion order. btnSupplierModelEdit_Click
    ''' depends on that order, because it compares SelectedIndex with enum values.
    ''' </summary>
    Private Sub FillParkingSystemSupplier()
        Me.cmbParkingSystemSupplier.Items.Clear()
        Me.cmbParkingSystemSupplier.Sorted = False
        Me.cmbParkingSystemSupplier.Items.Add(SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel.None)
        Me.cmbParkingSystemSupplier.Items.Add(SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel.PARKIT)

        Me.cmbParkingSystemSupplier.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Does nothing for None. For the other supplier, it opens the HTTP request editor configured
    ''' for parking, prefilled either from the saved parking HTTP settings or from built-in
    ''' defaults, and copies every field back on OK.
    ''' </summary>
    Private Sub btnSupplierModelEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupplierModelEdit.Click
        ' SelectedIndex is compared directly with the enum's numeric values, so the order of items
        ' added in FillParkingSystemSupplier must match those values.
        If Me.cmbParkingSystemSupplier.SelectedIndex = SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel.None Then

        ElseIf Me.cmbParkingSystemSupplier.SelectedIndex = SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel.PARKIT Then
            Dim EditHTTPRequestUI As EditHTTPRequestUI = New EditHTTPRequestUI(ManagerApplication.Singleton.GlobalSettings, Nothing, Nothing, _locationVisitorScreenSettings.ParkingSystemSetting, "Parking", Nothing)
            EditHTTPRequestUI.Text = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_ParkitSettingUIText
            EditHTTPRequestUI.hdrTop.InfoHeaderText = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_ParkitSettingUI_InfoHeaderText
            EditHTTPRequestUI.hdrTop.InfoText = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_ParkitSettingUI_InfoText

            ' A non-empty APIUrl marks the parking request as already configured. Under VB string
            ' comparison, Nothing equals String.Empty, so a missing URL also takes the defaults
            ' branch.
            If _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.APIUrl <> String.Empty Then

                EditHTTPRequestUI.HttpRequest = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.APIUrl
                EditHTTPRequestUI.Username = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UserName
                EditHTTPRequestUI.Password = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.Password
                EditHTTPRequestUI.HttpMethod = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.HttpMethod
                EditHTTPRequestUI.HttpContentType = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.ContentType

                EditHTTPRequestUI.HTTPCompanyName = String.Empty
                If EditHTTPRequestUI.HTTPCompanyName = "" Then
                    EditHTTPRequestUI.HTTPCompanyName = "TELVALIA Software"
                End If

                EditHTTPRequestUI.ProviderName = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.ProviderName
                EditHTTPRequestUI.HTTPAuthorizationType = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.httpPAuthorizationType
                EditHTTPRequestUI.HTTPBasicAuthorizationUserName = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationUserName
                EditHTTPRequestUI.HTTPBasicAuthorizationPassword = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationPassword
                EditHTTPRequestUI.HttpCharset = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.CharSet
                EditHTTPRequestUI.HTTPBodyType = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.httpBodyType
                EditHTTPRequestUI.HTTPBodyRowData = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.httpBodyRowData

                EditHTTPRequestUI.ParkingIdentifier = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.identifier
                EditHTTPRequestUI.ParkingCarRegistrationvalue = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.CarRegistrationNoValue

                EditHTTPRequestUI.ParkingSuccessMessage = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.SuccessMessage
                EditHTTPRequestUI.ParkingUnSuccessMessage = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UnSuccessMessage
            Else
                ' Defaults for a first-time setup: POST with a JSON content type, no
                ' authorization, raw body data, an empty identifier, the car registration box
                ' ticked, and fixed success and failure messages.
                EditHTTPRequestUI.HttpRequest = "http://api.park-it.se/promo-screens/{identifier}"
                EditHTTPRequestUI.Username = ""
                EditHTTPRequestUI.Password = ""
                EditHTTPRequestUI.HttpMethod = "POST"
                EditHTTPRequestUI.HttpContentType = "application/json"
                EditHTTPRequestUI.ProviderName = "ParkIt"
                EditHTTPRequestUI.HTTPAuthorizationType = SolveZo.BusinessObjects.SMSMailSettings.HTTPAuthorizationTypes.None
                EditHTTPRequestUI.HTTPBasicAuthorizationUserName = ""
                EditHTTPRequestUI.HTTPBasicAuthorizationPassword = ""
                EditHTTPRequestUI.HttpCharset = ""
                EditHTTPRequestUI.HTTPBodyType = SolveZo.BusinessObjects.SMSMailSettings.HTTPBodyTypes.RawData
                ' Runs the dialog's own default-syntax button handler, passing this handler's
                ' sender and e through, so the body template comes from the editor dialog.
                EditHTTPRequestUI.btnDefaultSyntax_Click(sender, e)
                EditHTTPRequestUI.ParkingIdentifier = ""
                EditHTTPRequestUI.chkCarRegistrationNo.Checked = True
                EditHTTPRequestUI.ParkingSuccessMessage = "Din parkeringsbiljett är skapad"
                EditHTTPRequestUI.ParkingUnSuccessMessage = "Något gick fel med parkeringsbiljetten, kontakta receptionen"
            End If
            ' From here on, the editor's general-purpose layout is adapted for parking: unrelated
            ' fields and tabs are hidden or removed, and the parking field panel is shown. The
            ' username and password boxes are hidden, but their values are still copied back on
            ' OK.
            EditHTTPRequestUI.cmdTestConnection.Visible = True
            EditHTTPRequestUI.lblCompanyName.Visible = False
            EditHTTPRequestUI.txtCompanyName.Visible = False
            EditHTTPRequestUI.lblRequiredField.Visible = False
            EditHTTPRequestUI.cmbDefaultSetting.Enabled = False
            EditHTTPRequestUI.btnDefaultSyntax.Enabled = True
            EditHTTPRequestUI.tsbInsertSpecialTextBodyRaw.Visible = False
            EditHTTPRequestUI.lblRequest.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_lblRequest
            ' The default-syntax button is shown only when the body type is raw data, whether that
            ' type was loaded from settings or set as a default above.
            If EditHTTPRequestUI.HTTPBodyType = SolveZo.BusinessObjects.SMSMailSettings.HTTPBodyTypes.RawData Then
                EditHTTPRequestUI.btnDefaultSyntax.Visible = True
            End If
            EditHTTPRequestUI.TabControl1.TabPages.Remove(EditHTTPRequestUI.tpAccessGroup)
            EditHTTPRequestUI.TabControl1.TabPages.Remove(EditHTTPRequestUI.tpMapping)
            EditHTTPRequestUI.TabControl1.TabPages.Remove(EditHTTPRequestUI.tbSelectGroup)
            EditHTTPRequestUI.pnlParkingFeilds.Visible = True
            EditHTTPRequestUI.lblUsername.Visible = False
            EditHTTPRequestUI.txtUsername.Visible = False
            EditHTTPRequestUI.lblPassword.Visible = False
            EditHTTPRequestUI.txtPassword.Visible = False
            ' This call fills cmbUserDefinedFeild, so it must run before the loop below, which
            ' walks that combo's items.
            EditHTTPRequestUI.FillUDFForParkingValue()
            ' Restores the saved user-defined field by matching IDs case-insensitively. For
            ' example, a saved ID "Parking" selects an item with ID "parking". If no ID matches,
            ' or no field was saved, the combo keeps whatever selection FillUDFForParkingValue
            ' left.
            For Each item As SolveZo.BusinessObjects.UserDefinedField In EditHTTPRequestUI.cmbUserDefinedFeild.Items
                If _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UDFvalue IsNot Nothing Then
                    If item.ID.ToLower = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UDFvalue.ID.ToLower Then
                        EditHTTPRequestUI.cmbUserDefinedFeild.SelectedItem = item
                    End If
                End If
            Next
            ' Only OK writes back. The saved UDF becomes the combo's SelectedItem, which can be
            ' Nothing if the user made no choice.
            If EditHTTPRequestUI.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.APIUrl = EditHTTPRequestUI.HttpRequest
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UserName = EditHTTPRequestUI.Username
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.Password = EditHTTPRequestUI.Password
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.HttpMethod = EditHTTPRequestUI.HttpMethod
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.ContentType = EditHTTPRequestUI.HttpContentType
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.ProviderName = EditHTTPRequestUI.ProviderName
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.httpPAuthorizationType = EditHTTPRequestUI.HTTPAuthorizationType
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationUserName = EditHTTPRequestUI.HTTPBasicAuthorizationUserName
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationPassword = EditHTTPRequestUI.HTTPBasicAuthorizationPassword
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.CharSet = EditHTTPRequestUI.HttpCharset
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.httpBodyType = EditHTTPRequestUI.HTTPBodyType
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.httpBodyRowData = EditHTTPRequestUI.HTTPBodyRowData
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.identifier = EditHTTPRequestUI.ParkingIdentifier
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.CarRegistrationNoValue = EditHTTPRequestUI.ParkingCarRegistrationvalue

                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.SuccessMessage = EditHTTPRequestUI.ParkingSuccessMessage
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UnSuccessMessage = EditHTTPRequestUI.ParkingUnSuccessMessage
                _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UDFvalue = EditHTTPRequestUI.cmbUserDefinedFeild.SelectedItem
            End If
            ' The editor is disposed only in the non-None branch, which is also the only branch
            ' that creates it.
            EditHTTPRequestUI.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Shows "None" or "Parkit" for the supplier enum values. An enum value outside the two cases
    ''' leaves e.Value as supplied. Each time an enum item is formatted, this handler also resyncs
    ''' the edit button's Enabled state with the integration checkbox.
    ''' </summary>
    Private Sub cmbParkingSystemSupplier_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbParkingSystemSupplier.Format
        If e.DesiredType Is GetType(System.String) Then
            If TypeOf (e.ListItem) Is SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel Then
                Select Case DirectCast(e.ListItem, SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel)
                    Case SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel.None
                        e.Value = "None"
                    Case SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel.PARKIT
                        e.Value = "Parkit"
                End Select
                Me.btnSupplierModelEdit.Enabled = Me.chkParkingSystemIntegrationOn.Checked
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The supplier choice and its edit button are usable only while parking integration is on.
    ''' </summary>
    Private Sub chkParkingSystemIntegrationOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkParkingSystemIntegrationOn.CheckedChanged
        Me.cmbParkingSystemSupplier.Enabled = Me.chkParkingSystemIntegrationOn.Checked
        Me.btnSupplierModelEdit.Enabled = Me.chkParkingSystemIntegrationOn.Checked
    End Sub

    ''' <summary>
    ''' A tab page that hosts a KioskLocation control for one settings object. Callers reach the
    ''' control through KioskLocationControl.
    ''' </summary>
    Public Class KioskLocationTab
        Inherits System.Windows.Forms.TabPage

        Public KioskLocationControl As KioskLocation

        Public Sub New(ByVal locationVisitorScreenSettings As SolveZo.BusinessObjects.LocationVisitorScreenSettings)

            Me.KioskLocationControl = New KioskLocation()
            ' Init supplies the settings object that every dialog handler above reads and writes,
            ' so it runs before the control is added to the page and shown.
            Me.KioskLocationControl.Init(locationVisitorScreenSettings)

            Me.Controls.Add(Me.KioskLocationControl)

        End Sub
    End Class

End Class
