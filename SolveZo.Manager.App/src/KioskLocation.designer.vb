Partial Class KioskLocation
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblXCloseColor = New System.Windows.Forms.Label()
        Me.btnXCloseColor = New System.Windows.Forms.Button()
        Me.lblButtonBorderColor = New System.Windows.Forms.Label()
        Me.btnButtonBorderColor = New System.Windows.Forms.Button()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.lblApartControl = New System.Windows.Forms.Label()
        Me.lblButtonSize = New System.Windows.Forms.Label()
        Me.cmbButtonSize = New System.Windows.Forms.ComboBox()
        Me.cmbApartControl = New System.Windows.Forms.ComboBox()
        Me.cmbFontSize = New System.Windows.Forms.ComboBox()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.lblButtonColor = New System.Windows.Forms.Label()
        Me.btnButtonColor = New System.Windows.Forms.Button()
        Me.lblLocalSettingsPart3 = New System.Windows.Forms.Label()
        Me.lbltextColor = New System.Windows.Forms.Label()
        Me.btnForeCol = New System.Windows.Forms.Button()
        Me.grpBackgroundColor = New System.Windows.Forms.GroupBox()
        Me.lblLocalSettingsPart = New System.Windows.Forms.Label()
        Me.pnlTest = New Alnovik.ApplicationFramework.VisualPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTest = New System.Windows.Forms.Label()
        Me.lblBackcolor2 = New System.Windows.Forms.Label()
        Me.lblBackcolor1 = New System.Windows.Forms.Label()
        Me.btnBackCol2 = New System.Windows.Forms.Button()
        Me.btnBackCol1 = New System.Windows.Forms.Button()
        Me.grpBackgroundPicture = New System.Windows.Forms.GroupBox()
        Me.lblImagePixels = New System.Windows.Forms.Label()
        Me.lblSameAsScreenResolution = New System.Windows.Forms.Label()
        Me.lblLocalSettingsPart2 = New System.Windows.Forms.Label()
        Me.btnLogoImageClear = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnLogoImageSelect = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblCompanyLogo = New System.Windows.Forms.Label()
        Me.picLogoImage = New System.Windows.Forms.PictureBox()
        Me.btnBackImageClear = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnBackImageSelect = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblBackImage = New System.Windows.Forms.Label()
        Me.picBackImage = New System.Windows.Forms.PictureBox()
        Me.chkOnlyPredefHosts = New System.Windows.Forms.CheckBox()
        Me.lnkLanguage = New System.Windows.Forms.LinkLabel()
        Me.grpSelect = New System.Windows.Forms.GroupBox()
        Me.lblSelectBackgrund = New System.Windows.Forms.Label()
        Me.rdPPT = New System.Windows.Forms.RadioButton()
        Me.rdPicture = New System.Windows.Forms.RadioButton()
        Me.rdColor = New System.Windows.Forms.RadioButton()
        Me.pnlAlignment = New System.Windows.Forms.Panel()
        Me.lblPixelYweb = New System.Windows.Forms.Label()
        Me.txtLocationYweb = New System.Windows.Forms.TextBox()
        Me.lblLocationYweb = New System.Windows.Forms.Label()
        Me.lblPixelXweb = New System.Windows.Forms.Label()
        Me.txtLocationXweb = New System.Windows.Forms.TextBox()
        Me.lblLocationXweb = New System.Windows.Forms.Label()
        Me.rbManAlignWeb = New System.Windows.Forms.RadioButton()
        Me.rbTopWeb = New System.Windows.Forms.RadioButton()
        Me.lblCamPositionWeb = New System.Windows.Forms.Label()
        Me.lblRightScrWeb = New System.Windows.Forms.Label()
        Me.lblBottScrWeb = New System.Windows.Forms.Label()
        Me.rbFlagBottomLeft = New System.Windows.Forms.RadioButton()
        Me.rbFlagBottomRight = New System.Windows.Forms.RadioButton()
        Me.rbFlagBottom = New System.Windows.Forms.RadioButton()
        Me.rbFlagTopLeft = New System.Windows.Forms.RadioButton()
        Me.rbFlagTopRight = New System.Windows.Forms.RadioButton()
        Me.rbFlagTop = New System.Windows.Forms.RadioButton()
        Me.lblFlagsAlignment = New System.Windows.Forms.Label()
        Me.lblPixelY = New System.Windows.Forms.Label()
        Me.txtLocationY = New System.Windows.Forms.TextBox()
        Me.lblLocationY = New System.Windows.Forms.Label()
        Me.lblPixel = New System.Windows.Forms.Label()
        Me.txtLocationX = New System.Windows.Forms.TextBox()
        Me.lblLocationX = New System.Windows.Forms.Label()
        Me.rbManualAlignment = New System.Windows.Forms.RadioButton()
        Me.rbCenterAlignment = New System.Windows.Forms.RadioButton()
        Me.lblTextFieldsAlignment = New System.Windows.Forms.Label()
        Me.lblRightOfScreen = New System.Windows.Forms.Label()
        Me.lblTopOfScreen = New System.Windows.Forms.Label()
        Me.btnPopupBrowse = New System.Windows.Forms.Button()
        Me.lblSecondsToShowCustomMessageAtKiosk = New System.Windows.Forms.Label()
        Me.numSecondsToShowCustomMessageAtKiosk = New System.Windows.Forms.NumericUpDown()
        Me.chkShowMessageAtKiosk = New System.Windows.Forms.CheckBox()
        Me.btnPopupBrowseHelpMessage = New System.Windows.Forms.Button()
        Me.lblSecondsToShowHelpMessageAtKiosk = New System.Windows.Forms.Label()
        Me.numSecondsToShowHelpMessageAtKiosk = New System.Windows.Forms.NumericUpDown()
        Me.chkShowHelpIconAtKiosk = New System.Windows.Forms.CheckBox()
        Me.grpWebSignInPageSetting = New System.Windows.Forms.GroupBox()
        Me.chkWebSigninPrint = New System.Windows.Forms.CheckBox()
        Me.rbSelectFromPrebookedUsersOnlySuggest = New System.Windows.Forms.CheckBox()
        Me.rbOnlySuggestFromPrebookedVisitors = New System.Windows.Forms.CheckBox()
        Me.lblPrebookOption = New System.Windows.Forms.Label()
        Me.chkActivateGetPinCodeModule = New System.Windows.Forms.CheckBox()
        Me.chkUseInbuiltKeyboard = New System.Windows.Forms.CheckBox()
        Me.chkUseTouchKeyboard = New System.Windows.Forms.CheckBox()
        Me.txtWebSigninDomainName = New System.Windows.Forms.TextBox()
        Me.chkActivateManuallySignOutAtKiosk = New System.Windows.Forms.CheckBox()
        Me.chkActivateStaffModule = New System.Windows.Forms.CheckBox()
        Me.lblHostFilter = New System.Windows.Forms.Label()
        Me.lnkWebSigninUrl = New System.Windows.Forms.LinkLabel()
        Me.btnHostFilter = New System.Windows.Forms.Button()
        Me.txtDefaultHost = New System.Windows.Forms.TextBox()
        Me.btnSelectDefaultHost = New System.Windows.Forms.Button()
        Me.btnCopyURL = New System.Windows.Forms.Button()
        Me.chkShowClearformBtnAtKiosk = New System.Windows.Forms.CheckBox()
        Me.lblToseeWebSigninURL = New System.Windows.Forms.Label()
        Me.lblSetDefaultHostToThisName = New System.Windows.Forms.Label()
        Me.btnToseeWebSigninURL = New System.Windows.Forms.Button()
        Me.chkHideHostField = New System.Windows.Forms.CheckBox()
        Me.chkHideCompanyField = New System.Windows.Forms.CheckBox()
        Me.chkAutoSuggestHostListAtKiosk = New System.Windows.Forms.CheckBox()
        Me.numHostListLimitValue = New System.Windows.Forms.NumericUpDown()
        Me.chkUseHostListLimit = New System.Windows.Forms.CheckBox()
        Me.chkCarRegistrationNoIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkCarRegistrationNo = New System.Windows.Forms.CheckBox()
        Me.lblCarRegistrationNo = New System.Windows.Forms.Label()
        Me.lblDefaultLanguage = New System.Windows.Forms.Label()
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb = New System.Windows.Forms.CheckBox()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb = New System.Windows.Forms.CheckBox()
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb = New System.Windows.Forms.CheckBox()
        Me.chkAutoFillHostAtWeb = New System.Windows.Forms.CheckBox()
        Me.chkAutoFillVisitorAndCompanyAtWeb = New System.Windows.Forms.CheckBox()
        Me.chkCitizenshipIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkCitizenship = New System.Windows.Forms.CheckBox()
        Me.lblCitizenship = New System.Windows.Forms.Label()
        Me.chkIDNumberIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkIDNumber = New System.Windows.Forms.CheckBox()
        Me.lblIDNumber = New System.Windows.Forms.Label()
        Me.chkIsWebControlExpanded = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkLocationIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkLocation = New System.Windows.Forms.CheckBox()
        Me.chkDepartmentIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkDepartment = New System.Windows.Forms.CheckBox()
        Me.chkDescriptionIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkDescription = New System.Windows.Forms.CheckBox()
        Me.chkEmailIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkEmail = New System.Windows.Forms.CheckBox()
        Me.chkCellPhoneIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkCellPhone = New System.Windows.Forms.CheckBox()
        Me.chkTelephoneIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkTelephone = New System.Windows.Forms.CheckBox()
        Me.lblMandatory = New System.Windows.Forms.Label()
        Me.lblControl = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblCellPhone = New System.Windows.Forms.Label()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.lblWebSigninSettDescription = New System.Windows.Forms.Label()
        Me.lblWebSignInSetting = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSupplierModelEdit = New System.Windows.Forms.Button()
        Me.cmbParkingSystemSupplier = New System.Windows.Forms.ComboBox()
        Me.chkParkingSystemIntegrationOn = New System.Windows.Forms.CheckBox()
        Me.lblParkingSysIntegration = New System.Windows.Forms.Label()
        Me.lblDefaultLanguageAtKiosk = New System.Windows.Forms.Label()
        Me.cmbDefaultLanguageAtKiosk = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.grpBackgroundColor.SuspendLayout()
        Me.pnlTest.SuspendLayout()
        Me.grpBackgroundPicture.SuspendLayout()
        CType(Me.picLogoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBackImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelect.SuspendLayout()
        Me.pnlAlignment.SuspendLayout()
        CType(Me.numSecondsToShowCustomMessageAtKiosk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSecondsToShowHelpMessageAtKiosk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWebSignInPageSetting.SuspendLayout()
        CType(Me.numHostListLimitValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblXCloseColor)
        Me.GroupBox1.Controls.Add(Me.btnXCloseColor)
        Me.GroupBox1.Controls.Add(Me.lblButtonBorderColor)
        Me.GroupBox1.Controls.Add(Me.btnButtonBorderColor)
        Me.GroupBox1.Controls.Add(Me.lblFont)
        Me.GroupBox1.Controls.Add(Me.lblApartControl)
        Me.GroupBox1.Controls.Add(Me.lblButtonSize)
        Me.GroupBox1.Controls.Add(Me.cmbButtonSize)
        Me.GroupBox1.Controls.Add(Me.cmbApartControl)
        Me.GroupBox1.Controls.Add(Me.cmbFontSize)
        Me.GroupBox1.Controls.Add(Me.cmbFont)
        Me.GroupBox1.Controls.Add(Me.lblButtonColor)
        Me.GroupBox1.Controls.Add(Me.btnButtonColor)
        Me.GroupBox1.Controls.Add(Me.lblLocalSettingsPart3)
        Me.GroupBox1.Controls.Add(Me.lbltextColor)
        Me.GroupBox1.Controls.Add(Me.btnForeCol)
        Me.GroupBox1.Location = New System.Drawing.Point(244, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(418, 141)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'lblXCloseColor
        '
        Me.lblXCloseColor.AutoSize = True
        Me.lblXCloseColor.Location = New System.Drawing.Point(266, 26)
        Me.lblXCloseColor.Name = "lblXCloseColor"
        Me.lblXCloseColor.Size = New System.Drawing.Size(40, 13)
        Me.lblXCloseColor.TabIndex = 32
        Me.lblXCloseColor.Text = "X color"
        '
        'btnXCloseColor
        '
        Me.btnXCloseColor.BackColor = System.Drawing.Color.Red
        Me.btnXCloseColor.Location = New System.Drawing.Point(324, 19)
        Me.btnXCloseColor.Name = "btnXCloseColor"
        Me.btnXCloseColor.Size = New System.Drawing.Size(85, 27)
        Me.btnXCloseColor.TabIndex = 33
        Me.btnXCloseColor.UseVisualStyleBackColor = False
        '
        'lblButtonBorderColor
        '
        Me.lblButtonBorderColor.AutoSize = True
        Me.lblButtonBorderColor.Location = New System.Drawing.Point(195, 84)
        Me.lblButtonBorderColor.Name = "lblButtonBorderColor"
        Me.lblButtonBorderColor.Size = New System.Drawing.Size(99, 13)
        Me.lblButtonBorderColor.TabIndex = 28
        Me.lblButtonBorderColor.Text = "Button Border Color"
        '
        'btnButtonBorderColor
        '
        Me.btnButtonBorderColor.BackColor = System.Drawing.Color.Black
        Me.btnButtonBorderColor.Location = New System.Drawing.Point(324, 77)
        Me.btnButtonBorderColor.Name = "btnButtonBorderColor"
        Me.btnButtonBorderColor.Size = New System.Drawing.Size(85, 27)
        Me.btnButtonBorderColor.TabIndex = 29
        Me.btnButtonBorderColor.UseVisualStyleBackColor = False
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.Location = New System.Drawing.Point(1, 56)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(28, 13)
        Me.lblFont.TabIndex = 27
        Me.lblFont.Text = "Font"
        '
        'lblApartControl
        '
        Me.lblApartControl.AutoSize = True
        Me.lblApartControl.Location = New System.Drawing.Point(1, 84)
        Me.lblApartControl.Name = "lblApartControl"
        Me.lblApartControl.Size = New System.Drawing.Size(107, 13)
        Me.lblApartControl.TabIndex = 26
        Me.lblApartControl.Text = "Pixels apart (controls)"
        '
        'lblButtonSize
        '
        Me.lblButtonSize.AutoSize = True
        Me.lblButtonSize.Location = New System.Drawing.Point(239, 116)
        Me.lblButtonSize.Name = "lblButtonSize"
        Me.lblButtonSize.Size = New System.Drawing.Size(61, 13)
        Me.lblButtonSize.TabIndex = 25
        Me.lblButtonSize.Text = "Button Size"
        '
        'cmbButtonSize
        '
        Me.cmbButtonSize.FormattingEnabled = True
        Me.cmbButtonSize.Location = New System.Drawing.Point(353, 113)
        Me.cmbButtonSize.Name = "cmbButtonSize"
        Me.cmbButtonSize.Size = New System.Drawing.Size(36, 21)
        Me.cmbButtonSize.TabIndex = 24
        Me.cmbButtonSize.Text = "88"
        '
        'cmbApartControl
        '
        Me.cmbApartControl.FormattingEnabled = True
        Me.cmbApartControl.Location = New System.Drawing.Point(152, 81)
        Me.cmbApartControl.Name = "cmbApartControl"
        Me.cmbApartControl.Size = New System.Drawing.Size(40, 21)
        Me.cmbApartControl.TabIndex = 23
        '
        'cmbFontSize
        '
        Me.cmbFontSize.FormattingEnabled = True
        Me.cmbFontSize.Location = New System.Drawing.Point(276, 53)
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(40, 21)
        Me.cmbFontSize.TabIndex = 22
        '
        'cmbFont
        '
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Location = New System.Drawing.Point(152, 53)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(121, 21)
        Me.cmbFont.TabIndex = 21
        '
        'lblButtonColor
        '
        Me.lblButtonColor.AutoSize = True
        Me.lblButtonColor.Location = New System.Drawing.Point(1, 116)
        Me.lblButtonColor.Name = "lblButtonColor"
        Me.lblButtonColor.Size = New System.Drawing.Size(65, 13)
        Me.lblButtonColor.TabIndex = 19
        Me.lblButtonColor.Text = "Button Color"
        '
        'btnButtonColor
        '
        Me.btnButtonColor.BackColor = System.Drawing.Color.Black
        Me.btnButtonColor.Location = New System.Drawing.Point(152, 109)
        Me.btnButtonColor.Name = "btnButtonColor"
        Me.btnButtonColor.Size = New System.Drawing.Size(85, 27)
        Me.btnButtonColor.TabIndex = 20
        Me.btnButtonColor.UseVisualStyleBackColor = False
        '
        'lblLocalSettingsPart3
        '
        Me.lblLocalSettingsPart3.AutoSize = True
        Me.lblLocalSettingsPart3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalSettingsPart3.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblLocalSettingsPart3.Location = New System.Drawing.Point(11, 0)
        Me.lblLocalSettingsPart3.Name = "lblLocalSettingsPart3"
        Me.lblLocalSettingsPart3.Size = New System.Drawing.Size(46, 15)
        Me.lblLocalSettingsPart3.TabIndex = 18
        Me.lblLocalSettingsPart3.Text = "Design"
        '
        'lbltextColor
        '
        Me.lbltextColor.AutoSize = True
        Me.lbltextColor.Location = New System.Drawing.Point(1, 26)
        Me.lbltextColor.Name = "lbltextColor"
        Me.lbltextColor.Size = New System.Drawing.Size(55, 13)
        Me.lbltextColor.TabIndex = 16
        Me.lbltextColor.Text = "Text Color"
        '
        'btnForeCol
        '
        Me.btnForeCol.BackColor = System.Drawing.Color.Red
        Me.btnForeCol.Location = New System.Drawing.Point(152, 19)
        Me.btnForeCol.Name = "btnForeCol"
        Me.btnForeCol.Size = New System.Drawing.Size(85, 27)
        Me.btnForeCol.TabIndex = 17
        Me.btnForeCol.UseVisualStyleBackColor = False
        '
        'grpBackgroundColor
        '
        Me.grpBackgroundColor.Controls.Add(Me.lblLocalSettingsPart)
        Me.grpBackgroundColor.Controls.Add(Me.pnlTest)
        Me.grpBackgroundColor.Controls.Add(Me.lblBackcolor2)
        Me.grpBackgroundColor.Controls.Add(Me.lblBackcolor1)
        Me.grpBackgroundColor.Controls.Add(Me.btnBackCol2)
        Me.grpBackgroundColor.Controls.Add(Me.btnBackCol1)
        Me.grpBackgroundColor.Location = New System.Drawing.Point(384, -13)
        Me.grpBackgroundColor.Name = "grpBackgroundColor"
        Me.grpBackgroundColor.Size = New System.Drawing.Size(418, 167)
        Me.grpBackgroundColor.TabIndex = 61
        Me.grpBackgroundColor.TabStop = False
        Me.grpBackgroundColor.Visible = False
        '
        'lblLocalSettingsPart
        '
        Me.lblLocalSettingsPart.AutoSize = True
        Me.lblLocalSettingsPart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalSettingsPart.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblLocalSettingsPart.Location = New System.Drawing.Point(11, 0)
        Me.lblLocalSettingsPart.Name = "lblLocalSettingsPart"
        Me.lblLocalSettingsPart.Size = New System.Drawing.Size(46, 15)
        Me.lblLocalSettingsPart.TabIndex = 9
        Me.lblLocalSettingsPart.Text = "Design"
        '
        'pnlTest
        '
        Me.pnlTest.Controls.Add(Me.Label7)
        Me.pnlTest.Controls.Add(Me.lblTest)
        Me.pnlTest.DrawBorder = True
        Me.pnlTest.GradientColor = System.Drawing.Color.Empty
        Me.pnlTest.Location = New System.Drawing.Point(248, 20)
        Me.pnlTest.Name = "pnlTest"
        Me.pnlTest.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Gutter
        Me.pnlTest.Size = New System.Drawing.Size(141, 93)
        Me.pnlTest.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Window
        Me.Label7.Location = New System.Drawing.Point(42, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 14)
        Me.Label7.TabIndex = 1
        '
        'lblTest
        '
        Me.lblTest.AutoSize = True
        Me.lblTest.BackColor = System.Drawing.Color.Transparent
        Me.lblTest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTest.Location = New System.Drawing.Point(40, 22)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.Size = New System.Drawing.Size(31, 14)
        Me.lblTest.TabIndex = 0
        Me.lblTest.Text = "Test"
        '
        'lblBackcolor2
        '
        Me.lblBackcolor2.AutoSize = True
        Me.lblBackcolor2.Location = New System.Drawing.Point(7, 60)
        Me.lblBackcolor2.Name = "lblBackcolor2"
        Me.lblBackcolor2.Size = New System.Drawing.Size(100, 13)
        Me.lblBackcolor2.TabIndex = 11
        Me.lblBackcolor2.Text = "Background color 2"
        '
        'lblBackcolor1
        '
        Me.lblBackcolor1.AutoSize = True
        Me.lblBackcolor1.Location = New System.Drawing.Point(7, 27)
        Me.lblBackcolor1.Name = "lblBackcolor1"
        Me.lblBackcolor1.Size = New System.Drawing.Size(100, 13)
        Me.lblBackcolor1.TabIndex = 10
        Me.lblBackcolor1.Text = "Background color 1"
        '
        'btnBackCol2
        '
        Me.btnBackCol2.BackColor = System.Drawing.Color.Red
        Me.btnBackCol2.Location = New System.Drawing.Point(157, 53)
        Me.btnBackCol2.Name = "btnBackCol2"
        Me.btnBackCol2.Size = New System.Drawing.Size(85, 27)
        Me.btnBackCol2.TabIndex = 14
        Me.btnBackCol2.UseVisualStyleBackColor = False
        '
        'btnBackCol1
        '
        Me.btnBackCol1.BackColor = System.Drawing.Color.Red
        Me.btnBackCol1.Location = New System.Drawing.Point(157, 20)
        Me.btnBackCol1.Name = "btnBackCol1"
        Me.btnBackCol1.Size = New System.Drawing.Size(85, 27)
        Me.btnBackCol1.TabIndex = 13
        Me.btnBackCol1.UseVisualStyleBackColor = False
        '
        'grpBackgroundPicture
        '
        Me.grpBackgroundPicture.Controls.Add(Me.lblImagePixels)
        Me.grpBackgroundPicture.Controls.Add(Me.lblSameAsScreenResolution)
        Me.grpBackgroundPicture.Controls.Add(Me.lblLocalSettingsPart2)
        Me.grpBackgroundPicture.Controls.Add(Me.btnLogoImageClear)
        Me.grpBackgroundPicture.Controls.Add(Me.btnLogoImageSelect)
        Me.grpBackgroundPicture.Controls.Add(Me.lblCompanyLogo)
        Me.grpBackgroundPicture.Controls.Add(Me.picLogoImage)
        Me.grpBackgroundPicture.Controls.Add(Me.btnBackImageClear)
        Me.grpBackgroundPicture.Controls.Add(Me.btnBackImageSelect)
        Me.grpBackgroundPicture.Controls.Add(Me.lblBackImage)
        Me.grpBackgroundPicture.Controls.Add(Me.picBackImage)
        Me.grpBackgroundPicture.Location = New System.Drawing.Point(244, 9)
        Me.grpBackgroundPicture.Name = "grpBackgroundPicture"
        Me.grpBackgroundPicture.Size = New System.Drawing.Size(418, 185)
        Me.grpBackgroundPicture.TabIndex = 62
        Me.grpBackgroundPicture.TabStop = False
        Me.grpBackgroundPicture.Visible = False
        '
        'lblImagePixels
        '
        Me.lblImagePixels.AutoSize = True
        Me.lblImagePixels.Location = New System.Drawing.Point(217, 33)
        Me.lblImagePixels.Name = "lblImagePixels"
        Me.lblImagePixels.Size = New System.Drawing.Size(83, 13)
        Me.lblImagePixels.TabIndex = 29
        Me.lblImagePixels.Text = "(75 x 100 pixels)"
        '
        'lblSameAsScreenResolution
        '
        Me.lblSameAsScreenResolution.AutoSize = True
        Me.lblSameAsScreenResolution.Location = New System.Drawing.Point(23, 33)
        Me.lblSameAsScreenResolution.Name = "lblSameAsScreenResolution"
        Me.lblSameAsScreenResolution.Size = New System.Drawing.Size(137, 13)
        Me.lblSameAsScreenResolution.TabIndex = 28
        Me.lblSameAsScreenResolution.Text = "(Same as screen resolution)"
        '
        'lblLocalSettingsPart2
        '
        Me.lblLocalSettingsPart2.AutoSize = True
        Me.lblLocalSettingsPart2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalSettingsPart2.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblLocalSettingsPart2.Location = New System.Drawing.Point(11, 0)
        Me.lblLocalSettingsPart2.Name = "lblLocalSettingsPart2"
        Me.lblLocalSettingsPart2.Size = New System.Drawing.Size(46, 15)
        Me.lblLocalSettingsPart2.TabIndex = 27
        Me.lblLocalSettingsPart2.Text = "Design"
        '
        'btnLogoImageClear
        '
        Me.btnLogoImageClear.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnLogoImageClear.ExtraBorderSize = 2
        Me.btnLogoImageClear.Location = New System.Drawing.Point(311, 153)
        Me.btnLogoImageClear.Name = "btnLogoImageClear"
        Me.btnLogoImageClear.ShowExtraColorBorder = False
        Me.btnLogoImageClear.Size = New System.Drawing.Size(85, 24)
        Me.btnLogoImageClear.TabIndex = 25
        Me.btnLogoImageClear.Text = "Delete"
        Me.btnLogoImageClear.UseVisualStyleBackColor = True
        '
        'btnLogoImageSelect
        '
        Me.btnLogoImageSelect.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnLogoImageSelect.ExtraBorderSize = 2
        Me.btnLogoImageSelect.Location = New System.Drawing.Point(220, 153)
        Me.btnLogoImageSelect.Name = "btnLogoImageSelect"
        Me.btnLogoImageSelect.ShowExtraColorBorder = False
        Me.btnLogoImageSelect.Size = New System.Drawing.Size(85, 24)
        Me.btnLogoImageSelect.TabIndex = 24
        Me.btnLogoImageSelect.Text = "Browse"
        Me.btnLogoImageSelect.UseVisualStyleBackColor = True
        '
        'lblCompanyLogo
        '
        Me.lblCompanyLogo.AutoSize = True
        Me.lblCompanyLogo.Location = New System.Drawing.Point(217, 16)
        Me.lblCompanyLogo.Name = "lblCompanyLogo"
        Me.lblCompanyLogo.Size = New System.Drawing.Size(78, 13)
        Me.lblCompanyLogo.TabIndex = 23
        Me.lblCompanyLogo.Text = "Company Logo"
        '
        'picLogoImage
        '
        Me.picLogoImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLogoImage.Location = New System.Drawing.Point(220, 55)
        Me.picLogoImage.Name = "picLogoImage"
        Me.picLogoImage.Size = New System.Drawing.Size(176, 92)
        Me.picLogoImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogoImage.TabIndex = 26
        Me.picLogoImage.TabStop = False
        '
        'btnBackImageClear
        '
        Me.btnBackImageClear.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnBackImageClear.ExtraBorderSize = 2
        Me.btnBackImageClear.Location = New System.Drawing.Point(117, 153)
        Me.btnBackImageClear.Name = "btnBackImageClear"
        Me.btnBackImageClear.ShowExtraColorBorder = False
        Me.btnBackImageClear.Size = New System.Drawing.Size(85, 24)
        Me.btnBackImageClear.TabIndex = 21
        Me.btnBackImageClear.Text = "Delete"
        Me.btnBackImageClear.UseVisualStyleBackColor = True
        '
        'btnBackImageSelect
        '
        Me.btnBackImageSelect.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnBackImageSelect.ExtraBorderSize = 2
        Me.btnBackImageSelect.Location = New System.Drawing.Point(26, 153)
        Me.btnBackImageSelect.Name = "btnBackImageSelect"
        Me.btnBackImageSelect.ShowExtraColorBorder = False
        Me.btnBackImageSelect.Size = New System.Drawing.Size(85, 24)
        Me.btnBackImageSelect.TabIndex = 20
        Me.btnBackImageSelect.Text = "Browse"
        Me.btnBackImageSelect.UseVisualStyleBackColor = True
        '
        'lblBackImage
        '
        Me.lblBackImage.AutoSize = True
        Me.lblBackImage.Location = New System.Drawing.Point(23, 16)
        Me.lblBackImage.Name = "lblBackImage"
        Me.lblBackImage.Size = New System.Drawing.Size(97, 13)
        Me.lblBackImage.TabIndex = 19
        Me.lblBackImage.Text = "Background Image"
        '
        'picBackImage
        '
        Me.picBackImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBackImage.Location = New System.Drawing.Point(26, 55)
        Me.picBackImage.Name = "picBackImage"
        Me.picBackImage.Size = New System.Drawing.Size(176, 92)
        Me.picBackImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBackImage.TabIndex = 22
        Me.picBackImage.TabStop = False
        '
        'chkOnlyPredefHosts
        '
        Me.chkOnlyPredefHosts.AutoSize = True
        Me.chkOnlyPredefHosts.Location = New System.Drawing.Point(22, 345)
        Me.chkOnlyPredefHosts.Name = "chkOnlyPredefHosts"
        Me.chkOnlyPredefHosts.Size = New System.Drawing.Size(261, 17)
        Me.chkOnlyPredefHosts.TabIndex = 58
        Me.chkOnlyPredefHosts.Text = "Visitor may only select host from the predefined list"
        Me.chkOnlyPredefHosts.UseVisualStyleBackColor = True
        '
        'lnkLanguage
        '
        Me.lnkLanguage.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkLanguage.AutoSize = True
        Me.lnkLanguage.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkLanguage.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLanguage.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkLanguage.Location = New System.Drawing.Point(23, 365)
        Me.lnkLanguage.Name = "lnkLanguage"
        Me.lnkLanguage.Size = New System.Drawing.Size(176, 17)
        Me.lnkLanguage.TabIndex = 59
        Me.lnkLanguage.TabStop = True
        Me.lnkLanguage.Text = "Edit visitor login screen languages"
        Me.lnkLanguage.UseCompatibleTextRendering = True
        '
        'grpSelect
        '
        Me.grpSelect.Controls.Add(Me.lblSelectBackgrund)
        Me.grpSelect.Controls.Add(Me.rdPPT)
        Me.grpSelect.Controls.Add(Me.rdPicture)
        Me.grpSelect.Controls.Add(Me.rdColor)
        Me.grpSelect.Location = New System.Drawing.Point(22, 9)
        Me.grpSelect.Name = "grpSelect"
        Me.grpSelect.Size = New System.Drawing.Size(207, 185)
        Me.grpSelect.TabIndex = 60
        Me.grpSelect.TabStop = False
        '
        'lblSelectBackgrund
        '
        Me.lblSelectBackgrund.AutoSize = True
        Me.lblSelectBackgrund.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectBackgrund.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblSelectBackgrund.Location = New System.Drawing.Point(5, -1)
        Me.lblSelectBackgrund.Name = "lblSelectBackgrund"
        Me.lblSelectBackgrund.Size = New System.Drawing.Size(115, 15)
        Me.lblSelectBackgrund.TabIndex = 10
        Me.lblSelectBackgrund.Text = "Select Background"
        '
        'rdPPT
        '
        Me.rdPPT.AutoSize = True
        Me.rdPPT.Location = New System.Drawing.Point(8, 66)
        Me.rdPPT.Name = "rdPPT"
        Me.rdPPT.Size = New System.Drawing.Size(177, 17)
        Me.rdPPT.TabIndex = 2
        Me.rdPPT.TabStop = True
        Me.rdPPT.Text = "Use a Presentation (Powerpoint)"
        Me.rdPPT.UseVisualStyleBackColor = True
        Me.rdPPT.Visible = False
        '
        'rdPicture
        '
        Me.rdPicture.AutoSize = True
        Me.rdPicture.Location = New System.Drawing.Point(8, 43)
        Me.rdPicture.Name = "rdPicture"
        Me.rdPicture.Size = New System.Drawing.Size(89, 17)
        Me.rdPicture.TabIndex = 1
        Me.rdPicture.TabStop = True
        Me.rdPicture.Text = "Use a Picture"
        Me.rdPicture.UseVisualStyleBackColor = True
        '
        'rdColor
        '
        Me.rdColor.AutoSize = True
        Me.rdColor.Location = New System.Drawing.Point(8, 20)
        Me.rdColor.Name = "rdColor"
        Me.rdColor.Size = New System.Drawing.Size(77, 17)
        Me.rdColor.TabIndex = 0
        Me.rdColor.TabStop = True
        Me.rdColor.Text = "Use Colour"
        Me.rdColor.UseVisualStyleBackColor = True
        '
        'pnlAlignment
        '
        Me.pnlAlignment.Controls.Add(Me.lblPixelYweb)
        Me.pnlAlignment.Controls.Add(Me.txtLocationYweb)
        Me.pnlAlignment.Controls.Add(Me.lblLocationYweb)
        Me.pnlAlignment.Controls.Add(Me.lblPixelXweb)
        Me.pnlAlignment.Controls.Add(Me.txtLocationXweb)
        Me.pnlAlignment.Controls.Add(Me.lblLocationXweb)
        Me.pnlAlignment.Controls.Add(Me.rbManAlignWeb)
        Me.pnlAlignment.Controls.Add(Me.rbTopWeb)
        Me.pnlAlignment.Controls.Add(Me.lblCamPositionWeb)
        Me.pnlAlignment.Controls.Add(Me.lblRightScrWeb)
        Me.pnlAlignment.Controls.Add(Me.lblBottScrWeb)
        Me.pnlAlignment.Controls.Add(Me.rbFlagBottomLeft)
        Me.pnlAlignment.Controls.Add(Me.rbFlagBottomRight)
        Me.pnlAlignment.Controls.Add(Me.rbFlagBottom)
        Me.pnlAlignment.Controls.Add(Me.rbFlagTopLeft)
        Me.pnlAlignment.Controls.Add(Me.rbFlagTopRight)
        Me.pnlAlignment.Controls.Add(Me.rbFlagTop)
        Me.pnlAlignment.Controls.Add(Me.lblFlagsAlignment)
        Me.pnlAlignment.Controls.Add(Me.lblPixelY)
        Me.pnlAlignment.Controls.Add(Me.txtLocationY)
        Me.pnlAlignment.Controls.Add(Me.lblLocationY)
        Me.pnlAlignment.Controls.Add(Me.lblPixel)
        Me.pnlAlignment.Controls.Add(Me.txtLocationX)
        Me.pnlAlignment.Controls.Add(Me.lblLocationX)
        Me.pnlAlignment.Controls.Add(Me.rbManualAlignment)
        Me.pnlAlignment.Controls.Add(Me.rbCenterAlignment)
        Me.pnlAlignment.Controls.Add(Me.lblTextFieldsAlignment)
        Me.pnlAlignment.Controls.Add(Me.lblRightOfScreen)
        Me.pnlAlignment.Controls.Add(Me.lblTopOfScreen)
        Me.pnlAlignment.Location = New System.Drawing.Point(22, 387)
        Me.pnlAlignment.Name = "pnlAlignment"
        Me.pnlAlignment.Size = New System.Drawing.Size(541, 156)
        Me.pnlAlignment.TabIndex = 82
        '
        'lblPixelYweb
        '
        Me.lblPixelYweb.AutoSize = True
        Me.lblPixelYweb.Location = New System.Drawing.Point(499, 129)
        Me.lblPixelYweb.Name = "lblPixelYweb"
        Me.lblPixelYweb.Size = New System.Drawing.Size(29, 13)
        Me.lblPixelYweb.TabIndex = 108
        Me.lblPixelYweb.Text = "Pixel"
        '
        'txtLocationYweb
        '
        Me.txtLocationYweb.Enabled = False
        Me.txtLocationYweb.Location = New System.Drawing.Point(448, 126)
        Me.txtLocationYweb.Name = "txtLocationYweb"
        Me.txtLocationYweb.Size = New System.Drawing.Size(49, 20)
        Me.txtLocationYweb.TabIndex = 107
        Me.txtLocationYweb.Text = "100"
        '
        'lblLocationYweb
        '
        Me.lblLocationYweb.AutoSize = True
        Me.lblLocationYweb.Location = New System.Drawing.Point(407, 129)
        Me.lblLocationYweb.Name = "lblLocationYweb"
        Me.lblLocationYweb.Size = New System.Drawing.Size(34, 13)
        Me.lblLocationYweb.TabIndex = 106
        Me.lblLocationYweb.Text = "Move"
        '
        'lblPixelXweb
        '
        Me.lblPixelXweb.AutoSize = True
        Me.lblPixelXweb.Location = New System.Drawing.Point(499, 93)
        Me.lblPixelXweb.Name = "lblPixelXweb"
        Me.lblPixelXweb.Size = New System.Drawing.Size(29, 13)
        Me.lblPixelXweb.TabIndex = 105
        Me.lblPixelXweb.Text = "Pixel"
        '
        'txtLocationXweb
        '
        Me.txtLocationXweb.Enabled = False
        Me.txtLocationXweb.Location = New System.Drawing.Point(447, 90)
        Me.txtLocationXweb.Name = "txtLocationXweb"
        Me.txtLocationXweb.Size = New System.Drawing.Size(49, 20)
        Me.txtLocationXweb.TabIndex = 104
        Me.txtLocationXweb.Text = "300"
        '
        'lblLocationXweb
        '
        Me.lblLocationXweb.AutoSize = True
        Me.lblLocationXweb.Location = New System.Drawing.Point(407, 93)
        Me.lblLocationXweb.Name = "lblLocationXweb"
        Me.lblLocationXweb.Size = New System.Drawing.Size(34, 13)
        Me.lblLocationXweb.TabIndex = 103
        Me.lblLocationXweb.Text = "Move"
        '
        'rbManAlignWeb
        '
        Me.rbManAlignWeb.AutoCheck = False
        Me.rbManAlignWeb.AutoSize = True
        Me.rbManAlignWeb.Location = New System.Drawing.Point(384, 53)
        Me.rbManAlignWeb.Name = "rbManAlignWeb"
        Me.rbManAlignWeb.Size = New System.Drawing.Size(67, 17)
        Me.rbManAlignWeb.TabIndex = 102
        Me.rbManAlignWeb.TabStop = True
        Me.rbManAlignWeb.Text = "Manually"
        Me.rbManAlignWeb.UseVisualStyleBackColor = True
        '
        'rbTopWeb
        '
        Me.rbTopWeb.AutoCheck = False
        Me.rbTopWeb.AutoSize = True
        Me.rbTopWeb.Checked = True
        Me.rbTopWeb.Location = New System.Drawing.Point(384, 26)
        Me.rbTopWeb.Name = "rbTopWeb"
        Me.rbTopWeb.Size = New System.Drawing.Size(108, 17)
        Me.rbTopWeb.TabIndex = 101
        Me.rbTopWeb.TabStop = True
        Me.rbTopWeb.Text = "Top left of screen"
        Me.rbTopWeb.UseVisualStyleBackColor = True
        '
        'lblCamPositionWeb
        '
        Me.lblCamPositionWeb.AutoSize = True
        Me.lblCamPositionWeb.Location = New System.Drawing.Point(381, 11)
        Me.lblCamPositionWeb.Name = "lblCamPositionWeb"
        Me.lblCamPositionWeb.Size = New System.Drawing.Size(113, 13)
        Me.lblCamPositionWeb.TabIndex = 100
        Me.lblCamPositionWeb.Text = "Web camera position :"
        '
        'lblRightScrWeb
        '
        Me.lblRightScrWeb.AutoSize = True
        Me.lblRightScrWeb.Location = New System.Drawing.Point(391, 74)
        Me.lblRightScrWeb.Name = "lblRightScrWeb"
        Me.lblRightScrWeb.Size = New System.Drawing.Size(97, 13)
        Me.lblRightScrWeb.TabIndex = 110
        Me.lblRightScrWeb.Text = "Right of the screen"
        '
        'lblBottScrWeb
        '
        Me.lblBottScrWeb.AutoSize = True
        Me.lblBottScrWeb.Location = New System.Drawing.Point(391, 112)
        Me.lblBottScrWeb.Name = "lblBottScrWeb"
        Me.lblBottScrWeb.Size = New System.Drawing.Size(105, 13)
        Me.lblBottScrWeb.TabIndex = 109
        Me.lblBottScrWeb.Text = "Bottom of the screen"
        '
        'rbFlagBottomLeft
        '
        Me.rbFlagBottomLeft.AutoCheck = False
        Me.rbFlagBottomLeft.AutoSize = True
        Me.rbFlagBottomLeft.Location = New System.Drawing.Point(252, 109)
        Me.rbFlagBottomLeft.Name = "rbFlagBottomLeft"
        Me.rbFlagBottomLeft.Size = New System.Drawing.Size(43, 17)
        Me.rbFlagBottomLeft.TabIndex = 99
        Me.rbFlagBottomLeft.TabStop = True
        Me.rbFlagBottomLeft.Text = "Left"
        Me.rbFlagBottomLeft.UseVisualStyleBackColor = True
        '
        'rbFlagBottomRight
        '
        Me.rbFlagBottomRight.AutoCheck = False
        Me.rbFlagBottomRight.AutoSize = True
        Me.rbFlagBottomRight.Location = New System.Drawing.Point(252, 127)
        Me.rbFlagBottomRight.Name = "rbFlagBottomRight"
        Me.rbFlagBottomRight.Size = New System.Drawing.Size(50, 17)
        Me.rbFlagBottomRight.TabIndex = 98
        Me.rbFlagBottomRight.TabStop = True
        Me.rbFlagBottomRight.Text = "Right"
        Me.rbFlagBottomRight.UseVisualStyleBackColor = True
        '
        'rbFlagBottom
        '
        Me.rbFlagBottom.AutoCheck = False
        Me.rbFlagBottom.AutoSize = True
        Me.rbFlagBottom.Location = New System.Drawing.Point(235, 90)
        Me.rbFlagBottom.Name = "rbFlagBottom"
        Me.rbFlagBottom.Size = New System.Drawing.Size(105, 17)
        Me.rbFlagBottom.TabIndex = 97
        Me.rbFlagBottom.TabStop = True
        Me.rbFlagBottom.Text = "Bottom of screen"
        Me.rbFlagBottom.UseVisualStyleBackColor = True
        '
        'rbFlagTopLeft
        '
        Me.rbFlagTopLeft.AutoCheck = False
        Me.rbFlagTopLeft.AutoSize = True
        Me.rbFlagTopLeft.Location = New System.Drawing.Point(252, 44)
        Me.rbFlagTopLeft.Name = "rbFlagTopLeft"
        Me.rbFlagTopLeft.Size = New System.Drawing.Size(43, 17)
        Me.rbFlagTopLeft.TabIndex = 96
        Me.rbFlagTopLeft.TabStop = True
        Me.rbFlagTopLeft.Text = "Left"
        Me.rbFlagTopLeft.UseVisualStyleBackColor = True
        '
        'rbFlagTopRight
        '
        Me.rbFlagTopRight.AutoCheck = False
        Me.rbFlagTopRight.AutoSize = True
        Me.rbFlagTopRight.Location = New System.Drawing.Point(252, 62)
        Me.rbFlagTopRight.Name = "rbFlagTopRight"
        Me.rbFlagTopRight.Size = New System.Drawing.Size(50, 17)
        Me.rbFlagTopRight.TabIndex = 95
        Me.rbFlagTopRight.TabStop = True
        Me.rbFlagTopRight.Text = "Right"
        Me.rbFlagTopRight.UseVisualStyleBackColor = True
        '
        'rbFlagTop
        '
        Me.rbFlagTop.AutoCheck = False
        Me.rbFlagTop.AutoSize = True
        Me.rbFlagTop.Location = New System.Drawing.Point(235, 26)
        Me.rbFlagTop.Name = "rbFlagTop"
        Me.rbFlagTop.Size = New System.Drawing.Size(91, 17)
        Me.rbFlagTop.TabIndex = 94
        Me.rbFlagTop.TabStop = True
        Me.rbFlagTop.Text = "Top of screen"
        Me.rbFlagTop.UseVisualStyleBackColor = True
        '
        'lblFlagsAlignment
        '
        Me.lblFlagsAlignment.AutoSize = True
        Me.lblFlagsAlignment.Location = New System.Drawing.Point(232, 11)
        Me.lblFlagsAlignment.Name = "lblFlagsAlignment"
        Me.lblFlagsAlignment.Size = New System.Drawing.Size(83, 13)
        Me.lblFlagsAlignment.TabIndex = 93
        Me.lblFlagsAlignment.Text = "Flags alignment:"
        '
        'lblPixelY
        '
        Me.lblPixelY.AutoSize = True
        Me.lblPixelY.Location = New System.Drawing.Point(133, 129)
        Me.lblPixelY.Name = "lblPixelY"
        Me.lblPixelY.Size = New System.Drawing.Size(29, 13)
        Me.lblPixelY.TabIndex = 90
        Me.lblPixelY.Text = "Pixel"
        '
        'txtLocationY
        '
        Me.txtLocationY.Enabled = False
        Me.txtLocationY.Location = New System.Drawing.Point(78, 126)
        Me.txtLocationY.Name = "txtLocationY"
        Me.txtLocationY.Size = New System.Drawing.Size(49, 20)
        Me.txtLocationY.TabIndex = 89
        Me.txtLocationY.Text = "100"
        '
        'lblLocationY
        '
        Me.lblLocationY.AutoSize = True
        Me.lblLocationY.Location = New System.Drawing.Point(38, 129)
        Me.lblLocationY.Name = "lblLocationY"
        Me.lblLocationY.Size = New System.Drawing.Size(34, 13)
        Me.lblLocationY.TabIndex = 88
        Me.lblLocationY.Text = "Move"
        '
        'lblPixel
        '
        Me.lblPixel.AutoSize = True
        Me.lblPixel.Location = New System.Drawing.Point(132, 93)
        Me.lblPixel.Name = "lblPixel"
        Me.lblPixel.Size = New System.Drawing.Size(29, 13)
        Me.lblPixel.TabIndex = 87
        Me.lblPixel.Text = "Pixel"
        '
        'txtLocationX
        '
        Me.txtLocationX.Enabled = False
        Me.txtLocationX.Location = New System.Drawing.Point(77, 90)
        Me.txtLocationX.Name = "txtLocationX"
        Me.txtLocationX.Size = New System.Drawing.Size(49, 20)
        Me.txtLocationX.TabIndex = 86
        Me.txtLocationX.Text = "300"
        '
        'lblLocationX
        '
        Me.lblLocationX.AutoSize = True
        Me.lblLocationX.Location = New System.Drawing.Point(37, 93)
        Me.lblLocationX.Name = "lblLocationX"
        Me.lblLocationX.Size = New System.Drawing.Size(34, 13)
        Me.lblLocationX.TabIndex = 85
        Me.lblLocationX.Text = "Move"
        '
        'rbManualAlignment
        '
        Me.rbManualAlignment.AutoCheck = False
        Me.rbManualAlignment.AutoSize = True
        Me.rbManualAlignment.Location = New System.Drawing.Point(14, 53)
        Me.rbManualAlignment.Name = "rbManualAlignment"
        Me.rbManualAlignment.Size = New System.Drawing.Size(67, 17)
        Me.rbManualAlignment.TabIndex = 84
        Me.rbManualAlignment.TabStop = True
        Me.rbManualAlignment.Text = "Manually"
        Me.rbManualAlignment.UseVisualStyleBackColor = True
        '
        'rbCenterAlignment
        '
        Me.rbCenterAlignment.AutoCheck = False
        Me.rbCenterAlignment.AutoSize = True
        Me.rbCenterAlignment.Location = New System.Drawing.Point(14, 26)
        Me.rbCenterAlignment.Name = "rbCenterAlignment"
        Me.rbCenterAlignment.Size = New System.Drawing.Size(121, 17)
        Me.rbCenterAlignment.TabIndex = 83
        Me.rbCenterAlignment.TabStop = True
        Me.rbCenterAlignment.Text = "Center of the screen"
        Me.rbCenterAlignment.UseVisualStyleBackColor = True
        '
        'lblTextFieldsAlignment
        '
        Me.lblTextFieldsAlignment.AutoSize = True
        Me.lblTextFieldsAlignment.Location = New System.Drawing.Point(11, 11)
        Me.lblTextFieldsAlignment.Name = "lblTextFieldsAlignment"
        Me.lblTextFieldsAlignment.Size = New System.Drawing.Size(113, 13)
        Me.lblTextFieldsAlignment.TabIndex = 82
        Me.lblTextFieldsAlignment.Text = "Text Fields Alignment :"
        '
        'lblRightOfScreen
        '
        Me.lblRightOfScreen.AutoSize = True
        Me.lblRightOfScreen.Location = New System.Drawing.Point(21, 74)
        Me.lblRightOfScreen.Name = "lblRightOfScreen"
        Me.lblRightOfScreen.Size = New System.Drawing.Size(97, 13)
        Me.lblRightOfScreen.TabIndex = 92
        Me.lblRightOfScreen.Text = "Right of the screen"
        '
        'lblTopOfScreen
        '
        Me.lblTopOfScreen.AutoSize = True
        Me.lblTopOfScreen.Location = New System.Drawing.Point(21, 112)
        Me.lblTopOfScreen.Name = "lblTopOfScreen"
        Me.lblTopOfScreen.Size = New System.Drawing.Size(91, 13)
        Me.lblTopOfScreen.TabIndex = 91
        Me.lblTopOfScreen.Text = "Top of the screen"
        '
        'btnPopupBrowse
        '
        Me.btnPopupBrowse.Enabled = False
        Me.btnPopupBrowse.Location = New System.Drawing.Point(331, 610)
        Me.btnPopupBrowse.Name = "btnPopupBrowse"
        Me.btnPopupBrowse.Size = New System.Drawing.Size(30, 23)
        Me.btnPopupBrowse.TabIndex = 108
        Me.btnPopupBrowse.Text = "..."
        Me.btnPopupBrowse.UseVisualStyleBackColor = True
        '
        'lblSecondsToShowCustomMessageAtKiosk
        '
        Me.lblSecondsToShowCustomMessageAtKiosk.AutoSize = True
        Me.lblSecondsToShowCustomMessageAtKiosk.Location = New System.Drawing.Point(76, 615)
        Me.lblSecondsToShowCustomMessageAtKiosk.Name = "lblSecondsToShowCustomMessageAtKiosk"
        Me.lblSecondsToShowCustomMessageAtKiosk.Size = New System.Drawing.Size(257, 13)
        Me.lblSecondsToShowCustomMessageAtKiosk.TabIndex = 107
        Me.lblSecondsToShowCustomMessageAtKiosk.Text = "Seconds to show sign at kiosk (Count down at kiosk)"
        '
        'numSecondsToShowCustomMessageAtKiosk
        '
        Me.numSecondsToShowCustomMessageAtKiosk.Enabled = False
        Me.numSecondsToShowCustomMessageAtKiosk.Location = New System.Drawing.Point(35, 611)
        Me.numSecondsToShowCustomMessageAtKiosk.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numSecondsToShowCustomMessageAtKiosk.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numSecondsToShowCustomMessageAtKiosk.Name = "numSecondsToShowCustomMessageAtKiosk"
        Me.numSecondsToShowCustomMessageAtKiosk.Size = New System.Drawing.Size(40, 20)
        Me.numSecondsToShowCustomMessageAtKiosk.TabIndex = 106
        Me.numSecondsToShowCustomMessageAtKiosk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numSecondsToShowCustomMessageAtKiosk.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'chkShowMessageAtKiosk
        '
        Me.chkShowMessageAtKiosk.AutoSize = True
        Me.chkShowMessageAtKiosk.Location = New System.Drawing.Point(22, 591)
        Me.chkShowMessageAtKiosk.Name = "chkShowMessageAtKiosk"
        Me.chkShowMessageAtKiosk.Size = New System.Drawing.Size(138, 17)
        Me.chkShowMessageAtKiosk.TabIndex = 105
        Me.chkShowMessageAtKiosk.Text = "Show message at kiosk"
        Me.chkShowMessageAtKiosk.UseVisualStyleBackColor = True
        '
        'btnPopupBrowseHelpMessage
        '
        Me.btnPopupBrowseHelpMessage.Enabled = False
        Me.btnPopupBrowseHelpMessage.Location = New System.Drawing.Point(331, 659)
        Me.btnPopupBrowseHelpMessage.Name = "btnPopupBrowseHelpMessage"
        Me.btnPopupBrowseHelpMessage.Size = New System.Drawing.Size(30, 23)
        Me.btnPopupBrowseHelpMessage.TabIndex = 112
        Me.btnPopupBrowseHelpMessage.Text = "..."
        Me.btnPopupBrowseHelpMessage.UseVisualStyleBackColor = True
        '
        'lblSecondsToShowHelpMessageAtKiosk
        '
        Me.lblSecondsToShowHelpMessageAtKiosk.AutoSize = True
        Me.lblSecondsToShowHelpMessageAtKiosk.Location = New System.Drawing.Point(76, 664)
        Me.lblSecondsToShowHelpMessageAtKiosk.Name = "lblSecondsToShowHelpMessageAtKiosk"
        Me.lblSecondsToShowHelpMessageAtKiosk.Size = New System.Drawing.Size(257, 13)
        Me.lblSecondsToShowHelpMessageAtKiosk.TabIndex = 111
        Me.lblSecondsToShowHelpMessageAtKiosk.Text = "Seconds to show sign at kiosk (Count down at kiosk)"
        '
        'numSecondsToShowHelpMessageAtKiosk
        '
        Me.numSecondsToShowHelpMessageAtKiosk.Enabled = False
        Me.numSecondsToShowHelpMessageAtKiosk.Location = New System.Drawing.Point(35, 660)
        Me.numSecondsToShowHelpMessageAtKiosk.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numSecondsToShowHelpMessageAtKiosk.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numSecondsToShowHelpMessageAtKiosk.Name = "numSecondsToShowHelpMessageAtKiosk"
        Me.numSecondsToShowHelpMessageAtKiosk.Size = New System.Drawing.Size(40, 20)
        Me.numSecondsToShowHelpMessageAtKiosk.TabIndex = 110
        Me.numSecondsToShowHelpMessageAtKiosk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numSecondsToShowHelpMessageAtKiosk.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'chkShowHelpIconAtKiosk
        '
        Me.chkShowHelpIconAtKiosk.AutoSize = True
        Me.chkShowHelpIconAtKiosk.Location = New System.Drawing.Point(22, 640)
        Me.chkShowHelpIconAtKiosk.Name = "chkShowHelpIconAtKiosk"
        Me.chkShowHelpIconAtKiosk.Size = New System.Drawing.Size(263, 17)
        Me.chkShowHelpIconAtKiosk.TabIndex = 109
        Me.chkShowHelpIconAtKiosk.Text = "Show icon for help at kiosk screen for this location"
        Me.chkShowHelpIconAtKiosk.UseVisualStyleBackColor = True
        '
        'grpWebSignInPageSetting
        '
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkWebSigninPrint)
        Me.grpWebSignInPageSetting.Controls.Add(Me.rbSelectFromPrebookedUsersOnlySuggest)
        Me.grpWebSignInPageSetting.Controls.Add(Me.rbOnlySuggestFromPrebookedVisitors)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblPrebookOption)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkActivateGetPinCodeModule)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkUseInbuiltKeyboard)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkUseTouchKeyboard)
        Me.grpWebSignInPageSetting.Controls.Add(Me.txtWebSigninDomainName)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkActivateManuallySignOutAtKiosk)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkActivateStaffModule)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblHostFilter)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lnkWebSigninUrl)
        Me.grpWebSignInPageSetting.Controls.Add(Me.btnHostFilter)
        Me.grpWebSignInPageSetting.Controls.Add(Me.txtDefaultHost)
        Me.grpWebSignInPageSetting.Controls.Add(Me.btnSelectDefaultHost)
        Me.grpWebSignInPageSetting.Controls.Add(Me.btnCopyURL)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkShowClearformBtnAtKiosk)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblToseeWebSigninURL)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblSetDefaultHostToThisName)
        Me.grpWebSignInPageSetting.Controls.Add(Me.btnToseeWebSigninURL)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkHideHostField)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkHideCompanyField)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkAutoSuggestHostListAtKiosk)
        Me.grpWebSignInPageSetting.Controls.Add(Me.numHostListLimitValue)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkUseHostListLimit)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkCarRegistrationNoIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkCarRegistrationNo)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblCarRegistrationNo)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblDefaultLanguage)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkAllowUserToAddNewHostFromSignInOnlyWeb)
        Me.grpWebSignInPageSetting.Controls.Add(Me.cmbLanguage)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkAutoFillHostAtWeb)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkAutoFillVisitorAndCompanyAtWeb)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkCitizenshipIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkCitizenship)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblCitizenship)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkIDNumberIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkIDNumber)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblIDNumber)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkIsWebControlExpanded)
        Me.grpWebSignInPageSetting.Controls.Add(Me.Label3)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkLocationIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkLocation)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkDepartmentIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkDepartment)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkDescriptionIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkDescription)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkEmailIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkEmail)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkCellPhoneIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkCellPhone)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkTelephoneIsMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.chkTelephone)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblMandatory)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblControl)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblLocation)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblDepartment)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblDescription)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblEmail)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblCellPhone)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblTelephone)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblWebSigninSettDescription)
        Me.grpWebSignInPageSetting.Controls.Add(Me.lblWebSignInSetting)
        Me.grpWebSignInPageSetting.Location = New System.Drawing.Point(667, 9)
        Me.grpWebSignInPageSetting.Name = "grpWebSignInPageSetting"
        Me.grpWebSignInPageSetting.Size = New System.Drawing.Size(520, 790)
        Me.grpWebSignInPageSetting.TabIndex = 113
        Me.grpWebSignInPageSetting.TabStop = False
        '
        'chkWebSigninPrint
        '
        Me.chkWebSigninPrint.AutoSize = True
        Me.chkWebSigninPrint.Location = New System.Drawing.Point(12, 249)
        Me.chkWebSigninPrint.Name = "chkWebSigninPrint"
        Me.chkWebSigninPrint.Size = New System.Drawing.Size(81, 17)
        Me.chkWebSigninPrint.TabIndex = 131
        Me.chkWebSigninPrint.Text = "Print Badge"
        Me.chkWebSigninPrint.UseVisualStyleBackColor = True
        '
        'rbSelectFromPrebookedUsersOnlySuggest
        '
        Me.rbSelectFromPrebookedUsersOnlySuggest.AutoSize = True
        Me.rbSelectFromPrebookedUsersOnlySuggest.Location = New System.Drawing.Point(32, 769)
        Me.rbSelectFromPrebookedUsersOnlySuggest.Name = "rbSelectFromPrebookedUsersOnlySuggest"
        Me.rbSelectFromPrebookedUsersOnlySuggest.Size = New System.Drawing.Size(239, 17)
        Me.rbSelectFromPrebookedUsersOnlySuggest.TabIndex = 130
        Me.rbSelectFromPrebookedUsersOnlySuggest.Text = "Visitors may only select from prebooked users"
        Me.rbSelectFromPrebookedUsersOnlySuggest.UseVisualStyleBackColor = True
        '
        'rbOnlySuggestFromPrebookedVisitors
        '
        Me.rbOnlySuggestFromPrebookedVisitors.AutoSize = True
        Me.rbOnlySuggestFromPrebookedVisitors.Location = New System.Drawing.Point(11, 749)
        Me.rbOnlySuggestFromPrebookedVisitors.Name = "rbOnlySuggestFromPrebookedVisitors"
        Me.rbOnlySuggestFromPrebookedVisitors.Size = New System.Drawing.Size(310, 17)
        Me.rbOnlySuggestFromPrebookedVisitors.TabIndex = 129
        Me.rbOnlySuggestFromPrebookedVisitors.Text = "Do not show prebooked dropdown, suggest from prebooked"
        Me.rbOnlySuggestFromPrebookedVisitors.UseVisualStyleBackColor = True
        '
        'lblPrebookOption
        '
        Me.lblPrebookOption.AutoSize = True
        Me.lblPrebookOption.Location = New System.Drawing.Point(7, 733)
        Me.lblPrebookOption.Name = "lblPrebookOption"
        Me.lblPrebookOption.Size = New System.Drawing.Size(81, 13)
        Me.lblPrebookOption.TabIndex = 128
        Me.lblPrebookOption.Text = "Prebook Option"
        '
        'chkActivateGetPinCodeModule
        '
        Me.chkActivateGetPinCodeModule.AutoSize = True
        Me.chkActivateGetPinCodeModule.Location = New System.Drawing.Point(138, 576)
        Me.chkActivateGetPinCodeModule.Name = "chkActivateGetPinCodeModule"
        Me.chkActivateGetPinCodeModule.Size = New System.Drawing.Size(203, 17)
        Me.chkActivateGetPinCodeModule.TabIndex = 125
        Me.chkActivateGetPinCodeModule.Text = "Activate get pin code security module"
        Me.chkActivateGetPinCodeModule.UseVisualStyleBackColor = True
        '
        'chkUseInbuiltKeyboard
        '
        Me.chkUseInbuiltKeyboard.AutoSize = True
        Me.chkUseInbuiltKeyboard.Enabled = False
        Me.chkUseInbuiltKeyboard.Location = New System.Drawing.Point(33, 614)
        Me.chkUseInbuiltKeyboard.Name = "chkUseInbuiltKeyboard"
        Me.chkUseInbuiltKeyboard.Size = New System.Drawing.Size(176, 17)
        Me.chkUseInbuiltKeyboard.TabIndex = 117
        Me.chkUseInbuiltKeyboard.Text = "Enable SolveZo inbuilt keyboard"
        Me.chkUseInbuiltKeyboard.UseVisualStyleBackColor = True
        '
        'chkUseTouchKeyboard
        '
        Me.chkUseTouchKeyboard.AutoSize = True
        Me.chkUseTouchKeyboard.Location = New System.Drawing.Point(12, 595)
        Me.chkUseTouchKeyboard.Name = "chkUseTouchKeyboard"
        Me.chkUseTouchKeyboard.Size = New System.Drawing.Size(122, 17)
        Me.chkUseTouchKeyboard.TabIndex = 116
        Me.chkUseTouchKeyboard.Text = "Use touch keyboard"
        Me.chkUseTouchKeyboard.UseVisualStyleBackColor = True
        '
        'txtWebSigninDomainName
        '
        Me.txtWebSigninDomainName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWebSigninDomainName.Location = New System.Drawing.Point(33, 676)
        Me.txtWebSigninDomainName.Name = "txtWebSigninDomainName"
        Me.txtWebSigninDomainName.Size = New System.Drawing.Size(272, 20)
        Me.txtWebSigninDomainName.TabIndex = 123
        Me.txtWebSigninDomainName.Text = "<DOMAIN NAME>"
        Me.txtWebSigninDomainName.Visible = False
        Me.txtWebSigninDomainName.WordWrap = False
        '
        'chkActivateManuallySignOutAtKiosk
        '
        Me.chkActivateManuallySignOutAtKiosk.AutoSize = True
        Me.chkActivateManuallySignOutAtKiosk.Location = New System.Drawing.Point(12, 631)
        Me.chkActivateManuallySignOutAtKiosk.Name = "chkActivateManuallySignOutAtKiosk"
        Me.chkActivateManuallySignOutAtKiosk.Size = New System.Drawing.Size(167, 17)
        Me.chkActivateManuallySignOutAtKiosk.TabIndex = 115
        Me.chkActivateManuallySignOutAtKiosk.Text = "Activate sign out visitor option"
        Me.chkActivateManuallySignOutAtKiosk.UseVisualStyleBackColor = True
        '
        'chkActivateStaffModule
        '
        Me.chkActivateStaffModule.AutoSize = True
        Me.chkActivateStaffModule.Location = New System.Drawing.Point(12, 576)
        Me.chkActivateStaffModule.Name = "chkActivateStaffModule"
        Me.chkActivateStaffModule.Size = New System.Drawing.Size(128, 17)
        Me.chkActivateStaffModule.TabIndex = 114
        Me.chkActivateStaffModule.Text = "Activate Staff Module"
        Me.chkActivateStaffModule.UseVisualStyleBackColor = True
        '
        'lblHostFilter
        '
        Me.lblHostFilter.AutoSize = True
        Me.lblHostFilter.ForeColor = System.Drawing.Color.Black
        Me.lblHostFilter.Location = New System.Drawing.Point(33, 532)
        Me.lblHostFilter.Name = "lblHostFilter"
        Me.lblHostFilter.Size = New System.Drawing.Size(173, 13)
        Me.lblHostFilter.TabIndex = 116
        Me.lblHostFilter.Text = "Filter available hosts at this location"
        '
        'lnkWebSigninUrl
        '
        Me.lnkWebSigninUrl.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkWebSigninUrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkWebSigninUrl.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkWebSigninUrl.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkWebSigninUrl.Location = New System.Drawing.Point(5, 699)
        Me.lnkWebSigninUrl.Name = "lnkWebSigninUrl"
        Me.lnkWebSigninUrl.Size = New System.Drawing.Size(340, 30)
        Me.lnkWebSigninUrl.TabIndex = 124
        Me.lnkWebSigninUrl.Visible = False
        '
        'btnHostFilter
        '
        Me.btnHostFilter.Location = New System.Drawing.Point(206, 527)
        Me.btnHostFilter.Name = "btnHostFilter"
        Me.btnHostFilter.Size = New System.Drawing.Size(27, 23)
        Me.btnHostFilter.TabIndex = 114
        Me.btnHostFilter.Text = "..."
        Me.btnHostFilter.UseVisualStyleBackColor = True
        '
        'txtDefaultHost
        '
        Me.txtDefaultHost.Enabled = False
        Me.txtDefaultHost.Location = New System.Drawing.Point(33, 505)
        Me.txtDefaultHost.Name = "txtDefaultHost"
        Me.txtDefaultHost.ReadOnly = True
        Me.txtDefaultHost.Size = New System.Drawing.Size(272, 20)
        Me.txtDefaultHost.TabIndex = 109
        Me.txtDefaultHost.WordWrap = False
        '
        'btnSelectDefaultHost
        '
        Me.btnSelectDefaultHost.Enabled = False
        Me.btnSelectDefaultHost.Location = New System.Drawing.Point(311, 504)
        Me.btnSelectDefaultHost.Name = "btnSelectDefaultHost"
        Me.btnSelectDefaultHost.Size = New System.Drawing.Size(27, 23)
        Me.btnSelectDefaultHost.TabIndex = 111
        Me.btnSelectDefaultHost.Text = "..."
        Me.btnSelectDefaultHost.UseVisualStyleBackColor = True
        '
        'btnCopyURL
        '
        Me.btnCopyURL.AutoSize = True
        Me.btnCopyURL.Location = New System.Drawing.Point(224, 650)
        Me.btnCopyURL.Name = "btnCopyURL"
        Me.btnCopyURL.Size = New System.Drawing.Size(83, 23)
        Me.btnCopyURL.TabIndex = 122
        Me.btnCopyURL.Text = "Copy URL"
        Me.btnCopyURL.UseVisualStyleBackColor = True
        Me.btnCopyURL.Visible = False
        '
        'chkShowClearformBtnAtKiosk
        '
        Me.chkShowClearformBtnAtKiosk.AutoSize = True
        Me.chkShowClearformBtnAtKiosk.Location = New System.Drawing.Point(12, 429)
        Me.chkShowClearformBtnAtKiosk.Name = "chkShowClearformBtnAtKiosk"
        Me.chkShowClearformBtnAtKiosk.Size = New System.Drawing.Size(211, 17)
        Me.chkShowClearformBtnAtKiosk.TabIndex = 112
        Me.chkShowClearformBtnAtKiosk.Text = "Show ""Clear form"" button at web signin"
        Me.chkShowClearformBtnAtKiosk.UseVisualStyleBackColor = True
        '
        'lblToseeWebSigninURL
        '
        Me.lblToseeWebSigninURL.AutoSize = True
        Me.lblToseeWebSigninURL.ForeColor = System.Drawing.Color.Black
        Me.lblToseeWebSigninURL.Location = New System.Drawing.Point(33, 657)
        Me.lblToseeWebSigninURL.Name = "lblToseeWebSigninURL"
        Me.lblToseeWebSigninURL.Size = New System.Drawing.Size(149, 13)
        Me.lblToseeWebSigninURL.TabIndex = 120
        Me.lblToseeWebSigninURL.Text = "For web signin URL click here"
        '
        'lblSetDefaultHostToThisName
        '
        Me.lblSetDefaultHostToThisName.AutoSize = True
        Me.lblSetDefaultHostToThisName.Location = New System.Drawing.Point(33, 489)
        Me.lblSetDefaultHostToThisName.Name = "lblSetDefaultHostToThisName"
        Me.lblSetDefaultHostToThisName.Size = New System.Drawing.Size(143, 13)
        Me.lblSetDefaultHostToThisName.TabIndex = 110
        Me.lblSetDefaultHostToThisName.Text = "Set default Host to this name"
        Me.lblSetDefaultHostToThisName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToseeWebSigninURL
        '
        Me.btnToseeWebSigninURL.Location = New System.Drawing.Point(187, 650)
        Me.btnToseeWebSigninURL.Name = "btnToseeWebSigninURL"
        Me.btnToseeWebSigninURL.Size = New System.Drawing.Size(31, 23)
        Me.btnToseeWebSigninURL.TabIndex = 119
        Me.btnToseeWebSigninURL.Text = "..."
        Me.btnToseeWebSigninURL.UseVisualStyleBackColor = True
        '
        'chkHideHostField
        '
        Me.chkHideHostField.AutoSize = True
        Me.chkHideHostField.Location = New System.Drawing.Point(12, 469)
        Me.chkHideHostField.Name = "chkHideHostField"
        Me.chkHideHostField.Size = New System.Drawing.Size(173, 17)
        Me.chkHideHostField.TabIndex = 108
        Me.chkHideHostField.Text = "Hide ""Host"" Field at web signin"
        Me.chkHideHostField.UseVisualStyleBackColor = True
        '
        'chkHideCompanyField
        '
        Me.chkHideCompanyField.AutoSize = True
        Me.chkHideCompanyField.Location = New System.Drawing.Point(12, 449)
        Me.chkHideCompanyField.Name = "chkHideCompanyField"
        Me.chkHideCompanyField.Size = New System.Drawing.Size(200, 17)
        Me.chkHideCompanyField.TabIndex = 107
        Me.chkHideCompanyField.Text = "Hide ""Company"" Field"" at web signin"
        Me.chkHideCompanyField.UseVisualStyleBackColor = True
        '
        'chkAutoSuggestHostListAtKiosk
        '
        Me.chkAutoSuggestHostListAtKiosk.AutoSize = True
        Me.chkAutoSuggestHostListAtKiosk.Location = New System.Drawing.Point(12, 389)
        Me.chkAutoSuggestHostListAtKiosk.Name = "chkAutoSuggestHostListAtKiosk"
        Me.chkAutoSuggestHostListAtKiosk.Size = New System.Drawing.Size(191, 17)
        Me.chkAutoSuggestHostListAtKiosk.TabIndex = 77
        Me.chkAutoSuggestHostListAtKiosk.Text = "Auto suggest host list at web signin"
        Me.chkAutoSuggestHostListAtKiosk.UseVisualStyleBackColor = True
        '
        'numHostListLimitValue
        '
        Me.numHostListLimitValue.Enabled = False
        Me.numHostListLimitValue.Location = New System.Drawing.Point(280, 407)
        Me.numHostListLimitValue.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHostListLimitValue.Name = "numHostListLimitValue"
        Me.numHostListLimitValue.Size = New System.Drawing.Size(40, 20)
        Me.numHostListLimitValue.TabIndex = 76
        Me.numHostListLimitValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numHostListLimitValue.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'chkUseHostListLimit
        '
        Me.chkUseHostListLimit.AutoSize = True
        Me.chkUseHostListLimit.Enabled = False
        Me.chkUseHostListLimit.Location = New System.Drawing.Point(33, 409)
        Me.chkUseHostListLimit.Name = "chkUseHostListLimit"
        Me.chkUseHostListLimit.Size = New System.Drawing.Size(242, 17)
        Me.chkUseHostListLimit.TabIndex = 75
        Me.chkUseHostListLimit.Text = "Auto suggest host list max value at web signin"
        Me.chkUseHostListLimit.UseVisualStyleBackColor = True
        '
        'chkCarRegistrationNoIsMandatory
        '
        Me.chkCarRegistrationNoIsMandatory.AutoSize = True
        Me.chkCarRegistrationNoIsMandatory.Enabled = False
        Me.chkCarRegistrationNoIsMandatory.Location = New System.Drawing.Point(185, 222)
        Me.chkCarRegistrationNoIsMandatory.Name = "chkCarRegistrationNoIsMandatory"
        Me.chkCarRegistrationNoIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkCarRegistrationNoIsMandatory.TabIndex = 73
        Me.chkCarRegistrationNoIsMandatory.UseVisualStyleBackColor = True
        '
        'chkCarRegistrationNo
        '
        Me.chkCarRegistrationNo.AutoSize = True
        Me.chkCarRegistrationNo.Location = New System.Drawing.Point(125, 222)
        Me.chkCarRegistrationNo.Name = "chkCarRegistrationNo"
        Me.chkCarRegistrationNo.Size = New System.Drawing.Size(15, 14)
        Me.chkCarRegistrationNo.TabIndex = 72
        Me.chkCarRegistrationNo.UseVisualStyleBackColor = True
        '
        'lblCarRegistrationNo
        '
        Me.lblCarRegistrationNo.Location = New System.Drawing.Point(6, 223)
        Me.lblCarRegistrationNo.Name = "lblCarRegistrationNo"
        Me.lblCarRegistrationNo.Size = New System.Drawing.Size(117, 13)
        Me.lblCarRegistrationNo.TabIndex = 74
        Me.lblCarRegistrationNo.Text = "Car Registration No :"
        Me.lblCarRegistrationNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefaultLanguage
        '
        Me.lblDefaultLanguage.Location = New System.Drawing.Point(33, 554)
        Me.lblDefaultLanguage.Name = "lblDefaultLanguage"
        Me.lblDefaultLanguage.Size = New System.Drawing.Size(104, 17)
        Me.lblDefaultLanguage.TabIndex = 71
        Me.lblDefaultLanguage.Text = "Default Language :"
        Me.lblDefaultLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAllowUserToAddNewHostFromSignInOnlyWeb
        '
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb.AutoSize = True
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb.Location = New System.Drawing.Point(12, 369)
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb.Name = "chkAllowUserToAddNewHostFromSignInOnlyWeb"
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb.Size = New System.Drawing.Size(238, 17)
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb.TabIndex = 70
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb.Text = "Allow user to add new hosts from signin page"
        Me.chkAllowUserToAddNewHostFromSignInOnlyWeb.UseVisualStyleBackColor = True
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(138, 552)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(167, 21)
        Me.cmbLanguage.TabIndex = 69
        '
        'chkActivateMultipleLoginFromSameCompanyAtSignInWeb
        '
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb.AutoSize = True
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb.Location = New System.Drawing.Point(12, 309)
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb.Name = "chkActivateMultipleLoginFromSameCompanyAtSignInWeb"
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb.Size = New System.Drawing.Size(184, 17)
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb.TabIndex = 68
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb.Text = "Multiple login from same company"
        Me.chkActivateMultipleLoginFromSameCompanyAtSignInWeb.UseVisualStyleBackColor = True
        '
        'chkActivateHideVisitorOnlyShowInManagerAtSignInWeb
        '
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.AutoSize = True
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.Location = New System.Drawing.Point(12, 289)
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.Name = "chkActivateHideVisitorOnlyShowInManagerAtSignInWeb"
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.Size = New System.Drawing.Size(243, 17)
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.TabIndex = 67
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.Text = "Do not show visitor name at sign in/out popup"
        Me.chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.UseVisualStyleBackColor = True
        '
        'chkAutoFillHostAtWeb
        '
        Me.chkAutoFillHostAtWeb.AutoSize = True
        Me.chkAutoFillHostAtWeb.Enabled = False
        Me.chkAutoFillHostAtWeb.Location = New System.Drawing.Point(33, 349)
        Me.chkAutoFillHostAtWeb.Name = "chkAutoFillHostAtWeb"
        Me.chkAutoFillHostAtWeb.Size = New System.Drawing.Size(276, 17)
        Me.chkAutoFillHostAtWeb.TabIndex = 20
        Me.chkAutoFillHostAtWeb.Text = "Auto suggest also previously visited host to the visitor"
        Me.chkAutoFillHostAtWeb.UseVisualStyleBackColor = True
        '
        'chkAutoFillVisitorAndCompanyAtWeb
        '
        Me.chkAutoFillVisitorAndCompanyAtWeb.AutoSize = True
        Me.chkAutoFillVisitorAndCompanyAtWeb.Location = New System.Drawing.Point(12, 329)
        Me.chkAutoFillVisitorAndCompanyAtWeb.Name = "chkAutoFillVisitorAndCompanyAtWeb"
        Me.chkAutoFillVisitorAndCompanyAtWeb.Size = New System.Drawing.Size(273, 17)
        Me.chkAutoFillVisitorAndCompanyAtWeb.TabIndex = 19
        Me.chkAutoFillVisitorAndCompanyAtWeb.Text = "Auto suggest a previous visitor's name and company"
        Me.chkAutoFillVisitorAndCompanyAtWeb.UseVisualStyleBackColor = True
        '
        'chkCitizenshipIsMandatory
        '
        Me.chkCitizenshipIsMandatory.AutoSize = True
        Me.chkCitizenshipIsMandatory.Enabled = False
        Me.chkCitizenshipIsMandatory.Location = New System.Drawing.Point(185, 203)
        Me.chkCitizenshipIsMandatory.Name = "chkCitizenshipIsMandatory"
        Me.chkCitizenshipIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkCitizenshipIsMandatory.TabIndex = 16
        Me.chkCitizenshipIsMandatory.UseVisualStyleBackColor = True
        '
        'chkCitizenship
        '
        Me.chkCitizenship.AutoSize = True
        Me.chkCitizenship.Location = New System.Drawing.Point(125, 203)
        Me.chkCitizenship.Name = "chkCitizenship"
        Me.chkCitizenship.Size = New System.Drawing.Size(15, 14)
        Me.chkCitizenship.TabIndex = 15
        Me.chkCitizenship.UseVisualStyleBackColor = True
        '
        'lblCitizenship
        '
        Me.lblCitizenship.Location = New System.Drawing.Point(6, 204)
        Me.lblCitizenship.Name = "lblCitizenship"
        Me.lblCitizenship.Size = New System.Drawing.Size(117, 13)
        Me.lblCitizenship.TabIndex = 47
        Me.lblCitizenship.Text = "Citizenship :"
        Me.lblCitizenship.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIDNumberIsMandatory
        '
        Me.chkIDNumberIsMandatory.AutoSize = True
        Me.chkIDNumberIsMandatory.Enabled = False
        Me.chkIDNumberIsMandatory.Location = New System.Drawing.Point(185, 70)
        Me.chkIDNumberIsMandatory.Name = "chkIDNumberIsMandatory"
        Me.chkIDNumberIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkIDNumberIsMandatory.TabIndex = 2
        Me.chkIDNumberIsMandatory.UseVisualStyleBackColor = True
        '
        'chkIDNumber
        '
        Me.chkIDNumber.AutoSize = True
        Me.chkIDNumber.Location = New System.Drawing.Point(125, 70)
        Me.chkIDNumber.Name = "chkIDNumber"
        Me.chkIDNumber.Size = New System.Drawing.Size(15, 14)
        Me.chkIDNumber.TabIndex = 1
        Me.chkIDNumber.UseVisualStyleBackColor = True
        '
        'lblIDNumber
        '
        Me.lblIDNumber.Location = New System.Drawing.Point(6, 71)
        Me.lblIDNumber.Name = "lblIDNumber"
        Me.lblIDNumber.Size = New System.Drawing.Size(117, 13)
        Me.lblIDNumber.TabIndex = 44
        Me.lblIDNumber.Text = "ID Number :"
        Me.lblIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIsWebControlExpanded
        '
        Me.chkIsWebControlExpanded.AutoSize = True
        Me.chkIsWebControlExpanded.Location = New System.Drawing.Point(12, 269)
        Me.chkIsWebControlExpanded.Name = "chkIsWebControlExpanded"
        Me.chkIsWebControlExpanded.Size = New System.Drawing.Size(224, 17)
        Me.chkIsWebControlExpanded.TabIndex = 17
        Me.chkIsWebControlExpanded.Text = "Force expanded details at web signin form"
        Me.chkIsWebControlExpanded.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label3.Location = New System.Drawing.Point(9, 245)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(505, 1)
        Me.Label3.TabIndex = 41
        '
        'chkLocationIsMandatory
        '
        Me.chkLocationIsMandatory.AutoSize = True
        Me.chkLocationIsMandatory.Enabled = False
        Me.chkLocationIsMandatory.Location = New System.Drawing.Point(185, 184)
        Me.chkLocationIsMandatory.Name = "chkLocationIsMandatory"
        Me.chkLocationIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkLocationIsMandatory.TabIndex = 14
        Me.chkLocationIsMandatory.UseVisualStyleBackColor = True
        '
        'chkLocation
        '
        Me.chkLocation.AutoSize = True
        Me.chkLocation.Location = New System.Drawing.Point(125, 184)
        Me.chkLocation.Name = "chkLocation"
        Me.chkLocation.Size = New System.Drawing.Size(15, 14)
        Me.chkLocation.TabIndex = 13
        Me.chkLocation.UseVisualStyleBackColor = True
        '
        'chkDepartmentIsMandatory
        '
        Me.chkDepartmentIsMandatory.AutoSize = True
        Me.chkDepartmentIsMandatory.Enabled = False
        Me.chkDepartmentIsMandatory.Location = New System.Drawing.Point(185, 165)
        Me.chkDepartmentIsMandatory.Name = "chkDepartmentIsMandatory"
        Me.chkDepartmentIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkDepartmentIsMandatory.TabIndex = 12
        Me.chkDepartmentIsMandatory.UseVisualStyleBackColor = True
        '
        'chkDepartment
        '
        Me.chkDepartment.AutoSize = True
        Me.chkDepartment.Location = New System.Drawing.Point(125, 165)
        Me.chkDepartment.Name = "chkDepartment"
        Me.chkDepartment.Size = New System.Drawing.Size(15, 14)
        Me.chkDepartment.TabIndex = 11
        Me.chkDepartment.UseVisualStyleBackColor = True
        '
        'chkDescriptionIsMandatory
        '
        Me.chkDescriptionIsMandatory.AutoSize = True
        Me.chkDescriptionIsMandatory.Enabled = False
        Me.chkDescriptionIsMandatory.Location = New System.Drawing.Point(185, 146)
        Me.chkDescriptionIsMandatory.Name = "chkDescriptionIsMandatory"
        Me.chkDescriptionIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkDescriptionIsMandatory.TabIndex = 10
        Me.chkDescriptionIsMandatory.UseVisualStyleBackColor = True
        '
        'chkDescription
        '
        Me.chkDescription.AutoSize = True
        Me.chkDescription.Location = New System.Drawing.Point(125, 146)
        Me.chkDescription.Name = "chkDescription"
        Me.chkDescription.Size = New System.Drawing.Size(15, 14)
        Me.chkDescription.TabIndex = 9
        Me.chkDescription.UseVisualStyleBackColor = True
        '
        'chkEmailIsMandatory
        '
        Me.chkEmailIsMandatory.AutoSize = True
        Me.chkEmailIsMandatory.Enabled = False
        Me.chkEmailIsMandatory.Location = New System.Drawing.Point(185, 127)
        Me.chkEmailIsMandatory.Name = "chkEmailIsMandatory"
        Me.chkEmailIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkEmailIsMandatory.TabIndex = 8
        Me.chkEmailIsMandatory.UseVisualStyleBackColor = True
        '
        'chkEmail
        '
        Me.chkEmail.AutoSize = True
        Me.chkEmail.Location = New System.Drawing.Point(125, 127)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Size = New System.Drawing.Size(15, 14)
        Me.chkEmail.TabIndex = 7
        Me.chkEmail.UseVisualStyleBackColor = True
        '
        'chkCellPhoneIsMandatory
        '
        Me.chkCellPhoneIsMandatory.AutoSize = True
        Me.chkCellPhoneIsMandatory.Enabled = False
        Me.chkCellPhoneIsMandatory.Location = New System.Drawing.Point(185, 108)
        Me.chkCellPhoneIsMandatory.Name = "chkCellPhoneIsMandatory"
        Me.chkCellPhoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkCellPhoneIsMandatory.TabIndex = 6
        Me.chkCellPhoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkCellPhone
        '
        Me.chkCellPhone.AutoSize = True
        Me.chkCellPhone.Location = New System.Drawing.Point(125, 108)
        Me.chkCellPhone.Name = "chkCellPhone"
        Me.chkCellPhone.Size = New System.Drawing.Size(15, 14)
        Me.chkCellPhone.TabIndex = 5
        Me.chkCellPhone.UseVisualStyleBackColor = True
        '
        'chkTelephoneIsMandatory
        '
        Me.chkTelephoneIsMandatory.AutoSize = True
        Me.chkTelephoneIsMandatory.Enabled = False
        Me.chkTelephoneIsMandatory.Location = New System.Drawing.Point(185, 89)
        Me.chkTelephoneIsMandatory.Name = "chkTelephoneIsMandatory"
        Me.chkTelephoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkTelephoneIsMandatory.TabIndex = 4
        Me.chkTelephoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkTelephone
        '
        Me.chkTelephone.AutoSize = True
        Me.chkTelephone.Location = New System.Drawing.Point(125, 89)
        Me.chkTelephone.Name = "chkTelephone"
        Me.chkTelephone.Size = New System.Drawing.Size(15, 14)
        Me.chkTelephone.TabIndex = 3
        Me.chkTelephone.UseVisualStyleBackColor = True
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMandatory.Location = New System.Drawing.Point(160, 51)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(66, 13)
        Me.lblMandatory.TabIndex = 28
        Me.lblMandatory.Text = "Mandatory"
        '
        'lblControl
        '
        Me.lblControl.AutoSize = True
        Me.lblControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblControl.Location = New System.Drawing.Point(74, 51)
        Me.lblControl.Name = "lblControl"
        Me.lblControl.Size = New System.Drawing.Size(47, 13)
        Me.lblControl.TabIndex = 27
        Me.lblControl.Text = "Control"
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(6, 185)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(117, 13)
        Me.lblLocation.TabIndex = 26
        Me.lblLocation.Text = "Location :"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDepartment
        '
        Me.lblDepartment.Location = New System.Drawing.Point(6, 166)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(117, 13)
        Me.lblDepartment.TabIndex = 25
        Me.lblDepartment.Text = "Department :"
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(6, 147)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(117, 13)
        Me.lblDescription.TabIndex = 24
        Me.lblDescription.Text = "Description :"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(6, 128)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(117, 13)
        Me.lblEmail.TabIndex = 23
        Me.lblEmail.Text = "Email :"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCellPhone
        '
        Me.lblCellPhone.Location = New System.Drawing.Point(6, 109)
        Me.lblCellPhone.Name = "lblCellPhone"
        Me.lblCellPhone.Size = New System.Drawing.Size(117, 13)
        Me.lblCellPhone.TabIndex = 22
        Me.lblCellPhone.Text = "Cell Phone :"
        Me.lblCellPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTelephone
        '
        Me.lblTelephone.Location = New System.Drawing.Point(6, 90)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(117, 13)
        Me.lblTelephone.TabIndex = 21
        Me.lblTelephone.Text = "Telephone :"
        Me.lblTelephone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWebSigninSettDescription
        '
        Me.lblWebSigninSettDescription.Location = New System.Drawing.Point(26, 19)
        Me.lblWebSigninSettDescription.Name = "lblWebSigninSettDescription"
        Me.lblWebSigninSettDescription.Size = New System.Drawing.Size(290, 32)
        Me.lblWebSigninSettDescription.TabIndex = 20
        Me.lblWebSigninSettDescription.Text = "Mark below what fields that should be visible in solvezo signin web screen."
        '
        'lblWebSignInSetting
        '
        Me.lblWebSignInSetting.AutoSize = True
        Me.lblWebSignInSetting.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblWebSignInSetting.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblWebSignInSetting.Location = New System.Drawing.Point(6, 0)
        Me.lblWebSignInSetting.Name = "lblWebSignInSetting"
        Me.lblWebSignInSetting.Size = New System.Drawing.Size(155, 15)
        Me.lblWebSignInSetting.TabIndex = 19
        Me.lblWebSignInSetting.Text = "Web signin portal settings"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSupplierModelEdit)
        Me.GroupBox2.Controls.Add(Me.cmbParkingSystemSupplier)
        Me.GroupBox2.Controls.Add(Me.chkParkingSystemIntegrationOn)
        Me.GroupBox2.Controls.Add(Me.lblParkingSysIntegration)
        Me.GroupBox2.Location = New System.Drawing.Point(22, 688)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 80)
        Me.GroupBox2.TabIndex = 114
        Me.GroupBox2.TabStop = False
        '
        'btnSupplierModelEdit
        '
        Me.btnSupplierModelEdit.Enabled = False
        Me.btnSupplierModelEdit.Location = New System.Drawing.Point(243, 46)
        Me.btnSupplierModelEdit.Name = "btnSupplierModelEdit"
        Me.btnSupplierModelEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnSupplierModelEdit.TabIndex = 28
        Me.btnSupplierModelEdit.Text = "Edit"
        Me.btnSupplierModelEdit.UseVisualStyleBackColor = True
        '
        'cmbParkingSystemSupplier
        '
        Me.cmbParkingSystemSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParkingSystemSupplier.Enabled = False
        Me.cmbParkingSystemSupplier.FormattingEnabled = True
        Me.cmbParkingSystemSupplier.Items.AddRange(New Object() {"Aptus"})
        Me.cmbParkingSystemSupplier.Location = New System.Drawing.Point(30, 46)
        Me.cmbParkingSystemSupplier.Name = "cmbParkingSystemSupplier"
        Me.cmbParkingSystemSupplier.Size = New System.Drawing.Size(203, 21)
        Me.cmbParkingSystemSupplier.Sorted = True
        Me.cmbParkingSystemSupplier.TabIndex = 27
        '
        'chkParkingSystemIntegrationOn
        '
        Me.chkParkingSystemIntegrationOn.AutoSize = True
        Me.chkParkingSystemIntegrationOn.Location = New System.Drawing.Point(11, 23)
        Me.chkParkingSystemIntegrationOn.Name = "chkParkingSystemIntegrationOn"
        Me.chkParkingSystemIntegrationOn.Size = New System.Drawing.Size(95, 17)
        Me.chkParkingSystemIntegrationOn.TabIndex = 26
        Me.chkParkingSystemIntegrationOn.Text = "Select supplier"
        Me.chkParkingSystemIntegrationOn.UseVisualStyleBackColor = True
        '
        'lblParkingSysIntegration
        '
        Me.lblParkingSysIntegration.AutoSize = True
        Me.lblParkingSysIntegration.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblParkingSysIntegration.Location = New System.Drawing.Point(0, 0)
        Me.lblParkingSysIntegration.Name = "lblParkingSysIntegration"
        Me.lblParkingSysIntegration.Size = New System.Drawing.Size(133, 13)
        Me.lblParkingSysIntegration.TabIndex = 18
        Me.lblParkingSysIntegration.Text = "Parking System Integration"
        '
        'lblDefaultLanguageAtKiosk
        '
        Me.lblDefaultLanguageAtKiosk.Location = New System.Drawing.Point(19, 561)
        Me.lblDefaultLanguageAtKiosk.Name = "lblDefaultLanguageAtKiosk"
        Me.lblDefaultLanguageAtKiosk.Size = New System.Drawing.Size(104, 17)
        Me.lblDefaultLanguageAtKiosk.TabIndex = 116
        Me.lblDefaultLanguageAtKiosk.Text = "Default Language :"
        Me.lblDefaultLanguageAtKiosk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDefaultLanguageAtKiosk
        '
        Me.cmbDefaultLanguageAtKiosk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultLanguageAtKiosk.FormattingEnabled = True
        Me.cmbDefaultLanguageAtKiosk.Location = New System.Drawing.Point(124, 559)
        Me.cmbDefaultLanguageAtKiosk.Name = "cmbDefaultLanguageAtKiosk"
        Me.cmbDefaultLanguageAtKiosk.Size = New System.Drawing.Size(167, 21)
        Me.cmbDefaultLanguageAtKiosk.TabIndex = 115
        '
        'KioskLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDefaultLanguageAtKiosk)
        Me.Controls.Add(Me.cmbDefaultLanguageAtKiosk)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpWebSignInPageSetting)
        Me.Controls.Add(Me.btnPopupBrowseHelpMessage)
        Me.Controls.Add(Me.lblSecondsToShowHelpMessageAtKiosk)
        Me.Controls.Add(Me.numSecondsToShowHelpMessageAtKiosk)
        Me.Controls.Add(Me.chkShowHelpIconAtKiosk)
        Me.Controls.Add(Me.btnPopupBrowse)
        Me.Controls.Add(Me.lblSecondsToShowCustomMessageAtKiosk)
        Me.Controls.Add(Me.numSecondsToShowCustomMessageAtKiosk)
        Me.Controls.Add(Me.chkShowMessageAtKiosk)
        Me.Controls.Add(Me.pnlAlignment)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpBackgroundColor)
        Me.Controls.Add(Me.grpBackgroundPicture)
        Me.Controls.Add(Me.chkOnlyPredefHosts)
        Me.Controls.Add(Me.lnkLanguage)
        Me.Controls.Add(Me.grpSelect)
        Me.Name = "KioskLocation"
        Me.Size = New System.Drawing.Size(1190, 802)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpBackgroundColor.ResumeLayout(False)
        Me.grpBackgroundColor.PerformLayout()
        Me.pnlTest.ResumeLayout(False)
        Me.pnlTest.PerformLayout()
        Me.grpBackgroundPicture.ResumeLayout(False)
        Me.grpBackgroundPicture.PerformLayout()
        CType(Me.picLogoImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBackImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelect.ResumeLayout(False)
        Me.grpSelect.PerformLayout()
        Me.pnlAlignment.ResumeLayout(False)
        Me.pnlAlignment.PerformLayout()
        CType(Me.numSecondsToShowCustomMessageAtKiosk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSecondsToShowHelpMessageAtKiosk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWebSignInPageSetting.ResumeLayout(False)
        Me.grpWebSignInPageSetting.PerformLayout()
        CType(Me.numHostListLimitValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
