<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuickAddGroupUI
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
        Me.components = New System.ComponentModel.Container
        Me.cbLocation = New System.Windows.Forms.ComboBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblGroupname = New System.Windows.Forms.Label
        Me.txtGroupname = New System.Windows.Forms.TextBox
        Me.lblCompanyname = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.lblHost = New System.Windows.Forms.Label
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.pnlGroupOptions = New System.Windows.Forms.Panel
        Me.radAllSend = New System.Windows.Forms.RadioButton
        Me.rad1stSend = New System.Windows.Forms.RadioButton
        Me.pnlValidtime = New Alnovik.ApplicationFramework.VisualPanel
        Me.dtpValidDate = New System.Windows.Forms.DateTimePicker
        Me.dtpValidTime = New System.Windows.Forms.DateTimePicker
        Me.lblValidDate = New System.Windows.Forms.Label
        Me.dtpVisitDate = New System.Windows.Forms.DateTimePicker
        Me.dtpVisitTime = New System.Windows.Forms.DateTimePicker
        Me.lblVisitDate = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.btnPrebook = New Alnovik.ApplicationFramework.VisualButton
        Me.lblHelpInfo = New System.Windows.Forms.Label
        Me.lblAddVisitor = New System.Windows.Forms.Label
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtHostName = New SolveZo.Common.HostNameTextboxDT
        Me.lblHostInfo = New System.Windows.Forms.Label
        Me.txtGroupVisitor = New Alnovik.ApplicationFramework.WaterMarkTextbox
        Me.chkHostMsg = New System.Windows.Forms.CheckBox
        Me.chkVisitorMsg = New System.Windows.Forms.CheckBox
        Me.pnlAccessGroupVisitor = New Alnovik.ApplicationFramework.VisualPanel
        Me.cmbAccessGroupVisitor = New System.Windows.Forms.ComboBox
        Me.lblAccessgroupVisitor = New System.Windows.Forms.Label
        Me.pnlGroupOptions.SuspendLayout()
        Me.pnlValidtime.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAccessGroupVisitor.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbLocation
        '
        Me.cbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(28, 53)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.Size = New System.Drawing.Size(254, 21)
        Me.cbLocation.TabIndex = 2
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(26, 36)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(54, 13)
        Me.lblLocation.TabIndex = 1
        Me.lblLocation.Text = "Location :"
        '
        'lblGroupname
        '
        Me.lblGroupname.AutoSize = True
        Me.lblGroupname.Location = New System.Drawing.Point(26, 78)
        Me.lblGroupname.Name = "lblGroupname"
        Me.lblGroupname.Size = New System.Drawing.Size(65, 13)
        Me.lblGroupname.TabIndex = 3
        Me.lblGroupname.Text = "Group name"
        '
        'txtGroupname
        '
        Me.txtGroupname.Location = New System.Drawing.Point(27, 95)
        Me.txtGroupname.Name = "txtGroupname"
        Me.txtGroupname.Size = New System.Drawing.Size(255, 20)
        Me.txtGroupname.TabIndex = 4
        '
        'lblCompanyname
        '
        Me.lblCompanyname.AutoSize = True
        Me.lblCompanyname.Location = New System.Drawing.Point(26, 120)
        Me.lblCompanyname.Name = "lblCompanyname"
        Me.lblCompanyname.Size = New System.Drawing.Size(80, 13)
        Me.lblCompanyname.TabIndex = 5
        Me.lblCompanyname.Text = "Company name"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(27, 137)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(255, 20)
        Me.txtCompanyName.TabIndex = 6
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.Location = New System.Drawing.Point(26, 162)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(29, 13)
        Me.lblHost.TabIndex = 7
        Me.lblHost.Text = "Host"
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(4, 4)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(145, 24)
        Me.lblInfoTextHeader.TabIndex = 0
        Me.lblInfoTextHeader.Text = "Quick Add Group"
        '
        'pnlGroupOptions
        '
        Me.pnlGroupOptions.Controls.Add(Me.radAllSend)
        Me.pnlGroupOptions.Controls.Add(Me.rad1stSend)
        Me.pnlGroupOptions.Location = New System.Drawing.Point(47, 525)
        Me.pnlGroupOptions.Name = "pnlGroupOptions"
        Me.pnlGroupOptions.Size = New System.Drawing.Size(482, 43)
        Me.pnlGroupOptions.TabIndex = 16
        '
        'radAllSend
        '
        Me.radAllSend.AutoSize = True
        Me.radAllSend.Location = New System.Drawing.Point(3, 23)
        Me.radAllSend.Name = "radAllSend"
        Me.radAllSend.Size = New System.Drawing.Size(289, 17)
        Me.radAllSend.TabIndex = 1
        Me.radAllSend.Text = "Send mail/sms for all prebook visitor confirmation to host"
        Me.radAllSend.UseVisualStyleBackColor = True
        '
        'rad1stSend
        '
        Me.rad1stSend.AutoSize = True
        Me.rad1stSend.Checked = True
        Me.rad1stSend.Location = New System.Drawing.Point(3, 3)
        Me.rad1stSend.Name = "rad1stSend"
        Me.rad1stSend.Size = New System.Drawing.Size(317, 17)
        Me.rad1stSend.TabIndex = 0
        Me.rad1stSend.TabStop = True
        Me.rad1stSend.Text = "Send mail/sms only for first prebook visitor confirmation to host"
        Me.rad1stSend.UseVisualStyleBackColor = True
        '
        'pnlValidtime
        '
        Me.pnlValidtime.Controls.Add(Me.dtpValidDate)
        Me.pnlValidtime.Controls.Add(Me.dtpValidTime)
        Me.pnlValidtime.Controls.Add(Me.lblValidDate)
        Me.pnlValidtime.Controls.Add(Me.dtpVisitDate)
        Me.pnlValidtime.Controls.Add(Me.dtpVisitTime)
        Me.pnlValidtime.Controls.Add(Me.lblVisitDate)
        Me.pnlValidtime.DrawBorder = True
        Me.pnlValidtime.GradientColor = System.Drawing.Color.Empty
        Me.pnlValidtime.Location = New System.Drawing.Point(22, 408)
        Me.pnlValidtime.Name = "pnlValidtime"
        Me.pnlValidtime.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.GroupBox2
        Me.pnlValidtime.Size = New System.Drawing.Size(283, 84)
        Me.pnlValidtime.TabIndex = 14
        '
        'dtpValidDate
        '
        Me.dtpValidDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidDate.Location = New System.Drawing.Point(5, 60)
        Me.dtpValidDate.MinDate = New Date(2019, 6, 1, 0, 0, 0, 0)
        Me.dtpValidDate.Name = "dtpValidDate"
        Me.dtpValidDate.Size = New System.Drawing.Size(142, 20)
        Me.dtpValidDate.TabIndex = 4
        '
        'dtpValidTime
        '
        Me.dtpValidTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpValidTime.Location = New System.Drawing.Point(154, 60)
        Me.dtpValidTime.Name = "dtpValidTime"
        Me.dtpValidTime.ShowUpDown = True
        Me.dtpValidTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpValidTime.TabIndex = 5
        '
        'lblValidDate
        '
        Me.lblValidDate.AutoSize = True
        Me.lblValidDate.Location = New System.Drawing.Point(3, 44)
        Me.lblValidDate.Name = "lblValidDate"
        Me.lblValidDate.Size = New System.Drawing.Size(69, 13)
        Me.lblValidDate.TabIndex = 3
        Me.lblValidDate.Text = "Valid to date:"
        '
        'dtpVisitDate
        '
        Me.dtpVisitDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVisitDate.Location = New System.Drawing.Point(5, 19)
        Me.dtpVisitDate.MinDate = New Date(2019, 6, 1, 0, 0, 0, 0)
        Me.dtpVisitDate.Name = "dtpVisitDate"
        Me.dtpVisitDate.Size = New System.Drawing.Size(142, 20)
        Me.dtpVisitDate.TabIndex = 1
        '
        'dtpVisitTime
        '
        Me.dtpVisitTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpVisitTime.Location = New System.Drawing.Point(154, 19)
        Me.dtpVisitTime.Name = "dtpVisitTime"
        Me.dtpVisitTime.ShowUpDown = True
        Me.dtpVisitTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpVisitTime.TabIndex = 2
        '
        'lblVisitDate
        '
        Me.lblVisitDate.AutoSize = True
        Me.lblVisitDate.Location = New System.Drawing.Point(3, 3)
        Me.lblVisitDate.Name = "lblVisitDate"
        Me.lblVisitDate.Size = New System.Drawing.Size(65, 13)
        Me.lblVisitDate.TabIndex = 0
        Me.lblVisitDate.Text = "Visit to date:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnPrebook)
        Me.Panel1.Location = New System.Drawing.Point(291, 592)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(227, 43)
        Me.Panel1.TabIndex = 18
        '
        'btnCancel
        '
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.LimeGreen
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(116, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = True
        Me.btnCancel.Size = New System.Drawing.Size(106, 26)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnPrebook
        '
        Me.btnPrebook.ExtraBorderColor = System.Drawing.Color.LimeGreen
        Me.btnPrebook.ExtraBorderSize = 2
        Me.btnPrebook.Location = New System.Drawing.Point(6, 8)
        Me.btnPrebook.Name = "btnPrebook"
        Me.btnPrebook.ShowExtraColorBorder = True
        Me.btnPrebook.Size = New System.Drawing.Size(106, 26)
        Me.btnPrebook.TabIndex = 0
        Me.btnPrebook.Text = "Prebook"
        Me.btnPrebook.UseVisualStyleBackColor = True
        '
        'lblHelpInfo
        '
        Me.lblHelpInfo.AutoSize = True
        Me.lblHelpInfo.Location = New System.Drawing.Point(24, 294)
        Me.lblHelpInfo.Name = "lblHelpInfo"
        Me.lblHelpInfo.Size = New System.Drawing.Size(216, 13)
        Me.lblHelpInfo.TabIndex = 12
        Me.lblHelpInfo.Text = "Add visitor in group below. One at each row."
        '
        'lblAddVisitor
        '
        Me.lblAddVisitor.AutoSize = True
        Me.lblAddVisitor.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddVisitor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblAddVisitor.Location = New System.Drawing.Point(4, 266)
        Me.lblAddVisitor.Name = "lblAddVisitor"
        Me.lblAddVisitor.Size = New System.Drawing.Size(97, 24)
        Me.lblAddVisitor.TabIndex = 11
        Me.lblAddVisitor.Text = "Add Visitor"
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'txtHostName
        '
        Me.txtHostName.Location = New System.Drawing.Point(27, 179)
        Me.txtHostName.MaxItemsVisible = 8
        Me.txtHostName.MaxLength = 100
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(255, 20)
        Me.txtHostName.TabIndex = 8
        '
        'lblHostInfo
        '
        Me.lblHostInfo.AutoSize = True
        Me.lblHostInfo.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblHostInfo.Location = New System.Drawing.Point(24, 202)
        Me.lblHostInfo.Name = "lblHostInfo"
        Me.lblHostInfo.Size = New System.Drawing.Size(46, 13)
        Me.lblHostInfo.TabIndex = 9
        Me.lblHostInfo.Text = "_dummy"
        Me.lblHostInfo.Visible = False
        '
        'txtGroupVisitor
        '
        Me.txtGroupVisitor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGroupVisitor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupVisitor.ForeColor = System.Drawing.Color.Silver
        Me.txtGroupVisitor.Location = New System.Drawing.Point(27, 310)
        Me.txtGroupVisitor.Multiline = True
        Me.txtGroupVisitor.Name = "txtGroupVisitor"
        Me.txtGroupVisitor.PasswordCharEx = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGroupVisitor.Size = New System.Drawing.Size(491, 94)
        Me.txtGroupVisitor.TabIndex = 13
        Me.txtGroupVisitor.Text = "VisitorName,CellPhone,EmailId"
        Me.txtGroupVisitor.WatermarkText = "VisitorName,CellPhone,EmailId"
        '
        'chkHostMsg
        '
        Me.chkHostMsg.AutoSize = True
        Me.chkHostMsg.Checked = True
        Me.chkHostMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHostMsg.Location = New System.Drawing.Point(29, 500)
        Me.chkHostMsg.Name = "chkHostMsg"
        Me.chkHostMsg.Size = New System.Drawing.Size(94, 17)
        Me.chkHostMsg.TabIndex = 15
        Me.chkHostMsg.Text = "Host Message"
        Me.chkHostMsg.UseVisualStyleBackColor = True
        '
        'chkVisitorMsg
        '
        Me.chkVisitorMsg.AutoSize = True
        Me.chkVisitorMsg.Checked = True
        Me.chkVisitorMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVisitorMsg.Location = New System.Drawing.Point(29, 574)
        Me.chkVisitorMsg.Name = "chkVisitorMsg"
        Me.chkVisitorMsg.Size = New System.Drawing.Size(100, 17)
        Me.chkVisitorMsg.TabIndex = 17
        Me.chkVisitorMsg.Text = "Visitor Message"
        Me.chkVisitorMsg.UseVisualStyleBackColor = True
        '
        'pnlAccessGroupVisitor
        '
        Me.pnlAccessGroupVisitor.Controls.Add(Me.cmbAccessGroupVisitor)
        Me.pnlAccessGroupVisitor.Controls.Add(Me.lblAccessgroupVisitor)
        Me.pnlAccessGroupVisitor.DrawBorder = True
        Me.pnlAccessGroupVisitor.GradientColor = System.Drawing.Color.Empty
        Me.pnlAccessGroupVisitor.Location = New System.Drawing.Point(22, 220)
        Me.pnlAccessGroupVisitor.Name = "pnlAccessGroupVisitor"
        Me.pnlAccessGroupVisitor.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.GroupBox2
        Me.pnlAccessGroupVisitor.Size = New System.Drawing.Size(393, 47)
        Me.pnlAccessGroupVisitor.TabIndex = 10
        Me.pnlAccessGroupVisitor.Visible = False
        '
        'cmbAccessGroupVisitor
        '
        Me.cmbAccessGroupVisitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccessGroupVisitor.FormattingEnabled = True
        Me.cmbAccessGroupVisitor.Location = New System.Drawing.Point(5, 21)
        Me.cmbAccessGroupVisitor.Name = "cmbAccessGroupVisitor"
        Me.cmbAccessGroupVisitor.Size = New System.Drawing.Size(255, 21)
        Me.cmbAccessGroupVisitor.TabIndex = 1
        '
        'lblAccessgroupVisitor
        '
        Me.lblAccessgroupVisitor.AutoSize = True
        Me.lblAccessgroupVisitor.Location = New System.Drawing.Point(4, 4)
        Me.lblAccessgroupVisitor.Name = "lblAccessgroupVisitor"
        Me.lblAccessgroupVisitor.Size = New System.Drawing.Size(117, 13)
        Me.lblAccessgroupVisitor.TabIndex = 0
        Me.lblAccessgroupVisitor.Text = "AccessGroup for Visitor"
        '
        'QuickAddGroupUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(537, 639)
        Me.Controls.Add(Me.pnlAccessGroupVisitor)
        Me.Controls.Add(Me.chkVisitorMsg)
        Me.Controls.Add(Me.chkHostMsg)
        Me.Controls.Add(Me.txtGroupVisitor)
        Me.Controls.Add(Me.lblHostInfo)
        Me.Controls.Add(Me.txtHostName)
        Me.Controls.Add(Me.lblAddVisitor)
        Me.Controls.Add(Me.lblHelpInfo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlValidtime)
        Me.Controls.Add(Me.pnlGroupOptions)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.lblHost)
        Me.Controls.Add(Me.lblCompanyname)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.lblGroupname)
        Me.Controls.Add(Me.txtGroupname)
        Me.Controls.Add(Me.cbLocation)
        Me.Controls.Add(Me.lblLocation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QuickAddGroupUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlGroupOptions.ResumeLayout(False)
        Me.pnlGroupOptions.PerformLayout()
        Me.pnlValidtime.ResumeLayout(False)
        Me.pnlValidtime.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAccessGroupVisitor.ResumeLayout(False)
        Me.pnlAccessGroupVisitor.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblGroupname As System.Windows.Forms.Label
    Friend WithEvents txtGroupname As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyname As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents pnlGroupOptions As System.Windows.Forms.Panel
    Friend WithEvents radAllSend As System.Windows.Forms.RadioButton
    Friend WithEvents rad1stSend As System.Windows.Forms.RadioButton
    Friend WithEvents pnlValidtime As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents dtpValidDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblValidDate As System.Windows.Forms.Label
    Friend WithEvents dtpVisitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpVisitTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVisitDate As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnPrebook As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblHelpInfo As System.Windows.Forms.Label
    Friend WithEvents lblAddVisitor As System.Windows.Forms.Label
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtHostName As SolveZo.Common.HostNameTextboxDT
    Friend WithEvents lblHostInfo As System.Windows.Forms.Label
    Friend WithEvents txtGroupVisitor As Alnovik.ApplicationFramework.WaterMarkTextbox
    Friend WithEvents chkVisitorMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkHostMsg As System.Windows.Forms.CheckBox
    Friend WithEvents pnlAccessGroupVisitor As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents cmbAccessGroupVisitor As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccessgroupVisitor As System.Windows.Forms.Label
End Class
