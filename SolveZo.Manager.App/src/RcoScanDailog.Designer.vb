<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RcoScanDailog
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
        Me.txtCardId = New System.Windows.Forms.TextBox()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.lblTryAgain = New System.Windows.Forms.Label()
        Me.btnAccept = New Alnovik.ApplicationFramework.VisualButton()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New Alnovik.ApplicationFramework.VisualButton()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCardId
        '
        Me.txtCardId.Location = New System.Drawing.Point(420, 123)
        Me.txtCardId.Name = "txtCardId"
        Me.txtCardId.ReadOnly = True
        Me.txtCardId.Size = New System.Drawing.Size(78, 20)
        Me.txtCardId.TabIndex = 16
        Me.txtCardId.Visible = False
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(71, 43)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(76, 24)
        Me.lblInfoTextHeader.TabIndex = 17
        Me.lblInfoTextHeader.Text = "_header"
        '
        'lblInfoText
        '
        Me.lblInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoText.Location = New System.Drawing.Point(72, 92)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(426, 83)
        Me.lblInfoText.TabIndex = 18
        Me.lblInfoText.Text = "_infotext"
        '
        'lblTryAgain
        '
        Me.lblTryAgain.BackColor = System.Drawing.Color.Transparent
        Me.lblTryAgain.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblTryAgain.ForeColor = System.Drawing.Color.Red
        Me.lblTryAgain.Location = New System.Drawing.Point(71, 175)
        Me.lblTryAgain.Name = "lblTryAgain"
        Me.lblTryAgain.Size = New System.Drawing.Size(427, 33)
        Me.lblTryAgain.TabIndex = 19
        '
        'btnAccept
        '
        Me.btnAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAccept.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnAccept.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnAccept.ExtraBorderSize = 2
        Me.btnAccept.Location = New System.Drawing.Point(289, 309)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.ShowExtraColorBorder = False
        Me.btnAccept.Size = New System.Drawing.Size(85, 23)
        Me.btnAccept.TabIndex = 20
        Me.btnAccept.Text = "Ok"
        '
        'picIcon
        '
        Me.picIcon.Image = Global.SolveZo.Manager.App.My.Resources.Resources.rfid_icon
        Me.picIcon.Location = New System.Drawing.Point(33, 43)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 15
        Me.picIcon.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnCancel.ExtraBorderSize = 2
        Me.btnCancel.Location = New System.Drawing.Point(386, 309)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowExtraColorBorder = False
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'RcoScanDailog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 344)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblInfoText)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.lblTryAgain)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.txtCardId)
        Me.Controls.Add(Me.picIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RcoScanDailog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Card activation"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents txtCardId As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents lblTryAgain As System.Windows.Forms.Label
    Friend WithEvents btnAccept As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnCancel As Alnovik.ApplicationFramework.VisualButton
End Class
