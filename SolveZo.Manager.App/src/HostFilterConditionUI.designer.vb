<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HostFilterConditionUI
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.cbCondition = New System.Windows.Forms.ComboBox
        Me.cbFieldName = New System.Windows.Forms.ComboBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.lblCondition = New System.Windows.Forms.Label
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.pnlFilterList = New System.Windows.Forms.Panel
        Me.dgvFilterCondition = New System.Windows.Forms.DataGridView
        Me.ColOperand = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFiledName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCondition = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tlsList = New System.Windows.Forms.ToolStrip
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cbOperand = New System.Windows.Forms.ComboBox
        Me.lblOperand = New System.Windows.Forms.Label
        Me.btnViewUsers = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlFilterList.SuspendLayout()
        CType(Me.dgvFilterCondition, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(426, 311)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'txtValue
        '
        Me.txtValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtValue.Location = New System.Drawing.Point(337, 73)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(200, 20)
        Me.txtValue.TabIndex = 111
        '
        'cbCondition
        '
        Me.cbCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCondition.FormattingEnabled = True
        Me.cbCondition.Location = New System.Drawing.Point(210, 73)
        Me.cbCondition.Name = "cbCondition"
        Me.cbCondition.Size = New System.Drawing.Size(120, 21)
        Me.cbCondition.TabIndex = 110
        '
        'cbFieldName
        '
        Me.cbFieldName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFieldName.FormattingEnabled = True
        Me.cbFieldName.Location = New System.Drawing.Point(82, 73)
        Me.cbFieldName.Name = "cbFieldName"
        Me.cbFieldName.Size = New System.Drawing.Size(120, 21)
        Me.cbFieldName.TabIndex = 109
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(337, 54)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(34, 13)
        Me.lblValue.TabIndex = 108
        Me.lblValue.Text = "Value"
        '
        'lblCondition
        '
        Me.lblCondition.AutoSize = True
        Me.lblCondition.Location = New System.Drawing.Point(210, 54)
        Me.lblCondition.Name = "lblCondition"
        Me.lblCondition.Size = New System.Drawing.Size(51, 13)
        Me.lblCondition.TabIndex = 107
        Me.lblCondition.Text = "Condition"
        '
        'lblFieldName
        '
        Me.lblFieldName.AutoSize = True
        Me.lblFieldName.Location = New System.Drawing.Point(82, 54)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(60, 13)
        Me.lblFieldName.TabIndex = 106
        Me.lblFieldName.Text = "Field Name"
        '
        'lblInfoText
        '
        Me.lblInfoText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoText.Location = New System.Drawing.Point(16, 10)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(556, 40)
        Me.lblInfoText.TabIndex = 113
        Me.lblInfoText.Text = "Below you can filter available host in host control at kiosk. Filter by setting b" & _
            "y field name, condition and  field value. Click + to filter and then ok."
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Image = My.Resources.Resources.Add
        Me.btnAdd.Location = New System.Drawing.Point(543, 70)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(27, 25)
        Me.btnAdd.TabIndex = 112
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'pnlFilterList
        '
        Me.pnlFilterList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFilterList.Controls.Add(Me.dgvFilterCondition)
        Me.pnlFilterList.Controls.Add(Me.tlsList)
        Me.pnlFilterList.Location = New System.Drawing.Point(12, 101)
        Me.pnlFilterList.Name = "pnlFilterList"
        Me.pnlFilterList.Size = New System.Drawing.Size(558, 200)
        Me.pnlFilterList.TabIndex = 114
        '
        'dgvFilterCondition
        '
        Me.dgvFilterCondition.AllowUserToAddRows = False
        Me.dgvFilterCondition.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFilterCondition.BackgroundColor = System.Drawing.Color.White
        Me.dgvFilterCondition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilterCondition.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColOperand, Me.ColFiledName, Me.ColCondition, Me.ColValue})
        Me.dgvFilterCondition.Location = New System.Drawing.Point(-1, 35)
        Me.dgvFilterCondition.Name = "dgvFilterCondition"
        Me.dgvFilterCondition.ReadOnly = True
        Me.dgvFilterCondition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFilterCondition.Size = New System.Drawing.Size(558, 164)
        Me.dgvFilterCondition.TabIndex = 107
        '
        'ColOperand
        '
        Me.ColOperand.DataPropertyName = "Operand"
        Me.ColOperand.HeaderText = "Operand"
        Me.ColOperand.Name = "ColOperand"
        Me.ColOperand.ReadOnly = True
        '
        'ColFiledName
        '
        Me.ColFiledName.HeaderText = "Field Name"
        Me.ColFiledName.Name = "ColFiledName"
        Me.ColFiledName.ReadOnly = True
        '
        'ColCondition
        '
        Me.ColCondition.HeaderText = "Condition"
        Me.ColCondition.Name = "ColCondition"
        Me.ColCondition.ReadOnly = True
        '
        'ColValue
        '
        Me.ColValue.DataPropertyName = "Value"
        Me.ColValue.HeaderText = "Value"
        Me.ColValue.Name = "ColValue"
        Me.ColValue.ReadOnly = True
        Me.ColValue.Width = 190
        '
        'tlsList
        '
        Me.tlsList.AutoSize = False
        Me.tlsList.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDelete, Me.ToolStripSeparator1})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(556, 34)
        Me.tlsList.TabIndex = 39
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbDelete
        '
        Me.tsbDelete.Image = My.Resources.Resources.delete_icon_bl
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(36, 31)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 34)
        '
        'cbOperand
        '
        Me.cbOperand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperand.FormattingEnabled = True
        Me.cbOperand.Location = New System.Drawing.Point(12, 73)
        Me.cbOperand.Name = "cbOperand"
        Me.cbOperand.Size = New System.Drawing.Size(62, 21)
        Me.cbOperand.TabIndex = 116
        '
        'lblOperand
        '
        Me.lblOperand.AutoSize = True
        Me.lblOperand.Location = New System.Drawing.Point(13, 54)
        Me.lblOperand.Name = "lblOperand"
        Me.lblOperand.Size = New System.Drawing.Size(48, 13)
        Me.lblOperand.TabIndex = 115
        Me.lblOperand.Text = "Operand"
        '
        'btnViewUsers
        '
        Me.btnViewUsers.Location = New System.Drawing.Point(12, 314)
        Me.btnViewUsers.Name = "btnViewUsers"
        Me.btnViewUsers.Size = New System.Drawing.Size(100, 23)
        Me.btnViewUsers.TabIndex = 117
        Me.btnViewUsers.Text = "View users"
        Me.btnViewUsers.UseVisualStyleBackColor = True
        '
        'HostFilterConditionUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 351)
        Me.Controls.Add(Me.btnViewUsers)
        Me.Controls.Add(Me.cbOperand)
        Me.Controls.Add(Me.lblOperand)
        Me.Controls.Add(Me.pnlFilterList)
        Me.Controls.Add(Me.lblInfoText)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.cbCondition)
        Me.Controls.Add(Me.cbFieldName)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.lblCondition)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HostFilterConditionUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SolveZo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlFilterList.ResumeLayout(False)
        CType(Me.dgvFilterCondition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents cbCondition As System.Windows.Forms.ComboBox
    Friend WithEvents cbFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblCondition As System.Windows.Forms.Label
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents pnlFilterList As System.Windows.Forms.Panel
    Friend WithEvents dgvFilterCondition As System.Windows.Forms.DataGridView
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cbOperand As System.Windows.Forms.ComboBox
    Friend WithEvents lblOperand As System.Windows.Forms.Label
    Friend WithEvents ColOperand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFiledName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCondition As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnViewUsers As System.Windows.Forms.Button
End Class
