<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CovidPassCheckUI
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CovidPassCheckUI))
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.lblAlertMessage = New System.Windows.Forms.Label()
        Me.lblAlertHeader = New System.Windows.Forms.Label()
        Me.btnContinue = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnScanQRCode = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblCovidScanNote = New System.Windows.Forms.Label()
        Me.lblCovidPassHeader = New System.Windows.Forms.Label()
        Me.frmCloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.picscanning = New System.Windows.Forms.PictureBox()
        Me.lblInfoRight = New System.Windows.Forms.Label()
        Me.lblInfoleft = New System.Windows.Forms.Label()
        Me.pbNavigateBack = New System.Windows.Forms.PictureBox()
        Me.pnlContainer.SuspendLayout()
        CType(Me.picscanning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.lblAlertMessage)
        Me.pnlContainer.Controls.Add(Me.lblAlertHeader)
        Me.pnlContainer.Controls.Add(Me.btnContinue)
        Me.pnlContainer.Controls.Add(Me.picscanning)
        Me.pnlContainer.Controls.Add(Me.lblInfoRight)
        Me.pnlContainer.Controls.Add(Me.lblInfoleft)
        Me.pnlContainer.Controls.Add(Me.btnScanQRCode)
        Me.pnlContainer.Controls.Add(Me.pbNavigateBack)
        Me.pnlContainer.Controls.Add(Me.lblCovidScanNote)
        Me.pnlContainer.Controls.Add(Me.lblCovidPassHeader)
        Me.pnlContainer.Location = New System.Drawing.Point(3, 3)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(621, 395)
        Me.pnlContainer.TabIndex = 1
        '
        'lblAlertMessage
        '
        Me.lblAlertMessage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAlertMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblAlertMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertMessage.Location = New System.Drawing.Point(214, 238)
        Me.lblAlertMessage.Name = "lblAlertMessage"
        Me.lblAlertMessage.Size = New System.Drawing.Size(192, 59)
        Me.lblAlertMessage.TabIndex = 66
        Me.lblAlertMessage.Text = "This QR code is invalid. Please try to scan another one."
        Me.lblAlertMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAlertHeader
        '
        Me.lblAlertHeader.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAlertHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblAlertHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertHeader.Location = New System.Drawing.Point(214, 206)
        Me.lblAlertHeader.Name = "lblAlertHeader"
        Me.lblAlertHeader.Size = New System.Drawing.Size(192, 31)
        Me.lblAlertHeader.TabIndex = 65
        Me.lblAlertHeader.Text = "Invalid"
        Me.lblAlertHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnContinue.AutoSize = True
        Me.btnContinue.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnContinue.ExtraBorderSize = 5
        Me.btnContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.25!, System.Drawing.FontStyle.Bold)
        Me.btnContinue.Location = New System.Drawing.Point(164, 341)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.ShowExtraColorBorder = True
        Me.btnContinue.Size = New System.Drawing.Size(292, 51)
        Me.btnContinue.TabIndex = 64
        Me.btnContinue.Text = "Click to continue (5)"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'btnScanQRCode
        '
        Me.btnScanQRCode.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnScanQRCode.AutoSize = True
        Me.btnScanQRCode.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnScanQRCode.ExtraBorderSize = 5
        Me.btnScanQRCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.25!, System.Drawing.FontStyle.Bold)
        Me.btnScanQRCode.Location = New System.Drawing.Point(194, 97)
        Me.btnScanQRCode.Name = "btnScanQRCode"
        Me.btnScanQRCode.ShowExtraColorBorder = True
        Me.btnScanQRCode.Size = New System.Drawing.Size(232, 51)
        Me.btnScanQRCode.TabIndex = 60
        Me.btnScanQRCode.Text = "Scan QR Code"
        Me.btnScanQRCode.UseVisualStyleBackColor = True
        '
        'lblCovidScanNote
        '
        Me.lblCovidScanNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCovidScanNote.BackColor = System.Drawing.Color.Transparent
        Me.lblCovidScanNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCovidScanNote.Location = New System.Drawing.Point(5, 153)
        Me.lblCovidScanNote.Name = "lblCovidScanNote"
        Me.lblCovidScanNote.Size = New System.Drawing.Size(611, 26)
        Me.lblCovidScanNote.TabIndex = 49
        Me.lblCovidScanNote.Text = "Click ""Scan QR Code"" to veryify an EU Digital COVID Certificate"
        Me.lblCovidScanNote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCovidPassHeader
        '
        Me.lblCovidPassHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCovidPassHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblCovidPassHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCovidPassHeader.Location = New System.Drawing.Point(5, 3)
        Me.lblCovidPassHeader.Name = "lblCovidPassHeader"
        Me.lblCovidPassHeader.Size = New System.Drawing.Size(611, 38)
        Me.lblCovidPassHeader.TabIndex = 46
        Me.lblCovidPassHeader.Text = "Digital Covid cert checker"
        Me.lblCovidPassHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmCloseTimer
        '
        Me.frmCloseTimer.Interval = 1000
        '
        'picscanning
        '
        Me.picscanning.BackColor = System.Drawing.Color.Transparent
        Me.picscanning.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picscanning.ErrorImage = Nothing
        Me.picscanning.Image = My.Resources.Resources.ScanQrCode
        Me.picscanning.Location = New System.Drawing.Point(210, 89)
        Me.picscanning.Name = "picscanning"
        Me.picscanning.Size = New System.Drawing.Size(200, 217)
        Me.picscanning.TabIndex = 63
        Me.picscanning.TabStop = False
        Me.picscanning.Visible = False
        '
        'lblInfoRight
        '
        Me.lblInfoRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoRight.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoRight.Image = CType(resources.GetObject("lblInfoRight.Image"), System.Drawing.Image)
        Me.lblInfoRight.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInfoRight.Location = New System.Drawing.Point(311, 228)
        Me.lblInfoRight.Name = "lblInfoRight"
        Me.lblInfoRight.Size = New System.Drawing.Size(308, 165)
        Me.lblInfoRight.TabIndex = 62
        Me.lblInfoRight.Text = "We do not store or retain personal data when a certificate is veryfied."
        Me.lblInfoRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoleft
        '
        Me.lblInfoleft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblInfoleft.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoleft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoleft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoleft.Image = CType(resources.GetObject("lblInfoleft.Image"), System.Drawing.Image)
        Me.lblInfoleft.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInfoleft.Location = New System.Drawing.Point(2, 228)
        Me.lblInfoleft.Name = "lblInfoleft"
        Me.lblInfoleft.Size = New System.Drawing.Size(308, 165)
        Me.lblInfoleft.TabIndex = 61
        Me.lblInfoleft.Text = "We use the barcode scanner close to terminal to read the QR code of your COVID pa" & _
    "ss"
        Me.lblInfoleft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbNavigateBack
        '
        Me.pbNavigateBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbNavigateBack.BackColor = System.Drawing.Color.Transparent
        Me.pbNavigateBack.Image = My.Resources.Resources.close_40x40
        Me.pbNavigateBack.Location = New System.Drawing.Point(578, 2)
        Me.pbNavigateBack.Name = "pbNavigateBack"
        Me.pbNavigateBack.Size = New System.Drawing.Size(41, 40)
        Me.pbNavigateBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbNavigateBack.TabIndex = 50
        Me.pbNavigateBack.TabStop = False
        '
        'CovidPassCheckUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "CovidPassCheckUI"
        Me.Size = New System.Drawing.Size(627, 401)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        CType(Me.picscanning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents lblCovidPassHeader As System.Windows.Forms.Label
    Friend WithEvents lblCovidScanNote As System.Windows.Forms.Label
    Friend WithEvents pbNavigateBack As System.Windows.Forms.PictureBox
    Friend WithEvents btnScanQRCode As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblInfoleft As System.Windows.Forms.Label
    Friend WithEvents lblInfoRight As System.Windows.Forms.Label
    Friend WithEvents picscanning As System.Windows.Forms.PictureBox
    Friend WithEvents btnContinue As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents frmCloseTimer As System.Windows.Forms.Timer
    Friend WithEvents lblAlertMessage As System.Windows.Forms.Label
    Friend WithEvents lblAlertHeader As System.Windows.Forms.Label
End Class
