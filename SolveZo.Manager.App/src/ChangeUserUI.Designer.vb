<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeUserUI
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
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblFailedMessage = New System.Windows.Forms.Label()
        Me.pnldlgButton = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.lblChangeUserHeader = New System.Windows.Forms.Label()
        Me.lblChangeUserInfo = New System.Windows.Forms.Label()
        Me.pnldlgButton.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(47, 134)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPassword.Size = New System.Drawing.Size(275, 22)
        Me.txtPassword.TabIndex = 17
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(45, 115)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(69, 16)
        Me.lblPassword.TabIndex = 16
        Me.lblPassword.Text = "Password:"
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.Location = New System.Drawing.Point(47, 85)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(275, 22)
        Me.txtUsername.TabIndex = 15
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.Location = New System.Drawing.Point(46, 66)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(71, 16)
        Me.lblUsername.TabIndex = 14
        Me.lblUsername.Text = "Username:"
        '
        'lblFailedMessage
        '
        Me.lblFailedMessage.AutoSize = True
        Me.lblFailedMessage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFailedMessage.ForeColor = System.Drawing.Color.IndianRed
        Me.lblFailedMessage.Location = New System.Drawing.Point(47, 159)
        Me.lblFailedMessage.Name = "lblFailedMessage"
        Me.lblFailedMessage.Size = New System.Drawing.Size(183, 16)
        Me.lblFailedMessage.TabIndex = 18
        Me.lblFailedMessage.Text = "* Password does not match!"
        Me.lblFailedMessage.Visible = False
        '
        'pnldlgButton
        '
        Me.pnldlgButton.BackColor = System.Drawing.SystemColors.Control
        Me.pnldlgButton.Controls.Add(Me.btnCancel)
        Me.pnldlgButton.Controls.Add(Me.btnOk)
        Me.pnldlgButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnldlgButton.Location = New System.Drawing.Point(0, 181)
        Me.pnldlgButton.Name = "pnldlgButton"
        Me.pnldlgButton.Size = New System.Drawing.Size(344, 40)
        Me.pnldlgButton.TabIndex = 20
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(267, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(196, 7)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 25)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.White
        Me.pnlHeader.Controls.Add(Me.lblLine)
        Me.pnlHeader.Controls.Add(Me.lblChangeUserHeader)
        Me.pnlHeader.Controls.Add(Me.lblChangeUserInfo)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(344, 60)
        Me.pnlHeader.TabIndex = 21
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.DarkGray
        Me.lblLine.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine.Location = New System.Drawing.Point(1, 58)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(342, 1)
        Me.lblLine.TabIndex = 17
        '
        'lblChangeUserHeader
        '
        Me.lblChangeUserHeader.AutoSize = True
        Me.lblChangeUserHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeUserHeader.Location = New System.Drawing.Point(15, 15)
        Me.lblChangeUserHeader.Name = "lblChangeUserHeader"
        Me.lblChangeUserHeader.Size = New System.Drawing.Size(88, 16)
        Me.lblChangeUserHeader.TabIndex = 15
        Me.lblChangeUserHeader.Text = "Change user"
        '
        'lblChangeUserInfo
        '
        Me.lblChangeUserInfo.AutoSize = True
        Me.lblChangeUserInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeUserInfo.Location = New System.Drawing.Point(15, 33)
        Me.lblChangeUserInfo.Name = "lblChangeUserInfo"
        Me.lblChangeUserInfo.Size = New System.Drawing.Size(266, 16)
        Me.lblChangeUserInfo.TabIndex = 16
        Me.lblChangeUserInfo.Text = "Enter your personal username and password"
        '
        'ChangeUserUI
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 221)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnldlgButton)
        Me.Controls.Add(Me.lblFailedMessage)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.lblUsername)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangeUserUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change user"
        Me.pnldlgButton.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblFailedMessage As System.Windows.Forms.Label
    Friend WithEvents pnldlgButton As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents lblChangeUserHeader As System.Windows.Forms.Label
    Friend WithEvents lblChangeUserInfo As System.Windows.Forms.Label
End Class
