<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DoorOpenSettingUI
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
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.lblSkypeID = New System.Windows.Forms.Label
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.pnlRelayIpList = New System.Windows.Forms.Panel
        Me.dgvRelayIpList = New System.Windows.Forms.DataGridView
        Me.ColRelayname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColIp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tlsList = New System.Windows.Forms.ToolStrip
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.txtRelayname = New System.Windows.Forms.TextBox
        Me.lblRelayname = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnTestConnection = New System.Windows.Forms.Button
        Me.btnIPWork = New System.Windows.Forms.Button
        Me.lblHostFilterRelay = New System.Windows.Forms.Label
        Me.btnRelayHostFilter = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRelayIpList.SuspendLayout()
        CType(Me.dgvRelayIpList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsList.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(331, 361)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'txtPort
        '
        Me.txtPort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPort.Location = New System.Drawing.Point(385, 89)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(45, 20)
        Me.txtPort.TabIndex = 6
        '
        'lblSkypeID
        '
        Me.lblSkypeID.AutoSize = True
        Me.lblSkypeID.Location = New System.Drawing.Point(385, 72)
        Me.lblSkypeID.Name = "lblSkypeID"
        Me.lblSkypeID.Size = New System.Drawing.Size(26, 13)
        Me.lblSkypeID.TabIndex = 5
        Me.lblSkypeID.Text = "Port"
        '
        'txtIP
        '
        Me.txtIP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtIP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtIP.Location = New System.Drawing.Point(206, 89)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(163, 20)
        Me.txtIP.TabIndex = 4
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(203, 72)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(45, 13)
        Me.lblAddress.TabIndex = 3
        Me.lblAddress.Text = "Address"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.server_config_32
        Me.picIcon.Location = New System.Drawing.Point(15, 18)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 73
        Me.picIcon.TabStop = False
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(62, 20)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(251, 24)
        Me.lblInfoTextHeader.TabIndex = 0
        Me.lblInfoTextHeader.Text = "IP Based Door Opener Setting"
        '
        'pnlRelayIpList
        '
        Me.pnlRelayIpList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRelayIpList.Controls.Add(Me.dgvRelayIpList)
        Me.pnlRelayIpList.Controls.Add(Me.tlsList)
        Me.pnlRelayIpList.Location = New System.Drawing.Point(15, 120)
        Me.pnlRelayIpList.Name = "pnlRelayIpList"
        Me.pnlRelayIpList.Size = New System.Drawing.Size(459, 206)
        Me.pnlRelayIpList.TabIndex = 8
        Me.pnlRelayIpList.Visible = False
        '
        'dgvRelayIpList
        '
        Me.dgvRelayIpList.AllowUserToAddRows = False
        Me.dgvRelayIpList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvRelayIpList.BackgroundColor = System.Drawing.Color.White
        Me.dgvRelayIpList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRelayIpList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColRelayname, Me.ColIp, Me.ColPort})
        Me.dgvRelayIpList.Location = New System.Drawing.Point(-1, 35)
        Me.dgvRelayIpList.Name = "dgvRelayIpList"
        Me.dgvRelayIpList.ReadOnly = True
        Me.dgvRelayIpList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRelayIpList.Size = New System.Drawing.Size(458, 170)
        Me.dgvRelayIpList.TabIndex = 1
        '
        'ColRelayname
        '
        Me.ColRelayname.DataPropertyName = "Relayname"
        Me.ColRelayname.HeaderText = "Relay name"
        Me.ColRelayname.Name = "ColRelayname"
        Me.ColRelayname.ReadOnly = True
        Me.ColRelayname.Width = 200
        '
        'ColIp
        '
        Me.ColIp.DataPropertyName = "IP"
        Me.ColIp.HeaderText = "Address"
        Me.ColIp.Name = "ColIp"
        Me.ColIp.ReadOnly = True
        Me.ColIp.Width = 130
        '
        'ColPort
        '
        Me.ColPort.DataPropertyName = "PORT"
        Me.ColPort.HeaderText = "Port"
        Me.ColPort.Name = "ColPort"
        Me.ColPort.ReadOnly = True
        Me.ColPort.Width = 80
        '
        'tlsList
        '
        Me.tlsList.AutoSize = False
        Me.tlsList.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDelete, Me.ToolStripSeparator1})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(457, 34)
        Me.tlsList.TabIndex = 0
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
        'txtRelayname
        '
        Me.txtRelayname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtRelayname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtRelayname.Location = New System.Drawing.Point(13, 89)
        Me.txtRelayname.Name = "txtRelayname"
        Me.txtRelayname.Size = New System.Drawing.Size(187, 20)
        Me.txtRelayname.TabIndex = 2
        '
        'lblRelayname
        '
        Me.lblRelayname.AutoSize = True
        Me.lblRelayname.Location = New System.Drawing.Point(13, 72)
        Me.lblRelayname.Name = "lblRelayname"
        Me.lblRelayname.Size = New System.Drawing.Size(63, 13)
        Me.lblRelayname.TabIndex = 1
        Me.lblRelayname.Text = "Relay name"
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Image = My.Resources.Resources.Add
        Me.btnAdd.Location = New System.Drawing.Point(447, 87)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(27, 25)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Location = New System.Drawing.Point(16, 364)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(122, 23)
        Me.btnTestConnection.TabIndex = 75
        Me.btnTestConnection.Text = "Test Connection"
        Me.btnTestConnection.UseVisualStyleBackColor = True
        '
        'btnIPWork
        '
        Me.btnIPWork.Location = New System.Drawing.Point(154, 364)
        Me.btnIPWork.Name = "btnIPWork"
        Me.btnIPWork.Size = New System.Drawing.Size(111, 23)
        Me.btnIPWork.TabIndex = 74
        Me.btnIPWork.Text = "Testing open"
        Me.btnIPWork.UseVisualStyleBackColor = True
        '
        'lblHostFilterRelay
        '
        Me.lblHostFilterRelay.AutoSize = True
        Me.lblHostFilterRelay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHostFilterRelay.Location = New System.Drawing.Point(13, 334)
        Me.lblHostFilterRelay.Name = "lblHostFilterRelay"
        Me.lblHostFilterRelay.Size = New System.Drawing.Size(175, 13)
        Me.lblHostFilterRelay.TabIndex = 77
        Me.lblHostFilterRelay.Text = "Create door open rule by host value"
        '
        'btnRelayHostFilter
        '
        Me.btnRelayHostFilter.Location = New System.Drawing.Point(194, 329)
        Me.btnRelayHostFilter.Name = "btnRelayHostFilter"
        Me.btnRelayHostFilter.Size = New System.Drawing.Size(25, 23)
        Me.btnRelayHostFilter.TabIndex = 76
        Me.btnRelayHostFilter.Text = "..."
        Me.btnRelayHostFilter.UseVisualStyleBackColor = True
        '
        'DoorOpenSettingUI
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(495, 402)
        Me.Controls.Add(Me.lblHostFilterRelay)
        Me.Controls.Add(Me.btnRelayHostFilter)
        Me.Controls.Add(Me.btnTestConnection)
        Me.Controls.Add(Me.btnIPWork)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtRelayname)
        Me.Controls.Add(Me.lblRelayname)
        Me.Controls.Add(Me.pnlRelayIpList)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.lblSkypeID)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DoorOpenSettingUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Door Opener Setting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRelayIpList.ResumeLayout(False)
        CType(Me.dgvRelayIpList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblSkypeID As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents pnlRelayIpList As System.Windows.Forms.Panel
    Friend WithEvents dgvRelayIpList As System.Windows.Forms.DataGridView
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtRelayname As System.Windows.Forms.TextBox
    Friend WithEvents lblRelayname As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents btnIPWork As System.Windows.Forms.Button
    Friend WithEvents ColRelayname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblHostFilterRelay As System.Windows.Forms.Label
    Friend WithEvents btnRelayHostFilter As System.Windows.Forms.Button
End Class
