<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartPageUI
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
        Me.tmrTime = New System.Windows.Forms.Timer(Me.components)
        Me.fpnlButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlStaff = New System.Windows.Forms.Panel()
        Me.lnkStaff = New System.Windows.Forms.LinkLabel()
        Me.pbStaff = New System.Windows.Forms.PictureBox()
        Me.pnlVisitor = New System.Windows.Forms.Panel()
        Me.lnkVisitor = New System.Windows.Forms.LinkLabel()
        Me.pbVisitor = New System.Windows.Forms.PictureBox()
        Me.pnlQrCode = New System.Windows.Forms.Panel()
        Me.lnkQrCode = New System.Windows.Forms.LinkLabel()
        Me.pbQrCode = New System.Windows.Forms.PictureBox()
        Me.pnlSimpleQueue = New System.Windows.Forms.Panel()
        Me.lnkSimpleQueue = New System.Windows.Forms.LinkLabel()
        Me.pbSimpleQueue = New System.Windows.Forms.PictureBox()
        Me.pnlVisitQueue = New System.Windows.Forms.Panel()
        Me.lnkVisitQueue = New System.Windows.Forms.LinkLabel()
        Me.pbVisitQueue = New System.Windows.Forms.PictureBox()
        Me.pnlGetPinCode = New System.Windows.Forms.Panel()
        Me.lnkGetPinCode = New System.Windows.Forms.LinkLabel()
        Me.pbGetPinCode = New System.Windows.Forms.PictureBox()
        Me.pnlCourier = New System.Windows.Forms.Panel()
        Me.lnkCourier = New System.Windows.Forms.LinkLabel()
        Me.pbCourier = New System.Windows.Forms.PictureBox()
        Me.pnlPinSignIn = New System.Windows.Forms.Panel()
        Me.lnkPinSignIn = New System.Windows.Forms.LinkLabel()
        Me.pbPinSignIn = New System.Windows.Forms.PictureBox()
        Me.PnlWebBrowser = New System.Windows.Forms.Panel()
        Me.lnkWebBrowser = New System.Windows.Forms.LinkLabel()
        Me.pbWebBrowser = New System.Windows.Forms.PictureBox()
        Me.pnlSignInOut = New System.Windows.Forms.Panel()
        Me.btnBack = New Alnovik.ApplicationFramework.VisualButton()
        Me.fpnlSignInOut = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlSignIn = New System.Windows.Forms.Panel()
        Me.lnkSignIn = New System.Windows.Forms.LinkLabel()
        Me.pbSignIn = New System.Windows.Forms.PictureBox()
        Me.pnlSignout = New System.Windows.Forms.Panel()
        Me.lnkSignout = New System.Windows.Forms.LinkLabel()
        Me.pbSignout = New System.Windows.Forms.PictureBox()
        Me.fpnlButtons.SuspendLayout()
        Me.pnlStaff.SuspendLayout()
        CType(Me.pbStaff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVisitor.SuspendLayout()
        CType(Me.pbVisitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlQrCode.SuspendLayout()
        CType(Me.pbQrCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSimpleQueue.SuspendLayout()
        CType(Me.pbSimpleQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVisitQueue.SuspendLayout()
        CType(Me.pbVisitQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGetPinCode.SuspendLayout()
        CType(Me.pbGetPinCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCourier.SuspendLayout()
        CType(Me.pbCourier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPinSignIn.SuspendLayout()
        CType(Me.pbPinSignIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlWebBrowser.SuspendLayout()
        CType(Me.pbWebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSignInOut.SuspendLayout()
        Me.fpnlSignInOut.SuspendLayout()
        Me.pnlSignIn.SuspendLayout()
        CType(Me.pbSignIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSignout.SuspendLayout()
        CType(Me.pbSignout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrTime
        '
        Me.tmrTime.Enabled = True
        Me.tmrTime.Interval = 1000
        '
        'fpnlButtons
        '
        Me.fpnlButtons.Controls.Add(Me.pnlStaff)
        Me.fpnlButtons.Controls.Add(Me.pnlVisitor)
        Me.fpnlButtons.Controls.Add(Me.pnlQrCode)
        Me.fpnlButtons.Controls.Add(Me.pnlSimpleQueue)
        Me.fpnlButtons.Controls.Add(Me.pnlVisitQueue)
        Me.fpnlButtons.Controls.Add(Me.pnlGetPinCode)
        Me.fpnlButtons.Controls.Add(Me.pnlCourier)
        Me.fpnlButtons.Controls.Add(Me.pnlPinSignIn)
        Me.fpnlButtons.Controls.Add(Me.PnlWebBrowser)
        Me.fpnlButtons.Location = New System.Drawing.Point(-229, 0)
        Me.fpnlButtons.Name = "fpnlButtons"
        Me.fpnlButtons.Size = New System.Drawing.Size(2054, 264)
        Me.fpnlButtons.TabIndex = 21
        '
        'pnlStaff
        '
        Me.pnlStaff.Controls.Add(Me.lnkStaff)
        Me.pnlStaff.Controls.Add(Me.pbStaff)
        Me.pnlStaff.Location = New System.Drawing.Point(3, 3)
        Me.pnlStaff.Name = "pnlStaff"
        Me.pnlStaff.Size = New System.Drawing.Size(222, 258)
        Me.pnlStaff.TabIndex = 85
        '
        'lnkStaff
        '
        Me.lnkStaff.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkStaff.BackColor = System.Drawing.Color.Transparent
        Me.lnkStaff.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkStaff.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStaff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkStaff.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkStaff.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkStaff.LinkColor = System.Drawing.Color.Black
        Me.lnkStaff.Location = New System.Drawing.Point(-8, 223)
        Me.lnkStaff.Name = "lnkStaff"
        Me.lnkStaff.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkStaff.Size = New System.Drawing.Size(220, 34)
        Me.lnkStaff.TabIndex = 80
        Me.lnkStaff.TabStop = True
        Me.lnkStaff.Text = "Staff"
        Me.lnkStaff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkStaff.UseCompatibleTextRendering = True
        '
        'pbStaff
        '
        Me.pbStaff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbStaff.Image = My.Resources.Resources.staff_img
        Me.pbStaff.Location = New System.Drawing.Point(11, 2)
        Me.pbStaff.Name = "pbStaff"
        Me.pbStaff.Size = New System.Drawing.Size(201, 218)
        Me.pbStaff.TabIndex = 79
        Me.pbStaff.TabStop = False
        '
        'pnlVisitor
        '
        Me.pnlVisitor.Controls.Add(Me.lnkVisitor)
        Me.pnlVisitor.Controls.Add(Me.pbVisitor)
        Me.pnlVisitor.Location = New System.Drawing.Point(231, 3)
        Me.pnlVisitor.Name = "pnlVisitor"
        Me.pnlVisitor.Size = New System.Drawing.Size(222, 258)
        Me.pnlVisitor.TabIndex = 89
        '
        'lnkVisitor
        '
        Me.lnkVisitor.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkVisitor.BackColor = System.Drawing.Color.Transparent
        Me.lnkVisitor.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkVisitor.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkVisitor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkVisitor.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkVisitor.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkVisitor.LinkColor = System.Drawing.Color.Black
        Me.lnkVisitor.Location = New System.Drawing.Point(-10, 223)
        Me.lnkVisitor.Name = "lnkVisitor"
        Me.lnkVisitor.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkVisitor.Size = New System.Drawing.Size(222, 34)
        Me.lnkVisitor.TabIndex = 81
        Me.lnkVisitor.TabStop = True
        Me.lnkVisitor.Text = "Visitor"
        Me.lnkVisitor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkVisitor.UseCompatibleTextRendering = True
        '
        'pbVisitor
        '
        Me.pbVisitor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbVisitor.Image = My.Resources.Resources.visitor_img
        Me.pbVisitor.Location = New System.Drawing.Point(11, 2)
        Me.pbVisitor.Name = "pbVisitor"
        Me.pbVisitor.Size = New System.Drawing.Size(201, 218)
        Me.pbVisitor.TabIndex = 80
        Me.pbVisitor.TabStop = False
        '
        'pnlQrCode
        '
        Me.pnlQrCode.Controls.Add(Me.lnkQrCode)
        Me.pnlQrCode.Controls.Add(Me.pbQrCode)
        Me.pnlQrCode.Location = New System.Drawing.Point(459, 3)
        Me.pnlQrCode.Name = "pnlQrCode"
        Me.pnlQrCode.Size = New System.Drawing.Size(222, 258)
        Me.pnlQrCode.TabIndex = 90
        '
        'lnkQrCode
        '
        Me.lnkQrCode.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkQrCode.BackColor = System.Drawing.Color.Transparent
        Me.lnkQrCode.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkQrCode.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkQrCode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkQrCode.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkQrCode.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkQrCode.LinkColor = System.Drawing.Color.Black
        Me.lnkQrCode.Location = New System.Drawing.Point(-10, 223)
        Me.lnkQrCode.Name = "lnkQrCode"
        Me.lnkQrCode.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkQrCode.Size = New System.Drawing.Size(222, 34)
        Me.lnkQrCode.TabIndex = 82
        Me.lnkQrCode.TabStop = True
        Me.lnkQrCode.Text = "In/Out with QR"
        Me.lnkQrCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkQrCode.UseCompatibleTextRendering = True
        '
        'pbQrCode
        '
        Me.pbQrCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbQrCode.Image = My.Resources.Resources.ScanQrCodeGuide
        Me.pbQrCode.Location = New System.Drawing.Point(11, 2)
        Me.pbQrCode.Name = "pbQrCode"
        Me.pbQrCode.Size = New System.Drawing.Size(201, 218)
        Me.pbQrCode.TabIndex = 81
        Me.pbQrCode.TabStop = False
        '
        'pnlSimpleQueue
        '
        Me.pnlSimpleQueue.Controls.Add(Me.lnkSimpleQueue)
        Me.pnlSimpleQueue.Controls.Add(Me.pbSimpleQueue)
        Me.pnlSimpleQueue.Location = New System.Drawing.Point(687, 3)
        Me.pnlSimpleQueue.Name = "pnlSimpleQueue"
        Me.pnlSimpleQueue.Size = New System.Drawing.Size(222, 258)
        Me.pnlSimpleQueue.TabIndex = 91
        '
        'lnkSimpleQueue
        '
        Me.lnkSimpleQueue.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkSimpleQueue.BackColor = System.Drawing.Color.Transparent
        Me.lnkSimpleQueue.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkSimpleQueue.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSimpleQueue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSimpleQueue.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSimpleQueue.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSimpleQueue.LinkColor = System.Drawing.Color.Black
        Me.lnkSimpleQueue.Location = New System.Drawing.Point(-10, 223)
        Me.lnkSimpleQueue.Name = "lnkSimpleQueue"
        Me.lnkSimpleQueue.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSimpleQueue.Size = New System.Drawing.Size(222, 34)
        Me.lnkSimpleQueue.TabIndex = 82
        Me.lnkSimpleQueue.TabStop = True
        Me.lnkSimpleQueue.Text = "Queue number"
        Me.lnkSimpleQueue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkSimpleQueue.UseCompatibleTextRendering = True
        '
        'pbSimpleQueue
        '
        Me.pbSimpleQueue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSimpleQueue.Image = My.Resources.Resources.unbooked
        Me.pbSimpleQueue.Location = New System.Drawing.Point(11, 2)
        Me.pbSimpleQueue.Name = "pbSimpleQueue"
        Me.pbSimpleQueue.Size = New System.Drawing.Size(201, 218)
        Me.pbSimpleQueue.TabIndex = 81
        Me.pbSimpleQueue.TabStop = False
        '
        'pnlVisitQueue
        '
        Me.pnlVisitQueue.Controls.Add(Me.lnkVisitQueue)
        Me.pnlVisitQueue.Controls.Add(Me.pbVisitQueue)
        Me.pnlVisitQueue.Location = New System.Drawing.Point(915, 3)
        Me.pnlVisitQueue.Name = "pnlVisitQueue"
        Me.pnlVisitQueue.Size = New System.Drawing.Size(222, 258)
        Me.pnlVisitQueue.TabIndex = 92
        '
        'lnkVisitQueue
        '
        Me.lnkVisitQueue.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkVisitQueue.BackColor = System.Drawing.Color.Transparent
        Me.lnkVisitQueue.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkVisitQueue.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkVisitQueue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkVisitQueue.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkVisitQueue.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkVisitQueue.LinkColor = System.Drawing.Color.Black
        Me.lnkVisitQueue.Location = New System.Drawing.Point(-10, 223)
        Me.lnkVisitQueue.Name = "lnkVisitQueue"
        Me.lnkVisitQueue.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkVisitQueue.Size = New System.Drawing.Size(222, 34)
        Me.lnkVisitQueue.TabIndex = 82
        Me.lnkVisitQueue.TabStop = True
        Me.lnkVisitQueue.Text = "Ticket Kiosk"
        Me.lnkVisitQueue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkVisitQueue.UseCompatibleTextRendering = True
        '
        'pbVisitQueue
        '
        Me.pbVisitQueue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbVisitQueue.Image = My.Resources.Resources.unbooked
        Me.pbVisitQueue.Location = New System.Drawing.Point(11, 2)
        Me.pbVisitQueue.Name = "pbVisitQueue"
        Me.pbVisitQueue.Size = New System.Drawing.Size(201, 218)
        Me.pbVisitQueue.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbVisitQueue.TabIndex = 81
        Me.pbVisitQueue.TabStop = False
        '
        'pnlGetPinCode
        '
        Me.pnlGetPinCode.Controls.Add(Me.lnkGetPinCode)
        Me.pnlGetPinCode.Controls.Add(Me.pbGetPinCode)
        Me.pnlGetPinCode.Location = New System.Drawing.Point(1143, 3)
        Me.pnlGetPinCode.Name = "pnlGetPinCode"
        Me.pnlGetPinCode.Size = New System.Drawing.Size(222, 258)
        Me.pnlGetPinCode.TabIndex = 85
        '
        'lnkGetPinCode
        '
        Me.lnkGetPinCode.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkGetPinCode.BackColor = System.Drawing.Color.Transparent
        Me.lnkGetPinCode.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkGetPinCode.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkGetPinCode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkGetPinCode.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkGetPinCode.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkGetPinCode.LinkColor = System.Drawing.Color.Black
        Me.lnkGetPinCode.Location = New System.Drawing.Point(-8, 223)
        Me.lnkGetPinCode.Name = "lnkGetPinCode"
        Me.lnkGetPinCode.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkGetPinCode.Size = New System.Drawing.Size(220, 34)
        Me.lnkGetPinCode.TabIndex = 80
        Me.lnkGetPinCode.TabStop = True
        Me.lnkGetPinCode.Text = "Get PinCode"
        Me.lnkGetPinCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkGetPinCode.UseCompatibleTextRendering = True
        '
        'pbGetPinCode
        '
        Me.pbGetPinCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbGetPinCode.Image = My.Resources.Resources.GetPinSignIn
        Me.pbGetPinCode.Location = New System.Drawing.Point(11, 2)
        Me.pbGetPinCode.Name = "pbGetPinCode"
        Me.pbGetPinCode.Size = New System.Drawing.Size(201, 218)
        Me.pbGetPinCode.TabIndex = 79
        Me.pbGetPinCode.TabStop = False
        '
        'pnlCourier
        '
        Me.pnlCourier.Controls.Add(Me.lnkCourier)
        Me.pnlCourier.Controls.Add(Me.pbCourier)
        Me.pnlCourier.Location = New System.Drawing.Point(1371, 3)
        Me.pnlCourier.Name = "pnlCourier"
        Me.pnlCourier.Size = New System.Drawing.Size(222, 258)
        Me.pnlCourier.TabIndex = 91
        '
        'lnkCourier
        '
        Me.lnkCourier.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkCourier.BackColor = System.Drawing.Color.Transparent
        Me.lnkCourier.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkCourier.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCourier.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkCourier.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkCourier.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCourier.LinkColor = System.Drawing.Color.Black
        Me.lnkCourier.Location = New System.Drawing.Point(-10, 223)
        Me.lnkCourier.Name = "lnkCourier"
        Me.lnkCourier.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkCourier.Size = New System.Drawing.Size(222, 34)
        Me.lnkCourier.TabIndex = 82
        Me.lnkCourier.TabStop = True
        Me.lnkCourier.Text = "Courier"
        Me.lnkCourier.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkCourier.UseCompatibleTextRendering = True
        '
        'pbCourier
        '
        Me.pbCourier.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCourier.Image = My.Resources.Resources.CourierSignIn
        Me.pbCourier.Location = New System.Drawing.Point(11, 2)
        Me.pbCourier.Name = "pbCourier"
        Me.pbCourier.Size = New System.Drawing.Size(201, 218)
        Me.pbCourier.TabIndex = 81
        Me.pbCourier.TabStop = False
        '
        'pnlPinSignIn
        '
        Me.pnlPinSignIn.Controls.Add(Me.lnkPinSignIn)
        Me.pnlPinSignIn.Controls.Add(Me.pbPinSignIn)
        Me.pnlPinSignIn.Location = New System.Drawing.Point(1599, 3)
        Me.pnlPinSignIn.Name = "pnlPinSignIn"
        Me.pnlPinSignIn.Size = New System.Drawing.Size(222, 258)
        Me.pnlPinSignIn.TabIndex = 89
        '
        'lnkPinSignIn
        '
        Me.lnkPinSignIn.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkPinSignIn.BackColor = System.Drawing.Color.Transparent
        Me.lnkPinSignIn.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkPinSignIn.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkPinSignIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkPinSignIn.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkPinSignIn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkPinSignIn.LinkColor = System.Drawing.Color.Black
        Me.lnkPinSignIn.Location = New System.Drawing.Point(-10, 223)
        Me.lnkPinSignIn.Name = "lnkPinSignIn"
        Me.lnkPinSignIn.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkPinSignIn.Size = New System.Drawing.Size(222, 34)
        Me.lnkPinSignIn.TabIndex = 81
        Me.lnkPinSignIn.TabStop = True
        Me.lnkPinSignIn.Text = "Sign In"
        Me.lnkPinSignIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkPinSignIn.UseCompatibleTextRendering = True
        '
        'pbPinSignIn
        '
        Me.pbPinSignIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPinSignIn.Image = My.Resources.Resources.PinCodeSignIn
        Me.pbPinSignIn.Location = New System.Drawing.Point(11, 2)
        Me.pbPinSignIn.Name = "pbPinSignIn"
        Me.pbPinSignIn.Size = New System.Drawing.Size(201, 218)
        Me.pbPinSignIn.TabIndex = 80
        Me.pbPinSignIn.TabStop = False
        '
        'PnlWebBrowser
        '
        Me.PnlWebBrowser.Controls.Add(Me.lnkWebBrowser)
        Me.PnlWebBrowser.Controls.Add(Me.pbWebBrowser)
        Me.PnlWebBrowser.Location = New System.Drawing.Point(1827, 3)
        Me.PnlWebBrowser.Name = "PnlWebBrowser"
        Me.PnlWebBrowser.Size = New System.Drawing.Size(222, 258)
        Me.PnlWebBrowser.TabIndex = 93
        '
        'lnkWebBrowser
        '
        Me.lnkWebBrowser.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkWebBrowser.BackColor = System.Drawing.Color.Transparent
        Me.lnkWebBrowser.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkWebBrowser.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkWebBrowser.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkWebBrowser.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkWebBrowser.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkWebBrowser.LinkColor = System.Drawing.Color.Black
        Me.lnkWebBrowser.Location = New System.Drawing.Point(-10, 223)
        Me.lnkWebBrowser.Name = "lnkWebBrowser"
        Me.lnkWebBrowser.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkWebBrowser.Size = New System.Drawing.Size(222, 34)
        Me.lnkWebBrowser.TabIndex = 82
        Me.lnkWebBrowser.TabStop = True
        Me.lnkWebBrowser.Text = "Web Browser"
        Me.lnkWebBrowser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkWebBrowser.UseCompatibleTextRendering = True
        '
        'pbWebBrowser
        '
        Me.pbWebBrowser.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbWebBrowser.Image = My.Resources.Resources.WebBrowser1
        Me.pbWebBrowser.Location = New System.Drawing.Point(11, 2)
        Me.pbWebBrowser.Name = "pbWebBrowser"
        Me.pbWebBrowser.Size = New System.Drawing.Size(201, 218)
        Me.pbWebBrowser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbWebBrowser.TabIndex = 81
        Me.pbWebBrowser.TabStop = False
        '
        'pnlSignInOut
        '
        Me.pnlSignInOut.Controls.Add(Me.btnBack)
        Me.pnlSignInOut.Controls.Add(Me.fpnlSignInOut)
        Me.pnlSignInOut.Location = New System.Drawing.Point(454, 267)
        Me.pnlSignInOut.Name = "pnlSignInOut"
        Me.pnlSignInOut.Size = New System.Drawing.Size(460, 310)
        Me.pnlSignInOut.TabIndex = 22
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.AutoSize = True
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnBack.ExtraBorderSize = 2
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(180, 278)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.ShowExtraColorBorder = True
        Me.btnBack.Size = New System.Drawing.Size(100, 30)
        Me.btnBack.TabIndex = 25
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'fpnlSignInOut
        '
        Me.fpnlSignInOut.Controls.Add(Me.pnlSignIn)
        Me.fpnlSignInOut.Controls.Add(Me.pnlSignout)
        Me.fpnlSignInOut.Location = New System.Drawing.Point(0, 0)
        Me.fpnlSignInOut.Name = "fpnlSignInOut"
        Me.fpnlSignInOut.Size = New System.Drawing.Size(460, 264)
        Me.fpnlSignInOut.TabIndex = 24
        '
        'pnlSignIn
        '
        Me.pnlSignIn.Controls.Add(Me.lnkSignIn)
        Me.pnlSignIn.Controls.Add(Me.pbSignIn)
        Me.pnlSignIn.Location = New System.Drawing.Point(3, 3)
        Me.pnlSignIn.Name = "pnlSignIn"
        Me.pnlSignIn.Size = New System.Drawing.Size(222, 258)
        Me.pnlSignIn.TabIndex = 85
        '
        'lnkSignIn
        '
        Me.lnkSignIn.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkSignIn.BackColor = System.Drawing.Color.Transparent
        Me.lnkSignIn.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkSignIn.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignIn.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignIn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignIn.LinkColor = System.Drawing.Color.Black
        Me.lnkSignIn.Location = New System.Drawing.Point(-11, 223)
        Me.lnkSignIn.Name = "lnkSignIn"
        Me.lnkSignIn.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSignIn.Size = New System.Drawing.Size(223, 34)
        Me.lnkSignIn.TabIndex = 80
        Me.lnkSignIn.TabStop = True
        Me.lnkSignIn.Text = "Sign In"
        Me.lnkSignIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkSignIn.UseCompatibleTextRendering = True
        '
        'pbSignIn
        '
        Me.pbSignIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSignIn.Image = My.Resources.Resources.signIn_img
        Me.pbSignIn.Location = New System.Drawing.Point(11, 2)
        Me.pbSignIn.Name = "pbSignIn"
        Me.pbSignIn.Size = New System.Drawing.Size(201, 218)
        Me.pbSignIn.TabIndex = 79
        Me.pbSignIn.TabStop = False
        '
        'pnlSignout
        '
        Me.pnlSignout.Controls.Add(Me.lnkSignout)
        Me.pnlSignout.Controls.Add(Me.pbSignout)
        Me.pnlSignout.Location = New System.Drawing.Point(231, 3)
        Me.pnlSignout.Name = "pnlSignout"
        Me.pnlSignout.Size = New System.Drawing.Size(222, 258)
        Me.pnlSignout.TabIndex = 89
        '
        'lnkSignout
        '
        Me.lnkSignout.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkSignout.BackColor = System.Drawing.Color.Transparent
        Me.lnkSignout.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkSignout.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignout.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignout.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignout.LinkColor = System.Drawing.Color.Black
        Me.lnkSignout.Location = New System.Drawing.Point(-10, 223)
        Me.lnkSignout.Name = "lnkSignout"
        Me.lnkSignout.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSignout.Size = New System.Drawing.Size(222, 34)
        Me.lnkSignout.TabIndex = 81
        Me.lnkSignout.TabStop = True
        Me.lnkSignout.Text = "Signout"
        Me.lnkSignout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkSignout.UseCompatibleTextRendering = True
        '
        'pbSignout
        '
        Me.pbSignout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSignout.Image = My.Resources.Resources.signout_img
        Me.pbSignout.Location = New System.Drawing.Point(11, 2)
        Me.pbSignout.Name = "pbSignout"
        Me.pbSignout.Size = New System.Drawing.Size(201, 218)
        Me.pbSignout.TabIndex = 80
        Me.pbSignout.TabStop = False
        '
        'StartPageUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlSignInOut)
        Me.Controls.Add(Me.fpnlButtons)
        Me.Name = "StartPageUI"
        Me.Size = New System.Drawing.Size(1369, 686)
        Me.fpnlButtons.ResumeLayout(False)
        Me.pnlStaff.ResumeLayout(False)
        CType(Me.pbStaff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVisitor.ResumeLayout(False)
        CType(Me.pbVisitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlQrCode.ResumeLayout(False)
        CType(Me.pbQrCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSimpleQueue.ResumeLayout(False)
        CType(Me.pbSimpleQueue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVisitQueue.ResumeLayout(False)
        CType(Me.pbVisitQueue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGetPinCode.ResumeLayout(False)
        CType(Me.pbGetPinCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCourier.ResumeLayout(False)
        CType(Me.pbCourier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPinSignIn.ResumeLayout(False)
        CType(Me.pbPinSignIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlWebBrowser.ResumeLayout(False)
        CType(Me.pbWebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSignInOut.ResumeLayout(False)
        Me.pnlSignInOut.PerformLayout()
        Me.fpnlSignInOut.ResumeLayout(False)
        Me.pnlSignIn.ResumeLayout(False)
        CType(Me.pbSignIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSignout.ResumeLayout(False)
        CType(Me.pbSignout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrTime As System.Windows.Forms.Timer
    Friend WithEvents fpnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlStaff As System.Windows.Forms.Panel
    Friend WithEvents lnkStaff As System.Windows.Forms.LinkLabel
    Friend WithEvents pbStaff As System.Windows.Forms.PictureBox
    Friend WithEvents pnlVisitor As System.Windows.Forms.Panel
    Friend WithEvents lnkVisitor As System.Windows.Forms.LinkLabel
    Friend WithEvents pbVisitor As System.Windows.Forms.PictureBox
    Friend WithEvents pnlQrCode As System.Windows.Forms.Panel
    Friend WithEvents lnkQrCode As System.Windows.Forms.LinkLabel
    Friend WithEvents pbQrCode As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSignInOut As System.Windows.Forms.Panel
    Friend WithEvents btnBack As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents fpnlSignInOut As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlSignIn As System.Windows.Forms.Panel
    Friend WithEvents lnkSignIn As System.Windows.Forms.LinkLabel
    Friend WithEvents pbSignIn As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSignout As System.Windows.Forms.Panel
    Friend WithEvents lnkSignout As System.Windows.Forms.LinkLabel
    Friend WithEvents pbSignout As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSimpleQueue As System.Windows.Forms.Panel
    Friend WithEvents lnkSimpleQueue As System.Windows.Forms.LinkLabel
    Friend WithEvents pbSimpleQueue As System.Windows.Forms.PictureBox
    Friend WithEvents pnlGetPinCode As System.Windows.Forms.Panel
    Friend WithEvents lnkGetPinCode As System.Windows.Forms.LinkLabel
    Friend WithEvents pbGetPinCode As System.Windows.Forms.PictureBox
    Friend WithEvents pnlPinSignIn As System.Windows.Forms.Panel
    Friend WithEvents lnkPinSignIn As System.Windows.Forms.LinkLabel
    Friend WithEvents pbPinSignIn As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCourier As System.Windows.Forms.Panel
    Friend WithEvents lnkCourier As System.Windows.Forms.LinkLabel
    Friend WithEvents pbCourier As System.Windows.Forms.PictureBox
    Friend WithEvents pnlVisitQueue As System.Windows.Forms.Panel
    Friend WithEvents lnkVisitQueue As System.Windows.Forms.LinkLabel
    Friend WithEvents pbVisitQueue As System.Windows.Forms.PictureBox
    Friend WithEvents PnlWebBrowser As System.Windows.Forms.Panel
    Friend WithEvents lnkWebBrowser As System.Windows.Forms.LinkLabel
    Friend WithEvents pbWebBrowser As System.Windows.Forms.PictureBox

End Class
