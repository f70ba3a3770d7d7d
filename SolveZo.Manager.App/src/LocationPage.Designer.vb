<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocationPage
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
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblSystemLocationAvailable = New System.Windows.Forms.Label()
        Me.lvwLocations = New System.Windows.Forms.ListView()
        Me.colLocationName = New System.Windows.Forms.ColumnHeader()
        Me.cmsPageAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.lblRecordCount = New System.Windows.Forms.Label()
        Me.cmsPageAction.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Location = New System.Drawing.Point(575, 52)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(120, 23)
        Me.btnEdit.TabIndex = 16
        Me.btnEdit.Text = "Edit..."
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Enabled = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(575, 84)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(120, 23)
        Me.btnRemove.TabIndex = 17
        Me.btnRemove.Text = "Remove"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(575, 20)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(120, 23)
        Me.btnAdd.TabIndex = 15
        Me.btnAdd.Text = "Add..."
        '
        'lblSystemLocationAvailable
        '
        Me.lblSystemLocationAvailable.AutoSize = True
        Me.lblSystemLocationAvailable.Location = New System.Drawing.Point(5, 5)
        Me.lblSystemLocationAvailable.Name = "lblSystemLocationAvailable"
        Me.lblSystemLocationAvailable.Size = New System.Drawing.Size(129, 13)
        Me.lblSystemLocationAvailable.TabIndex = 18
        Me.lblSystemLocationAvailable.Text = "System location available:"
        '
        'lvwLocations
        '
        Me.lvwLocations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLocations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLocationName})
        Me.lvwLocations.ContextMenuStrip = Me.cmsPageAction
        Me.lvwLocations.FullRowSelect = True
        Me.lvwLocations.Location = New System.Drawing.Point(7, 20)
        Me.lvwLocations.Name = "lvwLocations"
        Me.lvwLocations.Size = New System.Drawing.Size(550, 452)
        Me.lvwLocations.TabIndex = 19
        Me.lvwLocations.UseCompatibleStateImageBehavior = False
        Me.lvwLocations.View = System.Windows.Forms.View.Details
        '
        'colLocationName
        '
        Me.colLocationName.Text = "Location name"
        Me.colLocationName.Width = 250
        '
        'cmsPageAction
        '
        Me.cmsPageAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAdd, Me.tsmEdit, Me.tsmRemove})
        Me.cmsPageAction.Name = "ContextMenuStrip1"
        Me.cmsPageAction.Size = New System.Drawing.Size(118, 70)
        '
        'tsmAdd
        '
        Me.tsmAdd.Name = "tsmAdd"
        Me.tsmAdd.Size = New System.Drawing.Size(117, 22)
        Me.tsmAdd.Text = "Add"
        '
        'tsmEdit
        '
        Me.tsmEdit.Enabled = False
        Me.tsmEdit.Name = "tsmEdit"
        Me.tsmEdit.Size = New System.Drawing.Size(117, 22)
        Me.tsmEdit.Text = "Edit"
        '
        'tsmRemove
        '
        Me.tsmRemove.Enabled = False
        Me.tsmRemove.Name = "tsmRemove"
        Me.tsmRemove.Size = New System.Drawing.Size(117, 22)
        Me.tsmRemove.Text = "Remove"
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
        Me.pnlSummary.TabIndex = 56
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
        'LocationPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.lvwLocations)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblSystemLocationAvailable)
        Me.Name = "LocationPage"
        Me.Size = New System.Drawing.Size(700, 500)
        Me.cmsPageAction.ResumeLayout(False)
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblSystemLocationAvailable As System.Windows.Forms.Label
    Friend WithEvents lvwLocations As System.Windows.Forms.ListView
    Friend WithEvents colLocationName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsPageAction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label

End Class
