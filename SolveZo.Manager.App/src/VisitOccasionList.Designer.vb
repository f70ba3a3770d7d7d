<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitOccasionList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.tlsList = New System.Windows.Forms.ToolStrip()
        Me.tsbActivatePrebooked = New System.Windows.Forms.ToolStripButton()
        Me.tsbViewDetails = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintBadge = New System.Windows.Forms.ToolStripButton()
        Me.tsbLogIn = New System.Windows.Forms.ToolStripButton()
        Me.tsbLogOut = New System.Windows.Forms.ToolStripButton()
        Me.mnuVisitSelectFields1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbOnLunch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbImportVisitor = New System.Windows.Forms.ToolStripButton()
        Me.tsbExportData = New System.Windows.Forms.ToolStripButton()
        Me.tsbVisitHistory = New System.Windows.Forms.ToolStripButton()
        Me.mnuVisitContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuActivatePrebooked = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOnlunch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnonymization = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditVisitorDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintBadge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuVisitSearchVisitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitSearchHost = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuConfirmPrebookedVisitors = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitSelectFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowCloudMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSendSMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.refreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlControl = New System.Windows.Forms.Panel()
        Me.lblListInfoText = New System.Windows.Forms.Label()
        Me.lvwOccasions = New VisitOccasionListViewControl()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.lblTotalVisit = New System.Windows.Forms.Label()
        Me.lblGroupSummary = New System.Windows.Forms.Label()
        Me.tlsList.SuspendLayout()
        Me.mnuVisitContext.SuspendLayout()
        Me.pnlControl.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlsList
        '
        Me.tlsList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlsList.AutoSize = False
        Me.tlsList.BackColor = System.Drawing.Color.Transparent
        Me.tlsList.Dock = System.Windows.Forms.DockStyle.None
        Me.tlsList.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsList.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlsList.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbActivatePrebooked, Me.tsbViewDetails, Me.tsbPrintBadge, Me.tsbLogIn, Me.tsbLogOut, Me.mnuVisitSelectFields1, Me.tsbDelete, Me.tsbOnLunch, Me.ToolStripSeparator1, Me.tsbImportVisitor, Me.tsbExportData, Me.tsbVisitHistory})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(1237, 42)
        Me.tlsList.TabIndex = 36
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbActivatePrebooked
        '
        Me.tsbActivatePrebooked.Enabled = False
        Me.tsbActivatePrebooked.Image = My.Resources.Resources.w8_ActivatePrebooked
        Me.tsbActivatePrebooked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActivatePrebooked.Name = "tsbActivatePrebooked"
        Me.tsbActivatePrebooked.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbActivatePrebooked.Size = New System.Drawing.Size(170, 39)
        Me.tsbActivatePrebooked.Text = "Activate Prebooking"
        Me.tsbActivatePrebooked.Visible = False
        '
        'tsbViewDetails
        '
        Me.tsbViewDetails.Enabled = False
        Me.tsbViewDetails.Image = My.Resources.Resources.w8_show_details
        Me.tsbViewDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbViewDetails.Name = "tsbViewDetails"
        Me.tsbViewDetails.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbViewDetails.Size = New System.Drawing.Size(126, 39)
        Me.tsbViewDetails.Text = "View Details"
        '
        'tsbPrintBadge
        '
        Me.tsbPrintBadge.Image = My.Resources.Resources.w8_print_badge
        Me.tsbPrintBadge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintBadge.Name = "tsbPrintBadge"
        Me.tsbPrintBadge.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbPrintBadge.Size = New System.Drawing.Size(124, 39)
        Me.tsbPrintBadge.Text = "Print Badge"
        '
        'tsbLogIn
        '
        Me.tsbLogIn.Image = My.Resources.Resources.w8_mark_in
        Me.tsbLogIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLogIn.Name = "tsbLogIn"
        Me.tsbLogIn.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbLogIn.Size = New System.Drawing.Size(136, 39)
        Me.tsbLogIn.Text = "Out Off lunch"
        '
        'tsbLogOut
        '
        Me.tsbLogOut.Enabled = False
        Me.tsbLogOut.Image = My.Resources.Resources.w8_signout1
        Me.tsbLogOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLogOut.Name = "tsbLogOut"
        Me.tsbLogOut.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbLogOut.Size = New System.Drawing.Size(106, 39)
        Me.tsbLogOut.Text = "Log Out"
        '
        'mnuVisitSelectFields1
        '
        Me.mnuVisitSelectFields1.Image = My.Resources.Resources.w8_select_field
        Me.mnuVisitSelectFields1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuVisitSelectFields1.Name = "mnuVisitSelectFields1"
        Me.mnuVisitSelectFields1.Padding = New System.Windows.Forms.Padding(10)
        Me.mnuVisitSelectFields1.Size = New System.Drawing.Size(154, 39)
        Me.mnuVisitSelectFields1.Text = "Select Columns"
        '
        'tsbDelete
        '
        Me.tsbDelete.Enabled = False
        Me.tsbDelete.Image = My.Resources.Resources.w8_delet_visit
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbDelete.Size = New System.Drawing.Size(96, 39)
        Me.tsbDelete.Text = "Delete"
        Me.tsbDelete.Visible = False
        '
        'tsbOnLunch
        '
        Me.tsbOnLunch.Image = My.Resources.Resources.w8_mark_out
        Me.tsbOnLunch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOnLunch.Name = "tsbOnLunch"
        Me.tsbOnLunch.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbOnLunch.Size = New System.Drawing.Size(140, 39)
        Me.tsbOnLunch.Text = "Mark on lunch"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 42)
        '
        'tsbImportVisitor
        '
        Me.tsbImportVisitor.Image = My.Resources.Resources.w8_import_data
        Me.tsbImportVisitor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImportVisitor.Name = "tsbImportVisitor"
        Me.tsbImportVisitor.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbImportVisitor.Size = New System.Drawing.Size(135, 39)
        Me.tsbImportVisitor.Text = "Import VIsitor"
        Me.tsbImportVisitor.Visible = False
        '
        'tsbExportData
        '
        Me.tsbExportData.Image = My.Resources.Resources.w8_export_data
        Me.tsbExportData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportData.Name = "tsbExportData"
        Me.tsbExportData.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbExportData.Size = New System.Drawing.Size(123, 39)
        Me.tsbExportData.Text = "Export data"
        '
        'tsbVisitHistory
        '
        Me.tsbVisitHistory.Image = My.Resources.Resources.visit_history
        Me.tsbVisitHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVisitHistory.Name = "tsbVisitHistory"
        Me.tsbVisitHistory.Padding = New System.Windows.Forms.Padding(10)
        Me.tsbVisitHistory.Size = New System.Drawing.Size(101, 39)
        Me.tsbVisitHistory.Text = "History"
        '
        'mnuVisitContext
        '
        Me.mnuVisitContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActivatePrebooked, Me.mnuVisitView, Me.mnuLogOut, Me.mnuLogIn, Me.mnuOnlunch, Me.mnuEditVisitorDetails, Me.mnuAnonymization, Me.mnuPrintBadge, Me.mnuVisitDelete, Me.mnuVisitSep1, Me.mnuVisitSearchVisitor, Me.mnuVisitSearchHost, Me.mnuVisitSep2, Me.mnuConfirmPrebookedVisitors, Me.mnuVisitSelectFields, Me.mnuShowCloudMessage, Me.mnuSendSMS})
        Me.mnuVisitContext.Name = "mnuVisitContext"
        Me.mnuVisitContext.Size = New System.Drawing.Size(248, 368)
        '
        'mnuActivatePrebooked
        '
        Me.mnuActivatePrebooked.Image = My.Resources.Resources.user_ok_16
        Me.mnuActivatePrebooked.Name = "mnuActivatePrebooked"
        Me.mnuActivatePrebooked.Size = New System.Drawing.Size(247, 22)
        Me.mnuActivatePrebooked.Text = "Activate Prebooked"
        Me.mnuActivatePrebooked.Visible = False
        '
        'mnuVisitView
        '
        Me.mnuVisitView.Image = My.Resources.Resources.user_info_16
        Me.mnuVisitView.Name = "mnuVisitView"
        Me.mnuVisitView.Size = New System.Drawing.Size(247, 22)
        Me.mnuVisitView.Text = "View Visit"
        '
        'mnuLogOut
        '
        Me.mnuLogOut.Image = My.Resources.Resources.user_remove_16
        Me.mnuLogOut.Name = "mnuLogOut"
        Me.mnuLogOut.Size = New System.Drawing.Size(247, 22)
        Me.mnuLogOut.Text = "Logout"
        '
        'mnuLogIn
        '
        Me.mnuLogIn.Image = My.Resources.Resources.user_remove_16
        Me.mnuLogIn.Name = "mnuLogIn"
        Me.mnuLogIn.Size = New System.Drawing.Size(247, 22)
        Me.mnuLogIn.Text = "Login"
        '
        'mnuOnlunch
        '
        Me.mnuOnlunch.Image = My.Resources.Resources.user_remove_16
        Me.mnuOnlunch.Name = "mnuOnlunch"
        Me.mnuOnlunch.Size = New System.Drawing.Size(247, 22)
        Me.mnuOnlunch.Text = "On Lunch"
        '
        'mnuAnonymization
        '
        Me.mnuAnonymization.Enabled = False
        Me.mnuAnonymization.Image = My.Resources.Resources.user_remove_16
        Me.mnuAnonymization.Name = "mnuAnonymization"
        Me.mnuAnonymization.Size = New System.Drawing.Size(247, 22)
        Me.mnuAnonymization.Text = "Anonymization of details (xxxxx)"
        '
        'mnuEditVisitorDetails
        '
        Me.mnuEditVisitorDetails.Image = My.Resources.Resources.user_info_16
        Me.mnuEditVisitorDetails.Name = "mnuEditVisitorDetails"
        Me.mnuEditVisitorDetails.Size = New System.Drawing.Size(247, 22)
        Me.mnuEditVisitorDetails.Text = "Edit visitor details"
        '
        'mnuPrintBadge
        '
        Me.mnuPrintBadge.Image = My.Resources.Resources.printer_24
        Me.mnuPrintBadge.Name = "mnuPrintBadge"
        Me.mnuPrintBadge.Size = New System.Drawing.Size(247, 22)
        Me.mnuPrintBadge.Text = "Print"
        '
        'mnuVisitDelete
        '
        Me.mnuVisitDelete.Image = My.Resources.Resources.user_close_16
        Me.mnuVisitDelete.Name = "mnuVisitDelete"
        Me.mnuVisitDelete.Size = New System.Drawing.Size(247, 22)
        Me.mnuVisitDelete.Text = "Visit Delete"
        Me.mnuVisitDelete.Visible = False
        '
        'mnuVisitSep1
        '
        Me.mnuVisitSep1.Name = "mnuVisitSep1"
        Me.mnuVisitSep1.Size = New System.Drawing.Size(244, 6)
        '
        'mnuVisitSearchVisitor
        '
        Me.mnuVisitSearchVisitor.Name = "mnuVisitSearchVisitor"
        Me.mnuVisitSearchVisitor.Size = New System.Drawing.Size(247, 22)
        Me.mnuVisitSearchVisitor.Text = "_searchVisitor"
        '
        'mnuVisitSearchHost
        '
        Me.mnuVisitSearchHost.Name = "mnuVisitSearchHost"
        Me.mnuVisitSearchHost.Size = New System.Drawing.Size(247, 22)
        Me.mnuVisitSearchHost.Text = "_searchHost"
        '
        'mnuVisitSep2
        '
        Me.mnuVisitSep2.Name = "mnuVisitSep2"
        Me.mnuVisitSep2.Size = New System.Drawing.Size(244, 6)
        '
        'mnuConfirmPrebookedVisitors
        '
        Me.mnuConfirmPrebookedVisitors.Name = "mnuConfirmPrebookedVisitors"
        Me.mnuConfirmPrebookedVisitors.Size = New System.Drawing.Size(247, 22)
        Me.mnuConfirmPrebookedVisitors.Text = "Confirm Prebooked Visitors"
        Me.mnuConfirmPrebookedVisitors.Visible = False
        '
        'mnuVisitSelectFields
        '
        Me.mnuVisitSelectFields.Name = "mnuVisitSelectFields"
        Me.mnuVisitSelectFields.Size = New System.Drawing.Size(247, 22)
        Me.mnuVisitSelectFields.Text = "Select Fields"
        '
        'mnuShowCloudMessage
        '
        Me.mnuShowCloudMessage.Image = My.Resources.Resources.cloud_message
        Me.mnuShowCloudMessage.Name = "mnuShowCloudMessage"
        Me.mnuShowCloudMessage.Size = New System.Drawing.Size(247, 22)
        Me.mnuShowCloudMessage.Text = "Show Cloud Message"
        '
        'mnuSendSMS
        '
        Me.mnuSendSMS.Image = My.Resources.Resources.send_sms
        Me.mnuSendSMS.Name = "mnuSendSMS"
        Me.mnuSendSMS.Size = New System.Drawing.Size(247, 22)
        Me.mnuSendSMS.Text = "Send SMS"
        Me.mnuSendSMS.Visible = False
        '
        'refreshTimer
        '
        Me.refreshTimer.Enabled = True
        '
        'pnlControl
        '
        Me.pnlControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlControl.Controls.Add(Me.lblListInfoText)
        Me.pnlControl.Controls.Add(Me.lvwOccasions)
        Me.pnlControl.Location = New System.Drawing.Point(3, 46)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(1229, 443)
        Me.pnlControl.TabIndex = 38
        '
        'lblListInfoText
        '
        Me.lblListInfoText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblListInfoText.AutoSize = True
        Me.lblListInfoText.BackColor = System.Drawing.SystemColors.Window
        Me.lblListInfoText.Font = New System.Drawing.Font("Trebuchet MS", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListInfoText.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblListInfoText.Location = New System.Drawing.Point(15, 45)
        Me.lblListInfoText.Name = "lblListInfoText"
        Me.lblListInfoText.Size = New System.Drawing.Size(74, 20)
        Me.lblListInfoText.TabIndex = 39
        Me.lblListInfoText.Text = "_infotext"
        Me.lblListInfoText.Visible = False
        '
        'lvwOccasions
        '
        Me.lvwOccasions.AllowColumnReorder = True
        Me.lvwOccasions.AllowDrop = True
        Me.lvwOccasions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwOccasions.ContextMenuStrip = Me.mnuVisitContext
        Me.lvwOccasions.FullRowSelect = True
        Me.lvwOccasions.Location = New System.Drawing.Point(3, 3)
        Me.lvwOccasions.Name = "lvwOccasions"
        Me.lvwOccasions.OwnerDraw = True
        Me.lvwOccasions.Size = New System.Drawing.Size(1226, 440)
        Me.lvwOccasions.TabIndex = 1
        Me.lvwOccasions.UseCompatibleStateImageBehavior = False
        Me.lvwOccasions.View = System.Windows.Forms.View.Details
        '
        'pnlSummary
        '
        Me.pnlSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSummary.Controls.Add(Me.lblTotalVisit)
        Me.pnlSummary.Controls.Add(Me.lblGroupSummary)
        Me.pnlSummary.Location = New System.Drawing.Point(6, 490)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(1226, 29)
        Me.pnlSummary.TabIndex = 53
        '
        'lblTotalVisit
        '
        Me.lblTotalVisit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalVisit.AutoSize = True
        Me.lblTotalVisit.Location = New System.Drawing.Point(892, 7)
        Me.lblTotalVisit.Name = "lblTotalVisit"
        Me.lblTotalVisit.Size = New System.Drawing.Size(282, 13)
        Me.lblTotalVisit.TabIndex = 1
        Me.lblTotalVisit.Text = "Total visit: 5   Total unique: 3    Total duration: 12 h 34 min"
        Me.lblTotalVisit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGroupSummary
        '
        Me.lblGroupSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroupSummary.AutoSize = True
        Me.lblGroupSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupSummary.Location = New System.Drawing.Point(793, 7)
        Me.lblGroupSummary.Name = "lblGroupSummary"
        Me.lblGroupSummary.Size = New System.Drawing.Size(93, 13)
        Me.lblGroupSummary.TabIndex = 0
        Me.lblGroupSummary.Text = "Group summary"
        Me.lblGroupSummary.Visible = False
        '
        'VisitOccasionList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tlsList)
        Me.Name = "VisitOccasionList"
        Me.Size = New System.Drawing.Size(1235, 520)
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.mnuVisitContext.ResumeLayout(False)
        Me.pnlControl.ResumeLayout(False)
        Me.pnlControl.PerformLayout()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbLogOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuVisitContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuVisitView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbViewDetails As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuVisitSearchVisitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitSearchHost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbActivatePrebooked As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuActivatePrebooked As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuVisitSelectFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbOnLunch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLogIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuOnlunch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitSelectFields1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuPrintBadge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbPrintBadge As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbImportVisitor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents refreshTimer As System.Windows.Forms.Timer
    Friend WithEvents tsbExportData As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Protected Friend WithEvents lvwOccasions As VisitOccasionListViewControl
    Friend WithEvents lblListInfoText As System.Windows.Forms.Label
    Friend WithEvents mnuConfirmPrebookedVisitors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbVisitHistory As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuShowCloudMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblTotalVisit As System.Windows.Forms.Label
    Friend WithEvents lblGroupSummary As System.Windows.Forms.Label
    Friend WithEvents mnuSendSMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditVisitorDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnonymization As System.Windows.Forms.ToolStripMenuItem

End Class
