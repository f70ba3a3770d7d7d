<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RichTextBoxEx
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RichTextBoxEx))
        Me.rtb = New System.Windows.Forms.RichTextBox
        Me.FontDlg = New System.Windows.Forms.FontDialog
        Me.ColorDlg = New System.Windows.Forms.ColorDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbFont = New System.Windows.Forms.ToolStripButton
        Me.tsbFontColor = New System.Windows.Forms.ToolStripButton
        Me.tsbBold = New System.Windows.Forms.ToolStripButton
        Me.tsbUnderline = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbLeft = New System.Windows.Forms.ToolStripButton
        Me.tsbCenter = New System.Windows.Forms.ToolStripButton
        Me.tsbRight = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbBullets = New System.Windows.Forms.ToolStripButton
        Me.CMSMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCut = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFont = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFontColor = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmBold = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmUnderline = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRight = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1.SuspendLayout()
        Me.CMSMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtb
        '
        Me.rtb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtb.ContextMenuStrip = Me.CMSMenu
        Me.rtb.Location = New System.Drawing.Point(0, 25)
        Me.rtb.Name = "rtb"
        Me.rtb.Size = New System.Drawing.Size(412, 317)
        Me.rtb.TabIndex = 0
        Me.rtb.Text = ""
        '
        'FontDlg
        '
        Me.FontDlg.Color = System.Drawing.SystemColors.ControlText
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFont, Me.tsbFontColor, Me.tsbBold, Me.tsbUnderline, Me.ToolStripSeparator4, Me.tsbLeft, Me.tsbCenter, Me.tsbRight, Me.ToolStripSeparator3, Me.tsbBullets})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(412, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbFont
        '
        Me.tsbFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFont.Image = CType(resources.GetObject("tsbFont.Image"), System.Drawing.Image)
        Me.tsbFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFont.Name = "tsbFont"
        Me.tsbFont.Size = New System.Drawing.Size(23, 22)
        Me.tsbFont.Text = "Font"
        '
        'tsbFontColor
        '
        Me.tsbFontColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFontColor.Image = CType(resources.GetObject("tsbFontColor.Image"), System.Drawing.Image)
        Me.tsbFontColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFontColor.Name = "tsbFontColor"
        Me.tsbFontColor.Size = New System.Drawing.Size(23, 22)
        Me.tsbFontColor.Text = "Font Color"
        '
        'tsbBold
        '
        Me.tsbBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBold.Image = CType(resources.GetObject("tsbBold.Image"), System.Drawing.Image)
        Me.tsbBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBold.Name = "tsbBold"
        Me.tsbBold.Size = New System.Drawing.Size(23, 22)
        Me.tsbBold.Text = "Bold"
        '
        'tsbUnderline
        '
        Me.tsbUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUnderline.Image = CType(resources.GetObject("tsbUnderline.Image"), System.Drawing.Image)
        Me.tsbUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnderline.Name = "tsbUnderline"
        Me.tsbUnderline.Size = New System.Drawing.Size(23, 22)
        Me.tsbUnderline.Text = "Underline"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbLeft
        '
        Me.tsbLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLeft.Image = CType(resources.GetObject("tsbLeft.Image"), System.Drawing.Image)
        Me.tsbLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLeft.Name = "tsbLeft"
        Me.tsbLeft.Size = New System.Drawing.Size(23, 22)
        Me.tsbLeft.Text = "Left"
        '
        'tsbCenter
        '
        Me.tsbCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCenter.Image = CType(resources.GetObject("tsbCenter.Image"), System.Drawing.Image)
        Me.tsbCenter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCenter.Name = "tsbCenter"
        Me.tsbCenter.Size = New System.Drawing.Size(23, 22)
        Me.tsbCenter.Text = "Center"
        '
        'tsbRight
        '
        Me.tsbRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRight.Image = CType(resources.GetObject("tsbRight.Image"), System.Drawing.Image)
        Me.tsbRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRight.Name = "tsbRight"
        Me.tsbRight.Size = New System.Drawing.Size(23, 22)
        Me.tsbRight.Text = "Right"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbBullets
        '
        Me.tsbBullets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBullets.Image = CType(resources.GetObject("tsbBullets.Image"), System.Drawing.Image)
        Me.tsbBullets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBullets.Name = "tsbBullets"
        Me.tsbBullets.Size = New System.Drawing.Size(23, 22)
        Me.tsbBullets.Text = "Bullets"
        '
        'CMSMenu
        '
        Me.CMSMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUndo, Me.tsmCut, Me.tsmCopy, Me.tsmPaste, Me.tsmDelete, Me.tsmSelectAll, Me.tsmFont, Me.tsmFontColor, Me.tsmFormat})
        Me.CMSMenu.Name = "CMSMenu"
        Me.CMSMenu.Size = New System.Drawing.Size(165, 202)
        '
        'tsmUndo
        '
        Me.tsmUndo.Name = "tsmUndo"
        Me.tsmUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.tsmUndo.Size = New System.Drawing.Size(164, 22)
        Me.tsmUndo.Text = "Undo"
        '
        'tsmCut
        '
        Me.tsmCut.Name = "tsmCut"
        Me.tsmCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.tsmCut.Size = New System.Drawing.Size(164, 22)
        Me.tsmCut.Text = "Cut"
        '
        'tsmCopy
        '
        Me.tsmCopy.Name = "tsmCopy"
        Me.tsmCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmCopy.Size = New System.Drawing.Size(164, 22)
        Me.tsmCopy.Text = "&Copy"
        '
        'tsmPaste
        '
        Me.tsmPaste.Name = "tsmPaste"
        Me.tsmPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmPaste.Size = New System.Drawing.Size(164, 22)
        Me.tsmPaste.Text = "&Paste"
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.tsmDelete.Size = New System.Drawing.Size(164, 22)
        Me.tsmDelete.Text = "Delete"
        '
        'tsmSelectAll
        '
        Me.tsmSelectAll.Name = "tsmSelectAll"
        Me.tsmSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmSelectAll.Size = New System.Drawing.Size(164, 22)
        Me.tsmSelectAll.Text = "Select All"
        '
        'tsmFont
        '
        Me.tsmFont.Name = "tsmFont"
        Me.tsmFont.Size = New System.Drawing.Size(164, 22)
        Me.tsmFont.Text = "Font"
        '
        'tsmFontColor
        '
        Me.tsmFontColor.Name = "tsmFontColor"
        Me.tsmFontColor.Size = New System.Drawing.Size(164, 22)
        Me.tsmFontColor.Text = "Font Color"
        '
        'tsmFormat
        '
        Me.tsmFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmBold, Me.tsmUnderline, Me.tsmLeft, Me.tsmCenter, Me.tsmRight})
        Me.tsmFormat.Name = "tsmFormat"
        Me.tsmFormat.Size = New System.Drawing.Size(164, 22)
        Me.tsmFormat.Text = "Format"
        '
        'tsmBold
        '
        Me.tsmBold.Name = "tsmBold"
        Me.tsmBold.Size = New System.Drawing.Size(125, 22)
        Me.tsmBold.Text = "Bold"
        '
        'tsmUnderline
        '
        Me.tsmUnderline.Name = "tsmUnderline"
        Me.tsmUnderline.Size = New System.Drawing.Size(125, 22)
        Me.tsmUnderline.Text = "Underline"
        '
        'tsmLeft
        '
        Me.tsmLeft.Name = "tsmLeft"
        Me.tsmLeft.Size = New System.Drawing.Size(125, 22)
        Me.tsmLeft.Text = "Left"
        '
        'tsmCenter
        '
        Me.tsmCenter.Name = "tsmCenter"
        Me.tsmCenter.Size = New System.Drawing.Size(125, 22)
        Me.tsmCenter.Text = "Center"
        '
        'tsmRight
        '
        Me.tsmRight.Name = "tsmRight"
        Me.tsmRight.Size = New System.Drawing.Size(125, 22)
        Me.tsmRight.Text = "Right"
        '
        'RichTextBoxEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.rtb)
        Me.Name = "RichTextBoxEx"
        Me.Size = New System.Drawing.Size(412, 342)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.CMSMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents rtb As System.Windows.Forms.RichTextBox
    Friend WithEvents FontDlg As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDlg As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFontColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCenter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbBullets As System.Windows.Forms.ToolStripButton
    Friend WithEvents CMSMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmBold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUnderline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRight As System.Windows.Forms.ToolStripMenuItem

End Class
