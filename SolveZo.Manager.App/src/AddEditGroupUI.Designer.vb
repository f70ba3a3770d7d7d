<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddEditGroupUI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddEditGroupUI))
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tpgCommands = New System.Windows.Forms.TabPage()
        Me.lstUserCommandList = New SolveZo.Manager.App.CommandListControl()
        Me.tabUserSettings = New System.Windows.Forms.TabControl()
        Me.tpgMobileCommands = New System.Windows.Forms.TabPage()
        Me.lstMobileCommandList = New SolveZo.Manager.App.CommandListControl()
        Me.tpgAdminCommands = New System.Windows.Forms.TabPage()
        Me.lstAdminCommandList = New SolveZo.Manager.App.CommandListControl()
        Me.tpgScope = New System.Windows.Forms.TabPage()
        Me.lstLocationList = New SolveZo.Manager.App.LocationListControl()
        Me.tpgGroupUsers = New System.Windows.Forms.TabPage()
        Me.lstUserList = New SolveZo.Manager.App.UserListControl()
        Me.lblUserListInfo = New System.Windows.Forms.Label()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.cmsRegions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmSelectall = New System.Windows.Forms.ToolStripMenuItem()
        Me.tspSelectnone = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkMobileUserOnly = New System.Windows.Forms.CheckBox()
        Me.pnlAutoLogonOption = New System.Windows.Forms.Panel()
        Me.radEnableADSameLogon = New System.Windows.Forms.RadioButton()
        Me.radEnableAutoLogin = New System.Windows.Forms.RadioButton()
        Me.tpgCommands.SuspendLayout()
        Me.tabUserSettings.SuspendLayout()
        Me.tpgMobileCommands.SuspendLayout()
        Me.tpgAdminCommands.SuspendLayout()
        Me.tpgScope.SuspendLayout()
        Me.tpgGroupUsers.SuspendLayout()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsRegions.SuspendLayout()
        Me.pnlAutoLogonOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(19, 31)
        Me.txtGroupName.MaxLength = 50
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(290, 20)
        Me.txtGroupName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(19, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(68, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Group name:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(438, 546)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(350, 546)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "&OK"
        '
        'tpgCommands
        '
        Me.tpgCommands.Controls.Add(Me.lstUserCommandList)
        Me.tpgCommands.Location = New System.Drawing.Point(4, 22)
        Me.tpgCommands.Name = "tpgCommands"
        Me.tpgCommands.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCommands.Size = New System.Drawing.Size(492, 416)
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
        Me.lstUserCommandList.Size = New System.Drawing.Size(490, 415)
        Me.lstUserCommandList.TabIndex = 0
        '
        'tabUserSettings
        '
        Me.tabUserSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabUserSettings.Controls.Add(Me.tpgCommands)
        Me.tabUserSettings.Controls.Add(Me.tpgMobileCommands)
        Me.tabUserSettings.Controls.Add(Me.tpgAdminCommands)
        Me.tabUserSettings.Controls.Add(Me.tpgScope)
        Me.tabUserSettings.Controls.Add(Me.tpgGroupUsers)
        Me.tabUserSettings.ContextMenuStrip = Me.cmsRegions
        Me.tabUserSettings.Location = New System.Drawing.Point(19, 79)
        Me.tabUserSettings.Name = "tabUserSettings"
        Me.tabUserSettings.SelectedIndex = 0
        Me.tabUserSettings.Size = New System.Drawing.Size(500, 442)
        Me.tabUserSettings.TabIndex = 4
        '
        'tpgMobileCommands
        '
        Me.tpgMobileCommands.Controls.Add(Me.lstMobileCommandList)
        Me.tpgMobileCommands.Location = New System.Drawing.Point(4, 22)
        Me.tpgMobileCommands.Name = "tpgMobileCommands"
        Me.tpgMobileCommands.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMobileCommands.Size = New System.Drawing.Size(492, 416)
        Me.tpgMobileCommands.TabIndex = 5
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
        Me.lstMobileCommandList.Size = New System.Drawing.Size(490, 415)
        Me.lstMobileCommandList.TabIndex = 1
        '
        'tpgAdminCommands
        '
        Me.tpgAdminCommands.Controls.Add(Me.lstAdminCommandList)
        Me.tpgAdminCommands.Location = New System.Drawing.Point(4, 22)
        Me.tpgAdminCommands.Name = "tpgAdminCommands"
        Me.tpgAdminCommands.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAdminCommands.Size = New System.Drawing.Size(492, 416)
        Me.tpgAdminCommands.TabIndex = 3
        Me.tpgAdminCommands.Text = "Administrations console "
        Me.tpgAdminCommands.UseVisualStyleBackColor = True
        '
        'lstAdminCommandList
        '
        Me.lstAdminCommandList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAdminCommandList.BackColor = System.Drawing.Color.Transparent
        Me.lstAdminCommandList.Location = New System.Drawing.Point(1, 2)
        Me.lstAdminCommandList.Name = "lstAdminCommandList"
        Me.lstAdminCommandList.Size = New System.Drawing.Size(490, 415)
        Me.lstAdminCommandList.TabIndex = 0
        '
        'tpgScope
        '
        Me.tpgScope.BackColor = System.Drawing.SystemColors.Control
        Me.tpgScope.Controls.Add(Me.lstLocationList)
        Me.tpgScope.Location = New System.Drawing.Point(4, 22)
        Me.tpgScope.Name = "tpgScope"
        Me.tpgScope.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgScope.Size = New System.Drawing.Size(492, 416)
        Me.tpgScope.TabIndex = 4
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
        Me.lstLocationList.Size = New System.Drawing.Size(490, 415)
        Me.lstLocationList.TabIndex = 66
        '
        'tpgGroupUsers
        '
        Me.tpgGroupUsers.Controls.Add(Me.lstUserList)
        Me.tpgGroupUsers.Controls.Add(Me.lblUserListInfo)
        Me.tpgGroupUsers.Controls.Add(Me.picInfo)
        Me.tpgGroupUsers.Location = New System.Drawing.Point(4, 22)
        Me.tpgGroupUsers.Name = "tpgGroupUsers"
        Me.tpgGroupUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgGroupUsers.Size = New System.Drawing.Size(492, 416)
        Me.tpgGroupUsers.TabIndex = 0
        Me.tpgGroupUsers.Text = "Members"
        Me.tpgGroupUsers.UseVisualStyleBackColor = True
        '
        'lstUserList
        '
        Me.lstUserList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUserList.BackColor = System.Drawing.Color.Transparent
        Me.lstUserList.Location = New System.Drawing.Point(1, 2)
        Me.lstUserList.Name = "lstUserList"
        Me.lstUserList.Size = New System.Drawing.Size(490, 345)
        Me.lstUserList.TabIndex = 36
        '
        'lblUserListInfo
        '
        Me.lblUserListInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserListInfo.Location = New System.Drawing.Point(30, 352)
        Me.lblUserListInfo.Name = "lblUserListInfo"
        Me.lblUserListInfo.Size = New System.Drawing.Size(453, 60)
        Me.lblUserListInfo.TabIndex = 35
        Me.lblUserListInfo.Text = resources.GetString("lblUserListInfo.Text")
        '
        'picInfo
        '
        Me.picInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picInfo.Image = CType(resources.GetObject("picInfo.Image"), System.Drawing.Image)
        Me.picInfo.Location = New System.Drawing.Point(8, 352)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(16, 16)
        Me.picInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picInfo.TabIndex = 34
        Me.picInfo.TabStop = False
        '
        'cmsRegions
        '
        Me.cmsRegions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSelectall, Me.tspSelectnone})
        Me.cmsRegions.Name = "ContextMenuStrip1"
        Me.cmsRegions.Size = New System.Drawing.Size(136, 48)
        '
        'tsmSelectall
        '
        Me.tsmSelectall.Name = "tsmSelectall"
        Me.tsmSelectall.Size = New System.Drawing.Size(135, 22)
        Me.tsmSelectall.Text = "Select all"
        '
        'tspSelectnone
        '
        Me.tspSelectnone.Name = "tspSelectnone"
        Me.tspSelectnone.Size = New System.Drawing.Size(135, 22)
        Me.tspSelectnone.Text = "Select none"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 530)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(500, 4)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'chkMobileUserOnly
        '
        Me.chkMobileUserOnly.AutoSize = True
        Me.chkMobileUserOnly.Location = New System.Drawing.Point(19, 56)
        Me.chkMobileUserOnly.Name = "chkMobileUserOnly"
        Me.chkMobileUserOnly.Size = New System.Drawing.Size(431, 17)
        Me.chkMobileUserOnly.TabIndex = 2
        Me.chkMobileUserOnly.Text = "Check this when users are mobile users only (logon will not propmt in Solvezo Ma" & _
            "nager)"
        Me.chkMobileUserOnly.UseVisualStyleBackColor = True
        '
        'pnlAutoLogonOption
        '
        Me.pnlAutoLogonOption.AutoSize = True
        Me.pnlAutoLogonOption.Controls.Add(Me.radEnableADSameLogon)
        Me.pnlAutoLogonOption.Controls.Add(Me.radEnableAutoLogin)
        Me.pnlAutoLogonOption.Location = New System.Drawing.Point(337, 6)
        Me.pnlAutoLogonOption.Name = "pnlAutoLogonOption"
        Me.pnlAutoLogonOption.Size = New System.Drawing.Size(196, 45)
        Me.pnlAutoLogonOption.TabIndex = 88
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
        'AddEditGroupUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 586)
        Me.Controls.Add(Me.pnlAutoLogonOption)
        Me.Controls.Add(Me.chkMobileUserOnly)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabUserSettings)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddEditGroupUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit user group"
        Me.tpgCommands.ResumeLayout(False)
        Me.tabUserSettings.ResumeLayout(False)
        Me.tpgMobileCommands.ResumeLayout(False)
        Me.tpgAdminCommands.ResumeLayout(False)
        Me.tpgScope.ResumeLayout(False)
        Me.tpgGroupUsers.ResumeLayout(False)
        Me.tpgGroupUsers.PerformLayout()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsRegions.ResumeLayout(False)
        Me.pnlAutoLogonOption.ResumeLayout(False)
        Me.pnlAutoLogonOption.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tpgCommands As System.Windows.Forms.TabPage
    Friend WithEvents tabUserSettings As System.Windows.Forms.TabControl
    Friend WithEvents tpgAdminCommands As System.Windows.Forms.TabPage
    Friend WithEvents tpgGroupUsers As System.Windows.Forms.TabPage
    Friend WithEvents lblUserListInfo As System.Windows.Forms.Label
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tpgScope As System.Windows.Forms.TabPage
    Friend WithEvents cmsRegions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmSelectall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tspSelectnone As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents lstUserCommandList As CommandListControl
    Friend WithEvents lstAdminCommandList As CommandListControl
    Friend WithEvents lstLocationList As LocationListControl
    Friend WithEvents lstUserList As UserListControl
    Friend WithEvents tpgMobileCommands As System.Windows.Forms.TabPage
    Friend WithEvents lstMobileCommandList As CommandListControl
    Friend WithEvents chkMobileUserOnly As System.Windows.Forms.CheckBox
    Friend WithEvents pnlAutoLogonOption As System.Windows.Forms.Panel
    Friend WithEvents radEnableADSameLogon As System.Windows.Forms.RadioButton
    Friend WithEvents radEnableAutoLogin As System.Windows.Forms.RadioButton
    
End Class
