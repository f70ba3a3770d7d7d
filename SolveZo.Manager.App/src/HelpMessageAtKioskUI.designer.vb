<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpMessageAtKioskUI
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Me.TreeFields = New System.Windows.Forms.TreeView()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBackgroundColor = New System.Windows.Forms.Button()
        Me.lblBackgroundColor = New System.Windows.Forms.Label()
        Me.ColorDlg = New System.Windows.Forms.ColorDialog()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.rtfMsg = New System.Windows.Forms.RichTextBox()
        Me.btnPreviewOK = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblFormCloseTime = New System.Windows.Forms.Label()
        Me.txtMsgAtKiosk = New SolveZo.Common.RichTextBoxEx()
        Me.chkActivateHelpSms = New System.Windows.Forms.CheckBox()
        Me.btnActivateHelpSms = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeFields
        '
        Me.TreeFields.AllowDrop = True
        Me.TreeFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeFields.Location = New System.Drawing.Point(542, 73)
        Me.TreeFields.Name = "TreeFields"
        TreeNode7.Name = "Node0"
        TreeNode7.Text = "Fields"
        Me.TreeFields.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode7})
        Me.TreeFields.Size = New System.Drawing.Size(176, 350)
        Me.TreeFields.TabIndex = 68
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(325, 6)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(112, 21)
        Me.cmbLanguage.TabIndex = 71
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(244, 9)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(61, 13)
        Me.lblLanguage.TabIndex = 72
        Me.lblLanguage.Text = "Language :"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(443, 435)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(275, 29)
        Me.TableLayoutPanel1.TabIndex = 73
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPreview.Location = New System.Drawing.Point(94, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(85, 23)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Preview"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.Location = New System.Drawing.Point(185, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnBackgroundColor
        '
        Me.btnBackgroundColor.BackColor = System.Drawing.Color.Blue
        Me.btnBackgroundColor.Location = New System.Drawing.Point(116, 4)
        Me.btnBackgroundColor.Name = "btnBackgroundColor"
        Me.btnBackgroundColor.Size = New System.Drawing.Size(75, 23)
        Me.btnBackgroundColor.TabIndex = 80
        Me.btnBackgroundColor.UseVisualStyleBackColor = False
        '
        'lblBackgroundColor
        '
        Me.lblBackgroundColor.AutoSize = True
        Me.lblBackgroundColor.Location = New System.Drawing.Point(12, 9)
        Me.lblBackgroundColor.Name = "lblBackgroundColor"
        Me.lblBackgroundColor.Size = New System.Drawing.Size(98, 13)
        Me.lblBackgroundColor.TabIndex = 81
        Me.lblBackgroundColor.Text = "Background Color :"
        '
        'pnlPreview
        '
        Me.pnlPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Controls.Add(Me.rtfMsg)
        Me.pnlPreview.Controls.Add(Me.btnPreviewOK)
        Me.pnlPreview.Controls.Add(Me.lblFormCloseTime)
        Me.pnlPreview.Location = New System.Drawing.Point(3, 3)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(725, 425)
        Me.pnlPreview.TabIndex = 82
        '
        'rtfMsg
        '
        Me.rtfMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfMsg.Location = New System.Drawing.Point(1, 1)
        Me.rtfMsg.Name = "rtfMsg"
        Me.rtfMsg.Size = New System.Drawing.Size(720, 358)
        Me.rtfMsg.TabIndex = 13
        Me.rtfMsg.Text = ""
        '
        'btnPreviewOK
        '
        Me.btnPreviewOK.ExtraBorderColor = System.Drawing.Color.ForestGreen
        Me.btnPreviewOK.ExtraBorderSize = 3
        Me.btnPreviewOK.Location = New System.Drawing.Point(311, 363)
        Me.btnPreviewOK.Name = "btnPreviewOK"
        Me.btnPreviewOK.ShowExtraColorBorder = True
        Me.btnPreviewOK.Size = New System.Drawing.Size(102, 33)
        Me.btnPreviewOK.TabIndex = 1
        Me.btnPreviewOK.Text = "OK"
        Me.btnPreviewOK.UseVisualStyleBackColor = True
        '
        'lblFormCloseTime
        '
        Me.lblFormCloseTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormCloseTime.Location = New System.Drawing.Point(5, 398)
        Me.lblFormCloseTime.Name = "lblFormCloseTime"
        Me.lblFormCloseTime.Size = New System.Drawing.Size(540, 21)
        Me.lblFormCloseTime.TabIndex = 12
        Me.lblFormCloseTime.Text = "10 sec, form will close..."
        Me.lblFormCloseTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMsgAtKiosk
        '
        Me.txtMsgAtKiosk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMsgAtKiosk.Location = New System.Drawing.Point(12, 47)
        Me.txtMsgAtKiosk.Name = "txtMsgAtKiosk"
        Me.txtMsgAtKiosk.RichText = ""
        Me.txtMsgAtKiosk.RTBBackColor = System.Drawing.SystemColors.Window
        Me.txtMsgAtKiosk.RTBText = ""
        Me.txtMsgAtKiosk.RTFText = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Microsoft Sa" & _
            "ns Serif;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\f0\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtMsgAtKiosk.Size = New System.Drawing.Size(521, 376)
        Me.txtMsgAtKiosk.TabIndex = 79
        '
        'chkActivateHelpSms
        '
        Me.chkActivateHelpSms.AutoSize = True
        Me.chkActivateHelpSms.Location = New System.Drawing.Point(12, 439)
        Me.chkActivateHelpSms.Name = "chkActivateHelpSms"
        Me.chkActivateHelpSms.Size = New System.Drawing.Size(187, 17)
        Me.chkActivateHelpSms.TabIndex = 83
        Me.chkActivateHelpSms.Text = "Activate sms from this fuction here"
        Me.chkActivateHelpSms.UseVisualStyleBackColor = True
        '
        'btnActivateHelpSms
        '
        Me.btnActivateHelpSms.Enabled = False
        Me.btnActivateHelpSms.Location = New System.Drawing.Point(205, 434)
        Me.btnActivateHelpSms.Name = "btnActivateHelpSms"
        Me.btnActivateHelpSms.Size = New System.Drawing.Size(27, 23)
        Me.btnActivateHelpSms.TabIndex = 84
        Me.btnActivateHelpSms.Text = "..."
        Me.btnActivateHelpSms.UseVisualStyleBackColor = True
        '
        'HelpMessageAtKioskUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(730, 468)
        Me.Controls.Add(Me.btnActivateHelpSms)
        Me.Controls.Add(Me.chkActivateHelpSms)
        Me.Controls.Add(Me.txtMsgAtKiosk)
        Me.Controls.Add(Me.btnBackgroundColor)
        Me.Controls.Add(Me.lblBackgroundColor)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Controls.Add(Me.TreeFields)
        Me.Controls.Add(Me.pnlPreview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HelpMessageAtKioskUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Help message setting at kiosk"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlPreview.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeFields As System.Windows.Forms.TreeView
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtMsgAtKiosk As SolveZo.Common.RichTextBoxEx
    Friend WithEvents btnBackgroundColor As System.Windows.Forms.Button
    Friend WithEvents lblBackgroundColor As System.Windows.Forms.Label
    Friend WithEvents ColorDlg As System.Windows.Forms.ColorDialog
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents rtfMsg As System.Windows.Forms.RichTextBox
    Friend WithEvents btnPreviewOK As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblFormCloseTime As System.Windows.Forms.Label
    Friend WithEvents chkActivateHelpSms As System.Windows.Forms.CheckBox
    Friend WithEvents btnActivateHelpSms As System.Windows.Forms.Button
End Class
