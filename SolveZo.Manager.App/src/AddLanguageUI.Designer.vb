<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddLanguageUI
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
        Me.pnlMain = New Alnovik.ApplicationFramework.VisualPanel
        Me.lblSelectLang = New System.Windows.Forms.Label
        Me.cmbLanguage = New System.Windows.Forms.ComboBox
        Me.txtAddNewLang = New System.Windows.Forms.TextBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel
        Me.btnAccept = New Alnovik.ApplicationFramework.VisualButton
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.lblAddNewLang = New System.Windows.Forms.Label
        Me.pnlMain.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.lblAddNewLang)
        Me.pnlMain.Controls.Add(Me.lblSelectLang)
        Me.pnlMain.Controls.Add(Me.cmbLanguage)
        Me.pnlMain.Controls.Add(Me.txtAddNewLang)
        Me.pnlMain.Controls.Add(Me.picIcon)
        Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlMain.Controls.Add(Me.lblInfoText)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.DrawBorder = False
        Me.pnlMain.GradientColor = System.Drawing.Color.Empty
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Full
        Me.pnlMain.Size = New System.Drawing.Size(510, 296)
        Me.pnlMain.TabIndex = 3
        '
        'lblSelectLang
        '
        Me.lblSelectLang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectLang.Location = New System.Drawing.Point(72, 173)
        Me.lblSelectLang.Name = "lblSelectLang"
        Me.lblSelectLang.Size = New System.Drawing.Size(426, 17)
        Me.lblSelectLang.TabIndex = 17
        Me.lblSelectLang.Text = "_infotext"
        Me.lblSelectLang.Visible = False
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(75, 193)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(144, 21)
        Me.cmbLanguage.TabIndex = 16
        Me.cmbLanguage.Visible = False
        '
        'txtAddNewLang
        '
        Me.txtAddNewLang.Location = New System.Drawing.Point(75, 133)
        Me.txtAddNewLang.Name = "txtAddNewLang"
        Me.txtAddNewLang.Size = New System.Drawing.Size(306, 20)
        Me.txtAddNewLang.TabIndex = 15
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.world_config_edit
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
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(76, 24)
        Me.lblInfoTextHeader.TabIndex = 13
        Me.lblInfoTextHeader.Text = "_header"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(72, 52)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(426, 27)
        Me.lblInfoText.TabIndex = 12
        Me.lblInfoText.Text = "_infotext"
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.btnAccept)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 296)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Gradient
        Me.pnlOptions.Size = New System.Drawing.Size(510, 48)
        Me.pnlOptions.TabIndex = 4
        '
        'btnAccept
        '
        Me.btnAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAccept.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnAccept.ExtraBorderSize = 2
        Me.btnAccept.Location = New System.Drawing.Point(322, 13)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.ShowExtraColorBorder = False
        Me.btnAccept.Size = New System.Drawing.Size(85, 23)
        Me.btnAccept.TabIndex = 0
        Me.btnAccept.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(413, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'lblAddNewLang
        '
        Me.lblAddNewLang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAddNewLang.Location = New System.Drawing.Point(72, 113)
        Me.lblAddNewLang.Name = "lblAddNewLang"
        Me.lblAddNewLang.Size = New System.Drawing.Size(426, 17)
        Me.lblAddNewLang.TabIndex = 18
        Me.lblAddNewLang.Text = "_infotext"
        '
        'AddLanguageUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 344)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "AddLanguageUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Language"
        Me.TopMost = True
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents txtAddNewLang As System.Windows.Forms.TextBox
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents btnAccept As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblSelectLang As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddNewLang As System.Windows.Forms.Label
End Class
