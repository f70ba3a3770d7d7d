<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartPageUI
    Inherits PageBase

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartPageUI))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lnkViewOldVisits = New System.Windows.Forms.LinkLabel()
        Me.lnkViewOnHold = New System.Windows.Forms.LinkLabel()
        Me.lnkViewTodaysVisits = New System.Windows.Forms.LinkLabel()
        Me.lnkViewCurrentlyLoggedIn = New System.Windows.Forms.LinkLabel()
        Me.lnkSearchOccasions = New System.Windows.Forms.LinkLabel()
        Me.lblSerach = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkVisitors = New System.Windows.Forms.LinkLabel()
        Me.lnkSignOut = New System.Windows.Forms.LinkLabel()
        Me.lnkImportVisitor = New System.Windows.Forms.LinkLabel()
        Me.lnkSignIn = New System.Windows.Forms.LinkLabel()
        Me.lblVisit = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblStatisticsInfo = New System.Windows.Forms.Label()
        Me.lnkStatistics = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lnkQuickAddGroup = New System.Windows.Forms.LinkLabel()
        Me.lnkImportPrebookedVisits = New System.Windows.Forms.LinkLabel()
        Me.lnkSignInOnHold = New System.Windows.Forms.LinkLabel()
        Me.lnkShowPrebookedVisitor = New System.Windows.Forms.LinkLabel()
        Me.lblPrebookVisit = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lnkTimeReport = New System.Windows.Forms.LinkLabel()
        Me.lblShowTimeReport = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblAdministrationInfo = New System.Windows.Forms.Label()
        Me.lnkAdminPanel = New System.Windows.Forms.LinkLabel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PageHeader1 = New SolveZo.Manager.App.PageHeader()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 75)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(870, 449)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lnkViewOldVisits)
        Me.Panel2.Controls.Add(Me.lnkViewOnHold)
        Me.Panel2.Controls.Add(Me.lnkViewTodaysVisits)
        Me.Panel2.Controls.Add(Me.lnkViewCurrentlyLoggedIn)
        Me.Panel2.Controls.Add(Me.lnkSearchOccasions)
        Me.Panel2.Controls.Add(Me.lblSerach)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 303)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(429, 144)
        Me.Panel2.TabIndex = 6
        '
        'lnkViewOldVisits
        '
        Me.lnkViewOldVisits.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkViewOldVisits.AutoSize = True
        Me.lnkViewOldVisits.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lnkViewOldVisits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkViewOldVisits.ForeColor = System.Drawing.Color.White
        Me.lnkViewOldVisits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewOldVisits.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkViewOldVisits.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkViewOldVisits.LinkColor = System.Drawing.Color.White
        Me.lnkViewOldVisits.Location = New System.Drawing.Point(127, 114)
        Me.lnkViewOldVisits.Name = "lnkViewOldVisits"
        Me.lnkViewOldVisits.Size = New System.Drawing.Size(93, 20)
        Me.lnkViewOldVisits.TabIndex = 16
        Me.lnkViewOldVisits.TabStop = True
        Me.lnkViewOldVisits.Text = "Show old visits"
        Me.lnkViewOldVisits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewOldVisits.UseCompatibleTextRendering = True
        '
        'lnkViewOnHold
        '
        Me.lnkViewOnHold.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkViewOnHold.AutoSize = True
        Me.lnkViewOnHold.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lnkViewOnHold.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkViewOnHold.ForeColor = System.Drawing.Color.White
        Me.lnkViewOnHold.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewOnHold.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkViewOnHold.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkViewOnHold.LinkColor = System.Drawing.Color.White
        Me.lnkViewOnHold.Location = New System.Drawing.Point(127, 96)
        Me.lnkViewOnHold.Name = "lnkViewOnHold"
        Me.lnkViewOnHold.Size = New System.Drawing.Size(137, 20)
        Me.lnkViewOnHold.TabIndex = 15
        Me.lnkViewOnHold.TabStop = True
        Me.lnkViewOnHold.Text = "show prebooked visits"
        Me.lnkViewOnHold.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewOnHold.UseCompatibleTextRendering = True
        '
        'lnkViewTodaysVisits
        '
        Me.lnkViewTodaysVisits.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkViewTodaysVisits.AutoSize = True
        Me.lnkViewTodaysVisits.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lnkViewTodaysVisits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkViewTodaysVisits.ForeColor = System.Drawing.Color.White
        Me.lnkViewTodaysVisits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewTodaysVisits.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkViewTodaysVisits.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkViewTodaysVisits.LinkColor = System.Drawing.Color.White
        Me.lnkViewTodaysVisits.Location = New System.Drawing.Point(127, 78)
        Me.lnkViewTodaysVisits.Name = "lnkViewTodaysVisits"
        Me.lnkViewTodaysVisits.Size = New System.Drawing.Size(115, 20)
        Me.lnkViewTodaysVisits.TabIndex = 14
        Me.lnkViewTodaysVisits.TabStop = True
        Me.lnkViewTodaysVisits.Text = "Show todays visits"
        Me.lnkViewTodaysVisits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewTodaysVisits.UseCompatibleTextRendering = True
        '
        'lnkViewCurrentlyLoggedIn
        '
        Me.lnkViewCurrentlyLoggedIn.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkViewCurrentlyLoggedIn.AutoSize = True
        Me.lnkViewCurrentlyLoggedIn.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lnkViewCurrentlyLoggedIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkViewCurrentlyLoggedIn.ForeColor = System.Drawing.Color.White
        Me.lnkViewCurrentlyLoggedIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewCurrentlyLoggedIn.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkViewCurrentlyLoggedIn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkViewCurrentlyLoggedIn.LinkColor = System.Drawing.Color.White
        Me.lnkViewCurrentlyLoggedIn.Location = New System.Drawing.Point(127, 60)
        Me.lnkViewCurrentlyLoggedIn.Name = "lnkViewCurrentlyLoggedIn"
        Me.lnkViewCurrentlyLoggedIn.Size = New System.Drawing.Size(196, 20)
        Me.lnkViewCurrentlyLoggedIn.TabIndex = 13
        Me.lnkViewCurrentlyLoggedIn.TabStop = True
        Me.lnkViewCurrentlyLoggedIn.Text = "Show visitors currently signed in"
        Me.lnkViewCurrentlyLoggedIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewCurrentlyLoggedIn.UseCompatibleTextRendering = True
        '
        'lnkSearchOccasions
        '
        Me.lnkSearchOccasions.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSearchOccasions.AutoSize = True
        Me.lnkSearchOccasions.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lnkSearchOccasions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSearchOccasions.ForeColor = System.Drawing.Color.White
        Me.lnkSearchOccasions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSearchOccasions.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSearchOccasions.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSearchOccasions.LinkColor = System.Drawing.Color.White
        Me.lnkSearchOccasions.Location = New System.Drawing.Point(127, 42)
        Me.lnkSearchOccasions.Name = "lnkSearchOccasions"
        Me.lnkSearchOccasions.Size = New System.Drawing.Size(100, 20)
        Me.lnkSearchOccasions.TabIndex = 12
        Me.lnkSearchOccasions.TabStop = True
        Me.lnkSearchOccasions.Text = "Search for visits"
        Me.lnkSearchOccasions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSearchOccasions.UseCompatibleTextRendering = True
        '
        'lblSerach
        '
        Me.lblSerach.AutoSize = True
        Me.lblSerach.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerach.ForeColor = System.Drawing.Color.White
        Me.lblSerach.Location = New System.Drawing.Point(122, 7)
        Me.lblSerach.Name = "lblSerach"
        Me.lblSerach.Size = New System.Drawing.Size(92, 29)
        Me.lblSerach.TabIndex = 11
        Me.lblSerach.Text = "Search"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.w8_search
        Me.PictureBox1.Location = New System.Drawing.Point(7, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lnkVisitors)
        Me.Panel1.Controls.Add(Me.lnkSignOut)
        Me.Panel1.Controls.Add(Me.lnkImportVisitor)
        Me.Panel1.Controls.Add(Me.lnkSignIn)
        Me.Panel1.Controls.Add(Me.lblVisit)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(429, 144)
        Me.Panel1.TabIndex = 0
        '
        'lnkVisitors
        '
        Me.lnkVisitors.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkVisitors.AutoSize = True
        Me.lnkVisitors.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lnkVisitors.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkVisitors.ForeColor = System.Drawing.Color.White
        Me.lnkVisitors.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkVisitors.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkVisitors.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkVisitors.LinkColor = System.Drawing.Color.White
        Me.lnkVisitors.Location = New System.Drawing.Point(124, 100)
        Me.lnkVisitors.Name = "lnkVisitors"
        Me.lnkVisitors.Size = New System.Drawing.Size(48, 20)
        Me.lnkVisitors.TabIndex = 28
        Me.lnkVisitors.TabStop = True
        Me.lnkVisitors.Text = "Visitors"
        Me.lnkVisitors.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkVisitors.UseCompatibleTextRendering = True
        '
        'lnkSignOut
        '
        Me.lnkSignOut.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSignOut.AutoSize = True
        Me.lnkSignOut.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lnkSignOut.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignOut.ForeColor = System.Drawing.Color.White
        Me.lnkSignOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignOut.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignOut.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignOut.LinkColor = System.Drawing.Color.White
        Me.lnkSignOut.Location = New System.Drawing.Point(124, 80)
        Me.lnkSignOut.Name = "lnkSignOut"
        Me.lnkSignOut.Size = New System.Drawing.Size(93, 20)
        Me.lnkSignOut.TabIndex = 25
        Me.lnkSignOut.TabStop = True
        Me.lnkSignOut.Text = "Sign out visitor"
        Me.lnkSignOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignOut.UseCompatibleTextRendering = True
        '
        'lnkImportVisitor
        '
        Me.lnkImportVisitor.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkImportVisitor.AutoSize = True
        Me.lnkImportVisitor.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lnkImportVisitor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkImportVisitor.ForeColor = System.Drawing.Color.White
        Me.lnkImportVisitor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkImportVisitor.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkImportVisitor.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkImportVisitor.LinkColor = System.Drawing.Color.White
        Me.lnkImportVisitor.Location = New System.Drawing.Point(124, 61)
        Me.lnkImportVisitor.Name = "lnkImportVisitor"
        Me.lnkImportVisitor.Size = New System.Drawing.Size(83, 20)
        Me.lnkImportVisitor.TabIndex = 27
        Me.lnkImportVisitor.TabStop = True
        Me.lnkImportVisitor.Text = "Import Visitor"
        Me.lnkImportVisitor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkImportVisitor.UseCompatibleTextRendering = True
        '
        'lnkSignIn
        '
        Me.lnkSignIn.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSignIn.AutoSize = True
        Me.lnkSignIn.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lnkSignIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignIn.ForeColor = System.Drawing.Color.White
        Me.lnkSignIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignIn.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignIn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignIn.LinkColor = System.Drawing.Color.White
        Me.lnkSignIn.Location = New System.Drawing.Point(124, 42)
        Me.lnkSignIn.Name = "lnkSignIn"
        Me.lnkSignIn.Size = New System.Drawing.Size(84, 20)
        Me.lnkSignIn.TabIndex = 23
        Me.lnkSignIn.TabStop = True
        Me.lnkSignIn.Text = "Sign in visitor"
        Me.lnkSignIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignIn.UseCompatibleTextRendering = True
        '
        'lblVisit
        '
        Me.lblVisit.AutoSize = True
        Me.lblVisit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisit.ForeColor = System.Drawing.Color.White
        Me.lblVisit.Location = New System.Drawing.Point(122, 7)
        Me.lblVisit.Name = "lblVisit"
        Me.lblVisit.Size = New System.Drawing.Size(64, 29)
        Me.lblVisit.TabIndex = 22
        Me.lblVisit.Text = "Visit"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.w8_visit
        Me.PictureBox3.Location = New System.Drawing.Point(7, 10)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 26
        Me.PictureBox3.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.Panel4.Controls.Add(Me.lblStatisticsInfo)
        Me.Panel4.Controls.Add(Me.lnkStatistics)
        Me.Panel4.Controls.Add(Me.PictureBox2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(438, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(429, 144)
        Me.Panel4.TabIndex = 7
        '
        'lblStatisticsInfo
        '
        Me.lblStatisticsInfo.AutoSize = True
        Me.lblStatisticsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatisticsInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatisticsInfo.ForeColor = System.Drawing.Color.White
        Me.lblStatisticsInfo.Location = New System.Drawing.Point(124, 42)
        Me.lblStatisticsInfo.Name = "lblStatisticsInfo"
        Me.lblStatisticsInfo.Size = New System.Drawing.Size(198, 16)
        Me.lblStatisticsInfo.TabIndex = 34
        Me.lblStatisticsInfo.Text = "Show report with visitor statistics"
        '
        'lnkStatistics
        '
        Me.lnkStatistics.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkStatistics.AutoSize = True
        Me.lnkStatistics.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.lnkStatistics.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStatistics.ForeColor = System.Drawing.Color.White
        Me.lnkStatistics.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkStatistics.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkStatistics.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkStatistics.LinkColor = System.Drawing.Color.White
        Me.lnkStatistics.Location = New System.Drawing.Point(122, 7)
        Me.lnkStatistics.Name = "lnkStatistics"
        Me.lnkStatistics.Size = New System.Drawing.Size(118, 34)
        Me.lnkStatistics.TabIndex = 17
        Me.lnkStatistics.TabStop = True
        Me.lnkStatistics.Text = "Statistics"
        Me.lnkStatistics.UseCompatibleTextRendering = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.w8_Statistics
        Me.PictureBox2.Location = New System.Drawing.Point(7, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 15
        Me.PictureBox2.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(17, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lnkQuickAddGroup)
        Me.Panel3.Controls.Add(Me.lnkImportPrebookedVisits)
        Me.Panel3.Controls.Add(Me.lnkSignInOnHold)
        Me.Panel3.Controls.Add(Me.lnkShowPrebookedVisitor)
        Me.Panel3.Controls.Add(Me.lblPrebookVisit)
        Me.Panel3.Controls.Add(Me.PictureBox7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 153)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(429, 144)
        Me.Panel3.TabIndex = 2
        '
        'lnkQuickAddGroup
        '
        Me.lnkQuickAddGroup.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkQuickAddGroup.AutoSize = True
        Me.lnkQuickAddGroup.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lnkQuickAddGroup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkQuickAddGroup.ForeColor = System.Drawing.Color.White
        Me.lnkQuickAddGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkQuickAddGroup.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkQuickAddGroup.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkQuickAddGroup.LinkColor = System.Drawing.Color.White
        Me.lnkQuickAddGroup.Location = New System.Drawing.Point(124, 102)
        Me.lnkQuickAddGroup.Name = "lnkQuickAddGroup"
        Me.lnkQuickAddGroup.Size = New System.Drawing.Size(107, 20)
        Me.lnkQuickAddGroup.TabIndex = 36
        Me.lnkQuickAddGroup.TabStop = True
        Me.lnkQuickAddGroup.Text = "Quick Add Group"
        Me.lnkQuickAddGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkQuickAddGroup.UseCompatibleTextRendering = True
        '
        'lnkImportPrebookedVisits
        '
        Me.lnkImportPrebookedVisits.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkImportPrebookedVisits.AutoSize = True
        Me.lnkImportPrebookedVisits.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lnkImportPrebookedVisits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkImportPrebookedVisits.ForeColor = System.Drawing.Color.White
        Me.lnkImportPrebookedVisits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkImportPrebookedVisits.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkImportPrebookedVisits.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkImportPrebookedVisits.LinkColor = System.Drawing.Color.White
        Me.lnkImportPrebookedVisits.Location = New System.Drawing.Point(124, 82)
        Me.lnkImportPrebookedVisits.Name = "lnkImportPrebookedVisits"
        Me.lnkImportPrebookedVisits.Size = New System.Drawing.Size(137, 20)
        Me.lnkImportPrebookedVisits.TabIndex = 35
        Me.lnkImportPrebookedVisits.TabStop = True
        Me.lnkImportPrebookedVisits.Text = "Import prebooked visit"
        Me.lnkImportPrebookedVisits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkImportPrebookedVisits.UseCompatibleTextRendering = True
        '
        'lnkSignInOnHold
        '
        Me.lnkSignInOnHold.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSignInOnHold.AutoSize = True
        Me.lnkSignInOnHold.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lnkSignInOnHold.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignInOnHold.ForeColor = System.Drawing.Color.White
        Me.lnkSignInOnHold.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignInOnHold.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignInOnHold.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignInOnHold.LinkColor = System.Drawing.Color.White
        Me.lnkSignInOnHold.Location = New System.Drawing.Point(124, 62)
        Me.lnkSignInOnHold.Name = "lnkSignInOnHold"
        Me.lnkSignInOnHold.Size = New System.Drawing.Size(81, 20)
        Me.lnkSignInOnHold.TabIndex = 34
        Me.lnkSignInOnHold.TabStop = True
        Me.lnkSignInOnHold.Text = "Prebook visit"
        Me.lnkSignInOnHold.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignInOnHold.UseCompatibleTextRendering = True
        '
        'lnkShowPrebookedVisitor
        '
        Me.lnkShowPrebookedVisitor.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkShowPrebookedVisitor.AutoSize = True
        Me.lnkShowPrebookedVisitor.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lnkShowPrebookedVisitor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowPrebookedVisitor.ForeColor = System.Drawing.Color.White
        Me.lnkShowPrebookedVisitor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowPrebookedVisitor.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowPrebookedVisitor.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowPrebookedVisitor.LinkColor = System.Drawing.Color.White
        Me.lnkShowPrebookedVisitor.Location = New System.Drawing.Point(124, 42)
        Me.lnkShowPrebookedVisitor.Name = "lnkShowPrebookedVisitor"
        Me.lnkShowPrebookedVisitor.Size = New System.Drawing.Size(168, 20)
        Me.lnkShowPrebookedVisitor.TabIndex = 29
        Me.lnkShowPrebookedVisitor.TabStop = True
        Me.lnkShowPrebookedVisitor.Text = "Show prebook visitor report"
        Me.lnkShowPrebookedVisitor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowPrebookedVisitor.UseCompatibleTextRendering = True
        '
        'lblPrebookVisit
        '
        Me.lblPrebookVisit.AutoSize = True
        Me.lblPrebookVisit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrebookVisit.ForeColor = System.Drawing.Color.White
        Me.lblPrebookVisit.Location = New System.Drawing.Point(122, 7)
        Me.lblPrebookVisit.Name = "lblPrebookVisit"
        Me.lblPrebookVisit.Size = New System.Drawing.Size(167, 29)
        Me.lblPrebookVisit.TabIndex = 28
        Me.lblPrebookVisit.Text = "Prebook Visit"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.w8_prebook
        Me.PictureBox7.Location = New System.Drawing.Point(7, 10)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 32
        Me.PictureBox7.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel6.Controls.Add(Me.lnkTimeReport)
        Me.Panel6.Controls.Add(Me.lblShowTimeReport)
        Me.Panel6.Controls.Add(Me.PictureBox11)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(438, 303)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(429, 144)
        Me.Panel6.TabIndex = 5
        '
        'lnkTimeReport
        '
        Me.lnkTimeReport.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkTimeReport.AutoSize = True
        Me.lnkTimeReport.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lnkTimeReport.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTimeReport.ForeColor = System.Drawing.Color.White
        Me.lnkTimeReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkTimeReport.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkTimeReport.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkTimeReport.LinkColor = System.Drawing.Color.White
        Me.lnkTimeReport.Location = New System.Drawing.Point(122, 7)
        Me.lnkTimeReport.Name = "lnkTimeReport"
        Me.lnkTimeReport.Size = New System.Drawing.Size(152, 34)
        Me.lnkTimeReport.TabIndex = 23
        Me.lnkTimeReport.TabStop = True
        Me.lnkTimeReport.Text = "Time Report"
        Me.lnkTimeReport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkTimeReport.UseCompatibleTextRendering = True
        '
        'lblShowTimeReport
        '
        Me.lblShowTimeReport.AutoSize = True
        Me.lblShowTimeReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowTimeReport.ForeColor = System.Drawing.Color.White
        Me.lblShowTimeReport.Location = New System.Drawing.Point(127, 42)
        Me.lblShowTimeReport.Name = "lblShowTimeReport"
        Me.lblShowTimeReport.Size = New System.Drawing.Size(114, 16)
        Me.lblShowTimeReport.TabIndex = 22
        Me.lblShowTimeReport.Text = "Show Time Report"
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = My.Resources.Resources.w8_timereport
        Me.PictureBox11.Location = New System.Drawing.Point(7, 10)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox11.TabIndex = 26
        Me.PictureBox11.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.Panel5.Controls.Add(Me.lblAdministrationInfo)
        Me.Panel5.Controls.Add(Me.lnkAdminPanel)
        Me.Panel5.Controls.Add(Me.PictureBox5)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(438, 153)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(429, 144)
        Me.Panel5.TabIndex = 4
        '
        'lblAdministrationInfo
        '
        Me.lblAdministrationInfo.AutoSize = True
        Me.lblAdministrationInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdministrationInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdministrationInfo.ForeColor = System.Drawing.Color.White
        Me.lblAdministrationInfo.Location = New System.Drawing.Point(122, 42)
        Me.lblAdministrationInfo.Name = "lblAdministrationInfo"
        Me.lblAdministrationInfo.Size = New System.Drawing.Size(193, 32)
        Me.lblAdministrationInfo.TabIndex = 34
        Me.lblAdministrationInfo.Text = "Show the administrations panel," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "containing settings and" & _
            " options"
        '
        'lnkAdminPanel
        '
        Me.lnkAdminPanel.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkAdminPanel.AutoSize = True
        Me.lnkAdminPanel.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.lnkAdminPanel.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAdminPanel.ForeColor = System.Drawing.Color.White
        Me.lnkAdminPanel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lnkAdminPanel.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkAdminPanel.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkAdminPanel.LinkColor = System.Drawing.Color.White
        Me.lnkAdminPanel.Location = New System.Drawing.Point(122, 7)
        Me.lnkAdminPanel.Name = "lnkAdminPanel"
        Me.lnkAdminPanel.Size = New System.Drawing.Size(183, 34)
        Me.lnkAdminPanel.TabIndex = 16
        Me.lnkAdminPanel.TabStop = True
        Me.lnkAdminPanel.Text = "Administration"
        Me.lnkAdminPanel.UseCompatibleTextRendering = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.w8_admin
        Me.PictureBox5.Location = New System.Drawing.Point(7, 10)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 17
        Me.PictureBox5.TabStop = False
        '
        'PageHeader1
        '
        Me.PageHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PageHeader1.InfoColor = System.Drawing.SystemColors.ControlText
        Me.PageHeader1.InfoHeaderColor = System.Drawing.Color.Black
        Me.PageHeader1.InfoHeaderText = "Start Page"
        Me.PageHeader1.InfoImage = My.Resources.Resources.w8_startpage
        Me.PageHeader1.InfoImageBackColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.PageHeader1.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PageHeader1.InfoText = ""
        Me.PageHeader1.LineColor = System.Drawing.SystemColors.ActiveBorder
        Me.PageHeader1.Location = New System.Drawing.Point(0, 0)
        Me.PageHeader1.Name = "PageHeader1"
        Me.PageHeader1.Size = New System.Drawing.Size(1058, 67)
        Me.PageHeader1.TabIndex = 23
        '
        'pbLogo
        '
        Me.pbLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(680, 519)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(375, 120)
        Me.pbLogo.TabIndex = 22
        Me.pbLogo.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(3198, 2531)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(197, 201)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 13
        Me.PictureBox4.TabStop = False
        '
        'StartPageUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PageHeader1)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.PictureBox4)
        Me.Name = "StartPageUI"
        Me.Size = New System.Drawing.Size(1058, 639)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox

    Friend WithEvents PageHeader1 As PageHeader
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lnkSignOut As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkImportVisitor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSignIn As System.Windows.Forms.LinkLabel
    Friend WithEvents lblVisit As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkShowPrebookedVisitor As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPrebookVisit As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lnkViewOldVisits As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkViewOnHold As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkViewTodaysVisits As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkViewCurrentlyLoggedIn As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSearchOccasions As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSerach As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkSignInOnHold As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblStatisticsInfo As System.Windows.Forms.Label
    Friend WithEvents lnkStatistics As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lnkTimeReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblShowTimeReport As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblAdministrationInfo As System.Windows.Forms.Label
    Friend WithEvents lnkAdminPanel As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkVisitors As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkImportPrebookedVisits As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQuickAddGroup As System.Windows.Forms.LinkLabel
End Class
