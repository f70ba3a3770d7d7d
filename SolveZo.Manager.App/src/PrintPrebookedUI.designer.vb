Imports Alnovik.ApplicationFramework
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPrebookedUI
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
        Me.radUseDefaultTime = New System.Windows.Forms.RadioButton
        Me.radUseNewTime = New System.Windows.Forms.RadioButton
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.pnlVisitDate = New System.Windows.Forms.Panel
        Me.dtpNewTime = New System.Windows.Forms.DateTimePicker
        Me.dpVisitDate = New System.Windows.Forms.DateTimePicker
        Me.lblVisitDate = New System.Windows.Forms.Label
        Me.pnlValidtime = New Alnovik.ApplicationFramework.VisualPanel
        Me.dtpValidDate = New System.Windows.Forms.DateTimePicker
        Me.dtpValidTime = New System.Windows.Forms.DateTimePicker
        Me.chkMaxEndDate = New System.Windows.Forms.CheckBox
        Me.lblValidity = New System.Windows.Forms.Label
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVisitDate.SuspendLayout()
        Me.pnlValidtime.SuspendLayout()
        Me.SuspendLayout()
        '
        'radUseDefaultTime
        '
        Me.radUseDefaultTime.AutoSize = True
        Me.radUseDefaultTime.Location = New System.Drawing.Point(81, 117)
        Me.radUseDefaultTime.Name = "radUseDefaultTime"
        Me.radUseDefaultTime.Size = New System.Drawing.Size(184, 17)
        Me.radUseDefaultTime.TabIndex = 1
        Me.radUseDefaultTime.TabStop = True
        Me.radUseDefaultTime.Text = "Prebooked date as date at badge"
        Me.radUseDefaultTime.UseVisualStyleBackColor = True
        '
        'radUseNewTime
        '
        Me.radUseNewTime.AutoSize = True
        Me.radUseNewTime.Checked = True
        Me.radUseNewTime.Location = New System.Drawing.Point(81, 147)
        Me.radUseNewTime.Name = "radUseNewTime"
        Me.radUseNewTime.Size = New System.Drawing.Size(167, 17)
        Me.radUseNewTime.TabIndex = 2
        Me.radUseNewTime.TabStop = True
        Me.radUseNewTime.Text = "Todays date as date at badge"
        Me.radUseNewTime.UseVisualStyleBackColor = True
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(73, 31)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(76, 24)
        Me.lblInfoTextHeader.TabIndex = 20
        Me.lblInfoTextHeader.Text = "_header"
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOk.Location = New System.Drawing.Point(256, 313)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(67, 23)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(329, 313)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.info_32
        Me.picIcon.Location = New System.Drawing.Point(26, 31)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 21
        Me.picIcon.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(74, 79)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(35, 13)
        Me.lblInfo.TabIndex = 26
        Me.lblInfo.Text = "lblInfo"
        '
        'pnlVisitDate
        '
        Me.pnlVisitDate.Controls.Add(Me.dtpNewTime)
        Me.pnlVisitDate.Controls.Add(Me.dpVisitDate)
        Me.pnlVisitDate.Controls.Add(Me.lblVisitDate)
        Me.pnlVisitDate.Location = New System.Drawing.Point(101, 170)
        Me.pnlVisitDate.Name = "pnlVisitDate"
        Me.pnlVisitDate.Size = New System.Drawing.Size(222, 49)
        Me.pnlVisitDate.TabIndex = 27
        '
        'dtpNewTime
        '
        Me.dtpNewTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpNewTime.Location = New System.Drawing.Point(152, 24)
        Me.dtpNewTime.Name = "dtpNewTime"
        Me.dtpNewTime.ShowUpDown = True
        Me.dtpNewTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpNewTime.TabIndex = 4
        '
        'dpVisitDate
        '
        Me.dpVisitDate.Location = New System.Drawing.Point(2, 24)
        Me.dpVisitDate.Name = "dpVisitDate"
        Me.dpVisitDate.Size = New System.Drawing.Size(142, 20)
        Me.dpVisitDate.TabIndex = 3
        '
        'lblVisitDate
        '
        Me.lblVisitDate.AutoSize = True
        Me.lblVisitDate.Location = New System.Drawing.Point(1, 7)
        Me.lblVisitDate.Name = "lblVisitDate"
        Me.lblVisitDate.Size = New System.Drawing.Size(58, 13)
        Me.lblVisitDate.TabIndex = 47
        Me.lblVisitDate.Text = "Visit Date :"
        '
        'pnlValidtime
        '
        Me.pnlValidtime.Controls.Add(Me.dtpValidDate)
        Me.pnlValidtime.Controls.Add(Me.dtpValidTime)
        Me.pnlValidtime.Controls.Add(Me.chkMaxEndDate)
        Me.pnlValidtime.Controls.Add(Me.lblValidity)
        Me.pnlValidtime.DrawBorder = True
        Me.pnlValidtime.GradientColor = System.Drawing.Color.Empty
        Me.pnlValidtime.Location = New System.Drawing.Point(101, 225)
        Me.pnlValidtime.Name = "pnlValidtime"
        Me.pnlValidtime.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.None
        Me.pnlValidtime.Size = New System.Drawing.Size(222, 49)
        Me.pnlValidtime.TabIndex = 28
        '
        'dtpValidDate
        '
        Me.dtpValidDate.Location = New System.Drawing.Point(2, 23)
        Me.dtpValidDate.Name = "dtpValidDate"
        Me.dtpValidDate.Size = New System.Drawing.Size(142, 20)
        Me.dtpValidDate.TabIndex = 5
        '
        'dtpValidTime
        '
        Me.dtpValidTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpValidTime.Location = New System.Drawing.Point(152, 23)
        Me.dtpValidTime.Name = "dtpValidTime"
        Me.dtpValidTime.ShowUpDown = True
        Me.dtpValidTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpValidTime.TabIndex = 7
        '
        'chkMaxEndDate
        '
        Me.chkMaxEndDate.AutoSize = True
        Me.chkMaxEndDate.Location = New System.Drawing.Point(130, 4)
        Me.chkMaxEndDate.Name = "chkMaxEndDate"
        Me.chkMaxEndDate.Size = New System.Drawing.Size(91, 17)
        Me.chkMaxEndDate.TabIndex = 6
        Me.chkMaxEndDate.Text = "Max end date"
        Me.chkMaxEndDate.UseVisualStyleBackColor = True
        '
        'lblValidity
        '
        Me.lblValidity.AutoSize = True
        Me.lblValidity.Location = New System.Drawing.Point(1, 6)
        Me.lblValidity.Name = "lblValidity"
        Me.lblValidity.Size = New System.Drawing.Size(69, 13)
        Me.lblValidity.TabIndex = 14
        Me.lblValidity.Text = "Valid to date:"
        '
        'PrintPrebookedUI
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(408, 348)
        Me.Controls.Add(Me.pnlVisitDate)
        Me.Controls.Add(Me.pnlValidtime)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.radUseDefaultTime)
        Me.Controls.Add(Me.radUseNewTime)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintPrebookedUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SolveZo"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVisitDate.ResumeLayout(False)
        Me.pnlVisitDate.PerformLayout()
        Me.pnlValidtime.ResumeLayout(False)
        Me.pnlValidtime.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents radUseDefaultTime As System.Windows.Forms.RadioButton
    Friend WithEvents radUseNewTime As System.Windows.Forms.RadioButton
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents pnlVisitDate As System.Windows.Forms.Panel
    Friend WithEvents dtpNewTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpVisitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVisitDate As System.Windows.Forms.Label
    Friend WithEvents pnlValidtime As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents dtpValidDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkMaxEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents lblValidity As System.Windows.Forms.Label


End Class
