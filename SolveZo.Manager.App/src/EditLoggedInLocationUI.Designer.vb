<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditLoggedInLocationUI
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtLoggedInLocation = New System.Windows.Forms.TextBox()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.lblLoggedInLocation = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.pnlFilterList = New System.Windows.Forms.Panel()
        Me.lvwLoggedInLocation = New System.Windows.Forms.ListView()
        Me.colLocation = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLoggedInLocation = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlsList = New System.Windows.Forms.ToolStrip()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlFilterList.SuspendLayout()
        Me.tlsList.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(301, 300)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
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
        'txtLoggedInLocation
        '
        Me.txtLoggedInLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLoggedInLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLoggedInLocation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoggedInLocation.Location = New System.Drawing.Point(175, 74)
        Me.txtLoggedInLocation.Name = "txtLoggedInLocation"
        Me.txtLoggedInLocation.Size = New System.Drawing.Size(275, 22)
        Me.txtLoggedInLocation.TabIndex = 4
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(12, 73)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(150, 24)
        Me.cmbLocation.TabIndex = 2
        '
        'lblLoggedInLocation
        '
        Me.lblLoggedInLocation.AutoSize = True
        Me.lblLoggedInLocation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoggedInLocation.Location = New System.Drawing.Point(173, 54)
        Me.lblLoggedInLocation.Name = "lblLoggedInLocation"
        Me.lblLoggedInLocation.Size = New System.Drawing.Size(229, 16)
        Me.lblLoggedInLocation.TabIndex = 3
        Me.lblLoggedInLocation.Text = "Logged in location (Placed at location)"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(10, 54)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(57, 16)
        Me.lblLocation.TabIndex = 1
        Me.lblLocation.Text = "Location"
        '
        'lblInfoText
        '
        Me.lblInfoText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoText.Location = New System.Drawing.Point(16, 10)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(433, 40)
        Me.lblInfoText.TabIndex = 0
        Me.lblInfoText.Text = "Add a new logged in location by selecting Location and type Logged In location in" & _
            " text field."
        '
        'btnAdd
        '
        Me.btnAdd.Image = My.Resources.Resources.Add
        Me.btnAdd.Location = New System.Drawing.Point(423, 45)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(27, 25)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.UseVisualStyleBackColor = True
        Me.btnAdd.Visible = False
        '
        'pnlFilterList
        '
        Me.pnlFilterList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFilterList.Controls.Add(Me.lvwLoggedInLocation)
        Me.pnlFilterList.Controls.Add(Me.tlsList)
        Me.pnlFilterList.Location = New System.Drawing.Point(12, 101)
        Me.pnlFilterList.Name = "pnlFilterList"
        Me.pnlFilterList.Size = New System.Drawing.Size(438, 193)
        Me.pnlFilterList.TabIndex = 114
        '
        'lvwLoggedInLocation
        '
        Me.lvwLoggedInLocation.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLocation, Me.colLoggedInLocation})
        Me.lvwLoggedInLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwLoggedInLocation.FullRowSelect = True
        Me.lvwLoggedInLocation.GridLines = True
        Me.lvwLoggedInLocation.HideSelection = False
        Me.lvwLoggedInLocation.Location = New System.Drawing.Point(0, 34)
        Me.lvwLoggedInLocation.Name = "lvwLoggedInLocation"
        Me.lvwLoggedInLocation.Size = New System.Drawing.Size(436, 157)
        Me.lvwLoggedInLocation.TabIndex = 1
        Me.lvwLoggedInLocation.UseCompatibleStateImageBehavior = False
        Me.lvwLoggedInLocation.View = System.Windows.Forms.View.Details
        '
        'colLocation
        '
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 145
        '
        'colLoggedInLocation
        '
        Me.colLoggedInLocation.Text = "Logged in location"
        Me.colLoggedInLocation.Width = 250
        '
        'tlsList
        '
        Me.tlsList.AutoSize = False
        Me.tlsList.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd, Me.ToolStripSeparator2, Me.tsbEdit, Me.ToolStripSeparator1, Me.tsbDelete})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(436, 34)
        Me.tlsList.TabIndex = 0
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbAdd
        '
        Me.tsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAdd.Image = My.Resources.Resources.Add
        Me.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Size = New System.Drawing.Size(36, 31)
        Me.tsbAdd.ToolTipText = "Add"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 34)
        '
        'tsbEdit
        '
        Me.tsbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdit.Enabled = False
        Me.tsbEdit.Image = My.Resources.Resources.edit_icon
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(36, 31)
        Me.tsbEdit.ToolTipText = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 34)
        '
        'tsbDelete
        '
        Me.tsbDelete.Enabled = False
        Me.tsbDelete.Image = My.Resources.Resources.delete_icon_bl
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(36, 31)
        Me.tsbDelete.ToolTipText = "Delete"
        '
        'EditLoggedInLocationUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(459, 340)
        Me.Controls.Add(Me.pnlFilterList)
        Me.Controls.Add(Me.lblInfoText)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtLoggedInLocation)
        Me.Controls.Add(Me.cmbLocation)
        Me.Controls.Add(Me.lblLoggedInLocation)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditLoggedInLocationUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SolveZo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlFilterList.ResumeLayout(False)
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtLoggedInLocation As System.Windows.Forms.TextBox
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLoggedInLocation As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents pnlFilterList As System.Windows.Forms.Panel
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lvwLoggedInLocation As System.Windows.Forms.ListView
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLoggedInLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
End Class
