<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitStatistics
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.zdgStats = New ZedGraph.ZedGraphControl
        Me.SuspendLayout()
        '
        'zdgStats
        '
        Me.zdgStats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.zdgStats.IsEnableHPan = False
        Me.zdgStats.IsEnableHZoom = False
        Me.zdgStats.IsEnableVPan = False
        Me.zdgStats.IsEnableVZoom = False
        Me.zdgStats.IsShowPointValues = True
        Me.zdgStats.Location = New System.Drawing.Point(7, 8)
        Me.zdgStats.Name = "zdgStats"
        Me.zdgStats.ScrollMaxX = 0
        Me.zdgStats.ScrollMaxY = 0
        Me.zdgStats.ScrollMaxY2 = 0
        Me.zdgStats.ScrollMinX = 0
        Me.zdgStats.ScrollMinY = 0
        Me.zdgStats.ScrollMinY2 = 0
        Me.zdgStats.Size = New System.Drawing.Size(363, 254)
        Me.zdgStats.TabIndex = 0
        '
        'VisitStatistics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.zdgStats)
        Me.Name = "VisitStatistics"
        Me.Size = New System.Drawing.Size(380, 272)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents zdgStats As ZedGraph.ZedGraphControl

End Class
