<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HostListUI
    Inherits SolveZo.Manager.App.PageBase

    'Component overrides dispose to clean up the component list.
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
        Me.lvwHosts = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colDepartment = New System.Windows.Forms.ColumnHeader
        Me.colLocation = New System.Windows.Forms.ColumnHeader
        Me.colPhone = New System.Windows.Forms.ColumnHeader
        Me.colEmail = New System.Windows.Forms.ColumnHeader
        Me.colCompany = New System.Windows.Forms.ColumnHeader
        Me.colCellPhone = New System.Windows.Forms.ColumnHeader
        Me.colActive = New System.Windows.Forms.ColumnHeader
        Me.colRFIDNumber = New System.Windows.Forms.ColumnHeader
        Me.colIDNumber = New System.Windows.Forms.ColumnHeader
        Me.colPostcode = New System.Windows.Forms.ColumnHeader
        Me.colAddress = New System.Windows.Forms.ColumnHeader
        Me.colCity = New System.Windows.Forms.ColumnHeader
        Me.colCountry = New System.Windows.Forms.ColumnHeader
        Me.colUserId = New System.Windows.Forms.ColumnHeader
        Me.colCarRegistrationNo = New System.Windows.Forms.ColumnHeader
        Me.mnuHostContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMergeHosts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActiveHost = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInactiveHost = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkShowUnactiveHosts = New System.Windows.Forms.CheckBox
        Me.tlsList = New System.Windows.Forms.ToolStrip
        Me.tsbNew = New System.Windows.Forms.ToolStripButton
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbAddList = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsbImportFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbImportAD = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbImport = New System.Windows.Forms.ToolStripButton
        Me.tsbExport = New System.Windows.Forms.ToolStripButton
        Me.tsbActiveHost = New System.Windows.Forms.ToolStripButton
        Me.tsbInactiveHost = New System.Windows.Forms.ToolStripButton
        Me.lnkLoginScreen = New System.Windows.Forms.LinkLabel
        Me.pnlSummary = New System.Windows.Forms.Panel
        Me.lblRecordCount = New System.Windows.Forms.Label
        Me.hdrTop = New SolveZo.Manager.App.PageHeader
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.PicBoxSearch = New System.Windows.Forms.PictureBox
        Me.refreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.mnuHostContext.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tlsList.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        CType(Me.PicBoxSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvwHosts
        '
        Me.lvwHosts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwHosts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colDepartment, Me.colLocation, Me.colPhone, Me.colEmail, Me.colCompany, Me.colCellPhone, Me.colActive, Me.colIDNumber, Me.colRFIDNumber, Me.colPostcode, Me.colAddress, Me.colCity, Me.colCountry, Me.colUserId, Me.colCarRegistrationNo})
        Me.lvwHosts.ContextMenuStrip = Me.mnuHostContext
        Me.lvwHosts.FullRowSelect = True
        Me.lvwHosts.GridLines = True
        Me.lvwHosts.HideSelection = False
        Me.lvwHosts.Location = New System.Drawing.Point(0, 55)
        Me.lvwHosts.Name = "lvwHosts"
        Me.lvwHosts.Size = New System.Drawing.Size(846, 526)
        Me.lvwHosts.TabIndex = 6
        Me.lvwHosts.UseCompatibleStateImageBehavior = False
        Me.lvwHosts.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Namn"
        Me.colName.Width = 200
        '
        'colDepartment
        '
        Me.colDepartment.Text = "Avdelning"
        Me.colDepartment.Width = 115
        '
        'colLocation
        '
        Me.colLocation.Text = "Placering"
        Me.colLocation.Width = 122
        '
        'colPhone
        '
        Me.colPhone.Text = "Telefonnummer"
        Me.colPhone.Width = 102
        '
        'colEmail
        '
        Me.colEmail.Text = "Email"
        Me.colEmail.Width = 184
        '
        'colCompany
        '
        Me.colCompany.Text = "Företag"
        Me.colCompany.Width = 145
        '
        'colCellPhone
        '
        Me.colCellPhone.Text = "Mobilnummer"
        Me.colCellPhone.Width = 102
        '
        'colActive
        '
        Me.colActive.Text = "Is Active"
        '
        'colRFIDNumber
        '
        Me.colRFIDNumber.DisplayIndex = 8
        Me.colRFIDNumber.Text = "RFID Number"
        Me.colRFIDNumber.Width = 100
        '
        'colIDNumber
        '
        Me.colIDNumber.DisplayIndex = 9
        Me.colIDNumber.Text = "ID Number"
        Me.colIDNumber.Width = 100
        '
        'colPostcode
        '
        Me.colPostcode.Text = "Postcode"
        Me.colPostcode.Width = 100
        '
        'colAddress
        '
        Me.colAddress.Text = "Address"
        '
        'colCity
        '
        Me.colCity.Text = "City"
        Me.colCity.Width = 100
        '
        'colCountry
        '
        Me.colCountry.Text = "Country"
        Me.colCountry.Width = 100
        '
        'colUserId
        '
        Me.colUserId.Text = "UserId"
        Me.colUserId.Width = 100
        '
        'colCarRegistrationNo
        '
        Me.colCarRegistrationNo.Text = "CarRegistrationNo"
        Me.colCarRegistrationNo.Width = 100
        '
        'mnuHostContext
        '
        Me.mnuHostContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMergeHosts, Me.mnuNew, Me.mnuEdit, Me.mnuDelete, Me.mnuImportList, Me.mnuExportList, Me.mnuActiveHost, Me.mnuInactiveHost})
        Me.mnuHostContext.Name = "mnuVisitContext"
        Me.mnuHostContext.Size = New System.Drawing.Size(150, 180)
        '
        'mnuMergeHosts
        '
        Me.mnuMergeHosts.Image = Global.SolveZo.Manager.App.My.Resources.Resources.user_ok_16
        Me.mnuMergeHosts.Name = "mnuMergeHosts"
        Me.mnuMergeHosts.Size = New System.Drawing.Size(149, 22)
        Me.mnuMergeHosts.Text = "Merge Visitors"
        '
        'mnuNew
        '
        Me.mnuNew.Image = Global.SolveZo.Manager.App.My.Resources.Resources.user_add_16
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(149, 22)
        Me.mnuNew.Text = "New"
        '
        'mnuEdit
        '
        Me.mnuEdit.Image = Global.SolveZo.Manager.App.My.Resources.Resources.user_info_16
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(149, 22)
        Me.mnuEdit.Text = "Edit"
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = Global.SolveZo.Manager.App.My.Resources.Resources.user_remove_16
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(149, 22)
        Me.mnuDelete.Text = "Delete"
        '
        'mnuImportList
        '
        Me.mnuImportList.Image = Global.SolveZo.Manager.App.My.Resources.Resources.icon_imporlist
        Me.mnuImportList.Name = "mnuImportList"
        Me.mnuImportList.Size = New System.Drawing.Size(149, 22)
        Me.mnuImportList.Text = "Import list"
        '
        'mnuExportList
        '
        Me.mnuExportList.Image = Global.SolveZo.Manager.App.My.Resources.Resources.icon_exportlist
        Me.mnuExportList.Name = "mnuExportList"
        Me.mnuExportList.Size = New System.Drawing.Size(149, 22)
        Me.mnuExportList.Text = "Export list"
        '
        'mnuActiveHost
        '
        Me.mnuActiveHost.Image = Global.SolveZo.Manager.App.My.Resources.Resources.user_add_16
        Me.mnuActiveHost.Name = "mnuActiveHost"
        Me.mnuActiveHost.Size = New System.Drawing.Size(149, 22)
        Me.mnuActiveHost.Text = "Active Host"
        '
        'mnuInactiveHost
        '
        Me.mnuInactiveHost.Image = Global.SolveZo.Manager.App.My.Resources.Resources.user_remove_16
        Me.mnuInactiveHost.Name = "mnuInactiveHost"
        Me.mnuInactiveHost.Size = New System.Drawing.Size(149, 22)
        Me.mnuInactiveHost.Text = "Inactive Host"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkShowUnactiveHosts)
        Me.Panel1.Controls.Add(Me.lvwHosts)
        Me.Panel1.Controls.Add(Me.tlsList)
        Me.Panel1.Controls.Add(Me.lnkLoginScreen)
        Me.Panel1.Controls.Add(Me.pnlSummary)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 10, 4, 4)
        Me.Panel1.Size = New System.Drawing.Size(850, 615)
        Me.Panel1.TabIndex = 7
        '
        'chkShowUnactiveHosts
        '
        Me.chkShowUnactiveHosts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowUnactiveHosts.AutoSize = True
        Me.chkShowUnactiveHosts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowUnactiveHosts.Location = New System.Drawing.Point(713, 32)
        Me.chkShowUnactiveHosts.Name = "chkShowUnactiveHosts"
        Me.chkShowUnactiveHosts.Size = New System.Drawing.Size(129, 17)
        Me.chkShowUnactiveHosts.TabIndex = 39
        Me.chkShowUnactiveHosts.Text = "Show Unactive Hosts"
        Me.chkShowUnactiveHosts.UseVisualStyleBackColor = True
        '
        'tlsList
        '
        Me.tlsList.AutoSize = False
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNew, Me.tsbEdit, Me.tsbDelete, Me.ToolStripSeparator1, Me.tsbAddList, Me.tsbImport, Me.tsbExport, Me.tsbActiveHost, Me.tsbInactiveHost})
        Me.tlsList.Location = New System.Drawing.Point(0, 30)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(846, 25)
        Me.tlsList.TabIndex = 37
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbNew
        '
        Me.tsbNew.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_add_16
        Me.tsbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNew.Name = "tsbNew"
        Me.tsbNew.Size = New System.Drawing.Size(85, 22)
        Me.tsbNew.Text = "Lägg till ny"
        '
        'tsbEdit
        '
        Me.tsbEdit.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_info_16
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(73, 22)
        Me.tsbEdit.Text = "Redigera"
        '
        'tsbDelete
        '
        Me.tsbDelete.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_remove_16
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(63, 22)
        Me.tsbDelete.Text = "Ta bort"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbAddList
        '
        Me.tsbAddList.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbImportFile, Me.tsbImportAD})
        Me.tsbAddList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddList.Name = "tsbAddList"
        Me.tsbAddList.Size = New System.Drawing.Size(86, 22)
        Me.tsbAddList.Text = "Lägg till lista"
        Me.tsbAddList.Visible = False
        '
        'tsbImportFile
        '
        Me.tsbImportFile.Name = "tsbImportFile"
        Me.tsbImportFile.Size = New System.Drawing.Size(239, 22)
        Me.tsbImportFile.Text = "Läs in textfil"
        '
        'tsbImportAD
        '
        Me.tsbImportAD.Name = "tsbImportAD"
        Me.tsbImportAD.Size = New System.Drawing.Size(239, 22)
        Me.tsbImportAD.Text = "Läs in lista från Active Directory"
        '
        'tsbImport
        '
        Me.tsbImport.Image = Global.SolveZo.Manager.App.My.Resources.Resources.icon_imporlist
        Me.tsbImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImport.Name = "tsbImport"
        Me.tsbImport.Size = New System.Drawing.Size(103, 22)
        Me.tsbImport.Text = "Importera lista"
        '
        'tsbExport
        '
        Me.tsbExport.Image = Global.SolveZo.Manager.App.My.Resources.Resources.icon_exportlist
        Me.tsbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExport.Name = "tsbExport"
        Me.tsbExport.Size = New System.Drawing.Size(79, 22)
        Me.tsbExport.Text = "Export list"
        '
        'tsbActiveHost
        '
        Me.tsbActiveHost.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_add_16
        Me.tsbActiveHost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbActiveHost.Name = "tsbActiveHost"
        Me.tsbActiveHost.Size = New System.Drawing.Size(80, 22)
        Me.tsbActiveHost.Text = "Aktiv värd"
        '
        'tsbInactiveHost
        '
        Me.tsbInactiveHost.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_remove_16
        Me.tsbInactiveHost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInactiveHost.Name = "tsbInactiveHost"
        Me.tsbInactiveHost.Size = New System.Drawing.Size(88, 22)
        Me.tsbInactiveHost.Text = "Inaktiv värd"
        '
        'lnkLoginScreen
        '
        Me.lnkLoginScreen.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkLoginScreen.Dock = System.Windows.Forms.DockStyle.Top
        Me.lnkLoginScreen.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkLoginScreen.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLoginScreen.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkLoginScreen.Location = New System.Drawing.Point(0, 10)
        Me.lnkLoginScreen.Name = "lnkLoginScreen"
        Me.lnkLoginScreen.Size = New System.Drawing.Size(846, 20)
        Me.lnkLoginScreen.TabIndex = 22
        Me.lnkLoginScreen.TabStop = True
        Me.lnkLoginScreen.Text = "Redigera hantering av värdar för inloggningsskärm"
        Me.lnkLoginScreen.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lnkLoginScreen.UseCompatibleTextRendering = True
        '
        'pnlSummary
        '
        Me.pnlSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSummary.Controls.Add(Me.lblRecordCount)
        Me.pnlSummary.Location = New System.Drawing.Point(0, 582)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(846, 29)
        Me.pnlSummary.TabIndex = 54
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
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Värdar"
        Me.hdrTop.InfoImage = Global.SolveZo.Manager.App.My.Resources.Resources.admin_32
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Lägg till/ta bort tillgängliga värdar (anställda)"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(850, 65)
        Me.hdrTop.TabIndex = 5
        Me.hdrTop.TabStop = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Location = New System.Drawing.Point(636, 35)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(170, 20)
        Me.txtSearch.TabIndex = 53
        '
        'PicBoxSearch
        '
        Me.PicBoxSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicBoxSearch.BackColor = System.Drawing.SystemColors.Control
        Me.PicBoxSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBoxSearch.Image = Global.SolveZo.Manager.App.My.Resources.Resources.search_20
        Me.PicBoxSearch.Location = New System.Drawing.Point(805, 35)
        Me.PicBoxSearch.Name = "PicBoxSearch"
        Me.PicBoxSearch.Size = New System.Drawing.Size(24, 20)
        Me.PicBoxSearch.TabIndex = 54
        Me.PicBoxSearch.TabStop = False
        '
        'refreshTimer
        '
        Me.refreshTimer.Enabled = True
        '
        'HostListUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.PicBoxSearch)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.hdrTop)
        Me.Name = "HostListUI"
        Me.mnuHostContext.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        CType(Me.PicBoxSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents lvwHosts As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDepartment As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsbAddList As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbImportFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbImportAD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents lnkLoginScreen As System.Windows.Forms.LinkLabel
    Friend WithEvents colCompany As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCellPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents PicBoxSearch As System.Windows.Forms.PictureBox
    Friend WithEvents refreshTimer As System.Windows.Forms.Timer
    Friend WithEvents tsbExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkShowUnactiveHosts As System.Windows.Forms.CheckBox
    Friend WithEvents colActive As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIDNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRFIDNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents mnuHostContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMergeHosts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuActiveHost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInactiveHost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbActiveHost As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbInactiveHost As System.Windows.Forms.ToolStripButton
    Friend WithEvents colPostcode As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCity As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCountry As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUserId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCarRegistrationNo As System.Windows.Forms.ColumnHeader
End Class
