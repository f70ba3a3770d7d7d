Imports Alnovik.ApplicationFramework

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EditVisitorHistorySettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnOK = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.cmbIntervalPeriod = New System.Windows.Forms.ComboBox()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnOK.ExtraBorderSize = 2
        Me.btnOK.Location = New System.Drawing.Point(216, 113)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowExtraColorBorder = False
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(313, 113)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'lblInformation
        '
        Me.lblInformation.Location = New System.Drawing.Point(64, 19)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(311, 46)
        Me.lblInformation.TabIndex = 10
        Me.lblInformation.Text = "Changing below settings will clear visitor transactions by given value. Deleted t" &
    "ransactions cant be restored,"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.info_32
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 16
        Me.picIcon.TabStop = False
        '
        'cmbIntervalPeriod
        '
        Me.cmbIntervalPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntervalPeriod.FormattingEnabled = True
        Me.cmbIntervalPeriod.Location = New System.Drawing.Point(67, 68)
        Me.cmbIntervalPeriod.Name = "cmbIntervalPeriod"
        Me.cmbIntervalPeriod.Size = New System.Drawing.Size(167, 21)
        Me.cmbIntervalPeriod.TabIndex = 17
        '
        'EditVisitorHistorySettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(404, 148)
        Me.Controls.Add(Me.cmbIntervalPeriod)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblInformation)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditVisitorHistorySettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EditVisitorHistorySettings"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As VisualButton
    Friend WithEvents btnCancel As VisualButton
    Friend WithEvents lblInformation As Label
    Friend WithEvents picIcon As PictureBox
    Friend WithEvents cmbIntervalPeriod As ComboBox

End Class
