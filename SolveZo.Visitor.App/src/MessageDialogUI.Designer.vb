<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageDialogUI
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
        Me.components = New System.ComponentModel.Container
        Me.pnlMessage = New System.Windows.Forms.Panel
        Me.lnkClose = New System.Windows.Forms.Label
        Me.lblFormCloseTime = New System.Windows.Forms.Label
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton
        Me.pnlActivateHelpSms = New System.Windows.Forms.Panel
        Me.lblAskForAssistance = New System.Windows.Forms.Label
        Me.pbSkypeCall = New System.Windows.Forms.PictureBox
        Me.txtVisitorMobNo = New System.Windows.Forms.TextBox
        Me.lblVisitorMobNo = New System.Windows.Forms.Label
        Me.rtfMessage = New System.Windows.Forms.RichTextBox
        Me.frmCloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMessage.SuspendLayout()
        Me.pnlActivateHelpSms.SuspendLayout()
        CType(Me.pbSkypeCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMessage
        '
        Me.pnlMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMessage.Controls.Add(Me.lnkClose)
        Me.pnlMessage.Controls.Add(Me.lblFormCloseTime)
        Me.pnlMessage.Controls.Add(Me.btnCancel)
        Me.pnlMessage.Controls.Add(Me.btnOK)
        Me.pnlMessage.Controls.Add(Me.pnlActivateHelpSms)
        Me.pnlMessage.Controls.Add(Me.rtfMessage)
        Me.pnlMessage.Location = New System.Drawing.Point(0, -1)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(734, 424)
        Me.pnlMessage.TabIndex = 0
        '
        'lnkClose
        '
        Me.lnkClose.AutoSize = True
        Me.lnkClose.BackColor = System.Drawing.Color.Transparent
        Me.lnkClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.lnkClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkClose.ForeColor = System.Drawing.Color.DarkGray
        Me.lnkClose.Location = New System.Drawing.Point(720, 0)
        Me.lnkClose.Name = "lnkClose"
        Me.lnkClose.Size = New System.Drawing.Size(14, 13)
        Me.lnkClose.TabIndex = 10
        Me.lnkClose.TabStop = True
        Me.lnkClose.Text = "X"
        '
        'lblFormCloseTime
        '
        Me.lblFormCloseTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFormCloseTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormCloseTime.Location = New System.Drawing.Point(3, 395)
        Me.lblFormCloseTime.Name = "lblFormCloseTime"
        Me.lblFormCloseTime.Size = New System.Drawing.Size(303, 23)
        Me.lblFormCloseTime.TabIndex = 2
        Me.lblFormCloseTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnCancel.ExtraBorderSize = 3
        Me.btnCancel.Location = New System.Drawing.Point(628, 389)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = True
        Me.btnCancel.Size = New System.Drawing.Size(98, 27)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnOK.ExtraBorderSize = 3
        Me.btnOK.Location = New System.Drawing.Point(544, 389)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = True
        Me.btnOK.Size = New System.Drawing.Size(78, 27)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Send"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlActivateHelpSms
        '
        Me.pnlActivateHelpSms.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pnlActivateHelpSms.Controls.Add(Me.lblAskForAssistance)
        Me.pnlActivateHelpSms.Controls.Add(Me.pbSkypeCall)
        Me.pnlActivateHelpSms.Controls.Add(Me.txtVisitorMobNo)
        Me.pnlActivateHelpSms.Controls.Add(Me.lblVisitorMobNo)
        Me.pnlActivateHelpSms.Location = New System.Drawing.Point(191, 243)
        Me.pnlActivateHelpSms.Name = "pnlActivateHelpSms"
        Me.pnlActivateHelpSms.Size = New System.Drawing.Size(351, 134)
        Me.pnlActivateHelpSms.TabIndex = 1
        '
        'lblAskForAssistance
        '
        Me.lblAskForAssistance.AutoSize = True
        Me.lblAskForAssistance.BackColor = System.Drawing.Color.Transparent
        Me.lblAskForAssistance.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAskForAssistance.Location = New System.Drawing.Point(8, 25)
        Me.lblAskForAssistance.Name = "lblAskForAssistance"
        Me.lblAskForAssistance.Size = New System.Drawing.Size(243, 20)
        Me.lblAskForAssistance.TabIndex = 0
        Me.lblAskForAssistance.Text = "Ask for assistance, click here"
        '
        'pbSkypeCall
        '
        Me.pbSkypeCall.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbSkypeCall.BackColor = System.Drawing.Color.Transparent
        Me.pbSkypeCall.Image = Global.SolveZo.Visitor.App.My.Resources.Resources.headphone_black
        Me.pbSkypeCall.Location = New System.Drawing.Point(253, 25)
        Me.pbSkypeCall.Name = "pbSkypeCall"
        Me.pbSkypeCall.Size = New System.Drawing.Size(95, 93)
        Me.pbSkypeCall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSkypeCall.TabIndex = 151
        Me.pbSkypeCall.TabStop = False
        '
        'txtVisitorMobNo
        '
        Me.txtVisitorMobNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtVisitorMobNo.Location = New System.Drawing.Point(8, 90)
        Me.txtVisitorMobNo.Name = "txtVisitorMobNo"
        Me.txtVisitorMobNo.Size = New System.Drawing.Size(224, 26)
        Me.txtVisitorMobNo.TabIndex = 2
        '
        'lblVisitorMobNo
        '
        Me.lblVisitorMobNo.AutoSize = True
        Me.lblVisitorMobNo.BackColor = System.Drawing.Color.Transparent
        Me.lblVisitorMobNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblVisitorMobNo.Location = New System.Drawing.Point(8, 67)
        Me.lblVisitorMobNo.Name = "lblVisitorMobNo"
        Me.lblVisitorMobNo.Size = New System.Drawing.Size(129, 20)
        Me.lblVisitorMobNo.TabIndex = 1
        Me.lblVisitorMobNo.Text = "Your mobile no"
        '
        'rtfMessage
        '
        Me.rtfMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfMessage.Location = New System.Drawing.Point(0, 2)
        Me.rtfMessage.Name = "rtfMessage"
        Me.rtfMessage.Size = New System.Drawing.Size(734, 422)
        Me.rtfMessage.TabIndex = 0
        Me.rtfMessage.Text = ""
        '
        'frmCloseTimer
        '
        Me.frmCloseTimer.Interval = 1000
        '
        'MessageDialogUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMessage)
        Me.Name = "MessageDialogUI"
        Me.Size = New System.Drawing.Size(734, 424)
        Me.pnlMessage.ResumeLayout(False)
        Me.pnlMessage.PerformLayout()
        Me.pnlActivateHelpSms.ResumeLayout(False)
        Me.pnlActivateHelpSms.PerformLayout()
        CType(Me.pbSkypeCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
    Friend WithEvents rtfMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblFormCloseTime As System.Windows.Forms.Label
    Friend WithEvents frmCloseTimer As System.Windows.Forms.Timer
    Friend WithEvents lblVisitorMobNo As System.Windows.Forms.Label
    Friend WithEvents txtVisitorMobNo As System.Windows.Forms.TextBox
    Friend WithEvents lblAskForAssistance As System.Windows.Forms.Label
    Friend WithEvents pbSkypeCall As System.Windows.Forms.PictureBox
    Friend WithEvents pnlActivateHelpSms As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lnkClose As System.Windows.Forms.Label
End Class
