<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OccasionListPageBase
    Inherits PageBase

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvwOccasions = New SolveZo.Manager.App.VisitOccasionList
        Me.hdrInfo = New SolveZo.Manager.App.PageHeader
        Me.SuspendLayout()
        '
        'lvwOccasions
        '
        Me.lvwOccasions.CurrentList = Nothing
        Me.lvwOccasions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOccasions.ExecuteCommand = SolveZo.Manager.App.VisitOccasionList.ExecuteCommandType.View
        Me.lvwOccasions.InfoTextMessage = "_infotext"
        Me.lvwOccasions.InfoTextVisible = False
        Me.lvwOccasions.Location = New System.Drawing.Point(0, 67)
        Me.lvwOccasions.Name = "lvwOccasions"
        Me.lvwOccasions.OccasionListViewType = SolveZo.Manager.App.OccasionListViewType.ActiveOccasion
        Me.lvwOccasions.Padding = New System.Windows.Forms.Padding(0, 10, 4, 4)
        Me.lvwOccasions.Size = New System.Drawing.Size(699, 533)
        Me.lvwOccasions.TabIndex = 44
        '
        'hdrInfo
        '
        Me.hdrInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrInfo.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrInfo.InfoHeaderColor = System.Drawing.Color.Black
        Me.hdrInfo.InfoHeaderText = "_header"
        Me.hdrInfo.InfoImage = Nothing
        Me.hdrInfo.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrInfo.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.hdrInfo.InfoText = "_text"
        Me.hdrInfo.LineColor = System.Drawing.Color.Silver
        Me.hdrInfo.Location = New System.Drawing.Point(0, 0)
        Me.hdrInfo.Name = "hdrInfo"
        Me.hdrInfo.Size = New System.Drawing.Size(699, 67)
        Me.hdrInfo.TabIndex = 43
        Me.hdrInfo.TabStop = False
        '
        'OccasionListPageBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lvwOccasions)
        Me.Controls.Add(Me.hdrInfo)
        Me.Name = "OccasionListPageBase"
        Me.Size = New System.Drawing.Size(699, 411)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwOccasions As VisitOccasionList
    Friend WithEvents hdrInfo As PageHeader

End Class
