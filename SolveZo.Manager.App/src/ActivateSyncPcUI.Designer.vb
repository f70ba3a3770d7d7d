<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivateSyncPcUI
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
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlFilterList = New System.Windows.Forms.Panel()
        Me.lvwSyncPc = New System.Windows.Forms.ListView()
        Me.colSyncPc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlsList = New System.Windows.Forms.ToolStrip()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlFilterList.SuspendLayout()
        Me.tlsList.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfoText
        '
        Me.lblInfoText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoText.Location = New System.Drawing.Point(2, 9)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(437, 27)
        Me.lblInfoText.TabIndex = 115
        Me.lblInfoText.Text = "Delete old PC from the Cloud Sync PC List"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(293, 239)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 116
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'pnlFilterList
        '
        Me.pnlFilterList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFilterList.Controls.Add(Me.lvwSyncPc)
        Me.pnlFilterList.Controls.Add(Me.tlsList)
        Me.pnlFilterList.Location = New System.Drawing.Point(2, 41)
        Me.pnlFilterList.Name = "pnlFilterList"
        Me.pnlFilterList.Size = New System.Drawing.Size(438, 193)
        Me.pnlFilterList.TabIndex = 117
        '
        'lvwSyncPc
        '
        Me.lvwSyncPc.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSyncPc})
        Me.lvwSyncPc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSyncPc.FullRowSelect = True
        Me.lvwSyncPc.GridLines = True
        Me.lvwSyncPc.HideSelection = False
        Me.lvwSyncPc.Location = New System.Drawing.Point(0, 38)
        Me.lvwSyncPc.Name = "lvwSyncPc"
        Me.lvwSyncPc.Size = New System.Drawing.Size(436, 153)
        Me.lvwSyncPc.TabIndex = 1
        Me.lvwSyncPc.UseCompatibleStateImageBehavior = False
        Me.lvwSyncPc.View = System.Windows.Forms.View.Details
        '
        'colSyncPc
        '
        Me.colSyncPc.Text = "Computer Name"
        Me.colSyncPc.Width = 430
        '
        'tlsList
        '
        Me.tlsList.AutoSize = False
        Me.tlsList.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDelete})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(436, 38)
        Me.tlsList.TabIndex = 0
        Me.tlsList.Text = "ToolStrip2"
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Image = My.Resources.Resources.delete_icon_bl
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(36, 35)
        Me.tsbDelete.ToolTipText = "Delete"
        '
        'ActivateSyncPcUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(443, 271)
        Me.Controls.Add(Me.lblInfoText)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlFilterList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivateSyncPcUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ActivateSyncPcUI"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlFilterList.ResumeLayout(False)
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlFilterList As System.Windows.Forms.Panel
    Friend WithEvents lvwSyncPc As System.Windows.Forms.ListView
    Friend WithEvents colSyncPc As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
End Class
