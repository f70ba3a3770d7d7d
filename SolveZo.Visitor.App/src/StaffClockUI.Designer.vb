<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffClockUI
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
        Me.btnNavigateBack = New Alnovik.ApplicationFramework.VisualButton()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlEmployeeNo = New System.Windows.Forms.Panel()
        Me.txtEmployeeNo = New Alnovik.ApplicationFramework.WaterMarkTextbox()
        Me.pnlStaffDetails = New System.Windows.Forms.Panel()
        Me.lblStaffDetails = New System.Windows.Forms.Label()
        Me.pbStaffDetails = New System.Windows.Forms.PictureBox()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.pnlCheckOut = New System.Windows.Forms.Panel()
        Me.lblCheckout = New System.Windows.Forms.Label()
        Me.pbCheckout = New System.Windows.Forms.PictureBox()
        Me.pnlCheckIn = New System.Windows.Forms.Panel()
        Me.lblCheckIn = New System.Windows.Forms.Label()
        Me.pbCheckIn = New System.Windows.Forms.PictureBox()
        Me.pnlContainer.SuspendLayout()
        Me.pnlEmployeeNo.SuspendLayout()
        Me.pnlStaffDetails.SuspendLayout()
        CType(Me.pbStaffDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlCheckOut.SuspendLayout()
        CType(Me.pbCheckout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCheckIn.SuspendLayout()
        CType(Me.pbCheckIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNavigateBack
        '
        Me.btnNavigateBack.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnNavigateBack.AutoSize = True
        Me.btnNavigateBack.BackColor = System.Drawing.Color.Transparent
        Me.btnNavigateBack.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnNavigateBack.ExtraBorderSize = 2
        Me.btnNavigateBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavigateBack.Location = New System.Drawing.Point(295, 330)
        Me.btnNavigateBack.Name = "btnNavigateBack"
        Me.btnNavigateBack.Size = New System.Drawing.Size(100, 30)
        Me.btnNavigateBack.TabIndex = 19
        Me.btnNavigateBack.Text = "Back"
        Me.btnNavigateBack.UseVisualStyleBackColor = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlContainer.BackgroundImage = My.Resources.Resources.pop_up_box_602x315
        Me.pnlContainer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlContainer.Controls.Add(Me.pnlEmployeeNo)
        Me.pnlContainer.Controls.Add(Me.pnlStaffDetails)
        Me.pnlContainer.Controls.Add(Me.pnlButtons)
        Me.pnlContainer.Location = New System.Drawing.Point(96, 75)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(498, 250)
        Me.pnlContainer.TabIndex = 20
        '
        'pnlEmployeeNo
        '
        Me.pnlEmployeeNo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlEmployeeNo.BackColor = System.Drawing.Color.White
        Me.pnlEmployeeNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEmployeeNo.Controls.Add(Me.txtEmployeeNo)
        Me.pnlEmployeeNo.Location = New System.Drawing.Point(149, 35)
        Me.pnlEmployeeNo.Name = "pnlEmployeeNo"
        Me.pnlEmployeeNo.Size = New System.Drawing.Size(200, 33)
        Me.pnlEmployeeNo.TabIndex = 49
        '
        'txtEmployeeNo
        '
        Me.txtEmployeeNo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmployeeNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmployeeNo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmployeeNo.ForeColor = System.Drawing.Color.Silver
        Me.txtEmployeeNo.Location = New System.Drawing.Point(6, 4)
        Me.txtEmployeeNo.Name = "txtEmployeeNo"
        Me.txtEmployeeNo.PasswordCharEx = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEmployeeNo.Size = New System.Drawing.Size(185, 22)
        Me.txtEmployeeNo.TabIndex = 8
        Me.txtEmployeeNo.Text = "Employee No"
        Me.txtEmployeeNo.WatermarkText = "Employee No"
        '
        'pnlStaffDetails
        '
        Me.pnlStaffDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlStaffDetails.Controls.Add(Me.lblStaffDetails)
        Me.pnlStaffDetails.Controls.Add(Me.pbStaffDetails)
        Me.pnlStaffDetails.Location = New System.Drawing.Point(160, 180)
        Me.pnlStaffDetails.Name = "pnlStaffDetails"
        Me.pnlStaffDetails.Size = New System.Drawing.Size(180, 45)
        Me.pnlStaffDetails.TabIndex = 48
        '
        'lblStaffDetails
        '
        Me.lblStaffDetails.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStaffDetails.AutoSize = True
        Me.lblStaffDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.lblStaffDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStaffDetails.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaffDetails.ForeColor = System.Drawing.Color.White
        Me.lblStaffDetails.Location = New System.Drawing.Point(54, 11)
        Me.lblStaffDetails.Name = "lblStaffDetails"
        Me.lblStaffDetails.Size = New System.Drawing.Size(73, 22)
        Me.lblStaffDetails.TabIndex = 44
        Me.lblStaffDetails.Text = "Details"
        Me.lblStaffDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbStaffDetails
        '
        Me.pbStaffDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbStaffDetails.BackColor = System.Drawing.Color.White
        Me.pbStaffDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbStaffDetails.Image = My.Resources.Resources.btn_black_300x90
        Me.pbStaffDetails.Location = New System.Drawing.Point(0, 0)
        Me.pbStaffDetails.Name = "pbStaffDetails"
        Me.pbStaffDetails.Size = New System.Drawing.Size(180, 45)
        Me.pbStaffDetails.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbStaffDetails.TabIndex = 43
        Me.pbStaffDetails.TabStop = False
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlButtons.Controls.Add(Me.pnlCheckOut)
        Me.pnlButtons.Controls.Add(Me.pnlCheckIn)
        Me.pnlButtons.Location = New System.Drawing.Point(25, 100)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(450, 54)
        Me.pnlButtons.TabIndex = 45
        '
        'pnlCheckOut
        '
        Me.pnlCheckOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCheckOut.Controls.Add(Me.lblCheckout)
        Me.pnlCheckOut.Controls.Add(Me.pbCheckout)
        Me.pnlCheckOut.Location = New System.Drawing.Point(246, 2)
        Me.pnlCheckOut.Name = "pnlCheckOut"
        Me.pnlCheckOut.Size = New System.Drawing.Size(200, 50)
        Me.pnlCheckOut.TabIndex = 45
        '
        'lblCheckout
        '
        Me.lblCheckout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCheckout.AutoSize = True
        Me.lblCheckout.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblCheckout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCheckout.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckout.ForeColor = System.Drawing.Color.White
        Me.lblCheckout.Location = New System.Drawing.Point(34, 13)
        Me.lblCheckout.Name = "lblCheckout"
        Me.lblCheckout.Size = New System.Drawing.Size(132, 24)
        Me.lblCheckout.TabIndex = 44
        Me.lblCheckout.Text = "CHECK OUT"
        Me.lblCheckout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCheckout
        '
        Me.pbCheckout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbCheckout.BackColor = System.Drawing.Color.White
        Me.pbCheckout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCheckout.Image = My.Resources.Resources.btn_red_bordered_300x90
        Me.pbCheckout.Location = New System.Drawing.Point(0, 0)
        Me.pbCheckout.Name = "pbCheckout"
        Me.pbCheckout.Size = New System.Drawing.Size(200, 50)
        Me.pbCheckout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbCheckout.TabIndex = 42
        Me.pbCheckout.TabStop = False
        '
        'pnlCheckIn
        '
        Me.pnlCheckIn.Controls.Add(Me.lblCheckIn)
        Me.pnlCheckIn.Controls.Add(Me.pbCheckIn)
        Me.pnlCheckIn.Location = New System.Drawing.Point(4, 2)
        Me.pnlCheckIn.Name = "pnlCheckIn"
        Me.pnlCheckIn.Size = New System.Drawing.Size(200, 50)
        Me.pnlCheckIn.TabIndex = 44
        '
        'lblCheckIn
        '
        Me.lblCheckIn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCheckIn.AutoSize = True
        Me.lblCheckIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lblCheckIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCheckIn.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckIn.ForeColor = System.Drawing.Color.White
        Me.lblCheckIn.Location = New System.Drawing.Point(46, 13)
        Me.lblCheckIn.Name = "lblCheckIn"
        Me.lblCheckIn.Size = New System.Drawing.Size(108, 24)
        Me.lblCheckIn.TabIndex = 43
        Me.lblCheckIn.Text = "CHECK IN"
        Me.lblCheckIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCheckIn
        '
        Me.pbCheckIn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbCheckIn.BackColor = System.Drawing.Color.White
        Me.pbCheckIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCheckIn.Image = My.Resources.Resources.btn_green_bordered_300x90
        Me.pbCheckIn.Location = New System.Drawing.Point(0, 0)
        Me.pbCheckIn.Name = "pbCheckIn"
        Me.pbCheckIn.Size = New System.Drawing.Size(200, 50)
        Me.pbCheckIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbCheckIn.TabIndex = 40
        Me.pbCheckIn.TabStop = False
        '
        'StaffClockUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnNavigateBack)
        Me.Name = "StaffClockUI"
        Me.Size = New System.Drawing.Size(690, 590)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlEmployeeNo.ResumeLayout(False)
        Me.pnlEmployeeNo.PerformLayout()
        Me.pnlStaffDetails.ResumeLayout(False)
        Me.pnlStaffDetails.PerformLayout()
        CType(Me.pbStaffDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlCheckOut.ResumeLayout(False)
        Me.pnlCheckOut.PerformLayout()
        CType(Me.pbCheckout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCheckIn.ResumeLayout(False)
        Me.pnlCheckIn.PerformLayout()
        CType(Me.pbCheckIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnNavigateBack As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlStaffDetails As System.Windows.Forms.Panel
    Friend WithEvents lblStaffDetails As System.Windows.Forms.Label
    Friend WithEvents pbStaffDetails As System.Windows.Forms.PictureBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlCheckOut As System.Windows.Forms.Panel
    Friend WithEvents lblCheckout As System.Windows.Forms.Label
    Friend WithEvents pbCheckout As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCheckIn As System.Windows.Forms.Panel
    Friend WithEvents lblCheckIn As System.Windows.Forms.Label
    Friend WithEvents pbCheckIn As System.Windows.Forms.PictureBox
    Friend WithEvents pnlEmployeeNo As System.Windows.Forms.Panel
    Friend WithEvents txtEmployeeNo As Alnovik.ApplicationFramework.WaterMarkTextbox

End Class
