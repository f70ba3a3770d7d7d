Imports SolveZo.BusinessObjects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AptusSettingsUI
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.VisualPanel1 = New Alnovik.ApplicationFramework.VisualPanel()
        Me.lblNotConnectedDoor = New System.Windows.Forms.Label()
        Me.lblConnectedDoor = New System.Windows.Forms.Label()
        Me.lblManuallyAddDoor = New System.Windows.Forms.Label()
        Me.txtDoor = New System.Windows.Forms.TextBox()
        Me.btnAddDoor = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lstConnectedDoor = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lstAvailableDoor = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbLocation = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.hdrTopLocation = New SolveZo.Manager.App.PageHeader()
        Me.VisualPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(89, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'VisualPanel1
        '
        Me.VisualPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.VisualPanel1.Controls.Add(Me.lblNotConnectedDoor)
        Me.VisualPanel1.Controls.Add(Me.lblConnectedDoor)
        Me.VisualPanel1.Controls.Add(Me.lblManuallyAddDoor)
        Me.VisualPanel1.Controls.Add(Me.txtDoor)
        Me.VisualPanel1.Controls.Add(Me.btnAddDoor)
        Me.VisualPanel1.Controls.Add(Me.btnDelete)
        Me.VisualPanel1.Controls.Add(Me.Panel4)
        Me.VisualPanel1.Controls.Add(Me.Panel3)
        Me.VisualPanel1.Controls.Add(Me.Panel2)
        Me.VisualPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.VisualPanel1.Controls.Add(Me.cbLocation)
        Me.VisualPanel1.Controls.Add(Me.lblLocation)
        Me.VisualPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VisualPanel1.DrawBorder = True
        Me.VisualPanel1.GradientColor = System.Drawing.Color.Empty
        Me.VisualPanel1.Location = New System.Drawing.Point(0, 65)
        Me.VisualPanel1.Name = "VisualPanel1"
        Me.VisualPanel1.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.HeaderPanel
        Me.VisualPanel1.Size = New System.Drawing.Size(829, 467)
        Me.VisualPanel1.TabIndex = 16
        '
        'lblNotConnectedDoor
        '
        Me.lblNotConnectedDoor.AutoSize = True
        Me.lblNotConnectedDoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotConnectedDoor.Location = New System.Drawing.Point(10, 46)
        Me.lblNotConnectedDoor.Name = "lblNotConnectedDoor"
        Me.lblNotConnectedDoor.Size = New System.Drawing.Size(157, 16)
        Me.lblNotConnectedDoor.TabIndex = 30
        Me.lblNotConnectedDoor.Text = "Not connected doorid"
        '
        'lblConnectedDoor
        '
        Me.lblConnectedDoor.AutoSize = True
        Me.lblConnectedDoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectedDoor.Location = New System.Drawing.Point(448, 46)
        Me.lblConnectedDoor.Name = "lblConnectedDoor"
        Me.lblConnectedDoor.Size = New System.Drawing.Size(255, 16)
        Me.lblConnectedDoor.TabIndex = 29
        Me.lblConnectedDoor.Text = "Connected doorid to above location"
        '
        'lblManuallyAddDoor
        '
        Me.lblManuallyAddDoor.AutoSize = True
        Me.lblManuallyAddDoor.Location = New System.Drawing.Point(74, 423)
        Me.lblManuallyAddDoor.Name = "lblManuallyAddDoor"
        Me.lblManuallyAddDoor.Size = New System.Drawing.Size(102, 13)
        Me.lblManuallyAddDoor.TabIndex = 28
        Me.lblManuallyAddDoor.Text = "Manually add doorid"
        '
        'txtDoor
        '
        Me.txtDoor.Location = New System.Drawing.Point(194, 420)
        Me.txtDoor.Name = "txtDoor"
        Me.txtDoor.Size = New System.Drawing.Size(192, 20)
        Me.txtDoor.TabIndex = 27
        '
        'btnAddDoor
        '
        Me.btnAddDoor.Location = New System.Drawing.Point(393, 418)
        Me.btnAddDoor.Name = "btnAddDoor"
        Me.btnAddDoor.Size = New System.Drawing.Size(43, 23)
        Me.btnAddDoor.TabIndex = 26
        Me.btnAddDoor.Text = "+"
        Me.btnAddDoor.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(387, 372)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(55, 23)
        Me.btnDelete.TabIndex = 25
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnRemoveAll)
        Me.Panel4.Controls.Add(Me.btnRemove)
        Me.Panel4.Controls.Add(Me.btnAdd)
        Me.Panel4.Controls.Add(Me.btnAddAll)
        Me.Panel4.Location = New System.Drawing.Point(388, 99)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel4.Size = New System.Drawing.Size(53, 134)
        Me.Panel4.TabIndex = 24
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Location = New System.Drawing.Point(4, 99)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(43, 23)
        Me.btnRemoveAll.TabIndex = 3
        Me.btnRemoveAll.Text = "<<"
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(4, 70)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(43, 23)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "<"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(4, 41)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(43, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = ">"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnAddAll
        '
        Me.btnAddAll.Location = New System.Drawing.Point(4, 12)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(43, 23)
        Me.btnAddAll.TabIndex = 0
        Me.btnAddAll.Text = ">>"
        Me.btnAddAll.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lstConnectedDoor)
        Me.Panel3.Location = New System.Drawing.Point(447, 67)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(370, 328)
        Me.Panel3.TabIndex = 23
        '
        'lstConnectedDoor
        '
        Me.lstConnectedDoor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstConnectedDoor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstConnectedDoor.FormattingEnabled = True
        Me.lstConnectedDoor.HorizontalScrollbar = True
        Me.lstConnectedDoor.Location = New System.Drawing.Point(0, 0)
        Me.lstConnectedDoor.Name = "lstConnectedDoor"
        Me.lstConnectedDoor.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstConnectedDoor.Size = New System.Drawing.Size(368, 326)
        Me.lstConnectedDoor.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lstAvailableDoor)
        Me.Panel2.Location = New System.Drawing.Point(12, 67)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(370, 328)
        Me.Panel2.TabIndex = 22
        '
        'lstAvailableDoor
        '
        Me.lstAvailableDoor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstAvailableDoor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAvailableDoor.FormattingEnabled = True
        Me.lstAvailableDoor.Location = New System.Drawing.Point(0, 0)
        Me.lstAvailableDoor.Name = "lstAvailableDoor"
        Me.lstAvailableDoor.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAvailableDoor.Size = New System.Drawing.Size(368, 326)
        Me.lstAvailableDoor.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(648, 426)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(172, 29)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'cbLocation
        '
        Me.cbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Items.AddRange(New Object() {"Multi Choice – Select One", "Multi Choice – Select Many", "Comment Box", "Multi-Point Scales"})
        Me.cbLocation.Location = New System.Drawing.Point(451, 10)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.Size = New System.Drawing.Size(222, 21)
        Me.cbLocation.TabIndex = 18
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(391, 13)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(54, 13)
        Me.lblLocation.TabIndex = 17
        Me.lblLocation.Text = "Location :"
        '
        'hdrTopLocation
        '
        Me.hdrTopLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.hdrTopLocation.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTopLocation.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTopLocation.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopLocation.InfoHeaderText = "Aptus"
        Me.hdrTopLocation.InfoImage = My.Resources.Resources.Survey_Icon_WEB
        Me.hdrTopLocation.InfoImageBackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.hdrTopLocation.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTopLocation.InfoText = "Set Location for Aptus"
        Me.hdrTopLocation.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopLocation.Location = New System.Drawing.Point(0, 0)
        Me.hdrTopLocation.Name = "hdrTopLocation"
        Me.hdrTopLocation.Size = New System.Drawing.Size(829, 65)
        Me.hdrTopLocation.TabIndex = 15
        Me.hdrTopLocation.TabStop = False
        '
        'AptusSettingsUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(829, 532)
        Me.Controls.Add(Me.VisualPanel1)
        Me.Controls.Add(Me.hdrTopLocation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AptusSettingsUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Supplier / Model Setting"
        Me.VisualPanel1.ResumeLayout(False)
        Me.VisualPanel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VisualPanel1 As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents cbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents hdrTopLocation As SolveZo.Manager.App.PageHeader
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnAddAll As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lstConnectedDoor As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lstAvailableDoor As System.Windows.Forms.ListBox
    Friend WithEvents btnAddDoor As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblNotConnectedDoor As System.Windows.Forms.Label
    Friend WithEvents lblConnectedDoor As System.Windows.Forms.Label
    Friend WithEvents lblManuallyAddDoor As System.Windows.Forms.Label
    Friend WithEvents txtDoor As System.Windows.Forms.TextBox
End Class
