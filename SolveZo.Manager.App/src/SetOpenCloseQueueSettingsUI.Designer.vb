<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetOpenCloseQueueSettingsUI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetOpenCloseQueueSettingsUI))
        Me.chkOpenTimes1 = New System.Windows.Forms.CheckBox()
        Me.cmbOpenStartTimeHour1 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenStartTimeMinute1 = New System.Windows.Forms.ComboBox()
        Me.lblDoorTriggerBy = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbOpenCloseTimeMinute1 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenCloseTimeHour1 = New System.Windows.Forms.ComboBox()
        Me.lblOpentimes = New System.Windows.Forms.Label()
        Me.lblClosedbreak = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbBreakCloseTimeMinute1 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakCloseTimeHour1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbBreakStartTimeMinute1 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakStartTimeHour1 = New System.Windows.Forms.ComboBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkBreakTimes1 = New System.Windows.Forms.CheckBox()
        Me.chkBreakTimes2 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbBreakCloseTimeMinute2 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakCloseTimeHour2 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbBreakStartTimeMinute2 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakStartTimeHour2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbOpenCloseTimeMinute2 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenCloseTimeHour2 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbOpenStartTimeMinute2 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenStartTimeHour2 = New System.Windows.Forms.ComboBox()
        Me.chkOpenTimes2 = New System.Windows.Forms.CheckBox()
        Me.chkBreakTimes3 = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbBreakCloseTimeMinute3 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakCloseTimeHour3 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbBreakStartTimeMinute3 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakStartTimeHour3 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbOpenCloseTimeMinute3 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenCloseTimeHour3 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbOpenStartTimeMinute3 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenStartTimeHour3 = New System.Windows.Forms.ComboBox()
        Me.chkOpenTimes3 = New System.Windows.Forms.CheckBox()
        Me.chkBreakTimes4 = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbBreakCloseTimeMinute4 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakCloseTimeHour4 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbBreakStartTimeMinute4 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakStartTimeHour4 = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbOpenCloseTimeMinute4 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenCloseTimeHour4 = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbOpenStartTimeMinute4 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenStartTimeHour4 = New System.Windows.Forms.ComboBox()
        Me.chkOpenTimes4 = New System.Windows.Forms.CheckBox()
        Me.chkBreakTimes5 = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmbBreakCloseTimeMinute5 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakCloseTimeHour5 = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbBreakStartTimeMinute5 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakStartTimeHour5 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbOpenCloseTimeMinute5 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenCloseTimeHour5 = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbOpenStartTimeMinute5 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenStartTimeHour5 = New System.Windows.Forms.ComboBox()
        Me.chkOpenTimes5 = New System.Windows.Forms.CheckBox()
        Me.chkBreakTimes6 = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbBreakCloseTimeMinute6 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakCloseTimeHour6 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmbBreakStartTimeMinute6 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakStartTimeHour6 = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbOpenCloseTimeMinute6 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenCloseTimeHour6 = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbOpenStartTimeMinute6 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenStartTimeHour6 = New System.Windows.Forms.ComboBox()
        Me.chkOpenTimes6 = New System.Windows.Forms.CheckBox()
        Me.chkBreakTimes0 = New System.Windows.Forms.CheckBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbBreakCloseTimeMinute0 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakCloseTimeHour0 = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmbBreakStartTimeMinute0 = New System.Windows.Forms.ComboBox()
        Me.cmbBreakStartTimeHour0 = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cmbOpenCloseTimeMinute0 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenCloseTimeHour0 = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cmbOpenStartTimeMinute0 = New System.Windows.Forms.ComboBox()
        Me.cmbOpenStartTimeHour0 = New System.Windows.Forms.ComboBox()
        Me.chkOpenTimes0 = New System.Windows.Forms.CheckBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.txtMessage = New SolveZo.Common.RichTextBoxEx()
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.SuspendLayout()
        '
        'chkOpenTimes1
        '
        Me.chkOpenTimes1.AutoSize = True
        Me.chkOpenTimes1.Location = New System.Drawing.Point(38, 82)
        Me.chkOpenTimes1.Name = "chkOpenTimes1"
        Me.chkOpenTimes1.Size = New System.Drawing.Size(64, 17)
        Me.chkOpenTimes1.TabIndex = 134
        Me.chkOpenTimes1.Tag = "1"
        Me.chkOpenTimes1.Text = "Monday"
        Me.chkOpenTimes1.UseVisualStyleBackColor = True
        '
        'cmbOpenStartTimeHour1
        '
        Me.cmbOpenStartTimeHour1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeHour1.Enabled = False
        Me.cmbOpenStartTimeHour1.FormattingEnabled = True
        Me.cmbOpenStartTimeHour1.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeHour1.Location = New System.Drawing.Point(121, 82)
        Me.cmbOpenStartTimeHour1.Name = "cmbOpenStartTimeHour1"
        Me.cmbOpenStartTimeHour1.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeHour1.TabIndex = 136
        '
        'cmbOpenStartTimeMinute1
        '
        Me.cmbOpenStartTimeMinute1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeMinute1.Enabled = False
        Me.cmbOpenStartTimeMinute1.FormattingEnabled = True
        Me.cmbOpenStartTimeMinute1.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeMinute1.Location = New System.Drawing.Point(197, 82)
        Me.cmbOpenStartTimeMinute1.Name = "cmbOpenStartTimeMinute1"
        Me.cmbOpenStartTimeMinute1.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeMinute1.TabIndex = 137
        '
        'lblDoorTriggerBy
        '
        Me.lblDoorTriggerBy.AutoSize = True
        Me.lblDoorTriggerBy.Location = New System.Drawing.Point(182, 82)
        Me.lblDoorTriggerBy.Name = "lblDoorTriggerBy"
        Me.lblDoorTriggerBy.Size = New System.Drawing.Size(10, 13)
        Me.lblDoorTriggerBy.TabIndex = 138
        Me.lblDoorTriggerBy.Text = ":"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(259, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 13)
        Me.Label1.TabIndex = 139
        Me.Label1.Text = "to"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(341, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(10, 13)
        Me.Label2.TabIndex = 142
        Me.Label2.Text = ":"
        '
        'cmbOpenCloseTimeMinute1
        '
        Me.cmbOpenCloseTimeMinute1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeMinute1.Enabled = False
        Me.cmbOpenCloseTimeMinute1.FormattingEnabled = True
        Me.cmbOpenCloseTimeMinute1.Location = New System.Drawing.Point(356, 82)
        Me.cmbOpenCloseTimeMinute1.Name = "cmbOpenCloseTimeMinute1"
        Me.cmbOpenCloseTimeMinute1.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeMinute1.TabIndex = 141
        '
        'cmbOpenCloseTimeHour1
        '
        Me.cmbOpenCloseTimeHour1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeHour1.Enabled = False
        Me.cmbOpenCloseTimeHour1.FormattingEnabled = True
        Me.cmbOpenCloseTimeHour1.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenCloseTimeHour1.Location = New System.Drawing.Point(280, 82)
        Me.cmbOpenCloseTimeHour1.Name = "cmbOpenCloseTimeHour1"
        Me.cmbOpenCloseTimeHour1.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeHour1.TabIndex = 140
        '
        'lblOpentimes
        '
        Me.lblOpentimes.AutoSize = True
        Me.lblOpentimes.Location = New System.Drawing.Point(118, 65)
        Me.lblOpentimes.Name = "lblOpentimes"
        Me.lblOpentimes.Size = New System.Drawing.Size(64, 13)
        Me.lblOpentimes.TabIndex = 143
        Me.lblOpentimes.Text = "Open Times"
        '
        'lblClosedbreak
        '
        Me.lblClosedbreak.AutoSize = True
        Me.lblClosedbreak.Location = New System.Drawing.Point(464, 65)
        Me.lblClosedbreak.Name = "lblClosedbreak"
        Me.lblClosedbreak.Size = New System.Drawing.Size(84, 13)
        Me.lblClosedbreak.TabIndex = 151
        Me.lblClosedbreak.Text = "Closed for break"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(687, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(10, 13)
        Me.Label5.TabIndex = 150
        Me.Label5.Text = ":"
        '
        'cmbBreakCloseTimeMinute1
        '
        Me.cmbBreakCloseTimeMinute1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeMinute1.Enabled = False
        Me.cmbBreakCloseTimeMinute1.FormattingEnabled = True
        Me.cmbBreakCloseTimeMinute1.Location = New System.Drawing.Point(702, 82)
        Me.cmbBreakCloseTimeMinute1.Name = "cmbBreakCloseTimeMinute1"
        Me.cmbBreakCloseTimeMinute1.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeMinute1.TabIndex = 149
        '
        'cmbBreakCloseTimeHour1
        '
        Me.cmbBreakCloseTimeHour1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeHour1.Enabled = False
        Me.cmbBreakCloseTimeHour1.FormattingEnabled = True
        Me.cmbBreakCloseTimeHour1.Location = New System.Drawing.Point(626, 82)
        Me.cmbBreakCloseTimeHour1.Name = "cmbBreakCloseTimeHour1"
        Me.cmbBreakCloseTimeHour1.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeHour1.TabIndex = 148
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(604, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "to"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(528, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(10, 13)
        Me.Label7.TabIndex = 146
        Me.Label7.Text = ":"
        '
        'cmbBreakStartTimeMinute1
        '
        Me.cmbBreakStartTimeMinute1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeMinute1.Enabled = False
        Me.cmbBreakStartTimeMinute1.FormattingEnabled = True
        Me.cmbBreakStartTimeMinute1.Location = New System.Drawing.Point(543, 82)
        Me.cmbBreakStartTimeMinute1.Name = "cmbBreakStartTimeMinute1"
        Me.cmbBreakStartTimeMinute1.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeMinute1.TabIndex = 145
        '
        'cmbBreakStartTimeHour1
        '
        Me.cmbBreakStartTimeHour1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeHour1.Enabled = False
        Me.cmbBreakStartTimeHour1.FormattingEnabled = True
        Me.cmbBreakStartTimeHour1.Location = New System.Drawing.Point(466, 82)
        Me.cmbBreakStartTimeHour1.Name = "cmbBreakStartTimeHour1"
        Me.cmbBreakStartTimeHour1.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeHour1.TabIndex = 144
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(673, 434)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(85, 23)
        Me.btnOk.TabIndex = 153
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(673, 459)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 152
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkBreakTimes1
        '
        Me.chkBreakTimes1.AutoSize = True
        Me.chkBreakTimes1.Location = New System.Drawing.Point(432, 86)
        Me.chkBreakTimes1.Name = "chkBreakTimes1"
        Me.chkBreakTimes1.Size = New System.Drawing.Size(15, 14)
        Me.chkBreakTimes1.TabIndex = 154
        Me.chkBreakTimes1.Tag = "1"
        Me.chkBreakTimes1.UseVisualStyleBackColor = True
        '
        'chkBreakTimes2
        '
        Me.chkBreakTimes2.AutoSize = True
        Me.chkBreakTimes2.Location = New System.Drawing.Point(432, 128)
        Me.chkBreakTimes2.Name = "chkBreakTimes2"
        Me.chkBreakTimes2.Size = New System.Drawing.Size(15, 14)
        Me.chkBreakTimes2.TabIndex = 170
        Me.chkBreakTimes2.Tag = "2"
        Me.chkBreakTimes2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(687, 125)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(10, 13)
        Me.Label8.TabIndex = 169
        Me.Label8.Text = ":"
        '
        'cmbBreakCloseTimeMinute2
        '
        Me.cmbBreakCloseTimeMinute2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeMinute2.Enabled = False
        Me.cmbBreakCloseTimeMinute2.FormattingEnabled = True
        Me.cmbBreakCloseTimeMinute2.Location = New System.Drawing.Point(702, 125)
        Me.cmbBreakCloseTimeMinute2.Name = "cmbBreakCloseTimeMinute2"
        Me.cmbBreakCloseTimeMinute2.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeMinute2.TabIndex = 168
        '
        'cmbBreakCloseTimeHour2
        '
        Me.cmbBreakCloseTimeHour2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeHour2.Enabled = False
        Me.cmbBreakCloseTimeHour2.FormattingEnabled = True
        Me.cmbBreakCloseTimeHour2.Location = New System.Drawing.Point(626, 125)
        Me.cmbBreakCloseTimeHour2.Name = "cmbBreakCloseTimeHour2"
        Me.cmbBreakCloseTimeHour2.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeHour2.TabIndex = 167
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(604, 125)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 13)
        Me.Label9.TabIndex = 166
        Me.Label9.Text = "to"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(528, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(10, 13)
        Me.Label10.TabIndex = 165
        Me.Label10.Text = ":"
        '
        'cmbBreakStartTimeMinute2
        '
        Me.cmbBreakStartTimeMinute2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeMinute2.Enabled = False
        Me.cmbBreakStartTimeMinute2.FormattingEnabled = True
        Me.cmbBreakStartTimeMinute2.Location = New System.Drawing.Point(543, 125)
        Me.cmbBreakStartTimeMinute2.Name = "cmbBreakStartTimeMinute2"
        Me.cmbBreakStartTimeMinute2.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeMinute2.TabIndex = 164
        '
        'cmbBreakStartTimeHour2
        '
        Me.cmbBreakStartTimeHour2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeHour2.Enabled = False
        Me.cmbBreakStartTimeHour2.FormattingEnabled = True
        Me.cmbBreakStartTimeHour2.Location = New System.Drawing.Point(466, 125)
        Me.cmbBreakStartTimeHour2.Name = "cmbBreakStartTimeHour2"
        Me.cmbBreakStartTimeHour2.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeHour2.TabIndex = 163
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(341, 125)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(10, 13)
        Me.Label11.TabIndex = 162
        Me.Label11.Text = ":"
        '
        'cmbOpenCloseTimeMinute2
        '
        Me.cmbOpenCloseTimeMinute2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeMinute2.Enabled = False
        Me.cmbOpenCloseTimeMinute2.FormattingEnabled = True
        Me.cmbOpenCloseTimeMinute2.Location = New System.Drawing.Point(356, 125)
        Me.cmbOpenCloseTimeMinute2.Name = "cmbOpenCloseTimeMinute2"
        Me.cmbOpenCloseTimeMinute2.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeMinute2.TabIndex = 161
        '
        'cmbOpenCloseTimeHour2
        '
        Me.cmbOpenCloseTimeHour2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeHour2.Enabled = False
        Me.cmbOpenCloseTimeHour2.FormattingEnabled = True
        Me.cmbOpenCloseTimeHour2.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenCloseTimeHour2.Location = New System.Drawing.Point(280, 125)
        Me.cmbOpenCloseTimeHour2.Name = "cmbOpenCloseTimeHour2"
        Me.cmbOpenCloseTimeHour2.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeHour2.TabIndex = 160
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(259, 125)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 13)
        Me.Label12.TabIndex = 159
        Me.Label12.Text = "to"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(182, 125)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(10, 13)
        Me.Label13.TabIndex = 158
        Me.Label13.Text = ":"
        '
        'cmbOpenStartTimeMinute2
        '
        Me.cmbOpenStartTimeMinute2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeMinute2.Enabled = False
        Me.cmbOpenStartTimeMinute2.FormattingEnabled = True
        Me.cmbOpenStartTimeMinute2.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeMinute2.Location = New System.Drawing.Point(197, 125)
        Me.cmbOpenStartTimeMinute2.Name = "cmbOpenStartTimeMinute2"
        Me.cmbOpenStartTimeMinute2.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeMinute2.TabIndex = 157
        '
        'cmbOpenStartTimeHour2
        '
        Me.cmbOpenStartTimeHour2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeHour2.Enabled = False
        Me.cmbOpenStartTimeHour2.FormattingEnabled = True
        Me.cmbOpenStartTimeHour2.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeHour2.Location = New System.Drawing.Point(121, 125)
        Me.cmbOpenStartTimeHour2.Name = "cmbOpenStartTimeHour2"
        Me.cmbOpenStartTimeHour2.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeHour2.TabIndex = 156
        '
        'chkOpenTimes2
        '
        Me.chkOpenTimes2.AutoSize = True
        Me.chkOpenTimes2.Location = New System.Drawing.Point(38, 125)
        Me.chkOpenTimes2.Name = "chkOpenTimes2"
        Me.chkOpenTimes2.Size = New System.Drawing.Size(67, 17)
        Me.chkOpenTimes2.TabIndex = 155
        Me.chkOpenTimes2.Tag = "2"
        Me.chkOpenTimes2.Text = "Tuesday"
        Me.chkOpenTimes2.UseVisualStyleBackColor = True
        '
        'chkBreakTimes3
        '
        Me.chkBreakTimes3.AutoSize = True
        Me.chkBreakTimes3.Location = New System.Drawing.Point(432, 168)
        Me.chkBreakTimes3.Name = "chkBreakTimes3"
        Me.chkBreakTimes3.Size = New System.Drawing.Size(15, 14)
        Me.chkBreakTimes3.TabIndex = 186
        Me.chkBreakTimes3.Tag = "3"
        Me.chkBreakTimes3.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(687, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 13)
        Me.Label14.TabIndex = 185
        Me.Label14.Text = ":"
        '
        'cmbBreakCloseTimeMinute3
        '
        Me.cmbBreakCloseTimeMinute3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeMinute3.Enabled = False
        Me.cmbBreakCloseTimeMinute3.FormattingEnabled = True
        Me.cmbBreakCloseTimeMinute3.Location = New System.Drawing.Point(702, 164)
        Me.cmbBreakCloseTimeMinute3.Name = "cmbBreakCloseTimeMinute3"
        Me.cmbBreakCloseTimeMinute3.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeMinute3.TabIndex = 184
        '
        'cmbBreakCloseTimeHour3
        '
        Me.cmbBreakCloseTimeHour3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeHour3.Enabled = False
        Me.cmbBreakCloseTimeHour3.FormattingEnabled = True
        Me.cmbBreakCloseTimeHour3.Location = New System.Drawing.Point(626, 164)
        Me.cmbBreakCloseTimeHour3.Name = "cmbBreakCloseTimeHour3"
        Me.cmbBreakCloseTimeHour3.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeHour3.TabIndex = 183
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(604, 164)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 13)
        Me.Label15.TabIndex = 182
        Me.Label15.Text = "to"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(528, 164)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(10, 13)
        Me.Label16.TabIndex = 181
        Me.Label16.Text = ":"
        '
        'cmbBreakStartTimeMinute3
        '
        Me.cmbBreakStartTimeMinute3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeMinute3.Enabled = False
        Me.cmbBreakStartTimeMinute3.FormattingEnabled = True
        Me.cmbBreakStartTimeMinute3.Location = New System.Drawing.Point(543, 164)
        Me.cmbBreakStartTimeMinute3.Name = "cmbBreakStartTimeMinute3"
        Me.cmbBreakStartTimeMinute3.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeMinute3.TabIndex = 180
        '
        'cmbBreakStartTimeHour3
        '
        Me.cmbBreakStartTimeHour3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeHour3.Enabled = False
        Me.cmbBreakStartTimeHour3.FormattingEnabled = True
        Me.cmbBreakStartTimeHour3.Location = New System.Drawing.Point(466, 164)
        Me.cmbBreakStartTimeHour3.Name = "cmbBreakStartTimeHour3"
        Me.cmbBreakStartTimeHour3.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeHour3.TabIndex = 179
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(341, 164)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(10, 13)
        Me.Label17.TabIndex = 178
        Me.Label17.Text = ":"
        '
        'cmbOpenCloseTimeMinute3
        '
        Me.cmbOpenCloseTimeMinute3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeMinute3.Enabled = False
        Me.cmbOpenCloseTimeMinute3.FormattingEnabled = True
        Me.cmbOpenCloseTimeMinute3.Location = New System.Drawing.Point(356, 164)
        Me.cmbOpenCloseTimeMinute3.Name = "cmbOpenCloseTimeMinute3"
        Me.cmbOpenCloseTimeMinute3.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeMinute3.TabIndex = 177
        '
        'cmbOpenCloseTimeHour3
        '
        Me.cmbOpenCloseTimeHour3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeHour3.Enabled = False
        Me.cmbOpenCloseTimeHour3.FormattingEnabled = True
        Me.cmbOpenCloseTimeHour3.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenCloseTimeHour3.Location = New System.Drawing.Point(280, 164)
        Me.cmbOpenCloseTimeHour3.Name = "cmbOpenCloseTimeHour3"
        Me.cmbOpenCloseTimeHour3.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeHour3.TabIndex = 176
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(259, 164)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 13)
        Me.Label18.TabIndex = 175
        Me.Label18.Text = "to"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(182, 164)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(10, 13)
        Me.Label19.TabIndex = 174
        Me.Label19.Text = ":"
        '
        'cmbOpenStartTimeMinute3
        '
        Me.cmbOpenStartTimeMinute3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeMinute3.Enabled = False
        Me.cmbOpenStartTimeMinute3.FormattingEnabled = True
        Me.cmbOpenStartTimeMinute3.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeMinute3.Location = New System.Drawing.Point(197, 164)
        Me.cmbOpenStartTimeMinute3.Name = "cmbOpenStartTimeMinute3"
        Me.cmbOpenStartTimeMinute3.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeMinute3.TabIndex = 173
        '
        'cmbOpenStartTimeHour3
        '
        Me.cmbOpenStartTimeHour3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeHour3.Enabled = False
        Me.cmbOpenStartTimeHour3.FormattingEnabled = True
        Me.cmbOpenStartTimeHour3.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeHour3.Location = New System.Drawing.Point(121, 164)
        Me.cmbOpenStartTimeHour3.Name = "cmbOpenStartTimeHour3"
        Me.cmbOpenStartTimeHour3.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeHour3.TabIndex = 172
        '
        'chkOpenTimes3
        '
        Me.chkOpenTimes3.AutoSize = True
        Me.chkOpenTimes3.Location = New System.Drawing.Point(38, 164)
        Me.chkOpenTimes3.Name = "chkOpenTimes3"
        Me.chkOpenTimes3.Size = New System.Drawing.Size(83, 17)
        Me.chkOpenTimes3.TabIndex = 171
        Me.chkOpenTimes3.Tag = "3"
        Me.chkOpenTimes3.Text = "Wednesday"
        Me.chkOpenTimes3.UseVisualStyleBackColor = True
        '
        'chkBreakTimes4
        '
        Me.chkBreakTimes4.AutoSize = True
        Me.chkBreakTimes4.Location = New System.Drawing.Point(432, 206)
        Me.chkBreakTimes4.Name = "chkBreakTimes4"
        Me.chkBreakTimes4.Size = New System.Drawing.Size(15, 14)
        Me.chkBreakTimes4.TabIndex = 202
        Me.chkBreakTimes4.Tag = "4"
        Me.chkBreakTimes4.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(687, 203)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(10, 13)
        Me.Label20.TabIndex = 201
        Me.Label20.Text = ":"
        '
        'cmbBreakCloseTimeMinute4
        '
        Me.cmbBreakCloseTimeMinute4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeMinute4.Enabled = False
        Me.cmbBreakCloseTimeMinute4.FormattingEnabled = True
        Me.cmbBreakCloseTimeMinute4.Location = New System.Drawing.Point(702, 203)
        Me.cmbBreakCloseTimeMinute4.Name = "cmbBreakCloseTimeMinute4"
        Me.cmbBreakCloseTimeMinute4.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeMinute4.TabIndex = 200
        '
        'cmbBreakCloseTimeHour4
        '
        Me.cmbBreakCloseTimeHour4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeHour4.Enabled = False
        Me.cmbBreakCloseTimeHour4.FormattingEnabled = True
        Me.cmbBreakCloseTimeHour4.Location = New System.Drawing.Point(626, 203)
        Me.cmbBreakCloseTimeHour4.Name = "cmbBreakCloseTimeHour4"
        Me.cmbBreakCloseTimeHour4.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeHour4.TabIndex = 199
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(604, 203)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(16, 13)
        Me.Label21.TabIndex = 198
        Me.Label21.Text = "to"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(528, 203)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(10, 13)
        Me.Label22.TabIndex = 197
        Me.Label22.Text = ":"
        '
        'cmbBreakStartTimeMinute4
        '
        Me.cmbBreakStartTimeMinute4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeMinute4.Enabled = False
        Me.cmbBreakStartTimeMinute4.FormattingEnabled = True
        Me.cmbBreakStartTimeMinute4.Location = New System.Drawing.Point(543, 203)
        Me.cmbBreakStartTimeMinute4.Name = "cmbBreakStartTimeMinute4"
        Me.cmbBreakStartTimeMinute4.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeMinute4.TabIndex = 196
        '
        'cmbBreakStartTimeHour4
        '
        Me.cmbBreakStartTimeHour4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeHour4.Enabled = False
        Me.cmbBreakStartTimeHour4.FormattingEnabled = True
        Me.cmbBreakStartTimeHour4.Location = New System.Drawing.Point(466, 203)
        Me.cmbBreakStartTimeHour4.Name = "cmbBreakStartTimeHour4"
        Me.cmbBreakStartTimeHour4.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeHour4.TabIndex = 195
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(341, 203)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(10, 13)
        Me.Label23.TabIndex = 194
        Me.Label23.Text = ":"
        '
        'cmbOpenCloseTimeMinute4
        '
        Me.cmbOpenCloseTimeMinute4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeMinute4.Enabled = False
        Me.cmbOpenCloseTimeMinute4.FormattingEnabled = True
        Me.cmbOpenCloseTimeMinute4.Location = New System.Drawing.Point(356, 203)
        Me.cmbOpenCloseTimeMinute4.Name = "cmbOpenCloseTimeMinute4"
        Me.cmbOpenCloseTimeMinute4.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeMinute4.TabIndex = 193
        '
        'cmbOpenCloseTimeHour4
        '
        Me.cmbOpenCloseTimeHour4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeHour4.Enabled = False
        Me.cmbOpenCloseTimeHour4.FormattingEnabled = True
        Me.cmbOpenCloseTimeHour4.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenCloseTimeHour4.Location = New System.Drawing.Point(280, 203)
        Me.cmbOpenCloseTimeHour4.Name = "cmbOpenCloseTimeHour4"
        Me.cmbOpenCloseTimeHour4.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeHour4.TabIndex = 192
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(259, 203)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(16, 13)
        Me.Label24.TabIndex = 191
        Me.Label24.Text = "to"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(182, 203)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(10, 13)
        Me.Label25.TabIndex = 190
        Me.Label25.Text = ":"
        '
        'cmbOpenStartTimeMinute4
        '
        Me.cmbOpenStartTimeMinute4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeMinute4.Enabled = False
        Me.cmbOpenStartTimeMinute4.FormattingEnabled = True
        Me.cmbOpenStartTimeMinute4.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeMinute4.Location = New System.Drawing.Point(197, 203)
        Me.cmbOpenStartTimeMinute4.Name = "cmbOpenStartTimeMinute4"
        Me.cmbOpenStartTimeMinute4.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeMinute4.TabIndex = 189
        '
        'cmbOpenStartTimeHour4
        '
        Me.cmbOpenStartTimeHour4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeHour4.Enabled = False
        Me.cmbOpenStartTimeHour4.FormattingEnabled = True
        Me.cmbOpenStartTimeHour4.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeHour4.Location = New System.Drawing.Point(121, 203)
        Me.cmbOpenStartTimeHour4.Name = "cmbOpenStartTimeHour4"
        Me.cmbOpenStartTimeHour4.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeHour4.TabIndex = 188
        '
        'chkOpenTimes4
        '
        Me.chkOpenTimes4.AutoSize = True
        Me.chkOpenTimes4.Location = New System.Drawing.Point(38, 203)
        Me.chkOpenTimes4.Name = "chkOpenTimes4"
        Me.chkOpenTimes4.Size = New System.Drawing.Size(70, 17)
        Me.chkOpenTimes4.TabIndex = 187
        Me.chkOpenTimes4.Tag = "4"
        Me.chkOpenTimes4.Text = "Thursday"
        Me.chkOpenTimes4.UseVisualStyleBackColor = True
        '
        'chkBreakTimes5
        '
        Me.chkBreakTimes5.AutoSize = True
        Me.chkBreakTimes5.Location = New System.Drawing.Point(432, 245)
        Me.chkBreakTimes5.Name = "chkBreakTimes5"
        Me.chkBreakTimes5.Size = New System.Drawing.Size(15, 14)
        Me.chkBreakTimes5.TabIndex = 218
        Me.chkBreakTimes5.Tag = "5"
        Me.chkBreakTimes5.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(687, 242)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(10, 13)
        Me.Label26.TabIndex = 217
        Me.Label26.Text = ":"
        '
        'cmbBreakCloseTimeMinute5
        '
        Me.cmbBreakCloseTimeMinute5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeMinute5.Enabled = False
        Me.cmbBreakCloseTimeMinute5.FormattingEnabled = True
        Me.cmbBreakCloseTimeMinute5.Location = New System.Drawing.Point(702, 242)
        Me.cmbBreakCloseTimeMinute5.Name = "cmbBreakCloseTimeMinute5"
        Me.cmbBreakCloseTimeMinute5.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeMinute5.TabIndex = 216
        '
        'cmbBreakCloseTimeHour5
        '
        Me.cmbBreakCloseTimeHour5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeHour5.Enabled = False
        Me.cmbBreakCloseTimeHour5.FormattingEnabled = True
        Me.cmbBreakCloseTimeHour5.Location = New System.Drawing.Point(626, 242)
        Me.cmbBreakCloseTimeHour5.Name = "cmbBreakCloseTimeHour5"
        Me.cmbBreakCloseTimeHour5.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeHour5.TabIndex = 215
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(604, 242)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(16, 13)
        Me.Label27.TabIndex = 214
        Me.Label27.Text = "to"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(528, 242)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(10, 13)
        Me.Label28.TabIndex = 213
        Me.Label28.Text = ":"
        '
        'cmbBreakStartTimeMinute5
        '
        Me.cmbBreakStartTimeMinute5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeMinute5.Enabled = False
        Me.cmbBreakStartTimeMinute5.FormattingEnabled = True
        Me.cmbBreakStartTimeMinute5.Location = New System.Drawing.Point(543, 242)
        Me.cmbBreakStartTimeMinute5.Name = "cmbBreakStartTimeMinute5"
        Me.cmbBreakStartTimeMinute5.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeMinute5.TabIndex = 212
        '
        'cmbBreakStartTimeHour5
        '
        Me.cmbBreakStartTimeHour5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeHour5.Enabled = False
        Me.cmbBreakStartTimeHour5.FormattingEnabled = True
        Me.cmbBreakStartTimeHour5.Location = New System.Drawing.Point(466, 242)
        Me.cmbBreakStartTimeHour5.Name = "cmbBreakStartTimeHour5"
        Me.cmbBreakStartTimeHour5.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeHour5.TabIndex = 211
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(341, 242)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(10, 13)
        Me.Label29.TabIndex = 210
        Me.Label29.Text = ":"
        '
        'cmbOpenCloseTimeMinute5
        '
        Me.cmbOpenCloseTimeMinute5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeMinute5.Enabled = False
        Me.cmbOpenCloseTimeMinute5.FormattingEnabled = True
        Me.cmbOpenCloseTimeMinute5.Location = New System.Drawing.Point(356, 242)
        Me.cmbOpenCloseTimeMinute5.Name = "cmbOpenCloseTimeMinute5"
        Me.cmbOpenCloseTimeMinute5.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeMinute5.TabIndex = 209
        '
        'cmbOpenCloseTimeHour5
        '
        Me.cmbOpenCloseTimeHour5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeHour5.Enabled = False
        Me.cmbOpenCloseTimeHour5.FormattingEnabled = True
        Me.cmbOpenCloseTimeHour5.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenCloseTimeHour5.Location = New System.Drawing.Point(280, 242)
        Me.cmbOpenCloseTimeHour5.Name = "cmbOpenCloseTimeHour5"
        Me.cmbOpenCloseTimeHour5.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeHour5.TabIndex = 208
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(259, 242)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(16, 13)
        Me.Label30.TabIndex = 207
        Me.Label30.Text = "to"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(182, 242)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(10, 13)
        Me.Label31.TabIndex = 206
        Me.Label31.Text = ":"
        '
        'cmbOpenStartTimeMinute5
        '
        Me.cmbOpenStartTimeMinute5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeMinute5.Enabled = False
        Me.cmbOpenStartTimeMinute5.FormattingEnabled = True
        Me.cmbOpenStartTimeMinute5.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeMinute5.Location = New System.Drawing.Point(197, 242)
        Me.cmbOpenStartTimeMinute5.Name = "cmbOpenStartTimeMinute5"
        Me.cmbOpenStartTimeMinute5.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeMinute5.TabIndex = 205
        '
        'cmbOpenStartTimeHour5
        '
        Me.cmbOpenStartTimeHour5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeHour5.Enabled = False
        Me.cmbOpenStartTimeHour5.FormattingEnabled = True
        Me.cmbOpenStartTimeHour5.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeHour5.Location = New System.Drawing.Point(121, 242)
        Me.cmbOpenStartTimeHour5.Name = "cmbOpenStartTimeHour5"
        Me.cmbOpenStartTimeHour5.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeHour5.TabIndex = 204
        '
        'chkOpenTimes5
        '
        Me.chkOpenTimes5.AutoSize = True
        Me.chkOpenTimes5.Location = New System.Drawing.Point(38, 242)
        Me.chkOpenTimes5.Name = "chkOpenTimes5"
        Me.chkOpenTimes5.Size = New System.Drawing.Size(54, 17)
        Me.chkOpenTimes5.TabIndex = 203
        Me.chkOpenTimes5.Tag = "5"
        Me.chkOpenTimes5.Text = "Friday"
        Me.chkOpenTimes5.UseVisualStyleBackColor = True
        '
        'chkBreakTimes6
        '
        Me.chkBreakTimes6.AutoSize = True
        Me.chkBreakTimes6.Location = New System.Drawing.Point(432, 283)
        Me.chkBreakTimes6.Name = "chkBreakTimes6"
        Me.chkBreakTimes6.Size = New System.Drawing.Size(15, 14)
        Me.chkBreakTimes6.TabIndex = 234
        Me.chkBreakTimes6.Tag = "6"
        Me.chkBreakTimes6.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(687, 280)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(10, 13)
        Me.Label32.TabIndex = 233
        Me.Label32.Text = ":"
        '
        'cmbBreakCloseTimeMinute6
        '
        Me.cmbBreakCloseTimeMinute6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeMinute6.Enabled = False
        Me.cmbBreakCloseTimeMinute6.FormattingEnabled = True
        Me.cmbBreakCloseTimeMinute6.Location = New System.Drawing.Point(702, 280)
        Me.cmbBreakCloseTimeMinute6.Name = "cmbBreakCloseTimeMinute6"
        Me.cmbBreakCloseTimeMinute6.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeMinute6.TabIndex = 232
        '
        'cmbBreakCloseTimeHour6
        '
        Me.cmbBreakCloseTimeHour6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeHour6.Enabled = False
        Me.cmbBreakCloseTimeHour6.FormattingEnabled = True
        Me.cmbBreakCloseTimeHour6.Location = New System.Drawing.Point(626, 280)
        Me.cmbBreakCloseTimeHour6.Name = "cmbBreakCloseTimeHour6"
        Me.cmbBreakCloseTimeHour6.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeHour6.TabIndex = 231
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(604, 280)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(16, 13)
        Me.Label33.TabIndex = 230
        Me.Label33.Text = "to"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(528, 280)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(10, 13)
        Me.Label34.TabIndex = 229
        Me.Label34.Text = ":"
        '
        'cmbBreakStartTimeMinute6
        '
        Me.cmbBreakStartTimeMinute6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeMinute6.Enabled = False
        Me.cmbBreakStartTimeMinute6.FormattingEnabled = True
        Me.cmbBreakStartTimeMinute6.Location = New System.Drawing.Point(543, 280)
        Me.cmbBreakStartTimeMinute6.Name = "cmbBreakStartTimeMinute6"
        Me.cmbBreakStartTimeMinute6.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeMinute6.TabIndex = 228
        '
        'cmbBreakStartTimeHour6
        '
        Me.cmbBreakStartTimeHour6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeHour6.Enabled = False
        Me.cmbBreakStartTimeHour6.FormattingEnabled = True
        Me.cmbBreakStartTimeHour6.Location = New System.Drawing.Point(466, 280)
        Me.cmbBreakStartTimeHour6.Name = "cmbBreakStartTimeHour6"
        Me.cmbBreakStartTimeHour6.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeHour6.TabIndex = 227
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(341, 280)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(10, 13)
        Me.Label35.TabIndex = 226
        Me.Label35.Text = ":"
        '
        'cmbOpenCloseTimeMinute6
        '
        Me.cmbOpenCloseTimeMinute6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeMinute6.Enabled = False
        Me.cmbOpenCloseTimeMinute6.FormattingEnabled = True
        Me.cmbOpenCloseTimeMinute6.Location = New System.Drawing.Point(356, 280)
        Me.cmbOpenCloseTimeMinute6.Name = "cmbOpenCloseTimeMinute6"
        Me.cmbOpenCloseTimeMinute6.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeMinute6.TabIndex = 225
        '
        'cmbOpenCloseTimeHour6
        '
        Me.cmbOpenCloseTimeHour6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeHour6.Enabled = False
        Me.cmbOpenCloseTimeHour6.FormattingEnabled = True
        Me.cmbOpenCloseTimeHour6.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenCloseTimeHour6.Location = New System.Drawing.Point(280, 280)
        Me.cmbOpenCloseTimeHour6.Name = "cmbOpenCloseTimeHour6"
        Me.cmbOpenCloseTimeHour6.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeHour6.TabIndex = 224
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(259, 280)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(16, 13)
        Me.Label36.TabIndex = 223
        Me.Label36.Text = "to"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(182, 280)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(10, 13)
        Me.Label37.TabIndex = 222
        Me.Label37.Text = ":"
        '
        'cmbOpenStartTimeMinute6
        '
        Me.cmbOpenStartTimeMinute6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeMinute6.Enabled = False
        Me.cmbOpenStartTimeMinute6.FormattingEnabled = True
        Me.cmbOpenStartTimeMinute6.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeMinute6.Location = New System.Drawing.Point(197, 280)
        Me.cmbOpenStartTimeMinute6.Name = "cmbOpenStartTimeMinute6"
        Me.cmbOpenStartTimeMinute6.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeMinute6.TabIndex = 221
        '
        'cmbOpenStartTimeHour6
        '
        Me.cmbOpenStartTimeHour6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeHour6.Enabled = False
        Me.cmbOpenStartTimeHour6.FormattingEnabled = True
        Me.cmbOpenStartTimeHour6.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeHour6.Location = New System.Drawing.Point(121, 280)
        Me.cmbOpenStartTimeHour6.Name = "cmbOpenStartTimeHour6"
        Me.cmbOpenStartTimeHour6.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeHour6.TabIndex = 220
        '
        'chkOpenTimes6
        '
        Me.chkOpenTimes6.AutoSize = True
        Me.chkOpenTimes6.Location = New System.Drawing.Point(38, 280)
        Me.chkOpenTimes6.Name = "chkOpenTimes6"
        Me.chkOpenTimes6.Size = New System.Drawing.Size(68, 17)
        Me.chkOpenTimes6.TabIndex = 219
        Me.chkOpenTimes6.Tag = "6"
        Me.chkOpenTimes6.Text = "Saturday"
        Me.chkOpenTimes6.UseVisualStyleBackColor = True
        '
        'chkBreakTimes0
        '
        Me.chkBreakTimes0.AutoSize = True
        Me.chkBreakTimes0.Location = New System.Drawing.Point(432, 320)
        Me.chkBreakTimes0.Name = "chkBreakTimes0"
        Me.chkBreakTimes0.Size = New System.Drawing.Size(15, 14)
        Me.chkBreakTimes0.TabIndex = 250
        Me.chkBreakTimes0.Tag = "0"
        Me.chkBreakTimes0.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(687, 316)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(10, 13)
        Me.Label38.TabIndex = 249
        Me.Label38.Text = ":"
        '
        'cmbBreakCloseTimeMinute0
        '
        Me.cmbBreakCloseTimeMinute0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeMinute0.Enabled = False
        Me.cmbBreakCloseTimeMinute0.FormattingEnabled = True
        Me.cmbBreakCloseTimeMinute0.Location = New System.Drawing.Point(702, 316)
        Me.cmbBreakCloseTimeMinute0.Name = "cmbBreakCloseTimeMinute0"
        Me.cmbBreakCloseTimeMinute0.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeMinute0.TabIndex = 248
        '
        'cmbBreakCloseTimeHour0
        '
        Me.cmbBreakCloseTimeHour0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakCloseTimeHour0.Enabled = False
        Me.cmbBreakCloseTimeHour0.FormattingEnabled = True
        Me.cmbBreakCloseTimeHour0.Location = New System.Drawing.Point(626, 316)
        Me.cmbBreakCloseTimeHour0.Name = "cmbBreakCloseTimeHour0"
        Me.cmbBreakCloseTimeHour0.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakCloseTimeHour0.TabIndex = 247
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(604, 316)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(16, 13)
        Me.Label39.TabIndex = 246
        Me.Label39.Text = "to"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(528, 316)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(10, 13)
        Me.Label40.TabIndex = 245
        Me.Label40.Text = ":"
        '
        'cmbBreakStartTimeMinute0
        '
        Me.cmbBreakStartTimeMinute0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeMinute0.Enabled = False
        Me.cmbBreakStartTimeMinute0.FormattingEnabled = True
        Me.cmbBreakStartTimeMinute0.Location = New System.Drawing.Point(543, 316)
        Me.cmbBreakStartTimeMinute0.Name = "cmbBreakStartTimeMinute0"
        Me.cmbBreakStartTimeMinute0.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeMinute0.TabIndex = 244
        '
        'cmbBreakStartTimeHour0
        '
        Me.cmbBreakStartTimeHour0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakStartTimeHour0.Enabled = False
        Me.cmbBreakStartTimeHour0.FormattingEnabled = True
        Me.cmbBreakStartTimeHour0.Location = New System.Drawing.Point(466, 316)
        Me.cmbBreakStartTimeHour0.Name = "cmbBreakStartTimeHour0"
        Me.cmbBreakStartTimeHour0.Size = New System.Drawing.Size(56, 21)
        Me.cmbBreakStartTimeHour0.TabIndex = 243
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(341, 316)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(10, 13)
        Me.Label41.TabIndex = 242
        Me.Label41.Text = ":"
        '
        'cmbOpenCloseTimeMinute0
        '
        Me.cmbOpenCloseTimeMinute0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeMinute0.Enabled = False
        Me.cmbOpenCloseTimeMinute0.FormattingEnabled = True
        Me.cmbOpenCloseTimeMinute0.Location = New System.Drawing.Point(356, 316)
        Me.cmbOpenCloseTimeMinute0.Name = "cmbOpenCloseTimeMinute0"
        Me.cmbOpenCloseTimeMinute0.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeMinute0.TabIndex = 241
        '
        'cmbOpenCloseTimeHour0
        '
        Me.cmbOpenCloseTimeHour0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenCloseTimeHour0.Enabled = False
        Me.cmbOpenCloseTimeHour0.FormattingEnabled = True
        Me.cmbOpenCloseTimeHour0.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenCloseTimeHour0.Location = New System.Drawing.Point(280, 316)
        Me.cmbOpenCloseTimeHour0.Name = "cmbOpenCloseTimeHour0"
        Me.cmbOpenCloseTimeHour0.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenCloseTimeHour0.TabIndex = 240
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(259, 316)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(16, 13)
        Me.Label42.TabIndex = 239
        Me.Label42.Text = "to"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(182, 316)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(10, 13)
        Me.Label43.TabIndex = 238
        Me.Label43.Text = ":"
        '
        'cmbOpenStartTimeMinute0
        '
        Me.cmbOpenStartTimeMinute0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeMinute0.Enabled = False
        Me.cmbOpenStartTimeMinute0.FormattingEnabled = True
        Me.cmbOpenStartTimeMinute0.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeMinute0.Location = New System.Drawing.Point(197, 316)
        Me.cmbOpenStartTimeMinute0.Name = "cmbOpenStartTimeMinute0"
        Me.cmbOpenStartTimeMinute0.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeMinute0.TabIndex = 237
        '
        'cmbOpenStartTimeHour0
        '
        Me.cmbOpenStartTimeHour0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpenStartTimeHour0.Enabled = False
        Me.cmbOpenStartTimeHour0.FormattingEnabled = True
        Me.cmbOpenStartTimeHour0.Items.AddRange(New Object() {"01", "02", "03"})
        Me.cmbOpenStartTimeHour0.Location = New System.Drawing.Point(121, 316)
        Me.cmbOpenStartTimeHour0.Name = "cmbOpenStartTimeHour0"
        Me.cmbOpenStartTimeHour0.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpenStartTimeHour0.TabIndex = 236
        '
        'chkOpenTimes0
        '
        Me.chkOpenTimes0.AutoSize = True
        Me.chkOpenTimes0.Location = New System.Drawing.Point(38, 316)
        Me.chkOpenTimes0.Name = "chkOpenTimes0"
        Me.chkOpenTimes0.Size = New System.Drawing.Size(62, 17)
        Me.chkOpenTimes0.TabIndex = 235
        Me.chkOpenTimes0.Tag = "0"
        Me.chkOpenTimes0.Text = "Sunday"
        Me.chkOpenTimes0.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(36, 346)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(92, 84)
        Me.lblMessage.TabIndex = 252
        Me.lblMessage.Text = "Message at screen when queue is not open"
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(623, 348)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(61, 13)
        Me.lblLanguage.TabIndex = 255
        Me.lblLanguage.Text = "Language :"
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(626, 369)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(112, 21)
        Me.cmbLanguage.TabIndex = 254
        '
        'btnCopy
        '
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.Location = New System.Drawing.Point(5, 65)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(27, 23)
        Me.btnCopy.TabIndex = 256
        Me.btnCopy.Text = "..."
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'txtMessage
        '
        Me.txtMessage.AutoScroll = True
        Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(121, 346)
        Me.txtMessage.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.RichText = ""
        Me.txtMessage.RTBBackColor = System.Drawing.SystemColors.Window
        Me.txtMessage.RTBText = ""
        Me.txtMessage.RTFText = "{\rtf1\ansi\ansicpg1252\deff0\nouicompat\deflang1033{\fonttbl{\f0\fnil\fcharset0 M" & _
    "icrosoft Sans Serif;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{\*\generator Riched20 10.0.16299}\viewkind4\uc1 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\pard\f0\fs20\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtMessage.Size = New System.Drawing.Size(479, 136)
        Me.txtMessage.TabIndex = 253
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Open Date and Times"
        Me.hdrTop.InfoImage = My.Resources.Resources.admin_32
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Make settings for open and closed time for simple queue!"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Margin = New System.Windows.Forms.Padding(4)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(814, 56)
        Me.hdrTop.TabIndex = 251
        Me.hdrTop.TabStop = False
        '
        'SetOpenCloseQueueSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(814, 487)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.chkBreakTimes0)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.cmbBreakCloseTimeMinute0)
        Me.Controls.Add(Me.cmbBreakCloseTimeHour0)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.cmbBreakStartTimeMinute0)
        Me.Controls.Add(Me.cmbBreakStartTimeHour0)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.cmbOpenCloseTimeMinute0)
        Me.Controls.Add(Me.cmbOpenCloseTimeHour0)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.cmbOpenStartTimeMinute0)
        Me.Controls.Add(Me.cmbOpenStartTimeHour0)
        Me.Controls.Add(Me.chkOpenTimes0)
        Me.Controls.Add(Me.chkBreakTimes6)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.cmbBreakCloseTimeMinute6)
        Me.Controls.Add(Me.cmbBreakCloseTimeHour6)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.cmbBreakStartTimeMinute6)
        Me.Controls.Add(Me.cmbBreakStartTimeHour6)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.cmbOpenCloseTimeMinute6)
        Me.Controls.Add(Me.cmbOpenCloseTimeHour6)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.cmbOpenStartTimeMinute6)
        Me.Controls.Add(Me.cmbOpenStartTimeHour6)
        Me.Controls.Add(Me.chkOpenTimes6)
        Me.Controls.Add(Me.chkBreakTimes5)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.cmbBreakCloseTimeMinute5)
        Me.Controls.Add(Me.cmbBreakCloseTimeHour5)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.cmbBreakStartTimeMinute5)
        Me.Controls.Add(Me.cmbBreakStartTimeHour5)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.cmbOpenCloseTimeMinute5)
        Me.Controls.Add(Me.cmbOpenCloseTimeHour5)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.cmbOpenStartTimeMinute5)
        Me.Controls.Add(Me.cmbOpenStartTimeHour5)
        Me.Controls.Add(Me.chkOpenTimes5)
        Me.Controls.Add(Me.chkBreakTimes4)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.cmbBreakCloseTimeMinute4)
        Me.Controls.Add(Me.cmbBreakCloseTimeHour4)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.cmbBreakStartTimeMinute4)
        Me.Controls.Add(Me.cmbBreakStartTimeHour4)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.cmbOpenCloseTimeMinute4)
        Me.Controls.Add(Me.cmbOpenCloseTimeHour4)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.cmbOpenStartTimeMinute4)
        Me.Controls.Add(Me.cmbOpenStartTimeHour4)
        Me.Controls.Add(Me.chkOpenTimes4)
        Me.Controls.Add(Me.chkBreakTimes3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmbBreakCloseTimeMinute3)
        Me.Controls.Add(Me.cmbBreakCloseTimeHour3)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmbBreakStartTimeMinute3)
        Me.Controls.Add(Me.cmbBreakStartTimeHour3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmbOpenCloseTimeMinute3)
        Me.Controls.Add(Me.cmbOpenCloseTimeHour3)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cmbOpenStartTimeMinute3)
        Me.Controls.Add(Me.cmbOpenStartTimeHour3)
        Me.Controls.Add(Me.chkOpenTimes3)
        Me.Controls.Add(Me.chkBreakTimes2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbBreakCloseTimeMinute2)
        Me.Controls.Add(Me.cmbBreakCloseTimeHour2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbBreakStartTimeMinute2)
        Me.Controls.Add(Me.cmbBreakStartTimeHour2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmbOpenCloseTimeMinute2)
        Me.Controls.Add(Me.cmbOpenCloseTimeHour2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmbOpenStartTimeMinute2)
        Me.Controls.Add(Me.cmbOpenStartTimeHour2)
        Me.Controls.Add(Me.chkOpenTimes2)
        Me.Controls.Add(Me.chkBreakTimes1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblClosedbreak)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbBreakCloseTimeMinute1)
        Me.Controls.Add(Me.cmbBreakCloseTimeHour1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbBreakStartTimeMinute1)
        Me.Controls.Add(Me.cmbBreakStartTimeHour1)
        Me.Controls.Add(Me.lblOpentimes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbOpenCloseTimeMinute1)
        Me.Controls.Add(Me.cmbOpenCloseTimeHour1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDoorTriggerBy)
        Me.Controls.Add(Me.cmbOpenStartTimeMinute1)
        Me.Controls.Add(Me.cmbOpenStartTimeHour1)
        Me.Controls.Add(Me.chkOpenTimes1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetOpenCloseQueueSettingsUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open date and times"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkOpenTimes1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbOpenStartTimeHour1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenStartTimeMinute1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDoorTriggerBy As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenCloseTimeMinute1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenCloseTimeHour1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblOpentimes As System.Windows.Forms.Label
    Friend WithEvents lblClosedbreak As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakCloseTimeMinute1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakCloseTimeHour1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakStartTimeMinute1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakStartTimeHour1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkBreakTimes1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBreakTimes2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakCloseTimeMinute2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakCloseTimeHour2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakStartTimeMinute2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakStartTimeHour2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenCloseTimeMinute2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenCloseTimeHour2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenStartTimeMinute2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenStartTimeHour2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkOpenTimes2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBreakTimes3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakCloseTimeMinute3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakCloseTimeHour3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakStartTimeMinute3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakStartTimeHour3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenCloseTimeMinute3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenCloseTimeHour3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenStartTimeMinute3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenStartTimeHour3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkOpenTimes3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBreakTimes4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakCloseTimeMinute4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakCloseTimeHour4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakStartTimeMinute4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakStartTimeHour4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenCloseTimeMinute4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenCloseTimeHour4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenStartTimeMinute4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenStartTimeHour4 As System.Windows.Forms.ComboBox
    Friend WithEvents chkOpenTimes4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBreakTimes5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakCloseTimeMinute5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakCloseTimeHour5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakStartTimeMinute5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakStartTimeHour5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenCloseTimeMinute5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenCloseTimeHour5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenStartTimeMinute5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenStartTimeHour5 As System.Windows.Forms.ComboBox
    Friend WithEvents chkOpenTimes5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBreakTimes6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakCloseTimeMinute6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakCloseTimeHour6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakStartTimeMinute6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakStartTimeHour6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenCloseTimeMinute6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenCloseTimeHour6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenStartTimeMinute6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenStartTimeHour6 As System.Windows.Forms.ComboBox
    Friend WithEvents chkOpenTimes6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBreakTimes0 As System.Windows.Forms.CheckBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakCloseTimeMinute0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakCloseTimeHour0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmbBreakStartTimeMinute0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakStartTimeHour0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenCloseTimeMinute0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenCloseTimeHour0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cmbOpenStartTimeMinute0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpenStartTimeHour0 As System.Windows.Forms.ComboBox
    Friend WithEvents chkOpenTimes0 As System.Windows.Forms.CheckBox
    Friend WithEvents hdrTop As PageHeader
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents txtMessage As SolveZo.Common.RichTextBoxEx
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents btnCopy As System.Windows.Forms.Button
End Class
