<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TodaysVisitsUI
    Inherits OccasionListPageBase

    'Form overrides dispose to clean up the component list.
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
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.PicBoxSearch = New System.Windows.Forms.PictureBox
        CType(Me.PicBoxSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Location = New System.Drawing.Point(438, 43)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(170, 20)
        Me.txtSearch.TabIndex = 49
        '
        'PicBoxSearch
        '
        Me.PicBoxSearch.BackColor = System.Drawing.SystemColors.Control
        Me.PicBoxSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBoxSearch.Image = My.Resources.Resources.search_20
        Me.PicBoxSearch.Location = New System.Drawing.Point(607, 43)
        Me.PicBoxSearch.Name = "PicBoxSearch"
        Me.PicBoxSearch.Size = New System.Drawing.Size(24, 20)
        Me.PicBoxSearch.TabIndex = 50
        Me.PicBoxSearch.TabStop = False
        '
        'TodaysVisitsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.PicBoxSearch)
        Me.Name = "TodaysVisitsUI"
        Me.Size = New System.Drawing.Size(906, 700)
        Me.Controls.SetChildIndex(Me.PicBoxSearch, 0)
        Me.Controls.SetChildIndex(Me.txtSearch, 0)
        CType(Me.PicBoxSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents PicBoxSearch As System.Windows.Forms.PictureBox
End Class
