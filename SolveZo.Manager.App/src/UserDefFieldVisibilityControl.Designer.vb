<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserDefFieldVisibilityControl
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
        Me.btnEditVisibility = New System.Windows.Forms.Button
        Me.txtVisibility = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnEditVisibility
        '
        Me.btnEditVisibility.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditVisibility.Location = New System.Drawing.Point(157, 0)
        Me.btnEditVisibility.Name = "btnEditVisibility"
        Me.btnEditVisibility.Size = New System.Drawing.Size(26, 20)
        Me.btnEditVisibility.TabIndex = 68
        Me.btnEditVisibility.Text = "..."
        Me.btnEditVisibility.UseVisualStyleBackColor = True
        '
        'txtVisibility
        '
        Me.txtVisibility.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVisibility.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.txtVisibility.Location = New System.Drawing.Point(0, 0)
        Me.txtVisibility.Name = "txtVisibility"
        Me.txtVisibility.ReadOnly = True
        Me.txtVisibility.Size = New System.Drawing.Size(153, 20)
        Me.txtVisibility.TabIndex = 67
        '
        'UserDefFieldVisibilityControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnEditVisibility)
        Me.Controls.Add(Me.txtVisibility)
        Me.Name = "UserDefFieldVisibilityControl"
        Me.Size = New System.Drawing.Size(183, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEditVisibility As System.Windows.Forms.Button
    Friend WithEvents txtVisibility As System.Windows.Forms.TextBox

End Class
