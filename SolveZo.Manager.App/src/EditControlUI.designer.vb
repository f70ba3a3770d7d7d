<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditControlUI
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
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.fontComboBox = New System.Windows.Forms.ToolStripComboBox
        Me.fontSizeComboBox = New System.Windows.Forms.ToolStripComboBox
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.boldButton = New System.Windows.Forms.ToolStripButton
        Me.italicButton = New System.Windows.Forms.ToolStripButton
        Me.underlineButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.colorButton = New System.Windows.Forms.ToolStripButton
        Me.backColorButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.justifyLeftButton = New System.Windows.Forms.ToolStripButton
        Me.justifyCenterButton = New System.Windows.Forms.ToolStripButton
        Me.justifyRightButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.RT = New System.Windows.Forms.RichTextBox
        Me.btnOk = New Alnovik.ApplicationFramework.VisualButton
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.chkOnlyDate = New System.Windows.Forms.CheckBox
        Me.chkOnlyFirstName = New System.Windows.Forms.CheckBox
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fontComboBox, Me.fontSizeComboBox, Me.toolStripSeparator1, Me.boldButton, Me.italicButton, Me.underlineButton, Me.toolStripSeparator4, Me.colorButton, Me.backColorButton, Me.toolStripSeparator2, Me.justifyLeftButton, Me.justifyCenterButton, Me.justifyRightButton, Me.toolStripSeparator5})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(411, 25)
        Me.toolStrip1.TabIndex = 2
        Me.toolStrip1.Text = "toolStrip1"
        '
        'fontComboBox
        '
        Me.fontComboBox.Name = "fontComboBox"
        Me.fontComboBox.Size = New System.Drawing.Size(121, 25)
        Me.fontComboBox.ToolTipText = "Font"
        '
        'fontSizeComboBox
        '
        Me.fontSizeComboBox.Name = "fontSizeComboBox"
        Me.fontSizeComboBox.Size = New System.Drawing.Size(75, 25)
        Me.fontSizeComboBox.Text = "14"
        Me.fontSizeComboBox.ToolTipText = "Font Size"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'boldButton
        '
        Me.boldButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.boldButton.Image = My.Resources.Resources.bold
        Me.boldButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.boldButton.Name = "boldButton"
        Me.boldButton.Size = New System.Drawing.Size(23, 22)
        Me.boldButton.Text = "toolStripButton1"
        Me.boldButton.ToolTipText = "Bold"
        '
        'italicButton
        '
        Me.italicButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.italicButton.Image = My.Resources.Resources.italic
        Me.italicButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.italicButton.Name = "italicButton"
        Me.italicButton.Size = New System.Drawing.Size(23, 22)
        Me.italicButton.Text = "toolStripButton2"
        Me.italicButton.ToolTipText = "Italic"
        '
        'underlineButton
        '
        Me.underlineButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.underlineButton.Image = My.Resources.Resources.underscore
        Me.underlineButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.underlineButton.Name = "underlineButton"
        Me.underlineButton.Size = New System.Drawing.Size(23, 22)
        Me.underlineButton.Text = "toolStripButton3"
        Me.underlineButton.ToolTipText = "Underline"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'colorButton
        '
        Me.colorButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.colorButton.Image = My.Resources.Resources.color
        Me.colorButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.colorButton.Name = "colorButton"
        Me.colorButton.Size = New System.Drawing.Size(23, 22)
        Me.colorButton.Text = "toolStripButton3"
        Me.colorButton.ToolTipText = "Font Color"
        '
        'backColorButton
        '
        Me.backColorButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.backColorButton.Image = My.Resources.Resources.backcolor
        Me.backColorButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.backColorButton.Name = "backColorButton"
        Me.backColorButton.Size = New System.Drawing.Size(23, 22)
        Me.backColorButton.Text = "toolStripButton3"
        Me.backColorButton.ToolTipText = "Back Color"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'justifyLeftButton
        '
        Me.justifyLeftButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.justifyLeftButton.Image = My.Resources.Resources.lj
        Me.justifyLeftButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.justifyLeftButton.Name = "justifyLeftButton"
        Me.justifyLeftButton.Size = New System.Drawing.Size(23, 22)
        Me.justifyLeftButton.Text = "toolStripButton3"
        Me.justifyLeftButton.ToolTipText = "Justify Left"
        '
        'justifyCenterButton
        '
        Me.justifyCenterButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.justifyCenterButton.Image = My.Resources.Resources.cj
        Me.justifyCenterButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.justifyCenterButton.Name = "justifyCenterButton"
        Me.justifyCenterButton.Size = New System.Drawing.Size(23, 22)
        Me.justifyCenterButton.Text = "toolStripButton4"
        Me.justifyCenterButton.ToolTipText = "Justify Center"
        '
        'justifyRightButton
        '
        Me.justifyRightButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.justifyRightButton.Image = My.Resources.Resources.rj
        Me.justifyRightButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.justifyRightButton.Name = "justifyRightButton"
        Me.justifyRightButton.Size = New System.Drawing.Size(23, 22)
        Me.justifyRightButton.Text = "toolStripButton5"
        Me.justifyRightButton.ToolTipText = "Justify Right"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'RT
        '
        Me.RT.Location = New System.Drawing.Point(12, 28)
        Me.RT.Name = "RT"
        Me.RT.Size = New System.Drawing.Size(380, 75)
        Me.RT.TabIndex = 3
        Me.RT.Text = ""
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOk.ExtraBorderSize = 2
        Me.btnOk.Location = New System.Drawing.Point(246, 109)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.ShowExtraColorBorder = False
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(336, 109)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkOnlyDate
        '
        Me.chkOnlyDate.AutoSize = True
        Me.chkOnlyDate.Location = New System.Drawing.Point(12, 113)
        Me.chkOnlyDate.Name = "chkOnlyDate"
        Me.chkOnlyDate.Size = New System.Drawing.Size(116, 17)
        Me.chkOnlyDate.TabIndex = 6
        Me.chkOnlyDate.Text = "Only date (No time)"
        Me.chkOnlyDate.UseVisualStyleBackColor = True
        Me.chkOnlyDate.Visible = False
        '
        'chkOnlyFirstName
        '
        Me.chkOnlyFirstName.AutoSize = True
        Me.chkOnlyFirstName.Location = New System.Drawing.Point(12, 113)
        Me.chkOnlyFirstName.Name = "chkOnlyFirstName"
        Me.chkOnlyFirstName.Size = New System.Drawing.Size(167, 17)
        Me.chkOnlyFirstName.TabIndex = 7
        Me.chkOnlyFirstName.Text = "Only first name (cut last name)"
        Me.chkOnlyFirstName.UseVisualStyleBackColor = True
        Me.chkOnlyFirstName.Visible = False
        '
        'EditControlUI
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(411, 134)
        Me.Controls.Add(Me.chkOnlyFirstName)
        Me.Controls.Add(Me.chkOnlyDate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.RT)
        Me.Controls.Add(Me.toolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditControlUI"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Editor"
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents fontComboBox As System.Windows.Forms.ToolStripComboBox
    Private WithEvents fontSizeComboBox As System.Windows.Forms.ToolStripComboBox
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents boldButton As System.Windows.Forms.ToolStripButton
    Private WithEvents italicButton As System.Windows.Forms.ToolStripButton
    Private WithEvents underlineButton As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents colorButton As System.Windows.Forms.ToolStripButton
    Private WithEvents backColorButton As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents justifyLeftButton As System.Windows.Forms.ToolStripButton
    Private WithEvents justifyCenterButton As System.Windows.Forms.ToolStripButton
    Private WithEvents justifyRightButton As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RT As System.Windows.Forms.RichTextBox
    Friend WithEvents btnOk As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents chkOnlyDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlyFirstName As System.Windows.Forms.CheckBox
End Class
