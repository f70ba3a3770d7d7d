<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitorNotLoggedInUI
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
        Me.pnlPromptText = New System.Windows.Forms.Panel()
        Me.pbFormInfo = New System.Windows.Forms.PictureBox()
        Me.lblFormCloseTime = New System.Windows.Forms.Label()
        Me.lblPromptText = New System.Windows.Forms.Label()
        Me.frmCloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlPromptText.SuspendLayout()
        CType(Me.pbFormInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlPromptText
        '
        Me.pnlPromptText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPromptText.Controls.Add(Me.pbFormInfo)
        Me.pnlPromptText.Controls.Add(Me.lblFormCloseTime)
        Me.pnlPromptText.Controls.Add(Me.lblPromptText)
        Me.pnlPromptText.Location = New System.Drawing.Point(0, 0)
        Me.pnlPromptText.Name = "pnlPromptText"
        Me.pnlPromptText.Size = New System.Drawing.Size(439, 242)
        Me.pnlPromptText.TabIndex = 1
        '
        'pbFormInfo
        '
        Me.pbFormInfo.BackColor = System.Drawing.Color.Transparent
        Me.pbFormInfo.Image = Global.SolveZo.Visitor.App.My.Resources.Resources.vl_popup
        Me.pbFormInfo.Location = New System.Drawing.Point(174, 28)
        Me.pbFormInfo.Name = "pbFormInfo"
        Me.pbFormInfo.Size = New System.Drawing.Size(90, 80)
        Me.pbFormInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbFormInfo.TabIndex = 14
        Me.pbFormInfo.TabStop = False
        '
        'lblFormCloseTime
        '
        Me.lblFormCloseTime.BackColor = System.Drawing.Color.Transparent
        Me.lblFormCloseTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormCloseTime.Location = New System.Drawing.Point(8, 205)
        Me.lblFormCloseTime.Name = "lblFormCloseTime"
        Me.lblFormCloseTime.Size = New System.Drawing.Size(423, 24)
        Me.lblFormCloseTime.TabIndex = 13
        Me.lblFormCloseTime.Text = "10 sec, form will close..."
        Me.lblFormCloseTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPromptText
        '
        Me.lblPromptText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPromptText.BackColor = System.Drawing.Color.Transparent
        Me.lblPromptText.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPromptText.ForeColor = System.Drawing.Color.Red
        Me.lblPromptText.Location = New System.Drawing.Point(13, 111)
        Me.lblPromptText.Name = "lblPromptText"
        Me.lblPromptText.Size = New System.Drawing.Size(413, 93)
        Me.lblPromptText.TabIndex = 4
        Me.lblPromptText.Text = "You are not logged in!"
        Me.lblPromptText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmCloseTimer
        '
        Me.frmCloseTimer.Interval = 1000
        '
        'VisitorNotLoggedInUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(439, 242)
        Me.Controls.Add(Me.pnlPromptText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VisitorNotLoggedInUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "VisitorNotLoggedInUI"
        Me.TopMost = True
        Me.pnlPromptText.ResumeLayout(False)
        CType(Me.pbFormInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPromptText As System.Windows.Forms.Panel
    Friend WithEvents lblFormCloseTime As System.Windows.Forms.Label
    Friend WithEvents lblPromptText As System.Windows.Forms.Label
    Friend WithEvents frmCloseTimer As System.Windows.Forms.Timer
    Friend WithEvents pbFormInfo As System.Windows.Forms.PictureBox
End Class
