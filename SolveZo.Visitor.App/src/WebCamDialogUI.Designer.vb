<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebCamDialogUI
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
        Me.components = New System.ComponentModel.Container()
        Me.tmCapturePhoto = New System.Windows.Forms.Timer(Me.components)
        Me.pnlCam = New System.Windows.Forms.Panel()
        Me.lblTakePhotoInSec = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.pnlCheckOut = New System.Windows.Forms.Panel()
        Me.lblNext = New System.Windows.Forms.Label()
        Me.pbNEXT = New System.Windows.Forms.PictureBox()
        Me.pnlCheckIn = New System.Windows.Forms.Panel()
        Me.lblRetake = New System.Windows.Forms.Label()
        Me.pbRETAKE = New System.Windows.Forms.PictureBox()
        Me.WEbCamPic = New System.Windows.Forms.PictureBox()
        Me.lblWebCamHeader = New System.Windows.Forms.Label()
        Me.camSelected = New Camera_NET.CameraControl()
        Me.camView = New Alnovik.ApplicationFramework.WebCamView2()
        Me.camDirectShow = New Alnovik.ApplicationFramework.WebCamDirectShow()
        Me.pnlCam.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlCheckOut.SuspendLayout()
        CType(Me.pbNEXT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCheckIn.SuspendLayout()
        CType(Me.pbRETAKE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WEbCamPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmCapturePhoto
        '
        Me.tmCapturePhoto.Interval = 1000
        '
        'pnlCam
        '
        Me.pnlCam.BackColor = System.Drawing.Color.Transparent
        Me.pnlCam.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlCam.Controls.Add(Me.lblTakePhotoInSec)
        Me.pnlCam.Controls.Add(Me.pnlButtons)
        Me.pnlCam.Controls.Add(Me.WEbCamPic)
        Me.pnlCam.Controls.Add(Me.lblWebCamHeader)
        Me.pnlCam.Controls.Add(Me.camView)
        Me.pnlCam.Controls.Add(Me.camSelected)
        Me.pnlCam.Controls.Add(Me.camDirectShow)
        Me.pnlCam.Location = New System.Drawing.Point(0, 0)
        Me.pnlCam.Name = "pnlCam"
        Me.pnlCam.Size = New System.Drawing.Size(632, 476)
        Me.pnlCam.TabIndex = 50
        '
        'lblTakePhotoInSec
        '
        Me.lblTakePhotoInSec.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTakePhotoInSec.BackColor = System.Drawing.Color.Transparent
        Me.lblTakePhotoInSec.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTakePhotoInSec.Location = New System.Drawing.Point(20, 406)
        Me.lblTakePhotoInSec.Name = "lblTakePhotoInSec"
        Me.lblTakePhotoInSec.Size = New System.Drawing.Size(596, 50)
        Me.lblTakePhotoInSec.TabIndex = 23
        Me.lblTakePhotoInSec.Text = "_camInfo"
        Me.lblTakePhotoInSec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTakePhotoInSec.Visible = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlButtons.Controls.Add(Me.pnlCheckOut)
        Me.pnlButtons.Controls.Add(Me.pnlCheckIn)
        Me.pnlButtons.Location = New System.Drawing.Point(12, 397)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(608, 67)
        Me.pnlButtons.TabIndex = 46
        Me.pnlButtons.Visible = False
        '
        'pnlCheckOut
        '
        Me.pnlCheckOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCheckOut.Controls.Add(Me.lblNext)
        Me.pnlCheckOut.Controls.Add(Me.pbNEXT)
        Me.pnlCheckOut.Location = New System.Drawing.Point(312, 2)
        Me.pnlCheckOut.Name = "pnlCheckOut"
        Me.pnlCheckOut.Size = New System.Drawing.Size(292, 63)
        Me.pnlCheckOut.TabIndex = 45
        '
        'lblNext
        '
        Me.lblNext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lblNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNext.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext.ForeColor = System.Drawing.Color.Black
        Me.lblNext.Location = New System.Drawing.Point(25, 19)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(247, 24)
        Me.lblNext.TabIndex = 44
        Me.lblNext.Text = "NEXT"
        Me.lblNext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbNEXT
        '
        Me.pbNEXT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbNEXT.BackColor = System.Drawing.Color.Transparent
        Me.pbNEXT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbNEXT.Image = My.Resources.Resources.btn_green_bordered_300x90
        Me.pbNEXT.Location = New System.Drawing.Point(3, 0)
        Me.pbNEXT.Name = "pbNEXT"
        Me.pbNEXT.Size = New System.Drawing.Size(289, 63)
        Me.pbNEXT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbNEXT.TabIndex = 42
        Me.pbNEXT.TabStop = False
        '
        'pnlCheckIn
        '
        Me.pnlCheckIn.Controls.Add(Me.lblRetake)
        Me.pnlCheckIn.Controls.Add(Me.pbRETAKE)
        Me.pnlCheckIn.Location = New System.Drawing.Point(4, 2)
        Me.pnlCheckIn.Name = "pnlCheckIn"
        Me.pnlCheckIn.Size = New System.Drawing.Size(302, 63)
        Me.pnlCheckIn.TabIndex = 44
        '
        'lblRetake
        '
        Me.lblRetake.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRetake.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblRetake.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRetake.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetake.ForeColor = System.Drawing.Color.Black
        Me.lblRetake.Location = New System.Drawing.Point(21, 19)
        Me.lblRetake.Name = "lblRetake"
        Me.lblRetake.Size = New System.Drawing.Size(256, 24)
        Me.lblRetake.TabIndex = 43
        Me.lblRetake.Text = "RETAKE"
        Me.lblRetake.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbRETAKE
        '
        Me.pbRETAKE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbRETAKE.BackColor = System.Drawing.Color.Transparent
        Me.pbRETAKE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRETAKE.Image = My.Resources.Resources.btn_red_bordered_300x90
        Me.pbRETAKE.Location = New System.Drawing.Point(0, 0)
        Me.pbRETAKE.Name = "pbRETAKE"
        Me.pbRETAKE.Size = New System.Drawing.Size(299, 63)
        Me.pbRETAKE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbRETAKE.TabIndex = 40
        Me.pbRETAKE.TabStop = False
        '
        'WEbCamPic
        '
        Me.WEbCamPic.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.WEbCamPic.Location = New System.Drawing.Point(315, 131)
        Me.WEbCamPic.Name = "WEbCamPic"
        Me.WEbCamPic.Size = New System.Drawing.Size(213, 159)
        Me.WEbCamPic.TabIndex = 48
        Me.WEbCamPic.TabStop = False
        Me.WEbCamPic.Visible = False
        '
        'lblWebCamHeader
        '
        Me.lblWebCamHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblWebCamHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblWebCamHeader.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebCamHeader.Location = New System.Drawing.Point(16, 4)
        Me.lblWebCamHeader.Name = "lblWebCamHeader"
        Me.lblWebCamHeader.Size = New System.Drawing.Size(600, 44)
        Me.lblWebCamHeader.TabIndex = 47
        Me.lblWebCamHeader.Text = "Look in the camera above this text"
        Me.lblWebCamHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWebCamHeader.Visible = False
        '
        'camSelected
        '
        Me.camSelected.BackColor = System.Drawing.Color.Gray
        Me.camSelected.DirectShowLogFilepath = ""
        Me.camSelected.Location = New System.Drawing.Point(32687, 22557)
        Me.camSelected.Margin = New System.Windows.Forms.Padding(605878, 109323, 605878, 109323)
        Me.camSelected.Name = "camSelected"
        Me.camSelected.Size = New System.Drawing.Size(65535, 65535)
        Me.camSelected.TabIndex = 22
        '
        'camView
        '
        Me.camView.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.camView.BackColor = System.Drawing.Color.Transparent
        Me.camView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.camView.Location = New System.Drawing.Point(105, 131)
        Me.camView.Name = "camView"
        Me.camView.Padding = New System.Windows.Forms.Padding(1)
        Me.camView.Size = New System.Drawing.Size(213, 159)
        Me.camView.TabIndex = 19
        Me.camView.VideoSourceIndex = -1
        '
        'camDirectShow
        '
        Me.camDirectShow.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.camDirectShow.BackColor = System.Drawing.Color.Silver
        Me.camDirectShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.camDirectShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.camDirectShow.ForeColor = System.Drawing.Color.DimGray
        Me.camDirectShow.Location = New System.Drawing.Point(95, 54)
        Me.camDirectShow.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.camDirectShow.Name = "camDirectShow"
        Me.camDirectShow.Padding = New System.Windows.Forms.Padding(1)
        Me.camDirectShow.Size = New System.Drawing.Size(444, 333)
        Me.camDirectShow.TabIndex = 0
        Me.camDirectShow.TabStop = False
        '
        'WebCamDialogUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(632, 476)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlCam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WebCamDialogUI"
        Me.pnlCam.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlCheckOut.ResumeLayout(False)
        CType(Me.pbNEXT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCheckIn.ResumeLayout(False)
        CType(Me.pbRETAKE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WEbCamPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmCapturePhoto As System.Windows.Forms.Timer
    Friend WithEvents pnlCam As System.Windows.Forms.Panel
    Friend WithEvents lblTakePhotoInSec As System.Windows.Forms.Label
    Friend WithEvents camView As Alnovik.ApplicationFramework.WebCamView2
    Friend WithEvents camSelected As Camera_NET.CameraControl
    Friend WithEvents camDirectShow As Alnovik.ApplicationFramework.WebCamDirectShow
    Friend WithEvents lblWebCamHeader As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlCheckOut As System.Windows.Forms.Panel
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents pbNEXT As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCheckIn As System.Windows.Forms.Panel
    Friend WithEvents lblRetake As System.Windows.Forms.Label
    Friend WithEvents pbRETAKE As System.Windows.Forms.PictureBox
    Friend WithEvents WEbCamPic As System.Windows.Forms.PictureBox
End Class
