<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserListControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserListControl))
        Me.lblGrant = New System.Windows.Forms.Label
        Me.trvUsers = New System.Windows.Forms.TreeView
        Me.ilsTreeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.lblUser = New System.Windows.Forms.Label
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.lblMoreRights = New System.Windows.Forms.Label
        Me.picInfo = New System.Windows.Forms.PictureBox
        Me.cmsControlAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSelectNone = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsControlAction.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblGrant
        '
        Me.lblGrant.BackColor = System.Drawing.SystemColors.Window
        Me.lblGrant.Location = New System.Drawing.Point(27, 61)
        Me.lblGrant.Name = "lblGrant"
        Me.lblGrant.Size = New System.Drawing.Size(331, 64)
        Me.lblGrant.TabIndex = 12
        Me.lblGrant.Text = "Granting commands to users and groups can only be done when the administration co" & _
            "nsole is shown from inside the program"
        Me.lblGrant.Visible = False
        '
        'trvUsers
        '
        Me.trvUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvUsers.CheckBoxes = True
        Me.trvUsers.ContextMenuStrip = Me.cmsControlAction
        Me.trvUsers.ImageIndex = 0
        Me.trvUsers.ImageList = Me.ilsTreeIcons
        Me.trvUsers.Location = New System.Drawing.Point(3, 21)
        Me.trvUsers.Name = "trvUsers"
        Me.trvUsers.SelectedImageIndex = 0
        Me.trvUsers.Size = New System.Drawing.Size(387, 191)
        Me.trvUsers.TabIndex = 11
        '
        'ilsTreeIcons
        '
        Me.ilsTreeIcons.ImageStream = CType(resources.GetObject("ilsTreeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilsTreeIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilsTreeIcons.Images.SetKeyName(0, "")
        Me.ilsTreeIcons.Images.SetKeyName(1, "")
        Me.ilsTreeIcons.Images.SetKeyName(2, "")
        Me.ilsTreeIcons.Images.SetKeyName(3, "")
        Me.ilsTreeIcons.Images.SetKeyName(4, "closed_folder_small_16x256.ico")
        Me.ilsTreeIcons.Images.SetKeyName(5, "open_folder_small_16x256.ico")
        Me.ilsTreeIcons.Images.SetKeyName(6, "user.ico")
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(3, 5)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(75, 13)
        Me.lblUser.TabIndex = 10
        Me.lblUser.Text = "Allowed users:"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelectAll.Location = New System.Drawing.Point(3, 218)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(168, 24)
        Me.btnSelectAll.TabIndex = 13
        Me.btnSelectAll.Text = "Select all"
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelectNone.Location = New System.Drawing.Point(222, 218)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(168, 24)
        Me.btnSelectNone.TabIndex = 14
        Me.btnSelectNone.Text = "Select none"
        '
        'lblMoreRights
        '
        Me.lblMoreRights.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMoreRights.AutoSize = True
        Me.lblMoreRights.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoreRights.Location = New System.Drawing.Point(25, 251)
        Me.lblMoreRights.Name = "lblMoreRights"
        Me.lblMoreRights.Size = New System.Drawing.Size(71, 13)
        Me.lblMoreRights.TabIndex = 15
        Me.lblMoreRights.Text = "lblMoreRights"
        Me.lblMoreRights.Visible = False
        '
        'picInfo
        '
        Me.picInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picInfo.Image = CType(resources.GetObject("picInfo.Image"), System.Drawing.Image)
        Me.picInfo.Location = New System.Drawing.Point(3, 248)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(16, 16)
        Me.picInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picInfo.TabIndex = 22
        Me.picInfo.TabStop = False
        Me.picInfo.Visible = False
        '
        'cmsControlAction
        '
        Me.cmsControlAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSelectAll, Me.tsmSelectNone})
        Me.cmsControlAction.Name = "ContextMenuStrip1"
        Me.cmsControlAction.Size = New System.Drawing.Size(153, 70)
        '
        'tsmSelectAll
        '
        Me.tsmSelectAll.Name = "tsmSelectAll"
        Me.tsmSelectAll.Size = New System.Drawing.Size(152, 22)
        Me.tsmSelectAll.Text = "Select all"
        '
        'tsmSelectNone
        '
        Me.tsmSelectNone.Name = "tsmSelectNone"
        Me.tsmSelectNone.Size = New System.Drawing.Size(152, 22)
        Me.tsmSelectNone.Text = "Select none"
        '
        'UserListControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.picInfo)
        Me.Controls.Add(Me.lblMoreRights)
        Me.Controls.Add(Me.lblGrant)
        Me.Controls.Add(Me.trvUsers)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnSelectNone)
        Me.Name = "UserListControl"
        Me.Size = New System.Drawing.Size(393, 272)
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsControlAction.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGrant As System.Windows.Forms.Label
    Friend WithEvents trvUsers As System.Windows.Forms.TreeView
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectNone As System.Windows.Forms.Button
    Friend WithEvents lblMoreRights As System.Windows.Forms.Label
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents cmsControlAction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ilsTreeIcons As System.Windows.Forms.ImageList
End Class
