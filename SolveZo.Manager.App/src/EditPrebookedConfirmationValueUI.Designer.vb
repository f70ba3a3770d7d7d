<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditPrebookedConfirmationValueUI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode81 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fields")
        Me.btnOk = New Alnovik.ApplicationFramework.VisualButton
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.chkSendMail = New System.Windows.Forms.CheckBox
        Me.chkVisiblePrebooking = New System.Windows.Forms.CheckBox
        Me.chkDeletePrebooking = New System.Windows.Forms.CheckBox
        Me.chkSendMailToHost = New System.Windows.Forms.CheckBox
        Me.txtEmailIDs = New System.Windows.Forms.TextBox
        Me.lblEmailIDs = New System.Windows.Forms.Label
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.TreeColumnsMail = New System.Windows.Forms.TreeView
        Me.lblInsertSpecialText = New System.Windows.Forms.Label
        Me.txtMessageBody = New System.Windows.Forms.TextBox
        Me.VisualPanel1 = New Alnovik.ApplicationFramework.VisualPanel
        Me.chkUnactivateVisitor = New System.Windows.Forms.CheckBox
        Me.pnlOptions.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VisualPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOk.ExtraBorderSize = 2
        Me.btnOk.Location = New System.Drawing.Point(380, 13)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.ShowExtraColorBorder = False
        Me.btnOk.Size = New System.Drawing.Size(85, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(472, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "cancel"
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.chkActive)
        Me.pnlOptions.Controls.Add(Me.btnOk)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 523)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Small
        Me.pnlOptions.Size = New System.Drawing.Size(569, 48)
        Me.pnlOptions.TabIndex = 2
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(54, 13)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(196, 17)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Activated (Show and use this value)"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(54, 47)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(485, 30)
        Me.lblInfoText.TabIndex = 12
        Me.lblInfoText.Text = "Add list value"
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(50, 20)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(230, 24)
        Me.lblInfoTextHeader.TabIndex = 13
        Me.lblInfoTextHeader.Text = "Add new list value in below"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.SecurityPass_32x32
        Me.picIcon.Location = New System.Drawing.Point(15, 20)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 14
        Me.picIcon.TabStop = False
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(54, 80)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(306, 20)
        Me.txtValue.TabIndex = 1
        '
        'chkSendMail
        '
        Me.chkSendMail.AutoSize = True
        Me.chkSendMail.Location = New System.Drawing.Point(54, 106)
        Me.chkSendMail.Name = "chkSendMail"
        Me.chkSendMail.Size = New System.Drawing.Size(169, 17)
        Me.chkSendMail.TabIndex = 2
        Me.chkSendMail.Text = "Send mail when use this value"
        Me.chkSendMail.UseVisualStyleBackColor = True
        '
        'chkVisiblePrebooking
        '
        Me.chkVisiblePrebooking.AutoSize = True
        Me.chkVisiblePrebooking.Location = New System.Drawing.Point(54, 129)
        Me.chkVisiblePrebooking.Name = "chkVisiblePrebooking"
        Me.chkVisiblePrebooking.Size = New System.Drawing.Size(352, 17)
        Me.chkVisiblePrebooking.TabIndex = 3
        Me.chkVisiblePrebooking.Text = "Activate prebooking (Visible in prebooking list for Kiosk and Manager)"
        Me.chkVisiblePrebooking.UseVisualStyleBackColor = True
        '
        'chkDeletePrebooking
        '
        Me.chkDeletePrebooking.AutoSize = True
        Me.chkDeletePrebooking.Location = New System.Drawing.Point(54, 151)
        Me.chkDeletePrebooking.Name = "chkDeletePrebooking"
        Me.chkDeletePrebooking.Size = New System.Drawing.Size(207, 17)
        Me.chkDeletePrebooking.TabIndex = 4
        Me.chkDeletePrebooking.Text = "Delete Prebooking (after below action)"
        Me.chkDeletePrebooking.UseVisualStyleBackColor = True
        '
        'chkSendMailToHost
        '
        Me.chkSendMailToHost.AutoSize = True
        Me.chkSendMailToHost.Location = New System.Drawing.Point(54, 293)
        Me.chkSendMailToHost.Name = "chkSendMailToHost"
        Me.chkSendMailToHost.Size = New System.Drawing.Size(129, 17)
        Me.chkSendMailToHost.TabIndex = 7
        Me.chkSendMailToHost.Text = "Send also mail to host"
        Me.chkSendMailToHost.UseVisualStyleBackColor = True
        '
        'txtEmailIDs
        '
        Me.txtEmailIDs.Location = New System.Drawing.Point(54, 218)
        Me.txtEmailIDs.Multiline = True
        Me.txtEmailIDs.Name = "txtEmailIDs"
        Me.txtEmailIDs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtEmailIDs.Size = New System.Drawing.Size(306, 70)
        Me.txtEmailIDs.TabIndex = 6
        '
        'lblEmailIDs
        '
        Me.lblEmailIDs.AutoSize = True
        Me.lblEmailIDs.Location = New System.Drawing.Point(51, 202)
        Me.lblEmailIDs.Name = "lblEmailIDs"
        Me.lblEmailIDs.Size = New System.Drawing.Size(181, 13)
        Me.lblEmailIDs.TabIndex = 25
        Me.lblEmailIDs.Text = "Enter email ids separated by commas"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(54, 338)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(306, 20)
        Me.txtSubject.TabIndex = 8
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Location = New System.Drawing.Point(54, 322)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(45, 13)
        Me.lblHeader.TabIndex = 28
        Me.lblHeader.Text = "Header:"
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(54, 369)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(53, 13)
        Me.lblMessage.TabIndex = 29
        Me.lblMessage.Text = "Message:"
        '
        'TreeColumnsMail
        '
        Me.TreeColumnsMail.AllowDrop = True
        Me.TreeColumnsMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeColumnsMail.Location = New System.Drawing.Point(366, 218)
        Me.TreeColumnsMail.Name = "TreeColumnsMail"
        TreeNode81.Name = "Node0"
        TreeNode81.Text = "Fields"
        Me.TreeColumnsMail.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode81})
        Me.TreeColumnsMail.Size = New System.Drawing.Size(196, 299)
        Me.TreeColumnsMail.TabIndex = 108
        '
        'lblInsertSpecialText
        '
        Me.lblInsertSpecialText.AutoSize = True
        Me.lblInsertSpecialText.Location = New System.Drawing.Point(365, 202)
        Me.lblInsertSpecialText.Name = "lblInsertSpecialText"
        Me.lblInsertSpecialText.Size = New System.Drawing.Size(89, 13)
        Me.lblInsertSpecialText.TabIndex = 109
        Me.lblInsertSpecialText.Text = "Insert special text"
        '
        'txtMessageBody
        '
        Me.txtMessageBody.Location = New System.Drawing.Point(54, 385)
        Me.txtMessageBody.Multiline = True
        Me.txtMessageBody.Name = "txtMessageBody"
        Me.txtMessageBody.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessageBody.Size = New System.Drawing.Size(306, 94)
        Me.txtMessageBody.TabIndex = 9
        '
        'VisualPanel1
        '
        Me.VisualPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.VisualPanel1.Controls.Add(Me.chkUnactivateVisitor)
        Me.VisualPanel1.Controls.Add(Me.txtMessageBody)
        Me.VisualPanel1.Controls.Add(Me.TreeColumnsMail)
        Me.VisualPanel1.Controls.Add(Me.txtSubject)
        Me.VisualPanel1.Controls.Add(Me.txtEmailIDs)
        Me.VisualPanel1.Controls.Add(Me.chkSendMailToHost)
        Me.VisualPanel1.Controls.Add(Me.chkDeletePrebooking)
        Me.VisualPanel1.Controls.Add(Me.chkVisiblePrebooking)
        Me.VisualPanel1.Controls.Add(Me.chkSendMail)
        Me.VisualPanel1.Controls.Add(Me.txtValue)
        Me.VisualPanel1.Controls.Add(Me.picIcon)
        Me.VisualPanel1.Controls.Add(Me.lblInfoTextHeader)
        Me.VisualPanel1.Controls.Add(Me.lblInfoText)
        Me.VisualPanel1.Controls.Add(Me.lblEmailIDs)
        Me.VisualPanel1.Controls.Add(Me.lblHeader)
        Me.VisualPanel1.Controls.Add(Me.lblMessage)
        Me.VisualPanel1.Controls.Add(Me.lblInsertSpecialText)
        Me.VisualPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VisualPanel1.DrawBorder = False
        Me.VisualPanel1.GradientColor = System.Drawing.Color.Empty
        Me.VisualPanel1.Location = New System.Drawing.Point(0, 0)
        Me.VisualPanel1.Name = "VisualPanel1"
        Me.VisualPanel1.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Normal
        Me.VisualPanel1.Size = New System.Drawing.Size(569, 523)
        Me.VisualPanel1.TabIndex = 32
        '
        'chkUnactivateVisitor
        '
        Me.chkUnactivateVisitor.AutoSize = True
        Me.chkUnactivateVisitor.Location = New System.Drawing.Point(54, 174)
        Me.chkUnactivateVisitor.Name = "chkUnactivateVisitor"
        Me.chkUnactivateVisitor.Size = New System.Drawing.Size(207, 17)
        Me.chkUnactivateVisitor.TabIndex = 5
        Me.chkUnactivateVisitor.Text = "Delete Prebooking (after below action)"
        Me.chkUnactivateVisitor.UseVisualStyleBackColor = True
        '
        'EditPrebookedConfirmationValueUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(569, 571)
        Me.Controls.Add(Me.VisualPanel1)
        Me.Controls.Add(Me.pnlOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditPrebookedConfirmationValueUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Prebooked Confirmation Value"
        Me.TopMost = True
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VisualPanel1.ResumeLayout(False)
        Me.VisualPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents chkSendMail As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisiblePrebooking As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeletePrebooking As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendMailToHost As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmailIDs As System.Windows.Forms.TextBox
    Friend WithEvents lblEmailIDs As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents TreeColumnsMail As System.Windows.Forms.TreeView
    Friend WithEvents lblInsertSpecialText As System.Windows.Forms.Label
    Friend WithEvents txtMessageBody As System.Windows.Forms.TextBox
    Friend WithEvents VisualPanel1 As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnactivateVisitor As System.Windows.Forms.CheckBox
End Class
