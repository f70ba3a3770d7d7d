<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddQrCodeGuideImage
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
        Me.picQrCodeGuideImage = New System.Windows.Forms.PictureBox
        Me.picVl122Scanner = New System.Windows.Forms.PictureBox
        Me.picZebraScanner = New System.Windows.Forms.PictureBox
        Me.lblHeader = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.numSecondsQrCodeClose = New System.Windows.Forms.NumericUpDown
        Me.lblQrCodeGuideHeader = New System.Windows.Forms.Label
        Me.lblFormCloseTime = New System.Windows.Forms.Label
        Me.lblQrCodeGuide = New System.Windows.Forms.Label
        Me.grpSelectImage = New System.Windows.Forms.GroupBox
        Me.grpSelectedImage = New System.Windows.Forms.GroupBox
        Me.btnOk = New Alnovik.ApplicationFramework.VisualButton
        Me.btnBackImageClear = New Alnovik.ApplicationFramework.VisualButton
        Me.btnBackImageSelect = New Alnovik.ApplicationFramework.VisualButton
        CType(Me.picQrCodeGuideImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVl122Scanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZebraScanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlContainer.SuspendLayout()
        CType(Me.numSecondsQrCodeClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectImage.SuspendLayout()
        Me.grpSelectedImage.SuspendLayout()
        Me.SuspendLayout()
        '
        'picQrCodeGuideImage
        '
        Me.picQrCodeGuideImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picQrCodeGuideImage.Location = New System.Drawing.Point(383, 50)
        Me.picQrCodeGuideImage.Name = "picQrCodeGuideImage"
        Me.picQrCodeGuideImage.Size = New System.Drawing.Size(314, 420)
        Me.picQrCodeGuideImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picQrCodeGuideImage.TabIndex = 25
        Me.picQrCodeGuideImage.TabStop = False
        '
        'picVl122Scanner
        '
        Me.picVl122Scanner.BackgroundImage = My.Resources.Resources.VL122_QR_checkout1
        Me.picVl122Scanner.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picVl122Scanner.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picVl122Scanner.Location = New System.Drawing.Point(11, 17)
        Me.picVl122Scanner.Name = "picVl122Scanner"
        Me.picVl122Scanner.Size = New System.Drawing.Size(166, 240)
        Me.picVl122Scanner.TabIndex = 17
        Me.picVl122Scanner.TabStop = False
        '
        'picZebraScanner
        '
        Me.picZebraScanner.BackgroundImage = My.Resources.Resources.Zerbra_scanner1
        Me.picZebraScanner.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picZebraScanner.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picZebraScanner.Location = New System.Drawing.Point(11, 298)
        Me.picZebraScanner.Name = "picZebraScanner"
        Me.picZebraScanner.Size = New System.Drawing.Size(166, 240)
        Me.picZebraScanner.TabIndex = 16
        Me.picZebraScanner.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(46, 20)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(508, 16)
        Me.lblHeader.TabIndex = 27
        Me.lblHeader.Text = "Select image from below or browse image to show image at QR code guide at Kiosk."
        '
        'picIcon
        '
        Me.picIcon.BackgroundImage = My.Resources.Resources.qrcode
        Me.picIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picIcon.Location = New System.Drawing.Point(8, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 29
        Me.picIcon.TabStop = False
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.numSecondsQrCodeClose)
        Me.pnlContainer.Controls.Add(Me.lblQrCodeGuideHeader)
        Me.pnlContainer.Controls.Add(Me.lblFormCloseTime)
        Me.pnlContainer.Controls.Add(Me.lblQrCodeGuide)
        Me.pnlContainer.Controls.Add(Me.picQrCodeGuideImage)
        Me.pnlContainer.Location = New System.Drawing.Point(6, 18)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(723, 521)
        Me.pnlContainer.TabIndex = 30
        '
        'numSecondsQrCodeClose
        '
        Me.numSecondsQrCodeClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numSecondsQrCodeClose.Location = New System.Drawing.Point(19, 446)
        Me.numSecondsQrCodeClose.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numSecondsQrCodeClose.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numSecondsQrCodeClose.Name = "numSecondsQrCodeClose"
        Me.numSecondsQrCodeClose.Size = New System.Drawing.Size(40, 22)
        Me.numSecondsQrCodeClose.TabIndex = 106
        Me.numSecondsQrCodeClose.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numSecondsQrCodeClose.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblQrCodeGuideHeader
        '
        Me.lblQrCodeGuideHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblQrCodeGuideHeader.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblQrCodeGuideHeader.Location = New System.Drawing.Point(15, 50)
        Me.lblQrCodeGuideHeader.Name = "lblQrCodeGuideHeader"
        Me.lblQrCodeGuideHeader.Size = New System.Drawing.Size(314, 27)
        Me.lblQrCodeGuideHeader.TabIndex = 12
        Me.lblQrCodeGuideHeader.Text = "Check In / Out with code"
        Me.lblQrCodeGuideHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFormCloseTime
        '
        Me.lblFormCloseTime.AutoSize = True
        Me.lblFormCloseTime.BackColor = System.Drawing.Color.Transparent
        Me.lblFormCloseTime.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblFormCloseTime.Location = New System.Drawing.Point(65, 443)
        Me.lblFormCloseTime.Name = "lblFormCloseTime"
        Me.lblFormCloseTime.Size = New System.Drawing.Size(207, 24)
        Me.lblFormCloseTime.TabIndex = 10
        Me.lblFormCloseTime.Text = "sec, Form will close"
        Me.lblFormCloseTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQrCodeGuide
        '
        Me.lblQrCodeGuide.BackColor = System.Drawing.Color.Transparent
        Me.lblQrCodeGuide.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblQrCodeGuide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQrCodeGuide.Location = New System.Drawing.Point(15, 50)
        Me.lblQrCodeGuide.Name = "lblQrCodeGuide"
        Me.lblQrCodeGuide.Size = New System.Drawing.Size(314, 420)
        Me.lblQrCodeGuide.TabIndex = 9
        Me.lblQrCodeGuide.Text = "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and" & _
            " a sign at screen for signing in or out from system"
        Me.lblQrCodeGuide.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSelectImage
        '
        Me.grpSelectImage.Controls.Add(Me.picVl122Scanner)
        Me.grpSelectImage.Controls.Add(Me.picZebraScanner)
        Me.grpSelectImage.Location = New System.Drawing.Point(8, 50)
        Me.grpSelectImage.Name = "grpSelectImage"
        Me.grpSelectImage.Size = New System.Drawing.Size(188, 551)
        Me.grpSelectImage.TabIndex = 31
        Me.grpSelectImage.TabStop = False
        Me.grpSelectImage.Text = "Select Image"
        '
        'grpSelectedImage
        '
        Me.grpSelectedImage.Controls.Add(Me.pnlContainer)
        Me.grpSelectedImage.Location = New System.Drawing.Point(209, 49)
        Me.grpSelectedImage.Name = "grpSelectedImage"
        Me.grpSelectedImage.Size = New System.Drawing.Size(735, 552)
        Me.grpSelectedImage.TabIndex = 32
        Me.grpSelectedImage.TabStop = False
        Me.grpSelectedImage.Text = "View"
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOk.ExtraBorderSize = 2
        Me.btnOk.Location = New System.Drawing.Point(859, 607)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.ShowExtraColorBorder = False
        Me.btnOk.Size = New System.Drawing.Size(85, 24)
        Me.btnOk.TabIndex = 26
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnBackImageClear
        '
        Me.btnBackImageClear.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnBackImageClear.ExtraBorderSize = 2
        Me.btnBackImageClear.Location = New System.Drawing.Point(768, 607)
        Me.btnBackImageClear.Name = "btnBackImageClear"
        Me.btnBackImageClear.ShowExtraColorBorder = False
        Me.btnBackImageClear.Size = New System.Drawing.Size(85, 24)
        Me.btnBackImageClear.TabIndex = 24
        Me.btnBackImageClear.Text = "Delete"
        Me.btnBackImageClear.UseVisualStyleBackColor = True
        '
        'btnBackImageSelect
        '
        Me.btnBackImageSelect.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnBackImageSelect.ExtraBorderSize = 2
        Me.btnBackImageSelect.Location = New System.Drawing.Point(677, 607)
        Me.btnBackImageSelect.Name = "btnBackImageSelect"
        Me.btnBackImageSelect.ShowExtraColorBorder = False
        Me.btnBackImageSelect.Size = New System.Drawing.Size(85, 24)
        Me.btnBackImageSelect.TabIndex = 23
        Me.btnBackImageSelect.Text = "Browse"
        Me.btnBackImageSelect.UseVisualStyleBackColor = True
        '
        'AddQrCodeGuideImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(956, 638)
        Me.Controls.Add(Me.grpSelectedImage)
        Me.Controls.Add(Me.grpSelectImage)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnBackImageClear)
        Me.Controls.Add(Me.btnBackImageSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddQrCodeGuideImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add QR Code Guide Image"
        CType(Me.picQrCodeGuideImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVl122Scanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZebraScanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        CType(Me.numSecondsQrCodeClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectImage.ResumeLayout(False)
        Me.grpSelectedImage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picZebraScanner As System.Windows.Forms.PictureBox
    Friend WithEvents picVl122Scanner As System.Windows.Forms.PictureBox
    Friend WithEvents btnBackImageClear As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnBackImageSelect As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnOk As Alnovik.ApplicationFramework.VisualButton
    Public WithEvents picQrCodeGuideImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents lblQrCodeGuideHeader As System.Windows.Forms.Label
    Friend WithEvents lblFormCloseTime As System.Windows.Forms.Label
    Friend WithEvents lblQrCodeGuide As System.Windows.Forms.Label
    Friend WithEvents grpSelectImage As System.Windows.Forms.GroupBox
    Friend WithEvents grpSelectedImage As System.Windows.Forms.GroupBox
    Public WithEvents numSecondsQrCodeClose As System.Windows.Forms.NumericUpDown
End Class
