<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UserDefinedFieldListValueVisibilityControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblUDFName = New System.Windows.Forms.Label
        Me.chkHideFromStart = New System.Windows.Forms.CheckBox
        Me.chkShowAfterSelection = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblUDFName
        '
        Me.lblUDFName.AutoSize = True
        Me.lblUDFName.Location = New System.Drawing.Point(3, 3)
        Me.lblUDFName.Name = "lblUDFName"
        Me.lblUDFName.Size = New System.Drawing.Size(56, 13)
        Me.lblUDFName.TabIndex = 0
        Me.lblUDFName.Text = "_udfName"
        '
        'chkHideFromStart
        '
        Me.chkHideFromStart.AutoSize = True
        Me.chkHideFromStart.Location = New System.Drawing.Point(115, 2)
        Me.chkHideFromStart.Name = "chkHideFromStart"
        Me.chkHideFromStart.Size = New System.Drawing.Size(15, 14)
        Me.chkHideFromStart.TabIndex = 1
        Me.chkHideFromStart.UseVisualStyleBackColor = True
        Me.chkHideFromStart.Visible = False
        '
        'chkShowAfterSelection
        '
        Me.chkShowAfterSelection.AutoSize = True
        Me.chkShowAfterSelection.Location = New System.Drawing.Point(185, 2)
        Me.chkShowAfterSelection.Name = "chkShowAfterSelection"
        Me.chkShowAfterSelection.Size = New System.Drawing.Size(15, 14)
        Me.chkShowAfterSelection.TabIndex = 2
        Me.chkShowAfterSelection.UseVisualStyleBackColor = True
        '
        'UserDefinedFieldListValueVisibilityControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkShowAfterSelection)
        Me.Controls.Add(Me.chkHideFromStart)
        Me.Controls.Add(Me.lblUDFName)
        Me.Name = "UserDefinedFieldListValueVisibilityControl"
        Me.Size = New System.Drawing.Size(300, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUDFName As System.Windows.Forms.Label
    Friend WithEvents chkHideFromStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowAfterSelection As System.Windows.Forms.CheckBox

End Class
