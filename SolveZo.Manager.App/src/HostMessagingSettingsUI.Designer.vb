Partial Class HostMessagingSettingsUI
    Inherits SolveZo.Manager.App.GlobalSettingsPageBase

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
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.pnlLocationTab = New System.Windows.Forms.Panel()
        Me.PanelContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(577, 726)
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Messages when sign in visitors"
        Me.hdrTop.InfoImage = My.Resources.Resources.voice_config_32
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Activate and setup messages that will send when visitor sign in (sms/mail)"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(1024, 65)
        Me.hdrTop.TabIndex = 10
        Me.hdrTop.TabStop = False
        '
        'pnlLocationTab
        '
        Me.pnlLocationTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLocationTab.Location = New System.Drawing.Point(30, 70)
        Me.pnlLocationTab.Name = "pnlLocationTab"
        Me.pnlLocationTab.Size = New System.Drawing.Size(888, 650)
        Me.pnlLocationTab.TabIndex = 62
        '
        'HostMessagingSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlLocationTab)
        Me.Controls.Add(Me.hdrTop)
        Me.Name = "HostMessagingSettingsUI"
        Me.Size = New System.Drawing.Size(1024, 768)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.Controls.SetChildIndex(Me.pnlLocationTab, 0)
        Me.PanelContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents pnlLocationTab As System.Windows.Forms.Panel
End Class
