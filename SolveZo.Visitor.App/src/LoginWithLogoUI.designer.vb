<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginWithLogoUI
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
        Me.lblLoginWithLogoHeader = New System.Windows.Forms.Label
        Me.pnlButton = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.pbNavigateBack = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLoginWithLogoHeader
        '
        Me.lblLoginWithLogoHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLoginWithLogoHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLoginWithLogoHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginWithLogoHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblLoginWithLogoHeader.Name = "lblLoginWithLogoHeader"
        Me.lblLoginWithLogoHeader.Size = New System.Drawing.Size(695, 38)
        Me.lblLoginWithLogoHeader.TabIndex = 56
        Me.lblLoginWithLogoHeader.Text = "Click at the company logo that you want to visit!  "
        Me.lblLoginWithLogoHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlButton
        '
        Me.pnlButton.AutoScroll = True
        Me.pnlButton.Location = New System.Drawing.Point(62, 81)
        Me.pnlButton.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlButton.Size = New System.Drawing.Size(563, 100)
        Me.pnlButton.TabIndex = 57
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlContainer)
        Me.Panel1.Controls.Add(Me.lblLoginWithLogoHeader)
        Me.Panel1.Controls.Add(Me.pbNavigateBack)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(695, 367)
        Me.Panel1.TabIndex = 0
        '
        'pnlContainer
        '
        Me.pnlContainer.Controls.Add(Me.pnlButton)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 38)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(695, 329)
        Me.pnlContainer.TabIndex = 58
        '
        'pbNavigateBack
        '
        Me.pbNavigateBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbNavigateBack.BackColor = System.Drawing.Color.Transparent
        Me.pbNavigateBack.Image = My.Resources.Resources.close_40x40
        Me.pbNavigateBack.Location = New System.Drawing.Point(654, 0)
        Me.pbNavigateBack.Name = "pbNavigateBack"
        Me.pbNavigateBack.Size = New System.Drawing.Size(41, 40)
        Me.pbNavigateBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbNavigateBack.TabIndex = 51
        Me.pbNavigateBack.TabStop = False
        '
        'LoginWithLogoUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.Panel1)
        Me.Name = "LoginWithLogoUI"
        Me.Size = New System.Drawing.Size(695, 367)
        Me.Panel1.ResumeLayout(False)
        Me.pnlContainer.ResumeLayout(False)
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblLoginWithLogoHeader As System.Windows.Forms.Label
    Friend WithEvents pnlButton As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbNavigateBack As System.Windows.Forms.PictureBox
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
End Class
