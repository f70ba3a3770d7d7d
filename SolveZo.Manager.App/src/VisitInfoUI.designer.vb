Partial Class VisitInfoUI
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisitInfoUI))
        Me.lblTop = New System.Windows.Forms.Label
        Me.lnkPrintBadge = New System.Windows.Forms.LinkLabel
        Me.lblHost = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblVisitor = New System.Windows.Forms.Label
        Me.lnkCheckOut = New System.Windows.Forms.LinkLabel
        Me.pnlInfoContainer = New System.Windows.Forms.Panel
        Me.pnlInfoVisitor = New System.Windows.Forms.Panel
        Me.chkHideVisitor = New System.Windows.Forms.CheckBox
        Me.txtVisitorCompany = New System.Windows.Forms.TextBox
        Me.txtVisitorName = New System.Windows.Forms.TextBox
        Me.chkCompanyName = New System.Windows.Forms.CheckBox
        Me.chkVisitorName = New System.Windows.Forms.CheckBox
        Me.pnlInfoHost = New System.Windows.Forms.Panel
        Me.lblHostEmail = New System.Windows.Forms.Label
        Me.chkHostTelephone = New System.Windows.Forms.CheckBox
        Me.txtHostEmail = New System.Windows.Forms.TextBox
        Me.lblHostTelephone = New System.Windows.Forms.Label
        Me.chkHostEmail = New System.Windows.Forms.CheckBox
        Me.lblHostLocation = New System.Windows.Forms.Label
        Me.lblHostcellphone = New System.Windows.Forms.Label
        Me.txtHostCellphone = New System.Windows.Forms.TextBox
        Me.txtHostTelephone = New System.Windows.Forms.TextBox
        Me.chkHostCellPhone = New System.Windows.Forms.CheckBox
        Me.lblHostDepartment = New System.Windows.Forms.Label
        Me.txtHostName = New SolveZo.Common.HostNameTextbox
        Me.txtHostLocation = New System.Windows.Forms.TextBox
        Me.txtHostDepartment = New System.Windows.Forms.TextBox
        Me.chkHostLocation = New System.Windows.Forms.CheckBox
        Me.chkHostDepartment = New System.Windows.Forms.CheckBox
        Me.chkHostName = New System.Windows.Forms.CheckBox
        Me.lblTimeIn = New System.Windows.Forms.Label
        Me.dtpNewTime = New System.Windows.Forms.DateTimePicker
        Me.dtpNewDate = New System.Windows.Forms.DateTimePicker
        Me.chkNewDateAndTime = New System.Windows.Forms.CheckBox
        Me.lblNewTime = New System.Windows.Forms.Label
        Me.pnlLinks = New System.Windows.Forms.Panel
        Me.chkLoginVisitor = New System.Windows.Forms.CheckBox
        Me.chkLogoutVisitor = New System.Windows.Forms.CheckBox
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.lblSourceOut = New System.Windows.Forms.Label
        Me.lblSourceOutName = New System.Windows.Forms.Label
        Me.lblSourceOutComputer = New System.Windows.Forms.Label
        Me.lblSourceOutTime = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSourceIn = New System.Windows.Forms.Label
        Me.lblSourceInName = New System.Windows.Forms.Label
        Me.lblSourceInComputer = New System.Windows.Forms.Label
        Me.lblSourceInTime = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.pnlValidTo = New System.Windows.Forms.Panel
        Me.lblValidTo = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblValidTime = New System.Windows.Forms.Label
        Me.lblLoginTo = New System.Windows.Forms.Label
        Me.chkMaxEndDate = New System.Windows.Forms.CheckBox
        Me.lblLogIn = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblTimeOutt = New System.Windows.Forms.Label
        Me.dtpCreateTime = New System.Windows.Forms.DateTimePicker
        Me.dtpCreateDate = New System.Windows.Forms.DateTimePicker
        Me.ChkCreateDateTime = New System.Windows.Forms.CheckBox
        Me.lblNewCreateDate = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lnkShowDetails = New System.Windows.Forms.LinkLabel
        Me.lblUdfC = New System.Windows.Forms.Label
        Me.lblUdfB = New System.Windows.Forms.Label
        Me.chkUDFDataListValue1 = New System.Windows.Forms.CheckBox
        Me.chkUDFDataTextValue2 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkUDFDataTextValue1 = New System.Windows.Forms.CheckBox
        Me.lblUdfA = New System.Windows.Forms.Label
        Me.lblUDFInfo = New System.Windows.Forms.Label
        Me.pnlInfoUDF = New System.Windows.Forms.Panel
        Me.udfValueF = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueE = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueD = New SolveZo.Common.UserDefinedFieldControl
        Me.lblUdfF = New System.Windows.Forms.Label
        Me.lblUdfE = New System.Windows.Forms.Label
        Me.lblUdfD = New System.Windows.Forms.Label
        Me.chkUDFDataListValue3 = New System.Windows.Forms.CheckBox
        Me.chkUDFDataListValue2 = New System.Windows.Forms.CheckBox
        Me.chkUDFDataTextValue3 = New System.Windows.Forms.CheckBox
        Me.udfValueA = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueC = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueB = New SolveZo.Common.UserDefinedFieldControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkPrintwifiBadge = New System.Windows.Forms.CheckBox
        Me.chkPrintVisitorBadge = New System.Windows.Forms.CheckBox
        Me.chkPrintParkingBadge = New System.Windows.Forms.CheckBox
        Me.pnlPrintSetting = New Alnovik.ApplicationFramework.VisualPanel
        Me.cmbBadge = New System.Windows.Forms.ComboBox
        Me.lblBadge = New System.Windows.Forms.Label
        Me.pnlpicSignature = New System.Windows.Forms.Panel
        Me.lblGroupName = New System.Windows.Forms.Label
        Me.txtGroupname = New SolveZo.Common.HostNameTextbox
        Me.ChkGroupname = New System.Windows.Forms.CheckBox
        Me.picSignature = New System.Windows.Forms.PictureBox
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.lnkEditVisitorDetail = New System.Windows.Forms.LinkLabel
        Me.pnlSurveyHistory = New System.Windows.Forms.Panel
        Me.lblSurveName = New System.Windows.Forms.Label
        Me.lnkSurveyHistory = New System.Windows.Forms.LinkLabel
        Me.chkLocation = New System.Windows.Forms.CheckBox
        Me.btnSave = New Alnovik.ApplicationFramework.VisualButton
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.VisitorSurveyHistoryControl1 = New SolveZo.Manager.App.VisitorSurveyHistoryControl
        Me.imgVisitor = New SolveZo.Manager.App.ImageBox
        Me.pnlInfoContainer.SuspendLayout()
        Me.pnlInfoVisitor.SuspendLayout()
        Me.pnlInfoHost.SuspendLayout()
        Me.pnlLinks.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.pnlValidTo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlInfoUDF.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlPrintSetting.SuspendLayout()
        Me.pnlpicSignature.SuspendLayout()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSurveyHistory.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTop
        '
        Me.lblTop.BackColor = System.Drawing.Color.LightBlue
        Me.lblTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTop.Location = New System.Drawing.Point(0, 0)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(1076, 10)
        Me.lblTop.TabIndex = 0
        '
        'lnkPrintBadge
        '
        Me.lnkPrintBadge.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkPrintBadge.AutoSize = True
        Me.lnkPrintBadge.BackColor = System.Drawing.Color.Transparent
        Me.lnkPrintBadge.Image = CType(resources.GetObject("lnkPrintBadge.Image"), System.Drawing.Image)
        Me.lnkPrintBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkPrintBadge.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkPrintBadge.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkPrintBadge.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkPrintBadge.Location = New System.Drawing.Point(119, 5)
        Me.lnkPrintBadge.Name = "lnkPrintBadge"
        Me.lnkPrintBadge.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkPrintBadge.Size = New System.Drawing.Size(131, 17)
        Me.lnkPrintBadge.TabIndex = 28
        Me.lnkPrintBadge.TabStop = True
        Me.lnkPrintBadge.Text = "Skriv ut besöksbricka"
        Me.lnkPrintBadge.UseCompatibleTextRendering = True
        Me.lnkPrintBadge.Visible = False
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblHost.Location = New System.Drawing.Point(13, 3)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(29, 13)
        Me.lblHost.TabIndex = 29
        Me.lblHost.Text = "Värd"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label1.Location = New System.Drawing.Point(27, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(213, 1)
        Me.Label1.TabIndex = 33
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label2.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label2.Location = New System.Drawing.Point(27, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 1)
        Me.Label2.TabIndex = 35
        '
        'lblVisitor
        '
        Me.lblVisitor.AutoSize = True
        Me.lblVisitor.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblVisitor.Location = New System.Drawing.Point(13, 6)
        Me.lblVisitor.Name = "lblVisitor"
        Me.lblVisitor.Size = New System.Drawing.Size(52, 13)
        Me.lblVisitor.TabIndex = 34
        Me.lblVisitor.Text = "Besökare"
        '
        'lnkCheckOut
        '
        Me.lnkCheckOut.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkCheckOut.AutoSize = True
        Me.lnkCheckOut.BackColor = System.Drawing.Color.Transparent
        Me.lnkCheckOut.Image = My.Resources.Resources.user_remove_16
        Me.lnkCheckOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkCheckOut.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkCheckOut.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCheckOut.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkCheckOut.Location = New System.Drawing.Point(120, 24)
        Me.lnkCheckOut.Name = "lnkCheckOut"
        Me.lnkCheckOut.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkCheckOut.Size = New System.Drawing.Size(118, 17)
        Me.lnkCheckOut.TabIndex = 40
        Me.lnkCheckOut.TabStop = True
        Me.lnkCheckOut.Text = "Logga ut besökare"
        Me.lnkCheckOut.UseCompatibleTextRendering = True
        Me.lnkCheckOut.Visible = False
        '
        'pnlInfoContainer
        '
        Me.pnlInfoContainer.Controls.Add(Me.pnlInfoVisitor)
        Me.pnlInfoContainer.Location = New System.Drawing.Point(253, 11)
        Me.pnlInfoContainer.Name = "pnlInfoContainer"
        Me.pnlInfoContainer.Size = New System.Drawing.Size(285, 195)
        Me.pnlInfoContainer.TabIndex = 46
        '
        'pnlInfoVisitor
        '
        Me.pnlInfoVisitor.Controls.Add(Me.chkHideVisitor)
        Me.pnlInfoVisitor.Controls.Add(Me.lblVisitor)
        Me.pnlInfoVisitor.Controls.Add(Me.txtVisitorCompany)
        Me.pnlInfoVisitor.Controls.Add(Me.txtVisitorName)
        Me.pnlInfoVisitor.Controls.Add(Me.chkCompanyName)
        Me.pnlInfoVisitor.Controls.Add(Me.chkVisitorName)
        Me.pnlInfoVisitor.Controls.Add(Me.Label2)
        Me.pnlInfoVisitor.Location = New System.Drawing.Point(0, 21)
        Me.pnlInfoVisitor.Name = "pnlInfoVisitor"
        Me.pnlInfoVisitor.Size = New System.Drawing.Size(285, 85)
        Me.pnlInfoVisitor.TabIndex = 0
        '
        'chkHideVisitor
        '
        Me.chkHideVisitor.AutoSize = True
        Me.chkHideVisitor.ForeColor = System.Drawing.SystemColors.GrayText
        Me.chkHideVisitor.Location = New System.Drawing.Point(27, 67)
        Me.chkHideVisitor.Name = "chkHideVisitor"
        Me.chkHideVisitor.Size = New System.Drawing.Size(130, 17)
        Me.chkHideVisitor.TabIndex = 39
        Me.chkHideVisitor.Text = "Only show in manager"
        Me.chkHideVisitor.UseVisualStyleBackColor = True
        '
        'txtVisitorCompany
        '
        Me.txtVisitorCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtVisitorCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVisitorCompany.Enabled = False
        Me.txtVisitorCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorCompany.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtVisitorCompany.Location = New System.Drawing.Point(47, 47)
        Me.txtVisitorCompany.Name = "txtVisitorCompany"
        Me.txtVisitorCompany.Size = New System.Drawing.Size(222, 13)
        Me.txtVisitorCompany.TabIndex = 38
        Me.txtVisitorCompany.Text = "_company"
        '
        'txtVisitorName
        '
        Me.txtVisitorName.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtVisitorName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVisitorName.Enabled = False
        Me.txtVisitorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorName.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtVisitorName.Location = New System.Drawing.Point(47, 25)
        Me.txtVisitorName.Name = "txtVisitorName"
        Me.txtVisitorName.Size = New System.Drawing.Size(222, 13)
        Me.txtVisitorName.TabIndex = 1
        Me.txtVisitorName.Text = "_name"
        '
        'chkCompanyName
        '
        Me.chkCompanyName.AutoSize = True
        Me.chkCompanyName.Location = New System.Drawing.Point(27, 47)
        Me.chkCompanyName.Name = "chkCompanyName"
        Me.chkCompanyName.Size = New System.Drawing.Size(15, 14)
        Me.chkCompanyName.TabIndex = 37
        Me.chkCompanyName.UseVisualStyleBackColor = True
        '
        'chkVisitorName
        '
        Me.chkVisitorName.AutoSize = True
        Me.chkVisitorName.Location = New System.Drawing.Point(27, 25)
        Me.chkVisitorName.Name = "chkVisitorName"
        Me.chkVisitorName.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorName.TabIndex = 36
        Me.chkVisitorName.UseVisualStyleBackColor = True
        '
        'pnlInfoHost
        '
        Me.pnlInfoHost.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlInfoHost.Controls.Add(Me.lblHostEmail)
        Me.pnlInfoHost.Controls.Add(Me.chkHostTelephone)
        Me.pnlInfoHost.Controls.Add(Me.txtHostEmail)
        Me.pnlInfoHost.Controls.Add(Me.lblHostTelephone)
        Me.pnlInfoHost.Controls.Add(Me.chkHostEmail)
        Me.pnlInfoHost.Controls.Add(Me.lblHostLocation)
        Me.pnlInfoHost.Controls.Add(Me.lblHostcellphone)
        Me.pnlInfoHost.Controls.Add(Me.txtHostCellphone)
        Me.pnlInfoHost.Controls.Add(Me.txtHostTelephone)
        Me.pnlInfoHost.Controls.Add(Me.chkHostCellPhone)
        Me.pnlInfoHost.Controls.Add(Me.lblHostDepartment)
        Me.pnlInfoHost.Controls.Add(Me.lblHost)
        Me.pnlInfoHost.Controls.Add(Me.txtHostName)
        Me.pnlInfoHost.Controls.Add(Me.txtHostLocation)
        Me.pnlInfoHost.Controls.Add(Me.txtHostDepartment)
        Me.pnlInfoHost.Controls.Add(Me.chkHostLocation)
        Me.pnlInfoHost.Controls.Add(Me.chkHostDepartment)
        Me.pnlInfoHost.Controls.Add(Me.Label1)
        Me.pnlInfoHost.Controls.Add(Me.chkHostName)
        Me.pnlInfoHost.Location = New System.Drawing.Point(252, 117)
        Me.pnlInfoHost.Name = "pnlInfoHost"
        Me.pnlInfoHost.Size = New System.Drawing.Size(285, 147)
        Me.pnlInfoHost.TabIndex = 1
        '
        'lblHostEmail
        '
        Me.lblHostEmail.AutoSize = True
        Me.lblHostEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostEmail.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblHostEmail.Location = New System.Drawing.Point(49, 128)
        Me.lblHostEmail.Name = "lblHostEmail"
        Me.lblHostEmail.Size = New System.Drawing.Size(32, 13)
        Me.lblHostEmail.TabIndex = 101
        Me.lblHostEmail.Text = "Email"
        Me.lblHostEmail.Visible = False
        '
        'chkHostTelephone
        '
        Me.chkHostTelephone.AutoSize = True
        Me.chkHostTelephone.Location = New System.Drawing.Point(27, 81)
        Me.chkHostTelephone.Name = "chkHostTelephone"
        Me.chkHostTelephone.Size = New System.Drawing.Size(15, 14)
        Me.chkHostTelephone.TabIndex = 96
        Me.chkHostTelephone.UseVisualStyleBackColor = True
        '
        'txtHostEmail
        '
        Me.txtHostEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtHostEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostEmail.Enabled = False
        Me.txtHostEmail.Location = New System.Drawing.Point(45, 127)
        Me.txtHostEmail.Name = "txtHostEmail"
        Me.txtHostEmail.Size = New System.Drawing.Size(222, 13)
        Me.txtHostEmail.TabIndex = 100
        Me.txtHostEmail.Text = "_hostEmail"
        '
        'lblHostTelephone
        '
        Me.lblHostTelephone.AutoSize = True
        Me.lblHostTelephone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostTelephone.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblHostTelephone.Location = New System.Drawing.Point(49, 82)
        Me.lblHostTelephone.Name = "lblHostTelephone"
        Me.lblHostTelephone.Size = New System.Drawing.Size(58, 13)
        Me.lblHostTelephone.TabIndex = 98
        Me.lblHostTelephone.Text = "Telephone"
        Me.lblHostTelephone.Visible = False
        '
        'chkHostEmail
        '
        Me.chkHostEmail.AutoSize = True
        Me.chkHostEmail.Location = New System.Drawing.Point(26, 126)
        Me.chkHostEmail.Name = "chkHostEmail"
        Me.chkHostEmail.Size = New System.Drawing.Size(15, 14)
        Me.chkHostEmail.TabIndex = 99
        Me.chkHostEmail.UseVisualStyleBackColor = True
        '
        'lblHostLocation
        '
        Me.lblHostLocation.AutoSize = True
        Me.lblHostLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostLocation.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblHostLocation.Location = New System.Drawing.Point(50, 61)
        Me.lblHostLocation.Name = "lblHostLocation"
        Me.lblHostLocation.Size = New System.Drawing.Size(48, 13)
        Me.lblHostLocation.TabIndex = 85
        Me.lblHostLocation.Text = "Location"
        Me.lblHostLocation.Visible = False
        '
        'lblHostcellphone
        '
        Me.lblHostcellphone.AutoSize = True
        Me.lblHostcellphone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostcellphone.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblHostcellphone.Location = New System.Drawing.Point(49, 105)
        Me.lblHostcellphone.Name = "lblHostcellphone"
        Me.lblHostcellphone.Size = New System.Drawing.Size(54, 13)
        Me.lblHostcellphone.TabIndex = 98
        Me.lblHostcellphone.Text = "Cellphone"
        Me.lblHostcellphone.Visible = False
        '
        'txtHostCellphone
        '
        Me.txtHostCellphone.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtHostCellphone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostCellphone.Enabled = False
        Me.txtHostCellphone.Location = New System.Drawing.Point(46, 105)
        Me.txtHostCellphone.Name = "txtHostCellphone"
        Me.txtHostCellphone.Size = New System.Drawing.Size(222, 13)
        Me.txtHostCellphone.TabIndex = 97
        Me.txtHostCellphone.Text = "_hostcellphone"
        '
        'txtHostTelephone
        '
        Me.txtHostTelephone.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtHostTelephone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostTelephone.Enabled = False
        Me.txtHostTelephone.Location = New System.Drawing.Point(46, 82)
        Me.txtHostTelephone.Name = "txtHostTelephone"
        Me.txtHostTelephone.Size = New System.Drawing.Size(222, 13)
        Me.txtHostTelephone.TabIndex = 97
        Me.txtHostTelephone.Text = "_hosttelephone"
        '
        'chkHostCellPhone
        '
        Me.chkHostCellPhone.AutoSize = True
        Me.chkHostCellPhone.Location = New System.Drawing.Point(26, 104)
        Me.chkHostCellPhone.Name = "chkHostCellPhone"
        Me.chkHostCellPhone.Size = New System.Drawing.Size(15, 14)
        Me.chkHostCellPhone.TabIndex = 96
        Me.chkHostCellPhone.UseVisualStyleBackColor = True
        '
        'lblHostDepartment
        '
        Me.lblHostDepartment.AutoSize = True
        Me.lblHostDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostDepartment.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblHostDepartment.Location = New System.Drawing.Point(50, 40)
        Me.lblHostDepartment.Name = "lblHostDepartment"
        Me.lblHostDepartment.Size = New System.Drawing.Size(62, 13)
        Me.lblHostDepartment.TabIndex = 84
        Me.lblHostDepartment.Text = "Department"
        Me.lblHostDepartment.Visible = False
        '
        'txtHostName
        '
        Me.txtHostName.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtHostName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostName.Enabled = False
        Me.txtHostName.Items = CType(resources.GetObject("txtHostName.Items"), System.Collections.ArrayList)
        Me.txtHostName.Location = New System.Drawing.Point(47, 17)
        Me.txtHostName.MaxItemsVisible = 8
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(222, 13)
        Me.txtHostName.TabIndex = 40
        Me.txtHostName.Text = "_hostname"
        Me.txtHostName.TextLengthTrigger = 2
        '
        'txtHostLocation
        '
        Me.txtHostLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtHostLocation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostLocation.Enabled = False
        Me.txtHostLocation.Location = New System.Drawing.Point(47, 60)
        Me.txtHostLocation.Name = "txtHostLocation"
        Me.txtHostLocation.Size = New System.Drawing.Size(222, 13)
        Me.txtHostLocation.TabIndex = 39
        Me.txtHostLocation.Text = "_hostlocation"
        '
        'txtHostDepartment
        '
        Me.txtHostDepartment.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtHostDepartment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostDepartment.Enabled = False
        Me.txtHostDepartment.Location = New System.Drawing.Point(47, 39)
        Me.txtHostDepartment.Name = "txtHostDepartment"
        Me.txtHostDepartment.Size = New System.Drawing.Size(222, 13)
        Me.txtHostDepartment.TabIndex = 38
        Me.txtHostDepartment.Text = "_hostdepartment"
        '
        'chkHostLocation
        '
        Me.chkHostLocation.AutoSize = True
        Me.chkHostLocation.Location = New System.Drawing.Point(27, 59)
        Me.chkHostLocation.Name = "chkHostLocation"
        Me.chkHostLocation.Size = New System.Drawing.Size(15, 14)
        Me.chkHostLocation.TabIndex = 36
        Me.chkHostLocation.UseVisualStyleBackColor = True
        '
        'chkHostDepartment
        '
        Me.chkHostDepartment.AutoSize = True
        Me.chkHostDepartment.Location = New System.Drawing.Point(27, 40)
        Me.chkHostDepartment.Name = "chkHostDepartment"
        Me.chkHostDepartment.Size = New System.Drawing.Size(15, 14)
        Me.chkHostDepartment.TabIndex = 35
        Me.chkHostDepartment.UseVisualStyleBackColor = True
        '
        'chkHostName
        '
        Me.chkHostName.AutoSize = True
        Me.chkHostName.Location = New System.Drawing.Point(27, 20)
        Me.chkHostName.Name = "chkHostName"
        Me.chkHostName.Size = New System.Drawing.Size(15, 14)
        Me.chkHostName.TabIndex = 34
        Me.chkHostName.UseVisualStyleBackColor = True
        '
        'lblTimeIn
        '
        Me.lblTimeIn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimeIn.AutoSize = True
        Me.lblTimeIn.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeIn.Location = New System.Drawing.Point(9, 23)
        Me.lblTimeIn.Name = "lblTimeIn"
        Me.lblTimeIn.Size = New System.Drawing.Size(51, 13)
        Me.lblTimeIn.TabIndex = 38
        Me.lblTimeIn.Text = "_checkin"
        Me.lblTimeIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpNewTime
        '
        Me.dtpNewTime.CustomFormat = """HH:mm"""
        Me.dtpNewTime.Enabled = False
        Me.dtpNewTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpNewTime.Location = New System.Drawing.Point(140, 76)
        Me.dtpNewTime.Name = "dtpNewTime"
        Me.dtpNewTime.ShowUpDown = True
        Me.dtpNewTime.Size = New System.Drawing.Size(65, 20)
        Me.dtpNewTime.TabIndex = 42
        '
        'dtpNewDate
        '
        Me.dtpNewDate.CustomFormat = """yyyy-MM-dd"""
        Me.dtpNewDate.Enabled = False
        Me.dtpNewDate.Location = New System.Drawing.Point(31, 76)
        Me.dtpNewDate.Name = "dtpNewDate"
        Me.dtpNewDate.Size = New System.Drawing.Size(105, 20)
        Me.dtpNewDate.TabIndex = 41
        '
        'chkNewDateAndTime
        '
        Me.chkNewDateAndTime.AutoSize = True
        Me.chkNewDateAndTime.Location = New System.Drawing.Point(13, 79)
        Me.chkNewDateAndTime.Name = "chkNewDateAndTime"
        Me.chkNewDateAndTime.Size = New System.Drawing.Size(15, 14)
        Me.chkNewDateAndTime.TabIndex = 40
        Me.chkNewDateAndTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNewDateAndTime.UseVisualStyleBackColor = True
        '
        'lblNewTime
        '
        Me.lblNewTime.AutoSize = True
        Me.lblNewTime.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblNewTime.Location = New System.Drawing.Point(10, 60)
        Me.lblNewTime.Name = "lblNewTime"
        Me.lblNewTime.Size = New System.Drawing.Size(68, 13)
        Me.lblNewTime.TabIndex = 43
        Me.lblNewTime.Text = "Ny datum/tid"
        '
        'pnlLinks
        '
        Me.pnlLinks.Controls.Add(Me.chkLoginVisitor)
        Me.pnlLinks.Controls.Add(Me.chkLogoutVisitor)
        Me.pnlLinks.Controls.Add(Me.lnkCheckOut)
        Me.pnlLinks.Controls.Add(Me.lnkPrintBadge)
        Me.pnlLinks.Location = New System.Drawing.Point(4, 549)
        Me.pnlLinks.Name = "pnlLinks"
        Me.pnlLinks.Size = New System.Drawing.Size(213, 44)
        Me.pnlLinks.TabIndex = 47
        '
        'chkLoginVisitor
        '
        Me.chkLoginVisitor.AutoSize = True
        Me.chkLoginVisitor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.chkLoginVisitor.Location = New System.Drawing.Point(12, 3)
        Me.chkLoginVisitor.Name = "chkLoginVisitor"
        Me.chkLoginVisitor.Size = New System.Drawing.Size(86, 17)
        Me.chkLoginVisitor.TabIndex = 49
        Me.chkLoginVisitor.Text = " Login Visitor"
        Me.chkLoginVisitor.UseVisualStyleBackColor = True
        '
        'chkLogoutVisitor
        '
        Me.chkLogoutVisitor.AutoSize = True
        Me.chkLogoutVisitor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.chkLogoutVisitor.Location = New System.Drawing.Point(12, 23)
        Me.chkLogoutVisitor.Name = "chkLogoutVisitor"
        Me.chkLogoutVisitor.Size = New System.Drawing.Size(93, 17)
        Me.chkLogoutVisitor.TabIndex = 50
        Me.chkLogoutVisitor.Text = " Logout Visitor"
        Me.chkLogoutVisitor.UseVisualStyleBackColor = True
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.lblSourceOut)
        Me.pnlDetails.Controls.Add(Me.lblSourceOutName)
        Me.pnlDetails.Controls.Add(Me.lblSourceOutComputer)
        Me.pnlDetails.Controls.Add(Me.lblSourceOutTime)
        Me.pnlDetails.Controls.Add(Me.Label10)
        Me.pnlDetails.Controls.Add(Me.lblSourceIn)
        Me.pnlDetails.Controls.Add(Me.lblSourceInName)
        Me.pnlDetails.Controls.Add(Me.lblSourceInComputer)
        Me.pnlDetails.Controls.Add(Me.lblSourceInTime)
        Me.pnlDetails.Controls.Add(Me.Label9)
        Me.pnlDetails.Location = New System.Drawing.Point(3, 665)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(535, 81)
        Me.pnlDetails.TabIndex = 48
        '
        'lblSourceOut
        '
        Me.lblSourceOut.AutoSize = True
        Me.lblSourceOut.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblSourceOut.Location = New System.Drawing.Point(226, 5)
        Me.lblSourceOut.Name = "lblSourceOut"
        Me.lblSourceOut.Size = New System.Drawing.Size(65, 13)
        Me.lblSourceOut.TabIndex = 39
        Me.lblSourceOut.Text = "Utloggad av"
        '
        'lblSourceOutName
        '
        Me.lblSourceOutName.AutoSize = True
        Me.lblSourceOutName.Location = New System.Drawing.Point(240, 43)
        Me.lblSourceOutName.Name = "lblSourceOutName"
        Me.lblSourceOutName.Size = New System.Drawing.Size(39, 13)
        Me.lblSourceOutName.TabIndex = 40
        Me.lblSourceOutName.Text = "_name"
        '
        'lblSourceOutComputer
        '
        Me.lblSourceOutComputer.AutoSize = True
        Me.lblSourceOutComputer.Location = New System.Drawing.Point(240, 24)
        Me.lblSourceOutComputer.Name = "lblSourceOutComputer"
        Me.lblSourceOutComputer.Size = New System.Drawing.Size(39, 13)
        Me.lblSourceOutComputer.TabIndex = 41
        Me.lblSourceOutComputer.Text = "_comp"
        '
        'lblSourceOutTime
        '
        Me.lblSourceOutTime.AutoSize = True
        Me.lblSourceOutTime.Location = New System.Drawing.Point(240, 62)
        Me.lblSourceOutTime.Name = "lblSourceOutTime"
        Me.lblSourceOutTime.Size = New System.Drawing.Size(32, 13)
        Me.lblSourceOutTime.TabIndex = 42
        Me.lblSourceOutTime.Text = "_time"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label10.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label10.Location = New System.Drawing.Point(238, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(180, 1)
        Me.Label10.TabIndex = 43
        '
        'lblSourceIn
        '
        Me.lblSourceIn.AutoSize = True
        Me.lblSourceIn.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblSourceIn.Location = New System.Drawing.Point(5, 5)
        Me.lblSourceIn.Name = "lblSourceIn"
        Me.lblSourceIn.Size = New System.Drawing.Size(63, 13)
        Me.lblSourceIn.TabIndex = 34
        Me.lblSourceIn.Text = "Inloggad av"
        '
        'lblSourceInName
        '
        Me.lblSourceInName.AutoSize = True
        Me.lblSourceInName.Location = New System.Drawing.Point(12, 43)
        Me.lblSourceInName.Name = "lblSourceInName"
        Me.lblSourceInName.Size = New System.Drawing.Size(39, 13)
        Me.lblSourceInName.TabIndex = 35
        Me.lblSourceInName.Text = "_name"
        '
        'lblSourceInComputer
        '
        Me.lblSourceInComputer.AutoSize = True
        Me.lblSourceInComputer.Location = New System.Drawing.Point(12, 24)
        Me.lblSourceInComputer.Name = "lblSourceInComputer"
        Me.lblSourceInComputer.Size = New System.Drawing.Size(39, 13)
        Me.lblSourceInComputer.TabIndex = 36
        Me.lblSourceInComputer.Text = "_comp"
        '
        'lblSourceInTime
        '
        Me.lblSourceInTime.AutoSize = True
        Me.lblSourceInTime.Location = New System.Drawing.Point(12, 62)
        Me.lblSourceInTime.Name = "lblSourceInTime"
        Me.lblSourceInTime.Size = New System.Drawing.Size(32, 13)
        Me.lblSourceInTime.TabIndex = 37
        Me.lblSourceInTime.Text = "_time"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label9.Location = New System.Drawing.Point(24, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(180, 1)
        Me.Label9.TabIndex = 38
        '
        'pnlValidTo
        '
        Me.pnlValidTo.Controls.Add(Me.lblValidTo)
        Me.pnlValidTo.Controls.Add(Me.Label8)
        Me.pnlValidTo.Controls.Add(Me.lblValidTime)
        Me.pnlValidTo.Controls.Add(Me.lblLoginTo)
        Me.pnlValidTo.Controls.Add(Me.dtpNewTime)
        Me.pnlValidTo.Controls.Add(Me.dtpNewDate)
        Me.pnlValidTo.Controls.Add(Me.chkNewDateAndTime)
        Me.pnlValidTo.Controls.Add(Me.lblNewTime)
        Me.pnlValidTo.Controls.Add(Me.chkMaxEndDate)
        Me.pnlValidTo.Location = New System.Drawing.Point(4, 318)
        Me.pnlValidTo.Name = "pnlValidTo"
        Me.pnlValidTo.Size = New System.Drawing.Size(213, 105)
        Me.pnlValidTo.TabIndex = 75
        '
        'lblValidTo
        '
        Me.lblValidTo.AutoSize = True
        Me.lblValidTo.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblValidTo.Location = New System.Drawing.Point(4, 4)
        Me.lblValidTo.Name = "lblValidTo"
        Me.lblValidTo.Size = New System.Drawing.Size(72, 13)
        Me.lblValidTo.TabIndex = 37
        Me.lblValidTo.Text = "Valid To Date"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label8.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label8.Location = New System.Drawing.Point(36, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(165, 1)
        Me.Label8.TabIndex = 46
        '
        'lblValidTime
        '
        Me.lblValidTime.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblValidTime.AutoSize = True
        Me.lblValidTime.BackColor = System.Drawing.Color.Transparent
        Me.lblValidTime.Location = New System.Drawing.Point(9, 22)
        Me.lblValidTime.Name = "lblValidTime"
        Me.lblValidTime.Size = New System.Drawing.Size(65, 13)
        Me.lblValidTime.TabIndex = 45
        Me.lblValidTime.Text = "_checkvalid"
        Me.lblValidTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoginTo
        '
        Me.lblLoginTo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoginTo.AutoSize = True
        Me.lblLoginTo.BackColor = System.Drawing.Color.Transparent
        Me.lblLoginTo.Location = New System.Drawing.Point(9, 40)
        Me.lblLoginTo.Name = "lblLoginTo"
        Me.lblLoginTo.Size = New System.Drawing.Size(51, 13)
        Me.lblLoginTo.TabIndex = 44
        Me.lblLoginTo.Text = "_checkin"
        Me.lblLoginTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLoginTo.Visible = False
        '
        'chkMaxEndDate
        '
        Me.chkMaxEndDate.AutoSize = True
        Me.chkMaxEndDate.Enabled = False
        Me.chkMaxEndDate.Location = New System.Drawing.Point(114, 59)
        Me.chkMaxEndDate.Name = "chkMaxEndDate"
        Me.chkMaxEndDate.Size = New System.Drawing.Size(94, 17)
        Me.chkMaxEndDate.TabIndex = 47
        Me.chkMaxEndDate.Text = "Max End Date"
        Me.chkMaxEndDate.UseVisualStyleBackColor = True
        '
        'lblLogIn
        '
        Me.lblLogIn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLogIn.AutoSize = True
        Me.lblLogIn.BackColor = System.Drawing.Color.Transparent
        Me.lblLogIn.Location = New System.Drawing.Point(6, 36)
        Me.lblLogIn.Name = "lblLogIn"
        Me.lblLogIn.Size = New System.Drawing.Size(0, 13)
        Me.lblLogIn.TabIndex = 44
        Me.lblLogIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label3.Location = New System.Drawing.Point(84, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 1)
        Me.Label3.TabIndex = 38
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblTime)
        Me.Panel1.Controls.Add(Me.lblTimeOutt)
        Me.Panel1.Controls.Add(Me.dtpCreateTime)
        Me.Panel1.Controls.Add(Me.dtpCreateDate)
        Me.Panel1.Controls.Add(Me.ChkCreateDateTime)
        Me.Panel1.Controls.Add(Me.lblNewCreateDate)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.lblTimeIn)
        Me.Panel1.Location = New System.Drawing.Point(4, 204)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(213, 109)
        Me.Panel1.TabIndex = 76
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblTime.Location = New System.Drawing.Point(4, 8)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(64, 13)
        Me.lblTime.TabIndex = 36
        Me.lblTime.Text = "Create Date"
        '
        'lblTimeOutt
        '
        Me.lblTimeOutt.AutoSize = True
        Me.lblTimeOutt.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeOutt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeOutt.Location = New System.Drawing.Point(9, 39)
        Me.lblTimeOutt.Name = "lblTimeOutt"
        Me.lblTimeOutt.Size = New System.Drawing.Size(58, 13)
        Me.lblTimeOutt.TabIndex = 48
        Me.lblTimeOutt.Text = "_checkout"
        '
        'dtpCreateTime
        '
        Me.dtpCreateTime.CustomFormat = """HH:mm"""
        Me.dtpCreateTime.Enabled = False
        Me.dtpCreateTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpCreateTime.Location = New System.Drawing.Point(140, 81)
        Me.dtpCreateTime.Name = "dtpCreateTime"
        Me.dtpCreateTime.ShowUpDown = True
        Me.dtpCreateTime.Size = New System.Drawing.Size(67, 20)
        Me.dtpCreateTime.TabIndex = 47
        Me.dtpCreateTime.Visible = False
        '
        'dtpCreateDate
        '
        Me.dtpCreateDate.CustomFormat = """yyyy-MM-dd"""
        Me.dtpCreateDate.Enabled = False
        Me.dtpCreateDate.Location = New System.Drawing.Point(31, 81)
        Me.dtpCreateDate.Name = "dtpCreateDate"
        Me.dtpCreateDate.Size = New System.Drawing.Size(105, 20)
        Me.dtpCreateDate.TabIndex = 46
        Me.dtpCreateDate.Visible = False
        '
        'ChkCreateDateTime
        '
        Me.ChkCreateDateTime.AutoSize = True
        Me.ChkCreateDateTime.Location = New System.Drawing.Point(13, 84)
        Me.ChkCreateDateTime.Name = "ChkCreateDateTime"
        Me.ChkCreateDateTime.Size = New System.Drawing.Size(15, 14)
        Me.ChkCreateDateTime.TabIndex = 45
        Me.ChkCreateDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChkCreateDateTime.UseVisualStyleBackColor = True
        Me.ChkCreateDateTime.Visible = False
        '
        'lblNewCreateDate
        '
        Me.lblNewCreateDate.AutoSize = True
        Me.lblNewCreateDate.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblNewCreateDate.Location = New System.Drawing.Point(11, 65)
        Me.lblNewCreateDate.Name = "lblNewCreateDate"
        Me.lblNewCreateDate.Size = New System.Drawing.Size(68, 13)
        Me.lblNewCreateDate.TabIndex = 44
        Me.lblNewCreateDate.Text = "Ny datum/tid"
        Me.lblNewCreateDate.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label5.Location = New System.Drawing.Point(38, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(165, 1)
        Me.Label5.TabIndex = 43
        '
        'Label11
        '
        Me.Label11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(29, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label7.Location = New System.Drawing.Point(21, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(219, 1)
        Me.Label7.TabIndex = 37
        '
        'Label4
        '
        Me.Label4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(11, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "_checkin"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkShowDetails
        '
        Me.lnkShowDetails.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkShowDetails.AutoSize = True
        Me.lnkShowDetails.BackColor = System.Drawing.Color.Transparent
        Me.lnkShowDetails.Image = My.Resources.Resources.form_info_16
        Me.lnkShowDetails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowDetails.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowDetails.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowDetails.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkShowDetails.Location = New System.Drawing.Point(3, 598)
        Me.lnkShowDetails.Name = "lnkShowDetails"
        Me.lnkShowDetails.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkShowDetails.Size = New System.Drawing.Size(103, 17)
        Me.lnkShowDetails.TabIndex = 80
        Me.lnkShowDetails.TabStop = True
        Me.lnkShowDetails.Text = "Visa detaljer >>"
        Me.lnkShowDetails.UseCompatibleTextRendering = True
        '
        'lblUdfC
        '
        Me.lblUdfC.AutoSize = True
        Me.lblUdfC.Location = New System.Drawing.Point(44, 117)
        Me.lblUdfC.Name = "lblUdfC"
        Me.lblUdfC.Size = New System.Drawing.Size(35, 13)
        Me.lblUdfC.TabIndex = 57
        Me.lblUdfC.Text = "_udfC"
        '
        'lblUdfB
        '
        Me.lblUdfB.AutoSize = True
        Me.lblUdfB.Location = New System.Drawing.Point(44, 72)
        Me.lblUdfB.Name = "lblUdfB"
        Me.lblUdfB.Size = New System.Drawing.Size(35, 13)
        Me.lblUdfB.TabIndex = 55
        Me.lblUdfB.Text = "_udfB"
        '
        'chkUDFDataListValue1
        '
        Me.chkUDFDataListValue1.AutoSize = True
        Me.chkUDFDataListValue1.Location = New System.Drawing.Point(27, 72)
        Me.chkUDFDataListValue1.Name = "chkUDFDataListValue1"
        Me.chkUDFDataListValue1.Size = New System.Drawing.Size(15, 14)
        Me.chkUDFDataListValue1.TabIndex = 50
        Me.chkUDFDataListValue1.UseVisualStyleBackColor = True
        '
        'chkUDFDataTextValue2
        '
        Me.chkUDFDataTextValue2.AutoSize = True
        Me.chkUDFDataTextValue2.Location = New System.Drawing.Point(-199, 282)
        Me.chkUDFDataTextValue2.Name = "chkUDFDataTextValue2"
        Me.chkUDFDataTextValue2.Size = New System.Drawing.Size(15, 14)
        Me.chkUDFDataTextValue2.TabIndex = 46
        Me.chkUDFDataTextValue2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label6.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label6.Location = New System.Drawing.Point(21, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(219, 1)
        Me.Label6.TabIndex = 42
        '
        'chkUDFDataTextValue1
        '
        Me.chkUDFDataTextValue1.AutoSize = True
        Me.chkUDFDataTextValue1.Location = New System.Drawing.Point(27, 28)
        Me.chkUDFDataTextValue1.Name = "chkUDFDataTextValue1"
        Me.chkUDFDataTextValue1.Size = New System.Drawing.Size(15, 14)
        Me.chkUDFDataTextValue1.TabIndex = 44
        Me.chkUDFDataTextValue1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkUDFDataTextValue1.UseVisualStyleBackColor = True
        '
        'lblUdfA
        '
        Me.lblUdfA.AutoSize = True
        Me.lblUdfA.Location = New System.Drawing.Point(44, 28)
        Me.lblUdfA.Name = "lblUdfA"
        Me.lblUdfA.Size = New System.Drawing.Size(35, 13)
        Me.lblUdfA.TabIndex = 47
        Me.lblUdfA.Text = "_udfA"
        '
        'lblUDFInfo
        '
        Me.lblUDFInfo.AutoSize = True
        Me.lblUDFInfo.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblUDFInfo.Location = New System.Drawing.Point(13, 5)
        Me.lblUDFInfo.Name = "lblUDFInfo"
        Me.lblUDFInfo.Size = New System.Drawing.Size(86, 13)
        Me.lblUDFInfo.TabIndex = 41
        Me.lblUDFInfo.Text = "Övrig information"
        '
        'pnlInfoUDF
        '
        Me.pnlInfoUDF.Controls.Add(Me.udfValueF)
        Me.pnlInfoUDF.Controls.Add(Me.udfValueE)
        Me.pnlInfoUDF.Controls.Add(Me.udfValueD)
        Me.pnlInfoUDF.Controls.Add(Me.lblUdfF)
        Me.pnlInfoUDF.Controls.Add(Me.lblUdfE)
        Me.pnlInfoUDF.Controls.Add(Me.lblUdfD)
        Me.pnlInfoUDF.Controls.Add(Me.chkUDFDataListValue3)
        Me.pnlInfoUDF.Controls.Add(Me.chkUDFDataListValue2)
        Me.pnlInfoUDF.Controls.Add(Me.chkUDFDataTextValue3)
        Me.pnlInfoUDF.Controls.Add(Me.lblUDFInfo)
        Me.pnlInfoUDF.Controls.Add(Me.udfValueA)
        Me.pnlInfoUDF.Controls.Add(Me.lblUdfA)
        Me.pnlInfoUDF.Controls.Add(Me.udfValueC)
        Me.pnlInfoUDF.Controls.Add(Me.chkUDFDataTextValue1)
        Me.pnlInfoUDF.Controls.Add(Me.udfValueB)
        Me.pnlInfoUDF.Controls.Add(Me.Label6)
        Me.pnlInfoUDF.Controls.Add(Me.chkUDFDataTextValue2)
        Me.pnlInfoUDF.Controls.Add(Me.chkUDFDataListValue1)
        Me.pnlInfoUDF.Controls.Add(Me.lblUdfB)
        Me.pnlInfoUDF.Controls.Add(Me.lblUdfC)
        Me.pnlInfoUDF.Location = New System.Drawing.Point(252, 262)
        Me.pnlInfoUDF.Name = "pnlInfoUDF"
        Me.pnlInfoUDF.Size = New System.Drawing.Size(285, 290)
        Me.pnlInfoUDF.TabIndex = 44
        '
        'udfValueF
        '
        Me.udfValueF.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.udfValueF.Enabled = False
        Me.udfValueF.FormattingEnabled = True
        Me.udfValueF.Location = New System.Drawing.Point(46, 266)
        Me.udfValueF.MaxLength = 50
        Me.udfValueF.Name = "udfValueF"
        Me.udfValueF.Size = New System.Drawing.Size(158, 21)
        Me.udfValueF.Sorted = True
        Me.udfValueF.TabIndex = 83
        '
        'udfValueE
        '
        Me.udfValueE.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.udfValueE.Enabled = False
        Me.udfValueE.FormattingEnabled = True
        Me.udfValueE.Location = New System.Drawing.Point(46, 222)
        Me.udfValueE.MaxLength = 50
        Me.udfValueE.Name = "udfValueE"
        Me.udfValueE.Size = New System.Drawing.Size(158, 21)
        Me.udfValueE.Sorted = True
        Me.udfValueE.TabIndex = 82
        '
        'udfValueD
        '
        Me.udfValueD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.udfValueD.Enabled = False
        Me.udfValueD.FormattingEnabled = True
        Me.udfValueD.Location = New System.Drawing.Point(47, 178)
        Me.udfValueD.MaxLength = 50
        Me.udfValueD.Name = "udfValueD"
        Me.udfValueD.Size = New System.Drawing.Size(158, 21)
        Me.udfValueD.Sorted = True
        Me.udfValueD.TabIndex = 81
        '
        'lblUdfF
        '
        Me.lblUdfF.AutoSize = True
        Me.lblUdfF.Location = New System.Drawing.Point(44, 249)
        Me.lblUdfF.Name = "lblUdfF"
        Me.lblUdfF.Size = New System.Drawing.Size(34, 13)
        Me.lblUdfF.TabIndex = 80
        Me.lblUdfF.Text = "_udfF"
        '
        'lblUdfE
        '
        Me.lblUdfE.AutoSize = True
        Me.lblUdfE.Location = New System.Drawing.Point(44, 205)
        Me.lblUdfE.Name = "lblUdfE"
        Me.lblUdfE.Size = New System.Drawing.Size(35, 13)
        Me.lblUdfE.TabIndex = 79
        Me.lblUdfE.Text = "_udfE"
        '
        'lblUdfD
        '
        Me.lblUdfD.AutoSize = True
        Me.lblUdfD.Location = New System.Drawing.Point(44, 161)
        Me.lblUdfD.Name = "lblUdfD"
        Me.lblUdfD.Size = New System.Drawing.Size(36, 13)
        Me.lblUdfD.TabIndex = 78
        Me.lblUdfD.Text = "_udfD"
        '
        'chkUDFDataListValue3
        '
        Me.chkUDFDataListValue3.AutoSize = True
        Me.chkUDFDataListValue3.Location = New System.Drawing.Point(27, 248)
        Me.chkUDFDataListValue3.Name = "chkUDFDataListValue3"
        Me.chkUDFDataListValue3.Size = New System.Drawing.Size(15, 14)
        Me.chkUDFDataListValue3.TabIndex = 77
        Me.chkUDFDataListValue3.UseVisualStyleBackColor = True
        '
        'chkUDFDataListValue2
        '
        Me.chkUDFDataListValue2.AutoSize = True
        Me.chkUDFDataListValue2.Location = New System.Drawing.Point(27, 161)
        Me.chkUDFDataListValue2.Name = "chkUDFDataListValue2"
        Me.chkUDFDataListValue2.Size = New System.Drawing.Size(15, 14)
        Me.chkUDFDataListValue2.TabIndex = 76
        Me.chkUDFDataListValue2.UseVisualStyleBackColor = True
        '
        'chkUDFDataTextValue3
        '
        Me.chkUDFDataTextValue3.AutoSize = True
        Me.chkUDFDataTextValue3.Location = New System.Drawing.Point(27, 205)
        Me.chkUDFDataTextValue3.Name = "chkUDFDataTextValue3"
        Me.chkUDFDataTextValue3.Size = New System.Drawing.Size(15, 14)
        Me.chkUDFDataTextValue3.TabIndex = 75
        Me.chkUDFDataTextValue3.UseVisualStyleBackColor = True
        '
        'udfValueA
        '
        Me.udfValueA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.udfValueA.Enabled = False
        Me.udfValueA.FormattingEnabled = True
        Me.udfValueA.Location = New System.Drawing.Point(49, 46)
        Me.udfValueA.MaxLength = 50
        Me.udfValueA.Name = "udfValueA"
        Me.udfValueA.Size = New System.Drawing.Size(156, 21)
        Me.udfValueA.Sorted = True
        Me.udfValueA.TabIndex = 63
        '
        'udfValueC
        '
        Me.udfValueC.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.udfValueC.Enabled = False
        Me.udfValueC.FormattingEnabled = True
        Me.udfValueC.Location = New System.Drawing.Point(47, 134)
        Me.udfValueC.MaxLength = 50
        Me.udfValueC.Name = "udfValueC"
        Me.udfValueC.Size = New System.Drawing.Size(158, 21)
        Me.udfValueC.Sorted = True
        Me.udfValueC.TabIndex = 74
        '
        'udfValueB
        '
        Me.udfValueB.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.udfValueB.Enabled = False
        Me.udfValueB.FormattingEnabled = True
        Me.udfValueB.Location = New System.Drawing.Point(47, 90)
        Me.udfValueB.MaxLength = 50
        Me.udfValueB.Name = "udfValueB"
        Me.udfValueB.Size = New System.Drawing.Size(158, 21)
        Me.udfValueB.Sorted = True
        Me.udfValueB.TabIndex = 73
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkPrintwifiBadge)
        Me.Panel2.Controls.Add(Me.chkPrintVisitorBadge)
        Me.Panel2.Controls.Add(Me.chkPrintParkingBadge)
        Me.Panel2.Controls.Add(Me.pnlPrintSetting)
        Me.Panel2.Location = New System.Drawing.Point(253, 570)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(285, 92)
        Me.Panel2.TabIndex = 81
        '
        'chkPrintwifiBadge
        '
        Me.chkPrintwifiBadge.AutoSize = True
        Me.chkPrintwifiBadge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.chkPrintwifiBadge.Location = New System.Drawing.Point(27, 72)
        Me.chkPrintwifiBadge.Name = "chkPrintwifiBadge"
        Me.chkPrintwifiBadge.Size = New System.Drawing.Size(102, 17)
        Me.chkPrintwifiBadge.TabIndex = 82
        Me.chkPrintwifiBadge.Text = " Print wifi Badge"
        Me.chkPrintwifiBadge.UseVisualStyleBackColor = True
        '
        'chkPrintVisitorBadge
        '
        Me.chkPrintVisitorBadge.AutoSize = True
        Me.chkPrintVisitorBadge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.chkPrintVisitorBadge.Location = New System.Drawing.Point(27, 23)
        Me.chkPrintVisitorBadge.Name = "chkPrintVisitorBadge"
        Me.chkPrintVisitorBadge.Size = New System.Drawing.Size(115, 17)
        Me.chkPrintVisitorBadge.TabIndex = 81
        Me.chkPrintVisitorBadge.Text = " Print Visitor Badge"
        Me.chkPrintVisitorBadge.UseVisualStyleBackColor = True
        '
        'chkPrintParkingBadge
        '
        Me.chkPrintParkingBadge.AutoSize = True
        Me.chkPrintParkingBadge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.chkPrintParkingBadge.Location = New System.Drawing.Point(27, 3)
        Me.chkPrintParkingBadge.Name = "chkPrintParkingBadge"
        Me.chkPrintParkingBadge.Size = New System.Drawing.Size(123, 17)
        Me.chkPrintParkingBadge.TabIndex = 80
        Me.chkPrintParkingBadge.Text = " Print Parking Badge"
        Me.chkPrintParkingBadge.UseVisualStyleBackColor = True
        '
        'pnlPrintSetting
        '
        Me.pnlPrintSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPrintSetting.Controls.Add(Me.cmbBadge)
        Me.pnlPrintSetting.Controls.Add(Me.lblBadge)
        Me.pnlPrintSetting.DrawBorder = True
        Me.pnlPrintSetting.GradientColor = System.Drawing.Color.Empty
        Me.pnlPrintSetting.Location = New System.Drawing.Point(60, 42)
        Me.pnlPrintSetting.Name = "pnlPrintSetting"
        Me.pnlPrintSetting.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Lowest
        Me.pnlPrintSetting.Size = New System.Drawing.Size(155, 28)
        Me.pnlPrintSetting.TabIndex = 84
        Me.pnlPrintSetting.Visible = False
        '
        'cmbBadge
        '
        Me.cmbBadge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBadge.FormattingEnabled = True
        Me.cmbBadge.Location = New System.Drawing.Point(3, 4)
        Me.cmbBadge.Name = "cmbBadge"
        Me.cmbBadge.Size = New System.Drawing.Size(133, 21)
        Me.cmbBadge.TabIndex = 5
        '
        'lblBadge
        '
        Me.lblBadge.AutoSize = True
        Me.lblBadge.Location = New System.Drawing.Point(19, 4)
        Me.lblBadge.Name = "lblBadge"
        Me.lblBadge.Size = New System.Drawing.Size(124, 13)
        Me.lblBadge.TabIndex = 3
        Me.lblBadge.Text = "Select Badge Template :"
        Me.lblBadge.Visible = False
        '
        'pnlpicSignature
        '
        Me.pnlpicSignature.Controls.Add(Me.lblGroupName)
        Me.pnlpicSignature.Controls.Add(Me.txtGroupname)
        Me.pnlpicSignature.Controls.Add(Me.ChkGroupname)
        Me.pnlpicSignature.Controls.Add(Me.picSignature)
        Me.pnlpicSignature.Location = New System.Drawing.Point(4, 428)
        Me.pnlpicSignature.Name = "pnlpicSignature"
        Me.pnlpicSignature.Size = New System.Drawing.Size(250, 117)
        Me.pnlpicSignature.TabIndex = 83
        '
        'lblGroupName
        '
        Me.lblGroupName.AutoSize = True
        Me.lblGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupName.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblGroupName.Location = New System.Drawing.Point(38, 11)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.Size = New System.Drawing.Size(64, 13)
        Me.lblGroupName.TabIndex = 102
        Me.lblGroupName.Text = "GroupName"
        Me.lblGroupName.Visible = False
        '
        'txtGroupname
        '
        Me.txtGroupname.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtGroupname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGroupname.Enabled = False
        Me.txtGroupname.Items = CType(resources.GetObject("txtGroupname.Items"), System.Collections.ArrayList)
        Me.txtGroupname.Location = New System.Drawing.Point(32, 11)
        Me.txtGroupname.MaxItemsVisible = 8
        Me.txtGroupname.Name = "txtGroupname"
        Me.txtGroupname.Size = New System.Drawing.Size(210, 13)
        Me.txtGroupname.TabIndex = 103
        Me.txtGroupname.Text = "_Group Name"
        Me.txtGroupname.TextLengthTrigger = 2
        '
        'ChkGroupname
        '
        Me.ChkGroupname.AutoSize = True
        Me.ChkGroupname.Location = New System.Drawing.Point(13, 11)
        Me.ChkGroupname.Name = "ChkGroupname"
        Me.ChkGroupname.Size = New System.Drawing.Size(15, 14)
        Me.ChkGroupname.TabIndex = 102
        Me.ChkGroupname.UseVisualStyleBackColor = True
        '
        'picSignature
        '
        Me.picSignature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSignature.Location = New System.Drawing.Point(0, 0)
        Me.picSignature.Name = "picSignature"
        Me.picSignature.Size = New System.Drawing.Size(250, 117)
        Me.picSignature.TabIndex = 0
        Me.picSignature.TabStop = False
        '
        'cmbLocation
        '
        Me.cmbLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Enabled = False
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(92, 755)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(133, 21)
        Me.cmbLocation.TabIndex = 88
        '
        'lnkEditVisitorDetail
        '
        Me.lnkEditVisitorDetail.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkEditVisitorDetail.AutoSize = True
        Me.lnkEditVisitorDetail.BackColor = System.Drawing.Color.Transparent
        Me.lnkEditVisitorDetail.Image = My.Resources.Resources.user_info_16
        Me.lnkEditVisitorDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkEditVisitorDetail.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkEditVisitorDetail.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkEditVisitorDetail.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkEditVisitorDetail.Location = New System.Drawing.Point(255, 15)
        Me.lnkEditVisitorDetail.Name = "lnkEditVisitorDetail"
        Me.lnkEditVisitorDetail.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkEditVisitorDetail.Size = New System.Drawing.Size(78, 17)
        Me.lnkEditVisitorDetail.TabIndex = 86
        Me.lnkEditVisitorDetail.TabStop = True
        Me.lnkEditVisitorDetail.Text = "Edit Visitor"
        Me.lnkEditVisitorDetail.UseCompatibleTextRendering = True
        '
        'pnlSurveyHistory
        '
        Me.pnlSurveyHistory.Controls.Add(Me.VisitorSurveyHistoryControl1)
        Me.pnlSurveyHistory.Controls.Add(Me.lblSurveName)
        Me.pnlSurveyHistory.Location = New System.Drawing.Point(540, 11)
        Me.pnlSurveyHistory.Name = "pnlSurveyHistory"
        Me.pnlSurveyHistory.Size = New System.Drawing.Size(535, 605)
        Me.pnlSurveyHistory.TabIndex = 49
        '
        'lblSurveName
        '
        Me.lblSurveName.AutoSize = True
        Me.lblSurveName.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblSurveName.Location = New System.Drawing.Point(5, 5)
        Me.lblSurveName.Name = "lblSurveName"
        Me.lblSurveName.Size = New System.Drawing.Size(71, 13)
        Me.lblSurveName.TabIndex = 34
        Me.lblSurveName.Text = "Survey Name"
        '
        'lnkSurveyHistory
        '
        Me.lnkSurveyHistory.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkSurveyHistory.AutoSize = True
        Me.lnkSurveyHistory.BackColor = System.Drawing.Color.Transparent
        Me.lnkSurveyHistory.Image = My.Resources.Resources.form_info_16
        Me.lnkSurveyHistory.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.lnkSurveyHistory.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSurveyHistory.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSurveyHistory.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkSurveyHistory.Location = New System.Drawing.Point(300, 552)
        Me.lnkSurveyHistory.Name = "lnkSurveyHistory"
        Me.lnkSurveyHistory.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSurveyHistory.Size = New System.Drawing.Size(114, 17)
        Me.lnkSurveyHistory.TabIndex = 87
        Me.lnkSurveyHistory.TabStop = True
        Me.lnkSurveyHistory.Text = "Survey History >>"
        Me.lnkSurveyHistory.UseCompatibleTextRendering = True
        '
        'chkLocation
        '
        Me.chkLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkLocation.AutoSize = True
        Me.chkLocation.Location = New System.Drawing.Point(16, 757)
        Me.chkLocation.Name = "chkLocation"
        Me.chkLocation.Size = New System.Drawing.Size(73, 17)
        Me.chkLocation.TabIndex = 89
        Me.chkLocation.Text = "Location :"
        Me.chkLocation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLocation.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSave.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnSave.ExtraBorderSize = 2
        Me.btnSave.Location = New System.Drawing.Point(438, 752)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.ShowExtraColorBorder = False
        Me.btnSave.Size = New System.Drawing.Size(100, 27)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(332, 752)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(100, 27)
        Me.btnCancel.TabIndex = 49
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'VisitorSurveyHistoryControl1
        '
        Me.VisitorSurveyHistoryControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisitorSurveyHistoryControl1.Location = New System.Drawing.Point(3, 21)
        Me.VisitorSurveyHistoryControl1.Name = "VisitorSurveyHistoryControl1"
        Me.VisitorSurveyHistoryControl1.Size = New System.Drawing.Size(530, 580)
        Me.VisitorSurveyHistoryControl1.TabIndex = 35
        '
        'imgVisitor
        '
        Me.imgVisitor.Image = Nothing
        Me.imgVisitor.ImageChanged = False
        Me.imgVisitor.Location = New System.Drawing.Point(6, 12)
        Me.imgVisitor.Name = "imgVisitor"
        Me.imgVisitor.PictureBoxHeight = 150
        Me.imgVisitor.PictureBoxWidth = 150
        Me.imgVisitor.ShowButtonOptions = False
        Me.imgVisitor.Size = New System.Drawing.Size(156, 186)
        Me.imgVisitor.TabIndex = 82
        '
        'VisitInfoUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1076, 782)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlInfoHost)
        Me.Controls.Add(Me.chkLocation)
        Me.Controls.Add(Me.cmbLocation)
        Me.Controls.Add(Me.lnkSurveyHistory)
        Me.Controls.Add(Me.pnlSurveyHistory)
        Me.Controls.Add(Me.lnkEditVisitorDetail)
        Me.Controls.Add(Me.pnlpicSignature)
        Me.Controls.Add(Me.imgVisitor)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlInfoUDF)
        Me.Controls.Add(Me.lnkShowDetails)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlValidTo)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlLinks)
        Me.Controls.Add(Me.pnlInfoContainer)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.pnlDetails)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "VisitInfoUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlInfoContainer.ResumeLayout(False)
        Me.pnlInfoVisitor.ResumeLayout(False)
        Me.pnlInfoVisitor.PerformLayout()
        Me.pnlInfoHost.ResumeLayout(False)
        Me.pnlInfoHost.PerformLayout()
        Me.pnlLinks.ResumeLayout(False)
        Me.pnlLinks.PerformLayout()
        Me.pnlDetails.ResumeLayout(False)
        Me.pnlDetails.PerformLayout()
        Me.pnlValidTo.ResumeLayout(False)
        Me.pnlValidTo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlInfoUDF.ResumeLayout(False)
        Me.pnlInfoUDF.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlPrintSetting.ResumeLayout(False)
        Me.pnlPrintSetting.PerformLayout()
        Me.pnlpicSignature.ResumeLayout(False)
        Me.pnlpicSignature.PerformLayout()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSurveyHistory.ResumeLayout(False)
        Me.pnlSurveyHistory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
