<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitQueueTicketUI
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
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.lblTicketGenerateMessage = New System.Windows.Forms.Label()
        Me.pnlSubCategory = New System.Windows.Forms.Panel()
        Me.pbbackcategory = New System.Windows.Forms.PictureBox()
        Me.pnlCategory = New System.Windows.Forms.Panel()
        Me.pbVisitQueue = New System.Windows.Forms.PictureBox()
        Me.pbNavigateBack = New System.Windows.Forms.PictureBox()
        Me.lblVisitQueueTicketHeader = New System.Windows.Forms.Label()
        Me.tmGenerateTicketMessage = New System.Windows.Forms.Timer(Me.components)
        Me.rtfAlertMsg = New System.Windows.Forms.RichTextBox()
        Me.pnlContainer.SuspendLayout()
        Me.pnlSubCategory.SuspendLayout()
        CType(Me.pbbackcategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbVisitQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.lblTicketGenerateMessage)
        Me.pnlContainer.Controls.Add(Me.pnlSubCategory)
        Me.pnlContainer.Controls.Add(Me.pnlCategory)
        Me.pnlContainer.Controls.Add(Me.pbVisitQueue)
        Me.pnlContainer.Controls.Add(Me.pbNavigateBack)
        Me.pnlContainer.Controls.Add(Me.lblVisitQueueTicketHeader)
        Me.pnlContainer.Location = New System.Drawing.Point(3, 3)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(820, 574)
        Me.pnlContainer.TabIndex = 2
        '
        'lblTicketGenerateMessage
        '
        Me.lblTicketGenerateMessage.BackColor = System.Drawing.Color.White
        Me.lblTicketGenerateMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTicketGenerateMessage.Location = New System.Drawing.Point(106, 162)
        Me.lblTicketGenerateMessage.Name = "lblTicketGenerateMessage"
        Me.lblTicketGenerateMessage.Size = New System.Drawing.Size(609, 251)
        Me.lblTicketGenerateMessage.TabIndex = 54
        Me.lblTicketGenerateMessage.Text = "."
        Me.lblTicketGenerateMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTicketGenerateMessage.Visible = False
        '
        'pnlSubCategory
        '
        Me.pnlSubCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSubCategory.Controls.Add(Me.rtfAlertMsg)
        Me.pnlSubCategory.Controls.Add(Me.pbbackcategory)
        Me.pnlSubCategory.Location = New System.Drawing.Point(4, 169)
        Me.pnlSubCategory.Name = "pnlSubCategory"
        Me.pnlSubCategory.Size = New System.Drawing.Size(813, 405)
        Me.pnlSubCategory.TabIndex = 53
        Me.pnlSubCategory.Visible = False
        '
        'pbbackcategory
        '
        Me.pbbackcategory.BackColor = System.Drawing.Color.Transparent
        Me.pbbackcategory.Image = My.Resources.Resources.backspace_grey
        Me.pbbackcategory.Location = New System.Drawing.Point(5, 3)
        Me.pbbackcategory.Name = "pbbackcategory"
        Me.pbbackcategory.Size = New System.Drawing.Size(71, 55)
        Me.pbbackcategory.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbbackcategory.TabIndex = 54
        Me.pbbackcategory.TabStop = False
        '
        'pnlCategory
        '
        Me.pnlCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlCategory.Location = New System.Drawing.Point(3, 168)
        Me.pnlCategory.Name = "pnlCategory"
        Me.pnlCategory.Size = New System.Drawing.Size(813, 405)
        Me.pnlCategory.TabIndex = 52
        '
        'pbVisitQueue
        '
        Me.pbVisitQueue.BackgroundImage = My.Resources.Resources.VisitQueueIcon
        Me.pbVisitQueue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbVisitQueue.Location = New System.Drawing.Point(0, 1)
        Me.pbVisitQueue.Name = "pbVisitQueue"
        Me.pbVisitQueue.Size = New System.Drawing.Size(154, 111)
        Me.pbVisitQueue.TabIndex = 51
        Me.pbVisitQueue.TabStop = False
        '
        'pbNavigateBack
        '
        Me.pbNavigateBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbNavigateBack.BackColor = System.Drawing.Color.Transparent
        Me.pbNavigateBack.Image = My.Resources.Resources.close_40x40
        Me.pbNavigateBack.Location = New System.Drawing.Point(777, 2)
        Me.pbNavigateBack.Name = "pbNavigateBack"
        Me.pbNavigateBack.Size = New System.Drawing.Size(41, 40)
        Me.pbNavigateBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbNavigateBack.TabIndex = 50
        Me.pbNavigateBack.TabStop = False
        '
        'lblVisitQueueTicketHeader
        '
        Me.lblVisitQueueTicketHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVisitQueueTicketHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblVisitQueueTicketHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisitQueueTicketHeader.Location = New System.Drawing.Point(3, 128)
        Me.lblVisitQueueTicketHeader.Name = "lblVisitQueueTicketHeader"
        Me.lblVisitQueueTicketHeader.Size = New System.Drawing.Size(814, 38)
        Me.lblVisitQueueTicketHeader.TabIndex = 46
        Me.lblVisitQueueTicketHeader.Text = "What are you interested in?"
        Me.lblVisitQueueTicketHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmGenerateTicketMessage
        '
        Me.tmGenerateTicketMessage.Interval = 1000
        '
        'rtfAlertMsg
        '
        Me.rtfAlertMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.rtfAlertMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfAlertMsg.Location = New System.Drawing.Point(101, -7)
        Me.rtfAlertMsg.Name = "rtfAlertMsg"
        Me.rtfAlertMsg.Size = New System.Drawing.Size(610, 251)
        Me.rtfAlertMsg.TabIndex = 55
        Me.rtfAlertMsg.Text = ""
        Me.rtfAlertMsg.Visible = False
        '
        'VisitQueueTicketUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "VisitQueueTicketUI"
        Me.Size = New System.Drawing.Size(826, 580)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlSubCategory.ResumeLayout(False)
        CType(Me.pbbackcategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbVisitQueue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pbNavigateBack As System.Windows.Forms.PictureBox
    Friend WithEvents lblVisitQueueTicketHeader As System.Windows.Forms.Label
    Friend WithEvents pbVisitQueue As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCategory As System.Windows.Forms.Panel
    Friend WithEvents pnlSubCategory As System.Windows.Forms.Panel
    Friend WithEvents pbbackcategory As System.Windows.Forms.PictureBox
    Friend WithEvents lblTicketGenerateMessage As System.Windows.Forms.Label
    Friend WithEvents tmGenerateTicketMessage As System.Windows.Forms.Timer
    Friend WithEvents rtfAlertMsg As System.Windows.Forms.RichTextBox

End Class
