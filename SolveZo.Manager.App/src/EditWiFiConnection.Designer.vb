<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditWiFiConnection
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
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton()
        Me.txtIpadress = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblWiFiIpadress = New System.Windows.Forms.Label()
        Me.lblWiFiUserName = New System.Windows.Forms.Label()
        Me.lblWiFiPassword = New System.Windows.Forms.Label()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.txtRequestCommand = New System.Windows.Forms.TextBox()
        Me.lblRequestCommand = New System.Windows.Forms.Label()
        Me.numPasswordLength = New System.Windows.Forms.NumericUpDown()
        Me.numUsernameLength = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbCommands = New System.Windows.Forms.ComboBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.btnDefaultSyntax = New System.Windows.Forms.Button()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtClientId = New System.Windows.Forms.TextBox()
        Me.lblClientId = New System.Windows.Forms.Label()
        Me.txtClientSecret = New System.Windows.Forms.TextBox()
        Me.lblClientSecret = New System.Windows.Forms.Label()
        Me.cbGrantType = New System.Windows.Forms.ComboBox()
        Me.lblGrantType = New System.Windows.Forms.Label()
        CType(Me.numPasswordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUsernameLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOK.ExtraBorderSize = 2
        Me.btnOK.Location = New System.Drawing.Point(297, 472)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = False
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 25
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(394, 472)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Cancel"
        '
        'txtIpadress
        '
        Me.txtIpadress.Location = New System.Drawing.Point(29, 80)
        Me.txtIpadress.Name = "txtIpadress"
        Me.txtIpadress.Size = New System.Drawing.Size(303, 20)
        Me.txtIpadress.TabIndex = 2
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(29, 123)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(130, 20)
        Me.txtUserName.TabIndex = 6
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(184, 123)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(148, 20)
        Me.txtPassword.TabIndex = 8
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblWiFiIpadress
        '
        Me.lblWiFiIpadress.AutoSize = True
        Me.lblWiFiIpadress.Location = New System.Drawing.Point(26, 64)
        Me.lblWiFiIpadress.Name = "lblWiFiIpadress"
        Me.lblWiFiIpadress.Size = New System.Drawing.Size(95, 13)
        Me.lblWiFiIpadress.TabIndex = 1
        Me.lblWiFiIpadress.Text = "Connection adress"
        '
        'lblWiFiUserName
        '
        Me.lblWiFiUserName.AutoSize = True
        Me.lblWiFiUserName.Location = New System.Drawing.Point(26, 107)
        Me.lblWiFiUserName.Name = "lblWiFiUserName"
        Me.lblWiFiUserName.Size = New System.Drawing.Size(55, 13)
        Me.lblWiFiUserName.TabIndex = 5
        Me.lblWiFiUserName.Text = "Username"
        '
        'lblWiFiPassword
        '
        Me.lblWiFiPassword.AutoSize = True
        Me.lblWiFiPassword.Location = New System.Drawing.Point(181, 107)
        Me.lblWiFiPassword.Name = "lblWiFiPassword"
        Me.lblWiFiPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblWiFiPassword.TabIndex = 7
        Me.lblWiFiPassword.Text = "Password"
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(25, 22)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(390, 41)
        Me.lblInfoTextHeader.TabIndex = 0
        Me.lblInfoTextHeader.Text = "Edit router information for:"
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTestConnection.Location = New System.Drawing.Point(29, 472)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.Size = New System.Drawing.Size(107, 23)
        Me.cmdTestConnection.TabIndex = 24
        Me.cmdTestConnection.Text = "Check connection"
        Me.cmdTestConnection.UseVisualStyleBackColor = True
        Me.cmdTestConnection.Visible = False
        '
        'txtRequestCommand
        '
        Me.txtRequestCommand.AcceptsReturn = True
        Me.txtRequestCommand.AcceptsTab = True
        Me.txtRequestCommand.Location = New System.Drawing.Point(29, 286)
        Me.txtRequestCommand.Multiline = True
        Me.txtRequestCommand.Name = "txtRequestCommand"
        Me.txtRequestCommand.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRequestCommand.Size = New System.Drawing.Size(450, 180)
        Me.txtRequestCommand.TabIndex = 23
        '
        'lblRequestCommand
        '
        Me.lblRequestCommand.AutoSize = True
        Me.lblRequestCommand.Location = New System.Drawing.Point(26, 247)
        Me.lblRequestCommand.Name = "lblRequestCommand"
        Me.lblRequestCommand.Size = New System.Drawing.Size(97, 13)
        Me.lblRequestCommand.TabIndex = 19
        Me.lblRequestCommand.Text = "Request Command"
        '
        'numPasswordLength
        '
        Me.numPasswordLength.Location = New System.Drawing.Point(184, 167)
        Me.numPasswordLength.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numPasswordLength.Name = "numPasswordLength"
        Me.numPasswordLength.Size = New System.Drawing.Size(48, 20)
        Me.numPasswordLength.TabIndex = 12
        Me.numPasswordLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numPasswordLength.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'numUsernameLength
        '
        Me.numUsernameLength.Location = New System.Drawing.Point(27, 167)
        Me.numUsernameLength.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numUsernameLength.Name = "numUsernameLength"
        Me.numUsernameLength.Size = New System.Drawing.Size(48, 20)
        Me.numUsernameLength.TabIndex = 10
        Me.numUsernameLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numUsernameLength.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Length of username"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(181, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Length of password"
        '
        'cmbCommands
        '
        Me.cmbCommands.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommands.FormattingEnabled = True
        Me.cmbCommands.Location = New System.Drawing.Point(29, 263)
        Me.cmbCommands.Name = "cmbCommands"
        Me.cmbCommands.Size = New System.Drawing.Size(130, 21)
        Me.cmbCommands.TabIndex = 20
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(176, 265)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 21
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'btnDefaultSyntax
        '
        Me.btnDefaultSyntax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDefaultSyntax.Location = New System.Drawing.Point(372, 261)
        Me.btnDefaultSyntax.Name = "btnDefaultSyntax"
        Me.btnDefaultSyntax.Size = New System.Drawing.Size(107, 23)
        Me.btnDefaultSyntax.TabIndex = 22
        Me.btnDefaultSyntax.Text = "Default syntax"
        Me.btnDefaultSyntax.UseVisualStyleBackColor = True
        Me.btnDefaultSyntax.Visible = False
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(338, 80)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(92, 20)
        Me.txtPort.TabIndex = 4
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(335, 64)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(26, 13)
        Me.lblPort.TabIndex = 3
        Me.lblPort.Text = "Port"
        '
        'txtClientId
        '
        Me.txtClientId.Location = New System.Drawing.Point(29, 213)
        Me.txtClientId.Name = "txtClientId"
        Me.txtClientId.Size = New System.Drawing.Size(130, 20)
        Me.txtClientId.TabIndex = 14
        Me.txtClientId.Visible = False
        '
        'lblClientId
        '
        Me.lblClientId.AutoSize = True
        Me.lblClientId.Location = New System.Drawing.Point(26, 197)
        Me.lblClientId.Name = "lblClientId"
        Me.lblClientId.Size = New System.Drawing.Size(48, 13)
        Me.lblClientId.TabIndex = 13
        Me.lblClientId.Text = "Client_Id"
        Me.lblClientId.Visible = False
        '
        'txtClientSecret
        '
        Me.txtClientSecret.Location = New System.Drawing.Point(184, 213)
        Me.txtClientSecret.Name = "txtClientSecret"
        Me.txtClientSecret.Size = New System.Drawing.Size(148, 20)
        Me.txtClientSecret.TabIndex = 16
        Me.txtClientSecret.Visible = False
        '
        'lblClientSecret
        '
        Me.lblClientSecret.AutoSize = True
        Me.lblClientSecret.Location = New System.Drawing.Point(181, 197)
        Me.lblClientSecret.Name = "lblClientSecret"
        Me.lblClientSecret.Size = New System.Drawing.Size(149, 13)
        Me.lblClientSecret.TabIndex = 15
        Me.lblClientSecret.Text = "Client_Secret/Refresh_Token"
        Me.lblClientSecret.Visible = False
        '
        'cbGrantType
        '
        Me.cbGrantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGrantType.FormattingEnabled = True
        Me.cbGrantType.Location = New System.Drawing.Point(349, 212)
        Me.cbGrantType.Name = "cbGrantType"
        Me.cbGrantType.Size = New System.Drawing.Size(130, 21)
        Me.cbGrantType.TabIndex = 18
        Me.cbGrantType.Visible = False
        '
        'lblGrantType
        '
        Me.lblGrantType.AutoSize = True
        Me.lblGrantType.Location = New System.Drawing.Point(346, 196)
        Me.lblGrantType.Name = "lblGrantType"
        Me.lblGrantType.Size = New System.Drawing.Size(63, 13)
        Me.lblGrantType.TabIndex = 17
        Me.lblGrantType.Text = "Grant_Type"
        Me.lblGrantType.Visible = False
        '
        'EditWiFiConnection
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(491, 507)
        Me.Controls.Add(Me.cbGrantType)
        Me.Controls.Add(Me.lblGrantType)
        Me.Controls.Add(Me.txtClientSecret)
        Me.Controls.Add(Me.lblClientSecret)
        Me.Controls.Add(Me.txtClientId)
        Me.Controls.Add(Me.lblClientId)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.btnDefaultSyntax)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.cmbCommands)
        Me.Controls.Add(Me.txtRequestCommand)
        Me.Controls.Add(Me.numPasswordLength)
        Me.Controls.Add(Me.numUsernameLength)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblRequestCommand)
        Me.Controls.Add(Me.cmdTestConnection)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtIpadress)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblWiFiUserName)
        Me.Controls.Add(Me.lblWiFiPassword)
        Me.Controls.Add(Me.lblWiFiIpadress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditWiFiConnection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit router"
        CType(Me.numPasswordLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUsernameLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents txtIpadress As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblWiFiIpadress As System.Windows.Forms.Label
    Friend WithEvents lblWiFiUserName As System.Windows.Forms.Label
    Friend WithEvents lblWiFiPassword As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents cmdTestConnection As System.Windows.Forms.Button
    Friend WithEvents txtRequestCommand As System.Windows.Forms.TextBox
    Friend WithEvents lblRequestCommand As System.Windows.Forms.Label
    Friend WithEvents numPasswordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents numUsernameLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbCommands As System.Windows.Forms.ComboBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnDefaultSyntax As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtClientId As System.Windows.Forms.TextBox
    Friend WithEvents lblClientId As System.Windows.Forms.Label
    Friend WithEvents txtClientSecret As System.Windows.Forms.TextBox
    Friend WithEvents lblClientSecret As System.Windows.Forms.Label
    Friend WithEvents cbGrantType As System.Windows.Forms.ComboBox
    Friend WithEvents lblGrantType As System.Windows.Forms.Label
End Class
