Imports SolveZo.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignInPreebookFromList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SignInPreebookFromList))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblVisitorHost = New System.Windows.Forms.Label
        Me.pnlVisitDate = New System.Windows.Forms.Panel
        Me.dtpNewTime = New System.Windows.Forms.DateTimePicker
        Me.dpVisitDate = New System.Windows.Forms.DateTimePicker
        Me.lblVisitDate = New System.Windows.Forms.Label
        Me.pnlUDF = New System.Windows.Forms.Panel
        Me.pnlUDFColumn1 = New System.Windows.Forms.Panel
        Me.udfValueC = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueB = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueA = New SolveZo.Common.UserDefinedFieldControl
        Me.lblUdfC = New System.Windows.Forms.Label
        Me.lblUdfB = New System.Windows.Forms.Label
        Me.lblUdfA = New System.Windows.Forms.Label
        Me.pnlUDFColumn2 = New System.Windows.Forms.Panel
        Me.udfValueF = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueE = New SolveZo.Common.UserDefinedFieldControl
        Me.udfValueD = New SolveZo.Common.UserDefinedFieldControl
        Me.lblUdfF = New System.Windows.Forms.Label
        Me.lblUdfE = New System.Windows.Forms.Label
        Me.lblUdfD = New System.Windows.Forms.Label
        Me.picboxSignIn = New System.Windows.Forms.PictureBox
        Me.picboxPreebook = New System.Windows.Forms.PictureBox
        Me.lblVisitorCompany = New System.Windows.Forms.Label
        Me.txtVisitorCompany = New Alnovik.ApplicationFramework.AutoCompleteTextBox(2)
        Me.pnlValidtime = New Alnovik.ApplicationFramework.VisualPanel
        Me.dtpValidDate = New System.Windows.Forms.DateTimePicker
        Me.dtpValidTime = New System.Windows.Forms.DateTimePicker
        Me.chkMaxEndDate = New System.Windows.Forms.CheckBox
        Me.lblValidity = New System.Windows.Forms.Label
        Me.txtHostName = New SolveZo.Common.HostNameTextbox
        Me.lblInfoTextHeader = New System.Windows.Forms.Label
        Me.chkDonotSendNotification = New System.Windows.Forms.CheckBox
        Me.chkPrinterSetting = New System.Windows.Forms.CheckBox
        Me.pnlPrintSetting = New Alnovik.ApplicationFramework.VisualPanel
        Me.chkRememberSetting = New System.Windows.Forms.CheckBox
        Me.cmbBadge = New System.Windows.Forms.ComboBox
        Me.chkMultiLogin = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlVisitDate.SuspendLayout()
        Me.pnlUDF.SuspendLayout()
        Me.pnlUDFColumn1.SuspendLayout()
        Me.pnlUDFColumn2.SuspendLayout()
        CType(Me.picboxSignIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxPreebook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlValidtime.SuspendLayout()
        Me.pnlPrintSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOk, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(310, 543)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOk.Enabled = False
        Me.btnOk.Location = New System.Drawing.Point(3, 3)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(67, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'lblVisitorHost
        '
        Me.lblVisitorHost.AutoSize = True
        Me.lblVisitorHost.Location = New System.Drawing.Point(20, 98)
        Me.lblVisitorHost.Name = "lblVisitorHost"
        Me.lblVisitorHost.Size = New System.Drawing.Size(32, 13)
        Me.lblVisitorHost.TabIndex = 21
        Me.lblVisitorHost.Text = "Host:"
        '
        'pnlVisitDate
        '
        Me.pnlVisitDate.Controls.Add(Me.dtpNewTime)
        Me.pnlVisitDate.Controls.Add(Me.dpVisitDate)
        Me.pnlVisitDate.Controls.Add(Me.lblVisitDate)
        Me.pnlVisitDate.Location = New System.Drawing.Point(20, 139)
        Me.pnlVisitDate.Name = "pnlVisitDate"
        Me.pnlVisitDate.Size = New System.Drawing.Size(222, 49)
        Me.pnlVisitDate.TabIndex = 2
        '
        'dtpNewTime
        '
        Me.dtpNewTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpNewTime.Location = New System.Drawing.Point(154, 24)
        Me.dtpNewTime.Name = "dtpNewTime"
        Me.dtpNewTime.ShowUpDown = True
        Me.dtpNewTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpNewTime.TabIndex = 46
        '
        'dpVisitDate
        '
        Me.dpVisitDate.Location = New System.Drawing.Point(4, 24)
        Me.dpVisitDate.Name = "dpVisitDate"
        Me.dpVisitDate.Size = New System.Drawing.Size(142, 20)
        Me.dpVisitDate.TabIndex = 45
        '
        'lblVisitDate
        '
        Me.lblVisitDate.AutoSize = True
        Me.lblVisitDate.Location = New System.Drawing.Point(5, 6)
        Me.lblVisitDate.Name = "lblVisitDate"
        Me.lblVisitDate.Size = New System.Drawing.Size(58, 13)
        Me.lblVisitDate.TabIndex = 47
        Me.lblVisitDate.Text = "Visit Date :"
        '
        'pnlUDF
        '
        Me.pnlUDF.Controls.Add(Me.pnlUDFColumn1)
        Me.pnlUDF.Controls.Add(Me.pnlUDFColumn2)
        Me.pnlUDF.Location = New System.Drawing.Point(20, 253)
        Me.pnlUDF.Name = "pnlUDF"
        Me.pnlUDF.Size = New System.Drawing.Size(434, 149)
        Me.pnlUDF.TabIndex = 4
        '
        'pnlUDFColumn1
        '
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueC)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueB)
        Me.pnlUDFColumn1.Controls.Add(Me.udfValueA)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfC)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfB)
        Me.pnlUDFColumn1.Controls.Add(Me.lblUdfA)
        Me.pnlUDFColumn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUDFColumn1.Location = New System.Drawing.Point(0, 0)
        Me.pnlUDFColumn1.Name = "pnlUDFColumn1"
        Me.pnlUDFColumn1.Size = New System.Drawing.Size(218, 149)
        Me.pnlUDFColumn1.TabIndex = 7
        '
        'udfValueC
        '
        Me.udfValueC.FormattingEnabled = True
        Me.udfValueC.Location = New System.Drawing.Point(4, 116)
        Me.udfValueC.MaxLength = 50
        Me.udfValueC.Name = "udfValueC"
        Me.udfValueC.Size = New System.Drawing.Size(209, 21)
        Me.udfValueC.Sorted = True
        Me.udfValueC.TabIndex = 5
        Me.udfValueC.Visible = False
        '
        'udfValueB
        '
        Me.udfValueB.FormattingEnabled = True
        Me.udfValueB.Location = New System.Drawing.Point(4, 67)
        Me.udfValueB.MaxLength = 50
        Me.udfValueB.Name = "udfValueB"
        Me.udfValueB.Size = New System.Drawing.Size(209, 21)
        Me.udfValueB.Sorted = True
        Me.udfValueB.TabIndex = 4
        Me.udfValueB.Visible = False
        '
        'udfValueA
        '
        Me.udfValueA.FormattingEnabled = True
        Me.udfValueA.Location = New System.Drawing.Point(4, 17)
        Me.udfValueA.MaxLength = 50
        Me.udfValueA.Name = "udfValueA"
        Me.udfValueA.Size = New System.Drawing.Size(209, 21)
        Me.udfValueA.Sorted = True
        Me.udfValueA.TabIndex = 3
        Me.udfValueA.Visible = False
        '
        'lblUdfC
        '
        Me.lblUdfC.AutoSize = True
        Me.lblUdfC.Location = New System.Drawing.Point(1, 100)
        Me.lblUdfC.Name = "lblUdfC"
        Me.lblUdfC.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfC.TabIndex = 8
        Me.lblUdfC.Text = "_udf"
        '
        'lblUdfB
        '
        Me.lblUdfB.AutoSize = True
        Me.lblUdfB.Location = New System.Drawing.Point(1, 51)
        Me.lblUdfB.Name = "lblUdfB"
        Me.lblUdfB.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfB.TabIndex = 7
        Me.lblUdfB.Text = "_udf"
        '
        'lblUdfA
        '
        Me.lblUdfA.AutoSize = True
        Me.lblUdfA.Location = New System.Drawing.Point(1, 3)
        Me.lblUdfA.Name = "lblUdfA"
        Me.lblUdfA.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfA.TabIndex = 6
        Me.lblUdfA.Text = "_udf"
        '
        'pnlUDFColumn2
        '
        Me.pnlUDFColumn2.Controls.Add(Me.udfValueF)
        Me.pnlUDFColumn2.Controls.Add(Me.udfValueE)
        Me.pnlUDFColumn2.Controls.Add(Me.udfValueD)
        Me.pnlUDFColumn2.Controls.Add(Me.lblUdfF)
        Me.pnlUDFColumn2.Controls.Add(Me.lblUdfE)
        Me.pnlUDFColumn2.Controls.Add(Me.lblUdfD)
        Me.pnlUDFColumn2.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlUDFColumn2.Location = New System.Drawing.Point(218, 0)
        Me.pnlUDFColumn2.Name = "pnlUDFColumn2"
        Me.pnlUDFColumn2.Size = New System.Drawing.Size(216, 149)
        Me.pnlUDFColumn2.TabIndex = 8
        '
        'udfValueF
        '
        Me.udfValueF.FormattingEnabled = True
        Me.udfValueF.Location = New System.Drawing.Point(7, 116)
        Me.udfValueF.MaxLength = 50
        Me.udfValueF.Name = "udfValueF"
        Me.udfValueF.Size = New System.Drawing.Size(209, 21)
        Me.udfValueF.Sorted = True
        Me.udfValueF.TabIndex = 5
        Me.udfValueF.Visible = False
        '
        'udfValueE
        '
        Me.udfValueE.FormattingEnabled = True
        Me.udfValueE.Location = New System.Drawing.Point(7, 67)
        Me.udfValueE.MaxLength = 50
        Me.udfValueE.Name = "udfValueE"
        Me.udfValueE.Size = New System.Drawing.Size(209, 21)
        Me.udfValueE.Sorted = True
        Me.udfValueE.TabIndex = 4
        Me.udfValueE.Visible = False
        '
        'udfValueD
        '
        Me.udfValueD.FormattingEnabled = True
        Me.udfValueD.Location = New System.Drawing.Point(7, 17)
        Me.udfValueD.MaxLength = 50
        Me.udfValueD.Name = "udfValueD"
        Me.udfValueD.Size = New System.Drawing.Size(209, 21)
        Me.udfValueD.Sorted = True
        Me.udfValueD.TabIndex = 3
        Me.udfValueD.Visible = False
        '
        'lblUdfF
        '
        Me.lblUdfF.AutoSize = True
        Me.lblUdfF.Location = New System.Drawing.Point(4, 100)
        Me.lblUdfF.Name = "lblUdfF"
        Me.lblUdfF.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfF.TabIndex = 8
        Me.lblUdfF.Text = "_udf"
        '
        'lblUdfE
        '
        Me.lblUdfE.AutoSize = True
        Me.lblUdfE.Location = New System.Drawing.Point(6, 51)
        Me.lblUdfE.Name = "lblUdfE"
        Me.lblUdfE.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfE.TabIndex = 7
        Me.lblUdfE.Text = "_udf"
        '
        'lblUdfD
        '
        Me.lblUdfD.AutoSize = True
        Me.lblUdfD.Location = New System.Drawing.Point(6, 1)
        Me.lblUdfD.Name = "lblUdfD"
        Me.lblUdfD.Size = New System.Drawing.Size(28, 13)
        Me.lblUdfD.TabIndex = 6
        Me.lblUdfD.Text = "_udf"
        '
        'picboxSignIn
        '
        Me.picboxSignIn.Image = My.Resources.Resources.user_add_32
        Me.picboxSignIn.Location = New System.Drawing.Point(12, 12)
        Me.picboxSignIn.Name = "picboxSignIn"
        Me.picboxSignIn.Size = New System.Drawing.Size(38, 34)
        Me.picboxSignIn.TabIndex = 24
        Me.picboxSignIn.TabStop = False
        '
        'picboxPreebook
        '
        Me.picboxPreebook.Image = My.Resources.Resources.user_clock_32
        Me.picboxPreebook.Location = New System.Drawing.Point(12, 12)
        Me.picboxPreebook.Name = "picboxPreebook"
        Me.picboxPreebook.Size = New System.Drawing.Size(38, 34)
        Me.picboxPreebook.TabIndex = 25
        Me.picboxPreebook.TabStop = False
        '
        'lblVisitorCompany
        '
        Me.lblVisitorCompany.AutoSize = True
        Me.lblVisitorCompany.Location = New System.Drawing.Point(20, 57)
        Me.lblVisitorCompany.Name = "lblVisitorCompany"
        Me.lblVisitorCompany.Size = New System.Drawing.Size(88, 13)
        Me.lblVisitorCompany.TabIndex = 26
        Me.lblVisitorCompany.Text = "Visitor Company :"
        '
        'txtVisitorCompany
        '
        Me.txtVisitorCompany.Items = CType(resources.GetObject("txtVisitorCompany.Items"), System.Collections.ArrayList)
        Me.txtVisitorCompany.Location = New System.Drawing.Point(20, 73)
        Me.txtVisitorCompany.MaxItemsVisible = 8
        Me.txtVisitorCompany.MaxLength = 100
        Me.txtVisitorCompany.Name = "txtVisitorCompany"
        Me.txtVisitorCompany.Size = New System.Drawing.Size(435, 20)
        Me.txtVisitorCompany.TabIndex = 0
        '
        'pnlValidtime
        '
        Me.pnlValidtime.Controls.Add(Me.dtpValidDate)
        Me.pnlValidtime.Controls.Add(Me.dtpValidTime)
        Me.pnlValidtime.Controls.Add(Me.chkMaxEndDate)
        Me.pnlValidtime.Controls.Add(Me.lblValidity)
        Me.pnlValidtime.DrawBorder = True
        Me.pnlValidtime.GradientColor = System.Drawing.Color.Empty
        Me.pnlValidtime.Location = New System.Drawing.Point(20, 195)
        Me.pnlValidtime.Name = "pnlValidtime"
        Me.pnlValidtime.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.UltraLightBlue
        Me.pnlValidtime.Size = New System.Drawing.Size(222, 49)
        Me.pnlValidtime.TabIndex = 3
        '
        'dtpValidDate
        '
        Me.dtpValidDate.Location = New System.Drawing.Point(2, 23)
        Me.dtpValidDate.Name = "dtpValidDate"
        Me.dtpValidDate.Size = New System.Drawing.Size(142, 20)
        Me.dtpValidDate.TabIndex = 16
        '
        'dtpValidTime
        '
        Me.dtpValidTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpValidTime.Location = New System.Drawing.Point(152, 23)
        Me.dtpValidTime.Name = "dtpValidTime"
        Me.dtpValidTime.ShowUpDown = True
        Me.dtpValidTime.Size = New System.Drawing.Size(68, 20)
        Me.dtpValidTime.TabIndex = 17
        '
        'chkMaxEndDate
        '
        Me.chkMaxEndDate.AutoSize = True
        Me.chkMaxEndDate.Location = New System.Drawing.Point(130, 4)
        Me.chkMaxEndDate.Name = "chkMaxEndDate"
        Me.chkMaxEndDate.Size = New System.Drawing.Size(91, 17)
        Me.chkMaxEndDate.TabIndex = 15
        Me.chkMaxEndDate.Text = "Max end date"
        Me.chkMaxEndDate.UseVisualStyleBackColor = True
        '
        'lblValidity
        '
        Me.lblValidity.AutoSize = True
        Me.lblValidity.Location = New System.Drawing.Point(1, 5)
        Me.lblValidity.Name = "lblValidity"
        Me.lblValidity.Size = New System.Drawing.Size(69, 13)
        Me.lblValidity.TabIndex = 14
        Me.lblValidity.Text = "Valid to date:"
        '
        'txtHostName
        '
        Me.txtHostName.Items = CType(resources.GetObject("txtHostName.Items"), System.Collections.ArrayList)
        Me.txtHostName.Location = New System.Drawing.Point(20, 113)
        Me.txtHostName.MaxItemsVisible = 8
        Me.txtHostName.MaxLength = 100
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(435, 20)
        Me.txtHostName.TabIndex = 1
        '
        'lblInfoTextHeader
        '
        Me.lblInfoTextHeader.AutoSize = True
        Me.lblInfoTextHeader.Font = New System.Drawing.Font("Franklin Gothic Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTextHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblInfoTextHeader.Location = New System.Drawing.Point(56, 14)
        Me.lblInfoTextHeader.Name = "lblInfoTextHeader"
        Me.lblInfoTextHeader.Size = New System.Drawing.Size(66, 24)
        Me.lblInfoTextHeader.TabIndex = 27
        Me.lblInfoTextHeader.Text = "Sign In"
        '
        'chkDonotSendNotification
        '
        Me.chkDonotSendNotification.AutoSize = True
        Me.chkDonotSendNotification.Location = New System.Drawing.Point(24, 436)
        Me.chkDonotSendNotification.Name = "chkDonotSendNotification"
        Me.chkDonotSendNotification.Size = New System.Drawing.Size(173, 17)
        Me.chkDonotSendNotification.TabIndex = 29
        Me.chkDonotSendNotification.Text = "Do not send notification to host"
        Me.chkDonotSendNotification.UseVisualStyleBackColor = True
        '
        'chkPrinterSetting
        '
        Me.chkPrinterSetting.AutoSize = True
        Me.chkPrinterSetting.Location = New System.Drawing.Point(24, 459)
        Me.chkPrinterSetting.Name = "chkPrinterSetting"
        Me.chkPrinterSetting.Size = New System.Drawing.Size(100, 17)
        Me.chkPrinterSetting.TabIndex = 31
        Me.chkPrinterSetting.Text = "Print out  option"
        Me.chkPrinterSetting.UseVisualStyleBackColor = True
        '
        'pnlPrintSetting
        '
        Me.pnlPrintSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPrintSetting.Controls.Add(Me.chkRememberSetting)
        Me.pnlPrintSetting.Controls.Add(Me.cmbBadge)
        Me.pnlPrintSetting.DrawBorder = True
        Me.pnlPrintSetting.GradientColor = System.Drawing.Color.Empty
        Me.pnlPrintSetting.Location = New System.Drawing.Point(40, 482)
        Me.pnlPrintSetting.Name = "pnlPrintSetting"
        Me.pnlPrintSetting.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.UltraLightBlue
        Me.pnlPrintSetting.Size = New System.Drawing.Size(218, 49)
        Me.pnlPrintSetting.TabIndex = 30
        Me.pnlPrintSetting.Visible = False
        '
        'chkRememberSetting
        '
        Me.chkRememberSetting.AutoSize = True
        Me.chkRememberSetting.Location = New System.Drawing.Point(3, 30)
        Me.chkRememberSetting.Name = "chkRememberSetting"
        Me.chkRememberSetting.Size = New System.Drawing.Size(111, 17)
        Me.chkRememberSetting.TabIndex = 18
        Me.chkRememberSetting.Text = "Remember setting"
        Me.chkRememberSetting.UseVisualStyleBackColor = True
        '
        'cmbBadge
        '
        Me.cmbBadge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBadge.FormattingEnabled = True
        Me.cmbBadge.Location = New System.Drawing.Point(3, 3)
        Me.cmbBadge.Name = "cmbBadge"
        Me.cmbBadge.Size = New System.Drawing.Size(212, 21)
        Me.cmbBadge.TabIndex = 5
        '
        'chkMultiLogin
        '
        Me.chkMultiLogin.AutoSize = True
        Me.chkMultiLogin.Location = New System.Drawing.Point(24, 413)
        Me.chkMultiLogin.Name = "chkMultiLogin"
        Me.chkMultiLogin.Size = New System.Drawing.Size(184, 17)
        Me.chkMultiLogin.TabIndex = 32
        Me.chkMultiLogin.Text = "Multiple login from same company"
        Me.chkMultiLogin.UseVisualStyleBackColor = True
        '
        'SignInPreebookFromList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(465, 579)
        Me.Controls.Add(Me.chkMultiLogin)
        Me.Controls.Add(Me.chkPrinterSetting)
        Me.Controls.Add(Me.pnlPrintSetting)
        Me.Controls.Add(Me.chkDonotSendNotification)
        Me.Controls.Add(Me.lblInfoTextHeader)
        Me.Controls.Add(Me.txtVisitorCompany)
        Me.Controls.Add(Me.lblVisitorCompany)
        Me.Controls.Add(Me.picboxPreebook)
        Me.Controls.Add(Me.picboxSignIn)
        Me.Controls.Add(Me.pnlUDF)
        Me.Controls.Add(Me.pnlVisitDate)
        Me.Controls.Add(Me.pnlValidtime)
        Me.Controls.Add(Me.txtHostName)
        Me.Controls.Add(Me.lblVisitorHost)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SignInPreebookFromList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sign In Preebook From List"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlVisitDate.ResumeLayout(False)
        Me.pnlVisitDate.PerformLayout()
        Me.pnlUDF.ResumeLayout(False)
        Me.pnlUDFColumn1.ResumeLayout(False)
        Me.pnlUDFColumn1.PerformLayout()
        Me.pnlUDFColumn2.ResumeLayout(False)
        Me.pnlUDFColumn2.PerformLayout()
        CType(Me.picboxSignIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxPreebook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlValidtime.ResumeLayout(False)
        Me.pnlValidtime.PerformLayout()
        Me.pnlPrintSetting.ResumeLayout(False)
        Me.pnlPrintSetting.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlValidtime As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents dtpValidDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblValidity As System.Windows.Forms.Label
    Friend WithEvents chkMaxEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents txtHostName As SolveZo.Common.HostNameTextbox
    Friend WithEvents lblVisitorHost As System.Windows.Forms.Label
    Friend WithEvents pnlVisitDate As System.Windows.Forms.Panel
    Friend WithEvents dtpNewTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpVisitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVisitDate As System.Windows.Forms.Label
    Friend WithEvents pnlUDF As System.Windows.Forms.Panel
    Friend WithEvents pnlUDFColumn1 As System.Windows.Forms.Panel
    Friend WithEvents udfValueC As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueB As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueA As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents lblUdfC As System.Windows.Forms.Label
    Friend WithEvents lblUdfB As System.Windows.Forms.Label
    Friend WithEvents lblUdfA As System.Windows.Forms.Label
    Friend WithEvents pnlUDFColumn2 As System.Windows.Forms.Panel
    Friend WithEvents udfValueF As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueE As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueD As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents lblUdfF As System.Windows.Forms.Label
    Friend WithEvents lblUdfE As System.Windows.Forms.Label
    Friend WithEvents lblUdfD As System.Windows.Forms.Label
    Friend WithEvents picboxSignIn As System.Windows.Forms.PictureBox
    Friend WithEvents picboxPreebook As System.Windows.Forms.PictureBox
    Friend WithEvents txtVisitorCompany As Alnovik.ApplicationFramework.AutoCompleteTextBox
    Friend WithEvents lblVisitorCompany As System.Windows.Forms.Label
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents chkDonotSendNotification As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrinterSetting As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPrintSetting As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents chkRememberSetting As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBadge As System.Windows.Forms.ComboBox
    Friend WithEvents chkMultiLogin As System.Windows.Forms.CheckBox
End Class
