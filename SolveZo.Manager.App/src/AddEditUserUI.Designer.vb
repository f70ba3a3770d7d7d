<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddEditUserUI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddEditUserUI))
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.txtSuperAdminInfo = New System.Windows.Forms.Label()
        Me.chkSuperUser = New System.Windows.Forms.CheckBox()
        Me.txtDisplayName = New System.Windows.Forms.TextBox()
        Me.lblDisplayName = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtCellPhone = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblCellPhone = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tpgAdminConsole = New System.Windows.Forms.TabPage()
        Me.lstAdminCommandList = New SolveZo.Manager.App.CommandListControl()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.tpgCommands = New System.Windows.Forms.TabPage()
        Me.lstUserCommandList = New SolveZo.Manager.App.CommandListControl()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tpgUserInfo = New System.Windows.Forms.TabPage()
        Me.lblMandatory = New System.Windows.Forms.Label()
        Me.btnBrowseUser = New System.Windows.Forms.Button()
        Me.tabUserSettings = New System.Windows.Forms.TabControl()
        Me.tpgMobileCommands = New System.Windows.Forms.TabPage()
        Me.lstMobileCommandList = New SolveZo.Manager.App.CommandListControl()
        Me.tpgScope = New System.Windows.Forms.TabPage()
        Me.lstLocationList = New SolveZo.Manager.App.LocationListControl()
        Me.tpgMemberofGroups = New System.Windows.Forms.TabPage()
        Me.lblUserListInfo = New System.Windows.Forms.Label()
        Me.picinformation = New System.Windows.Forms.PictureBox()
        Me.lstGroupList = New SolveZo.Manager.App.GroupListControl()
        Me.btnClearUser = New System.Windows.Forms.Button()
        Me.lblUserDefaultLocation = New System.Windows.Forms.Label()
        Me.cmbUserDefaultLocation = New System.Windows.Forms.ComboBox()
        Me.pnlAutoLogonOption = New System.Windows.Forms.Panel()
        Me.radEnableADSameLogon = New System.Windows.Forms.RadioButton()
        Me.radEnableAutoLogin = New System.Windows.Forms.RadioButton()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgAdminConsole.SuspendLayout()
        Me.tpgCommands.SuspendLayout()
        Me.tpgUserInfo.SuspendLayout()
        Me.tabUserSettings.SuspendLayout()
        Me.tpgMobileCommands.SuspendLayout()
        Me.tpgScope.SuspendLayout()
        Me.tpgMemberofGroups.SuspendLayout()
        CType(Me.picinformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAutoLogonOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Location = New System.Drawing.Point(39, 541)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(292, 24)
        Me.lblInfo.TabIndex = 57
        Me.lblInfo.Text = "New users will be given the password 'Abcd123'"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picInfo
        '
        Me.picInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picInfo.Image = CType(resources.GetObject("picInfo.Image"), System.Drawing.Image)
        Me.picInfo.Location = New System.Drawing.Point(23, 546)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(14, 14)
        Me.picInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picInfo.TabIndex = 58
        Me.picInfo.TabStop = False
        '
        'txtSuperAdminInfo
        '
        Me.txtSuperAdminInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSuperAdminInfo.AutoSize = True
        Me.txtSuperAdminInfo.Location = New System.Drawing.Point(7, 339)
        Me.txtSuperAdminInfo.Name = "txtSuperAdminInfo"
        Me.txtSuperAdminInfo.Size = New System.Drawing.Size(231, 13)
        Me.txtSuperAdminInfo.TabIndex = 49
        Me.txtSuperAdminInfo.Text = "A super administrator has all privileges in system"
        '
        'chkSuperUser
        '
        Me.chkSuperUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSuperUser.AutoSize = True
        Me.chkSuperUser.Location = New System.Drawing.Point(10, 319)
        Me.chkSuperUser.Name = "chkSuperUser"
        Me.chkSuperUser.Size = New System.Drawing.Size(116, 17)
        Me.chkSuperUser.TabIndex = 11
        Me.chkSuperUser.Text = "Super administrator"
        Me.chkSuperUser.UseVisualStyleBackColor = True
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDisplayName.Location = New System.Drawing.Point(9, 25)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(336, 20)
        Me.txtDisplayName.TabIndex = 6
        '
        'lblDisplayName
        '
        Me.lblDisplayName.AutoSize = True
        Me.lblDisplayName.Location = New System.Drawing.Point(6, 9)
        Me.lblDisplayName.Name = "lblDisplayName"
        Me.lblDisplayName.Size = New System.Drawing.Size(77, 13)
        Me.lblDisplayName.TabIndex = 47
        Me.lblDisplayName.Text = "Display name *"
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.Location = New System.Drawing.Point(9, 213)
        Me.txtComments.MaxLength = 999
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(477, 89)
        Me.txtComments.TabIndex = 10
        '
        'txtPhone
        '
        Me.txtPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone.Location = New System.Drawing.Point(9, 68)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(335, 20)
        Me.txtPhone.TabIndex = 7
        '
        'txtCellPhone
        '
        Me.txtCellPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCellPhone.Location = New System.Drawing.Point(9, 114)
        Me.txtCellPhone.Name = "txtCellPhone"
        Me.txtCellPhone.Size = New System.Drawing.Size(336, 20)
        Me.txtCellPhone.TabIndex = 8
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(9, 162)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(336, 20)
        Me.txtEmail.TabIndex = 9
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.Location = New System.Drawing.Point(6, 197)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(56, 13)
        Me.lblComments.TabIndex = 40
        Me.lblComments.Text = "Comments"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(6, 146)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(35, 13)
        Me.lblEmail.TabIndex = 39
        Me.lblEmail.Text = "E-mail"
        '
        'lblCellPhone
        '
        Me.lblCellPhone.AutoSize = True
        Me.lblCellPhone.Location = New System.Drawing.Point(7, 98)
        Me.lblCellPhone.Name = "lblCellPhone"
        Me.lblCellPhone.Size = New System.Drawing.Size(54, 13)
        Me.lblCellPhone.TabIndex = 38
        Me.lblCellPhone.Text = "Cellphone"
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.Location = New System.Drawing.Point(21, 38)
        Me.txtUserName.MaxLength = 50
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(297, 20)
        Me.txtUserName.TabIndex = 48
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(21, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(58, 13)
        Me.lblName.TabIndex = 55
        Me.lblName.Text = "User name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 525)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(498, 8)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        '
        'tpgAdminConsole
        '
        Me.tpgAdminConsole.BackColor = System.Drawing.Color.Transparent
        Me.tpgAdminConsole.Controls.Add(Me.lstAdminCommandList)
        Me.tpgAdminConsole.Location = New System.Drawing.Point(4, 22)
        Me.tpgAdminConsole.Name = "tpgAdminConsole"
        Me.tpgAdminConsole.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAdminConsole.Size = New System.Drawing.Size(492, 400)
        Me.tpgAdminConsole.TabIndex = 5
        Me.tpgAdminConsole.Text = "Administrations console "
        Me.tpgAdminConsole.UseVisualStyleBackColor = True
        '
        'lstAdminCommandList
        '
        Me.lstAdminCommandList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAdminCommandList.BackColor = System.Drawing.Color.Transparent
        Me.lstAdminCommandList.Location = New System.Drawing.Point(1, 2)
        Me.lstAdminCommandList.Name = "lstAdminCommandList"
        Me.lstAdminCommandList.Size = New System.Drawing.Size(490, 380)
        Me.lstAdminCommandList.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(346, 542)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.TabIndex = 53
        Me.btnOK.Text = "&OK"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(6, 52)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(38, 13)
        Me.lblPhone.TabIndex = 37
        Me.lblPhone.Text = "Phone"
        '
        'tpgCommands
        '
        Me.tpgCommands.BackColor = System.Drawing.Color.Transparent
        Me.tpgCommands.Controls.Add(Me.lstUserCommandList)
        Me.tpgCommands.Location = New System.Drawing.Point(4, 22)
        Me.tpgCommands.Name = "tpgCommands"
        Me.tpgCommands.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCommands.Size = New System.Drawing.Size(492, 400)
        Me.tpgCommands.TabIndex = 2
        Me.tpgCommands.Text = "Commands"
        Me.tpgCommands.UseVisualStyleBackColor = True
        '
        'lstUserCommandList
        '
        Me.lstUserCommandList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUserCommandList.BackColor = System.Drawing.Color.Transparent
        Me.lstUserCommandList.Location = New System.Drawing.Point(1, 2)
        Me.lstUserCommandList.Name = "lstUserCommandList"
        Me.lstUserCommandList.Size = New System.Drawing.Size(490, 380)
        Me.lstUserCommandList.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(434, 542)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 54
        Me.btnCancel.Text = "&Cancel"
        '
        'tpgUserInfo
        '
        Me.tpgUserInfo.BackColor = System.Drawing.Color.Transparent
        Me.tpgUserInfo.Controls.Add(Me.lblMandatory)
        Me.tpgUserInfo.Controls.Add(Me.txtSuperAdminInfo)
        Me.tpgUserInfo.Controls.Add(Me.chkSuperUser)
        Me.tpgUserInfo.Controls.Add(Me.txtDisplayName)
        Me.tpgUserInfo.Controls.Add(Me.lblDisplayName)
        Me.tpgUserInfo.Controls.Add(Me.txtComments)
        Me.tpgUserInfo.Controls.Add(Me.txtPhone)
        Me.tpgUserInfo.Controls.Add(Me.txtCellPhone)
        Me.tpgUserInfo.Controls.Add(Me.txtEmail)
        Me.tpgUserInfo.Controls.Add(Me.lblComments)
        Me.tpgUserInfo.Controls.Add(Me.lblEmail)
        Me.tpgUserInfo.Controls.Add(Me.lblCellPhone)
        Me.tpgUserInfo.Controls.Add(Me.lblPhone)
        Me.tpgUserInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgUserInfo.Name = "tpgUserInfo"
        Me.tpgUserInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgUserInfo.Size = New System.Drawing.Size(492, 383)
        Me.tpgUserInfo.TabIndex = 4
        Me.tpgUserInfo.Text = "User info"
        Me.tpgUserInfo.UseVisualStyleBackColor = True
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.Location = New System.Drawing.Point(351, 28)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(64, 13)
        Me.lblMandatory.TabIndex = 61
        Me.lblMandatory.Text = "* Mandatory"
        '
        'btnBrowseUser
        '
        Me.btnBrowseUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseUser.Location = New System.Drawing.Point(328, 37)
        Me.btnBrowseUser.Name = "btnBrowseUser"
        Me.btnBrowseUser.Size = New System.Drawing.Size(90, 23)
        Me.btnBrowseUser.TabIndex = 49
        Me.btnBrowseUser.Text = "Select..."
        Me.btnBrowseUser.UseVisualStyleBackColor = True
        '
        'tabUserSettings
        '
        Me.tabUserSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabUserSettings.Controls.Add(Me.tpgUserInfo)
        Me.tabUserSettings.Controls.Add(Me.tpgCommands)
        Me.tabUserSettings.Controls.Add(Me.tpgMobileCommands)
        Me.tabUserSettings.Controls.Add(Me.tpgAdminConsole)
        Me.tabUserSettings.Controls.Add(Me.tpgScope)
        Me.tabUserSettings.Controls.Add(Me.tpgMemberofGroups)
        Me.tabUserSettings.Location = New System.Drawing.Point(21, 110)
        Me.tabUserSettings.Name = "tabUserSettings"
        Me.tabUserSettings.SelectedIndex = 0
        Me.tabUserSettings.Size = New System.Drawing.Size(500, 409)
        Me.tabUserSettings.TabIndex = 52
        '
        'tpgMobileCommands
        '
        Me.tpgMobileCommands.Controls.Add(Me.lstMobileCommandList)
        Me.tpgMobileCommands.Location = New System.Drawing.Point(4, 22)
        Me.tpgMobileCommands.Name = "tpgMobileCommands"
        Me.tpgMobileCommands.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMobileCommands.Size = New System.Drawing.Size(492, 400)
        Me.tpgMobileCommands.TabIndex = 8
        Me.tpgMobileCommands.Text = "Mobile Commands"
        Me.tpgMobileCommands.UseVisualStyleBackColor = True
        '
        'lstMobileCommandList
        '
        Me.lstMobileCommandList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMobileCommandList.BackColor = System.Drawing.Color.Transparent
        Me.lstMobileCommandList.Location = New System.Drawing.Point(1, 1)
        Me.lstMobileCommandList.Name = "lstMobileCommandList"
        Me.lstMobileCommandList.Size = New System.Drawing.Size(490, 380)
        Me.lstMobileCommandList.TabIndex = 1
        '
        'tpgScope
        '
        Me.tpgScope.BackColor = System.Drawing.SystemColors.Control
        Me.tpgScope.Controls.Add(Me.lstLocationList)
        Me.tpgScope.Location = New System.Drawing.Point(4, 22)
        Me.tpgScope.Name = "tpgScope"
        Me.tpgScope.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgScope.Size = New System.Drawing.Size(492, 400)
        Me.tpgScope.TabIndex = 6
        Me.tpgScope.Text = "Scope"
        '
        'lstLocationList
        '
        Me.lstLocationList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLocationList.BackColor = System.Drawing.Color.Transparent
        Me.lstLocationList.Location = New System.Drawing.Point(1, 2)
        Me.lstLocationList.Name = "lstLocationList"
        Me.lstLocationList.Size = New System.Drawing.Size(490, 380)
        Me.lstLocationList.TabIndex = 62
        '
        'tpgMemberofGroups
        '
        Me.tpgMemberofGroups.Controls.Add(Me.lblUserListInfo)
        Me.tpgMemberofGroups.Controls.Add(Me.picinformation)
        Me.tpgMemberofGroups.Controls.Add(Me.lstGroupList)
        Me.tpgMemberofGroups.Location = New System.Drawing.Point(4, 22)
        Me.tpgMemberofGroups.Name = "tpgMemberofGroups"
        Me.tpgMemberofGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMemberofGroups.Size = New System.Drawing.Size(492, 383)
        Me.tpgMemberofGroups.TabIndex = 7
        Me.tpgMemberofGroups.Text = "Member of groups"
        Me.tpgMemberofGroups.UseVisualStyleBackColor = True
        '
        'lblUserListInfo
        '
        Me.lblUserListInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserListInfo.Location = New System.Drawing.Point(30, 308)
        Me.lblUserListInfo.Name = "lblUserListInfo"
        Me.lblUserListInfo.Size = New System.Drawing.Size(450, 55)
        Me.lblUserListInfo.TabIndex = 43
        Me.lblUserListInfo.Text = "Please note that the list above only shows groups that are manually connected to " & _
            "the user. Any AD-groups (if setup) that this user is part of, will automatically" & _
            " be added to the user when logging in."
        '
        'picinformation
        '
        Me.picinformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picinformation.Image = CType(resources.GetObject("picinformation.Image"), System.Drawing.Image)
        Me.picinformation.Location = New System.Drawing.Point(8, 312)
        Me.picinformation.Name = "picinformation"
        Me.picinformation.Size = New System.Drawing.Size(14, 14)
        Me.picinformation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picinformation.TabIndex = 42
        Me.picinformation.TabStop = False
        '
        'lstGroupList
        '
        Me.lstGroupList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstGroupList.BackColor = System.Drawing.Color.Transparent
        Me.lstGroupList.Location = New System.Drawing.Point(1, 2)
        Me.lstGroupList.Name = "lstGroupList"
        Me.lstGroupList.Size = New System.Drawing.Size(490, 303)
        Me.lstGroupList.TabIndex = 44
        '
        'btnClearUser
        '
        Me.btnClearUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearUser.Location = New System.Drawing.Point(424, 37)
        Me.btnClearUser.Name = "btnClearUser"
        Me.btnClearUser.Size = New System.Drawing.Size(90, 23)
        Me.btnClearUser.TabIndex = 50
        Me.btnClearUser.Text = "Clear"
        Me.btnClearUser.UseVisualStyleBackColor = True
        '
        'lblUserDefaultLocation
        '
        Me.lblUserDefaultLocation.Location = New System.Drawing.Point(172, 68)
        Me.lblUserDefaultLocation.Name = "lblUserDefaultLocation"
        Me.lblUserDefaultLocation.Size = New System.Drawing.Size(151, 13)
        Me.lblUserDefaultLocation.TabIndex = 59
        Me.lblUserDefaultLocation.Text = "User default location:"
        Me.lblUserDefaultLocation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbUserDefaultLocation
        '
        Me.cmbUserDefaultLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserDefaultLocation.FormattingEnabled = True
        Me.cmbUserDefaultLocation.Location = New System.Drawing.Point(330, 66)
        Me.cmbUserDefaultLocation.Name = "cmbUserDefaultLocation"
        Me.cmbUserDefaultLocation.Size = New System.Drawing.Size(183, 21)
        Me.cmbUserDefaultLocation.TabIndex = 60
        '
        'pnlAutoLogonOption
        '
        Me.pnlAutoLogonOption.AutoSize = True
        Me.pnlAutoLogonOption.Controls.Add(Me.radEnableADSameLogon)
        Me.pnlAutoLogonOption.Controls.Add(Me.radEnableAutoLogin)
        Me.pnlAutoLogonOption.Enabled = False
        Me.pnlAutoLogonOption.Location = New System.Drawing.Point(21, 62)
        Me.pnlAutoLogonOption.Name = "pnlAutoLogonOption"
        Me.pnlAutoLogonOption.Size = New System.Drawing.Size(196, 45)
        Me.pnlAutoLogonOption.TabIndex = 87
        '
        'radEnableADSameLogon
        '
        Me.radEnableADSameLogon.AutoCheck = False
        Me.radEnableADSameLogon.AutoSize = True
        Me.radEnableADSameLogon.Location = New System.Drawing.Point(3, 25)
        Me.radEnableADSameLogon.Name = "radEnableADSameLogon"
        Me.radEnableADSameLogon.Size = New System.Drawing.Size(133, 17)
        Me.radEnableADSameLogon.TabIndex = 51
        Me.radEnableADSameLogon.Text = "Enable AD same logon"
        Me.radEnableADSameLogon.UseVisualStyleBackColor = True
        '
        'radEnableAutoLogin
        '
        Me.radEnableAutoLogin.AutoCheck = False
        Me.radEnableAutoLogin.AutoSize = True
        Me.radEnableAutoLogin.Location = New System.Drawing.Point(3, 4)
        Me.radEnableAutoLogin.Name = "radEnableAutoLogin"
        Me.radEnableAutoLogin.Size = New System.Drawing.Size(112, 17)
        Me.radEnableAutoLogin.TabIndex = 50
        Me.radEnableAutoLogin.Text = "Enable Auto Login"
        Me.radEnableAutoLogin.UseVisualStyleBackColor = True
        '
        'AddEditUserUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 586)
        Me.Controls.Add(Me.cmbUserDefaultLocation)
        Me.Controls.Add(Me.lblUserDefaultLocation)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.picInfo)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBrowseUser)
        Me.Controls.Add(Me.tabUserSettings)
        Me.Controls.Add(Me.btnClearUser)
        Me.Controls.Add(Me.pnlAutoLogonOption)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddEditUserUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit User"
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgAdminConsole.ResumeLayout(False)
        Me.tpgCommands.ResumeLayout(False)
        Me.tpgUserInfo.ResumeLayout(False)
        Me.tpgUserInfo.PerformLayout()
        Me.tabUserSettings.ResumeLayout(False)
        Me.tpgMobileCommands.ResumeLayout(False)
        Me.tpgScope.ResumeLayout(False)
        Me.tpgMemberofGroups.ResumeLayout(False)
        Me.tpgMemberofGroups.PerformLayout()
        CType(Me.picinformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAutoLogonOption.ResumeLayout(False)
        Me.pnlAutoLogonOption.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents txtSuperAdminInfo As System.Windows.Forms.Label
    Friend WithEvents chkSuperUser As System.Windows.Forms.CheckBox
    Friend WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents lblDisplayName As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCellPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblCellPhone As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tpgAdminConsole As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents tpgCommands As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tpgUserInfo As System.Windows.Forms.TabPage
    Friend WithEvents btnBrowseUser As System.Windows.Forms.Button
    Friend WithEvents tabUserSettings As System.Windows.Forms.TabControl
    Friend WithEvents tpgScope As System.Windows.Forms.TabPage
    Friend WithEvents tpgMemberofGroups As System.Windows.Forms.TabPage
    Friend WithEvents lblUserListInfo As System.Windows.Forms.Label
    Friend WithEvents picinformation As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearUser As System.Windows.Forms.Button
    Friend WithEvents lstUserCommandList As SolveZo.Manager.App.CommandListControl
    Friend WithEvents lstAdminCommandList As SolveZo.Manager.App.CommandListControl
    Friend WithEvents lstLocationList As SolveZo.Manager.App.LocationListControl
    Friend WithEvents lstGroupList As SolveZo.Manager.App.GroupListControl
    Friend WithEvents lblUserDefaultLocation As System.Windows.Forms.Label
    Friend WithEvents cmbUserDefaultLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblMandatory As System.Windows.Forms.Label
    Friend WithEvents pnlAutoLogonOption As System.Windows.Forms.Panel
    Friend WithEvents radEnableADSameLogon As System.Windows.Forms.RadioButton
    Friend WithEvents radEnableAutoLogin As System.Windows.Forms.RadioButton
    Friend WithEvents tpgMobileCommands As System.Windows.Forms.TabPage
    Friend WithEvents lstMobileCommandList As SolveZo.Manager.App.CommandListControl
End Class
