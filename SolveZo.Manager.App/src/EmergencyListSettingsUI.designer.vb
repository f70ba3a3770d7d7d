<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EmergencyListSettingsUI
    Inherits SolveZo.Manager.App.SettingsPageBase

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
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlModernAuthentication = New System.Windows.Forms.Panel()
        Me.lblscope = New System.Windows.Forms.Label()
        Me.lblclientsecret = New System.Windows.Forms.Label()
        Me.txtScope = New System.Windows.Forms.TextBox()
        Me.txtClientSecret = New System.Windows.Forms.TextBox()
        Me.txtClientid = New System.Windows.Forms.TextBox()
        Me.lblclientid = New System.Windows.Forms.Label()
        Me.txtTenantid = New System.Windows.Forms.TextBox()
        Me.lbltenantid = New System.Windows.Forms.Label()
        Me.chkModernAuthentication = New System.Windows.Forms.CheckBox()
        Me.chkAnonymous = New System.Windows.Forms.CheckBox()
        Me.pnlLocationTab = New System.Windows.Forms.Panel()
        Me.chkUseSSL = New System.Windows.Forms.CheckBox()
        Me.btnVerify = New System.Windows.Forms.Button()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.chkAuthentication = New System.Windows.Forms.CheckBox()
        Me.lnkSmtpServerInfo = New System.Windows.Forms.LinkLabel()
        Me.txtSmtpServer = New System.Windows.Forms.TextBox()
        Me.lblSmtpServer = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.cmbEmergencyListShortcutKey = New System.Windows.Forms.ComboBox()
        Me.lblPrintShortcutFunctionKey = New Alnovik.ApplicationFramework.VisualLabel()
        Me.mnuVisitContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuVisitSelectFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelContainer.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.pnlModernAuthentication.SuspendLayout()
        Me.mnuVisitContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(759, 555)
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Emergency list settings"
        Me.hdrTop.InfoImage = My.Resources.Resources.Emergency
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Manage settings for emergency list"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(1133, 65)
        Me.hdrTop.TabIndex = 17
        Me.hdrTop.TabStop = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.AutoScroll = True
        Me.pnlContainer.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContainer.Controls.Add(Me.pnlModernAuthentication)
        Me.pnlContainer.Controls.Add(Me.chkModernAuthentication)
        Me.pnlContainer.Controls.Add(Me.chkAnonymous)
        Me.pnlContainer.Controls.Add(Me.pnlLocationTab)
        Me.pnlContainer.Controls.Add(Me.chkUseSSL)
        Me.pnlContainer.Controls.Add(Me.btnVerify)
        Me.pnlContainer.Controls.Add(Me.txtPort)
        Me.pnlContainer.Controls.Add(Me.lblPort)
        Me.pnlContainer.Controls.Add(Me.txtPassword)
        Me.pnlContainer.Controls.Add(Me.txtUserName)
        Me.pnlContainer.Controls.Add(Me.chkAuthentication)
        Me.pnlContainer.Controls.Add(Me.lnkSmtpServerInfo)
        Me.pnlContainer.Controls.Add(Me.txtSmtpServer)
        Me.pnlContainer.Controls.Add(Me.lblSmtpServer)
        Me.pnlContainer.Controls.Add(Me.lblPassword)
        Me.pnlContainer.Controls.Add(Me.lblUserName)
        Me.pnlContainer.Controls.Add(Me.cmbEmergencyListShortcutKey)
        Me.pnlContainer.Controls.Add(Me.lblPrintShortcutFunctionKey)
        Me.pnlContainer.Location = New System.Drawing.Point(26, 71)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(1083, 470)
        Me.pnlContainer.TabIndex = 64
        '
        'pnlModernAuthentication
        '
        Me.pnlModernAuthentication.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlModernAuthentication.Controls.Add(Me.lblscope)
        Me.pnlModernAuthentication.Controls.Add(Me.lblclientsecret)
        Me.pnlModernAuthentication.Controls.Add(Me.txtScope)
        Me.pnlModernAuthentication.Controls.Add(Me.txtClientSecret)
        Me.pnlModernAuthentication.Controls.Add(Me.txtClientid)
        Me.pnlModernAuthentication.Controls.Add(Me.lblclientid)
        Me.pnlModernAuthentication.Controls.Add(Me.txtTenantid)
        Me.pnlModernAuthentication.Controls.Add(Me.lbltenantid)
        Me.pnlModernAuthentication.Enabled = False
        Me.pnlModernAuthentication.Location = New System.Drawing.Point(459, 27)
        Me.pnlModernAuthentication.Name = "pnlModernAuthentication"
        Me.pnlModernAuthentication.Size = New System.Drawing.Size(319, 121)
        Me.pnlModernAuthentication.TabIndex = 106
        '
        'lblscope
        '
        Me.lblscope.AutoSize = True
        Me.lblscope.Location = New System.Drawing.Point(14, 92)
        Me.lblscope.Name = "lblscope"
        Me.lblscope.Size = New System.Drawing.Size(38, 13)
        Me.lblscope.TabIndex = 7
        Me.lblscope.Text = "Scope"
        '
        'lblclientsecret
        '
        Me.lblclientsecret.AutoSize = True
        Me.lblclientsecret.Location = New System.Drawing.Point(14, 66)
        Me.lblclientsecret.Name = "lblclientsecret"
        Me.lblclientsecret.Size = New System.Drawing.Size(68, 13)
        Me.lblclientsecret.TabIndex = 6
        Me.lblclientsecret.Text = "Secret Value"
        '
        'txtScope
        '
        Me.txtScope.Location = New System.Drawing.Point(88, 92)
        Me.txtScope.Name = "txtScope"
        Me.txtScope.Size = New System.Drawing.Size(222, 20)
        Me.txtScope.TabIndex = 5
        '
        'txtClientSecret
        '
        Me.txtClientSecret.Location = New System.Drawing.Point(88, 63)
        Me.txtClientSecret.Name = "txtClientSecret"
        Me.txtClientSecret.Size = New System.Drawing.Size(222, 20)
        Me.txtClientSecret.TabIndex = 4
        '
        'txtClientid
        '
        Me.txtClientid.Location = New System.Drawing.Point(88, 35)
        Me.txtClientid.Name = "txtClientid"
        Me.txtClientid.Size = New System.Drawing.Size(222, 20)
        Me.txtClientid.TabIndex = 3
        '
        'lblclientid
        '
        Me.lblclientid.AutoSize = True
        Me.lblclientid.Location = New System.Drawing.Point(14, 38)
        Me.lblclientid.Name = "lblclientid"
        Me.lblclientid.Size = New System.Drawing.Size(40, 13)
        Me.lblclientid.TabIndex = 2
        Me.lblclientid.Text = "App ID"
        '
        'txtTenantid
        '
        Me.txtTenantid.Location = New System.Drawing.Point(88, 7)
        Me.txtTenantid.Name = "txtTenantid"
        Me.txtTenantid.Size = New System.Drawing.Size(222, 20)
        Me.txtTenantid.TabIndex = 1
        '
        'lbltenantid
        '
        Me.lbltenantid.AutoSize = True
        Me.lbltenantid.Location = New System.Drawing.Point(14, 7)
        Me.lbltenantid.Name = "lbltenantid"
        Me.lbltenantid.Size = New System.Drawing.Size(44, 13)
        Me.lbltenantid.TabIndex = 0
        Me.lbltenantid.Text = "Tenant "
        '
        'chkModernAuthentication
        '
        Me.chkModernAuthentication.AutoSize = True
        Me.chkModernAuthentication.Location = New System.Drawing.Point(459, 7)
        Me.chkModernAuthentication.Name = "chkModernAuthentication"
        Me.chkModernAuthentication.Size = New System.Drawing.Size(182, 17)
        Me.chkModernAuthentication.TabIndex = 105
        Me.chkModernAuthentication.Text = "Modern Authentication/Oauth2.0"
        Me.chkModernAuthentication.UseVisualStyleBackColor = True
        '
        'chkAnonymous
        '
        Me.chkAnonymous.AutoSize = True
        Me.chkAnonymous.Location = New System.Drawing.Point(114, 54)
        Me.chkAnonymous.Name = "chkAnonymous"
        Me.chkAnonymous.Size = New System.Drawing.Size(84, 17)
        Me.chkAnonymous.TabIndex = 100
        Me.chkAnonymous.Text = "Anonymous "
        Me.chkAnonymous.UseVisualStyleBackColor = True
        '
        'pnlLocationTab
        '
        Me.pnlLocationTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLocationTab.Location = New System.Drawing.Point(10, 158)
        Me.pnlLocationTab.Name = "pnlLocationTab"
        Me.pnlLocationTab.Size = New System.Drawing.Size(1068, 309)
        Me.pnlLocationTab.TabIndex = 99
        '
        'chkUseSSL
        '
        Me.chkUseSSL.AutoSize = True
        Me.chkUseSSL.Location = New System.Drawing.Point(224, 54)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.Size = New System.Drawing.Size(93, 17)
        Me.chkUseSSL.TabIndex = 12
        Me.chkUseSSL.Text = "Use SSL/TLS"
        Me.chkUseSSL.UseVisualStyleBackColor = True
        '
        'btnVerify
        '
        Me.btnVerify.Location = New System.Drawing.Point(310, 129)
        Me.btnVerify.Name = "btnVerify"
        Me.btnVerify.Size = New System.Drawing.Size(143, 23)
        Me.btnVerify.TabIndex = 79
        Me.btnVerify.Text = "Check account settings"
        Me.btnVerify.UseVisualStyleBackColor = True
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(224, 27)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(68, 20)
        Me.txtPort.TabIndex = 10
        Me.txtPort.Text = "25"
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(220, 11)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(29, 13)
        Me.lblPort.TabIndex = 93
        Me.lblPort.Text = "Port:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(61, 129)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(231, 20)
        Me.txtPassword.TabIndex = 14
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(61, 90)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(231, 20)
        Me.txtUserName.TabIndex = 13
        '
        'chkAuthentication
        '
        Me.chkAuthentication.AutoSize = True
        Me.chkAuthentication.Location = New System.Drawing.Point(14, 54)
        Me.chkAuthentication.Name = "chkAuthentication"
        Me.chkAuthentication.Size = New System.Drawing.Size(94, 17)
        Me.chkAuthentication.TabIndex = 11
        Me.chkAuthentication.Text = "Authentication"
        Me.chkAuthentication.UseVisualStyleBackColor = True
        '
        'lnkSmtpServerInfo
        '
        Me.lnkSmtpServerInfo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkSmtpServerInfo.AutoSize = True
        Me.lnkSmtpServerInfo.BackColor = System.Drawing.Color.Transparent
        Me.lnkSmtpServerInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSmtpServerInfo.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSmtpServerInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSmtpServerInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkSmtpServerInfo.Location = New System.Drawing.Point(310, 27)
        Me.lnkSmtpServerInfo.Name = "lnkSmtpServerInfo"
        Me.lnkSmtpServerInfo.Size = New System.Drawing.Size(61, 17)
        Me.lnkSmtpServerInfo.TabIndex = 75
        Me.lnkSmtpServerInfo.TabStop = True
        Me.lnkSmtpServerInfo.Text = "Information"
        Me.lnkSmtpServerInfo.UseCompatibleTextRendering = True
        '
        'txtSmtpServer
        '
        Me.txtSmtpServer.Location = New System.Drawing.Point(14, 27)
        Me.txtSmtpServer.Name = "txtSmtpServer"
        Me.txtSmtpServer.Size = New System.Drawing.Size(203, 20)
        Me.txtSmtpServer.TabIndex = 9
        '
        'lblSmtpServer
        '
        Me.lblSmtpServer.AutoSize = True
        Me.lblSmtpServer.Location = New System.Drawing.Point(11, 11)
        Me.lblSmtpServer.Name = "lblSmtpServer"
        Me.lblSmtpServer.Size = New System.Drawing.Size(66, 13)
        Me.lblSmtpServer.TabIndex = 82
        Me.lblSmtpServer.Text = "Smtp-server:"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(58, 113)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(56, 13)
        Me.lblPassword.TabIndex = 92
        Me.lblPassword.Text = "Password:"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(58, 74)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(58, 13)
        Me.lblUserName.TabIndex = 91
        Me.lblUserName.Text = "Username:"
        '
        'cmbEmergencyListShortcutKey
        '
        Me.cmbEmergencyListShortcutKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmergencyListShortcutKey.FormattingEnabled = True
        Me.cmbEmergencyListShortcutKey.Items.AddRange(New Object() {"(None)", "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"})
        Me.cmbEmergencyListShortcutKey.Location = New System.Drawing.Point(803, 26)
        Me.cmbEmergencyListShortcutKey.Name = "cmbEmergencyListShortcutKey"
        Me.cmbEmergencyListShortcutKey.Size = New System.Drawing.Size(203, 21)
        Me.cmbEmergencyListShortcutKey.TabIndex = 6
        '
        'lblPrintShortcutFunctionKey
        '
        Me.lblPrintShortcutFunctionKey.AutoSize = True
        Me.lblPrintShortcutFunctionKey.Location = New System.Drawing.Point(800, 7)
        Me.lblPrintShortcutFunctionKey.Name = "lblPrintShortcutFunctionKey"
        Me.lblPrintShortcutFunctionKey.Size = New System.Drawing.Size(143, 13)
        Me.lblPrintShortcutFunctionKey.TabIndex = 71
        Me.lblPrintShortcutFunctionKey.Text = "Emergency List Shortcut Key"
        Me.lblPrintShortcutFunctionKey.TextLeft = 0
        '
        'mnuVisitContext
        '
        Me.mnuVisitContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVisitSelectFields})
        Me.mnuVisitContext.Name = "mnuVisitContext"
        Me.mnuVisitContext.Size = New System.Drawing.Size(139, 26)
        '
        'mnuVisitSelectFields
        '
        Me.mnuVisitSelectFields.Name = "mnuVisitSelectFields"
        Me.mnuVisitSelectFields.Size = New System.Drawing.Size(138, 22)
        Me.mnuVisitSelectFields.Text = "Select Fields"
        '
        'EmergencyListSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.hdrTop)
        Me.Name = "EmergencyListSettingsUI"
        Me.Size = New System.Drawing.Size(1133, 605)
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.pnlContainer, 0)
        Me.PanelContainer.ResumeLayout(False)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        Me.pnlModernAuthentication.ResumeLayout(False)
        Me.pnlModernAuthentication.PerformLayout()
        Me.mnuVisitContext.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents hdrTop As PageHeader
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents cmbEmergencyListShortcutKey As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintShortcutFunctionKey As Alnovik.ApplicationFramework.VisualLabel
    Friend WithEvents btnVerify As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents chkAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents lnkSmtpServerInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSmtpServer As System.Windows.Forms.TextBox
    Friend WithEvents lblSmtpServer As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents pnlLocationTab As System.Windows.Forms.Panel
    Friend WithEvents mnuVisitContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuVisitSelectFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAnonymous As System.Windows.Forms.CheckBox
    Friend WithEvents pnlModernAuthentication As System.Windows.Forms.Panel
    Friend WithEvents lblscope As System.Windows.Forms.Label
    Friend WithEvents lblclientsecret As System.Windows.Forms.Label
    Friend WithEvents txtScope As System.Windows.Forms.TextBox
    Friend WithEvents txtClientSecret As System.Windows.Forms.TextBox
    Friend WithEvents txtClientid As System.Windows.Forms.TextBox
    Friend WithEvents lblclientid As System.Windows.Forms.Label
    Friend WithEvents txtTenantid As System.Windows.Forms.TextBox
    Friend WithEvents lbltenantid As System.Windows.Forms.Label
    Friend WithEvents chkModernAuthentication As System.Windows.Forms.CheckBox

End Class
