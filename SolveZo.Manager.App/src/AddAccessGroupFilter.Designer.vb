<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddAccessGroupFilter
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblScannerCOMPort = New System.Windows.Forms.Label()
        Me.txtfilter = New System.Windows.Forms.TextBox()
        Me.lbleg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(137, 44)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(210, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'lblScannerCOMPort
        '
        Me.lblScannerCOMPort.AutoSize = True
        Me.lblScannerCOMPort.Location = New System.Drawing.Point(20, 21)
        Me.lblScannerCOMPort.Name = "lblScannerCOMPort"
        Me.lblScannerCOMPort.Size = New System.Drawing.Size(35, 13)
        Me.lblScannerCOMPort.TabIndex = 4
        Me.lblScannerCOMPort.Text = "Filter :"
        Me.lblScannerCOMPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtfilter
        '
        Me.txtfilter.Location = New System.Drawing.Point(65, 18)
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.Size = New System.Drawing.Size(212, 20)
        Me.txtfilter.TabIndex = 5
        '
        'lbleg
        '
        Me.lbleg.AutoSize = True
        Me.lbleg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleg.ForeColor = System.Drawing.Color.Red
        Me.lbleg.Location = New System.Drawing.Point(3, 86)
        Me.lbleg.Name = "lbleg"
        Me.lbleg.Size = New System.Drawing.Size(145, 16)
        Me.lbleg.TabIndex = 6
        Me.lbleg.Text = "Note:- name:’Alex*’"
        '
        'AddAccessGroupFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(305, 104)
        Me.Controls.Add(Me.lbleg)
        Me.Controls.Add(Me.txtfilter)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblScannerCOMPort)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddAccessGroupFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter setting, accessgroup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblScannerCOMPort As System.Windows.Forms.Label
    Friend WithEvents txtfilter As System.Windows.Forms.TextBox
    Friend WithEvents lbleg As System.Windows.Forms.Label
End Class
