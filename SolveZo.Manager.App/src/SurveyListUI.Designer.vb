<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurveyListUI
    Inherits PageBase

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SurveyListUI))
        Me.tcSurveyQuestion = New System.Windows.Forms.TabControl
        Me.tpSurveys = New System.Windows.Forms.TabPage
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblInfoTextLeft = New System.Windows.Forms.Label
        Me.pnlTrash = New System.Windows.Forms.Panel
        Me.lblCreatedDate = New System.Windows.Forms.Label
        Me.lblSurveyName = New System.Windows.Forms.Label
        Me.dtpCreatedToDate = New System.Windows.Forms.DateTimePicker
        Me.lblTo = New System.Windows.Forms.Label
        Me.btnSurveysReset = New Alnovik.ApplicationFramework.VisualButton
        Me.btnSurveysSearch = New Alnovik.ApplicationFramework.VisualButton
        Me.dtpCreatedFromDate = New System.Windows.Forms.DateTimePicker
        Me.txtSurveyName = New System.Windows.Forms.TextBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblInfoTextRight2 = New System.Windows.Forms.Label
        Me.lblInfoTextRight1 = New System.Windows.Forms.Label
        Me.lblInfoTextRight = New System.Windows.Forms.Label
        Me.hdrTopSurveys = New PageHeader
        Me.lvwSurveys = New System.Windows.Forms.ListView
        Me.colCreatedDate = New System.Windows.Forms.ColumnHeader
        Me.colSurveyName = New System.Windows.Forms.ColumnHeader
        Me.colSurveyStatus = New System.Windows.Forms.ColumnHeader
        Me.colSurveyLanguage = New System.Windows.Forms.ColumnHeader
        Me.colSurveyLocation = New System.Windows.Forms.ColumnHeader
        Me.tlsList = New System.Windows.Forms.ToolStrip
        Me.tsbSurveysNew = New System.Windows.Forms.ToolStripButton
        Me.tsbSurveysEdit = New System.Windows.Forms.ToolStripButton
        Me.tsbSurveysDelete = New System.Windows.Forms.ToolStripButton
        Me.tsbSurveysDuplicate = New System.Windows.Forms.ToolStripButton
        Me.tsbSurveysLocation = New System.Windows.Forms.ToolStripButton
        Me.tpQuestions = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblQuestionName = New System.Windows.Forms.Label
        Me.btnQuestionsReset = New Alnovik.ApplicationFramework.VisualButton
        Me.btnQuestionsSearch = New System.Windows.Forms.Button
        Me.txtQuestionName = New System.Windows.Forms.TextBox
        Me.hdrTopQuestions = New PageHeader
        Me.lvwQuestions = New System.Windows.Forms.ListView
        Me.colQuestionType = New System.Windows.Forms.ColumnHeader
        Me.colQuestionName = New System.Windows.Forms.ColumnHeader
        Me.colQuestionText = New System.Windows.Forms.ColumnHeader
        Me.colAnswer = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbQuestionNew = New System.Windows.Forms.ToolStripButton
        Me.tsbQuestionEdit = New System.Windows.Forms.ToolStripButton
        Me.tsbQuestionDelete = New System.Windows.Forms.ToolStripButton
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tcSurveyQuestion.SuspendLayout()
        Me.tpSurveys.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlTrash.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsList.SuspendLayout()
        Me.tpQuestions.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcSurveyQuestion
        '
        Me.tcSurveyQuestion.Controls.Add(Me.tpSurveys)
        Me.tcSurveyQuestion.Controls.Add(Me.tpQuestions)
        Me.tcSurveyQuestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcSurveyQuestion.Location = New System.Drawing.Point(0, 0)
        Me.tcSurveyQuestion.Name = "tcSurveyQuestion"
        Me.tcSurveyQuestion.SelectedIndex = 0
        Me.tcSurveyQuestion.Size = New System.Drawing.Size(955, 830)
        Me.tcSurveyQuestion.TabIndex = 0
        '
        'tpSurveys
        '
        Me.tpSurveys.Controls.Add(Me.SplitContainer2)
        Me.tpSurveys.Location = New System.Drawing.Point(4, 22)
        Me.tpSurveys.Name = "tpSurveys"
        Me.tpSurveys.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSurveys.Size = New System.Drawing.Size(947, 804)
        Me.tpSurveys.TabIndex = 0
        Me.tpSurveys.Text = "Surveys"
        Me.tpSurveys.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.hdrTopSurveys)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lvwSurveys)
        Me.SplitContainer2.Panel2.Controls.Add(Me.tlsList)
        Me.SplitContainer2.Size = New System.Drawing.Size(941, 798)
        Me.SplitContainer2.SplitterDistance = 403
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.lblInfoTextLeft)
        Me.Panel2.Controls.Add(Me.pnlTrash)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.lblInfoTextRight2)
        Me.Panel2.Controls.Add(Me.lblInfoTextRight1)
        Me.Panel2.Controls.Add(Me.lblInfoTextRight)
        Me.Panel2.Location = New System.Drawing.Point(0, 65)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(911, 335)
        Me.Panel2.TabIndex = 38
        '
        'lblInfoTextLeft
        '
        Me.lblInfoTextLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextLeft.Location = New System.Drawing.Point(50, 27)
        Me.lblInfoTextLeft.Name = "lblInfoTextLeft"
        Me.lblInfoTextLeft.Size = New System.Drawing.Size(265, 122)
        Me.lblInfoTextLeft.TabIndex = 48
        Me.lblInfoTextLeft.Text = "För att skapa en ny undersökning. Klicka på knappen ""Ny undersökning"" nedan. För " & _
            "att radera eller redigera en undersökning, markera en undersökning och kilcka på " & _
            """Redigera"" eller ""Radera"""
        '
        'pnlTrash
        '
        Me.pnlTrash.Controls.Add(Me.lblCreatedDate)
        Me.pnlTrash.Controls.Add(Me.lblSurveyName)
        Me.pnlTrash.Controls.Add(Me.dtpCreatedToDate)
        Me.pnlTrash.Controls.Add(Me.lblTo)
        Me.pnlTrash.Controls.Add(Me.btnSurveysReset)
        Me.pnlTrash.Controls.Add(Me.btnSurveysSearch)
        Me.pnlTrash.Controls.Add(Me.dtpCreatedFromDate)
        Me.pnlTrash.Controls.Add(Me.txtSurveyName)
        Me.pnlTrash.Controls.Add(Me.lblFrom)
        Me.pnlTrash.Location = New System.Drawing.Point(62, 166)
        Me.pnlTrash.Name = "pnlTrash"
        Me.pnlTrash.Size = New System.Drawing.Size(268, 47)
        Me.pnlTrash.TabIndex = 47
        Me.pnlTrash.Visible = False
        '
        'lblCreatedDate
        '
        Me.lblCreatedDate.Location = New System.Drawing.Point(-28, 47)
        Me.lblCreatedDate.Name = "lblCreatedDate"
        Me.lblCreatedDate.Size = New System.Drawing.Size(156, 13)
        Me.lblCreatedDate.TabIndex = 7
        Me.lblCreatedDate.Text = "Survey Created Date :"
        Me.lblCreatedDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSurveyName
        '
        Me.lblSurveyName.Location = New System.Drawing.Point(-25, 19)
        Me.lblSurveyName.Name = "lblSurveyName"
        Me.lblSurveyName.Size = New System.Drawing.Size(153, 17)
        Me.lblSurveyName.TabIndex = 6
        Me.lblSurveyName.Text = "Survey Name :"
        Me.lblSurveyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpCreatedToDate
        '
        Me.dtpCreatedToDate.Checked = False
        Me.dtpCreatedToDate.CustomFormat = ""
        Me.dtpCreatedToDate.Location = New System.Drawing.Point(183, 72)
        Me.dtpCreatedToDate.Name = "dtpCreatedToDate"
        Me.dtpCreatedToDate.ShowCheckBox = True
        Me.dtpCreatedToDate.Size = New System.Drawing.Size(198, 20)
        Me.dtpCreatedToDate.TabIndex = 5
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(141, 76)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 4
        Me.lblTo.Text = "To :"
        '
        'btnSurveysReset
        '
        Me.btnSurveysReset.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnSurveysReset.ExtraBorderSize = 2
        Me.btnSurveysReset.Location = New System.Drawing.Point(306, 100)
        Me.btnSurveysReset.Name = "btnSurveysReset"
        Me.btnSurveysReset.ShowExtraColorBorder = False
        Me.btnSurveysReset.Size = New System.Drawing.Size(75, 23)
        Me.btnSurveysReset.TabIndex = 3
        Me.btnSurveysReset.Text = "Reset"
        Me.btnSurveysReset.UseVisualStyleBackColor = True
        '
        'btnSurveysSearch
        '
        Me.btnSurveysSearch.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnSurveysSearch.ExtraBorderSize = 2
        Me.btnSurveysSearch.Location = New System.Drawing.Point(225, 100)
        Me.btnSurveysSearch.Name = "btnSurveysSearch"
        Me.btnSurveysSearch.ShowExtraColorBorder = False
        Me.btnSurveysSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSurveysSearch.TabIndex = 2
        Me.btnSurveysSearch.Text = "Search"
        Me.btnSurveysSearch.UseVisualStyleBackColor = True
        '
        'dtpCreatedFromDate
        '
        Me.dtpCreatedFromDate.Checked = False
        Me.dtpCreatedFromDate.CustomFormat = ""
        Me.dtpCreatedFromDate.Location = New System.Drawing.Point(183, 46)
        Me.dtpCreatedFromDate.Name = "dtpCreatedFromDate"
        Me.dtpCreatedFromDate.ShowCheckBox = True
        Me.dtpCreatedFromDate.Size = New System.Drawing.Size(198, 20)
        Me.dtpCreatedFromDate.TabIndex = 1
        '
        'txtSurveyName
        '
        Me.txtSurveyName.Location = New System.Drawing.Point(134, 19)
        Me.txtSurveyName.Name = "txtSurveyName"
        Me.txtSurveyName.Size = New System.Drawing.Size(247, 20)
        Me.txtSurveyName.TabIndex = 0
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(131, 50)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 0
        Me.lblFrom.Text = "From :"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(28, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 46
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(341, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'lblInfoTextRight2
        '
        Me.lblInfoTextRight2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextRight2.Location = New System.Drawing.Point(373, 96)
        Me.lblInfoTextRight2.Name = "lblInfoTextRight2"
        Me.lblInfoTextRight2.Size = New System.Drawing.Size(300, 57)
        Me.lblInfoTextRight2.TabIndex = 42
        Me.lblInfoTextRight2.Text = "2. Lägg till ett användardefinierat listfält (OBS! listfält 1) och ange vilket val" & _
            " i listan som undersökningen ska startas på"
        '
        'lblInfoTextRight1
        '
        Me.lblInfoTextRight1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextRight1.Location = New System.Drawing.Point(373, 62)
        Me.lblInfoTextRight1.Name = "lblInfoTextRight1"
        Me.lblInfoTextRight1.Size = New System.Drawing.Size(300, 33)
        Me.lblInfoTextRight1.TabIndex = 41
        Me.lblInfoTextRight1.Text = "1. Sätt undersökningen till aktiv här nedan och alla som loggar in får undersöknin" & _
            "gen."
        '
        'lblInfoTextRight
        '
        Me.lblInfoTextRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextRight.Location = New System.Drawing.Point(363, 27)
        Me.lblInfoTextRight.Name = "lblInfoTextRight"
        Me.lblInfoTextRight.Size = New System.Drawing.Size(310, 33)
        Me.lblInfoTextRight.TabIndex = 40
        Me.lblInfoTextRight.Text = "För att aktivera en undersökning på inloggningssidan/kiosken, gör ett av följande " & _
            "alternativ. "
        '
        'hdrTopSurveys
        '
        Me.hdrTopSurveys.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTopSurveys.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTopSurveys.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopSurveys.InfoHeaderText = "Surveys"
        Me.hdrTopSurveys.InfoImage = My.Resources.Resources.Survey_Icon_WEB
        Me.hdrTopSurveys.InfoImageBackColor = System.Drawing.Color.Transparent
        Me.hdrTopSurveys.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTopSurveys.InfoText = "List of surveys"
        Me.hdrTopSurveys.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopSurveys.Location = New System.Drawing.Point(0, 0)
        Me.hdrTopSurveys.Name = "hdrTopSurveys"
        Me.hdrTopSurveys.Size = New System.Drawing.Size(941, 65)
        Me.hdrTopSurveys.TabIndex = 12
        Me.hdrTopSurveys.TabStop = False
        '
        'lvwSurveys
        '
        Me.lvwSurveys.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCreatedDate, Me.colSurveyName, Me.colSurveyStatus, Me.colSurveyLanguage, Me.colSurveyLocation})
        Me.lvwSurveys.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSurveys.FullRowSelect = True
        Me.lvwSurveys.GridLines = True
        Me.lvwSurveys.HideSelection = False
        Me.lvwSurveys.Location = New System.Drawing.Point(0, 25)
        Me.lvwSurveys.Name = "lvwSurveys"
        Me.lvwSurveys.Size = New System.Drawing.Size(941, 366)
        Me.lvwSurveys.TabIndex = 4
        Me.lvwSurveys.UseCompatibleStateImageBehavior = False
        Me.lvwSurveys.View = System.Windows.Forms.View.Details
        '
        'colCreatedDate
        '
        Me.colCreatedDate.Text = "Created Date"
        Me.colCreatedDate.Width = 120
        '
        'colSurveyName
        '
        Me.colSurveyName.Text = "Survey Name"
        Me.colSurveyName.Width = 300
        '
        'colSurveyStatus
        '
        Me.colSurveyStatus.Text = "Survey Status"
        Me.colSurveyStatus.Width = 100
        '
        'colSurveyLanguage
        '
        Me.colSurveyLanguage.Text = "Language"
        Me.colSurveyLanguage.Width = 120
        '
        'colSurveyLocation
        '
        Me.colSurveyLocation.Text = "Location"
        Me.colSurveyLocation.Width = 200
        '
        'tlsList
        '
        Me.tlsList.AutoSize = False
        Me.tlsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSurveysNew, Me.tsbSurveysEdit, Me.tsbSurveysDelete, Me.tsbSurveysDuplicate, Me.tsbSurveysLocation})
        Me.tlsList.Location = New System.Drawing.Point(0, 0)
        Me.tlsList.Name = "tlsList"
        Me.tlsList.Size = New System.Drawing.Size(941, 25)
        Me.tlsList.TabIndex = 37
        Me.tlsList.Text = "ToolStrip1"
        '
        'tsbSurveysNew
        '
        Me.tsbSurveysNew.Image = My.Resources.Resources.Survey_Icon_WEB_Add
        Me.tsbSurveysNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSurveysNew.Name = "tsbSurveysNew"
        Me.tsbSurveysNew.Size = New System.Drawing.Size(86, 22)
        Me.tsbSurveysNew.Text = "Create new"
        '
        'tsbSurveysEdit
        '
        Me.tsbSurveysEdit.Image = My.Resources.Resources.Survey_Icon_WEB_Edit
        Me.tsbSurveysEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSurveysEdit.Name = "tsbSurveysEdit"
        Me.tsbSurveysEdit.Size = New System.Drawing.Size(47, 22)
        Me.tsbSurveysEdit.Text = "Edit"
        '
        'tsbSurveysDelete
        '
        Me.tsbSurveysDelete.Image = My.Resources.Resources.Survey_Icon_WEB_Sub
        Me.tsbSurveysDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSurveysDelete.Name = "tsbSurveysDelete"
        Me.tsbSurveysDelete.Size = New System.Drawing.Size(60, 22)
        Me.tsbSurveysDelete.Text = "Delete"
        '
        'tsbSurveysDuplicate
        '
        Me.tsbSurveysDuplicate.Image = CType(resources.GetObject("tsbSurveysDuplicate.Image"), System.Drawing.Image)
        Me.tsbSurveysDuplicate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSurveysDuplicate.Name = "tsbSurveysDuplicate"
        Me.tsbSurveysDuplicate.Size = New System.Drawing.Size(77, 22)
        Me.tsbSurveysDuplicate.Text = "Duplicate"
        '
        'tsbSurveysLocation
        '
        Me.tsbSurveysLocation.Image = CType(resources.GetObject("tsbSurveysLocation.Image"), System.Drawing.Image)
        Me.tsbSurveysLocation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSurveysLocation.Name = "tsbSurveysLocation"
        Me.tsbSurveysLocation.Size = New System.Drawing.Size(78, 22)
        Me.tsbSurveysLocation.Text = "Locations"
        '
        'tpQuestions
        '
        Me.tpQuestions.Controls.Add(Me.SplitContainer1)
        Me.tpQuestions.Location = New System.Drawing.Point(4, 22)
        Me.tpQuestions.Name = "tpQuestions"
        Me.tpQuestions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpQuestions.Size = New System.Drawing.Size(947, 804)
        Me.tpQuestions.TabIndex = 1
        Me.tpQuestions.Text = "Question Banks"
        Me.tpQuestions.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.hdrTopQuestions)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvwQuestions)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Size = New System.Drawing.Size(941, 798)
        Me.SplitContainer1.SplitterDistance = 258
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblInfoText)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(941, 193)
        Me.Panel1.TabIndex = 46
        '
        'lblInfoText
        '
        Me.lblInfoText.Location = New System.Drawing.Point(53, 15)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(342, 46)
        Me.lblInfoText.TabIndex = 48
        Me.lblInfoText.Text = "Skapa en ny fråga med knappen ""Skapa ny"". Markera en fråga för att ""Redigera"" eller " & _
            """Radera"" "
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(30, 15)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 47
        Me.PictureBox3.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblQuestionName)
        Me.Panel3.Controls.Add(Me.btnQuestionsReset)
        Me.Panel3.Controls.Add(Me.btnQuestionsSearch)
        Me.Panel3.Controls.Add(Me.txtQuestionName)
        Me.Panel3.Location = New System.Drawing.Point(656, 25)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(228, 58)
        Me.Panel3.TabIndex = 44
        Me.Panel3.Visible = False
        '
        'lblQuestionName
        '
        Me.lblQuestionName.Location = New System.Drawing.Point(284, 21)
        Me.lblQuestionName.Name = "lblQuestionName"
        Me.lblQuestionName.Size = New System.Drawing.Size(140, 17)
        Me.lblQuestionName.TabIndex = 44
        Me.lblQuestionName.Text = "Question Name :"
        Me.lblQuestionName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnQuestionsReset
        '
        Me.btnQuestionsReset.ExtraBorderColor = System.Drawing.Color.Green
        Me.btnQuestionsReset.ExtraBorderSize = 2
        Me.btnQuestionsReset.Location = New System.Drawing.Point(474, 13)
        Me.btnQuestionsReset.Name = "btnQuestionsReset"
        Me.btnQuestionsReset.ShowExtraColorBorder = False
        Me.btnQuestionsReset.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionsReset.TabIndex = 2
        Me.btnQuestionsReset.Text = "Reset"
        Me.btnQuestionsReset.UseVisualStyleBackColor = True
        '
        'btnQuestionsSearch
        '
        Me.btnQuestionsSearch.Location = New System.Drawing.Point(379, 13)
        Me.btnQuestionsSearch.Name = "btnQuestionsSearch"
        Me.btnQuestionsSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionsSearch.TabIndex = 1
        Me.btnQuestionsSearch.Text = "Search"
        Me.btnQuestionsSearch.UseVisualStyleBackColor = True
        '
        'txtQuestionName
        '
        Me.txtQuestionName.Location = New System.Drawing.Point(146, 15)
        Me.txtQuestionName.Name = "txtQuestionName"
        Me.txtQuestionName.Size = New System.Drawing.Size(200, 20)
        Me.txtQuestionName.TabIndex = 0
        '
        'hdrTopQuestions
        '
        Me.hdrTopQuestions.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTopQuestions.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTopQuestions.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopQuestions.InfoHeaderText = "Questions"
        Me.hdrTopQuestions.InfoImage = My.Resources.Resources.Survey_Icon_WEB
        Me.hdrTopQuestions.InfoImageBackColor = System.Drawing.Color.Transparent
        Me.hdrTopQuestions.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTopQuestions.InfoText = "Question Banks"
        Me.hdrTopQuestions.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTopQuestions.Location = New System.Drawing.Point(0, 0)
        Me.hdrTopQuestions.Name = "hdrTopQuestions"
        Me.hdrTopQuestions.Size = New System.Drawing.Size(941, 65)
        Me.hdrTopQuestions.TabIndex = 45
        Me.hdrTopQuestions.TabStop = False
        '
        'lvwQuestions
        '
        Me.lvwQuestions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colQuestionType, Me.colQuestionName, Me.colQuestionText, Me.colAnswer})
        Me.lvwQuestions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwQuestions.FullRowSelect = True
        Me.lvwQuestions.GridLines = True
        Me.lvwQuestions.HideSelection = False
        Me.lvwQuestions.Location = New System.Drawing.Point(0, 25)
        Me.lvwQuestions.Name = "lvwQuestions"
        Me.lvwQuestions.Size = New System.Drawing.Size(941, 511)
        Me.lvwQuestions.TabIndex = 3
        Me.lvwQuestions.UseCompatibleStateImageBehavior = False
        Me.lvwQuestions.View = System.Windows.Forms.View.Details
        '
        'colQuestionType
        '
        Me.colQuestionType.Text = "Question Type"
        Me.colQuestionType.Width = 204
        '
        'colQuestionName
        '
        Me.colQuestionName.Text = "Question Name"
        Me.colQuestionName.Width = 194
        '
        'colQuestionText
        '
        Me.colQuestionText.Text = "Question Text"
        Me.colQuestionText.Width = 308
        '
        'colAnswer
        '
        Me.colAnswer.Text = "Answer"
        Me.colAnswer.Width = 267
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbQuestionNew, Me.tsbQuestionEdit, Me.tsbQuestionDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(941, 25)
        Me.ToolStrip1.TabIndex = 44
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbQuestionNew
        '
        Me.tsbQuestionNew.Image = My.Resources.Resources.Survey_Icon_WEB_Add
        Me.tsbQuestionNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbQuestionNew.Name = "tsbQuestionNew"
        Me.tsbQuestionNew.Size = New System.Drawing.Size(88, 22)
        Me.tsbQuestionNew.Text = "Create New"
        '
        'tsbQuestionEdit
        '
        Me.tsbQuestionEdit.Image = My.Resources.Resources.Survey_Icon_WEB_Edit
        Me.tsbQuestionEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbQuestionEdit.Name = "tsbQuestionEdit"
        Me.tsbQuestionEdit.Size = New System.Drawing.Size(47, 22)
        Me.tsbQuestionEdit.Text = "Edit"
        '
        'tsbQuestionDelete
        '
        Me.tsbQuestionDelete.Image = My.Resources.Resources.Survey_Icon_WEB_Sub
        Me.tsbQuestionDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbQuestionDelete.Name = "tsbQuestionDelete"
        Me.tsbQuestionDelete.Size = New System.Drawing.Size(60, 22)
        Me.tsbQuestionDelete.Text = "Delete"
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'SurveyListUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tcSurveyQuestion)
        Me.Name = "SurveyListUI"
        Me.Size = New System.Drawing.Size(955, 830)
        Me.tcSurveyQuestion.ResumeLayout(False)
        Me.tpSurveys.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlTrash.ResumeLayout(False)
        Me.pnlTrash.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsList.ResumeLayout(False)
        Me.tlsList.PerformLayout()
        Me.tpQuestions.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcSurveyQuestion As System.Windows.Forms.TabControl
    Friend WithEvents tpSurveys As System.Windows.Forms.TabPage
    Friend WithEvents tpQuestions As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents hdrTopQuestions As PageHeader
    Friend WithEvents lvwQuestions As System.Windows.Forms.ListView
    Friend WithEvents colQuestionType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colQuestionName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAnswer As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents hdrTopSurveys As PageHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSurveysSearch As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents dtpCreatedFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSurveyName As System.Windows.Forms.TextBox
    Friend WithEvents lvwSurveys As System.Windows.Forms.ListView
    Friend WithEvents colCreatedDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSurveyName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSurveyStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnQuestionsSearch As System.Windows.Forms.Button
    Friend WithEvents txtQuestionName As System.Windows.Forms.TextBox
    Friend WithEvents colQuestionText As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSurveysReset As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnQuestionsReset As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSurveysNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSurveysEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSurveysDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbQuestionNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbQuestionEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbQuestionDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents dtpCreatedToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblInfoTextRight2 As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextRight1 As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextRight As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTrash As System.Windows.Forms.Panel
    Friend WithEvents lblCreatedDate As System.Windows.Forms.Label
    Friend WithEvents lblSurveyName As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextLeft As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblQuestionName As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents colSurveyLanguage As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsbSurveysDuplicate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSurveysLocation As System.Windows.Forms.ToolStripButton
    Friend WithEvents colSurveyLocation As System.Windows.Forms.ColumnHeader

End Class
