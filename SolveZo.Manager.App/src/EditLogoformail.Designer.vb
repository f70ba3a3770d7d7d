<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditLogoformail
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
        Me.lblLogo = New System.Windows.Forms.Label()
        Me.btnLogoImageClear = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnLogoImageSelect = New Alnovik.ApplicationFramework.VisualButton()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLogo
        '
        Me.lblLogo.AutoSize = True
        Me.lblLogo.Location = New System.Drawing.Point(13, 2)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(31, 13)
        Me.lblLogo.TabIndex = 51
        Me.lblLogo.Text = "Logo"
        '
        'btnLogoImageClear
        '
        Me.btnLogoImageClear.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnLogoImageClear.ExtraBorderSize = 2
        Me.btnLogoImageClear.Location = New System.Drawing.Point(198, 21)
        Me.btnLogoImageClear.Name = "btnLogoImageClear"
        Me.btnLogoImageClear.ShowExtraColorBorder = False
        Me.btnLogoImageClear.Size = New System.Drawing.Size(85, 24)
        Me.btnLogoImageClear.TabIndex = 50
        Me.btnLogoImageClear.Text = "Ta bort"
        Me.btnLogoImageClear.UseVisualStyleBackColor = True
        '
        'btnLogoImageSelect
        '
        Me.btnLogoImageSelect.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnLogoImageSelect.ExtraBorderSize = 2
        Me.btnLogoImageSelect.Location = New System.Drawing.Point(198, 66)
        Me.btnLogoImageSelect.Name = "btnLogoImageSelect"
        Me.btnLogoImageSelect.ShowExtraColorBorder = False
        Me.btnLogoImageSelect.Size = New System.Drawing.Size(85, 24)
        Me.btnLogoImageSelect.TabIndex = 48
        Me.btnLogoImageSelect.Text = "Bläddra..."
        Me.btnLogoImageSelect.UseVisualStyleBackColor = True
        '
        'picLogo
        '
        Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLogo.Location = New System.Drawing.Point(16, 20)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(176, 90)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 49
        Me.picLogo.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOK.ExtraBorderSize = 2
        Me.btnOK.Location = New System.Drawing.Point(130, 161)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = False
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 46
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(227, 161)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 47
        Me.btnCancel.Text = "Cancel"
        '
        'EditLogoformail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(325, 188)
        Me.Controls.Add(Me.lblLogo)
        Me.Controls.Add(Me.btnLogoImageClear)
        Me.Controls.Add(Me.btnLogoImageSelect)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditLogoformail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Logo for mail"
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLogo As System.Windows.Forms.Label
    Friend WithEvents btnLogoImageClear As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnLogoImageSelect As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
End Class
