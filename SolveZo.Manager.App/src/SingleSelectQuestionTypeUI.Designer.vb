<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SingleSelectQuestionTypeUI
    Inherits PageBase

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
        Me.components = New System.ComponentModel.Container
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnQuestionCancel = New System.Windows.Forms.Button
        Me.btnQuestionSave = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.chkActivateSignArea = New System.Windows.Forms.CheckBox
        Me.chkStretchText = New System.Windows.Forms.CheckBox
        Me.lblVertical = New System.Windows.Forms.Label
        Me.numVertical = New System.Windows.Forms.NumericUpDown
        Me.numHorizontal = New System.Windows.Forms.NumericUpDown
        Me.lblHorisontal = New System.Windows.Forms.Label
        Me.cbAnswer = New System.Windows.Forms.ComboBox
        Me.cbQuestionTypes = New System.Windows.Forms.ComboBox
        Me.lblAnswer = New System.Windows.Forms.Label
        Me.lblQuestionChoices = New System.Windows.Forms.Label
        Me.txtQuestionChoices = New System.Windows.Forms.TextBox
        Me.lblQuestionText = New System.Windows.Forms.Label
        Me.lblQuestionName = New System.Windows.Forms.Label
        Me.txtQuestionName = New System.Windows.Forms.TextBox
        Me.lblQuestionType = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtQuestionText = New SolveZo.Common.RichTextBoxEx
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.hdrTopCreateSurvey = New SolveZo.Manager.App.PageHeader
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.numVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(905, 754)
        Me.Panel1.TabIndex = 16
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.btnQuestionCancel)
        Me.Panel3.Controls.Add(Me.btnQuestionSave)
        Me.Panel3.Location = New System.Drawing.Point(693, 700)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(197, 45)
        Me.Panel3.TabIndex = 2
        '
        'btnQuestionCancel
        '
        Me.btnQuestionCancel.Location = New System.Drawing.Point(108, 12)
        Me.btnQuestionCancel.Name = "btnQuestionCancel"
        Me.btnQuestionCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionCancel.TabIndex = 5
        Me.btnQuestionCancel.Text = "Cancel"
        Me.btnQuestionCancel.UseVisualStyleBackColor = True
        '
        'btnQuestionSave
        '
        Me.btnQuestionSave.Location = New System.Drawing.Point(11, 12)
        Me.btnQuestionSave.Name = "btnQuestionSave"
        Me.btnQuestionSave.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionSave.TabIndex = 4
        Me.btnQuestionSave.Text = "Save"
        Me.btnQuestionSave.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.chkActivateSignArea)
        Me.Panel4.Controls.Add(Me.chkStretchText)
        Me.Panel4.Controls.Add(Me.lblVertical)
        Me.Panel4.Controls.Add(Me.numVertical)
        Me.Panel4.Controls.Add(Me.numHorizontal)
        Me.Panel4.Controls.Add(Me.lblHorisontal)
        Me.Panel4.Controls.Add(Me.cbAnswer)
        Me.Panel4.Controls.Add(Me.cbQuestionTypes)
        Me.Panel4.Controls.Add(Me.lblAnswer)
        Me.Panel4.Controls.Add(Me.lblQuestionChoices)
        Me.Panel4.Controls.Add(Me.txtQuestionChoices)
        Me.Panel4.Controls.Add(Me.lblQuestionText)
        Me.Panel4.Controls.Add(Me.lblQuestionName)
        Me.Panel4.Controls.Add(Me.txtQuestionName)
        Me.Panel4.Controls.Add(Me.lblQuestionType)
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Location = New System.Drawing.Point(12, 73)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(878, 580)
        Me.Panel4.TabIndex = 1
        '
        'chkActivateSignArea
        '
        Me.chkActivateSignArea.AutoSize = True
        Me.chkActivateSignArea.Location = New System.Drawing.Point(151, 434)
        Me.chkActivateSignArea.Name = "chkActivateSignArea"
        Me.chkActivateSignArea.Size = New System.Drawing.Size(192, 17)
        Me.chkActivateSignArea.TabIndex = 6
        Me.chkActivateSignArea.Text = "Activate sign area for sign by visitor"
        Me.chkActivateSignArea.UseVisualStyleBackColor = True
        '
        'chkStretchText
        '
        Me.chkStretchText.AutoSize = True
        Me.chkStretchText.Location = New System.Drawing.Point(151, 457)
        Me.chkStretchText.Name = "chkStretchText"
        Me.chkStretchText.Size = New System.Drawing.Size(166, 17)
        Me.chkStretchText.TabIndex = 7
        Me.chkStretchText.Text = "Stretch text, question text box"
        Me.chkStretchText.UseVisualStyleBackColor = True
        '
        'lblVertical
        '
        Me.lblVertical.AutoSize = True
        Me.lblVertical.Location = New System.Drawing.Point(151, 514)
        Me.lblVertical.Name = "lblVertical"
        Me.lblVertical.Size = New System.Drawing.Size(48, 13)
        Me.lblVertical.TabIndex = 61
        Me.lblVertical.Text = "Vertical :"
        '
        'numVertical
        '
        Me.numVertical.Enabled = False
        Me.numVertical.Location = New System.Drawing.Point(217, 510)
        Me.numVertical.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numVertical.Name = "numVertical"
        Me.numVertical.Size = New System.Drawing.Size(58, 20)
        Me.numVertical.TabIndex = 9
        Me.numVertical.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numVertical.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'numHorizontal
        '
        Me.numHorizontal.Enabled = False
        Me.numHorizontal.Location = New System.Drawing.Point(217, 483)
        Me.numHorizontal.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numHorizontal.Name = "numHorizontal"
        Me.numHorizontal.Size = New System.Drawing.Size(58, 20)
        Me.numHorizontal.TabIndex = 8
        Me.numHorizontal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numHorizontal.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'lblHorisontal
        '
        Me.lblHorisontal.AutoSize = True
        Me.lblHorisontal.Location = New System.Drawing.Point(151, 485)
        Me.lblHorisontal.Name = "lblHorisontal"
        Me.lblHorisontal.Size = New System.Drawing.Size(60, 13)
        Me.lblHorisontal.TabIndex = 60
        Me.lblHorisontal.Text = "Horisontal :"
        '
        'cbAnswer
        '
        Me.cbAnswer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnswer.FormattingEnabled = True
        Me.cbAnswer.Location = New System.Drawing.Point(151, 406)
        Me.cbAnswer.Name = "cbAnswer"
        Me.cbAnswer.Size = New System.Drawing.Size(297, 21)
        Me.cbAnswer.TabIndex = 5
        '
        'cbQuestionTypes
        '
        Me.cbQuestionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQuestionTypes.Enabled = False
        Me.cbQuestionTypes.FormattingEnabled = True
        Me.cbQuestionTypes.Items.AddRange(New Object() {"Multi Choice – Select One", "Multi Choice – Select Many", "Comment Box", "Multi-Point Scales"})
        Me.cbQuestionTypes.Location = New System.Drawing.Point(151, 9)
        Me.cbQuestionTypes.Name = "cbQuestionTypes"
        Me.cbQuestionTypes.Size = New System.Drawing.Size(297, 21)
        Me.cbQuestionTypes.TabIndex = 1
        '
        'lblAnswer
        '
        Me.lblAnswer.Location = New System.Drawing.Point(0, 409)
        Me.lblAnswer.Name = "lblAnswer"
        Me.lblAnswer.Size = New System.Drawing.Size(134, 18)
        Me.lblAnswer.TabIndex = 4
        Me.lblAnswer.Text = "Answer :"
        Me.lblAnswer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQuestionChoices
        '
        Me.lblQuestionChoices.Location = New System.Drawing.Point(0, 335)
        Me.lblQuestionChoices.Name = "lblQuestionChoices"
        Me.lblQuestionChoices.Size = New System.Drawing.Size(134, 32)
        Me.lblQuestionChoices.TabIndex = 4
        Me.lblQuestionChoices.Text = "   Question Choices :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(One choice per line)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblQuestionChoices.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtQuestionChoices
        '
        Me.txtQuestionChoices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestionChoices.Location = New System.Drawing.Point(151, 332)
        Me.txtQuestionChoices.Multiline = True
        Me.txtQuestionChoices.Name = "txtQuestionChoices"
        Me.txtQuestionChoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestionChoices.Size = New System.Drawing.Size(705, 65)
        Me.txtQuestionChoices.TabIndex = 4
        '
        'lblQuestionText
        '
        Me.lblQuestionText.Location = New System.Drawing.Point(0, 78)
        Me.lblQuestionText.Name = "lblQuestionText"
        Me.lblQuestionText.Size = New System.Drawing.Size(134, 17)
        Me.lblQuestionText.TabIndex = 2
        Me.lblQuestionText.Text = "Question Text :"
        Me.lblQuestionText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQuestionName
        '
        Me.lblQuestionName.Location = New System.Drawing.Point(0, 47)
        Me.lblQuestionName.Name = "lblQuestionName"
        Me.lblQuestionName.Size = New System.Drawing.Size(134, 17)
        Me.lblQuestionName.TabIndex = 2
        Me.lblQuestionName.Text = "Question Name :"
        Me.lblQuestionName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuestionName
        '
        Me.txtQuestionName.Location = New System.Drawing.Point(151, 44)
        Me.txtQuestionName.Name = "txtQuestionName"
        Me.txtQuestionName.Size = New System.Drawing.Size(297, 20)
        Me.txtQuestionName.TabIndex = 2
        '
        'lblQuestionType
        '
        Me.lblQuestionType.Location = New System.Drawing.Point(3, 12)
        Me.lblQuestionType.Name = "lblQuestionType"
        Me.lblQuestionType.Size = New System.Drawing.Size(131, 18)
        Me.lblQuestionType.TabIndex = 2
        Me.lblQuestionType.Text = "QuestionType :"
        Me.lblQuestionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.txtQuestionText)
        Me.Panel2.Location = New System.Drawing.Point(152, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(704, 250)
        Me.Panel2.TabIndex = 3
        '
        'txtQuestionText
        '
        Me.txtQuestionText.AutoSize = True
        Me.txtQuestionText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQuestionText.Location = New System.Drawing.Point(0, 0)
        Me.txtQuestionText.Name = "txtQuestionText"
        Me.txtQuestionText.RichText = ""
        Me.txtQuestionText.RTBBackColor = System.Drawing.SystemColors.Window
        Me.txtQuestionText.RTBText = ""
        Me.txtQuestionText.RTFText = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Microsoft Sa" & _
            "ns Serif;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\f0\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtQuestionText.Size = New System.Drawing.Size(704, 250)
        Me.txtQuestionText.TabIndex = 1
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'hdrTopCreateSurvey
        '
        Me.hdrTopCreateSurvey.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTopCreateSurvey.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTopCreateSurvey.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopCreateSurvey.InfoHeaderText = " Multi Choice – Select One"
        Me.hdrTopCreateSurvey.InfoImage = My.Resources.Resources.Survey_Icon_WEB
        Me.hdrTopCreateSurvey.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTopCreateSurvey.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTopCreateSurvey.InfoText = "Create  Multi Choice – Select One Question"
        Me.hdrTopCreateSurvey.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopCreateSurvey.Location = New System.Drawing.Point(0, 0)
        Me.hdrTopCreateSurvey.Name = "hdrTopCreateSurvey"
        Me.hdrTopCreateSurvey.Size = New System.Drawing.Size(925, 67)
        Me.hdrTopCreateSurvey.TabIndex = 15
        Me.hdrTopCreateSurvey.TabStop = False
        '
        'SingleSelectQuestionTypeUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.hdrTopCreateSurvey)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "SingleSelectQuestionTypeUI"
        Me.Size = New System.Drawing.Size(908, 780)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.numVertical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents hdrTopCreateSurvey As SolveZo.Manager.App.PageHeader
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnQuestionCancel As System.Windows.Forms.Button
    Friend WithEvents btnQuestionSave As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkStretchText As System.Windows.Forms.CheckBox
    Friend WithEvents lblVertical As System.Windows.Forms.Label
    Friend WithEvents numVertical As System.Windows.Forms.NumericUpDown
    Friend WithEvents numHorizontal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHorisontal As System.Windows.Forms.Label
    Friend WithEvents cbAnswer As System.Windows.Forms.ComboBox
    Friend WithEvents cbQuestionTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnswer As System.Windows.Forms.Label
    Friend WithEvents lblQuestionChoices As System.Windows.Forms.Label
    Friend WithEvents txtQuestionChoices As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionText As System.Windows.Forms.Label
    Friend WithEvents lblQuestionName As System.Windows.Forms.Label
    Friend WithEvents txtQuestionName As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionType As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtQuestionText As SolveZo.Common.RichTextBoxEx
    Friend WithEvents chkActivateSignArea As System.Windows.Forms.CheckBox

End Class
