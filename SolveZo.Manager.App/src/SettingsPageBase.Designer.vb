<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsPageBase
    Inherits PageBase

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
        Me.PanelContainer = New System.Windows.Forms.Panel
        Me.btnSave = New Alnovik.ApplicationFramework.VisualButton
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton
        Me.btnSaveNClose = New Alnovik.ApplicationFramework.VisualButton
        Me.PanelContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PanelContainer.BackColor = System.Drawing.Color.Transparent
        Me.PanelContainer.Controls.Add(Me.btnSave)
        Me.PanelContainer.Controls.Add(Me.btnCancel)
        Me.PanelContainer.Controls.Add(Me.btnSaveNClose)
        Me.PanelContainer.Location = New System.Drawing.Point(496, 634)
        Me.PanelContainer.Name = "PanelContainer"
        Me.PanelContainer.Size = New System.Drawing.Size(340, 32)
        Me.PanelContainer.TabIndex = 16
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.ExtraBorderColor = System.Drawing.Color.LimeGreen
        Me.btnSave.ExtraBorderSize = 2
        Me.btnSave.Location = New System.Drawing.Point(11, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.ShowExtraColorBorder = True
        Me.btnSave.Size = New System.Drawing.Size(95, 23)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.IndianRed
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(233, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(95, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSaveNClose
        '
        Me.btnSaveNClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveNClose.ExtraBorderColor = System.Drawing.Color.LimeGreen
        Me.btnSaveNClose.ExtraBorderSize = 2
        Me.btnSaveNClose.Location = New System.Drawing.Point(122, 6)
        Me.btnSaveNClose.Name = "btnSaveNClose"
        Me.btnSaveNClose.ShowExtraColorBorder = True
        Me.btnSaveNClose.Size = New System.Drawing.Size(95, 23)
        Me.btnSaveNClose.TabIndex = 14
        Me.btnSaveNClose.Text = "Save & Close"
        Me.btnSaveNClose.UseVisualStyleBackColor = True
        '
        'SettingsPageBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelContainer)
        Me.Name = "SettingsPageBase"
        Me.PanelContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents btnSaveNClose As Alnovik.ApplicationFramework.VisualButton
    Protected WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
    Protected Friend WithEvents PanelContainer As System.Windows.Forms.Panel
    Protected WithEvents btnSave As Alnovik.ApplicationFramework.VisualButton

End Class
