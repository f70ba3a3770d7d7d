<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupWizardProviderPage
    Inherits System.Windows.Forms.UserControl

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
        Me.cmbProviderType = New System.Windows.Forms.ComboBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmbProviderType
        '
        Me.cmbProviderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProviderType.FormattingEnabled = True
        Me.cmbProviderType.Location = New System.Drawing.Point(43, 51)
        Me.cmbProviderType.Name = "cmbProviderType"
        Me.cmbProviderType.Size = New System.Drawing.Size(255, 21)
        Me.cmbProviderType.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(45, 94)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(349, 109)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "_desc"
        '
        'SetupWizardProviderPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.cmbProviderType)
        Me.Name = "SetupWizardProviderPage"
        Me.Size = New System.Drawing.Size(430, 243)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbProviderType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label

End Class
