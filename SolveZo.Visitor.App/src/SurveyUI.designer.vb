<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurveyUI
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.lblButtonTag = New System.Windows.Forms.Label()
        Me.pbNext = New System.Windows.Forms.PictureBox()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pbPrevious = New System.Windows.Forms.PictureBox()
        Me.tlpQuestionAnswers = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlQuestionBackground = New System.Windows.Forms.Panel()
        Me.lblQuestionText = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        CType(Me.pbNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLeft.SuspendLayout()
        CType(Me.pbPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlQuestionBackground.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333332!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333332!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlRight, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlLeft, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tlpQuestionAnswers, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlQuestionBackground, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1141, 691)
        Me.TableLayoutPanel1.TabIndex = 30
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.lblButtonTag)
        Me.pnlRight.Controls.Add(Me.pbNext)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(965, 3)
        Me.pnlRight.Name = "pnlRight"
        Me.TableLayoutPanel1.SetRowSpan(Me.pnlRight, 4)
        Me.pnlRight.Size = New System.Drawing.Size(94, 685)
        Me.pnlRight.TabIndex = 30
        '
        'lblButtonTag
        '
        Me.lblButtonTag.AutoSize = True
        Me.lblButtonTag.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblButtonTag.ForeColor = System.Drawing.Color.White
        Me.lblButtonTag.Location = New System.Drawing.Point(2, 283)
        Me.lblButtonTag.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblButtonTag.Name = "lblButtonTag"
        Me.lblButtonTag.Size = New System.Drawing.Size(107, 19)
        Me.lblButtonTag.TabIndex = 29
        Me.lblButtonTag.Text = "Button Text"
        Me.lblButtonTag.Visible = False
        '
        'pbNext
        '
        Me.pbNext.Image = My.Resources.Resources.w8_next
        Me.pbNext.Location = New System.Drawing.Point(4, 307)
        Me.pbNext.Name = "pbNext"
        Me.pbNext.Size = New System.Drawing.Size(85, 85)
        Me.pbNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbNext.TabIndex = 28
        Me.pbNext.TabStop = False
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.pbPrevious)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(81, 3)
        Me.pnlLeft.Name = "pnlLeft"
        Me.TableLayoutPanel1.SetRowSpan(Me.pnlLeft, 4)
        Me.pnlLeft.Size = New System.Drawing.Size(94, 685)
        Me.pnlLeft.TabIndex = 0
        '
        'pbPrevious
        '
        Me.pbPrevious.Image = My.Resources.Resources.w8_back
        Me.pbPrevious.Location = New System.Drawing.Point(5, 306)
        Me.pbPrevious.Name = "pbPrevious"
        Me.pbPrevious.Size = New System.Drawing.Size(85, 85)
        Me.pbPrevious.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbPrevious.TabIndex = 27
        Me.pbPrevious.TabStop = False
        '
        'tlpQuestionAnswers
        '
        Me.tlpQuestionAnswers.AutoScroll = True
        Me.tlpQuestionAnswers.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpQuestionAnswers.BackColor = System.Drawing.Color.Transparent
        Me.tlpQuestionAnswers.ColumnCount = 1
        Me.tlpQuestionAnswers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpQuestionAnswers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpQuestionAnswers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpQuestionAnswers.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpQuestionAnswers.Location = New System.Drawing.Point(180, 453)
        Me.tlpQuestionAnswers.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.tlpQuestionAnswers.Name = "tlpQuestionAnswers"
        Me.tlpQuestionAnswers.RowCount = 1
        Me.tlpQuestionAnswers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.18987!))
        Me.tlpQuestionAnswers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 59.81013!))
        Me.tlpQuestionAnswers.Size = New System.Drawing.Size(780, 144)
        Me.tlpQuestionAnswers.TabIndex = 33
        '
        'pnlQuestionBackground
        '
        Me.pnlQuestionBackground.BackColor = System.Drawing.Color.DimGray
        Me.pnlQuestionBackground.Controls.Add(Me.lblQuestionText)
        Me.pnlQuestionBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuestionBackground.Location = New System.Drawing.Point(181, 93)
        Me.pnlQuestionBackground.Name = "pnlQuestionBackground"
        Me.pnlQuestionBackground.Size = New System.Drawing.Size(778, 354)
        Me.pnlQuestionBackground.TabIndex = 34
        '
        'lblQuestionText
        '
        Me.lblQuestionText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblQuestionText.BackColor = System.Drawing.SystemColors.HotTrack
        Me.lblQuestionText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblQuestionText.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionText.ForeColor = System.Drawing.Color.White
        Me.lblQuestionText.Location = New System.Drawing.Point(2, 2)
        Me.lblQuestionText.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lblQuestionText.Name = "lblQuestionText"
        Me.lblQuestionText.ReadOnly = True
        Me.lblQuestionText.Size = New System.Drawing.Size(774, 350)
        Me.lblQuestionText.TabIndex = 7
        Me.lblQuestionText.TabStop = False
        Me.lblQuestionText.Text = ""
        '
        'SurveyUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.HotTrack
        Me.ClientSize = New System.Drawing.Size(1165, 701)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurveyUI"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Survey"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        CType(Me.pbNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        CType(Me.pbPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlQuestionBackground.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents lblButtonTag As System.Windows.Forms.Label
    Friend WithEvents pbNext As System.Windows.Forms.PictureBox
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pbPrevious As System.Windows.Forms.PictureBox
    Friend WithEvents tlpQuestionAnswers As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlQuestionBackground As System.Windows.Forms.Panel
    Friend WithEvents lblQuestionText As System.Windows.Forms.RichTextBox
End Class
