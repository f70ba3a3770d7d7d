<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivateHelpSmsUI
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
        Me.txtActivateHelpSms = New System.Windows.Forms.TextBox
        Me.txtReceiverMobNo = New System.Windows.Forms.TextBox
        Me.lblReceiverMobNo = New System.Windows.Forms.Label
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblReceiverMessage = New System.Windows.Forms.Label
        Me.chkActivateHelpSmsVisitorMobile = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtActivateHelpSms
        '
        Me.txtActivateHelpSms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActivateHelpSms.Location = New System.Drawing.Point(12, 113)
        Me.txtActivateHelpSms.Multiline = True
        Me.txtActivateHelpSms.Name = "txtActivateHelpSms"
        Me.txtActivateHelpSms.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtActivateHelpSms.Size = New System.Drawing.Size(691, 207)
        Me.txtActivateHelpSms.TabIndex = 4
        '
        'txtReceiverMobNo
        '
        Me.txtReceiverMobNo.Location = New System.Drawing.Point(12, 65)
        Me.txtReceiverMobNo.Name = "txtReceiverMobNo"
        Me.txtReceiverMobNo.Size = New System.Drawing.Size(143, 20)
        Me.txtReceiverMobNo.TabIndex = 2
        '
        'lblReceiverMobNo
        '
        Me.lblReceiverMobNo.AutoSize = True
        Me.lblReceiverMobNo.Location = New System.Drawing.Point(9, 47)
        Me.lblReceiverMobNo.Name = "lblReceiverMobNo"
        Me.lblReceiverMobNo.Size = New System.Drawing.Size(112, 13)
        Me.lblReceiverMobNo.TabIndex = 1
        Me.lblReceiverMobNo.Text = "Set receiver mobile no"
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(9, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(344, 16)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "To activate sms message from kioks, give below details."
        '
        'lblReceiverMessage
        '
        Me.lblReceiverMessage.AutoSize = True
        Me.lblReceiverMessage.Location = New System.Drawing.Point(9, 95)
        Me.lblReceiverMessage.Name = "lblReceiverMessage"
        Me.lblReceiverMessage.Size = New System.Drawing.Size(109, 13)
        Me.lblReceiverMessage.TabIndex = 3
        Me.lblReceiverMessage.Text = "Set receiver message"
        '
        'chkActivateHelpSmsVisitorMobile
        '
        Me.chkActivateHelpSmsVisitorMobile.AutoSize = True
        Me.chkActivateHelpSmsVisitorMobile.Location = New System.Drawing.Point(12, 326)
        Me.chkActivateHelpSmsVisitorMobile.Name = "chkActivateHelpSmsVisitorMobile"
        Me.chkActivateHelpSmsVisitorMobile.Size = New System.Drawing.Size(255, 17)
        Me.chkActivateHelpSmsVisitorMobile.TabIndex = 5
        Me.chkActivateHelpSmsVisitorMobile.Text = "Activate control for visitor to enter mobile number"
        Me.chkActivateHelpSmsVisitorMobile.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(513, 352)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(196, 29)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(6, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(104, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'ActivateHelpSmsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 393)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkActivateHelpSmsVisitorMobile)
        Me.Controls.Add(Me.lblReceiverMessage)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.txtReceiverMobNo)
        Me.Controls.Add(Me.lblReceiverMobNo)
        Me.Controls.Add(Me.txtActivateHelpSms)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivateHelpSmsUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Activate help sms"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtActivateHelpSms As System.Windows.Forms.TextBox
    Friend WithEvents txtReceiverMobNo As System.Windows.Forms.TextBox
    Friend WithEvents lblReceiverMobNo As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblReceiverMessage As System.Windows.Forms.Label
    Friend WithEvents chkActivateHelpSmsVisitorMobile As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
