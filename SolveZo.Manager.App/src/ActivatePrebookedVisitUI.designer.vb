<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivatePrebookedVisitUI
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
        Me.chkPrinterSetting = New System.Windows.Forms.CheckBox()
        Me.pnlPrintSetting = New Alnovik.ApplicationFramework.VisualPanel()
        Me.cmbBadge = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.chkPrintwifiBadge = New System.Windows.Forms.CheckBox()
        Me.chkPrintParkingBadge = New System.Windows.Forms.CheckBox()
        Me.chkDonotSendNotification = New System.Windows.Forms.CheckBox()
        Me.pnlPrintSetting.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkPrinterSetting
        '
        Me.chkPrinterSetting.AutoSize = True
        Me.chkPrinterSetting.Checked = True
        Me.chkPrinterSetting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrinterSetting.Location = New System.Drawing.Point(92, 156)
        Me.chkPrinterSetting.Name = "chkPrinterSetting"
        Me.chkPrinterSetting.Size = New System.Drawing.Size(100, 17)
        Me.chkPrinterSetting.TabIndex = 24
        Me.chkPrinterSetting.Text = "Print out  option"
        Me.chkPrinterSetting.UseVisualStyleBackColor = True
        '
        'pnlPrintSetting
        '
        Me.pnlPrintSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPrintSetting.Controls.Add(Me.cmbBadge)
        Me.pnlPrintSetting.DrawBorder = True
        Me.pnlPrintSetting.GradientColor = System.Drawing.Color.Empty
        Me.pnlPrintSetting.Location = New System.Drawing.Point(92, 183)
        Me.pnlPrintSetting.Name = "pnlPrintSetting"
        Me.pnlPrintSetting.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.TitledPanel
        Me.pnlPrintSetting.Size = New System.Drawing.Size(234, 31)
        Me.pnlPrintSetting.TabIndex = 23
        '
        'cmbBadge
        '
        Me.cmbBadge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBadge.FormattingEnabled = True
        Me.cmbBadge.Location = New System.Drawing.Point(3, 4)
        Me.cmbBadge.Name = "cmbBadge"
        Me.cmbBadge.Size = New System.Drawing.Size(212, 21)
        Me.cmbBadge.TabIndex = 5
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(89, 77)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(145, 13)
        Me.lblInfo.TabIndex = 22
        Me.lblInfo.Text = "Select a template for print out"
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(88, 38)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(151, 24)
        Me.lblInfoTextHeader.TabIndex = 21
        Me.lblInfoTextHeader.Text = "Confirm Print Out"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.Help_24
        Me.picIcon.Location = New System.Drawing.Point(37, 38)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 20
        Me.picIcon.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnYes, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNo, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(278, 278)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 25
        '
        'btnYes
        '
        Me.btnYes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnYes.Location = New System.Drawing.Point(3, 3)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(67, 23)
        Me.btnYes.TabIndex = 0
        Me.btnYes.Text = "Yes"
        '
        'btnNo
        '
        Me.btnNo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNo.Location = New System.Drawing.Point(76, 3)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(67, 23)
        Me.btnNo.TabIndex = 1
        Me.btnNo.Text = "No"
        '
        'chkPrintwifiBadge
        '
        Me.chkPrintwifiBadge.AutoSize = True
        Me.chkPrintwifiBadge.ForeColor = System.Drawing.Color.Black
        Me.chkPrintwifiBadge.Location = New System.Drawing.Point(92, 225)
        Me.chkPrintwifiBadge.Name = "chkPrintwifiBadge"
        Me.chkPrintwifiBadge.Size = New System.Drawing.Size(102, 17)
        Me.chkPrintwifiBadge.TabIndex = 84
        Me.chkPrintwifiBadge.Text = " Print wifi Badge"
        Me.chkPrintwifiBadge.UseVisualStyleBackColor = True
        '
        'chkPrintParkingBadge
        '
        Me.chkPrintParkingBadge.AutoSize = True
        Me.chkPrintParkingBadge.ForeColor = System.Drawing.Color.Black
        Me.chkPrintParkingBadge.Location = New System.Drawing.Point(92, 248)
        Me.chkPrintParkingBadge.Name = "chkPrintParkingBadge"
        Me.chkPrintParkingBadge.Size = New System.Drawing.Size(123, 17)
        Me.chkPrintParkingBadge.TabIndex = 83
        Me.chkPrintParkingBadge.Text = " Print Parking Badge"
        Me.chkPrintParkingBadge.UseVisualStyleBackColor = True
        '
        'chkDonotSendNotification
        '
        Me.chkDonotSendNotification.AutoSize = True
        Me.chkDonotSendNotification.ForeColor = System.Drawing.Color.Black
        Me.chkDonotSendNotification.Location = New System.Drawing.Point(12, 290)
        Me.chkDonotSendNotification.Name = "chkDonotSendNotification"
        Me.chkDonotSendNotification.Size = New System.Drawing.Size(228, 17)
        Me.chkDonotSendNotification.TabIndex = 85
        Me.chkDonotSendNotification.Text = "Do not send message to host at activation "
        Me.chkDonotSendNotification.UseVisualStyleBackColor = True
        '
        'ActivatePrebookedVisitUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 315)
        Me.Controls.Add(Me.chkDonotSendNotification)
        Me.Controls.Add(Me.chkPrintwifiBadge)
        Me.Controls.Add(Me.chkPrintParkingBadge)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkPrinterSetting)
        Me.Controls.Add(Me.pnlPrintSetting)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.picIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivatePrebookedVisitUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SolveZo"
        Me.pnlPrintSetting.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkPrinterSetting As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPrintSetting As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents cmbBadge As System.Windows.Forms.ComboBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents chkPrintwifiBadge As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintParkingBadge As System.Windows.Forms.CheckBox
    Friend WithEvents chkDonotSendNotification As System.Windows.Forms.CheckBox
End Class
