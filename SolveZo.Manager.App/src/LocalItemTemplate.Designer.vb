<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocalItemTemplate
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
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.lblHeaderText = New System.Windows.Forms.Label
        Me.lblHeaderTextInfo = New System.Windows.Forms.Label
        Me.pbInfoImage = New System.Windows.Forms.PictureBox
        Me.pnlMain.SuspendLayout()
        CType(Me.pbInfoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.Controls.Add(Me.lblHeaderText)
        Me.pnlMain.Controls.Add(Me.lblHeaderTextInfo)
        Me.pnlMain.Controls.Add(Me.pbInfoImage)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(374, 84)
        Me.pnlMain.TabIndex = 5
        '
        'lblHeaderText
        '
        Me.lblHeaderText.AutoSize = True
        Me.lblHeaderText.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderText.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.lblHeaderText.Location = New System.Drawing.Point(90, 13)
        Me.lblHeaderText.Name = "lblHeaderText"
        Me.lblHeaderText.Size = New System.Drawing.Size(88, 15)
        Me.lblHeaderText.TabIndex = 121
        Me.lblHeaderText.Text = "_headerText"
        '
        'lblHeaderTextInfo
        '
        Me.lblHeaderTextInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeaderTextInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderTextInfo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderTextInfo.ForeColor = System.Drawing.Color.Black
        Me.lblHeaderTextInfo.Location = New System.Drawing.Point(90, 36)
        Me.lblHeaderTextInfo.Name = "lblHeaderTextInfo"
        Me.lblHeaderTextInfo.Size = New System.Drawing.Size(281, 45)
        Me.lblHeaderTextInfo.TabIndex = 60
        Me.lblHeaderTextInfo.Text = "_headerTextInfo"
        '
        'pbInfoImage
        '
        Me.pbInfoImage.BackColor = System.Drawing.Color.Transparent
        Me.pbInfoImage.Location = New System.Drawing.Point(8, 8)
        Me.pbInfoImage.Name = "pbInfoImage"
        Me.pbInfoImage.Size = New System.Drawing.Size(69, 69)
        Me.pbInfoImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbInfoImage.TabIndex = 61
        Me.pbInfoImage.TabStop = False
        '
        'LocalItemTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "LocalItemTemplate"
        Me.Size = New System.Drawing.Size(374, 84)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.pbInfoImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblHeaderTextInfo As System.Windows.Forms.Label
    Friend WithEvents pbInfoImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeaderText As System.Windows.Forms.Label

End Class
