<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignAreaControl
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
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.picSign = New System.Windows.Forms.PictureBox
        Me.btnClear = New System.Windows.Forms.Button
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblInfoText.Location = New System.Drawing.Point(0, 90)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(242, 18)
        Me.lblInfoText.TabIndex = 0
        Me.lblInfoText.Text = "Sign name using mouse or touch pad"
        Me.lblInfoText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picSign
        '
        Me.picSign.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSign.Location = New System.Drawing.Point(0, 0)
        Me.picSign.Name = "picSign"
        Me.picSign.Size = New System.Drawing.Size(245, 88)
        Me.picSign.TabIndex = 2
        Me.picSign.TabStop = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(187, -1)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(59, 23)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'SignAreaControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblInfoText)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.picSign)
        Me.Name = "SignAreaControl"
        Me.Size = New System.Drawing.Size(245, 113)
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents picSign As System.Windows.Forms.PictureBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
End Class
