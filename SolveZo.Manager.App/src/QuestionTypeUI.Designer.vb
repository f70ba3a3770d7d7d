<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuestionTypeUI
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
        Me.VisualPanel1 = New Alnovik.ApplicationFramework.VisualPanel
        Me.btnNext = New System.Windows.Forms.Button
        Me.cbQuestionTypes = New System.Windows.Forms.ComboBox
        Me.lblQuestionTypes = New System.Windows.Forms.Label
        Me.hdrTopQuestionType = New PageHeader
        Me.VisualPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'VisualPanel1
        '
        Me.VisualPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.VisualPanel1.Controls.Add(Me.btnNext)
        Me.VisualPanel1.Controls.Add(Me.cbQuestionTypes)
        Me.VisualPanel1.Controls.Add(Me.lblQuestionTypes)
        Me.VisualPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VisualPanel1.DrawBorder = True
        Me.VisualPanel1.GradientColor = System.Drawing.Color.Empty
        Me.VisualPanel1.Location = New System.Drawing.Point(0, 65)
        Me.VisualPanel1.Name = "VisualPanel1"
        Me.VisualPanel1.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Dialog
        Me.VisualPanel1.Size = New System.Drawing.Size(502, 166)
        Me.VisualPanel1.TabIndex = 14
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(333, 98)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 19
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'cbQuestionTypes
        '
        Me.cbQuestionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQuestionTypes.FormattingEnabled = True
        Me.cbQuestionTypes.Items.AddRange(New Object() {"Multi Choice – Select One", "Multi Choice – Select Many", "Comment Box", "Multi-Point Scales"})
        Me.cbQuestionTypes.Location = New System.Drawing.Point(186, 35)
        Me.cbQuestionTypes.Name = "cbQuestionTypes"
        Me.cbQuestionTypes.Size = New System.Drawing.Size(222, 21)
        Me.cbQuestionTypes.TabIndex = 18
        '
        'lblQuestionTypes
        '
        Me.lblQuestionTypes.AutoSize = True
        Me.lblQuestionTypes.Location = New System.Drawing.Point(81, 38)
        Me.lblQuestionTypes.Name = "lblQuestionTypes"
        Me.lblQuestionTypes.Size = New System.Drawing.Size(87, 13)
        Me.lblQuestionTypes.TabIndex = 17
        Me.lblQuestionTypes.Text = "Question Types :"
        '
        'hdrTopQuestionType
        '
        Me.hdrTopQuestionType.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.hdrTopQuestionType.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTopQuestionType.InfoHeaderText = "Question Types"
        Me.hdrTopQuestionType.InfoImage = My.Resources.Resources.Survey_Icon_WEB
        Me.hdrTopQuestionType.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTopQuestionType.InfoText = "Select question type from the list"
        Me.hdrTopQuestionType.Location = New System.Drawing.Point(0, 0)
        Me.hdrTopQuestionType.Name = "hdrTopQuestionType"
        Me.hdrTopQuestionType.Size = New System.Drawing.Size(502, 65)
        Me.hdrTopQuestionType.TabIndex = 13
        Me.hdrTopQuestionType.TabStop = False
        '
        'QuestionTypeUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 231)
        Me.Controls.Add(Me.VisualPanel1)
        Me.Controls.Add(Me.hdrTopQuestionType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QuestionTypeUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Question Type"
        Me.VisualPanel1.ResumeLayout(False)
        Me.VisualPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents hdrTopQuestionType As PageHeader
    Friend WithEvents VisualPanel1 As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents cbQuestionTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuestionTypes As System.Windows.Forms.Label
End Class
