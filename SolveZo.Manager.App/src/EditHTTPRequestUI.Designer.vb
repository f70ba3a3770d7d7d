Partial Class EditHTTPRequestUI
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditHTTPRequestUI))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlHttpRequest = New System.Windows.Forms.Panel()
        Me.pnlBasicInfo = New System.Windows.Forms.Panel()
        Me.ToolStripSMS = New System.Windows.Forms.ToolStrip()
        Me.tsbInsertSpecialText = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmbHttpMethod = New System.Windows.Forms.ComboBox()
        Me.lblMethod = New System.Windows.Forms.Label()
        Me.txtHTTPRequest = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lnkExampleRequest = New System.Windows.Forms.LinkLabel()
        Me.lblRequest = New System.Windows.Forms.Label()
        Me.cmbDefaultSetting = New System.Windows.Forms.ComboBox()
        Me.lblDefaultSetting = New System.Windows.Forms.Label()
        Me.txtProviderName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpAuthorization = New System.Windows.Forms.TabPage()
        Me.pnlToken = New System.Windows.Forms.Panel()
        Me.cmbGrantType = New System.Windows.Forms.ComboBox()
        Me.lblGrantType = New System.Windows.Forms.Label()
        Me.txtclientsecret = New System.Windows.Forms.TextBox()
        Me.txtTenantId = New System.Windows.Forms.TextBox()
        Me.lblClientSecret = New System.Windows.Forms.Label()
        Me.lblTenantId = New System.Windows.Forms.Label()
        Me.txtClientId = New System.Windows.Forms.TextBox()
        Me.lblClientId = New System.Windows.Forms.Label()
        Me.pnlBearer = New System.Windows.Forms.Panel()
        Me.txtLoginTokenURL = New System.Windows.Forms.TextBox()
        Me.lblLoginTokenUrl = New System.Windows.Forms.Label()
        Me.txtLoginToken = New System.Windows.Forms.TextBox()
        Me.lblLoginToken = New System.Windows.Forms.Label()
        Me.lblRequiredField = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.cmbAuthorizationType = New System.Windows.Forms.ComboBox()
        Me.lblAuthorizationType = New System.Windows.Forms.Label()
        Me.pnlBasicAuth = New System.Windows.Forms.Panel()
        Me.txtBasicAuthorizationUserName = New System.Windows.Forms.TextBox()
        Me.txtBasicAuthorizationPassword = New System.Windows.Forms.TextBox()
        Me.lblBasicAuthorizationPassword = New System.Windows.Forms.Label()
        Me.lblBasicAuthorizationUserName = New System.Windows.Forms.Label()
        Me.pnlParkingFeilds = New System.Windows.Forms.Panel()
        Me.lblWhatValueToUse = New System.Windows.Forms.Label()
        Me.lblParkingOR = New System.Windows.Forms.Label()
        Me.chkCarRegistrationNo = New System.Windows.Forms.CheckBox()
        Me.cmbUserDefinedFeild = New System.Windows.Forms.ComboBox()
        Me.lblParkingUDF = New System.Windows.Forms.Label()
        Me.txtUnSuccessmessage = New System.Windows.Forms.TextBox()
        Me.txtParkingIdentifier = New System.Windows.Forms.TextBox()
        Me.lblUnSuccessFullmessage = New System.Windows.Forms.Label()
        Me.lblParkingIdentifier = New System.Windows.Forms.Label()
        Me.txtSuccessMessage = New System.Windows.Forms.TextBox()
        Me.lblSuccessMessage = New System.Windows.Forms.Label()
        Me.tpHeaders = New System.Windows.Forms.TabPage()
        Me.cmbHTTPCharset = New System.Windows.Forms.ComboBox()
        Me.lblCharset = New System.Windows.Forms.Label()
        Me.cmbHttpContentType = New System.Windows.Forms.ComboBox()
        Me.lblContentType = New System.Windows.Forms.Label()
        Me.tpBody = New System.Windows.Forms.TabPage()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.btnDefaultSyntax = New System.Windows.Forms.Button()
        Me.pnlBodyParameterList = New System.Windows.Forms.Panel()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lvwHttpParameterList = New System.Windows.Forms.ListView()
        Me.colParameterName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colParameterValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmbBodyType = New System.Windows.Forms.ComboBox()
        Me.lblBodyType = New System.Windows.Forms.Label()
        Me.pnlBodyRowData = New System.Windows.Forms.Panel()
        Me.ToolStripBodyRaw = New System.Windows.Forms.ToolStrip()
        Me.tsbInsertSpecialTextBodyRaw = New System.Windows.Forms.ToolStripDropDownButton()
        Me.txtBodyRowData = New System.Windows.Forms.TextBox()
        Me.tpAccessGroup = New System.Windows.Forms.TabPage()
        Me.btnFilterAccessgroup = New System.Windows.Forms.Button()
        Me.chkSendRandonCard = New System.Windows.Forms.CheckBox()
        Me.lblRCOcardType = New System.Windows.Forms.Label()
        Me.txtRCOcardType = New System.Windows.Forms.TextBox()
        Me.lblRCOcardName = New System.Windows.Forms.Label()
        Me.txtRCOcardName = New System.Windows.Forms.TextBox()
        Me.lblRCOFkusername = New System.Windows.Forms.Label()
        Me.txtRCOuserID = New System.Windows.Forms.TextBox()
        Me.lblRCOuserIDforaccesscards = New System.Windows.Forms.Label()
        Me.btnImportNow = New System.Windows.Forms.Button()
        Me.lblImportAccessgroupRights = New System.Windows.Forms.Label()
        Me.dtpImportAccessGroupAtTime = New System.Windows.Forms.DateTimePicker()
        Me.cmbRCOCOMPort = New System.Windows.Forms.ComboBox()
        Me.lblScannerCOMPort = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblBeforeMeeting = New System.Windows.Forms.Label()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.cmbAccessGroupMin = New System.Windows.Forms.NumericUpDown()
        Me.lblAccessgroupMnt = New System.Windows.Forms.Label()
        Me.lblScanCard = New System.Windows.Forms.Label()
        Me.chkScanCard = New System.Windows.Forms.CheckBox()
        Me.chkActivatePhysicalCard = New System.Windows.Forms.RadioButton()
        Me.chkCreateVirtualCard = New System.Windows.Forms.RadioButton()
        Me.cmbAccessGroupStaff = New System.Windows.Forms.ComboBox()
        Me.lblAccessGroupStaff = New System.Windows.Forms.Label()
        Me.cmbAccessGroupVisitor = New System.Windows.Forms.ComboBox()
        Me.lblAccessgroupVisitor = New System.Windows.Forms.Label()
        Me.tbSelectGroup = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnaddgroup = New System.Windows.Forms.Button()
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lstSelectedOU = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lstAvailableOU = New System.Windows.Forms.ListBox()
        Me.lblAvailableOU = New System.Windows.Forms.Label()
        Me.lblSelectedOU = New System.Windows.Forms.Label()
        Me.tpMapping = New System.Windows.Forms.TabPage()
        Me.btnEditMapping = New System.Windows.Forms.Button()
        Me.btnDeleteMapping = New System.Windows.Forms.Button()
        Me.btnAddMapping = New System.Windows.Forms.Button()
        Me.lstRoomAccessGroup = New System.Windows.Forms.ListView()
        Me.colRoomNameId = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAccessGroupforStaff = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAccessGroupStaffId = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtRoonNameId = New System.Windows.Forms.TextBox()
        Me.lblRoomId = New System.Windows.Forms.Label()
        Me.cmbMappingAccessGroup = New System.Windows.Forms.ComboBox()
        Me.lblMappingAccessGroup = New System.Windows.Forms.Label()
        Me.toolTipValidation = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.pnlAccessCards = New System.Windows.Forms.Panel()
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.TableLayoutPanel1.SuspendLayout
        Me.pnlHttpRequest.SuspendLayout
        Me.pnlBasicInfo.SuspendLayout
        Me.ToolStripSMS.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.tpAuthorization.SuspendLayout
        Me.pnlToken.SuspendLayout
        Me.pnlBearer.SuspendLayout
        Me.pnlBasicAuth.SuspendLayout
        Me.pnlParkingFeilds.SuspendLayout
        Me.tpHeaders.SuspendLayout
        Me.tpBody.SuspendLayout
        Me.pnlBody.SuspendLayout
        Me.pnlBodyParameterList.SuspendLayout
        Me.pnlBodyRowData.SuspendLayout
        Me.ToolStripBodyRaw.SuspendLayout
        Me.tpAccessGroup.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.cmbAccessGroupMin,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tbSelectGroup.SuspendLayout
        Me.Panel4.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.tpMapping.SuspendLayout
        Me.pnlAccessCards.SuspendLayout
        Me.SuspendLayout
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(731, 388)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'pnlHttpRequest
        '
        Me.pnlHttpRequest.Controls.Add(Me.pnlBasicInfo)
        Me.pnlHttpRequest.Controls.Add(Me.cmbDefaultSetting)
        Me.pnlHttpRequest.Controls.Add(Me.lblDefaultSetting)
        Me.pnlHttpRequest.Controls.Add(Me.txtProviderName)
        Me.pnlHttpRequest.Controls.Add(Me.lblName)
        Me.pnlHttpRequest.Location = New System.Drawing.Point(12, 66)
        Me.pnlHttpRequest.Name = "pnlHttpRequest"
        Me.pnlHttpRequest.Size = New System.Drawing.Size(405, 319)
        Me.pnlHttpRequest.TabIndex = 1
        '
        'pnlBasicInfo
        '
        Me.pnlBasicInfo.Controls.Add(Me.ToolStripSMS)
        Me.pnlBasicInfo.Controls.Add(Me.cmbHttpMethod)
        Me.pnlBasicInfo.Controls.Add(Me.lblMethod)
        Me.pnlBasicInfo.Controls.Add(Me.txtHTTPRequest)
        Me.pnlBasicInfo.Controls.Add(Me.txtUsername)
        Me.pnlBasicInfo.Controls.Add(Me.txtPassword)
        Me.pnlBasicInfo.Controls.Add(Me.lblPassword)
        Me.pnlBasicInfo.Controls.Add(Me.lblUsername)
        Me.pnlBasicInfo.Controls.Add(Me.lnkExampleRequest)
        Me.pnlBasicInfo.Controls.Add(Me.lblRequest)
        Me.pnlBasicInfo.Location = New System.Drawing.Point(0, 91)
        Me.pnlBasicInfo.Name = "pnlBasicInfo"
        Me.pnlBasicInfo.Size = New System.Drawing.Size(405, 228)
        Me.pnlBasicInfo.TabIndex = 156
        '
        'ToolStripSMS
        '
        Me.ToolStripSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ToolStripSMS.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripSMS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripSMS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripSMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbInsertSpecialText})
        Me.ToolStripSMS.Location = New System.Drawing.Point(254, 191)
        Me.ToolStripSMS.Name = "ToolStripSMS"
        Me.ToolStripSMS.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStripSMS.Size = New System.Drawing.Size(141, 27)
        Me.ToolStripSMS.TabIndex = 163
        Me.ToolStripSMS.Text = "ToolStrip2"
        '
        'tsbInsertSpecialText
        '
        Me.tsbInsertSpecialText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbInsertSpecialText.Image = CType(resources.GetObject("tsbInsertSpecialText.Image"),System.Drawing.Image)
        Me.tsbInsertSpecialText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInsertSpecialText.Name = "tsbInsertSpecialText"
        Me.tsbInsertSpecialText.Size = New System.Drawing.Size(138, 24)
        Me.tsbInsertSpecialText.Text = "Insert special text"
        '
        'cmbHttpMethod
        '
        Me.cmbHttpMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHttpMethod.FormattingEnabled = true
        Me.cmbHttpMethod.Location = New System.Drawing.Point(77, 192)
        Me.cmbHttpMethod.Name = "cmbHttpMethod"
        Me.cmbHttpMethod.Size = New System.Drawing.Size(150, 21)
        Me.cmbHttpMethod.TabIndex = 162
        '
        'lblMethod
        '
        Me.lblMethod.AutoSize = true
        Me.lblMethod.Location = New System.Drawing.Point(8, 196)
        Me.lblMethod.Name = "lblMethod"
        Me.lblMethod.Size = New System.Drawing.Size(77, 15)
        Me.lblMethod.TabIndex = 161
        Me.lblMethod.Text = "Http Method:"
        '
        'txtHTTPRequest
        '
        Me.txtHTTPRequest.Location = New System.Drawing.Point(9, 74)
        Me.txtHTTPRequest.Multiline = true
        Me.txtHTTPRequest.Name = "txtHTTPRequest"
        Me.txtHTTPRequest.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHTTPRequest.Size = New System.Drawing.Size(390, 100)
        Me.txtHTTPRequest.TabIndex = 156
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(9, 28)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(150, 20)
        Me.txtUsername.TabIndex = 154
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(248, 28)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(151, 20)
        Me.txtPassword.TabIndex = 155
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = true
        Me.lblPassword.Location = New System.Drawing.Point(245, 12)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(61, 15)
        Me.lblPassword.TabIndex = 160
        Me.lblPassword.Text = "Password"
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = true
        Me.lblUsername.Location = New System.Drawing.Point(6, 12)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(65, 15)
        Me.lblUsername.TabIndex = 159
        Me.lblUsername.Text = "Username"
        '
        'lnkExampleRequest
        '
        Me.lnkExampleRequest.AutoSize = true
        Me.lnkExampleRequest.Location = New System.Drawing.Point(309, 58)
        Me.lnkExampleRequest.Name = "lnkExampleRequest"
        Me.lnkExampleRequest.Size = New System.Drawing.Size(105, 15)
        Me.lnkExampleRequest.TabIndex = 158
        Me.lnkExampleRequest.TabStop = true
        Me.lnkExampleRequest.Text = "Example Request"
        '
        'lblRequest
        '
        Me.lblRequest.AutoSize = true
        Me.lblRequest.Location = New System.Drawing.Point(6, 58)
        Me.lblRequest.Name = "lblRequest"
        Me.lblRequest.Size = New System.Drawing.Size(53, 15)
        Me.lblRequest.TabIndex = 157
        Me.lblRequest.Text = "Request"
        '
        'cmbDefaultSetting
        '
        Me.cmbDefaultSetting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultSetting.FormattingEnabled = true
        Me.cmbDefaultSetting.Location = New System.Drawing.Point(11, 21)
        Me.cmbDefaultSetting.Name = "cmbDefaultSetting"
        Me.cmbDefaultSetting.Size = New System.Drawing.Size(150, 21)
        Me.cmbDefaultSetting.TabIndex = 155
        '
        'lblDefaultSetting
        '
        Me.lblDefaultSetting.AutoSize = true
        Me.lblDefaultSetting.Location = New System.Drawing.Point(8, 4)
        Me.lblDefaultSetting.Name = "lblDefaultSetting"
        Me.lblDefaultSetting.Size = New System.Drawing.Size(87, 15)
        Me.lblDefaultSetting.TabIndex = 154
        Me.lblDefaultSetting.Text = "Default Setting"
        '
        'txtProviderName
        '
        Me.txtProviderName.Location = New System.Drawing.Point(11, 65)
        Me.txtProviderName.Name = "txtProviderName"
        Me.txtProviderName.Size = New System.Drawing.Size(390, 20)
        Me.txtProviderName.TabIndex = 140
        '
        'lblName
        '
        Me.lblName.AutoSize = true
        Me.lblName.Location = New System.Drawing.Point(8, 49)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(41, 15)
        Me.lblName.TabIndex = 144
        Me.lblName.Text = "Name"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpAuthorization)
        Me.TabControl1.Controls.Add(Me.tpHeaders)
        Me.TabControl1.Controls.Add(Me.tpBody)
        Me.TabControl1.Controls.Add(Me.tpAccessGroup)
        Me.TabControl1.Controls.Add(Me.tbSelectGroup)
        Me.TabControl1.Controls.Add(Me.tpMapping)
        Me.TabControl1.Location = New System.Drawing.Point(420, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(458, 319)
        Me.TabControl1.TabIndex = 25
        '
        'tpAuthorization
        '
        Me.tpAuthorization.Controls.Add(Me.pnlToken)
        Me.tpAuthorization.Controls.Add(Me.pnlBearer)
        Me.tpAuthorization.Controls.Add(Me.lblRequiredField)
        Me.tpAuthorization.Controls.Add(Me.txtCompanyName)
        Me.tpAuthorization.Controls.Add(Me.lblCompanyName)
        Me.tpAuthorization.Controls.Add(Me.cmbAuthorizationType)
        Me.tpAuthorization.Controls.Add(Me.lblAuthorizationType)
        Me.tpAuthorization.Controls.Add(Me.pnlBasicAuth)
        Me.tpAuthorization.Controls.Add(Me.pnlParkingFeilds)
        Me.tpAuthorization.Location = New System.Drawing.Point(4, 22)
        Me.tpAuthorization.Name = "tpAuthorization"
        Me.tpAuthorization.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAuthorization.Size = New System.Drawing.Size(450, 293)
        Me.tpAuthorization.TabIndex = 0
        Me.tpAuthorization.Text = "Authorization"
        Me.tpAuthorization.UseVisualStyleBackColor = true
        '
        'pnlToken
        '
        Me.pnlToken.BackColor = System.Drawing.Color.White
        Me.pnlToken.Controls.Add(Me.cmbGrantType)
        Me.pnlToken.Controls.Add(Me.lblGrantType)
        Me.pnlToken.Controls.Add(Me.txtclientsecret)
        Me.pnlToken.Controls.Add(Me.lblTenantId)
        Me.pnlToken.Controls.Add(Me.txtTenantId)
        Me.pnlToken.Controls.Add(Me.lblClientSecret)
        Me.pnlToken.Controls.Add(Me.txtClientId)
        Me.pnlToken.Controls.Add(Me.lblClientId)
        Me.pnlToken.Location = New System.Drawing.Point(6, 46)
        Me.pnlToken.Name = "pnlToken"
        Me.pnlToken.Size = New System.Drawing.Size(440, 197)
        Me.pnlToken.TabIndex = 164
        Me.pnlToken.Visible = false
        '
        'cmbGrantType
        '
        Me.cmbGrantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrantType.FormattingEnabled = true
        Me.cmbGrantType.Location = New System.Drawing.Point(8, 167)
        Me.cmbGrantType.Name = "cmbGrantType"
        Me.cmbGrantType.Size = New System.Drawing.Size(261, 21)
        Me.cmbGrantType.TabIndex = 165
        '
        'lblGrantType
        '
        Me.lblGrantType.AutoSize = true
        Me.lblGrantType.Location = New System.Drawing.Point(7, 146)
        Me.lblGrantType.Name = "lblGrantType"
        Me.lblGrantType.Size = New System.Drawing.Size(66, 15)
        Me.lblGrantType.TabIndex = 164
        Me.lblGrantType.Text = "Grant Type"
        '
        'txtclientsecret
        '
        Me.txtclientsecret.Location = New System.Drawing.Point(8, 109)
        Me.txtclientsecret.Name = "txtclientsecret"
        Me.txtclientsecret.Size = New System.Drawing.Size(261, 20)
        Me.txtclientsecret.TabIndex = 163
        '
        'txtTenantId
        '
        Me.txtTenantId.Location = New System.Drawing.Point(9, 20)
        Me.txtTenantId.Name = "txtTenantId"
        Me.txtTenantId.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTenantId.Size = New System.Drawing.Size(262, 20)
        Me.txtTenantId.TabIndex = 159
        '
        'lblClientSecret
        '
        Me.lblClientSecret.AutoSize = true
        Me.lblClientSecret.Location = New System.Drawing.Point(7, 93)
        Me.lblClientSecret.Name = "lblClientSecret"
        Me.lblClientSecret.Size = New System.Drawing.Size(76, 15)
        Me.lblClientSecret.TabIndex = 162
        Me.lblClientSecret.Text = "Client Secret"
        '
        'lblTenantId
        '
        Me.lblTenantId.AutoSize = true
        Me.lblTenantId.Location = New System.Drawing.Point(0, 0)
        Me.lblTenantId.Name = "lblTenantId"
        Me.lblTenantId.Size = New System.Drawing.Size(60, 15)
        Me.lblTenantId.TabIndex = 158
        Me.lblTenantId.Text = "Tenant ID"
        '
        'txtClientId
        '
        Me.txtClientId.Location = New System.Drawing.Point(8, 64)
        Me.txtClientId.Name = "txtClientId"
        Me.txtClientId.Size = New System.Drawing.Size(262, 20)
        Me.txtClientId.TabIndex = 161
        '
        'lblClientId
        '
        Me.lblClientId.AutoSize = true
        Me.lblClientId.Location = New System.Drawing.Point(7, 47)
        Me.lblClientId.Name = "lblClientId"
        Me.lblClientId.Size = New System.Drawing.Size(53, 15)
        Me.lblClientId.TabIndex = 160
        Me.lblClientId.Text = "Client ID"
        '
        'pnlBearer
        '
        Me.pnlBearer.BackColor = System.Drawing.Color.White
        Me.pnlBearer.Controls.Add(Me.txtLoginTokenURL)
        Me.pnlBearer.Controls.Add(Me.lblLoginTokenUrl)
        Me.pnlBearer.Controls.Add(Me.txtLoginToken)
        Me.pnlBearer.Controls.Add(Me.lblLoginToken)
        Me.pnlBearer.Location = New System.Drawing.Point(6, 46)
        Me.pnlBearer.Name = "pnlBearer"
        Me.pnlBearer.Size = New System.Drawing.Size(440, 87)
        Me.pnlBearer.TabIndex = 166
        Me.pnlBearer.Visible = false
        '
        'txtLoginTokenURL
        '
        Me.txtLoginTokenURL.Location = New System.Drawing.Point(8, 20)
        Me.txtLoginTokenURL.Name = "txtLoginTokenURL"
        Me.txtLoginTokenURL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLoginTokenURL.Size = New System.Drawing.Size(422, 20)
        Me.txtLoginTokenURL.TabIndex = 163
        '
        'lblLoginTokenUrl
        '
        Me.lblLoginTokenUrl.AutoSize = true
        Me.lblLoginTokenUrl.Location = New System.Drawing.Point(7, 5)
        Me.lblLoginTokenUrl.Name = "lblLoginTokenUrl"
        Me.lblLoginTokenUrl.Size = New System.Drawing.Size(103, 15)
        Me.lblLoginTokenUrl.TabIndex = 162
        Me.lblLoginTokenUrl.Text = "Login Token URL"
        '
        'txtLoginToken
        '
        Me.txtLoginToken.Location = New System.Drawing.Point(8, 59)
        Me.txtLoginToken.Name = "txtLoginToken"
        Me.txtLoginToken.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLoginToken.Size = New System.Drawing.Size(422, 20)
        Me.txtLoginToken.TabIndex = 161
        '
        'lblLoginToken
        '
        Me.lblLoginToken.AutoSize = true
        Me.lblLoginToken.Location = New System.Drawing.Point(7, 43)
        Me.lblLoginToken.Name = "lblLoginToken"
        Me.lblLoginToken.Size = New System.Drawing.Size(75, 15)
        Me.lblLoginToken.TabIndex = 160
        Me.lblLoginToken.Text = "Login Token"
        '
        'lblRequiredField
        '
        Me.lblRequiredField.AutoSize = true
        Me.lblRequiredField.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRequiredField.ForeColor = System.Drawing.Color.Red
        Me.lblRequiredField.Location = New System.Drawing.Point(222, 184)
        Me.lblRequiredField.Name = "lblRequiredField"
        Me.lblRequiredField.Size = New System.Drawing.Size(224, 25)
        Me.lblRequiredField.TabIndex = 157
        Me.lblRequiredField.Text = "* You must enter a value"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(14, 184)
        Me.txtCompanyName.MaxLength = 30
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(202, 20)
        Me.txtCompanyName.TabIndex = 155
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = true
        Me.lblCompanyName.Location = New System.Drawing.Point(13, 169)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(131, 15)
        Me.lblCompanyName.TabIndex = 156
        Me.lblCompanyName.Text = "Company (Shortname)"
        '
        'cmbAuthorizationType
        '
        Me.cmbAuthorizationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthorizationType.FormattingEnabled = true
        Me.cmbAuthorizationType.Location = New System.Drawing.Point(14, 21)
        Me.cmbAuthorizationType.Name = "cmbAuthorizationType"
        Me.cmbAuthorizationType.Size = New System.Drawing.Size(261, 21)
        Me.cmbAuthorizationType.TabIndex = 149
        '
        'lblAuthorizationType
        '
        Me.lblAuthorizationType.AutoSize = true
        Me.lblAuthorizationType.Location = New System.Drawing.Point(13, 5)
        Me.lblAuthorizationType.Name = "lblAuthorizationType"
        Me.lblAuthorizationType.Size = New System.Drawing.Size(107, 15)
        Me.lblAuthorizationType.TabIndex = 148
        Me.lblAuthorizationType.Text = "Authorization Type"
        '
        'pnlBasicAuth
        '
        Me.pnlBasicAuth.Controls.Add(Me.txtBasicAuthorizationUserName)
        Me.pnlBasicAuth.Controls.Add(Me.txtBasicAuthorizationPassword)
        Me.pnlBasicAuth.Controls.Add(Me.lblBasicAuthorizationPassword)
        Me.pnlBasicAuth.Controls.Add(Me.lblBasicAuthorizationUserName)
        Me.pnlBasicAuth.Location = New System.Drawing.Point(6, 208)
        Me.pnlBasicAuth.Name = "pnlBasicAuth"
        Me.pnlBasicAuth.Size = New System.Drawing.Size(440, 83)
        Me.pnlBasicAuth.TabIndex = 150
        Me.pnlBasicAuth.Visible = false
        '
        'txtBasicAuthorizationUserName
        '
        Me.txtBasicAuthorizationUserName.Location = New System.Drawing.Point(11, 21)
        Me.txtBasicAuthorizationUserName.Name = "txtBasicAuthorizationUserName"
        Me.txtBasicAuthorizationUserName.Size = New System.Drawing.Size(202, 20)
        Me.txtBasicAuthorizationUserName.TabIndex = 1
        '
        'txtBasicAuthorizationPassword
        '
        Me.txtBasicAuthorizationPassword.Location = New System.Drawing.Point(10, 61)
        Me.txtBasicAuthorizationPassword.Name = "txtBasicAuthorizationPassword"
        Me.txtBasicAuthorizationPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtBasicAuthorizationPassword.Size = New System.Drawing.Size(202, 20)
        Me.txtBasicAuthorizationPassword.TabIndex = 2
        '
        'lblBasicAuthorizationPassword
        '
        Me.lblBasicAuthorizationPassword.AutoSize = true
        Me.lblBasicAuthorizationPassword.Location = New System.Drawing.Point(9, 45)
        Me.lblBasicAuthorizationPassword.Name = "lblBasicAuthorizationPassword"
        Me.lblBasicAuthorizationPassword.Size = New System.Drawing.Size(61, 15)
        Me.lblBasicAuthorizationPassword.TabIndex = 152
        Me.lblBasicAuthorizationPassword.Text = "Password"
        '
        'lblBasicAuthorizationUserName
        '
        Me.lblBasicAuthorizationUserName.AutoSize = true
        Me.lblBasicAuthorizationUserName.Location = New System.Drawing.Point(10, 5)
        Me.lblBasicAuthorizationUserName.Name = "lblBasicAuthorizationUserName"
        Me.lblBasicAuthorizationUserName.Size = New System.Drawing.Size(65, 15)
        Me.lblBasicAuthorizationUserName.TabIndex = 151
        Me.lblBasicAuthorizationUserName.Text = "Username"
        '
        'pnlParkingFeilds
        '
        Me.pnlParkingFeilds.Controls.Add(Me.lblWhatValueToUse)
        Me.pnlParkingFeilds.Controls.Add(Me.lblParkingOR)
        Me.pnlParkingFeilds.Controls.Add(Me.chkCarRegistrationNo)
        Me.pnlParkingFeilds.Controls.Add(Me.cmbUserDefinedFeild)
        Me.pnlParkingFeilds.Controls.Add(Me.lblParkingUDF)
        Me.pnlParkingFeilds.Controls.Add(Me.txtUnSuccessmessage)
        Me.pnlParkingFeilds.Controls.Add(Me.txtParkingIdentifier)
        Me.pnlParkingFeilds.Controls.Add(Me.lblUnSuccessFullmessage)
        Me.pnlParkingFeilds.Controls.Add(Me.lblParkingIdentifier)
        Me.pnlParkingFeilds.Controls.Add(Me.txtSuccessMessage)
        Me.pnlParkingFeilds.Controls.Add(Me.lblSuccessMessage)
        Me.pnlParkingFeilds.Location = New System.Drawing.Point(6, 48)
        Me.pnlParkingFeilds.Name = "pnlParkingFeilds"
        Me.pnlParkingFeilds.Size = New System.Drawing.Size(440, 243)
        Me.pnlParkingFeilds.TabIndex = 165
        Me.pnlParkingFeilds.Visible = false
        '
        'lblWhatValueToUse
        '
        Me.lblWhatValueToUse.AutoSize = true
        Me.lblWhatValueToUse.Location = New System.Drawing.Point(7, 51)
        Me.lblWhatValueToUse.Name = "lblWhatValueToUse"
        Me.lblWhatValueToUse.Size = New System.Drawing.Size(106, 15)
        Me.lblWhatValueToUse.TabIndex = 168
        Me.lblWhatValueToUse.Text = "What value to use:"
        '
        'lblParkingOR
        '
        Me.lblParkingOR.AutoSize = true
        Me.lblParkingOR.Location = New System.Drawing.Point(197, 71)
        Me.lblParkingOR.Name = "lblParkingOR"
        Me.lblParkingOR.Size = New System.Drawing.Size(25, 15)
        Me.lblParkingOR.TabIndex = 167
        Me.lblParkingOR.Text = "OR"
        '
        'chkCarRegistrationNo
        '
        Me.chkCarRegistrationNo.AutoSize = true
        Me.chkCarRegistrationNo.Location = New System.Drawing.Point(10, 70)
        Me.chkCarRegistrationNo.Name = "chkCarRegistrationNo"
        Me.chkCarRegistrationNo.Size = New System.Drawing.Size(129, 19)
        Me.chkCarRegistrationNo.TabIndex = 166
        Me.chkCarRegistrationNo.Text = "Car registration no"
        Me.chkCarRegistrationNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCarRegistrationNo.UseVisualStyleBackColor = true
        '
        'cmbUserDefinedFeild
        '
        Me.cmbUserDefinedFeild.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserDefinedFeild.FormattingEnabled = true
        Me.cmbUserDefinedFeild.Location = New System.Drawing.Point(229, 88)
        Me.cmbUserDefinedFeild.Name = "cmbUserDefinedFeild"
        Me.cmbUserDefinedFeild.Size = New System.Drawing.Size(200, 21)
        Me.cmbUserDefinedFeild.TabIndex = 165
        '
        'lblParkingUDF
        '
        Me.lblParkingUDF.AutoSize = true
        Me.lblParkingUDF.Location = New System.Drawing.Point(226, 71)
        Me.lblParkingUDF.Name = "lblParkingUDF"
        Me.lblParkingUDF.Size = New System.Drawing.Size(115, 15)
        Me.lblParkingUDF.TabIndex = 164
        Me.lblParkingUDF.Text = "User Defined Feilds"
        '
        'txtUnSuccessmessage
        '
        Me.txtUnSuccessmessage.Location = New System.Drawing.Point(8, 184)
        Me.txtUnSuccessmessage.Name = "txtUnSuccessmessage"
        Me.txtUnSuccessmessage.Size = New System.Drawing.Size(421, 20)
        Me.txtUnSuccessmessage.TabIndex = 163
        '
        'txtParkingIdentifier
        '
        Me.txtParkingIdentifier.Location = New System.Drawing.Point(9, 22)
        Me.txtParkingIdentifier.Name = "txtParkingIdentifier"
        Me.txtParkingIdentifier.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtParkingIdentifier.Size = New System.Drawing.Size(262, 20)
        Me.txtParkingIdentifier.TabIndex = 159
        '
        'lblUnSuccessFullmessage
        '
        Me.lblUnSuccessFullmessage.AutoSize = true
        Me.lblUnSuccessFullmessage.Location = New System.Drawing.Point(7, 168)
        Me.lblUnSuccessFullmessage.Name = "lblUnSuccessFullmessage"
        Me.lblUnSuccessFullmessage.Size = New System.Drawing.Size(121, 15)
        Me.lblUnSuccessFullmessage.TabIndex = 162
        Me.lblUnSuccessFullmessage.Text = "Unsuccess Message"
        '
        'lblParkingIdentifier
        '
        Me.lblParkingIdentifier.AutoSize = true
        Me.lblParkingIdentifier.Location = New System.Drawing.Point(6, 5)
        Me.lblParkingIdentifier.Name = "lblParkingIdentifier"
        Me.lblParkingIdentifier.Size = New System.Drawing.Size(156, 15)
        Me.lblParkingIdentifier.TabIndex = 158
        Me.lblParkingIdentifier.Text = "Identifier (Parking space id)"
        '
        'txtSuccessMessage
        '
        Me.txtSuccessMessage.Location = New System.Drawing.Point(8, 137)
        Me.txtSuccessMessage.Name = "txtSuccessMessage"
        Me.txtSuccessMessage.Size = New System.Drawing.Size(421, 20)
        Me.txtSuccessMessage.TabIndex = 161
        '
        'lblSuccessMessage
        '
        Me.lblSuccessMessage.AutoSize = true
        Me.lblSuccessMessage.Location = New System.Drawing.Point(7, 120)
        Me.lblSuccessMessage.Name = "lblSuccessMessage"
        Me.lblSuccessMessage.Size = New System.Drawing.Size(107, 15)
        Me.lblSuccessMessage.TabIndex = 160
        Me.lblSuccessMessage.Text = "Success Message"
        '
        'tpHeaders
        '
        Me.tpHeaders.Controls.Add(Me.cmbHTTPCharset)
        Me.tpHeaders.Controls.Add(Me.lblCharset)
        Me.tpHeaders.Controls.Add(Me.cmbHttpContentType)
        Me.tpHeaders.Controls.Add(Me.lblContentType)
        Me.tpHeaders.Location = New System.Drawing.Point(4, 22)
        Me.tpHeaders.Name = "tpHeaders"
        Me.tpHeaders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHeaders.Size = New System.Drawing.Size(450, 293)
        Me.tpHeaders.TabIndex = 1
        Me.tpHeaders.Text = "Headers"
        Me.tpHeaders.UseVisualStyleBackColor = true
        '
        'cmbHTTPCharset
        '
        Me.cmbHTTPCharset.FormattingEnabled = true
        Me.cmbHTTPCharset.Items.AddRange(New Object() {"", "charset=UTF-8", "charset=ISO-8859-1"})
        Me.cmbHTTPCharset.Location = New System.Drawing.Point(6, 73)
        Me.cmbHTTPCharset.Name = "cmbHTTPCharset"
        Me.cmbHTTPCharset.Size = New System.Drawing.Size(200, 21)
        Me.cmbHTTPCharset.TabIndex = 156
        '
        'lblCharset
        '
        Me.lblCharset.AutoSize = true
        Me.lblCharset.Location = New System.Drawing.Point(3, 57)
        Me.lblCharset.Name = "lblCharset"
        Me.lblCharset.Size = New System.Drawing.Size(55, 15)
        Me.lblCharset.TabIndex = 155
        Me.lblCharset.Text = "Charset :"
        '
        'cmbHttpContentType
        '
        Me.cmbHttpContentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHttpContentType.FormattingEnabled = true
        Me.cmbHttpContentType.Location = New System.Drawing.Point(6, 22)
        Me.cmbHttpContentType.Name = "cmbHttpContentType"
        Me.cmbHttpContentType.Size = New System.Drawing.Size(200, 21)
        Me.cmbHttpContentType.TabIndex = 154
        '
        'lblContentType
        '
        Me.lblContentType.AutoSize = true
        Me.lblContentType.Location = New System.Drawing.Point(3, 6)
        Me.lblContentType.Name = "lblContentType"
        Me.lblContentType.Size = New System.Drawing.Size(81, 15)
        Me.lblContentType.TabIndex = 153
        Me.lblContentType.Text = "Content Type:"
        '
        'tpBody
        '
        Me.tpBody.Controls.Add(Me.pnlBody)
        Me.tpBody.Location = New System.Drawing.Point(4, 22)
        Me.tpBody.Name = "tpBody"
        Me.tpBody.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBody.Size = New System.Drawing.Size(450, 293)
        Me.tpBody.TabIndex = 2
        Me.tpBody.Text = "Body"
        Me.tpBody.UseVisualStyleBackColor = true
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.btnDefaultSyntax)
        Me.pnlBody.Controls.Add(Me.pnlBodyParameterList)
        Me.pnlBody.Controls.Add(Me.cmbBodyType)
        Me.pnlBody.Controls.Add(Me.lblBodyType)
        Me.pnlBody.Controls.Add(Me.pnlBodyRowData)
        Me.pnlBody.Location = New System.Drawing.Point(0, 0)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(450, 293)
        Me.pnlBody.TabIndex = 6
        '
        'btnDefaultSyntax
        '
        Me.btnDefaultSyntax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnDefaultSyntax.Enabled = false
        Me.btnDefaultSyntax.Location = New System.Drawing.Point(339, 20)
        Me.btnDefaultSyntax.Name = "btnDefaultSyntax"
        Me.btnDefaultSyntax.Size = New System.Drawing.Size(107, 23)
        Me.btnDefaultSyntax.TabIndex = 149
        Me.btnDefaultSyntax.Text = "Default syntax"
        Me.btnDefaultSyntax.UseVisualStyleBackColor = true
        Me.btnDefaultSyntax.Visible = false
        '
        'pnlBodyParameterList
        '
        Me.pnlBodyParameterList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBodyParameterList.Controls.Add(Me.btnEdit)
        Me.pnlBodyParameterList.Controls.Add(Me.btnDelete)
        Me.pnlBodyParameterList.Controls.Add(Me.btnAdd)
        Me.pnlBodyParameterList.Controls.Add(Me.lvwHttpParameterList)
        Me.pnlBodyParameterList.Location = New System.Drawing.Point(8, 50)
        Me.pnlBodyParameterList.Name = "pnlBodyParameterList"
        Me.pnlBodyParameterList.Size = New System.Drawing.Size(438, 238)
        Me.pnlBodyParameterList.TabIndex = 126
        Me.pnlBodyParameterList.Visible = false
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = false
        Me.btnEdit.Image = My.Resources.Resources.edit_icon
        Me.btnEdit.Location = New System.Drawing.Point(38, 2)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(34, 34)
        Me.btnEdit.TabIndex = 131
        Me.btnEdit.UseVisualStyleBackColor = true
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = false
        Me.btnDelete.Image = My.Resources.Resources.delete_icon_bl
        Me.btnDelete.Location = New System.Drawing.Point(73, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(34, 34)
        Me.btnDelete.TabIndex = 130
        Me.btnDelete.UseVisualStyleBackColor = true
        '
        'btnAdd
        '
        Me.btnAdd.Image = My.Resources.Resources.Add
        Me.btnAdd.Location = New System.Drawing.Point(3, 2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(34, 34)
        Me.btnAdd.TabIndex = 129
        Me.btnAdd.UseVisualStyleBackColor = true
        '
        'lvwHttpParameterList
        '
        Me.lvwHttpParameterList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colParameterName, Me.colParameterValue})
        Me.lvwHttpParameterList.FullRowSelect = true
        Me.lvwHttpParameterList.GridLines = true
        Me.lvwHttpParameterList.HideSelection = false
        Me.lvwHttpParameterList.Location = New System.Drawing.Point(-1, 41)
        Me.lvwHttpParameterList.Name = "lvwHttpParameterList"
        Me.lvwHttpParameterList.Size = New System.Drawing.Size(438, 196)
        Me.lvwHttpParameterList.TabIndex = 7
        Me.lvwHttpParameterList.UseCompatibleStateImageBehavior = false
        Me.lvwHttpParameterList.View = System.Windows.Forms.View.Details
        '
        'colParameterName
        '
        Me.colParameterName.Text = "Parameter Name"
        Me.colParameterName.Width = 120
        '
        'colParameterValue
        '
        Me.colParameterValue.Text = "Parameter Value"
        Me.colParameterValue.Width = 300
        '
        'cmbBodyType
        '
        Me.cmbBodyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBodyType.FormattingEnabled = true
        Me.cmbBodyType.Location = New System.Drawing.Point(8, 23)
        Me.cmbBodyType.Name = "cmbBodyType"
        Me.cmbBodyType.Size = New System.Drawing.Size(200, 21)
        Me.cmbBodyType.TabIndex = 147
        '
        'lblBodyType
        '
        Me.lblBodyType.AutoSize = true
        Me.lblBodyType.Location = New System.Drawing.Point(8, 6)
        Me.lblBodyType.Name = "lblBodyType"
        Me.lblBodyType.Size = New System.Drawing.Size(63, 15)
        Me.lblBodyType.TabIndex = 146
        Me.lblBodyType.Text = "Body Type"
        '
        'pnlBodyRowData
        '
        Me.pnlBodyRowData.Controls.Add(Me.ToolStripBodyRaw)
        Me.pnlBodyRowData.Controls.Add(Me.txtBodyRowData)
        Me.pnlBodyRowData.Location = New System.Drawing.Point(8, 50)
        Me.pnlBodyRowData.Name = "pnlBodyRowData"
        Me.pnlBodyRowData.Size = New System.Drawing.Size(438, 238)
        Me.pnlBodyRowData.TabIndex = 148
        Me.pnlBodyRowData.Visible = false
        '
        'ToolStripBodyRaw
        '
        Me.ToolStripBodyRaw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ToolStripBodyRaw.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripBodyRaw.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripBodyRaw.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripBodyRaw.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbInsertSpecialTextBodyRaw})
        Me.ToolStripBodyRaw.Location = New System.Drawing.Point(294, 208)
        Me.ToolStripBodyRaw.Name = "ToolStripBodyRaw"
        Me.ToolStripBodyRaw.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStripBodyRaw.Size = New System.Drawing.Size(141, 27)
        Me.ToolStripBodyRaw.TabIndex = 154
        Me.ToolStripBodyRaw.Text = "ToolStrip2"
        '
        'tsbInsertSpecialTextBodyRaw
        '
        Me.tsbInsertSpecialTextBodyRaw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbInsertSpecialTextBodyRaw.Image = CType(resources.GetObject("tsbInsertSpecialTextBodyRaw.Image"),System.Drawing.Image)
        Me.tsbInsertSpecialTextBodyRaw.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInsertSpecialTextBodyRaw.Name = "tsbInsertSpecialTextBodyRaw"
        Me.tsbInsertSpecialTextBodyRaw.Size = New System.Drawing.Size(138, 24)
        Me.tsbInsertSpecialTextBodyRaw.Text = "Insert special text"
        '
        'txtBodyRowData
        '
        Me.txtBodyRowData.Location = New System.Drawing.Point(0, 0)
        Me.txtBodyRowData.Multiline = true
        Me.txtBodyRowData.Name = "txtBodyRowData"
        Me.txtBodyRowData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBodyRowData.Size = New System.Drawing.Size(438, 204)
        Me.txtBodyRowData.TabIndex = 143
        '
        'tpAccessGroup
        '
        Me.tpAccessGroup.Controls.Add(Me.pnlAccessCards)
        Me.tpAccessGroup.Controls.Add(Me.btnFilterAccessgroup)
        Me.tpAccessGroup.Controls.Add(Me.chkSendRandonCard)
        Me.tpAccessGroup.Controls.Add(Me.btnImportNow)
        Me.tpAccessGroup.Controls.Add(Me.lblImportAccessgroupRights)
        Me.tpAccessGroup.Controls.Add(Me.dtpImportAccessGroupAtTime)
        Me.tpAccessGroup.Controls.Add(Me.cmbRCOCOMPort)
        Me.tpAccessGroup.Controls.Add(Me.lblScannerCOMPort)
        Me.tpAccessGroup.Controls.Add(Me.Panel1)
        Me.tpAccessGroup.Controls.Add(Me.chkActivatePhysicalCard)
        Me.tpAccessGroup.Controls.Add(Me.chkCreateVirtualCard)
        Me.tpAccessGroup.Controls.Add(Me.cmbAccessGroupStaff)
        Me.tpAccessGroup.Controls.Add(Me.lblAccessGroupStaff)
        Me.tpAccessGroup.Controls.Add(Me.cmbAccessGroupVisitor)
        Me.tpAccessGroup.Controls.Add(Me.lblAccessgroupVisitor)
        Me.tpAccessGroup.Location = New System.Drawing.Point(4, 22)
        Me.tpAccessGroup.Name = "tpAccessGroup"
        Me.tpAccessGroup.Size = New System.Drawing.Size(450, 293)
        Me.tpAccessGroup.TabIndex = 3
        Me.tpAccessGroup.Text = "AccessGroup"
        Me.tpAccessGroup.UseVisualStyleBackColor = true
        '
        'btnFilterAccessgroup
        '
        Me.btnFilterAccessgroup.Location = New System.Drawing.Point(218, 9)
        Me.btnFilterAccessgroup.Name = "btnFilterAccessgroup"
        Me.btnFilterAccessgroup.Size = New System.Drawing.Size(27, 23)
        Me.btnFilterAccessgroup.TabIndex = 20
        Me.btnFilterAccessgroup.Text = "..."
        Me.btnFilterAccessgroup.UseVisualStyleBackColor = true
        '
        'chkSendRandonCard
        '
        Me.chkSendRandonCard.Location = New System.Drawing.Point(27, 117)
        Me.chkSendRandonCard.Name = "chkSendRandonCard"
        Me.chkSendRandonCard.Size = New System.Drawing.Size(176, 20)
        Me.chkSendRandonCard.TabIndex = 19
        Me.chkSendRandonCard.Text = "Send random card ID"
        Me.chkSendRandonCard.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSendRandonCard.UseVisualStyleBackColor = true
        '
        'lblRCOcardType
        '
        Me.lblRCOcardType.AutoSize = true
        Me.lblRCOcardType.Location = New System.Drawing.Point(6, 82)
        Me.lblRCOcardType.Name = "lblRCOcardType"
        Me.lblRCOcardType.Size = New System.Drawing.Size(36, 15)
        Me.lblRCOcardType.TabIndex = 14
        Me.lblRCOcardType.Text = "Type:"
        '
        'txtRCOcardType
        '
        Me.txtRCOcardType.Location = New System.Drawing.Point(95, 78)
        Me.txtRCOcardType.Name = "txtRCOcardType"
        Me.txtRCOcardType.Size = New System.Drawing.Size(45, 20)
        Me.txtRCOcardType.TabIndex = 15
        Me.txtRCOcardType.Text = "1"
        '
        'lblRCOcardName
        '
        Me.lblRCOcardName.AutoSize = true
        Me.lblRCOcardName.Location = New System.Drawing.Point(6, 57)
        Me.lblRCOcardName.Name = "lblRCOcardName"
        Me.lblRCOcardName.Size = New System.Drawing.Size(44, 15)
        Me.lblRCOcardName.TabIndex = 12
        Me.lblRCOcardName.Text = "Name:"
        '
        'txtRCOcardName
        '
        Me.txtRCOcardName.Location = New System.Drawing.Point(95, 53)
        Me.txtRCOcardName.Name = "txtRCOcardName"
        Me.txtRCOcardName.Size = New System.Drawing.Size(102, 20)
        Me.txtRCOcardName.TabIndex = 13
        '
        'lblRCOFkusername
        '
        Me.lblRCOFkusername.AutoSize = true
        Me.lblRCOFkusername.Location = New System.Drawing.Point(6, 33)
        Me.lblRCOFkusername.Name = "lblRCOFkusername"
        Me.lblRCOFkusername.Size = New System.Drawing.Size(90, 15)
        Me.lblRCOFkusername.TabIndex = 10
        Me.lblRCOFkusername.Text = "Fkusernumber:"
        '
        'txtRCOuserID
        '
        Me.txtRCOuserID.Location = New System.Drawing.Point(95, 29)
        Me.txtRCOuserID.Name = "txtRCOuserID"
        Me.txtRCOuserID.Size = New System.Drawing.Size(45, 20)
        Me.txtRCOuserID.TabIndex = 11
        '
        'lblRCOuserIDforaccesscards
        '
        Me.lblRCOuserIDforaccesscards.AutoSize = true
        Me.lblRCOuserIDforaccesscards.Location = New System.Drawing.Point(6, 6)
        Me.lblRCOuserIDforaccesscards.Name = "lblRCOuserIDforaccesscards"
        Me.lblRCOuserIDforaccesscards.Size = New System.Drawing.Size(165, 15)
        Me.lblRCOuserIDforaccesscards.TabIndex = 9
        Me.lblRCOuserIDforaccesscards.Text = "RCO Details for access cards"
        '
        'btnImportNow
        '
        Me.btnImportNow.AutoSize = true
        Me.btnImportNow.Location = New System.Drawing.Point(251, 9)
        Me.btnImportNow.Name = "btnImportNow"
        Me.btnImportNow.Size = New System.Drawing.Size(90, 25)
        Me.btnImportNow.TabIndex = 2
        Me.btnImportNow.Text = "Import Now"
        Me.btnImportNow.UseVisualStyleBackColor = true
        '
        'lblImportAccessgroupRights
        '
        Me.lblImportAccessgroupRights.AutoSize = true
        Me.lblImportAccessgroupRights.Location = New System.Drawing.Point(3, 14)
        Me.lblImportAccessgroupRights.Name = "lblImportAccessgroupRights"
        Me.lblImportAccessgroupRights.Size = New System.Drawing.Size(170, 15)
        Me.lblImportAccessgroupRights.TabIndex = 0
        Me.lblImportAccessgroupRights.Text = "Import AccessGroup at hours :"
        '
        'dtpImportAccessGroupAtTime
        '
        Me.dtpImportAccessGroupAtTime.CustomFormat = "HH:mm"
        Me.dtpImportAccessGroupAtTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpImportAccessGroupAtTime.Location = New System.Drawing.Point(159, 10)
        Me.dtpImportAccessGroupAtTime.Name = "dtpImportAccessGroupAtTime"
        Me.dtpImportAccessGroupAtTime.ShowUpDown = true
        Me.dtpImportAccessGroupAtTime.Size = New System.Drawing.Size(53, 20)
        Me.dtpImportAccessGroupAtTime.TabIndex = 1
        Me.dtpImportAccessGroupAtTime.Value = New Date(2020, 6, 4, 7, 0, 0, 0)
        '
        'cmbRCOCOMPort
        '
        Me.cmbRCOCOMPort.DisplayMember = "Value"
        Me.cmbRCOCOMPort.FormattingEnabled = true
        Me.cmbRCOCOMPort.Location = New System.Drawing.Point(86, 161)
        Me.cmbRCOCOMPort.Name = "cmbRCOCOMPort"
        Me.cmbRCOCOMPort.Size = New System.Drawing.Size(50, 21)
        Me.cmbRCOCOMPort.TabIndex = 8
        Me.cmbRCOCOMPort.Text = "4"
        Me.cmbRCOCOMPort.ValueMember = "Value"
        '
        'lblScannerCOMPort
        '
        Me.lblScannerCOMPort.AutoSize = true
        Me.lblScannerCOMPort.Location = New System.Drawing.Point(27, 165)
        Me.lblScannerCOMPort.Name = "lblScannerCOMPort"
        Me.lblScannerCOMPort.Size = New System.Drawing.Size(66, 15)
        Me.lblScannerCOMPort.TabIndex = 7
        Me.lblScannerCOMPort.Text = "COM Port :"
        Me.lblScannerCOMPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblBeforeMeeting)
        Me.Panel1.Controls.Add(Me.lblMin)
        Me.Panel1.Controls.Add(Me.cmbAccessGroupMin)
        Me.Panel1.Controls.Add(Me.lblAccessgroupMnt)
        Me.Panel1.Controls.Add(Me.lblScanCard)
        Me.Panel1.Controls.Add(Me.chkScanCard)
        Me.Panel1.Location = New System.Drawing.Point(209, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(229, 161)
        Me.Panel1.TabIndex = 17
        '
        'lblBeforeMeeting
        '
        Me.lblBeforeMeeting.AutoSize = true
        Me.lblBeforeMeeting.Location = New System.Drawing.Point(91, 121)
        Me.lblBeforeMeeting.Name = "lblBeforeMeeting"
        Me.lblBeforeMeeting.Size = New System.Drawing.Size(93, 15)
        Me.lblBeforeMeeting.TabIndex = 5
        Me.lblBeforeMeeting.Text = "before meeting."
        '
        'lblMin
        '
        Me.lblMin.AutoSize = true
        Me.lblMin.Location = New System.Drawing.Point(14, 121)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(28, 15)
        Me.lblMin.TabIndex = 3
        Me.lblMin.Text = "Min"
        '
        'cmbAccessGroupMin
        '
        Me.cmbAccessGroupMin.Location = New System.Drawing.Point(41, 117)
        Me.cmbAccessGroupMin.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.cmbAccessGroupMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbAccessGroupMin.Name = "cmbAccessGroupMin"
        Me.cmbAccessGroupMin.Size = New System.Drawing.Size(42, 20)
        Me.cmbAccessGroupMin.TabIndex = 4
        Me.cmbAccessGroupMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbAccessGroupMin.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblAccessgroupMnt
        '
        Me.lblAccessgroupMnt.AutoSize = true
        Me.lblAccessgroupMnt.Location = New System.Drawing.Point(14, 98)
        Me.lblAccessgroupMnt.Name = "lblAccessgroupMnt"
        Me.lblAccessgroupMnt.Size = New System.Drawing.Size(176, 15)
        Me.lblAccessgroupMnt.TabIndex = 2
        Me.lblAccessgroupMnt.Text = "Activate card with Access group"
        '
        'lblScanCard
        '
        Me.lblScanCard.Location = New System.Drawing.Point(34, 5)
        Me.lblScanCard.Name = "lblScanCard"
        Me.lblScanCard.Size = New System.Drawing.Size(192, 46)
        Me.lblScanCard.TabIndex = 1
        Me.lblScanCard.Text = "Activate function to give host/employee rfid card group of meeting."
        '
        'chkScanCard
        '
        Me.chkScanCard.Location = New System.Drawing.Point(14, 3)
        Me.chkScanCard.Name = "chkScanCard"
        Me.chkScanCard.Size = New System.Drawing.Size(14, 20)
        Me.chkScanCard.TabIndex = 0
        Me.chkScanCard.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkScanCard.UseVisualStyleBackColor = true
        '
        'chkActivatePhysicalCard
        '
        Me.chkActivatePhysicalCard.AutoSize = true
        Me.chkActivatePhysicalCard.Location = New System.Drawing.Point(4, 140)
        Me.chkActivatePhysicalCard.Name = "chkActivatePhysicalCard"
        Me.chkActivatePhysicalCard.Size = New System.Drawing.Size(146, 19)
        Me.chkActivatePhysicalCard.TabIndex = 6
        Me.chkActivatePhysicalCard.TabStop = true
        Me.chkActivatePhysicalCard.Tag = "V"
        Me.chkActivatePhysicalCard.Text = "Activate Physical Card"
        Me.chkActivatePhysicalCard.UseVisualStyleBackColor = true
        '
        'chkCreateVirtualCard
        '
        Me.chkCreateVirtualCard.AutoSize = true
        Me.chkCreateVirtualCard.Location = New System.Drawing.Point(4, 94)
        Me.chkCreateVirtualCard.Name = "chkCreateVirtualCard"
        Me.chkCreateVirtualCard.Size = New System.Drawing.Size(130, 19)
        Me.chkCreateVirtualCard.TabIndex = 5
        Me.chkCreateVirtualCard.TabStop = true
        Me.chkCreateVirtualCard.Tag = "V"
        Me.chkCreateVirtualCard.Text = "Create Virtual Card"
        Me.chkCreateVirtualCard.UseVisualStyleBackColor = true
        '
        'cmbAccessGroupStaff
        '
        Me.cmbAccessGroupStaff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccessGroupStaff.FormattingEnabled = true
        Me.cmbAccessGroupStaff.Location = New System.Drawing.Point(209, 239)
        Me.cmbAccessGroupStaff.Name = "cmbAccessGroupStaff"
        Me.cmbAccessGroupStaff.Size = New System.Drawing.Size(200, 21)
        Me.cmbAccessGroupStaff.TabIndex = 18
        Me.cmbAccessGroupStaff.Visible = false
        '
        'lblAccessGroupStaff
        '
        Me.lblAccessGroupStaff.AutoSize = true
        Me.lblAccessGroupStaff.Location = New System.Drawing.Point(206, 46)
        Me.lblAccessGroupStaff.Name = "lblAccessGroupStaff"
        Me.lblAccessGroupStaff.Size = New System.Drawing.Size(192, 15)
        Me.lblAccessGroupStaff.TabIndex = 16
        Me.lblAccessGroupStaff.Text = "AccessGroup For Host / Employee"
        '
        'cmbAccessGroupVisitor
        '
        Me.cmbAccessGroupVisitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccessGroupVisitor.FormattingEnabled = true
        Me.cmbAccessGroupVisitor.Location = New System.Drawing.Point(4, 65)
        Me.cmbAccessGroupVisitor.Name = "cmbAccessGroupVisitor"
        Me.cmbAccessGroupVisitor.Size = New System.Drawing.Size(200, 21)
        Me.cmbAccessGroupVisitor.TabIndex = 4
        '
        'lblAccessgroupVisitor
        '
        Me.lblAccessgroupVisitor.AutoSize = true
        Me.lblAccessgroupVisitor.Location = New System.Drawing.Point(3, 46)
        Me.lblAccessgroupVisitor.Name = "lblAccessgroupVisitor"
        Me.lblAccessgroupVisitor.Size = New System.Drawing.Size(132, 15)
        Me.lblAccessgroupVisitor.TabIndex = 3
        Me.lblAccessgroupVisitor.Text = "AccessGroup for Visitor"
        '
        'tbSelectGroup
        '
        Me.tbSelectGroup.Controls.Add(Me.Panel4)
        Me.tbSelectGroup.Controls.Add(Me.Panel3)
        Me.tbSelectGroup.Controls.Add(Me.Panel2)
        Me.tbSelectGroup.Controls.Add(Me.lblAvailableOU)
        Me.tbSelectGroup.Controls.Add(Me.lblSelectedOU)
        Me.tbSelectGroup.Location = New System.Drawing.Point(4, 22)
        Me.tbSelectGroup.Name = "tbSelectGroup"
        Me.tbSelectGroup.Size = New System.Drawing.Size(450, 293)
        Me.tbSelectGroup.TabIndex = 4
        Me.tbSelectGroup.Text = "Select Group"
        Me.tbSelectGroup.UseVisualStyleBackColor = true
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnRemoveAll)
        Me.Panel4.Controls.Add(Me.btnRemove)
        Me.Panel4.Controls.Add(Me.btnaddgroup)
        Me.Panel4.Controls.Add(Me.btnAddAll)
        Me.Panel4.Location = New System.Drawing.Point(199, 28)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel4.Size = New System.Drawing.Size(53, 257)
        Me.Panel4.TabIndex = 62
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Location = New System.Drawing.Point(5, 160)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(43, 23)
        Me.btnRemoveAll.TabIndex = 3
        Me.btnRemoveAll.Text = "<<"
        Me.btnRemoveAll.UseVisualStyleBackColor = true
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(5, 131)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(43, 23)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "<"
        Me.btnRemove.UseVisualStyleBackColor = true
        '
        'btnaddgroup
        '
        Me.btnaddgroup.Location = New System.Drawing.Point(5, 102)
        Me.btnaddgroup.Name = "btnaddgroup"
        Me.btnaddgroup.Size = New System.Drawing.Size(43, 23)
        Me.btnaddgroup.TabIndex = 1
        Me.btnaddgroup.Text = ">"
        Me.btnaddgroup.UseVisualStyleBackColor = true
        '
        'btnAddAll
        '
        Me.btnAddAll.Location = New System.Drawing.Point(5, 73)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(43, 23)
        Me.btnAddAll.TabIndex = 0
        Me.btnAddAll.Text = ">>"
        Me.btnAddAll.UseVisualStyleBackColor = true
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lstSelectedOU)
        Me.Panel3.Location = New System.Drawing.Point(254, 27)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(189, 260)
        Me.Panel3.TabIndex = 61
        '
        'lstSelectedOU
        '
        Me.lstSelectedOU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstSelectedOU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelectedOU.FormattingEnabled = true
        Me.lstSelectedOU.HorizontalScrollbar = true
        Me.lstSelectedOU.Location = New System.Drawing.Point(0, 0)
        Me.lstSelectedOU.Name = "lstSelectedOU"
        Me.lstSelectedOU.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSelectedOU.Size = New System.Drawing.Size(187, 258)
        Me.lstSelectedOU.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lstAvailableOU)
        Me.Panel2.Location = New System.Drawing.Point(6, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(189, 260)
        Me.Panel2.TabIndex = 60
        '
        'lstAvailableOU
        '
        Me.lstAvailableOU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstAvailableOU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAvailableOU.FormattingEnabled = true
        Me.lstAvailableOU.Location = New System.Drawing.Point(0, 0)
        Me.lstAvailableOU.Name = "lstAvailableOU"
        Me.lstAvailableOU.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAvailableOU.Size = New System.Drawing.Size(187, 258)
        Me.lstAvailableOU.TabIndex = 0
        '
        'lblAvailableOU
        '
        Me.lblAvailableOU.AutoSize = true
        Me.lblAvailableOU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblAvailableOU.Location = New System.Drawing.Point(3, 7)
        Me.lblAvailableOU.Name = "lblAvailableOU"
        Me.lblAvailableOU.Size = New System.Drawing.Size(113, 17)
        Me.lblAvailableOU.TabIndex = 63
        Me.lblAvailableOU.Text = "Available Group:"
        '
        'lblSelectedOU
        '
        Me.lblSelectedOU.AutoSize = true
        Me.lblSelectedOU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSelectedOU.Location = New System.Drawing.Point(252, 7)
        Me.lblSelectedOU.Name = "lblSelectedOU"
        Me.lblSelectedOU.Size = New System.Drawing.Size(111, 17)
        Me.lblSelectedOU.TabIndex = 64
        Me.lblSelectedOU.Text = "Selected Group:"
        '
        'tpMapping
        '
        Me.tpMapping.Controls.Add(Me.btnEditMapping)
        Me.tpMapping.Controls.Add(Me.btnDeleteMapping)
        Me.tpMapping.Controls.Add(Me.btnAddMapping)
        Me.tpMapping.Controls.Add(Me.lstRoomAccessGroup)
        Me.tpMapping.Controls.Add(Me.txtRoonNameId)
        Me.tpMapping.Controls.Add(Me.lblRoomId)
        Me.tpMapping.Controls.Add(Me.cmbMappingAccessGroup)
        Me.tpMapping.Controls.Add(Me.lblMappingAccessGroup)
        Me.tpMapping.Location = New System.Drawing.Point(4, 22)
        Me.tpMapping.Name = "tpMapping"
        Me.tpMapping.Size = New System.Drawing.Size(450, 293)
        Me.tpMapping.TabIndex = 5
        Me.tpMapping.Text = "Mapping"
        Me.tpMapping.UseVisualStyleBackColor = true
        '
        'btnEditMapping
        '
        Me.btnEditMapping.Image = My.Resources.Resources.edit_icon
        Me.btnEditMapping.Location = New System.Drawing.Point(45, 55)
        Me.btnEditMapping.Name = "btnEditMapping"
        Me.btnEditMapping.Size = New System.Drawing.Size(34, 34)
        Me.btnEditMapping.TabIndex = 166
        Me.btnEditMapping.UseVisualStyleBackColor = true
        '
        'btnDeleteMapping
        '
        Me.btnDeleteMapping.Image = My.Resources.Resources.delete_icon_bl
        Me.btnDeleteMapping.Location = New System.Drawing.Point(80, 55)
        Me.btnDeleteMapping.Name = "btnDeleteMapping"
        Me.btnDeleteMapping.Size = New System.Drawing.Size(34, 34)
        Me.btnDeleteMapping.TabIndex = 165
        Me.btnDeleteMapping.UseVisualStyleBackColor = true
        '
        'btnAddMapping
        '
        Me.btnAddMapping.Image = My.Resources.Resources.Add
        Me.btnAddMapping.Location = New System.Drawing.Point(10, 55)
        Me.btnAddMapping.Name = "btnAddMapping"
        Me.btnAddMapping.Size = New System.Drawing.Size(34, 34)
        Me.btnAddMapping.TabIndex = 164
        Me.btnAddMapping.UseVisualStyleBackColor = true
        '
        'lstRoomAccessGroup
        '
        Me.lstRoomAccessGroup.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colRoomNameId, Me.colAccessGroupforStaff, Me.colAccessGroupStaffId})
        Me.lstRoomAccessGroup.FullRowSelect = true
        Me.lstRoomAccessGroup.GridLines = true
        Me.lstRoomAccessGroup.HideSelection = false
        Me.lstRoomAccessGroup.Location = New System.Drawing.Point(6, 94)
        Me.lstRoomAccessGroup.Name = "lstRoomAccessGroup"
        Me.lstRoomAccessGroup.Size = New System.Drawing.Size(438, 196)
        Me.lstRoomAccessGroup.TabIndex = 163
        Me.lstRoomAccessGroup.UseCompatibleStateImageBehavior = false
        Me.lstRoomAccessGroup.View = System.Windows.Forms.View.Details
        '
        'colRoomNameId
        '
        Me.colRoomNameId.Text = "Room Name/Id"
        Me.colRoomNameId.Width = 120
        '
        'colAccessGroupforStaff
        '
        Me.colAccessGroupforStaff.Text = "AccessGroup for Staff"
        Me.colAccessGroupforStaff.Width = 300
        '
        'colAccessGroupStaffId
        '
        Me.colAccessGroupStaffId.Text = "Id"
        '
        'txtRoonNameId
        '
        Me.txtRoonNameId.Location = New System.Drawing.Point(6, 27)
        Me.txtRoonNameId.Name = "txtRoonNameId"
        Me.txtRoonNameId.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRoonNameId.Size = New System.Drawing.Size(201, 20)
        Me.txtRoonNameId.TabIndex = 162
        '
        'lblRoomId
        '
        Me.lblRoomId.AutoSize = true
        Me.lblRoomId.Location = New System.Drawing.Point(3, 7)
        Me.lblRoomId.Name = "lblRoomId"
        Me.lblRoomId.Size = New System.Drawing.Size(97, 15)
        Me.lblRoomId.TabIndex = 161
        Me.lblRoomId.Text = "Room Name / Id"
        '
        'cmbMappingAccessGroup
        '
        Me.cmbMappingAccessGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMappingAccessGroup.FormattingEnabled = true
        Me.cmbMappingAccessGroup.Location = New System.Drawing.Point(216, 26)
        Me.cmbMappingAccessGroup.Name = "cmbMappingAccessGroup"
        Me.cmbMappingAccessGroup.Size = New System.Drawing.Size(200, 21)
        Me.cmbMappingAccessGroup.TabIndex = 160
        '
        'lblMappingAccessGroup
        '
        Me.lblMappingAccessGroup.AutoSize = true
        Me.lblMappingAccessGroup.Location = New System.Drawing.Point(213, 7)
        Me.lblMappingAccessGroup.Name = "lblMappingAccessGroup"
        Me.lblMappingAccessGroup.Size = New System.Drawing.Size(127, 15)
        Me.lblMappingAccessGroup.TabIndex = 159
        Me.lblMappingAccessGroup.Text = "AccessGroup For Staff"
        '
        'toolTipValidation
        '
        Me.toolTipValidation.IsBalloon = true
        Me.toolTipValidation.ToolTipIcon = System.Windows.Forms.ToolTipIcon.[Error]
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.cmdTestConnection.Location = New System.Drawing.Point(12, 394)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.Size = New System.Drawing.Size(144, 23)
        Me.cmdTestConnection.TabIndex = 26
        Me.cmdTestConnection.Text = "Check account settings"
        Me.cmdTestConnection.UseVisualStyleBackColor = true
        Me.cmdTestConnection.Visible = false
        '
        'pnlAccessCards
        '
        Me.pnlAccessCards.Controls.Add(Me.lblRCOuserIDforaccesscards)
        Me.pnlAccessCards.Controls.Add(Me.txtRCOuserID)
        Me.pnlAccessCards.Controls.Add(Me.lblRCOFkusername)
        Me.pnlAccessCards.Controls.Add(Me.lblRCOcardType)
        Me.pnlAccessCards.Controls.Add(Me.txtRCOcardName)
        Me.pnlAccessCards.Controls.Add(Me.txtRCOcardType)
        Me.pnlAccessCards.Controls.Add(Me.lblRCOcardName)
        Me.pnlAccessCards.Location = New System.Drawing.Point(3, 188)
        Me.pnlAccessCards.Name = "pnlAccessCards"
        Me.pnlAccessCards.Size = New System.Drawing.Size(200, 102)
        Me.pnlAccessCards.TabIndex = 21
        '
        'hdrTop
        '
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(91,Byte),Integer), CType(CType(153,Byte),Integer))
        Me.hdrTop.InfoHeaderText = "Edit Settings for Request to your sms provider of http(s) provider"
        Me.hdrTop.InfoImage = My.Resources.Resources.web_request
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Edit Settings for Request to your sms provider of http(s) provider"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(91,Byte),Integer), CType(CType(153,Byte),Integer))
        Me.hdrTop.Location = New System.Drawing.Point(-1, 1)
        Me.hdrTop.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(1159, 71)
        Me.hdrTop.TabIndex = 23
        '
        'EditHTTPRequestUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(884, 429)
        Me.Controls.Add(Me.cmdTestConnection)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlHttpRequest)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "EditHTTPRequestUI"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Http Request"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.pnlHttpRequest.ResumeLayout(false)
        Me.pnlHttpRequest.PerformLayout
        Me.pnlBasicInfo.ResumeLayout(false)
        Me.pnlBasicInfo.PerformLayout
        Me.ToolStripSMS.ResumeLayout(false)
        Me.ToolStripSMS.PerformLayout
        Me.TabControl1.ResumeLayout(false)
        Me.tpAuthorization.ResumeLayout(false)
        Me.tpAuthorization.PerformLayout
        Me.pnlToken.ResumeLayout(false)
        Me.pnlToken.PerformLayout
        Me.pnlBearer.ResumeLayout(false)
        Me.pnlBearer.PerformLayout
        Me.pnlBasicAuth.ResumeLayout(false)
        Me.pnlBasicAuth.PerformLayout
        Me.pnlParkingFeilds.ResumeLayout(false)
        Me.pnlParkingFeilds.PerformLayout
        Me.tpHeaders.ResumeLayout(false)
        Me.tpHeaders.PerformLayout
        Me.tpBody.ResumeLayout(false)
        Me.pnlBody.ResumeLayout(false)
        Me.pnlBody.PerformLayout
        Me.pnlBodyParameterList.ResumeLayout(false)
        Me.pnlBodyRowData.ResumeLayout(false)
        Me.pnlBodyRowData.PerformLayout
        Me.ToolStripBodyRaw.ResumeLayout(false)
        Me.ToolStripBodyRaw.PerformLayout
        Me.tpAccessGroup.ResumeLayout(false)
        Me.tpAccessGroup.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.cmbAccessGroupMin,System.ComponentModel.ISupportInitialize).EndInit
        Me.tbSelectGroup.ResumeLayout(false)
        Me.tbSelectGroup.PerformLayout
        Me.Panel4.ResumeLayout(false)
        Me.Panel3.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.tpMapping.ResumeLayout(false)
        Me.tpMapping.PerformLayout
        Me.pnlAccessCards.ResumeLayout(false)
        Me.pnlAccessCards.PerformLayout
        Me.ResumeLayout(false)

End Sub
    End Class
