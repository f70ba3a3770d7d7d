<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportScratchListUI
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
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
      Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel()
      Me.lnkMore = New System.Windows.Forms.LinkLabel()
      Me.btnOK = New Alnovik.ApplicationFramework.VisualButton()
      Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton()
      Me.lblInfoText = New System.Windows.Forms.Label()
      Me.pnlMain = New Alnovik.ApplicationFramework.VisualPanel()
      Me.radTextFile = New System.Windows.Forms.Label()
      Me.txtFile = New System.Windows.Forms.TextBox()
      Me.lnkTextFileFormat = New System.Windows.Forms.LinkLabel()
      Me.btnBrowseFile = New System.Windows.Forms.Button()
      Me.picIcon = New System.Windows.Forms.PictureBox()
      Me.lblInfoTextHeader = New System.Windows.Forms.Label()
      Me.pnlOptions.SuspendLayout()
      Me.pnlMain.SuspendLayout()
      CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'pnlOptions
      '
      Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
      Me.pnlOptions.Controls.Add(Me.lnkMore)
      Me.pnlOptions.Controls.Add(Me.btnOK)
      Me.pnlOptions.Controls.Add(Me.btnCancel)
      Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.pnlOptions.DrawBorder = False
      Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
      Me.pnlOptions.Location = New System.Drawing.Point(0, 213)
      Me.pnlOptions.Name = "pnlOptions"
      Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Options
      Me.pnlOptions.Size = New System.Drawing.Size(516, 48)
      Me.pnlOptions.TabIndex = 1
      '
      'lnkMore
      '
      Me.lnkMore.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
      Me.lnkMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.lnkMore.AutoSize = True
      Me.lnkMore.BackColor = System.Drawing.Color.Transparent
      Me.lnkMore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.lnkMore.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
      Me.lnkMore.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
      Me.lnkMore.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
      Me.lnkMore.Location = New System.Drawing.Point(12, 18)
      Me.lnkMore.Name = "lnkMore"
      Me.lnkMore.Size = New System.Drawing.Size(28, 17)
      Me.lnkMore.TabIndex = 0
      Me.lnkMore.TabStop = True
      Me.lnkMore.Text = "_link"
      Me.lnkMore.UseCompatibleTextRendering = True
      Me.lnkMore.Visible = False
      '
      'btnOK
      '
      Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOK.Enabled = False
      Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
      Me.btnOK.ExtraBorderSize = 2
      Me.btnOK.Location = New System.Drawing.Point(328, 13)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.ShowExtraColorBorder = False
      Me.btnOK.Size = New System.Drawing.Size(85, 23)
      Me.btnOK.TabIndex = 1
      Me.btnOK.Text = "OK"
      '
      'btnCancel
      '
      Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
      Me.btnCancel.ExtraBorderSize = 2
      Me.btnCancel.Location = New System.Drawing.Point(419, 13)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.ShowExtraColorBorder = False
      Me.btnCancel.Size = New System.Drawing.Size(85, 23)
      Me.btnCancel.TabIndex = 2
      Me.btnCancel.Text = "Cancel"
      '
      'lblInfoText
      '
      Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lblInfoText.Location = New System.Drawing.Point(72, 52)
      Me.lblInfoText.Name = "lblInfoText"
      Me.lblInfoText.Size = New System.Drawing.Size(432, 18)
      Me.lblInfoText.TabIndex = 1
      Me.lblInfoText.Text = "Ange var du vill importera lista av värdar från och tryck sedan OK för att läsa i" & _
          "n dem"
      '
      'pnlMain
      '
      Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
      Me.pnlMain.Controls.Add(Me.radTextFile)
      Me.pnlMain.Controls.Add(Me.txtFile)
      Me.pnlMain.Controls.Add(Me.lnkTextFileFormat)
      Me.pnlMain.Controls.Add(Me.btnBrowseFile)
      Me.pnlMain.Controls.Add(Me.picIcon)
      Me.pnlMain.Controls.Add(Me.lblInfoTextHeader)
      Me.pnlMain.Controls.Add(Me.lblInfoText)
      Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnlMain.DrawBorder = False
      Me.pnlMain.GradientColor = System.Drawing.Color.Empty
      Me.pnlMain.Location = New System.Drawing.Point(0, 0)
      Me.pnlMain.Name = "pnlMain"
      Me.pnlMain.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Main
      Me.pnlMain.Size = New System.Drawing.Size(516, 261)
      Me.pnlMain.TabIndex = 0
      '
      'radTextFile
      '
      Me.radTextFile.AutoSize = True
      Me.radTextFile.Location = New System.Drawing.Point(88, 89)
      Me.radTextFile.Name = "radTextFile"
      Me.radTextFile.Size = New System.Drawing.Size(206, 13)
      Me.radTextFile.TabIndex = 15
      Me.radTextFile.Text = "Läs in textfil innehållande lista av anställda"
      '
      'txtFile
      '
      Me.txtFile.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
      Me.txtFile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
      Me.txtFile.Enabled = False
      Me.txtFile.Location = New System.Drawing.Point(91, 130)
      Me.txtFile.Name = "txtFile"
      Me.txtFile.Size = New System.Drawing.Size(335, 20)
      Me.txtFile.TabIndex = 6
      '
      'lnkTextFileFormat
      '
      Me.lnkTextFileFormat.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
      Me.lnkTextFileFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.lnkTextFileFormat.AutoSize = True
      Me.lnkTextFileFormat.BackColor = System.Drawing.Color.Transparent
      Me.lnkTextFileFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.lnkTextFileFormat.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
      Me.lnkTextFileFormat.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
      Me.lnkTextFileFormat.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
      Me.lnkTextFileFormat.Location = New System.Drawing.Point(101, 170)
      Me.lnkTextFileFormat.Name = "lnkTextFileFormat"
      Me.lnkTextFileFormat.Size = New System.Drawing.Size(229, 17)
      Me.lnkTextFileFormat.TabIndex = 8
      Me.lnkTextFileFormat.TabStop = True
      Me.lnkTextFileFormat.Text = "Klicka här för beskrivning av textfilens format"
      Me.lnkTextFileFormat.UseCompatibleTextRendering = True
      '
      'btnBrowseFile
      '
      Me.btnBrowseFile.Location = New System.Drawing.Point(432, 128)
      Me.btnBrowseFile.Name = "btnBrowseFile"
      Me.btnBrowseFile.Size = New System.Drawing.Size(28, 22)
      Me.btnBrowseFile.TabIndex = 7
      Me.btnBrowseFile.Text = "..."
      Me.btnBrowseFile.UseVisualStyleBackColor = True
      '
      'picIcon
      '
      Me.picIcon.Image = My.Resources.Resources.admin_next_32
      Me.picIcon.Location = New System.Drawing.Point(21, 25)
      Me.picIcon.Name = "picIcon"
      Me.picIcon.Size = New System.Drawing.Size(32, 32)
      Me.picIcon.TabIndex = 14
      Me.picIcon.TabStop = False
      '
      'lblInfoTextHeader
      '
      Me.lblInfoTextHeader.AutoSize = True
      Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
      Me.lblInfoTextHeader.Location = New System.Drawing.Point(68, 25)
      Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
      Me.lblInfoTextHeader.Size = New System.Drawing.Size(202, 24)
      Me.lblInfoTextHeader.TabIndex = 0
      Me.lblInfoTextHeader.Text = "Import of scratch codes"
      '
      'ImportScratchListUI
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(516, 261)
      Me.Controls.Add(Me.pnlOptions)
      Me.Controls.Add(Me.pnlMain)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "ImportScratchListUI"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Importera värdlista"
      Me.pnlOptions.ResumeLayout(False)
      Me.pnlOptions.PerformLayout()
      Me.pnlMain.ResumeLayout(False)
      Me.pnlMain.PerformLayout()
      CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents picIcon As System.Windows.Forms.PictureBox
   Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
   Friend WithEvents lnkMore As System.Windows.Forms.LinkLabel
   Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
   Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
   Friend WithEvents lblInfoText As System.Windows.Forms.Label
   Friend WithEvents pnlMain As Alnovik.ApplicationFramework.VisualPanel
   Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
   Friend WithEvents txtFile As System.Windows.Forms.TextBox
   Friend WithEvents lnkTextFileFormat As System.Windows.Forms.LinkLabel
   Friend WithEvents btnBrowseFile As System.Windows.Forms.Button
   Friend WithEvents radTextFile As System.Windows.Forms.Label
End Class
