<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrioConnectionUI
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
        Me.lblApiUrl = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblApiKey = New System.Windows.Forms.Label()
        Me.txtApiUrl = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtApiKey = New System.Windows.Forms.TextBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblcontactcenterID = New System.Windows.Forms.Label()
        Me.lblServiceID = New System.Windows.Forms.Label()
        Me.txtcontactcenterID = New System.Windows.Forms.TextBox()
        Me.txtserviceID = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.SuspendLayout()
        '
        'lblApiUrl
        '
        Me.lblApiUrl.AutoSize = True
        Me.lblApiUrl.Location = New System.Drawing.Point(24, 57)
        Me.lblApiUrl.Name = "lblApiUrl"
        Me.lblApiUrl.Size = New System.Drawing.Size(78, 13)
        Me.lblApiUrl.TabIndex = 253
        Me.lblApiUrl.Text = "TRIO API URL"
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(24, 123)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(133, 13)
        Me.lblUsername.TabIndex = 254
        Me.lblUsername.Text = "TRIO LOGIN USERNAME"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(24, 195)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(135, 13)
        Me.lblPassword.TabIndex = 255
        Me.lblPassword.Text = "TRIO LOGIN PASSWORD"
        '
        'lblApiKey
        '
        Me.lblApiKey.AutoSize = True
        Me.lblApiKey.Location = New System.Drawing.Point(24, 259)
        Me.lblApiKey.Name = "lblApiKey"
        Me.lblApiKey.Size = New System.Drawing.Size(77, 13)
        Me.lblApiKey.TabIndex = 256
        Me.lblApiKey.Text = "TRIO API KEY"
        '
        'txtApiUrl
        '
        Me.txtApiUrl.Location = New System.Drawing.Point(27, 73)
        Me.txtApiUrl.Name = "txtApiUrl"
        Me.txtApiUrl.Size = New System.Drawing.Size(189, 20)
        Me.txtApiUrl.TabIndex = 257
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(27, 139)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(189, 20)
        Me.txtUsername.TabIndex = 258
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(27, 211)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(189, 20)
        Me.txtPassword.TabIndex = 259
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'txtApiKey
        '
        Me.txtApiKey.Location = New System.Drawing.Point(27, 275)
        Me.txtApiKey.Name = "txtApiKey"
        Me.txtApiKey.Size = New System.Drawing.Size(189, 20)
        Me.txtApiKey.TabIndex = 260
        Me.txtApiKey.UseSystemPasswordChar = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(334, 351)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(85, 23)
        Me.btnOk.TabIndex = 262
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(334, 376)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 261
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblcontactcenterID
        '
        Me.lblcontactcenterID.AutoSize = True
        Me.lblcontactcenterID.Location = New System.Drawing.Point(261, 57)
        Me.lblcontactcenterID.Name = "lblcontactcenterID"
        Me.lblcontactcenterID.Size = New System.Drawing.Size(154, 13)
        Me.lblcontactcenterID.TabIndex = 263
        Me.lblcontactcenterID.Text = "TRIO CONTACT CENTER ID  "
        '
        'lblServiceID
        '
        Me.lblServiceID.AutoSize = True
        Me.lblServiceID.Location = New System.Drawing.Point(261, 129)
        Me.lblServiceID.Name = "lblServiceID"
        Me.lblServiceID.Size = New System.Drawing.Size(102, 13)
        Me.lblServiceID.TabIndex = 264
        Me.lblServiceID.Text = "TRIO SERVICE ID  "
        '
        'txtcontactcenterID
        '
        Me.txtcontactcenterID.Location = New System.Drawing.Point(264, 73)
        Me.txtcontactcenterID.Name = "txtcontactcenterID"
        Me.txtcontactcenterID.Size = New System.Drawing.Size(29, 20)
        Me.txtcontactcenterID.TabIndex = 265
        '
        'txtserviceID
        '
        Me.txtserviceID.Location = New System.Drawing.Point(264, 145)
        Me.txtserviceID.Name = "txtserviceID"
        Me.txtserviceID.Size = New System.Drawing.Size(29, 20)
        Me.txtserviceID.TabIndex = 266
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(27, 331)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(189, 20)
        Me.txtName.TabIndex = 268
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(24, 315)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 267
        Me.lblName.Text = "NAME"
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTestConnection.Location = New System.Drawing.Point(27, 376)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.Size = New System.Drawing.Size(144, 23)
        Me.cmdTestConnection.TabIndex = 269
        Me.cmdTestConnection.Text = "Check account settings"
        Me.cmdTestConnection.UseVisualStyleBackColor = True
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "For Trio connection give details below"
        Me.hdrTop.InfoImage = My.Resources.Resources.admin_32
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = ""
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Margin = New System.Windows.Forms.Padding(4)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(430, 50)
        Me.hdrTop.TabIndex = 252
        Me.hdrTop.TabStop = False
        '
        'TrioConnectionUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 406)
        Me.Controls.Add(Me.cmdTestConnection)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtserviceID)
        Me.Controls.Add(Me.txtcontactcenterID)
        Me.Controls.Add(Me.lblServiceID)
        Me.Controls.Add(Me.lblcontactcenterID)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtApiKey)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.txtApiUrl)
        Me.Controls.Add(Me.lblApiKey)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUsername)
        Me.Controls.Add(Me.lblApiUrl)
        Me.Controls.Add(Me.hdrTop)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TrioConnectionUI"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trio Connection"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents hdrTop As PageHeader
    Friend WithEvents lblApiUrl As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblApiKey As System.Windows.Forms.Label
    Friend WithEvents txtApiUrl As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtApiKey As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblcontactcenterID As System.Windows.Forms.Label
    Friend WithEvents lblServiceID As System.Windows.Forms.Label
    Friend WithEvents txtcontactcenterID As System.Windows.Forms.TextBox
    Friend WithEvents txtserviceID As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents cmdTestConnection As System.Windows.Forms.Button
End Class
