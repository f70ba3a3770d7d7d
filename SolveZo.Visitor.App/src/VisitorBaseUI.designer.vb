Partial Class VisitorBaseUI
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisitorBaseUI))
        Me.tmrClearForm = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBack = New Alnovik.ApplicationFramework.VisualPanel.DoubleBufferedPanel
        Me.lblSyncStatus = New System.Windows.Forms.Label
        Me.picSyncStatus = New System.Windows.Forms.PictureBox
        Me.btnGetPinCode = New Alnovik.ApplicationFramework.VisualButton
        Me.btnClearform = New Alnovik.ApplicationFramework.VisualButton
        Me.pnlMultiLogin = New System.Windows.Forms.Panel
        Me.lblMultiLoginText = New System.Windows.Forms.Label
        Me.picChkMultipleLogin = New System.Windows.Forms.PictureBox
        Me.chkMultiLogin = New System.Windows.Forms.CheckBox
        Me.btnBack = New Alnovik.ApplicationFramework.VisualButton
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlSkypeCall = New System.Windows.Forms.Panel
        Me.lblSkypeCall = New System.Windows.Forms.Label
        Me.pbSkypeCall = New System.Windows.Forms.PictureBox
        Me.pnlStaffLogin = New System.Windows.Forms.Panel
        Me.lblStaffLogin = New System.Windows.Forms.Label
        Me.pbStaffLogin = New System.Windows.Forms.PictureBox
        Me.pnlEmergencyExitMap = New System.Windows.Forms.Panel
        Me.lblEmergencyExitMap = New System.Windows.Forms.Label
        Me.pbEmergencyExitMap = New System.Windows.Forms.PictureBox
        Me.btnGDPRButton = New Alnovik.ApplicationFramework.ShadowPanel
        Me.lblGDPRText = New System.Windows.Forms.Label
        Me.pnlHelpMessage = New System.Windows.Forms.Panel
        Me.lblHelpMessage = New System.Windows.Forms.Label
        Me.btnHelpMessage = New System.Windows.Forms.PictureBox
        Me.pnlQueueVisitor = New System.Windows.Forms.Panel
        Me.lblQueueVisitor = New System.Windows.Forms.Label
        Me.pbQueueVisitor = New System.Windows.Forms.PictureBox
        Me.pnlCam = New System.Windows.Forms.Panel
        Me.lblCamInfo = New System.Windows.Forms.Label
        Me.camView = New Alnovik.ApplicationFramework.WebCamView2
        Me.camSelected = New Camera_NET.CameraControl
        Me.camDirectShow = New Alnovik.ApplicationFramework.WebCamDirectShow
        Me.btnCheckout = New Alnovik.ApplicationFramework.VisualButton
        Me.lblVisitorIDNumber = New System.Windows.Forms.Label
        Me.udfVisitorIDNumber = New SolveZo.Common.UserDefinedFieldControl
        Me.pnlFingerPrintScannerInfo = New System.Windows.Forms.Panel
        Me.lblFingerPrintScannerInfo = New System.Windows.Forms.Label
        Me.lblIDNumberIsExist = New System.Windows.Forms.Label
        Me.lblHostImageSuggestion = New System.Windows.Forms.Label
        Me.lblEmergency = New System.Windows.Forms.Label
        Me.lblSelvera = New System.Windows.Forms.Label
        Me.cbPrebookedVisitors = New System.Windows.Forms.ComboBox
        Me.lblPrebookedVisitors = New System.Windows.Forms.Label
        Me.pnlUDF = New System.Windows.Forms.Panel
        Me.pnlUDFColumn1 = New System.Windows.Forms.Panel
        Me.udfVisitorCarRegistrationNo = New SolveZo.Common.UserDefinedFieldControl
        Me.lblVisitorCarRegistrationNo = New System.Windows.Forms.Label
        Me.udfVisitorCitizenship = New SolveZo.Common.UserDefinedFieldControl
        Me.lblVisitorCitizenship = New System.Windows.Forms.Label
        Me.udfVisitorLocation = New SolveZo.Common.UserDefinedFieldControl
        Me.udfVisitorDepartment = New SolveZo.Common.UserDefinedFieldControl
        Me.udfVisitorDescription = New SolveZo.Common.UserDefinedFieldControl
        Me.udfVisitorEmail = New SolveZo.Common.UserDefinedFieldControl
        Me.udfVisitorCellPhone = New SolveZo.Common.UserDefinedFieldControl
        Me.udfVisitorTelephone = New SolveZo.Common.UserDefinedFieldControl
        Me.lblVisitorLocation = New System.Windows.Forms.Label
        Me.lblVisitorDepartment = New System.Windows.Forms.Label
        Me.lblVisitorDescription = New System.Windows.Forms.Label
        Me.lblVisitorEmail = New System.Windows.Forms.Label
        Me.lblVisitorCellPhone = New System.Windows.Forms.Label
        Me.lblVisitorTelephone = New System.Windows.Forms.Label
        Me.txtVisitorCompany = New Alnovik.ApplicationFramework.AutoCompleteTextBox(2)
        Me.txtVisitorName = New SolveZo.Common.VisitorNameTextBoxDT
        Me.cmbHost = New SolveZo.Common.UserDefinedFieldControl
        Me.txtHostName = New SolveZo.Common.HostNameTextboxDT
        Me.lblHost = New System.Windows.Forms.Label
        Me.lblVisitorName = New System.Windows.Forms.Label
        Me.lblVisitorCompany = New System.Windows.Forms.Label
        Me.udfValueF = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueE = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueD = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueC = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueB = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueA = New SolveZo.Common.UserDefinedFieldControl
        Me.lblUdfF = New System.Windows.Forms.Label
        Me.lblUdfE = New System.Windows.Forms.Label
        Me.lblUdfD = New System.Windows.Forms.Label
        Me.lblUdfC = New System.Windows.Forms.Label
        Me.lblUdfB = New System.Windows.Forms.Label
        Me.lblUdfA = New System.Windows.Forms.Label
        Me.lnkClose = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.btnAccept = New Alnovik.ApplicationFramework.VisualButton
        Me.bwLicenceCheck = New System.ComponentModel.BackgroundWorker
        Me.tmScanAfterLogin = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRefreshLinks = New System.Windows.Forms.Timer(Me.components)
        Me.btnRegisterVisitor = New Alnovik.ApplicationFramework.VisualButton
        Me.lblNoMatchFound = New System.Windows.Forms.Label
        Me.pnlBack.SuspendLayout()
        CType(Me.picSyncStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMultiLogin.SuspendLayout()
        CType(Me.picChkMultipleLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlSkypeCall.SuspendLayout()
        CType(Me.pbSkypeCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStaffLogin.SuspendLayout()
        CType(Me.pbStaffLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEmergencyExitMap.SuspendLayout()
        CType(Me.pbEmergencyExitMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnGDPRButton.SuspendLayout()
        Me.pnlHelpMessage.SuspendLayout()
        CType(Me.btnHelpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlQueueVisitor.SuspendLayout()
        CType(Me.pbQueueVisitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCam.SuspendLayout()
        Me.pnlFingerPrintScannerInfo.SuspendLayout()
        Me.pnlUDF.SuspendLayout()
        Me.pnlUDFColumn1.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrClearForm
        '
        Me.tmrClearForm.Enabled = True
        Me.tmrClearForm.Interval = 5000
        '
        'pnlBack
        '
        Me.pnlBack.AutoScroll = True
        Me.pnlBack.BackColor = System.Drawing.Color.Transparent
        Me.pnlBack.Controls.Add(Me.lblNoMatchFound)
        Me.pnlBack.Controls.Add(Me.btnRegisterVisitor)
        Me.pnlBack.Controls.Add(Me.lblSyncStatus)
        Me.pnlBack.Controls.Add(Me.picSyncStatus)
        Me.pnlBack.Controls.Add(Me.btnGetPinCode)
        Me.pnlBack.Controls.Add(Me.btnClearform)
        Me.pnlBack.Controls.Add(Me.pnlMultiLogin)
        Me.pnlBack.Controls.Add(Me.btnBack)
        Me.pnlBack.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlBack.Controls.Add(Me.pnlCam)
        Me.pnlBack.Controls.Add(Me.btnCheckout)
        Me.pnlBack.Controls.Add(Me.lblVisitorIDNumber)
        Me.pnlBack.Controls.Add(Me.udfVisitorIDNumber)
        Me.pnlBack.Controls.Add(Me.pnlFingerPrintScannerInfo)
        Me.pnlBack.Controls.Add(Me.lblIDNumberIsExist)
        Me.pnlBack.Controls.Add(Me.lblHostImageSuggestion)
        Me.pnlBack.Controls.Add(Me.lblEmergency)
        Me.pnlBack.Controls.Add(Me.lblSelvera)
        Me.pnlBack.Controls.Add(Me.cbPrebookedVisitors)
        Me.pnlBack.Controls.Add(Me.lblPrebookedVisitors)
        Me.pnlBack.Controls.Add(Me.pnlUDF)
        Me.pnlBack.Controls.Add(Me.lnkClose)
        Me.pnlBack.Controls.Add(Me.picLogo)
        Me.pnlBack.Controls.Add(Me.btnAccept)
        Me.pnlBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBack.DrawBorder = False
        Me.pnlBack.GradientColor = System.Drawing.Color.RoyalBlue
        Me.pnlBack.Location = New System.Drawing.Point(0, 0)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Gradient
        Me.pnlBack.Size = New System.Drawing.Size(1215, 749)
        Me.pnlBack.TabIndex = 0
        '
        'lblSyncStatus
        '
        Me.lblSyncStatus.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblSyncStatus.AutoSize = True
        Me.lblSyncStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSyncStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSyncStatus.ForeColor = System.Drawing.Color.Red
        Me.lblSyncStatus.Location = New System.Drawing.Point(475, 706)
        Me.lblSyncStatus.Name = "lblSyncStatus"
        Me.lblSyncStatus.Size = New System.Drawing.Size(365, 16)
        Me.lblSyncStatus.TabIndex = 61
        Me.lblSyncStatus.Text = "Mobile cloud sync is not running, check pc PCNAME"
        Me.lblSyncStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSyncStatus.Visible = False
        '
        'picSyncStatus
        '
        Me.picSyncStatus.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.picSyncStatus.BackColor = System.Drawing.Color.Transparent
        Me.picSyncStatus.Image = My.Resources.Resources.cloud_settings
        Me.picSyncStatus.Location = New System.Drawing.Point(445, 702)
        Me.picSyncStatus.Name = "picSyncStatus"
        Me.picSyncStatus.Size = New System.Drawing.Size(24, 24)
        Me.picSyncStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSyncStatus.TabIndex = 60
        Me.picSyncStatus.TabStop = False
        Me.picSyncStatus.Visible = False
        '
        'btnGetPinCode
        '
        Me.btnGetPinCode.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGetPinCode.AutoSize = True
        Me.btnGetPinCode.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnGetPinCode.ExtraBorderSize = 5
        Me.btnGetPinCode.Location = New System.Drawing.Point(310, 644)
        Me.btnGetPinCode.Name = "btnGetPinCode"
        Me.btnGetPinCode.ShowExtraColorBorder = True
        Me.btnGetPinCode.Size = New System.Drawing.Size(185, 41)
        Me.btnGetPinCode.TabIndex = 59
        Me.btnGetPinCode.Text = "Get Pin Code"
        Me.btnGetPinCode.UseVisualStyleBackColor = True
        '
        'btnClearform
        '
        Me.btnClearform.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClearform.AutoSize = True
        Me.btnClearform.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnClearform.ExtraBorderSize = 5
        Me.btnClearform.Location = New System.Drawing.Point(507, 692)
        Me.btnClearform.Name = "btnClearform"
        Me.btnClearform.ShowExtraColorBorder = True
        Me.btnClearform.Size = New System.Drawing.Size(185, 41)
        Me.btnClearform.TabIndex = 58
        Me.btnClearform.Text = "Clear form"
        Me.btnClearform.UseVisualStyleBackColor = True
        '
        'pnlMultiLogin
        '
        Me.pnlMultiLogin.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlMultiLogin.AutoSize = True
        Me.pnlMultiLogin.BackColor = System.Drawing.Color.Transparent
        Me.pnlMultiLogin.Controls.Add(Me.lblMultiLoginText)
        Me.pnlMultiLogin.Controls.Add(Me.picChkMultipleLogin)
        Me.pnlMultiLogin.Controls.Add(Me.chkMultiLogin)
        Me.pnlMultiLogin.Location = New System.Drawing.Point(344, 605)
        Me.pnlMultiLogin.Name = "pnlMultiLogin"
        Me.pnlMultiLogin.Size = New System.Drawing.Size(495, 38)
        Me.pnlMultiLogin.TabIndex = 57
        '
        'lblMultiLoginText
        '
        Me.lblMultiLoginText.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMultiLoginText.AutoSize = True
        Me.lblMultiLoginText.BackColor = System.Drawing.Color.Transparent
        Me.lblMultiLoginText.Location = New System.Drawing.Point(46, 8)
        Me.lblMultiLoginText.Name = "lblMultiLoginText"
        Me.lblMultiLoginText.Size = New System.Drawing.Size(140, 22)
        Me.lblMultiLoginText.TabIndex = 60
        Me.lblMultiLoginText.Text = "Multi Login Text"
        '
        'picChkMultipleLogin
        '
        Me.picChkMultipleLogin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picChkMultipleLogin.BackColor = System.Drawing.Color.Transparent
        Me.picChkMultipleLogin.Location = New System.Drawing.Point(2, 4)
        Me.picChkMultipleLogin.Name = "picChkMultipleLogin"
        Me.picChkMultipleLogin.Size = New System.Drawing.Size(34, 29)
        Me.picChkMultipleLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picChkMultipleLogin.TabIndex = 58
        Me.picChkMultipleLogin.TabStop = False
        '
        'chkMultiLogin
        '
        Me.chkMultiLogin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkMultiLogin.AutoSize = True
        Me.chkMultiLogin.BackColor = System.Drawing.Color.Transparent
        Me.chkMultiLogin.Location = New System.Drawing.Point(3, 3)
        Me.chkMultiLogin.Name = "chkMultiLogin"
        Me.chkMultiLogin.Size = New System.Drawing.Size(15, 14)
        Me.chkMultiLogin.TabIndex = 59
        Me.chkMultiLogin.UseVisualStyleBackColor = False
        Me.chkMultiLogin.Visible = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnBack.AutoSize = True
        Me.btnBack.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnBack.ExtraBorderSize = 5
        Me.btnBack.Location = New System.Drawing.Point(693, 692)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.ShowExtraColorBorder = True
        Me.btnBack.Size = New System.Drawing.Size(185, 41)
        Me.btnBack.TabIndex = 55
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        Me.btnBack.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlSkypeCall)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlStaffLogin)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlEmergencyExitMap)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnGDPRButton)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlHelpMessage)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlQueueVisitor)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.BottomUp
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(10, 120)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(101, 606)
        Me.FlowLayoutPanel1.TabIndex = 54
        '
        'pnlSkypeCall
        '
        Me.pnlSkypeCall.Controls.Add(Me.lblSkypeCall)
        Me.pnlSkypeCall.Controls.Add(Me.pbSkypeCall)
        Me.pnlSkypeCall.Location = New System.Drawing.Point(3, 508)
        Me.pnlSkypeCall.Name = "pnlSkypeCall"
        Me.pnlSkypeCall.Size = New System.Drawing.Size(95, 95)
        Me.pnlSkypeCall.TabIndex = 2
        Me.pnlSkypeCall.Visible = False
        '
        'lblSkypeCall
        '
        Me.lblSkypeCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSkypeCall.BackColor = System.Drawing.Color.White
        Me.lblSkypeCall.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkypeCall.Location = New System.Drawing.Point(5, 69)
        Me.lblSkypeCall.Name = "lblSkypeCall"
        Me.lblSkypeCall.Size = New System.Drawing.Size(86, 21)
        Me.lblSkypeCall.TabIndex = 55
        Me.lblSkypeCall.Text = "Call"
        Me.lblSkypeCall.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbSkypeCall
        '
        Me.pbSkypeCall.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSkypeCall.BackColor = System.Drawing.Color.Transparent
        Me.pbSkypeCall.Image = My.Resources.Resources.call_img_text_space
        Me.pbSkypeCall.Location = New System.Drawing.Point(0, 0)
        Me.pbSkypeCall.Name = "pbSkypeCall"
        Me.pbSkypeCall.Size = New System.Drawing.Size(95, 95)
        Me.pbSkypeCall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSkypeCall.TabIndex = 54
        Me.pbSkypeCall.TabStop = False
        '
        'pnlStaffLogin
        '
        Me.pnlStaffLogin.Controls.Add(Me.lblStaffLogin)
        Me.pnlStaffLogin.Controls.Add(Me.pbStaffLogin)
        Me.pnlStaffLogin.Location = New System.Drawing.Point(3, 407)
        Me.pnlStaffLogin.Name = "pnlStaffLogin"
        Me.pnlStaffLogin.Size = New System.Drawing.Size(95, 95)
        Me.pnlStaffLogin.TabIndex = 56
        Me.pnlStaffLogin.Visible = False
        '
        'lblStaffLogin
        '
        Me.lblStaffLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStaffLogin.BackColor = System.Drawing.Color.White
        Me.lblStaffLogin.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaffLogin.Location = New System.Drawing.Point(5, 67)
        Me.lblStaffLogin.Name = "lblStaffLogin"
        Me.lblStaffLogin.Size = New System.Drawing.Size(86, 22)
        Me.lblStaffLogin.TabIndex = 54
        Me.lblStaffLogin.Text = "Staff"
        Me.lblStaffLogin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbStaffLogin
        '
        Me.pbStaffLogin.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbStaffLogin.BackColor = System.Drawing.Color.Transparent
        Me.pbStaffLogin.Image = My.Resources.Resources.staff_img_text_space
        Me.pbStaffLogin.Location = New System.Drawing.Point(0, 0)
        Me.pbStaffLogin.Name = "pbStaffLogin"
        Me.pbStaffLogin.Size = New System.Drawing.Size(95, 95)
        Me.pbStaffLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbStaffLogin.TabIndex = 53
        Me.pbStaffLogin.TabStop = False
        '
        'pnlEmergencyExitMap
        '
        Me.pnlEmergencyExitMap.Controls.Add(Me.lblEmergencyExitMap)
        Me.pnlEmergencyExitMap.Controls.Add(Me.pbEmergencyExitMap)
        Me.pnlEmergencyExitMap.Location = New System.Drawing.Point(3, 306)
        Me.pnlEmergencyExitMap.Name = "pnlEmergencyExitMap"
        Me.pnlEmergencyExitMap.Size = New System.Drawing.Size(95, 95)
        Me.pnlEmergencyExitMap.TabIndex = 58
        Me.pnlEmergencyExitMap.Visible = False
        '
        'lblEmergencyExitMap
        '
        Me.lblEmergencyExitMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEmergencyExitMap.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.lblEmergencyExitMap.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmergencyExitMap.ForeColor = System.Drawing.Color.White
        Me.lblEmergencyExitMap.Location = New System.Drawing.Point(5, 70)
        Me.lblEmergencyExitMap.Name = "lblEmergencyExitMap"
        Me.lblEmergencyExitMap.Size = New System.Drawing.Size(86, 22)
        Me.lblEmergencyExitMap.TabIndex = 53
        Me.lblEmergencyExitMap.Text = "Exit"
        Me.lblEmergencyExitMap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbEmergencyExitMap
        '
        Me.pbEmergencyExitMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEmergencyExitMap.BackColor = System.Drawing.Color.Transparent
        Me.pbEmergencyExitMap.Image = My.Resources.Resources.emergency_exit_text_space
        Me.pbEmergencyExitMap.Location = New System.Drawing.Point(0, 0)
        Me.pbEmergencyExitMap.Name = "pbEmergencyExitMap"
        Me.pbEmergencyExitMap.Size = New System.Drawing.Size(95, 95)
        Me.pbEmergencyExitMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbEmergencyExitMap.TabIndex = 52
        Me.pbEmergencyExitMap.TabStop = False
        '
        'btnGDPRButton
        '
        Me.btnGDPRButton.BorderColor = System.Drawing.Color.Gray
        Me.btnGDPRButton.BorderWidth = 2
        Me.btnGDPRButton.Controls.Add(Me.lblGDPRText)
        Me.btnGDPRButton.GradientEndColor = System.Drawing.Color.SteelBlue
        Me.btnGDPRButton.GradientStartColor = System.Drawing.Color.SteelBlue
        Me.btnGDPRButton.Image = Nothing
        Me.btnGDPRButton.ImageLocation = New System.Drawing.Point(4, 4)
        Me.btnGDPRButton.Location = New System.Drawing.Point(3, 205)
        Me.btnGDPRButton.Name = "btnGDPRButton"
        Me.btnGDPRButton.RoundCornerRadius = 25
        Me.btnGDPRButton.ShadowOffSet = 0
        Me.btnGDPRButton.Size = New System.Drawing.Size(95, 95)
        Me.btnGDPRButton.TabIndex = 212
        '
        'lblGDPRText
        '
        Me.lblGDPRText.BackColor = System.Drawing.Color.Transparent
        Me.lblGDPRText.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGDPRText.ForeColor = System.Drawing.Color.SandyBrown
        Me.lblGDPRText.Location = New System.Drawing.Point(3, 33)
        Me.lblGDPRText.Name = "lblGDPRText"
        Me.lblGDPRText.Size = New System.Drawing.Size(90, 29)
        Me.lblGDPRText.TabIndex = 203
        Me.lblGDPRText.Text = "GDPR"
        Me.lblGDPRText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlHelpMessage
        '
        Me.pnlHelpMessage.Controls.Add(Me.lblHelpMessage)
        Me.pnlHelpMessage.Controls.Add(Me.btnHelpMessage)
        Me.pnlHelpMessage.Location = New System.Drawing.Point(3, 104)
        Me.pnlHelpMessage.Name = "pnlHelpMessage"
        Me.pnlHelpMessage.Size = New System.Drawing.Size(95, 95)
        Me.pnlHelpMessage.TabIndex = 213
        Me.pnlHelpMessage.Visible = False
        '
        'lblHelpMessage
        '
        Me.lblHelpMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHelpMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpMessage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpMessage.ForeColor = System.Drawing.Color.White
        Me.lblHelpMessage.Location = New System.Drawing.Point(5, 70)
        Me.lblHelpMessage.Name = "lblHelpMessage"
        Me.lblHelpMessage.Size = New System.Drawing.Size(86, 22)
        Me.lblHelpMessage.TabIndex = 53
        Me.lblHelpMessage.Text = "Exit"
        Me.lblHelpMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHelpMessage
        '
        Me.btnHelpMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpMessage.BackColor = System.Drawing.Color.Transparent
        Me.btnHelpMessage.Image = My.Resources.Resources.help_message
        Me.btnHelpMessage.Location = New System.Drawing.Point(0, 0)
        Me.btnHelpMessage.Name = "btnHelpMessage"
        Me.btnHelpMessage.Size = New System.Drawing.Size(95, 95)
        Me.btnHelpMessage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnHelpMessage.TabIndex = 52
        Me.btnHelpMessage.TabStop = False
        '
        'pnlQueueVisitor
        '
        Me.pnlQueueVisitor.Controls.Add(Me.lblQueueVisitor)
        Me.pnlQueueVisitor.Controls.Add(Me.pbQueueVisitor)
        Me.pnlQueueVisitor.Location = New System.Drawing.Point(3, 3)
        Me.pnlQueueVisitor.Name = "pnlQueueVisitor"
        Me.pnlQueueVisitor.Size = New System.Drawing.Size(95, 95)
        Me.pnlQueueVisitor.TabIndex = 59
        Me.pnlQueueVisitor.Visible = False
        '
        'lblQueueVisitor
        '
        Me.lblQueueVisitor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQueueVisitor.BackColor = System.Drawing.Color.White
        Me.lblQueueVisitor.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQueueVisitor.Location = New System.Drawing.Point(4, 69)
        Me.lblQueueVisitor.Name = "lblQueueVisitor"
        Me.lblQueueVisitor.Size = New System.Drawing.Size(89, 18)
        Me.lblQueueVisitor.TabIndex = 59
        Me.lblQueueVisitor.Text = "Queue"
        Me.lblQueueVisitor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbQueueVisitor
        '
        Me.pbQueueVisitor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbQueueVisitor.BackColor = System.Drawing.Color.Transparent
        Me.pbQueueVisitor.Image = My.Resources.Resources.unbooked
        Me.pbQueueVisitor.Location = New System.Drawing.Point(0, 0)
        Me.pbQueueVisitor.Name = "pbQueueVisitor"
        Me.pbQueueVisitor.Size = New System.Drawing.Size(95, 95)
        Me.pbQueueVisitor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbQueueVisitor.TabIndex = 54
        Me.pbQueueVisitor.TabStop = False
        '
        'pnlCam
        '
        Me.pnlCam.BackColor = System.Drawing.Color.Transparent
        Me.pnlCam.Controls.Add(Me.lblCamInfo)
        Me.pnlCam.Controls.Add(Me.camView)
        Me.pnlCam.Controls.Add(Me.camSelected)
        Me.pnlCam.Controls.Add(Me.camDirectShow)
        Me.pnlCam.Location = New System.Drawing.Point(33, 231)
        Me.pnlCam.Name = "pnlCam"
        Me.pnlCam.Size = New System.Drawing.Size(255, 250)
        Me.pnlCam.TabIndex = 49
        '
        'lblCamInfo
        '
        Me.lblCamInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblCamInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCamInfo.Location = New System.Drawing.Point(6, 197)
        Me.lblCamInfo.Name = "lblCamInfo"
        Me.lblCamInfo.Size = New System.Drawing.Size(240, 50)
        Me.lblCamInfo.TabIndex = 23
        Me.lblCamInfo.Text = "_camInfo"
        Me.lblCamInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'camView
        '
        Me.camView.BackColor = System.Drawing.Color.Transparent
        Me.camView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.camView.Location = New System.Drawing.Point(6, 3)
        Me.camView.Name = "camView"
        Me.camView.Padding = New System.Windows.Forms.Padding(1)
        Me.camView.Size = New System.Drawing.Size(231, 175)
        Me.camView.TabIndex = 19
        Me.camView.VideoSourceIndex = -1
        '
        'camSelected
        '
        Me.camSelected.BackColor = System.Drawing.Color.Gray
        Me.camSelected.DirectShowLogFilepath = ""
        Me.camSelected.Location = New System.Drawing.Point(32703, 32459)
        Me.camSelected.Margin = New System.Windows.Forms.Padding(6844644, 896661, 6844644, 896661)
        Me.camSelected.Name = "camSelected"
        Me.camSelected.Size = New System.Drawing.Size(65535, 65535)
        Me.camSelected.TabIndex = 22
        '
        'camDirectShow
        '
        Me.camDirectShow.BackColor = System.Drawing.Color.Silver
        Me.camDirectShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.camDirectShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.camDirectShow.ForeColor = System.Drawing.Color.DimGray
        Me.camDirectShow.Location = New System.Drawing.Point(38, 33)
        Me.camDirectShow.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.camDirectShow.Name = "camDirectShow"
        Me.camDirectShow.Padding = New System.Windows.Forms.Padding(1)
        Me.camDirectShow.Size = New System.Drawing.Size(213, 159)
        Me.camDirectShow.TabIndex = 0
        Me.camDirectShow.TabStop = False
        '
        'btnCheckout
        '
        Me.btnCheckout.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCheckout.AutoSize = True
        Me.btnCheckout.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnCheckout.ExtraBorderSize = 5
        Me.btnCheckout.Location = New System.Drawing.Point(693, 644)
        Me.btnCheckout.Name = "btnCheckout"
        Me.btnCheckout.ShowExtraColorBorder = True
        Me.btnCheckout.Size = New System.Drawing.Size(185, 41)
        Me.btnCheckout.TabIndex = 48
        Me.btnCheckout.Text = "Check out"
        Me.btnCheckout.UseVisualStyleBackColor = True
        '
        'lblVisitorIDNumber
        '
        Me.lblVisitorIDNumber.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblVisitorIDNumber.AutoSize = True
        Me.lblVisitorIDNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblVisitorIDNumber.Location = New System.Drawing.Point(396, 178)
        Me.lblVisitorIDNumber.Name = "lblVisitorIDNumber"
        Me.lblVisitorIDNumber.Size = New System.Drawing.Size(102, 22)
        Me.lblVisitorIDNumber.TabIndex = 38
        Me.lblVisitorIDNumber.Text = "ID Number"
        Me.lblVisitorIDNumber.Visible = False
        '
        'udfVisitorIDNumber
        '
        Me.udfVisitorIDNumber.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.udfVisitorIDNumber.FormattingEnabled = True
        Me.udfVisitorIDNumber.Location = New System.Drawing.Point(400, 203)
        Me.udfVisitorIDNumber.MaxLength = 50
        Me.udfVisitorIDNumber.Name = "udfVisitorIDNumber"
        Me.udfVisitorIDNumber.Size = New System.Drawing.Size(370, 30)
        Me.udfVisitorIDNumber.Sorted = True
        Me.udfVisitorIDNumber.TabIndex = 36
        '
        'pnlFingerPrintScannerInfo
        '
        Me.pnlFingerPrintScannerInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlFingerPrintScannerInfo.BackColor = System.Drawing.Color.Silver
        Me.pnlFingerPrintScannerInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFingerPrintScannerInfo.Controls.Add(Me.lblFingerPrintScannerInfo)
        Me.pnlFingerPrintScannerInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFingerPrintScannerInfo.Location = New System.Drawing.Point(28, 733)
        Me.pnlFingerPrintScannerInfo.Name = "pnlFingerPrintScannerInfo"
        Me.pnlFingerPrintScannerInfo.Size = New System.Drawing.Size(622, 44)
        Me.pnlFingerPrintScannerInfo.TabIndex = 25
        Me.pnlFingerPrintScannerInfo.Visible = False
        '
        'lblFingerPrintScannerInfo
        '
        Me.lblFingerPrintScannerInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFingerPrintScannerInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFingerPrintScannerInfo.Location = New System.Drawing.Point(3, 3)
        Me.lblFingerPrintScannerInfo.Name = "lblFingerPrintScannerInfo"
        Me.lblFingerPrintScannerInfo.Size = New System.Drawing.Size(613, 40)
        Me.lblFingerPrintScannerInfo.TabIndex = 25
        Me.lblFingerPrintScannerInfo.Text = "Finger print scanner is activated. If you registered before you can just scan you" & _
            "r finger to logon to this system."
        '
        'lblIDNumberIsExist
        '
        Me.lblIDNumberIsExist.BackColor = System.Drawing.Color.Transparent
        Me.lblIDNumberIsExist.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDNumberIsExist.ForeColor = System.Drawing.Color.Red
        Me.lblIDNumberIsExist.Location = New System.Drawing.Point(657, 206)
        Me.lblIDNumberIsExist.Name = "lblIDNumberIsExist"
        Me.lblIDNumberIsExist.Size = New System.Drawing.Size(220, 60)
        Me.lblIDNumberIsExist.TabIndex = 23
        Me.lblIDNumberIsExist.Text = "_IDNumberIsExist"
        Me.lblIDNumberIsExist.Visible = False
        '
        'lblHostImageSuggestion
        '
        Me.lblHostImageSuggestion.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblHostImageSuggestion.AutoSize = True
        Me.lblHostImageSuggestion.BackColor = System.Drawing.Color.Transparent
        Me.lblHostImageSuggestion.Location = New System.Drawing.Point(844, 172)
        Me.lblHostImageSuggestion.Name = "lblHostImageSuggestion"
        Me.lblHostImageSuggestion.Size = New System.Drawing.Size(150, 22)
        Me.lblHostImageSuggestion.TabIndex = 21
        Me.lblHostImageSuggestion.Text = "Host Suggestion"
        Me.lblHostImageSuggestion.Visible = False
        '
        'lblEmergency
        '
        Me.lblEmergency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmergency.BackColor = System.Drawing.Color.Transparent
        Me.lblEmergency.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmergency.Location = New System.Drawing.Point(937, 2)
        Me.lblEmergency.Name = "lblEmergency"
        Me.lblEmergency.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblEmergency.Size = New System.Drawing.Size(262, 20)
        Me.lblEmergency.TabIndex = 20
        Me.lblEmergency.Text = "För utrymningslista tryck F11"
        '
        'lblRiwsoftware
        '
        Me.lblSelvera.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelvera.BackColor = System.Drawing.Color.Transparent
        Me.lblSelvera.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelvera.Location = New System.Drawing.Point(971, 758)
        Me.lblSelvera.Name = "lblRiwsoftware"
        Me.lblSelvera.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSelvera.Size = New System.Drawing.Size(130, 16)
        Me.lblSelvera.TabIndex = 17
        Me.lblSelvera.Text = "TELVALIA Software tech © "
        '
        'cbPrebookedVisitors
        '
        Me.cbPrebookedVisitors.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cbPrebookedVisitors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrebookedVisitors.FormattingEnabled = True
        Me.cbPrebookedVisitors.Location = New System.Drawing.Point(400, 135)
        Me.cbPrebookedVisitors.Name = "cbPrebookedVisitors"
        Me.cbPrebookedVisitors.Size = New System.Drawing.Size(370, 30)
        Me.cbPrebookedVisitors.Sorted = True
        Me.cbPrebookedVisitors.TabIndex = 0
        '
        'lblPrebookedVisitors
        '
        Me.lblPrebookedVisitors.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblPrebookedVisitors.AutoSize = True
        Me.lblPrebookedVisitors.BackColor = System.Drawing.Color.Transparent
        Me.lblPrebookedVisitors.Location = New System.Drawing.Point(396, 110)
        Me.lblPrebookedVisitors.Name = "lblPrebookedVisitors"
        Me.lblPrebookedVisitors.Size = New System.Drawing.Size(177, 22)
        Me.lblPrebookedVisitors.TabIndex = 2
        Me.lblPrebookedVisitors.Text = "PrebookedVisitors :"
        '
        'pnlUDF
        '
        Me.pnlUDF.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlUDF.BackColor = System.Drawing.Color.Transparent
        Me.pnlUDF.Controls.Add(Me.pnlUDFColumn1)
        Me.pnlUDF.Location = New System.Drawing.Point(344, 245)
        Me.pnlUDF.Name = "pnlUDF"
        Me.pnlUDF.Size = New System.Drawing.Size(477, 351)
        Me.pnlUDF.TabIndex = 7
        '
        'pnlUDFColumn1
        '
        Me.pnlUDFColumn1.BackColor = System.Drawing.Color.Transparent
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorCarRegistrationNo)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorCarRegistrationNo)
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorCitizenship)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorCitizenship)
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorLocation)
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorDepartment)
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorDescription)
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorEmail)
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorCellPhone)
        Me.pnlUDFColumn1.Controls.Add(Me.udfVisitorTelephone)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorLocation)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorDepartment)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorDescription)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorEmail)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorCellPhone)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorTelephone)
        Me.pnlUDFColumn1.Controls.Add(Me.txtVisitorCompany)
        Me.pnlUDFColumn1.Controls.Add(Me.txtVisitorName)
        Me.pnlUDFColumn1.Controls.Add(Me.cmbHost)
        Me.pnlUDFColumn1.Controls.Add(Me.txtHostName)
        Me.pnlUDFColumn1.Controls.Add(Me.lblHost)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorName)
        Me.pnlUDFColumn1.Controls.Add(Me.lblVisitorCompany)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueF)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueE)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueD)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueC)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueB)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueA)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfF)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfE)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfD)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfC)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfB)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfA)
        Me.pnlUDFColumn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUDFColumn1.Location = New System.Drawing.Point(0, 0)
        Me.pnlUDFColumn1.Name = "pnlUDFColumn1"
        Me.pnlUDFColumn1.Size = New System.Drawing.Size(477, 351)
        Me.pnlUDFColumn1.TabIndex = 0
        '
        'udfVisitorCarRegistrationNo
        '
        Me.udfVisitorCarRegistrationNo.FormattingEnabled = True
        Me.udfVisitorCarRegistrationNo.Location = New System.Drawing.Point(320, 319)
        Me.udfVisitorCarRegistrationNo.MaxLength = 50
        Me.udfVisitorCarRegistrationNo.Name = "udfVisitorCarRegistrationNo"
        Me.udfVisitorCarRegistrationNo.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorCarRegistrationNo.Sorted = True
        Me.udfVisitorCarRegistrationNo.TabIndex = 36
        Me.udfVisitorCarRegistrationNo.Visible = False
        '
        'lblVisitorCarRegistrationNo
        '
        Me.lblVisitorCarRegistrationNo.AutoSize = True
        Me.lblVisitorCarRegistrationNo.Location = New System.Drawing.Point(216, 323)
        Me.lblVisitorCarRegistrationNo.Name = "lblVisitorCarRegistrationNo"
        Me.lblVisitorCarRegistrationNo.Size = New System.Drawing.Size(164, 22)
        Me.lblVisitorCarRegistrationNo.TabIndex = 35
        Me.lblVisitorCarRegistrationNo.Text = "Car registration no"
        Me.lblVisitorCarRegistrationNo.Visible = False
        '
        'udfVisitorCitizenship
        '
        Me.udfVisitorCitizenship.FormattingEnabled = True
        Me.udfVisitorCitizenship.Location = New System.Drawing.Point(111, 319)
        Me.udfVisitorCitizenship.MaxLength = 50
        Me.udfVisitorCitizenship.Name = "udfVisitorCitizenship"
        Me.udfVisitorCitizenship.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorCitizenship.Sorted = True
        Me.udfVisitorCitizenship.TabIndex = 34
        Me.udfVisitorCitizenship.Visible = False
        '
        'lblVisitorCitizenship
        '
        Me.lblVisitorCitizenship.AutoSize = True
        Me.lblVisitorCitizenship.Location = New System.Drawing.Point(7, 323)
        Me.lblVisitorCitizenship.Name = "lblVisitorCitizenship"
        Me.lblVisitorCitizenship.Size = New System.Drawing.Size(102, 22)
        Me.lblVisitorCitizenship.TabIndex = 33
        Me.lblVisitorCitizenship.Text = "Citizenship"
        Me.lblVisitorCitizenship.Visible = False
        '
        'udfVisitorLocation
        '
        Me.udfVisitorLocation.FormattingEnabled = True
        Me.udfVisitorLocation.Location = New System.Drawing.Point(320, 284)
        Me.udfVisitorLocation.MaxLength = 50
        Me.udfVisitorLocation.Name = "udfVisitorLocation"
        Me.udfVisitorLocation.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorLocation.Sorted = True
        Me.udfVisitorLocation.TabIndex = 32
        Me.udfVisitorLocation.Visible = False
        '
        'udfVisitorDepartment
        '
        Me.udfVisitorDepartment.FormattingEnabled = True
        Me.udfVisitorDepartment.Location = New System.Drawing.Point(163, 284)
        Me.udfVisitorDepartment.MaxLength = 50
        Me.udfVisitorDepartment.Name = "udfVisitorDepartment"
        Me.udfVisitorDepartment.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorDepartment.Sorted = True
        Me.udfVisitorDepartment.TabIndex = 31
        Me.udfVisitorDepartment.Visible = False
        '
        'udfVisitorDescription
        '
        Me.udfVisitorDescription.FormattingEnabled = True
        Me.udfVisitorDescription.Location = New System.Drawing.Point(8, 284)
        Me.udfVisitorDescription.MaxLength = 50
        Me.udfVisitorDescription.Name = "udfVisitorDescription"
        Me.udfVisitorDescription.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorDescription.Sorted = True
        Me.udfVisitorDescription.TabIndex = 30
        Me.udfVisitorDescription.Visible = False
        '
        'udfVisitorEmail
        '
        Me.udfVisitorEmail.FormattingEnabled = True
        Me.udfVisitorEmail.Location = New System.Drawing.Point(320, 227)
        Me.udfVisitorEmail.MaxLength = 50
        Me.udfVisitorEmail.Name = "udfVisitorEmail"
        Me.udfVisitorEmail.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorEmail.Sorted = True
        Me.udfVisitorEmail.TabIndex = 29
        Me.udfVisitorEmail.Visible = False
        '
        'udfVisitorCellPhone
        '
        Me.udfVisitorCellPhone.FormattingEnabled = True
        Me.udfVisitorCellPhone.Location = New System.Drawing.Point(163, 227)
        Me.udfVisitorCellPhone.MaxLength = 50
        Me.udfVisitorCellPhone.Name = "udfVisitorCellPhone"
        Me.udfVisitorCellPhone.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorCellPhone.Sorted = True
        Me.udfVisitorCellPhone.TabIndex = 28
        Me.udfVisitorCellPhone.Visible = False
        '
        'udfVisitorTelephone
        '
        Me.udfVisitorTelephone.FormattingEnabled = True
        Me.udfVisitorTelephone.Location = New System.Drawing.Point(8, 227)
        Me.udfVisitorTelephone.MaxLength = 50
        Me.udfVisitorTelephone.Name = "udfVisitorTelephone"
        Me.udfVisitorTelephone.Size = New System.Drawing.Size(150, 30)
        Me.udfVisitorTelephone.Sorted = True
        Me.udfVisitorTelephone.TabIndex = 27
        Me.udfVisitorTelephone.Visible = False
        '
        'lblVisitorLocation
        '
        Me.lblVisitorLocation.AutoSize = True
        Me.lblVisitorLocation.Location = New System.Drawing.Point(316, 260)
        Me.lblVisitorLocation.Name = "lblVisitorLocation"
        Me.lblVisitorLocation.Size = New System.Drawing.Size(82, 22)
        Me.lblVisitorLocation.TabIndex = 26
        Me.lblVisitorLocation.Text = "Location"
        Me.lblVisitorLocation.Visible = False
        '
        'lblVisitorDepartment
        '
        Me.lblVisitorDepartment.AutoSize = True
        Me.lblVisitorDepartment.Location = New System.Drawing.Point(159, 260)
        Me.lblVisitorDepartment.Name = "lblVisitorDepartment"
        Me.lblVisitorDepartment.Size = New System.Drawing.Size(109, 22)
        Me.lblVisitorDepartment.TabIndex = 24
        Me.lblVisitorDepartment.Text = "Department"
        Me.lblVisitorDepartment.Visible = False
        '
        'lblVisitorDescription
        '
        Me.lblVisitorDescription.AutoSize = True
        Me.lblVisitorDescription.Location = New System.Drawing.Point(8, 260)
        Me.lblVisitorDescription.Name = "lblVisitorDescription"
        Me.lblVisitorDescription.Size = New System.Drawing.Size(106, 22)
        Me.lblVisitorDescription.TabIndex = 22
        Me.lblVisitorDescription.Text = "Description"
        Me.lblVisitorDescription.Visible = False
        '
        'lblVisitorEmail
        '
        Me.lblVisitorEmail.AutoSize = True
        Me.lblVisitorEmail.Location = New System.Drawing.Point(316, 204)
        Me.lblVisitorEmail.Name = "lblVisitorEmail"
        Me.lblVisitorEmail.Size = New System.Drawing.Size(57, 22)
        Me.lblVisitorEmail.TabIndex = 20
        Me.lblVisitorEmail.Text = "Email"
        Me.lblVisitorEmail.Visible = False
        '
        'lblVisitorCellPhone
        '
        Me.lblVisitorCellPhone.AutoSize = True
        Me.lblVisitorCellPhone.Location = New System.Drawing.Point(159, 204)
        Me.lblVisitorCellPhone.Name = "lblVisitorCellPhone"
        Me.lblVisitorCellPhone.Size = New System.Drawing.Size(103, 22)
        Me.lblVisitorCellPhone.TabIndex = 18
        Me.lblVisitorCellPhone.Text = "Cell Phone"
        Me.lblVisitorCellPhone.Visible = False
        '
        'lblVisitorTelephone
        '
        Me.lblVisitorTelephone.AutoSize = True
        Me.lblVisitorTelephone.Location = New System.Drawing.Point(8, 204)
        Me.lblVisitorTelephone.Name = "lblVisitorTelephone"
        Me.lblVisitorTelephone.Size = New System.Drawing.Size(99, 22)
        Me.lblVisitorTelephone.TabIndex = 16
        Me.lblVisitorTelephone.Text = "Telephone"
        Me.lblVisitorTelephone.Visible = False
        '
        'txtVisitorCompany
        '
        Me.txtVisitorCompany.Items = CType(resources.GetObject("txtVisitorCompany.Items"), System.Collections.ArrayList)
        Me.txtVisitorCompany.Location = New System.Drawing.Point(8, 91)
        Me.txtVisitorCompany.MaxItemsVisible = 8
        Me.txtVisitorCompany.Name = "txtVisitorCompany"
        Me.txtVisitorCompany.Size = New System.Drawing.Size(146, 29)
        Me.txtVisitorCompany.TabIndex = 14
        Me.txtVisitorCompany.Visible = False
        '
        'txtVisitorName
        '
        Me.txtVisitorName.Location = New System.Drawing.Point(8, 27)
        Me.txtVisitorName.MaxItemsVisible = 8
        Me.txtVisitorName.MaxLength = 100
        Me.txtVisitorName.Name = "txtVisitorName"
        Me.txtVisitorName.Size = New System.Drawing.Size(150, 29)
        Me.txtVisitorName.TabIndex = 12
        Me.txtVisitorName.Visible = False
        '
        'cmbHost
        '
        Me.cmbHost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHost.FormattingEnabled = True
        Me.cmbHost.Location = New System.Drawing.Point(8, 171)
        Me.cmbHost.MaxLength = 50
        Me.cmbHost.Name = "cmbHost"
        Me.cmbHost.Size = New System.Drawing.Size(150, 30)
        Me.cmbHost.Sorted = True
        Me.cmbHost.TabIndex = 13
        Me.cmbHost.Visible = False
        '
        'txtHostName
        '
        Me.txtHostName.Location = New System.Drawing.Point(8, 155)
        Me.txtHostName.MaxItemsVisible = 8
        Me.txtHostName.MaxLength = 100
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(150, 29)
        Me.txtHostName.TabIndex = 12
        Me.txtHostName.Visible = False
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.BackColor = System.Drawing.Color.Transparent
        Me.lblHost.Location = New System.Drawing.Point(8, 129)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(49, 22)
        Me.lblHost.TabIndex = 11
        Me.lblHost.Text = "Host"
        Me.lblHost.Visible = False
        '
        'lblVisitorName
        '
        Me.lblVisitorName.AutoSize = True
        Me.lblVisitorName.BackColor = System.Drawing.Color.Transparent
        Me.lblVisitorName.Location = New System.Drawing.Point(8, 1)
        Me.lblVisitorName.Name = "lblVisitorName"
        Me.lblVisitorName.Size = New System.Drawing.Size(60, 22)
        Me.lblVisitorName.TabIndex = 10
        Me.lblVisitorName.Text = "Name"
        Me.lblVisitorName.Visible = False
        '
        'lblVisitorCompany
        '
        Me.lblVisitorCompany.AutoSize = True
        Me.lblVisitorCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblVisitorCompany.Location = New System.Drawing.Point(8, 63)
        Me.lblVisitorCompany.Name = "lblVisitorCompany"
        Me.lblVisitorCompany.Size = New System.Drawing.Size(91, 22)
        Me.lblVisitorCompany.TabIndex = 9
        Me.lblVisitorCompany.Text = "Company"
        Me.lblVisitorCompany.Visible = False
        '
        'udfValueF
        '
        Me.udfValueF.FormattingEnabled = True
        Me.udfValueF.Location = New System.Drawing.Point(163, 154)
        Me.udfValueF.MaxLength = 50
        Me.udfValueF.Name = "udfValueF"
        Me.udfValueF.Size = New System.Drawing.Size(150, 30)
        Me.udfValueF.Sorted = True
        Me.udfValueF.TabIndex = 5
        Me.udfValueF.Visible = False
        '
        'udfValueE
        '
        Me.udfValueE.FormattingEnabled = True
        Me.udfValueE.Location = New System.Drawing.Point(163, 90)
        Me.udfValueE.MaxLength = 50
        Me.udfValueE.Name = "udfValueE"
        Me.udfValueE.Size = New System.Drawing.Size(150, 30)
        Me.udfValueE.Sorted = True
        Me.udfValueE.TabIndex = 3
        Me.udfValueE.Visible = False
        '
        'udfValueD
        '
        Me.udfValueD.FormattingEnabled = True
        Me.udfValueD.Location = New System.Drawing.Point(163, 26)
        Me.udfValueD.MaxLength = 50
        Me.udfValueD.Name = "udfValueD"
        Me.udfValueD.Size = New System.Drawing.Size(150, 30)
        Me.udfValueD.Sorted = True
        Me.udfValueD.TabIndex = 1
        Me.udfValueD.Visible = False
        '
        'udfValueC
        '
        Me.udfValueC.FormattingEnabled = True
        Me.udfValueC.Location = New System.Drawing.Point(320, 154)
        Me.udfValueC.MaxLength = 50
        Me.udfValueC.Name = "udfValueC"
        Me.udfValueC.Size = New System.Drawing.Size(150, 30)
        Me.udfValueC.Sorted = True
        Me.udfValueC.TabIndex = 5
        Me.udfValueC.Visible = False
        '
        'udfValueB
        '
        Me.udfValueB.FormattingEnabled = True
        Me.udfValueB.Location = New System.Drawing.Point(320, 90)
        Me.udfValueB.MaxLength = 50
        Me.udfValueB.Name = "udfValueB"
        Me.udfValueB.Size = New System.Drawing.Size(150, 30)
        Me.udfValueB.Sorted = True
        Me.udfValueB.TabIndex = 3
        Me.udfValueB.Visible = False
        '
        'udfValueA
        '
        Me.udfValueA.FormattingEnabled = True
        Me.udfValueA.Location = New System.Drawing.Point(320, 26)
        Me.udfValueA.MaxLength = 50
        Me.udfValueA.Name = "udfValueA"
        Me.udfValueA.Size = New System.Drawing.Size(150, 30)
        Me.udfValueA.Sorted = True
        Me.udfValueA.TabIndex = 1
        Me.udfValueA.Visible = False
        '
        'lblUdfF
        '
        Me.lblUdfF.AutoSize = True
        Me.lblUdfF.Location = New System.Drawing.Point(159, 129)
        Me.lblUdfF.Name = "lblUdfF"
        Me.lblUdfF.Size = New System.Drawing.Size(48, 22)
        Me.lblUdfF.TabIndex = 4
        Me.lblUdfF.Text = "_udf"
        Me.lblUdfF.Visible = False
        '
        'lblUdfE
        '
        Me.lblUdfE.AutoSize = True
        Me.lblUdfE.Location = New System.Drawing.Point(159, 63)
        Me.lblUdfE.Name = "lblUdfE"
        Me.lblUdfE.Size = New System.Drawing.Size(48, 22)
        Me.lblUdfE.TabIndex = 2
        Me.lblUdfE.Text = "_udf"
        Me.lblUdfE.Visible = False
        '
        'lblUdfD
        '
        Me.lblUdfD.AutoSize = True
        Me.lblUdfD.Location = New System.Drawing.Point(159, 1)
        Me.lblUdfD.Name = "lblUdfD"
        Me.lblUdfD.Size = New System.Drawing.Size(48, 22)
        Me.lblUdfD.TabIndex = 0
        Me.lblUdfD.Text = "_udf"
        Me.lblUdfD.Visible = False
        '
        'lblUdfC
        '
        Me.lblUdfC.AutoSize = True
        Me.lblUdfC.Location = New System.Drawing.Point(316, 129)
        Me.lblUdfC.Name = "lblUdfC"
        Me.lblUdfC.Size = New System.Drawing.Size(48, 22)
        Me.lblUdfC.TabIndex = 4
        Me.lblUdfC.Text = "_udf"
        Me.lblUdfC.Visible = False
        '
        'lblUdfB
        '
        Me.lblUdfB.AutoSize = True
        Me.lblUdfB.Location = New System.Drawing.Point(316, 63)
        Me.lblUdfB.Name = "lblUdfB"
        Me.lblUdfB.Size = New System.Drawing.Size(48, 22)
        Me.lblUdfB.TabIndex = 2
        Me.lblUdfB.Text = "_udf"
        Me.lblUdfB.Visible = False
        '
        'lblUdfA
        '
        Me.lblUdfA.AutoSize = True
        Me.lblUdfA.Location = New System.Drawing.Point(316, 1)
        Me.lblUdfA.Name = "lblUdfA"
        Me.lblUdfA.Size = New System.Drawing.Size(48, 22)
        Me.lblUdfA.TabIndex = 0
        Me.lblUdfA.Text = "_udf"
        Me.lblUdfA.Visible = False
        '
        'lnkClose
        '
        Me.lnkClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkClose.AutoSize = True
        Me.lnkClose.BackColor = System.Drawing.Color.Transparent
        Me.lnkClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkClose.ForeColor = System.Drawing.Color.DarkGray
        Me.lnkClose.Location = New System.Drawing.Point(7, 729)
        Me.lnkClose.Name = "lnkClose"
        Me.lnkClose.Size = New System.Drawing.Size(14, 13)
        Me.lnkClose.TabIndex = 9
        Me.lnkClose.TabStop = True
        Me.lnkClose.Text = "X"
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(47, 74)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(213, 158)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'btnAccept
        '
        Me.btnAccept.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAccept.AutoSize = True
        Me.btnAccept.Enabled = False
        Me.btnAccept.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnAccept.ExtraBorderSize = 5
        Me.btnAccept.Location = New System.Drawing.Point(501, 645)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.ShowExtraColorBorder = True
        Me.btnAccept.Size = New System.Drawing.Size(185, 41)
        Me.btnAccept.TabIndex = 9
        Me.btnAccept.Text = "Logga in"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'tmScanAfterLogin
        '
        Me.tmScanAfterLogin.Interval = 5000
        '
        'tmrRefreshLinks
        '
        Me.tmrRefreshLinks.Enabled = True
        Me.tmrRefreshLinks.Interval = 1000
        '
        'btnRegisterVisitor
        '
        Me.btnRegisterVisitor.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnRegisterVisitor.AutoSize = True
        Me.btnRegisterVisitor.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnRegisterVisitor.ExtraBorderSize = 5
        Me.btnRegisterVisitor.Location = New System.Drawing.Point(895, 645)
        Me.btnRegisterVisitor.Name = "btnRegisterVisitor"
        Me.btnRegisterVisitor.ShowExtraColorBorder = True
        Me.btnRegisterVisitor.Size = New System.Drawing.Size(185, 41)
        Me.btnRegisterVisitor.TabIndex = 62
        Me.btnRegisterVisitor.Text = "Register New Visit"
        Me.btnRegisterVisitor.UseVisualStyleBackColor = True
        '
        'lblNoMatchFound
        '
        Me.lblNoMatchFound.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblNoMatchFound.AutoSize = True
        Me.lblNoMatchFound.BackColor = System.Drawing.Color.Transparent
        Me.lblNoMatchFound.Location = New System.Drawing.Point(844, 224)
        Me.lblNoMatchFound.Name = "lblNoMatchFound"
        Me.lblNoMatchFound.Size = New System.Drawing.Size(251, 22)
        Me.lblNoMatchFound.TabIndex = 63
        Me.lblNoMatchFound.Text = "No match,register new visit? "
        Me.lblNoMatchFound.Visible = False
        '
        'VisitorBaseUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1215, 749)
        Me.Controls.Add(Me.pnlBack)
        Me.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "VisitorBaseUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlBack.ResumeLayout(False)
        Me.pnlBack.PerformLayout()
        CType(Me.picSyncStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMultiLogin.ResumeLayout(False)
        Me.pnlMultiLogin.PerformLayout()
        CType(Me.picChkMultipleLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlSkypeCall.ResumeLayout(False)
        CType(Me.pbSkypeCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStaffLogin.ResumeLayout(False)
        CType(Me.pbStaffLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEmergencyExitMap.ResumeLayout(False)
        CType(Me.pbEmergencyExitMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnGDPRButton.ResumeLayout(False)
        Me.pnlHelpMessage.ResumeLayout(False)
        CType(Me.btnHelpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlQueueVisitor.ResumeLayout(False)
        CType(Me.pbQueueVisitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCam.ResumeLayout(False)
        Me.pnlFingerPrintScannerInfo.ResumeLayout(False)
        Me.pnlUDF.ResumeLayout(False)
        Me.pnlUDFColumn1.ResumeLayout(False)
        Me.pnlUDFColumn1.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
