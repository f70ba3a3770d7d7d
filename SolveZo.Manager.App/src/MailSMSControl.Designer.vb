<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailSMSControl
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabEmail = New System.Windows.Forms.TabPage
        Me.MailMessagingControl1 = New SolveZo.Manager.App.MailMessagingControl
        Me.tabSMS = New System.Windows.Forms.TabPage
        Me.SmsMessagingControl1 = New SolveZo.Manager.App.SMSMessagingControl
        Me.TabControl1.SuspendLayout()
        Me.tabEmail.SuspendLayout()
        Me.tabSMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabEmail)
        Me.TabControl1.Controls.Add(Me.tabSMS)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(900, 826)
        Me.TabControl1.TabIndex = 42
        '
        'tabEmail
        '
        Me.tabEmail.Controls.Add(Me.MailMessagingControl1)
        Me.tabEmail.Location = New System.Drawing.Point(4, 22)
        Me.tabEmail.Name = "tabEmail"
        Me.tabEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEmail.Size = New System.Drawing.Size(892, 800)
        Me.tabEmail.TabIndex = 0
        Me.tabEmail.Text = "Email"
        Me.tabEmail.UseVisualStyleBackColor = True
        '
        'MailMessagingControl1
        '
        Me.MailMessagingControl1.Location = New System.Drawing.Point(0, 0)
        Me.MailMessagingControl1.Name = "MailMessagingControl1"
        Me.MailMessagingControl1.Size = New System.Drawing.Size(888, 867)
        Me.MailMessagingControl1.TabIndex = 0
        '
        'tabSMS
        '
        Me.tabSMS.Controls.Add(Me.SmsMessagingControl1)
        Me.tabSMS.Location = New System.Drawing.Point(4, 22)
        Me.tabSMS.Name = "tabSMS"
        Me.tabSMS.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSMS.Size = New System.Drawing.Size(892, 800)
        Me.tabSMS.TabIndex = 1
        Me.tabSMS.Text = "SMS"
        Me.tabSMS.UseVisualStyleBackColor = True
        '
        'SmsMessagingControl1
        '
        Me.SmsMessagingControl1.Location = New System.Drawing.Point(0, 0)
        Me.SmsMessagingControl1.Name = "SmsMessagingControl1"
        Me.SmsMessagingControl1.Size = New System.Drawing.Size(889, 789)
        Me.SmsMessagingControl1.TabIndex = 0
        '
        'MailSMSControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "MailSMSControl"
        Me.Size = New System.Drawing.Size(900, 830)
        Me.TabControl1.ResumeLayout(False)
        Me.tabEmail.ResumeLayout(False)
        Me.tabSMS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabEmail As System.Windows.Forms.TabPage
    Friend WithEvents tabSMS As System.Windows.Forms.TabPage
    Friend WithEvents MailMessagingControl1 As SolveZo.Manager.App.MailMessagingControl
    Friend WithEvents SmsMessagingControl1 As SolveZo.Manager.App.SMSMessagingControl

End Class
