Imports Alnovik.ApplicationFramework
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitorTimeReport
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
    Friend WithEvents pnlBottom As VisualPanel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisitorTimeReport))
        Me.pnlBottom = New Alnovik.ApplicationFramework.VisualPanel
        Me.lblVersion = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpVisitors = New System.Windows.Forms.TabPage
        Me.pnlVisitor = New System.Windows.Forms.Panel
        Me.btnShowReport = New Alnovik.ApplicationFramework.VisualButton
        Me.dnpToDate = New System.Windows.Forms.DateTimePicker
        Me.dnpFromDate = New System.Windows.Forms.DateTimePicker
        Me.txtVisitorCompany = New System.Windows.Forms.TextBox
        Me.txtVisitorName = New System.Windows.Forms.TextBox
        Me.lblToDate = New System.Windows.Forms.Label
        Me.lblFromDate = New System.Windows.Forms.Label
        Me.lblVisitorCompany = New System.Windows.Forms.Label
        Me.lblVisitorName = New System.Windows.Forms.Label
        Me.tpStaff = New System.Windows.Forms.TabPage
        Me.pnlStaff = New System.Windows.Forms.Panel
        Me.btnShowReportSummaryStaff = New Alnovik.ApplicationFramework.VisualButton
        Me.cmbStaff = New System.Windows.Forms.ComboBox
        Me.btnShowReportDetailedStaff = New Alnovik.ApplicationFramework.VisualButton
        Me.dnpToDateStaff = New System.Windows.Forms.DateTimePicker
        Me.dnpFromDateStaff = New System.Windows.Forms.DateTimePicker
        Me.lblToDateStaff = New System.Windows.Forms.Label
        Me.lblFromDateStaff = New System.Windows.Forms.Label
        Me.lblStaff = New System.Windows.Forms.Label
        Me.hdrInfo = New SolveZo.TimeReport.App.PageHeader
        Me.pnlBottom.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpVisitors.SuspendLayout()
        Me.pnlVisitor.SuspendLayout()
        Me.tpStaff.SuspendLayout()
        Me.pnlStaff.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Controls.Add(Me.lblVersion)
        Me.pnlBottom.DrawBorder = True
        Me.pnlBottom.GradientColor = System.Drawing.Color.Empty
        Me.pnlBottom.Location = New System.Drawing.Point(12, 402)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.BottomPanel
        Me.pnlBottom.Size = New System.Drawing.Size(725, 41)
        Me.pnlBottom.TabIndex = 1
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblVersion.Location = New System.Drawing.Point(411, 16)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(47, 13)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "_version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(1, 439)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(10, 53)
        Me.picLogo.TabIndex = 13
        Me.picLogo.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpVisitors)
        Me.TabControl1.Controls.Add(Me.tpStaff)
        Me.TabControl1.Location = New System.Drawing.Point(25, 75)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(712, 275)
        Me.TabControl1.TabIndex = 15
        '
        'tpVisitors
        '
        Me.tpVisitors.Controls.Add(Me.pnlVisitor)
        Me.tpVisitors.Location = New System.Drawing.Point(4, 22)
        Me.tpVisitors.Name = "tpVisitors"
        Me.tpVisitors.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVisitors.Size = New System.Drawing.Size(704, 249)
        Me.tpVisitors.TabIndex = 0
        Me.tpVisitors.Text = "Visitors"
        Me.tpVisitors.UseVisualStyleBackColor = True
        '
        'pnlVisitor
        '
        Me.pnlVisitor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVisitor.BackColor = System.Drawing.SystemColors.Control
        Me.pnlVisitor.Controls.Add(Me.btnShowReport)
        Me.pnlVisitor.Controls.Add(Me.dnpToDate)
        Me.pnlVisitor.Controls.Add(Me.dnpFromDate)
        Me.pnlVisitor.Controls.Add(Me.txtVisitorCompany)
        Me.pnlVisitor.Controls.Add(Me.txtVisitorName)
        Me.pnlVisitor.Controls.Add(Me.lblToDate)
        Me.pnlVisitor.Controls.Add(Me.lblFromDate)
        Me.pnlVisitor.Controls.Add(Me.lblVisitorCompany)
        Me.pnlVisitor.Controls.Add(Me.lblVisitorName)
        Me.pnlVisitor.Location = New System.Drawing.Point(0, 0)
        Me.pnlVisitor.Name = "pnlVisitor"
        Me.pnlVisitor.Size = New System.Drawing.Size(704, 249)
        Me.pnlVisitor.TabIndex = 0
        '
        'btnShowReport
        '
        Me.btnShowReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowReport.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnShowReport.ExtraBorderSize = 2
        Me.btnShowReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnShowReport.Location = New System.Drawing.Point(477, 207)
        Me.btnShowReport.Name = "btnShowReport"
        Me.btnShowReport.ShowExtraColorBorder = False
        Me.btnShowReport.Size = New System.Drawing.Size(207, 30)
        Me.btnShowReport.TabIndex = 20
        Me.btnShowReport.Text = "Show Report"
        Me.btnShowReport.UseVisualStyleBackColor = True
        '
        'dnpToDate
        '
        Me.dnpToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dnpToDate.Location = New System.Drawing.Point(24, 203)
        Me.dnpToDate.Name = "dnpToDate"
        Me.dnpToDate.Size = New System.Drawing.Size(253, 20)
        Me.dnpToDate.TabIndex = 19
        '
        'dnpFromDate
        '
        Me.dnpFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dnpFromDate.Location = New System.Drawing.Point(24, 146)
        Me.dnpFromDate.Name = "dnpFromDate"
        Me.dnpFromDate.Size = New System.Drawing.Size(253, 20)
        Me.dnpFromDate.TabIndex = 18
        '
        'txtVisitorCompany
        '
        Me.txtVisitorCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVisitorCompany.Location = New System.Drawing.Point(24, 90)
        Me.txtVisitorCompany.Name = "txtVisitorCompany"
        Me.txtVisitorCompany.Size = New System.Drawing.Size(253, 20)
        Me.txtVisitorCompany.TabIndex = 17
        '
        'txtVisitorName
        '
        Me.txtVisitorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVisitorName.Location = New System.Drawing.Point(24, 27)
        Me.txtVisitorName.Name = "txtVisitorName"
        Me.txtVisitorName.Size = New System.Drawing.Size(253, 20)
        Me.txtVisitorName.TabIndex = 16
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblToDate.Location = New System.Drawing.Point(21, 187)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(26, 13)
        Me.lblToDate.TabIndex = 15
        Me.lblToDate.Text = "To  "
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFromDate.Location = New System.Drawing.Point(21, 130)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(36, 13)
        Me.lblFromDate.TabIndex = 14
        Me.lblFromDate.Text = "From  "
        '
        'lblVisitorCompany
        '
        Me.lblVisitorCompany.AutoSize = True
        Me.lblVisitorCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVisitorCompany.Location = New System.Drawing.Point(21, 74)
        Me.lblVisitorCompany.Name = "lblVisitorCompany"
        Me.lblVisitorCompany.Size = New System.Drawing.Size(84, 13)
        Me.lblVisitorCompany.TabIndex = 13
        Me.lblVisitorCompany.Text = "Visitor company "
        '
        'lblVisitorName
        '
        Me.lblVisitorName.AutoSize = True
        Me.lblVisitorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVisitorName.Location = New System.Drawing.Point(21, 11)
        Me.lblVisitorName.Name = "lblVisitorName"
        Me.lblVisitorName.Size = New System.Drawing.Size(67, 13)
        Me.lblVisitorName.TabIndex = 12
        Me.lblVisitorName.Text = "Visitor name "
        '
        'tpStaff
        '
        Me.tpStaff.Controls.Add(Me.pnlStaff)
        Me.tpStaff.Location = New System.Drawing.Point(4, 22)
        Me.tpStaff.Name = "tpStaff"
        Me.tpStaff.Padding = New System.Windows.Forms.Padding(3)
        Me.tpStaff.Size = New System.Drawing.Size(704, 249)
        Me.tpStaff.TabIndex = 1
        Me.tpStaff.Text = "Staff"
        Me.tpStaff.UseVisualStyleBackColor = True
        '
        'pnlStaff
        '
        Me.pnlStaff.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStaff.BackColor = System.Drawing.SystemColors.Control
        Me.pnlStaff.Controls.Add(Me.btnShowReportSummaryStaff)
        Me.pnlStaff.Controls.Add(Me.cmbStaff)
        Me.pnlStaff.Controls.Add(Me.btnShowReportDetailedStaff)
        Me.pnlStaff.Controls.Add(Me.dnpToDateStaff)
        Me.pnlStaff.Controls.Add(Me.dnpFromDateStaff)
        Me.pnlStaff.Controls.Add(Me.lblToDateStaff)
        Me.pnlStaff.Controls.Add(Me.lblFromDateStaff)
        Me.pnlStaff.Controls.Add(Me.lblStaff)
        Me.pnlStaff.Location = New System.Drawing.Point(0, 0)
        Me.pnlStaff.Name = "pnlStaff"
        Me.pnlStaff.Size = New System.Drawing.Size(704, 249)
        Me.pnlStaff.TabIndex = 1
        '
        'btnShowReportSummaryStaff
        '
        Me.btnShowReportSummaryStaff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowReportSummaryStaff.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnShowReportSummaryStaff.ExtraBorderSize = 2
        Me.btnShowReportSummaryStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnShowReportSummaryStaff.Location = New System.Drawing.Point(477, 162)
        Me.btnShowReportSummaryStaff.Name = "btnShowReportSummaryStaff"
        Me.btnShowReportSummaryStaff.ShowExtraColorBorder = False
        Me.btnShowReportSummaryStaff.Size = New System.Drawing.Size(207, 30)
        Me.btnShowReportSummaryStaff.TabIndex = 4
        Me.btnShowReportSummaryStaff.Text = "Show report summary"
        Me.btnShowReportSummaryStaff.UseVisualStyleBackColor = True
        '
        'cmbStaff
        '
        Me.cmbStaff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStaff.FormattingEnabled = True
        Me.cmbStaff.Location = New System.Drawing.Point(24, 29)
        Me.cmbStaff.Name = "cmbStaff"
        Me.cmbStaff.Size = New System.Drawing.Size(253, 21)
        Me.cmbStaff.TabIndex = 1
        '
        'btnShowReportDetailedStaff
        '
        Me.btnShowReportDetailedStaff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowReportDetailedStaff.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnShowReportDetailedStaff.ExtraBorderSize = 2
        Me.btnShowReportDetailedStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnShowReportDetailedStaff.Location = New System.Drawing.Point(477, 207)
        Me.btnShowReportDetailedStaff.Name = "btnShowReportDetailedStaff"
        Me.btnShowReportDetailedStaff.ShowExtraColorBorder = False
        Me.btnShowReportDetailedStaff.Size = New System.Drawing.Size(207, 30)
        Me.btnShowReportDetailedStaff.TabIndex = 5
        Me.btnShowReportDetailedStaff.Text = "Show report detailed"
        Me.btnShowReportDetailedStaff.UseVisualStyleBackColor = True
        '
        'dnpToDateStaff
        '
        Me.dnpToDateStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dnpToDateStaff.Location = New System.Drawing.Point(24, 145)
        Me.dnpToDateStaff.Name = "dnpToDateStaff"
        Me.dnpToDateStaff.Size = New System.Drawing.Size(253, 20)
        Me.dnpToDateStaff.TabIndex = 3
        '
        'dnpFromDateStaff
        '
        Me.dnpFromDateStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dnpFromDateStaff.Location = New System.Drawing.Point(24, 88)
        Me.dnpFromDateStaff.Name = "dnpFromDateStaff"
        Me.dnpFromDateStaff.Size = New System.Drawing.Size(253, 20)
        Me.dnpFromDateStaff.TabIndex = 2
        '
        'lblToDateStaff
        '
        Me.lblToDateStaff.AutoSize = True
        Me.lblToDateStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblToDateStaff.Location = New System.Drawing.Point(21, 129)
        Me.lblToDateStaff.Name = "lblToDateStaff"
        Me.lblToDateStaff.Size = New System.Drawing.Size(26, 13)
        Me.lblToDateStaff.TabIndex = 15
        Me.lblToDateStaff.Text = "To  "
        '
        'lblFromDateStaff
        '
        Me.lblFromDateStaff.AutoSize = True
        Me.lblFromDateStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFromDateStaff.Location = New System.Drawing.Point(21, 72)
        Me.lblFromDateStaff.Name = "lblFromDateStaff"
        Me.lblFromDateStaff.Size = New System.Drawing.Size(36, 13)
        Me.lblFromDateStaff.TabIndex = 14
        Me.lblFromDateStaff.Text = "From  "
        '
        'lblStaff
        '
        Me.lblStaff.AutoSize = True
        Me.lblStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStaff.Location = New System.Drawing.Point(21, 11)
        Me.lblStaff.Name = "lblStaff"
        Me.lblStaff.Size = New System.Drawing.Size(29, 13)
        Me.lblStaff.TabIndex = 12
        Me.lblStaff.Text = "Staff"
        '
        'hdrInfo
        '
        Me.hdrInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hdrInfo.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrInfo.InfoHeaderColor = System.Drawing.Color.Black
        Me.hdrInfo.InfoHeaderText = "Visitor Time Report"
        Me.hdrInfo.InfoImage = My.Resources.w8_report
        Me.hdrInfo.InfoImageBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hdrInfo.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.hdrInfo.InfoText = "Enter visitor infomation, and press Show Report"
        Me.hdrInfo.LineColor = System.Drawing.Color.DimGray
        Me.hdrInfo.Location = New System.Drawing.Point(2, 2)
        Me.hdrInfo.Name = "hdrInfo"
        Me.hdrInfo.Size = New System.Drawing.Size(759, 67)
        Me.hdrInfo.TabIndex = 14
        '
        'VisitorTimeReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 466)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.hdrInfo)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VisitorTimeReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SolveZo Time Report"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpVisitors.ResumeLayout(False)
        Me.pnlVisitor.ResumeLayout(False)
        Me.pnlVisitor.PerformLayout()
        Me.tpStaff.ResumeLayout(False)
        Me.pnlStaff.ResumeLayout(False)
        Me.pnlStaff.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents hdrInfo As SolveZo.TimeReport.App.PageHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpVisitors As System.Windows.Forms.TabPage
    Friend WithEvents pnlVisitor As System.Windows.Forms.Panel
    Friend WithEvents btnShowReport As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents dnpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dnpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtVisitorCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitorName As System.Windows.Forms.TextBox
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents lblVisitorCompany As System.Windows.Forms.Label
    Friend WithEvents lblVisitorName As System.Windows.Forms.Label
    Friend WithEvents tpStaff As System.Windows.Forms.TabPage
    Friend WithEvents pnlStaff As System.Windows.Forms.Panel
    Friend WithEvents btnShowReportDetailedStaff As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents dnpToDateStaff As System.Windows.Forms.DateTimePicker
    Friend WithEvents dnpFromDateStaff As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblToDateStaff As System.Windows.Forms.Label
    Friend WithEvents lblFromDateStaff As System.Windows.Forms.Label
    Friend WithEvents lblStaff As System.Windows.Forms.Label
    Friend WithEvents cmbStaff As System.Windows.Forms.ComboBox
    Friend WithEvents btnShowReportSummaryStaff As Alnovik.ApplicationFramework.VisualButton

End Class
