<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CloudSettingsUI
    Inherits SolveZo.Manager.App.GlobalSettingsPageBase

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CloudSettingsUI))
        Me.hdrTop = New PageHeader
        Me.pnlSMSServiceSetting = New System.Windows.Forms.Panel
        Me.lblSenderNameValue = New System.Windows.Forms.Label
        Me.lblSMSServiceSettings = New System.Windows.Forms.Label
        Me.chkSyncSMSConversationOn = New System.Windows.Forms.CheckBox
        Me.chkVisitorReplyOn = New System.Windows.Forms.CheckBox
        Me.chkHostReplyOn = New System.Windows.Forms.CheckBox
        Me.lblSenderName = New System.Windows.Forms.Label
        Me.chkSMSServiceOn = New System.Windows.Forms.CheckBox
        Me.pnlMobileAppSetting = New System.Windows.Forms.Panel
        Me.chkSaveEmergencyListAtCloudOn = New System.Windows.Forms.CheckBox
        Me.chkActivateMobileAppConnection = New System.Windows.Forms.CheckBox
        Me.lblMobileAppSettings = New System.Windows.Forms.Label
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.pnlCloudSetting = New System.Windows.Forms.Panel
        Me.lblCloudSettingNotConnectedText = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblContactEmailValue = New System.Windows.Forms.Label
        Me.lblContactPersonValue = New System.Windows.Forms.Label
        Me.lblCompanyNameValue = New System.Windows.Forms.Label
        Me.lblCloudIDValue = New System.Windows.Forms.Label
        Me.btnEdit = New System.Windows.Forms.Button
        Me.lblContactEmail = New System.Windows.Forms.Label
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.lblContactPerson = New System.Windows.Forms.Label
        Me.lblCloudID = New System.Windows.Forms.Label
        Me.lblCloudSettings = New System.Windows.Forms.Label
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.PanelContainer.SuspendLayout()
        Me.pnlSMSServiceSetting.SuspendLayout()
        Me.pnlMobileAppSetting.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlCloudSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(531, 585)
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
        Me.hdrTop.Size = New System.Drawing.Size(900, 65)
        Me.hdrTop.TabIndex = 4
        Me.hdrTop.TabStop = False
        '
        'pnlSMSServiceSetting
        '
        Me.pnlSMSServiceSetting.AutoSize = True
        Me.pnlSMSServiceSetting.Controls.Add(Me.lblSenderNameValue)
        Me.pnlSMSServiceSetting.Controls.Add(Me.lblSMSServiceSettings)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkSyncSMSConversationOn)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkVisitorReplyOn)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkHostReplyOn)
        Me.pnlSMSServiceSetting.Controls.Add(Me.lblSenderName)
        Me.pnlSMSServiceSetting.Controls.Add(Me.chkSMSServiceOn)
        Me.pnlSMSServiceSetting.Location = New System.Drawing.Point(7, 119)
        Me.pnlSMSServiceSetting.Name = "pnlSMSServiceSetting"
        Me.pnlSMSServiceSetting.Size = New System.Drawing.Size(456, 136)
        Me.pnlSMSServiceSetting.TabIndex = 2
        '
        'lblSenderNameValue
        '
        Me.lblSenderNameValue.AutoSize = True
        Me.lblSenderNameValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSenderNameValue.Location = New System.Drawing.Point(121, 45)
        Me.lblSenderNameValue.Name = "lblSenderNameValue"
        Me.lblSenderNameValue.Size = New System.Drawing.Size(60, 15)
        Me.lblSenderNameValue.TabIndex = 192
        Me.lblSenderNameValue.Text = "NORTHWIND"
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
        Me.chkSyncSMSConversationOn.Enabled = False
        Me.chkSyncSMSConversationOn.Location = New System.Drawing.Point(42, 116)
        Me.chkSyncSMSConversationOn.Name = "chkSyncSMSConversationOn"
        Me.chkSyncSMSConversationOn.Size = New System.Drawing.Size(246, 17)
        Me.chkSyncSMSConversationOn.TabIndex = 5
        Me.chkSyncSMSConversationOn.Text = "Sync Host/Visitor sms conversation at local VL"
        Me.chkSyncSMSConversationOn.UseVisualStyleBackColor = True
        '
        'chkVisitorReplyOn
        '
        Me.chkVisitorReplyOn.AutoSize = True
        Me.chkVisitorReplyOn.Enabled = False
        Me.chkVisitorReplyOn.Location = New System.Drawing.Point(42, 92)
        Me.chkVisitorReplyOn.Name = "chkVisitorReplyOn"
        Me.chkVisitorReplyOn.Size = New System.Drawing.Size(134, 17)
        Me.chkVisitorReplyOn.TabIndex = 4
        Me.chkVisitorReplyOn.Text = "Visitor reply (Two Way)"
        Me.chkVisitorReplyOn.UseVisualStyleBackColor = True
        '
        'chkHostReplyOn
        '
        Me.chkHostReplyOn.AutoSize = True
        Me.chkHostReplyOn.Enabled = False
        Me.chkHostReplyOn.Location = New System.Drawing.Point(42, 69)
        Me.chkHostReplyOn.Name = "chkHostReplyOn"
        Me.chkHostReplyOn.Size = New System.Drawing.Size(127, 17)
        Me.chkHostReplyOn.TabIndex = 3
        Me.chkHostReplyOn.Text = "Host reply (One Way)"
        Me.chkHostReplyOn.UseVisualStyleBackColor = True
        '
        'lblSenderName
        '
        Me.lblSenderName.AutoSize = True
        Me.lblSenderName.Location = New System.Drawing.Point(39, 46)
        Me.lblSenderName.Name = "lblSenderName"
        Me.lblSenderName.Size = New System.Drawing.Size(78, 13)
        Me.lblSenderName.TabIndex = 160
        Me.lblSenderName.Text = "Sender Name :"
        '
        'chkSMSServiceOn
        '
        Me.chkSMSServiceOn.AutoSize = True
        Me.chkSMSServiceOn.Enabled = False
        Me.chkSMSServiceOn.Location = New System.Drawing.Point(22, 25)
        Me.chkSMSServiceOn.Name = "chkSMSServiceOn"
        Me.chkSMSServiceOn.Size = New System.Drawing.Size(86, 17)
        Me.chkSMSServiceOn.TabIndex = 1
        Me.chkSMSServiceOn.Text = "SMS service"
        Me.chkSMSServiceOn.UseVisualStyleBackColor = True
        '
        'pnlMobileAppSetting
        '
        Me.pnlMobileAppSetting.AutoSize = True
        Me.pnlMobileAppSetting.Controls.Add(Me.chkSaveEmergencyListAtCloudOn)
        Me.pnlMobileAppSetting.Controls.Add(Me.chkActivateMobileAppConnection)
        Me.pnlMobileAppSetting.Controls.Add(Me.lblMobileAppSettings)
        Me.pnlMobileAppSetting.Location = New System.Drawing.Point(7, 259)
        Me.pnlMobileAppSetting.Name = "pnlMobileAppSetting"
        Me.pnlMobileAppSetting.Size = New System.Drawing.Size(456, 77)
        Me.pnlMobileAppSetting.TabIndex = 3
        '
        'chkSaveEmergencyListAtCloudOn
        '
        Me.chkSaveEmergencyListAtCloudOn.AutoSize = True
        Me.chkSaveEmergencyListAtCloudOn.Enabled = False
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
        Me.chkActivateMobileAppConnection.Enabled = False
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
        'pnlLeft
        '
        Me.pnlLeft.AutoSize = True
        Me.pnlLeft.Controls.Add(Me.pnlSMSServiceSetting)
        Me.pnlLeft.Controls.Add(Me.pnlCloudSetting)
        Me.pnlLeft.Controls.Add(Me.pnlMobileAppSetting)
        Me.pnlLeft.Location = New System.Drawing.Point(34, 75)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(469, 500)
        Me.pnlLeft.TabIndex = 54
        '
        'pnlCloudSetting
        '
        Me.pnlCloudSetting.AutoSize = True
        Me.pnlCloudSetting.Controls.Add(Me.lblCloudSettingNotConnectedText)
        Me.pnlCloudSetting.Controls.Add(Me.Label5)
        Me.pnlCloudSetting.Controls.Add(Me.Label4)
        Me.pnlCloudSetting.Controls.Add(Me.Label3)
        Me.pnlCloudSetting.Controls.Add(Me.Label2)
        Me.pnlCloudSetting.Controls.Add(Me.lblContactEmailValue)
        Me.pnlCloudSetting.Controls.Add(Me.lblContactPersonValue)
        Me.pnlCloudSetting.Controls.Add(Me.lblCompanyNameValue)
        Me.pnlCloudSetting.Controls.Add(Me.lblCloudIDValue)
        Me.pnlCloudSetting.Controls.Add(Me.btnEdit)
        Me.pnlCloudSetting.Controls.Add(Me.lblContactEmail)
        Me.pnlCloudSetting.Controls.Add(Me.lblCompanyName)
        Me.pnlCloudSetting.Controls.Add(Me.lblContactPerson)
        Me.pnlCloudSetting.Controls.Add(Me.lblCloudID)
        Me.pnlCloudSetting.Controls.Add(Me.lblCloudSettings)
        Me.pnlCloudSetting.Location = New System.Drawing.Point(7, 5)
        Me.pnlCloudSetting.Name = "pnlCloudSetting"
        Me.pnlCloudSetting.Size = New System.Drawing.Size(456, 110)
        Me.pnlCloudSetting.TabIndex = 1
        '
        'lblCloudSettingNotConnectedText
        '
        Me.lblCloudSettingNotConnectedText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCloudSettingNotConnectedText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloudSettingNotConnectedText.Location = New System.Drawing.Point(111, 46)
        Me.lblCloudSettingNotConnectedText.Name = "lblCloudSettingNotConnectedText"
        Me.lblCloudSettingNotConnectedText.Size = New System.Drawing.Size(340, 62)
        Me.lblCloudSettingNotConnectedText.TabIndex = 200
        Me.lblCloudSettingNotConnectedText.Text = resources.GetString("lblCloudSettingNotConnectedText.Text")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(138, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(8, 13)
        Me.Label5.TabIndex = 199
        Me.Label5.Text = ":"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(138, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(8, 13)
        Me.Label4.TabIndex = 198
        Me.Label4.Text = ":"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(138, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(8, 13)
        Me.Label3.TabIndex = 197
        Me.Label3.Text = ":"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(138, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 13)
        Me.Label2.TabIndex = 196
        Me.Label2.Text = ":"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContactEmailValue
        '
        Me.lblContactEmailValue.AutoSize = True
        Me.lblContactEmailValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactEmailValue.Location = New System.Drawing.Point(149, 90)
        Me.lblContactEmailValue.Name = "lblContactEmailValue"
        Me.lblContactEmailValue.Size = New System.Drawing.Size(208, 15)
        Me.lblContactEmailValue.TabIndex = 194
        Me.lblContactEmailValue.Text = "jane.doe@northwind.example"
        '
        'lblContactPersonValue
        '
        Me.lblContactPersonValue.AutoSize = True
        Me.lblContactPersonValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactPersonValue.Location = New System.Drawing.Point(149, 68)
        Me.lblContactPersonValue.Name = "lblContactPersonValue"
        Me.lblContactPersonValue.Size = New System.Drawing.Size(113, 15)
        Me.lblContactPersonValue.TabIndex = 193
        Me.lblContactPersonValue.Text = "Jane Doe"
        '
        'lblCompanyNameValue
        '
        Me.lblCompanyNameValue.AutoSize = True
        Me.lblCompanyNameValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyNameValue.Location = New System.Drawing.Point(149, 46)
        Me.lblCompanyNameValue.Name = "lblCompanyNameValue"
        Me.lblCompanyNameValue.Size = New System.Drawing.Size(134, 15)
        Me.lblCompanyNameValue.TabIndex = 192
        Me.lblCompanyNameValue.Text = "Northwind Systems"
        '
        'lblCloudIDValue
        '
        Me.lblCloudIDValue.AutoSize = True
        Me.lblCloudIDValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloudIDValue.Location = New System.Drawing.Point(149, 24)
        Me.lblCloudIDValue.Name = "lblCloudIDValue"
        Me.lblCloudIDValue.Size = New System.Drawing.Size(70, 15)
        Me.lblCloudIDValue.TabIndex = 191
        Me.lblCloudIDValue.Text = "123456789"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(350, 19)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(35, 25)
        Me.btnEdit.TabIndex = 190
        Me.btnEdit.Text = "..."
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'lblContactEmail
        '
        Me.lblContactEmail.Location = New System.Drawing.Point(10, 91)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Size = New System.Drawing.Size(125, 13)
        Me.lblContactEmail.TabIndex = 182
        Me.lblContactEmail.Text = "Mail"
        Me.lblContactEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(10, 47)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(125, 13)
        Me.lblCompanyName.TabIndex = 180
        Me.lblCompanyName.Text = "Company"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContactPerson
        '
        Me.lblContactPerson.Location = New System.Drawing.Point(10, 69)
        Me.lblContactPerson.Name = "lblContactPerson"
        Me.lblContactPerson.Size = New System.Drawing.Size(125, 13)
        Me.lblContactPerson.TabIndex = 178
        Me.lblContactPerson.Text = "Contact"
        Me.lblContactPerson.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCloudID
        '
        Me.lblCloudID.Location = New System.Drawing.Point(10, 25)
        Me.lblCloudID.Name = "lblCloudID"
        Me.lblCloudID.Size = New System.Drawing.Size(125, 13)
        Me.lblCloudID.TabIndex = 177
        Me.lblCloudID.Text = "Cloud ID"
        Me.lblCloudID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'pnlRight
        '
        Me.pnlRight.AutoSize = True
        Me.pnlRight.Location = New System.Drawing.Point(506, 75)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(365, 500)
        Me.pnlRight.TabIndex = 55
        '
        'CloudSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.hdrTop)
        Me.Name = "CloudSettingsUI"
        Me.Size = New System.Drawing.Size(900, 630)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.pnlLeft, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.PanelContainer.ResumeLayout(False)
        Me.pnlSMSServiceSetting.ResumeLayout(False)
        Me.pnlSMSServiceSetting.PerformLayout()
        Me.pnlMobileAppSetting.ResumeLayout(False)
        Me.pnlMobileAppSetting.PerformLayout()
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        Me.pnlCloudSetting.ResumeLayout(False)
        Me.pnlCloudSetting.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents pnlSMSServiceSetting As System.Windows.Forms.Panel
    Friend WithEvents pnlMobileAppSetting As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents chkSMSServiceOn As System.Windows.Forms.CheckBox
    Friend WithEvents lblSenderName As System.Windows.Forms.Label
    Friend WithEvents chkVisitorReplyOn As System.Windows.Forms.CheckBox
    Friend WithEvents chkHostReplyOn As System.Windows.Forms.CheckBox
    Friend WithEvents lblSMSServiceSettings As System.Windows.Forms.Label
    Friend WithEvents chkSyncSMSConversationOn As System.Windows.Forms.CheckBox
    Friend WithEvents lblMobileAppSettings As System.Windows.Forms.Label
    Friend WithEvents chkSaveEmergencyListAtCloudOn As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateMobileAppConnection As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCloudSetting As System.Windows.Forms.Panel
    Friend WithEvents lblCloudSettings As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lblContactPerson As System.Windows.Forms.Label
    Friend WithEvents lblCloudID As System.Windows.Forms.Label
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lblContactEmailValue As System.Windows.Forms.Label
    Friend WithEvents lblContactPersonValue As System.Windows.Forms.Label
    Friend WithEvents lblCompanyNameValue As System.Windows.Forms.Label
    Friend WithEvents lblCloudIDValue As System.Windows.Forms.Label
    Friend WithEvents lblSenderNameValue As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCloudSettingNotConnectedText As System.Windows.Forms.Label

End Class
