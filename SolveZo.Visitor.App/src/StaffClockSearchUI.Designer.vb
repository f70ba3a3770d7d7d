<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffClockSearchUI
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
        Me.components = New System.ComponentModel.Container()
        Me.lblPressNameToSignIn = New System.Windows.Forms.Label()
        Me.tmrTime = New System.Windows.Forms.Timer(Me.components)
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlAlphabeticSearch = New System.Windows.Forms.Panel()
        Me.lvwHosts = New System.Windows.Forms.ListView()
        Me.colHostName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pnlNavigateBack = New System.Windows.Forms.Panel()
        Me.lnkNavigateBack = New System.Windows.Forms.LinkLabel()
        Me.pbNavigateBack = New System.Windows.Forms.PictureBox()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.lblSearchWaterMark = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.pnlContainer.SuspendLayout()
        Me.pnlNavigateBack.SuspendLayout()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPressNameToSignIn
        '
        Me.lblPressNameToSignIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPressNameToSignIn.BackColor = System.Drawing.Color.Transparent
        Me.lblPressNameToSignIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressNameToSignIn.ForeColor = System.Drawing.Color.Gray
        Me.lblPressNameToSignIn.Location = New System.Drawing.Point(3, 0)
        Me.lblPressNameToSignIn.Name = "lblPressNameToSignIn"
        Me.lblPressNameToSignIn.Size = New System.Drawing.Size(596, 32)
        Me.lblPressNameToSignIn.TabIndex = 20
        Me.lblPressNameToSignIn.Text = "Press name to sign in"
        Me.lblPressNameToSignIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrTime
        '
        Me.tmrTime.Enabled = True
        Me.tmrTime.Interval = 1000
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.BackgroundImage = My.Resources.Resources.Staff_list_view_box
        Me.pnlContainer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlContainer.Controls.Add(Me.pnlAlphabeticSearch)
        Me.pnlContainer.Controls.Add(Me.lvwHosts)
        Me.pnlContainer.Controls.Add(Me.pnlNavigateBack)
        Me.pnlContainer.Controls.Add(Me.pbNavigateBack)
        Me.pnlContainer.Controls.Add(Me.lblDateTime)
        Me.pnlContainer.Controls.Add(Me.pnlSearch)
        Me.pnlContainer.Location = New System.Drawing.Point(0, 38)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(600, 512)
        Me.pnlContainer.TabIndex = 22
        '
        'pnlAlphabeticSearch
        '
        Me.pnlAlphabeticSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAlphabeticSearch.BackColor = System.Drawing.Color.White
        Me.pnlAlphabeticSearch.Location = New System.Drawing.Point(568, 91)
        Me.pnlAlphabeticSearch.Name = "pnlAlphabeticSearch"
        Me.pnlAlphabeticSearch.Size = New System.Drawing.Size(22, 415)
        Me.pnlAlphabeticSearch.TabIndex = 40
        '
        'lvwHosts
        '
        Me.lvwHosts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwHosts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwHosts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colHostName})
        Me.lvwHosts.FullRowSelect = True
        Me.lvwHosts.GridLines = True
        Me.lvwHosts.Location = New System.Drawing.Point(15, 90)
        Me.lvwHosts.Name = "lvwHosts"
        Me.lvwHosts.Size = New System.Drawing.Size(575, 415)
        Me.lvwHosts.TabIndex = 48
        Me.lvwHosts.UseCompatibleStateImageBehavior = False
        Me.lvwHosts.View = System.Windows.Forms.View.Details
        '
        'colHostName
        '
        Me.colHostName.Text = "Namn"
        Me.colHostName.Width = 500
        '
        'pnlNavigateBack
        '
        Me.pnlNavigateBack.AutoSize = True
        Me.pnlNavigateBack.Controls.Add(Me.lnkNavigateBack)
        Me.pnlNavigateBack.Location = New System.Drawing.Point(546, 49)
        Me.pnlNavigateBack.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlNavigateBack.Name = "pnlNavigateBack"
        Me.pnlNavigateBack.Size = New System.Drawing.Size(47, 40)
        Me.pnlNavigateBack.TabIndex = 45
        '
        'lnkNavigateBack
        '
        Me.lnkNavigateBack.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkNavigateBack.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkNavigateBack.AutoSize = True
        Me.lnkNavigateBack.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkNavigateBack.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkNavigateBack.LinkColor = System.Drawing.Color.Black
        Me.lnkNavigateBack.Location = New System.Drawing.Point(-1, 11)
        Me.lnkNavigateBack.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkNavigateBack.Name = "lnkNavigateBack"
        Me.lnkNavigateBack.Size = New System.Drawing.Size(48, 19)
        Me.lnkNavigateBack.TabIndex = 45
        Me.lnkNavigateBack.TabStop = True
        Me.lnkNavigateBack.Text = "Back"
        '
        'pbNavigateBack
        '
        Me.pbNavigateBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbNavigateBack.Image = My.Resources.Resources.backarrow_black
        Me.pbNavigateBack.Location = New System.Drawing.Point(534, 49)
        Me.pbNavigateBack.Name = "pbNavigateBack"
        Me.pbNavigateBack.Size = New System.Drawing.Size(11, 39)
        Me.pbNavigateBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbNavigateBack.TabIndex = 43
        Me.pbNavigateBack.TabStop = False
        Me.pbNavigateBack.Visible = False
        '
        'lblDateTime
        '
        Me.lblDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.ForeColor = System.Drawing.Color.Gray
        Me.lblDateTime.Location = New System.Drawing.Point(13, 6)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(575, 40)
        Me.lblDateTime.TabIndex = 36
        Me.lblDateTime.Text = "22 Oct 2016 12:45 AM"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSearch
        '
        Me.pnlSearch.BackgroundImage = My.Resources.Resources.search_bar_500x40
        Me.pnlSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlSearch.Controls.Add(Me.lblSearchWaterMark)
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Location = New System.Drawing.Point(25, 49)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(420, 35)
        Me.pnlSearch.TabIndex = 39
        '
        'lblSearchWaterMark
        '
        Me.lblSearchWaterMark.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSearchWaterMark.AutoSize = True
        Me.lblSearchWaterMark.BackColor = System.Drawing.Color.White
        Me.lblSearchWaterMark.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchWaterMark.ForeColor = System.Drawing.Color.Silver
        Me.lblSearchWaterMark.Location = New System.Drawing.Point(35, 9)
        Me.lblSearchWaterMark.Name = "lblSearchWaterMark"
        Me.lblSearchWaterMark.Size = New System.Drawing.Size(53, 16)
        Me.lblSearchWaterMark.TabIndex = 2
        Me.lblSearchWaterMark.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.White
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(35, 6)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(360, 22)
        Me.txtSearch.TabIndex = 0
        '
        'StaffClockSearchUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.lblPressNameToSignIn)
        Me.Name = "StaffClockSearchUI"
        Me.Size = New System.Drawing.Size(600, 550)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        Me.pnlNavigateBack.ResumeLayout(False)
        Me.pnlNavigateBack.PerformLayout()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPressNameToSignIn As System.Windows.Forms.Label
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lblSearchWaterMark As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents pnlAlphabeticSearch As System.Windows.Forms.Panel
    Friend WithEvents tmrTime As System.Windows.Forms.Timer
    Friend WithEvents pbNavigateBack As System.Windows.Forms.PictureBox
    Friend WithEvents pnlNavigateBack As System.Windows.Forms.Panel
    Friend WithEvents lnkNavigateBack As System.Windows.Forms.LinkLabel
    Friend WithEvents lvwHosts As System.Windows.Forms.ListView
    Friend WithEvents colHostName As System.Windows.Forms.ColumnHeader
End Class
