<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditCloudSettingsUI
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.chkAutoFillSmsSetting = New System.Windows.Forms.CheckBox
        Me.chkActiveCloudNSMS = New System.Windows.Forms.CheckBox
        Me.pnlSMSServiceSetting = New System.Windows.Forms.Panel
        Me.lblSMSServiceSettings = New System.Windows.Forms.Label
        Me.chkSyncSMSConversationOn = New System.Windows.Forms.CheckBox
        Me.chkVisitorReplyOn = New System.Windows.Forms.CheckBox
        Me.chkHostReplyOn = New System.Windows.Forms.CheckBox
        Me.txtSenderName = New System.Windows.Forms.TextBox
        Me.lblSenderName = New System.Windows.Forms.Label
        Me.chkSMSServiceOn = New System.Windows.Forms.CheckBox
        Me.pnlCloudSetting = New System.Windows.Forms.Panel
        Me.btnReset = New System.Windows.Forms.Button
        Me.lblRequiredField4 = New System.Windows.Forms.Label
        Me.txtContactEmail = New System.Windows.Forms.TextBox
        Me.lblContactEmail = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.txtCloudID = New System.Windows.Forms.TextBox
        Me.txtContactPerson = New System.Windows.Forms.TextBox
        Me.lblContactPerson = New System.Windows.Forms.Label
        Me.lblCloudID = New System.Windows.Forms.Label
        Me.lblSyncHours = New System.Windows.Forms.Label
        Me.dtpSyncInterval = New System.Windows.Forms.DateTimePicker
        Me.lblSyncInterval = New System.Windows.Forms.Label
        Me.lblCloudSettings = New System.Windows.Forms.Label
        Me.lblRequiredField3 = New System.Windows.Forms.Label
        Me.lblRequiredField2 = New System.Windows.Forms.Label
        Me.lblRequiredField1 = New System.Windows.Forms.Label
        Me.pnlMobileAppSetting = New System.Windows.Forms.Panel
        Me.chkSaveEmergencyListAtCloudOn = New System.Windows.Forms.CheckBox
        Me.chkActivateMobileAppConnection = New System.Windows.Forms.CheckBox
        Me.lblMobileAppSettings = New System.Windows.Forms.Label
        Me.hdrTop = New SolveZo.Manager.App.PageHeader
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlSMSServiceSetting.SuspendLayout()
        Me.pnlCloudSetting.SuspendLayout()
        Me.pnlMobileAppSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(526, 560)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'pnlLeft
        '
        Me.pnlLeft.AutoSize = True
        Me.pnlLeft.Controls.Add(Me.chkAutoFillSmsSetting)
        Me.pnlLeft.Controls.Add(Me.chkActiveCloudNSMS)
        Me.pnlLeft.Controls.Add(Me.pnlSMSServiceSetting)
        Me.pnlLeft.Controls.Add(Me.pnlCloudSetting)
        Me.pnlLeft.Controls.Add(Me.pnlMobileAppSetting)
        Me.pnlLeft.Location = New System.Drawing.Point(10, 68)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(670, 486)
        Me.pnlLeft.TabIndex = 55
        '
        'chkAutoFillSmsSetting
        '
        Me.chkAutoFillSmsSetting.AutoSize = True
        Me.chkAutoFillSmsSetting.Location = New System.Drawing.Point(27, 466)
        Me.chkAutoFillSmsSetting.Name = "chkAutoFillSmsSetting"
        Me.chkAutoFillSmsSetting.Size = New System.Drawing.Size(274, 17)
        Me.chkAutoFillSmsSetting.TabIndex = 168
        Me.chkAutoFillSmsSetting.Text = "Activate host message and prefill (If its not configure)"
        Me.chkAutoFillSmsSetting.UseVisualStyleBackColor = True
        '
        'chkActiveCloudNSMS
        '
        Me.chkActiveCloudNSMS.AutoSize = True
        Me.chkActiveCloudNSMS.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActiveCloudNSMS.Location = New System.Drawing.Point(5, 448)
        Me.chkActiveCloudNSMS.Name = "chkActiveCloudNSMS"
        Me.chkActiveCloudNSMS.Size = New System.Drawing.Size(125, 19)
        Me.chkActiveCloudNSMS.TabIndex = 4
        Me.chkActiveCloudNSMS.Text = "Active Cloud"
        Me.chkActiveCloudNSMS.UseVisualStyleBackColor = True
        '
        'pnlSMSServiceSetting
        '
        Me.pnlSMSServiceSetting.AutoSize = True
        Me.pnlSMSServiceSetting.Controls.Add(Me.lblSMSServiceSettings)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkSyncSMSConversationOn)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkVisitorReplyOn)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkHostReplyOn)
        Me.pnlSMSServiceSetting.Controls.Add(Me.txtSenderName)
        Me.pnlSMSServiceSetting.Controls.Add(Me.lblSenderName)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkSMSServiceOn)
        Me.pnlSMSServiceSetting.Location = New System.Drawing.Point(5, 205)
        Me.pnlSMSServiceSetting.Name = "pnlSMSServiceSetting"
        Me.pnlSMSServiceSetting.Size = New System.Drawing.Size(660, 157)
        Me.pnlSMSServiceSetting.TabIndex = 2
        '
        'lblSMSServiceSettings
        '
        Me.lblSMSServiceSettings.AutoSize = True
        Me.lblSMSServiceSettings.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMSServiceSettings.Location = New System.Drawing.Point(0, 1)
        Me.lblSMSServiceSettings.Name = "lblSMSServiceSettings"
        Me.lblSMSServiceSettings.Size = New System.Drawing.Size(127, 15)
        Me.lblSMSServiceSettings.TabIndex = 167
        Me.lblSMSServiceSettings.Text = "SMS service settings"
        '
        'chkSyncSMSConversationOn
        '
        Me.chkSyncSMSConversationOn.AutoSize = True
        Me.chkSyncSMSConversationOn.Location = New System.Drawing.Point(42, 136)
        Me.chkSyncSMSConversationOn.Name = "chkSyncSMSConversationOn"
        Me.chkSyncSMSConversationOn.Size = New System.Drawing.Size(246, 17)
        Me.chkSyncSMSConversationOn.TabIndex = 5
        Me.chkSyncSMSConversationOn.Text = "Sync Host/Visitor sms conversation at local VL"
        Me.chkSyncSMSConversationOn.UseVisualStyleBackColor = True
        '
        'chkVisitorReplyOn
        '
        Me.chkVisitorReplyOn.AutoSize = True
        Me.chkVisitorReplyOn.Location = New System.Drawing.Point(42, 112)
        Me.chkVisitorReplyOn.Name = "chkVisitorReplyOn"
        Me.chkVisitorReplyOn.Size = New System.Drawing.Size(134, 17)
        Me.chkVisitorReplyOn.TabIndex = 4
        Me.chkVisitorReplyOn.Text = "Visitor reply (Two Way)"
        Me.chkVisitorReplyOn.UseVisualStyleBackColor = True
        '
        'chkHostReplyOn
        '
        Me.chkHostReplyOn.AutoSize = True
        Me.chkHostReplyOn.Location = New System.Drawing.Point(42, 89)
        Me.chkHostReplyOn.Name = "chkHostReplyOn"
        Me.chkHostReplyOn.Size = New System.Drawing.Size(127, 17)
        Me.chkHostReplyOn.TabIndex = 3
        Me.chkHostReplyOn.Text = "Host reply (One Way)"
        Me.chkHostReplyOn.UseVisualStyleBackColor = True
        '
        'txtSenderName
        '
        Me.txtSenderName.Location = New System.Drawing.Point(42, 63)
        Me.txtSenderName.MaxLength = 11
        Me.txtSenderName.Name = "txtSenderName"
        Me.txtSenderName.ShortcutsEnabled = False
        Me.txtSenderName.Size = New System.Drawing.Size(176, 20)
        Me.txtSenderName.TabIndex = 2
        '
        'lblSenderName
        '
        Me.lblSenderName.AutoSize = True
        Me.lblSenderName.Location = New System.Drawing.Point(39, 47)
        Me.lblSenderName.Name = "lblSenderName"
        Me.lblSenderName.Size = New System.Drawing.Size(72, 13)
        Me.lblSenderName.TabIndex = 160
        Me.lblSenderName.Text = "Sender Name"
        '
        'chkSMSServiceOn
        '
        Me.chkSMSServiceOn.AutoSize = True
        Me.chkSMSServiceOn.Location = New System.Drawing.Point(22, 25)
        Me.chkSMSServiceOn.Name = "chkSMSServiceOn"
        Me.chkSMSServiceOn.Size = New System.Drawing.Size(86, 17)
        Me.chkSMSServiceOn.TabIndex = 1
        Me.chkSMSServiceOn.Text = "SMS service"
        Me.chkSMSServiceOn.UseVisualStyleBackColor = True
        '
        'pnlCloudSetting
        '
        Me.pnlCloudSetting.AutoSize = True
        Me.pnlCloudSetting.Controls.Add(Me.btnReset)
        Me.pnlCloudSetting.Controls.Add(Me.lblRequiredField4)
        Me.pnlCloudSetting.Controls.Add(Me.txtContactEmail)
        Me.pnlCloudSetting.Controls.Add(Me.lblContactEmail)
        Me.pnlCloudSetting.Controls.Add(Me.txtCompanyName)
        Me.pnlCloudSetting.Controls.Add(Me.lblCompanyName)
        Me.pnlCloudSetting.Controls.Add(Me.txtCloudID)
        Me.pnlCloudSetting.Controls.Add(Me.txtContactPerson)
        Me.pnlCloudSetting.Controls.Add(Me.lblContactPerson)
        Me.pnlCloudSetting.Controls.Add(Me.lblCloudID)
        Me.pnlCloudSetting.Controls.Add(Me.lblSyncHours)
        Me.pnlCloudSetting.Controls.Add(Me.dtpSyncInterval)
        Me.pnlCloudSetting.Controls.Add(Me.lblSyncInterval)
        Me.pnlCloudSetting.Controls.Add(Me.lblCloudSettings)
        Me.pnlCloudSetting.Controls.Add(Me.lblRequiredField3)
        Me.pnlCloudSetting.Controls.Add(Me.lblRequiredField2)
        Me.pnlCloudSetting.Controls.Add(Me.lblRequiredField1)
        Me.pnlCloudSetting.Location = New System.Drawing.Point(5, 5)
        Me.pnlCloudSetting.Name = "pnlCloudSetting"
        Me.pnlCloudSetting.Size = New System.Drawing.Size(660, 196)
        Me.pnlCloudSetting.TabIndex = 1
        '
        'btnReset
        '
        Me.btnReset.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReset.Location = New System.Drawing.Point(229, 40)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 187
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'lblRequiredField4
        '
        Me.lblRequiredField4.AutoSize = True
        Me.lblRequiredField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredField4.ForeColor = System.Drawing.Color.Red
        Me.lblRequiredField4.Location = New System.Drawing.Point(201, 171)
        Me.lblRequiredField4.Name = "lblRequiredField4"
        Me.lblRequiredField4.Size = New System.Drawing.Size(15, 20)
        Me.lblRequiredField4.TabIndex = 186
        Me.lblRequiredField4.Text = "*"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(22, 171)
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(175, 20)
        Me.txtContactEmail.TabIndex = 4
        '
        'lblContactEmail
        '
        Me.lblContactEmail.AutoSize = True
        Me.lblContactEmail.Location = New System.Drawing.Point(19, 155)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Size = New System.Drawing.Size(72, 13)
        Me.lblContactEmail.TabIndex = 182
        Me.lblContactEmail.Text = "Contact Email"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(22, 83)
        Me.txtCompanyName.MaxLength = 30
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(175, 20)
        Me.txtCompanyName.TabIndex = 2
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Location = New System.Drawing.Point(19, 67)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(111, 13)
        Me.lblCompanyName.TabIndex = 180
        Me.lblCompanyName.Text = "Company (Shortname)"
        '
        'txtCloudID
        '
        Me.txtCloudID.Location = New System.Drawing.Point(22, 41)
        Me.txtCloudID.Name = "txtCloudID"
        Me.txtCloudID.Size = New System.Drawing.Size(175, 20)
        Me.txtCloudID.TabIndex = 1
        '
        'txtContactPerson
        '
        Me.txtContactPerson.Location = New System.Drawing.Point(22, 128)
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Size = New System.Drawing.Size(175, 20)
        Me.txtContactPerson.TabIndex = 3
        '
        'lblContactPerson
        '
        Me.lblContactPerson.AutoSize = True
        Me.lblContactPerson.Location = New System.Drawing.Point(19, 112)
        Me.lblContactPerson.Name = "lblContactPerson"
        Me.lblContactPerson.Size = New System.Drawing.Size(80, 13)
        Me.lblContactPerson.TabIndex = 178
        Me.lblContactPerson.Text = "Contact Person"
        '
        'lblCloudID
        '
        Me.lblCloudID.AutoSize = True
        Me.lblCloudID.Location = New System.Drawing.Point(19, 25)
        Me.lblCloudID.Name = "lblCloudID"
        Me.lblCloudID.Size = New System.Drawing.Size(48, 13)
        Me.lblCloudID.TabIndex = 177
        Me.lblCloudID.Text = "Cloud ID"
        '
        'lblSyncHours
        '
        Me.lblSyncHours.AutoSize = True
        Me.lblSyncHours.Location = New System.Drawing.Point(286, 131)
        Me.lblSyncHours.Name = "lblSyncHours"
        Me.lblSyncHours.Size = New System.Drawing.Size(41, 13)
        Me.lblSyncHours.TabIndex = 174
        Me.lblSyncHours.Text = "Hour(s)"
        Me.lblSyncHours.Visible = False
        '
        'dtpSyncInterval
        '
        Me.dtpSyncInterval.CustomFormat = "HH:mm"
        Me.dtpSyncInterval.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSyncInterval.Location = New System.Drawing.Point(229, 127)
        Me.dtpSyncInterval.Name = "dtpSyncInterval"
        Me.dtpSyncInterval.ShowUpDown = True
        Me.dtpSyncInterval.Size = New System.Drawing.Size(53, 20)
        Me.dtpSyncInterval.TabIndex = 5
        Me.dtpSyncInterval.Visible = False
        '
        'lblSyncInterval
        '
        Me.lblSyncInterval.AutoSize = True
        Me.lblSyncInterval.Location = New System.Drawing.Point(226, 111)
        Me.lblSyncInterval.Name = "lblSyncInterval"
        Me.lblSyncInterval.Size = New System.Drawing.Size(72, 13)
        Me.lblSyncInterval.TabIndex = 172
        Me.lblSyncInterval.Text = "Sync Interval:"
        Me.lblSyncInterval.Visible = False
        '
        'lblCloudSettings
        '
        Me.lblCloudSettings.AutoSize = True
        Me.lblCloudSettings.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloudSettings.Location = New System.Drawing.Point(0, 1)
        Me.lblCloudSettings.Name = "lblCloudSettings"
        Me.lblCloudSettings.Size = New System.Drawing.Size(88, 15)
        Me.lblCloudSettings.TabIndex = 168
        Me.lblCloudSettings.Text = "Cloud settings"
        '
        'lblRequiredField3
        '
        Me.lblRequiredField3.AutoSize = True
        Me.lblRequiredField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredField3.ForeColor = System.Drawing.Color.Red
        Me.lblRequiredField3.Location = New System.Drawing.Point(201, 128)
        Me.lblRequiredField3.Name = "lblRequiredField3"
        Me.lblRequiredField3.Size = New System.Drawing.Size(15, 20)
        Me.lblRequiredField3.TabIndex = 185
        Me.lblRequiredField3.Text = "*"
        '
        'lblRequiredField2
        '
        Me.lblRequiredField2.AutoSize = True
        Me.lblRequiredField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredField2.ForeColor = System.Drawing.Color.Red
        Me.lblRequiredField2.Location = New System.Drawing.Point(201, 83)
        Me.lblRequiredField2.Name = "lblRequiredField2"
        Me.lblRequiredField2.Size = New System.Drawing.Size(15, 20)
        Me.lblRequiredField2.TabIndex = 184
        Me.lblRequiredField2.Text = "*"
        '
        'lblRequiredField1
        '
        Me.lblRequiredField1.AutoSize = True
        Me.lblRequiredField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredField1.ForeColor = System.Drawing.Color.Red
        Me.lblRequiredField1.Location = New System.Drawing.Point(201, 41)
        Me.lblRequiredField1.Name = "lblRequiredField1"
        Me.lblRequiredField1.Size = New System.Drawing.Size(15, 20)
        Me.lblRequiredField1.TabIndex = 183
        Me.lblRequiredField1.Text = "*"
        '
        'pnlMobileAppSetting
        '
        Me.pnlMobileAppSetting.AutoSize = True
        Me.pnlMobileAppSetting.Controls.Add(Me.chkSaveEmergencyListAtCloudOn)
        Me.pnlMobileAppSetting.Controls.Add(Me.chkActivateMobileAppConnection)
        Me.pnlMobileAppSetting.Controls.Add(Me.lblMobileAppSettings)
        Me.pnlMobileAppSetting.Location = New System.Drawing.Point(5, 367)
        Me.pnlMobileAppSetting.Name = "pnlMobileAppSetting"
        Me.pnlMobileAppSetting.Size = New System.Drawing.Size(660, 77)
        Me.pnlMobileAppSetting.TabIndex = 3
        '
        'chkSaveEmergencyListAtCloudOn
        '
        Me.chkSaveEmergencyListAtCloudOn.AutoSize = True
        Me.chkSaveEmergencyListAtCloudOn.Location = New System.Drawing.Point(40, 48)
        Me.chkSaveEmergencyListAtCloudOn.Name = "chkSaveEmergencyListAtCloudOn"
        Me.chkSaveEmergencyListAtCloudOn.Size = New System.Drawing.Size(162, 17)
        Me.chkSaveEmergencyListAtCloudOn.TabIndex = 2
        Me.chkSaveEmergencyListAtCloudOn.Text = "Save emergency list at cloud"
        Me.chkSaveEmergencyListAtCloudOn.UseVisualStyleBackColor = True
        '
        'chkActivateMobileAppConnection
        '
        Me.chkActivateMobileAppConnection.AutoSize = True
        Me.chkActivateMobileAppConnection.Location = New System.Drawing.Point(22, 25)
        Me.chkActivateMobileAppConnection.Name = "chkActivateMobileAppConnection"
        Me.chkActivateMobileAppConnection.Size = New System.Drawing.Size(177, 17)
        Me.chkActivateMobileAppConnection.TabIndex = 1
        Me.chkActivateMobileAppConnection.Text = "Activate Mobile App connection"
        Me.chkActivateMobileAppConnection.UseVisualStyleBackColor = True
        '
        'lblMobileAppSettings
        '
        Me.lblMobileAppSettings.AutoSize = True
        Me.lblMobileAppSettings.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobileAppSettings.Location = New System.Drawing.Point(0, 1)
        Me.lblMobileAppSettings.Name = "lblMobileAppSettings"
        Me.lblMobileAppSettings.Size = New System.Drawing.Size(118, 15)
        Me.lblMobileAppSettings.TabIndex = 168
        Me.lblMobileAppSettings.Text = "Mobile App settings"
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Cloud Settings"
        Me.hdrTop.InfoImage = My.Resources.Resources.cloud_settings_edit
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Change settings for cloud service"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(684, 65)
        Me.hdrTop.TabIndex = 5
        Me.hdrTop.TabStop = False
        '
        'EditCloudSettingsUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(684, 596)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditCloudSettingsUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Cloud Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        Me.pnlSMSServiceSetting.ResumeLayout(False)
        Me.pnlSMSServiceSetting.PerformLayout()
        Me.pnlCloudSetting.ResumeLayout(False)
        Me.pnlCloudSetting.PerformLayout()
        Me.pnlMobileAppSetting.ResumeLayout(False)
        Me.pnlMobileAppSetting.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlSMSServiceSetting As System.Windows.Forms.Panel
    Friend WithEvents lblSMSServiceSettings As System.Windows.Forms.Label
    Friend WithEvents chkSyncSMSConversationOn As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorReplyOn As System.Windows.Forms.CheckBox
    Friend WithEvents chkHostReplyOn As System.Windows.Forms.CheckBox
    Friend WithEvents txtSenderName As System.Windows.Forms.TextBox
    Friend WithEvents lblSenderName As System.Windows.Forms.Label
    Friend WithEvents chkSMSServiceOn As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCloudSetting As System.Windows.Forms.Panel
    Friend WithEvents lblRequiredField4 As System.Windows.Forms.Label
    Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtCloudID As System.Windows.Forms.TextBox
    Friend WithEvents txtContactPerson As System.Windows.Forms.TextBox
    Friend WithEvents lblContactPerson As System.Windows.Forms.Label
    Friend WithEvents lblCloudID As System.Windows.Forms.Label
    Friend WithEvents lblSyncHours As System.Windows.Forms.Label
    Friend WithEvents dtpSyncInterval As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSyncInterval As System.Windows.Forms.Label
    Friend WithEvents lblCloudSettings As System.Windows.Forms.Label
    Friend WithEvents lblRequiredField3 As System.Windows.Forms.Label
    Friend WithEvents lblRequiredField2 As System.Windows.Forms.Label
    Friend WithEvents lblRequiredField1 As System.Windows.Forms.Label
    Friend WithEvents pnlMobileAppSetting As System.Windows.Forms.Panel
    Friend WithEvents chkSaveEmergencyListAtCloudOn As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateMobileAppConnection As System.Windows.Forms.CheckBox
    Friend WithEvents lblMobileAppSettings As System.Windows.Forms.Label
    Friend WithEvents chkActiveCloudNSMS As System.Windows.Forms.CheckBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents chkAutoFillSmsSetting As System.Windows.Forms.CheckBox
End Class
