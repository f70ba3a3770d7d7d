<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageBox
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
        Me.components = New System.ComponentModel.Container()
        Me.ExPictureBoxContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TakePhotoContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowsePhotoContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearPhotoContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnShowPhotoOptions = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnClearPhoto = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnTakePhoto = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnBrowsePhoto = New Alnovik.ApplicationFramework.VisualButton()
        Me.pnlPictureBox = New System.Windows.Forms.Panel()
        Me.lblPictureNotAvailable = New System.Windows.Forms.Label()
        Me.ExPictureBox = New System.Windows.Forms.PictureBox()
        Me.ExPictureBoxContextMenuStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlPictureBox.SuspendLayout()
        CType(Me.ExPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExPictureBoxContextMenuStrip
        '
        Me.ExPictureBoxContextMenuStrip.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExPictureBoxContextMenuStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ExPictureBoxContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TakePhotoContextMenuItem, Me.BrowsePhotoContextMenuItem, Me.ClearPhotoContextMenuItem})
        Me.ExPictureBoxContextMenuStrip.Name = "contextMenuStrip1"
        Me.ExPictureBoxContextMenuStrip.Size = New System.Drawing.Size(193, 118)
        '
        'TakePhotoContextMenuItem
        '
        Me.TakePhotoContextMenuItem.Image = My.Resources.Resources.Take_Photo
        Me.TakePhotoContextMenuItem.Name = "TakePhotoContextMenuItem"
        Me.TakePhotoContextMenuItem.Size = New System.Drawing.Size(192, 38)
        Me.TakePhotoContextMenuItem.Text = "Take Photo"
        '
        'BrowsePhotoContextMenuItem
        '
        Me.BrowsePhotoContextMenuItem.Image = My.Resources.Resources.Browse_Photo
        Me.BrowsePhotoContextMenuItem.Name = "BrowsePhotoContextMenuItem"
        Me.BrowsePhotoContextMenuItem.Size = New System.Drawing.Size(192, 38)
        Me.BrowsePhotoContextMenuItem.Text = "Browse Photo"
        '
        'ClearPhotoContextMenuItem
        '
        Me.ClearPhotoContextMenuItem.Image = My.Resources.Resources.Clear_Photo
        Me.ClearPhotoContextMenuItem.Name = "ClearPhotoContextMenuItem"
        Me.ClearPhotoContextMenuItem.Size = New System.Drawing.Size(192, 38)
        Me.ClearPhotoContextMenuItem.Text = "Clear Photo"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnShowPhotoOptions, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearPhoto, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTakePhoto, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBrowsePhoto, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlPictureBox, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(262, 187)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnShowPhotoOptions
        '
        Me.btnShowPhotoOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowPhotoOptions.ContextMenuStrip = Me.ExPictureBoxContextMenuStrip
        Me.btnShowPhotoOptions.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnShowPhotoOptions.ExtraBorderSize = 2
        Me.btnShowPhotoOptions.Location = New System.Drawing.Point(3, 160)
        Me.btnShowPhotoOptions.Name = "btnShowPhotoOptions"
        Me.btnShowPhotoOptions.ShowExtraColorBorder = False
        Me.btnShowPhotoOptions.Size = New System.Drawing.Size(150, 24)
        Me.btnShowPhotoOptions.TabIndex = 91
        Me.btnShowPhotoOptions.Text = "Options"
        Me.btnShowPhotoOptions.UseVisualStyleBackColor = True
        '
        'btnClearPhoto
        '
        Me.btnClearPhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearPhoto.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnClearPhoto.ExtraBorderSize = 2
        Me.btnClearPhoto.Location = New System.Drawing.Point(159, 130)
        Me.btnClearPhoto.Name = "btnClearPhoto"
        Me.btnClearPhoto.ShowExtraColorBorder = False
        Me.btnClearPhoto.Size = New System.Drawing.Size(100, 24)
        Me.btnClearPhoto.TabIndex = 89
        Me.btnClearPhoto.Text = "Clear Photo"
        Me.btnClearPhoto.UseVisualStyleBackColor = True
        '
        'btnTakePhoto
        '
        Me.btnTakePhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTakePhoto.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnTakePhoto.ExtraBorderSize = 2
        Me.btnTakePhoto.Location = New System.Drawing.Point(159, 3)
        Me.btnTakePhoto.Name = "btnTakePhoto"
        Me.btnTakePhoto.ShowExtraColorBorder = False
        Me.btnTakePhoto.Size = New System.Drawing.Size(100, 24)
        Me.btnTakePhoto.TabIndex = 87
        Me.btnTakePhoto.Text = "Take Photo"
        Me.btnTakePhoto.UseVisualStyleBackColor = True
        '
        'btnBrowsePhoto
        '
        Me.btnBrowsePhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowsePhoto.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnBrowsePhoto.ExtraBorderSize = 2
        Me.btnBrowsePhoto.Location = New System.Drawing.Point(159, 33)
        Me.btnBrowsePhoto.Name = "btnBrowsePhoto"
        Me.btnBrowsePhoto.ShowExtraColorBorder = False
        Me.btnBrowsePhoto.Size = New System.Drawing.Size(100, 24)
        Me.btnBrowsePhoto.TabIndex = 88
        Me.btnBrowsePhoto.Text = "Browse Photo"
        Me.btnBrowsePhoto.UseVisualStyleBackColor = True
        '
        'pnlPictureBox
        '
        Me.pnlPictureBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPictureBox.Controls.Add(Me.lblPictureNotAvailable)
        Me.pnlPictureBox.Controls.Add(Me.ExPictureBox)
        Me.pnlPictureBox.Location = New System.Drawing.Point(3, 3)
        Me.pnlPictureBox.Name = "pnlPictureBox"
        Me.TableLayoutPanel1.SetRowSpan(Me.pnlPictureBox, 3)
        Me.pnlPictureBox.Size = New System.Drawing.Size(150, 151)
        Me.pnlPictureBox.TabIndex = 90
        '
        'lblPictureNotAvailable
        '
        Me.lblPictureNotAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPictureNotAvailable.BackColor = System.Drawing.Color.White
        Me.lblPictureNotAvailable.Location = New System.Drawing.Point(2, 130)
        Me.lblPictureNotAvailable.Name = "lblPictureNotAvailable"
        Me.lblPictureNotAvailable.Size = New System.Drawing.Size(146, 15)
        Me.lblPictureNotAvailable.TabIndex = 87
        Me.lblPictureNotAvailable.Text = "No picture available"
        Me.lblPictureNotAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExPictureBox
        '
        Me.ExPictureBox.BackColor = System.Drawing.Color.White
        Me.ExPictureBox.BackgroundImage = My.Resources.Resources.user_32_dis
        Me.ExPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ExPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExPictureBox.ContextMenuStrip = Me.ExPictureBoxContextMenuStrip
        Me.ExPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.ExPictureBox.Name = "ExPictureBox"
        Me.ExPictureBox.Size = New System.Drawing.Size(150, 151)
        Me.ExPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ExPictureBox.TabIndex = 86
        Me.ExPictureBox.TabStop = False
        '
        'ImageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ImageBox"
        Me.Size = New System.Drawing.Size(262, 187)
        Me.ExPictureBoxContextMenuStrip.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlPictureBox.ResumeLayout(False)
        CType(Me.ExPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ExPictureBoxContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Private WithEvents TakePhotoContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents BrowsePhotoContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ClearPhotoContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnClearPhoto As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnBrowsePhoto As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlPictureBox As System.Windows.Forms.Panel
    Friend WithEvents lblPictureNotAvailable As System.Windows.Forms.Label
    Friend WithEvents ExPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents btnTakePhoto As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnShowPhotoOptions As Alnovik.ApplicationFramework.VisualButton
End Class
