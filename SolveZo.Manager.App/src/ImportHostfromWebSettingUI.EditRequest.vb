' Lets the user edit the HTTP request that host records are imported with, then re-fetch data and
' restore the column mappings. The string `_Azuresettings` decides which setting object is used:
' `_importHostWebSettingAzure` when it equals "Azure", otherwise `_importHostWebSetting`.
' `btnEdit_Click` copies the chosen object into an `EditHTTPRequestUI` dialog, adjusts its
' defaults and tabs, and shows it. When the dialog returns OK with changes, the values are written
' back to form fields and the setting object. It then calls
' `ImportHostWebApiManager.GetDataFromWebApi` to refill `_dt` and re-applies the saved column
' numbers to the mapping combos. The other handlers keep the user-id column, the "add as users"
' check box and the group combo consistent.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Partial Public Class ImportHostfromWebSettingUI
    Inherits System.Windows.Forms.Form
#Region " Private Classes "

    ''' <summary>
    ''' List row for one `Host`. Its seven subitem texts come in a fixed order: full name,
    ''' department, location, phone, email, company and cell phone. The `Host` itself is kept so a
    ''' selected row leads back to its record.
    ''' </summary>
    Private Class HostListViewItem
        Inherits ListViewItem
        Public Sub New(item As Host)
            MyBase.New(New String() {item.FullName, item.Department, item.Location, item.PhoneNumber, item.Email, item.Company, item.CellPhone})
            Host = item
        End Sub

        ''' <summary>
        ''' Set in the constructor after the base row text is built, so it always refers to the
        ''' object the texts came from.
        ''' </summary>
        Public Host As Host
    End Class

#End Region
    ''' <summary>
    ''' Fills the request dialog from the active setting object and shows it. Only an OK with
    ''' `IsChange` set writes anything back, calls the web API again and rebuilds the mapping
    ''' controls.
    ''' </summary>
    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        ' The dialog gets the global settings and the key "ImportHostWebAPI". The other
        ' constructor arguments are left as Nothing.
        Dim dlg As New EditHTTPRequestUI(_globalSettings, Nothing, Nothing, Nothing, "ImportHostWebAPI", Nothing)
        dlg.Text = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_EdithttprequestText
        dlg.hdrTop.InfoHeaderText = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_EdithttprequestHeader
        dlg.hdrTop.InfoText = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_EdithttprequestHeaderinfo
        ' An exact match with "Azure" selects the Azure setting object. Any other value, empty
        ' included, uses the plain import setting.
        If _Azuresettings = "Azure" Then
            dlg.HttpRequest = _importHostWebSettingAzure.APIUrl
            dlg.Username = _importHostWebSettingAzure.UserName
            dlg.Password = _importHostWebSettingAzure.Password
            dlg.HttpMethod = _importHostWebSettingAzure.HttpMethod
            dlg.HttpContentType = _importHostWebSettingAzure.ContentType
            dlg.HTTPCompanyName = _importHostWebSettingAzure.CompanyName
            ' An empty stored company name is replaced by a fixed placeholder before the dialog
            ' opens. The company controls are hidden below, so this value passes through unseen
            ' and is saved back unchanged on OK.
            If dlg.HTTPCompanyName = "" Then
                dlg.HTTPCompanyName = "Sample Vendor Ltd"
            End If
            dlg.ProviderName = _importHostWebSettingAzure.ProviderName
            dlg.HTTPAuthorizationType = _importHostWebSettingAzure.httpPAuthorizationType
            dlg.HTTPBasicAuthorizationUserName = _importHostWebSettingAzure.HTTPBasicAuthorizationUserName
            dlg.HTTPBasicAuthorizationPassword = _importHostWebSettingAzure.HTTPBasicAuthorizationPassword
            dlg.HttpCharset = _importHostWebSettingAzure.CharSet
            dlg.HTTPBodyType = _importHostWebSettingAzure.httpBodyType
            ' The parameter list is copied only when the setting holds one, so a Nothing here
            ' leaves the dialog's own list in place. The `Count` check further down then reads
            ' that list.
            If _importHostWebSettingAzure.httpParameterList IsNot Nothing Then
                dlg.HttpParameterList = _importHostWebSettingAzure.httpParameterList
            End If
            dlg.HTTPBodyRowData = _importHostWebSettingAzure.httpBodyRowData
            ' The company name label, text box and required-field marker are hidden for host
            ' import.
            dlg.lblCompanyName.Visible = False
            dlg.txtCompanyName.Visible = False
            dlg.lblRequiredField.Visible = False
            dlg.GrantType = _importHostWebSettingAzure.GrantType
            ' For Azure the default-setting combo is locked and the token panel is shown, because
            ' the request is authorised through a token endpoint.
            If _Azuresettings = "Azure" Then
                dlg.cmbDefaultSetting.Enabled = False
                dlg.pnlToken.Visible = True
                ' Empty values are filled with Azure defaults: provider name "Azure", a users
                ' endpoint URL and a JSON content type. For example, a new setting with an empty
                ' `ProviderName` opens showing "Azure".
                If dlg.ProviderName = String.Empty Then
                    dlg.ProviderName = "Azure"
                End If
                If dlg.HttpRequest = String.Empty Then
                    dlg.HttpRequest = "https://graph.microsoft.com/v1.0/users"
                End If

                If dlg.HttpContentType = String.Empty Then
                    dlg.HttpContentType = "application/json"
                End If
                If dlg.HTTPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.None Then
                    dlg.HTTPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.None
                End If

                ' With no parameters at all, the body type is forced to None and one
                ' "Authorization" header parameter is seeded with a placeholder value. The user
                ' then has a row to overwrite.
                If dlg.HttpParameterList.Count = 0 Then
                    dlg.HTTPBodyType = SMSMailSettings.HTTPBodyTypes.None
                    Dim httpparamList As New List(Of HTTPParameter)
                    Dim httpsContentTypeMultipart As New HTTPParameter
                    httpsContentTypeMultipart.ParameterName = "Authorization"
                    httpsContentTypeMultipart.ParameterValue = "123"
                    httpparamList.Add(httpsContentTypeMultipart)
                    dlg.HttpParameterList = httpparamList
                End If
                ' The token endpoint, client id and client secret are loaded. The group list is
                ' copied only when it is not Nothing.
                dlg.HttpTokenRequest = _importHostWebSettingAzure.httpTokenApiUrl
                dlg.HttpTokenClientId = _importHostWebSettingAzure.httpTokenclinetId
                dlg.HttpTokenClientSecret = _importHostWebSettingAzure.httpTokenclinetSecret
                If _importHostWebSettingAzure.httpGroupList IsNot Nothing Then
                    dlg.HttpGroupList = _importHostWebSettingAzure.httpGroupList
                End If
                ' Tab index 3 is renamed before any tabs are removed. Removing `tpAccessGroup` or
                ' `tpMapping` first would shift the indexes, and a different page would get the
                ' title.
                dlg.TabControl1.TabPages.Item(3).Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_SelectGroupTab

                ' `LoadGroup` runs after the group list and token values are assigned. The OU list
                ' labels are then retitled for groups.
                dlg.LoadGroup()
                dlg.lblAvailableOU.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_AvailableGroupLbl
                dlg.lblSelectedOU.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_SelectedGroupLbl
                ' The group-selection tab stays, while the access group and mapping tabs are taken
                ' out of this dialog.
                dlg.TabControl1.TabPages.Remove(dlg.tpAccessGroup)
                dlg.TabControl1.TabPages.Remove(dlg.tpMapping)
            Else
                dlg.cmbDefaultSetting.Enabled = True
                dlg.pnlToken.Visible = False
                dlg.HttpTokenRequest = String.Empty
                dlg.HttpTokenClientId = String.Empty
                dlg.HttpTokenClientSecret = String.Empty
                dlg.lstAvailableOU.Items.Clear()
                dlg.lstSelectedOU.Items.Clear()
                dlg.TabControl1.TabPages.Remove(dlg.tbSelectGroup)
                dlg.TabControl1.TabPages.Remove(dlg.tpAccessGroup)
                dlg.TabControl1.TabPages.Remove(dlg.tpMapping)
            End If
            ' The bearer login token URL and token are passed in whichever branch ran above.
            dlg.BearerLoginTokenUrl = _importHostWebSettingAzure.BearerLoginTokenURL
            dlg.BearerLoginToken = _importHostWebSettingAzure.BearerLoginToken
            ' `IsChange` is cleared after every value is loaded. What it reports after
            ' `ShowDialog` therefore reflects only the user's edits.
            dlg.IsChange = False

        Else
            ' The non-Azure path mirrors the Azure one. It also enables the default-setting combo
            ' and passes `DefaultSetting`, but it does not pass `GrantType`.
            dlg.HttpRequest = _importHostWebSetting.APIUrl
            dlg.Username = _importHostWebSetting.UserName
            dlg.Password = _importHostWebSetting.Password
            dlg.HttpMethod = _importHostWebSetting.HttpMethod
            dlg.HttpContentType = _importHostWebSetting.ContentType
            dlg.HTTPCompanyName = _importHostWebSetting.CompanyName
            If dlg.HTTPCompanyName = "" Then
                dlg.HTTPCompanyName = "Sample Vendor Ltd"
            End If
            dlg.ProviderName = _importHostWebSetting.ProviderName
            dlg.HTTPAuthorizationType = _importHostWebSetting.httpPAuthorizationType
            dlg.HTTPBasicAuthorizationUserName = _importHostWebSetting.HTTPBasicAuthorizationUserName
            dlg.HTTPBasicAuthorizationPassword = _importHostWebSetting.HTTPBasicAuthorizationPassword
            dlg.HttpCharset = _importHostWebSetting.CharSet
            dlg.HTTPBodyType = _importHostWebSetting.httpBodyType
            If _importHostWebSetting.httpParameterList IsNot Nothing Then
                dlg.HttpParameterList = _importHostWebSetting.httpParameterList
            End If
            dlg.HTTPBodyRowData = _importHostWebSetting.httpBodyRowData
            dlg.lblCompanyName.Visible = False
            dlg.txtCompanyName.Visible = False
            dlg.lblRequiredField.Visible = False
            ' The default-setting combo is enabled here, unlike the Azure path, so the user can
            ' pick a stored default request.
            dlg.cmbDefaultSetting.Enabled = True
            If _Azuresettings = "Azure" Then
                dlg.pnlToken.Visible = True
                If dlg.ProviderName = String.Empty Then
                    dlg.ProviderName = "Azure"
                End If
                If dlg.HttpRequest = String.Empty Then
                    dlg.HttpRequest = "https://graph.microsoft.com/v1.0/users"
                End If

                If dlg.HttpContentType = String.Empty Then
                    dlg.HttpContentType = "application/json"
                End If
                If dlg.HTTPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.None Then
                    dlg.HTTPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.None
                End If

                If dlg.HttpParameterList.Count = 0 Then
                    dlg.HTTPBodyType = SMSMailSettings.HTTPBodyTypes.None
                    Dim httpparamList As New List(Of HTTPParameter)
                    Dim httpsContentTypeMultipart As New HTTPParameter
                    httpsContentTypeMultipart.ParameterName = "Authorization"
                    httpsContentTypeMultipart.ParameterValue = "123"
                    httpparamList.Add(httpsContentTypeMultipart)
                    dlg.HttpParameterList = httpparamList
                End If
                dlg.HttpTokenRequest = _importHostWebSetting.httpTokenApiUrl
                dlg.HttpTokenClientId = _importHostWebSetting.httpTokenclinetId
                dlg.HttpTokenClientSecret = _importHostWebSetting.httpTokenclinetSecret
                If _importHostWebSetting.httpGroupList IsNot Nothing Then
                    dlg.HttpGroupList = _importHostWebSetting.httpGroupList
                End If
                dlg.TabControl1.TabPages.Item(3).Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_SelectGroupTab

                dlg.LoadGroup()
                dlg.lblAvailableOU.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_AvailableGroupLbl
                dlg.lblSelectedOU.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_SelectedGroupLbl
                dlg.TabControl1.TabPages.Remove(dlg.tpAccessGroup)
                dlg.TabControl1.TabPages.Remove(dlg.tpMapping)
            Else
                dlg.pnlToken.Visible = False
                dlg.HttpTokenRequest = String.Empty
                dlg.HttpTokenClientId = String.Empty
                dlg.HttpTokenClientSecret = String.Empty
                dlg.lstAvailableOU.Items.Clear()
                dlg.lstSelectedOU.Items.Clear()
                dlg.TabControl1.TabPages.Remove(dlg.tbSelectGroup)
                dlg.TabControl1.TabPages.Remove(dlg.tpAccessGroup)
                dlg.TabControl1.TabPages.Remove(dlg.tpMapping)
            End If
            dlg.BearerLoginTokenUrl = _importHostWebSetting.BearerLoginTokenURL
            dlg.BearerLoginToken = _importHostWebSetting.BearerLoginToken
            ' `DefaultSetting` is loaded only for the non-Azure setting, matching the combo being
            ' enabled on this path.
            dlg.DefaultSetting = _importHostWebSetting.httpDefaultSetting
            dlg.IsChange = False


        End If


        ' Any exception from the dialog, the web call or the combo refill is shown to the user and
        ' logged. `Finally` disposes the dialog on every path, including the early `Return`
        ' statements inside the `Try`.
        Try
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Cancel, or OK without edits, leaves the setting objects, `_dt` and the mapping
                ' controls untouched.
                If dlg.IsChange Then
                    ' The wait cursor is reset on each exit: the early return on a failed fetch,
                    ' the normal end and the `Catch` block.
                    Me.Cursor = Cursors.WaitCursor
                    If _Azuresettings = "Azure" Then
                        ' Each value goes from the dialog into a form field (`_httpUsername`,
                        ' `_httpMethod` and so on) and then into the setting object. Both copies
                        ' hold the same value afterwards, and `txtWebApiUrl` and `txtName` show
                        ' the new URL and provider.
                        txtWebApiUrl.Text = dlg.HttpRequest
                        _importHostWebSettingAzure.APIUrl = txtWebApiUrl.Text
                        _httpUsername = dlg.Username
                        _importHostWebSettingAzure.UserName = _httpUsername
                        _httpPassword = dlg.Password
                        _importHostWebSettingAzure.Password = _httpPassword
                        _httpRequest = dlg.HttpRequest
                        _httpMethod = dlg.HttpMethod
                        _importHostWebSettingAzure.HttpMethod = _httpMethod
                        _httpContentType = dlg.HttpContentType
                        _importHostWebSettingAzure.ContentType = _httpContentType
                        _httpCompanyName = dlg.HTTPCompanyName
                        _importHostWebSettingAzure.CompanyName = _httpCompanyName
                        txtName.Text = dlg.ProviderName
                        _importHostWebSettingAzure.ProviderName = txtName.Text
                        _httpPAuthorizationType = dlg.HTTPAuthorizationType
                        _importHostWebSettingAzure.httpPAuthorizationType = _httpPAuthorizationType
                        _httpBasicAuthorizationUserName = dlg.HTTPBasicAuthorizationUserName
                        _importHostWebSettingAzure.HTTPBasicAuthorizationUserName = _httpBasicAuthorizationUserName
                        _httpBasicAuthorizationPassword = dlg.HTTPBasicAuthorizationPassword
                        _importHostWebSettingAzure.HTTPBasicAuthorizationPassword = _httpBasicAuthorizationPassword
                        _httpCharset = dlg.HttpCharset
                        _importHostWebSettingAzure.CharSet = _httpCharset
                        _httpBodyType = dlg.HTTPBodyType
                        _importHostWebSettingAzure.httpBodyType = _httpBodyType
                        _httpBodyRowData = dlg.HTTPBodyRowData
                        _httpParameterList = dlg.HttpParameterList
                        _importHostWebSettingAzure.httpParameterList = _httpParameterList
                        _httpBodyRowData = dlg.HTTPBodyRowData
                        _importHostWebSettingAzure.httpBodyRowData = _httpBodyRowData
                        ' The group list is stored exactly as the dialog returns it, so a Nothing
                        ' from the dialog replaces any earlier list.
                        _importHostWebSettingAzure.httpGroupList = dlg.HttpGroupList
                        If _Azuresettings = "Azure" Then
                            _importHostWebSettingAzure.httpTokenApiUrl = dlg.HttpTokenRequest
                            _importHostWebSettingAzure.httpTokenclinetId = dlg.HttpTokenClientId
                            _importHostWebSettingAzure.httpTokenclinetSecret = dlg.HttpTokenClientSecret
                        Else
                            _importHostWebSettingAzure.httpTokenApiUrl = String.Empty
                            _importHostWebSettingAzure.httpTokenclinetId = String.Empty
                            _importHostWebSettingAzure.httpTokenclinetSecret = String.Empty
                        End If
                        _importHostWebSettingAzure.BearerLoginTokenURL = dlg.BearerLoginTokenUrl
                        _importHostWebSettingAzure.BearerLoginToken = dlg.BearerLoginToken
                        ' `GrantType` is saved only into the Azure setting object.
                        _importHostWebSettingAzure.GrantType = dlg.GrantType

                        ' The fetch uses the setting object just updated, so it sends the edited
                        ' request. `_dt` is cleared first, so a failed call leaves Nothing rather
                        ' than the previous table.
                        Dim hrmanager As New ImportHostWebApiManager(False, _globalSettings)
                        _dt = Nothing
                        _dt = hrmanager.GetDataFromWebApi(_importHostWebSettingAzure)
                        ' A Nothing result means the call failed. The message text has its "\n"
                        ' sequences turned into real line breaks, and the combos are refilled.
                        ' Returning here skips restoring the saved mappings.
                        If _dt Is Nothing Then
                            Dim ResponseErrorMessage As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseFail.Replace("\n", Environment.NewLine)
                            ManagerApplication.Singleton.Resources.ShowMessage(ResponseErrorMessage, "Web Service Api Alert:")
                            FillColumnNumber()
                            Me.Cursor = Cursors.Default
                            Return
                        Else
                            ' Rows present enable Get Columns and tabs 1 and 2. Zero rows disable
                            ' them, but the code still goes on to refill and re-select the combos.
                            If _dt.Rows.Count > 0 Then
                                btnGetColumns.Enabled = True
                                tcImportWebServiceApi.TabPages(1).Enabled = True
                                tcImportWebServiceApi.TabPages(2).Enabled = True
                                FillColumnNumber()
                            Else
                                btnGetColumns.Enabled = False
                                tcImportWebServiceApi.TabPages(1).Enabled = False
                                tcImportWebServiceApi.TabPages(2).Enabled = False
                            End If
                        End If

                        ' The saved column numbers are applied after `FillColumnNumber`, so they
                        ' land on the lists it fills. Restoring first and refilling afterwards
                        ' could lose the selections.
                        FillColumnNumber()
                        SetComboSelectedItem(cbFullNameColumnNo, _importHostWebSettingAzure.FullNameColumnNo)
                        SetComboSelectedItem(cbFullNameExColumnNo, _importHostWebSettingAzure.FullNameExColumnNo)
                        SetComboSelectedItem(cbEmailColumnNo, _importHostWebSettingAzure.EmailColumnNo)
                        SetComboSelectedItem(cbPhoneColumnNo, _importHostWebSettingAzure.PhoneColumnNo)
                        SetComboSelectedItem(cbCellPhoneColumnNo, _importHostWebSettingAzure.CellPhoneColumnNo)
                        SetComboSelectedItem(cbDepartmentColumnNo, _importHostWebSettingAzure.DepartmentColumnNo)
                        SetComboSelectedItem(cbLocationColumnNo, _importHostWebSettingAzure.LocationColumnNo)
                        SetComboSelectedItem(cbCompanyColumnNo, _importHostWebSettingAzure.CompanyColumnNo)
                        SetComboSelectedItem(cbExternalIdColumnNo, _importHostWebSettingAzure.ExternalIdColumnNo)
                        SetComboSelectedItem(cbUserIdColumnNo, _importHostWebSettingAzure.UserIdColumnNo)
                        ' Setting the check box first raises its `CheckedChanged` handler, which
                        ' enables or disables the group combo. The loop then selects the first
                        ' group whose `ID.Number` equals the saved group ID. If none matches, the
                        ' current selection is left as it was.
                        chkAddImportedUsersAsUsersOn.Checked = _importHostWebSettingAzure.AddImportedUsersAsUsersOn
                        For Each userGroup As Group In cboAddAsImportedUsersGroup.Items
                            If userGroup.ID.Number = _importHostWebSettingAzure.AddAsUserGroupID Then
                                cboAddAsImportedUsersGroup.SelectedItem = userGroup
                                Exit For
                            End If
                        Next
                    Else
                        ' The non-Azure write-back mirrors the Azure one. It also saves
                        ' `httpDefaultSetting` but not `GrantType`.
                        txtWebApiUrl.Text = dlg.HttpRequest
                        _importHostWebSetting.APIUrl = txtWebApiUrl.Text
                        _httpUsername = dlg.Username
                        _importHostWebSetting.UserName = _httpUsername
                        _httpPassword = dlg.Password
                        _importHostWebSetting.Password = _httpPassword
                        _httpRequest = dlg.HttpRequest
                        _httpMethod = dlg.HttpMethod
                        _importHostWebSetting.HttpMethod = _httpMethod
                        _httpContentType = dlg.HttpContentType
                        _importHostWebSetting.ContentType = _httpContentType
                        _httpCompanyName = dlg.HTTPCompanyName
                        _importHostWebSetting.CompanyName = _httpCompanyName
                        txtName.Text = dlg.ProviderName
                        _importHostWebSetting.ProviderName = txtName.Text
                        _httpPAuthorizationType = dlg.HTTPAuthorizationType
                        _importHostWebSetting.httpPAuthorizationType = _httpPAuthorizationType
                        _httpBasicAuthorizationUserName = dlg.HTTPBasicAuthorizationUserName
                        _importHostWebSetting.HTTPBasicAuthorizationUserName = _httpBasicAuthorizationUserName
                        _httpBasicAuthorizationPassword = dlg.HTTPBasicAuthorizationPassword
                        _importHostWebSetting.HTTPBasicAuthorizationPassword = _httpBasicAuthorizationPassword
                        _httpCharset = dlg.HttpCharset
                        _importHostWebSetting.CharSet = _httpCharset
                        _httpBodyType = dlg.HTTPBodyType
                        _importHostWebSetting.httpBodyType = _httpBodyType
                        _httpBodyRowData = dlg.HTTPBodyRowData
                        _httpParameterList = dlg.HttpParameterList
                        _importHostWebSetting.httpParameterList = _httpParameterList
                        _httpBodyRowData = dlg.HTTPBodyRowData
                        _importHostWebSetting.httpBodyRowData = _httpBodyRowData
                        _importHostWebSetting.httpGroupList = dlg.HttpGroupList
                        _importHostWebSetting.httpDefaultSetting = dlg.DefaultSetting
                        ' Token values are stored only when `_Azuresettings` is "Azure". Otherwise
                        ' the three token fields are saved as empty strings.
                        If _Azuresettings = "Azure" Then
                            _importHostWebSetting.httpTokenApiUrl = dlg.HttpTokenRequest
                            _importHostWebSetting.httpTokenclinetId = dlg.HttpTokenClientId
                            _importHostWebSetting.httpTokenclinetSecret = dlg.HttpTokenClientSecret
                        Else
                            _importHostWebSetting.httpTokenApiUrl = String.Empty
                            _importHostWebSetting.httpTokenclinetId = String.Empty
                            _importHostWebSetting.httpTokenclinetSecret = String.Empty
                        End If
                        _importHostWebSetting.BearerLoginTokenURL = dlg.BearerLoginTokenUrl
                        _importHostWebSetting.BearerLoginToken = dlg.BearerLoginToken

                        ' This is the same fetch-and-check sequence as the Azure branch, run
                        ' against the plain import setting.
                        Dim hrmanager As New ImportHostWebApiManager(False, _globalSettings)
                        _dt = Nothing
                        _dt = hrmanager.GetDataFromWebApi(_importHostWebSetting)
                        If _dt Is Nothing Then
                            Dim ResponseErrorMessage As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseFail.Replace("\n", Environment.NewLine)
                            ManagerApplication.Singleton.Resources.ShowMessage(ResponseErrorMessage, "Web Service Api Alert:")
                            FillColumnNumber()
                            Me.Cursor = Cursors.Default
                            Return
                        Else
                            If _dt.Rows.Count > 0 Then
                                btnGetColumns.Enabled = True
                                tcImportWebServiceApi.TabPages(1).Enabled = True
                                tcImportWebServiceApi.TabPages(2).Enabled = True
                                FillColumnNumber()
                            Else
                                btnGetColumns.Enabled = False
                                tcImportWebServiceApi.TabPages(1).Enabled = False
                                tcImportWebServiceApi.TabPages(2).Enabled = False
                            End If
                        End If

                        ' As in the Azure branch, the combos are refilled before the saved column
                        ' numbers and the group are re-selected.
                        FillColumnNumber()
                        SetComboSelectedItem(cbFullNameColumnNo, _importHostWebSetting.FullNameColumnNo)
                        SetComboSelectedItem(cbFullNameExColumnNo, _importHostWebSetting.FullNameExColumnNo)
                        SetComboSelectedItem(cbEmailColumnNo, _importHostWebSetting.EmailColumnNo)
                        SetComboSelectedItem(cbPhoneColumnNo, _importHostWebSetting.PhoneColumnNo)
                        SetComboSelectedItem(cbCellPhoneColumnNo, _importHostWebSetting.CellPhoneColumnNo)
                        SetComboSelectedItem(cbDepartmentColumnNo, _importHostWebSetting.DepartmentColumnNo)
                        SetComboSelectedItem(cbLocationColumnNo, _importHostWebSetting.LocationColumnNo)
                        SetComboSelectedItem(cbCompanyColumnNo, _importHostWebSetting.CompanyColumnNo)
                        SetComboSelectedItem(cbExternalIdColumnNo, _importHostWebSetting.ExternalIdColumnNo)
                        SetComboSelectedItem(cbUserIdColumnNo, _importHostWebSetting.UserIdColumnNo)
                        chkAddImportedUsersAsUsersOn.Checked = _importHostWebSetting.AddImportedUsersAsUsersOn
                        For Each userGroup As Group In cboAddAsImportedUsersGroup.Items
                            If userGroup.ID.Number = _importHostWebSetting.AddAsUserGroupID Then
                                cboAddAsImportedUsersGroup.SelectedItem = userGroup
                                Exit For
                            End If
                        Next
                    End If
                    ' Restores the cursor on the normal path, after every mapping control has been
                    ' updated.
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            ' The failure message gets the exception text appended, with "\n" turned into line
            ' breaks. The same text is written to the event log as an error under the source
            ' "SolveZo" with id 0.
            Dim ResponseErrorMessage As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseFail.Replace("\n", Environment.NewLine)
            ManagerApplication.Singleton.Resources.ShowMessage(ResponseErrorMessage & ex.Message.Replace("\n", Environment.NewLine), "Web Service Api Alert:")
            Me.Cursor = Cursors.Default
            LogEvent.AddEventLog(Me, ex.Message.Replace("\n", Environment.NewLine), "SolveZo", EventLogEntryType.[Error], 0)
        Finally
            dlg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Choosing "[NONE]" as the user-id column turns off the add-as-users option completely:
    ''' unchecked, disabled, and the group combo disabled. Any other column only enables the check
    ''' box, and the group combo then follows the check box.
    ''' </summary>
    Private Sub cbUserIdColumnNo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbUserIdColumnNo.SelectedIndexChanged
        If cbUserIdColumnNo.SelectedItem.ToString() <> "[NONE]" Then
            chkAddImportedUsersAsUsersOn.Enabled = True
        Else
            chkAddImportedUsersAsUsersOn.Enabled = False
            chkAddImportedUsersAsUsersOn.Checked = False
            cboAddAsImportedUsersGroup.Enabled = False
        End If

        ' The `Select Case` on the sender's name passes only `cbUserIdColumnNo` to
        ' `FillSourceColumnValue`. That call shows the chosen column's value in
        ' `txtUserIdSourceColumnValue`.
        Dim combo As ComboBox = CType(sender, ComboBox)
        Select Case combo.Name
            Case cbUserIdColumnNo.Name
                FillSourceColumnValue(combo, txtUserIdSourceColumnValue)
        End Select
    End Sub

    ''' <summary>
    ''' When the combo asks for display text, `Group` items show their `GroupName` and any other
    ''' item falls back to `ToString`. The selected item stays the `Group` object, which the ID
    ''' lookup above relies on.
    ''' </summary>
    Private Sub cboAddAsImportedUsersGroup_Format(sender As System.Object, e As System.Windows.Forms.ListControlConvertEventArgs) Handles cboAddAsImportedUsersGroup.Format
        If CObj(e.DesiredType) Is GetType(String) Then
            e.Value = If(TypeOf e.ListItem Is Group, TryCast(e.ListItem, Group).GroupName, e.ListItem.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Keeps the group combo enabled exactly while the check box is checked. Checking it in code,
    ''' as in the mapping restore, triggers this as well.
    ''' </summary>
    Private Sub chkAddImportedUsersAsUsersOn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAddImportedUsersAsUsersOn.CheckedChanged
        If chkAddImportedUsersAsUsersOn.Checked Then
            cboAddAsImportedUsersGroup.Enabled = True
        Else
            cboAddAsImportedUsersGroup.Enabled = False
        End If
    End Sub
End Class
