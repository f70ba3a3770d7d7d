<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OnHoldVisitsUI
    Inherits SolveZo.Manager.App.OccasionListPageBase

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
        Me.chkViewToDaysPrebooked = New System.Windows.Forms.CheckBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.chkPreRegisterVisit = New System.Windows.Forms.CheckBox()
        Me.chkPrebookedVisit = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkViewToDaysPrebooked
        '
        Me.chkViewToDaysPrebooked.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkViewToDaysPrebooked.AutoSize = True
        Me.chkViewToDaysPrebooked.Checked = True
        Me.chkViewToDaysPrebooked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewToDaysPrebooked.Location = New System.Drawing.Point(445, 39)
        Me.chkViewToDaysPrebooked.Name = "chkViewToDaysPrebooked"
        Me.chkViewToDaysPrebooked.Size = New System.Drawing.Size(167, 17)
        Me.chkViewToDaysPrebooked.TabIndex = 45
        Me.chkViewToDaysPrebooked.Text = "View todays prebooked visitor"
        Me.chkViewToDaysPrebooked.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Location = New System.Drawing.Point(445, 15)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(170, 20)
        Me.txtSearch.TabIndex = 47
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = My.Resources.Resources.search_20
        Me.PictureBox2.Location = New System.Drawing.Point(614, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 20)
        Me.PictureBox2.TabIndex = 48
        Me.PictureBox2.TabStop = False
        '
        'chkPreRegisterVisit
        '
        Me.chkPreRegisterVisit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPreRegisterVisit.AutoSize = True
        Me.chkPreRegisterVisit.Checked = True
        Me.chkPreRegisterVisit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreRegisterVisit.Location = New System.Drawing.Point(293, 39)
        Me.chkPreRegisterVisit.Name = "chkPreRegisterVisit"
        Me.chkPreRegisterVisit.Size = New System.Drawing.Size(146, 17)
        Me.chkPreRegisterVisit.TabIndex = 49
        Me.chkPreRegisterVisit.Text = "View pre registered visitor"
        Me.chkPreRegisterVisit.UseVisualStyleBackColor = True
        '
        'chkPrebookedVisit
        '
        Me.chkPrebookedVisit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrebookedVisit.AutoSize = True
        Me.chkPrebookedVisit.Checked = True
        Me.chkPrebookedVisit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrebookedVisit.Location = New System.Drawing.Point(154, 39)
        Me.chkPrebookedVisit.Name = "chkPrebookedVisit"
        Me.chkPrebookedVisit.Size = New System.Drawing.Size(133, 17)
        Me.chkPrebookedVisit.TabIndex = 50
        Me.chkPrebookedVisit.Text = "View prebooked visitor"
        Me.chkPrebookedVisit.UseVisualStyleBackColor = True
        '
        'OnHoldVisitsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkPrebookedVisit)
        Me.Controls.Add(Me.chkPreRegisterVisit)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.chkViewToDaysPrebooked)
        Me.Name = "OnHoldVisitsUI"
        Me.Size = New System.Drawing.Size(650, 346)
        Me.Controls.SetChildIndex(Me.chkViewToDaysPrebooked, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.txtSearch, 0)
        Me.Controls.SetChildIndex(Me.chkPreRegisterVisit, 0)
        Me.Controls.SetChildIndex(Me.chkPrebookedVisit, 0)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkViewToDaysPrebooked As System.Windows.Forms.CheckBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents chkPreRegisterVisit As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrebookedVisit As System.Windows.Forms.CheckBox

End Class
