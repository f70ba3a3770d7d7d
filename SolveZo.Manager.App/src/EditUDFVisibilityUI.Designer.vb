<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditUDFVisibilityUI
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
        Me.btnAddClient = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstSelectedClients = New System.Windows.Forms.ListBox
        Me.btnRemoveClient = New System.Windows.Forms.Button
        Me.radAllClients = New System.Windows.Forms.RadioButton
        Me.radSelectedClients = New System.Windows.Forms.RadioButton
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.pnlMain = New Alnovik.ApplicationFramework.VisualPanel
        Me.chkSolvezoWebSignin = New System.Windows.Forms.CheckBox
        Me.chkHideFromStart = New System.Windows.Forms.CheckBox
        Me.chkSolvezoWeb = New System.Windows.Forms.CheckBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.pnlSelectedClients = New System.Windows.Forms.Panel
        Me.lblInfoText = New System.Windows.Forms.Label
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOptions.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlSelectedClients.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAddClient
        '
        Me.btnAddClient.Location = New System.Drawing.Point(243, 22)
        Me.btnAddClient.Name = "btnAddClient"
        Me.btnAddClient.Size = New System.Drawing.Size(75, 23)
        Me.btnAddClient.TabIndex = 2
        Me.btnAddClient.Text = "add"
        Me.btnAddClient.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Selected clients:"
        '
        'lstSelectedClients
        '
        Me.lstSelectedClients.FormattingEnabled = True
        Me.lstSelectedClients.Location = New System.Drawing.Point(3, 24)
        Me.lstSelectedClients.Name = "lstSelectedClients"
        Me.lstSelectedClients.Size = New System.Drawing.Size(234, 69)
        Me.lstSelectedClients.TabIndex = 1
        '
        'btnRemoveClient
        '
        Me.btnRemoveClient.Location = New System.Drawing.Point(243, 51)
        Me.btnRemoveClient.Name = "btnRemoveClient"
        Me.btnRemoveClient.Size = New System.Drawing.Size(75, 23)
        Me.btnRemoveClient.TabIndex = 3
        Me.btnRemoveClient.Text = "remove"
        Me.btnRemoveClient.UseVisualStyleBackColor = True
        '
        'radAllClients
        '
        Me.radAllClients.AutoSize = True
        Me.radAllClients.Location = New System.Drawing.Point(45, 93)
        Me.radAllClients.Name = "radAllClients"
        Me.radAllClients.Size = New System.Drawing.Size(184, 17)
        Me.radAllClients.TabIndex = 2
        Me.radAllClients.TabStop = True
        Me.radAllClients.Text = "Show this field on all visitor clients"
        Me.radAllClients.UseVisualStyleBackColor = True
        '
        'radSelectedClients
        '
        Me.radSelectedClients.AutoSize = True
        Me.radSelectedClients.Location = New System.Drawing.Point(45, 125)
        Me.radSelectedClients.Name = "radSelectedClients"
        Me.radSelectedClients.Size = New System.Drawing.Size(236, 17)
        Me.radSelectedClients.TabIndex = 3
        Me.radSelectedClients.TabStop = True
        Me.radSelectedClients.Text = "Only show this field on selected visitor clients"
        Me.radSelectedClients.UseVisualStyleBackColor = True
        '
        'picIcon
        '
        Me.picIcon.Image = Global.SolveZo.Manager.App.My.Resources.Resources.login_config_32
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
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(56, 24)
        Me.lblInfoTextHeader.TabIndex = 0
        Me.lblInfoTextHeader.Text = "meck"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOK.ExtraBorderSize = 2
        Me.btnOK.Location = New System.Drawing.Point(288, 13)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = False
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.btnOK)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 342)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.OptionsPanel
        Me.pnlOptions.Size = New System.Drawing.Size(476, 48)
        Me.pnlOptions.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(379, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.chkSolvezoWebSignin)
        Me.pnlMain.Controls.Add(Me.chkHideFromStart)
        Me.pnlMain.Controls.Add(Me.chkSolvezoWeb)
        Me.pnlMain.Controls.Add(Me.lblNote)
        Me.pnlMain.Controls.Add(Me.pnlSelectedClients)
        Me.pnlMain.Controls.Add(Me.radSelectedClients)
        Me.pnlMain.Controls.Add(Me.radAllClients)
        Me.pnlMain.Controls.Add(Me.picIcon)
        Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlMain.Controls.Add(Me.lblInfoText)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.DrawBorder = False
        Me.pnlMain.GradientColor = System.Drawing.Color.Empty
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Main
        Me.pnlMain.Size = New System.Drawing.Size(476, 390)
        Me.pnlMain.TabIndex = 0
        '
        'chkSolvezoWebSignin
        '
        Me.chkSolvezoWebSignin.AutoSize = True
        Me.chkSolvezoWebSignin.Location = New System.Drawing.Point(45, 264)
        Me.chkSolvezoWebSignin.Name = "chkSolvezoWebSignin"
        Me.chkSolvezoWebSignin.Size = New System.Drawing.Size(210, 17)
        Me.chkSolvezoWebSignin.TabIndex = 6
        Me.chkSolvezoWebSignin.Text = "Show this field in signin module for web"
        Me.chkSolvezoWebSignin.UseVisualStyleBackColor = True
        '
        'chkHideFromStart
        '
        Me.chkHideFromStart.AutoSize = True
        Me.chkHideFromStart.Location = New System.Drawing.Point(45, 283)
        Me.chkHideFromStart.Name = "chkHideFromStart"
        Me.chkHideFromStart.Size = New System.Drawing.Size(94, 17)
        Me.chkHideFromStart.TabIndex = 7
        Me.chkHideFromStart.Text = "Hide from start"
        Me.chkHideFromStart.UseVisualStyleBackColor = True
        '
        'chkSolvezoWeb
        '
        Me.chkSolvezoWeb.AutoSize = True
        Me.chkSolvezoWeb.Location = New System.Drawing.Point(45, 245)
        Me.chkSolvezoWeb.Name = "chkSolvezoWeb"
        Me.chkSolvezoWeb.Size = New System.Drawing.Size(164, 17)
        Me.chkSolvezoWeb.TabIndex = 5
        Me.chkSolvezoWeb.Text = "Show this field in Solvezo web"
        Me.chkSolvezoWeb.UseVisualStyleBackColor = True
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblNote.Location = New System.Drawing.Point(18, 304)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(433, 35)
        Me.lblNote.TabIndex = 8
        Me.lblNote.Text = "Please note that these settings only apply to the visitor login screen. The login" & _
            " page inside the Manager application always contains all fields"
        '
        'pnlSelectedClients
        '
        Me.pnlSelectedClients.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSelectedClients.Controls.Add(Me.lstSelectedClients)
        Me.pnlSelectedClients.Controls.Add(Me.Label2)
        Me.pnlSelectedClients.Controls.Add(Me.btnAddClient)
        Me.pnlSelectedClients.Controls.Add(Me.btnRemoveClient)
        Me.pnlSelectedClients.Location = New System.Drawing.Point(63, 148)
        Me.pnlSelectedClients.Name = "pnlSelectedClients"
        Me.pnlSelectedClients.Size = New System.Drawing.Size(401, 97)
        Me.pnlSelectedClients.TabIndex = 4
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(72, 52)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(392, 47)
        Me.lblInfoText.TabIndex = 1
        Me.lblInfoText.Text = "Select on which visitor client computers the current field should be available"
        '
        'EditUDFVisibilityUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 390)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditUDFVisibilityUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EditUDFVisibilityUI"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlSelectedClients.ResumeLayout(False)
        Me.pnlSelectedClients.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAddClient As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstSelectedClients As System.Windows.Forms.ListBox
    Friend WithEvents btnRemoveClient As System.Windows.Forms.Button
    Friend WithEvents radAllClients As System.Windows.Forms.RadioButton
    Friend WithEvents radSelectedClients As System.Windows.Forms.RadioButton
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlMain As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents pnlSelectedClients As System.Windows.Forms.Panel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents chkSolvezoWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideFromStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolvezoWebSignin As System.Windows.Forms.CheckBox
End Class
