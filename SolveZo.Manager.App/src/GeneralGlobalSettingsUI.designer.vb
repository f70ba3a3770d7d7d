Partial Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeneralGlobalSettingsUI))
        Me.radHandleCheckoutForce = New System.Windows.Forms.RadioButton
        Me.radHandleCheckoutAuto = New System.Windows.Forms.RadioButton
        Me.lblLogoutMethod = New System.Windows.Forms.Label
        Me.lblMaxSearchResult = New System.Windows.Forms.Label
        Me.numMaxSearchResult = New System.Windows.Forms.NumericUpDown
        Me.rbShowPrebookedDropDown = New System.Windows.Forms.RadioButton
        Me.pnl = New System.Windows.Forms.Panel
        Me.radHandleCheckoutAutoNoRelogin = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted = New System.Windows.Forms.CheckBox
        Me.chkNotValidManagerPrebookedVisitors = New System.Windows.Forms.CheckBox
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration = New System.Windows.Forms.RadioButton
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch = New System.Windows.Forms.RadioButton
        Me.lblPrebookOption = New System.Windows.Forms.Label
        Me.rbSelectFromPrebookedUsersOnlySuggest = New System.Windows.Forms.RadioButton
        Me.rbOnlySuggestFromPrebookedVisitors = New System.Windows.Forms.RadioButton
        Me.rbSelectFromPrebookedUsers = New System.Windows.Forms.RadioButton
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor = New System.Windows.Forms.RadioButton
        Me.rbSelectVisitorsFromPrebookDropDown = New System.Windows.Forms.RadioButton
        Me.numRefreshTime = New System.Windows.Forms.NumericUpDown
        Me.lblRefreshList = New System.Windows.Forms.Label
        Me.chkViewDialogLoggoutUser = New System.Windows.Forms.CheckBox
        Me.txtPasswordAdmin = New System.Windows.Forms.TextBox
        Me.pnlValidTime = New System.Windows.Forms.Panel
        Me.dtpAutoLogoutStaffAtTime = New System.Windows.Forms.DateTimePicker
        Me.rbAutoLogoutStaff = New System.Windows.Forms.RadioButton
        Me.lblAutoLogoutVisitorAddValidToTimeMinute = New System.Windows.Forms.Label
        Me.numAutoLogoutVisitorAddValidToTimeMinute = New System.Windows.Forms.NumericUpDown
        Me.lblAutoLogoutVisitorAddValidToTimeHours = New System.Windows.Forms.Label
        Me.numAutoLogoutVisitorAddValidToTimeHours = New System.Windows.Forms.NumericUpDown
        Me.chkAutoLogoutVisitorAddValidToTime = New System.Windows.Forms.CheckBox
        Me.chkTempraryOut = New System.Windows.Forms.CheckBox
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut = New System.Windows.Forms.CheckBox
        Me.dtpAutoLogoutAtTime = New System.Windows.Forms.DateTimePicker
        Me.rbAutoLogoutVisitors = New System.Windows.Forms.RadioButton
        Me.lblYear = New System.Windows.Forms.Label
        Me.chkMaxEndDate = New System.Windows.Forms.CheckBox
        Me.noMaxYear = New System.Windows.Forms.NumericUpDown
        Me.rbVaildDefaultTimeSpecified = New System.Windows.Forms.RadioButton
        Me.rbVaildDefaultTimeSameDay = New System.Windows.Forms.RadioButton
        Me.lblComment = New System.Windows.Forms.Label
        Me.NumericUpDownHours = New System.Windows.Forms.NumericUpDown
        Me.lblHours = New System.Windows.Forms.Label
        Me.NumericUpDownDays = New System.Windows.Forms.NumericUpDown
        Me.lblDays = New System.Windows.Forms.Label
        Me.lblBadgeDefalutTime = New System.Windows.Forms.Label
        Me.lblWIFIheader = New System.Windows.Forms.Label
        Me.grpWIFI = New System.Windows.Forms.GroupBox
        Me.btnWIFIEdit = New System.Windows.Forms.Button
        Me.lblRouterStatus = New System.Windows.Forms.Label
        Me.picWIFIRed = New System.Windows.Forms.PictureBox
        Me.picWIFIGreen = New System.Windows.Forms.PictureBox
        Me.cmbRouter = New System.Windows.Forms.ComboBox
        Me.chkWiFiEnable = New System.Windows.Forms.CheckBox
        Me.cmbBadge = New System.Windows.Forms.ComboBox
        Me.lblTemplate = New Alnovik.ApplicationFramework.VisualLabel
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.ChkADFSlogin = New System.Windows.Forms.CheckBox
        Me.chkBookingIdformat = New System.Windows.Forms.CheckBox
        Me.numPINFormat = New System.Windows.Forms.NumericUpDown
        Me.lblPINformat = New System.Windows.Forms.Label
        Me.btnImportWebApiAzure = New System.Windows.Forms.Button
        Me.btnImportWebApiSettings = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSupplierModelEdit = New System.Windows.Forms.Button
        Me.cmbPassageSystemModelType = New System.Windows.Forms.ComboBox
        Me.chkPassageSystemIntegrationOn = New System.Windows.Forms.CheckBox
        Me.lblPassSysIntegration = New System.Windows.Forms.Label
        Me.btnSQLServerSettings = New System.Windows.Forms.Button
        Me.lblImportHostSettingsInfo = New System.Windows.Forms.Label
        Me.lblImportHostSettings = New System.Windows.Forms.Label
        Me.btnImportTextFileSettings = New System.Windows.Forms.Button
        Me.btnADSettings = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblVisitorIDformatExample = New System.Windows.Forms.Label
        Me.numVisitorIdFormat = New System.Windows.Forms.NumericUpDown
        Me.txtVisitorPrefix = New System.Windows.Forms.TextBox
        Me.lblVisitorIDFormat = New System.Windows.Forms.Label
        Me.lblVisitorPrefixLabel = New System.Windows.Forms.Label
        Me.numKioskCacheRefreshSeconds = New System.Windows.Forms.NumericUpDown
        Me.lblKioskCacheRefreshSeconds = New System.Windows.Forms.Label
        Me.radHideVisitor = New System.Windows.Forms.RadioButton
        Me.lblVisitorPrefixHeader = New System.Windows.Forms.Label
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.btnSyncpc = New System.Windows.Forms.Button
        Me.lblSyncFromPC = New System.Windows.Forms.Label
        Me.cmbPcName = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnLanguage = New System.Windows.Forms.Button
        Me.lblHostFilter = New System.Windows.Forms.Label
        Me.btnHostFilter = New System.Windows.Forms.Button
        Me.chkAccessGroupVisitor = New System.Windows.Forms.CheckBox
        Me.chkCarRegistrationNoIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkCarRegistrationNo = New System.Windows.Forms.CheckBox
        Me.lblCarRegistrationNo = New System.Windows.Forms.Label
        Me.lblDefaultLanguage = New System.Windows.Forms.Label
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb = New System.Windows.Forms.CheckBox
        Me.cmbLanguage = New System.Windows.Forms.ComboBox
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb = New System.Windows.Forms.CheckBox
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb = New System.Windows.Forms.CheckBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.radActivateADLightLogonAtPrebookWeb = New System.Windows.Forms.RadioButton
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb = New System.Windows.Forms.RadioButton
        Me.chkAddNewPictureAtPrebookWeb = New System.Windows.Forms.CheckBox
        Me.chkActivateLogonFormAtPrebookScreenAtWeb = New System.Windows.Forms.CheckBox
        Me.chkShowImportVisitorsAtWeb = New System.Windows.Forms.CheckBox
        Me.chkAutoFillHostAtWeb = New System.Windows.Forms.CheckBox
        Me.chkAutoFillVisitorAndCompanyAtWeb = New System.Windows.Forms.CheckBox
        Me.chkCitizenshipIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkCitizenship = New System.Windows.Forms.CheckBox
        Me.lblCitizenship = New System.Windows.Forms.Label
        Me.chkIDNumberIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkIDNumber = New System.Windows.Forms.CheckBox
        Me.lblIDNumber = New System.Windows.Forms.Label
        Me.chkNotValidWebPrebookedVisitors = New System.Windows.Forms.CheckBox
        Me.chkIsWebControlExpanded = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkLocationIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkLocation = New System.Windows.Forms.CheckBox
        Me.chkDepartmentIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkDepartment = New System.Windows.Forms.CheckBox
        Me.chkDescriptionIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkDescription = New System.Windows.Forms.CheckBox
        Me.chkEmailIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.chkCellPhoneIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkCellPhone = New System.Windows.Forms.CheckBox
        Me.chkTelephoneIsMandatory = New System.Windows.Forms.CheckBox
        Me.chkTelephone = New System.Windows.Forms.CheckBox
        Me.lblMandatory = New System.Windows.Forms.Label
        Me.lblControl = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblCellPhone = New System.Windows.Forms.Label
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.lblWebPrebookSettDescription = New System.Windows.Forms.Label
        Me.lblWebPrebookSett = New System.Windows.Forms.Label
        Me.chkAdminPassword = New System.Windows.Forms.CheckBox
        Me.hdrTop = New SolveZo.Manager.App.PageHeader
        Me.PanelContainer.SuspendLayout()
        CType(Me.numMaxSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.numRefreshTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlValidTime.SuspendLayout()
        CType(Me.numAutoLogoutVisitorAddValidToTimeMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAutoLogoutVisitorAddValidToTimeHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.noMaxYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWIFI.SuspendLayout()
        CType(Me.picWIFIRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWIFIGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLeft.SuspendLayout()
        CType(Me.numPINFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.numVisitorIdFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKioskCacheRefreshSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(606, 976)
        '
        'radHandleCheckoutForce
        '
        Me.radHandleCheckoutForce.AutoSize = True
        Me.radHandleCheckoutForce.Location = New System.Drawing.Point(22, 48)
        Me.radHandleCheckoutForce.Name = "radHandleCheckoutForce"
        Me.radHandleCheckoutForce.Size = New System.Drawing.Size(141, 17)
        Me.radHandleCheckoutForce.TabIndex = 12
        Me.radHandleCheckoutForce.Text = "Manually log out all visits"
        Me.radHandleCheckoutForce.UseVisualStyleBackColor = True
        '
        'radHandleCheckoutAuto
        '
        Me.radHandleCheckoutAuto.AutoSize = True
        Me.radHandleCheckoutAuto.Location = New System.Drawing.Point(22, 3)
        Me.radHandleCheckoutAuto.Name = "radHandleCheckoutAuto"
        Me.radHandleCheckoutAuto.Size = New System.Drawing.Size(292, 17)
        Me.radHandleCheckoutAuto.TabIndex = 10
        Me.radHandleCheckoutAuto.Text = "Treat old visits (started yesterday or earlier) as logged out"
        Me.radHandleCheckoutAuto.UseVisualStyleBackColor = True
        '
        'lblLogoutMethod
        '
        Me.lblLogoutMethod.AutoSize = True
        Me.lblLogoutMethod.Location = New System.Drawing.Point(4, 4)
        Me.lblLogoutMethod.Name = "lblLogoutMethod"
        Me.lblLogoutMethod.Size = New System.Drawing.Size(132, 13)
        Me.lblLogoutMethod.TabIndex = 12
        Me.lblLogoutMethod.Text = "Method used to check out"
        '
        'lblMaxSearchResult
        '
        Me.lblMaxSearchResult.AutoSize = True
        Me.lblMaxSearchResult.Location = New System.Drawing.Point(3, 46)
        Me.lblMaxSearchResult.Name = "lblMaxSearchResult"
        Me.lblMaxSearchResult.Size = New System.Drawing.Size(149, 13)
        Me.lblMaxSearchResult.TabIndex = 13
        Me.lblMaxSearchResult.Text = "Max antal träffar vid sökningar"
        '
        'numMaxSearchResult
        '
        Me.numMaxSearchResult.Location = New System.Drawing.Point(20, 64)
        Me.numMaxSearchResult.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numMaxSearchResult.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numMaxSearchResult.Name = "numMaxSearchResult"
        Me.numMaxSearchResult.Size = New System.Drawing.Size(76, 20)
        Me.numMaxSearchResult.TabIndex = 22
        Me.numMaxSearchResult.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numMaxSearchResult.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'rbShowPrebookedDropDown
        '
        Me.rbShowPrebookedDropDown.AutoCheck = False
        Me.rbShowPrebookedDropDown.AutoSize = True
        Me.rbShowPrebookedDropDown.Location = New System.Drawing.Point(22, 17)
        Me.rbShowPrebookedDropDown.Name = "rbShowPrebookedDropDown"
        Me.rbShowPrebookedDropDown.Size = New System.Drawing.Size(221, 17)
        Me.rbShowPrebookedDropDown.TabIndex = 19
        Me.rbShowPrebookedDropDown.Text = "Show prebook dropdown at visitor screen"
        Me.rbShowPrebookedDropDown.UseVisualStyleBackColor = True
        '
        'pnl
        '
        Me.pnl.AutoSize = True
        Me.pnl.Controls.Add(Me.radHandleCheckoutAutoNoRelogin)
        Me.pnl.Controls.Add(Me.radHandleCheckoutAuto)
        Me.pnl.Controls.Add(Me.radHandleCheckoutForce)
        Me.pnl.Location = New System.Drawing.Point(7, 20)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(450, 68)
        Me.pnl.TabIndex = 17
        '
        'radHandleCheckoutAutoNoRelogin
        '
        Me.radHandleCheckoutAutoNoRelogin.AutoCheck = False
        Me.radHandleCheckoutAutoNoRelogin.AutoSize = True
        Me.radHandleCheckoutAutoNoRelogin.Location = New System.Drawing.Point(49, 26)
        Me.radHandleCheckoutAutoNoRelogin.Name = "radHandleCheckoutAutoNoRelogin"
        Me.radHandleCheckoutAutoNoRelogin.Size = New System.Drawing.Size(236, 17)
        Me.radHandleCheckoutAutoNoRelogin.TabIndex = 11
        Me.radHandleCheckoutAutoNoRelogin.TabStop = True
        Me.radHandleCheckoutAutoNoRelogin.Text = "Visitors can not log in again after logging out."
        Me.radHandleCheckoutAutoNoRelogin.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted)
        Me.Panel2.Controls.Add(Me.chkNotValidManagerPrebookedVisitors)
        Me.Panel2.Controls.Add(Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration)
        Me.Panel2.Controls.Add(Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch)
        Me.Panel2.Controls.Add(Me.lblPrebookOption)
        Me.Panel2.Controls.Add(Me.rbSelectFromPrebookedUsersOnlySuggest)
        Me.Panel2.Controls.Add(Me.rbOnlySuggestFromPrebookedVisitors)
        Me.Panel2.Controls.Add(Me.rbSelectFromPrebookedUsers)
        Me.Panel2.Controls.Add(Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor)
        Me.Panel2.Controls.Add(Me.rbSelectVisitorsFromPrebookDropDown)
        Me.Panel2.Controls.Add(Me.rbShowPrebookedDropDown)
        Me.Panel2.Location = New System.Drawing.Point(7, 297)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(541, 241)
        Me.Panel2.TabIndex = 18
        '
        'chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted
        '
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.Location = New System.Drawing.Point(23, 173)
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.Name = "chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted"
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.Size = New System.Drawing.Size(515, 32)
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.TabIndex = 45
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.Text = "Do not login visitors if prebooked badge is printed. show message at kiosk to inf" & _
            "orm visitor."
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted.UseVisualStyleBackColor = True
        '
        'chkNotValidManagerPrebookedVisitors
        '
        Me.chkNotValidManagerPrebookedVisitors.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNotValidManagerPrebookedVisitors.Location = New System.Drawing.Point(23, 206)
        Me.chkNotValidManagerPrebookedVisitors.Name = "chkNotValidManagerPrebookedVisitors"
        Me.chkNotValidManagerPrebookedVisitors.Size = New System.Drawing.Size(514, 32)
        Me.chkNotValidManagerPrebookedVisitors.TabIndex = 44
        Me.chkNotValidManagerPrebookedVisitors.Text = "From manager prebooked visitors is set to default ""Not Valid"" and it not show in a" & _
            "ny list before they are approved"
        Me.chkNotValidManagerPrebookedVisitors.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNotValidManagerPrebookedVisitors.UseVisualStyleBackColor = True
        '
        'rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration
        '
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.AutoCheck = False
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.AutoSize = True
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Location = New System.Drawing.Point(46, 147)
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Name = "rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration"
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Size = New System.Drawing.Size(357, 17)
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.TabIndex = 28
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.Text = "Visitor will only be matched with prebooked visitors, no new registration"
        Me.rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration.UseVisualStyleBackColor = True
        '
        'rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch
        '
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.AutoCheck = False
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.AutoSize = True
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Location = New System.Drawing.Point(23, 132)
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Name = "rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch"
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Size = New System.Drawing.Size(382, 17)
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.TabIndex = 27
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.Text = "Do not show prebooked dropdown, suggest from prebooked at exact match"
        Me.rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch.UseVisualStyleBackColor = True
        '
        'lblPrebookOption
        '
        Me.lblPrebookOption.AutoSize = True
        Me.lblPrebookOption.Location = New System.Drawing.Point(-2, 1)
        Me.lblPrebookOption.Name = "lblPrebookOption"
        Me.lblPrebookOption.Size = New System.Drawing.Size(81, 13)
        Me.lblPrebookOption.TabIndex = 26
        Me.lblPrebookOption.Text = "Prebook Option"
        '
        'rbSelectFromPrebookedUsersOnlySuggest
        '
        Me.rbSelectFromPrebookedUsersOnlySuggest.AutoCheck = False
        Me.rbSelectFromPrebookedUsersOnlySuggest.AutoSize = True
        Me.rbSelectFromPrebookedUsersOnlySuggest.Location = New System.Drawing.Point(45, 109)
        Me.rbSelectFromPrebookedUsersOnlySuggest.Name = "rbSelectFromPrebookedUsersOnlySuggest"
        Me.rbSelectFromPrebookedUsersOnlySuggest.Size = New System.Drawing.Size(238, 17)
        Me.rbSelectFromPrebookedUsersOnlySuggest.TabIndex = 25
        Me.rbSelectFromPrebookedUsersOnlySuggest.Text = "Visitors may only select from prebooked users"
        Me.rbSelectFromPrebookedUsersOnlySuggest.UseVisualStyleBackColor = True
        '
        'rbOnlySuggestFromPrebookedVisitors
        '
        Me.rbOnlySuggestFromPrebookedVisitors.AutoCheck = False
        Me.rbOnlySuggestFromPrebookedVisitors.AutoSize = True
        Me.rbOnlySuggestFromPrebookedVisitors.Location = New System.Drawing.Point(22, 94)
        Me.rbOnlySuggestFromPrebookedVisitors.Name = "rbOnlySuggestFromPrebookedVisitors"
        Me.rbOnlySuggestFromPrebookedVisitors.Size = New System.Drawing.Size(309, 17)
        Me.rbOnlySuggestFromPrebookedVisitors.TabIndex = 24
        Me.rbOnlySuggestFromPrebookedVisitors.Text = "Do not show prebooked dropdown, suggest from prebooked"
        Me.rbOnlySuggestFromPrebookedVisitors.UseVisualStyleBackColor = True
        '
        'rbSelectFromPrebookedUsers
        '
        Me.rbSelectFromPrebookedUsers.AutoCheck = False
        Me.rbSelectFromPrebookedUsers.AutoSize = True
        Me.rbSelectFromPrebookedUsers.Location = New System.Drawing.Point(45, 72)
        Me.rbSelectFromPrebookedUsers.Name = "rbSelectFromPrebookedUsers"
        Me.rbSelectFromPrebookedUsers.Size = New System.Drawing.Size(238, 17)
        Me.rbSelectFromPrebookedUsers.TabIndex = 23
        Me.rbSelectFromPrebookedUsers.Text = "Visitors may only select from prebooked users"
        Me.rbSelectFromPrebookedUsers.UseVisualStyleBackColor = True
        '
        'rbShowPrebookDropDownAndSuggestPrebookedVisitor
        '
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.AutoCheck = False
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.AutoSize = True
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Location = New System.Drawing.Point(22, 55)
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Name = "rbShowPrebookDropDownAndSuggestPrebookedVisitor"
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Size = New System.Drawing.Size(402, 17)
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.TabIndex = 22
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.Text = "Show prebook dropdown AND suggest from prebooked when type in visitor field"
        Me.rbShowPrebookDropDownAndSuggestPrebookedVisitor.UseVisualStyleBackColor = True
        '
        'rbSelectVisitorsFromPrebookDropDown
        '
        Me.rbSelectVisitorsFromPrebookDropDown.AutoCheck = False
        Me.rbSelectVisitorsFromPrebookDropDown.AutoSize = True
        Me.rbSelectVisitorsFromPrebookDropDown.Location = New System.Drawing.Point(45, 34)
        Me.rbSelectVisitorsFromPrebookDropDown.Name = "rbSelectVisitorsFromPrebookDropDown"
        Me.rbSelectVisitorsFromPrebookDropDown.Size = New System.Drawing.Size(283, 17)
        Me.rbSelectVisitorsFromPrebookDropDown.TabIndex = 21
        Me.rbSelectVisitorsFromPrebookDropDown.Text = "Visitors may only select visitors from prebook dropdown"
        Me.rbSelectVisitorsFromPrebookDropDown.UseVisualStyleBackColor = True
        '
        'numRefreshTime
        '
        Me.numRefreshTime.Location = New System.Drawing.Point(20, 107)
        Me.numRefreshTime.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numRefreshTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numRefreshTime.Name = "numRefreshTime"
        Me.numRefreshTime.Size = New System.Drawing.Size(76, 20)
        Me.numRefreshTime.TabIndex = 23
        Me.numRefreshTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numRefreshTime.Value = New Decimal(New Integer() {180, 0, 0, 0})
        '
        'lblRefreshList
        '
        Me.lblRefreshList.AutoSize = True
        Me.lblRefreshList.Location = New System.Drawing.Point(3, 89)
        Me.lblRefreshList.Name = "lblRefreshList"
        Me.lblRefreshList.Size = New System.Drawing.Size(207, 13)
        Me.lblRefreshList.TabIndex = 19
        Me.lblRefreshList.Text = "Number of seconds to refresh the users list"
        '
        'chkViewDialogLoggoutUser
        '
        Me.chkViewDialogLoggoutUser.AutoSize = True
        Me.chkViewDialogLoggoutUser.Location = New System.Drawing.Point(4, 645)
        Me.chkViewDialogLoggoutUser.Name = "chkViewDialogLoggoutUser"
        Me.chkViewDialogLoggoutUser.Size = New System.Drawing.Size(133, 17)
        Me.chkViewDialogLoggoutUser.TabIndex = 21
        Me.chkViewDialogLoggoutUser.Text = "View logged out dialog"
        Me.chkViewDialogLoggoutUser.UseVisualStyleBackColor = True
        Me.chkViewDialogLoggoutUser.Visible = False
        '
        'txtPasswordAdmin
        '
        Me.txtPasswordAdmin.Location = New System.Drawing.Point(20, 154)
        Me.txtPasswordAdmin.Name = "txtPasswordAdmin"
        Me.txtPasswordAdmin.Size = New System.Drawing.Size(203, 20)
        Me.txtPasswordAdmin.TabIndex = 25
        Me.txtPasswordAdmin.UseSystemPasswordChar = True
        '
        'pnlValidTime
        '
        Me.pnlValidTime.AutoSize = True
        Me.pnlValidTime.Controls.Add(Me.dtpAutoLogoutStaffAtTime)
        Me.pnlValidTime.Controls.Add(Me.rbAutoLogoutStaff)
        Me.pnlValidTime.Controls.Add(Me.lblAutoLogoutVisitorAddValidToTimeMinute)
        Me.pnlValidTime.Controls.Add(Me.numAutoLogoutVisitorAddValidToTimeMinute)
        Me.pnlValidTime.Controls.Add(Me.lblAutoLogoutVisitorAddValidToTimeHours)
        Me.pnlValidTime.Controls.Add(Me.numAutoLogoutVisitorAddValidToTimeHours)
        Me.pnlValidTime.Controls.Add(Me.chkAutoLogoutVisitorAddValidToTime)
        Me.pnlValidTime.Controls.Add(Me.chkTempraryOut)
        Me.pnlValidTime.Controls.Add(Me.chkVisitorsCanNotLogInAgainAfterLoggingOut)
        Me.pnlValidTime.Controls.Add(Me.dtpAutoLogoutAtTime)
        Me.pnlValidTime.Controls.Add(Me.rbAutoLogoutVisitors)
        Me.pnlValidTime.Controls.Add(Me.lblYear)
        Me.pnlValidTime.Controls.Add(Me.chkMaxEndDate)
        Me.pnlValidTime.Controls.Add(Me.noMaxYear)
        Me.pnlValidTime.Controls.Add(Me.rbVaildDefaultTimeSpecified)
        Me.pnlValidTime.Controls.Add(Me.rbVaildDefaultTimeSameDay)
        Me.pnlValidTime.Controls.Add(Me.lblComment)
        Me.pnlValidTime.Controls.Add(Me.NumericUpDownHours)
        Me.pnlValidTime.Controls.Add(Me.lblHours)
        Me.pnlValidTime.Controls.Add(Me.NumericUpDownDays)
        Me.pnlValidTime.Controls.Add(Me.lblDays)
        Me.pnlValidTime.Controls.Add(Me.lblBadgeDefalutTime)
        Me.pnlValidTime.Enabled = False
        Me.pnlValidTime.Location = New System.Drawing.Point(42, 87)
        Me.pnlValidTime.Name = "pnlValidTime"
        Me.pnlValidTime.Size = New System.Drawing.Size(505, 211)
        Me.pnlValidTime.TabIndex = 25
        '
        'dtpAutoLogoutStaffAtTime
        '
        Me.dtpAutoLogoutStaffAtTime.CustomFormat = "HH:mm"
        Me.dtpAutoLogoutStaffAtTime.Enabled = False
        Me.dtpAutoLogoutStaffAtTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAutoLogoutStaffAtTime.Location = New System.Drawing.Point(278, 184)
        Me.dtpAutoLogoutStaffAtTime.Name = "dtpAutoLogoutStaffAtTime"
        Me.dtpAutoLogoutStaffAtTime.ShowUpDown = True
        Me.dtpAutoLogoutStaffAtTime.Size = New System.Drawing.Size(53, 20)
        Me.dtpAutoLogoutStaffAtTime.TabIndex = 60
        '
        'rbAutoLogoutStaff
        '
        Me.rbAutoLogoutStaff.AutoCheck = False
        Me.rbAutoLogoutStaff.AutoSize = True
        Me.rbAutoLogoutStaff.Location = New System.Drawing.Point(15, 187)
        Me.rbAutoLogoutStaff.Name = "rbAutoLogoutStaff"
        Me.rbAutoLogoutStaff.Size = New System.Drawing.Size(264, 17)
        Me.rbAutoLogoutStaff.TabIndex = 59
        Me.rbAutoLogoutStaff.Text = "Logout staff from staff list/function automatically at:"
        Me.rbAutoLogoutStaff.UseVisualStyleBackColor = True
        '
        'lblAutoLogoutVisitorAddValidToTimeMinute
        '
        Me.lblAutoLogoutVisitorAddValidToTimeMinute.AutoSize = True
        Me.lblAutoLogoutVisitorAddValidToTimeMinute.Location = New System.Drawing.Point(378, 164)
        Me.lblAutoLogoutVisitorAddValidToTimeMinute.Name = "lblAutoLogoutVisitorAddValidToTimeMinute"
        Me.lblAutoLogoutVisitorAddValidToTimeMinute.Size = New System.Drawing.Size(87, 13)
        Me.lblAutoLogoutVisitorAddValidToTimeMinute.TabIndex = 58
        Me.lblAutoLogoutVisitorAddValidToTimeMinute.Text = "min after meeting"
        '
        'numAutoLogoutVisitorAddValidToTimeMinute
        '
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Enabled = False
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Location = New System.Drawing.Point(334, 160)
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Name = "numAutoLogoutVisitorAddValidToTimeMinute"
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Size = New System.Drawing.Size(40, 20)
        Me.numAutoLogoutVisitorAddValidToTimeMinute.TabIndex = 57
        Me.numAutoLogoutVisitorAddValidToTimeMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numAutoLogoutVisitorAddValidToTimeMinute.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblAutoLogoutVisitorAddValidToTimeHours
        '
        Me.lblAutoLogoutVisitorAddValidToTimeHours.AutoSize = True
        Me.lblAutoLogoutVisitorAddValidToTimeHours.Location = New System.Drawing.Point(299, 164)
        Me.lblAutoLogoutVisitorAddValidToTimeHours.Name = "lblAutoLogoutVisitorAddValidToTimeHours"
        Me.lblAutoLogoutVisitorAddValidToTimeHours.Size = New System.Drawing.Size(33, 13)
        Me.lblAutoLogoutVisitorAddValidToTimeHours.TabIndex = 56
        Me.lblAutoLogoutVisitorAddValidToTimeHours.Text = "hours"
        '
        'numAutoLogoutVisitorAddValidToTimeHours
        '
        Me.numAutoLogoutVisitorAddValidToTimeHours.Enabled = False
        Me.numAutoLogoutVisitorAddValidToTimeHours.Location = New System.Drawing.Point(256, 160)
        Me.numAutoLogoutVisitorAddValidToTimeHours.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numAutoLogoutVisitorAddValidToTimeHours.Name = "numAutoLogoutVisitorAddValidToTimeHours"
        Me.numAutoLogoutVisitorAddValidToTimeHours.Size = New System.Drawing.Size(40, 20)
        Me.numAutoLogoutVisitorAddValidToTimeHours.TabIndex = 55
        Me.numAutoLogoutVisitorAddValidToTimeHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numAutoLogoutVisitorAddValidToTimeHours.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkAutoLogoutVisitorAddValidToTime
        '
        Me.chkAutoLogoutVisitorAddValidToTime.AutoSize = True
        Me.chkAutoLogoutVisitorAddValidToTime.Location = New System.Drawing.Point(32, 162)
        Me.chkAutoLogoutVisitorAddValidToTime.Name = "chkAutoLogoutVisitorAddValidToTime"
        Me.chkAutoLogoutVisitorAddValidToTime.Size = New System.Drawing.Size(225, 17)
        Me.chkAutoLogoutVisitorAddValidToTime.TabIndex = 54
        Me.chkAutoLogoutVisitorAddValidToTime.Text = "Visitors with earlier valid to time, check out"
        Me.chkAutoLogoutVisitorAddValidToTime.UseVisualStyleBackColor = True
        '
        'chkTempraryOut
        '
        Me.chkTempraryOut.AutoSize = True
        Me.chkTempraryOut.Location = New System.Drawing.Point(32, 144)
        Me.chkTempraryOut.Name = "chkTempraryOut"
        Me.chkTempraryOut.Size = New System.Drawing.Size(283, 17)
        Me.chkTempraryOut.TabIndex = 53
        Me.chkTempraryOut.Text = "Visitor with remaining valid time is set to Temporary Out"
        Me.chkTempraryOut.UseVisualStyleBackColor = True
        '
        'chkVisitorsCanNotLogInAgainAfterLoggingOut
        '
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.AutoSize = True
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.Location = New System.Drawing.Point(15, 101)
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.Name = "chkVisitorsCanNotLogInAgainAfterLoggingOut"
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.Size = New System.Drawing.Size(393, 17)
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.TabIndex = 52
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.Text = "Visitors can not log in again after logging out (Only if they are long time visito" & _
            "rs)"
        Me.chkVisitorsCanNotLogInAgainAfterLoggingOut.UseVisualStyleBackColor = True
        '
        'dtpAutoLogoutAtTime
        '
        Me.dtpAutoLogoutAtTime.CustomFormat = "HH:mm"
        Me.dtpAutoLogoutAtTime.Enabled = False
        Me.dtpAutoLogoutAtTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAutoLogoutAtTime.Location = New System.Drawing.Point(225, 122)
        Me.dtpAutoLogoutAtTime.Name = "dtpAutoLogoutAtTime"
        Me.dtpAutoLogoutAtTime.ShowUpDown = True
        Me.dtpAutoLogoutAtTime.Size = New System.Drawing.Size(53, 20)
        Me.dtpAutoLogoutAtTime.TabIndex = 51
        '
        'rbAutoLogoutVisitors
        '
        Me.rbAutoLogoutVisitors.AutoCheck = False
        Me.rbAutoLogoutVisitors.AutoSize = True
        Me.rbAutoLogoutVisitors.Location = New System.Drawing.Point(15, 125)
        Me.rbAutoLogoutVisitors.Name = "rbAutoLogoutVisitors"
        Me.rbAutoLogoutVisitors.Size = New System.Drawing.Size(209, 17)
        Me.rbAutoLogoutVisitors.TabIndex = 49
        Me.rbAutoLogoutVisitors.Text = "Automatically logout visitors at: Hour(s):"
        Me.rbAutoLogoutVisitors.UseVisualStyleBackColor = True
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Location = New System.Drawing.Point(127, 79)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(43, 13)
        Me.lblYear.TabIndex = 21
        Me.lblYear.Text = "Year(s):"
        '
        'chkMaxEndDate
        '
        Me.chkMaxEndDate.AutoSize = True
        Me.chkMaxEndDate.Location = New System.Drawing.Point(29, 78)
        Me.chkMaxEndDate.Name = "chkMaxEndDate"
        Me.chkMaxEndDate.Size = New System.Drawing.Size(91, 17)
        Me.chkMaxEndDate.TabIndex = 17
        Me.chkMaxEndDate.Text = "Max end date"
        Me.chkMaxEndDate.UseVisualStyleBackColor = True
        '
        'noMaxYear
        '
        Me.noMaxYear.Enabled = False
        Me.noMaxYear.Location = New System.Drawing.Point(180, 77)
        Me.noMaxYear.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.noMaxYear.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.noMaxYear.Name = "noMaxYear"
        Me.noMaxYear.Size = New System.Drawing.Size(42, 20)
        Me.noMaxYear.TabIndex = 18
        Me.noMaxYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.noMaxYear.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbVaildDefaultTimeSpecified
        '
        Me.rbVaildDefaultTimeSpecified.AutoSize = True
        Me.rbVaildDefaultTimeSpecified.Location = New System.Drawing.Point(15, 52)
        Me.rbVaildDefaultTimeSpecified.Name = "rbVaildDefaultTimeSpecified"
        Me.rbVaildDefaultTimeSpecified.Size = New System.Drawing.Size(14, 13)
        Me.rbVaildDefaultTimeSpecified.TabIndex = 14
        Me.rbVaildDefaultTimeSpecified.UseVisualStyleBackColor = True
        '
        'rbVaildDefaultTimeSameDay
        '
        Me.rbVaildDefaultTimeSameDay.AutoSize = True
        Me.rbVaildDefaultTimeSameDay.Location = New System.Drawing.Point(15, 29)
        Me.rbVaildDefaultTimeSameDay.Name = "rbVaildDefaultTimeSameDay"
        Me.rbVaildDefaultTimeSameDay.Size = New System.Drawing.Size(316, 17)
        Me.rbVaildDefaultTimeSameDay.TabIndex = 13
        Me.rbVaildDefaultTimeSameDay.Text = "Set vaild time always to midnight the same day as visitor logon"
        Me.rbVaildDefaultTimeSameDay.UseVisualStyleBackColor = True
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(230, 55)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(168, 13)
        Me.lblComment.TabIndex = 5
        Me.lblComment.Text = "Number of valid day(s) and hour(s)"
        '
        'NumericUpDownHours
        '
        Me.NumericUpDownHours.Location = New System.Drawing.Point(181, 52)
        Me.NumericUpDownHours.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDownHours.Name = "NumericUpDownHours"
        Me.NumericUpDownHours.Size = New System.Drawing.Size(41, 20)
        Me.NumericUpDownHours.TabIndex = 16
        Me.NumericUpDownHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblHours
        '
        Me.lblHours.AutoSize = True
        Me.lblHours.Location = New System.Drawing.Point(126, 54)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(44, 13)
        Me.lblHours.TabIndex = 3
        Me.lblHours.Text = "Hour(s):"
        '
        'NumericUpDownDays
        '
        Me.NumericUpDownDays.Location = New System.Drawing.Point(78, 52)
        Me.NumericUpDownDays.Name = "NumericUpDownDays"
        Me.NumericUpDownDays.Size = New System.Drawing.Size(42, 20)
        Me.NumericUpDownDays.TabIndex = 15
        Me.NumericUpDownDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(32, 54)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(40, 13)
        Me.lblDays.TabIndex = 1
        Me.lblDays.Text = "Day(s):"
        '
        'lblBadgeDefalutTime
        '
        Me.lblBadgeDefalutTime.AutoSize = True
        Me.lblBadgeDefalutTime.Location = New System.Drawing.Point(3, 9)
        Me.lblBadgeDefalutTime.Name = "lblBadgeDefalutTime"
        Me.lblBadgeDefalutTime.Size = New System.Drawing.Size(156, 13)
        Me.lblBadgeDefalutTime.TabIndex = 0
        Me.lblBadgeDefalutTime.Text = "Default ""Valid to"" time at badge"
        '
        'lblWIFIheader
        '
        Me.lblWIFIheader.AutoSize = True
        Me.lblWIFIheader.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblWIFIheader.Location = New System.Drawing.Point(6, 0)
        Me.lblWIFIheader.Name = "lblWIFIheader"
        Me.lblWIFIheader.Size = New System.Drawing.Size(84, 13)
        Me.lblWIFIheader.TabIndex = 18
        Me.lblWIFIheader.Text = "WiFi connection"
        '
        'grpWIFI
        '
        Me.grpWIFI.Controls.Add(Me.btnWIFIEdit)
        Me.grpWIFI.Controls.Add(Me.lblRouterStatus)
        Me.grpWIFI.Controls.Add(Me.picWIFIRed)
        Me.grpWIFI.Controls.Add(Me.picWIFIGreen)
        Me.grpWIFI.Controls.Add(Me.cmbRouter)
        Me.grpWIFI.Controls.Add(Me.chkWiFiEnable)
        Me.grpWIFI.Controls.Add(Me.lblWIFIheader)
        Me.grpWIFI.Location = New System.Drawing.Point(6, 222)
        Me.grpWIFI.Name = "grpWIFI"
        Me.grpWIFI.Size = New System.Drawing.Size(350, 76)
        Me.grpWIFI.TabIndex = 46
        Me.grpWIFI.TabStop = False
        '
        'btnWIFIEdit
        '
        Me.btnWIFIEdit.Location = New System.Drawing.Point(264, 45)
        Me.btnWIFIEdit.Name = "btnWIFIEdit"
        Me.btnWIFIEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnWIFIEdit.TabIndex = 28
        Me.btnWIFIEdit.Text = "Edit"
        Me.btnWIFIEdit.UseVisualStyleBackColor = True
        '
        'lblRouterStatus
        '
        Me.lblRouterStatus.AutoSize = True
        Me.lblRouterStatus.Location = New System.Drawing.Point(252, 16)
        Me.lblRouterStatus.Name = "lblRouterStatus"
        Me.lblRouterStatus.Size = New System.Drawing.Size(87, 13)
        Me.lblRouterStatus.TabIndex = 35
        Me.lblRouterStatus.Text = "Router is present"
        Me.lblRouterStatus.Visible = False
        '
        'picWIFIRed
        '
        Me.picWIFIRed.Image = CType(resources.GetObject("picWIFIRed.Image"), System.Drawing.Image)
        Me.picWIFIRed.Location = New System.Drawing.Point(251, 14)
        Me.picWIFIRed.Name = "picWIFIRed"
        Me.picWIFIRed.Size = New System.Drawing.Size(23, 21)
        Me.picWIFIRed.TabIndex = 34
        Me.picWIFIRed.TabStop = False
        Me.picWIFIRed.Visible = False
        '
        'picWIFIGreen
        '
        Me.picWIFIGreen.Image = CType(resources.GetObject("picWIFIGreen.Image"), System.Drawing.Image)
        Me.picWIFIGreen.Location = New System.Drawing.Point(231, 14)
        Me.picWIFIGreen.Name = "picWIFIGreen"
        Me.picWIFIGreen.Size = New System.Drawing.Size(23, 21)
        Me.picWIFIGreen.TabIndex = 33
        Me.picWIFIGreen.TabStop = False
        Me.picWIFIGreen.Visible = False
        '
        'cmbRouter
        '
        Me.cmbRouter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRouter.FormattingEnabled = True
        Me.cmbRouter.Location = New System.Drawing.Point(30, 46)
        Me.cmbRouter.Name = "cmbRouter"
        Me.cmbRouter.Size = New System.Drawing.Size(187, 21)
        Me.cmbRouter.Sorted = True
        Me.cmbRouter.TabIndex = 27
        '
        'chkWiFiEnable
        '
        Me.chkWiFiEnable.AutoSize = True
        Me.chkWiFiEnable.Location = New System.Drawing.Point(11, 23)
        Me.chkWiFiEnable.Name = "chkWiFiEnable"
        Me.chkWiFiEnable.Size = New System.Drawing.Size(116, 17)
        Me.chkWiFiEnable.TabIndex = 26
        Me.chkWiFiEnable.Text = "Select router brand"
        Me.chkWiFiEnable.UseVisualStyleBackColor = True
        '
        'cmbBadge
        '
        Me.cmbBadge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBadge.FormattingEnabled = True
        Me.cmbBadge.Location = New System.Drawing.Point(20, 20)
        Me.cmbBadge.Name = "cmbBadge"
        Me.cmbBadge.Size = New System.Drawing.Size(203, 21)
        Me.cmbBadge.TabIndex = 52
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(3, 2)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(81, 13)
        Me.lblTemplate.TabIndex = 53
        Me.lblTemplate.Text = "Badge template"
        Me.lblTemplate.TextLeft = 0
        '
        'pnlLeft
        '
        Me.pnlLeft.AutoSize = True
        Me.pnlLeft.Controls.Add(Me.ChkADFSlogin)
        Me.pnlLeft.Controls.Add(Me.chkBookingIdformat)
        Me.pnlLeft.Controls.Add(Me.numPINFormat)
        Me.pnlLeft.Controls.Add(Me.lblPINformat)
        Me.pnlLeft.Controls.Add(Me.btnImportWebApiAzure)
        Me.pnlLeft.Controls.Add(Me.btnImportWebApiSettings)
        Me.pnlLeft.Controls.Add(Me.GroupBox2)
        Me.pnlLeft.Controls.Add(Me.btnSQLServerSettings)
        Me.pnlLeft.Controls.Add(Me.lblImportHostSettingsInfo)
        Me.pnlLeft.Controls.Add(Me.lblImportHostSettings)
        Me.pnlLeft.Controls.Add(Me.btnImportTextFileSettings)
        Me.pnlLeft.Controls.Add(Me.btnADSettings)
        Me.pnlLeft.Controls.Add(Me.Panel3)
        Me.pnlLeft.Controls.Add(Me.numKioskCacheRefreshSeconds)
        Me.pnlLeft.Controls.Add(Me.lblKioskCacheRefreshSeconds)
        Me.pnlLeft.Controls.Add(Me.radHideVisitor)
        Me.pnlLeft.Controls.Add(Me.lblVisitorPrefixHeader)
        Me.pnlLeft.Controls.Add(Me.lblLogoutMethod)
        Me.pnlLeft.Controls.Add(Me.Panel2)
        Me.pnlLeft.Controls.Add(Me.pnl)
        Me.pnlLeft.Controls.Add(Me.pnlValidTime)
        Me.pnlLeft.Controls.Add(Me.chkViewDialogLoggoutUser)
        Me.pnlLeft.Location = New System.Drawing.Point(34, 103)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(551, 871)
        Me.pnlLeft.TabIndex = 54
        '
        'ChkADFSlogin
        '
        Me.ChkADFSlogin.AutoSize = True
        Me.ChkADFSlogin.Location = New System.Drawing.Point(7, 649)
        Me.ChkADFSlogin.Name = "ChkADFSlogin"
        Me.ChkADFSlogin.Size = New System.Drawing.Size(106, 17)
        Me.ChkADFSlogin.TabIndex = 96
        Me.ChkADFSlogin.Text = "ADFS Login user"
        Me.ChkADFSlogin.UseVisualStyleBackColor = True
        Me.ChkADFSlogin.Visible = False
        '
        'chkBookingIdformat
        '
        Me.chkBookingIdformat.AutoSize = True
        Me.chkBookingIdformat.Location = New System.Drawing.Point(320, 566)
        Me.chkBookingIdformat.Name = "chkBookingIdformat"
        Me.chkBookingIdformat.Size = New System.Drawing.Size(166, 17)
        Me.chkBookingIdformat.TabIndex = 95
        Me.chkBookingIdformat.Text = "Booking ID for prebook visitor"
        Me.chkBookingIdformat.UseVisualStyleBackColor = True
        '
        'numPINFormat
        '
        Me.numPINFormat.Location = New System.Drawing.Point(416, 586)
        Me.numPINFormat.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.numPINFormat.Minimum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.numPINFormat.Name = "numPINFormat"
        Me.numPINFormat.Size = New System.Drawing.Size(42, 20)
        Me.numPINFormat.TabIndex = 94
        Me.numPINFormat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numPINFormat.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblPINformat
        '
        Me.lblPINformat.AutoSize = True
        Me.lblPINformat.Location = New System.Drawing.Point(350, 589)
        Me.lblPINformat.Name = "lblPINformat"
        Me.lblPINformat.Size = New System.Drawing.Size(60, 13)
        Me.lblPINformat.TabIndex = 93
        Me.lblPINformat.Text = "PIN format:"
        Me.lblPINformat.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnImportWebApiAzure
        '
        Me.btnImportWebApiAzure.Location = New System.Drawing.Point(27, 759)
        Me.btnImportWebApiAzure.Name = "btnImportWebApiAzure"
        Me.btnImportWebApiAzure.Size = New System.Drawing.Size(312, 23)
        Me.btnImportWebApiAzure.TabIndex = 91
        Me.btnImportWebApiAzure.Text = "Azure Active directory Settings"
        Me.btnImportWebApiAzure.UseVisualStyleBackColor = True
        '
        'btnImportWebApiSettings
        '
        Me.btnImportWebApiSettings.Location = New System.Drawing.Point(184, 731)
        Me.btnImportWebApiSettings.Name = "btnImportWebApiSettings"
        Me.btnImportWebApiSettings.Size = New System.Drawing.Size(155, 23)
        Me.btnImportWebApiSettings.TabIndex = 90
        Me.btnImportWebApiSettings.Text = "Import Web API Settings"
        Me.btnImportWebApiSettings.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSupplierModelEdit)
        Me.GroupBox2.Controls.Add(Me.cmbPassageSystemModelType)
        Me.GroupBox2.Controls.Add(Me.chkPassageSystemIntegrationOn)
        Me.GroupBox2.Controls.Add(Me.lblPassSysIntegration)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 788)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 80)
        Me.GroupBox2.TabIndex = 47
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
        'cmbPassageSystemModelType
        '
        Me.cmbPassageSystemModelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPassageSystemModelType.Enabled = False
        Me.cmbPassageSystemModelType.FormattingEnabled = True
        Me.cmbPassageSystemModelType.Items.AddRange(New Object() {"Aptus"})
        Me.cmbPassageSystemModelType.Location = New System.Drawing.Point(30, 46)
        Me.cmbPassageSystemModelType.Name = "cmbPassageSystemModelType"
        Me.cmbPassageSystemModelType.Size = New System.Drawing.Size(203, 21)
        Me.cmbPassageSystemModelType.Sorted = True
        Me.cmbPassageSystemModelType.TabIndex = 27
        '
        'chkPassageSystemIntegrationOn
        '
        Me.chkPassageSystemIntegrationOn.AutoSize = True
        Me.chkPassageSystemIntegrationOn.Location = New System.Drawing.Point(11, 23)
        Me.chkPassageSystemIntegrationOn.Name = "chkPassageSystemIntegrationOn"
        Me.chkPassageSystemIntegrationOn.Size = New System.Drawing.Size(128, 17)
        Me.chkPassageSystemIntegrationOn.TabIndex = 26
        Me.chkPassageSystemIntegrationOn.Text = "Select supplier/model"
        Me.chkPassageSystemIntegrationOn.UseVisualStyleBackColor = True
        '
        'lblPassSysIntegration
        '
        Me.lblPassSysIntegration.AutoSize = True
        Me.lblPassSysIntegration.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblPassSysIntegration.Location = New System.Drawing.Point(0, 0)
        Me.lblPassSysIntegration.Name = "lblPassSysIntegration"
        Me.lblPassSysIntegration.Size = New System.Drawing.Size(138, 13)
        Me.lblPassSysIntegration.TabIndex = 18
        Me.lblPassSysIntegration.Text = "Passage System Integration"
        '
        'btnSQLServerSettings
        '
        Me.btnSQLServerSettings.Location = New System.Drawing.Point(27, 731)
        Me.btnSQLServerSettings.Name = "btnSQLServerSettings"
        Me.btnSQLServerSettings.Size = New System.Drawing.Size(155, 23)
        Me.btnSQLServerSettings.TabIndex = 89
        Me.btnSQLServerSettings.Text = "SQL Server Settings"
        Me.btnSQLServerSettings.UseVisualStyleBackColor = True
        '
        'lblImportHostSettingsInfo
        '
        Me.lblImportHostSettingsInfo.AutoSize = True
        Me.lblImportHostSettingsInfo.Location = New System.Drawing.Point(21, 685)
        Me.lblImportHostSettingsInfo.Name = "lblImportHostSettingsInfo"
        Me.lblImportHostSettingsInfo.Size = New System.Drawing.Size(261, 13)
        Me.lblImportHostSettingsInfo.TabIndex = 88
        Me.lblImportHostSettingsInfo.Text = "Select below options to import host to SolveZo system."
        '
        'lblImportHostSettings
        '
        Me.lblImportHostSettings.AutoSize = True
        Me.lblImportHostSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportHostSettings.Location = New System.Drawing.Point(4, 667)
        Me.lblImportHostSettings.Name = "lblImportHostSettings"
        Me.lblImportHostSettings.Size = New System.Drawing.Size(334, 14)
        Me.lblImportHostSettings.TabIndex = 87
        Me.lblImportHostSettings.Text = "Settings for import hosts to SolveZo (Use only one setting)"
        '
        'btnImportTextFileSettings
        '
        Me.btnImportTextFileSettings.Location = New System.Drawing.Point(184, 702)
        Me.btnImportTextFileSettings.Name = "btnImportTextFileSettings"
        Me.btnImportTextFileSettings.Size = New System.Drawing.Size(155, 23)
        Me.btnImportTextFileSettings.TabIndex = 86
        Me.btnImportTextFileSettings.Text = "Import Text File Settings"
        Me.btnImportTextFileSettings.UseVisualStyleBackColor = True
        '
        'btnADSettings
        '
        Me.btnADSettings.Location = New System.Drawing.Point(27, 702)
        Me.btnADSettings.Name = "btnADSettings"
        Me.btnADSettings.Size = New System.Drawing.Size(155, 23)
        Me.btnADSettings.TabIndex = 85
        Me.btnADSettings.Text = "Active Directory Settings"
        Me.btnADSettings.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.lblVisitorIDformatExample)
        Me.Panel3.Controls.Add(Me.numVisitorIdFormat)
        Me.Panel3.Controls.Add(Me.txtVisitorPrefix)
        Me.Panel3.Controls.Add(Me.lblVisitorIDFormat)
        Me.Panel3.Controls.Add(Me.lblVisitorPrefixLabel)
        Me.Panel3.Location = New System.Drawing.Point(7, 583)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(279, 46)
        Me.Panel3.TabIndex = 65
        '
        'lblVisitorIDformatExample
        '
        Me.lblVisitorIDformatExample.AutoSize = True
        Me.lblVisitorIDformatExample.Location = New System.Drawing.Point(152, 27)
        Me.lblVisitorIDformatExample.Name = "lblVisitorIDformatExample"
        Me.lblVisitorIDformatExample.Size = New System.Drawing.Size(89, 13)
        Me.lblVisitorIDformatExample.TabIndex = 69
        Me.lblVisitorIDformatExample.Text = "Example: 000000"
        '
        'numVisitorIdFormat
        '
        Me.numVisitorIdFormat.Location = New System.Drawing.Point(108, 23)
        Me.numVisitorIdFormat.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numVisitorIdFormat.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numVisitorIdFormat.Name = "numVisitorIdFormat"
        Me.numVisitorIdFormat.Size = New System.Drawing.Size(42, 20)
        Me.numVisitorIdFormat.TabIndex = 68
        Me.numVisitorIdFormat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numVisitorIdFormat.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'txtVisitorPrefix
        '
        Me.txtVisitorPrefix.Location = New System.Drawing.Point(59, 4)
        Me.txtVisitorPrefix.Name = "txtVisitorPrefix"
        Me.txtVisitorPrefix.Size = New System.Drawing.Size(42, 20)
        Me.txtVisitorPrefix.TabIndex = 67
        '
        'lblVisitorIDFormat
        '
        Me.lblVisitorIDFormat.AutoSize = True
        Me.lblVisitorIDFormat.Location = New System.Drawing.Point(22, 27)
        Me.lblVisitorIDFormat.Name = "lblVisitorIDFormat"
        Me.lblVisitorIDFormat.Size = New System.Drawing.Size(84, 13)
        Me.lblVisitorIDFormat.TabIndex = 66
        Me.lblVisitorIDFormat.Text = "Visitor ID format:"
        Me.lblVisitorIDFormat.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVisitorPrefixLabel
        '
        Me.lblVisitorPrefixLabel.AutoSize = True
        Me.lblVisitorPrefixLabel.Location = New System.Drawing.Point(22, 8)
        Me.lblVisitorPrefixLabel.Name = "lblVisitorPrefixLabel"
        Me.lblVisitorPrefixLabel.Size = New System.Drawing.Size(36, 13)
        Me.lblVisitorPrefixLabel.TabIndex = 65
        Me.lblVisitorPrefixLabel.Text = "Prefix:"
        '
        'numKioskCacheRefreshSeconds
        '
        Me.numKioskCacheRefreshSeconds.Location = New System.Drawing.Point(287, 629)
        Me.numKioskCacheRefreshSeconds.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numKioskCacheRefreshSeconds.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numKioskCacheRefreshSeconds.Name = "numKioskCacheRefreshSeconds"
        Me.numKioskCacheRefreshSeconds.Size = New System.Drawing.Size(54, 20)
        Me.numKioskCacheRefreshSeconds.TabIndex = 64
        Me.numKioskCacheRefreshSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numKioskCacheRefreshSeconds.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'lblKioskCacheRefreshSeconds
        '
        Me.lblKioskCacheRefreshSeconds.AutoSize = True
        Me.lblKioskCacheRefreshSeconds.Location = New System.Drawing.Point(4, 633)
        Me.lblKioskCacheRefreshSeconds.Name = "lblKioskCacheRefreshSeconds"
        Me.lblKioskCacheRefreshSeconds.Size = New System.Drawing.Size(282, 13)
        Me.lblKioskCacheRefreshSeconds.TabIndex = 63
        Me.lblKioskCacheRefreshSeconds.Text = "Number of seconds to refresh the cache memory for kiosk:"
        '
        'radHideVisitor
        '
        Me.radHideVisitor.AutoCheck = False
        Me.radHideVisitor.AutoSize = True
        Me.radHideVisitor.Location = New System.Drawing.Point(7, 539)
        Me.radHideVisitor.Name = "radHideVisitor"
        Me.radHideVisitor.Size = New System.Drawing.Size(221, 17)
        Me.radHideVisitor.TabIndex = 62
        Me.radHideVisitor.Text = "Activate function to hide visitors in system"
        Me.radHideVisitor.UseVisualStyleBackColor = True
        '
        'lblVisitorPrefixHeader
        '
        Me.lblVisitorPrefixHeader.AutoSize = True
        Me.lblVisitorPrefixHeader.Location = New System.Drawing.Point(5, 567)
        Me.lblVisitorPrefixHeader.Name = "lblVisitorPrefixHeader"
        Me.lblVisitorPrefixHeader.Size = New System.Drawing.Size(90, 13)
        Me.lblVisitorPrefixHeader.TabIndex = 56
        Me.lblVisitorPrefixHeader.Text = "Prefix for VisitorID"
        '
        'pnlRight
        '
        Me.pnlRight.AutoSize = True
        Me.pnlRight.Controls.Add(Me.btnSyncpc)
        Me.pnlRight.Controls.Add(Me.lblSyncFromPC)
        Me.pnlRight.Controls.Add(Me.cmbPcName)
        Me.pnlRight.Controls.Add(Me.GroupBox1)
        Me.pnlRight.Controls.Add(Me.lblTemplate)
        Me.pnlRight.Controls.Add(Me.lblMaxSearchResult)
        Me.pnlRight.Controls.Add(Me.cmbBadge)
        Me.pnlRight.Controls.Add(Me.numMaxSearchResult)
        Me.pnlRight.Controls.Add(Me.lblRefreshList)
        Me.pnlRight.Controls.Add(Me.numRefreshTime)
        Me.pnlRight.Controls.Add(Me.grpWIFI)
        Me.pnlRight.Controls.Add(Me.chkAdminPassword)
        Me.pnlRight.Controls.Add(Me.txtPasswordAdmin)
        Me.pnlRight.Location = New System.Drawing.Point(580, 103)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(365, 871)
        Me.pnlRight.TabIndex = 55
        '
        'btnSyncpc
        '
        Me.btnSyncpc.Location = New System.Drawing.Point(229, 195)
        Me.btnSyncpc.Name = "btnSyncpc"
        Me.btnSyncpc.Size = New System.Drawing.Size(27, 23)
        Me.btnSyncpc.TabIndex = 118
        Me.btnSyncpc.Text = "..."
        Me.btnSyncpc.UseVisualStyleBackColor = True
        '
        'lblSyncFromPC
        '
        Me.lblSyncFromPC.AutoSize = True
        Me.lblSyncFromPC.Location = New System.Drawing.Point(7, 179)
        Me.lblSyncFromPC.Name = "lblSyncFromPC"
        Me.lblSyncFromPC.Size = New System.Drawing.Size(140, 13)
        Me.lblSyncFromPC.TabIndex = 56
        Me.lblSyncFromPC.Text = "Cloud sync from only this PC"
        '
        'cmbPcName
        '
        Me.cmbPcName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPcName.FormattingEnabled = True
        Me.cmbPcName.Location = New System.Drawing.Point(20, 197)
        Me.cmbPcName.Name = "cmbPcName"
        Me.cmbPcName.Size = New System.Drawing.Size(203, 21)
        Me.cmbPcName.Sorted = True
        Me.cmbPcName.TabIndex = 55
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnLanguage)
        Me.GroupBox1.Controls.Add(Me.lblHostFilter)
        Me.GroupBox1.Controls.Add(Me.btnHostFilter)
        Me.GroupBox1.Controls.Add(Me.chkAccessGroupVisitor)
        Me.GroupBox1.Controls.Add(Me.chkCarRegistrationNoIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkCarRegistrationNo)
        Me.GroupBox1.Controls.Add(Me.lblCarRegistrationNo)
        Me.GroupBox1.Controls.Add(Me.lblDefaultLanguage)
        Me.GroupBox1.Controls.Add(Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb)
        Me.GroupBox1.Controls.Add(Me.cmbLanguage)
        Me.GroupBox1.Controls.Add(Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb)
        Me.GroupBox1.Controls.Add(Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.chkAddNewPictureAtPrebookWeb)
        Me.GroupBox1.Controls.Add(Me.chkActivateLogonFormAtPrebookScreenAtWeb)
        Me.GroupBox1.Controls.Add(Me.chkShowImportVisitorsAtWeb)
        Me.GroupBox1.Controls.Add(Me.chkAutoFillHostAtWeb)
        Me.GroupBox1.Controls.Add(Me.chkAutoFillVisitorAndCompanyAtWeb)
        Me.GroupBox1.Controls.Add(Me.chkCitizenshipIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkCitizenship)
        Me.GroupBox1.Controls.Add(Me.lblCitizenship)
        Me.GroupBox1.Controls.Add(Me.chkIDNumberIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkIDNumber)
        Me.GroupBox1.Controls.Add(Me.lblIDNumber)
        Me.GroupBox1.Controls.Add(Me.chkNotValidWebPrebookedVisitors)
        Me.GroupBox1.Controls.Add(Me.chkIsWebControlExpanded)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chkLocationIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkLocation)
        Me.GroupBox1.Controls.Add(Me.chkDepartmentIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkDepartment)
        Me.GroupBox1.Controls.Add(Me.chkDescriptionIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkDescription)
        Me.GroupBox1.Controls.Add(Me.chkEmailIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkEmail)
        Me.GroupBox1.Controls.Add(Me.chkCellPhoneIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkCellPhone)
        Me.GroupBox1.Controls.Add(Me.chkTelephoneIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkTelephone)
        Me.GroupBox1.Controls.Add(Me.lblMandatory)
        Me.GroupBox1.Controls.Add(Me.lblControl)
        Me.GroupBox1.Controls.Add(Me.lblLocation)
        Me.GroupBox1.Controls.Add(Me.lblDepartment)
        Me.GroupBox1.Controls.Add(Me.lblDescription)
        Me.GroupBox1.Controls.Add(Me.lblEmail)
        Me.GroupBox1.Controls.Add(Me.lblCellPhone)
        Me.GroupBox1.Controls.Add(Me.lblTelephone)
        Me.GroupBox1.Controls.Add(Me.lblWebPrebookSettDescription)
        Me.GroupBox1.Controls.Add(Me.lblWebPrebookSett)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 307)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 560)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        '
        'btnLanguage
        '
        Me.btnLanguage.Location = New System.Drawing.Point(253, 513)
        Me.btnLanguage.Name = "btnLanguage"
        Me.btnLanguage.Size = New System.Drawing.Size(27, 23)
        Me.btnLanguage.TabIndex = 119
        Me.btnLanguage.Text = "..."
        Me.btnLanguage.UseVisualStyleBackColor = True
        '
        'lblHostFilter
        '
        Me.lblHostFilter.AutoSize = True
        Me.lblHostFilter.ForeColor = System.Drawing.Color.Black
        Me.lblHostFilter.Location = New System.Drawing.Point(9, 371)
        Me.lblHostFilter.Name = "lblHostFilter"
        Me.lblHostFilter.Size = New System.Drawing.Size(181, 13)
        Me.lblHostFilter.TabIndex = 118
        Me.lblHostFilter.Text = "Filter to display hosts at web prebook"
        '
        'btnHostFilter
        '
        Me.btnHostFilter.Location = New System.Drawing.Point(199, 366)
        Me.btnHostFilter.Name = "btnHostFilter"
        Me.btnHostFilter.Size = New System.Drawing.Size(27, 23)
        Me.btnHostFilter.TabIndex = 117
        Me.btnHostFilter.Text = "..."
        Me.btnHostFilter.UseVisualStyleBackColor = True
        '
        'chkAccessGroupVisitor
        '
        Me.chkAccessGroupVisitor.AutoSize = True
        Me.chkAccessGroupVisitor.Location = New System.Drawing.Point(9, 540)
        Me.chkAccessGroupVisitor.Name = "chkAccessGroupVisitor"
        Me.chkAccessGroupVisitor.Size = New System.Drawing.Size(213, 17)
        Me.chkAccessGroupVisitor.TabIndex = 70
        Me.chkAccessGroupVisitor.Text = "Show access group visitors at web form"
        Me.chkAccessGroupVisitor.UseVisualStyleBackColor = True
        '
        'chkCarRegistrationNoIsMandatory
        '
        Me.chkCarRegistrationNoIsMandatory.AutoSize = True
        Me.chkCarRegistrationNoIsMandatory.Enabled = False
        Me.chkCarRegistrationNoIsMandatory.Location = New System.Drawing.Point(185, 232)
        Me.chkCarRegistrationNoIsMandatory.Name = "chkCarRegistrationNoIsMandatory"
        Me.chkCarRegistrationNoIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkCarRegistrationNoIsMandatory.TabIndex = 73
        Me.chkCarRegistrationNoIsMandatory.UseVisualStyleBackColor = True
        '
        'chkCarRegistrationNo
        '
        Me.chkCarRegistrationNo.AutoSize = True
        Me.chkCarRegistrationNo.Location = New System.Drawing.Point(125, 232)
        Me.chkCarRegistrationNo.Name = "chkCarRegistrationNo"
        Me.chkCarRegistrationNo.Size = New System.Drawing.Size(15, 14)
        Me.chkCarRegistrationNo.TabIndex = 72
        Me.chkCarRegistrationNo.UseVisualStyleBackColor = True
        '
        'lblCarRegistrationNo
        '
        Me.lblCarRegistrationNo.Location = New System.Drawing.Point(6, 231)
        Me.lblCarRegistrationNo.Name = "lblCarRegistrationNo"
        Me.lblCarRegistrationNo.Size = New System.Drawing.Size(117, 13)
        Me.lblCarRegistrationNo.TabIndex = 74
        Me.lblCarRegistrationNo.Text = "Car Registration No :"
        Me.lblCarRegistrationNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefaultLanguage
        '
        Me.lblDefaultLanguage.Location = New System.Drawing.Point(6, 517)
        Me.lblDefaultLanguage.Name = "lblDefaultLanguage"
        Me.lblDefaultLanguage.Size = New System.Drawing.Size(117, 13)
        Me.lblDefaultLanguage.TabIndex = 71
        Me.lblDefaultLanguage.Text = "Default Language :"
        Me.lblDefaultLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAllowUserToAddNewHostFromPrebookOnlyWeb
        '
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.AutoSize = True
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.Location = New System.Drawing.Point(11, 427)
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.Name = "chkAllowUserToAddNewHostFromPrebookOnlyWeb"
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.Size = New System.Drawing.Size(250, 17)
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.TabIndex = 70
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.Text = "Allow user to add new hosts from prebook page"
        Me.chkAllowUserToAddNewHostFromPrebookOnlyWeb.UseVisualStyleBackColor = True
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(127, 513)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(112, 21)
        Me.cmbLanguage.TabIndex = 69
        '
        'chkActivateMultipleLoginFromSameCompanyAtPrebookWeb
        '
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.AutoSize = True
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.Location = New System.Drawing.Point(11, 287)
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.Name = "chkActivateMultipleLoginFromSameCompanyAtPrebookWeb"
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.Size = New System.Drawing.Size(184, 17)
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.TabIndex = 68
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.Text = "Multiple login from same company"
        Me.chkActivateMultipleLoginFromSameCompanyAtPrebookWeb.UseVisualStyleBackColor = True
        '
        'chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb
        '
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.AutoSize = True
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.Location = New System.Drawing.Point(11, 270)
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.Name = "chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb"
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.Size = New System.Drawing.Size(186, 17)
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.TabIndex = 67
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.Text = "Hide visitor, only show in manager"
        Me.chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.radActivateADLightLogonAtPrebookWeb)
        Me.Panel4.Controls.Add(Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb)
        Me.Panel4.Location = New System.Drawing.Point(20, 465)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(297, 45)
        Me.Panel4.TabIndex = 66
        '
        'radActivateADLightLogonAtPrebookWeb
        '
        Me.radActivateADLightLogonAtPrebookWeb.AutoCheck = False
        Me.radActivateADLightLogonAtPrebookWeb.AutoSize = True
        Me.radActivateADLightLogonAtPrebookWeb.Location = New System.Drawing.Point(3, 25)
        Me.radActivateADLightLogonAtPrebookWeb.Name = "radActivateADLightLogonAtPrebookWeb"
        Me.radActivateADLightLogonAtPrebookWeb.Size = New System.Drawing.Size(238, 17)
        Me.radActivateADLightLogonAtPrebookWeb.TabIndex = 51
        Me.radActivateADLightLogonAtPrebookWeb.Text = "Activate AD Light Logon (Same logon as AD)"
        Me.radActivateADLightLogonAtPrebookWeb.UseVisualStyleBackColor = True
        '
        'radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb
        '
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.AutoCheck = False
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.AutoSize = True
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Location = New System.Drawing.Point(3, 3)
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Name = "radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb"
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Size = New System.Drawing.Size(288, 17)
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.TabIndex = 50
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.Text = "Activate autologon Windows Authentication (IIS setting)"
        Me.radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb.UseVisualStyleBackColor = True
        '
        'chkAddNewPictureAtPrebookWeb
        '
        Me.chkAddNewPictureAtPrebookWeb.AutoSize = True
        Me.chkAddNewPictureAtPrebookWeb.Location = New System.Drawing.Point(11, 410)
        Me.chkAddNewPictureAtPrebookWeb.Name = "chkAddNewPictureAtPrebookWeb"
        Me.chkAddNewPictureAtPrebookWeb.Size = New System.Drawing.Size(190, 17)
        Me.chkAddNewPictureAtPrebookWeb.TabIndex = 22
        Me.chkAddNewPictureAtPrebookWeb.Text = "Option to add new picture to visitor"
        Me.chkAddNewPictureAtPrebookWeb.UseVisualStyleBackColor = True
        '
        'chkActivateLogonFormAtPrebookScreenAtWeb
        '
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.AutoSize = True
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.Location = New System.Drawing.Point(11, 444)
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.Name = "chkActivateLogonFormAtPrebookScreenAtWeb"
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.Size = New System.Drawing.Size(206, 17)
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.TabIndex = 23
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.Text = "Activate logon form at prebook screen"
        Me.chkActivateLogonFormAtPrebookScreenAtWeb.UseVisualStyleBackColor = True
        '
        'chkShowImportVisitorsAtWeb
        '
        Me.chkShowImportVisitorsAtWeb.AutoSize = True
        Me.chkShowImportVisitorsAtWeb.Location = New System.Drawing.Point(11, 393)
        Me.chkShowImportVisitorsAtWeb.Name = "chkShowImportVisitorsAtWeb"
        Me.chkShowImportVisitorsAtWeb.Size = New System.Drawing.Size(177, 17)
        Me.chkShowImportVisitorsAtWeb.TabIndex = 21
        Me.chkShowImportVisitorsAtWeb.Text = "Show import visitors at web form"
        Me.chkShowImportVisitorsAtWeb.UseVisualStyleBackColor = True
        '
        'chkAutoFillHostAtWeb
        '
        Me.chkAutoFillHostAtWeb.AutoSize = True
        Me.chkAutoFillHostAtWeb.Enabled = False
        Me.chkAutoFillHostAtWeb.Location = New System.Drawing.Point(29, 351)
        Me.chkAutoFillHostAtWeb.Name = "chkAutoFillHostAtWeb"
        Me.chkAutoFillHostAtWeb.Size = New System.Drawing.Size(276, 17)
        Me.chkAutoFillHostAtWeb.TabIndex = 20
        Me.chkAutoFillHostAtWeb.Text = "Auto suggest also previously visited host to the visitor"
        Me.chkAutoFillHostAtWeb.UseVisualStyleBackColor = True
        '
        'chkAutoFillVisitorAndCompanyAtWeb
        '
        Me.chkAutoFillVisitorAndCompanyAtWeb.AutoSize = True
        Me.chkAutoFillVisitorAndCompanyAtWeb.Location = New System.Drawing.Point(11, 334)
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
        Me.chkCitizenshipIsMandatory.Location = New System.Drawing.Point(185, 213)
        Me.chkCitizenshipIsMandatory.Name = "chkCitizenshipIsMandatory"
        Me.chkCitizenshipIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkCitizenshipIsMandatory.TabIndex = 16
        Me.chkCitizenshipIsMandatory.UseVisualStyleBackColor = True
        '
        'chkCitizenship
        '
        Me.chkCitizenship.AutoSize = True
        Me.chkCitizenship.Location = New System.Drawing.Point(125, 213)
        Me.chkCitizenship.Name = "chkCitizenship"
        Me.chkCitizenship.Size = New System.Drawing.Size(15, 14)
        Me.chkCitizenship.TabIndex = 15
        Me.chkCitizenship.UseVisualStyleBackColor = True
        '
        'lblCitizenship
        '
        Me.lblCitizenship.Location = New System.Drawing.Point(6, 212)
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
        Me.chkIDNumberIsMandatory.Location = New System.Drawing.Point(185, 75)
        Me.chkIDNumberIsMandatory.Name = "chkIDNumberIsMandatory"
        Me.chkIDNumberIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkIDNumberIsMandatory.TabIndex = 2
        Me.chkIDNumberIsMandatory.UseVisualStyleBackColor = True
        '
        'chkIDNumber
        '
        Me.chkIDNumber.AutoSize = True
        Me.chkIDNumber.Location = New System.Drawing.Point(125, 75)
        Me.chkIDNumber.Name = "chkIDNumber"
        Me.chkIDNumber.Size = New System.Drawing.Size(15, 14)
        Me.chkIDNumber.TabIndex = 1
        Me.chkIDNumber.UseVisualStyleBackColor = True
        '
        'lblIDNumber
        '
        Me.lblIDNumber.Location = New System.Drawing.Point(6, 74)
        Me.lblIDNumber.Name = "lblIDNumber"
        Me.lblIDNumber.Size = New System.Drawing.Size(117, 13)
        Me.lblIDNumber.TabIndex = 44
        Me.lblIDNumber.Text = "ID Number :"
        Me.lblIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkNotValidWebPrebookedVisitors
        '
        Me.chkNotValidWebPrebookedVisitors.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNotValidWebPrebookedVisitors.Location = New System.Drawing.Point(11, 304)
        Me.chkNotValidWebPrebookedVisitors.Name = "chkNotValidWebPrebookedVisitors"
        Me.chkNotValidWebPrebookedVisitors.Size = New System.Drawing.Size(329, 30)
        Me.chkNotValidWebPrebookedVisitors.TabIndex = 18
        Me.chkNotValidWebPrebookedVisitors.Text = "Prebooked visitors is set to default ""Not Valid"" in system. (Means they are not vi" & _
            "sible in list)"
        Me.chkNotValidWebPrebookedVisitors.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNotValidWebPrebookedVisitors.UseVisualStyleBackColor = True
        '
        'chkIsWebControlExpanded
        '
        Me.chkIsWebControlExpanded.AutoSize = True
        Me.chkIsWebControlExpanded.Location = New System.Drawing.Point(11, 253)
        Me.chkIsWebControlExpanded.Name = "chkIsWebControlExpanded"
        Me.chkIsWebControlExpanded.Size = New System.Drawing.Size(194, 17)
        Me.chkIsWebControlExpanded.TabIndex = 17
        Me.chkIsWebControlExpanded.Text = "Force expanded details at web form"
        Me.chkIsWebControlExpanded.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label3.Location = New System.Drawing.Point(9, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(330, 1)
        Me.Label3.TabIndex = 41
        '
        'chkLocationIsMandatory
        '
        Me.chkLocationIsMandatory.AutoSize = True
        Me.chkLocationIsMandatory.Enabled = False
        Me.chkLocationIsMandatory.Location = New System.Drawing.Point(185, 193)
        Me.chkLocationIsMandatory.Name = "chkLocationIsMandatory"
        Me.chkLocationIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkLocationIsMandatory.TabIndex = 14
        Me.chkLocationIsMandatory.UseVisualStyleBackColor = True
        '
        'chkLocation
        '
        Me.chkLocation.AutoSize = True
        Me.chkLocation.Location = New System.Drawing.Point(125, 193)
        Me.chkLocation.Name = "chkLocation"
        Me.chkLocation.Size = New System.Drawing.Size(15, 14)
        Me.chkLocation.TabIndex = 13
        Me.chkLocation.UseVisualStyleBackColor = True
        '
        'chkDepartmentIsMandatory
        '
        Me.chkDepartmentIsMandatory.AutoSize = True
        Me.chkDepartmentIsMandatory.Enabled = False
        Me.chkDepartmentIsMandatory.Location = New System.Drawing.Point(185, 172)
        Me.chkDepartmentIsMandatory.Name = "chkDepartmentIsMandatory"
        Me.chkDepartmentIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkDepartmentIsMandatory.TabIndex = 12
        Me.chkDepartmentIsMandatory.UseVisualStyleBackColor = True
        '
        'chkDepartment
        '
        Me.chkDepartment.AutoSize = True
        Me.chkDepartment.Location = New System.Drawing.Point(125, 172)
        Me.chkDepartment.Name = "chkDepartment"
        Me.chkDepartment.Size = New System.Drawing.Size(15, 14)
        Me.chkDepartment.TabIndex = 11
        Me.chkDepartment.UseVisualStyleBackColor = True
        '
        'chkDescriptionIsMandatory
        '
        Me.chkDescriptionIsMandatory.AutoSize = True
        Me.chkDescriptionIsMandatory.Enabled = False
        Me.chkDescriptionIsMandatory.Location = New System.Drawing.Point(185, 152)
        Me.chkDescriptionIsMandatory.Name = "chkDescriptionIsMandatory"
        Me.chkDescriptionIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkDescriptionIsMandatory.TabIndex = 10
        Me.chkDescriptionIsMandatory.UseVisualStyleBackColor = True
        '
        'chkDescription
        '
        Me.chkDescription.AutoSize = True
        Me.chkDescription.Location = New System.Drawing.Point(125, 152)
        Me.chkDescription.Name = "chkDescription"
        Me.chkDescription.Size = New System.Drawing.Size(15, 14)
        Me.chkDescription.TabIndex = 9
        Me.chkDescription.UseVisualStyleBackColor = True
        '
        'chkEmailIsMandatory
        '
        Me.chkEmailIsMandatory.AutoSize = True
        Me.chkEmailIsMandatory.Enabled = False
        Me.chkEmailIsMandatory.Location = New System.Drawing.Point(185, 132)
        Me.chkEmailIsMandatory.Name = "chkEmailIsMandatory"
        Me.chkEmailIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkEmailIsMandatory.TabIndex = 8
        Me.chkEmailIsMandatory.UseVisualStyleBackColor = True
        '
        'chkEmail
        '
        Me.chkEmail.AutoSize = True
        Me.chkEmail.Location = New System.Drawing.Point(125, 132)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Size = New System.Drawing.Size(15, 14)
        Me.chkEmail.TabIndex = 7
        Me.chkEmail.UseVisualStyleBackColor = True
        '
        'chkCellPhoneIsMandatory
        '
        Me.chkCellPhoneIsMandatory.AutoSize = True
        Me.chkCellPhoneIsMandatory.Enabled = False
        Me.chkCellPhoneIsMandatory.Location = New System.Drawing.Point(185, 112)
        Me.chkCellPhoneIsMandatory.Name = "chkCellPhoneIsMandatory"
        Me.chkCellPhoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkCellPhoneIsMandatory.TabIndex = 6
        Me.chkCellPhoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkCellPhone
        '
        Me.chkCellPhone.AutoSize = True
        Me.chkCellPhone.Location = New System.Drawing.Point(125, 112)
        Me.chkCellPhone.Name = "chkCellPhone"
        Me.chkCellPhone.Size = New System.Drawing.Size(15, 14)
        Me.chkCellPhone.TabIndex = 5
        Me.chkCellPhone.UseVisualStyleBackColor = True
        '
        'chkTelephoneIsMandatory
        '
        Me.chkTelephoneIsMandatory.AutoSize = True
        Me.chkTelephoneIsMandatory.Enabled = False
        Me.chkTelephoneIsMandatory.Location = New System.Drawing.Point(185, 93)
        Me.chkTelephoneIsMandatory.Name = "chkTelephoneIsMandatory"
        Me.chkTelephoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkTelephoneIsMandatory.TabIndex = 4
        Me.chkTelephoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkTelephone
        '
        Me.chkTelephone.AutoSize = True
        Me.chkTelephone.Location = New System.Drawing.Point(125, 93)
        Me.chkTelephone.Name = "chkTelephone"
        Me.chkTelephone.Size = New System.Drawing.Size(15, 14)
        Me.chkTelephone.TabIndex = 3
        Me.chkTelephone.UseVisualStyleBackColor = True
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMandatory.Location = New System.Drawing.Point(160, 54)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(66, 13)
        Me.lblMandatory.TabIndex = 28
        Me.lblMandatory.Text = "Mandatory"
        '
        'lblControl
        '
        Me.lblControl.AutoSize = True
        Me.lblControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblControl.Location = New System.Drawing.Point(74, 54)
        Me.lblControl.Name = "lblControl"
        Me.lblControl.Size = New System.Drawing.Size(47, 13)
        Me.lblControl.TabIndex = 27
        Me.lblControl.Text = "Control"
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(6, 192)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(117, 13)
        Me.lblLocation.TabIndex = 26
        Me.lblLocation.Text = "Location :"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDepartment
        '
        Me.lblDepartment.Location = New System.Drawing.Point(6, 171)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(117, 13)
        Me.lblDepartment.TabIndex = 25
        Me.lblDepartment.Text = "Department :"
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(6, 151)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(117, 13)
        Me.lblDescription.TabIndex = 24
        Me.lblDescription.Text = "Description :"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(6, 131)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(117, 13)
        Me.lblEmail.TabIndex = 23
        Me.lblEmail.Text = "Email :"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCellPhone
        '
        Me.lblCellPhone.Location = New System.Drawing.Point(6, 111)
        Me.lblCellPhone.Name = "lblCellPhone"
        Me.lblCellPhone.Size = New System.Drawing.Size(117, 13)
        Me.lblCellPhone.TabIndex = 22
        Me.lblCellPhone.Text = "Cell Phone :"
        Me.lblCellPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTelephone
        '
        Me.lblTelephone.Location = New System.Drawing.Point(6, 92)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(117, 13)
        Me.lblTelephone.TabIndex = 21
        Me.lblTelephone.Text = "Telephone :"
        Me.lblTelephone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWebPrebookSettDescription
        '
        Me.lblWebPrebookSettDescription.Location = New System.Drawing.Point(26, 22)
        Me.lblWebPrebookSettDescription.Name = "lblWebPrebookSettDescription"
        Me.lblWebPrebookSettDescription.Size = New System.Drawing.Size(290, 32)
        Me.lblWebPrebookSettDescription.TabIndex = 20
        Me.lblWebPrebookSettDescription.Text = "Mark below what fields that should be visible in solvezo prebook web screen."
        '
        'lblWebPrebookSett
        '
        Me.lblWebPrebookSett.AutoSize = True
        Me.lblWebPrebookSett.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblWebPrebookSett.Location = New System.Drawing.Point(6, 0)
        Me.lblWebPrebookSett.Name = "lblWebPrebookSett"
        Me.lblWebPrebookSett.Size = New System.Drawing.Size(168, 13)
        Me.lblWebPrebookSett.TabIndex = 19
        Me.lblWebPrebookSett.Text = "Web prebook screen field settings"
        '
        'chkAdminPassword
        '
        Me.chkAdminPassword.AutoSize = True
        Me.chkAdminPassword.Location = New System.Drawing.Point(6, 132)
        Me.chkAdminPassword.Name = "chkAdminPassword"
        Me.chkAdminPassword.Size = New System.Drawing.Size(235, 17)
        Me.chkAdminPassword.TabIndex = 24
        Me.chkAdminPassword.Text = "Use password to access administrator dialog"
        Me.chkAdminPassword.UseVisualStyleBackColor = True
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "General Settings"
        Me.hdrTop.InfoImage = My.Resources.list_config_32
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Ändra inställningar ..."
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(975, 65)
        Me.hdrTop.TabIndex = 4
        Me.hdrTop.TabStop = False
        '
        'GeneralGlobalSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.hdrTop)
        Me.Name = "GeneralGlobalSettingsUI"
        Me.Size = New System.Drawing.Size(975, 1020)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.pnlLeft, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.PanelContainer.ResumeLayout(False)
        CType(Me.numMaxSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.numRefreshTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlValidTime.ResumeLayout(False)
        Me.pnlValidTime.PerformLayout()
        CType(Me.numAutoLogoutVisitorAddValidToTimeMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAutoLogoutVisitorAddValidToTimeHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.noMaxYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWIFI.ResumeLayout(False)
        Me.grpWIFI.PerformLayout()
        CType(Me.picWIFIRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWIFIGreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        CType(Me.numPINFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.numVisitorIdFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKioskCacheRefreshSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
