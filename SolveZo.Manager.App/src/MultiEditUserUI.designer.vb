<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiEditUserUI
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MultiEditUserUI))
        Me.tpgAdminConsole = New System.Windows.Forms.TabPage
        Me.btnOK = New System.Windows.Forms.Button
        Me.tpgCommands = New System.Windows.Forms.TabPage
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tabUserSettings = New System.Windows.Forms.TabControl
        Me.tpgScope = New System.Windows.Forms.TabPage
        Me.tpgMemberofGroups = New System.Windows.Forms.TabPage
        Me.lblUserListInfo = New System.Windows.Forms.Label
        Me.picinformation = New System.Windows.Forms.PictureBox
        Me.lblUserDefaultLocation = New System.Windows.Forms.Label
        Me.cmbUserDefaultLocation = New System.Windows.Forms.ComboBox
        Me.pnlAutoLogonOption = New System.Windows.Forms.Panel
        Me.radEnableADSameLogon = New System.Windows.Forms.RadioButton
        Me.radEnableAutoLogin = New System.Windows.Forms.RadioButton
        Me.txtSuperAdminInfo = New System.Windows.Forms.Label
        Me.chkSuperUser = New System.Windows.Forms.CheckBox
        Me.lstUserCommandList = New CommandListControl
        Me.lstAdminCommandList = New CommandListControl
        Me.lstLocationList = New LocationListControl
        Me.lstGroupList = New GroupListControl
        Me.tpgAdminConsole.SuspendLayout()
        Me.tpgCommands.SuspendLayout()
        Me.tabUserSettings.SuspendLayout()
        Me.tpgScope.SuspendLayout()
        Me.tpgMemberofGroups.SuspendLayout()
        CType(Me.picinformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAutoLogonOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpgAdminConsole
        '
        Me.tpgAdminConsole.BackColor = System.Drawing.Color.Transparent
        Me.tpgAdminConsole.Controls.Add(Me.lstAdminCommandList)
        Me.tpgAdminConsole.Location = New System.Drawing.Point(4, 22)
        Me.tpgAdminConsole.Name = "tpgAdminConsole"
        Me.tpgAdminConsole.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAdminConsole.Size = New System.Drawing.Size(492, 416)
        Me.tpgAdminConsole.TabIndex = 5
        Me.tpgAdminConsole.Text = "Administrations console "
        Me.tpgAdminConsole.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(346, 554)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.TabIndex = 53
        Me.btnOK.Text = "&OK"
        '
        'tpgCommands
        '
        Me.tpgCommands.BackColor = System.Drawing.Color.Transparent
        Me.tpgCommands.Controls.Add(Me.lstUserCommandList)
        Me.tpgCommands.Location = New System.Drawing.Point(4, 22)
        Me.tpgCommands.Name = "tpgCommands"
        Me.tpgCommands.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCommands.Size = New System.Drawing.Size(492, 416)
        Me.tpgCommands.TabIndex = 2
        Me.tpgCommands.Text = "Commands"
        Me.tpgCommands.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(434, 554)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 54
        Me.btnCancel.Text = "&Cancel"
        '
        'tabUserSettings
        '
        Me.tabUserSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabUserSettings.Controls.Add(Me.tpgCommands)
        Me.tabUserSettings.Controls.Add(Me.tpgAdminConsole)
        Me.tabUserSettings.Controls.Add(Me.tpgScope)
        Me.tabUserSettings.Controls.Add(Me.tpgMemberofGroups)
        Me.tabUserSettings.Location = New System.Drawing.Point(21, 77)
        Me.tabUserSettings.Name = "tabUserSettings"
        Me.tabUserSettings.SelectedIndex = 0
        Me.tabUserSettings.Size = New System.Drawing.Size(500, 442)
        Me.tabUserSettings.TabIndex = 52
        '
        'tpgScope
        '
        Me.tpgScope.BackColor = System.Drawing.SystemColors.Control
        Me.tpgScope.Controls.Add(Me.lstLocationList)
        Me.tpgScope.Location = New System.Drawing.Point(4, 22)
        Me.tpgScope.Name = "tpgScope"
        Me.tpgScope.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgScope.Size = New System.Drawing.Size(492, 416)
        Me.tpgScope.TabIndex = 6
        Me.tpgScope.Text = "Scope"
        '
        'tpgMemberofGroups
        '
        Me.tpgMemberofGroups.Controls.Add(Me.lblUserListInfo)
        Me.tpgMemberofGroups.Controls.Add(Me.picinformation)
        Me.tpgMemberofGroups.Controls.Add(Me.lstGroupList)
        Me.tpgMemberofGroups.Location = New System.Drawing.Point(4, 22)
        Me.tpgMemberofGroups.Name = "tpgMemberofGroups"
        Me.tpgMemberofGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMemberofGroups.Size = New System.Drawing.Size(492, 416)
        Me.tpgMemberofGroups.TabIndex = 7
        Me.tpgMemberofGroups.Text = "Member of groups"
        Me.tpgMemberofGroups.UseVisualStyleBackColor = True
        '
        'lblUserListInfo
        '
        Me.lblUserListInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserListInfo.Location = New System.Drawing.Point(31, 363)
        Me.lblUserListInfo.Name = "lblUserListInfo"
        Me.lblUserListInfo.Size = New System.Drawing.Size(453, 45)
        Me.lblUserListInfo.TabIndex = 43
        Me.lblUserListInfo.Text = "Please note that the list above only shows groups that are manually connected to " & _
            "the user. Any AD-groups (if setup) that this user is part of, will automatically" & _
            " be added to the user when logging in."
        '
        'picinformation
        '
        Me.picinformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picinformation.Image = CType(resources.GetObject("picinformation.Image"), System.Drawing.Image)
        Me.picinformation.Location = New System.Drawing.Point(11, 364)
        Me.picinformation.Name = "picinformation"
        Me.picinformation.Size = New System.Drawing.Size(14, 14)
        Me.picinformation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picinformation.TabIndex = 42
        Me.picinformation.TabStop = False
        '
        'lblUserDefaultLocation
        '
        Me.lblUserDefaultLocation.Location = New System.Drawing.Point(224, 21)
        Me.lblUserDefaultLocation.Name = "lblUserDefaultLocation"
        Me.lblUserDefaultLocation.Size = New System.Drawing.Size(107, 13)
        Me.lblUserDefaultLocation.TabIndex = 59
        Me.lblUserDefaultLocation.Text = "User default location:"
        Me.lblUserDefaultLocation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbUserDefaultLocation
        '
        Me.cmbUserDefaultLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserDefaultLocation.FormattingEnabled = True
        Me.cmbUserDefaultLocation.Location = New System.Drawing.Point(335, 18)
        Me.cmbUserDefaultLocation.Name = "cmbUserDefaultLocation"
        Me.cmbUserDefaultLocation.Size = New System.Drawing.Size(183, 21)
        Me.cmbUserDefaultLocation.TabIndex = 60
        '
        'pnlAutoLogonOption
        '
        Me.pnlAutoLogonOption.AutoSize = True
        Me.pnlAutoLogonOption.Controls.Add(Me.radEnableADSameLogon)
        Me.pnlAutoLogonOption.Controls.Add(Me.radEnableAutoLogin)
        Me.pnlAutoLogonOption.Location = New System.Drawing.Point(21, 18)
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
        'txtSuperAdminInfo
        '
        Me.txtSuperAdminInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSuperAdminInfo.AutoSize = True
        Me.txtSuperAdminInfo.Location = New System.Drawing.Point(21, 563)
        Me.txtSuperAdminInfo.Name = "txtSuperAdminInfo"
        Me.txtSuperAdminInfo.Size = New System.Drawing.Size(231, 13)
        Me.txtSuperAdminInfo.TabIndex = 89
        Me.txtSuperAdminInfo.Text = "A super administrator has all privileges in system"
        '
        'chkSuperUser
        '
        Me.chkSuperUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSuperUser.AutoSize = True
        Me.chkSuperUser.Location = New System.Drawing.Point(24, 543)
        Me.chkSuperUser.Name = "chkSuperUser"
        Me.chkSuperUser.Size = New System.Drawing.Size(116, 17)
        Me.chkSuperUser.TabIndex = 88
        Me.chkSuperUser.Text = "Super administrator"
        Me.chkSuperUser.UseVisualStyleBackColor = True
        '
        'lstUserCommandList
        '
        Me.lstUserCommandList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUserCommandList.BackColor = System.Drawing.Color.Transparent
        Me.lstUserCommandList.Location = New System.Drawing.Point(1, 2)
        Me.lstUserCommandList.Name = "lstUserCommandList"
        Me.lstUserCommandList.Size = New System.Drawing.Size(490, 413)
        Me.lstUserCommandList.TabIndex = 0
        '
        'lstAdminCommandList
        '
        Me.lstAdminCommandList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAdminCommandList.BackColor = System.Drawing.Color.Transparent
        Me.lstAdminCommandList.Location = New System.Drawing.Point(1, 2)
        Me.lstAdminCommandList.Name = "lstAdminCommandList"
        Me.lstAdminCommandList.Size = New System.Drawing.Size(483, 413)
        Me.lstAdminCommandList.TabIndex = 0
        '
        'lstLocationList
        '
        Me.lstLocationList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLocationList.BackColor = System.Drawing.Color.Transparent
        Me.lstLocationList.Location = New System.Drawing.Point(1, 2)
        Me.lstLocationList.Name = "lstLocationList"
        Me.lstLocationList.Size = New System.Drawing.Size(484, 413)
        Me.lstLocationList.TabIndex = 62
        '
        'lstGroupList
        '
        Me.lstGroupList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstGroupList.BackColor = System.Drawing.Color.Transparent
        Me.lstGroupList.Location = New System.Drawing.Point(1, 2)
        Me.lstGroupList.Name = "lstGroupList"
        Me.lstGroupList.Size = New System.Drawing.Size(483, 350)
        Me.lstGroupList.TabIndex = 44
        '
        'MultiEditUserUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 586)
        Me.Controls.Add(Me.txtSuperAdminInfo)
        Me.Controls.Add(Me.chkSuperUser)
        Me.Controls.Add(Me.pnlAutoLogonOption)
        Me.Controls.Add(Me.cmbUserDefaultLocation)
        Me.Controls.Add(Me.lblUserDefaultLocation)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tabUserSettings)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MultiEditUserUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multi Edit User"
        Me.tpgAdminConsole.ResumeLayout(False)
        Me.tpgCommands.ResumeLayout(False)
        Me.tabUserSettings.ResumeLayout(False)
        Me.tpgScope.ResumeLayout(False)
        Me.tpgMemberofGroups.ResumeLayout(False)
        Me.tpgMemberofGroups.PerformLayout()
        CType(Me.picinformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAutoLogonOption.ResumeLayout(False)
        Me.pnlAutoLogonOption.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tpgAdminConsole As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tpgCommands As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabUserSettings As System.Windows.Forms.TabControl
    Friend WithEvents tpgScope As System.Windows.Forms.TabPage
    Friend WithEvents tpgMemberofGroups As System.Windows.Forms.TabPage
    Friend WithEvents lblUserListInfo As System.Windows.Forms.Label
    Friend WithEvents picinformation As System.Windows.Forms.PictureBox
    Friend WithEvents lstUserCommandList As CommandListControl
    Friend WithEvents lstAdminCommandList As CommandListControl
    Friend WithEvents lstLocationList As LocationListControl
    Friend WithEvents lstGroupList As GroupListControl
    Friend WithEvents lblUserDefaultLocation As System.Windows.Forms.Label
    Friend WithEvents cmbUserDefaultLocation As System.Windows.Forms.ComboBox
    Friend WithEvents pnlAutoLogonOption As System.Windows.Forms.Panel
    Friend WithEvents radEnableADSameLogon As System.Windows.Forms.RadioButton
    Friend WithEvents radEnableAutoLogin As System.Windows.Forms.RadioButton
    Friend WithEvents txtSuperAdminInfo As System.Windows.Forms.Label
    Friend WithEvents chkSuperUser As System.Windows.Forms.CheckBox
End Class
