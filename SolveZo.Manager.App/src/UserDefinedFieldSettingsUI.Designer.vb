Partial Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkActiveText1 = New System.Windows.Forms.CheckBox()
        Me.txtNameText1 = New System.Windows.Forms.TextBox()
        Me.lblNameText1 = New System.Windows.Forms.Label()
        Me.lblNameText2 = New System.Windows.Forms.Label()
        Me.txtNameText2 = New System.Windows.Forms.TextBox()
        Me.chkActiveText2 = New System.Windows.Forms.CheckBox()
        Me.lblNameText3 = New System.Windows.Forms.Label()
        Me.txtNameText3 = New System.Windows.Forms.TextBox()
        Me.chkActiveText3 = New System.Windows.Forms.CheckBox()
        Me.lblNameList3 = New System.Windows.Forms.Label()
        Me.txtNameList3 = New System.Windows.Forms.TextBox()
        Me.chkActiveList3 = New System.Windows.Forms.CheckBox()
        Me.lblNameList2 = New System.Windows.Forms.Label()
        Me.txtNameList2 = New System.Windows.Forms.TextBox()
        Me.chkActiveList2 = New System.Windows.Forms.CheckBox()
        Me.lblNameList1 = New System.Windows.Forms.Label()
        Me.txtNameList1 = New System.Windows.Forms.TextBox()
        Me.chkActiveList1 = New System.Windows.Forms.CheckBox()
        Me.lstValues1 = New System.Windows.Forms.ListBox()
        Me.lblListValues1 = New System.Windows.Forms.Label()
        Me.btnValueAdd1 = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueDel1 = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblListValues2 = New System.Windows.Forms.Label()
        Me.lstValues2 = New System.Windows.Forms.ListBox()
        Me.lblListValues3 = New System.Windows.Forms.Label()
        Me.lstValues3 = New System.Windows.Forms.ListBox()
        Me.lstFieldOrder = New System.Windows.Forms.ListBox()
        Me.lblFieldOrder = New System.Windows.Forms.Label()
        Me.btnOrderDown = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnOrderUp = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueEdit1 = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueEdit2 = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueDel2 = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueAdd2 = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueEdit3 = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueDel3 = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnValueAdd3 = New Alnovik.ApplicationFramework.VisualButton()
        Me.lnkLanguage = New System.Windows.Forms.LinkLabel()
        Me.lblVisibility1 = New System.Windows.Forms.Label()
        Me.udfVisibilityText1 = New UserDefFieldVisibilityControl()
        Me.udfVisibilityText2 = New UserDefFieldVisibilityControl()
        Me.lblVisibility2 = New System.Windows.Forms.Label()
        Me.udfVisibilityText3 = New UserDefFieldVisibilityControl()
        Me.lblVisibility3 = New System.Windows.Forms.Label()
        Me.udfVisibilityList3 = New UserDefFieldVisibilityControl()
        Me.lblVisibilityList3 = New System.Windows.Forms.Label()
        Me.udfVisibilityList2 = New UserDefFieldVisibilityControl()
        Me.lblVisibilityList2 = New System.Windows.Forms.Label()
        Me.udfVisibilityList1 = New UserDefFieldVisibilityControl()
        Me.lblVisibilityList1 = New System.Windows.Forms.Label()
        Me.chkRequiredA1 = New System.Windows.Forms.CheckBox()
        Me.chkRequiredB1 = New System.Windows.Forms.CheckBox()
        Me.chkRequiredC1 = New System.Windows.Forms.CheckBox()
        Me.chkRequiredC2 = New System.Windows.Forms.CheckBox()
        Me.chkRequiredB2 = New System.Windows.Forms.CheckBox()
        Me.chkRequiredA2 = New System.Windows.Forms.CheckBox()
        Me.chkClearFieldA1 = New System.Windows.Forms.CheckBox()
        Me.chkClearFieldB1 = New System.Windows.Forms.CheckBox()
        Me.chkClearFieldC1 = New System.Windows.Forms.CheckBox()
        Me.chkClearFieldA2 = New System.Windows.Forms.CheckBox()
        Me.chkClearFieldB2 = New System.Windows.Forms.CheckBox()
        Me.chkClearFieldC2 = New System.Windows.Forms.CheckBox()
        Me.btnVisitorExtraFields = New Alnovik.ApplicationFramework.VisualButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkVisitorCarRegistrationNoIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCarRegistrationNo = New System.Windows.Forms.CheckBox()
        Me.lblVisitorCarRegistrationNo = New System.Windows.Forms.Label()
        Me.chkVisitorCitizenshipIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCitizenship = New System.Windows.Forms.CheckBox()
        Me.lblVisitorCitizenship = New System.Windows.Forms.Label()
        Me.chkVisitorIDNumberIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorIDNumber = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkVisitorLocationIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorLocation = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDepartmentIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDepartment = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDescriptionIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDescription = New System.Windows.Forms.CheckBox()
        Me.chkVisitorEmailIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorEmail = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCellPhoneIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCellPhone = New System.Windows.Forms.CheckBox()
        Me.chkVisitorTelephoneIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorTelephone = New System.Windows.Forms.CheckBox()
        Me.lblMandatory = New System.Windows.Forms.Label()
        Me.lblControl = New System.Windows.Forms.Label()
        Me.lblVisitorLocation = New System.Windows.Forms.Label()
        Me.lblVisitorDepartment = New System.Windows.Forms.Label()
        Me.lblVisitorDescription = New System.Windows.Forms.Label()
        Me.lblVisitorEmail = New System.Windows.Forms.Label()
        Me.lblVisitorCellPhone = New System.Windows.Forms.Label()
        Me.lblVisitorTelephone = New System.Windows.Forms.Label()
        Me.lblKioskSettingDescription = New System.Windows.Forms.Label()
        Me.lblKioskSetting = New System.Windows.Forms.Label()
        Me.btnUserDefinedtextField1AllowedLocation = New System.Windows.Forms.Button()
        Me.btnUserDefinedtextField2AllowedLocation = New System.Windows.Forms.Button()
        Me.btnUserDefinedtextField3AllowedLocation = New System.Windows.Forms.Button()
        Me.btnUserDefinedListField1AllowedLocation = New System.Windows.Forms.Button()
        Me.btnUserDefinedListField2AllowedLocation = New System.Windows.Forms.Button()
        Me.btnUserDefinedListField3AllowedLocation = New System.Windows.Forms.Button()
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.txtInputMask = New System.Windows.Forms.TextBox()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.lblInputMask = New System.Windows.Forms.Label()
        Me.PanelContainer.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(622, 614)
        '
        'chkActiveText1
        '
        Me.chkActiveText1.AutoSize = True
        Me.chkActiveText1.Location = New System.Drawing.Point(33, 99)
        Me.chkActiveText1.Name = "chkActiveText1"
        Me.chkActiveText1.Size = New System.Drawing.Size(116, 17)
        Me.chkActiveText1.TabIndex = 1
        Me.chkActiveText1.Text = "Activate text field 1"
        Me.chkActiveText1.UseVisualStyleBackColor = True
        '
        'txtNameText1
        '
        Me.txtNameText1.Location = New System.Drawing.Point(43, 144)
        Me.txtNameText1.Name = "txtNameText1"
        Me.txtNameText1.Size = New System.Drawing.Size(195, 20)
        Me.txtNameText1.TabIndex = 2
        '
        'lblNameText1
        '
        Me.lblNameText1.AutoSize = True
        Me.lblNameText1.Location = New System.Drawing.Point(40, 128)
        Me.lblNameText1.Name = "lblNameText1"
        Me.lblNameText1.Size = New System.Drawing.Size(61, 13)
        Me.lblNameText1.TabIndex = 2
        Me.lblNameText1.Text = "Field name:"
        '
        'lblNameText2
        '
        Me.lblNameText2.AutoSize = True
        Me.lblNameText2.Location = New System.Drawing.Point(266, 128)
        Me.lblNameText2.Name = "lblNameText2"
        Me.lblNameText2.Size = New System.Drawing.Size(61, 13)
        Me.lblNameText2.TabIndex = 7
        Me.lblNameText2.Text = "Field name:"
        '
        'txtNameText2
        '
        Me.txtNameText2.Location = New System.Drawing.Point(269, 144)
        Me.txtNameText2.Name = "txtNameText2"
        Me.txtNameText2.Size = New System.Drawing.Size(195, 20)
        Me.txtNameText2.TabIndex = 7
        '
        'chkActiveText2
        '
        Me.chkActiveText2.AutoSize = True
        Me.chkActiveText2.Location = New System.Drawing.Point(259, 99)
        Me.chkActiveText2.Name = "chkActiveText2"
        Me.chkActiveText2.Size = New System.Drawing.Size(116, 17)
        Me.chkActiveText2.TabIndex = 6
        Me.chkActiveText2.Text = "Activate text field 2"
        Me.chkActiveText2.UseVisualStyleBackColor = True
        '
        'lblNameText3
        '
        Me.lblNameText3.AutoSize = True
        Me.lblNameText3.Location = New System.Drawing.Point(496, 128)
        Me.lblNameText3.Name = "lblNameText3"
        Me.lblNameText3.Size = New System.Drawing.Size(61, 13)
        Me.lblNameText3.TabIndex = 12
        Me.lblNameText3.Text = "Field name:"
        '
        'txtNameText3
        '
        Me.txtNameText3.Location = New System.Drawing.Point(499, 144)
        Me.txtNameText3.Name = "txtNameText3"
        Me.txtNameText3.Size = New System.Drawing.Size(195, 20)
        Me.txtNameText3.TabIndex = 12
        '
        'chkActiveText3
        '
        Me.chkActiveText3.AutoSize = True
        Me.chkActiveText3.Location = New System.Drawing.Point(489, 99)
        Me.chkActiveText3.Name = "chkActiveText3"
        Me.chkActiveText3.Size = New System.Drawing.Size(116, 17)
        Me.chkActiveText3.TabIndex = 11
        Me.chkActiveText3.Text = "Activate text field 3"
        Me.chkActiveText3.UseVisualStyleBackColor = True
        '
        'lblNameList3
        '
        Me.lblNameList3.AutoSize = True
        Me.lblNameList3.Location = New System.Drawing.Point(496, 264)
        Me.lblNameList3.Name = "lblNameList3"
        Me.lblNameList3.Size = New System.Drawing.Size(61, 13)
        Me.lblNameList3.TabIndex = 37
        Me.lblNameList3.Text = "Field name:"
        '
        'txtNameList3
        '
        Me.txtNameList3.Location = New System.Drawing.Point(499, 280)
        Me.txtNameList3.Name = "txtNameList3"
        Me.txtNameList3.Size = New System.Drawing.Size(195, 20)
        Me.txtNameList3.TabIndex = 25
        '
        'chkActiveList3
        '
        Me.chkActiveList3.AutoSize = True
        Me.chkActiveList3.Location = New System.Drawing.Point(489, 245)
        Me.chkActiveList3.Name = "chkActiveList3"
        Me.chkActiveList3.Size = New System.Drawing.Size(111, 17)
        Me.chkActiveList3.TabIndex = 34
        Me.chkActiveList3.Text = "Activate list field 3"
        Me.chkActiveList3.UseVisualStyleBackColor = True
        '
        'lblNameList2
        '
        Me.lblNameList2.AutoSize = True
        Me.lblNameList2.Location = New System.Drawing.Point(266, 264)
        Me.lblNameList2.Name = "lblNameList2"
        Me.lblNameList2.Size = New System.Drawing.Size(61, 13)
        Me.lblNameList2.TabIndex = 27
        Me.lblNameList2.Text = "Field name:"
        '
        'txtNameList2
        '
        Me.txtNameList2.Location = New System.Drawing.Point(269, 280)
        Me.txtNameList2.Name = "txtNameList2"
        Me.txtNameList2.Size = New System.Drawing.Size(195, 20)
        Me.txtNameList2.TabIndex = 26
        '
        'chkActiveList2
        '
        Me.chkActiveList2.AutoSize = True
        Me.chkActiveList2.Location = New System.Drawing.Point(259, 245)
        Me.chkActiveList2.Name = "chkActiveList2"
        Me.chkActiveList2.Size = New System.Drawing.Size(111, 17)
        Me.chkActiveList2.TabIndex = 25
        Me.chkActiveList2.Text = "Activate list field 2"
        Me.chkActiveList2.UseVisualStyleBackColor = True
        '
        'lblNameList1
        '
        Me.lblNameList1.AutoSize = True
        Me.lblNameList1.Location = New System.Drawing.Point(40, 264)
        Me.lblNameList1.Name = "lblNameList1"
        Me.lblNameList1.Size = New System.Drawing.Size(61, 13)
        Me.lblNameList1.TabIndex = 17
        Me.lblNameList1.Text = "Field name:"
        '
        'txtNameList1
        '
        Me.txtNameList1.Location = New System.Drawing.Point(43, 280)
        Me.txtNameList1.Name = "txtNameList1"
        Me.txtNameList1.Size = New System.Drawing.Size(195, 20)
        Me.txtNameList1.TabIndex = 17
        '
        'chkActiveList1
        '
        Me.chkActiveList1.AutoSize = True
        Me.chkActiveList1.Location = New System.Drawing.Point(33, 245)
        Me.chkActiveList1.Name = "chkActiveList1"
        Me.chkActiveList1.Size = New System.Drawing.Size(111, 17)
        Me.chkActiveList1.TabIndex = 16
        Me.chkActiveList1.Text = "Activate list field 1"
        Me.chkActiveList1.UseVisualStyleBackColor = True
        '
        'lstValues1
        '
        Me.lstValues1.FormattingEnabled = True
        Me.lstValues1.IntegralHeight = False
        Me.lstValues1.Location = New System.Drawing.Point(42, 376)
        Me.lstValues1.Name = "lstValues1"
        Me.lstValues1.Size = New System.Drawing.Size(195, 60)
        Me.lstValues1.Sorted = True
        Me.lstValues1.TabIndex = 19
        '
        'lblListValues1
        '
        Me.lblListValues1.AutoSize = True
        Me.lblListValues1.Location = New System.Drawing.Point(39, 360)
        Me.lblListValues1.Name = "lblListValues1"
        Me.lblListValues1.Size = New System.Drawing.Size(60, 13)
        Me.lblListValues1.TabIndex = 21
        Me.lblListValues1.Text = "List values:"
        '
        'btnValueAdd1
        '
        Me.btnValueAdd1.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueAdd1.ExtraBorderSize = 2
        Me.btnValueAdd1.Location = New System.Drawing.Point(42, 442)
        Me.btnValueAdd1.Name = "btnValueAdd1"
        Me.btnValueAdd1.ShowExtraColorBorder = False
        Me.btnValueAdd1.Size = New System.Drawing.Size(61, 22)
        Me.btnValueAdd1.TabIndex = 20
        Me.btnValueAdd1.Text = "Add"
        Me.btnValueAdd1.UseVisualStyleBackColor = True
        '
        'btnValueDel1
        '
        Me.btnValueDel1.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueDel1.ExtraBorderSize = 2
        Me.btnValueDel1.Location = New System.Drawing.Point(176, 442)
        Me.btnValueDel1.Name = "btnValueDel1"
        Me.btnValueDel1.ShowExtraColorBorder = False
        Me.btnValueDel1.Size = New System.Drawing.Size(61, 22)
        Me.btnValueDel1.TabIndex = 22
        Me.btnValueDel1.Text = "Delete"
        Me.btnValueDel1.UseVisualStyleBackColor = True
        '
        'lblListValues2
        '
        Me.lblListValues2.AutoSize = True
        Me.lblListValues2.Location = New System.Drawing.Point(265, 361)
        Me.lblListValues2.Name = "lblListValues2"
        Me.lblListValues2.Size = New System.Drawing.Size(60, 13)
        Me.lblListValues2.TabIndex = 31
        Me.lblListValues2.Text = "List values:"
        '
        'lstValues2
        '
        Me.lstValues2.FormattingEnabled = True
        Me.lstValues2.IntegralHeight = False
        Me.lstValues2.Location = New System.Drawing.Point(268, 377)
        Me.lstValues2.Name = "lstValues2"
        Me.lstValues2.Size = New System.Drawing.Size(195, 59)
        Me.lstValues2.Sorted = True
        Me.lstValues2.TabIndex = 28
        '
        'lblListValues3
        '
        Me.lblListValues3.AutoSize = True
        Me.lblListValues3.Location = New System.Drawing.Point(495, 362)
        Me.lblListValues3.Name = "lblListValues3"
        Me.lblListValues3.Size = New System.Drawing.Size(60, 13)
        Me.lblListValues3.TabIndex = 41
        Me.lblListValues3.Text = "List values:"
        '
        'lstValues3
        '
        Me.lstValues3.FormattingEnabled = True
        Me.lstValues3.IntegralHeight = False
        Me.lstValues3.Location = New System.Drawing.Point(498, 378)
        Me.lstValues3.Name = "lstValues3"
        Me.lstValues3.Size = New System.Drawing.Size(195, 59)
        Me.lstValues3.Sorted = True
        Me.lstValues3.TabIndex = 37
        '
        'lstFieldOrder
        '
        Me.lstFieldOrder.FormattingEnabled = True
        Me.lstFieldOrder.IntegralHeight = False
        Me.lstFieldOrder.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.lstFieldOrder.Location = New System.Drawing.Point(43, 509)
        Me.lstFieldOrder.Name = "lstFieldOrder"
        Me.lstFieldOrder.Size = New System.Drawing.Size(303, 86)
        Me.lstFieldOrder.TabIndex = 43
        '
        'lblFieldOrder
        '
        Me.lblFieldOrder.AutoSize = True
        Me.lblFieldOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldOrder.Location = New System.Drawing.Point(39, 492)
        Me.lblFieldOrder.Name = "lblFieldOrder"
        Me.lblFieldOrder.Size = New System.Drawing.Size(155, 13)
        Me.lblFieldOrder.TabIndex = 46
        Me.lblFieldOrder.Text = "Field order at login screen"
        '
        'btnOrderDown
        '
        Me.btnOrderDown.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOrderDown.ExtraBorderSize = 2
        Me.btnOrderDown.Location = New System.Drawing.Point(352, 538)
        Me.btnOrderDown.Name = "btnOrderDown"
        Me.btnOrderDown.ShowExtraColorBorder = False
        Me.btnOrderDown.Size = New System.Drawing.Size(77, 23)
        Me.btnOrderDown.TabIndex = 45
        Me.btnOrderDown.Text = "down"
        Me.btnOrderDown.UseVisualStyleBackColor = True
        '
        'btnOrderUp
        '
        Me.btnOrderUp.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOrderUp.ExtraBorderSize = 2
        Me.btnOrderUp.Location = New System.Drawing.Point(352, 509)
        Me.btnOrderUp.Name = "btnOrderUp"
        Me.btnOrderUp.ShowExtraColorBorder = False
        Me.btnOrderUp.Size = New System.Drawing.Size(77, 23)
        Me.btnOrderUp.TabIndex = 44
        Me.btnOrderUp.Text = "up"
        Me.btnOrderUp.UseVisualStyleBackColor = True
        '
        'btnValueEdit1
        '
        Me.btnValueEdit1.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueEdit1.ExtraBorderSize = 2
        Me.btnValueEdit1.Location = New System.Drawing.Point(109, 442)
        Me.btnValueEdit1.Name = "btnValueEdit1"
        Me.btnValueEdit1.ShowExtraColorBorder = False
        Me.btnValueEdit1.Size = New System.Drawing.Size(61, 22)
        Me.btnValueEdit1.TabIndex = 21
        Me.btnValueEdit1.Text = "Edit"
        Me.btnValueEdit1.UseVisualStyleBackColor = True
        '
        'btnValueEdit2
        '
        Me.btnValueEdit2.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueEdit2.ExtraBorderSize = 2
        Me.btnValueEdit2.Location = New System.Drawing.Point(335, 442)
        Me.btnValueEdit2.Name = "btnValueEdit2"
        Me.btnValueEdit2.ShowExtraColorBorder = False
        Me.btnValueEdit2.Size = New System.Drawing.Size(61, 22)
        Me.btnValueEdit2.TabIndex = 30
        Me.btnValueEdit2.Text = "Edit"
        Me.btnValueEdit2.UseVisualStyleBackColor = True
        '
        'btnValueDel2
        '
        Me.btnValueDel2.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueDel2.ExtraBorderSize = 2
        Me.btnValueDel2.Location = New System.Drawing.Point(402, 442)
        Me.btnValueDel2.Name = "btnValueDel2"
        Me.btnValueDel2.ShowExtraColorBorder = False
        Me.btnValueDel2.Size = New System.Drawing.Size(61, 22)
        Me.btnValueDel2.TabIndex = 31
        Me.btnValueDel2.Text = "Delete"
        Me.btnValueDel2.UseVisualStyleBackColor = True
        '
        'btnValueAdd2
        '
        Me.btnValueAdd2.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueAdd2.ExtraBorderSize = 2
        Me.btnValueAdd2.Location = New System.Drawing.Point(268, 442)
        Me.btnValueAdd2.Name = "btnValueAdd2"
        Me.btnValueAdd2.ShowExtraColorBorder = False
        Me.btnValueAdd2.Size = New System.Drawing.Size(61, 22)
        Me.btnValueAdd2.TabIndex = 29
        Me.btnValueAdd2.Text = "Add"
        Me.btnValueAdd2.UseVisualStyleBackColor = True
        '
        'btnValueEdit3
        '
        Me.btnValueEdit3.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueEdit3.ExtraBorderSize = 2
        Me.btnValueEdit3.Location = New System.Drawing.Point(565, 442)
        Me.btnValueEdit3.Name = "btnValueEdit3"
        Me.btnValueEdit3.ShowExtraColorBorder = False
        Me.btnValueEdit3.Size = New System.Drawing.Size(61, 22)
        Me.btnValueEdit3.TabIndex = 39
        Me.btnValueEdit3.Text = "Edit"
        Me.btnValueEdit3.UseVisualStyleBackColor = True
        '
        'btnValueDel3
        '
        Me.btnValueDel3.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueDel3.ExtraBorderSize = 2
        Me.btnValueDel3.Location = New System.Drawing.Point(632, 442)
        Me.btnValueDel3.Name = "btnValueDel3"
        Me.btnValueDel3.ShowExtraColorBorder = False
        Me.btnValueDel3.Size = New System.Drawing.Size(61, 22)
        Me.btnValueDel3.TabIndex = 40
        Me.btnValueDel3.Text = "Delete"
        Me.btnValueDel3.UseVisualStyleBackColor = True
        '
        'btnValueAdd3
        '
        Me.btnValueAdd3.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnValueAdd3.ExtraBorderSize = 2
        Me.btnValueAdd3.Location = New System.Drawing.Point(498, 442)
        Me.btnValueAdd3.Name = "btnValueAdd3"
        Me.btnValueAdd3.ShowExtraColorBorder = False
        Me.btnValueAdd3.Size = New System.Drawing.Size(61, 22)
        Me.btnValueAdd3.TabIndex = 38
        Me.btnValueAdd3.Text = "Add"
        Me.btnValueAdd3.UseVisualStyleBackColor = True
        '
        'lnkLanguage
        '
        Me.lnkLanguage.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkLanguage.AutoSize = True
        Me.lnkLanguage.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkLanguage.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLanguage.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkLanguage.Location = New System.Drawing.Point(42, 614)
        Me.lnkLanguage.Name = "lnkLanguage"
        Me.lnkLanguage.Size = New System.Drawing.Size(192, 17)
        Me.lnkLanguage.TabIndex = 50
        Me.lnkLanguage.TabStop = True
        Me.lnkLanguage.Text = "Redigera språk för inloggnings-skärm"
        Me.lnkLanguage.UseCompatibleTextRendering = True
        '
        'lblVisibility1
        '
        Me.lblVisibility1.AutoSize = True
        Me.lblVisibility1.Location = New System.Drawing.Point(41, 172)
        Me.lblVisibility1.Name = "lblVisibility1"
        Me.lblVisibility1.Size = New System.Drawing.Size(46, 13)
        Me.lblVisibility1.TabIndex = 4
        Me.lblVisibility1.Text = "Visibility:"
        '
        'udfVisibilityText1
        '
        Me.udfVisibilityText1.Location = New System.Drawing.Point(42, 188)
        Me.udfVisibilityText1.Name = "udfVisibilityText1"
        Me.udfVisibilityText1.Size = New System.Drawing.Size(196, 22)
        Me.udfVisibilityText1.TabIndex = 3
        '
        'udfVisibilityText2
        '
        Me.udfVisibilityText2.Location = New System.Drawing.Point(268, 188)
        Me.udfVisibilityText2.Name = "udfVisibilityText2"
        Me.udfVisibilityText2.Size = New System.Drawing.Size(196, 22)
        Me.udfVisibilityText2.TabIndex = 8
        '
        'lblVisibility2
        '
        Me.lblVisibility2.AutoSize = True
        Me.lblVisibility2.Location = New System.Drawing.Point(267, 172)
        Me.lblVisibility2.Name = "lblVisibility2"
        Me.lblVisibility2.Size = New System.Drawing.Size(46, 13)
        Me.lblVisibility2.TabIndex = 9
        Me.lblVisibility2.Text = "Visibility:"
        '
        'udfVisibilityText3
        '
        Me.udfVisibilityText3.Location = New System.Drawing.Point(498, 188)
        Me.udfVisibilityText3.Name = "udfVisibilityText3"
        Me.udfVisibilityText3.Size = New System.Drawing.Size(196, 22)
        Me.udfVisibilityText3.TabIndex = 13
        '
        'lblVisibility3
        '
        Me.lblVisibility3.AutoSize = True
        Me.lblVisibility3.Location = New System.Drawing.Point(497, 172)
        Me.lblVisibility3.Name = "lblVisibility3"
        Me.lblVisibility3.Size = New System.Drawing.Size(46, 13)
        Me.lblVisibility3.TabIndex = 14
        Me.lblVisibility3.Text = "Visibility:"
        '
        'udfVisibilityList3
        '
        Me.udfVisibilityList3.Location = New System.Drawing.Point(499, 326)
        Me.udfVisibilityList3.Name = "udfVisibilityList3"
        Me.udfVisibilityList3.Size = New System.Drawing.Size(196, 22)
        Me.udfVisibilityList3.TabIndex = 36
        '
        'lblVisibilityList3
        '
        Me.lblVisibilityList3.AutoSize = True
        Me.lblVisibilityList3.Location = New System.Drawing.Point(498, 310)
        Me.lblVisibilityList3.Name = "lblVisibilityList3"
        Me.lblVisibilityList3.Size = New System.Drawing.Size(46, 13)
        Me.lblVisibilityList3.TabIndex = 39
        Me.lblVisibilityList3.Text = "Visibility:"
        '
        'udfVisibilityList2
        '
        Me.udfVisibilityList2.Location = New System.Drawing.Point(269, 326)
        Me.udfVisibilityList2.Name = "udfVisibilityList2"
        Me.udfVisibilityList2.Size = New System.Drawing.Size(196, 22)
        Me.udfVisibilityList2.TabIndex = 27
        '
        'lblVisibilityList2
        '
        Me.lblVisibilityList2.AutoSize = True
        Me.lblVisibilityList2.Location = New System.Drawing.Point(268, 310)
        Me.lblVisibilityList2.Name = "lblVisibilityList2"
        Me.lblVisibilityList2.Size = New System.Drawing.Size(46, 13)
        Me.lblVisibilityList2.TabIndex = 29
        Me.lblVisibilityList2.Text = "Visibility:"
        '
        'udfVisibilityList1
        '
        Me.udfVisibilityList1.Location = New System.Drawing.Point(43, 326)
        Me.udfVisibilityList1.Name = "udfVisibilityList1"
        Me.udfVisibilityList1.Size = New System.Drawing.Size(196, 22)
        Me.udfVisibilityList1.TabIndex = 18
        '
        'lblVisibilityList1
        '
        Me.lblVisibilityList1.AutoSize = True
        Me.lblVisibilityList1.Location = New System.Drawing.Point(42, 310)
        Me.lblVisibilityList1.Name = "lblVisibilityList1"
        Me.lblVisibilityList1.Size = New System.Drawing.Size(46, 13)
        Me.lblVisibilityList1.TabIndex = 19
        Me.lblVisibilityList1.Text = "Visibility:"
        '
        'chkRequiredA1
        '
        Me.chkRequiredA1.AutoSize = True
        Me.chkRequiredA1.Location = New System.Drawing.Point(43, 213)
        Me.chkRequiredA1.Name = "chkRequiredA1"
        Me.chkRequiredA1.Size = New System.Drawing.Size(72, 17)
        Me.chkRequiredA1.TabIndex = 4
        Me.chkRequiredA1.Text = "Required "
        Me.chkRequiredA1.UseVisualStyleBackColor = True
        '
        'chkRequiredB1
        '
        Me.chkRequiredB1.AutoSize = True
        Me.chkRequiredB1.Location = New System.Drawing.Point(268, 213)
        Me.chkRequiredB1.Name = "chkRequiredB1"
        Me.chkRequiredB1.Size = New System.Drawing.Size(72, 17)
        Me.chkRequiredB1.TabIndex = 9
        Me.chkRequiredB1.Text = "Required "
        Me.chkRequiredB1.UseVisualStyleBackColor = True
        '
        'chkRequiredC1
        '
        Me.chkRequiredC1.AutoSize = True
        Me.chkRequiredC1.Location = New System.Drawing.Point(499, 213)
        Me.chkRequiredC1.Name = "chkRequiredC1"
        Me.chkRequiredC1.Size = New System.Drawing.Size(72, 17)
        Me.chkRequiredC1.TabIndex = 14
        Me.chkRequiredC1.Text = "Required "
        Me.chkRequiredC1.UseVisualStyleBackColor = True
        '
        'chkRequiredC2
        '
        Me.chkRequiredC2.AutoSize = True
        Me.chkRequiredC2.Location = New System.Drawing.Point(498, 470)
        Me.chkRequiredC2.Name = "chkRequiredC2"
        Me.chkRequiredC2.Size = New System.Drawing.Size(72, 17)
        Me.chkRequiredC2.TabIndex = 41
        Me.chkRequiredC2.Text = "Required "
        Me.chkRequiredC2.UseVisualStyleBackColor = True
        '
        'chkRequiredB2
        '
        Me.chkRequiredB2.AutoSize = True
        Me.chkRequiredB2.Location = New System.Drawing.Point(268, 470)
        Me.chkRequiredB2.Name = "chkRequiredB2"
        Me.chkRequiredB2.Size = New System.Drawing.Size(72, 17)
        Me.chkRequiredB2.TabIndex = 32
        Me.chkRequiredB2.Text = "Required "
        Me.chkRequiredB2.UseVisualStyleBackColor = True
        '
        'chkRequiredA2
        '
        Me.chkRequiredA2.AutoSize = True
        Me.chkRequiredA2.Location = New System.Drawing.Point(42, 470)
        Me.chkRequiredA2.Name = "chkRequiredA2"
        Me.chkRequiredA2.Size = New System.Drawing.Size(72, 17)
        Me.chkRequiredA2.TabIndex = 23
        Me.chkRequiredA2.Text = "Required "
        Me.chkRequiredA2.UseVisualStyleBackColor = True
        '
        'chkClearFieldA1
        '
        Me.chkClearFieldA1.AutoSize = True
        Me.chkClearFieldA1.Checked = True
        Me.chkClearFieldA1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClearFieldA1.Location = New System.Drawing.Point(167, 216)
        Me.chkClearFieldA1.Name = "chkClearFieldA1"
        Me.chkClearFieldA1.Size = New System.Drawing.Size(72, 17)
        Me.chkClearFieldA1.TabIndex = 5
        Me.chkClearFieldA1.Text = "Clear field"
        Me.chkClearFieldA1.UseVisualStyleBackColor = True
        '
        'chkClearFieldB1
        '
        Me.chkClearFieldB1.AutoSize = True
        Me.chkClearFieldB1.Checked = True
        Me.chkClearFieldB1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClearFieldB1.Location = New System.Drawing.Point(391, 213)
        Me.chkClearFieldB1.Name = "chkClearFieldB1"
        Me.chkClearFieldB1.Size = New System.Drawing.Size(72, 17)
        Me.chkClearFieldB1.TabIndex = 10
        Me.chkClearFieldB1.Text = "Clear field"
        Me.chkClearFieldB1.UseVisualStyleBackColor = True
        '
        'chkClearFieldC1
        '
        Me.chkClearFieldC1.AutoSize = True
        Me.chkClearFieldC1.Checked = True
        Me.chkClearFieldC1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClearFieldC1.Location = New System.Drawing.Point(622, 216)
        Me.chkClearFieldC1.Name = "chkClearFieldC1"
        Me.chkClearFieldC1.Size = New System.Drawing.Size(72, 17)
        Me.chkClearFieldC1.TabIndex = 15
        Me.chkClearFieldC1.Text = "Clear field"
        Me.chkClearFieldC1.UseVisualStyleBackColor = True
        '
        'chkClearFieldA2
        '
        Me.chkClearFieldA2.AutoSize = True
        Me.chkClearFieldA2.Checked = True
        Me.chkClearFieldA2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClearFieldA2.Location = New System.Drawing.Point(167, 470)
        Me.chkClearFieldA2.Name = "chkClearFieldA2"
        Me.chkClearFieldA2.Size = New System.Drawing.Size(72, 17)
        Me.chkClearFieldA2.TabIndex = 24
        Me.chkClearFieldA2.Text = "Clear field"
        Me.chkClearFieldA2.UseVisualStyleBackColor = True
        '
        'chkClearFieldB2
        '
        Me.chkClearFieldB2.AutoSize = True
        Me.chkClearFieldB2.Checked = True
        Me.chkClearFieldB2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClearFieldB2.Location = New System.Drawing.Point(391, 470)
        Me.chkClearFieldB2.Name = "chkClearFieldB2"
        Me.chkClearFieldB2.Size = New System.Drawing.Size(72, 17)
        Me.chkClearFieldB2.TabIndex = 33
        Me.chkClearFieldB2.Text = "Clear field"
        Me.chkClearFieldB2.UseVisualStyleBackColor = True
        '
        'chkClearFieldC2
        '
        Me.chkClearFieldC2.AutoSize = True
        Me.chkClearFieldC2.Checked = True
        Me.chkClearFieldC2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClearFieldC2.Location = New System.Drawing.Point(622, 470)
        Me.chkClearFieldC2.Name = "chkClearFieldC2"
        Me.chkClearFieldC2.Size = New System.Drawing.Size(72, 17)
        Me.chkClearFieldC2.TabIndex = 42
        Me.chkClearFieldC2.Text = "Clear field"
        Me.chkClearFieldC2.UseVisualStyleBackColor = True
        '
        'btnVisitorExtraFields
        '
        Me.btnVisitorExtraFields.AutoSize = True
        Me.btnVisitorExtraFields.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnVisitorExtraFields.ExtraBorderSize = 2
        Me.btnVisitorExtraFields.Location = New System.Drawing.Point(352, 567)
        Me.btnVisitorExtraFields.Name = "btnVisitorExtraFields"
        Me.btnVisitorExtraFields.ShowExtraColorBorder = False
        Me.btnVisitorExtraFields.Size = New System.Drawing.Size(120, 23)
        Me.btnVisitorExtraFields.TabIndex = 51
        Me.btnVisitorExtraFields.Text = "Visitor Extra fields"
        Me.btnVisitorExtraFields.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblOutput)
        Me.GroupBox1.Controls.Add(Me.lblInputMask)
        Me.GroupBox1.Controls.Add(Me.txtOutput)
        Me.GroupBox1.Controls.Add(Me.txtInputMask)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCarRegistrationNoIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCarRegistrationNo)
        Me.GroupBox1.Controls.Add(Me.lblVisitorCarRegistrationNo)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCitizenshipIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCitizenship)
        Me.GroupBox1.Controls.Add(Me.lblVisitorCitizenship)
        Me.GroupBox1.Controls.Add(Me.chkVisitorIDNumberIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorIDNumber)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkVisitorLocationIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorLocation)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDepartmentIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDepartment)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDescriptionIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDescription)
        Me.GroupBox1.Controls.Add(Me.chkVisitorEmailIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorEmail)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCellPhoneIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCellPhone)
        Me.GroupBox1.Controls.Add(Me.chkVisitorTelephoneIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorTelephone)
        Me.GroupBox1.Controls.Add(Me.lblMandatory)
        Me.GroupBox1.Controls.Add(Me.lblControl)
        Me.GroupBox1.Controls.Add(Me.lblVisitorLocation)
        Me.GroupBox1.Controls.Add(Me.lblVisitorDepartment)
        Me.GroupBox1.Controls.Add(Me.lblVisitorDescription)
        Me.GroupBox1.Controls.Add(Me.lblVisitorEmail)
        Me.GroupBox1.Controls.Add(Me.lblVisitorCellPhone)
        Me.GroupBox1.Controls.Add(Me.lblVisitorTelephone)
        Me.GroupBox1.Controls.Add(Me.lblKioskSettingDescription)
        Me.GroupBox1.Controls.Add(Me.lblKioskSetting)
        Me.GroupBox1.Location = New System.Drawing.Point(708, 131)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(249, 333)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'chkVisitorCarRegistrationNoIsMandatory
        '
        Me.chkVisitorCarRegistrationNoIsMandatory.AutoSize = True
        Me.chkVisitorCarRegistrationNoIsMandatory.Enabled = False
        Me.chkVisitorCarRegistrationNoIsMandatory.Location = New System.Drawing.Point(184, 244)
        Me.chkVisitorCarRegistrationNoIsMandatory.Name = "chkVisitorCarRegistrationNoIsMandatory"
        Me.chkVisitorCarRegistrationNoIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCarRegistrationNoIsMandatory.TabIndex = 52
        Me.chkVisitorCarRegistrationNoIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorCarRegistrationNo
        '
        Me.chkVisitorCarRegistrationNo.AutoSize = True
        Me.chkVisitorCarRegistrationNo.Location = New System.Drawing.Point(124, 244)
        Me.chkVisitorCarRegistrationNo.Name = "chkVisitorCarRegistrationNo"
        Me.chkVisitorCarRegistrationNo.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCarRegistrationNo.TabIndex = 51
        Me.chkVisitorCarRegistrationNo.UseVisualStyleBackColor = True
        '
        'lblVisitorCarRegistrationNo
        '
        Me.lblVisitorCarRegistrationNo.Location = New System.Drawing.Point(5, 243)
        Me.lblVisitorCarRegistrationNo.Name = "lblVisitorCarRegistrationNo"
        Me.lblVisitorCarRegistrationNo.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorCarRegistrationNo.TabIndex = 53
        Me.lblVisitorCarRegistrationNo.Text = "Car registration no :"
        Me.lblVisitorCarRegistrationNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVisitorCitizenshipIsMandatory
        '
        Me.chkVisitorCitizenshipIsMandatory.AutoSize = True
        Me.chkVisitorCitizenshipIsMandatory.Enabled = False
        Me.chkVisitorCitizenshipIsMandatory.Location = New System.Drawing.Point(184, 224)
        Me.chkVisitorCitizenshipIsMandatory.Name = "chkVisitorCitizenshipIsMandatory"
        Me.chkVisitorCitizenshipIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCitizenshipIsMandatory.TabIndex = 49
        Me.chkVisitorCitizenshipIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorCitizenship
        '
        Me.chkVisitorCitizenship.AutoSize = True
        Me.chkVisitorCitizenship.Location = New System.Drawing.Point(124, 224)
        Me.chkVisitorCitizenship.Name = "chkVisitorCitizenship"
        Me.chkVisitorCitizenship.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCitizenship.TabIndex = 48
        Me.chkVisitorCitizenship.UseVisualStyleBackColor = True
        '
        'lblVisitorCitizenship
        '
        Me.lblVisitorCitizenship.Location = New System.Drawing.Point(5, 223)
        Me.lblVisitorCitizenship.Name = "lblVisitorCitizenship"
        Me.lblVisitorCitizenship.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorCitizenship.TabIndex = 50
        Me.lblVisitorCitizenship.Text = "Citizenship :"
        Me.lblVisitorCitizenship.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVisitorIDNumberIsMandatory
        '
        Me.chkVisitorIDNumberIsMandatory.AutoSize = True
        Me.chkVisitorIDNumberIsMandatory.Enabled = False
        Me.chkVisitorIDNumberIsMandatory.Location = New System.Drawing.Point(184, 82)
        Me.chkVisitorIDNumberIsMandatory.Name = "chkVisitorIDNumberIsMandatory"
        Me.chkVisitorIDNumberIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorIDNumberIsMandatory.TabIndex = 43
        Me.chkVisitorIDNumberIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorIDNumber
        '
        Me.chkVisitorIDNumber.AutoSize = True
        Me.chkVisitorIDNumber.Location = New System.Drawing.Point(124, 82)
        Me.chkVisitorIDNumber.Name = "chkVisitorIDNumber"
        Me.chkVisitorIDNumber.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorIDNumber.TabIndex = 42
        Me.chkVisitorIDNumber.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "ID Number :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVisitorLocationIsMandatory
        '
        Me.chkVisitorLocationIsMandatory.AutoSize = True
        Me.chkVisitorLocationIsMandatory.Enabled = False
        Me.chkVisitorLocationIsMandatory.Location = New System.Drawing.Point(184, 204)
        Me.chkVisitorLocationIsMandatory.Name = "chkVisitorLocationIsMandatory"
        Me.chkVisitorLocationIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorLocationIsMandatory.TabIndex = 40
        Me.chkVisitorLocationIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorLocation
        '
        Me.chkVisitorLocation.AutoSize = True
        Me.chkVisitorLocation.Location = New System.Drawing.Point(124, 204)
        Me.chkVisitorLocation.Name = "chkVisitorLocation"
        Me.chkVisitorLocation.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorLocation.TabIndex = 39
        Me.chkVisitorLocation.UseVisualStyleBackColor = True
        '
        'chkVisitorDepartmentIsMandatory
        '
        Me.chkVisitorDepartmentIsMandatory.AutoSize = True
        Me.chkVisitorDepartmentIsMandatory.Enabled = False
        Me.chkVisitorDepartmentIsMandatory.Location = New System.Drawing.Point(184, 183)
        Me.chkVisitorDepartmentIsMandatory.Name = "chkVisitorDepartmentIsMandatory"
        Me.chkVisitorDepartmentIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDepartmentIsMandatory.TabIndex = 38
        Me.chkVisitorDepartmentIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorDepartment
        '
        Me.chkVisitorDepartment.AutoSize = True
        Me.chkVisitorDepartment.Location = New System.Drawing.Point(124, 183)
        Me.chkVisitorDepartment.Name = "chkVisitorDepartment"
        Me.chkVisitorDepartment.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDepartment.TabIndex = 37
        Me.chkVisitorDepartment.UseVisualStyleBackColor = True
        '
        'chkVisitorDescriptionIsMandatory
        '
        Me.chkVisitorDescriptionIsMandatory.AutoSize = True
        Me.chkVisitorDescriptionIsMandatory.Enabled = False
        Me.chkVisitorDescriptionIsMandatory.Location = New System.Drawing.Point(184, 161)
        Me.chkVisitorDescriptionIsMandatory.Name = "chkVisitorDescriptionIsMandatory"
        Me.chkVisitorDescriptionIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDescriptionIsMandatory.TabIndex = 36
        Me.chkVisitorDescriptionIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorDescription
        '
        Me.chkVisitorDescription.AutoSize = True
        Me.chkVisitorDescription.Location = New System.Drawing.Point(124, 161)
        Me.chkVisitorDescription.Name = "chkVisitorDescription"
        Me.chkVisitorDescription.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDescription.TabIndex = 35
        Me.chkVisitorDescription.UseVisualStyleBackColor = True
        '
        'chkVisitorEmailIsMandatory
        '
        Me.chkVisitorEmailIsMandatory.AutoSize = True
        Me.chkVisitorEmailIsMandatory.Enabled = False
        Me.chkVisitorEmailIsMandatory.Location = New System.Drawing.Point(184, 141)
        Me.chkVisitorEmailIsMandatory.Name = "chkVisitorEmailIsMandatory"
        Me.chkVisitorEmailIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorEmailIsMandatory.TabIndex = 34
        Me.chkVisitorEmailIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorEmail
        '
        Me.chkVisitorEmail.AutoSize = True
        Me.chkVisitorEmail.Location = New System.Drawing.Point(124, 141)
        Me.chkVisitorEmail.Name = "chkVisitorEmail"
        Me.chkVisitorEmail.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorEmail.TabIndex = 33
        Me.chkVisitorEmail.UseVisualStyleBackColor = True
        '
        'chkVisitorCellPhoneIsMandatory
        '
        Me.chkVisitorCellPhoneIsMandatory.AutoSize = True
        Me.chkVisitorCellPhoneIsMandatory.Enabled = False
        Me.chkVisitorCellPhoneIsMandatory.Location = New System.Drawing.Point(184, 121)
        Me.chkVisitorCellPhoneIsMandatory.Name = "chkVisitorCellPhoneIsMandatory"
        Me.chkVisitorCellPhoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCellPhoneIsMandatory.TabIndex = 32
        Me.chkVisitorCellPhoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorCellPhone
        '
        Me.chkVisitorCellPhone.AutoSize = True
        Me.chkVisitorCellPhone.Location = New System.Drawing.Point(124, 121)
        Me.chkVisitorCellPhone.Name = "chkVisitorCellPhone"
        Me.chkVisitorCellPhone.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCellPhone.TabIndex = 31
        Me.chkVisitorCellPhone.UseVisualStyleBackColor = True
        '
        'chkVisitorTelephoneIsMandatory
        '
        Me.chkVisitorTelephoneIsMandatory.AutoSize = True
        Me.chkVisitorTelephoneIsMandatory.Enabled = False
        Me.chkVisitorTelephoneIsMandatory.Location = New System.Drawing.Point(184, 101)
        Me.chkVisitorTelephoneIsMandatory.Name = "chkVisitorTelephoneIsMandatory"
        Me.chkVisitorTelephoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorTelephoneIsMandatory.TabIndex = 30
        Me.chkVisitorTelephoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorTelephone
        '
        Me.chkVisitorTelephone.AutoSize = True
        Me.chkVisitorTelephone.Location = New System.Drawing.Point(124, 101)
        Me.chkVisitorTelephone.Name = "chkVisitorTelephone"
        Me.chkVisitorTelephone.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorTelephone.TabIndex = 29
        Me.chkVisitorTelephone.UseVisualStyleBackColor = True
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMandatory.Location = New System.Drawing.Point(159, 65)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(66, 13)
        Me.lblMandatory.TabIndex = 28
        Me.lblMandatory.Text = "Mandatory"
        '
        'lblControl
        '
        Me.lblControl.AutoSize = True
        Me.lblControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblControl.Location = New System.Drawing.Point(73, 65)
        Me.lblControl.Name = "lblControl"
        Me.lblControl.Size = New System.Drawing.Size(47, 13)
        Me.lblControl.TabIndex = 27
        Me.lblControl.Text = "Control"
        '
        'lblVisitorLocation
        '
        Me.lblVisitorLocation.Location = New System.Drawing.Point(5, 203)
        Me.lblVisitorLocation.Name = "lblVisitorLocation"
        Me.lblVisitorLocation.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorLocation.TabIndex = 26
        Me.lblVisitorLocation.Text = "Location :"
        Me.lblVisitorLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorDepartment
        '
        Me.lblVisitorDepartment.Location = New System.Drawing.Point(5, 182)
        Me.lblVisitorDepartment.Name = "lblVisitorDepartment"
        Me.lblVisitorDepartment.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorDepartment.TabIndex = 25
        Me.lblVisitorDepartment.Text = "Department :"
        Me.lblVisitorDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorDescription
        '
        Me.lblVisitorDescription.Location = New System.Drawing.Point(5, 160)
        Me.lblVisitorDescription.Name = "lblVisitorDescription"
        Me.lblVisitorDescription.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorDescription.TabIndex = 24
        Me.lblVisitorDescription.Text = "Description :"
        Me.lblVisitorDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorEmail
        '
        Me.lblVisitorEmail.Location = New System.Drawing.Point(5, 140)
        Me.lblVisitorEmail.Name = "lblVisitorEmail"
        Me.lblVisitorEmail.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorEmail.TabIndex = 23
        Me.lblVisitorEmail.Text = "Email :"
        Me.lblVisitorEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorCellPhone
        '
        Me.lblVisitorCellPhone.Location = New System.Drawing.Point(5, 120)
        Me.lblVisitorCellPhone.Name = "lblVisitorCellPhone"
        Me.lblVisitorCellPhone.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorCellPhone.TabIndex = 22
        Me.lblVisitorCellPhone.Text = "Cell Phone :"
        Me.lblVisitorCellPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorTelephone
        '
        Me.lblVisitorTelephone.Location = New System.Drawing.Point(5, 100)
        Me.lblVisitorTelephone.Name = "lblVisitorTelephone"
        Me.lblVisitorTelephone.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorTelephone.TabIndex = 21
        Me.lblVisitorTelephone.Text = "Telephone :"
        Me.lblVisitorTelephone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKioskSettingDescription
        '
        Me.lblKioskSettingDescription.Location = New System.Drawing.Point(9, 22)
        Me.lblKioskSettingDescription.Name = "lblKioskSettingDescription"
        Me.lblKioskSettingDescription.Size = New System.Drawing.Size(235, 30)
        Me.lblKioskSettingDescription.TabIndex = 20
        Me.lblKioskSettingDescription.Text = "Mark below what fields that should be visible in kiosk screen."
        '
        'lblKioskSetting
        '
        Me.lblKioskSetting.AutoSize = True
        Me.lblKioskSetting.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblKioskSetting.Location = New System.Drawing.Point(6, 0)
        Me.lblKioskSetting.Name = "lblKioskSetting"
        Me.lblKioskSetting.Size = New System.Drawing.Size(129, 13)
        Me.lblKioskSetting.TabIndex = 19
        Me.lblKioskSetting.Text = "Kiosk screen field settings"
        '
        'btnUserDefinedtextField1AllowedLocation
        '
        Me.btnUserDefinedtextField1AllowedLocation.Location = New System.Drawing.Point(212, 96)
        Me.btnUserDefinedtextField1AllowedLocation.Name = "btnUserDefinedtextField1AllowedLocation"
        Me.btnUserDefinedtextField1AllowedLocation.Size = New System.Drawing.Size(26, 20)
        Me.btnUserDefinedtextField1AllowedLocation.TabIndex = 135
        Me.btnUserDefinedtextField1AllowedLocation.Text = "..."
        Me.btnUserDefinedtextField1AllowedLocation.UseVisualStyleBackColor = True
        Me.btnUserDefinedtextField1AllowedLocation.Visible = False
        '
        'btnUserDefinedtextField2AllowedLocation
        '
        Me.btnUserDefinedtextField2AllowedLocation.Location = New System.Drawing.Point(439, 96)
        Me.btnUserDefinedtextField2AllowedLocation.Name = "btnUserDefinedtextField2AllowedLocation"
        Me.btnUserDefinedtextField2AllowedLocation.Size = New System.Drawing.Size(26, 20)
        Me.btnUserDefinedtextField2AllowedLocation.TabIndex = 136
        Me.btnUserDefinedtextField2AllowedLocation.Text = "..."
        Me.btnUserDefinedtextField2AllowedLocation.UseVisualStyleBackColor = True
        Me.btnUserDefinedtextField2AllowedLocation.Visible = False
        '
        'btnUserDefinedtextField3AllowedLocation
        '
        Me.btnUserDefinedtextField3AllowedLocation.Location = New System.Drawing.Point(669, 96)
        Me.btnUserDefinedtextField3AllowedLocation.Name = "btnUserDefinedtextField3AllowedLocation"
        Me.btnUserDefinedtextField3AllowedLocation.Size = New System.Drawing.Size(26, 20)
        Me.btnUserDefinedtextField3AllowedLocation.TabIndex = 137
        Me.btnUserDefinedtextField3AllowedLocation.Text = "..."
        Me.btnUserDefinedtextField3AllowedLocation.UseVisualStyleBackColor = True
        Me.btnUserDefinedtextField3AllowedLocation.Visible = False
        '
        'btnUserDefinedListField1AllowedLocation
        '
        Me.btnUserDefinedListField1AllowedLocation.Location = New System.Drawing.Point(212, 242)
        Me.btnUserDefinedListField1AllowedLocation.Name = "btnUserDefinedListField1AllowedLocation"
        Me.btnUserDefinedListField1AllowedLocation.Size = New System.Drawing.Size(26, 20)
        Me.btnUserDefinedListField1AllowedLocation.TabIndex = 138
        Me.btnUserDefinedListField1AllowedLocation.Text = "..."
        Me.btnUserDefinedListField1AllowedLocation.UseVisualStyleBackColor = True
        Me.btnUserDefinedListField1AllowedLocation.Visible = False
        '
        'btnUserDefinedListField2AllowedLocation
        '
        Me.btnUserDefinedListField2AllowedLocation.Location = New System.Drawing.Point(439, 242)
        Me.btnUserDefinedListField2AllowedLocation.Name = "btnUserDefinedListField2AllowedLocation"
        Me.btnUserDefinedListField2AllowedLocation.Size = New System.Drawing.Size(26, 20)
        Me.btnUserDefinedListField2AllowedLocation.TabIndex = 139
        Me.btnUserDefinedListField2AllowedLocation.Text = "..."
        Me.btnUserDefinedListField2AllowedLocation.UseVisualStyleBackColor = True
        Me.btnUserDefinedListField2AllowedLocation.Visible = False
        '
        'btnUserDefinedListField3AllowedLocation
        '
        Me.btnUserDefinedListField3AllowedLocation.Location = New System.Drawing.Point(669, 242)
        Me.btnUserDefinedListField3AllowedLocation.Name = "btnUserDefinedListField3AllowedLocation"
        Me.btnUserDefinedListField3AllowedLocation.Size = New System.Drawing.Size(26, 20)
        Me.btnUserDefinedListField3AllowedLocation.TabIndex = 140
        Me.btnUserDefinedListField3AllowedLocation.Text = "..."
        Me.btnUserDefinedListField3AllowedLocation.UseVisualStyleBackColor = True
        Me.btnUserDefinedListField3AllowedLocation.Visible = False
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Användardefinierade fält"
        Me.hdrTop.InfoImage = My.Resources.Resources.login_config_32
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Förändra antal extra fält som ska användas vid inloggning"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(990, 67)
        Me.hdrTop.TabIndex = 0
        Me.hdrTop.TabStop = False
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(124, 303)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(101, 20)
        Me.txtOutput.TabIndex = 55
        '
        'txtInputMask
        '
        Me.txtInputMask.Location = New System.Drawing.Point(124, 277)
        Me.txtInputMask.Name = "txtInputMask"
        Me.txtInputMask.Size = New System.Drawing.Size(101, 20)
        Me.txtInputMask.TabIndex = 54
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Location = New System.Drawing.Point(78, 310)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(42, 13)
        Me.lblOutput.TabIndex = 57
        Me.lblOutput.Text = "Output:"
        '
        'lblInputMask
        '
        Me.lblInputMask.AutoSize = True
        Me.lblInputMask.Location = New System.Drawing.Point(57, 284)
        Me.lblInputMask.Name = "lblInputMask"
        Me.lblInputMask.Size = New System.Drawing.Size(63, 13)
        Me.lblInputMask.TabIndex = 56
        Me.lblInputMask.Text = "Input Mask:"
        '
        'UserDefinedFieldSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnUserDefinedListField3AllowedLocation)
        Me.Controls.Add(Me.btnUserDefinedListField2AllowedLocation)
        Me.Controls.Add(Me.btnUserDefinedListField1AllowedLocation)
        Me.Controls.Add(Me.btnUserDefinedtextField3AllowedLocation)
        Me.Controls.Add(Me.btnUserDefinedtextField2AllowedLocation)
        Me.Controls.Add(Me.btnUserDefinedtextField1AllowedLocation)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnVisitorExtraFields)
        Me.Controls.Add(Me.chkClearFieldC2)
        Me.Controls.Add(Me.chkClearFieldB2)
        Me.Controls.Add(Me.chkClearFieldA2)
        Me.Controls.Add(Me.chkClearFieldC1)
        Me.Controls.Add(Me.chkClearFieldB1)
        Me.Controls.Add(Me.chkClearFieldA1)
        Me.Controls.Add(Me.chkRequiredA2)
        Me.Controls.Add(Me.chkRequiredB2)
        Me.Controls.Add(Me.chkRequiredC2)
        Me.Controls.Add(Me.chkRequiredC1)
        Me.Controls.Add(Me.chkRequiredB1)
        Me.Controls.Add(Me.chkRequiredA1)
        Me.Controls.Add(Me.udfVisibilityList3)
        Me.Controls.Add(Me.lblVisibilityList3)
        Me.Controls.Add(Me.udfVisibilityList2)
        Me.Controls.Add(Me.lblVisibilityList2)
        Me.Controls.Add(Me.udfVisibilityList1)
        Me.Controls.Add(Me.lblVisibilityList1)
        Me.Controls.Add(Me.udfVisibilityText3)
        Me.Controls.Add(Me.lblVisibility3)
        Me.Controls.Add(Me.udfVisibilityText2)
        Me.Controls.Add(Me.lblVisibility2)
        Me.Controls.Add(Me.udfVisibilityText1)
        Me.Controls.Add(Me.lblVisibility1)
        Me.Controls.Add(Me.lnkLanguage)
        Me.Controls.Add(Me.btnValueEdit3)
        Me.Controls.Add(Me.btnValueDel3)
        Me.Controls.Add(Me.btnValueAdd3)
        Me.Controls.Add(Me.btnValueEdit2)
        Me.Controls.Add(Me.btnValueDel2)
        Me.Controls.Add(Me.btnValueAdd2)
        Me.Controls.Add(Me.btnValueEdit1)
        Me.Controls.Add(Me.btnOrderDown)
        Me.Controls.Add(Me.btnOrderUp)
        Me.Controls.Add(Me.lstFieldOrder)
        Me.Controls.Add(Me.lstValues3)
        Me.Controls.Add(Me.lstValues2)
        Me.Controls.Add(Me.btnValueDel1)
        Me.Controls.Add(Me.btnValueAdd1)
        Me.Controls.Add(Me.lstValues1)
        Me.Controls.Add(Me.txtNameList3)
        Me.Controls.Add(Me.chkActiveList3)
        Me.Controls.Add(Me.txtNameList2)
        Me.Controls.Add(Me.chkActiveList2)
        Me.Controls.Add(Me.txtNameList1)
        Me.Controls.Add(Me.chkActiveList1)
        Me.Controls.Add(Me.txtNameText3)
        Me.Controls.Add(Me.chkActiveText3)
        Me.Controls.Add(Me.txtNameText2)
        Me.Controls.Add(Me.chkActiveText2)
        Me.Controls.Add(Me.txtNameText1)
        Me.Controls.Add(Me.chkActiveText1)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.lblFieldOrder)
        Me.Controls.Add(Me.lblListValues3)
        Me.Controls.Add(Me.lblListValues2)
        Me.Controls.Add(Me.lblListValues1)
        Me.Controls.Add(Me.lblNameList3)
        Me.Controls.Add(Me.lblNameList2)
        Me.Controls.Add(Me.lblNameList1)
        Me.Controls.Add(Me.lblNameText3)
        Me.Controls.Add(Me.lblNameText2)
        Me.Controls.Add(Me.lblNameText1)
        Me.Name = "UserDefinedFieldSettingsUI"
        Me.Size = New System.Drawing.Size(990, 660)
        Me.Controls.SetChildIndex(Me.lblNameText1, 0)
        Me.Controls.SetChildIndex(Me.lblNameText2, 0)
        Me.Controls.SetChildIndex(Me.lblNameText3, 0)
        Me.Controls.SetChildIndex(Me.lblNameList1, 0)
        Me.Controls.SetChildIndex(Me.lblNameList2, 0)
        Me.Controls.SetChildIndex(Me.lblNameList3, 0)
        Me.Controls.SetChildIndex(Me.lblListValues1, 0)
        Me.Controls.SetChildIndex(Me.lblListValues2, 0)
        Me.Controls.SetChildIndex(Me.lblListValues3, 0)
        Me.Controls.SetChildIndex(Me.lblFieldOrder, 0)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.chkActiveText1, 0)
        Me.Controls.SetChildIndex(Me.txtNameText1, 0)
        Me.Controls.SetChildIndex(Me.chkActiveText2, 0)
        Me.Controls.SetChildIndex(Me.txtNameText2, 0)
        Me.Controls.SetChildIndex(Me.chkActiveText3, 0)
        Me.Controls.SetChildIndex(Me.txtNameText3, 0)
        Me.Controls.SetChildIndex(Me.chkActiveList1, 0)
        Me.Controls.SetChildIndex(Me.txtNameList1, 0)
        Me.Controls.SetChildIndex(Me.chkActiveList2, 0)
        Me.Controls.SetChildIndex(Me.txtNameList2, 0)
        Me.Controls.SetChildIndex(Me.chkActiveList3, 0)
        Me.Controls.SetChildIndex(Me.txtNameList3, 0)
        Me.Controls.SetChildIndex(Me.lstValues1, 0)
        Me.Controls.SetChildIndex(Me.btnValueAdd1, 0)
        Me.Controls.SetChildIndex(Me.btnValueDel1, 0)
        Me.Controls.SetChildIndex(Me.lstValues2, 0)
        Me.Controls.SetChildIndex(Me.lstValues3, 0)
        Me.Controls.SetChildIndex(Me.lstFieldOrder, 0)
        Me.Controls.SetChildIndex(Me.btnOrderUp, 0)
        Me.Controls.SetChildIndex(Me.btnOrderDown, 0)
        Me.Controls.SetChildIndex(Me.btnValueEdit1, 0)
        Me.Controls.SetChildIndex(Me.btnValueAdd2, 0)
        Me.Controls.SetChildIndex(Me.btnValueDel2, 0)
        Me.Controls.SetChildIndex(Me.btnValueEdit2, 0)
        Me.Controls.SetChildIndex(Me.btnValueAdd3, 0)
        Me.Controls.SetChildIndex(Me.btnValueDel3, 0)
        Me.Controls.SetChildIndex(Me.btnValueEdit3, 0)
        Me.Controls.SetChildIndex(Me.lnkLanguage, 0)
        Me.Controls.SetChildIndex(Me.lblVisibility1, 0)
        Me.Controls.SetChildIndex(Me.udfVisibilityText1, 0)
        Me.Controls.SetChildIndex(Me.lblVisibility2, 0)
        Me.Controls.SetChildIndex(Me.udfVisibilityText2, 0)
        Me.Controls.SetChildIndex(Me.lblVisibility3, 0)
        Me.Controls.SetChildIndex(Me.udfVisibilityText3, 0)
        Me.Controls.SetChildIndex(Me.lblVisibilityList1, 0)
        Me.Controls.SetChildIndex(Me.udfVisibilityList1, 0)
        Me.Controls.SetChildIndex(Me.lblVisibilityList2, 0)
        Me.Controls.SetChildIndex(Me.udfVisibilityList2, 0)
        Me.Controls.SetChildIndex(Me.lblVisibilityList3, 0)
        Me.Controls.SetChildIndex(Me.udfVisibilityList3, 0)
        Me.Controls.SetChildIndex(Me.chkRequiredA1, 0)
        Me.Controls.SetChildIndex(Me.chkRequiredB1, 0)
        Me.Controls.SetChildIndex(Me.chkRequiredC1, 0)
        Me.Controls.SetChildIndex(Me.chkRequiredC2, 0)
        Me.Controls.SetChildIndex(Me.chkRequiredB2, 0)
        Me.Controls.SetChildIndex(Me.chkRequiredA2, 0)
        Me.Controls.SetChildIndex(Me.chkClearFieldA1, 0)
        Me.Controls.SetChildIndex(Me.chkClearFieldB1, 0)
        Me.Controls.SetChildIndex(Me.chkClearFieldC1, 0)
        Me.Controls.SetChildIndex(Me.chkClearFieldA2, 0)
        Me.Controls.SetChildIndex(Me.chkClearFieldB2, 0)
        Me.Controls.SetChildIndex(Me.chkClearFieldC2, 0)
        Me.Controls.SetChildIndex(Me.btnVisitorExtraFields, 0)
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnUserDefinedtextField1AllowedLocation, 0)
        Me.Controls.SetChildIndex(Me.btnUserDefinedtextField2AllowedLocation, 0)
        Me.Controls.SetChildIndex(Me.btnUserDefinedtextField3AllowedLocation, 0)
        Me.Controls.SetChildIndex(Me.btnUserDefinedListField1AllowedLocation, 0)
        Me.Controls.SetChildIndex(Me.btnUserDefinedListField2AllowedLocation, 0)
        Me.Controls.SetChildIndex(Me.btnUserDefinedListField3AllowedLocation, 0)
        Me.PanelContainer.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
