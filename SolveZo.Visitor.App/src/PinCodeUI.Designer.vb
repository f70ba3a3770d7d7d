<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PinCodeUI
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
        Me.lblValidation = New System.Windows.Forms.Label
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.txtPin1 = New System.Windows.Forms.TextBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.pnlBack = New System.Windows.Forms.Panel
        Me.btnClear = New System.Windows.Forms.PictureBox
        Me.txtPin2 = New System.Windows.Forms.TextBox
        Me.txtPin4 = New System.Windows.Forms.TextBox
        Me.txtPin3 = New System.Windows.Forms.TextBox
        Me.pnlKeyboard = New System.Windows.Forms.Panel
        Me.pnlBack.SuspendLayout()
        CType(Me.btnClear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblValidation
        '
        Me.lblValidation.AutoSize = True
        Me.lblValidation.BackColor = System.Drawing.Color.Transparent
        Me.lblValidation.ForeColor = System.Drawing.Color.Red
        Me.lblValidation.Location = New System.Drawing.Point(3, 32)
        Me.lblValidation.Name = "lblValidation"
        Me.lblValidation.Size = New System.Drawing.Size(104, 13)
        Me.lblValidation.TabIndex = 1
        Me.lblValidation.Text = "* PIN code is wrong!"
        Me.lblValidation.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblValidation.Visible = False
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(2, 3)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(124, 24)
        Me.lblInfoTextHeader.TabIndex = 0
        Me.lblInfoTextHeader.Text = "Enter PinCode"
        Me.lblInfoTextHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPin1
        '
        Me.txtPin1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPin1.Location = New System.Drawing.Point(32, 76)
        Me.txtPin1.MaxLength = 1
        Me.txtPin1.Name = "txtPin1"
        Me.txtPin1.Size = New System.Drawing.Size(49, 49)
        Me.txtPin1.TabIndex = 2
        Me.txtPin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(2, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(94, 38)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Visible = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(315, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(95, 41)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Back"
        Me.Cancel_Button.Visible = False
        '
        'pnlBack
        '
        Me.pnlBack.Controls.Add(Me.btnClear)
        Me.pnlBack.Controls.Add(Me.txtPin2)
        Me.pnlBack.Controls.Add(Me.txtPin1)
        Me.pnlBack.Controls.Add(Me.txtPin4)
        Me.pnlBack.Controls.Add(Me.txtPin3)
        Me.pnlBack.Controls.Add(Me.Cancel_Button)
        Me.pnlBack.Controls.Add(Me.lblValidation)
        Me.pnlBack.Controls.Add(Me.OK_Button)
        Me.pnlBack.Controls.Add(Me.lblInfoTextHeader)
        Me.pnlBack.Controls.Add(Me.pnlKeyboard)
        Me.pnlBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBack.Location = New System.Drawing.Point(0, 0)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.Size = New System.Drawing.Size(413, 568)
        Me.pnlBack.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.Image = My.Resources.Resources.backspace_red
        Me.btnClear.Location = New System.Drawing.Point(297, 68)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(72, 64)
        Me.btnClear.TabIndex = 11
        Me.btnClear.TabStop = False
        '
        'txtPin2
        '
        Me.txtPin2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPin2.Location = New System.Drawing.Point(99, 76)
        Me.txtPin2.MaxLength = 1
        Me.txtPin2.Name = "txtPin2"
        Me.txtPin2.Size = New System.Drawing.Size(49, 49)
        Me.txtPin2.TabIndex = 3
        Me.txtPin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPin4
        '
        Me.txtPin4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPin4.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPin4.Location = New System.Drawing.Point(233, 76)
        Me.txtPin4.MaxLength = 1
        Me.txtPin4.Name = "txtPin4"
        Me.txtPin4.Size = New System.Drawing.Size(49, 49)
        Me.txtPin4.TabIndex = 5
        Me.txtPin4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPin3
        '
        Me.txtPin3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPin3.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPin3.Location = New System.Drawing.Point(166, 76)
        Me.txtPin3.MaxLength = 1
        Me.txtPin3.Name = "txtPin3"
        Me.txtPin3.Size = New System.Drawing.Size(49, 49)
        Me.txtPin3.TabIndex = 4
        Me.txtPin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlKeyboard
        '
        Me.pnlKeyboard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlKeyboard.Location = New System.Drawing.Point(2, 152)
        Me.pnlKeyboard.Name = "pnlKeyboard"
        Me.pnlKeyboard.Size = New System.Drawing.Size(408, 413)
        Me.pnlKeyboard.TabIndex = 10
        '
        'PinCodeUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlBack)
        Me.Name = "PinCodeUI"
        Me.Size = New System.Drawing.Size(413, 568)
        Me.pnlBack.ResumeLayout(False)
        Me.pnlBack.PerformLayout()
        CType(Me.btnClear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblValidation As System.Windows.Forms.Label
    Public WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Public WithEvents txtPin1 As System.Windows.Forms.TextBox
    Public WithEvents OK_Button As System.Windows.Forms.Button
    Public WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents pnlBack As System.Windows.Forms.Panel
    Public WithEvents txtPin2 As System.Windows.Forms.TextBox
    Public WithEvents txtPin3 As System.Windows.Forms.TextBox
    Public WithEvents txtPin4 As System.Windows.Forms.TextBox
    Friend WithEvents pnlKeyboard As System.Windows.Forms.Panel
    Friend WithEvents btnClear As System.Windows.Forms.PictureBox

End Class
