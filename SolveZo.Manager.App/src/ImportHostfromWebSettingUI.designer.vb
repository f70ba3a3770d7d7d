Partial Class ImportHostfromWebSettingUI
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New Alnovik.ApplicationFramework.VisualPanel()
        Me.tcImportWebServiceApi = New System.Windows.Forms.TabControl()
        Me.tpBasicSettings = New System.Windows.Forms.TabPage()
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnSaveNClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboAddAsImportedUsersGroup = New System.Windows.Forms.ComboBox()
        Me.lblAddImportedUsersAsUsers = New System.Windows.Forms.Label()
        Me.chkAddImportedUsersAsUsersOn = New System.Windows.Forms.CheckBox()
        Me.lblUserId = New System.Windows.Forms.Label()
        Me.cbUserIdColumnNo = New System.Windows.Forms.ComboBox()
        Me.lblMapTo8 = New System.Windows.Forms.Label()
        Me.txtUserIdSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblExternalId = New System.Windows.Forms.Label()
        Me.cbExternalIdColumnNo = New System.Windows.Forms.ComboBox()
        Me.lblMapTo0 = New System.Windows.Forms.Label()
        Me.txtExternalIdSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.cbFullNameExColumnNo = New System.Windows.Forms.ComboBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblCellPhone = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.cbCompanyColumnNo = New System.Windows.Forms.ComboBox()
        Me.cbLocationColumnNo = New System.Windows.Forms.ComboBox()
        Me.cbDepartmentColumnNo = New System.Windows.Forms.ComboBox()
        Me.cbCellPhoneColumnNo = New System.Windows.Forms.ComboBox()
        Me.cbPhoneColumnNo = New System.Windows.Forms.ComboBox()
        Me.cbEmailColumnNo = New System.Windows.Forms.ComboBox()
        Me.cbFullNameColumnNo = New System.Windows.Forms.ComboBox()
        Me.lblMapTo7 = New System.Windows.Forms.Label()
        Me.lblMapTo6 = New System.Windows.Forms.Label()
        Me.lblMapTo5 = New System.Windows.Forms.Label()
        Me.lblMapTo4 = New System.Windows.Forms.Label()
        Me.lblMapTo3 = New System.Windows.Forms.Label()
        Me.lblMapTo2 = New System.Windows.Forms.Label()
        Me.txtCompanySourceColumnValue = New System.Windows.Forms.TextBox()
        Me.txtLocationSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.txtDepartmentSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.txtCellPhoneSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.txtPhoneSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.txtEmailSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.txtFullNameSourceColumnValue = New System.Windows.Forms.TextBox()
        Me.lblDestinationField = New System.Windows.Forms.Label()
        Me.lblMapTo1 = New System.Windows.Forms.Label()
        Me.lblMapFields = New System.Windows.Forms.Label()
        Me.lblColumnNumber = New System.Windows.Forms.Label()
        Me.lblSourceColumnValues = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblImportEvery = New System.Windows.Forms.Label()
        Me.numInterval = New System.Windows.Forms.NumericUpDown()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.chkHandleDeletedUsers = New System.Windows.Forms.CheckBox()
        Me.optDisable = New System.Windows.Forms.RadioButton()
        Me.txtWebApiUrl = New System.Windows.Forms.TextBox()
        Me.optDelete = New System.Windows.Forms.RadioButton()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnGetColumns = New System.Windows.Forms.Button()
        Me.lblName = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnImportNow = New System.Windows.Forms.Button()
        Me.tpFilterSettings = New System.Windows.Forms.TabPage()
        Me.cbOperand = New System.Windows.Forms.ComboBox()
        Me.lblOperand = New System.Windows.Forms.Label()
        Me.pnlFilterList = New System.Windows.Forms.Panel()
        Me.dgvFilterCondition = New System.Windows.Forms.DataGridView()
        Me.ColOperand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFiledName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCondition = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlsList = New System.Windows.Forms.ToolStrip()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.cbCondition = New System.Windows.Forms.ComboBox()
        Me.cbFieldName = New System.Windows.Forms.ComboBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblCondition = New System.Windows.Forms.Label()
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.lblFilterSettings = New System.Windows.Forms.Label()
        Me.lblSelectFilterSettings = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tpViewHosts = New System.Windows.Forms.TabPage()
        Me.lvwHosts = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colDepartment = New System.Windows.Forms.ColumnHeader()
        Me.colLocation = New System.Windows.Forms.ColumnHeader()
        Me.colPhone = New System.Windows.Forms.ColumnHeader()
        Me.colEmail = New System.Windows.Forms.ColumnHeader()
        Me.colCompany = New System.Windows.Forms.ColumnHeader()
        Me.colCellPhone = New System.Windows.Forms.ColumnHeader()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.dtpImportAtTime = New System.Windows.Forms.DateTimePicker()
        Me.pnlMain.SuspendLayout()
        Me.tcImportWebServiceApi.SuspendLayout()
        Me.tpBasicSettings.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFilterSettings.SuspendLayout()
        Me.pnlFilterList.SuspendLayout()
        CType(Me.dgvFilterCondition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsList.SuspendLayout()
        Me.tpViewHosts.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.tcImportWebServiceApi)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.picIcon)
        Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlMain.Controls.Add(Me.lblInfoText)
        Me.pnlMain.DrawBorder = False
        Me.pnlMain.GradientColor = System.Drawing.Color.Empty
        Me.pnlMain.Location = New System.Drawing.Point(0, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Background
        Me.pnlMain.Size = New System.Drawing.Size(679, 738)
        Me.pnlMain.TabIndex = 0
        '
        'tcImportWebServiceApi
        '
        Me.tcImportWebServiceApi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcImportWebServiceApi.Controls.Add(Me.tpBasicSettings)
        Me.tcImportWebServiceApi.Controls.Add(Me.tpFilterSettings)
        Me.tcImportWebServiceApi.Controls.Add(Me.tpViewHosts)
        Me.tcImportWebServiceApi.Location = New System.Drawing.Point(5, 53)
        Me.tcImportWebServiceApi.Name = "tcImportWebServiceApi"
        Me.tcImportWebServiceApi.SelectedIndex = 0
        Me.tcImportWebServiceApi.Size = New System.Drawing.Size(672, 683)
        Me.tcImportWebServiceApi.TabIndex = 2
        '
        'tpBasicSettings
        '
        Me.tpBasicSettings.Controls.Add(Me.pnlOptions)
        Me.tpBasicSettings.Controls.Add(Me.Panel1)
        Me.tpBasicSettings.Controls.Add(Me.Panel6)
        Me.tpBasicSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpBasicSettings.Name = "tpBasicSettings"
        Me.tpBasicSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBasicSettings.Size = New System.Drawing.Size(664, 657)
        Me.tpBasicSettings.TabIndex = 0
        Me.tpBasicSettings.Text = "Basic Settings"
        Me.tpBasicSettings.UseVisualStyleBackColor = True
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.btnClearAll)
        Me.pnlOptions.Controls.Add(Me.btnUpdate)
        Me.pnlOptions.Controls.Add(Me.btnSaveNClose)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(3, 614)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Dialog
        Me.pnlOptions.Size = New System.Drawing.Size(658, 40)
        Me.pnlOptions.TabIndex = 2
        '
        'btnClearAll
        '
        Me.btnClearAll.AutoSize = True
        Me.btnClearAll.Location = New System.Drawing.Point(10, 8)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(85, 23)
        Me.btnClearAll.TabIndex = 3
        Me.btnClearAll.Text = "Clear All"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.AutoSize = True
        Me.btnUpdate.Location = New System.Drawing.Point(378, 8)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(85, 23)
        Me.btnUpdate.TabIndex = 0
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnSaveNClose
        '
        Me.btnSaveNClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNClose.AutoSize = True
        Me.btnSaveNClose.Location = New System.Drawing.Point(470, 8)
        Me.btnSaveNClose.Name = "btnSaveNClose"
        Me.btnSaveNClose.Size = New System.Drawing.Size(85, 23)
        Me.btnSaveNClose.TabIndex = 1
        Me.btnSaveNClose.Text = "Save && Close"
        Me.btnSaveNClose.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.Location = New System.Drawing.Point(562, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.cboAddAsImportedUsersGroup)
        Me.Panel1.Controls.Add(Me.lblAddImportedUsersAsUsers)
        Me.Panel1.Controls.Add(Me.chkAddImportedUsersAsUsersOn)
        Me.Panel1.Controls.Add(Me.lblUserId)
        Me.Panel1.Controls.Add(Me.cbUserIdColumnNo)
        Me.Panel1.Controls.Add(Me.lblMapTo8)
        Me.Panel1.Controls.Add(Me.txtUserIdSourceColumnValue)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.lblExternalId)
        Me.Panel1.Controls.Add(Me.cbExternalIdColumnNo)
        Me.Panel1.Controls.Add(Me.lblMapTo0)
        Me.Panel1.Controls.Add(Me.txtExternalIdSourceColumnValue)
        Me.Panel1.Controls.Add(Me.cbFullNameExColumnNo)
        Me.Panel1.Controls.Add(Me.lblCompany)
        Me.Panel1.Controls.Add(Me.lblLocation)
        Me.Panel1.Controls.Add(Me.lblDepartment)
        Me.Panel1.Controls.Add(Me.lblCellPhone)
        Me.Panel1.Controls.Add(Me.lblPhone)
        Me.Panel1.Controls.Add(Me.lblEmail)
        Me.Panel1.Controls.Add(Me.lblFullName)
        Me.Panel1.Controls.Add(Me.cbCompanyColumnNo)
        Me.Panel1.Controls.Add(Me.cbLocationColumnNo)
        Me.Panel1.Controls.Add(Me.cbDepartmentColumnNo)
        Me.Panel1.Controls.Add(Me.cbCellPhoneColumnNo)
        Me.Panel1.Controls.Add(Me.cbPhoneColumnNo)
        Me.Panel1.Controls.Add(Me.cbEmailColumnNo)
        Me.Panel1.Controls.Add(Me.cbFullNameColumnNo)
        Me.Panel1.Controls.Add(Me.lblMapTo7)
        Me.Panel1.Controls.Add(Me.lblMapTo6)
        Me.Panel1.Controls.Add(Me.lblMapTo5)
        Me.Panel1.Controls.Add(Me.lblMapTo4)
        Me.Panel1.Controls.Add(Me.lblMapTo3)
        Me.Panel1.Controls.Add(Me.lblMapTo2)
        Me.Panel1.Controls.Add(Me.txtCompanySourceColumnValue)
        Me.Panel1.Controls.Add(Me.txtLocationSourceColumnValue)
        Me.Panel1.Controls.Add(Me.txtDepartmentSourceColumnValue)
        Me.Panel1.Controls.Add(Me.txtCellPhoneSourceColumnValue)
        Me.Panel1.Controls.Add(Me.txtPhoneSourceColumnValue)
        Me.Panel1.Controls.Add(Me.txtEmailSourceColumnValue)
        Me.Panel1.Controls.Add(Me.txtFullNameSourceColumnValue)
        Me.Panel1.Controls.Add(Me.lblDestinationField)
        Me.Panel1.Controls.Add(Me.lblMapTo1)
        Me.Panel1.Controls.Add(Me.lblMapFields)
        Me.Panel1.Controls.Add(Me.lblColumnNumber)
        Me.Panel1.Controls.Add(Me.lblSourceColumnValues)
        Me.Panel1.Location = New System.Drawing.Point(2, 86)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(662, 515)
        Me.Panel1.TabIndex = 1
        '
        'cboAddAsImportedUsersGroup
        '
        Me.cboAddAsImportedUsersGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddAsImportedUsersGroup.Enabled = False
        Me.cboAddAsImportedUsersGroup.FormattingEnabled = True
        Me.cboAddAsImportedUsersGroup.Location = New System.Drawing.Point(298, 490)
        Me.cboAddAsImportedUsersGroup.Name = "cboAddAsImportedUsersGroup"
        Me.cboAddAsImportedUsersGroup.Size = New System.Drawing.Size(161, 21)
        Me.cboAddAsImportedUsersGroup.TabIndex = 43
        '
        'lblAddImportedUsersAsUsers
        '
        Me.lblAddImportedUsersAsUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddImportedUsersAsUsers.Location = New System.Drawing.Point(14, 494)
        Me.lblAddImportedUsersAsUsers.Name = "lblAddImportedUsersAsUsers"
        Me.lblAddImportedUsersAsUsers.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblAddImportedUsersAsUsers.Size = New System.Drawing.Size(257, 20)
        Me.lblAddImportedUsersAsUsers.TabIndex = 41
        Me.lblAddImportedUsersAsUsers.Text = ": Add also imported users as users"
        '
        'chkAddImportedUsersAsUsersOn
        '
        Me.chkAddImportedUsersAsUsersOn.AutoSize = True
        Me.chkAddImportedUsersAsUsersOn.Location = New System.Drawing.Point(277, 495)
        Me.chkAddImportedUsersAsUsersOn.Name = "chkAddImportedUsersAsUsersOn"
        Me.chkAddImportedUsersAsUsersOn.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAddImportedUsersAsUsersOn.Size = New System.Drawing.Size(15, 14)
        Me.chkAddImportedUsersAsUsersOn.TabIndex = 42
        Me.chkAddImportedUsersAsUsersOn.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkAddImportedUsersAsUsersOn.UseVisualStyleBackColor = True
        '
        'lblUserId
        '
        Me.lblUserId.AutoSize = True
        Me.lblUserId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserId.Location = New System.Drawing.Point(539, 440)
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.Size = New System.Drawing.Size(44, 13)
        Me.lblUserId.TabIndex = 40
        Me.lblUserId.Text = "UserId"
        '
        'cbUserIdColumnNo
        '
        Me.cbUserIdColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUserIdColumnNo.FormattingEnabled = True
        Me.cbUserIdColumnNo.Location = New System.Drawing.Point(29, 440)
        Me.cbUserIdColumnNo.Name = "cbUserIdColumnNo"
        Me.cbUserIdColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbUserIdColumnNo.TabIndex = 37
        '
        'lblMapTo8
        '
        Me.lblMapTo8.AutoSize = True
        Me.lblMapTo8.Location = New System.Drawing.Point(464, 440)
        Me.lblMapTo8.Name = "lblMapTo8"
        Me.lblMapTo8.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo8.TabIndex = 39
        Me.lblMapTo8.Text = "Map To"
        '
        'txtUserIdSourceColumnValue
        '
        Me.txtUserIdSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtUserIdSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtUserIdSourceColumnValue.Location = New System.Drawing.Point(189, 440)
        Me.txtUserIdSourceColumnValue.Multiline = True
        Me.txtUserIdSourceColumnValue.Name = "txtUserIdSourceColumnValue"
        Me.txtUserIdSourceColumnValue.ReadOnly = True
        Me.txtUserIdSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtUserIdSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtUserIdSourceColumnValue.TabIndex = 38
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 522)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(634, 5)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        '
        'lblExternalId
        '
        Me.lblExternalId.AutoSize = True
        Me.lblExternalId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExternalId.Location = New System.Drawing.Point(539, 42)
        Me.lblExternalId.Name = "lblExternalId"
        Me.lblExternalId.Size = New System.Drawing.Size(68, 13)
        Me.lblExternalId.TabIndex = 7
        Me.lblExternalId.Text = "External Id"
        '
        'cbExternalIdColumnNo
        '
        Me.cbExternalIdColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExternalIdColumnNo.FormattingEnabled = True
        Me.cbExternalIdColumnNo.Location = New System.Drawing.Point(29, 42)
        Me.cbExternalIdColumnNo.Name = "cbExternalIdColumnNo"
        Me.cbExternalIdColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbExternalIdColumnNo.TabIndex = 4
        '
        'lblMapTo0
        '
        Me.lblMapTo0.AutoSize = True
        Me.lblMapTo0.Location = New System.Drawing.Point(464, 42)
        Me.lblMapTo0.Name = "lblMapTo0"
        Me.lblMapTo0.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo0.TabIndex = 6
        Me.lblMapTo0.Text = "Map To"
        '
        'txtExternalIdSourceColumnValue
        '
        Me.txtExternalIdSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtExternalIdSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtExternalIdSourceColumnValue.Location = New System.Drawing.Point(189, 42)
        Me.txtExternalIdSourceColumnValue.Multiline = True
        Me.txtExternalIdSourceColumnValue.Name = "txtExternalIdSourceColumnValue"
        Me.txtExternalIdSourceColumnValue.ReadOnly = True
        Me.txtExternalIdSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtExternalIdSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtExternalIdSourceColumnValue.TabIndex = 5
        '
        'cbFullNameExColumnNo
        '
        Me.cbFullNameExColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFullNameExColumnNo.FormattingEnabled = True
        Me.cbFullNameExColumnNo.Location = New System.Drawing.Point(109, 91)
        Me.cbFullNameExColumnNo.Name = "cbFullNameExColumnNo"
        Me.cbFullNameExColumnNo.Size = New System.Drawing.Size(70, 21)
        Me.cbFullNameExColumnNo.TabIndex = 9
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(539, 390)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(58, 13)
        Me.lblCompany.TabIndex = 36
        Me.lblCompany.Text = "Company"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(539, 340)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(56, 13)
        Me.lblLocation.TabIndex = 32
        Me.lblLocation.Text = "Location"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.Location = New System.Drawing.Point(539, 290)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(72, 13)
        Me.lblDepartment.TabIndex = 28
        Me.lblDepartment.Text = "Department"
        '
        'lblCellPhone
        '
        Me.lblCellPhone.AutoSize = True
        Me.lblCellPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCellPhone.Location = New System.Drawing.Point(539, 240)
        Me.lblCellPhone.Name = "lblCellPhone"
        Me.lblCellPhone.Size = New System.Drawing.Size(68, 13)
        Me.lblCellPhone.TabIndex = 24
        Me.lblCellPhone.Text = "Cell Phone"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.Location = New System.Drawing.Point(539, 190)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(43, 13)
        Me.lblPhone.TabIndex = 20
        Me.lblPhone.Text = "Phone"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(539, 140)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(37, 13)
        Me.lblEmail.TabIndex = 16
        Me.lblEmail.Text = "Email"
        '
        'lblFullName
        '
        Me.lblFullName.AutoSize = True
        Me.lblFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName.Location = New System.Drawing.Point(539, 91)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(63, 13)
        Me.lblFullName.TabIndex = 12
        Me.lblFullName.Text = "Full Name"
        '
        'cbCompanyColumnNo
        '
        Me.cbCompanyColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompanyColumnNo.FormattingEnabled = True
        Me.cbCompanyColumnNo.Location = New System.Drawing.Point(29, 390)
        Me.cbCompanyColumnNo.Name = "cbCompanyColumnNo"
        Me.cbCompanyColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbCompanyColumnNo.TabIndex = 33
        '
        'cbLocationColumnNo
        '
        Me.cbLocationColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLocationColumnNo.FormattingEnabled = True
        Me.cbLocationColumnNo.Location = New System.Drawing.Point(29, 340)
        Me.cbLocationColumnNo.Name = "cbLocationColumnNo"
        Me.cbLocationColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbLocationColumnNo.TabIndex = 29
        '
        'cbDepartmentColumnNo
        '
        Me.cbDepartmentColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepartmentColumnNo.FormattingEnabled = True
        Me.cbDepartmentColumnNo.Location = New System.Drawing.Point(29, 290)
        Me.cbDepartmentColumnNo.Name = "cbDepartmentColumnNo"
        Me.cbDepartmentColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbDepartmentColumnNo.TabIndex = 25
        '
        'cbCellPhoneColumnNo
        '
        Me.cbCellPhoneColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCellPhoneColumnNo.FormattingEnabled = True
        Me.cbCellPhoneColumnNo.Location = New System.Drawing.Point(29, 240)
        Me.cbCellPhoneColumnNo.Name = "cbCellPhoneColumnNo"
        Me.cbCellPhoneColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbCellPhoneColumnNo.TabIndex = 21
        '
        'cbPhoneColumnNo
        '
        Me.cbPhoneColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPhoneColumnNo.FormattingEnabled = True
        Me.cbPhoneColumnNo.Location = New System.Drawing.Point(29, 190)
        Me.cbPhoneColumnNo.Name = "cbPhoneColumnNo"
        Me.cbPhoneColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbPhoneColumnNo.TabIndex = 17
        '
        'cbEmailColumnNo
        '
        Me.cbEmailColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEmailColumnNo.FormattingEnabled = True
        Me.cbEmailColumnNo.Location = New System.Drawing.Point(29, 140)
        Me.cbEmailColumnNo.Name = "cbEmailColumnNo"
        Me.cbEmailColumnNo.Size = New System.Drawing.Size(150, 21)
        Me.cbEmailColumnNo.TabIndex = 13
        '
        'cbFullNameColumnNo
        '
        Me.cbFullNameColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFullNameColumnNo.FormattingEnabled = True
        Me.cbFullNameColumnNo.Location = New System.Drawing.Point(29, 91)
        Me.cbFullNameColumnNo.Name = "cbFullNameColumnNo"
        Me.cbFullNameColumnNo.Size = New System.Drawing.Size(70, 21)
        Me.cbFullNameColumnNo.TabIndex = 8
        '
        'lblMapTo7
        '
        Me.lblMapTo7.AutoSize = True
        Me.lblMapTo7.Location = New System.Drawing.Point(464, 390)
        Me.lblMapTo7.Name = "lblMapTo7"
        Me.lblMapTo7.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo7.TabIndex = 35
        Me.lblMapTo7.Text = "Map To"
        '
        'lblMapTo6
        '
        Me.lblMapTo6.AutoSize = True
        Me.lblMapTo6.Location = New System.Drawing.Point(464, 340)
        Me.lblMapTo6.Name = "lblMapTo6"
        Me.lblMapTo6.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo6.TabIndex = 31
        Me.lblMapTo6.Text = "Map To"
        '
        'lblMapTo5
        '
        Me.lblMapTo5.AutoSize = True
        Me.lblMapTo5.Location = New System.Drawing.Point(464, 290)
        Me.lblMapTo5.Name = "lblMapTo5"
        Me.lblMapTo5.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo5.TabIndex = 27
        Me.lblMapTo5.Text = "Map To"
        '
        'lblMapTo4
        '
        Me.lblMapTo4.AutoSize = True
        Me.lblMapTo4.Location = New System.Drawing.Point(464, 240)
        Me.lblMapTo4.Name = "lblMapTo4"
        Me.lblMapTo4.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo4.TabIndex = 23
        Me.lblMapTo4.Text = "Map To"
        '
        'lblMapTo3
        '
        Me.lblMapTo3.AutoSize = True
        Me.lblMapTo3.Location = New System.Drawing.Point(464, 190)
        Me.lblMapTo3.Name = "lblMapTo3"
        Me.lblMapTo3.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo3.TabIndex = 19
        Me.lblMapTo3.Text = "Map To"
        '
        'lblMapTo2
        '
        Me.lblMapTo2.AutoSize = True
        Me.lblMapTo2.Location = New System.Drawing.Point(464, 140)
        Me.lblMapTo2.Name = "lblMapTo2"
        Me.lblMapTo2.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo2.TabIndex = 15
        Me.lblMapTo2.Text = "Map To"
        '
        'txtCompanySourceColumnValue
        '
        Me.txtCompanySourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCompanySourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCompanySourceColumnValue.Location = New System.Drawing.Point(189, 390)
        Me.txtCompanySourceColumnValue.Multiline = True
        Me.txtCompanySourceColumnValue.Name = "txtCompanySourceColumnValue"
        Me.txtCompanySourceColumnValue.ReadOnly = True
        Me.txtCompanySourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCompanySourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtCompanySourceColumnValue.TabIndex = 34
        '
        'txtLocationSourceColumnValue
        '
        Me.txtLocationSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLocationSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLocationSourceColumnValue.Location = New System.Drawing.Point(189, 340)
        Me.txtLocationSourceColumnValue.Multiline = True
        Me.txtLocationSourceColumnValue.Name = "txtLocationSourceColumnValue"
        Me.txtLocationSourceColumnValue.ReadOnly = True
        Me.txtLocationSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLocationSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtLocationSourceColumnValue.TabIndex = 30
        '
        'txtDepartmentSourceColumnValue
        '
        Me.txtDepartmentSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDepartmentSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDepartmentSourceColumnValue.Location = New System.Drawing.Point(189, 290)
        Me.txtDepartmentSourceColumnValue.Multiline = True
        Me.txtDepartmentSourceColumnValue.Name = "txtDepartmentSourceColumnValue"
        Me.txtDepartmentSourceColumnValue.ReadOnly = True
        Me.txtDepartmentSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDepartmentSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtDepartmentSourceColumnValue.TabIndex = 26
        '
        'txtCellPhoneSourceColumnValue
        '
        Me.txtCellPhoneSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCellPhoneSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCellPhoneSourceColumnValue.Location = New System.Drawing.Point(189, 240)
        Me.txtCellPhoneSourceColumnValue.Multiline = True
        Me.txtCellPhoneSourceColumnValue.Name = "txtCellPhoneSourceColumnValue"
        Me.txtCellPhoneSourceColumnValue.ReadOnly = True
        Me.txtCellPhoneSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCellPhoneSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtCellPhoneSourceColumnValue.TabIndex = 22
        '
        'txtPhoneSourceColumnValue
        '
        Me.txtPhoneSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPhoneSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPhoneSourceColumnValue.Location = New System.Drawing.Point(189, 190)
        Me.txtPhoneSourceColumnValue.Multiline = True
        Me.txtPhoneSourceColumnValue.Name = "txtPhoneSourceColumnValue"
        Me.txtPhoneSourceColumnValue.ReadOnly = True
        Me.txtPhoneSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPhoneSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtPhoneSourceColumnValue.TabIndex = 18
        '
        'txtEmailSourceColumnValue
        '
        Me.txtEmailSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtEmailSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtEmailSourceColumnValue.Location = New System.Drawing.Point(189, 140)
        Me.txtEmailSourceColumnValue.Multiline = True
        Me.txtEmailSourceColumnValue.Name = "txtEmailSourceColumnValue"
        Me.txtEmailSourceColumnValue.ReadOnly = True
        Me.txtEmailSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtEmailSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtEmailSourceColumnValue.TabIndex = 14
        '
        'txtFullNameSourceColumnValue
        '
        Me.txtFullNameSourceColumnValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtFullNameSourceColumnValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtFullNameSourceColumnValue.Location = New System.Drawing.Point(189, 91)
        Me.txtFullNameSourceColumnValue.Multiline = True
        Me.txtFullNameSourceColumnValue.Name = "txtFullNameSourceColumnValue"
        Me.txtFullNameSourceColumnValue.ReadOnly = True
        Me.txtFullNameSourceColumnValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFullNameSourceColumnValue.Size = New System.Drawing.Size(270, 45)
        Me.txtFullNameSourceColumnValue.TabIndex = 10
        '
        'lblDestinationField
        '
        Me.lblDestinationField.AutoSize = True
        Me.lblDestinationField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestinationField.Location = New System.Drawing.Point(518, 21)
        Me.lblDestinationField.Name = "lblDestinationField"
        Me.lblDestinationField.Size = New System.Drawing.Size(99, 13)
        Me.lblDestinationField.TabIndex = 3
        Me.lblDestinationField.Text = "Destination field"
        '
        'lblMapTo1
        '
        Me.lblMapTo1.AutoSize = True
        Me.lblMapTo1.Location = New System.Drawing.Point(464, 91)
        Me.lblMapTo1.Name = "lblMapTo1"
        Me.lblMapTo1.Size = New System.Drawing.Size(44, 13)
        Me.lblMapTo1.TabIndex = 11
        Me.lblMapTo1.Text = "Map To"
        '
        'lblMapFields
        '
        Me.lblMapFields.AutoSize = True
        Me.lblMapFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMapFields.Location = New System.Drawing.Point(3, 0)
        Me.lblMapFields.Name = "lblMapFields"
        Me.lblMapFields.Size = New System.Drawing.Size(230, 16)
        Me.lblMapFields.TabIndex = 0
        Me.lblMapFields.Text = "2. Map fields from file to system fields "
        '
        'lblColumnNumber
        '
        Me.lblColumnNumber.AutoSize = True
        Me.lblColumnNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnNumber.Location = New System.Drawing.Point(21, 21)
        Me.lblColumnNumber.Name = "lblColumnNumber"
        Me.lblColumnNumber.Size = New System.Drawing.Size(95, 13)
        Me.lblColumnNumber.TabIndex = 1
        Me.lblColumnNumber.Text = "Column Number"
        '
        'lblSourceColumnValues
        '
        Me.lblSourceColumnValues.AutoSize = True
        Me.lblSourceColumnValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceColumnValues.Location = New System.Drawing.Point(258, 21)
        Me.lblSourceColumnValues.Name = "lblSourceColumnValues"
        Me.lblSourceColumnValues.Size = New System.Drawing.Size(132, 13)
        Me.lblSourceColumnValues.TabIndex = 2
        Me.lblSourceColumnValues.Text = "Source column values"
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.Controls.Add(Me.dtpImportAtTime)
        Me.Panel6.Controls.Add(Me.txtName)
        Me.Panel6.Controls.Add(Me.lblImportEvery)
        Me.Panel6.Controls.Add(Me.numInterval)
        Me.Panel6.Controls.Add(Me.lblInterval)
        Me.Panel6.Controls.Add(Me.chkHandleDeletedUsers)
        Me.Panel6.Controls.Add(Me.optDisable)
        Me.Panel6.Controls.Add(Me.txtWebApiUrl)
        Me.Panel6.Controls.Add(Me.optDelete)
        Me.Panel6.Controls.Add(Me.btnEdit)
        Me.Panel6.Controls.Add(Me.btnGetColumns)
        Me.Panel6.Controls.Add(Me.lblName)
        Me.Panel6.Controls.Add(Me.GroupBox2)
        Me.Panel6.Controls.Add(Me.btnImportNow)
        Me.Panel6.Location = New System.Drawing.Point(2, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(662, 77)
        Me.Panel6.TabIndex = 0
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Location = New System.Drawing.Point(60, 6)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(321, 20)
        Me.txtName.TabIndex = 1
        '
        'lblImportEvery
        '
        Me.lblImportEvery.AutoSize = True
        Me.lblImportEvery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportEvery.Location = New System.Drawing.Point(61, 42)
        Me.lblImportEvery.Name = "lblImportEvery"
        Me.lblImportEvery.Size = New System.Drawing.Size(72, 13)
        Me.lblImportEvery.TabIndex = 4
        Me.lblImportEvery.Text = "Run At Time :"
        '
        'numInterval
        '
        Me.numInterval.Location = New System.Drawing.Point(135, 38)
        Me.numInterval.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numInterval.Name = "numInterval"
        Me.numInterval.Size = New System.Drawing.Size(50, 20)
        Me.numInterval.TabIndex = 5
        Me.numInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numInterval.Visible = False
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Location = New System.Drawing.Point(187, 42)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(79, 13)
        Me.lblInterval.TabIndex = 6
        Me.lblInterval.Text = "Interval Hour(s)"
        Me.lblInterval.Visible = False
        '
        'chkHandleDeletedUsers
        '
        Me.chkHandleDeletedUsers.AutoSize = True
        Me.chkHandleDeletedUsers.Location = New System.Drawing.Point(404, 34)
        Me.chkHandleDeletedUsers.Name = "chkHandleDeletedUsers"
        Me.chkHandleDeletedUsers.Size = New System.Drawing.Size(137, 17)
        Me.chkHandleDeletedUsers.TabIndex = 7
        Me.chkHandleDeletedUsers.Text = "Action for deleted hosts"
        Me.chkHandleDeletedUsers.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkHandleDeletedUsers.UseVisualStyleBackColor = True
        '
        'optDisable
        '
        Me.optDisable.AutoSize = True
        Me.optDisable.Location = New System.Drawing.Point(503, 51)
        Me.optDisable.Name = "optDisable"
        Me.optDisable.Size = New System.Drawing.Size(60, 17)
        Me.optDisable.TabIndex = 9
        Me.optDisable.TabStop = True
        Me.optDisable.Text = "Disable"
        Me.optDisable.UseVisualStyleBackColor = True
        '
        'txtWebApiUrl
        '
        Me.txtWebApiUrl.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtWebApiUrl.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtWebApiUrl.Location = New System.Drawing.Point(368, 6)
        Me.txtWebApiUrl.Name = "txtWebApiUrl"
        Me.txtWebApiUrl.ReadOnly = True
        Me.txtWebApiUrl.Size = New System.Drawing.Size(13, 20)
        Me.txtWebApiUrl.TabIndex = 1
        Me.txtWebApiUrl.Visible = False
        '
        'optDelete
        '
        Me.optDelete.AutoSize = True
        Me.optDelete.Location = New System.Drawing.Point(419, 51)
        Me.optDelete.Name = "optDelete"
        Me.optDelete.Size = New System.Drawing.Size(56, 17)
        Me.optDelete.TabIndex = 8
        Me.optDelete.TabStop = True
        Me.optDelete.Text = "Delete"
        Me.optDelete.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.AutoSize = True
        Me.btnEdit.Location = New System.Drawing.Point(387, 6)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(82, 23)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnGetColumns
        '
        Me.btnGetColumns.AutoSize = True
        Me.btnGetColumns.Enabled = False
        Me.btnGetColumns.Location = New System.Drawing.Point(476, 6)
        Me.btnGetColumns.Name = "btnGetColumns"
        Me.btnGetColumns.Size = New System.Drawing.Size(90, 23)
        Me.btnGetColumns.TabIndex = 3
        Me.btnGetColumns.Text = "Get Columns"
        Me.btnGetColumns.UseVisualStyleBackColor = True
        Me.btnGetColumns.Visible = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(4, 9)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(651, 5)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'btnImportNow
        '
        Me.btnImportNow.AutoSize = True
        Me.btnImportNow.Enabled = False
        Me.btnImportNow.Location = New System.Drawing.Point(568, 6)
        Me.btnImportNow.Name = "btnImportNow"
        Me.btnImportNow.Size = New System.Drawing.Size(90, 23)
        Me.btnImportNow.TabIndex = 10
        Me.btnImportNow.Text = "Import Now"
        Me.btnImportNow.UseVisualStyleBackColor = True
        '
        'tpFilterSettings
        '
        Me.tpFilterSettings.Controls.Add(Me.cbOperand)
        Me.tpFilterSettings.Controls.Add(Me.lblOperand)
        Me.tpFilterSettings.Controls.Add(Me.pnlFilterList)
        Me.tpFilterSettings.Controls.Add(Me.txtValue)
        Me.tpFilterSettings.Controls.Add(Me.cbCondition)
        Me.tpFilterSettings.Controls.Add(Me.cbFieldName)
        Me.tpFilterSettings.Controls.Add(Me.lblValue)
        Me.tpFilterSettings.Controls.Add(Me.lblCondition)
        Me.tpFilterSettings.Controls.Add(Me.lblFieldName)
        Me.tpFilterSettings.Controls.Add(Me.lblFilterSettings)
        Me.tpFilterSettings.Controls.Add(Me.lblSelectFilterSettings)
        Me.tpFilterSettings.Controls.Add(Me.btnAdd)
        Me.tpFilterSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpFilterSettings.Name = "tpFilterSettings"
        Me.tpFilterSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFilterSettings.Size = New System.Drawing.Size(664, 657)
        Me.tpFilterSettings.TabIndex = 1
        Me.tpFilterSettings.Text = "Filter Settings"
        Me.tpFilterSettings.UseVisualStyleBackColor = True
        '
        'cbOperand
        '
        Me.cbOperand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperand.FormattingEnabled = True
        Me.cbOperand.Location = New System.Drawing.Point(13, 89)
        Me.cbOperand.Name = "cbOperand"
        Me.cbOperand.Size = New System.Drawing.Size(61, 21)
        Me.cbOperand.TabIndex = 3
        '
        'lblOperand
        '
        Me.lblOperand.AutoSize = True
        Me.lblOperand.Location = New System.Drawing.Point(13, 70)
        Me.lblOperand.Name = "lblOperand"
        Me.lblOperand.Size = New System.Drawing.Size(48, 13)
        Me.lblOperand.TabIndex = 2
        Me.lblOperand.Text = "Operand"
        '
        'pnlFilterList
        '
        Me.pnlFilterList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilterList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFilterList.Controls.Add(Me.dgvFilterCondition)
        Me.pnlFilterList.Controls.Add(Me.tlsList)
        Me.pnlFilterList.Location = New System.Drawing.Point(13, 119)
        Me.pnlFilterList.Name = "pnlFilterList"
        Me.pnlFilterList.Size = New System.Drawing.Size(652, 504)
        Me.pnlFilterList.TabIndex = 104
        '
        'dgvFilterCondition
        '
        Me.dgvFilterCondition.AllowUserToAddRows = False
        Me.dgvFilterCondition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFilterCondition.BackgroundColor = System.Drawing.Color.White
        Me.dgvFilterCondition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilterCondition.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColOperand, Me.ColFiledName, Me.ColCondition, Me.ColValue})
        Me.dgvFilterCondition.Location = New System.Drawing.Point(3, 35)
        Me.dgvFilterCondition.Name = "dgvFilterCondition"
        Me.dgvFilterCondition.ReadOnly = True
        Me.dgvFilterCondition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFilterCondition.Size = New System.Drawing.Size(652, 465)
        Me.dgvFilterCondition.TabIndex = 1
        '
        'ColOperand
        '
        Me.ColOperand.DataPropertyName = "Operand"
        Me.ColOperand.HeaderText = "Operand"
        Me.ColOperand.Name = "ColOperand"
        Me.ColOperand.ReadOnly = True
        '
        'ColFiledName
        '
        Me.ColFiledName.HeaderText = "Field Name"
        Me.ColFiledName.Name = "ColFiledName"
        Me.ColFiledName.ReadOnly = True
        '
        'ColCondition
        '
        Me.ColCondition.HeaderText = "Condition"
        Me.ColCondition.Name = "ColCondition"
        Me.ColCondition.ReadOnly = True
        '
        'ColValue
        '
        Me.ColValue.DataPropertyName = "Value"
        Me.ColValue.HeaderText = "Value"
        Me.ColValue.Name = "ColValue"
        Me.ColValue.ReadOnly = True
        Me.ColValue.Width = 290
        '
        'tlsList
        '
        Me.tlsList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlsList.AutoSize = False
        Me.tlsList.Dock = System.Windows.Forms.DockStyle.None
        Me.tlsList.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDelete, Me.ToolStripSeparator1})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(650, 34)
        Me.tlsList.TabIndex = 0
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbDelete
        '
        Me.tsbDelete.Image = My.Resources.Resources.delete_icon_bl
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(36, 31)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 34)
        '
        'txtValue
        '
        Me.txtValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtValue.Location = New System.Drawing.Point(335, 89)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(279, 20)
        Me.txtValue.TabIndex = 9
        '
        'cbCondition
        '
        Me.cbCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCondition.FormattingEnabled = True
        Me.cbCondition.Location = New System.Drawing.Point(208, 89)
        Me.cbCondition.Name = "cbCondition"
        Me.cbCondition.Size = New System.Drawing.Size(120, 21)
        Me.cbCondition.TabIndex = 7
        '
        'cbFieldName
        '
        Me.cbFieldName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFieldName.FormattingEnabled = True
        Me.cbFieldName.Location = New System.Drawing.Point(81, 89)
        Me.cbFieldName.Name = "cbFieldName"
        Me.cbFieldName.Size = New System.Drawing.Size(120, 21)
        Me.cbFieldName.TabIndex = 5
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(335, 70)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(34, 13)
        Me.lblValue.TabIndex = 8
        Me.lblValue.Text = "Value"
        '
        'lblCondition
        '
        Me.lblCondition.AutoSize = True
        Me.lblCondition.Location = New System.Drawing.Point(208, 70)
        Me.lblCondition.Name = "lblCondition"
        Me.lblCondition.Size = New System.Drawing.Size(51, 13)
        Me.lblCondition.TabIndex = 6
        Me.lblCondition.Text = "Condition"
        '
        'lblFieldName
        '
        Me.lblFieldName.AutoSize = True
        Me.lblFieldName.Location = New System.Drawing.Point(81, 70)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(60, 13)
        Me.lblFieldName.TabIndex = 4
        Me.lblFieldName.Text = "Field Name"
        '
        'lblFilterSettings
        '
        Me.lblFilterSettings.AutoSize = True
        Me.lblFilterSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterSettings.Location = New System.Drawing.Point(25, 35)
        Me.lblFilterSettings.Name = "lblFilterSettings"
        Me.lblFilterSettings.Size = New System.Drawing.Size(85, 13)
        Me.lblFilterSettings.TabIndex = 1
        Me.lblFilterSettings.Text = "Filter Settings"
        '
        'lblSelectFilterSettings
        '
        Me.lblSelectFilterSettings.AutoSize = True
        Me.lblSelectFilterSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectFilterSettings.Location = New System.Drawing.Point(3, 7)
        Me.lblSelectFilterSettings.Name = "lblSelectFilterSettings"
        Me.lblSelectFilterSettings.Size = New System.Drawing.Size(253, 16)
        Me.lblSelectFilterSettings.TabIndex = 0
        Me.lblSelectFilterSettings.Text = "1. Select filter settings for import as below."
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Image = My.Resources.Resources.add1
        Me.btnAdd.Location = New System.Drawing.Point(620, 88)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(24, 22)
        Me.btnAdd.TabIndex = 10
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'tpViewHosts
        '
        Me.tpViewHosts.Controls.Add(Me.lvwHosts)
        Me.tpViewHosts.Location = New System.Drawing.Point(4, 22)
        Me.tpViewHosts.Name = "tpViewHosts"
        Me.tpViewHosts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpViewHosts.Size = New System.Drawing.Size(664, 657)
        Me.tpViewHosts.TabIndex = 2
        Me.tpViewHosts.Text = "View Hosts"
        Me.tpViewHosts.UseVisualStyleBackColor = True
        '
        'lvwHosts
        '
        Me.lvwHosts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwHosts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colDepartment, Me.colLocation, Me.colPhone, Me.colEmail, Me.colCompany, Me.colCellPhone})
        Me.lvwHosts.FullRowSelect = True
        Me.lvwHosts.GridLines = True
        Me.lvwHosts.HideSelection = False
        Me.lvwHosts.Location = New System.Drawing.Point(3, 3)
        Me.lvwHosts.Name = "lvwHosts"
        Me.lvwHosts.Size = New System.Drawing.Size(658, 617)
        Me.lvwHosts.TabIndex = 7
        Me.lvwHosts.UseCompatibleStateImageBehavior = False
        Me.lvwHosts.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Namn"
        Me.colName.Width = 145
        '
        'colDepartment
        '
        Me.colDepartment.Text = "Avdelning"
        Me.colDepartment.Width = 115
        '
        'colLocation
        '
        Me.colLocation.Text = "Placering"
        Me.colLocation.Width = 122
        '
        'colPhone
        '
        Me.colPhone.Text = "Telefonnummer"
        Me.colPhone.Width = 102
        '
        'colEmail
        '
        Me.colEmail.Text = "Email"
        Me.colEmail.Width = 184
        '
        'colCompany
        '
        Me.colCompany.Text = "Företag"
        Me.colCompany.Width = 145
        '
        'colCellPhone
        '
        Me.colCellPhone.Text = "Mobilnummer"
        Me.colCellPhone.Width = 102
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(665, 1)
        Me.Label2.TabIndex = 1
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.admin_info_32
        Me.picIcon.Location = New System.Drawing.Point(21, 4)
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
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(68, 4)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(284, 24)
        Me.lblInfoTextHeader.TabIndex = 0
        Me.lblInfoTextHeader.Text = "Import Microsoft WEB API Setting"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(72, 31)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(591, 18)
        Me.lblInfoText.TabIndex = 1
        Me.lblInfoText.Text = "Provide information about the database server to be used"
        '
        'dtpImportAtTime
        '
        Me.dtpImportAtTime.CustomFormat = "HH:mm"
        Me.dtpImportAtTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpImportAtTime.Location = New System.Drawing.Point(135, 38)
        Me.dtpImportAtTime.Name = "dtpImportAtTime"
        Me.dtpImportAtTime.ShowUpDown = True
        Me.dtpImportAtTime.Size = New System.Drawing.Size(53, 20)
        Me.dtpImportAtTime.TabIndex = 5
        '
        'ImportHostfromWebSettingUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 743)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportHostfromWebSettingUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ImportHostfromWebSettingUI"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.tcImportWebServiceApi.ResumeLayout(False)
        Me.tpBasicSettings.ResumeLayout(False)
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFilterSettings.ResumeLayout(False)
        Me.tpFilterSettings.PerformLayout()
        Me.pnlFilterList.ResumeLayout(False)
        CType(Me.dgvFilterCondition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.tpViewHosts.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
