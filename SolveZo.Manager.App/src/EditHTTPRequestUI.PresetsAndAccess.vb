' Backs the HTTP request settings form: it fills the form from provider presets, checks input
' before applying, loads group and access-group lists when their tabs are opened, and tests the
' configured connection. Picking a preset and most input edits set the shared _ischange flag,
' while _loading stops preset handling during setup. The test button copies the form's properties
' into the settings object chosen by _Openfrom ("rco", "arx" or "parking") and then calls its
' request method. The mapping section keeps room-id-to-access-group rows, with an edit mode marked
' by the edit button and the list being disabled; adding in that mode replaces the selected row.
#Region "Imports"

Imports System.IO.Ports
Imports System.Drawing.Design
Imports SolveZo.BusinessObjects
Imports System.Text
Imports SolveZo.BusinessServices

#End Region

Partial Public Class EditHTTPRequestUI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the chosen preset to the form. The four provider cases before the cloud case fill
    ''' only empty fields or overwrite fixed values. The cloud case hides the detail panel and tabs
    ''' so the user sees only the basics.
    ''' </summary>
    Private Sub cmbDefaultSetting_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDefaultSetting.SelectedIndexChanged
        ' While the form is loading saved values, setting the combo must not apply a preset over
        ' them or mark the form as changed.
        If _loading Then Return

        _ischange = True

        ' Restores the default layout first, so a preset that hid the charset controls or removed
        ' tabs does not leave them missing after the user switches to a different preset.
        Me.lblCharset.Visible = True
        Me.cmbHTTPCharset.Visible = True

        ' Removing and then adding each page brings back any page an earlier preset took away. A
        ' page added this way goes to the end of the tab strip.
        Me.TabControl1.TabPages.Remove(Me.tpHeaders)
        Me.TabControl1.TabPages.Add(Me.tpHeaders)

        Me.TabControl1.TabPages.Remove(Me.tpBody)
        Me.TabControl1.TabPages.Add(Me.tpBody)

        Select Case cmbDefaultSetting.SelectedItem.ToString
            Case DEFAULT_SETTING_USER_DEFINED
                Me.pnlBasicInfo.Visible = True
                Me.TabControl1.Visible = True

            ' Drops the body tab and the charset controls. Provider name and URLs are filled only
            ' if empty, so values the user already typed survive a re-selection. Content type is
            ' set by index, so the index must match the enum's numeric value.
            Case "Enghouse Trio"
                Me.pnlBasicInfo.Visible = True
                Me.TabControl1.Visible = True
                Me.TabControl1.TabPages.Remove(Me.tpBody)
                Me.lblCharset.Visible = False
                Me.cmbHTTPCharset.Visible = False
                If txtProviderName.Text = String.Empty Then txtProviderName.Text = "Enghouse Trio Connection"
                If txtHTTPRequest.Text = String.Empty Then txtHTTPRequest.Text = "https://"
                If txtLoginTokenURL.Text = String.Empty Then txtLoginTokenURL.Text = "https://"
                Me.cmbHttpMethod.SelectedIndex = 0
                ' The authorization and body-type combos hold enum values themselves, so
                ' SelectedItem is set directly to the enum member.
                Me.cmbAuthorizationType.SelectedItem = SMSMailSettings.HTTPAuthorizationTypes.OAuth2
                Me.cmbHttpContentType.SelectedIndex = SMSMailSettings.HTTPContentTypes.other
                Me.cmbBodyType.SelectedItem = SMSMailSettings.HTTPBodyTypes.rawdata
                Me.txtBodyRowData.Text = String.Empty

            ' Removes both the body and headers tabs. It keeps any typed provider name and URL,
            ' and selects Basic authorization with no body.
            Case "Tele2"
                Me.pnlBasicInfo.Visible = True
                Me.TabControl1.Visible = True
                Me.TabControl1.TabPages.Remove(Me.tpBody)
                Me.TabControl1.TabPages.Remove(Me.tpHeaders)
                Me.lblCharset.Visible = False
                Me.cmbHTTPCharset.Visible = False
                If txtProviderName.Text = String.Empty Then txtProviderName.Text = "Tele2"
                If txtHTTPRequest.Text = String.Empty Then txtHTTPRequest.Text = "https://"
                Me.cmbHttpMethod.SelectedIndex = 0
                Me.cmbAuthorizationType.SelectedItem = SMSMailSettings.HTTPAuthorizationTypes.Basic
                ' Setting -1 clears the content-type selection, so no content type is chosen for
                ' this preset.
                Me.cmbHttpContentType.SelectedIndex = -1
                Me.cmbBodyType.SelectedItem = SMSMailSettings.HTTPBodyTypes.NONE
                Me.txtBodyRowData.Text = String.Empty

            ' Unlike the earlier presets, this one overwrites the name, credentials and request
            ' URL unconditionally. The {#...#} tokens stay as literal text in the query string,
            ' and the basic-authorization fields are cleared.
            Case Me.DEFAULT_SETTING_TELENOR_SMS_GET
                txtProviderName.Text = "Telenor (GET)"
                txtUsername.Text = "GALBEFEN"
                txtPassword.Text = "YOUR_PASSWORD"
                txtHTTPRequest.Text = "https://sms-pro.se:44343/services/galbefen/sendmsg?encoding=UTF-8&msisdn={#mobilenumber#}&message={#message#}&password={#password#}&sub_id_1={#companyname#}"
                Me.cmbHttpMethod.SelectedIndex = 0
                Me.cmbAuthorizationType.SelectedItem = SMSMailSettings.HTTPAuthorizationTypes.Basic
                txtBasicAuthorizationUserName.Text = String.Empty
                txtBasicAuthorizationPassword.Text = String.Empty
                Me.cmbHttpContentType.SelectedIndex = SMSMailSettings.HTTPContentTypes.other
                Me.cmbBodyType.SelectedItem = SMSMailSettings.HTTPBodyTypes.body
                Me.txtBodyRowData.Text = String.Empty
                Me.pnlBasicInfo.Visible = True
                Me.TabControl1.Visible = True

            ' A POST preset with an XML body. The body declares ISO-8859-1, and the charset combo
            ' is set to Latin1 so the two agree. The {#...#} tokens are written literally into the
            ' body text.
            Case Me.DEFAULT_SETTING_TELENOR_SMS_POST
                txtProviderName.Text = "Telenor (POST)"
                txtUsername.Text = "GALBEFEN"
                txtPassword.Text = "YOUR_PASSWORD"
                txtHTTPRequest.Text = "https://sms-pro.se:44343/services/galbefen/sendsms"
                Me.cmbHttpMethod.SelectedIndex = 1
                Me.cmbAuthorizationType.SelectedItem = SMSMailSettings.HTTPAuthorizationTypes.Basic
                txtBasicAuthorizationUserName.Text = String.Empty
                txtBasicAuthorizationPassword.Text = String.Empty
                Me.cmbHttpContentType.SelectedIndex = SMSMailSettings.HTTPContentTypes.xml
                Me.cmbHTTPCharset.SelectedIndex = SMSMailSettings.HTTPCharsets.Latin1
                Me.cmbBodyType.SelectedItem = SMSMailSettings.HTTPBodyTypes.body
                ' Builds the body one line at a time, so each element ends with a line break in
                ' the text box.
                Dim oStringBuilder As New System.Text.StringBuilder
                oStringBuilder.AppendLine("<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
                oStringBuilder.AppendLine("<mobilectrl_sms>")
                oStringBuilder.AppendLine("<header>")
                oStringBuilder.AppendLine("<customer_id>{#username#}</customer_id>")
                oStringBuilder.AppendLine("<password>{#password#}</password>")
                oStringBuilder.AppendLine("<sub_id_1><![CDATA[{#companyname#}]]></sub_id_1>")
                oStringBuilder.AppendLine("<from_alphanumeric>SOLVEZO</from_alphanumeric>")
                oStringBuilder.AppendLine("</header>")
                oStringBuilder.AppendLine("<payload>")
                oStringBuilder.AppendLine("<sms account = ""YOUR_ACCOUNT_ID"" >")
                oStringBuilder.AppendLine("<message><![CDATA[{#message#}]]></message>")
                oStringBuilder.AppendLine("<to_msisdn>{#mobilenumber#}</to_msisdn>")
                oStringBuilder.AppendLine("</sms>")
                oStringBuilder.AppendLine("</payload>")
                oStringBuilder.AppendLine("</mobilectrl_sms>")
                Me.txtBodyRowData.Text = oStringBuilder.ToString
                Me.pnlBasicInfo.Visible = True
                Me.TabControl1.Visible = True

            ' Clears the credentials, takes the company name from the global cloud company
            ' settings, and builds the URL from CloudManager.CloudURL plus a fixed path. The body
            ' is the single {#cloudservicedata#} token.
            Case DEFAULT_SETTING_SOLVEZO_CLOUD_SERVICE_SMS_POST
                txtProviderName.Text = "SolveZo Cloud Service"
                txtUsername.Text = String.Empty
                txtPassword.Text = String.Empty
                txtCompanyName.Text = ManagerApplication.Singleton.GlobalSettings.CloudCompanySettings.CompanyName

                txtHTTPRequest.Text = CloudManager.CloudURL & "/Cloud/v2/LoginVisitor"

                Me.cmbHttpMethod.SelectedIndex = 1
                Me.cmbAuthorizationType.SelectedItem = SMSMailSettings.HTTPAuthorizationTypes.Basic
                txtBasicAuthorizationUserName.Text = String.Empty
                txtBasicAuthorizationPassword.Text = String.Empty
                Me.cmbHttpContentType.SelectedIndex = SMSMailSettings.HTTPContentTypes.json
                Me.cmbHTTPCharset.SelectedIndex = SMSMailSettings.HTTPCharsets.Latin1
                Me.cmbBodyType.SelectedItem = SMSMailSettings.HTTPBodyTypes.body
                txtBodyRowData.Text = "{#cloudservicedata#}"
                ' Hiding the panel and the tab control leaves the preset's fixed values out of the
                ' user's reach.
                Me.pnlBasicInfo.Visible = False
                Me.TabControl1.Visible = False
        End Select
    End Sub
    ''' <summary>
    ''' Returns False at the first rule that fails, so the user sees one problem at a time. A
    ''' missing company name only updates the label, switches to the authorization tab and focuses
    ''' the field. The other failures show a warning box.
    ''' </summary>
    Private Function ValidateApply() As Boolean
        ' The company name is trimmed before checking, so a value of only spaces counts as empty.
        If txtCompanyName.Text.Trim = String.Empty Then
            lblRequiredField.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_lblRequiredField
            TabControl1.SelectedTab = Me.tpAuthorization
            txtCompanyName.Select()
            Return False
        Else
            lblRequiredField.Text = "*"
        End If
        ' An activated physical card needs a COM port, whatever opened the form.
        If chkActivatePhysicalCard.Checked AndAlso cmbRCOCOMPort.Text = String.Empty Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_ValidationComPort, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
            Return False
        End If

        ' Card user id, card name and card type are required when either card option is checked,
        ' except when _Openfrom is "arx", compared without regard to case.
        If (chkActivatePhysicalCard.Checked OrElse chkCreateVirtualCard.Checked) AndAlso _Openfrom.ToLower <> "arx" Then
            If chkActivatePhysicalCard.Checked OrElse chkCreateVirtualCard.Checked Then
                If txtRCOuserID.Text = String.Empty Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_Validationfkusername, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                    Return False
                End If
                If txtRCOcardName.Text = String.Empty Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_Validationcardname, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                    Return False
                End If
                If txtRCOcardType.Text = String.Empty Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_Validationcardtype, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                    Return False
                End If
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Keeps the required-field hint in step with the company name as the user types, using the
    ''' same trimmed-empty test as ValidateApply.
    ''' </summary>
    Private Sub txtCompanyName_TextChanged(sender As Object, e As EventArgs) Handles txtCompanyName.TextChanged
        If txtCompanyName.Text.Trim = String.Empty Then
            lblRequiredField.Text = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_lblRequiredField
        Else
            lblRequiredField.Text = "*"
        End If
    End Sub
    ''' <summary>
    ''' Inverts the Checked state of the clicked radio button. The sender must be a RadioButton, or
    ''' the cast throws.
    ''' </summary>
    Private Sub chkScanCard_Click(sender As Object, e As EventArgs)
        Dim rdb As RadioButton = CType(sender, RadioButton)
        rdb.Checked = Not (rdb.Checked)
    End Sub

