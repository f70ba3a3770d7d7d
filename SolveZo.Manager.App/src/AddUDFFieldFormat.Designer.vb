<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddUDFFieldFormat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddUDFFieldFormat))
        Me.txtInputMaskleft = New System.Windows.Forms.TextBox()
        Me.lblInputMask = New System.Windows.Forms.Label()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtInputMaskright = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbInputMaskinfo = New System.Windows.Forms.PictureBox()
        Me.opt12Digit = New System.Windows.Forms.RadioButton()
        Me.opt10digit = New System.Windows.Forms.RadioButton()
        Me.optNone = New System.Windows.Forms.RadioButton()
        CType(Me.pbInputMaskinfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtInputMaskleft
        '
        Me.txtInputMaskleft.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInputMaskleft.Location = New System.Drawing.Point(136, 16)
        Me.txtInputMaskleft.MaxLength = 8
        Me.txtInputMaskleft.Name = "txtInputMaskleft"
        Me.txtInputMaskleft.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtInputMaskleft.ReadOnly = True
        Me.txtInputMaskleft.Size = New System.Drawing.Size(102, 31)
        Me.txtInputMaskleft.TabIndex = 1
        '
        'lblInputMask
        '
        Me.lblInputMask.AutoSize = True
        Me.lblInputMask.Location = New System.Drawing.Point(67, 25)
        Me.lblInputMask.Name = "lblInputMask"
        Me.lblInputMask.Size = New System.Drawing.Size(63, 13)
        Me.lblInputMask.TabIndex = 0
        Me.lblInputMask.Text = "Input Mask:"
        '
        'txtOutput
        '
        Me.txtOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutput.Location = New System.Drawing.Point(136, 55)
        Me.txtOutput.MaxLength = 13
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.Size = New System.Drawing.Size(195, 26)
        Me.txtOutput.TabIndex = 5
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Location = New System.Drawing.Point(88, 62)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(42, 13)
        Me.lblOutput.TabIndex = 4
        Me.lblOutput.Text = "Output:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(136, 104)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(241, 104)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'txtInputMaskright
        '
        Me.txtInputMaskright.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInputMaskright.Location = New System.Drawing.Point(254, 16)
        Me.txtInputMaskright.MaxLength = 4
        Me.txtInputMaskright.Name = "txtInputMaskright"
        Me.txtInputMaskright.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtInputMaskright.ReadOnly = True
        Me.txtInputMaskright.Size = New System.Drawing.Size(77, 31)
        Me.txtInputMaskright.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(240, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "-"
        '
        'pbInputMaskinfo
        '
        Me.pbInputMaskinfo.Image = CType(resources.GetObject("pbInputMaskinfo.Image"), System.Drawing.Image)
        Me.pbInputMaskinfo.Location = New System.Drawing.Point(337, 23)
        Me.pbInputMaskinfo.Name = "pbInputMaskinfo"
        Me.pbInputMaskinfo.Size = New System.Drawing.Size(16, 16)
        Me.pbInputMaskinfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbInputMaskinfo.TabIndex = 145
        Me.pbInputMaskinfo.TabStop = False
        '
        'opt12Digit
        '
        Me.opt12Digit.AutoSize = True
        Me.opt12Digit.Location = New System.Drawing.Point(11, 110)
        Me.opt12Digit.Name = "opt12Digit"
        Me.opt12Digit.Size = New System.Drawing.Size(61, 17)
        Me.opt12Digit.TabIndex = 147
        Me.opt12Digit.TabStop = True
        Me.opt12Digit.Text = "12 Digit"
        Me.opt12Digit.UseVisualStyleBackColor = True
        '
        'opt10digit
        '
        Me.opt10digit.AutoSize = True
        Me.opt10digit.Location = New System.Drawing.Point(11, 92)
        Me.opt10digit.Name = "opt10digit"
        Me.opt10digit.Size = New System.Drawing.Size(61, 17)
        Me.opt10digit.TabIndex = 146
        Me.opt10digit.TabStop = True
        Me.opt10digit.Text = "10 Digit"
        Me.opt10digit.UseVisualStyleBackColor = True
        '
        'optNone
        '
        Me.optNone.AutoSize = True
        Me.optNone.Location = New System.Drawing.Point(11, 74)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(51, 17)
        Me.optNone.TabIndex = 148
        Me.optNone.TabStop = True
        Me.optNone.Text = "None"
        Me.optNone.UseVisualStyleBackColor = True
        '
        'AddUDFFieldFormat
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(359, 136)
        Me.Controls.Add(Me.optNone)
        Me.Controls.Add(Me.opt12Digit)
        Me.Controls.Add(Me.opt10digit)
        Me.Controls.Add(Me.pbInputMaskinfo)
        Me.Controls.Add(Me.txtInputMaskright)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.txtInputMaskleft)
        Me.Controls.Add(Me.lblInputMask)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddUDFFieldFormat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add ID Format"
        CType(Me.pbInputMaskinfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtInputMaskleft As System.Windows.Forms.TextBox
    Friend WithEvents lblInputMask As System.Windows.Forms.Label
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtInputMaskright As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbInputMaskinfo As System.Windows.Forms.PictureBox
    Friend WithEvents opt12Digit As System.Windows.Forms.RadioButton
    Friend WithEvents opt10digit As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
End Class
