<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizardUI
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
        Me.btnNext = New VisualButton
        Me.pnlOptions = New VisualPanel
        Me.btnPrev = New VisualButton
        Me.btnCancel = New VisualButton
        Me.pnlMain = New VisualPanel
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.pnlPageArea = New System.Windows.Forms.Panel
        Me.pnlOptions.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.ExtraBorderColor = System.Drawing.Color.DeepSkyBlue
        Me.btnNext.ExtraBorderSize = 2
        Me.btnNext.Location = New System.Drawing.Point(356, 13)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.ShowExtraColorBorder = True
        Me.btnNext.Size = New System.Drawing.Size(85, 23)
        Me.btnNext.TabIndex = 30
        Me.btnNext.Text = "next"
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.btnNext)
        Me.pnlOptions.Controls.Add(Me.btnPrev)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 356)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = VisualPanel.PanelTypeEnum.Solid
        Me.pnlOptions.Size = New System.Drawing.Size(544, 48)
        Me.pnlOptions.TabIndex = 4
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrev.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnPrev.ExtraBorderSize = 2
        Me.btnPrev.Location = New System.Drawing.Point(16, 13)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.ShowExtraColorBorder = False
        Me.btnPrev.Size = New System.Drawing.Size(85, 23)
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.Text = "prev"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(447, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "cancel"
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.picIcon)
        Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlMain.Controls.Add(Me.lblInfoText)
        Me.pnlMain.Controls.Add(Me.pnlPageArea)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.DrawBorder = False
        Me.pnlMain.GradientColor = System.Drawing.Color.Empty
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PanelType = VisualPanel.PanelTypeEnum.MainPanel
        Me.pnlMain.Size = New System.Drawing.Size(544, 404)
        Me.pnlMain.TabIndex = 3
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 33
        Me.picIcon.TabStop = False
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(59, 12)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(76, 24)
        Me.lblInfoTextHeader.TabIndex = 32
        Me.lblInfoTextHeader.Text = "_header"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(63, 39)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(468, 28)
        Me.lblInfoText.TabIndex = 31
        Me.lblInfoText.Text = "_infotext"
        '
        'pnlPageArea
        '
        Me.pnlPageArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPageArea.Location = New System.Drawing.Point(16, 70)
        Me.pnlPageArea.Name = "pnlPageArea"
        Me.pnlPageArea.Size = New System.Drawing.Size(515, 280)
        Me.pnlPageArea.TabIndex = 30
        '
        'WizardUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(544, 404)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WizardUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WizardUI"
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNext As VisualButton
    Friend WithEvents pnlOptions As VisualPanel
    Friend WithEvents btnPrev As VisualButton
    Friend WithEvents btnCancel As VisualButton
    Friend WithEvents pnlMain As VisualPanel
    Friend WithEvents pnlPageArea As System.Windows.Forms.Panel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
End Class
