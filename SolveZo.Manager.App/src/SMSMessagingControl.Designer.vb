<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSMessagingControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Me.pnlSMSHeader = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkSMSEnable = New System.Windows.Forms.CheckBox()
        Me.pnlSMS = New System.Windows.Forms.Panel()
        Me.TabComfirmMessage = New System.Windows.Forms.TabControl()
        Me.tabConfirmMess = New System.Windows.Forms.TabPage()
        Me.chkActivateConfirmVisitorSMS = New System.Windows.Forms.CheckBox()
        Me.fieldsConfirmSMS = New System.Windows.Forms.TreeView()
        Me.txtConfirmSMS = New System.Windows.Forms.TextBox()
        Me.tabReminderMess = New System.Windows.Forms.TabPage()
        Me.chkActivateReminderVisitorSMS = New System.Windows.Forms.CheckBox()
        Me.fieldsReminderVisitorSMS = New System.Windows.Forms.TreeView()
        Me.txtReminderVisitorSMS = New System.Windows.Forms.TextBox()
        Me.tabConfirmHostSMS = New System.Windows.Forms.TabPage()
        Me.chkActivateConfirmHostSMS = New System.Windows.Forms.CheckBox()
        Me.fieldsConfirmHostSMS = New System.Windows.Forms.TreeView()
        Me.txtConfirmHostSMS = New System.Windows.Forms.TextBox()
        Me.tabReminderHostSMS = New System.Windows.Forms.TabPage()
        Me.chkActivateReminderHostSMS = New System.Windows.Forms.CheckBox()
        Me.fieldsReminderHostSMS = New System.Windows.Forms.TreeView()
        Me.txtReminderHostSMS = New System.Windows.Forms.TextBox()
        Me.tabVisitorSignOutSMSToVisitor = New System.Windows.Forms.TabPage()
        Me.chkActivateVisitorSignoutSMSToVisitor = New System.Windows.Forms.CheckBox()
        Me.fieldsVisitorSignoutSMSToVisitor = New System.Windows.Forms.TreeView()
        Me.txtVisitorSignoutSMSToVisitor = New System.Windows.Forms.TextBox()
        Me.tabVisitorSignOutSMSToHost = New System.Windows.Forms.TabPage()
        Me.lblUrlNote = New System.Windows.Forms.LinkLabel()
        Me.chkActivateVisitorSignoutSMSToHost = New System.Windows.Forms.CheckBox()
        Me.fieldsVisitorSignoutSMSToHost = New System.Windows.Forms.TreeView()
        Me.txtVisitorSignoutSMSToHost = New System.Windows.Forms.TextBox()
        Me.tabPreRegisterVisitorCancel = New System.Windows.Forms.TabPage()
        Me.chkActivatePreRegisterCancelVisitor = New System.Windows.Forms.CheckBox()
        Me.fieldsPreRegisterCancelSMSToVisitor = New System.Windows.Forms.TreeView()
        Me.txtPreRegisterCancelVisitormessagebody = New System.Windows.Forms.TextBox()
        Me.gboSMTPSettings = New System.Windows.Forms.GroupBox()
        Me.txtScope = New System.Windows.Forms.TextBox()
        Me.lblscope = New System.Windows.Forms.Label()
        Me.chkSMSAnonymous = New System.Windows.Forms.CheckBox()
        Me.lblclientsecret = New System.Windows.Forms.Label()
        Me.chkModernAuthentication = New System.Windows.Forms.CheckBox()
        Me.txtClientSecret = New System.Windows.Forms.TextBox()
        Me.chkSMSUseSSL = New System.Windows.Forms.CheckBox()
        Me.btnSMSCheckAccount = New System.Windows.Forms.Button()
        Me.txtClientid = New System.Windows.Forms.TextBox()
        Me.txtSMSPort = New System.Windows.Forms.TextBox()
        Me.lblclientid = New System.Windows.Forms.Label()
        Me.lblSMSPort = New System.Windows.Forms.Label()
        Me.txtTenantid = New System.Windows.Forms.TextBox()
        Me.txtSMSPassword = New System.Windows.Forms.TextBox()
        Me.lbltenantid = New System.Windows.Forms.Label()
        Me.txtSMSUserName = New System.Windows.Forms.TextBox()
        Me.chkSMSAutentisering = New System.Windows.Forms.CheckBox()
        Me.lnkSMSInformation = New System.Windows.Forms.LinkLabel()
        Me.txtSMSsmtpserver = New System.Windows.Forms.TextBox()
        Me.lblSMSSmtpServer = New System.Windows.Forms.Label()
        Me.lblSMSPassword = New System.Windows.Forms.Label()
        Me.lblSMSUserName = New System.Windows.Forms.Label()
        Me.lblSMSAPIExample = New System.Windows.Forms.Label()
        Me.pnlSMSTeknikInfo = New System.Windows.Forms.Panel()
        Me.lblSendSMSTeknikPassword = New System.Windows.Forms.Label()
        Me.txtSendSMSTeknikId = New System.Windows.Forms.TextBox()
        Me.lblSendSMSTeknikUsername = New System.Windows.Forms.Label()
        Me.txtSendSMSTeknikUsername = New System.Windows.Forms.TextBox()
        Me.lblSendSMSTeknikId = New System.Windows.Forms.Label()
        Me.txtSendSMSTeknikPassword = New System.Windows.Forms.TextBox()
        Me.pnlHTTPAPIInfo = New System.Windows.Forms.Panel()
        Me.btnhttpRequestEdit = New System.Windows.Forms.Button()
        Me.txtHTTPProviderName = New System.Windows.Forms.TextBox()
        Me.lblHTTPProviderName = New System.Windows.Forms.Label()
        Me.rndSendSMSWithSMSTeknik = New System.Windows.Forms.RadioButton()
        Me.rndSendSMSWithHTTPAPI = New System.Windows.Forms.RadioButton()
        Me.lblUserDefinedInputAsSubject = New System.Windows.Forms.Label()
        Me.cmbUserDefinedValueForSubject = New System.Windows.Forms.ComboBox()
        Me.chkUserDefinedAsSubject = New System.Windows.Forms.CheckBox()
        Me.txtSMSFrom = New System.Windows.Forms.TextBox()
        Me.txtSMSAccount = New System.Windows.Forms.TextBox()
        Me.txtSMSDomainAccont = New System.Windows.Forms.TextBox()
        Me.lblSMSDomainAccountInfo = New System.Windows.Forms.Label()
        Me.lblEmailSMSAccountInfo = New System.Windows.Forms.Label()
        Me.rndSMSDomainAccount = New System.Windows.Forms.RadioButton()
        Me.rndEmailSMSAccount = New System.Windows.Forms.RadioButton()
        Me.txtSMSSubject = New System.Windows.Forms.TextBox()
        Me.lblSMSSubject = New System.Windows.Forms.Label()
        Me.gboSMSService = New System.Windows.Forms.GroupBox()
        Me.rdbCellPhone = New System.Windows.Forms.RadioButton()
        Me.rdbPhone = New System.Windows.Forms.RadioButton()
        Me.lblSMSFromInfo = New System.Windows.Forms.Label()
        Me.lblSMSFrom = New System.Windows.Forms.Label()
        Me.pnlSMSHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSMS.SuspendLayout()
        Me.TabComfirmMessage.SuspendLayout()
        Me.tabConfirmMess.SuspendLayout()
        Me.tabReminderMess.SuspendLayout()
        Me.tabConfirmHostSMS.SuspendLayout()
        Me.tabReminderHostSMS.SuspendLayout()
        Me.tabVisitorSignOutSMSToVisitor.SuspendLayout()
        Me.tabVisitorSignOutSMSToHost.SuspendLayout()
        Me.tabPreRegisterVisitorCancel.SuspendLayout()
        Me.gboSMTPSettings.SuspendLayout()
        Me.pnlSMSTeknikInfo.SuspendLayout()
        Me.pnlHTTPAPIInfo.SuspendLayout()
        Me.gboSMSService.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSMSHeader
        '
        Me.pnlSMSHeader.Controls.Add(Me.PictureBox1)
        Me.pnlSMSHeader.Controls.Add(Me.chkSMSEnable)
        Me.pnlSMSHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlSMSHeader.Name = "pnlSMSHeader"
        Me.pnlSMSHeader.Size = New System.Drawing.Size(833, 36)
        Me.pnlSMSHeader.TabIndex = 69
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.mail_24
        Me.PictureBox1.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 67
        Me.PictureBox1.TabStop = False
        '
        'chkSMSEnable
        '
        Me.chkSMSEnable.AutoSize = True
        Me.chkSMSEnable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMSEnable.Location = New System.Drawing.Point(36, 8)
        Me.chkSMSEnable.Name = "chkSMSEnable"
        Me.chkSMSEnable.Size = New System.Drawing.Size(161, 20)
        Me.chkSMSEnable.TabIndex = 66
        Me.chkSMSEnable.Text = "Activate sms function"
        Me.chkSMSEnable.UseVisualStyleBackColor = True
        '
        'pnlSMS
        '
        Me.pnlSMS.Controls.Add(Me.TabComfirmMessage)
        Me.pnlSMS.Controls.Add(Me.gboSMTPSettings)
        Me.pnlSMS.Controls.Add(Me.lblSMSAPIExample)
        Me.pnlSMS.Controls.Add(Me.pnlSMSTeknikInfo)
        Me.pnlSMS.Controls.Add(Me.pnlHTTPAPIInfo)
        Me.pnlSMS.Controls.Add(Me.rndSendSMSWithSMSTeknik)
        Me.pnlSMS.Controls.Add(Me.rndSendSMSWithHTTPAPI)
        Me.pnlSMS.Controls.Add(Me.lblUserDefinedInputAsSubject)
        Me.pnlSMS.Controls.Add(Me.cmbUserDefinedValueForSubject)
        Me.pnlSMS.Controls.Add(Me.chkUserDefinedAsSubject)
        Me.pnlSMS.Controls.Add(Me.txtSMSFrom)
        Me.pnlSMS.Controls.Add(Me.txtSMSAccount)
        Me.pnlSMS.Controls.Add(Me.txtSMSDomainAccont)
        Me.pnlSMS.Controls.Add(Me.lblSMSDomainAccountInfo)
        Me.pnlSMS.Controls.Add(Me.lblEmailSMSAccountInfo)
        Me.pnlSMS.Controls.Add(Me.rndSMSDomainAccount)
        Me.pnlSMS.Controls.Add(Me.rndEmailSMSAccount)
        Me.pnlSMS.Controls.Add(Me.txtSMSSubject)
        Me.pnlSMS.Controls.Add(Me.lblSMSSubject)
        Me.pnlSMS.Controls.Add(Me.gboSMSService)
        Me.pnlSMS.Controls.Add(Me.lblSMSFromInfo)
        Me.pnlSMS.Controls.Add(Me.lblSMSFrom)
        Me.pnlSMS.Location = New System.Drawing.Point(0, 35)
        Me.pnlSMS.Name = "pnlSMS"
        Me.pnlSMS.Size = New System.Drawing.Size(833, 791)
        Me.pnlSMS.TabIndex = 70
        '
        'TabComfirmMessage
        '
        Me.TabComfirmMessage.Controls.Add(Me.tabConfirmMess)
        Me.TabComfirmMessage.Controls.Add(Me.tabReminderMess)
        Me.TabComfirmMessage.Controls.Add(Me.tabConfirmHostSMS)
        Me.TabComfirmMessage.Controls.Add(Me.tabReminderHostSMS)
        Me.TabComfirmMessage.Controls.Add(Me.tabVisitorSignOutSMSToVisitor)
        Me.TabComfirmMessage.Controls.Add(Me.tabVisitorSignOutSMSToHost)
        Me.TabComfirmMessage.Controls.Add(Me.tabPreRegisterVisitorCancel)
        Me.TabComfirmMessage.Location = New System.Drawing.Point(8, 503)
        Me.TabComfirmMessage.Name = "TabComfirmMessage"
        Me.TabComfirmMessage.SelectedIndex = 0
        Me.TabComfirmMessage.Size = New System.Drawing.Size(822, 249)
        Me.TabComfirmMessage.TabIndex = 151
        '
        'tabConfirmMess
        '
        Me.tabConfirmMess.Controls.Add(Me.chkActivateConfirmVisitorSMS)
        Me.tabConfirmMess.Controls.Add(Me.fieldsConfirmSMS)
        Me.tabConfirmMess.Controls.Add(Me.txtConfirmSMS)
        Me.tabConfirmMess.Location = New System.Drawing.Point(4, 22)
        Me.tabConfirmMess.Name = "tabConfirmMess"
        Me.tabConfirmMess.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConfirmMess.Size = New System.Drawing.Size(814, 223)
        Me.tabConfirmMess.TabIndex = 0
        Me.tabConfirmMess.Text = "Confirm Message"
        Me.tabConfirmMess.UseVisualStyleBackColor = True
        '
        'chkActivateConfirmVisitorSMS
        '
        Me.chkActivateConfirmVisitorSMS.AutoSize = True
        Me.chkActivateConfirmVisitorSMS.Location = New System.Drawing.Point(5, 6)
        Me.chkActivateConfirmVisitorSMS.Name = "chkActivateConfirmVisitorSMS"
        Me.chkActivateConfirmVisitorSMS.Size = New System.Drawing.Size(149, 17)
        Me.chkActivateConfirmVisitorSMS.TabIndex = 152
        Me.chkActivateConfirmVisitorSMS.Text = "Activate Confirm Message"
        Me.chkActivateConfirmVisitorSMS.UseVisualStyleBackColor = True
        '
        'fieldsConfirmSMS
        '
        Me.fieldsConfirmSMS.AllowDrop = True
        Me.fieldsConfirmSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsConfirmSMS.Location = New System.Drawing.Point(613, 4)
        Me.fieldsConfirmSMS.Name = "fieldsConfirmSMS"
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Fields"
        Me.fieldsConfirmSMS.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.fieldsConfirmSMS.Size = New System.Drawing.Size(196, 214)
        Me.fieldsConfirmSMS.TabIndex = 143
        '
        'txtConfirmSMS
        '
        Me.txtConfirmSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConfirmSMS.Location = New System.Drawing.Point(5, 28)
        Me.txtConfirmSMS.Multiline = True
        Me.txtConfirmSMS.Name = "txtConfirmSMS"
        Me.txtConfirmSMS.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtConfirmSMS.Size = New System.Drawing.Size(602, 189)
        Me.txtConfirmSMS.TabIndex = 141
        '
        'tabReminderMess
        '
        Me.tabReminderMess.Controls.Add(Me.chkActivateReminderVisitorSMS)
        Me.tabReminderMess.Controls.Add(Me.fieldsReminderVisitorSMS)
        Me.tabReminderMess.Controls.Add(Me.txtReminderVisitorSMS)
        Me.tabReminderMess.Location = New System.Drawing.Point(4, 22)
        Me.tabReminderMess.Name = "tabReminderMess"
        Me.tabReminderMess.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReminderMess.Size = New System.Drawing.Size(814, 223)
        Me.tabReminderMess.TabIndex = 1
        Me.tabReminderMess.Text = "Reminder Message"
        Me.tabReminderMess.UseVisualStyleBackColor = True
        '
        'chkActivateReminderVisitorSMS
        '
        Me.chkActivateReminderVisitorSMS.AutoSize = True
        Me.chkActivateReminderVisitorSMS.Location = New System.Drawing.Point(5, 6)
        Me.chkActivateReminderVisitorSMS.Name = "chkActivateReminderVisitorSMS"
        Me.chkActivateReminderVisitorSMS.Size = New System.Drawing.Size(159, 17)
        Me.chkActivateReminderVisitorSMS.TabIndex = 153
        Me.chkActivateReminderVisitorSMS.Text = "Activate Reminder Message"
        Me.chkActivateReminderVisitorSMS.UseVisualStyleBackColor = True
        '
        'fieldsReminderVisitorSMS
        '
        Me.fieldsReminderVisitorSMS.AllowDrop = True
        Me.fieldsReminderVisitorSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsReminderVisitorSMS.Location = New System.Drawing.Point(613, 4)
        Me.fieldsReminderVisitorSMS.Name = "fieldsReminderVisitorSMS"
        TreeNode2.Name = "Node0"
        TreeNode2.Text = "Fields"
        Me.fieldsReminderVisitorSMS.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.fieldsReminderVisitorSMS.Size = New System.Drawing.Size(196, 214)
        Me.fieldsReminderVisitorSMS.TabIndex = 145
        '
        'txtReminderVisitorSMS
        '
        Me.txtReminderVisitorSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReminderVisitorSMS.Location = New System.Drawing.Point(5, 28)
        Me.txtReminderVisitorSMS.Multiline = True
        Me.txtReminderVisitorSMS.Name = "txtReminderVisitorSMS"
        Me.txtReminderVisitorSMS.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtReminderVisitorSMS.Size = New System.Drawing.Size(602, 189)
        Me.txtReminderVisitorSMS.TabIndex = 144
        '
        'tabConfirmHostSMS
        '
        Me.tabConfirmHostSMS.Controls.Add(Me.chkActivateConfirmHostSMS)
        Me.tabConfirmHostSMS.Controls.Add(Me.fieldsConfirmHostSMS)
        Me.tabConfirmHostSMS.Controls.Add(Me.txtConfirmHostSMS)
        Me.tabConfirmHostSMS.Location = New System.Drawing.Point(4, 22)
        Me.tabConfirmHostSMS.Name = "tabConfirmHostSMS"
        Me.tabConfirmHostSMS.Size = New System.Drawing.Size(814, 223)
        Me.tabConfirmHostSMS.TabIndex = 3
        Me.tabConfirmHostSMS.Text = "Confirm Message"
        Me.tabConfirmHostSMS.UseVisualStyleBackColor = True
        '
        'chkActivateConfirmHostSMS
        '
        Me.chkActivateConfirmHostSMS.AutoSize = True
        Me.chkActivateConfirmHostSMS.Location = New System.Drawing.Point(6, 6)
        Me.chkActivateConfirmHostSMS.Name = "chkActivateConfirmHostSMS"
        Me.chkActivateConfirmHostSMS.Size = New System.Drawing.Size(149, 17)
        Me.chkActivateConfirmHostSMS.TabIndex = 155
        Me.chkActivateConfirmHostSMS.Text = "Activate Confirm Message"
        Me.chkActivateConfirmHostSMS.UseVisualStyleBackColor = True
        '
        'fieldsConfirmHostSMS
        '
        Me.fieldsConfirmHostSMS.AllowDrop = True
        Me.fieldsConfirmHostSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsConfirmHostSMS.Location = New System.Drawing.Point(613, 4)
        Me.fieldsConfirmHostSMS.Name = "fieldsConfirmHostSMS"
        TreeNode3.Name = "Node0"
        TreeNode3.Text = "Fields"
        Me.fieldsConfirmHostSMS.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3})
        Me.fieldsConfirmHostSMS.Size = New System.Drawing.Size(196, 214)
        Me.fieldsConfirmHostSMS.TabIndex = 154
        '
        'txtConfirmHostSMS
        '
        Me.txtConfirmHostSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConfirmHostSMS.Location = New System.Drawing.Point(6, 28)
        Me.txtConfirmHostSMS.Multiline = True
        Me.txtConfirmHostSMS.Name = "txtConfirmHostSMS"
        Me.txtConfirmHostSMS.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtConfirmHostSMS.Size = New System.Drawing.Size(601, 189)
        Me.txtConfirmHostSMS.TabIndex = 153
        '
        'tabReminderHostSMS
        '
        Me.tabReminderHostSMS.Controls.Add(Me.chkActivateReminderHostSMS)
        Me.tabReminderHostSMS.Controls.Add(Me.fieldsReminderHostSMS)
        Me.tabReminderHostSMS.Controls.Add(Me.txtReminderHostSMS)
        Me.tabReminderHostSMS.Location = New System.Drawing.Point(4, 22)
        Me.tabReminderHostSMS.Name = "tabReminderHostSMS"
        Me.tabReminderHostSMS.Size = New System.Drawing.Size(814, 223)
        Me.tabReminderHostSMS.TabIndex = 4
        Me.tabReminderHostSMS.Text = "Reminder Message"
        Me.tabReminderHostSMS.UseVisualStyleBackColor = True
        '
        'chkActivateReminderHostSMS
        '
        Me.chkActivateReminderHostSMS.AutoSize = True
        Me.chkActivateReminderHostSMS.Location = New System.Drawing.Point(6, 6)
        Me.chkActivateReminderHostSMS.Name = "chkActivateReminderHostSMS"
        Me.chkActivateReminderHostSMS.Size = New System.Drawing.Size(149, 17)
        Me.chkActivateReminderHostSMS.TabIndex = 155
        Me.chkActivateReminderHostSMS.Text = "Activate Confirm Message"
        Me.chkActivateReminderHostSMS.UseVisualStyleBackColor = True
        '
        'fieldsReminderHostSMS
        '
        Me.fieldsReminderHostSMS.AllowDrop = True
        Me.fieldsReminderHostSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsReminderHostSMS.Location = New System.Drawing.Point(613, 4)
        Me.fieldsReminderHostSMS.Name = "fieldsReminderHostSMS"
        TreeNode4.Name = "Node0"
        TreeNode4.Text = "Fields"
        Me.fieldsReminderHostSMS.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.fieldsReminderHostSMS.Size = New System.Drawing.Size(196, 214)
        Me.fieldsReminderHostSMS.TabIndex = 154
        '
        'txtReminderHostSMS
        '
        Me.txtReminderHostSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReminderHostSMS.Location = New System.Drawing.Point(6, 28)
        Me.txtReminderHostSMS.Multiline = True
        Me.txtReminderHostSMS.Name = "txtReminderHostSMS"
        Me.txtReminderHostSMS.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtReminderHostSMS.Size = New System.Drawing.Size(601, 189)
        Me.txtReminderHostSMS.TabIndex = 153
        '
        'tabVisitorSignOutSMSToVisitor
        '
        Me.tabVisitorSignOutSMSToVisitor.Controls.Add(Me.chkActivateVisitorSignoutSMSToVisitor)
        Me.tabVisitorSignOutSMSToVisitor.Controls.Add(Me.fieldsVisitorSignoutSMSToVisitor)
        Me.tabVisitorSignOutSMSToVisitor.Controls.Add(Me.txtVisitorSignoutSMSToVisitor)
        Me.tabVisitorSignOutSMSToVisitor.Location = New System.Drawing.Point(4, 22)
        Me.tabVisitorSignOutSMSToVisitor.Name = "tabVisitorSignOutSMSToVisitor"
        Me.tabVisitorSignOutSMSToVisitor.Size = New System.Drawing.Size(814, 223)
        Me.tabVisitorSignOutSMSToVisitor.TabIndex = 5
        Me.tabVisitorSignOutSMSToVisitor.Text = "Visitor Signout SMS to Visitor"
        Me.tabVisitorSignOutSMSToVisitor.UseVisualStyleBackColor = True
        '
        'chkActivateVisitorSignoutSMSToVisitor
        '
        Me.chkActivateVisitorSignoutSMSToVisitor.AutoSize = True
        Me.chkActivateVisitorSignoutSMSToVisitor.Location = New System.Drawing.Point(5, 6)
        Me.chkActivateVisitorSignoutSMSToVisitor.Name = "chkActivateVisitorSignoutSMSToVisitor"
        Me.chkActivateVisitorSignoutSMSToVisitor.Size = New System.Drawing.Size(187, 17)
        Me.chkActivateVisitorSignoutSMSToVisitor.TabIndex = 158
        Me.chkActivateVisitorSignoutSMSToVisitor.Text = "Activate Signout Message to Host"
        Me.chkActivateVisitorSignoutSMSToVisitor.UseVisualStyleBackColor = True
        '
        'fieldsVisitorSignoutSMSToVisitor
        '
        Me.fieldsVisitorSignoutSMSToVisitor.AllowDrop = True
        Me.fieldsVisitorSignoutSMSToVisitor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsVisitorSignoutSMSToVisitor.Enabled = False
        Me.fieldsVisitorSignoutSMSToVisitor.Location = New System.Drawing.Point(613, 4)
        Me.fieldsVisitorSignoutSMSToVisitor.Name = "fieldsVisitorSignoutSMSToVisitor"
        TreeNode5.Name = "Node0"
        TreeNode5.Text = "Fields"
        Me.fieldsVisitorSignoutSMSToVisitor.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5})
        Me.fieldsVisitorSignoutSMSToVisitor.Size = New System.Drawing.Size(196, 214)
        Me.fieldsVisitorSignoutSMSToVisitor.TabIndex = 157
        '
        'txtVisitorSignoutSMSToVisitor
        '
        Me.txtVisitorSignoutSMSToVisitor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVisitorSignoutSMSToVisitor.Enabled = False
        Me.txtVisitorSignoutSMSToVisitor.Location = New System.Drawing.Point(5, 28)
        Me.txtVisitorSignoutSMSToVisitor.Multiline = True
        Me.txtVisitorSignoutSMSToVisitor.Name = "txtVisitorSignoutSMSToVisitor"
        Me.txtVisitorSignoutSMSToVisitor.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtVisitorSignoutSMSToVisitor.Size = New System.Drawing.Size(602, 189)
        Me.txtVisitorSignoutSMSToVisitor.TabIndex = 156
        '
        'tabVisitorSignOutSMSToHost
        '
        Me.tabVisitorSignOutSMSToHost.Controls.Add(Me.lblUrlNote)
        Me.tabVisitorSignOutSMSToHost.Controls.Add(Me.chkActivateVisitorSignoutSMSToHost)
        Me.tabVisitorSignOutSMSToHost.Controls.Add(Me.fieldsVisitorSignoutSMSToHost)
        Me.tabVisitorSignOutSMSToHost.Controls.Add(Me.txtVisitorSignoutSMSToHost)
        Me.tabVisitorSignOutSMSToHost.Location = New System.Drawing.Point(4, 22)
        Me.tabVisitorSignOutSMSToHost.Name = "tabVisitorSignOutSMSToHost"
        Me.tabVisitorSignOutSMSToHost.Size = New System.Drawing.Size(814, 223)
        Me.tabVisitorSignOutSMSToHost.TabIndex = 2
        Me.tabVisitorSignOutSMSToHost.Text = "Visitor Signout SMS to Host"
        Me.tabVisitorSignOutSMSToHost.UseVisualStyleBackColor = True
        '
        'lblUrlNote
        '
        Me.lblUrlNote.AutoSize = True
        Me.lblUrlNote.ForeColor = System.Drawing.Color.Red
        Me.lblUrlNote.LinkColor = System.Drawing.Color.Red
        Me.lblUrlNote.Location = New System.Drawing.Point(199, 7)
        Me.lblUrlNote.Name = "lblUrlNote"
        Me.lblUrlNote.Size = New System.Drawing.Size(230, 13)
        Me.lblUrlNote.TabIndex = 156
        Me.lblUrlNote.TabStop = True
        Me.lblUrlNote.Tag = "<domainname>/home/confirmvisitor?visitoccassionUniqueGUID=VisitOccasionUniqueGUI" & _
    "D"
        Me.lblUrlNote.Text = "* Click here to add url (replace <domainname>) "
        '
        'chkActivateVisitorSignoutSMSToHost
        '
        Me.chkActivateVisitorSignoutSMSToHost.AutoSize = True
        Me.chkActivateVisitorSignoutSMSToHost.Location = New System.Drawing.Point(6, 6)
        Me.chkActivateVisitorSignoutSMSToHost.Name = "chkActivateVisitorSignoutSMSToHost"
        Me.chkActivateVisitorSignoutSMSToHost.Size = New System.Drawing.Size(187, 17)
        Me.chkActivateVisitorSignoutSMSToHost.TabIndex = 155
        Me.chkActivateVisitorSignoutSMSToHost.Text = "Activate Signout Message to Host"
        Me.chkActivateVisitorSignoutSMSToHost.UseVisualStyleBackColor = True
        '
        'fieldsVisitorSignoutSMSToHost
        '
        Me.fieldsVisitorSignoutSMSToHost.AllowDrop = True
        Me.fieldsVisitorSignoutSMSToHost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsVisitorSignoutSMSToHost.Location = New System.Drawing.Point(613, 4)
        Me.fieldsVisitorSignoutSMSToHost.Name = "fieldsVisitorSignoutSMSToHost"
        TreeNode6.Name = "Node0"
        TreeNode6.Text = "Fields"
        Me.fieldsVisitorSignoutSMSToHost.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6})
        Me.fieldsVisitorSignoutSMSToHost.Size = New System.Drawing.Size(196, 214)
        Me.fieldsVisitorSignoutSMSToHost.TabIndex = 154
        '
        'txtVisitorSignoutSMSToHost
        '
        Me.txtVisitorSignoutSMSToHost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVisitorSignoutSMSToHost.Location = New System.Drawing.Point(6, 28)
        Me.txtVisitorSignoutSMSToHost.Multiline = True
        Me.txtVisitorSignoutSMSToHost.Name = "txtVisitorSignoutSMSToHost"
        Me.txtVisitorSignoutSMSToHost.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtVisitorSignoutSMSToHost.Size = New System.Drawing.Size(601, 189)
        Me.txtVisitorSignoutSMSToHost.TabIndex = 153
        '
        'tabPreRegisterVisitorCancel
        '
        Me.tabPreRegisterVisitorCancel.Controls.Add(Me.chkActivatePreRegisterCancelVisitor)
        Me.tabPreRegisterVisitorCancel.Controls.Add(Me.fieldsPreRegisterCancelSMSToVisitor)
        Me.tabPreRegisterVisitorCancel.Controls.Add(Me.txtPreRegisterCancelVisitormessagebody)
        Me.tabPreRegisterVisitorCancel.Location = New System.Drawing.Point(4, 22)
        Me.tabPreRegisterVisitorCancel.Name = "tabPreRegisterVisitorCancel"
        Me.tabPreRegisterVisitorCancel.Size = New System.Drawing.Size(814, 223)
        Me.tabPreRegisterVisitorCancel.TabIndex = 6
        Me.tabPreRegisterVisitorCancel.Text = "Pre-Register Cancel Visitor"
        Me.tabPreRegisterVisitorCancel.UseVisualStyleBackColor = True
        '
        'chkActivatePreRegisterCancelVisitor
        '
        Me.chkActivatePreRegisterCancelVisitor.AutoSize = True
        Me.chkActivatePreRegisterCancelVisitor.Location = New System.Drawing.Point(5, 6)
        Me.chkActivatePreRegisterCancelVisitor.Name = "chkActivatePreRegisterCancelVisitor"
        Me.chkActivatePreRegisterCancelVisitor.Size = New System.Drawing.Size(248, 17)
        Me.chkActivatePreRegisterCancelVisitor.TabIndex = 161
        Me.chkActivatePreRegisterCancelVisitor.Text = "Activate Pre-Register cancel message to visitor"
        Me.chkActivatePreRegisterCancelVisitor.UseVisualStyleBackColor = True
        '
        'fieldsPreRegisterCancelSMSToVisitor
        '
        Me.fieldsPreRegisterCancelSMSToVisitor.AllowDrop = True
        Me.fieldsPreRegisterCancelSMSToVisitor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsPreRegisterCancelSMSToVisitor.Enabled = False
        Me.fieldsPreRegisterCancelSMSToVisitor.Location = New System.Drawing.Point(613, 4)
        Me.fieldsPreRegisterCancelSMSToVisitor.Name = "fieldsPreRegisterCancelSMSToVisitor"
        TreeNode7.Name = "Node0"
        TreeNode7.Text = "Fields"
        Me.fieldsPreRegisterCancelSMSToVisitor.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode7})
        Me.fieldsPreRegisterCancelSMSToVisitor.Size = New System.Drawing.Size(196, 214)
        Me.fieldsPreRegisterCancelSMSToVisitor.TabIndex = 160
        '
        'txtPreRegisterCancelVisitormessagebody
        '
        Me.txtPreRegisterCancelVisitormessagebody.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPreRegisterCancelVisitormessagebody.Enabled = False
        Me.txtPreRegisterCancelVisitormessagebody.Location = New System.Drawing.Point(5, 28)
        Me.txtPreRegisterCancelVisitormessagebody.Multiline = True
        Me.txtPreRegisterCancelVisitormessagebody.Name = "txtPreRegisterCancelVisitormessagebody"
        Me.txtPreRegisterCancelVisitormessagebody.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPreRegisterCancelVisitormessagebody.Size = New System.Drawing.Size(602, 189)
        Me.txtPreRegisterCancelVisitormessagebody.TabIndex = 159
        '
        'gboSMTPSettings
        '
        Me.gboSMTPSettings.Controls.Add(Me.txtScope)
        Me.gboSMTPSettings.Controls.Add(Me.lblscope)
        Me.gboSMTPSettings.Controls.Add(Me.chkSMSAnonymous)
        Me.gboSMTPSettings.Controls.Add(Me.lblclientsecret)
        Me.gboSMTPSettings.Controls.Add(Me.chkModernAuthentication)
        Me.gboSMTPSettings.Controls.Add(Me.txtClientSecret)
        Me.gboSMTPSettings.Controls.Add(Me.chkSMSUseSSL)
        Me.gboSMTPSettings.Controls.Add(Me.btnSMSCheckAccount)
        Me.gboSMTPSettings.Controls.Add(Me.txtClientid)
        Me.gboSMTPSettings.Controls.Add(Me.txtSMSPort)
        Me.gboSMTPSettings.Controls.Add(Me.lblclientid)
        Me.gboSMTPSettings.Controls.Add(Me.lblSMSPort)
        Me.gboSMTPSettings.Controls.Add(Me.txtTenantid)
        Me.gboSMTPSettings.Controls.Add(Me.txtSMSPassword)
        Me.gboSMTPSettings.Controls.Add(Me.lbltenantid)
        Me.gboSMTPSettings.Controls.Add(Me.txtSMSUserName)
        Me.gboSMTPSettings.Controls.Add(Me.chkSMSAutentisering)
        Me.gboSMTPSettings.Controls.Add(Me.lnkSMSInformation)
        Me.gboSMTPSettings.Controls.Add(Me.txtSMSsmtpserver)
        Me.gboSMTPSettings.Controls.Add(Me.lblSMSSmtpServer)
        Me.gboSMTPSettings.Controls.Add(Me.lblSMSPassword)
        Me.gboSMTPSettings.Controls.Add(Me.lblSMSUserName)
        Me.gboSMTPSettings.Location = New System.Drawing.Point(4, 3)
        Me.gboSMTPSettings.Name = "gboSMTPSettings"
        Me.gboSMTPSettings.Size = New System.Drawing.Size(829, 110)
        Me.gboSMTPSettings.TabIndex = 150
        Me.gboSMTPSettings.TabStop = False
        '
        'txtScope
        '
        Me.txtScope.Enabled = False
        Me.txtScope.Location = New System.Drawing.Point(668, 58)
        Me.txtScope.Name = "txtScope"
        Me.txtScope.Size = New System.Drawing.Size(155, 20)
        Me.txtScope.TabIndex = 5
        '
        'lblscope
        '
        Me.lblscope.AutoSize = True
        Me.lblscope.Location = New System.Drawing.Point(608, 61)
        Me.lblscope.Name = "lblscope"
        Me.lblscope.Size = New System.Drawing.Size(38, 13)
        Me.lblscope.TabIndex = 7
        Me.lblscope.Text = "Scope"
        '
        'chkSMSAnonymous
        '
        Me.chkSMSAnonymous.AutoSize = True
        Me.chkSMSAnonymous.Location = New System.Drawing.Point(132, 50)
        Me.chkSMSAnonymous.Name = "chkSMSAnonymous"
        Me.chkSMSAnonymous.Size = New System.Drawing.Size(84, 17)
        Me.chkSMSAnonymous.TabIndex = 55
        Me.chkSMSAnonymous.Text = "Anonymous "
        Me.chkSMSAnonymous.UseVisualStyleBackColor = True
        '
        'lblclientsecret
        '
        Me.lblclientsecret.AutoSize = True
        Me.lblclientsecret.Location = New System.Drawing.Point(595, 33)
        Me.lblclientsecret.Name = "lblclientsecret"
        Me.lblclientsecret.Size = New System.Drawing.Size(68, 13)
        Me.lblclientsecret.TabIndex = 6
        Me.lblclientsecret.Text = "Secret Value"
        '
        'chkModernAuthentication
        '
        Me.chkModernAuthentication.AutoSize = True
        Me.chkModernAuthentication.Location = New System.Drawing.Point(366, 7)
        Me.chkModernAuthentication.Name = "chkModernAuthentication"
        Me.chkModernAuthentication.Size = New System.Drawing.Size(182, 17)
        Me.chkModernAuthentication.TabIndex = 104
        Me.chkModernAuthentication.Text = "Modern Authentication/Oauth2.0"
        Me.chkModernAuthentication.UseVisualStyleBackColor = True
        '
        'txtClientSecret
        '
        Me.txtClientSecret.Enabled = False
        Me.txtClientSecret.Location = New System.Drawing.Point(669, 29)
        Me.txtClientSecret.Name = "txtClientSecret"
        Me.txtClientSecret.Size = New System.Drawing.Size(154, 20)
        Me.txtClientSecret.TabIndex = 4
        '
        'chkSMSUseSSL
        '
        Me.chkSMSUseSSL.AutoSize = True
        Me.chkSMSUseSSL.Location = New System.Drawing.Point(244, 50)
        Me.chkSMSUseSSL.Name = "chkSMSUseSSL"
        Me.chkSMSUseSSL.Size = New System.Drawing.Size(93, 17)
        Me.chkSMSUseSSL.TabIndex = 56
        Me.chkSMSUseSSL.Text = "Use SSL/TLS"
        Me.chkSMSUseSSL.UseVisualStyleBackColor = True
        '
        'btnSMSCheckAccount
        '
        Me.btnSMSCheckAccount.Location = New System.Drawing.Point(364, 84)
        Me.btnSMSCheckAccount.Name = "btnSMSCheckAccount"
        Me.btnSMSCheckAccount.Size = New System.Drawing.Size(143, 23)
        Me.btnSMSCheckAccount.TabIndex = 59
        Me.btnSMSCheckAccount.Text = "Check account settings"
        Me.btnSMSCheckAccount.UseVisualStyleBackColor = True
        '
        'txtClientid
        '
        Me.txtClientid.Enabled = False
        Me.txtClientid.Location = New System.Drawing.Point(424, 58)
        Me.txtClientid.Name = "txtClientid"
        Me.txtClientid.Size = New System.Drawing.Size(165, 20)
        Me.txtClientid.TabIndex = 3
        '
        'txtSMSPort
        '
        Me.txtSMSPort.Location = New System.Drawing.Point(244, 26)
        Me.txtSMSPort.Name = "txtSMSPort"
        Me.txtSMSPort.Size = New System.Drawing.Size(45, 20)
        Me.txtSMSPort.TabIndex = 52
        Me.txtSMSPort.Text = "25"
        '
        'lblclientid
        '
        Me.lblclientid.AutoSize = True
        Me.lblclientid.Location = New System.Drawing.Point(371, 61)
        Me.lblclientid.Name = "lblclientid"
        Me.lblclientid.Size = New System.Drawing.Size(40, 13)
        Me.lblclientid.TabIndex = 2
        Me.lblclientid.Text = "App ID"
        '
        'lblSMSPort
        '
        Me.lblSMSPort.AutoSize = True
        Me.lblSMSPort.Location = New System.Drawing.Point(241, 10)
        Me.lblSMSPort.Name = "lblSMSPort"
        Me.lblSMSPort.Size = New System.Drawing.Size(29, 13)
        Me.lblSMSPort.TabIndex = 74
        Me.lblSMSPort.Text = "Port:"
        '
        'txtTenantid
        '
        Me.txtTenantid.Enabled = False
        Me.txtTenantid.Location = New System.Drawing.Point(424, 30)
        Me.txtTenantid.Name = "txtTenantid"
        Me.txtTenantid.Size = New System.Drawing.Size(165, 20)
        Me.txtTenantid.TabIndex = 1
        '
        'txtSMSPassword
        '
        Me.txtSMSPassword.Location = New System.Drawing.Point(244, 86)
        Me.txtSMSPassword.Name = "txtSMSPassword"
        Me.txtSMSPassword.Size = New System.Drawing.Size(104, 20)
        Me.txtSMSPassword.TabIndex = 58
        Me.txtSMSPassword.UseSystemPasswordChar = True
        '
        'lbltenantid
        '
        Me.lbltenantid.AutoSize = True
        Me.lbltenantid.Location = New System.Drawing.Point(363, 33)
        Me.lbltenantid.Name = "lbltenantid"
        Me.lbltenantid.Size = New System.Drawing.Size(44, 13)
        Me.lbltenantid.TabIndex = 0
        Me.lbltenantid.Text = "Tenant "
        '
        'txtSMSUserName
        '
        Me.txtSMSUserName.Location = New System.Drawing.Point(24, 86)
        Me.txtSMSUserName.Name = "txtSMSUserName"
        Me.txtSMSUserName.Size = New System.Drawing.Size(185, 20)
        Me.txtSMSUserName.TabIndex = 57
        '
        'chkSMSAutentisering
        '
        Me.chkSMSAutentisering.AutoSize = True
        Me.chkSMSAutentisering.Location = New System.Drawing.Point(8, 50)
        Me.chkSMSAutentisering.Name = "chkSMSAutentisering"
        Me.chkSMSAutentisering.Size = New System.Drawing.Size(90, 17)
        Me.chkSMSAutentisering.TabIndex = 54
        Me.chkSMSAutentisering.Text = "Autentisering "
        Me.chkSMSAutentisering.UseVisualStyleBackColor = True
        '
        'lnkSMSInformation
        '
        Me.lnkSMSInformation.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkSMSInformation.AutoSize = True
        Me.lnkSMSInformation.BackColor = System.Drawing.Color.Transparent
        Me.lnkSMSInformation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSMSInformation.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSMSInformation.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSMSInformation.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkSMSInformation.Location = New System.Drawing.Point(296, 29)
        Me.lnkSMSInformation.Name = "lnkSMSInformation"
        Me.lnkSMSInformation.Size = New System.Drawing.Size(61, 17)
        Me.lnkSMSInformation.TabIndex = 53
        Me.lnkSMSInformation.TabStop = True
        Me.lnkSMSInformation.Text = "Information"
        Me.lnkSMSInformation.UseCompatibleTextRendering = True
        '
        'txtSMSsmtpserver
        '
        Me.txtSMSsmtpserver.Location = New System.Drawing.Point(6, 26)
        Me.txtSMSsmtpserver.Name = "txtSMSsmtpserver"
        Me.txtSMSsmtpserver.Size = New System.Drawing.Size(203, 20)
        Me.txtSMSsmtpserver.TabIndex = 51
        '
        'lblSMSSmtpServer
        '
        Me.lblSMSSmtpServer.AutoSize = True
        Me.lblSMSSmtpServer.Location = New System.Drawing.Point(3, 10)
        Me.lblSMSSmtpServer.Name = "lblSMSSmtpServer"
        Me.lblSMSSmtpServer.Size = New System.Drawing.Size(66, 13)
        Me.lblSMSSmtpServer.TabIndex = 66
        Me.lblSMSSmtpServer.Text = "Smtp-server:"
        '
        'lblSMSPassword
        '
        Me.lblSMSPassword.AutoSize = True
        Me.lblSMSPassword.Location = New System.Drawing.Point(241, 71)
        Me.lblSMSPassword.Name = "lblSMSPassword"
        Me.lblSMSPassword.Size = New System.Drawing.Size(56, 13)
        Me.lblSMSPassword.TabIndex = 73
        Me.lblSMSPassword.Text = "Password:"
        '
        'lblSMSUserName
        '
        Me.lblSMSUserName.AutoSize = True
        Me.lblSMSUserName.Location = New System.Drawing.Point(21, 71)
        Me.lblSMSUserName.Name = "lblSMSUserName"
        Me.lblSMSUserName.Size = New System.Drawing.Size(58, 13)
        Me.lblSMSUserName.TabIndex = 72
        Me.lblSMSUserName.Text = "Username:"
        '
        'lblSMSAPIExample
        '
        Me.lblSMSAPIExample.AutoSize = True
        Me.lblSMSAPIExample.Location = New System.Drawing.Point(573, 217)
        Me.lblSMSAPIExample.Name = "lblSMSAPIExample"
        Me.lblSMSAPIExample.Size = New System.Drawing.Size(228, 13)
        Me.lblSMSAPIExample.TabIndex = 147
        Me.lblSMSAPIExample.Text = "(Ex. http://sms.provider.example/API_SendSMS.aspx)"
        Me.lblSMSAPIExample.Visible = False
        '
        'pnlSMSTeknikInfo
        '
        Me.pnlSMSTeknikInfo.Controls.Add(Me.lblSendSMSTeknikPassword)
        Me.pnlSMSTeknikInfo.Controls.Add(Me.txtSendSMSTeknikId)
        Me.pnlSMSTeknikInfo.Controls.Add(Me.lblSendSMSTeknikUsername)
        Me.pnlSMSTeknikInfo.Controls.Add(Me.txtSendSMSTeknikUsername)
        Me.pnlSMSTeknikInfo.Controls.Add(Me.lblSendSMSTeknikId)
        Me.pnlSMSTeknikInfo.Controls.Add(Me.txtSendSMSTeknikPassword)
        Me.pnlSMSTeknikInfo.Location = New System.Drawing.Point(9, 349)
        Me.pnlSMSTeknikInfo.Name = "pnlSMSTeknikInfo"
        Me.pnlSMSTeknikInfo.Size = New System.Drawing.Size(254, 86)
        Me.pnlSMSTeknikInfo.TabIndex = 149
        '
        'lblSendSMSTeknikPassword
        '
        Me.lblSendSMSTeknikPassword.AutoSize = True
        Me.lblSendSMSTeknikPassword.Location = New System.Drawing.Point(129, 43)
        Me.lblSendSMSTeknikPassword.Name = "lblSendSMSTeknikPassword"
        Me.lblSendSMSTeknikPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblSendSMSTeknikPassword.TabIndex = 122
        Me.lblSendSMSTeknikPassword.Text = "Password"
        '
        'txtSendSMSTeknikId
        '
        Me.txtSendSMSTeknikId.Location = New System.Drawing.Point(4, 19)
        Me.txtSendSMSTeknikId.Name = "txtSendSMSTeknikId"
        Me.txtSendSMSTeknikId.Size = New System.Drawing.Size(239, 20)
        Me.txtSendSMSTeknikId.TabIndex = 71
        '
        'lblSendSMSTeknikUsername
        '
        Me.lblSendSMSTeknikUsername.AutoSize = True
        Me.lblSendSMSTeknikUsername.Location = New System.Drawing.Point(4, 43)
        Me.lblSendSMSTeknikUsername.Name = "lblSendSMSTeknikUsername"
        Me.lblSendSMSTeknikUsername.Size = New System.Drawing.Size(55, 13)
        Me.lblSendSMSTeknikUsername.TabIndex = 121
        Me.lblSendSMSTeknikUsername.Text = "Username"
        '
        'txtSendSMSTeknikUsername
        '
        Me.txtSendSMSTeknikUsername.Location = New System.Drawing.Point(4, 62)
        Me.txtSendSMSTeknikUsername.Name = "txtSendSMSTeknikUsername"
        Me.txtSendSMSTeknikUsername.Size = New System.Drawing.Size(114, 20)
        Me.txtSendSMSTeknikUsername.TabIndex = 72
        '
        'lblSendSMSTeknikId
        '
        Me.lblSendSMSTeknikId.AutoSize = True
        Me.lblSendSMSTeknikId.Location = New System.Drawing.Point(4, 4)
        Me.lblSendSMSTeknikId.Name = "lblSendSMSTeknikId"
        Me.lblSendSMSTeknikId.Size = New System.Drawing.Size(16, 13)
        Me.lblSendSMSTeknikId.TabIndex = 120
        Me.lblSendSMSTeknikId.Text = "Id"
        '
        'txtSendSMSTeknikPassword
        '
        Me.txtSendSMSTeknikPassword.Location = New System.Drawing.Point(129, 62)
        Me.txtSendSMSTeknikPassword.Name = "txtSendSMSTeknikPassword"
        Me.txtSendSMSTeknikPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSendSMSTeknikPassword.Size = New System.Drawing.Size(114, 20)
        Me.txtSendSMSTeknikPassword.TabIndex = 73
        '
        'pnlHTTPAPIInfo
        '
        Me.pnlHTTPAPIInfo.Controls.Add(Me.btnhttpRequestEdit)
        Me.pnlHTTPAPIInfo.Controls.Add(Me.txtHTTPProviderName)
        Me.pnlHTTPAPIInfo.Controls.Add(Me.lblHTTPProviderName)
        Me.pnlHTTPAPIInfo.Location = New System.Drawing.Point(459, 239)
        Me.pnlHTTPAPIInfo.Name = "pnlHTTPAPIInfo"
        Me.pnlHTTPAPIInfo.Size = New System.Drawing.Size(351, 51)
        Me.pnlHTTPAPIInfo.TabIndex = 148
        '
        'btnhttpRequestEdit
        '
        Me.btnhttpRequestEdit.Location = New System.Drawing.Point(233, 22)
        Me.btnhttpRequestEdit.Name = "btnhttpRequestEdit"
        Me.btnhttpRequestEdit.Size = New System.Drawing.Size(81, 23)
        Me.btnhttpRequestEdit.TabIndex = 67
        Me.btnhttpRequestEdit.Text = "Edit"
        Me.btnhttpRequestEdit.UseVisualStyleBackColor = True
        '
        'txtHTTPProviderName
        '
        Me.txtHTTPProviderName.Location = New System.Drawing.Point(21, 24)
        Me.txtHTTPProviderName.Name = "txtHTTPProviderName"
        Me.txtHTTPProviderName.ReadOnly = True
        Me.txtHTTPProviderName.Size = New System.Drawing.Size(200, 20)
        Me.txtHTTPProviderName.TabIndex = 66
        '
        'lblHTTPProviderName
        '
        Me.lblHTTPProviderName.AutoSize = True
        Me.lblHTTPProviderName.Location = New System.Drawing.Point(17, 6)
        Me.lblHTTPProviderName.Name = "lblHTTPProviderName"
        Me.lblHTTPProviderName.Size = New System.Drawing.Size(44, 13)
        Me.lblHTTPProviderName.TabIndex = 120
        Me.lblHTTPProviderName.Text = "Name : "
        '
        'rndSendSMSWithSMSTeknik
        '
        Me.rndSendSMSWithSMSTeknik.AutoSize = True
        Me.rndSendSMSWithSMSTeknik.Location = New System.Drawing.Point(9, 325)
        Me.rndSendSMSWithSMSTeknik.Name = "rndSendSMSWithSMSTeknik"
        Me.rndSendSMSWithSMSTeknik.Size = New System.Drawing.Size(260, 17)
        Me.rndSendSMSWithSMSTeknik.TabIndex = 135
        Me.rndSendSMSWithSMSTeknik.Text = "Send with webservice (SMS Teknik provider only)"
        Me.rndSendSMSWithSMSTeknik.UseVisualStyleBackColor = True
        '
        'rndSendSMSWithHTTPAPI
        '
        Me.rndSendSMSWithHTTPAPI.AutoSize = True
        Me.rndSendSMSWithHTTPAPI.Location = New System.Drawing.Point(458, 217)
        Me.rndSendSMSWithHTTPAPI.Name = "rndSendSMSWithHTTPAPI"
        Me.rndSendSMSWithHTTPAPI.Size = New System.Drawing.Size(104, 17)
        Me.rndSendSMSWithHTTPAPI.TabIndex = 130
        Me.rndSendSMSWithHTTPAPI.Text = "Send with http(s)"
        Me.rndSendSMSWithHTTPAPI.UseVisualStyleBackColor = True
        '
        'lblUserDefinedInputAsSubject
        '
        Me.lblUserDefinedInputAsSubject.Location = New System.Drawing.Point(5, 291)
        Me.lblUserDefinedInputAsSubject.Name = "lblUserDefinedInputAsSubject"
        Me.lblUserDefinedInputAsSubject.Size = New System.Drawing.Size(190, 34)
        Me.lblUserDefinedInputAsSubject.TabIndex = 146
        Me.lblUserDefinedInputAsSubject.Text = "Use User defined input as Subject :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Phone No for reply SMS)"
        '
        'cmbUserDefinedValueForSubject
        '
        Me.cmbUserDefinedValueForSubject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserDefinedValueForSubject.FormattingEnabled = True
        Me.cmbUserDefinedValueForSubject.Location = New System.Drawing.Point(246, 291)
        Me.cmbUserDefinedValueForSubject.Name = "cmbUserDefinedValueForSubject"
        Me.cmbUserDefinedValueForSubject.Size = New System.Drawing.Size(203, 21)
        Me.cmbUserDefinedValueForSubject.TabIndex = 134
        '
        'chkUserDefinedAsSubject
        '
        Me.chkUserDefinedAsSubject.AutoSize = True
        Me.chkUserDefinedAsSubject.Location = New System.Drawing.Point(196, 291)
        Me.chkUserDefinedAsSubject.Name = "chkUserDefinedAsSubject"
        Me.chkUserDefinedAsSubject.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUserDefinedAsSubject.Size = New System.Drawing.Size(15, 14)
        Me.chkUserDefinedAsSubject.TabIndex = 133
        Me.chkUserDefinedAsSubject.UseVisualStyleBackColor = True
        '
        'txtSMSFrom
        '
        Me.txtSMSFrom.Location = New System.Drawing.Point(8, 189)
        Me.txtSMSFrom.Name = "txtSMSFrom"
        Me.txtSMSFrom.Size = New System.Drawing.Size(203, 20)
        Me.txtSMSFrom.TabIndex = 127
        '
        'txtSMSAccount
        '
        Me.txtSMSAccount.Location = New System.Drawing.Point(8, 263)
        Me.txtSMSAccount.Name = "txtSMSAccount"
        Me.txtSMSAccount.Size = New System.Drawing.Size(203, 20)
        Me.txtSMSAccount.TabIndex = 131
        '
        'txtSMSDomainAccont
        '
        Me.txtSMSDomainAccont.Location = New System.Drawing.Point(246, 263)
        Me.txtSMSDomainAccont.Name = "txtSMSDomainAccont"
        Me.txtSMSDomainAccont.Size = New System.Drawing.Size(203, 20)
        Me.txtSMSDomainAccont.TabIndex = 132
        '
        'lblSMSDomainAccountInfo
        '
        Me.lblSMSDomainAccountInfo.AutoSize = True
        Me.lblSMSDomainAccountInfo.Location = New System.Drawing.Point(261, 245)
        Me.lblSMSDomainAccountInfo.Name = "lblSMSDomainAccountInfo"
        Me.lblSMSDomainAccountInfo.Size = New System.Drawing.Size(97, 13)
        Me.lblSMSDomainAccountInfo.TabIndex = 145
        Me.lblSMSDomainAccountInfo.Text = "Ex. "" supplier.com"""
        '
        'lblEmailSMSAccountInfo
        '
        Me.lblEmailSMSAccountInfo.AutoSize = True
        Me.lblEmailSMSAccountInfo.Location = New System.Drawing.Point(23, 245)
        Me.lblEmailSMSAccountInfo.Name = "lblEmailSMSAccountInfo"
        Me.lblEmailSMSAccountInfo.Size = New System.Drawing.Size(144, 13)
        Me.lblEmailSMSAccountInfo.TabIndex = 144
        Me.lblEmailSMSAccountInfo.Text = "Ex. ""account@supplier.com"""
        '
        'rndSMSDomainAccount
        '
        Me.rndSMSDomainAccount.AutoSize = True
        Me.rndSMSDomainAccount.Location = New System.Drawing.Point(246, 217)
        Me.rndSMSDomainAccount.Name = "rndSMSDomainAccount"
        Me.rndSMSDomainAccount.Size = New System.Drawing.Size(152, 17)
        Me.rndSMSDomainAccount.TabIndex = 129
        Me.rndSMSDomainAccount.Text = "Your email provider domain"
        Me.rndSMSDomainAccount.UseVisualStyleBackColor = True
        '
        'rndEmailSMSAccount
        '
        Me.rndEmailSMSAccount.AutoSize = True
        Me.rndEmailSMSAccount.Checked = True
        Me.rndEmailSMSAccount.Location = New System.Drawing.Point(8, 217)
        Me.rndEmailSMSAccount.Name = "rndEmailSMSAccount"
        Me.rndEmailSMSAccount.Size = New System.Drawing.Size(214, 17)
        Me.rndEmailSMSAccount.TabIndex = 128
        Me.rndEmailSMSAccount.TabStop = True
        Me.rndEmailSMSAccount.Text = "E-mail to SMS account with the provider"
        Me.rndEmailSMSAccount.UseVisualStyleBackColor = True
        '
        'txtSMSSubject
        '
        Me.txtSMSSubject.Location = New System.Drawing.Point(8, 455)
        Me.txtSMSSubject.Name = "txtSMSSubject"
        Me.txtSMSSubject.Size = New System.Drawing.Size(342, 20)
        Me.txtSMSSubject.TabIndex = 136
        '
        'lblSMSSubject
        '
        Me.lblSMSSubject.AutoSize = True
        Me.lblSMSSubject.Location = New System.Drawing.Point(5, 437)
        Me.lblSMSSubject.Name = "lblSMSSubject"
        Me.lblSMSSubject.Size = New System.Drawing.Size(46, 13)
        Me.lblSMSSubject.TabIndex = 143
        Me.lblSMSSubject.Text = "Subject:"
        '
        'gboSMSService
        '
        Me.gboSMSService.Controls.Add(Me.rdbCellPhone)
        Me.gboSMSService.Controls.Add(Me.rdbPhone)
        Me.gboSMSService.Location = New System.Drawing.Point(8, 116)
        Me.gboSMSService.Name = "gboSMSService"
        Me.gboSMSService.Size = New System.Drawing.Size(342, 37)
        Me.gboSMSService.TabIndex = 142
        Me.gboSMSService.TabStop = False
        Me.gboSMSService.Text = "Use of SMS service"
        '
        'rdbCellPhone
        '
        Me.rdbCellPhone.AutoSize = True
        Me.rdbCellPhone.Location = New System.Drawing.Point(146, 16)
        Me.rdbCellPhone.Name = "rdbCellPhone"
        Me.rdbCellPhone.Size = New System.Drawing.Size(110, 17)
        Me.rdbCellPhone.TabIndex = 88
        Me.rdbCellPhone.Text = "Cellphone number"
        Me.rdbCellPhone.UseVisualStyleBackColor = True
        '
        'rdbPhone
        '
        Me.rdbPhone.AutoSize = True
        Me.rdbPhone.Checked = True
        Me.rdbPhone.Location = New System.Drawing.Point(18, 16)
        Me.rdbPhone.Name = "rdbPhone"
        Me.rdbPhone.Size = New System.Drawing.Size(114, 17)
        Me.rdbPhone.TabIndex = 87
        Me.rdbPhone.TabStop = True
        Me.rdbPhone.Text = "Telephone number"
        Me.rdbPhone.UseVisualStyleBackColor = True
        '
        'lblSMSFromInfo
        '
        Me.lblSMSFromInfo.AutoSize = True
        Me.lblSMSFromInfo.Location = New System.Drawing.Point(5, 175)
        Me.lblSMSFromInfo.Name = "lblSMSFromInfo"
        Me.lblSMSFromInfo.Size = New System.Drawing.Size(146, 13)
        Me.lblSMSFromInfo.TabIndex = 141
        Me.lblSMSFromInfo.Text = "Ex. ""noreply@company.com"""
        '
        'lblSMSFrom
        '
        Me.lblSMSFrom.AutoSize = True
        Me.lblSMSFrom.Location = New System.Drawing.Point(5, 160)
        Me.lblSMSFrom.Name = "lblSMSFrom"
        Me.lblSMSFrom.Size = New System.Drawing.Size(44, 13)
        Me.lblSMSFrom.TabIndex = 139
        Me.lblSMSFrom.Text = "Sender:"
        '
        'SMSMessagingControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlSMS)
        Me.Controls.Add(Me.pnlSMSHeader)
        Me.Name = "SMSMessagingControl"
        Me.Size = New System.Drawing.Size(836, 828)
        Me.pnlSMSHeader.ResumeLayout(False)
        Me.pnlSMSHeader.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSMS.ResumeLayout(False)
        Me.pnlSMS.PerformLayout()
        Me.TabComfirmMessage.ResumeLayout(False)
        Me.tabConfirmMess.ResumeLayout(False)
        Me.tabConfirmMess.PerformLayout()
        Me.tabReminderMess.ResumeLayout(False)
        Me.tabReminderMess.PerformLayout()
        Me.tabConfirmHostSMS.ResumeLayout(False)
        Me.tabConfirmHostSMS.PerformLayout()
        Me.tabReminderHostSMS.ResumeLayout(False)
        Me.tabReminderHostSMS.PerformLayout()
        Me.tabVisitorSignOutSMSToVisitor.ResumeLayout(False)
        Me.tabVisitorSignOutSMSToVisitor.PerformLayout()
        Me.tabVisitorSignOutSMSToHost.ResumeLayout(False)
        Me.tabVisitorSignOutSMSToHost.PerformLayout()
        Me.tabPreRegisterVisitorCancel.ResumeLayout(False)
        Me.tabPreRegisterVisitorCancel.PerformLayout()
        Me.gboSMTPSettings.ResumeLayout(False)
        Me.gboSMTPSettings.PerformLayout()
        Me.pnlSMSTeknikInfo.ResumeLayout(False)
        Me.pnlSMSTeknikInfo.PerformLayout()
        Me.pnlHTTPAPIInfo.ResumeLayout(False)
        Me.pnlHTTPAPIInfo.PerformLayout()
        Me.gboSMSService.ResumeLayout(False)
        Me.gboSMSService.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSMSHeader As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkSMSEnable As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSMS As System.Windows.Forms.Panel
    Friend WithEvents gboSMTPSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkSMSAnonymous As System.Windows.Forms.CheckBox
    Friend WithEvents chkSMSUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents btnSMSCheckAccount As System.Windows.Forms.Button
    Friend WithEvents txtSMSPort As System.Windows.Forms.TextBox
    Friend WithEvents lblSMSPort As System.Windows.Forms.Label
    Friend WithEvents txtSMSPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSMSUserName As System.Windows.Forms.TextBox
    Friend WithEvents chkSMSAutentisering As System.Windows.Forms.CheckBox
    Friend WithEvents lnkSMSInformation As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSMSsmtpserver As System.Windows.Forms.TextBox
    Friend WithEvents lblSMSSmtpServer As System.Windows.Forms.Label
    Friend WithEvents lblSMSPassword As System.Windows.Forms.Label
    Friend WithEvents lblSMSUserName As System.Windows.Forms.Label
    Friend WithEvents lblSMSAPIExample As System.Windows.Forms.Label
    Friend WithEvents pnlSMSTeknikInfo As System.Windows.Forms.Panel
    Friend WithEvents lblSendSMSTeknikPassword As System.Windows.Forms.Label
    Friend WithEvents txtSendSMSTeknikId As System.Windows.Forms.TextBox
    Friend WithEvents lblSendSMSTeknikUsername As System.Windows.Forms.Label
    Friend WithEvents txtSendSMSTeknikUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblSendSMSTeknikId As System.Windows.Forms.Label
    Friend WithEvents txtSendSMSTeknikPassword As System.Windows.Forms.TextBox
    Friend WithEvents pnlHTTPAPIInfo As System.Windows.Forms.Panel
    Friend WithEvents btnhttpRequestEdit As System.Windows.Forms.Button
    Friend WithEvents txtHTTPProviderName As System.Windows.Forms.TextBox
    Friend WithEvents lblHTTPProviderName As System.Windows.Forms.Label
    Friend WithEvents rndSendSMSWithSMSTeknik As System.Windows.Forms.RadioButton
    Friend WithEvents rndSendSMSWithHTTPAPI As System.Windows.Forms.RadioButton
    Friend WithEvents lblUserDefinedInputAsSubject As System.Windows.Forms.Label
    Friend WithEvents cmbUserDefinedValueForSubject As System.Windows.Forms.ComboBox
    Friend WithEvents chkUserDefinedAsSubject As System.Windows.Forms.CheckBox
    Friend WithEvents txtSMSFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtSMSAccount As System.Windows.Forms.TextBox
    Friend WithEvents txtSMSDomainAccont As System.Windows.Forms.TextBox
    Friend WithEvents lblSMSDomainAccountInfo As System.Windows.Forms.Label
    Friend WithEvents lblEmailSMSAccountInfo As System.Windows.Forms.Label
    Friend WithEvents rndSMSDomainAccount As System.Windows.Forms.RadioButton
    Friend WithEvents rndEmailSMSAccount As System.Windows.Forms.RadioButton
    Friend WithEvents txtSMSSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblSMSSubject As System.Windows.Forms.Label
    Friend WithEvents gboSMSService As System.Windows.Forms.GroupBox
    Friend WithEvents rdbCellPhone As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPhone As System.Windows.Forms.RadioButton
    Friend WithEvents lblSMSFromInfo As System.Windows.Forms.Label
    Friend WithEvents lblSMSFrom As System.Windows.Forms.Label
    Friend WithEvents TabComfirmMessage As System.Windows.Forms.TabControl
    Friend WithEvents tabConfirmMess As System.Windows.Forms.TabPage
    Friend WithEvents fieldsConfirmSMS As System.Windows.Forms.TreeView
    Friend WithEvents txtConfirmSMS As System.Windows.Forms.TextBox
    Friend WithEvents tabReminderMess As System.Windows.Forms.TabPage
    Friend WithEvents fieldsReminderVisitorSMS As System.Windows.Forms.TreeView
    Friend WithEvents txtReminderVisitorSMS As System.Windows.Forms.TextBox
    Friend WithEvents chkActivateReminderVisitorSMS As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateConfirmVisitorSMS As System.Windows.Forms.CheckBox
    Friend WithEvents tabConfirmHostSMS As System.Windows.Forms.TabPage
    Friend WithEvents tabReminderHostSMS As System.Windows.Forms.TabPage
    Friend WithEvents tabVisitorSignOutSMSToHost As System.Windows.Forms.TabPage
    Friend WithEvents chkActivateConfirmHostSMS As System.Windows.Forms.CheckBox
    Friend WithEvents fieldsConfirmHostSMS As System.Windows.Forms.TreeView
    Friend WithEvents txtConfirmHostSMS As System.Windows.Forms.TextBox
    Friend WithEvents chkActivateReminderHostSMS As System.Windows.Forms.CheckBox
    Friend WithEvents fieldsReminderHostSMS As System.Windows.Forms.TreeView
    Friend WithEvents txtReminderHostSMS As System.Windows.Forms.TextBox
    Friend WithEvents chkActivateVisitorSignoutSMSToHost As System.Windows.Forms.CheckBox
    Friend WithEvents fieldsVisitorSignoutSMSToHost As System.Windows.Forms.TreeView
    Friend WithEvents txtVisitorSignoutSMSToHost As System.Windows.Forms.TextBox
    Friend WithEvents tabVisitorSignOutSMSToVisitor As System.Windows.Forms.TabPage
    Friend WithEvents chkActivateVisitorSignoutSMSToVisitor As System.Windows.Forms.CheckBox
    Friend WithEvents fieldsVisitorSignoutSMSToVisitor As System.Windows.Forms.TreeView
    Friend WithEvents txtVisitorSignoutSMSToVisitor As System.Windows.Forms.TextBox
    Friend WithEvents tabPreRegisterVisitorCancel As System.Windows.Forms.TabPage
    Friend WithEvents chkActivatePreRegisterCancelVisitor As System.Windows.Forms.CheckBox
    Friend WithEvents fieldsPreRegisterCancelSMSToVisitor As System.Windows.Forms.TreeView
    Friend WithEvents txtPreRegisterCancelVisitormessagebody As System.Windows.Forms.TextBox
    Friend WithEvents lblUrlNote As System.Windows.Forms.LinkLabel
    Friend WithEvents chkModernAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents lblscope As System.Windows.Forms.Label
    Friend WithEvents lblclientsecret As System.Windows.Forms.Label
    Friend WithEvents txtScope As System.Windows.Forms.TextBox
    Friend WithEvents txtClientSecret As System.Windows.Forms.TextBox
    Friend WithEvents txtClientid As System.Windows.Forms.TextBox
    Friend WithEvents lblclientid As System.Windows.Forms.Label
    Friend WithEvents txtTenantid As System.Windows.Forms.TextBox
    Friend WithEvents lbltenantid As System.Windows.Forms.Label
End Class
