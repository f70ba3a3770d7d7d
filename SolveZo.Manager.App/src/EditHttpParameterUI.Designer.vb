<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditHttpParameterUI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditHttpParameterUI))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlHttpParameter = New System.Windows.Forms.Panel
        Me.ToolStripSMS = New System.Windows.Forms.ToolStrip
        Me.tsbInsertSpecialText = New System.Windows.Forms.ToolStripDropDownButton
        Me.txtParameterName = New System.Windows.Forms.TextBox
        Me.lblParameterName = New System.Windows.Forms.Label
        Me.txtParameterValue = New System.Windows.Forms.TextBox
        Me.lblParameterValue = New System.Windows.Forms.Label
        Me.hdrTop = New SolveZo.Manager.App.PageHeader
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlHttpParameter.SuspendLayout()
        Me.ToolStripSMS.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(310, 320)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Enabled = False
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
        'pnlHttpParameter
        '
        Me.pnlHttpParameter.Controls.Add(Me.ToolStripSMS)
        Me.pnlHttpParameter.Controls.Add(Me.txtParameterName)
        Me.pnlHttpParameter.Controls.Add(Me.lblParameterName)
        Me.pnlHttpParameter.Controls.Add(Me.txtParameterValue)
        Me.pnlHttpParameter.Controls.Add(Me.lblParameterValue)
        Me.pnlHttpParameter.Location = New System.Drawing.Point(3, 61)
        Me.pnlHttpParameter.Name = "pnlHttpParameter"
        Me.pnlHttpParameter.Size = New System.Drawing.Size(452, 250)
        Me.pnlHttpParameter.TabIndex = 3
        '
        'ToolStripSMS
        '
        Me.ToolStripSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStripSMS.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripSMS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripSMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbInsertSpecialText})
        Me.ToolStripSMS.Location = New System.Drawing.Point(333, 221)
        Me.ToolStripSMS.Name = "ToolStripSMS"
        Me.ToolStripSMS.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStripSMS.Size = New System.Drawing.Size(113, 25)
        Me.ToolStripSMS.TabIndex = 154
        Me.ToolStripSMS.Text = "ToolStrip2"
        '
        'tsbInsertSpecialText
        '
        Me.tsbInsertSpecialText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbInsertSpecialText.Image = CType(resources.GetObject("tsbInsertSpecialText.Image"), System.Drawing.Image)
        Me.tsbInsertSpecialText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInsertSpecialText.Name = "tsbInsertSpecialText"
        Me.tsbInsertSpecialText.Size = New System.Drawing.Size(110, 22)
        Me.tsbInsertSpecialText.Text = "Insert special text"
        '
        'txtParameterName
        '
        Me.txtParameterName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtParameterName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtParameterName.Location = New System.Drawing.Point(6, 23)
        Me.txtParameterName.Name = "txtParameterName"
        Me.txtParameterName.Size = New System.Drawing.Size(440, 20)
        Me.txtParameterName.TabIndex = 125
        '
        'lblParameterName
        '
        Me.lblParameterName.AutoSize = True
        Me.lblParameterName.Location = New System.Drawing.Point(5, 6)
        Me.lblParameterName.Name = "lblParameterName"
        Me.lblParameterName.Size = New System.Drawing.Size(86, 13)
        Me.lblParameterName.TabIndex = 124
        Me.lblParameterName.Text = "Parameter Name"
        '
        'txtParameterValue
        '
        Me.txtParameterValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtParameterValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtParameterValue.Location = New System.Drawing.Point(6, 68)
        Me.txtParameterValue.Multiline = True
        Me.txtParameterValue.Name = "txtParameterValue"
        Me.txtParameterValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtParameterValue.Size = New System.Drawing.Size(440, 150)
        Me.txtParameterValue.TabIndex = 122
        '
        'lblParameterValue
        '
        Me.lblParameterValue.AutoSize = True
        Me.lblParameterValue.Location = New System.Drawing.Point(5, 50)
        Me.lblParameterValue.Name = "lblParameterValue"
        Me.lblParameterValue.Size = New System.Drawing.Size(85, 13)
        Me.lblParameterValue.TabIndex = 119
        Me.lblParameterValue.Text = "Parameter Value"
        '
        'hdrTop
        '
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Edit Http(s) Request Parameter"
        Me.hdrTop.InfoImage = My.Resources.Resources.web_request
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Edit Http(s) Request Parameter"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(-7, 1)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(476, 58)
        Me.hdrTop.TabIndex = 24
        '
        'EditHttpParameterUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(464, 361)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.pnlHttpParameter)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditHttpParameterUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Http Parameter"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlHttpParameter.ResumeLayout(False)
        Me.pnlHttpParameter.PerformLayout()
        Me.ToolStripSMS.ResumeLayout(False)
        Me.ToolStripSMS.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlHttpParameter As System.Windows.Forms.Panel
    Friend WithEvents txtParameterName As System.Windows.Forms.TextBox
    Friend WithEvents lblParameterName As System.Windows.Forms.Label
    Friend WithEvents txtParameterValue As System.Windows.Forms.TextBox
    Friend WithEvents lblParameterValue As System.Windows.Forms.Label
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents ToolStripSMS As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbInsertSpecialText As System.Windows.Forms.ToolStripDropDownButton
End Class
