<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignAreaDialogUI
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
        Me.pnlSignature = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblSignHere = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.cntrlSignArea = New SolveZo.Visitor.App.SignAreaControl()
        Me.pnlSignature.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSignature
        '
        Me.pnlSignature.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSignature.Controls.Add(Me.btnCancel)
        Me.pnlSignature.Controls.Add(Me.lblSignHere)
        Me.pnlSignature.Controls.Add(Me.cntrlSignArea)
        Me.pnlSignature.Controls.Add(Me.btnNext)
        Me.pnlSignature.Location = New System.Drawing.Point(0, 0)
        Me.pnlSignature.Name = "pnlSignature"
        Me.pnlSignature.Size = New System.Drawing.Size(600, 300)
        Me.pnlSignature.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(81, 260)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(119, 30)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'lblSignHere
        '
        Me.lblSignHere.Location = New System.Drawing.Point(20, 5)
        Me.lblSignHere.Name = "lblSignHere"
        Me.lblSignHere.Size = New System.Drawing.Size(560, 20)
        Me.lblSignHere.TabIndex = 10
        Me.lblSignHere.Text = "Sign here:"
        Me.lblSignHere.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(462, 260)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(119, 30)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "Next"
        '
        'cntrlSignArea
        '
        Me.cntrlSignArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntrlSignArea.BackColor = System.Drawing.Color.White
        Me.cntrlSignArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntrlSignArea.ClearText = "Clear"
        Me.cntrlSignArea.InfoText = "Sign name using mouse or touch pad"
        Me.cntrlSignArea.Location = New System.Drawing.Point(81, 29)
        Me.cntrlSignArea.Name = "cntrlSignArea"
        Me.cntrlSignArea.Size = New System.Drawing.Size(500, 220)
        Me.cntrlSignArea.TabIndex = 9
        '
        'SignAreaDialogUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 300)
        Me.Controls.Add(Me.pnlSignature)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SignAreaDialogUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SignAreaDialogUI"
        Me.pnlSignature.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSignature As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblSignHere As System.Windows.Forms.Label
    Public WithEvents cntrlSignArea As SolveZo.Visitor.App.SignAreaControl
    Friend WithEvents btnNext As System.Windows.Forms.Button
End Class
