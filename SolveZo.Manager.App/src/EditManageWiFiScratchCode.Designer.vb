<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditManageWiFiScratchCode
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
        Me.tlsList = New System.Windows.Forms.ToolStrip()
        Me.tsbAddNew = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbImport = New System.Windows.Forms.ToolStripButton()
        Me.tsbExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lvwScratchCode = New System.Windows.Forms.ListView()
        Me.colScratchCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.tlsList.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlsList
        '
        Me.tlsList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlsList.AutoSize = False
        Me.tlsList.Dock = System.Windows.Forms.DockStyle.None
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddNew, Me.tsbEdit, Me.tsbDelete, Me.tsbImport, Me.tsbExport, Me.ToolStripSeparator1})
        Me.tlsList.Location = New System.Drawing.Point(3, 65)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(549, 25)
        Me.tlsList.TabIndex = 45
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbAddNew
        '
        Me.tsbAddNew.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_add_16
        Me.tsbAddNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddNew.Name = "tsbAddNew"
        Me.tsbAddNew.Size = New System.Drawing.Size(74, 22)
        Me.tsbAddNew.Text = "Add new"
        '
        'tsbEdit
        '
        Me.tsbEdit.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_info_16
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(47, 22)
        Me.tsbEdit.Text = "Edit"
        '
        'tsbDelete
        '
        Me.tsbDelete.Image = Global.SolveZo.Manager.App.My.Resources.Resources.admin_remove_16
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(60, 22)
        Me.tsbDelete.Text = "Delete"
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
        Me.tsbExport.Size = New System.Drawing.Size(78, 22)
        Me.tsbExport.Text = "Export list"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'lvwScratchCode
        '
        Me.lvwScratchCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwScratchCode.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colScratchCode, Me.colDate})
        Me.lvwScratchCode.FullRowSelect = True
        Me.lvwScratchCode.GridLines = True
        Me.lvwScratchCode.Location = New System.Drawing.Point(3, 93)
        Me.lvwScratchCode.Name = "lvwScratchCode"
        Me.lvwScratchCode.Size = New System.Drawing.Size(549, 440)
        Me.lvwScratchCode.TabIndex = 44
        Me.lvwScratchCode.UseCompatibleStateImageBehavior = False
        Me.lvwScratchCode.View = System.Windows.Forms.View.Details
        '
        'colScratchCode
        '
        Me.colScratchCode.Text = "Scratch code"
        Me.colScratchCode.Width = 168
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 115
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOK.ExtraBorderSize = 2
        Me.btnOK.Location = New System.Drawing.Point(457, 547)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = False
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 46
        Me.btnOK.Text = "OK"
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(12, 12)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(336, 34)
        Me.lblInfoTextHeader.TabIndex = 47
        Me.lblInfoTextHeader.Text = "Not used scratch code"
        '
        'EditManageWiFiScratchCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 582)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tlsList)
        Me.Controls.Add(Me.lvwScratchCode)
        Me.Name = "EditManageWiFiScratchCode"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lvwScratchCode As System.Windows.Forms.ListView
    Friend WithEvents colScratchCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents tsbAddNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
End Class
