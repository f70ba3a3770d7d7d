<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyListDialog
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
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblCountDownHeader = New System.Windows.Forms.Label()
        Me.btnPrintCopy = New System.Windows.Forms.Button()
        Me.btnEmergencyActivation = New System.Windows.Forms.Button()
        Me.lvwOccasions = New SolveZo.Manager.App.VisitOccasionListViewControl()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(269, 623)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(208, 61)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "EXIT"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(5, 3)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(250, 22)
        Me.lblHeader.TabIndex = 6
        Me.lblHeader.Text = "Currently logged in visitors"
        '
        'lblCountDownHeader
        '
        Me.lblCountDownHeader.AutoSize = True
        Me.lblCountDownHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountDownHeader.Location = New System.Drawing.Point(5, 662)
        Me.lblCountDownHeader.Name = "lblCountDownHeader"
        Me.lblCountDownHeader.Size = New System.Drawing.Size(148, 17)
        Me.lblCountDownHeader.TabIndex = 7
        Me.lblCountDownHeader.Text = "Page closed in (s) sec"
        '
        'btnPrintCopy
        '
        Me.btnPrintCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintCopy.Image = My.Resources.Resources.printcopy
        Me.btnPrintCopy.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnPrintCopy.Location = New System.Drawing.Point(491, 623)
        Me.btnPrintCopy.Name = "btnPrintCopy"
        Me.btnPrintCopy.Size = New System.Drawing.Size(208, 61)
        Me.btnPrintCopy.TabIndex = 3
        Me.btnPrintCopy.Text = "PRINT A COPY"
        Me.btnPrintCopy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrintCopy.UseVisualStyleBackColor = True
        '
        'btnEmergencyActivation
        '
        Me.btnEmergencyActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmergencyActivation.Image = My.Resources.Resources.emergency
        Me.btnEmergencyActivation.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnEmergencyActivation.Location = New System.Drawing.Point(729, 623)
        Me.btnEmergencyActivation.Name = "btnEmergencyActivation"
        Me.btnEmergencyActivation.Size = New System.Drawing.Size(210, 61)
        Me.btnEmergencyActivation.TabIndex = 4
        Me.btnEmergencyActivation.Text = "EMERGENCY ACTIVATION"
        Me.btnEmergencyActivation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEmergencyActivation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEmergencyActivation.UseVisualStyleBackColor = True
        '
        'lvwOccasions
        '
        Me.lvwOccasions.AllowColumnReorder = True
        Me.lvwOccasions.AllowDrop = True
        Me.lvwOccasions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwOccasions.FullRowSelect = True
        Me.lvwOccasions.Location = New System.Drawing.Point(1, 28)
        Me.lvwOccasions.Name = "lvwOccasions"
        Me.lvwOccasions.OwnerDraw = True
        Me.lvwOccasions.Size = New System.Drawing.Size(949, 589)
        Me.lvwOccasions.TabIndex = 2
        Me.lvwOccasions.UseCompatibleStateImageBehavior = False
        Me.lvwOccasions.View = System.Windows.Forms.View.Details
        '
        'EmergencyListDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(951, 693)
        Me.Controls.Add(Me.lblCountDownHeader)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPrintCopy)
        Me.Controls.Add(Me.btnEmergencyActivation)
        Me.Controls.Add(Me.lvwOccasions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EmergencyListDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EmergencyListDialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lvwOccasions As SolveZo.Manager.App.VisitOccasionListViewControl
    Friend WithEvents btnEmergencyActivation As System.Windows.Forms.Button
    Friend WithEvents btnPrintCopy As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblCountDownHeader As System.Windows.Forms.Label
End Class
