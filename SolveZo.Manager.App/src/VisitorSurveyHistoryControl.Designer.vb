<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitorSurveyHistoryControl
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvwVisitorSurveyHistory = New System.Windows.Forms.ListView
        Me.colSurvey = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colQuestion = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colAnswer = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'lvwVisitorSurveyHistory
        '
        Me.lvwVisitorSurveyHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSurvey, Me.colQuestion, Me.colAnswer})
        Me.lvwVisitorSurveyHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwVisitorSurveyHistory.FullRowSelect = True
        Me.lvwVisitorSurveyHistory.GridLines = True
        Me.lvwVisitorSurveyHistory.Location = New System.Drawing.Point(0, 0)
        Me.lvwVisitorSurveyHistory.Name = "lvwVisitorSurveyHistory"
        Me.lvwVisitorSurveyHistory.Size = New System.Drawing.Size(540, 182)
        Me.lvwVisitorSurveyHistory.TabIndex = 9
        Me.lvwVisitorSurveyHistory.UseCompatibleStateImageBehavior = False
        Me.lvwVisitorSurveyHistory.View = System.Windows.Forms.View.Details
        '
        'colSurvey
        '
        Me.colSurvey.Text = "Survey"
        Me.colSurvey.Width = 0
        '
        'colQuestion
        '
        Me.colQuestion.Text = "Question"
        Me.colQuestion.Width = 440
        '
        'colAnswer
        '
        Me.colAnswer.Text = "Answer"
        Me.colAnswer.Width = 85
        '
        'VisitorSurveyHistoryControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lvwVisitorSurveyHistory)
        Me.Name = "VisitorSurveyHistoryControl"
        Me.Size = New System.Drawing.Size(540, 182)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwVisitorSurveyHistory As System.Windows.Forms.ListView
    Friend WithEvents colSurvey As System.Windows.Forms.ColumnHeader
    Friend WithEvents colQuestion As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAnswer As System.Windows.Forms.ColumnHeader

End Class
