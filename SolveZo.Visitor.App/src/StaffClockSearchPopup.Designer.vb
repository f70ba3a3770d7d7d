<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffClockSearchPopup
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
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.pnlStaffDetails = New System.Windows.Forms.Panel
        Me.lblStaffDetails = New System.Windows.Forms.Label
        Me.pbStaffDetails = New System.Windows.Forms.PictureBox
        Me.pbNavigateBack = New System.Windows.Forms.PictureBox
        Me.lblHostName = New System.Windows.Forms.Label
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.pnlCheckOut = New System.Windows.Forms.Panel
        Me.lblCheckout = New System.Windows.Forms.Label
        Me.pbCheckout = New System.Windows.Forms.PictureBox
        Me.pnlCheckIn = New System.Windows.Forms.Panel
        Me.lblCheckIn = New System.Windows.Forms.Label
        Me.pbCheckIn = New System.Windows.Forms.PictureBox
        Me.pnlContainer.SuspendLayout()
        Me.pnlStaffDetails.SuspendLayout()
        CType(Me.pbStaffDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlCheckOut.SuspendLayout()
        CType(Me.pbCheckout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCheckIn.SuspendLayout()
        CType(Me.pbCheckIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackgroundImage = Global.SolveZo.Visitor.App.My.Resources.Resources.pop_up_box_602x315
        Me.pnlContainer.Controls.Add(Me.pnlStaffDetails)
        Me.pnlContainer.Controls.Add(Me.pbNavigateBack)
        Me.pnlContainer.Controls.Add(Me.lblHostName)
        Me.pnlContainer.Controls.Add(Me.pnlButtons)
        Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(603, 315)
        Me.pnlContainer.TabIndex = 0
        '
        'pnlStaffDetails
        '
        Me.pnlStaffDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlStaffDetails.Controls.Add(Me.lblStaffDetails)
        Me.pnlStaffDetails.Controls.Add(Me.pbStaffDetails)
        Me.pnlStaffDetails.Location = New System.Drawing.Point(191, 200)
        Me.pnlStaffDetails.Name = "pnlStaffDetails"
        Me.pnlStaffDetails.Size = New System.Drawing.Size(220, 60)
        Me.pnlStaffDetails.TabIndex = 48
        '
        'lblStaffDetails
        '
        Me.lblStaffDetails.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStaffDetails.AutoSize = True
        Me.lblStaffDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.lblStaffDetails.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaffDetails.ForeColor = System.Drawing.Color.White
        Me.lblStaffDetails.Location = New System.Drawing.Point(74, 19)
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
        Me.pbStaffDetails.Image = Global.SolveZo.Visitor.App.My.Resources.Resources.btn_black_300x90
        Me.pbStaffDetails.Location = New System.Drawing.Point(0, 0)
        Me.pbStaffDetails.Name = "pbStaffDetails"
        Me.pbStaffDetails.Size = New System.Drawing.Size(220, 60)
        Me.pbStaffDetails.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbStaffDetails.TabIndex = 43
        Me.pbStaffDetails.TabStop = False
        '
        'pbNavigateBack
        '
        Me.pbNavigateBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbNavigateBack.BackColor = System.Drawing.Color.Transparent
        Me.pbNavigateBack.Image = Global.SolveZo.Visitor.App.My.Resources.Resources.close_40x40
        Me.pbNavigateBack.Location = New System.Drawing.Point(542, 20)
        Me.pbNavigateBack.Name = "pbNavigateBack"
        Me.pbNavigateBack.Size = New System.Drawing.Size(41, 40)
        Me.pbNavigateBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbNavigateBack.TabIndex = 47
        Me.pbNavigateBack.TabStop = False
        '
        'lblHostName
        '
        Me.lblHostName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHostName.BackColor = System.Drawing.Color.Transparent
        Me.lblHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostName.Location = New System.Drawing.Point(5, 15)
        Me.lblHostName.Name = "lblHostName"
        Me.lblHostName.Size = New System.Drawing.Size(593, 50)
        Me.lblHostName.TabIndex = 46
        Me.lblHostName.Text = "Host Name"
        Me.lblHostName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlButtons.Controls.Add(Me.pnlCheckOut)
        Me.pnlButtons.Controls.Add(Me.pnlCheckIn)
        Me.pnlButtons.Location = New System.Drawing.Point(26, 100)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(550, 75)
        Me.pnlButtons.TabIndex = 45
        '
        'pnlCheckOut
        '
        Me.pnlCheckOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCheckOut.Controls.Add(Me.lblCheckout)
        Me.pnlCheckOut.Controls.Add(Me.pbCheckout)
        Me.pnlCheckOut.Location = New System.Drawing.Point(296, 2)
        Me.pnlCheckOut.Name = "pnlCheckOut"
        Me.pnlCheckOut.Size = New System.Drawing.Size(250, 70)
        Me.pnlCheckOut.TabIndex = 45
        '
        'lblCheckout
        '
        Me.lblCheckout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCheckout.AutoSize = True
        Me.lblCheckout.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.lblCheckout.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckout.ForeColor = System.Drawing.Color.White
        Me.lblCheckout.Location = New System.Drawing.Point(59, 23)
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
        Me.pbCheckout.Image = Global.SolveZo.Visitor.App.My.Resources.Resources.btn_blue_300x90
        Me.pbCheckout.Location = New System.Drawing.Point(0, 0)
        Me.pbCheckout.Name = "pbCheckout"
        Me.pbCheckout.Size = New System.Drawing.Size(250, 70)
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
        Me.pnlCheckIn.Size = New System.Drawing.Size(250, 70)
        Me.pnlCheckIn.TabIndex = 44
        '
        'lblCheckIn
        '
        Me.lblCheckIn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCheckIn.AutoSize = True
        Me.lblCheckIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.lblCheckIn.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckIn.ForeColor = System.Drawing.Color.White
        Me.lblCheckIn.Location = New System.Drawing.Point(71, 23)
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
        Me.pbCheckIn.Image = Global.SolveZo.Visitor.App.My.Resources.Resources.btn_blue_300x90
        Me.pbCheckIn.Location = New System.Drawing.Point(0, 0)
        Me.pbCheckIn.Name = "pbCheckIn"
        Me.pbCheckIn.Size = New System.Drawing.Size(250, 70)
        Me.pbCheckIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbCheckIn.TabIndex = 40
        Me.pbCheckIn.TabStop = False
        '
        'StaffClockSearchPopup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "StaffClockSearchPopup"
        Me.Size = New System.Drawing.Size(603, 315)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlStaffDetails.ResumeLayout(False)
        Me.pnlStaffDetails.PerformLayout()
        CType(Me.pbStaffDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlCheckOut.ResumeLayout(False)
        Me.pnlCheckOut.PerformLayout()
        CType(Me.pbCheckout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCheckIn.ResumeLayout(False)
        Me.pnlCheckIn.PerformLayout()
        CType(Me.pbCheckIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlStaffDetails As System.Windows.Forms.Panel
    Friend WithEvents lblStaffDetails As System.Windows.Forms.Label
    Friend WithEvents pbStaffDetails As System.Windows.Forms.PictureBox
    Friend WithEvents pbNavigateBack As System.Windows.Forms.PictureBox
    Friend WithEvents lblHostName As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlCheckOut As System.Windows.Forms.Panel
    Friend WithEvents lblCheckout As System.Windows.Forms.Label
    Friend WithEvents pbCheckout As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCheckIn As System.Windows.Forms.Panel
    Friend WithEvents lblCheckIn As System.Windows.Forms.Label
    Friend WithEvents pbCheckIn As System.Windows.Forms.PictureBox

End Class
