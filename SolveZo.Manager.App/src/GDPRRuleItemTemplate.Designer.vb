<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GDPRRuleItemTemplate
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
        Me.txtWhatInformation = New System.Windows.Forms.TextBox()
        Me.txtPurpose = New System.Windows.Forms.TextBox()
        Me.txtLegalBasis = New System.Windows.Forms.TextBox()
        Me.txtWhenDeleted = New System.Windows.Forms.TextBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtWhatInformation
        '
        Me.txtWhatInformation.Location = New System.Drawing.Point(211, 3)
        Me.txtWhatInformation.Name = "txtWhatInformation"
        Me.txtWhatInformation.ReadOnly = True
        Me.txtWhatInformation.Size = New System.Drawing.Size(200, 20)
        Me.txtWhatInformation.TabIndex = 211
        Me.txtWhatInformation.WordWrap = False
        '
        'txtPurpose
        '
        Me.txtPurpose.Location = New System.Drawing.Point(5, 2)
        Me.txtPurpose.Name = "txtPurpose"
        Me.txtPurpose.ReadOnly = True
        Me.txtPurpose.Size = New System.Drawing.Size(200, 20)
        Me.txtPurpose.TabIndex = 209
        Me.txtPurpose.WordWrap = False
        '
        'txtLegalBasis
        '
        Me.txtLegalBasis.Location = New System.Drawing.Point(417, 3)
        Me.txtLegalBasis.Name = "txtLegalBasis"
        Me.txtLegalBasis.ReadOnly = True
        Me.txtLegalBasis.Size = New System.Drawing.Size(170, 20)
        Me.txtLegalBasis.TabIndex = 213
        Me.txtLegalBasis.WordWrap = False
        '
        'txtWhenDeleted
        '
        Me.txtWhenDeleted.Location = New System.Drawing.Point(593, 3)
        Me.txtWhenDeleted.Name = "txtWhenDeleted"
        Me.txtWhenDeleted.ReadOnly = True
        Me.txtWhenDeleted.Size = New System.Drawing.Size(150, 20)
        Me.txtWhenDeleted.TabIndex = 214
        Me.txtWhenDeleted.WordWrap = False
        '
        'btnRemove
        '
        Me.btnRemove.Image = My.Resources.Resources.rubbish_bin_16X16
        Me.btnRemove.Location = New System.Drawing.Point(750, 1)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 215
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'GDPRRuleItemTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.txtWhenDeleted)
        Me.Controls.Add(Me.txtLegalBasis)
        Me.Controls.Add(Me.txtWhatInformation)
        Me.Controls.Add(Me.txtPurpose)
        Me.Name = "GDPRRuleItemTemplate"
        Me.Size = New System.Drawing.Size(785, 26)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtWhatInformation As System.Windows.Forms.TextBox
    Friend WithEvents txtPurpose As System.Windows.Forms.TextBox
    Friend WithEvents txtLegalBasis As System.Windows.Forms.TextBox
    Friend WithEvents txtWhenDeleted As System.Windows.Forms.TextBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button

End Class
