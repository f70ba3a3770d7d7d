<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiScalesQuestionTypeUI
    Inherits PageBase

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
        Me.components = New System.ComponentModel.Container
        Me.cbQuestionTypes = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblQuestionRowChoices = New System.Windows.Forms.Label
        Me.lblQuestionColumnChoices = New System.Windows.Forms.Label
        Me.tlpAnswer = New System.Windows.Forms.TableLayoutPanel
        Me.lblQuestionAnswer = New System.Windows.Forms.Label
        Me.txtQuestionText = New System.Windows.Forms.TextBox
        Me.txtQuestionRowChoices = New System.Windows.Forms.TextBox
        Me.txtQuestionColumnChoices = New System.Windows.Forms.TextBox
        Me.lblQuestionText = New System.Windows.Forms.Label
        Me.lblQuestionName = New System.Windows.Forms.Label
        Me.txtQuestionName = New System.Windows.Forms.TextBox
        Me.lblQuestionType = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnQuestionCancel = New System.Windows.Forms.Button
        Me.btnQuestionSave = New System.Windows.Forms.Button
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.hdrTopCreateSurvey = New SolveZo.Manager.App.PageHeader
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbQuestionTypes
        '
        Me.cbQuestionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQuestionTypes.Enabled = False
        Me.cbQuestionTypes.FormattingEnabled = True
        Me.cbQuestionTypes.Items.AddRange(New Object() {"Multi Choice – Select One", "Multi Choice – Select Many", "Comment Box", "Multi-Point Scales"})
        Me.cbQuestionTypes.Location = New System.Drawing.Point(172, 11)
        Me.cbQuestionTypes.Name = "cbQuestionTypes"
        Me.cbQuestionTypes.Size = New System.Drawing.Size(296, 21)
        Me.cbQuestionTypes.TabIndex = 19
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(956, 748)
        Me.Panel1.TabIndex = 20
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(956, 748)
        Me.SplitContainer1.SplitterDistance = 678
        Me.SplitContainer1.TabIndex = 18
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.Controls.Add(Me.lblQuestionRowChoices)
        Me.Panel4.Controls.Add(Me.lblQuestionColumnChoices)
        Me.Panel4.Controls.Add(Me.tlpAnswer)
        Me.Panel4.Controls.Add(Me.lblQuestionAnswer)
        Me.Panel4.Controls.Add(Me.cbQuestionTypes)
        Me.Panel4.Controls.Add(Me.txtQuestionText)
        Me.Panel4.Controls.Add(Me.txtQuestionRowChoices)
        Me.Panel4.Controls.Add(Me.txtQuestionColumnChoices)
        Me.Panel4.Controls.Add(Me.lblQuestionText)
        Me.Panel4.Controls.Add(Me.lblQuestionName)
        Me.Panel4.Controls.Add(Me.txtQuestionName)
        Me.Panel4.Controls.Add(Me.lblQuestionType)
        Me.Panel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(956, 678)
        Me.Panel4.TabIndex = 16
        '
        'lblQuestionRowChoices
        '
        Me.lblQuestionRowChoices.Location = New System.Drawing.Point(0, 246)
        Me.lblQuestionRowChoices.Name = "lblQuestionRowChoices"
        Me.lblQuestionRowChoices.Size = New System.Drawing.Size(155, 32)
        Me.lblQuestionRowChoices.TabIndex = 23
        Me.lblQuestionRowChoices.Text = "   Question Row Choices : (One choice per line)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblQuestionRowChoices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQuestionColumnChoices
        '
        Me.lblQuestionColumnChoices.Location = New System.Drawing.Point(0, 166)
        Me.lblQuestionColumnChoices.Name = "lblQuestionColumnChoices"
        Me.lblQuestionColumnChoices.Size = New System.Drawing.Size(155, 32)
        Me.lblQuestionColumnChoices.TabIndex = 22
        Me.lblQuestionColumnChoices.Text = "   Question Column Choices : (One choice per line)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblQuestionColumnChoices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlpAnswer
        '
        Me.tlpAnswer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAnswer.AutoScroll = True
        Me.tlpAnswer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpAnswer.ColumnCount = 2
        Me.tlpAnswer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAnswer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAnswer.Location = New System.Drawing.Point(24, 339)
        Me.tlpAnswer.Name = "tlpAnswer"
        Me.tlpAnswer.RowCount = 2
        Me.tlpAnswer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAnswer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAnswer.Size = New System.Drawing.Size(917, 136)
        Me.tlpAnswer.TabIndex = 4
        '
        'lblQuestionAnswer
        '
        Me.lblQuestionAnswer.Location = New System.Drawing.Point(3, 323)
        Me.lblQuestionAnswer.Name = "lblQuestionAnswer"
        Me.lblQuestionAnswer.Size = New System.Drawing.Size(152, 13)
        Me.lblQuestionAnswer.TabIndex = 21
        Me.lblQuestionAnswer.Text = "Answer :"
        Me.lblQuestionAnswer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuestionText
        '
        Me.txtQuestionText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestionText.Location = New System.Drawing.Point(172, 83)
        Me.txtQuestionText.Multiline = True
        Me.txtQuestionText.Name = "txtQuestionText"
        Me.txtQuestionText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestionText.Size = New System.Drawing.Size(769, 65)
        Me.txtQuestionText.TabIndex = 1
        '
        'txtQuestionRowChoices
        '
        Me.txtQuestionRowChoices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestionRowChoices.Location = New System.Drawing.Point(172, 243)
        Me.txtQuestionRowChoices.Multiline = True
        Me.txtQuestionRowChoices.Name = "txtQuestionRowChoices"
        Me.txtQuestionRowChoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestionRowChoices.Size = New System.Drawing.Size(769, 65)
        Me.txtQuestionRowChoices.TabIndex = 3
        '
        'txtQuestionColumnChoices
        '
        Me.txtQuestionColumnChoices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestionColumnChoices.Location = New System.Drawing.Point(172, 163)
        Me.txtQuestionColumnChoices.Multiline = True
        Me.txtQuestionColumnChoices.Name = "txtQuestionColumnChoices"
        Me.txtQuestionColumnChoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestionColumnChoices.Size = New System.Drawing.Size(769, 65)
        Me.txtQuestionColumnChoices.TabIndex = 2
        '
        'lblQuestionText
        '
        Me.lblQuestionText.Location = New System.Drawing.Point(0, 86)
        Me.lblQuestionText.Name = "lblQuestionText"
        Me.lblQuestionText.Size = New System.Drawing.Size(155, 17)
        Me.lblQuestionText.TabIndex = 2
        Me.lblQuestionText.Text = "Question Text :"
        Me.lblQuestionText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQuestionName
        '
        Me.lblQuestionName.Location = New System.Drawing.Point(0, 50)
        Me.lblQuestionName.Name = "lblQuestionName"
        Me.lblQuestionName.Size = New System.Drawing.Size(155, 17)
        Me.lblQuestionName.TabIndex = 2
        Me.lblQuestionName.Text = "Question Name :"
        Me.lblQuestionName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuestionName
        '
        Me.txtQuestionName.Location = New System.Drawing.Point(172, 47)
        Me.txtQuestionName.Name = "txtQuestionName"
        Me.txtQuestionName.Size = New System.Drawing.Size(296, 20)
        Me.txtQuestionName.TabIndex = 0
        '
        'lblQuestionType
        '
        Me.lblQuestionType.Location = New System.Drawing.Point(0, 14)
        Me.lblQuestionType.Name = "lblQuestionType"
        Me.lblQuestionType.Size = New System.Drawing.Size(155, 17)
        Me.lblQuestionType.TabIndex = 2
        Me.lblQuestionType.Text = "QuestionType :"
        Me.lblQuestionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(956, 66)
        Me.Panel2.TabIndex = 17
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnQuestionCancel)
        Me.Panel3.Controls.Add(Me.btnQuestionSave)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(616, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(340, 66)
        Me.Panel3.TabIndex = 0
        '
        'btnQuestionCancel
        '
        Me.btnQuestionCancel.Location = New System.Drawing.Point(147, 21)
        Me.btnQuestionCancel.Name = "btnQuestionCancel"
        Me.btnQuestionCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionCancel.TabIndex = 6
        Me.btnQuestionCancel.Text = "Cancel"
        Me.btnQuestionCancel.UseVisualStyleBackColor = True
        '
        'btnQuestionSave
        '
        Me.btnQuestionSave.Location = New System.Drawing.Point(50, 21)
        Me.btnQuestionSave.Name = "btnQuestionSave"
        Me.btnQuestionSave.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionSave.TabIndex = 5
        Me.btnQuestionSave.Text = "Save"
        Me.btnQuestionSave.UseVisualStyleBackColor = True
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'hdrTopCreateSurvey
        '
        Me.hdrTopCreateSurvey.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTopCreateSurvey.InfoHeaderText = " Multi Point Scales"
        Me.hdrTopCreateSurvey.InfoImage = My.Resources.Resources.Survey_Icon_WEB
        Me.hdrTopCreateSurvey.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTopCreateSurvey.InfoText = "Create  Multi Point Scales Question"
        Me.hdrTopCreateSurvey.Location = New System.Drawing.Point(0, 0)
        Me.hdrTopCreateSurvey.Name = "hdrTopCreateSurvey"
        Me.hdrTopCreateSurvey.Size = New System.Drawing.Size(956, 65)
        Me.hdrTopCreateSurvey.TabIndex = 19
        Me.hdrTopCreateSurvey.TabStop = False
        '
        'MultiScalesQuestionTypeUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.hdrTopCreateSurvey)
        Me.Name = "MultiScalesQuestionTypeUI"
        Me.Size = New System.Drawing.Size(956, 813)
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbQuestionTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnQuestionCancel As System.Windows.Forms.Button
    Friend WithEvents btnQuestionSave As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtQuestionText As System.Windows.Forms.TextBox
    Friend WithEvents txtQuestionRowChoices As System.Windows.Forms.TextBox
    Friend WithEvents txtQuestionColumnChoices As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionText As System.Windows.Forms.Label
    Friend WithEvents lblQuestionName As System.Windows.Forms.Label
    Friend WithEvents txtQuestionName As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionType As System.Windows.Forms.Label
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents hdrTopCreateSurvey As SolveZo.Manager.App.PageHeader
    Friend WithEvents lblQuestionAnswer As System.Windows.Forms.Label
    Friend WithEvents tlpAnswer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblQuestionColumnChoices As System.Windows.Forms.Label
    Friend WithEvents lblQuestionRowChoices As System.Windows.Forms.Label

End Class
