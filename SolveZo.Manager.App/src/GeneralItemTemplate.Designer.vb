<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralItemTemplate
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
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.lblHeaderText = New System.Windows.Forms.Label
        Me.lblHeaderTextInfo = New System.Windows.Forms.Label
        Me.pbInfoImage = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMain.SuspendLayout()
        CType(Me.pbInfoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.lblHeaderText)
        Me.pnlMain.Controls.Add(Me.lblHeaderTextInfo)
        Me.pnlMain.Controls.Add(Me.pbInfoImage)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(333, 62)
        Me.pnlMain.TabIndex = 142
        '
        'lblHeaderText
        '
        Me.lblHeaderText.AutoEllipsis = True
        Me.lblHeaderText.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.lblHeaderText.Location = New System.Drawing.Point(70, 5)
        Me.lblHeaderText.Name = "lblHeaderText"
        Me.lblHeaderText.Size = New System.Drawing.Size(260, 14)
        Me.lblHeaderText.TabIndex = 120
        Me.lblHeaderText.Text = "_headerText"
        '
        'lblHeaderTextInfo
        '
        Me.lblHeaderTextInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeaderTextInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderTextInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.lblHeaderTextInfo.Location = New System.Drawing.Point(70, 25)
        Me.lblHeaderTextInfo.Name = "lblHeaderTextInfo"
        Me.lblHeaderTextInfo.Size = New System.Drawing.Size(260, 34)
        Me.lblHeaderTextInfo.TabIndex = 118
        Me.lblHeaderTextInfo.Text = "_headerInfoText"
        '
        'pbInfoImage
        '
        Me.pbInfoImage.BackColor = System.Drawing.Color.Transparent
        Me.pbInfoImage.Location = New System.Drawing.Point(6, 6)
        Me.pbInfoImage.Name = "pbInfoImage"
        Me.pbInfoImage.Size = New System.Drawing.Size(50, 50)
        Me.pbInfoImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbInfoImage.TabIndex = 119
        Me.pbInfoImage.TabStop = False
        '
        'GeneralItemTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "GeneralItemTemplate"
        Me.Size = New System.Drawing.Size(333, 62)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.pbInfoImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblHeaderTextInfo As System.Windows.Forms.Label
    Friend WithEvents pbInfoImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeaderText As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
