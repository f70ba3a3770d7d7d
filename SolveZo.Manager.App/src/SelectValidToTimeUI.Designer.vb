<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectValidToTimeUI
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
        Me.btnAccept = New Alnovik.ApplicationFramework.VisualButton
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.pnlMain = New Alnovik.ApplicationFramework.VisualPanel
        Me.chkMaxEndDate = New System.Windows.Forms.CheckBox
        Me.dtpOtherTime = New System.Windows.Forms.DateTimePicker
        Me.dtpOtherDate = New System.Windows.Forms.DateTimePicker
        Me.radOtherDate = New System.Windows.Forms.RadioButton
        Me.radRemoveVisitor = New System.Windows.Forms.RadioButton
        Me.radCheckInDate = New System.Windows.Forms.RadioButton
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel
        Me.pnlMain.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAccept
        '
        Me.btnAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAccept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAccept.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnAccept.ExtraBorderSize = 2
        Me.btnAccept.Location = New System.Drawing.Point(245, 13)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.ShowExtraColorBorder = False
        Me.btnAccept.Size = New System.Drawing.Size(85, 23)
        Me.btnAccept.TabIndex = 0
        Me.btnAccept.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(336, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Avbryt"
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.chkMaxEndDate)
        Me.pnlMain.Controls.Add(Me.dtpOtherTime)
        Me.pnlMain.Controls.Add(Me.dtpOtherDate)
        Me.pnlMain.Controls.Add(Me.radOtherDate)
        Me.pnlMain.Controls.Add(Me.radRemoveVisitor)
        Me.pnlMain.Controls.Add(Me.radCheckInDate)
        Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlMain.Controls.Add(Me.lblInfoText)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.DrawBorder = False
        Me.pnlMain.GradientColor = System.Drawing.Color.Empty
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Normal
        Me.pnlMain.Size = New System.Drawing.Size(433, 226)
        Me.pnlMain.TabIndex = 1
        '
        'chkMaxEndDate
        '
        Me.chkMaxEndDate.AutoSize = True
        Me.chkMaxEndDate.Location = New System.Drawing.Point(225, 149)
        Me.chkMaxEndDate.Name = "chkMaxEndDate"
        Me.chkMaxEndDate.Size = New System.Drawing.Size(91, 17)
        Me.chkMaxEndDate.TabIndex = 5
        Me.chkMaxEndDate.Text = "Max end date"
        Me.chkMaxEndDate.UseVisualStyleBackColor = True
        '
        'dtpOtherTime
        '
        Me.dtpOtherTime.CustomFormat = "HH:mm"
        Me.dtpOtherTime.Enabled = False
        Me.dtpOtherTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOtherTime.Location = New System.Drawing.Point(256, 169)
        Me.dtpOtherTime.Name = "dtpOtherTime"
        Me.dtpOtherTime.ShowUpDown = True
        Me.dtpOtherTime.Size = New System.Drawing.Size(75, 20)
        Me.dtpOtherTime.TabIndex = 6
        '
        'dtpOtherDate
        '
        Me.dtpOtherDate.Enabled = False
        Me.dtpOtherDate.Location = New System.Drawing.Point(65, 169)
        Me.dtpOtherDate.Name = "dtpOtherDate"
        Me.dtpOtherDate.Size = New System.Drawing.Size(174, 20)
        Me.dtpOtherDate.TabIndex = 4
        '
        'radOtherDate
        '
        Me.radOtherDate.AutoSize = True
        Me.radOtherDate.Location = New System.Drawing.Point(46, 146)
        Me.radOtherDate.Name = "radOtherDate"
        Me.radOtherDate.Size = New System.Drawing.Size(141, 17)
        Me.radOtherDate.TabIndex = 3
        Me.radOtherDate.Text = "Select time for valid date"
        Me.radOtherDate.UseVisualStyleBackColor = True
        '
        'radRemoveVisitor
        '
        Me.radRemoveVisitor.AutoSize = True
        Me.radRemoveVisitor.Location = New System.Drawing.Point(46, 118)
        Me.radRemoveVisitor.Name = "radRemoveVisitor"
        Me.radRemoveVisitor.Size = New System.Drawing.Size(95, 17)
        Me.radRemoveVisitor.TabIndex = 2
        Me.radRemoveVisitor.Text = "Remove visitor"
        Me.radRemoveVisitor.UseVisualStyleBackColor = True
        '
        'radCheckInDate
        '
        Me.radCheckInDate.AutoSize = True
        Me.radCheckInDate.Checked = True
        Me.radCheckInDate.Location = New System.Drawing.Point(46, 91)
        Me.radCheckInDate.Name = "radCheckInDate"
        Me.radCheckInDate.Size = New System.Drawing.Size(191, 17)
        Me.radCheckInDate.TabIndex = 1
        Me.radCheckInDate.TabStop = True
        Me.radCheckInDate.Text = "Set the valid date to end of the day"
        Me.radCheckInDate.UseVisualStyleBackColor = True
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(25, 21)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(250, 24)
        Me.lblInfoTextHeader.TabIndex = 13
        Me.lblInfoTextHeader.Text = "Time of valid date are passed"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(36, 47)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(349, 30)
        Me.lblInfoText.TabIndex = 12
        Me.lblInfoText.Text = "Select the time to be used as valid time"
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.btnAccept)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 226)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Footer
        Me.pnlOptions.Size = New System.Drawing.Size(433, 48)
        Me.pnlOptions.TabIndex = 2
        '
        'SelectValidToTimeUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(433, 274)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectValidToTimeUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SolveZo"
        Me.TopMost = True
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAccept As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlMain As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents dtpOtherDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents radOtherDate As System.Windows.Forms.RadioButton
    Friend WithEvents radCheckInDate As System.Windows.Forms.RadioButton
    Friend WithEvents dtpOtherTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkMaxEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents radRemoveVisitor As System.Windows.Forms.RadioButton
End Class
