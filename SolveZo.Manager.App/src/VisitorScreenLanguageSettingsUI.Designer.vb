<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitorScreenLanguageSettingsUI
    Inherits SolveZo.Manager.App.GlobalSettingsPageBase

    'Component overrides dispose to clean up the component list.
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
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.lstLanguages = New Alnovik.ApplicationFramework.ImageListBox()
        Me.btnAdd = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnDel = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnFlag = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnUp = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnDown = New Alnovik.ApplicationFramework.VisualButton()
        Me.chkVisibleAtKiosk = New System.Windows.Forms.CheckBox()
        Me.PanelContainer.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(447, 634)
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeRows = False
        Me.grdData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdData.Location = New System.Drawing.Point(30, 319)
        Me.grdData.MinimumSize = New System.Drawing.Size(100, 50)
        Me.grdData.Name = "grdData"
        Me.grdData.RowHeadersWidth = 4
        Me.grdData.Size = New System.Drawing.Size(805, 309)
        Me.grdData.TabIndex = 10
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Språk för inloggningsskärm"
        Me.hdrTop.InfoImage = Global.SolveZo.Manager.App.My.Resources.Resources.world_config_edit
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Lägg till, redigera eller ta bort tillgängliga språk i inloggningsskärmen"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(850, 67)
        Me.hdrTop.TabIndex = 11
        Me.hdrTop.TabStop = False
        '
        'lstLanguages
        '
        Me.lstLanguages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstLanguages.FormattingEnabled = True
        Me.lstLanguages.ImageSize = New System.Drawing.Size(46, 36)
        Me.lstLanguages.IntegralHeight = False
        Me.lstLanguages.Location = New System.Drawing.Point(30, 103)
        Me.lstLanguages.Name = "lstLanguages"
        Me.lstLanguages.Size = New System.Drawing.Size(264, 177)
        Me.lstLanguages.TabIndex = 12
        '
        'btnAdd
        '
        Me.btnAdd.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnAdd.ExtraBorderSize = 2
        Me.btnAdd.Location = New System.Drawing.Point(311, 103)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.ShowExtraColorBorder = False
        Me.btnAdd.Size = New System.Drawing.Size(129, 23)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.Text = "Lägg till..."
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnDel.ExtraBorderSize = 2
        Me.btnDel.Location = New System.Drawing.Point(311, 132)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.ShowExtraColorBorder = False
        Me.btnDel.Size = New System.Drawing.Size(129, 23)
        Me.btnDel.TabIndex = 14
        Me.btnDel.Text = "Ta bort"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnFlag
        '
        Me.btnFlag.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnFlag.ExtraBorderSize = 2
        Me.btnFlag.Location = New System.Drawing.Point(311, 161)
        Me.btnFlag.Name = "btnFlag"
        Me.btnFlag.ShowExtraColorBorder = False
        Me.btnFlag.Size = New System.Drawing.Size(129, 23)
        Me.btnFlag.TabIndex = 15
        Me.btnFlag.Text = "Ändra flagga..."
        Me.btnFlag.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnUp.ExtraBorderSize = 2
        Me.btnUp.Location = New System.Drawing.Point(311, 228)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.ShowExtraColorBorder = False
        Me.btnUp.Size = New System.Drawing.Size(129, 23)
        Me.btnUp.TabIndex = 16
        Me.btnUp.Text = "Flytta upp"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnDown.ExtraBorderSize = 2
        Me.btnDown.Location = New System.Drawing.Point(311, 257)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.ShowExtraColorBorder = False
        Me.btnDown.Size = New System.Drawing.Size(129, 23)
        Me.btnDown.TabIndex = 17
        Me.btnDown.Text = "Flytta ner"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'chkVisibleAtKiosk
        '
        Me.chkVisibleAtKiosk.AutoSize = True
        Me.chkVisibleAtKiosk.Location = New System.Drawing.Point(313, 200)
        Me.chkVisibleAtKiosk.Name = "chkVisibleAtKiosk"
        Me.chkVisibleAtKiosk.Size = New System.Drawing.Size(96, 17)
        Me.chkVisibleAtKiosk.TabIndex = 18
        Me.chkVisibleAtKiosk.Text = "Visible at kiosk"
        Me.chkVisibleAtKiosk.UseVisualStyleBackColor = True
        '
        'VisitorScreenLanguageSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkVisibleAtKiosk)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnFlag)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstLanguages)
        Me.Controls.Add(Me.hdrTop)
        Me.Controls.Add(Me.grdData)
        Me.Name = "VisitorScreenLanguageSettingsUI"
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.Controls.SetChildIndex(Me.grdData, 0)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.lstLanguages, 0)
        Me.Controls.SetChildIndex(Me.btnAdd, 0)
        Me.Controls.SetChildIndex(Me.btnDel, 0)
        Me.Controls.SetChildIndex(Me.btnFlag, 0)
        Me.Controls.SetChildIndex(Me.btnUp, 0)
        Me.Controls.SetChildIndex(Me.btnDown, 0)
        Me.Controls.SetChildIndex(Me.chkVisibleAtKiosk, 0)
        Me.PanelContainer.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents lstLanguages As Alnovik.ApplicationFramework.ImageListBox
    Friend WithEvents btnAdd As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnDel As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnFlag As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnUp As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnDown As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents chkVisibleAtKiosk As System.Windows.Forms.CheckBox

End Class
