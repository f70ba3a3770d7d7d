<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PreviewQuestionForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.tlpQuestionAnswers = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSurveyIntroText = New System.Windows.Forms.Label()
        Me.lblQuestionText = New System.Windows.Forms.RichTextBox()
        Me.lblQuestionNumberText = New System.Windows.Forms.Label()
        Me.btnStart = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnPrevious = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnFinish = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnNext = New Alnovik.ApplicationFramework.VisualButton()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.SplitContainer2)
        Me.Panel1.Location = New System.Drawing.Point(3, 2)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(762, 551)
        Me.Panel1.TabIndex = 19
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Right
        Me.SplitContainer2.Location = New System.Drawing.Point(45, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.tlpQuestionAnswers)
        Me.SplitContainer2.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.SplitContainer2.Size = New System.Drawing.Size(717, 551)
        Me.SplitContainer2.SplitterDistance = 55
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 1
        '
        'tlpQuestionAnswers
        '
        Me.tlpQuestionAnswers.AutoScroll = True
        Me.tlpQuestionAnswers.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpQuestionAnswers.BackColor = System.Drawing.Color.Transparent
        Me.tlpQuestionAnswers.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpQuestionAnswers.ColumnCount = 1
        Me.tlpQuestionAnswers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpQuestionAnswers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpQuestionAnswers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpQuestionAnswers.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpQuestionAnswers.Location = New System.Drawing.Point(0, 325)
        Me.tlpQuestionAnswers.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.tlpQuestionAnswers.Name = "tlpQuestionAnswers"
        Me.tlpQuestionAnswers.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.tlpQuestionAnswers.RowCount = 1
        Me.tlpQuestionAnswers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.18987!))
        Me.tlpQuestionAnswers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 59.81013!))
        Me.tlpQuestionAnswers.Size = New System.Drawing.Size(717, 168)
        Me.tlpQuestionAnswers.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.lblSurveyIntroText)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblQuestionText)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(717, 325)
        Me.FlowLayoutPanel1.TabIndex = 5
        '
        'lblSurveyIntroText
        '
        Me.lblSurveyIntroText.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurveyIntroText.Location = New System.Drawing.Point(2, 0)
        Me.lblSurveyIntroText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSurveyIntroText.Name = "lblSurveyIntroText"
        Me.lblSurveyIntroText.Size = New System.Drawing.Size(721, 21)
        Me.lblSurveyIntroText.TabIndex = 19
        Me.lblSurveyIntroText.Text = "Intro text"
        '
        'lblQuestionText
        '
        Me.lblQuestionText.BackColor = System.Drawing.SystemColors.Window
        Me.lblQuestionText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblQuestionText.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionText.Location = New System.Drawing.Point(2, 24)
        Me.lblQuestionText.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lblQuestionText.Name = "lblQuestionText"
        Me.lblQuestionText.ReadOnly = True
        Me.lblQuestionText.Size = New System.Drawing.Size(713, 298)
        Me.lblQuestionText.TabIndex = 5
        Me.lblQuestionText.TabStop = False
        Me.lblQuestionText.Text = ""
        '
        'lblQuestionNumberText
        '
        Me.lblQuestionNumberText.AutoSize = True
        Me.lblQuestionNumberText.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionNumberText.Location = New System.Drawing.Point(46, 573)
        Me.lblQuestionNumberText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQuestionNumberText.Name = "lblQuestionNumberText"
        Me.lblQuestionNumberText.Size = New System.Drawing.Size(145, 19)
        Me.lblQuestionNumberText.TabIndex = 27
        Me.lblQuestionNumberText.Text = "Question Number :"
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnStart.ExtraBorderSize = 5
        Me.btnStart.Location = New System.Drawing.Point(569, 573)
        Me.btnStart.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.ShowExtraColorBorder = True
        Me.btnStart.Size = New System.Drawing.Size(185, 41)
        Me.btnStart.TabIndex = 26
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        Me.btnStart.Visible = False
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnPrevious.ExtraBorderSize = 5
        Me.btnPrevious.Location = New System.Drawing.Point(380, 573)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.ShowExtraColorBorder = True
        Me.btnPrevious.Size = New System.Drawing.Size(185, 41)
        Me.btnPrevious.TabIndex = 25
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnFinish.ExtraBorderSize = 5
        Me.btnFinish.Location = New System.Drawing.Point(569, 573)
        Me.btnFinish.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.ShowExtraColorBorder = True
        Me.btnFinish.Size = New System.Drawing.Size(185, 41)
        Me.btnFinish.TabIndex = 29
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        Me.btnFinish.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnNext.ExtraBorderSize = 5
        Me.btnNext.Location = New System.Drawing.Point(569, 573)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.ShowExtraColorBorder = True
        Me.btnNext.Size = New System.Drawing.Size(185, 41)
        Me.btnNext.TabIndex = 28
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'PreviewQuestionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(776, 628)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblQuestionNumberText)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PreviewQuestionForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preview Survey"
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents tlpQuestionAnswers As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSurveyIntroText As System.Windows.Forms.Label
    Friend WithEvents lblQuestionText As System.Windows.Forms.RichTextBox
    Friend WithEvents lblQuestionNumberText As System.Windows.Forms.Label
    Friend WithEvents btnStart As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnPrevious As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnFinish As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnNext As Alnovik.ApplicationFramework.VisualButton
End Class
