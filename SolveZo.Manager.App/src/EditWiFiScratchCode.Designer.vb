<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditWiFiScratchCode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditWiFiScratchCode))
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.lvwScratchCode = New System.Windows.Forms.ListView()
        Me.colScratchCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colCompany = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colIsUsed = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLocation = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLoggedIn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlsList = New System.Windows.Forms.ToolStrip()
        Me.tsbImport = New System.Windows.Forms.ToolStripButton()
        Me.tsbExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tssSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.tslSearch = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbMangeNotUsedScratchCode = New System.Windows.Forms.ToolStripButton()
        Me.chkUseDayCode = New System.Windows.Forms.CheckBox()
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnClearHostory = New System.Windows.Forms.Button()
        Me.tlsList.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(12, 12)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(336, 34)
        Me.lblInfoTextHeader.TabIndex = 40
        Me.lblInfoTextHeader.Text = "Scratch Code Log"
        '
        'lvwScratchCode
        '
        Me.lvwScratchCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwScratchCode.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colScratchCode, Me.colName, Me.colCompany, Me.colDate, Me.colTime, Me.colIsUsed, Me.colLocation, Me.colLoggedIn})
        Me.lvwScratchCode.FullRowSelect = True
        Me.lvwScratchCode.GridLines = True
        Me.lvwScratchCode.Location = New System.Drawing.Point(3, 92)
        Me.lvwScratchCode.Name = "lvwScratchCode"
        Me.lvwScratchCode.Size = New System.Drawing.Size(882, 440)
        Me.lvwScratchCode.TabIndex = 42
        Me.lvwScratchCode.UseCompatibleStateImageBehavior = False
        Me.lvwScratchCode.View = System.Windows.Forms.View.Details
        '
        'colScratchCode
        '
        Me.colScratchCode.Text = "Scratch code"
        Me.colScratchCode.Width = 145
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 115
        '
        'colCompany
        '
        Me.colCompany.Text = "Company"
        Me.colCompany.Width = 120
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 94
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        Me.colTime.Width = 102
        '
        'colIsUsed
        '
        Me.colIsUsed.Text = "Used"
        Me.colIsUsed.Width = 55
        '
        'colLocation
        '
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 118
        '
        'colLoggedIn
        '
        Me.colLoggedIn.Text = "Logged in"
        Me.colLoggedIn.Width = 105
        '
        'tlsList
        '
        Me.tlsList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlsList.AutoSize = False
        Me.tlsList.Dock = System.Windows.Forms.DockStyle.None
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbImport, Me.tsbExport, Me.ToolStripSeparator1, Me.tssSearch, Me.tslSearch, Me.ToolStripSeparator2, Me.tsbMangeNotUsedScratchCode})
        Me.tlsList.Location = New System.Drawing.Point(3, 64)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(882, 25)
        Me.tlsList.TabIndex = 43
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbImport
        '
        Me.tsbImport.Image = My.Resources.Resources.icon_imporlist
        Me.tsbImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImport.Name = "tsbImport"
        Me.tsbImport.Size = New System.Drawing.Size(103, 22)
        Me.tsbImport.Text = "Importera lista"
        Me.tsbImport.Visible = False
        '
        'tsbExport
        '
        Me.tsbExport.Image = My.Resources.Resources.icon_exportlist
        Me.tsbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExport.Name = "tsbExport"
        Me.tsbExport.Size = New System.Drawing.Size(78, 22)
        Me.tsbExport.Text = "Export list"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tssSearch
        '
        Me.tssSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tssSearch.ForeColor = System.Drawing.SystemColors.GrayText
        Me.tssSearch.Name = "tssSearch"
        Me.tssSearch.Size = New System.Drawing.Size(100, 25)
        Me.tssSearch.ToolTipText = "Search"
        '
        'tslSearch
        '
        Me.tslSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tslSearch.Name = "tslSearch"
        Me.tslSearch.Size = New System.Drawing.Size(45, 22)
        Me.tslSearch.Text = "Search:"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbMangeNotUsedScratchCode
        '
        Me.tsbMangeNotUsedScratchCode.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbMangeNotUsedScratchCode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbMangeNotUsedScratchCode.Image = CType(resources.GetObject("tsbMangeNotUsedScratchCode.Image"), System.Drawing.Image)
        Me.tsbMangeNotUsedScratchCode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMangeNotUsedScratchCode.Name = "tsbMangeNotUsedScratchCode"
        Me.tsbMangeNotUsedScratchCode.Size = New System.Drawing.Size(200, 22)
        Me.tsbMangeNotUsedScratchCode.Text = "Manage Not Used Scratch Code List"
        '
        'chkUseDayCode
        '
        Me.chkUseDayCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkUseDayCode.AutoSize = True
        Me.chkUseDayCode.Location = New System.Drawing.Point(19, 549)
        Me.chkUseDayCode.Name = "chkUseDayCode"
        Me.chkUseDayCode.Size = New System.Drawing.Size(236, 17)
        Me.chkUseDayCode.TabIndex = 48
        Me.chkUseDayCode.Text = "Use day code (Use one/same code per day)"
        Me.chkUseDayCode.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOK.ExtraBorderSize = 2
        Me.btnOK.Location = New System.Drawing.Point(790, 550)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = False
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnClearHostory
        '
        Me.btnClearHostory.AutoSize = True
        Me.btnClearHostory.Location = New System.Drawing.Point(361, 549)
        Me.btnClearHostory.Name = "btnClearHostory"
        Me.btnClearHostory.Size = New System.Drawing.Size(166, 25)
        Me.btnClearHostory.TabIndex = 50
        Me.btnClearHostory.Text = "Clear history"
        Me.btnClearHostory.UseVisualStyleBackColor = True
        '
        'EditWiFiScratchCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(887, 585)
        Me.Controls.Add(Me.btnClearHostory)
        Me.Controls.Add(Me.chkUseDayCode)
        Me.Controls.Add(Me.tlsList)
        Me.Controls.Add(Me.lvwScratchCode)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.btnOK)
        Me.KeyPreview = True
        Me.Name = "EditWiFiScratchCode"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lvwScratchCode As System.Windows.Forms.ListView
    Friend WithEvents colScratchCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCompany As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIsUsed As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLoggedIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tssSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbMangeNotUsedScratchCode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkUseDayCode As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearHostory As System.Windows.Forms.Button
End Class
