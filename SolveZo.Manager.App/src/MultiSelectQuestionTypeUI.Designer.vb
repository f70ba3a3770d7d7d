<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiSelectQuestionTypeUI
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
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblQuestionChoices = New System.Windows.Forms.Label()
        Me.flpAnswer = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbQuestionTypes = New System.Windows.Forms.ComboBox()
        Me.lblAnswer = New System.Windows.Forms.Label()
        Me.txtQuestionText = New System.Windows.Forms.TextBox()
        Me.txtQuestionChoices = New System.Windows.Forms.TextBox()
        Me.lblQuestionText = New System.Windows.Forms.Label()
        Me.lblQuestionName = New System.Windows.Forms.Label()
        Me.txtQuestionName = New System.Windows.Forms.TextBox()
        Me.lblQuestionType = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnQuestionCancel = New System.Windows.Forms.Button()
        Me.btnQuestionSave = New System.Windows.Forms.Button()
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.hdrTopCreateSurvey = New SolveZo.Manager.App.PageHeader()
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(863, 749)
        Me.Panel1.TabIndex = 18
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
        Me.SplitContainer1.Size = New System.Drawing.Size(863, 749)
        Me.SplitContainer1.SplitterDistance = 669
        Me.SplitContainer1.TabIndex = 18
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.lblQuestionChoices)
        Me.Panel4.Controls.Add(Me.flpAnswer)
        Me.Panel4.Controls.Add(Me.cbQuestionTypes)
        Me.Panel4.Controls.Add(Me.lblAnswer)
        Me.Panel4.Controls.Add(Me.txtQuestionText)
        Me.Panel4.Controls.Add(Me.txtQuestionChoices)
        Me.Panel4.Controls.Add(Me.lblQuestionText)
        Me.Panel4.Controls.Add(Me.lblQuestionName)
        Me.Panel4.Controls.Add(Me.txtQuestionName)
        Me.Panel4.Controls.Add(Me.lblQuestionType)
        Me.Panel4.Location = New System.Drawing.Point(3, 27)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(833, 377)
        Me.Panel4.TabIndex = 16
        '
        'lblQuestionChoices
        '
        Me.lblQuestionChoices.Location = New System.Drawing.Point(5, 199)
        Me.lblQuestionChoices.Name = "lblQuestionChoices"
        Me.lblQuestionChoices.Size = New System.Drawing.Size(109, 32)
        Me.lblQuestionChoices.TabIndex = 21
        Me.lblQuestionChoices.Text = "   Question Choices :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(One choice per line)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'flpAnswer
        '
        Me.flpAnswer.AutoScroll = True
        Me.flpAnswer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpAnswer.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpAnswer.Location = New System.Drawing.Point(131, 288)
        Me.flpAnswer.Name = "flpAnswer"
        Me.flpAnswer.Size = New System.Drawing.Size(296, 86)
        Me.flpAnswer.TabIndex = 3
        Me.flpAnswer.WrapContents = False
        '
        'cbQuestionTypes
        '
        Me.cbQuestionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQuestionTypes.Enabled = False
        Me.cbQuestionTypes.FormattingEnabled = True
        Me.cbQuestionTypes.Items.AddRange(New Object() {"Multi Choice – Select One", "Multi Choice – Select Many", "Comment Box", "Multi-Point Scales"})
        Me.cbQuestionTypes.Location = New System.Drawing.Point(131, 10)
        Me.cbQuestionTypes.Name = "cbQuestionTypes"
        Me.cbQuestionTypes.Size = New System.Drawing.Size(296, 21)
        Me.cbQuestionTypes.TabIndex = 19
        '
        'lblAnswer
        '
        Me.lblAnswer.Location = New System.Drawing.Point(0, 288)
        Me.lblAnswer.Name = "lblAnswer"
        Me.lblAnswer.Size = New System.Drawing.Size(114, 17)
        Me.lblAnswer.TabIndex = 4
        Me.lblAnswer.Text = "Answer :"
        Me.lblAnswer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuestionText
        '
        Me.txtQuestionText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestionText.Location = New System.Drawing.Point(131, 105)
        Me.txtQuestionText.Multiline = True
        Me.txtQuestionText.Name = "txtQuestionText"
        Me.txtQuestionText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestionText.Size = New System.Drawing.Size(688, 65)
        Me.txtQuestionText.TabIndex = 1
        '
        'txtQuestionChoices
        '
        Me.txtQuestionChoices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestionChoices.Location = New System.Drawing.Point(131, 196)
        Me.txtQuestionChoices.Multiline = True
        Me.txtQuestionChoices.Name = "txtQuestionChoices"
        Me.txtQuestionChoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestionChoices.Size = New System.Drawing.Size(688, 65)
        Me.txtQuestionChoices.TabIndex = 2
        '
        'lblQuestionText
        '
        Me.lblQuestionText.Location = New System.Drawing.Point(0, 108)
        Me.lblQuestionText.Name = "lblQuestionText"
        Me.lblQuestionText.Size = New System.Drawing.Size(114, 15)
        Me.lblQuestionText.TabIndex = 2
        Me.lblQuestionText.Text = "Question Text :"
        Me.lblQuestionText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQuestionName
        '
        Me.lblQuestionName.Location = New System.Drawing.Point(0, 62)
        Me.lblQuestionName.Name = "lblQuestionName"
        Me.lblQuestionName.Size = New System.Drawing.Size(114, 17)
        Me.lblQuestionName.TabIndex = 2
        Me.lblQuestionName.Text = "Question Name :"
        Me.lblQuestionName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuestionName
        '
        Me.txtQuestionName.Location = New System.Drawing.Point(131, 59)
        Me.txtQuestionName.Name = "txtQuestionName"
        Me.txtQuestionName.Size = New System.Drawing.Size(296, 20)
        Me.txtQuestionName.TabIndex = 0
        '
        'lblQuestionType
        '
        Me.lblQuestionType.Location = New System.Drawing.Point(0, 13)
        Me.lblQuestionType.Name = "lblQuestionType"
        Me.lblQuestionType.Size = New System.Drawing.Size(114, 18)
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
        Me.Panel2.Size = New System.Drawing.Size(863, 76)
        Me.Panel2.TabIndex = 17
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnQuestionCancel)
        Me.Panel3.Controls.Add(Me.btnQuestionSave)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(523, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(340, 76)
        Me.Panel3.TabIndex = 0
        '
        'btnQuestionCancel
        '
        Me.btnQuestionCancel.Location = New System.Drawing.Point(161, 32)
        Me.btnQuestionCancel.Name = "btnQuestionCancel"
        Me.btnQuestionCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionCancel.TabIndex = 5
        Me.btnQuestionCancel.Text = "Cancel"
        Me.btnQuestionCancel.UseVisualStyleBackColor = True
        '
        'btnQuestionSave
        '
        Me.btnQuestionSave.Location = New System.Drawing.Point(64, 32)
        Me.btnQuestionSave.Name = "btnQuestionSave"
        Me.btnQuestionSave.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionSave.TabIndex = 4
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
        Me.hdrTopCreateSurvey.InfoHeaderText = " Multi Choice – Select Many"
        Me.hdrTopCreateSurvey.InfoImage = My.Resources.Resources.Survey_Icon_WEB
        Me.hdrTopCreateSurvey.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTopCreateSurvey.InfoText = "Create  Multi Choice – Select Many Question"
        Me.hdrTopCreateSurvey.Location = New System.Drawing.Point(0, 0)
        Me.hdrTopCreateSurvey.Name = "hdrTopCreateSurvey"
        Me.hdrTopCreateSurvey.Size = New System.Drawing.Size(863, 65)
        Me.hdrTopCreateSurvey.TabIndex = 17
        Me.hdrTopCreateSurvey.TabStop = False
        '
        'MultiSelectQuestionTypeUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.hdrTopCreateSurvey)
        Me.Name = "MultiSelectQuestionTypeUI"
        Me.Size = New System.Drawing.Size(863, 814)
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnQuestionCancel As System.Windows.Forms.Button
    Friend WithEvents btnQuestionSave As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cbQuestionTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnswer As System.Windows.Forms.Label
    Friend WithEvents txtQuestionText As System.Windows.Forms.TextBox
    Friend WithEvents txtQuestionChoices As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionText As System.Windows.Forms.Label
    Friend WithEvents lblQuestionName As System.Windows.Forms.Label
    Friend WithEvents txtQuestionName As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionType As System.Windows.Forms.Label
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents hdrTopCreateSurvey As PageHeader
    Friend WithEvents flpAnswer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblQuestionChoices As System.Windows.Forms.Label

End Class
