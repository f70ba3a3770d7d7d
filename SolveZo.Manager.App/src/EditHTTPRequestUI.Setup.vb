' Implements the setup half of a modal dialog for editing an outgoing HTTP request: its preset,
' URL, method, content type, authorization, body and token fields. The constructor stores the
' injected settings and the caller tag, then localizes the controls and fills each combo in a
' fixed order. Combo handlers switch panels on and off, and two toolbar buttons insert placeholder
' macros into the request or raw body text. Public properties copy values between the caller and
' the controls, and OK closes the dialog only after ValidateApply accepts the input.
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Partial Public Class EditHTTPRequestUI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts True and is cleared by the constructor only after the preset, method, content-type,
    ''' authorization and body combos have been filled.
    ''' </summary>
    Private _loading As Boolean = True
    ''' <summary>
    ''' Backs IsChange; the constructor forces it back to False after loading, so setup itself never
    ''' leaves the form marked as changed.
    ''' </summary>
    Private _ischange As Boolean = False
    Private _httpRcoEnable As Boolean = False
    ''' <summary>
    ''' Caller tag compared against the literals "ARX" and "ImportHostWebAPI": it selects which
    ''' preset list is offered and whether card and COM-port controls are hidden.
    ''' </summary>
    Private _Openfrom As String = String.Empty

    ''' <summary>
    ''' The settings objects are stored before any Load call runs, because Localize and
    ''' LoadDefaultSetting read _Openfrom; arxSetting may be omitted and is then Nothing.
    ''' </summary>
    Public Sub New(ByVal globalsetting As solveZoGlobalSettings, ByVal importHostWebApiManager As ImportHostWebApiManager, rcoSetting As RCOSetting, ParkingSetting As ParkingSystemSetting, OpenFrom As String, Optional ByVal arxSetting As ARXSetting = Nothing)

        ' This call is required by the designer.
        InitializeComponent()
        _globalSettings = globalsetting
        _importHostWebApiManager = importHostWebApiManager
        _rcoSetting = rcoSetting
        _ParkingSetting = ParkingSetting
        _Openfrom = OpenFrom
        _arxSetting = arxSetting

        Localize()
        LoadDefaultSetting()
        ' Setting SelectedIndex in each Load method raises that combo's SelectedIndexChanged
        ' during construction, so the order of these calls decides which handlers see a filled
        ' combo.
        LoadHttpMethod()
        LoadHttpContentType()
        ' When this selects NoAuth, the authorization handler runs while cmbBodyType is still
        ' empty, so it takes its else branch and hides the basic, bearer and token panels.
        LoadAuthorizationType()
        ' Runs after the authorization combo is filled; selecting index 1 (x-www-form-urlencoded)
        ' shows the parameter-list panel and hides the raw-data panel.
        LoadBodyType()
        _loading = False
        _ischange = False
        ' Fills the grant-type combo after the change flag has already been reset.
        LoadGrantType()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Apply this change first
        If (Me.ValidateApply() = False) Then
            Return
        End If

        ' Setting DialogResult before Close is what the caller reads to decide whether to copy the
        ' property values back.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel closes with DialogResult.Cancel, and no validation runs.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Localize()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = strings.EditHTTPRequestUI_Text

        btnOK.Text = strings.ButtonOK
        btnCancel.Text = strings.ButtonCancel

        hdrTop.InfoHeaderText = strings.EditHTTPRequestUI_lblInfoTextHeader
        ' The header title and the info text both receive the same localized string.
        hdrTop.InfoText = strings.EditHTTPRequestUI_lblInfoTextHeader
        lblDefaultSetting.Text = strings.EditHTTPRequestUI_lblDefaultSetting
        lblName.Text = strings.EditHTTPRequestUI_lblName
        lblUsername.Text = strings.EditHTTPRequestUI_lblUsername
        lblPassword.Text = strings.EditHTTPRequestUI_lblPassword
        lblCompanyName.Text = strings.EditHTTPRequestUI_lblCompanyName
        lblRequiredField.Text = strings.EditHTTPRequestUI_lblRequiredField
        lblRequest.Text = strings.EditHTTPRequestUI_lblRequest
        lnkExampleRequest.Text = strings.EditHTTPRequestUI_lbllnkExampleRequest
        tpAuthorization.Text = strings.EditHTTPRequestUI_tpAuthorization
        lblAuthorizationType.Text = strings.EditHTTPRequestUI_lblAuthorizationType
        lblBasicAuthorizationUserName.Text = strings.EditHTTPRequestUI_lblUsername
        lblBasicAuthorizationPassword.Text = strings.EditHTTPRequestUI_lblPassword
        tpHeaders.Text = strings.EditHTTPRequestUI_tpHeaders
        lblContentType.Text = strings.EditHTTPRequestUI_lblContentType
        tpBody.Text = strings.EditHTTPRequestUI_tpBody

        lblBodyType.Text = strings.EditHTTPRequestUI_lblBodyType
        colParameterName.Text = strings.EditHttpParameterUI_lblParameterName
        colParameterValue.Text = strings.EditHttpParameterUI_lblParameterValue
        tsbInsertSpecialText.Text = (strings.HostMessagingSettingsUI_InsertSpecialText)
        ' Each of the two insert buttons gets its own set of drop-down items, so both offer the
        ' same macro list but feed different text boxes.
        CreateMacroFields(tsbInsertSpecialText)
        tsbInsertSpecialTextBodyRaw.Text = (strings.HostMessagingSettingsUI_InsertSpecialText)
        CreateMacroFields(tsbInsertSpecialTextBodyRaw)
        lblMethod.Text = strings.HostMessagingSettingsUI_lblHttpMethod
        lblAccessgroupVisitor.Text = strings.HostMessagingSettingsUI_lblAccessGroupVisitor
        chkActivatePhysicalCard.Text = strings.HostMessagingSettingsUI_radActivatePhysicalCard
        chkCreateVirtualCard.Text = strings.HostMessagingSettingsUI_radCreateVirtualCard
        lblAccessGroupStaff.Text = strings.HostMessagingSettingsUI_lblAccessGroupHostEmployee
        lblScanCard.Text = strings.HostMessagingSettingsUI_ActivateScanCardHost
        lblAccessgroupMnt.Text = strings.HostMessagingSettingsUI_lblActivateScanCardHost
        lblMin.Text = strings.HostMessagingSettingsUI_lblActivateScanCardHostMin
        lblBeforeMeeting.Text = strings.HostMessagingSettingsUI_lblActivateScanCardHostBeforeMeeting
        lblRoomId.Text = strings.HostMessagingSettingsUI_lblRoomNameId
        lblMappingAccessGroup.Text = strings.HostMessagingSettingsUI_lblAccessGroupStaff

        lstRoomAccessGroup.Columns(0).Text = strings.HostMessagingSettingsUI_lblRoomNameId
        lstRoomAccessGroup.Columns(1).Text = strings.HostMessagingSettingsUI_lblAccessGroupStaff
        ' A zero width hides the third column from view while keeping it in the list view.
        lstRoomAccessGroup.Columns(2).Width = 0

        tpMapping.Text = strings.HostMessagingSettingsUI_tabMapping

        lblImportAccessgroupRights.Text = strings.HostMessagingSettingsUI_lblImportAccessGroupRightsAtHours
        ' Chains the controls left to right with 5-pixel gaps after the localized label, so they
        ' shift when the translation's width changes: a label at Left 10 with Width 200 puts the
        ' time picker at 215.
        dtpImportAccessGroupAtTime.Left = (lblImportAccessgroupRights.Left + lblImportAccessgroupRights.Width) + 5
        btnFilterAccessgroup.Left = (dtpImportAccessGroupAtTime.Left + dtpImportAccessGroupAtTime.Width) + 5
        btnImportNow.Text = strings.ImportTextFileSettingUI_btnImportNow
        btnImportNow.Left = (btnFilterAccessgroup.Left + btnFilterAccessgroup.Width) + 5
        lblRCOuserIDforaccesscards.Text = strings.HostMessagingSettingsUI_lblRCOuserIDforaccesscards
        lblRCOFkusername.Text = strings.HostMessagingSettingsUI_lblRCOfkusername
        lblRCOcardName.Text = strings.HostMessagingSettingsUI_lblRCOcardname
        lblRCOcardType.Text = strings.HostMessagingSettingsUI_lblRCOcardtype
        cmdTestConnection.Text = strings.HostMessagingSettingsUI_btnTestconnection
        chkSendRandonCard.Text = strings.HostMessagingSettingsUI_chkSendRandomCardId
        tpAccessGroup.Text = strings.EditHTTPRequestUI_tpAccessGroup
        lblParkingIdentifier.Text = strings.EditHTTPRequestUI_lblIdentifier
        lblWhatValueToUse.Text = strings.EditHTTPRequestUI_lblWhatValuetoUse
        chkCarRegistrationNo.Text = strings.EditHTTPRequestUI_chkCarRegistrationNo
        lblParkingUDF.Text = strings.EditHTTPRequestUI_lblUserDefinedFeild
        lblSuccessMessage.Text = strings.EditHTTPRequestUI_lblSuccessMessage
        lblUnSuccessFullmessage.Text = strings.EditHTTPRequestUI_lblUnSuccessMessage
        lblParkingOR.Text = strings.ImportTextFileSettingUI_OperandOR

        strings = Nothing
        ' For the ARX caller, the physical-card option, the scanner COM-port label and combo, the
        ' access-card panel and Panel1 are hidden; other callers keep them visible.
        If _Openfrom = "ARX" Then
            chkActivatePhysicalCard.Visible = False
            lblScannerCOMPort.Visible = False
            pnlAccessCards.Visible = False
            Panel1.Visible = False
            cmbRCOCOMPort.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a menu item whose visible text is localized and whose Tag carries the literal macro;
    ''' the click handlers insert the Tag, not the caption.
    ''' </summary>
    Private Function GetDropDownItem(ByVal text As String, ByVal macroText As String) As System.Windows.Forms.ToolStripMenuItem
        Dim item As ToolStripMenuItem = New ToolStripMenuItem(text)
        item.Tag = macroText
        Return item
    End Function

    Private Sub tsbInsertSpecialText_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsbInsertSpecialText.DropDownItemClicked
        ' CType throws if the clicked item is not a ToolStripMenuItem; every item added by
        ' CreateMacroFields is one.
        Dim item As System.Windows.Forms.ToolStripMenuItem = CType(e.ClickedItem, System.Windows.Forms.ToolStripMenuItem)
        SetMacro(txtHTTPRequest, item.Tag.ToString)
    End Sub
    Private Sub tsbInsertSpecialTextBodyRaw_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsbInsertSpecialTextBodyRaw.DropDownItemClicked
        Dim item As System.Windows.Forms.ToolStripMenuItem = CType(e.ClickedItem, System.Windows.Forms.ToolStripMenuItem)
        ' Same as the handler above, but it targets the raw body text box instead of the request
        ' URL box.
        SetMacro(txtBodyRowData, item.Tag.ToString)
    End Sub

    ''' <summary>
    ''' Inserts the macro at the caret and moves the caret just after it: with text "abc", the caret
    ''' at 1 and macro "{#x#}", the result is "a{#x#}bc" with the caret at 6.
    ''' </summary>
    Private Sub SetMacro(ByVal tb As System.Windows.Forms.TextBox, ByVal macro As String)
        Dim originalSelectionStart As Integer = tb.SelectionStart
        ' Assigning Text replaces the whole content and resets the caret, which is why the start
        ' position is captured first and restored afterward.
        tb.Text = tb.Text.Insert(originalSelectionStart, macro)
        tb.SelectionStart = originalSelectionStart + macro.Length
        ' Returns focus to the box so the user can keep typing at the new caret position.
        tb.Focus()
    End Sub

    Private Sub CreateMacroFields(ByVal tsb As ToolStripDropDownButton)
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        ' The first five macros use the {#name#} form; the seven visitor fields below use the bare
        ' #Name# form. Each string is inserted exactly as written.
        tsb.DropDownItems.Add(GetDropDownItem(strings.HostMessagingSettingsUI_UserName, "{#username#}"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.HostMessagingSettingsUI_Password, "{#password#}"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.HostMessagingSettingsUI_MobileNumber, "{#mobilenumber#}"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.HostMessagingSettingsUI_Message, "{#message#}"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.SetupWizardActionPage_lblCompanyName, "{#companyname#}"))

        tsb.DropDownItems.Add(GetDropDownItem(strings.VisitOccasionListUI_lvwOccasionsVisitorsCellPhoneSourceCol, "#VisitorCellphone#"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.VisitOccasionListUI_lvwOccasionsVisitorsCompanySourceCol, "#VisitorCompany#"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.VisitOccasionListUI_lvwOccasionsVisitorsDescriptionSourceCol, "#VisitorDescription#"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.VisitOccasionListUI_lvwOccasionsVisitorsEmailSourceCol, "#VisitorEmail#"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.VisitOccasionListUI_lvwOccasionsVisitorsLocationSourceCol, "#VisitorLocation#"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.VisitOccasionListUI_lvwOccasionsVisitorCol, "#VisitorName#"))
        tsb.DropDownItems.Add(GetDropDownItem(strings.VisitOccasionListUI_lvwOccasionsVisitorsPhoneSourceCol, "#VisitorPhone#"))
        strings = Nothing
    End Sub

    ''' <summary>
    ''' Shows a localized example request after ApplyMacros processes it, with a localized header as
    ''' the message-box title.
    ''' </summary>
    Private Sub lnkExampleRequest_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkExampleRequest.LinkClicked
        Dim resources As ManagerResources = ManagerApplication.Singleton.Resources
        Dim message As String = resources.Strings.HostMessagingSettingsUI_lblRequestCommandExampleMessage
        message = resources.Strings.ApplyMacros(message)
        resources.ShowMessage(message, resources.Strings.HostMessagingSettingsUI_lblRequestCommandExampleHeader)
        resources = Nothing
    End Sub

    Private Sub LoadDefaultSetting()
        ' The import caller gets the user-defined entry plus two fixed provider names; every other
        ' caller gets the three SMS preset constants plus the user-defined entry.
        If _Openfrom = "ImportHostWebAPI" Then
            cmbDefaultSetting.Items.Add(ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_cmbDefaultSetting_UserDefinedItem)
            cmbDefaultSetting.Items.Add("Enghouse Trio")
            cmbDefaultSetting.Items.Add("Tele2")
        Else
            cmbDefaultSetting.Items.Add(DEFAULT_SETTING_TELENOR_SMS_GET)
            cmbDefaultSetting.Items.Add(DEFAULT_SETTING_TELENOR_SMS_POST)
            cmbDefaultSetting.Items.Add(DEFAULT_SETTING_SOLVEZO_CLOUD_SERVICE_SMS_POST)
            cmbDefaultSetting.Items.Add(ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_cmbDefaultSetting_UserDefinedItem)
        End If

        ' Sorting reorders the items alphabetically, so the selection below is made by value
        ' rather than by index.
        cmbDefaultSetting.Sorted = True
        ' The user-defined entry starts selected, and it is present in both branches above.
        cmbDefaultSetting.SelectedItem = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_cmbDefaultSetting_UserDefinedItem
    End Sub

    Private Sub LoadHttpMethod()
        cmbHttpMethod.Items.Add("GET")
        cmbHttpMethod.Items.Add("POST")
        ' Index 0 is GET, so a new request starts as GET.
        cmbHttpMethod.SelectedIndex = 0
    End Sub

    Private Sub LoadGrantType()
        cmbGrantType.Items.Add("password")
        cmbGrantType.Items.Add("client_credentials")
        ' Index 0 selects "password"; "client_credentials" is the other choice.
        cmbGrantType.SelectedIndex = 0
    End Sub

    Private Sub LoadHttpContentType()
        cmbHttpContentType.Items.Add("application/x-www-form-urlencoded")
        cmbHttpContentType.Items.Add("application/xml")
        cmbHttpContentType.Items.Add("application/json")
        cmbHttpContentType.Items.Add("text/html")
        cmbHttpContentType.Items.Add("text/plain")
        cmbHttpContentType.Items.Add("text/xml")
        ' Index 0 selects application/x-www-form-urlencoded, the first item added.
        cmbHttpContentType.SelectedIndex = 0
    End Sub

    Private Sub LoadAuthorizationType()
        ' The combo holds enum values rather than strings; cmbAuthorizationType_Format supplies
        ' the display text, and SelectedItem stays castable back to the enum.
        cmbAuthorizationType.Items.Add(SMSMailSettings.HTTPAuthorizationTypes.NoAuth)
        cmbAuthorizationType.Items.Add(SMSMailSettings.HTTPAuthorizationTypes.BasicAuth)
        cmbAuthorizationType.Items.Add(SMSMailSettings.HTTPAuthorizationTypes.Bearer)
        cmbAuthorizationType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Supplies only display text: for example, BasicAuth is shown as "Basic Auth". An enum value
    ''' outside the three cases leaves e.Value as the framework set it, and a non-enum item falls
    ''' back to ToString.
    ''' </summary>
    Private Sub cmbAuthorizationType_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbAuthorizationType.Format
        If e.DesiredType Is GetType(String) Then
            If (TypeOf e.ListItem Is SMSMailSettings.HTTPAuthorizationTypes) Then
                Select Case CType(e.ListItem, SMSMailSettings.HTTPAuthorizationTypes)
                    Case SMSMailSettings.HTTPAuthorizationTypes.NoAuth
                        e.Value = "No Auth"
                    Case SMSMailSettings.HTTPAuthorizationTypes.BasicAuth
                        e.Value = "Basic Auth"
                    Case SMSMailSettings.HTTPAuthorizationTypes.Bearer
                        e.Value = "Bearer"
                End Select
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

    Private Sub cmbAuthorizationType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAuthorizationType.SelectedIndexChanged
        ' The branch is entered only when the body-type combo has a selection; otherwise every
        ' authorization panel is hidden, which is the case during construction.
        If cmbBodyType.SelectedItem IsNot Nothing Then
            Select Case CType(cmbAuthorizationType.SelectedItem, SMSMailSettings.HTTPAuthorizationTypes)
                Case SMSMailSettings.HTTPAuthorizationTypes.NoAuth
                    pnlBasicAuth.Visible = False
                    pnlBearer.Visible = False
                    pnlToken.Visible = False
                Case SMSMailSettings.HTTPAuthorizationTypes.BasicAuth
                    ' Choosing Basic Auth copies the main username and password into the
                    ' basic-auth fields, even though the basic-auth panel stays hidden.
                    txtBasicAuthorizationUserName.Text = txtUsername.Text
                    txtBasicAuthorizationPassword.Text = txtPassword.Text
                    pnlBasicAuth.Visible = False
                    pnlBearer.Visible = False
                    pnlToken.Visible = False
                Case SMSMailSettings.HTTPAuthorizationTypes.Bearer
                    pnlBasicAuth.Visible = False
                    pnlToken.Visible = False
                    ' BringToFront keeps the bearer panel above the other panels, which share its
                    ' area.
                    pnlBearer.Visible = True
                    pnlBearer.BringToFront()
            End Select
            ' This check runs after the Select and overrides it: a URL containing "graph" or
            ' "microsoft" shows the token panel whatever type is chosen. Contains is
            ' case-sensitive, so "Microsoft" does not match.
            If txtHTTPRequest.Text.Contains("graph") OrElse txtHTTPRequest.Text.Contains("microsoft") Then
                pnlBasicAuth.Visible = False
                pnlToken.Visible = True
                pnlBearer.Visible = False
            End If
        Else
            pnlBasicAuth.Visible = False
            pnlBearer.Visible = False
            pnlToken.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Queries the web API with the credentials, tenant, client and content-type/grant values typed
    ''' on the form, using a new manager instance rather than the one passed to the constructor. It
    ''' then replaces the list contents, and an empty result leaves the list empty.
    ''' </summary>
    Public Sub LoadGroup()
        Dim importHostWebApiManager As New ImportHostWebApiManager(False, _globalSettings)
        Dim groupList As List(Of HTTPGroupList)
        groupList = importHostWebApiManager.GetGroupWebApiServiceSendHTTPReguest(txtTenantId.Text, txtUsername.Text, txtPassword.Text, txtTenantId.Text, txtClientId.Text, txtclientsecret.Text, cmbHttpContentType.Text, cmbGrantType.Text)
        lstAvailableOU.Items.Clear()
        For Each itm As HTTPGroupList In groupList
            ' Each returned group is wrapped in an HttpParameterListViewItem so the list view can
            ' display it.
            Dim visitListItem As New HttpParameterListViewItem(itm)
            lstAvailableOU.Items.Add(visitListItem)
        Next
    End Sub

    Private Sub LoadBodyType()
        cmbBodyType.Items.Add(SMSMailSettings.HTTPBodyTypes.FormData)
        cmbBodyType.Items.Add(SMSMailSettings.HTTPBodyTypes.XwwwFormUrlencoded)
        cmbBodyType.Items.Add(SMSMailSettings.HTTPBodyTypes.Raw)
        ' Index 1 is XwwwFormUrlencoded, which matches the default content type selected in
        ' LoadHttpContentType.
        cmbBodyType.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Maps each body-type enum value to a label, for example Raw to "raw"; non-enum items use
    ''' ToString.
    ''' </summary>
    Private Sub cmbBodyType_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbBodyType.Format
        If e.DesiredType Is GetType(String) Then
            If (TypeOf e.ListItem Is SMSMailSettings.HTTPBodyTypes) Then
                Select Case CType(e.ListItem, SMSMailSettings.HTTPBodyTypes)
                    Case SMSMailSettings.HTTPBodyTypes.FormData
                        e.Value = "form-data"
                    Case SMSMailSettings.HTTPBodyTypes.XwwwFormUrlencoded
                        e.Value = "x-www-form-urlencoded"
                    Case SMSMailSettings.HTTPBodyTypes.Raw
                        e.Value = "raw"
                End Select
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

    Private Sub cmbBodyType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBodyType.SelectedIndexChanged
        If cmbBodyType.SelectedItem IsNot Nothing Then
            Select Case CType(cmbBodyType.SelectedItem, SMSMailSettings.HTTPBodyTypes)
                Case SMSMailSettings.HTTPBodyTypes.FormData
                    pnlBodyParameterList.Visible = True
                    pnlBodyRowData.Visible = False
                    ' Both form-style body types use the parameter list and hide the
                    ' default-syntax button.
                    btnDefaultSyntax.Visible = False
                Case SMSMailSettings.HTTPBodyTypes.XwwwFormUrlencoded
                    pnlBodyParameterList.Visible = True
                    pnlBodyRowData.Visible = False
                    btnDefaultSyntax.Visible = False
                Case SMSMailSettings.HTTPBodyTypes.Raw
                    pnlBodyParameterList.Visible = False
                    pnlBodyRowData.Visible = True
                    ' Raw shows the default-syntax button only while it is enabled; if it is
                    ' disabled, its visibility is left as it was.
                    If btnDefaultSyntax.Enabled = True Then
                        btnDefaultSyntax.Visible = True
                    End If
            End Select
        Else
            ' With no body type selected, both body panels are hidden and btnDefaultSyntax is not
            ' touched.
            pnlBodyParameterList.Visible = False
            pnlBodyRowData.Visible = False
        End If
    End Sub

    Public Property DefaultSetting() As String
        Get
            ' Translates the localized user-defined caption back to the
            ' DEFAULT_SETTING_USER_DEFINED constant, so callers store a value that does not depend
            ' on the UI language. The getter expects an item to be selected.
            If cmbDefaultSetting.SelectedItem.ToString() = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_cmbDefaultSetting_UserDefinedItem Then
                Return DEFAULT_SETTING_USER_DEFINED
            Else
                Return cmbDefaultSetting.SelectedItem.ToString()
            End If
        End Get
        Set(ByVal value As String)
            ' Both an empty string and the user-defined constant map to the localized caption,
            ' since that caption is the text the combo actually contains.
            If (value = String.Empty) OrElse (value = DEFAULT_SETTING_USER_DEFINED) Then
                value = ManagerApplication.Singleton.Resources.Strings.EditHTTPRequestUI_cmbDefaultSetting_UserDefinedItem
            End If
            ' The cloud-service preset hides the basic-info panel and the whole tab control; every
            ' other preset shows them.
            If (value = DEFAULT_SETTING_SOLVEZO_CLOUD_SERVICE_SMS_POST) Then
                pnlBasicInfo.Visible = False
                TabControl1.Visible = False
            Else
                pnlBasicInfo.Visible = True
                TabControl1.Visible = True
            End If
            ' An exact text match is required. A value with no matching item yields -1 from
            ' FindStringExact, which clears the selection.
            cmbDefaultSetting.SelectedIndex = cmbDefaultSetting.FindStringExact(value)
        End Set
    End Property

    Public Property ProviderName() As String
        Get
            Return txtProviderName.Text
        End Get
        Set(ByVal value As String)
            txtProviderName.Text = value
        End Set
    End Property

    Public Property IsChange() As Boolean
        Get
            Return _ischange
        End Get
        Set(ByVal value As Boolean)
            _ischange = value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return txtUsername.Text
        End Get
        Set(ByVal value As String)
            txtUsername.Text = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value
        End Set
    End Property

    Public Property HttpRequest() As String
        Get
            Return txtHTTPRequest.Text
        End Get
        Set(ByVal value As String)
            txtHTTPRequest.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Despite its name, this property reads and writes the tenant-id text box.
    ''' </summary>
    Public Property HttpTokenRequest() As String
        Get
            Return txtTenantId.Text
        End Get
        Set(ByVal value As String)
            txtTenantId.Text = value
        End Set
    End Property

    Public Property HttpTokenClientId() As String
        Get
            Return txtClientId.Text
        End Get
        Set(ByVal value As String)
            txtClientId.Text = value
        End Set
    End Property

    Public Property HttpTokenClientSecret() As String
        Get
            Return txtclientsecret.Text
        End Get
        Set(ByVal value As String)
            txtclientsecret.Text = value
        End Set
    End Property

    Public Property BearerLoginTokenUrl() As String
        Get
            Return txtLoginTokenURL.Text
        End Get
        Set(ByVal value As String)
            txtLoginTokenURL.Text = value
        End Set
    End Property

    Public Property BearerLoginToken() As String
        Get
            Return txtLoginToken.Text
        End Get
        Set(ByVal value As String)
            txtLoginToken.Text = value
        End Set
    End Property


    Public Property HttpMethod() As String
        Get
            ' CStr on the selected item; when nothing is selected, the result is Nothing rather
            ' than an empty string.
            Return CStr(cmbHttpMethod.SelectedItem)
        End Get
        Set(ByVal value As String)
            ' Sets the combo's Text, while HttpContentType below selects by exact index lookup
            ' instead.
            cmbHttpMethod.Text = value
        End Set
    End Property

    Public Property GrantType() As String
        Get
            Return CStr(cmbGrantType.SelectedItem)
        End Get
        Set(ByVal value As String)
            ' Sets the combo's Text, in the same way as HttpMethod.
            cmbGrantType.Text = value
        End Set
    End Property

    Public Property HttpContentType() As String
        Get
            Return CStr(cmbHttpContentType.SelectedItem)
        End Get
        Set(ByVal value As String)
            ' An unknown content type produces index -1 and clears the selection, after which the
            ' getter returns Nothing.
            cmbHttpContentType.SelectedIndex = cmbHttpContentType.FindStringExact(value)
        End Set
    End Property

End Class
