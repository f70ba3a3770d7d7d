<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignInOnHoldUI
    Inherits SignInUI

    Friend WithEvents lblCamInfo As System.Windows.Forms.Label
    Friend WithEvents dpVisitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVisitDate As System.Windows.Forms.Label
    Friend WithEvents lnkQuickAddGroup As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkImportVisitor As System.Windows.Forms.LinkLabel
    Friend WithEvents dtpNewTime As System.Windows.Forms.DateTimePicker

    'Required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.lblCamInfo = New System.Windows.Forms.Label
        Me.dpVisitDate = New System.Windows.Forms.DateTimePicker
        Me.lblVisitDate = New System.Windows.Forms.Label
        Me.lnkQuickAddGroup = New System.Windows.Forms.LinkLabel
        Me.lnkImportVisitor = New System.Windows.Forms.LinkLabel
        Me.dtpNewTime = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'lblCamInfo
        '
        Me.lblCamInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCamInfo.Location = New System.Drawing.Point(38, 130)
        Me.lblCamInfo.Name = "lblCamInfo"
        Me.lblCamInfo.Size = New System.Drawing.Size(195, 154)
        Me.lblCamInfo.TabIndex = 11
        Me.lblCamInfo.Text = "Ingen bild kommer att tas eftersom detta är en förbokning"
        Me.lblCamInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCamInfo.Visible = False
        '
        'dpVisitDate
        '
        Me.dpVisitDate.Location = New System.Drawing.Point(296, 307)
        Me.dpVisitDate.Name = "dpVisitDate"
        Me.dpVisitDate.Size = New System.Drawing.Size(142, 20)
        Me.dpVisitDate.TabIndex = 2
        '
        'lblVisitDate
        '
        Me.lblVisitDate.AutoSize = True
        Me.lblVisitDate.Location = New System.Drawing.Point(293, 291)
        Me.lblVisitDate.Name = "lblVisitDate"
        Me.lblVisitDate.Size = New System.Drawing.Size(30, 13)
        Me.lblVisitDate.TabIndex = 2
        Me.lblVisitDate.Text = "Date"
        '
        'lnkQuickAddGroup
        '
        Me.lnkQuickAddGroup.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkQuickAddGroup.AutoSize = True
        Me.lnkQuickAddGroup.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkQuickAddGroup.Location = New System.Drawing.Point(930, 70)
        Me.lnkQuickAddGroup.Name = "lnkQuickAddGroup"
        Me.lnkQuickAddGroup.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lnkQuickAddGroup.Size = New System.Drawing.Size(67, 13)
        Me.lnkQuickAddGroup.TabIndex = 14
        Me.lnkQuickAddGroup.TabStop = True
        Me.lnkQuickAddGroup.Text = "Quick Add Group"
        '
        'lnkImportVisitor
        '
        Me.lnkImportVisitor.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkImportVisitor.AutoSize = True
        Me.lnkImportVisitor.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkImportVisitor.Location = New System.Drawing.Point(1431, 70)
        Me.lnkImportVisitor.Name = "lnkImportVisitor"
        Me.lnkImportVisitor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lnkImportVisitor.Size = New System.Drawing.Size(67, 13)
        Me.lnkImportVisitor.TabIndex = 13
        Me.lnkImportVisitor.TabStop = True
        Me.lnkImportVisitor.Text = "Import Visitor"
        '
        'dtpNewTime
        '
        Me.dtpNewTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpNewTime.Location = New System.Drawing.Point(446, 307)
        Me.dtpNewTime.Name = "dtpNewTime"
        Me.dtpNewTime.ShowUpDown = True
        Me.dtpNewTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpNewTime.TabIndex = 3
        '
        'SignInOnHoldUI
        '
        Me.Controls.Add(Me.dtpNewTime)
        Me.Controls.Add(Me.dpVisitDate)
        Me.Controls.Add(Me.lnkQuickAddGroup)
        Me.Controls.Add(Me.lnkImportVisitor)
        Me.Controls.Add(Me.lblVisitDate)
        Me.Controls.Add(Me.lblCamInfo)
        Me.Name = "SignInOnHoldUI"
        Me.Size = New System.Drawing.Size(949, 623)
        Me.Controls.SetChildIndex(Me.lblCamInfo, 0)
        Me.Controls.SetChildIndex(Me.lblVisitDate, 0)
        Me.Controls.SetChildIndex(Me.lnkQuickAddGroup, 0)
        Me.Controls.SetChildIndex(Me.lnkImportVisitor, 0)
        Me.Controls.SetChildIndex(Me.dpVisitDate, 0)
        Me.Controls.SetChildIndex(Me.dtpNewTime, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
