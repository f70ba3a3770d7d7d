<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserPage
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
        Me.btnAddMany = New System.Windows.Forms.Button
        Me.btnResetPassword = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lvwUsers = New System.Windows.Forms.ListView
        Me.colUsername = New System.Windows.Forms.ColumnHeader
        Me.colDisplayName = New System.Windows.Forms.ColumnHeader
        Me.colStandardLocation = New System.Windows.Forms.ColumnHeader
        Me.colUserGroup = New System.Windows.Forms.ColumnHeader
        Me.colEmail = New System.Windows.Forms.ColumnHeader
        Me.cmsPageAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAddMany = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRemoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResetPassword = New System.Windows.Forms.ToolStripMenuItem
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.btnRemoveAll = New System.Windows.Forms.Button
        Me.pnlSummary = New System.Windows.Forms.Panel
        Me.lblRecordCount = New System.Windows.Forms.Label
        Me.btnViewUserLog = New System.Windows.Forms.Button
        Me.tsmViewUserLog = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsPageAction.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAddMany
        '
        Me.btnAddMany.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddMany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddMany.Location = New System.Drawing.Point(575, 50)
        Me.btnAddMany.Name = "btnAddMany"
        Me.btnAddMany.Size = New System.Drawing.Size(120, 24)
        Me.btnAddMany.TabIndex = 15
        Me.btnAddMany.Text = "Add many..."
        '
        'btnResetPassword
        '
        Me.btnResetPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetPassword.Enabled = False
        Me.btnResetPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnResetPassword.Location = New System.Drawing.Point(575, 170)
        Me.btnResetPassword.Name = "btnResetPassword"
        Me.btnResetPassword.Size = New System.Drawing.Size(120, 24)
        Me.btnResetPassword.TabIndex = 18
        Me.btnResetPassword.Text = "Reset password"
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Location = New System.Drawing.Point(575, 80)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(120, 24)
        Me.btnEdit.TabIndex = 16
        Me.btnEdit.Text = "Edit..."
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Enabled = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(575, 110)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(120, 24)
        Me.btnRemove.TabIndex = 17
        Me.btnRemove.Text = "Remove"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(575, 20)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(120, 24)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = "Add..."
        '
        'lvwUsers
        '
        Me.lvwUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUsername, Me.colDisplayName, Me.colStandardLocation, Me.colUserGroup, Me.colEmail})
        Me.lvwUsers.ContextMenuStrip = Me.cmsPageAction
        Me.lvwUsers.FullRowSelect = True
        Me.lvwUsers.Location = New System.Drawing.Point(7, 20)
        Me.lvwUsers.Name = "lvwUsers"
        Me.lvwUsers.Size = New System.Drawing.Size(550, 452)
        Me.lvwUsers.TabIndex = 13
        Me.lvwUsers.UseCompatibleStateImageBehavior = False
        Me.lvwUsers.View = System.Windows.Forms.View.Details
        '
        'colUsername
        '
        Me.colUsername.Text = "User name"
        Me.colUsername.Width = 250
        '
        'colDisplayName
        '
        Me.colDisplayName.Text = "Display name"
        Me.colDisplayName.Width = 250
        '
        'colStandardLocation
        '
        Me.colStandardLocation.Text = "Standard Location"
        '
        'colUserGroup
        '
        Me.colUserGroup.Text = "User group"
        '
        'colEmail
        '
        Me.colEmail.Text = "Email"
        '
        'cmsPageAction
        '
        Me.cmsPageAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAdd, Me.tsmAddMany, Me.tsmEdit, Me.tsmRemove, Me.tsmRemoveAll, Me.tsmResetPassword, Me.tsmViewUserLog})
        Me.cmsPageAction.Name = "ContextMenuStrip1"
        Me.cmsPageAction.Size = New System.Drawing.Size(156, 180)
        '
        'tsmAdd
        '
        Me.tsmAdd.Name = "tsmAdd"
        Me.tsmAdd.Size = New System.Drawing.Size(155, 22)
        Me.tsmAdd.Text = "Add"
        '
        'tsmAddMany
        '
        Me.tsmAddMany.Name = "tsmAddMany"
        Me.tsmAddMany.Size = New System.Drawing.Size(155, 22)
        Me.tsmAddMany.Text = "Add Many"
        '
        'tsmEdit
        '
        Me.tsmEdit.Enabled = False
        Me.tsmEdit.Name = "tsmEdit"
        Me.tsmEdit.Size = New System.Drawing.Size(155, 22)
        Me.tsmEdit.Text = "Edit"
        '
        'tsmRemove
        '
        Me.tsmRemove.Enabled = False
        Me.tsmRemove.Name = "tsmRemove"
        Me.tsmRemove.Size = New System.Drawing.Size(155, 22)
        Me.tsmRemove.Text = "Remove"
        '
        'tsmRemoveAll
        '
        Me.tsmRemoveAll.Enabled = False
        Me.tsmRemoveAll.Name = "tsmRemoveAll"
        Me.tsmRemoveAll.Size = New System.Drawing.Size(155, 22)
        Me.tsmRemoveAll.Text = "Remove All"
        '
        'tsmResetPassword
        '
        Me.tsmResetPassword.Enabled = False
        Me.tsmResetPassword.Name = "tsmResetPassword"
        Me.tsmResetPassword.Size = New System.Drawing.Size(155, 22)
        Me.tsmResetPassword.Text = "Reset Password"
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.Location = New System.Drawing.Point(5, 5)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(117, 13)
        Me.lblAvailable.TabIndex = 19
        Me.lblAvailable.Text = "System users available:"
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveAll.Enabled = False
        Me.btnRemoveAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemoveAll.Location = New System.Drawing.Point(575, 140)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(120, 24)
        Me.btnRemoveAll.TabIndex = 20
        Me.btnRemoveAll.Text = "Remove All"
        '
        'pnlSummary
        '
        Me.pnlSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSummary.Controls.Add(Me.lblRecordCount)
        Me.pnlSummary.Location = New System.Drawing.Point(7, 471)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(550, 29)
        Me.pnlSummary.TabIndex = 55
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordCount.Location = New System.Drawing.Point(3, 6)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(113, 16)
        Me.lblRecordCount.TabIndex = 1
        Me.lblRecordCount.Text = "Record Count : 0"
        Me.lblRecordCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnViewUserLog
        '
        Me.btnViewUserLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewUserLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnViewUserLog.Location = New System.Drawing.Point(575, 200)
        Me.btnViewUserLog.Name = "btnViewUserLog"
        Me.btnViewUserLog.Size = New System.Drawing.Size(120, 24)
        Me.btnViewUserLog.TabIndex = 56
        Me.btnViewUserLog.Text = "User Log"
        '
        'tsmViewUserLog
        '
        Me.tsmViewUserLog.Name = "tsmViewUserLog"
        Me.tsmViewUserLog.Size = New System.Drawing.Size(155, 22)
        Me.tsmViewUserLog.Text = "User Log"
        '
        'UserPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnViewUserLog)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.btnRemoveAll)
        Me.Controls.Add(Me.btnAddMany)
        Me.Controls.Add(Me.btnResetPassword)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lvwUsers)
        Me.Controls.Add(Me.lblAvailable)
        Me.Name = "UserPage"
        Me.Size = New System.Drawing.Size(700, 500)
        Me.cmsPageAction.ResumeLayout(False)
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAddMany As System.Windows.Forms.Button
    Friend WithEvents btnResetPassword As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lvwUsers As System.Windows.Forms.ListView
    Friend WithEvents colUsername As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDisplayName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents cmsPageAction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAddMany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResetPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents tsmRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colStandardLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUserGroup As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents btnViewUserLog As System.Windows.Forms.Button
    Friend WithEvents tsmViewUserLog As System.Windows.Forms.ToolStripMenuItem
End Class
