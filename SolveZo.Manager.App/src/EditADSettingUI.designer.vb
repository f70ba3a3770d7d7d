Partial Class EditADSettingUI
    Inherits System.Windows.Forms.Form
    Implements Alnovik.ApplicationFramework.ILocalizable

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditADSettingUI))
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnSaveNClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lnkMore = New System.Windows.Forms.LinkLabel()
        Me.pnlMain = New Alnovik.ApplicationFramework.VisualPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cmbDirectoryType = New System.Windows.Forms.ComboBox()
        Me.lblDirectoryType = New System.Windows.Forms.Label()
        Me.chkADSyncWithDeletedUsers = New System.Windows.Forms.CheckBox()
        Me.optDisable = New System.Windows.Forms.RadioButton()
        Me.optDelete = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnImportNow = New System.Windows.Forms.Button()
        Me.cbADList = New System.Windows.Forms.ComboBox()
        Me.lblSelectAD = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkActivateManualLDAPInput = New System.Windows.Forms.CheckBox()
        Me.pnlManualLDAPInput = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAddOU = New System.Windows.Forms.Button()
        Me.txtOU = New System.Windows.Forms.TextBox()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.btnViewUsers = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboAddAsImportedUsersGroup = New System.Windows.Forms.ComboBox()
        Me.lblAddImportedUsersAsUsers = New System.Windows.Forms.Label()
        Me.chkAddImportedUsersAsUsersOn = New System.Windows.Forms.CheckBox()
        Me.cbHostUserID = New System.Windows.Forms.ComboBox()
        Me.lblHostUserID = New System.Windows.Forms.Label()
        Me.cbHostImage = New System.Windows.Forms.ComboBox()
        Me.lblHostImage = New System.Windows.Forms.Label()
        Me.btnCompany = New System.Windows.Forms.Button()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.btnDepartment = New System.Windows.Forms.Button()
        Me.btnGetExtendedProperty = New System.Windows.Forms.Button()
        Me.lblHostFieldMapping = New System.Windows.Forms.Label()
        Me.cbCellPhone = New System.Windows.Forms.ComboBox()
        Me.cbCompany = New System.Windows.Forms.ComboBox()
        Me.cbLocation = New System.Windows.Forms.ComboBox()
        Me.cbDepartment = New System.Windows.Forms.ComboBox()
        Me.cbPhone = New System.Windows.Forms.ComboBox()
        Me.cbEmail = New System.Windows.Forms.ComboBox()
        Me.cbfullname = New System.Windows.Forms.ComboBox()
        Me.lblCellPhone = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.pbLdaprootpathinfo = New System.Windows.Forms.PictureBox()
        Me.lblLdapRootPath = New System.Windows.Forms.Label()
        Me.txtLDAPRootPath = New System.Windows.Forms.TextBox()
        Me.chkSSLConnect = New System.Windows.Forms.CheckBox()
        Me.btnLoadAvailableOU = New System.Windows.Forms.Button()
        Me.lnkAddLdapRoot = New System.Windows.Forms.LinkLabel()
        Me.txtDomainPort = New System.Windows.Forms.TextBox()
        Me.lblDomainPort = New System.Windows.Forms.Label()
        Me.numTextInterval = New System.Windows.Forms.NumericUpDown()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtDomainName = New System.Windows.Forms.TextBox()
        Me.lblDomainName = New System.Windows.Forms.Label()
        Me.txtADName = New System.Windows.Forms.TextBox()
        Me.lblADName = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.chkIsAnonymous = New System.Windows.Forms.CheckBox()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lstSelectedOU = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lstAvailableOU = New System.Windows.Forms.ListBox()
        Me.lblAvailableOU = New System.Windows.Forms.Label()
        Me.lblSelectedOU = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.dtpImportAtTime = New System.Windows.Forms.DateTimePicker()
        Me.lblImportEvery = New System.Windows.Forms.Label()
        Me.pnlOptions.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlManualLDAPInput.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.pbLdaprootpathinfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTextInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.btnUpdate)
        Me.pnlOptions.Controls.Add(Me.btnSaveNClose)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Controls.Add(Me.lnkMore)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 663)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Gradient
        Me.pnlOptions.Size = New System.Drawing.Size(694, 48)
        Me.pnlOptions.TabIndex = 8
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(409, 12)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(85, 23)
        Me.btnUpdate.TabIndex = 60
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnSaveNClose
        '
        Me.btnSaveNClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNClose.Location = New System.Drawing.Point(501, 12)
        Me.btnSaveNClose.Name = "btnSaveNClose"
        Me.btnSaveNClose.Size = New System.Drawing.Size(89, 23)
        Me.btnSaveNClose.TabIndex = 59
        Me.btnSaveNClose.Text = "Save && Close"
        Me.btnSaveNClose.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(598, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lnkMore
        '
        Me.lnkMore.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkMore.AutoSize = True
        Me.lnkMore.BackColor = System.Drawing.Color.Transparent
        Me.lnkMore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkMore.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkMore.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkMore.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkMore.Location = New System.Drawing.Point(12, 18)
        Me.lnkMore.Name = "lnkMore"
        Me.lnkMore.Size = New System.Drawing.Size(28, 17)
        Me.lnkMore.TabIndex = 29
        Me.lnkMore.TabStop = True
        Me.lnkMore.Text = "_link"
        Me.lnkMore.UseCompatibleTextRendering = True
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.Panel7)
        Me.pnlMain.Controls.Add(Me.Panel6)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.Panel1)
        Me.pnlMain.Controls.Add(Me.picIcon)
        Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlMain.Controls.Add(Me.lblInfoText)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.DrawBorder = False
        Me.pnlMain.GradientColor = System.Drawing.Color.Empty
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Plain
        Me.pnlMain.Size = New System.Drawing.Size(694, 711)
        Me.pnlMain.TabIndex = 5
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.dtpImportAtTime)
        Me.Panel7.Controls.Add(Me.lblImportEvery)
        Me.Panel7.Controls.Add(Me.cmbDirectoryType)
        Me.Panel7.Controls.Add(Me.lblDirectoryType)
        Me.Panel7.Controls.Add(Me.chkADSyncWithDeletedUsers)
        Me.Panel7.Controls.Add(Me.optDisable)
        Me.Panel7.Controls.Add(Me.optDelete)
        Me.Panel7.Controls.Add(Me.GroupBox3)
        Me.Panel7.Location = New System.Drawing.Point(9, 78)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(680, 43)
        Me.Panel7.TabIndex = 58
        '
        'cmbDirectoryType
        '
        Me.cmbDirectoryType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirectoryType.FormattingEnabled = True
        Me.cmbDirectoryType.Location = New System.Drawing.Point(96, 10)
        Me.cmbDirectoryType.Name = "cmbDirectoryType"
        Me.cmbDirectoryType.Size = New System.Drawing.Size(150, 21)
        Me.cmbDirectoryType.TabIndex = 86
        '
        'lblDirectoryType
        '
        Me.lblDirectoryType.AutoSize = True
        Me.lblDirectoryType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirectoryType.Location = New System.Drawing.Point(7, 13)
        Me.lblDirectoryType.Name = "lblDirectoryType"
        Me.lblDirectoryType.Size = New System.Drawing.Size(79, 13)
        Me.lblDirectoryType.TabIndex = 87
        Me.lblDirectoryType.Text = "Directory Type:"
        '
        'chkADSyncWithDeletedUsers
        '
        Me.chkADSyncWithDeletedUsers.AutoSize = True
        Me.chkADSyncWithDeletedUsers.Location = New System.Drawing.Point(431, 3)
        Me.chkADSyncWithDeletedUsers.Name = "chkADSyncWithDeletedUsers"
        Me.chkADSyncWithDeletedUsers.Size = New System.Drawing.Size(214, 17)
        Me.chkADSyncWithDeletedUsers.TabIndex = 85
        Me.chkADSyncWithDeletedUsers.Text = "Active Directory sync with deleted users"
        Me.chkADSyncWithDeletedUsers.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkADSyncWithDeletedUsers.UseVisualStyleBackColor = True
        '
        'optDisable
        '
        Me.optDisable.AutoSize = True
        Me.optDisable.Location = New System.Drawing.Point(533, 20)
        Me.optDisable.Name = "optDisable"
        Me.optDisable.Size = New System.Drawing.Size(60, 17)
        Me.optDisable.TabIndex = 84
        Me.optDisable.TabStop = True
        Me.optDisable.Text = "Disable"
        Me.optDisable.UseVisualStyleBackColor = True
        '
        'optDelete
        '
        Me.optDelete.AutoSize = True
        Me.optDelete.Location = New System.Drawing.Point(448, 20)
        Me.optDelete.Name = "optDelete"
        Me.optDelete.Size = New System.Drawing.Size(56, 17)
        Me.optDelete.TabIndex = 83
        Me.optDelete.TabStop = True
        Me.optDelete.Text = "Delete"
        Me.optDelete.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(3, 37)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(672, 5)
        Me.GroupBox3.TabIndex = 60
        Me.GroupBox3.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupBox2)
        Me.Panel6.Controls.Add(Me.btnDelete)
        Me.Panel6.Controls.Add(Me.btnImportNow)
        Me.Panel6.Controls.Add(Me.cbADList)
        Me.Panel6.Controls.Add(Me.lblSelectAD)
        Me.Panel6.Location = New System.Drawing.Point(9, 120)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(680, 40)
        Me.Panel6.TabIndex = 57
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(3, 34)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(671, 5)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(476, 7)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 23)
        Me.btnDelete.TabIndex = 57
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnImportNow
        '
        Me.btnImportNow.Enabled = False
        Me.btnImportNow.Location = New System.Drawing.Point(574, 7)
        Me.btnImportNow.Name = "btnImportNow"
        Me.btnImportNow.Size = New System.Drawing.Size(90, 23)
        Me.btnImportNow.TabIndex = 56
        Me.btnImportNow.Text = "Import Now"
        Me.btnImportNow.UseVisualStyleBackColor = True
        '
        'cbADList
        '
        Me.cbADList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbADList.FormattingEnabled = True
        Me.cbADList.Location = New System.Drawing.Point(96, 9)
        Me.cbADList.Name = "cbADList"
        Me.cbADList.Size = New System.Drawing.Size(150, 21)
        Me.cbADList.TabIndex = 54
        '
        'lblSelectAD
        '
        Me.lblSelectAD.AutoSize = True
        Me.lblSelectAD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectAD.Location = New System.Drawing.Point(4, 12)
        Me.lblSelectAD.Name = "lblSelectAD"
        Me.lblSelectAD.Size = New System.Drawing.Size(94, 13)
        Me.lblSelectAD.TabIndex = 55
        Me.lblSelectAD.Text = "Select AD Setting:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(9, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(675, 1)
        Me.Label2.TabIndex = 54
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkActivateManualLDAPInput)
        Me.Panel1.Controls.Add(Me.pnlManualLDAPInput)
        Me.Panel1.Controls.Add(Me.btnViewUsers)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblAvailableOU)
        Me.Panel1.Controls.Add(Me.lblSelectedOU)
        Me.Panel1.Location = New System.Drawing.Point(9, 159)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(680, 503)
        Me.Panel1.TabIndex = 51
        '
        'chkActivateManualLDAPInput
        '
        Me.chkActivateManualLDAPInput.AutoSize = True
        Me.chkActivateManualLDAPInput.Location = New System.Drawing.Point(12, 308)
        Me.chkActivateManualLDAPInput.Name = "chkActivateManualLDAPInput"
        Me.chkActivateManualLDAPInput.Size = New System.Drawing.Size(159, 17)
        Me.chkActivateManualLDAPInput.TabIndex = 81
        Me.chkActivateManualLDAPInput.Text = "Activate manual LDAP input"
        Me.chkActivateManualLDAPInput.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkActivateManualLDAPInput.UseVisualStyleBackColor = True
        '
        'pnlManualLDAPInput
        '
        Me.pnlManualLDAPInput.Controls.Add(Me.Label1)
        Me.pnlManualLDAPInput.Controls.Add(Me.btnAddOU)
        Me.pnlManualLDAPInput.Controls.Add(Me.txtOU)
        Me.pnlManualLDAPInput.Controls.Add(Me.lblLine)
        Me.pnlManualLDAPInput.Location = New System.Drawing.Point(176, 0)
        Me.pnlManualLDAPInput.Name = "pnlManualLDAPInput"
        Me.pnlManualLDAPInput.Size = New System.Drawing.Size(504, 58)
        Me.pnlManualLDAPInput.TabIndex = 80
        Me.pnlManualLDAPInput.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 13)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "LDAP (""cn=joe,cn=users,dc=MyDom,dc=com"")"
        '
        'btnAddOU
        '
        Me.btnAddOU.Enabled = False
        Me.btnAddOU.Location = New System.Drawing.Point(416, 23)
        Me.btnAddOU.Name = "btnAddOU"
        Me.btnAddOU.Size = New System.Drawing.Size(70, 23)
        Me.btnAddOU.TabIndex = 83
        Me.btnAddOU.Text = "Add"
        Me.btnAddOU.UseVisualStyleBackColor = True
        '
        'txtOU
        '
        Me.txtOU.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtOU.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtOU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOU.Location = New System.Drawing.Point(60, 24)
        Me.txtOU.Name = "txtOU"
        Me.txtOU.Size = New System.Drawing.Size(350, 20)
        Me.txtOU.TabIndex = 82
        Me.txtOU.WordWrap = False
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.DarkGray
        Me.lblLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine.Location = New System.Drawing.Point(1, 55)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(514, 1)
        Me.lblLine.TabIndex = 81
        '
        'btnViewUsers
        '
        Me.btnViewUsers.Enabled = False
        Me.btnViewUsers.Location = New System.Drawing.Point(458, 308)
        Me.btnViewUsers.Name = "btnViewUsers"
        Me.btnViewUsers.Size = New System.Drawing.Size(100, 23)
        Me.btnViewUsers.TabIndex = 76
        Me.btnViewUsers.Text = "View users"
        Me.btnViewUsers.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboAddAsImportedUsersGroup)
        Me.GroupBox1.Controls.Add(Me.lblAddImportedUsersAsUsers)
        Me.GroupBox1.Controls.Add(Me.chkAddImportedUsersAsUsersOn)
        Me.GroupBox1.Controls.Add(Me.cbHostUserID)
        Me.GroupBox1.Controls.Add(Me.lblHostUserID)
        Me.GroupBox1.Controls.Add(Me.cbHostImage)
        Me.GroupBox1.Controls.Add(Me.lblHostImage)
        Me.GroupBox1.Controls.Add(Me.btnCompany)
        Me.GroupBox1.Controls.Add(Me.btnLocation)
        Me.GroupBox1.Controls.Add(Me.btnDepartment)
        Me.GroupBox1.Controls.Add(Me.btnGetExtendedProperty)
        Me.GroupBox1.Controls.Add(Me.lblHostFieldMapping)
        Me.GroupBox1.Controls.Add(Me.cbCellPhone)
        Me.GroupBox1.Controls.Add(Me.cbCompany)
        Me.GroupBox1.Controls.Add(Me.cbLocation)
        Me.GroupBox1.Controls.Add(Me.cbDepartment)
        Me.GroupBox1.Controls.Add(Me.cbPhone)
        Me.GroupBox1.Controls.Add(Me.cbEmail)
        Me.GroupBox1.Controls.Add(Me.cbfullname)
        Me.GroupBox1.Controls.Add(Me.lblCellPhone)
        Me.GroupBox1.Controls.Add(Me.lblCompany)
        Me.GroupBox1.Controls.Add(Me.lblLocation)
        Me.GroupBox1.Controls.Add(Me.lblDepartment)
        Me.GroupBox1.Controls.Add(Me.lblPhone)
        Me.GroupBox1.Controls.Add(Me.lblEmail)
        Me.GroupBox1.Controls.Add(Me.lblFullName)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 330)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(670, 170)
        Me.GroupBox1.TabIndex = 75
        Me.GroupBox1.TabStop = False
        '
        'cboAddAsImportedUsersGroup
        '
        Me.cboAddAsImportedUsersGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddAsImportedUsersGroup.Enabled = False
        Me.cboAddAsImportedUsersGroup.FormattingEnabled = True
        Me.cboAddAsImportedUsersGroup.Location = New System.Drawing.Point(504, 144)
        Me.cboAddAsImportedUsersGroup.Name = "cboAddAsImportedUsersGroup"
        Me.cboAddAsImportedUsersGroup.Size = New System.Drawing.Size(161, 21)
        Me.cboAddAsImportedUsersGroup.TabIndex = 87
        '
        'lblAddImportedUsersAsUsers
        '
        Me.lblAddImportedUsersAsUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddImportedUsersAsUsers.Location = New System.Drawing.Point(220, 148)
        Me.lblAddImportedUsersAsUsers.Name = "lblAddImportedUsersAsUsers"
        Me.lblAddImportedUsersAsUsers.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblAddImportedUsersAsUsers.Size = New System.Drawing.Size(262, 13)
        Me.lblAddImportedUsersAsUsers.TabIndex = 86
        Me.lblAddImportedUsersAsUsers.Text = ": Add also imported users as users"
        '
        'chkAddImportedUsersAsUsersOn
        '
        Me.chkAddImportedUsersAsUsersOn.AutoSize = True
        Me.chkAddImportedUsersAsUsersOn.Location = New System.Drawing.Point(483, 149)
        Me.chkAddImportedUsersAsUsersOn.Name = "chkAddImportedUsersAsUsersOn"
        Me.chkAddImportedUsersAsUsersOn.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAddImportedUsersAsUsersOn.Size = New System.Drawing.Size(15, 14)
        Me.chkAddImportedUsersAsUsersOn.TabIndex = 85
        Me.chkAddImportedUsersAsUsersOn.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkAddImportedUsersAsUsersOn.UseVisualStyleBackColor = True
        '
        'cbHostUserID
        '
        Me.cbHostUserID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHostUserID.FormattingEnabled = True
        Me.cbHostUserID.Location = New System.Drawing.Point(460, 117)
        Me.cbHostUserID.Name = "cbHostUserID"
        Me.cbHostUserID.Size = New System.Drawing.Size(205, 21)
        Me.cbHostUserID.TabIndex = 84
        '
        'lblHostUserID
        '
        Me.lblHostUserID.AutoSize = True
        Me.lblHostUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostUserID.Location = New System.Drawing.Point(457, 101)
        Me.lblHostUserID.Name = "lblHostUserID"
        Me.lblHostUserID.Size = New System.Drawing.Size(49, 13)
        Me.lblHostUserID.TabIndex = 83
        Me.lblHostUserID.Text = "User ID :"
        '
        'cbHostImage
        '
        Me.cbHostImage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHostImage.FormattingEnabled = True
        Me.cbHostImage.Location = New System.Drawing.Point(460, 74)
        Me.cbHostImage.Name = "cbHostImage"
        Me.cbHostImage.Size = New System.Drawing.Size(205, 21)
        Me.cbHostImage.TabIndex = 82
        '
        'lblHostImage
        '
        Me.lblHostImage.AutoSize = True
        Me.lblHostImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostImage.Location = New System.Drawing.Point(457, 58)
        Me.lblHostImage.Name = "lblHostImage"
        Me.lblHostImage.Size = New System.Drawing.Size(41, 13)
        Me.lblHostImage.TabIndex = 81
        Me.lblHostImage.Text = "Photo :"
        '
        'btnCompany
        '
        Me.btnCompany.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCompany.Location = New System.Drawing.Point(432, 117)
        Me.btnCompany.Name = "btnCompany"
        Me.btnCompany.Size = New System.Drawing.Size(25, 23)
        Me.btnCompany.TabIndex = 80
        Me.btnCompany.Text = "..."
        Me.btnCompany.UseVisualStyleBackColor = True
        '
        'btnLocation
        '
        Me.btnLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLocation.Location = New System.Drawing.Point(432, 73)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(25, 23)
        Me.btnLocation.TabIndex = 79
        Me.btnLocation.Text = "..."
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'btnDepartment
        '
        Me.btnDepartment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDepartment.Location = New System.Drawing.Point(432, 31)
        Me.btnDepartment.Name = "btnDepartment"
        Me.btnDepartment.Size = New System.Drawing.Size(25, 23)
        Me.btnDepartment.TabIndex = 78
        Me.btnDepartment.Text = "..."
        Me.btnDepartment.UseVisualStyleBackColor = True
        '
        'btnGetExtendedProperty
        '
        Me.btnGetExtendedProperty.Enabled = False
        Me.btnGetExtendedProperty.Location = New System.Drawing.Point(9, 142)
        Me.btnGetExtendedProperty.Name = "btnGetExtendedProperty"
        Me.btnGetExtendedProperty.Size = New System.Drawing.Size(205, 24)
        Me.btnGetExtendedProperty.TabIndex = 77
        Me.btnGetExtendedProperty.Text = "Get extended properties"
        Me.btnGetExtendedProperty.UseVisualStyleBackColor = True
        '
        'lblHostFieldMapping
        '
        Me.lblHostFieldMapping.AutoSize = True
        Me.lblHostFieldMapping.BackColor = System.Drawing.SystemColors.Control
        Me.lblHostFieldMapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostFieldMapping.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblHostFieldMapping.Location = New System.Drawing.Point(5, -2)
        Me.lblHostFieldMapping.Name = "lblHostFieldMapping"
        Me.lblHostFieldMapping.Size = New System.Drawing.Size(105, 13)
        Me.lblHostFieldMapping.TabIndex = 0
        Me.lblHostFieldMapping.Text = "Host Filelds Mapping"
        Me.lblHostFieldMapping.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbCellPhone
        '
        Me.cbCellPhone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCellPhone.FormattingEnabled = True
        Me.cbCellPhone.Location = New System.Drawing.Point(460, 32)
        Me.cbCellPhone.Name = "cbCellPhone"
        Me.cbCellPhone.Size = New System.Drawing.Size(205, 21)
        Me.cbCellPhone.TabIndex = 72
        '
        'cbCompany
        '
        Me.cbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompany.FormattingEnabled = True
        Me.cbCompany.Location = New System.Drawing.Point(227, 118)
        Me.cbCompany.Name = "cbCompany"
        Me.cbCompany.Size = New System.Drawing.Size(202, 21)
        Me.cbCompany.TabIndex = 71
        '
        'cbLocation
        '
        Me.cbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(227, 74)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.Size = New System.Drawing.Size(201, 21)
        Me.cbLocation.TabIndex = 70
        '
        'cbDepartment
        '
        Me.cbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepartment.FormattingEnabled = True
        Me.cbDepartment.Location = New System.Drawing.Point(227, 32)
        Me.cbDepartment.Name = "cbDepartment"
        Me.cbDepartment.Size = New System.Drawing.Size(201, 21)
        Me.cbDepartment.TabIndex = 69
        '
        'cbPhone
        '
        Me.cbPhone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPhone.FormattingEnabled = True
        Me.cbPhone.Location = New System.Drawing.Point(9, 118)
        Me.cbPhone.Name = "cbPhone"
        Me.cbPhone.Size = New System.Drawing.Size(205, 21)
        Me.cbPhone.TabIndex = 68
        '
        'cbEmail
        '
        Me.cbEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEmail.FormattingEnabled = True
        Me.cbEmail.Location = New System.Drawing.Point(9, 74)
        Me.cbEmail.Name = "cbEmail"
        Me.cbEmail.Size = New System.Drawing.Size(205, 21)
        Me.cbEmail.TabIndex = 67
        '
        'cbfullname
        '
        Me.cbfullname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbfullname.FormattingEnabled = True
        Me.cbfullname.Location = New System.Drawing.Point(9, 31)
        Me.cbfullname.Name = "cbfullname"
        Me.cbfullname.Size = New System.Drawing.Size(205, 21)
        Me.cbfullname.TabIndex = 66
        '
        'lblCellPhone
        '
        Me.lblCellPhone.AutoSize = True
        Me.lblCellPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCellPhone.Location = New System.Drawing.Point(457, 16)
        Me.lblCellPhone.Name = "lblCellPhone"
        Me.lblCellPhone.Size = New System.Drawing.Size(64, 13)
        Me.lblCellPhone.TabIndex = 65
        Me.lblCellPhone.Text = "Cell Phone :"
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(224, 103)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(57, 13)
        Me.lblCompany.TabIndex = 64
        Me.lblCompany.Text = "Company :"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(224, 58)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(54, 13)
        Me.lblLocation.TabIndex = 63
        Me.lblLocation.Text = "Location :"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.Location = New System.Drawing.Point(224, 15)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(68, 13)
        Me.lblDepartment.TabIndex = 62
        Me.lblDepartment.Text = "Department :"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.Location = New System.Drawing.Point(6, 103)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(44, 13)
        Me.lblPhone.TabIndex = 61
        Me.lblPhone.Text = "Phone :"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(6, 58)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(38, 13)
        Me.lblEmail.TabIndex = 60
        Me.lblEmail.Text = "Email :"
        '
        'lblFullName
        '
        Me.lblFullName.AutoSize = True
        Me.lblFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName.Location = New System.Drawing.Point(6, 15)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(60, 13)
        Me.lblFullName.TabIndex = 59
        Me.lblFullName.Text = "Full Name :"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.pbLdaprootpathinfo)
        Me.Panel5.Controls.Add(Me.lblLdapRootPath)
        Me.Panel5.Controls.Add(Me.txtLDAPRootPath)
        Me.Panel5.Controls.Add(Me.chkSSLConnect)
        Me.Panel5.Controls.Add(Me.btnLoadAvailableOU)
        Me.Panel5.Controls.Add(Me.lnkAddLdapRoot)
        Me.Panel5.Controls.Add(Me.txtDomainPort)
        Me.Panel5.Controls.Add(Me.lblDomainPort)
        Me.Panel5.Controls.Add(Me.numTextInterval)
        Me.Panel5.Controls.Add(Me.txtPassword)
        Me.Panel5.Controls.Add(Me.txtUserName)
        Me.Panel5.Controls.Add(Me.txtDomainName)
        Me.Panel5.Controls.Add(Me.lblDomainName)
        Me.Panel5.Controls.Add(Me.txtADName)
        Me.Panel5.Controls.Add(Me.lblADName)
        Me.Panel5.Controls.Add(Me.lblUserName)
        Me.Panel5.Controls.Add(Me.lblPassword)
        Me.Panel5.Controls.Add(Me.chkIsAnonymous)
        Me.Panel5.Controls.Add(Me.lblInterval)
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(177, 303)
        Me.Panel5.TabIndex = 57
        '
        'pbLdaprootpathinfo
        '
        Me.pbLdaprootpathinfo.Image = CType(resources.GetObject("pbLdaprootpathinfo.Image"), System.Drawing.Image)
        Me.pbLdaprootpathinfo.Location = New System.Drawing.Point(96, 85)
        Me.pbLdaprootpathinfo.Name = "pbLdaprootpathinfo"
        Me.pbLdaprootpathinfo.Size = New System.Drawing.Size(16, 16)
        Me.pbLdaprootpathinfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbLdaprootpathinfo.TabIndex = 93
        Me.pbLdaprootpathinfo.TabStop = False
        '
        'lblLdapRootPath
        '
        Me.lblLdapRootPath.AutoSize = True
        Me.lblLdapRootPath.Location = New System.Drawing.Point(6, 87)
        Me.lblLdapRootPath.Name = "lblLdapRootPath"
        Me.lblLdapRootPath.Size = New System.Drawing.Size(79, 13)
        Me.lblLdapRootPath.TabIndex = 92
        Me.lblLdapRootPath.Text = "Ldap root path:"
        '
        'txtLDAPRootPath
        '
        Me.txtLDAPRootPath.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLDAPRootPath.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLDAPRootPath.Location = New System.Drawing.Point(8, 105)
        Me.txtLDAPRootPath.Name = "txtLDAPRootPath"
        Me.txtLDAPRootPath.Size = New System.Drawing.Size(163, 20)
        Me.txtLDAPRootPath.TabIndex = 91
        Me.txtLDAPRootPath.Visible = False
        '
        'chkSSLConnect
        '
        Me.chkSSLConnect.AutoSize = True
        Me.chkSSLConnect.Location = New System.Drawing.Point(8, 131)
        Me.chkSSLConnect.Name = "chkSSLConnect"
        Me.chkSSLConnect.Size = New System.Drawing.Size(71, 17)
        Me.chkSSLConnect.TabIndex = 90
        Me.chkSSLConnect.Text = "SSL/TLS"
        Me.chkSSLConnect.UseVisualStyleBackColor = True
        Me.chkSSLConnect.Visible = False
        '
        'btnLoadAvailableOU
        '
        Me.btnLoadAvailableOU.Location = New System.Drawing.Point(8, 277)
        Me.btnLoadAvailableOU.Name = "btnLoadAvailableOU"
        Me.btnLoadAvailableOU.Size = New System.Drawing.Size(133, 23)
        Me.btnLoadAvailableOU.TabIndex = 85
        Me.btnLoadAvailableOU.Text = "Load listboxes"
        Me.btnLoadAvailableOU.UseVisualStyleBackColor = True
        '
        'lnkAddLdapRoot
        '
        Me.lnkAddLdapRoot.AutoSize = True
        Me.lnkAddLdapRoot.Location = New System.Drawing.Point(6, 110)
        Me.lnkAddLdapRoot.Name = "lnkAddLdapRoot"
        Me.lnkAddLdapRoot.Size = New System.Drawing.Size(70, 13)
        Me.lnkAddLdapRoot.TabIndex = 82
        Me.lnkAddLdapRoot.TabStop = True
        Me.lnkAddLdapRoot.Text = "Add ldap root"
        Me.lnkAddLdapRoot.Visible = False
        '
        'txtDomainPort
        '
        Me.txtDomainPort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDomainPort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDomainPort.Location = New System.Drawing.Point(120, 129)
        Me.txtDomainPort.Name = "txtDomainPort"
        Me.txtDomainPort.Size = New System.Drawing.Size(51, 20)
        Me.txtDomainPort.TabIndex = 3
        '
        'lblDomainPort
        '
        Me.lblDomainPort.AutoSize = True
        Me.lblDomainPort.Location = New System.Drawing.Point(90, 132)
        Me.lblDomainPort.Name = "lblDomainPort"
        Me.lblDomainPort.Size = New System.Drawing.Size(29, 13)
        Me.lblDomainPort.TabIndex = 81
        Me.lblDomainPort.Text = "Port:"
        '
        'numTextInterval
        '
        Me.numTextInterval.Location = New System.Drawing.Point(112, 253)
        Me.numTextInterval.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numTextInterval.Name = "numTextInterval"
        Me.numTextInterval.Size = New System.Drawing.Size(34, 20)
        Me.numTextInterval.TabIndex = 7
        Me.numTextInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numTextInterval.Value = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numTextInterval.Visible = False
        '
        'txtPassword
        '
        Me.txtPassword.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPassword.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPassword.Location = New System.Drawing.Point(18, 226)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.txtPassword.Size = New System.Drawing.Size(144, 20)
        Me.txtPassword.TabIndex = 6
        '
        'txtUserName
        '
        Me.txtUserName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtUserName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtUserName.Location = New System.Drawing.Point(18, 186)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(144, 20)
        Me.txtUserName.TabIndex = 5
        '
        'txtDomainName
        '
        Me.txtDomainName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDomainName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDomainName.Location = New System.Drawing.Point(8, 61)
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.Size = New System.Drawing.Size(163, 20)
        Me.txtDomainName.TabIndex = 2
        '
        'lblDomainName
        '
        Me.lblDomainName.AutoSize = True
        Me.lblDomainName.Location = New System.Drawing.Point(4, 45)
        Me.lblDomainName.Name = "lblDomainName"
        Me.lblDomainName.Size = New System.Drawing.Size(77, 13)
        Me.lblDomainName.TabIndex = 57
        Me.lblDomainName.Text = "Domain Name:"
        '
        'txtADName
        '
        Me.txtADName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtADName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtADName.Location = New System.Drawing.Point(7, 19)
        Me.txtADName.Name = "txtADName"
        Me.txtADName.Size = New System.Drawing.Size(164, 20)
        Me.txtADName.TabIndex = 1
        '
        'lblADName
        '
        Me.lblADName.AutoSize = True
        Me.lblADName.Location = New System.Drawing.Point(4, 3)
        Me.lblADName.Name = "lblADName"
        Me.lblADName.Size = New System.Drawing.Size(38, 13)
        Me.lblADName.TabIndex = 56
        Me.lblADName.Text = "Name:"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(15, 170)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(60, 13)
        Me.lblUserName.TabIndex = 58
        Me.lblUserName.Text = "User Name"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(15, 210)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 59
        Me.lblPassword.Text = "Password"
        '
        'chkIsAnonymous
        '
        Me.chkIsAnonymous.AutoSize = True
        Me.chkIsAnonymous.Location = New System.Drawing.Point(8, 152)
        Me.chkIsAnonymous.Name = "chkIsAnonymous"
        Me.chkIsAnonymous.Size = New System.Drawing.Size(92, 17)
        Me.chkIsAnonymous.TabIndex = 4
        Me.chkIsAnonymous.Text = "Is Anonymous"
        Me.chkIsAnonymous.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkIsAnonymous.UseVisualStyleBackColor = True
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Location = New System.Drawing.Point(4, 257)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(82, 13)
        Me.lblInterval.TabIndex = 78
        Me.lblInterval.Text = "Interval Hour(s):"
        Me.lblInterval.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnRemoveAll)
        Me.Panel4.Controls.Add(Me.btnRemove)
        Me.Panel4.Controls.Add(Me.btnAdd)
        Me.Panel4.Controls.Add(Me.btnAddAll)
        Me.Panel4.Location = New System.Drawing.Point(402, 78)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel4.Size = New System.Drawing.Size(53, 225)
        Me.Panel4.TabIndex = 2
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Location = New System.Drawing.Point(4, 120)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(43, 23)
        Me.btnRemoveAll.TabIndex = 3
        Me.btnRemoveAll.Text = "<<"
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(4, 91)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(43, 23)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "<"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(4, 62)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(43, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = ">"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnAddAll
        '
        Me.btnAddAll.Location = New System.Drawing.Point(4, 33)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(43, 23)
        Me.btnAddAll.TabIndex = 0
        Me.btnAddAll.Text = ">>"
        Me.btnAddAll.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lstSelectedOU)
        Me.Panel3.Location = New System.Drawing.Point(458, 78)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(220, 225)
        Me.Panel3.TabIndex = 1
        '
        'lstSelectedOU
        '
        Me.lstSelectedOU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstSelectedOU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelectedOU.FormattingEnabled = True
        Me.lstSelectedOU.HorizontalScrollbar = True
        Me.lstSelectedOU.Location = New System.Drawing.Point(0, 0)
        Me.lstSelectedOU.Name = "lstSelectedOU"
        Me.lstSelectedOU.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSelectedOU.Size = New System.Drawing.Size(218, 223)
        Me.lstSelectedOU.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lstAvailableOU)
        Me.Panel2.Location = New System.Drawing.Point(179, 78)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(220, 225)
        Me.Panel2.TabIndex = 0
        '
        'lstAvailableOU
        '
        Me.lstAvailableOU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstAvailableOU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAvailableOU.FormattingEnabled = True
        Me.lstAvailableOU.Location = New System.Drawing.Point(0, 0)
        Me.lstAvailableOU.Name = "lstAvailableOU"
        Me.lstAvailableOU.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAvailableOU.Size = New System.Drawing.Size(218, 223)
        Me.lstAvailableOU.TabIndex = 0
        '
        'lblAvailableOU
        '
        Me.lblAvailableOU.AutoSize = True
        Me.lblAvailableOU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableOU.Location = New System.Drawing.Point(176, 62)
        Me.lblAvailableOU.Name = "lblAvailableOU"
        Me.lblAvailableOU.Size = New System.Drawing.Size(140, 13)
        Me.lblAvailableOU.TabIndex = 58
        Me.lblAvailableOU.Text = "Available Organisation Unit :"
        '
        'lblSelectedOU
        '
        Me.lblSelectedOU.AutoSize = True
        Me.lblSelectedOU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedOU.Location = New System.Drawing.Point(456, 62)
        Me.lblSelectedOU.Name = "lblSelectedOU"
        Me.lblSelectedOU.Size = New System.Drawing.Size(139, 13)
        Me.lblSelectedOU.TabIndex = 59
        Me.lblSelectedOU.Text = "Selected Organisation Unit :"
        '
        'picIcon
        '
        Me.picIcon.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_info_32
        Me.picIcon.Location = New System.Drawing.Point(21, 25)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 14
        Me.picIcon.TabStop = False
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(68, 25)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(235, 24)
        Me.lblInfoTextHeader.TabIndex = 13
        Me.lblInfoTextHeader.Text = "Active Directory Setting Edit"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(72, 52)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(582, 18)
        Me.lblInfoText.TabIndex = 12
        Me.lblInfoText.Text = "Active Directory Setting Edit"
        '
        'dtpImportAtTime
        '
        Me.dtpImportAtTime.CustomFormat = "HH:mm"
        Me.dtpImportAtTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpImportAtTime.Location = New System.Drawing.Point(326, 9)
        Me.dtpImportAtTime.Name = "dtpImportAtTime"
        Me.dtpImportAtTime.ShowUpDown = True
        Me.dtpImportAtTime.Size = New System.Drawing.Size(53, 20)
        Me.dtpImportAtTime.TabIndex = 89
        '
        'lblImportEvery
        '
        Me.lblImportEvery.AutoSize = True
        Me.lblImportEvery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportEvery.Location = New System.Drawing.Point(252, 13)
        Me.lblImportEvery.Name = "lblImportEvery"
        Me.lblImportEvery.Size = New System.Drawing.Size(72, 13)
        Me.lblImportEvery.TabIndex = 88
        Me.lblImportEvery.Text = "Run At Time :"
        '
        'EditADSettingUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 711)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditADSettingUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Active Directory Setting"
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlManualLDAPInput.ResumeLayout(False)
        Me.pnlManualLDAPInput.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.pbLdaprootpathinfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTextInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
