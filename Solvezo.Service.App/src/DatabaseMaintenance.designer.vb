<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseMaintenance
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.ButtonClose = New Alnovik.ApplicationFramework.VisualButton
        Me.TextBoxServerName = New System.Windows.Forms.TextBox
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.LabelServerName = New System.Windows.Forms.Label
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.LabelDatabaseName = New System.Windows.Forms.Label
        Me.TextBoxDatebaseName = New System.Windows.Forms.TextBox
        Me.VisualButtonCreate = New Alnovik.ApplicationFramework.VisualButton
        Me.LabelInformation = New System.Windows.Forms.Label
        Me.VisualButtonProvider = New Alnovik.ApplicationFramework.VisualButton
        Me.VisualButtonPing = New Alnovik.ApplicationFramework.VisualButton
        Me.VisualButtonShowConnection = New Alnovik.ApplicationFramework.VisualButton
        Me.VisualButtonBackupDatabase = New Alnovik.ApplicationFramework.VisualButton
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 276)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(433, 10)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox6)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblInfoText)
        Me.Panel1.Location = New System.Drawing.Point(-3, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(454, 70)
        Me.Panel1.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(-1, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(457, 2)
        Me.Label1.TabIndex = 55
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInfoText
        '
        Me.lblInfoText.Location = New System.Drawing.Point(55, 22)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(332, 30)
        Me.lblInfoText.TabIndex = 16
        Me.lblInfoText.Text = "Maintenance database"
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.ExtraBorderColor = System.Drawing.Color.Green
        Me.ButtonClose.ExtraBorderSize = 2
        Me.ButtonClose.Location = New System.Drawing.Point(353, 295)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.ShowExtraColorBorder = False
        Me.ButtonClose.Size = New System.Drawing.Size(85, 23)
        Me.ButtonClose.TabIndex = 13
        Me.ButtonClose.Text = "Close"
        '
        'TextBoxServerName
        '
        Me.TextBoxServerName.Location = New System.Drawing.Point(12, 97)
        Me.TextBoxServerName.Name = "TextBoxServerName"
        Me.TextBoxServerName.Size = New System.Drawing.Size(165, 20)
        Me.TextBoxServerName.TabIndex = 16
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(12, 173)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(165, 20)
        Me.TextBoxUserName.TabIndex = 17
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(12, 212)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(165, 20)
        Me.TextBoxPassword.TabIndex = 18
        '
        'LabelServerName
        '
        Me.LabelServerName.AutoSize = True
        Me.LabelServerName.Location = New System.Drawing.Point(12, 81)
        Me.LabelServerName.Name = "LabelServerName"
        Me.LabelServerName.Size = New System.Drawing.Size(67, 13)
        Me.LabelServerName.TabIndex = 19
        Me.LabelServerName.Text = "Server name"
        '
        'LabelUserName
        '
        Me.LabelUserName.AutoSize = True
        Me.LabelUserName.Location = New System.Drawing.Point(12, 157)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(55, 13)
        Me.LabelUserName.TabIndex = 20
        Me.LabelUserName.Text = "Username"
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoSize = True
        Me.LabelPassword.Location = New System.Drawing.Point(12, 196)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(53, 13)
        Me.LabelPassword.TabIndex = 21
        Me.LabelPassword.Text = "Password"
        '
        'LabelDatabaseName
        '
        Me.LabelDatabaseName.AutoSize = True
        Me.LabelDatabaseName.Location = New System.Drawing.Point(12, 118)
        Me.LabelDatabaseName.Name = "LabelDatabaseName"
        Me.LabelDatabaseName.Size = New System.Drawing.Size(82, 13)
        Me.LabelDatabaseName.TabIndex = 22
        Me.LabelDatabaseName.Text = "Database name"
        '
        'TextBoxDatebaseName
        '
        Me.TextBoxDatebaseName.Location = New System.Drawing.Point(12, 134)
        Me.TextBoxDatebaseName.Name = "TextBoxDatebaseName"
        Me.TextBoxDatebaseName.Size = New System.Drawing.Size(165, 20)
        Me.TextBoxDatebaseName.TabIndex = 23
        '
        'VisualButtonCreate
        '
        Me.VisualButtonCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisualButtonCreate.ExtraBorderColor = System.Drawing.Color.Green
        Me.VisualButtonCreate.ExtraBorderSize = 2
        Me.VisualButtonCreate.Location = New System.Drawing.Point(230, 95)
        Me.VisualButtonCreate.Name = "VisualButtonCreate"
        Me.VisualButtonCreate.ShowExtraColorBorder = False
        Me.VisualButtonCreate.Size = New System.Drawing.Size(104, 23)
        Me.VisualButtonCreate.TabIndex = 24
        Me.VisualButtonCreate.Text = "Create database"
        '
        'LabelInformation
        '
        Me.LabelInformation.AutoSize = True
        Me.LabelInformation.Location = New System.Drawing.Point(12, 300)
        Me.LabelInformation.Name = "LabelInformation"
        Me.LabelInformation.Size = New System.Drawing.Size(24, 13)
        Me.LabelInformation.TabIndex = 25
        Me.LabelInformation.Text = "info"
        '
        'VisualButtonProvider
        '
        Me.VisualButtonProvider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisualButtonProvider.ExtraBorderColor = System.Drawing.Color.Green
        Me.VisualButtonProvider.ExtraBorderSize = 2
        Me.VisualButtonProvider.Location = New System.Drawing.Point(12, 247)
        Me.VisualButtonProvider.Name = "VisualButtonProvider"
        Me.VisualButtonProvider.ShowExtraColorBorder = False
        Me.VisualButtonProvider.Size = New System.Drawing.Size(104, 23)
        Me.VisualButtonProvider.TabIndex = 26
        Me.VisualButtonProvider.Text = "Create provider"
        '
        'VisualButtonPing
        '
        Me.VisualButtonPing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisualButtonPing.ExtraBorderColor = System.Drawing.Color.Green
        Me.VisualButtonPing.ExtraBorderSize = 2
        Me.VisualButtonPing.Location = New System.Drawing.Point(230, 124)
        Me.VisualButtonPing.Name = "VisualButtonPing"
        Me.VisualButtonPing.ShowExtraColorBorder = False
        Me.VisualButtonPing.Size = New System.Drawing.Size(104, 23)
        Me.VisualButtonPing.TabIndex = 27
        Me.VisualButtonPing.Text = "Ping database"
        '
        'VisualButtonShowConnection
        '
        Me.VisualButtonShowConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisualButtonShowConnection.ExtraBorderColor = System.Drawing.Color.Green
        Me.VisualButtonShowConnection.ExtraBorderSize = 2
        Me.VisualButtonShowConnection.Location = New System.Drawing.Point(230, 153)
        Me.VisualButtonShowConnection.Name = "VisualButtonShowConnection"
        Me.VisualButtonShowConnection.ShowExtraColorBorder = False
        Me.VisualButtonShowConnection.Size = New System.Drawing.Size(104, 23)
        Me.VisualButtonShowConnection.TabIndex = 28
        Me.VisualButtonShowConnection.Text = "Show connection"
        '
        'VisualButtonBackupDatabase
        '
        Me.VisualButtonBackupDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisualButtonBackupDatabase.ExtraBorderColor = System.Drawing.Color.Green
        Me.VisualButtonBackupDatabase.ExtraBorderSize = 2
        Me.VisualButtonBackupDatabase.Location = New System.Drawing.Point(230, 182)
        Me.VisualButtonBackupDatabase.Name = "VisualButtonBackupDatabase"
        Me.VisualButtonBackupDatabase.ShowExtraColorBorder = False
        Me.VisualButtonBackupDatabase.Size = New System.Drawing.Size(104, 23)
        Me.VisualButtonBackupDatabase.TabIndex = 29
        Me.VisualButtonBackupDatabase.Text = "Backup database"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.w8_storage
        Me.PictureBox6.Location = New System.Drawing.Point(10, 11)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(39, 41)
        Me.PictureBox6.TabIndex = 59
        Me.PictureBox6.TabStop = False
        '
        'DatabaseMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 330)
        Me.Controls.Add(Me.VisualButtonBackupDatabase)
        Me.Controls.Add(Me.VisualButtonShowConnection)
        Me.Controls.Add(Me.VisualButtonPing)
        Me.Controls.Add(Me.VisualButtonProvider)
        Me.Controls.Add(Me.LabelInformation)
        Me.Controls.Add(Me.VisualButtonCreate)
        Me.Controls.Add(Me.TextBoxDatebaseName)
        Me.Controls.Add(Me.TextBoxPassword)
        Me.Controls.Add(Me.TextBoxUserName)
        Me.Controls.Add(Me.TextBoxServerName)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.LabelServerName)
        Me.Controls.Add(Me.LabelUserName)
        Me.Controls.Add(Me.LabelPassword)
        Me.Controls.Add(Me.LabelDatabaseName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DatabaseMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Maintenance database"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents TextBoxServerName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelServerName As System.Windows.Forms.Label
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents LabelDatabaseName As System.Windows.Forms.Label
    Friend WithEvents TextBoxDatebaseName As System.Windows.Forms.TextBox
    Friend WithEvents VisualButtonCreate As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents LabelInformation As System.Windows.Forms.Label
    Friend WithEvents VisualButtonProvider As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents VisualButtonPing As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents VisualButtonShowConnection As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents VisualButtonBackupDatabase As Alnovik.ApplicationFramework.VisualButton
End Class
