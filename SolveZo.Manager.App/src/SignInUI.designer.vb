Partial Class SignInUI
    Inherits SolveZo.Manager.App.PageBase


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SignInUI))
        Me.btnSignIn = New Alnovik.ApplicationFramework.VisualButton()
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.lblHostInfo = New System.Windows.Forms.Label()
        Me.pnlUDF = New System.Windows.Forms.Panel()
        Me.txtVisitorName = New SolveZo.Common.VisitorNameTextBoxDT()
        Me.txtVisitorCompany = New Alnovik.ApplicationFramework.AutoCompleteTextBox(2)
        Me.txtHostName = New SolveZo.Common.HostNameTextboxDT()
        Me.lblVisitorName = New System.Windows.Forms.Label()
        Me.lblVisitorCompany = New System.Windows.Forms.Label()
        Me.lblVisitorHost = New System.Windows.Forms.Label()
        Me.udfValueF = New SolveZo.Common.UserDefinedFieldControl()
        Me.udfValueE = New SolveZo.Common.UserDefinedFieldControl()
        Me.udfValueD = New SolveZo.Common.UserDefinedFieldControl()
        Me.lblUdfF = New System.Windows.Forms.Label()
        Me.lblUdfE = New System.Windows.Forms.Label()
        Me.lblUdfD = New System.Windows.Forms.Label()
        Me.udfValueC = New SolveZo.Common.UserDefinedFieldControl()
        Me.udfValueB = New SolveZo.Common.UserDefinedFieldControl()
        Me.udfValueA = New SolveZo.Common.UserDefinedFieldControl()
        Me.lblUdfC = New System.Windows.Forms.Label()
        Me.lblUdfB = New System.Windows.Forms.Label()
        Me.lblUdfA = New System.Windows.Forms.Label()
        Me.camDirectShow = New Alnovik.ApplicationFramework.WebCamDirectShow()
        Me.camView = New Alnovik.ApplicationFramework.WebCamView2()
        Me.chkMultiLogin = New System.Windows.Forms.CheckBox()
        Me.chkContactInfo = New System.Windows.Forms.CheckBox()
        Me.pnlVisitorInfo = New Alnovik.ApplicationFramework.VisualPanel()
        Me.txtCarRegistraionNo = New System.Windows.Forms.TextBox()
        Me.lblCarRegistraionNo = New System.Windows.Forms.Label()
        Me.txtCitizenship = New System.Windows.Forms.TextBox()
        Me.lblCitizenship = New System.Windows.Forms.Label()
        Me.txtVisitorIDNumber = New System.Windows.Forms.TextBox()
        Me.lblIDNumber = New System.Windows.Forms.Label()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cmbDepartment = New System.Windows.Forms.ComboBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtCellphone = New System.Windows.Forms.TextBox()
        Me.lblCellphone = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.chkPrinterSetting = New System.Windows.Forms.CheckBox()
        Me.cmbBadge = New System.Windows.Forms.ComboBox()
        Me.pnlPrintSetting = New Alnovik.ApplicationFramework.VisualPanel()
        Me.chkRememberSetting = New System.Windows.Forms.CheckBox()
        Me.lblBadge = New System.Windows.Forms.Label()
        Me.chkHideVisitor = New System.Windows.Forms.CheckBox()
        Me.camSelected = New Camera_NET.CameraControl()
        Me.pnlValidtime = New Alnovik.ApplicationFramework.VisualPanel()
        Me.dtpValidDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpValidTime = New System.Windows.Forms.DateTimePicker()
        Me.lblValidity = New System.Windows.Forms.Label()
        Me.chkMaxEndDate = New System.Windows.Forms.CheckBox()
        Me.imgBoxVisitor = New SolveZo.Manager.App.ImageBox()
        Me.chkDonotSendNotification = New System.Windows.Forms.CheckBox()
        Me.lblIDNumberIsExist = New System.Windows.Forms.Label()
        Me.lblMessageVisitorSuccessfullySignedInPrebooked = New System.Windows.Forms.Label()
        Me.pnlAccessGroupVisitor = New Alnovik.ApplicationFramework.VisualPanel()
        Me.cmbAccessGroupVisitor = New System.Windows.Forms.ComboBox()
        Me.lblAccessgroupVisitor = New System.Windows.Forms.Label()
        Me.pnlUDF.SuspendLayout
        Me.pnlVisitorInfo.SuspendLayout
        Me.pnlPrintSetting.SuspendLayout
        Me.pnlValidtime.SuspendLayout
        Me.pnlAccessGroupVisitor.SuspendLayout
        Me.SuspendLayout
        '
        'btnSignIn
        '
        Me.btnSignIn.ExtraBorderColor = System.Drawing.Color.LimeGreen
        Me.btnSignIn.ExtraBorderSize = 2
        Me.btnSignIn.Location = New System.Drawing.Point(577, 642)
        Me.btnSignIn.Name = "btnSignIn"
        Me.btnSignIn.ShowExtraColorBorder = true
        Me.btnSignIn.Size = New System.Drawing.Size(106, 26)
        Me.btnSignIn.TabIndex = 9
        Me.btnSignIn.Text = "Logga In"
        Me.btnSignIn.UseVisualStyleBackColor = true
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(91,Byte),Integer), CType(CType(153,Byte),Integer))
        Me.hdrTop.InfoHeaderText = "Signin Visitor"
        Me.hdrTop.InfoImage = My.Resources.Resources.w8_signin
        Me.hdrTop.InfoImageBackColor = System.Drawing.Color.FromArgb(CType(CType(123,Byte),Integer), CType(CType(139,Byte),Integer), CType(CType(251,Byte),Integer))
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Enter visitor information, and press Sing In"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(91,Byte),Integer), CType(CType(153,Byte),Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(870, 67)
        Me.hdrTop.TabIndex = 8
        Me.hdrTop.TabStop = false
        '
        'lblHostInfo
        '
        Me.lblHostInfo.AutoSize = true
        Me.lblHostInfo.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblHostInfo.Location = New System.Drawing.Point(3, 148)
        Me.lblHostInfo.Name = "lblHostInfo"
        Me.lblHostInfo.Size = New System.Drawing.Size(46, 13)
        Me.lblHostInfo.TabIndex = 6
        Me.lblHostInfo.Text = "_dummy"
        Me.lblHostInfo.Visible = false
        '
        'pnlUDF
        '
        Me.pnlUDF.Controls.Add(Me.txtVisitorName)
        Me.pnlUDF.Controls.Add(Me.txtVisitorCompany)
        Me.pnlUDF.Controls.Add(Me.txtHostName)
        Me.pnlUDF.Controls.Add(Me.lblVisitorName)
        Me.pnlUDF.Controls.Add(Me.lblVisitorCompany)
        Me.pnlUDF.Controls.Add(Me.lblVisitorHost)
        Me.pnlUDF.Controls.Add(Me.udfValueF)
        Me.pnlUDF.Controls.Add(Me.udfValueE)
        Me.pnlUDF.Controls.Add(Me.udfValueD)
        Me.pnlUDF.Controls.Add(Me.lblUdfF)
        Me.pnlUDF.Controls.Add(Me.lblUdfE)
        Me.pnlUDF.Controls.Add(Me.lblUdfD)
        Me.pnlUDF.Controls.Add(Me.lblHostInfo)
        Me.pnlUDF.Controls.Add(Me.udfValueC)
        Me.pnlUDF.Controls.Add(Me.udfValueB)
        Me.pnlUDF.Controls.Add(Me.udfValueA)
        Me.pnlUDF.Controls.Add(Me.lblUdfC)
        Me.pnlUDF.Controls.Add(Me.lblUdfB)
        Me.pnlUDF.Controls.Add(Me.lblUdfA)
        Me.pnlUDF.Location = New System.Drawing.Point(286, 101)
        Me.pnlUDF.Name = "pnlUDF"
        Me.pnlUDF.Size = New System.Drawing.Size(263, 451)
        Me.pnlUDF.TabIndex = 0
        '
        'txtVisitorName
        '
        Me.txtVisitorName.Location = New System.Drawing.Point(5, 26)
        Me.txtVisitorName.MaxItemsVisible = 8
        Me.txtVisitorName.MaxLength = 100
        Me.txtVisitorName.Name = "txtVisitorName"
        Me.txtVisitorName.Size = New System.Drawing.Size(250, 20)
        Me.txtVisitorName.TabIndex = 1
        Me.txtVisitorName.Visible = false
        '
        'txtVisitorCompany
        '
        Me.txtVisitorCompany.Items = CType(resources.GetObject("txtVisitorCompany.Items"),System.Collections.ArrayList)
        Me.txtVisitorCompany.Location = New System.Drawing.Point(5, 76)
        Me.txtVisitorCompany.MaxItemsVisible = 8
        Me.txtVisitorCompany.MaxLength = 100
        Me.txtVisitorCompany.Name = "txtVisitorCompany"
        Me.txtVisitorCompany.Size = New System.Drawing.Size(250, 20)
        Me.txtVisitorCompany.TabIndex = 3
        Me.txtVisitorCompany.Visible = false
        '
        'txtHostName
        '
        Me.txtHostName.Location = New System.Drawing.Point(5, 125)
        Me.txtHostName.MaxItemsVisible = 8
        Me.txtHostName.MaxLength = 100
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(250, 20)
        Me.txtHostName.TabIndex = 5
        Me.txtHostName.Visible = false
        '
        'lblVisitorName
        '
        Me.lblVisitorName.AutoSize = true
        Me.lblVisitorName.Location = New System.Drawing.Point(2, 10)
        Me.lblVisitorName.Name = "lblVisitorName"
        Me.lblVisitorName.Size = New System.Drawing.Size(89, 13)
        Me.lblVisitorName.TabIndex = 0
        Me.lblVisitorName.Text = "Besökares namn:"
        Me.lblVisitorName.Visible = false
        '
        'lblVisitorCompany
        '
        Me.lblVisitorCompany.AutoSize = true
        Me.lblVisitorCompany.Location = New System.Drawing.Point(2, 60)
        Me.lblVisitorCompany.Name = "lblVisitorCompany"
        Me.lblVisitorCompany.Size = New System.Drawing.Size(96, 13)
        Me.lblVisitorCompany.TabIndex = 2
        Me.lblVisitorCompany.Text = "Besökares företag:"
        Me.lblVisitorCompany.Visible = false
        '
        'lblVisitorHost
        '
        Me.lblVisitorHost.AutoSize = true
        Me.lblVisitorHost.Location = New System.Drawing.Point(2, 110)
        Me.lblVisitorHost.Name = "lblVisitorHost"
        Me.lblVisitorHost.Size = New System.Drawing.Size(97, 13)
        Me.lblVisitorHost.TabIndex = 4
        Me.lblVisitorHost.Text = "Ska besöka (värd):"
        Me.lblVisitorHost.Visible = false
        '
        'udfValueF
        '
        Me.udfValueF.FormattingEnabled = true
        Me.udfValueF.Location = New System.Drawing.Point(5, 426)
        Me.udfValueF.MaxLength = 50
        Me.udfValueF.Name = "udfValueF"
        Me.udfValueF.Size = New System.Drawing.Size(250, 21)
        Me.udfValueF.Sorted = true
        Me.udfValueF.TabIndex = 18
        Me.udfValueF.Visible = false
        '
        'udfValueE
        '
        Me.udfValueE.FormattingEnabled = true
        Me.udfValueE.Location = New System.Drawing.Point(5, 377)
        Me.udfValueE.MaxLength = 50
        Me.udfValueE.Name = "udfValueE"
        Me.udfValueE.Size = New System.Drawing.Size(250, 21)
        Me.udfValueE.Sorted = true
        Me.udfValueE.TabIndex = 16
        Me.udfValueE.Visible = false
        '
        'udfValueD
        '
        Me.udfValueD.FormattingEnabled = true
        Me.udfValueD.Location = New System.Drawing.Point(5, 327)
        Me.udfValueD.MaxLength = 50
        Me.udfValueD.Name = "udfValueD"
        Me.udfValueD.Size = New System.Drawing.Size(250, 21)
        Me.udfValueD.Sorted = true
        Me.udfValueD.TabIndex = 14
        Me.udfValueD.Visible = false
        '
        'lblUdfF
        '
        Me.lblUdfF.AutoSize = true
        Me.lblUdfF.Location = New System.Drawing.Point(2, 410)
        Me.lblUdfF.Name = "lblUdfF"
        Me.lblUdfF.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfF.TabIndex = 17
        Me.lblUdfF.Text = "_udf"
        Me.lblUdfF.Visible = false
        '
        'lblUdfE
        '
        Me.lblUdfE.AutoSize = true
        Me.lblUdfE.Location = New System.Drawing.Point(2, 361)
        Me.lblUdfE.Name = "lblUdfE"
        Me.lblUdfE.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfE.TabIndex = 15
        Me.lblUdfE.Text = "_udf"
        Me.lblUdfE.Visible = false
        '
        'lblUdfD
        '
        Me.lblUdfD.AutoSize = true
        Me.lblUdfD.Location = New System.Drawing.Point(2, 311)
        Me.lblUdfD.Name = "lblUdfD"
        Me.lblUdfD.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfD.TabIndex = 13
        Me.lblUdfD.Text = "_udf"
        Me.lblUdfD.Visible = false
        '
        'udfValueC
        '
        Me.udfValueC.FormattingEnabled = true
        Me.udfValueC.Location = New System.Drawing.Point(5, 285)
        Me.udfValueC.MaxLength = 50
        Me.udfValueC.Name = "udfValueC"
        Me.udfValueC.Size = New System.Drawing.Size(250, 21)
        Me.udfValueC.Sorted = true
        Me.udfValueC.TabIndex = 12
        Me.udfValueC.Visible = false
        '
        'udfValueB
        '
        Me.udfValueB.FormattingEnabled = true
        Me.udfValueB.Location = New System.Drawing.Point(5, 236)
        Me.udfValueB.MaxLength = 50
        Me.udfValueB.Name = "udfValueB"
        Me.udfValueB.Size = New System.Drawing.Size(250, 21)
        Me.udfValueB.Sorted = true
        Me.udfValueB.TabIndex = 10
        Me.udfValueB.Visible = false
        '
        'udfValueA
        '
        Me.udfValueA.FormattingEnabled = true
        Me.udfValueA.Location = New System.Drawing.Point(5, 186)
        Me.udfValueA.MaxLength = 50
        Me.udfValueA.Name = "udfValueA"
        Me.udfValueA.Size = New System.Drawing.Size(250, 21)
        Me.udfValueA.Sorted = true
        Me.udfValueA.TabIndex = 8
        Me.udfValueA.Visible = false
        '
        'lblUdfC
        '
        Me.lblUdfC.AutoSize = true
        Me.lblUdfC.Location = New System.Drawing.Point(2, 269)
        Me.lblUdfC.Name = "lblUdfC"
        Me.lblUdfC.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfC.TabIndex = 11
        Me.lblUdfC.Text = "_udf"
        Me.lblUdfC.Visible = false
        '
        'lblUdfB
        '
        Me.lblUdfB.AutoSize = true
        Me.lblUdfB.Location = New System.Drawing.Point(2, 220)
        Me.lblUdfB.Name = "lblUdfB"
        Me.lblUdfB.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfB.TabIndex = 9
        Me.lblUdfB.Text = "_udf"
        Me.lblUdfB.Visible = false
        '
        'lblUdfA
        '
        Me.lblUdfA.AutoSize = true
        Me.lblUdfA.Location = New System.Drawing.Point(2, 170)
        Me.lblUdfA.Name = "lblUdfA"
        Me.lblUdfA.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfA.TabIndex = 7
        Me.lblUdfA.Text = "_udf"
        Me.lblUdfA.Visible = false
        '
        'camDirectShow
        '
        Me.camDirectShow.BackColor = System.Drawing.Color.Silver
        Me.camDirectShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.camDirectShow.Location = New System.Drawing.Point(22, 111)
        Me.camDirectShow.Name = "camDirectShow"
        Me.camDirectShow.Padding = New System.Windows.Forms.Padding(1)
        Me.camDirectShow.Size = New System.Drawing.Size(188, 158)
        Me.camDirectShow.TabIndex = 11
        Me.camDirectShow.TabStop = false
        '
        'camView
        '
        Me.camView.BackColor = System.Drawing.Color.Silver
        Me.camView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.camView.Location = New System.Drawing.Point(22, 101)
        Me.camView.Name = "camView"
        Me.camView.Padding = New System.Windows.Forms.Padding(1)
        Me.camView.Size = New System.Drawing.Size(231, 189)
        Me.camView.TabIndex = 14
        Me.camView.VideoSourceIndex = -1
        '
        'chkMultiLogin
        '
        Me.chkMultiLogin.AutoSize = true
        Me.chkMultiLogin.Location = New System.Drawing.Point(38, 295)
        Me.chkMultiLogin.Name = "chkMultiLogin"
        Me.chkMultiLogin.Size = New System.Drawing.Size(184, 17)
        Me.chkMultiLogin.TabIndex = 15
        Me.chkMultiLogin.Text = "Multiple login from same company"
        Me.chkMultiLogin.UseVisualStyleBackColor = true
        '
        'chkContactInfo
        '
        Me.chkContactInfo.AutoSize = true
        Me.chkContactInfo.Location = New System.Drawing.Point(566, 90)
        Me.chkContactInfo.Name = "chkContactInfo"
        Me.chkContactInfo.Size = New System.Drawing.Size(84, 17)
        Me.chkContactInfo.TabIndex = 5
        Me.chkContactInfo.Text = "Contact Info"
        Me.chkContactInfo.UseVisualStyleBackColor = true
        '
        'pnlVisitorInfo
        '
        Me.pnlVisitorInfo.Controls.Add(Me.txtCarRegistraionNo)
        Me.pnlVisitorInfo.Controls.Add(Me.lblCarRegistraionNo)
        Me.pnlVisitorInfo.Controls.Add(Me.txtCitizenship)
        Me.pnlVisitorInfo.Controls.Add(Me.lblCitizenship)
        Me.pnlVisitorInfo.Controls.Add(Me.txtVisitorIDNumber)
        Me.pnlVisitorInfo.Controls.Add(Me.lblIDNumber)
        Me.pnlVisitorInfo.Controls.Add(Me.cmbLocation)
        Me.pnlVisitorInfo.Controls.Add(Me.lblLocation)
        Me.pnlVisitorInfo.Controls.Add(Me.cmbDepartment)
        Me.pnlVisitorInfo.Controls.Add(Me.txtDescription)
        Me.pnlVisitorInfo.Controls.Add(Me.txtCellphone)
        Me.pnlVisitorInfo.Controls.Add(Me.lblCellphone)
        Me.pnlVisitorInfo.Controls.Add(Me.txtEmail)
        Me.pnlVisitorInfo.Controls.Add(Me.txtTelephone)
        Me.pnlVisitorInfo.Controls.Add(Me.lblTelephone)
        Me.pnlVisitorInfo.Controls.Add(Me.lblDescription)
        Me.pnlVisitorInfo.Controls.Add(Me.lblDepartment)
        Me.pnlVisitorInfo.Controls.Add(Me.lblEmail)
        Me.pnlVisitorInfo.DrawBorder = false
        Me.pnlVisitorInfo.GradientColor = System.Drawing.Color.Empty
        Me.pnlVisitorInfo.Location = New System.Drawing.Point(572, 101)
        Me.pnlVisitorInfo.Name = "pnlVisitorInfo"
        Me.pnlVisitorInfo.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Transparent
        Me.pnlVisitorInfo.Size = New System.Drawing.Size(231, 422)
        Me.pnlVisitorInfo.TabIndex = 6
        Me.pnlVisitorInfo.Visible = false
        '
        'txtCarRegistraionNo
        '
        Me.txtCarRegistraionNo.Location = New System.Drawing.Point(5, 312)
        Me.txtCarRegistraionNo.MaxLength = 100
        Me.txtCarRegistraionNo.Name = "txtCarRegistraionNo"
        Me.txtCarRegistraionNo.Size = New System.Drawing.Size(212, 20)
        Me.txtCarRegistraionNo.TabIndex = 13
        '
        'lblCarRegistraionNo
        '
        Me.lblCarRegistraionNo.AutoSize = true
        Me.lblCarRegistraionNo.Location = New System.Drawing.Point(2, 296)
        Me.lblCarRegistraionNo.Name = "lblCarRegistraionNo"
        Me.lblCarRegistraionNo.Size = New System.Drawing.Size(102, 13)
        Me.lblCarRegistraionNo.TabIndex = 12
        Me.lblCarRegistraionNo.Text = "Car Registraion No :"
        '
        'txtCitizenship
        '
        Me.txtCitizenship.Location = New System.Drawing.Point(5, 266)
        Me.txtCitizenship.MaxLength = 100
        Me.txtCitizenship.Name = "txtCitizenship"
        Me.txtCitizenship.Size = New System.Drawing.Size(212, 20)
        Me.txtCitizenship.TabIndex = 11
        '
        'lblCitizenship
        '
        Me.lblCitizenship.AutoSize = true
        Me.lblCitizenship.Location = New System.Drawing.Point(2, 249)
        Me.lblCitizenship.Name = "lblCitizenship"
        Me.lblCitizenship.Size = New System.Drawing.Size(63, 13)
        Me.lblCitizenship.TabIndex = 10
        Me.lblCitizenship.Text = "Citizenship :"
        '
        'txtVisitorIDNumber
        '
        Me.txtVisitorIDNumber.Location = New System.Drawing.Point(5, 26)
        Me.txtVisitorIDNumber.MaxLength = 100
        Me.txtVisitorIDNumber.Name = "txtVisitorIDNumber"
        Me.txtVisitorIDNumber.Size = New System.Drawing.Size(212, 20)
        Me.txtVisitorIDNumber.TabIndex = 1
        '
        'lblIDNumber
        '
        Me.lblIDNumber.AutoSize = true
        Me.lblIDNumber.Location = New System.Drawing.Point(2, 10)
        Me.lblIDNumber.Name = "lblIDNumber"
        Me.lblIDNumber.Size = New System.Drawing.Size(64, 13)
        Me.lblIDNumber.TabIndex = 0
        Me.lblIDNumber.Text = "ID Number :"
        '
        'cmbLocation
        '
        Me.cmbLocation.FormattingEnabled = true
        Me.cmbLocation.Location = New System.Drawing.Point(5, 396)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(212, 21)
        Me.cmbLocation.TabIndex = 17
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = true
        Me.lblLocation.Location = New System.Drawing.Point(2, 380)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(54, 13)
        Me.lblLocation.TabIndex = 16
        Me.lblLocation.Text = "Location :"
        '
        'cmbDepartment
        '
        Me.cmbDepartment.FormattingEnabled = true
        Me.cmbDepartment.Location = New System.Drawing.Point(5, 354)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(212, 21)
        Me.cmbDepartment.TabIndex = 15
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(5, 217)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(212, 20)
        Me.txtDescription.TabIndex = 9
        '
        'txtCellphone
        '
        Me.txtCellphone.Location = New System.Drawing.Point(5, 125)
        Me.txtCellphone.MaxLength = 100
        Me.txtCellphone.Name = "txtCellphone"
        Me.txtCellphone.Size = New System.Drawing.Size(212, 20)
        Me.txtCellphone.TabIndex = 5
        '
        'lblCellphone
        '
        Me.lblCellphone.AutoSize = true
        Me.lblCellphone.Location = New System.Drawing.Point(2, 110)
        Me.lblCellphone.Name = "lblCellphone"
        Me.lblCellphone.Size = New System.Drawing.Size(60, 13)
        Me.lblCellphone.TabIndex = 4
        Me.lblCellphone.Text = "Cellphone :"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(5, 171)
        Me.txtEmail.MaxLength = 100
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(212, 20)
        Me.txtEmail.TabIndex = 7
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(5, 76)
        Me.txtTelephone.MaxLength = 100
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(212, 20)
        Me.txtTelephone.TabIndex = 3
        '
        'lblTelephone
        '
        Me.lblTelephone.AutoSize = true
        Me.lblTelephone.Location = New System.Drawing.Point(2, 60)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(64, 13)
        Me.lblTelephone.TabIndex = 2
        Me.lblTelephone.Text = "Telephone :"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = true
        Me.lblDescription.Location = New System.Drawing.Point(2, 201)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(66, 13)
        Me.lblDescription.TabIndex = 8
        Me.lblDescription.Text = "Description :"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = true
        Me.lblDepartment.Location = New System.Drawing.Point(2, 338)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(68, 13)
        Me.lblDepartment.TabIndex = 14
        Me.lblDepartment.Text = "Department :"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = true
        Me.lblEmail.Location = New System.Drawing.Point(2, 155)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(38, 13)
        Me.lblEmail.TabIndex = 6
        Me.lblEmail.Text = "Email :"
        '
        'chkPrinterSetting
        '
        Me.chkPrinterSetting.AutoSize = true
        Me.chkPrinterSetting.Location = New System.Drawing.Point(566, 535)
        Me.chkPrinterSetting.Name = "chkPrinterSetting"
        Me.chkPrinterSetting.Size = New System.Drawing.Size(100, 17)
        Me.chkPrinterSetting.TabIndex = 7
        Me.chkPrinterSetting.Text = "Print out  option"
        Me.chkPrinterSetting.UseVisualStyleBackColor = true
        '
        'cmbBadge
        '
        Me.cmbBadge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBadge.FormattingEnabled = true
        Me.cmbBadge.Location = New System.Drawing.Point(5, 4)
        Me.cmbBadge.Name = "cmbBadge"
        Me.cmbBadge.Size = New System.Drawing.Size(212, 21)
        Me.cmbBadge.TabIndex = 5
        '
        'pnlPrintSetting
        '
        Me.pnlPrintSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPrintSetting.Controls.Add(Me.chkRememberSetting)
        Me.pnlPrintSetting.Controls.Add(Me.cmbBadge)
        Me.pnlPrintSetting.Controls.Add(Me.lblBadge)
        Me.pnlPrintSetting.DrawBorder = true
        Me.pnlPrintSetting.GradientColor = System.Drawing.Color.Empty
        Me.pnlPrintSetting.Location = New System.Drawing.Point(572, 551)
        Me.pnlPrintSetting.Name = "pnlPrintSetting"
        Me.pnlPrintSetting.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Thin3D
        Me.pnlPrintSetting.Size = New System.Drawing.Size(235, 50)
        Me.pnlPrintSetting.TabIndex = 8
        Me.pnlPrintSetting.Visible = false
        '
        'chkRememberSetting
        '
        Me.chkRememberSetting.AutoSize = true
        Me.chkRememberSetting.Location = New System.Drawing.Point(5, 30)
        Me.chkRememberSetting.Name = "chkRememberSetting"
        Me.chkRememberSetting.Size = New System.Drawing.Size(111, 17)
        Me.chkRememberSetting.TabIndex = 6
        Me.chkRememberSetting.Text = "Remember setting"
        Me.chkRememberSetting.UseVisualStyleBackColor = true
        '
        'lblBadge
        '
        Me.lblBadge.AutoSize = true
        Me.lblBadge.Location = New System.Drawing.Point(107, 6)
        Me.lblBadge.Name = "lblBadge"
        Me.lblBadge.Size = New System.Drawing.Size(124, 13)
        Me.lblBadge.TabIndex = 3
        Me.lblBadge.Text = "Select Badge Template :"
        Me.lblBadge.Visible = false
        '
        'chkHideVisitor
        '
        Me.chkHideVisitor.AutoSize = true
        Me.chkHideVisitor.Location = New System.Drawing.Point(38, 314)
        Me.chkHideVisitor.Name = "chkHideVisitor"
        Me.chkHideVisitor.Size = New System.Drawing.Size(130, 17)
        Me.chkHideVisitor.TabIndex = 18
        Me.chkHideVisitor.Text = "Only show in manager"
        Me.chkHideVisitor.UseVisualStyleBackColor = true
        '
        'camSelected
        '
        Me.camSelected.DirectShowLogFilepath = ""
        Me.camSelected.Location = New System.Drawing.Point(23, 111)
        Me.camSelected.Name = "camSelected"
        Me.camSelected.Size = New System.Drawing.Size(200, 150)
        Me.camSelected.TabIndex = 19
        '
        'pnlValidtime
        '
        Me.pnlValidtime.Controls.Add(Me.dtpValidDate)
        Me.pnlValidtime.Controls.Add(Me.dtpValidTime)
        Me.pnlValidtime.Controls.Add(Me.lblValidity)
        Me.pnlValidtime.Controls.Add(Me.chkMaxEndDate)
        Me.pnlValidtime.DrawBorder = true
        Me.pnlValidtime.GradientColor = System.Drawing.Color.Empty
        Me.pnlValidtime.Location = New System.Drawing.Point(286, 602)
        Me.pnlValidtime.Name = "pnlValidtime"
        Me.pnlValidtime.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Thin3D
        Me.pnlValidtime.Size = New System.Drawing.Size(263, 46)
        Me.pnlValidtime.TabIndex = 4
        '
        'dtpValidDate
        '
        Me.dtpValidDate.Location = New System.Drawing.Point(5, 22)
        Me.dtpValidDate.Name = "dtpValidDate"
        Me.dtpValidDate.Size = New System.Drawing.Size(142, 20)
        Me.dtpValidDate.TabIndex = 1
        '
        'dtpValidTime
        '
        Me.dtpValidTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpValidTime.Location = New System.Drawing.Point(154, 22)
        Me.dtpValidTime.Name = "dtpValidTime"
        Me.dtpValidTime.ShowUpDown = true
        Me.dtpValidTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpValidTime.TabIndex = 3
        '
        'lblValidity
        '
        Me.lblValidity.AutoSize = true
        Me.lblValidity.Location = New System.Drawing.Point(2, 6)
        Me.lblValidity.Name = "lblValidity"
        Me.lblValidity.Size = New System.Drawing.Size(69, 13)
        Me.lblValidity.TabIndex = 0
        Me.lblValidity.Text = "Valid to date:"
        '
        'chkMaxEndDate
        '
        Me.chkMaxEndDate.AutoSize = true
        Me.chkMaxEndDate.Location = New System.Drawing.Point(130, 5)
        Me.chkMaxEndDate.Name = "chkMaxEndDate"
        Me.chkMaxEndDate.Size = New System.Drawing.Size(91, 17)
        Me.chkMaxEndDate.TabIndex = 2
        Me.chkMaxEndDate.Text = "Max end date"
        Me.chkMaxEndDate.UseVisualStyleBackColor = true
        '
        'imgBoxVisitor
        '
        Me.imgBoxVisitor.Image = Nothing
        Me.imgBoxVisitor.ImageChanged = false
        Me.imgBoxVisitor.Location = New System.Drawing.Point(60, 102)
        Me.imgBoxVisitor.Name = "imgBoxVisitor"
        Me.imgBoxVisitor.PictureBoxHeight = 150
        Me.imgBoxVisitor.PictureBoxWidth = 150
        Me.imgBoxVisitor.ShowButtonOptions = false
        Me.imgBoxVisitor.Size = New System.Drawing.Size(156, 186)
        Me.imgBoxVisitor.TabIndex = 20
        '
        'chkDonotSendNotification
        '
        Me.chkDonotSendNotification.AutoSize = true
        Me.chkDonotSendNotification.Location = New System.Drawing.Point(38, 332)
        Me.chkDonotSendNotification.Name = "chkDonotSendNotification"
        Me.chkDonotSendNotification.Size = New System.Drawing.Size(173, 17)
        Me.chkDonotSendNotification.TabIndex = 21
        Me.chkDonotSendNotification.Text = "Do not send notification to host"
        Me.chkDonotSendNotification.UseVisualStyleBackColor = true
        '
        'lblIDNumberIsExist
        '
        Me.lblIDNumberIsExist.AutoSize = true
        Me.lblIDNumberIsExist.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblIDNumberIsExist.ForeColor = System.Drawing.Color.Red
        Me.lblIDNumberIsExist.Location = New System.Drawing.Point(20, 390)
        Me.lblIDNumberIsExist.Name = "lblIDNumberIsExist"
        Me.lblIDNumberIsExist.Size = New System.Drawing.Size(133, 16)
        Me.lblIDNumberIsExist.TabIndex = 22
        Me.lblIDNumberIsExist.Text = "ID Number is exist"
        Me.lblIDNumberIsExist.Visible = false
        '
        'lblMessageVisitorSuccessfullySignedInPrebooked
        '
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.AutoSize = true
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(160,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.Location = New System.Drawing.Point(287, 80)
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.Name = "lblMessageVisitorSuccessfullySignedInPrebooked"
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.Size = New System.Drawing.Size(193, 16)
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.TabIndex = 23
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.Text = "Visitor successfully signed in!"
        Me.lblMessageVisitorSuccessfullySignedInPrebooked.Visible = false
        '
        'pnlAccessGroupVisitor
        '
        Me.pnlAccessGroupVisitor.Controls.Add(Me.cmbAccessGroupVisitor)
        Me.pnlAccessGroupVisitor.Controls.Add(Me.lblAccessgroupVisitor)
        Me.pnlAccessGroupVisitor.DrawBorder = true
        Me.pnlAccessGroupVisitor.GradientColor = System.Drawing.Color.Empty
        Me.pnlAccessGroupVisitor.Location = New System.Drawing.Point(286, 555)
        Me.pnlAccessGroupVisitor.Name = "pnlAccessGroupVisitor"
        Me.pnlAccessGroupVisitor.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Thin3D
        Me.pnlAccessGroupVisitor.Size = New System.Drawing.Size(263, 44)
        Me.pnlAccessGroupVisitor.TabIndex = 1
        Me.pnlAccessGroupVisitor.Visible = false
        '
        'cmbAccessGroupVisitor
        '
        Me.cmbAccessGroupVisitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccessGroupVisitor.FormattingEnabled = true
        Me.cmbAccessGroupVisitor.Location = New System.Drawing.Point(6, 19)
        Me.cmbAccessGroupVisitor.Name = "cmbAccessGroupVisitor"
        Me.cmbAccessGroupVisitor.Size = New System.Drawing.Size(249, 21)
        Me.cmbAccessGroupVisitor.TabIndex = 1
        '
        'lblAccessgroupVisitor
        '
        Me.lblAccessgroupVisitor.AutoSize = true
        Me.lblAccessgroupVisitor.Location = New System.Drawing.Point(3, 3)
        Me.lblAccessgroupVisitor.Name = "lblAccessgroupVisitor"
        Me.lblAccessgroupVisitor.Size = New System.Drawing.Size(117, 13)
        Me.lblAccessgroupVisitor.TabIndex = 0
        Me.lblAccessgroupVisitor.Text = "AccessGroup for Visitor"
        '
        'SignInUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.pnlAccessGroupVisitor)
        Me.Controls.Add(Me.lblMessageVisitorSuccessfullySignedInPrebooked)
        Me.Controls.Add(Me.lblIDNumberIsExist)
        Me.Controls.Add(Me.chkDonotSendNotification)
        Me.Controls.Add(Me.imgBoxVisitor)
        Me.Controls.Add(Me.pnlValidtime)
        Me.Controls.Add(Me.camView)
        Me.Controls.Add(Me.chkHideVisitor)
        Me.Controls.Add(Me.chkContactInfo)
        Me.Controls.Add(Me.chkPrinterSetting)
        Me.Controls.Add(Me.pnlVisitorInfo)
        Me.Controls.Add(Me.chkMultiLogin)
        Me.Controls.Add(Me.btnSignIn)
        Me.Controls.Add(Me.pnlUDF)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.pnlPrintSetting)
        Me.Controls.Add(Me.camSelected)
        Me.Controls.Add(Me.camDirectShow)
        Me.Name = "SignInUI"
        Me.Size = New System.Drawing.Size(870, 688)
        Me.pnlUDF.ResumeLayout(false)
        Me.pnlUDF.PerformLayout
        Me.pnlVisitorInfo.ResumeLayout(false)
        Me.pnlVisitorInfo.PerformLayout
        Me.pnlPrintSetting.ResumeLayout(false)
        Me.pnlPrintSetting.PerformLayout
        Me.pnlValidtime.ResumeLayout(false)
        Me.pnlValidtime.PerformLayout
        Me.pnlAccessGroupVisitor.ResumeLayout(false)
        Me.pnlAccessGroupVisitor.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
