<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QrCodeGuidePage
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Me.tmrCloseForm = New System.Windows.Forms.Timer(Me.components)
        Me.lblQrCodeGuide = New System.Windows.Forms.Label()
        Me.lblFormCloseTime = New System.Windows.Forms.Label()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pbQrCodeGuide = New System.Windows.Forms.PictureBox()
        Me.lblQrCodeGuideHeader = New System.Windows.Forms.Label()
        Me.pnlContainer.SuspendLayout()
        CType(Me.pbQrCodeGuide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrCloseForm
        '
        Me.tmrCloseForm.Interval = 1000
        '
        'lblQrCodeGuide
        '
        Me.lblQrCodeGuide.BackColor = System.Drawing.Color.Transparent
        Me.lblQrCodeGuide.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblQrCodeGuide.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblQrCodeGuide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQrCodeGuide.Location = New System.Drawing.Point(0, 0)
        Me.lblQrCodeGuide.Name = "lblQrCodeGuide"
        Me.lblQrCodeGuide.Size = New System.Drawing.Size(314, 436)
        Me.lblQrCodeGuide.TabIndex = 9
        Me.lblQrCodeGuide.Text = "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and" & _
            " a sign at screen for signing in or out from system"
        Me.lblQrCodeGuide.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFormCloseTime
        '
        Me.lblFormCloseTime.BackColor = System.Drawing.Color.Transparent
        Me.lblFormCloseTime.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblFormCloseTime.Location = New System.Drawing.Point(9, 397)
        Me.lblFormCloseTime.Name = "lblFormCloseTime"
        Me.lblFormCloseTime.Size = New System.Drawing.Size(310, 28)
        Me.lblFormCloseTime.TabIndex = 10
        Me.lblFormCloseTime.Text = "A"
        Me.lblFormCloseTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.pbQrCodeGuide)
        Me.pnlContainer.Controls.Add(Me.lblQrCodeGuideHeader)
        Me.pnlContainer.Controls.Add(Me.lblFormCloseTime)
        Me.pnlContainer.Controls.Add(Me.lblQrCodeGuide)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(654, 436)
        Me.pnlContainer.TabIndex = 11
        '
        'pbQrCodeGuide
        '
        Me.pbQrCodeGuide.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbQrCodeGuide.Location = New System.Drawing.Point(327, 8)
        Me.pbQrCodeGuide.Name = "pbQrCodeGuide"
        Me.pbQrCodeGuide.Size = New System.Drawing.Size(314, 420)
        Me.pbQrCodeGuide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbQrCodeGuide.TabIndex = 13
        Me.pbQrCodeGuide.TabStop = False
        '
        'lblQrCodeGuideHeader
        '
        Me.lblQrCodeGuideHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblQrCodeGuideHeader.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblQrCodeGuideHeader.Location = New System.Drawing.Point(9, 5)
        Me.lblQrCodeGuideHeader.Name = "lblQrCodeGuideHeader"
        Me.lblQrCodeGuideHeader.Size = New System.Drawing.Size(310, 27)
        Me.lblQrCodeGuideHeader.TabIndex = 12
        Me.lblQrCodeGuideHeader.Text = "Check In / Out with code"
        Me.lblQrCodeGuideHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'QrCodeGuidePage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "QrCodeGuidePage"
        Me.Size = New System.Drawing.Size(654, 436)
        Me.pnlContainer.ResumeLayout(False)
        CType(Me.pbQrCodeGuide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrCloseForm As System.Windows.Forms.Timer
    Friend WithEvents lblQrCodeGuide As System.Windows.Forms.Label
    Friend WithEvents lblFormCloseTime As System.Windows.Forms.Label
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents lblQrCodeGuideHeader As System.Windows.Forms.Label
    Friend WithEvents pbQrCodeGuide As System.Windows.Forms.PictureBox

End Class
