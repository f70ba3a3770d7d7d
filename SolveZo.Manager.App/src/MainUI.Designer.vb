Partial Class MainUI
    Inherits System.Windows.Forms.Form
    Implements Alnovik.ApplicationFramework.ILocalizable

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainUI))
        Me.tlsMain = New System.Windows.Forms.ToolStrip
        Me.tsbStartPage = New System.Windows.Forms.ToolStripButton
        Me.tsbNavigateBack = New System.Windows.Forms.ToolStripButton
        Me.tsbNavigateForward = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbSearchExecute = New System.Windows.Forms.ToolStripButton
        Me.tstSearch = New Alnovik.ApplicationFramework.ToolStripSearchTextbox
        Me.tsbHome = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbVisitor = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuSolveZoIn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSolveZoinOnHold = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSolveZoOut = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbSearchMenu = New System.Windows.Forms.ToolStripButton
        Me.tsbReports = New System.Windows.Forms.ToolStripButton
        Me.tsbSettings = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTest = New System.Windows.Forms.ToolStripButton
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton
        Me.tsbHelp = New System.Windows.Forms.ToolStripButton
        Me.tsbLicense = New System.Windows.Forms.ToolStripButton
        Me.tslEmergencyList = New System.Windows.Forms.ToolStripLabel
        Me.pnlMainArea = New Alnovik.ApplicationFramework.VisualPanel
        Me.pnlPageContainer = New Alnovik.ApplicationFramework.VisualPanel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlTaskBar = New Alnovik.ApplicationFramework.VisualPanel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.lblStatusHeader = New System.Windows.Forms.LinkLabel
        Me.pnlSignedVisits = New System.Windows.Forms.Panel
        Me.lblLine1 = New System.Windows.Forms.Label
        Me.lnkShowCurrentlyLoggedIn = New System.Windows.Forms.LinkLabel
        Me.lblCurrentVisitCount = New System.Windows.Forms.Label
        Me.pnlTodayVisits = New System.Windows.Forms.Panel
        Me.lblLine2 = New System.Windows.Forms.Label
        Me.lnkShowTodaysVisits = New System.Windows.Forms.LinkLabel
        Me.lblTodaysVisitsCount = New System.Windows.Forms.Label
        Me.pnlPrebookedVisits = New System.Windows.Forms.Panel
        Me.lblLine3 = New System.Windows.Forms.Label
        Me.lnkShowOnHoldVisits = New System.Windows.Forms.LinkLabel
        Me.lblOnHoldVisitCount = New System.Windows.Forms.Label
        Me.pnlTempOutVisits = New System.Windows.Forms.Panel
        Me.lblLine4 = New System.Windows.Forms.Label
        Me.lnkShowOnLunchVisits = New System.Windows.Forms.LinkLabel
        Me.lblOnLunchVisitCount = New System.Windows.Forms.Label
        Me.pnlOldVisits = New System.Windows.Forms.Panel
        Me.lblLine5 = New System.Windows.Forms.Label
        Me.lnkShowOldVisits = New System.Windows.Forms.LinkLabel
        Me.lblOldVisitCount = New System.Windows.Forms.Label
        Me.pnlLoggedInStaff = New System.Windows.Forms.Panel
        Me.lnkShowLoggedInStaff = New System.Windows.Forms.LinkLabel
        Me.lblStaffLoggedInCount = New System.Windows.Forms.Label
        Me.lblLine6 = New System.Windows.Forms.Label
        Me.pnlMyLocation = New System.Windows.Forms.Panel
        Me.lblLine = New System.Windows.Forms.Label
        Me.cmbMyLocation = New System.Windows.Forms.ComboBox
        Me.lblMyLocation = New System.Windows.Forms.LinkLabel
        Me.lblShortcutsHeader = New System.Windows.Forms.LinkLabel
        Me.pnlShortcuts = New System.Windows.Forms.Panel
        Me.pbAdministration = New System.Windows.Forms.PictureBox
        Me.lnkAdministration = New System.Windows.Forms.LinkLabel
        Me.lnkSignIn = New System.Windows.Forms.LinkLabel
        Me.lnkStatistics = New System.Windows.Forms.LinkLabel
        Me.lnkSignInOnHold = New System.Windows.Forms.LinkLabel
        Me.lnkVisitors = New System.Windows.Forms.LinkLabel
        Me.lblLine7 = New System.Windows.Forms.Label
        Me.lnkSignOut = New System.Windows.Forms.LinkLabel
        Me.lnkSolvezoTimeReport = New System.Windows.Forms.LinkLabel
        Me.lnkViewStartPage = New System.Windows.Forms.LinkLabel
        Me.pbStartPage = New System.Windows.Forms.PictureBox
        Me.pbSignIn = New System.Windows.Forms.PictureBox
        Me.pbPrebookVisit = New System.Windows.Forms.PictureBox
        Me.pbSignOut = New System.Windows.Forms.PictureBox
        Me.pbStatistics = New System.Windows.Forms.PictureBox
        Me.pbTimeReport = New System.Windows.Forms.PictureBox
        Me.pbVisitors = New System.Windows.Forms.PictureBox
        Me.pnlBottom = New Alnovik.ApplicationFramework.VisualPanel
        Me.lblSyncStatus = New System.Windows.Forms.Label
        Me.picSyncStatus = New System.Windows.Forms.PictureBox
        Me.lblWifiStatus = New System.Windows.Forms.Label
        Me.picWIFI = New System.Windows.Forms.PictureBox
        Me.pbLocation = New System.Windows.Forms.PictureBox
        Me.pbLoginUser = New System.Windows.Forms.PictureBox
        Me.lblUserLocation = New System.Windows.Forms.Label
        Me.lblLoginUser = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblPageInfo = New System.Windows.Forms.LinkLabel
        Me.picPageInfo = New System.Windows.Forms.PictureBox
        Me.tmrRefreshLinks = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRefreshSearchField = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.lblLine8 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.linkFastSearchHost = New System.Windows.Forms.LinkLabel
        Me.previewHost = New SolveZo.Common.PreviewHostTextBox
        Me.bwLicenceCheck = New System.ComponentModel.BackgroundWorker
        Me.tlsMain.SuspendLayout()
        Me.pnlMainArea.SuspendLayout()
        Me.pnlTaskBar.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlSignedVisits.SuspendLayout()
        Me.pnlTodayVisits.SuspendLayout()
        Me.pnlPrebookedVisits.SuspendLayout()
        Me.pnlTempOutVisits.SuspendLayout()
        Me.pnlOldVisits.SuspendLayout()
        Me.pnlLoggedInStaff.SuspendLayout()
        Me.pnlMyLocation.SuspendLayout()
        Me.pnlShortcuts.SuspendLayout()
        CType(Me.pbAdministration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStartPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSignIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrebookVisit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSignOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStatistics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTimeReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbVisitors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        CType(Me.picSyncStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWIFI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLoginUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPageInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlsMain
        '
        Me.tlsMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlsMain.AutoSize = False
        Me.tlsMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.tlsMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tlsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlsMain.ImageScalingSize = New System.Drawing.Size(41, 41)
        Me.tlsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbStartPage, Me.tsbNavigateBack, Me.tsbNavigateForward, Me.ToolStripSeparator1, Me.tsbSearchExecute, Me.tstSearch, Me.tsbHome, Me.ToolStripSeparator2, Me.tsbVisitor, Me.tsbSearchMenu, Me.tsbReports, Me.tsbSettings, Me.ToolStripSeparator3, Me.tsbTest, Me.tsbPrint, Me.tsbHelp, Me.tsbLicense, Me.tslEmergencyList})
        Me.tlsMain.Location = New System.Drawing.Point(-1, 0)
        Me.tlsMain.MinimumSize = New System.Drawing.Size(0, 30)
        Me.tlsMain.Name = "tlsMain"
        Me.tlsMain.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.tlsMain.Size = New System.Drawing.Size(1011, 53)
        Me.tlsMain.Stretch = True
        Me.tlsMain.TabIndex = 0
        '
        'tsbStartPage
        '
        Me.tsbStartPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbStartPage.Image = My.Resources.Resources.w8_dashboard_top
        Me.tsbStartPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStartPage.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbStartPage.Name = "tsbStartPage"
        Me.tsbStartPage.Size = New System.Drawing.Size(45, 43)
        Me.tsbStartPage.Text = "Start Page"
        '
        'tsbNavigateBack
        '
        Me.tsbNavigateBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNavigateBack.Image = My.Resources.Resources.w8_back
        Me.tsbNavigateBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNavigateBack.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbNavigateBack.Name = "tsbNavigateBack"
        Me.tsbNavigateBack.Size = New System.Drawing.Size(45, 43)
        Me.tsbNavigateBack.Text = "Tillbaka"
        '
        'tsbNavigateForward
        '
        Me.tsbNavigateForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNavigateForward.Image = My.Resources.Resources.w8_next
        Me.tsbNavigateForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNavigateForward.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbNavigateForward.Name = "tsbNavigateForward"
        Me.tsbNavigateForward.Size = New System.Drawing.Size(45, 43)
        Me.tsbNavigateForward.Text = "Framåt"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 43)
        Me.ToolStripSeparator1.Visible = False
        '
        'tsbSearchExecute
        '
        Me.tsbSearchExecute.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbSearchExecute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearchExecute.Image = My.Resources.Resources.w8_search_sml
        Me.tsbSearchExecute.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSearchExecute.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearchExecute.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.tsbSearchExecute.Name = "tsbSearchExecute"
        Me.tsbSearchExecute.Padding = New System.Windows.Forms.Padding(2, 0, 5, 0)
        Me.tsbSearchExecute.Size = New System.Drawing.Size(26, 37)
        Me.tsbSearchExecute.Text = "Sök"
        '
        'tstSearch
        '
        Me.tstSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tstSearch.AutoSize = False
        Me.tstSearch.ForeColor = System.Drawing.SystemColors.GrayText
        Me.tstSearch.Name = "tstSearch"
        Me.tstSearch.SearchText = "Skriv besökares namn"
        Me.tstSearch.Size = New System.Drawing.Size(150, 21)
        '
        'tsbHome
        '
        Me.tsbHome.Image = My.Resources.Resources.house_24
        Me.tsbHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHome.Name = "tsbHome"
        Me.tsbHome.Size = New System.Drawing.Size(97, 40)
        Me.tsbHome.Text = "Startsida"
        Me.tsbHome.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 43)
        Me.ToolStripSeparator2.Visible = False
        '
        'tsbVisitor
        '
        Me.tsbVisitor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSolveZoIn, Me.mnuSolveZoinOnHold, Me.mnuSolveZoOut})
        Me.tsbVisitor.Image = My.Resources.Resources.user_32
        Me.tsbVisitor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVisitor.Name = "tsbVisitor"
        Me.tsbVisitor.Size = New System.Drawing.Size(108, 40)
        Me.tsbVisitor.Text = "Besökare"
        Me.tsbVisitor.Visible = False
        '
        'mnuSolveZoIn
        '
        Me.mnuSolveZoIn.Image = My.Resources.Resources.user_add_16
        Me.mnuSolveZoIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSolveZoIn.Name = "mnuSolveZoIn"
        Me.mnuSolveZoIn.Size = New System.Drawing.Size(121, 22)
        Me.mnuSolveZoIn.Text = "Logga in"
        '
        'mnuSolveZoinOnHold
        '
        Me.mnuSolveZoinOnHold.Image = My.Resources.Resources.user_clock_16
        Me.mnuSolveZoinOnHold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSolveZoinOnHold.Name = "mnuSolveZoinOnHold"
        Me.mnuSolveZoinOnHold.Size = New System.Drawing.Size(121, 22)
        Me.mnuSolveZoinOnHold.Text = "Förboka"
        '
        'mnuSolveZoOut
        '
        Me.mnuSolveZoOut.Image = My.Resources.Resources.user_remove_16
        Me.mnuSolveZoOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSolveZoOut.Name = "mnuSolveZoOut"
        Me.mnuSolveZoOut.Size = New System.Drawing.Size(121, 22)
        Me.mnuSolveZoOut.Text = "Logga ut"
        '
        'tsbSearchMenu
        '
        Me.tsbSearchMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearchMenu.Image = My.Resources.Resources.w8_search_top
        Me.tsbSearchMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearchMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbSearchMenu.Name = "tsbSearchMenu"
        Me.tsbSearchMenu.Size = New System.Drawing.Size(45, 43)
        Me.tsbSearchMenu.Text = "Sök"
        '
        'tsbReports
        '
        Me.tsbReports.Image = My.Resources.Resources.pie_chart_32
        Me.tsbReports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReports.Name = "tsbReports"
        Me.tsbReports.Size = New System.Drawing.Size(93, 40)
        Me.tsbReports.Text = "Statistik"
        Me.tsbReports.Visible = False
        '
        'tsbSettings
        '
        Me.tsbSettings.Image = My.Resources.Resources.settings_24
        Me.tsbSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSettings.Name = "tsbSettings"
        Me.tsbSettings.Size = New System.Drawing.Size(131, 40)
        Me.tsbSettings.Text = "Administration"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 43)
        Me.ToolStripSeparator3.Visible = False
        '
        'tsbTest
        '
        Me.tsbTest.Image = CType(resources.GetObject("tsbTest.Image"), System.Drawing.Image)
        Me.tsbTest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTest.Name = "tsbTest"
        Me.tsbTest.Size = New System.Drawing.Size(71, 40)
        Me.tsbTest.Text = "test"
        Me.tsbTest.Visible = False
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = My.Resources.Resources.w8_print
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(45, 43)
        Me.tsbPrint.Text = "Skriv ut"
        '
        'tsbHelp
        '
        Me.tsbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHelp.Image = My.Resources.Resources.w8_help
        Me.tsbHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbHelp.Name = "tsbHelp"
        Me.tsbHelp.Size = New System.Drawing.Size(45, 43)
        Me.tsbHelp.Text = "Hjälp"
        '
        'tsbLicense
        '
        Me.tsbLicense.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLicense.Image = My.Resources.Resources.w8_licence
        Me.tsbLicense.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLicense.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbLicense.Name = "tsbLicense"
        Me.tsbLicense.Size = New System.Drawing.Size(45, 43)
        Me.tsbLicense.Text = "License"
        '
        'tslEmergencyList
        '
        Me.tslEmergencyList.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tslEmergencyList.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslEmergencyList.ForeColor = System.Drawing.Color.White
        Me.tslEmergencyList.Name = "tslEmergencyList"
        Me.tslEmergencyList.Padding = New System.Windows.Forms.Padding(0, 0, 20, 0)
        Me.tslEmergencyList.Size = New System.Drawing.Size(190, 40)
        Me.tslEmergencyList.Text = "Emergency list, press F11"
        '
        'pnlMainArea
        '
        Me.pnlMainArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMainArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pnlMainArea.Controls.Add(Me.pnlPageContainer)
        Me.pnlMainArea.Controls.Add(Me.Splitter1)
        Me.pnlMainArea.Controls.Add(Me.pnlTaskBar)
        Me.pnlMainArea.DrawBorder = True
        Me.pnlMainArea.GradientColor = System.Drawing.Color.Empty
        Me.pnlMainArea.Location = New System.Drawing.Point(0, 51)
        Me.pnlMainArea.Name = "pnlMainArea"
        Me.pnlMainArea.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlMainArea.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Stoic
        Me.pnlMainArea.Size = New System.Drawing.Size(1007, 618)
        Me.pnlMainArea.TabIndex = 3
        '
        'pnlPageContainer
        '
        Me.pnlPageContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.pnlPageContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPageContainer.DrawBorder = False
        Me.pnlPageContainer.GradientColor = System.Drawing.Color.Empty
        Me.pnlPageContainer.Location = New System.Drawing.Point(246, 1)
        Me.pnlPageContainer.Name = "pnlPageContainer"
        Me.pnlPageContainer.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Stoic
        Me.pnlPageContainer.Size = New System.Drawing.Size(760, 616)
        Me.pnlPageContainer.TabIndex = 2
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Splitter1.Location = New System.Drawing.Point(242, 1)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 616)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'pnlTaskBar
        '
        Me.pnlTaskBar.AutoScroll = True
        Me.pnlTaskBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.pnlTaskBar.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlTaskBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTaskBar.DrawBorder = False
        Me.pnlTaskBar.GradientColor = System.Drawing.Color.Empty
        Me.pnlTaskBar.Location = New System.Drawing.Point(1, 1)
        Me.pnlTaskBar.Name = "pnlTaskBar"
        Me.pnlTaskBar.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Stoic
        Me.pnlTaskBar.Size = New System.Drawing.Size(241, 616)
        Me.pnlTaskBar.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlStatus)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlSignedVisits)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlTodayVisits)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPrebookedVisits)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlTempOutVisits)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlOldVisits)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlLoggedInStaff)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlMyLocation)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblShortcutsHeader)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlShortcuts)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(241, 556)
        Me.FlowLayoutPanel1.TabIndex = 30
        '
        'pnlStatus
        '
        Me.pnlStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStatus.Controls.Add(Me.lblStatusHeader)
        Me.pnlStatus.Location = New System.Drawing.Point(0, 0)
        Me.pnlStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(240, 29)
        Me.pnlStatus.TabIndex = 93
        '
        'lblStatusHeader
        '
        Me.lblStatusHeader.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblStatusHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatusHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusHeader.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusHeader.ForeColor = System.Drawing.Color.White
        Me.lblStatusHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatusHeader.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.lblStatusHeader.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblStatusHeader.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblStatusHeader.Location = New System.Drawing.Point(15, 8)
        Me.lblStatusHeader.Name = "lblStatusHeader"
        Me.lblStatusHeader.Size = New System.Drawing.Size(211, 22)
        Me.lblStatusHeader.TabIndex = 72
        Me.lblStatusHeader.Text = "Status"
        Me.lblStatusHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSignedVisits
        '
        Me.pnlSignedVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSignedVisits.Controls.Add(Me.lblLine1)
        Me.pnlSignedVisits.Controls.Add(Me.lnkShowCurrentlyLoggedIn)
        Me.pnlSignedVisits.Controls.Add(Me.lblCurrentVisitCount)
        Me.pnlSignedVisits.Location = New System.Drawing.Point(0, 29)
        Me.pnlSignedVisits.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSignedVisits.Name = "pnlSignedVisits"
        Me.pnlSignedVisits.Size = New System.Drawing.Size(240, 45)
        Me.pnlSignedVisits.TabIndex = 94
        '
        'lblLine1
        '
        Me.lblLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine1.Location = New System.Drawing.Point(10, 1)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(224, 1)
        Me.lblLine1.TabIndex = 74
        '
        'lnkShowCurrentlyLoggedIn
        '
        Me.lnkShowCurrentlyLoggedIn.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkShowCurrentlyLoggedIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkShowCurrentlyLoggedIn.AutoSize = True
        Me.lnkShowCurrentlyLoggedIn.BackColor = System.Drawing.Color.Transparent
        Me.lnkShowCurrentlyLoggedIn.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkShowCurrentlyLoggedIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowCurrentlyLoggedIn.Image = CType(resources.GetObject("lnkShowCurrentlyLoggedIn.Image"), System.Drawing.Image)
        Me.lnkShowCurrentlyLoggedIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowCurrentlyLoggedIn.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowCurrentlyLoggedIn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowCurrentlyLoggedIn.LinkColor = System.Drawing.Color.White
        Me.lnkShowCurrentlyLoggedIn.Location = New System.Drawing.Point(15, 23)
        Me.lnkShowCurrentlyLoggedIn.Name = "lnkShowCurrentlyLoggedIn"
        Me.lnkShowCurrentlyLoggedIn.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkShowCurrentlyLoggedIn.Size = New System.Drawing.Size(184, 20)
        Me.lnkShowCurrentlyLoggedIn.TabIndex = 67
        Me.lnkShowCurrentlyLoggedIn.TabStop = True
        Me.lnkShowCurrentlyLoggedIn.Text = "Show currently singed in"
        Me.lnkShowCurrentlyLoggedIn.UseCompatibleTextRendering = True
        '
        'lblCurrentVisitCount
        '
        Me.lblCurrentVisitCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentVisitCount.AutoSize = True
        Me.lblCurrentVisitCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentVisitCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentVisitCount.ForeColor = System.Drawing.Color.White
        Me.lblCurrentVisitCount.Location = New System.Drawing.Point(15, 6)
        Me.lblCurrentVisitCount.Name = "lblCurrentVisitCount"
        Me.lblCurrentVisitCount.Size = New System.Drawing.Size(206, 16)
        Me.lblCurrentVisitCount.TabIndex = 68
        Me.lblCurrentVisitCount.Text = "Number of signed in visitors: 10"
        '
        'pnlTodayVisits
        '
        Me.pnlTodayVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTodayVisits.Controls.Add(Me.lblLine2)
        Me.pnlTodayVisits.Controls.Add(Me.lnkShowTodaysVisits)
        Me.pnlTodayVisits.Controls.Add(Me.lblTodaysVisitsCount)
        Me.pnlTodayVisits.Location = New System.Drawing.Point(0, 74)
        Me.pnlTodayVisits.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTodayVisits.Name = "pnlTodayVisits"
        Me.pnlTodayVisits.Size = New System.Drawing.Size(240, 45)
        Me.pnlTodayVisits.TabIndex = 95
        '
        'lblLine2
        '
        Me.lblLine2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine2.Location = New System.Drawing.Point(10, 1)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(224, 1)
        Me.lblLine2.TabIndex = 78
        '
        'lnkShowTodaysVisits
        '
        Me.lnkShowTodaysVisits.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkShowTodaysVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkShowTodaysVisits.AutoSize = True
        Me.lnkShowTodaysVisits.BackColor = System.Drawing.Color.Transparent
        Me.lnkShowTodaysVisits.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkShowTodaysVisits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowTodaysVisits.Image = CType(resources.GetObject("lnkShowTodaysVisits.Image"), System.Drawing.Image)
        Me.lnkShowTodaysVisits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowTodaysVisits.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowTodaysVisits.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowTodaysVisits.LinkColor = System.Drawing.Color.White
        Me.lnkShowTodaysVisits.Location = New System.Drawing.Point(15, 23)
        Me.lnkShowTodaysVisits.Name = "lnkShowTodaysVisits"
        Me.lnkShowTodaysVisits.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkShowTodaysVisits.Size = New System.Drawing.Size(145, 20)
        Me.lnkShowTodaysVisits.TabIndex = 77
        Me.lnkShowTodaysVisits.TabStop = True
        Me.lnkShowTodaysVisits.Text = "Show todays visits"
        Me.lnkShowTodaysVisits.UseCompatibleTextRendering = True
        '
        'lblTodaysVisitsCount
        '
        Me.lblTodaysVisitsCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTodaysVisitsCount.AutoSize = True
        Me.lblTodaysVisitsCount.BackColor = System.Drawing.Color.Transparent
        Me.lblTodaysVisitsCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTodaysVisitsCount.ForeColor = System.Drawing.Color.White
        Me.lblTodaysVisitsCount.Location = New System.Drawing.Point(15, 6)
        Me.lblTodaysVisitsCount.Name = "lblTodaysVisitsCount"
        Me.lblTodaysVisitsCount.Size = New System.Drawing.Size(208, 16)
        Me.lblTodaysVisitsCount.TabIndex = 76
        Me.lblTodaysVisitsCount.Text = "Total number of visits today:  12"
        '
        'pnlPrebookedVisits
        '
        Me.pnlPrebookedVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPrebookedVisits.Controls.Add(Me.lblLine3)
        Me.pnlPrebookedVisits.Controls.Add(Me.lnkShowOnHoldVisits)
        Me.pnlPrebookedVisits.Controls.Add(Me.lblOnHoldVisitCount)
        Me.pnlPrebookedVisits.Location = New System.Drawing.Point(0, 119)
        Me.pnlPrebookedVisits.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPrebookedVisits.Name = "pnlPrebookedVisits"
        Me.pnlPrebookedVisits.Size = New System.Drawing.Size(240, 45)
        Me.pnlPrebookedVisits.TabIndex = 96
        '
        'lblLine3
        '
        Me.lblLine3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine3.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine3.Location = New System.Drawing.Point(10, 1)
        Me.lblLine3.Name = "lblLine3"
        Me.lblLine3.Size = New System.Drawing.Size(224, 1)
        Me.lblLine3.TabIndex = 79
        '
        'lnkShowOnHoldVisits
        '
        Me.lnkShowOnHoldVisits.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkShowOnHoldVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkShowOnHoldVisits.AutoSize = True
        Me.lnkShowOnHoldVisits.BackColor = System.Drawing.Color.Transparent
        Me.lnkShowOnHoldVisits.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkShowOnHoldVisits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowOnHoldVisits.Image = CType(resources.GetObject("lnkShowOnHoldVisits.Image"), System.Drawing.Image)
        Me.lnkShowOnHoldVisits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowOnHoldVisits.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowOnHoldVisits.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowOnHoldVisits.LinkColor = System.Drawing.Color.White
        Me.lnkShowOnHoldVisits.Location = New System.Drawing.Point(15, 23)
        Me.lnkShowOnHoldVisits.Name = "lnkShowOnHoldVisits"
        Me.lnkShowOnHoldVisits.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkShowOnHoldVisits.Size = New System.Drawing.Size(171, 20)
        Me.lnkShowOnHoldVisits.TabIndex = 77
        Me.lnkShowOnHoldVisits.TabStop = True
        Me.lnkShowOnHoldVisits.Text = "Show prebooked visits"
        Me.lnkShowOnHoldVisits.UseCompatibleTextRendering = True
        '
        'lblOnHoldVisitCount
        '
        Me.lblOnHoldVisitCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOnHoldVisitCount.AutoSize = True
        Me.lblOnHoldVisitCount.BackColor = System.Drawing.Color.Transparent
        Me.lblOnHoldVisitCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnHoldVisitCount.ForeColor = System.Drawing.Color.White
        Me.lblOnHoldVisitCount.Location = New System.Drawing.Point(15, 6)
        Me.lblOnHoldVisitCount.Name = "lblOnHoldVisitCount"
        Me.lblOnHoldVisitCount.Size = New System.Drawing.Size(178, 16)
        Me.lblOnHoldVisitCount.TabIndex = 78
        Me.lblOnHoldVisitCount.Text = "Number of prebookings: 12"
        '
        'pnlTempOutVisits
        '
        Me.pnlTempOutVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTempOutVisits.Controls.Add(Me.lblLine4)
        Me.pnlTempOutVisits.Controls.Add(Me.lnkShowOnLunchVisits)
        Me.pnlTempOutVisits.Controls.Add(Me.lblOnLunchVisitCount)
        Me.pnlTempOutVisits.Location = New System.Drawing.Point(0, 164)
        Me.pnlTempOutVisits.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTempOutVisits.Name = "pnlTempOutVisits"
        Me.pnlTempOutVisits.Size = New System.Drawing.Size(240, 45)
        Me.pnlTempOutVisits.TabIndex = 97
        '
        'lblLine4
        '
        Me.lblLine4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine4.Location = New System.Drawing.Point(10, 1)
        Me.lblLine4.Name = "lblLine4"
        Me.lblLine4.Size = New System.Drawing.Size(224, 1)
        Me.lblLine4.TabIndex = 80
        '
        'lnkShowOnLunchVisits
        '
        Me.lnkShowOnLunchVisits.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkShowOnLunchVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkShowOnLunchVisits.AutoSize = True
        Me.lnkShowOnLunchVisits.BackColor = System.Drawing.Color.Transparent
        Me.lnkShowOnLunchVisits.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkShowOnLunchVisits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowOnLunchVisits.Image = CType(resources.GetObject("lnkShowOnLunchVisits.Image"), System.Drawing.Image)
        Me.lnkShowOnLunchVisits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowOnLunchVisits.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowOnLunchVisits.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowOnLunchVisits.LinkColor = System.Drawing.Color.White
        Me.lnkShowOnLunchVisits.Location = New System.Drawing.Point(15, 23)
        Me.lnkShowOnLunchVisits.Name = "lnkShowOnLunchVisits"
        Me.lnkShowOnLunchVisits.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkShowOnLunchVisits.Size = New System.Drawing.Size(215, 20)
        Me.lnkShowOnLunchVisits.TabIndex = 78
        Me.lnkShowOnLunchVisits.TabStop = True
        Me.lnkShowOnLunchVisits.Text = "Show persons Temporary Out"
        Me.lnkShowOnLunchVisits.UseCompatibleTextRendering = True
        '
        'lblOnLunchVisitCount
        '
        Me.lblOnLunchVisitCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOnLunchVisitCount.AutoSize = True
        Me.lblOnLunchVisitCount.BackColor = System.Drawing.Color.Transparent
        Me.lblOnLunchVisitCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnLunchVisitCount.ForeColor = System.Drawing.Color.White
        Me.lblOnLunchVisitCount.Location = New System.Drawing.Point(15, 6)
        Me.lblOnLunchVisitCount.Name = "lblOnLunchVisitCount"
        Me.lblOnLunchVisitCount.Size = New System.Drawing.Size(194, 16)
        Me.lblOnLunchVisitCount.TabIndex = 79
        Me.lblOnLunchVisitCount.Text = "Number of Temporary Out: 12"
        '
        'pnlOldVisits
        '
        Me.pnlOldVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOldVisits.Controls.Add(Me.lblLine5)
        Me.pnlOldVisits.Controls.Add(Me.lnkShowOldVisits)
        Me.pnlOldVisits.Controls.Add(Me.lblOldVisitCount)
        Me.pnlOldVisits.Location = New System.Drawing.Point(0, 209)
        Me.pnlOldVisits.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOldVisits.Name = "pnlOldVisits"
        Me.pnlOldVisits.Size = New System.Drawing.Size(240, 45)
        Me.pnlOldVisits.TabIndex = 98
        '
        'lblLine5
        '
        Me.lblLine5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine5.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine5.Location = New System.Drawing.Point(10, 1)
        Me.lblLine5.Name = "lblLine5"
        Me.lblLine5.Size = New System.Drawing.Size(224, 1)
        Me.lblLine5.TabIndex = 81
        '
        'lnkShowOldVisits
        '
        Me.lnkShowOldVisits.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkShowOldVisits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkShowOldVisits.AutoSize = True
        Me.lnkShowOldVisits.BackColor = System.Drawing.Color.Transparent
        Me.lnkShowOldVisits.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkShowOldVisits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowOldVisits.Image = CType(resources.GetObject("lnkShowOldVisits.Image"), System.Drawing.Image)
        Me.lnkShowOldVisits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowOldVisits.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowOldVisits.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowOldVisits.LinkColor = System.Drawing.Color.White
        Me.lnkShowOldVisits.Location = New System.Drawing.Point(15, 23)
        Me.lnkShowOldVisits.Name = "lnkShowOldVisits"
        Me.lnkShowOldVisits.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkShowOldVisits.Size = New System.Drawing.Size(223, 20)
        Me.lnkShowOldVisits.TabIndex = 79
        Me.lnkShowOldVisits.TabStop = True
        Me.lnkShowOldVisits.Text = "Show old, not logged out visits"
        Me.lnkShowOldVisits.UseCompatibleTextRendering = True
        '
        'lblOldVisitCount
        '
        Me.lblOldVisitCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOldVisitCount.AutoSize = True
        Me.lblOldVisitCount.BackColor = System.Drawing.Color.Transparent
        Me.lblOldVisitCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldVisitCount.ForeColor = System.Drawing.Color.White
        Me.lblOldVisitCount.Location = New System.Drawing.Point(15, 6)
        Me.lblOldVisitCount.Name = "lblOldVisitCount"
        Me.lblOldVisitCount.Size = New System.Drawing.Size(183, 16)
        Me.lblOldVisitCount.TabIndex = 80
        Me.lblOldVisitCount.Text = "Old not logged out visits: 12"
        '
        'pnlLoggedInStaff
        '
        Me.pnlLoggedInStaff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLoggedInStaff.Controls.Add(Me.lnkShowLoggedInStaff)
        Me.pnlLoggedInStaff.Controls.Add(Me.lblStaffLoggedInCount)
        Me.pnlLoggedInStaff.Controls.Add(Me.lblLine6)
        Me.pnlLoggedInStaff.Location = New System.Drawing.Point(0, 254)
        Me.pnlLoggedInStaff.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLoggedInStaff.Name = "pnlLoggedInStaff"
        Me.pnlLoggedInStaff.Size = New System.Drawing.Size(240, 45)
        Me.pnlLoggedInStaff.TabIndex = 99
        '
        'lnkShowLoggedInStaff
        '
        Me.lnkShowLoggedInStaff.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lnkShowLoggedInStaff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkShowLoggedInStaff.AutoSize = True
        Me.lnkShowLoggedInStaff.BackColor = System.Drawing.Color.Transparent
        Me.lnkShowLoggedInStaff.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkShowLoggedInStaff.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowLoggedInStaff.Image = CType(resources.GetObject("lnkShowLoggedInStaff.Image"), System.Drawing.Image)
        Me.lnkShowLoggedInStaff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkShowLoggedInStaff.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkShowLoggedInStaff.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowLoggedInStaff.LinkColor = System.Drawing.Color.White
        Me.lnkShowLoggedInStaff.Location = New System.Drawing.Point(15, 23)
        Me.lnkShowLoggedInStaff.Name = "lnkShowLoggedInStaff"
        Me.lnkShowLoggedInStaff.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkShowLoggedInStaff.Size = New System.Drawing.Size(156, 20)
        Me.lnkShowLoggedInStaff.TabIndex = 94
        Me.lnkShowLoggedInStaff.TabStop = True
        Me.lnkShowLoggedInStaff.Text = "Show staff logged in"
        Me.lnkShowLoggedInStaff.UseCompatibleTextRendering = True
        '
        'lblStaffLoggedInCount
        '
        Me.lblStaffLoggedInCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStaffLoggedInCount.AutoSize = True
        Me.lblStaffLoggedInCount.BackColor = System.Drawing.Color.Transparent
        Me.lblStaffLoggedInCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaffLoggedInCount.ForeColor = System.Drawing.Color.White
        Me.lblStaffLoggedInCount.Location = New System.Drawing.Point(15, 6)
        Me.lblStaffLoggedInCount.Name = "lblStaffLoggedInCount"
        Me.lblStaffLoggedInCount.Size = New System.Drawing.Size(183, 16)
        Me.lblStaffLoggedInCount.TabIndex = 95
        Me.lblStaffLoggedInCount.Text = "Staff currently logged in: 12"
        '
        'lblLine6
        '
        Me.lblLine6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine6.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine6.Location = New System.Drawing.Point(10, 1)
        Me.lblLine6.Name = "lblLine6"
        Me.lblLine6.Size = New System.Drawing.Size(224, 1)
        Me.lblLine6.TabIndex = 93
        '
        'pnlMyLocation
        '
        Me.pnlMyLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMyLocation.Controls.Add(Me.lblLine)
        Me.pnlMyLocation.Controls.Add(Me.cmbMyLocation)
        Me.pnlMyLocation.Controls.Add(Me.lblMyLocation)
        Me.pnlMyLocation.Location = New System.Drawing.Point(0, 299)
        Me.pnlMyLocation.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMyLocation.Name = "pnlMyLocation"
        Me.pnlMyLocation.Size = New System.Drawing.Size(240, 55)
        Me.pnlMyLocation.TabIndex = 100
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine.Location = New System.Drawing.Point(10, 1)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(224, 1)
        Me.lblLine.TabIndex = 94
        '
        'cmbMyLocation
        '
        Me.cmbMyLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMyLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMyLocation.FormattingEnabled = True
        Me.cmbMyLocation.Location = New System.Drawing.Point(27, 26)
        Me.cmbMyLocation.Name = "cmbMyLocation"
        Me.cmbMyLocation.Size = New System.Drawing.Size(200, 24)
        Me.cmbMyLocation.TabIndex = 90
        Me.cmbMyLocation.Visible = False
        '
        'lblMyLocation
        '
        Me.lblMyLocation.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblMyLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblMyLocation.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMyLocation.ForeColor = System.Drawing.Color.White
        Me.lblMyLocation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMyLocation.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.lblMyLocation.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblMyLocation.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblMyLocation.Location = New System.Drawing.Point(10, 3)
        Me.lblMyLocation.Name = "lblMyLocation"
        Me.lblMyLocation.Size = New System.Drawing.Size(215, 22)
        Me.lblMyLocation.TabIndex = 89
        Me.lblMyLocation.Text = "My location is"
        Me.lblMyLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMyLocation.Visible = False
        '
        'lblShortcutsHeader
        '
        Me.lblShortcutsHeader.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblShortcutsHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblShortcutsHeader.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortcutsHeader.ForeColor = System.Drawing.Color.White
        Me.lblShortcutsHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblShortcutsHeader.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.lblShortcutsHeader.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblShortcutsHeader.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblShortcutsHeader.Location = New System.Drawing.Point(3, 354)
        Me.lblShortcutsHeader.Name = "lblShortcutsHeader"
        Me.lblShortcutsHeader.Size = New System.Drawing.Size(212, 24)
        Me.lblShortcutsHeader.TabIndex = 102
        Me.lblShortcutsHeader.Text = "Shortcuts"
        Me.lblShortcutsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblShortcutsHeader.Visible = False
        '
        'pnlShortcuts
        '
        Me.pnlShortcuts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlShortcuts.Controls.Add(Me.lnkAdministration)
        Me.pnlShortcuts.Controls.Add(Me.pbAdministration)
        Me.pnlShortcuts.Controls.Add(Me.lnkSignIn)
        Me.pnlShortcuts.Controls.Add(Me.lnkStatistics)
        Me.pnlShortcuts.Controls.Add(Me.lnkSignInOnHold)
        Me.pnlShortcuts.Controls.Add(Me.lnkVisitors)
        Me.pnlShortcuts.Controls.Add(Me.lblLine7)
        Me.pnlShortcuts.Controls.Add(Me.lnkSignOut)
        Me.pnlShortcuts.Controls.Add(Me.lnkSolvezoTimeReport)
        Me.pnlShortcuts.Controls.Add(Me.lnkViewStartPage)
        Me.pnlShortcuts.Controls.Add(Me.pbStartPage)
        Me.pnlShortcuts.Controls.Add(Me.pbSignIn)
        Me.pnlShortcuts.Controls.Add(Me.pbPrebookVisit)
        Me.pnlShortcuts.Controls.Add(Me.pbSignOut)
        Me.pnlShortcuts.Controls.Add(Me.pbStatistics)
        Me.pnlShortcuts.Controls.Add(Me.pbTimeReport)
        Me.pnlShortcuts.Controls.Add(Me.pbVisitors)
        Me.pnlShortcuts.Location = New System.Drawing.Point(0, 378)
        Me.pnlShortcuts.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlShortcuts.Name = "pnlShortcuts"
        Me.pnlShortcuts.Size = New System.Drawing.Size(240, 367)
        Me.pnlShortcuts.TabIndex = 101
        '
        'pbAdministration
        '
        Me.pbAdministration.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.pbAdministration.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbAdministration.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAdministration.Image = My.Resources.Resources.w8_admin
        Me.pbAdministration.Location = New System.Drawing.Point(15, 320)
        Me.pbAdministration.Name = "pbAdministration"
        Me.pbAdministration.Size = New System.Drawing.Size(215, 40)
        Me.pbAdministration.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbAdministration.TabIndex = 67
        Me.pbAdministration.TabStop = False
        '
        'lnkAdministration
        '
        Me.lnkAdministration.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkAdministration.AutoSize = True
        Me.lnkAdministration.BackColor = System.Drawing.Color.Transparent
        Me.lnkAdministration.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lnkAdministration.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAdministration.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkAdministration.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkAdministration.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAdministration.LinkColor = System.Drawing.Color.White
        Me.lnkAdministration.Location = New System.Drawing.Point(52, 322)
        Me.lnkAdministration.Name = "lnkAdministration"
        Me.lnkAdministration.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkAdministration.Size = New System.Drawing.Size(110, 20)
        Me.lnkAdministration.TabIndex = 66
        Me.lnkAdministration.TabStop = True
        Me.lnkAdministration.Text = "Administration"
        Me.lnkAdministration.UseCompatibleTextRendering = True
        '
        'lnkSignIn
        '
        Me.lnkSignIn.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSignIn.AutoSize = True
        Me.lnkSignIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lnkSignIn.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lnkSignIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignIn.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignIn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignIn.LinkColor = System.Drawing.Color.White
        Me.lnkSignIn.Location = New System.Drawing.Point(52, 66)
        Me.lnkSignIn.Name = "lnkSignIn"
        Me.lnkSignIn.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSignIn.Size = New System.Drawing.Size(66, 20)
        Me.lnkSignIn.TabIndex = 27
        Me.lnkSignIn.TabStop = True
        Me.lnkSignIn.Text = "Sign in"
        Me.lnkSignIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignIn.UseCompatibleTextRendering = True
        '
        'lnkStatistics
        '
        Me.lnkStatistics.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkStatistics.AutoSize = True
        Me.lnkStatistics.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lnkStatistics.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lnkStatistics.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStatistics.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkStatistics.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkStatistics.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkStatistics.LinkColor = System.Drawing.Color.White
        Me.lnkStatistics.Location = New System.Drawing.Point(52, 199)
        Me.lnkStatistics.Name = "lnkStatistics"
        Me.lnkStatistics.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkStatistics.Size = New System.Drawing.Size(78, 20)
        Me.lnkStatistics.TabIndex = 64
        Me.lnkStatistics.TabStop = True
        Me.lnkStatistics.Text = "Statistics"
        Me.lnkStatistics.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkStatistics.UseCompatibleTextRendering = True
        '
        'lnkSignInOnHold
        '
        Me.lnkSignInOnHold.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSignInOnHold.AutoSize = True
        Me.lnkSignInOnHold.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lnkSignInOnHold.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lnkSignInOnHold.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignInOnHold.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignInOnHold.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignInOnHold.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignInOnHold.LinkColor = System.Drawing.Color.White
        Me.lnkSignInOnHold.Location = New System.Drawing.Point(52, 111)
        Me.lnkSignInOnHold.Name = "lnkSignInOnHold"
        Me.lnkSignInOnHold.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSignInOnHold.Size = New System.Drawing.Size(103, 20)
        Me.lnkSignInOnHold.TabIndex = 28
        Me.lnkSignInOnHold.TabStop = True
        Me.lnkSignInOnHold.Text = "Prebook Visit"
        Me.lnkSignInOnHold.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignInOnHold.UseCompatibleTextRendering = True
        '
        'lnkVisitors
        '
        Me.lnkVisitors.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkVisitors.AutoSize = True
        Me.lnkVisitors.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lnkVisitors.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lnkVisitors.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkVisitors.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkVisitors.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkVisitors.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkVisitors.LinkColor = System.Drawing.Color.White
        Me.lnkVisitors.Location = New System.Drawing.Point(52, 286)
        Me.lnkVisitors.Name = "lnkVisitors"
        Me.lnkVisitors.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkVisitors.Size = New System.Drawing.Size(68, 20)
        Me.lnkVisitors.TabIndex = 50
        Me.lnkVisitors.TabStop = True
        Me.lnkVisitors.Text = "Visitors"
        Me.lnkVisitors.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkVisitors.UseCompatibleTextRendering = True
        '
        'lblLine7
        '
        Me.lblLine7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine7.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblLine7.Location = New System.Drawing.Point(10, 1)
        Me.lblLine7.Name = "lblLine7"
        Me.lblLine7.Size = New System.Drawing.Size(225, 1)
        Me.lblLine7.TabIndex = 31
        '
        'lnkSignOut
        '
        Me.lnkSignOut.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSignOut.AutoSize = True
        Me.lnkSignOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lnkSignOut.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lnkSignOut.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSignOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignOut.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSignOut.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSignOut.LinkColor = System.Drawing.Color.White
        Me.lnkSignOut.Location = New System.Drawing.Point(52, 154)
        Me.lnkSignOut.Name = "lnkSignOut"
        Me.lnkSignOut.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSignOut.Size = New System.Drawing.Size(74, 20)
        Me.lnkSignOut.TabIndex = 29
        Me.lnkSignOut.TabStop = True
        Me.lnkSignOut.Text = "Sign out"
        Me.lnkSignOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSignOut.UseCompatibleTextRendering = True
        '
        'lnkSolvezoTimeReport
        '
        Me.lnkSolvezoTimeReport.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkSolvezoTimeReport.AutoSize = True
        Me.lnkSolvezoTimeReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lnkSolvezoTimeReport.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lnkSolvezoTimeReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSolvezoTimeReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSolvezoTimeReport.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkSolvezoTimeReport.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSolvezoTimeReport.LinkColor = System.Drawing.Color.White
        Me.lnkSolvezoTimeReport.Location = New System.Drawing.Point(52, 242)
        Me.lnkSolvezoTimeReport.Name = "lnkSolvezoTimeReport"
        Me.lnkSolvezoTimeReport.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkSolvezoTimeReport.Size = New System.Drawing.Size(98, 20)
        Me.lnkSolvezoTimeReport.TabIndex = 30
        Me.lnkSolvezoTimeReport.TabStop = True
        Me.lnkSolvezoTimeReport.Text = "Time Report"
        Me.lnkSolvezoTimeReport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSolvezoTimeReport.UseCompatibleTextRendering = True
        '
        'lnkViewStartPage
        '
        Me.lnkViewStartPage.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkViewStartPage.AutoSize = True
        Me.lnkViewStartPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lnkViewStartPage.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lnkViewStartPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkViewStartPage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewStartPage.LinkArea = New System.Windows.Forms.LinkArea(0, 99)
        Me.lnkViewStartPage.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkViewStartPage.LinkColor = System.Drawing.Color.White
        Me.lnkViewStartPage.Location = New System.Drawing.Point(52, 22)
        Me.lnkViewStartPage.Name = "lnkViewStartPage"
        Me.lnkViewStartPage.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnkViewStartPage.Size = New System.Drawing.Size(88, 20)
        Me.lnkViewStartPage.TabIndex = 26
        Me.lnkViewStartPage.TabStop = True
        Me.lnkViewStartPage.Text = "Start Page"
        Me.lnkViewStartPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkViewStartPage.UseCompatibleTextRendering = True
        '
        'pbStartPage
        '
        Me.pbStartPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.pbStartPage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbStartPage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbStartPage.Image = My.Resources.Resources.Startpage
        Me.pbStartPage.Location = New System.Drawing.Point(15, 12)
        Me.pbStartPage.Name = "pbStartPage"
        Me.pbStartPage.Size = New System.Drawing.Size(215, 40)
        Me.pbStartPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbStartPage.TabIndex = 55
        Me.pbStartPage.TabStop = False
        '
        'pbSignIn
        '
        Me.pbSignIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.pbSignIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbSignIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSignIn.Image = CType(resources.GetObject("pbSignIn.Image"), System.Drawing.Image)
        Me.pbSignIn.Location = New System.Drawing.Point(15, 56)
        Me.pbSignIn.Name = "pbSignIn"
        Me.pbSignIn.Size = New System.Drawing.Size(215, 40)
        Me.pbSignIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSignIn.TabIndex = 58
        Me.pbSignIn.TabStop = False
        '
        'pbPrebookVisit
        '
        Me.pbPrebookVisit.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(17, Byte), Integer))
        Me.pbPrebookVisit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbPrebookVisit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPrebookVisit.Image = CType(resources.GetObject("pbPrebookVisit.Image"), System.Drawing.Image)
        Me.pbPrebookVisit.Location = New System.Drawing.Point(15, 100)
        Me.pbPrebookVisit.Name = "pbPrebookVisit"
        Me.pbPrebookVisit.Size = New System.Drawing.Size(215, 40)
        Me.pbPrebookVisit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbPrebookVisit.TabIndex = 56
        Me.pbPrebookVisit.TabStop = False
        '
        'pbSignOut
        '
        Me.pbSignOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.pbSignOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbSignOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSignOut.Image = CType(resources.GetObject("pbSignOut.Image"), System.Drawing.Image)
        Me.pbSignOut.Location = New System.Drawing.Point(15, 144)
        Me.pbSignOut.Name = "pbSignOut"
        Me.pbSignOut.Size = New System.Drawing.Size(215, 40)
        Me.pbSignOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSignOut.TabIndex = 59
        Me.pbSignOut.TabStop = False
        '
        'pbStatistics
        '
        Me.pbStatistics.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.pbStatistics.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbStatistics.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbStatistics.Image = CType(resources.GetObject("pbStatistics.Image"), System.Drawing.Image)
        Me.pbStatistics.Location = New System.Drawing.Point(15, 188)
        Me.pbStatistics.Name = "pbStatistics"
        Me.pbStatistics.Size = New System.Drawing.Size(215, 40)
        Me.pbStatistics.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbStatistics.TabIndex = 65
        Me.pbStatistics.TabStop = False
        '
        'pbTimeReport
        '
        Me.pbTimeReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pbTimeReport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbTimeReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbTimeReport.Image = CType(resources.GetObject("pbTimeReport.Image"), System.Drawing.Image)
        Me.pbTimeReport.Location = New System.Drawing.Point(15, 232)
        Me.pbTimeReport.Name = "pbTimeReport"
        Me.pbTimeReport.Size = New System.Drawing.Size(215, 40)
        Me.pbTimeReport.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbTimeReport.TabIndex = 57
        Me.pbTimeReport.TabStop = False
        '
        'pbVisitors
        '
        Me.pbVisitors.BackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pbVisitors.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbVisitors.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbVisitors.Image = CType(resources.GetObject("pbVisitors.Image"), System.Drawing.Image)
        Me.pbVisitors.Location = New System.Drawing.Point(15, 276)
        Me.pbVisitors.Name = "pbVisitors"
        Me.pbVisitors.Size = New System.Drawing.Size(215, 40)
        Me.pbVisitors.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbVisitors.TabIndex = 63
        Me.pbVisitors.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.pnlBottom.Controls.Add(Me.lblSyncStatus)
        Me.pnlBottom.Controls.Add(Me.picSyncStatus)
        Me.pnlBottom.Controls.Add(Me.lblWifiStatus)
        Me.pnlBottom.Controls.Add(Me.picWIFI)
        Me.pnlBottom.Controls.Add(Me.pbLocation)
        Me.pnlBottom.Controls.Add(Me.pbLoginUser)
        Me.pnlBottom.Controls.Add(Me.lblUserLocation)
        Me.pnlBottom.Controls.Add(Me.lblLoginUser)
        Me.pnlBottom.Controls.Add(Me.lblVersion)
        Me.pnlBottom.Controls.Add(Me.lblPageInfo)
        Me.pnlBottom.Controls.Add(Me.picPageInfo)
        Me.pnlBottom.DrawBorder = True
        Me.pnlBottom.GradientColor = System.Drawing.Color.Empty
        Me.pnlBottom.Location = New System.Drawing.Point(-1, 668)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.Stoic
        Me.pnlBottom.Size = New System.Drawing.Size(1011, 41)
        Me.pnlBottom.TabIndex = 4
        '
        'lblSyncStatus
        '
        Me.lblSyncStatus.AutoSize = True
        Me.lblSyncStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSyncStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSyncStatus.ForeColor = System.Drawing.Color.Red
        Me.lblSyncStatus.Location = New System.Drawing.Point(559, 13)
        Me.lblSyncStatus.Name = "lblSyncStatus"
        Me.lblSyncStatus.Size = New System.Drawing.Size(97, 16)
        Me.lblSyncStatus.TabIndex = 38
        Me.lblSyncStatus.Text = "_sync_status"
        Me.lblSyncStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSyncStatus.Visible = False
        '
        'picSyncStatus
        '
        Me.picSyncStatus.BackColor = System.Drawing.Color.Transparent
        Me.picSyncStatus.Image = My.Resources.Resources.cloud_settings
        Me.picSyncStatus.InitialImage = My.Resources.Resources.Wifi
        Me.picSyncStatus.Location = New System.Drawing.Point(529, 10)
        Me.picSyncStatus.Name = "picSyncStatus"
        Me.picSyncStatus.Size = New System.Drawing.Size(24, 24)
        Me.picSyncStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSyncStatus.TabIndex = 37
        Me.picSyncStatus.TabStop = False
        Me.picSyncStatus.Visible = False
        '
        'lblWifiStatus
        '
        Me.lblWifiStatus.AutoSize = True
        Me.lblWifiStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblWifiStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWifiStatus.ForeColor = System.Drawing.Color.White
        Me.lblWifiStatus.Location = New System.Drawing.Point(428, 13)
        Me.lblWifiStatus.Name = "lblWifiStatus"
        Me.lblWifiStatus.Size = New System.Drawing.Size(87, 16)
        Me.lblWifiStatus.TabIndex = 36
        Me.lblWifiStatus.Text = "_wifi_status"
        Me.lblWifiStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWifiStatus.Visible = False
        '
        'picWIFI
        '
        Me.picWIFI.BackColor = System.Drawing.Color.Transparent
        Me.picWIFI.Image = My.Resources.Resources.Wifi
        Me.picWIFI.InitialImage = My.Resources.Resources.Wifi
        Me.picWIFI.Location = New System.Drawing.Point(398, 10)
        Me.picWIFI.Name = "picWIFI"
        Me.picWIFI.Size = New System.Drawing.Size(24, 24)
        Me.picWIFI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picWIFI.TabIndex = 35
        Me.picWIFI.TabStop = False
        Me.picWIFI.Visible = False
        '
        'pbLocation
        '
        Me.pbLocation.BackColor = System.Drawing.Color.Transparent
        Me.pbLocation.Image = My.Resources.Resources.user_location
        Me.pbLocation.Location = New System.Drawing.Point(166, 10)
        Me.pbLocation.Name = "pbLocation"
        Me.pbLocation.Size = New System.Drawing.Size(24, 24)
        Me.pbLocation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLocation.TabIndex = 34
        Me.pbLocation.TabStop = False
        Me.pbLocation.Visible = False
        '
        'pbLoginUser
        '
        Me.pbLoginUser.BackColor = System.Drawing.Color.Transparent
        Me.pbLoginUser.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbLoginUser.Image = My.Resources.Resources.login_user
        Me.pbLoginUser.Location = New System.Drawing.Point(12, 10)
        Me.pbLoginUser.Name = "pbLoginUser"
        Me.pbLoginUser.Size = New System.Drawing.Size(24, 24)
        Me.pbLoginUser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLoginUser.TabIndex = 33
        Me.pbLoginUser.TabStop = False
        Me.pbLoginUser.Visible = False
        '
        'lblUserLocation
        '
        Me.lblUserLocation.AutoSize = True
        Me.lblUserLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblUserLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserLocation.ForeColor = System.Drawing.Color.White
        Me.lblUserLocation.Location = New System.Drawing.Point(192, 14)
        Me.lblUserLocation.Name = "lblUserLocation"
        Me.lblUserLocation.Size = New System.Drawing.Size(156, 16)
        Me.lblUserLocation.TabIndex = 32
        Me.lblUserLocation.Text = "_user default location"
        Me.lblUserLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUserLocation.Visible = False
        '
        'lblLoginUser
        '
        Me.lblLoginUser.AutoSize = True
        Me.lblLoginUser.BackColor = System.Drawing.Color.Transparent
        Me.lblLoginUser.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoginUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginUser.ForeColor = System.Drawing.Color.White
        Me.lblLoginUser.Location = New System.Drawing.Point(38, 14)
        Me.lblLoginUser.Name = "lblLoginUser"
        Me.lblLoginUser.Size = New System.Drawing.Size(120, 16)
        Me.lblLoginUser.TabIndex = 31
        Me.lblLoginUser.Text = "_logged on user"
        Me.lblLoginUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLoginUser.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.ForeColor = System.Drawing.Color.White
        Me.lblVersion.Location = New System.Drawing.Point(662, 10)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(345, 18)
        Me.lblVersion.TabIndex = 30
        Me.lblVersion.Text = "_version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPageInfo
        '
        Me.lblPageInfo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblPageInfo.AutoSize = True
        Me.lblPageInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPageInfo.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPageInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPageInfo.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.lblPageInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblPageInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblPageInfo.Location = New System.Drawing.Point(50, 14)
        Me.lblPageInfo.Name = "lblPageInfo"
        Me.lblPageInfo.Size = New System.Drawing.Size(14, 16)
        Me.lblPageInfo.TabIndex = 29
        Me.lblPageInfo.Text = "_"
        Me.lblPageInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPageInfo.Visible = False
        '
        'picPageInfo
        '
        Me.picPageInfo.BackColor = System.Drawing.Color.Transparent
        Me.picPageInfo.Location = New System.Drawing.Point(12, 10)
        Me.picPageInfo.Name = "picPageInfo"
        Me.picPageInfo.Size = New System.Drawing.Size(24, 24)
        Me.picPageInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPageInfo.TabIndex = 0
        Me.picPageInfo.TabStop = False
        Me.picPageInfo.Visible = False
        '
        'tmrRefreshLinks
        '
        Me.tmrRefreshLinks.Enabled = True
        Me.tmrRefreshLinks.Interval = 1000
        '
        'tmrRefreshSearchField
        '
        Me.tmrRefreshSearchField.Enabled = True
        Me.tmrRefreshSearchField.Interval = 1000
        '
        'pnlSearch
        '
        Me.pnlSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.pnlSearch.Controls.Add(Me.lblLine8)
        Me.pnlSearch.Controls.Add(Me.PictureBox2)
        Me.pnlSearch.Controls.Add(Me.linkFastSearchHost)
        Me.pnlSearch.Controls.Add(Me.previewHost)
        Me.pnlSearch.Location = New System.Drawing.Point(1, 607)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(235, 61)
        Me.pnlSearch.TabIndex = 5
        '
        'lblLine8
        '
        Me.lblLine8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine8.BackColor = System.Drawing.Color.White
        Me.lblLine8.Location = New System.Drawing.Point(12, 8)
        Me.lblLine8.Name = "lblLine8"
        Me.lblLine8.Size = New System.Drawing.Size(222, 1)
        Me.lblLine8.TabIndex = 72
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.Resources.admin_32
        Me.PictureBox2.Location = New System.Drawing.Point(5, 28)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 71
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'linkFastSearchHost
        '
        Me.linkFastSearchHost.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.linkFastSearchHost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.linkFastSearchHost.BackColor = System.Drawing.Color.Transparent
        Me.linkFastSearchHost.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkFastSearchHost.ForeColor = System.Drawing.Color.White
        Me.linkFastSearchHost.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.linkFastSearchHost.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.linkFastSearchHost.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFastSearchHost.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.linkFastSearchHost.Location = New System.Drawing.Point(27, 11)
        Me.linkFastSearchHost.Name = "linkFastSearchHost"
        Me.linkFastSearchHost.Size = New System.Drawing.Size(161, 15)
        Me.linkFastSearchHost.TabIndex = 70
        Me.linkFastSearchHost.Text = "Search host"
        Me.linkFastSearchHost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'previewHost
        '
        Me.previewHost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.previewHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.previewHost.Items = CType(resources.GetObject("previewHost.Items"), System.Collections.ArrayList)
        Me.previewHost.Location = New System.Drawing.Point(30, 29)
        Me.previewHost.MaxItemsVisible = 8
        Me.previewHost.Name = "previewHost"
        Me.previewHost.Size = New System.Drawing.Size(189, 22)
        Me.previewHost.TabIndex = 69
        Me.previewHost.TextLengthTrigger = 2
        '
        'MainUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1008, 710)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlMainArea)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.tlsMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "MainUI"
        Me.tlsMain.ResumeLayout(False)
        Me.tlsMain.PerformLayout()
        Me.pnlMainArea.ResumeLayout(False)
        Me.pnlTaskBar.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlSignedVisits.ResumeLayout(False)
        Me.pnlSignedVisits.PerformLayout()
        Me.pnlTodayVisits.ResumeLayout(False)
        Me.pnlTodayVisits.PerformLayout()
        Me.pnlPrebookedVisits.ResumeLayout(False)
        Me.pnlPrebookedVisits.PerformLayout()
        Me.pnlTempOutVisits.ResumeLayout(False)
        Me.pnlTempOutVisits.PerformLayout()
        Me.pnlOldVisits.ResumeLayout(False)
        Me.pnlOldVisits.PerformLayout()
        Me.pnlLoggedInStaff.ResumeLayout(False)
        Me.pnlLoggedInStaff.PerformLayout()
        Me.pnlMyLocation.ResumeLayout(False)
        Me.pnlShortcuts.ResumeLayout(False)
        Me.pnlShortcuts.PerformLayout()
        CType(Me.pbAdministration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStartPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSignIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrebookVisit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSignOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStatistics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTimeReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbVisitors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.picSyncStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWIFI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLoginUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPageInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
