<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetScannerPort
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
        Me.cmbScannerCOMPort = New System.Windows.Forms.ComboBox()
        Me.lblScannerCOMPort = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnMoreSettings = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbScannerCOMPort
        '
        Me.cmbScannerCOMPort.DisplayMember = "Value"
        Me.cmbScannerCOMPort.FormattingEnabled = True
        Me.cmbScannerCOMPort.Location = New System.Drawing.Point(81, 27)
        Me.cmbScannerCOMPort.Name = "cmbScannerCOMPort"
        Me.cmbScannerCOMPort.Size = New System.Drawing.Size(63, 21)
        Me.cmbScannerCOMPort.TabIndex = 1
        Me.cmbScannerCOMPort.Text = "4"
        Me.cmbScannerCOMPort.ValueMember = "Value"
        '
        'lblScannerCOMPort
        '
        Me.lblScannerCOMPort.AutoSize = True
        Me.lblScannerCOMPort.Location = New System.Drawing.Point(16, 32)
        Me.lblScannerCOMPort.Name = "lblScannerCOMPort"
        Me.lblScannerCOMPort.Size = New System.Drawing.Size(59, 13)
        Me.lblScannerCOMPort.TabIndex = 0
        Me.lblScannerCOMPort.Text = "COM Port :"
        Me.lblScannerCOMPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(173, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(129, 64)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(31, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(31, 36)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnMoreSettings
        '
        Me.btnMoreSettings.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMoreSettings.Location = New System.Drawing.Point(19, 57)
        Me.btnMoreSettings.Name = "btnMoreSettings"
        Me.btnMoreSettings.Size = New System.Drawing.Size(125, 23)
        Me.btnMoreSettings.TabIndex = 4
        Me.btnMoreSettings.Text = "More settings..."
        Me.btnMoreSettings.Visible = False
        '
        'SetScannerPort
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(314, 97)
        Me.Controls.Add(Me.btnMoreSettings)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cmbScannerCOMPort)
        Me.Controls.Add(Me.lblScannerCOMPort)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetScannerPort"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Scanner Port"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbScannerCOMPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblScannerCOMPort As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnMoreSettings As System.Windows.Forms.Button
End Class
