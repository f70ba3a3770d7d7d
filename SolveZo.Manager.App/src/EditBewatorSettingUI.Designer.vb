<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditBewatorSettingUI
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
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.cmbPersonalState = New System.Windows.Forms.ComboBox()
        Me.label9 = New System.Windows.Forms.Label()
        Me.cmbPersonnelTypes = New System.Windows.Forms.ComboBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.cmbDepartments = New System.Windows.Forms.ComboBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.cmbOrganizations = New System.Windows.Forms.ComboBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.txtIdentifier = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mtxtPort = New System.Windows.Forms.MaskedTextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblConnectionStatus = New System.Windows.Forms.Label()
        Me.cmbPersonalStateLogOut = New System.Windows.Forms.ComboBox()
        Me.lblStatusSignOut = New System.Windows.Forms.Label()
        Me.chkEnableBewator = New System.Windows.Forms.CheckBox()
        Me.chkCreatCode = New System.Windows.Forms.CheckBox()
        Me.chkUseRFIDReader = New System.Windows.Forms.CheckBox()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.admin_next_32
        Me.picIcon.Location = New System.Drawing.Point(12, 20)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 19
        Me.picIcon.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(424, 383)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(59, 20)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(176, 24)
        Me.lblInfoTextHeader.TabIndex = 15
        Me.lblInfoTextHeader.Text = "Settings for Bewator"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(63, 47)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(407, 18)
        Me.lblInfoText.TabIndex = 17
        Me.lblInfoText.Text = "Use for bewator......"
        '
        'cmbPersonalState
        '
        Me.cmbPersonalState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonalState.FormattingEnabled = True
        Me.cmbPersonalState.Location = New System.Drawing.Point(36, 337)
        Me.cmbPersonalState.Name = "cmbPersonalState"
        Me.cmbPersonalState.Size = New System.Drawing.Size(210, 21)
        Me.cmbPersonalState.TabIndex = 50
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(36, 320)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(67, 13)
        Me.label9.TabIndex = 49
        Me.label9.Text = "Login status:"
        '
        'cmbPersonnelTypes
        '
        Me.cmbPersonnelTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonnelTypes.FormattingEnabled = True
        Me.cmbPersonnelTypes.Location = New System.Drawing.Point(36, 291)
        Me.cmbPersonnelTypes.Name = "cmbPersonnelTypes"
        Me.cmbPersonnelTypes.Size = New System.Drawing.Size(210, 21)
        Me.cmbPersonnelTypes.TabIndex = 48
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(36, 274)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(81, 13)
        Me.label5.TabIndex = 47
        Me.label5.Text = "Personkategori:"
        '
        'cmbDepartments
        '
        Me.cmbDepartments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartments.FormattingEnabled = True
        Me.cmbDepartments.Location = New System.Drawing.Point(36, 245)
        Me.cmbDepartments.Name = "cmbDepartments"
        Me.cmbDepartments.Size = New System.Drawing.Size(210, 21)
        Me.cmbDepartments.TabIndex = 46
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(36, 229)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(57, 13)
        Me.label4.TabIndex = 45
        Me.label4.Text = "Avdelning:"
        '
        'cmbOrganizations
        '
        Me.cmbOrganizations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrganizations.FormattingEnabled = True
        Me.cmbOrganizations.Location = New System.Drawing.Point(36, 201)
        Me.cmbOrganizations.Name = "cmbOrganizations"
        Me.cmbOrganizations.Size = New System.Drawing.Size(210, 21)
        Me.cmbOrganizations.TabIndex = 44
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(36, 185)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(69, 13)
        Me.label3.TabIndex = 43
        Me.label3.Text = "Organisation:"
        '
        'txtIdentifier
        '
        Me.txtIdentifier.Location = New System.Drawing.Point(231, 125)
        Me.txtIdentifier.Name = "txtIdentifier"
        Me.txtIdentifier.Size = New System.Drawing.Size(189, 20)
        Me.txtIdentifier.TabIndex = 56
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(228, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "Identifier:"
        '
        'mtxtPort
        '
        Me.mtxtPort.HidePromptOnLeave = True
        Me.mtxtPort.Location = New System.Drawing.Point(186, 125)
        Me.mtxtPort.Mask = "00000"
        Me.mtxtPort.Name = "mtxtPort"
        Me.mtxtPort.Size = New System.Drawing.Size(39, 20)
        Me.mtxtPort.TabIndex = 54
        Me.mtxtPort.ValidatingType = GetType(Integer)
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(183, 108)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(29, 13)
        Me.label2.TabIndex = 53
        Me.label2.Text = "Port:"
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(33, 125)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(145, 20)
        Me.txtIP.TabIndex = 52
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(33, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Server IP:"
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(426, 123)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(67, 23)
        Me.cmdConnect.TabIndex = 57
        Me.cmdConnect.Text = "Connect"
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOK.ExtraBorderSize = 2
        Me.btnOK.Location = New System.Drawing.Point(333, 383)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = False
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 16
        Me.btnOK.Text = "OK"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(33, 151)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 13)
        Me.lblStatus.TabIndex = 58
        Me.lblStatus.Text = "Status:"
        '
        'lblConnectionStatus
        '
        Me.lblConnectionStatus.AutoSize = True
        Me.lblConnectionStatus.Location = New System.Drawing.Point(89, 151)
        Me.lblConnectionStatus.Name = "lblConnectionStatus"
        Me.lblConnectionStatus.Size = New System.Drawing.Size(97, 13)
        Me.lblConnectionStatus.TabIndex = 59
        Me.lblConnectionStatus.Text = "[connection status]"
        '
        'cmbPersonalStateLogOut
        '
        Me.cmbPersonalStateLogOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonalStateLogOut.FormattingEnabled = True
        Me.cmbPersonalStateLogOut.Location = New System.Drawing.Point(283, 201)
        Me.cmbPersonalStateLogOut.Name = "cmbPersonalStateLogOut"
        Me.cmbPersonalStateLogOut.Size = New System.Drawing.Size(210, 21)
        Me.cmbPersonalStateLogOut.TabIndex = 61
        '
        'lblStatusSignOut
        '
        Me.lblStatusSignOut.AutoSize = True
        Me.lblStatusSignOut.Location = New System.Drawing.Point(280, 185)
        Me.lblStatusSignOut.Name = "lblStatusSignOut"
        Me.lblStatusSignOut.Size = New System.Drawing.Size(74, 13)
        Me.lblStatusSignOut.TabIndex = 60
        Me.lblStatusSignOut.Text = "Logout status:"
        '
        'chkEnableBewator
        '
        Me.chkEnableBewator.AutoSize = True
        Me.chkEnableBewator.Location = New System.Drawing.Point(33, 77)
        Me.chkEnableBewator.Name = "chkEnableBewator"
        Me.chkEnableBewator.Size = New System.Drawing.Size(101, 17)
        Me.chkEnableBewator.TabIndex = 62
        Me.chkEnableBewator.Text = "Enable Bewator"
        Me.chkEnableBewator.UseVisualStyleBackColor = True
        '
        'chkCreatCode
        '
        Me.chkCreatCode.AutoSize = True
        Me.chkCreatCode.Location = New System.Drawing.Point(283, 273)
        Me.chkCreatCode.Name = "chkCreatCode"
        Me.chkCreatCode.Size = New System.Drawing.Size(122, 17)
        Me.chkCreatCode.TabIndex = 63
        Me.chkCreatCode.Text = "Create 4 digitis code"
        Me.chkCreatCode.UseVisualStyleBackColor = True
        '
        'chkUseRFIDReader
        '
        Me.chkUseRFIDReader.AutoSize = True
        Me.chkUseRFIDReader.Location = New System.Drawing.Point(283, 245)
        Me.chkUseRFIDReader.Name = "chkUseRFIDReader"
        Me.chkUseRFIDReader.Size = New System.Drawing.Size(111, 17)
        Me.chkUseRFIDReader.TabIndex = 64
        Me.chkUseRFIDReader.Text = "Use RFID Reader"
        Me.chkUseRFIDReader.UseVisualStyleBackColor = True
        '
        'EditBewatorSettingUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(521, 418)
        Me.Controls.Add(Me.chkUseRFIDReader)
        Me.Controls.Add(Me.chkCreatCode)
        Me.Controls.Add(Me.chkEnableBewator)
        Me.Controls.Add(Me.cmbPersonalStateLogOut)
        Me.Controls.Add(Me.lblStatusSignOut)
        Me.Controls.Add(Me.lblConnectionStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.txtIdentifier)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mtxtPort)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbPersonalState)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.cmbPersonnelTypes)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.cmbDepartments)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.cmbOrganizations)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblInfoText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditBewatorSettingUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EditBewatorSettingUI"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Private WithEvents cmbPersonalState As System.Windows.Forms.ComboBox
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents cmbPersonnelTypes As System.Windows.Forms.ComboBox
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents cmbDepartments As System.Windows.Forms.ComboBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents cmbOrganizations As System.Windows.Forms.ComboBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents txtIdentifier As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents mtxtPort As System.Windows.Forms.MaskedTextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents txtIP As System.Windows.Forms.TextBox
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
    Private WithEvents lblStatus As System.Windows.Forms.Label
    Private WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Private WithEvents cmbPersonalStateLogOut As System.Windows.Forms.ComboBox
    Private WithEvents lblStatusSignOut As System.Windows.Forms.Label
    Friend WithEvents chkEnableBewator As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreatCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseRFIDReader As System.Windows.Forms.CheckBox
End Class
