Imports Alnovik.ApplicationFramework
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddUserDefinedListValueUI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOk = New Alnovik.ApplicationFramework.VisualButton
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.pnlMain = New Alnovik.ApplicationFramework.VisualPanel
        Me.cmbRelayName = New System.Windows.Forms.ComboBox
        Me.chkDoorRelaySignal = New System.Windows.Forms.CheckBox
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.chkSetVisitortToLocation = New System.Windows.Forms.CheckBox
        Me.cmbAccessGroupVisitor = New System.Windows.Forms.ComboBox
        Me.lblAccessgroupVisitor = New System.Windows.Forms.Label
        Me.btnUserDefinedValueAllowedLocation = New System.Windows.Forms.Button
        Me.lblShowHideControlInfo = New System.Windows.Forms.Label
        Me.pnlUDFVisibilityControls = New System.Windows.Forms.Panel
        Me.lblShowAfterThisSelectionHeader = New System.Windows.Forms.Label
        Me.lblHideFromStartHeader = New System.Windows.Forms.Label
        Me.lblControlNameHeader = New System.Windows.Forms.Label
        Me.pnlPrintSetting = New Alnovik.ApplicationFramework.VisualPanel
        Me.cmbBadge = New System.Windows.Forms.ComboBox
        Me.cbOperand = New System.Windows.Forms.ComboBox
        Me.lblOperand = New System.Windows.Forms.Label
        Me.pnlFilterList = New System.Windows.Forms.Panel
        Me.dgvFilterCondition = New System.Windows.Forms.DataGridView
        Me.ColOperand = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFiledName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCondition = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tlsList = New System.Windows.Forms.ToolStrip
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.lblFilterInfo = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.txtConValue = New System.Windows.Forms.TextBox
        Me.cbCondition = New System.Windows.Forms.ComboBox
        Me.cbFieldName = New System.Windows.Forms.ComboBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.lblCondition = New System.Windows.Forms.Label
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.chkDefaultValueInListbox = New System.Windows.Forms.CheckBox
        Me.chkPrintWifiBadge = New System.Windows.Forms.CheckBox
        Me.chkPrintBadge = New System.Windows.Forms.CheckBox
        Me.chkEnableSurvey = New System.Windows.Forms.CheckBox
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel
        Me.imgLOGO = New ImageBox
        Me.pnlMain.SuspendLayout()
        Me.pnlUDFVisibilityControls.SuspendLayout()
        Me.pnlPrintSetting.SuspendLayout()
        Me.pnlFilterList.SuspendLayout()
        CType(Me.dgvFilterCondition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsList.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOk.ExtraBorderSize = 2
        Me.btnOk.Location = New System.Drawing.Point(695, 13)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.ShowExtraColorBorder = False
        Me.btnOk.Size = New System.Drawing.Size(85, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(787, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "cancel"
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.imgLOGO)
        Me.pnlMain.Controls.Add(Me.cmbRelayName)
        Me.pnlMain.Controls.Add(Me.chkDoorRelaySignal)
        Me.pnlMain.Controls.Add(Me.cmbLocation)
        Me.pnlMain.Controls.Add(Me.chkSetVisitortToLocation)
        Me.pnlMain.Controls.Add(Me.cmbAccessGroupVisitor)
        Me.pnlMain.Controls.Add(Me.lblAccessgroupVisitor)
        Me.pnlMain.Controls.Add(Me.btnUserDefinedValueAllowedLocation)
        Me.pnlMain.Controls.Add(Me.lblShowHideControlInfo)
        Me.pnlMain.Controls.Add(Me.pnlUDFVisibilityControls)
        Me.pnlMain.Controls.Add(Me.pnlPrintSetting)
        Me.pnlMain.Controls.Add(Me.cbOperand)
        Me.pnlMain.Controls.Add(Me.lblOperand)
        Me.pnlMain.Controls.Add(Me.pnlFilterList)
        Me.pnlMain.Controls.Add(Me.lblFilterInfo)
        Me.pnlMain.Controls.Add(Me.btnAdd)
        Me.pnlMain.Controls.Add(Me.txtConValue)
        Me.pnlMain.Controls.Add(Me.cbCondition)
        Me.pnlMain.Controls.Add(Me.cbFieldName)
        Me.pnlMain.Controls.Add(Me.lblValue)
        Me.pnlMain.Controls.Add(Me.lblCondition)
        Me.pnlMain.Controls.Add(Me.lblFieldName)
        Me.pnlMain.Controls.Add(Me.chkDefaultValueInListbox)
        Me.pnlMain.Controls.Add(Me.chkPrintWifiBadge)
        Me.pnlMain.Controls.Add(Me.chkPrintBadge)
        Me.pnlMain.Controls.Add(Me.chkEnableSurvey)
        Me.pnlMain.Controls.Add(Me.txtValue)
        Me.pnlMain.Controls.Add(Me.picIcon)
        Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlMain.Controls.Add(Me.lblInfoText)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.DrawBorder = False
        Me.pnlMain.GradientColor = System.Drawing.Color.Empty
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.panel
        Me.pnlMain.Size = New System.Drawing.Size(884, 513)
        Me.pnlMain.TabIndex = 0
        '
        'cmbRelayName
        '
        Me.cmbRelayName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelayName.FormattingEnabled = True
        Me.cmbRelayName.Location = New System.Drawing.Point(320, 245)
        Me.cmbRelayName.Name = "cmbRelayName"
        Me.cmbRelayName.Size = New System.Drawing.Size(238, 21)
        Me.cmbRelayName.TabIndex = 136
        Me.cmbRelayName.Visible = False
        '
        'chkDoorRelaySignal
        '
        Me.chkDoorRelaySignal.AutoSize = True
        Me.chkDoorRelaySignal.Location = New System.Drawing.Point(72, 247)
        Me.chkDoorRelaySignal.Name = "chkDoorRelaySignal"
        Me.chkDoorRelaySignal.Size = New System.Drawing.Size(232, 17)
        Me.chkDoorRelaySignal.TabIndex = 135
        Me.chkDoorRelaySignal.Text = "When select this option, send door signal to"
        Me.chkDoorRelaySignal.UseVisualStyleBackColor = True
        Me.chkDoorRelaySignal.Visible = False
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(320, 220)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(238, 21)
        Me.cmbLocation.TabIndex = 134
        Me.cmbLocation.Visible = False
        '
        'chkSetVisitortToLocation
        '
        Me.chkSetVisitortToLocation.AutoSize = True
        Me.chkSetVisitortToLocation.Location = New System.Drawing.Point(72, 222)
        Me.chkSetVisitortToLocation.Name = "chkSetVisitortToLocation"
        Me.chkSetVisitortToLocation.Size = New System.Drawing.Size(242, 17)
        Me.chkSetVisitortToLocation.TabIndex = 133
        Me.chkSetVisitortToLocation.Text = "When select this option set visitor to location :"
        Me.chkSetVisitortToLocation.UseVisualStyleBackColor = True
        Me.chkSetVisitortToLocation.Visible = False
        '
        'cmbAccessGroupVisitor
        '
        Me.cmbAccessGroupVisitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccessGroupVisitor.FormattingEnabled = True
        Me.cmbAccessGroupVisitor.Location = New System.Drawing.Point(479, 107)
        Me.cmbAccessGroupVisitor.Name = "cmbAccessGroupVisitor"
        Me.cmbAccessGroupVisitor.Size = New System.Drawing.Size(200, 21)
        Me.cmbAccessGroupVisitor.TabIndex = 10
        Me.cmbAccessGroupVisitor.Visible = False
        '
        'lblAccessgroupVisitor
        '
        Me.lblAccessgroupVisitor.AutoSize = True
        Me.lblAccessgroupVisitor.Location = New System.Drawing.Point(476, 88)
        Me.lblAccessgroupVisitor.Name = "lblAccessgroupVisitor"
        Me.lblAccessgroupVisitor.Size = New System.Drawing.Size(117, 13)
        Me.lblAccessgroupVisitor.TabIndex = 9
        Me.lblAccessgroupVisitor.Text = "AccessGroup for Visitor"
        Me.lblAccessgroupVisitor.Visible = False
        '
        'btnUserDefinedValueAllowedLocation
        '
        Me.btnUserDefinedValueAllowedLocation.Location = New System.Drawing.Point(419, 106)
        Me.btnUserDefinedValueAllowedLocation.Name = "btnUserDefinedValueAllowedLocation"
        Me.btnUserDefinedValueAllowedLocation.Size = New System.Drawing.Size(30, 23)
        Me.btnUserDefinedValueAllowedLocation.TabIndex = 3
        Me.btnUserDefinedValueAllowedLocation.Text = "..."
        Me.btnUserDefinedValueAllowedLocation.UseVisualStyleBackColor = True
        '
        'lblShowHideControlInfo
        '
        Me.lblShowHideControlInfo.Location = New System.Drawing.Point(546, 281)
        Me.lblShowHideControlInfo.Name = "lblShowHideControlInfo"
        Me.lblShowHideControlInfo.Size = New System.Drawing.Size(335, 39)
        Me.lblShowHideControlInfo.TabIndex = 132
        Me.lblShowHideControlInfo.Text = "Possible to show/hide controls at kiosk by given value in this listbox"
        Me.lblShowHideControlInfo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlUDFVisibilityControls
        '
        Me.pnlUDFVisibilityControls.Controls.Add(Me.lblShowAfterThisSelectionHeader)
        Me.pnlUDFVisibilityControls.Controls.Add(Me.lblHideFromStartHeader)
        Me.pnlUDFVisibilityControls.Controls.Add(Me.lblControlNameHeader)
        Me.pnlUDFVisibilityControls.Location = New System.Drawing.Point(546, 326)
        Me.pnlUDFVisibilityControls.Name = "pnlUDFVisibilityControls"
        Me.pnlUDFVisibilityControls.Size = New System.Drawing.Size(338, 182)
        Me.pnlUDFVisibilityControls.TabIndex = 131
        '
        'lblShowAfterThisSelectionHeader
        '
        Me.lblShowAfterThisSelectionHeader.AutoSize = True
        Me.lblShowAfterThisSelectionHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowAfterThisSelectionHeader.Location = New System.Drawing.Point(146, 4)
        Me.lblShowAfterThisSelectionHeader.Name = "lblShowAfterThisSelectionHeader"
        Me.lblShowAfterThisSelectionHeader.Size = New System.Drawing.Size(175, 16)
        Me.lblShowAfterThisSelectionHeader.TabIndex = 133
        Me.lblShowAfterThisSelectionHeader.Text = "Show after this selection"
        '
        'lblHideFromStartHeader
        '
        Me.lblHideFromStartHeader.AutoSize = True
        Me.lblHideFromStartHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHideFromStartHeader.Location = New System.Drawing.Point(179, 23)
        Me.lblHideFromStartHeader.Name = "lblHideFromStartHeader"
        Me.lblHideFromStartHeader.Size = New System.Drawing.Size(109, 16)
        Me.lblHideFromStartHeader.TabIndex = 132
        Me.lblHideFromStartHeader.Text = "Hide from start"
        Me.lblHideFromStartHeader.Visible = False
        '
        'lblControlNameHeader
        '
        Me.lblControlNameHeader.AutoSize = True
        Me.lblControlNameHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblControlNameHeader.Location = New System.Drawing.Point(9, 4)
        Me.lblControlNameHeader.Name = "lblControlNameHeader"
        Me.lblControlNameHeader.Size = New System.Drawing.Size(103, 16)
        Me.lblControlNameHeader.TabIndex = 131
        Me.lblControlNameHeader.Text = "Name/Control"
        '
        'pnlPrintSetting
        '
        Me.pnlPrintSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPrintSetting.Controls.Add(Me.cmbBadge)
        Me.pnlPrintSetting.DrawBorder = True
        Me.pnlPrintSetting.GradientColor = System.Drawing.Color.Empty
        Me.pnlPrintSetting.Location = New System.Drawing.Point(215, 150)
        Me.pnlPrintSetting.Name = "pnlPrintSetting"
        Me.pnlPrintSetting.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.panel_white
        Me.pnlPrintSetting.Size = New System.Drawing.Size(234, 31)
        Me.pnlPrintSetting.TabIndex = 6
        '
        'cmbBadge
        '
        Me.cmbBadge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBadge.FormattingEnabled = True
        Me.cmbBadge.Location = New System.Drawing.Point(3, 4)
        Me.cmbBadge.Name = "cmbBadge"
        Me.cmbBadge.Size = New System.Drawing.Size(212, 21)
        Me.cmbBadge.TabIndex = 0
        '
        'cbOperand
        '
        Me.cbOperand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperand.FormattingEnabled = True
        Me.cbOperand.Location = New System.Drawing.Point(22, 328)
        Me.cbOperand.Name = "cbOperand"
        Me.cbOperand.Size = New System.Drawing.Size(61, 21)
        Me.cbOperand.TabIndex = 127
        '
        'lblOperand
        '
        Me.lblOperand.AutoSize = True
        Me.lblOperand.Location = New System.Drawing.Point(22, 309)
        Me.lblOperand.Name = "lblOperand"
        Me.lblOperand.Size = New System.Drawing.Size(48, 13)
        Me.lblOperand.TabIndex = 126
        Me.lblOperand.Text = "Operand"
        '
        'pnlFilterList
        '
        Me.pnlFilterList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFilterList.Controls.Add(Me.dgvFilterCondition)
        Me.pnlFilterList.Controls.Add(Me.tlsList)
        Me.pnlFilterList.Location = New System.Drawing.Point(21, 358)
        Me.pnlFilterList.Name = "pnlFilterList"
        Me.pnlFilterList.Size = New System.Drawing.Size(519, 150)
        Me.pnlFilterList.TabIndex = 125
        '
        'dgvFilterCondition
        '
        Me.dgvFilterCondition.AllowUserToAddRows = False
        Me.dgvFilterCondition.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFilterCondition.BackgroundColor = System.Drawing.Color.White
        Me.dgvFilterCondition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilterCondition.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColOperand, Me.ColFiledName, Me.ColCondition, Me.ColValue})
        Me.dgvFilterCondition.Location = New System.Drawing.Point(-1, 35)
        Me.dgvFilterCondition.Name = "dgvFilterCondition"
        Me.dgvFilterCondition.ReadOnly = True
        Me.dgvFilterCondition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFilterCondition.Size = New System.Drawing.Size(519, 114)
        Me.dgvFilterCondition.TabIndex = 107
        '
        'ColOperand
        '
        Me.ColOperand.DataPropertyName = "Operand"
        Me.ColOperand.HeaderText = "Operand"
        Me.ColOperand.Name = "ColOperand"
        Me.ColOperand.ReadOnly = True
        Me.ColOperand.Width = 55
        '
        'ColFiledName
        '
        Me.ColFiledName.HeaderText = "Field Name"
        Me.ColFiledName.Name = "ColFiledName"
        Me.ColFiledName.ReadOnly = True
        '
        'ColCondition
        '
        Me.ColCondition.HeaderText = "Condition"
        Me.ColCondition.Name = "ColCondition"
        Me.ColCondition.ReadOnly = True
        '
        'ColValue
        '
        Me.ColValue.DataPropertyName = "Value"
        Me.ColValue.HeaderText = "Value"
        Me.ColValue.Name = "ColValue"
        Me.ColValue.ReadOnly = True
        Me.ColValue.Width = 200
        '
        'tlsList
        '
        Me.tlsList.AutoSize = False
        Me.tlsList.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDelete, Me.ToolStripSeparator1})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(517, 34)
        Me.tlsList.TabIndex = 39
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbDelete
        '
        Me.tsbDelete.Image = Global.SolveZo.Manager.App.My.Resources.Resources.delete_icon_bl
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(36, 31)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 34)
        '
        'lblFilterInfo
        '
        Me.lblFilterInfo.Location = New System.Drawing.Point(19, 270)
        Me.lblFilterInfo.Name = "lblFilterInfo"
        Me.lblFilterInfo.Size = New System.Drawing.Size(521, 39)
        Me.lblFilterInfo.TabIndex = 124
        Me.lblFilterInfo.Text = "Below you can filter available host in host control at kiosk. Filter by setting b" & _
            "y field name,condition and field value. Click + to filter and then ok"
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Image = Global.SolveZo.Manager.App.My.Resources.Resources.Add
        Me.btnAdd.Location = New System.Drawing.Point(515, 325)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(27, 25)
        Me.btnAdd.TabIndex = 123
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'txtConValue
        '
        Me.txtConValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtConValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtConValue.Location = New System.Drawing.Point(341, 328)
        Me.txtConValue.Name = "txtConValue"
        Me.txtConValue.Size = New System.Drawing.Size(170, 20)
        Me.txtConValue.TabIndex = 122
        '
        'cbCondition
        '
        Me.cbCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCondition.FormattingEnabled = True
        Me.cbCondition.Location = New System.Drawing.Point(215, 328)
        Me.cbCondition.Name = "cbCondition"
        Me.cbCondition.Size = New System.Drawing.Size(120, 21)
        Me.cbCondition.TabIndex = 121
        '
        'cbFieldName
        '
        Me.cbFieldName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFieldName.FormattingEnabled = True
        Me.cbFieldName.Location = New System.Drawing.Point(89, 328)
        Me.cbFieldName.Name = "cbFieldName"
        Me.cbFieldName.Size = New System.Drawing.Size(120, 21)
        Me.cbFieldName.TabIndex = 120
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(341, 309)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(34, 13)
        Me.lblValue.TabIndex = 119
        Me.lblValue.Text = "Value"
        '
        'lblCondition
        '
        Me.lblCondition.AutoSize = True
        Me.lblCondition.Location = New System.Drawing.Point(215, 309)
        Me.lblCondition.Name = "lblCondition"
        Me.lblCondition.Size = New System.Drawing.Size(51, 13)
        Me.lblCondition.TabIndex = 118
        Me.lblCondition.Text = "Condition"
        '
        'lblFieldName
        '
        Me.lblFieldName.AutoSize = True
        Me.lblFieldName.Location = New System.Drawing.Point(89, 309)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(60, 13)
        Me.lblFieldName.TabIndex = 117
        Me.lblFieldName.Text = "Field Name"
        '
        'chkDefaultValueInListbox
        '
        Me.chkDefaultValueInListbox.AutoSize = True
        Me.chkDefaultValueInListbox.Location = New System.Drawing.Point(72, 200)
        Me.chkDefaultValueInListbox.Name = "chkDefaultValueInListbox"
        Me.chkDefaultValueInListbox.Size = New System.Drawing.Size(132, 17)
        Me.chkDefaultValueInListbox.TabIndex = 8
        Me.chkDefaultValueInListbox.Text = "Default value in listbox"
        Me.chkDefaultValueInListbox.UseVisualStyleBackColor = True
        Me.chkDefaultValueInListbox.Visible = False
        '
        'chkPrintWifiBadge
        '
        Me.chkPrintWifiBadge.AutoSize = True
        Me.chkPrintWifiBadge.Location = New System.Drawing.Point(72, 178)
        Me.chkPrintWifiBadge.Name = "chkPrintWifiBadge"
        Me.chkPrintWifiBadge.Size = New System.Drawing.Size(102, 17)
        Me.chkPrintWifiBadge.TabIndex = 7
        Me.chkPrintWifiBadge.Text = "Print Wifi Badge"
        Me.chkPrintWifiBadge.UseVisualStyleBackColor = True
        Me.chkPrintWifiBadge.Visible = False
        '
        'chkPrintBadge
        '
        Me.chkPrintBadge.AutoSize = True
        Me.chkPrintBadge.Location = New System.Drawing.Point(72, 156)
        Me.chkPrintBadge.Name = "chkPrintBadge"
        Me.chkPrintBadge.Size = New System.Drawing.Size(81, 17)
        Me.chkPrintBadge.TabIndex = 5
        Me.chkPrintBadge.Text = "Print Badge"
        Me.chkPrintBadge.UseVisualStyleBackColor = True
        Me.chkPrintBadge.Visible = False
        '
        'chkEnableSurvey
        '
        Me.chkEnableSurvey.AutoSize = True
        Me.chkEnableSurvey.Location = New System.Drawing.Point(72, 133)
        Me.chkEnableSurvey.Name = "chkEnableSurvey"
        Me.chkEnableSurvey.Size = New System.Drawing.Size(95, 17)
        Me.chkEnableSurvey.TabIndex = 4
        Me.chkEnableSurvey.Text = "Enable Survey"
        Me.chkEnableSurvey.UseVisualStyleBackColor = True
        Me.chkEnableSurvey.Visible = False
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(72, 107)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(306, 20)
        Me.txtValue.TabIndex = 2
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(21, 25)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 14
        Me.picIcon.TabStop = False
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(68, 25)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(76, 24)
        Me.lblInfoTextHeader.TabIndex = 0
        Me.lblInfoTextHeader.Text = "_header"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(72, 64)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(800, 40)
        Me.lblInfoText.TabIndex = 1
        Me.lblInfoText.Text = "_infotext"
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.btnOk)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 513)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.panel_inactive
        Me.pnlOptions.Size = New System.Drawing.Size(884, 48)
        Me.pnlOptions.TabIndex = 2
        '
        'imgLOGO
        '
        Me.imgLOGO.Image = Nothing
        Me.imgLOGO.ImageChanged = False
        Me.imgLOGO.Location = New System.Drawing.Point(588, 134)
        Me.imgLOGO.Name = "imgLOGO"
        Me.imgLOGO.PictureBoxHeight = 150
        Me.imgLOGO.PictureBoxWidth = 150
        Me.imgLOGO.ShowButtonOptions = True
        Me.imgLOGO.Size = New System.Drawing.Size(262, 156)
        Me.imgLOGO.TabIndex = 15
        Me.imgLOGO.TabStop = False
        Me.imgLOGO.Visible = False
        '
        'AddUserDefinedListValueUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddUserDefinedListValueUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "_title"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlUDFVisibilityControls.ResumeLayout(False)
        Me.pnlUDFVisibilityControls.PerformLayout()
        Me.pnlPrintSetting.ResumeLayout(False)
        Me.pnlFilterList.ResumeLayout(False)
        CType(Me.dgvFilterCondition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlMain As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents chkEnableSurvey As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintBadge As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintWifiBadge As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefaultValueInListbox As System.Windows.Forms.CheckBox
    Friend WithEvents cbOperand As System.Windows.Forms.ComboBox
    Friend WithEvents lblOperand As System.Windows.Forms.Label
    Friend WithEvents pnlFilterList As System.Windows.Forms.Panel
    Friend WithEvents dgvFilterCondition As System.Windows.Forms.DataGridView
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblFilterInfo As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents txtConValue As System.Windows.Forms.TextBox
    Friend WithEvents cbCondition As System.Windows.Forms.ComboBox
    Friend WithEvents cbFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblCondition As System.Windows.Forms.Label
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents ColOperand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFiledName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCondition As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlPrintSetting As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents cmbBadge As System.Windows.Forms.ComboBox
    Friend WithEvents pnlUDFVisibilityControls As System.Windows.Forms.Panel
    Friend WithEvents lblShowAfterThisSelectionHeader As System.Windows.Forms.Label
    Friend WithEvents lblHideFromStartHeader As System.Windows.Forms.Label
    Friend WithEvents lblControlNameHeader As System.Windows.Forms.Label
    Friend WithEvents lblShowHideControlInfo As System.Windows.Forms.Label
    Friend WithEvents btnUserDefinedValueAllowedLocation As System.Windows.Forms.Button
    Friend WithEvents cmbAccessGroupVisitor As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccessgroupVisitor As System.Windows.Forms.Label
    Friend WithEvents chkSetVisitortToLocation As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRelayName As System.Windows.Forms.ComboBox
    Friend WithEvents chkDoorRelaySignal As System.Windows.Forms.CheckBox
    Friend WithEvents imgLOGO As ImageBox
End Class
