<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportListWizard
    Inherits System.Windows.Forms.UserControl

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
        Me.lblSelectedRowDec = New System.Windows.Forms.Label()
        Me.lblEntireListDec = New System.Windows.Forms.Label()
        Me.radSelectedRows = New System.Windows.Forms.RadioButton()
        Me.radEntireList = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblInfoTextHeader = New System.Windows.Forms.Label()
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.chkExportPicturesToEachRow = New System.Windows.Forms.CheckBox()
        Me.chkExportPicturesToDestination = New System.Windows.Forms.CheckBox()
        Me.btnSelectPath = New System.Windows.Forms.Button()
        Me.txtDirectoryPath = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSelectedRowDec
        '
        Me.lblSelectedRowDec.Location = New System.Drawing.Point(49, 172)
        Me.lblSelectedRowDec.Name = "lblSelectedRowDec"
        Me.lblSelectedRowDec.Size = New System.Drawing.Size(412, 48)
        Me.lblSelectedRowDec.TabIndex = 62
        Me.lblSelectedRowDec.Text = "Select this option to export the selected items from the list. This option is onl" & _
            "y available if you have made a selection in the list."
        '
        'lblEntireListDec
        '
        Me.lblEntireListDec.Location = New System.Drawing.Point(49, 118)
        Me.lblEntireListDec.Name = "lblEntireListDec"
        Me.lblEntireListDec.Size = New System.Drawing.Size(412, 18)
        Me.lblEntireListDec.TabIndex = 61
        Me.lblEntireListDec.Text = "Select this option to export all the rows  in the list."
        '
        'radSelectedRows
        '
        Me.radSelectedRows.AutoSize = True
        Me.radSelectedRows.Location = New System.Drawing.Point(30, 153)
        Me.radSelectedRows.Name = "radSelectedRows"
        Me.radSelectedRows.Size = New System.Drawing.Size(92, 17)
        Me.radSelectedRows.TabIndex = 60
        Me.radSelectedRows.TabStop = True
        Me.radSelectedRows.Text = "Selected rows"
        Me.radSelectedRows.UseVisualStyleBackColor = True
        '
        'radEntireList
        '
        Me.radEntireList.AutoSize = True
        Me.radEntireList.Checked = True
        Me.radEntireList.Location = New System.Drawing.Point(30, 98)
        Me.radEntireList.Name = "radEntireList"
        Me.radEntireList.Size = New System.Drawing.Size(67, 17)
        Me.radEntireList.TabIndex = 59
        Me.radEntireList.TabStop = True
        Me.radEntireList.Text = "Entire list"
        Me.radEntireList.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblInfoTextHeader)
        Me.Panel1.Controls.Add(Me.lblInfoText)
        Me.Panel1.Location = New System.Drawing.Point(-1, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(476, 60)
        Me.Panel1.TabIndex = 58
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label2.Location = New System.Drawing.Point(-1, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(478, 1)
        Me.Label2.TabIndex = 58
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.Black
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(14, 13)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(60, 13)
        Me.lblInfoTextHeader.TabIndex = 56
        Me.lblInfoTextHeader.Text = "Selection"
        '
        'lblInfoText
        '
        Me.lblInfoText.Location = New System.Drawing.Point(28, 28)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(445, 18)
        Me.lblInfoText.TabIndex = 55
        Me.lblInfoText.Text = "Please select which item to export"
        '
        'chkExportPicturesToEachRow
        '
        Me.chkExportPicturesToEachRow.AutoSize = True
        Me.chkExportPicturesToEachRow.Location = New System.Drawing.Point(30, 223)
        Me.chkExportPicturesToEachRow.Name = "chkExportPicturesToEachRow"
        Me.chkExportPicturesToEachRow.Size = New System.Drawing.Size(162, 17)
        Me.chkExportPicturesToEachRow.TabIndex = 101
        Me.chkExportPicturesToEachRow.Text = "Export thumnails at each row"
        Me.chkExportPicturesToEachRow.UseVisualStyleBackColor = True
        Me.chkExportPicturesToEachRow.Visible = False
        '
        'chkExportPicturesToDestination
        '
        Me.chkExportPicturesToDestination.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkExportPicturesToDestination.Location = New System.Drawing.Point(30, 246)
        Me.chkExportPicturesToDestination.Name = "chkExportPicturesToDestination"
        Me.chkExportPicturesToDestination.Size = New System.Drawing.Size(403, 30)
        Me.chkExportPicturesToDestination.TabIndex = 102
        Me.chkExportPicturesToDestination.Text = "Export all pictures to a destination (Prompt for location at download)"
        Me.chkExportPicturesToDestination.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkExportPicturesToDestination.UseVisualStyleBackColor = True
        Me.chkExportPicturesToDestination.Visible = False
        '
        'btnSelectPath
        '
        Me.btnSelectPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectPath.Location = New System.Drawing.Point(358, 277)
        Me.btnSelectPath.Name = "btnSelectPath"
        Me.btnSelectPath.Size = New System.Drawing.Size(28, 22)
        Me.btnSelectPath.TabIndex = 104
        Me.btnSelectPath.Text = "..."
        Me.btnSelectPath.Visible = False
        '
        'txtDirectoryPath
        '
        Me.txtDirectoryPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirectoryPath.Location = New System.Drawing.Point(52, 278)
        Me.txtDirectoryPath.Name = "txtDirectoryPath"
        Me.txtDirectoryPath.ReadOnly = True
        Me.txtDirectoryPath.Size = New System.Drawing.Size(300, 20)
        Me.txtDirectoryPath.TabIndex = 103
        Me.txtDirectoryPath.Visible = False
        '
        'ExportListWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSelectPath)
        Me.Controls.Add(Me.txtDirectoryPath)
        Me.Controls.Add(Me.chkExportPicturesToDestination)
        Me.Controls.Add(Me.chkExportPicturesToEachRow)
        Me.Controls.Add(Me.lblSelectedRowDec)
        Me.Controls.Add(Me.lblEntireListDec)
        Me.Controls.Add(Me.radSelectedRows)
        Me.Controls.Add(Me.radEntireList)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ExportListWizard"
        Me.Size = New System.Drawing.Size(475, 350)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectedRowDec As System.Windows.Forms.Label
    Friend WithEvents lblEntireListDec As System.Windows.Forms.Label
    Friend WithEvents radSelectedRows As System.Windows.Forms.RadioButton
    Friend WithEvents radEntireList As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents chkExportPicturesToEachRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkExportPicturesToDestination As System.Windows.Forms.CheckBox
    Friend WithEvents btnSelectPath As System.Windows.Forms.Button
    Friend WithEvents txtDirectoryPath As System.Windows.Forms.TextBox
End Class
