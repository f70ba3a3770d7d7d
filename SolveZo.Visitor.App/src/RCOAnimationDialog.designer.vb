<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RCOAnimationDialog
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
        Me.components = New System.ComponentModel.Container()
        Me.lblRCO = New System.Windows.Forms.Label()
        Me.btnAccept = New Alnovik.ApplicationFramework.VisualButton()
        Me.rfidpic = New System.Windows.Forms.PictureBox()
        Me.tmrClearForm = New System.Windows.Forms.Timer(Me.components)
        CType(Me.rfidpic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRCO
        '
        Me.lblRCO.BackColor = System.Drawing.Color.Transparent
        Me.lblRCO.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblRCO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRCO.Location = New System.Drawing.Point(-12, 145)
        Me.lblRCO.Name = "lblRCO"
        Me.lblRCO.Size = New System.Drawing.Size(654, 45)
        Me.lblRCO.TabIndex = 8
        Me.lblRCO.Text = "Card activation is in process"
        Me.lblRCO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAccept
        '
        Me.btnAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAccept.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnAccept.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnAccept.ExtraBorderSize = 2
        Me.btnAccept.Location = New System.Drawing.Point(487, 158)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.ShowExtraColorBorder = False
        Me.btnAccept.Size = New System.Drawing.Size(85, 23)
        Me.btnAccept.TabIndex = 10
        Me.btnAccept.Text = "Ok"
        '
        'rfidpic
        '
        Me.rfidpic.BackColor = System.Drawing.Color.Transparent
        Me.rfidpic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.rfidpic.ErrorImage = Nothing
        Me.rfidpic.Image = My.Resources.Resources.rfidgif
        Me.rfidpic.Location = New System.Drawing.Point(214, 12)
        Me.rfidpic.Name = "rfidpic"
        Me.rfidpic.Size = New System.Drawing.Size(226, 129)
        Me.rfidpic.TabIndex = 11
        Me.rfidpic.TabStop = False
        '
        'tmrClearForm
        '
        Me.tmrClearForm.Enabled = True
        Me.tmrClearForm.Interval = 1000
        '
        'RCOAnimationDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 338)
        Me.Controls.Add(Me.lblRCO)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.rfidpic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "RCOAnimationDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RCOAnimationDialog"
        CType(Me.rfidpic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRCO As System.Windows.Forms.Label
    Friend WithEvents btnAccept As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents rfidpic As System.Windows.Forms.PictureBox
    Friend WithEvents tmrClearForm As System.Windows.Forms.Timer
End Class
