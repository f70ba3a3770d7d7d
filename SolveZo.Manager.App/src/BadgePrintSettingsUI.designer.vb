<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BadgePrintSettingsUI
    Inherits SolveZo.Manager.App.GlobalSettingsPageBase

    'UserControl overrides dispose to clean up the component list.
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
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fält")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BadgePrintSettingsUI))
        Me.dropPanel = New System.Windows.Forms.Panel()
        Me.treeColumns = New System.Windows.Forms.TreeView()
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLandscape = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblText = New System.Windows.Forms.Label()
        Me.lblVistorBadgeHeader = New System.Windows.Forms.Label()
        Me.btnResetTextSetting = New System.Windows.Forms.Button()
        Me.lblResetTextSettings = New System.Windows.Forms.Label()
        Me.btnPreview = New Alnovik.ApplicationFramework.VisualButton()
        Me.lstPrintOutTemp = New System.Windows.Forms.ListBox()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.btnAdd = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnEdit = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnDelete = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnMoveUp = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnMoveDown = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblTreeFields = New Alnovik.ApplicationFramework.VisualLabel()
        Me.rbVertical = New System.Windows.Forms.RadioButton()
        Me.rbHorizontal = New System.Windows.Forms.RadioButton()
        Me.lblOrientation = New System.Windows.Forms.Label()
        Me.lblVisitorBadgeInfo = New System.Windows.Forms.Label()
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.cmbExistingBadge = New System.Windows.Forms.ComboBox()
        Me.lblCopyExistingBadge = New System.Windows.Forms.Label()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.PanelContainer.SuspendLayout()
        Me.cmsDelete.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(232, 6)
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(431, 632)
        '
        'dropPanel
        '
        Me.dropPanel.AllowDrop = True
        Me.dropPanel.BackColor = System.Drawing.Color.White
        Me.dropPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dropPanel.Location = New System.Drawing.Point(362, 284)
        Me.dropPanel.Name = "dropPanel"
        Me.dropPanel.Size = New System.Drawing.Size(272, 160)
        Me.dropPanel.TabIndex = 34
        '
        'treeColumns
        '
        Me.treeColumns.AllowDrop = True
        Me.treeColumns.Location = New System.Drawing.Point(36, 284)
        Me.treeColumns.Name = "treeColumns"
        TreeNode5.Name = "Node0"
        TreeNode5.Text = "Fält"
        Me.treeColumns.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5})
        Me.treeColumns.Size = New System.Drawing.Size(231, 286)
        Me.treeColumns.TabIndex = 33
        '
        'cmsDelete
        '
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem, Me.EditToolStripMenuItem, Me.tsmLandscape, Me.tsmVertical})
        Me.cmsDelete.Name = "cmsDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(185, 130)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Image = CType(resources.GetObject("EditToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'tsmLandscape
        '
        Me.tsmLandscape.Image = Global.SolveZo.Manager.App.My.Resources.Resources.sml_barcode
        Me.tsmLandscape.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmLandscape.Name = "tsmLandscape"
        Me.tsmLandscape.Size = New System.Drawing.Size(184, 26)
        Me.tsmLandscape.Text = "Landscape"
        '
        'tsmVertical
        '
        Me.tsmVertical.Image = Global.SolveZo.Manager.App.My.Resources.Resources.sml_barcode_vertical
        Me.tsmVertical.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmVertical.Name = "tsmVertical"
        Me.tsmVertical.Size = New System.Drawing.Size(184, 26)
        Me.tsmVertical.Text = "Vertical"
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(33, 573)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(239, 40)
        Me.lblText.TabIndex = 38
        Me.lblText.Text = "Drag and drop fields to batch to the left. You can resize fields by putting mouse" & _
            " in right down corner"
        '
        'lblVistorBadgeHeader
        '
        Me.lblVistorBadgeHeader.AutoSize = True
        Me.lblVistorBadgeHeader.Location = New System.Drawing.Point(359, 264)
        Me.lblVistorBadgeHeader.Name = "lblVistorBadgeHeader"
        Me.lblVistorBadgeHeader.Size = New System.Drawing.Size(69, 13)
        Me.lblVistorBadgeHeader.TabIndex = 47
        Me.lblVistorBadgeHeader.Text = "Visitor Badge"
        '
        'btnResetTextSetting
        '
        Me.btnResetTextSetting.Location = New System.Drawing.Point(399, 116)
        Me.btnResetTextSetting.Name = "btnResetTextSetting"
        Me.btnResetTextSetting.Size = New System.Drawing.Size(89, 24)
        Me.btnResetTextSetting.TabIndex = 54
        Me.btnResetTextSetting.Text = "Reset"
        Me.btnResetTextSetting.UseVisualStyleBackColor = True
        '
        'lblResetTextSettings
        '
        Me.lblResetTextSettings.Location = New System.Drawing.Point(396, 98)
        Me.lblResetTextSettings.Name = "lblResetTextSettings"
        Me.lblResetTextSettings.Size = New System.Drawing.Size(107, 15)
        Me.lblResetTextSettings.TabIndex = 55
        Me.lblResetTextSettings.Text = "Reset text settings"
        '
        'btnPreview
        '
        Me.btnPreview.AutoSize = True
        Me.btnPreview.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnPreview.ExtraBorderSize = 2
        Me.btnPreview.Location = New System.Drawing.Point(558, 450)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.ShowExtraColorBorder = False
        Me.btnPreview.Size = New System.Drawing.Size(76, 23)
        Me.btnPreview.TabIndex = 64
        Me.btnPreview.Text = "Visa"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lstPrintOutTemp
        '
        Me.lstPrintOutTemp.FormattingEnabled = True
        Me.lstPrintOutTemp.Location = New System.Drawing.Point(36, 116)
        Me.lstPrintOutTemp.Name = "lstPrintOutTemp"
        Me.lstPrintOutTemp.Size = New System.Drawing.Size(231, 69)
        Me.lstPrintOutTemp.TabIndex = 70
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(33, 98)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(92, 13)
        Me.lblTemplate.TabIndex = 71
        Me.lblTemplate.Text = "PrintOut Template"
        '
        'btnAdd
        '
        Me.btnAdd.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnAdd.ExtraBorderSize = 2
        Me.btnAdd.Location = New System.Drawing.Point(36, 196)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.ShowExtraColorBorder = False
        Me.btnAdd.Size = New System.Drawing.Size(61, 22)
        Me.btnAdd.TabIndex = 72
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnEdit.ExtraBorderSize = 2
        Me.btnEdit.Location = New System.Drawing.Point(121, 196)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.ShowExtraColorBorder = False
        Me.btnEdit.Size = New System.Drawing.Size(61, 22)
        Me.btnEdit.TabIndex = 73
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnDelete.ExtraBorderSize = 2
        Me.btnDelete.Location = New System.Drawing.Point(206, 196)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.ShowExtraColorBorder = False
        Me.btnDelete.Size = New System.Drawing.Size(61, 22)
        Me.btnDelete.TabIndex = 74
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnMoveUp.ExtraBorderSize = 2
        Me.btnMoveUp.Location = New System.Drawing.Point(273, 116)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.ShowExtraColorBorder = False
        Me.btnMoveUp.Size = New System.Drawing.Size(77, 23)
        Me.btnMoveUp.TabIndex = 75
        Me.btnMoveUp.Text = "Move Up"
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnMoveDown.ExtraBorderSize = 2
        Me.btnMoveDown.Location = New System.Drawing.Point(273, 161)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.ShowExtraColorBorder = False
        Me.btnMoveDown.Size = New System.Drawing.Size(77, 23)
        Me.btnMoveDown.TabIndex = 76
        Me.btnMoveDown.Text = "Move Down"
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'lblTreeFields
        '
        Me.lblTreeFields.AutoSize = True
        Me.lblTreeFields.Location = New System.Drawing.Point(36, 264)
        Me.lblTreeFields.Name = "lblTreeFields"
        Me.lblTreeFields.Size = New System.Drawing.Size(80, 13)
        Me.lblTreeFields.TabIndex = 77
        Me.lblTreeFields.Text = "Available Fields"
        Me.lblTreeFields.TextLeft = 0
        '
        'rbVertical
        '
        Me.rbVertical.AutoSize = True
        Me.rbVertical.Location = New System.Drawing.Point(399, 199)
        Me.rbVertical.Name = "rbVertical"
        Me.rbVertical.Size = New System.Drawing.Size(63, 17)
        Me.rbVertical.TabIndex = 80
        Me.rbVertical.TabStop = True
        Me.rbVertical.Text = " Vertical"
        Me.rbVertical.UseVisualStyleBackColor = True
        '
        'rbHorizontal
        '
        Me.rbHorizontal.AutoSize = True
        Me.rbHorizontal.Checked = True
        Me.rbHorizontal.Location = New System.Drawing.Point(399, 179)
        Me.rbHorizontal.Name = "rbHorizontal"
        Me.rbHorizontal.Size = New System.Drawing.Size(72, 17)
        Me.rbHorizontal.TabIndex = 79
        Me.rbHorizontal.TabStop = True
        Me.rbHorizontal.Text = "Horizontal"
        Me.rbHorizontal.UseVisualStyleBackColor = True
        '
        'lblOrientation
        '
        Me.lblOrientation.AutoSize = True
        Me.lblOrientation.Location = New System.Drawing.Point(396, 161)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.Size = New System.Drawing.Size(61, 13)
        Me.lblOrientation.TabIndex = 78
        Me.lblOrientation.Text = "Orientation:"
        '
        'lblVisitorBadgeInfo
        '
        Me.lblVisitorBadgeInfo.Location = New System.Drawing.Point(359, 450)
        Me.lblVisitorBadgeInfo.Name = "lblVisitorBadgeInfo"
        Me.lblVisitorBadgeInfo.Size = New System.Drawing.Size(193, 46)
        Me.lblVisitorBadgeInfo.TabIndex = 81
        Me.lblVisitorBadgeInfo.Text = "Right-click on the text to change the format."
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Besöksbricka"
        Me.hdrTop.InfoImage = Global.SolveZo.Manager.App.My.Resources.Resources.personal_cart_config_32
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Ändra inställningar för hur besöksbrickan ska skrivas ut"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(850, 65)
        Me.hdrTop.TabIndex = 0
        Me.hdrTop.TabStop = False
        '
        'cmbExistingBadge
        '
        Me.cmbExistingBadge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExistingBadge.FormattingEnabled = True
        Me.cmbExistingBadge.Location = New System.Drawing.Point(504, 118)
        Me.cmbExistingBadge.Name = "cmbExistingBadge"
        Me.cmbExistingBadge.Size = New System.Drawing.Size(201, 21)
        Me.cmbExistingBadge.TabIndex = 82
        '
        'lblCopyExistingBadge
        '
        Me.lblCopyExistingBadge.Location = New System.Drawing.Point(501, 98)
        Me.lblCopyExistingBadge.Name = "lblCopyExistingBadge"
        Me.lblCopyExistingBadge.Size = New System.Drawing.Size(107, 15)
        Me.lblCopyExistingBadge.TabIndex = 83
        Me.lblCopyExistingBadge.Text = "Copy existing badge"
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(711, 115)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(60, 24)
        Me.btnCopy.TabIndex = 84
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(504, 260)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(99, 17)
        Me.chkActive.TabIndex = 85
        Me.chkActive.Text = "Active template"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'BadgePrintSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.lblCopyExistingBadge)
        Me.Controls.Add(Me.cmbExistingBadge)
        Me.Controls.Add(Me.lblVisitorBadgeInfo)
        Me.Controls.Add(Me.rbVertical)
        Me.Controls.Add(Me.rbHorizontal)
        Me.Controls.Add(Me.lblOrientation)
        Me.Controls.Add(Me.lblTreeFields)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lstPrintOutTemp)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblResetTextSettings)
        Me.Controls.Add(Me.btnResetTextSetting)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.dropPanel)
        Me.Controls.Add(Me.treeColumns)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.lblVistorBadgeHeader)
        Me.Name = "BadgePrintSettingsUI"
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.Controls.SetChildIndex(Me.lblVistorBadgeHeader, 0)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.treeColumns, 0)
        Me.Controls.SetChildIndex(Me.dropPanel, 0)
        Me.Controls.SetChildIndex(Me.lblText, 0)
        Me.Controls.SetChildIndex(Me.btnResetTextSetting, 0)
        Me.Controls.SetChildIndex(Me.lblResetTextSettings, 0)
        Me.Controls.SetChildIndex(Me.btnPreview, 0)
        Me.Controls.SetChildIndex(Me.lstPrintOutTemp, 0)
        Me.Controls.SetChildIndex(Me.lblTemplate, 0)
        Me.Controls.SetChildIndex(Me.btnAdd, 0)
        Me.Controls.SetChildIndex(Me.btnEdit, 0)
        Me.Controls.SetChildIndex(Me.btnDelete, 0)
        Me.Controls.SetChildIndex(Me.btnMoveUp, 0)
        Me.Controls.SetChildIndex(Me.btnMoveDown, 0)
        Me.Controls.SetChildIndex(Me.lblTreeFields, 0)
        Me.Controls.SetChildIndex(Me.lblOrientation, 0)
        Me.Controls.SetChildIndex(Me.rbHorizontal, 0)
        Me.Controls.SetChildIndex(Me.rbVertical, 0)
        Me.Controls.SetChildIndex(Me.lblVisitorBadgeInfo, 0)
        Me.Controls.SetChildIndex(Me.cmbExistingBadge, 0)
        Me.Controls.SetChildIndex(Me.lblCopyExistingBadge, 0)
        Me.Controls.SetChildIndex(Me.btnCopy, 0)
        Me.Controls.SetChildIndex(Me.chkActive, 0)
        Me.PanelContainer.ResumeLayout(False)
        Me.cmsDelete.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents dropPanel As System.Windows.Forms.Panel
    Friend WithEvents treeColumns As System.Windows.Forms.TreeView
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents lblVistorBadgeHeader As System.Windows.Forms.Label
    Friend WithEvents btnResetTextSetting As System.Windows.Forms.Button
    Friend WithEvents lblResetTextSettings As System.Windows.Forms.Label
    Friend WithEvents btnPreview As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lstPrintOutTemp As System.Windows.Forms.ListBox
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents btnAdd As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnEdit As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnDelete As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnMoveUp As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnMoveDown As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTreeFields As Alnovik.ApplicationFramework.VisualLabel
    Friend WithEvents rbVertical As System.Windows.Forms.RadioButton
    Friend WithEvents rbHorizontal As System.Windows.Forms.RadioButton
    Friend WithEvents lblOrientation As System.Windows.Forms.Label
    Friend WithEvents lblVisitorBadgeInfo As System.Windows.Forms.Label
    Friend WithEvents tsmLandscape As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbExistingBadge As System.Windows.Forms.ComboBox
    Friend WithEvents lblCopyExistingBadge As System.Windows.Forms.Label
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox

End Class