#Region "Accessgroup Rights Tab"
    ''' <summary>
    ''' Loads tab contents on demand. The group list reloads every time its tab is selected. The
    ''' access-group combos are filled only while the visitor combo is still empty, which is
    ''' normally only the first visit.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedTab.Name = tbSelectGroup.Name Then
                Me.Cursor = Cursors.WaitCursor
                LoadGroup()
                Me.Cursor = Cursors.Default
            End If
            If TabControl1.SelectedTab.Name = tpAccessGroup.Name Then
                If cmbAccessGroupVisitor.Items.Count = 0 Then
                    Me.Cursor = Cursors.WaitCursor
                    BindAccessGroupRights(AccessGroupRightsList)
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ManagerApplication.Singleton.Resources.ShowMessage(ex.Message, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the same AccessGroupRightsList objects into all three combos. Clearing first means
    ''' repeated calls replace the items instead of adding duplicates. An empty list leaves all
    ''' three combos empty, so a later visit to the access-group tab binds again.
    ''' </summary>
    Public Sub BindAccessGroupRights(ByVal RCOaccessGroupList As List(Of AccessGroupRightsList))
        cmbAccessGroupStaff.Items.Clear()
        cmbAccessGroupVisitor.Items.Clear()
        cmbMappingAccessGroup.Items.Clear()
        For Each _accessGroup As AccessGroupRightsList In RCOaccessGroupList
            cmbAccessGroupStaff.Items.Add(_accessGroup)
            cmbAccessGroupVisitor.Items.Add(_accessGroup)
            cmbMappingAccessGroup.Items.Add(_accessGroup)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Shows an HTTPGroupList by its GroupName. Any other item is shown by ToString with the
    ''' ListViewItem wrapper removed; for example "ListViewItem: {Sales}" becomes "Sales".
    ''' </summary>
    Private Sub lstAvailableOU_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles lstAvailableOU.Format
        If (e.DesiredType Is GetType(String)) Then
            Dim _ListItemString As String = If(TypeOf e.ListItem Is HTTPGroupList, TryCast(e.ListItem, HTTPGroupList).GroupName, e.ListItem.ToString())
            _ListItemString = _ListItemString.Replace("ListViewItem: {", "")
            _ListItemString = _ListItemString.Replace("}", "")
            e.Value = _ListItemString
        End If
    End Sub
    ''' <summary>
    ''' Same display rule as the available list, so an item keeps the same text when it moves
    ''' between the two lists.
    ''' </summary>
    Private Sub lstSelectedOU_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles lstSelectedOU.Format
        If (e.DesiredType Is GetType(String)) Then
            Dim _ListItemString As String = If(TypeOf e.ListItem Is HTTPGroupList, TryCast(e.ListItem, HTTPGroupList).GroupName, e.ListItem.ToString())
            _ListItemString = _ListItemString.Replace("ListViewItem: {", "")
            _ListItemString = _ListItemString.Replace("}", "")
            e.Value = _ListItemString
        End If
    End Sub
    ''' <summary>
    ''' One handler for the provider, credential, tenant, client and request controls, so any edit
    ''' to them marks the form as changed.
    ''' </summary>
    Private Sub txtProviderName_TextChanged(sender As Object, e As EventArgs) Handles txtProviderName.TextChanged, txtClientSecret.TextChanged _
        , txtTenantId.TextChanged, txtClientId.TextChanged, txtUsername.TextChanged, txtPassword.TextChanged, cmbHTTPCharset.SelectedIndexChanged, txtHTTPRequest.TextChanged, cmbAuthorizationType.SelectedIndexChanged, cmbBodyType.SelectedIndexChanged, cmbHttpContentType.SelectedIndexChanged, cmbHttpMethod.SelectedIndexChanged
        _ischange = True
    End Sub

#Region "RCO"

    ''' <summary>
    ''' Rebuilds the port list each time the drop-down opens, so ports plugged in after the form
    ''' opened also appear.
    ''' </summary>
    Private Sub cmbRCOCOMPort_DropDown(sender As Object, e As EventArgs) Handles cmbRCOCOMPort.DropDown
        loadcomport()
    End Sub

    ''' <summary>
    ''' Lists the names from SerialPort.GetPortNames with "COM" removed, so "COM3" is shown as "3".
    ''' With no ports, the combo is left empty.
    ''' </summary>
    Public Sub loadcomport()
        cmbRCOCOMPort.Items.Clear()

        Dim sPortNames() As String = SerialPort.GetPortNames()
        For Each s In sPortNames
            cmbRCOCOMPort.Items.Add(s.Replace("COM", ""))
        Next

    End Sub


#End Region

    ''' <summary>
    ''' Copies the current form values into the settings object for the caller named by _Openfrom,
    ''' then makes a live request with them. Any other _Openfrom value does nothing.
    ''' </summary>
    Private Sub cmdTestConnection_Click(sender As Object, e As EventArgs) Handles cmdTestConnection.Click

        Select Case _Openfrom.ToLower

            ' The RCO settings object receives every form property before the token request, so
            ' the test runs on exactly what the user entered.
            Case "rco"
                _rcoSetting.APIUrl = HttpRequest
                _rcoSetting.UserName = Username
                _rcoSetting.RcoPassword = Password
                _rcoSetting.HttpMethod = HttpMethod
                _rcoSetting.ContentType = HttpContentType
                _rcoSetting.httpCompanyName = HTTPCompanyName
                _rcoSetting.ProviderName = ProviderName
                _rcoSetting.httpPAuthorizationType = HTTPAuthorizationType
                _rcoSetting.HTTPBasicAuthorizationUserName = HTTPBasicAuthorizationUserName
                _rcoSetting.HTTPBasicAuthorizationPassword = HTTPBasicAuthorizationPassword
                _rcoSetting.CharSet = HttpCharset
                _rcoSetting.httpBodyType = HTTPBodyType
                _rcoSetting.httpBodyRowData = HTTPBodyRowData
                _rcoSetting.AccessGroupOfVisitor = AccessGroupOfVisitor
                _rcoSetting.AccessGroupOfStaff = AccessGroupOfStaff
                _rcoSetting.httpRoomAccessGroupList = HttpRoomAccessGroupList
                _rcoSetting.AccessGroupRightsList = AccessGroupRightsList

                _rcoSetting.CreateVirtualCard = CreateVirtualCard
                ' A random card id is sent only when virtual cards are created. With
                ' CreateVirtualCard off, this is False whatever SendRandomCardId holds.
                _rcoSetting.SendRandomCardID = CreateVirtualCard AndAlso SendRandomCardId
                _rcoSetting.ActivatePhisicalCard = ActivatePhysicalCard
                _rcoSetting.ScanCardOfStaff = ScanCardOfStaff
                ' The COM port and the meeting minutes are copied only when their feature is on,
                ' so values already stored on the settings object remain when the feature is off.
                If ActivatePhysicalCard Then
                    _rcoSetting.RCORFIDCOMPort = RcoCardComPort
                End If
                _rcoSetting.RCOuserIDforaccessCards = RcoUserIdforaccessCard

                _rcoSetting.RCOCardName = RcoCardname
                _rcoSetting.RCOCardType = RcoCardType

                If ScanCardOfStaff Then
                    _rcoSetting.AccessgroupMeetingMin = AccessgroupMeetingMin
                End If
                _rcoSetting.ImportAccessGroupAtHours = ImportAccessGroupAtHours
                _rcoSetting.httpRcoEnable = httpRcoEnable

                Dim tokenResult As String = String.Empty
                ' Success means a non-empty token that does not start with "Error". The outcome
                ' overwrites the enable flag copied above, on both the form field and the settings
                ' object.
                tokenResult = _rcoSetting.GetAccessToken()
                If tokenResult <> String.Empty AndAlso Not tokenResult.StartsWith("Error") Then
                    _httpRcoEnable = True
                    _rcoSetting.httpRcoEnable = True


                    ' The resource text holds a literal backslash-n sequence, which is turned into
                    ' real line breaks before display.
                    Dim msg As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseOk.Replace("\n", Environment.NewLine)
                    ManagerApplication.Singleton.Resources.ShowMessage(msg, "RCO")

                Else
                    _httpRcoEnable = False
                    _rcoSetting.httpRcoEnable = False

                    ' The failure message adds the returned text after a blank line, so an error
                    ' string from GetAccessToken is shown to the user.
                    Dim msg As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseFail.Replace("\n", Environment.NewLine) & vbNewLine & vbNewLine & tokenResult
                    ManagerApplication.Singleton.Resources.ShowMessage(msg, "RCO Alert")

                End If

            ' Same property copy as the RCO branch. Success here means the room request with an
            ' empty argument returns any object. The result only updates the enable flags, without
            ' showing a message.
            Case "arx"
                _arxSetting.APIUrl = HttpRequest
                _arxSetting.UserName = Username
                _arxSetting.RcoPassword = Password
                _arxSetting.HttpMethod = HttpMethod
                _arxSetting.ContentType = HttpContentType
                _arxSetting.httpCompanyName = HTTPCompanyName
                _arxSetting.ProviderName = ProviderName
                _arxSetting.httpPAuthorizationType = HTTPAuthorizationType
                _arxSetting.HTTPBasicAuthorizationUserName = HTTPBasicAuthorizationUserName
                _arxSetting.HTTPBasicAuthorizationPassword = HTTPBasicAuthorizationPassword
                _arxSetting.CharSet = HttpCharset
                _arxSetting.httpBodyType = HTTPBodyType
                _arxSetting.httpBodyRowData = HTTPBodyRowData
                _arxSetting.AccessGroupOfVisitor = AccessGroupOfVisitor
                _arxSetting.AccessGroupOfStaff = AccessGroupOfStaff
                _arxSetting.httpRoomAccessGroupList = HttpRoomAccessGroupList
                _arxSetting.AccessGroupRightsList = AccessGroupRightsList

                _arxSetting.CreateVirtualCard = CreateVirtualCard
                ' A random card id is sent only when virtual cards are created, as in the RCO
                ' branch.
                _arxSetting.SendRandomCardID = CreateVirtualCard AndAlso SendRandomCardId
                _arxSetting.ActivatePhisicalCard = ActivatePhysicalCard
                _arxSetting.ScanCardOfStaff = ScanCardOfStaff
                If ActivatePhysicalCard Then
                    _arxSetting.RCORFIDCOMPort = RcoCardComPort
                End If
                _arxSetting.RCOuserIDforaccessCards = RcoUserIdforaccessCard

                _arxSetting.RCOCardName = RcoCardname
                _arxSetting.RCOCardType = RcoCardType
                If ScanCardOfStaff Then
                    _arxSetting.AccessgroupMeetingMin = AccessgroupMeetingMin
                End If
                _arxSetting.ImportAccessGroupAtHours = ImportAccessGroupAtHours
                _arxSetting.httpRcoEnable = httpRcoEnable

                If _arxSetting.ImportWebApiServiceSendHTTPReguestRoom("") IsNot Nothing Then
                    _httpRcoEnable = True
                    _arxSetting.httpRcoEnable = True
                Else
                    _httpRcoEnable = False
                    _arxSetting.httpRcoEnable = False
                End If

            ' Parking settings live on the nested ParkingSystemhttpsetting object. The test sends
            ' a request with a fixed input parameter instead of user data.
            Case "parking"
                Dim myrespond As New SolveZo.BusinessObjects.ParkingSystemHttpSetting.ParkingApiRespond

                _ParkingSetting.ParkingSystemhttpsetting.APIUrl = HttpRequest
                _ParkingSetting.ParkingSystemhttpsetting.UserName = Username
                _ParkingSetting.ParkingSystemhttpsetting.Password = Password
                _ParkingSetting.ParkingSystemhttpsetting.HttpMethod = HttpMethod
                _ParkingSetting.ParkingSystemhttpsetting.ContentType = HttpContentType
                _ParkingSetting.ParkingSystemhttpsetting.ProviderName = ProviderName
                _ParkingSetting.ParkingSystemhttpsetting.httpPAuthorizationType = HTTPAuthorizationType
                _ParkingSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationUserName = HTTPBasicAuthorizationUserName
                _ParkingSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationPassword = HTTPBasicAuthorizationPassword
                _ParkingSetting.ParkingSystemhttpsetting.CharSet = HttpCharset
                _ParkingSetting.ParkingSystemhttpsetting.httpBodyType = HTTPBodyType
                _ParkingSetting.ParkingSystemhttpsetting.httpBodyRowData = HTTPBodyRowData
                _ParkingSetting.ParkingSystemhttpsetting.identifier = ParkingIdentifier
                _ParkingSetting.ParkingSystemhttpsetting.InputParameter = "GJ05HM0211"
                myrespond = _ParkingSetting.ParkingSystemhttpsetting.SendParkingVehicleRequest(_ParkingSetting.ParkingSystemhttpsetting.InputParameter)
                ' Only two exact response messages, compared in lower case, count as success: a
                ' ticket just created or one that already exists. Any other wording, including an
                ' error text, shows the failure message.
                If myrespond.message.ToLower = "your parking ticket is successfully created." OrElse myrespond.message.ToLower = "you already have a parking ticket." Then
                    Dim msg As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseOk.Replace("\n", Environment.NewLine)
                    ManagerApplication.Singleton.Resources.ShowMessage(msg, "Parking")

                Else
                    Dim msg As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseFail.Replace("\n", Environment.NewLine)
                    ManagerApplication.Singleton.Resources.ShowMessage(msg, "Parking Alert")

                End If

        End Select

    End Sub

#Region "Mapping Access"
    'Add RoomAccessGroup
    Private Sub btnAddMapping_Click(sender As Object, e As EventArgs) Handles btnAddMapping.Click
        ' Adds a new row, or in edit mode replaces the row being edited.
        AddHttpRoomAccessGroup()
    End Sub
    'Update RoomAccessGroup
    Private Sub btnEditMapping_Click(sender As Object, e As EventArgs) Handles btnEditMapping.Click
        ' Loads the selected row into the inputs and enters edit mode.
        EditHttpRoomAccessGroup(GetSelectedHTTPRoomAcessGroup())
    End Sub
    'Delete RoomAccessGroup
    Private Sub btnDeleteMapping_Click(sender As Object, e As EventArgs) Handles btnDeleteMapping.Click
        ' Removes every selected row, then leaves edit mode by enabling the edit button and the
        ' list again.
        If lstRoomAccessGroup.SelectedItems IsNot Nothing Then
            For Each tViewItem As HttpParameterListViewItem In lstRoomAccessGroup.SelectedItems
                lstRoomAccessGroup.Items.Remove(tViewItem)
            Next
            btnEditMapping.Enabled = True
            lstRoomAccessGroup.Enabled = True
        End If
    End Sub
    'Sync between control
    Private Sub SyncControl()
        ' Add is allowed only with a room id and a selected access group. Outside edit mode it is
        ' disabled again when a row already has the same room id and group id. For example, with a
        ' row for room "101" and group 5, typing "101" and choosing group 5 disables Add.
        btnAddMapping.Enabled = (txtRoonNameId.Text <> String.Empty AndAlso cmbMappingAccessGroup.SelectedIndex <> -1)
        For Each tHttpViewItem As HttpParameterListViewItem In lstRoomAccessGroup.Items
            ' In edit mode (edit button disabled) the duplicate check is skipped, so the row being
            ' edited can be saved with its values unchanged.
            If btnEditMapping.Enabled Then
                If TypeOf Me.cmbMappingAccessGroup.SelectedItem Is AccessGroupRightsList AndAlso
                    tHttpViewItem.HttpRoomAccessGroup.AccessGroupStaffId = CType(Me.cmbMappingAccessGroup.SelectedItem, AccessGroupRightsList).Id.ToString AndAlso
                    tHttpViewItem.HttpRoomAccessGroup.RoomNameId = txtRoonNameId.Text Then

                    Me.btnAddMapping.Enabled = False
                End If
            End If
        Next

    End Sub
    'Add RoomAccessGroup
    Private Sub AddHttpRoomAccessGroup()
        ' Does nothing unless both a room id and an access group are given. Or evaluates both
        ' tests, which is harmless here.
        If txtRoonNameId.Text = String.Empty Or cmbMappingAccessGroup.SelectedItem Is Nothing Then Exit Sub

        Dim mHttpRoomAccessgroup As New HTTPRoomAccessGroupList
        mHttpRoomAccessgroup.RoomNameId = txtRoonNameId.Text
        ' Stores the group's name for display and its Id as a string. EditHttpRoomAccessGroup
        ' later converts that string back to compare it with Id.
        mHttpRoomAccessgroup.AccessGroupStaff = CType(cmbMappingAccessGroup.SelectedItem, AccessGroupRightsList).Name
        mHttpRoomAccessgroup.AccessGroupStaffId = CType(cmbMappingAccessGroup.SelectedItem, AccessGroupRightsList).Id.ToString

        Dim tViewItem As New HttpParameterListViewItem(mHttpRoomAccessgroup)

        ' A disabled edit button means edit mode. The list was disabled on entry, so its selection
        ' is still the row being edited, and removing it makes the add act as a replace.
        If Me.btnEditMapping.Enabled = False Then
            If lstRoomAccessGroup.SelectedItems IsNot Nothing Then
                For Each iViewItem As HttpParameterListViewItem In lstRoomAccessGroup.SelectedItems
                    lstRoomAccessGroup.Items.Remove(iViewItem)
                Next
            End If

        End If
        ' The new or replacing row is appended, so an edited row moves to the end of the list.
        lstRoomAccessGroup.Items.Add(tViewItem)

        ' Leaves edit mode and clears the inputs. Clearing them fires SyncControl, which disables
        ' Add until new input is given.
        btnEditMapping.Enabled = True
        lstRoomAccessGroup.Enabled = True
        txtRoonNameId.Text = String.Empty
        cmbMappingAccessGroup.SelectedIndex = -1

    End Sub
    'Update RoomAccessGroup
    Private Sub EditHttpRoomAccessGroup(ByVal mHttpRoomAccessgroup As HTTPRoomAccessGroupList)
        ' When given Nothing (no row to edit), nothing changes. Otherwise it enters edit mode by
        ' disabling the edit button and locking the list, which keeps the selection fixed until
        ' Add or Delete.
        If mHttpRoomAccessgroup IsNot Nothing Then
            btnEditMapping.Enabled = False
            lstRoomAccessGroup.Enabled = False

            txtRoonNameId.Text = mHttpRoomAccessgroup.RoomNameId
            ' Selects the group whose Id equals the stored id string converted with CInt. If none
            ' matches, the combo keeps its current selection.
            For Each objAccessGroupRightsList As SolveZo.BusinessObjects.AccessGroupRightsList In AccessGroupRightsList
                If objAccessGroupRightsList.Id = CInt(mHttpRoomAccessgroup.AccessGroupStaffId) Then
                    cmbMappingAccessGroup.SelectedItem = objAccessGroupRightsList
                    Exit For
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row is a shortcut for the edit button.
    ''' </summary>
    Private Sub lstRoomAccessGroup_DoubleClick(sender As Object, e As EventArgs) Handles lstRoomAccessGroup.DoubleClick
        EditHttpRoomAccessGroup(GetSelectedHTTPRoomAcessGroup())
    End Sub
    ''' <summary>
    ''' Both mapping inputs re-run SyncControl, so Add's state follows each keystroke and selection.
    ''' </summary>
    Private Sub txtRoonNameId_TextChanged(sender As Object, e As EventArgs) Handles txtRoonNameId.TextChanged
        SyncControl()
    End Sub
    Private Sub cmbMappingAccessGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMappingAccessGroup.SelectedIndexChanged
        SyncControl()
    End Sub

#End Region

    ''' <summary>
    ''' Loads the room data on demand when the user asks for it.
    ''' </summary>
    Private Sub btnImportNow_Click(sender As Object, e As EventArgs) Handles btnImportNow.Click
        LoadRoom()
    End Sub
    ''' <summary>
    ''' One format handler for all three access-group combos: an AccessGroupRightsList is shown by
    ''' Name, and other items by ToString with the ListViewItem wrapper removed.
    ''' </summary>
    Private Sub cmbAccessGroupVisitor_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbAccessGroupVisitor.Format, cmbAccessGroupStaff.Format, cmbMappingAccessGroup.Format
        If (e.DesiredType Is GetType(String)) Then
            Dim _ListItemString As String = If(TypeOf e.ListItem Is AccessGroupRightsList, TryCast(e.ListItem, AccessGroupRightsList).Name, e.ListItem.ToString())
            _ListItemString = _ListItemString.Replace("ListViewItem: {", "")
            _ListItemString = _ListItemString.Replace("}", "")
            e.Value = _ListItemString
        End If
    End Sub
End Class
