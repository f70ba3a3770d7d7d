<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserFunctionUI
    Inherits SettingsPageBase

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

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserFunctionUI))
        Me.tabUserFunction = New System.Windows.Forms.TabControl
        Me.tbpgUsers = New System.Windows.Forms.TabPage
        Me.lstUserPage = New SolveZo.Manager.App.UserPage
        Me.tbpgLocation = New System.Windows.Forms.TabPage
        Me.lstLocationPage = New SolveZo.Manager.App.LocationPage
        Me.tbpgGroups = New System.Windows.Forms.TabPage
        Me.lstGroupPage = New SolveZo.Manager.App.GroupPage
        Me.hdrTop = New SolveZo.Manager.App.PageHeader
        Me.PanelContainer.SuspendLayout()
        Me.tabUserFunction.SuspendLayout()
        Me.tbpgUsers.SuspendLayout()
        Me.tbpgLocation.SuspendLayout()
        Me.tbpgGroups.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Location = New System.Drawing.Point(610, 720)
        '
        'tabUserFunction
        '
        Me.tabUserFunction.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabUserFunction.Controls.Add(Me.tbpgUsers)
        Me.tabUserFunction.Controls.Add(Me.tbpgLocation)
        Me.tabUserFunction.Controls.Add(Me.tbpgGroups)
        Me.tabUserFunction.Location = New System.Drawing.Point(15, 80)
        Me.tabUserFunction.Name = "tabUserFunction"
        Me.tabUserFunction.SelectedIndex = 0
        Me.tabUserFunction.Size = New System.Drawing.Size(665, 600)
        Me.tabUserFunction.TabIndex = 1
        '
        'tbpgUsers
        '
        Me.tbpgUsers.Controls.Add(Me.lstUserPage)
        Me.tbpgUsers.Location = New System.Drawing.Point(4, 22)
        Me.tbpgUsers.Name = "tbpgUsers"
        Me.tbpgUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpgUsers.Size = New System.Drawing.Size(657, 574)
        Me.tbpgUsers.TabIndex = 0
        Me.tbpgUsers.Text = "Users"
        Me.tbpgUsers.UseVisualStyleBackColor = True
        '
        'lstUserPage
        '
        Me.lstUserPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUserPage.Location = New System.Drawing.Point(2, 2)
        Me.lstUserPage.Name = "lstUserPage"
        Me.lstUserPage.Size = New System.Drawing.Size(653, 570)
        Me.lstUserPage.TabIndex = 0
        '
        'tbpgLocation
        '
        Me.tbpgLocation.Controls.Add(Me.lstLocationPage)
        Me.tbpgLocation.Location = New System.Drawing.Point(4, 22)
        Me.tbpgLocation.Name = "tbpgLocation"
        Me.tbpgLocation.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpgLocation.Size = New System.Drawing.Size(657, 574)
        Me.tbpgLocation.TabIndex = 1
        Me.tbpgLocation.Text = "Location"
        Me.tbpgLocation.UseVisualStyleBackColor = True
        '
        'lstLocationPage
        '
        Me.lstLocationPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLocationPage.Location = New System.Drawing.Point(2, 2)
        Me.lstLocationPage.Name = "lstLocationPage"
        Me.lstLocationPage.Size = New System.Drawing.Size(653, 570)
        Me.lstLocationPage.TabIndex = 0
        '
        'tbpgGroups
        '
        Me.tbpgGroups.Controls.Add(Me.lstGroupPage)
        Me.tbpgGroups.Location = New System.Drawing.Point(4, 22)
        Me.tbpgGroups.Name = "tbpgGroups"
        Me.tbpgGroups.Size = New System.Drawing.Size(657, 574)
        Me.tbpgGroups.TabIndex = 2
        Me.tbpgGroups.Text = "Groups"
        Me.tbpgGroups.UseVisualStyleBackColor = True
        '
        'lstGroupPage
        '
        Me.lstGroupPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstGroupPage.Location = New System.Drawing.Point(2, 2)
        Me.lstGroupPage.Name = "lstGroupPage"
        Me.lstGroupPage.Size = New System.Drawing.Size(653, 570)
        Me.lstGroupPage.TabIndex = 0
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.Black
        Me.hdrTop.InfoHeaderText = "User Function"
        Me.hdrTop.InfoImage = CType(resources.GetObject("hdrTop.InfoImage"), System.Drawing.Image)
        Me.hdrTop.InfoImageBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Manage users, locations and scope in this function"
        Me.hdrTop.LineColor = System.Drawing.Color.DarkGray
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(700, 65)
        Me.hdrTop.TabIndex = 17
        Me.hdrTop.TabStop = False
        '
        'UserFunctionUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.tabUserFunction)
        Me.Name = "UserFunctionUI"
        Me.Size = New System.Drawing.Size(700, 700)
        Me.Controls.SetChildIndex(Me.tabUserFunction, 0)
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.PanelContainer.ResumeLayout(False)
        Me.tabUserFunction.ResumeLayout(False)
        Me.tbpgUsers.ResumeLayout(False)
        Me.tbpgLocation.ResumeLayout(False)
        Me.tbpgGroups.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabUserFunction As System.Windows.Forms.TabControl
    Friend WithEvents tbpgUsers As System.Windows.Forms.TabPage
    Friend WithEvents tbpgLocation As System.Windows.Forms.TabPage
    Friend WithEvents tbpgGroups As System.Windows.Forms.TabPage
    Friend WithEvents hdrTop As PageHeader
    Friend WithEvents lstUserPage As UserPage
    Friend WithEvents lstLocationPage As LocationPage
    Friend WithEvents lstGroupPage As GroupPage
End Class
