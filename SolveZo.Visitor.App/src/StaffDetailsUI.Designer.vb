<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffDetailsUI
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
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlTabContainer = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpCheckInOut = New System.Windows.Forms.TabPage()
        Me.lblHostName = New System.Windows.Forms.Label()
        Me.pnlCheckInOut = New System.Windows.Forms.Panel()
        Me.pnlCheckOut = New System.Windows.Forms.Panel()
        Me.lblCheckout = New System.Windows.Forms.Label()
        Me.pbCheckout = New System.Windows.Forms.PictureBox()
        Me.pnlCheckIn = New System.Windows.Forms.Panel()
        Me.lblCheckIn = New System.Windows.Forms.Label()
        Me.pbCheckIn = New System.Windows.Forms.PictureBox()
        Me.tpMyDetails = New System.Windows.Forms.TabPage()
        Me.pnlMyDetails = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.Label()
        Me.lblPostcode = New System.Windows.Forms.Label()
        Me.txtMobileNo = New System.Windows.Forms.Label()
        Me.txtDepartment = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblMobileNr = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblTeleNr = New System.Windows.Forms.Label()
        Me.lblRFIDCode = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.txtIDNumber = New System.Windows.Forms.Label()
        Me.lblIDNumber = New System.Windows.Forms.Label()
        Me.txtFullName = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.txtPhoneNo = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.Label()
        Me.txtRFIDCode = New System.Windows.Forms.TextBox()
        Me.tpMyLogsHistory = New System.Windows.Forms.TabPage()
        Me.pnlMyLogsHistory = New System.Windows.Forms.Panel()
        Me.pnlStaffLogHeader = New System.Windows.Forms.Panel()
        Me.pnlStaffLogList = New System.Windows.Forms.FlowLayoutPanel()
        Me.tpAttendanceList = New System.Windows.Forms.TabPage()
        Me.pnlTabButtons = New System.Windows.Forms.Panel()
        Me.lblOverLap = New System.Windows.Forms.Label()
        Me.btnCheckInOut = New System.Windows.Forms.Button()
        Me.btnNavigateBack = New System.Windows.Forms.Button()
        Me.btnMyDetails = New System.Windows.Forms.Button()
        Me.btnAttendanceList = New System.Windows.Forms.Button()
        Me.btnMyLogsHistory = New System.Windows.Forms.Button()
        Me.MyLogsTemplateHeader = New StaffLogTemplate()
        Me.pnlMain.SuspendLayout()
        Me.pnlTabContainer.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpCheckInOut.SuspendLayout()
        Me.pnlCheckInOut.SuspendLayout()
        Me.pnlCheckOut.SuspendLayout()
        CType(Me.pbCheckout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCheckIn.SuspendLayout()
        CType(Me.pbCheckIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMyDetails.SuspendLayout()
        Me.pnlMyDetails.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tpMyLogsHistory.SuspendLayout()
        Me.pnlMyLogsHistory.SuspendLayout()
        Me.pnlStaffLogHeader.SuspendLayout()
        Me.pnlTabButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackgroundImage = My.Resources.Resources.Staff_list_view_box
        Me.pnlMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.pnlTabContainer)
        Me.pnlMain.Controls.Add(Me.pnlTabButtons)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(690, 600)
        Me.pnlMain.TabIndex = 12
        '
        'pnlTabContainer
        '
        Me.pnlTabContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTabContainer.Controls.Add(Me.TabControl1)
        Me.pnlTabContainer.Location = New System.Drawing.Point(6, 38)
        Me.pnlTabContainer.Name = "pnlTabContainer"
        Me.pnlTabContainer.Size = New System.Drawing.Size(676, 554)
        Me.pnlTabContainer.TabIndex = 13
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpCheckInOut)
        Me.TabControl1.Controls.Add(Me.tpMyDetails)
        Me.TabControl1.Controls.Add(Me.tpMyLogsHistory)
        Me.TabControl1.Controls.Add(Me.tpAttendanceList)
        Me.TabControl1.Location = New System.Drawing.Point(-5, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(686, 559)
        Me.TabControl1.TabIndex = 12
        '
        'tpCheckInOut
        '
        Me.tpCheckInOut.Controls.Add(Me.lblHostName)
        Me.tpCheckInOut.Controls.Add(Me.pnlCheckInOut)
        Me.tpCheckInOut.Location = New System.Drawing.Point(4, 22)
        Me.tpCheckInOut.Name = "tpCheckInOut"
        Me.tpCheckInOut.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCheckInOut.Size = New System.Drawing.Size(678, 533)
        Me.tpCheckInOut.TabIndex = 3
        Me.tpCheckInOut.Text = "Check in /out"
        Me.tpCheckInOut.UseVisualStyleBackColor = True
        '
        'lblHostName
        '
        Me.lblHostName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHostName.BackColor = System.Drawing.Color.Transparent
        Me.lblHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostName.Location = New System.Drawing.Point(10, 470)
        Me.lblHostName.Name = "lblHostName"
        Me.lblHostName.Size = New System.Drawing.Size(658, 50)
        Me.lblHostName.TabIndex = 48
        Me.lblHostName.Text = "Host Name"
        Me.lblHostName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCheckInOut
        '
        Me.pnlCheckInOut.BackColor = System.Drawing.Color.Transparent
        Me.pnlCheckInOut.Controls.Add(Me.pnlCheckOut)
        Me.pnlCheckInOut.Controls.Add(Me.pnlCheckIn)
        Me.pnlCheckInOut.Location = New System.Drawing.Point(14, 214)
        Me.pnlCheckInOut.Name = "pnlCheckInOut"
        Me.pnlCheckInOut.Size = New System.Drawing.Size(650, 104)
        Me.pnlCheckInOut.TabIndex = 47
        '
        'pnlCheckOut
        '
        Me.pnlCheckOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCheckOut.Controls.Add(Me.lblCheckout)
        Me.pnlCheckOut.Controls.Add(Me.pbCheckout)
        Me.pnlCheckOut.Location = New System.Drawing.Point(348, 2)
        Me.pnlCheckOut.Name = "pnlCheckOut"
        Me.pnlCheckOut.Size = New System.Drawing.Size(300, 100)
        Me.pnlCheckOut.TabIndex = 45
        '
        'lblCheckout
        '
        Me.lblCheckout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCheckout.AutoSize = True
        Me.lblCheckout.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblCheckout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCheckout.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckout.ForeColor = System.Drawing.Color.White
        Me.lblCheckout.Location = New System.Drawing.Point(84, 38)
        Me.lblCheckout.Name = "lblCheckout"
        Me.lblCheckout.Size = New System.Drawing.Size(132, 24)
        Me.lblCheckout.TabIndex = 44
        Me.lblCheckout.Text = "CHECK OUT"
        Me.lblCheckout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCheckout
        '
        Me.pbCheckout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbCheckout.BackColor = System.Drawing.Color.White
        Me.pbCheckout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCheckout.Image = My.Resources.Resources.btn_red_bordered_300x90
        Me.pbCheckout.Location = New System.Drawing.Point(0, 0)
        Me.pbCheckout.Name = "pbCheckout"
        Me.pbCheckout.Size = New System.Drawing.Size(300, 100)
        Me.pbCheckout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbCheckout.TabIndex = 42
        Me.pbCheckout.TabStop = False
        '
        'pnlCheckIn
        '
        Me.pnlCheckIn.Controls.Add(Me.lblCheckIn)
        Me.pnlCheckIn.Controls.Add(Me.pbCheckIn)
        Me.pnlCheckIn.Location = New System.Drawing.Point(2, 2)
        Me.pnlCheckIn.Name = "pnlCheckIn"
        Me.pnlCheckIn.Size = New System.Drawing.Size(300, 100)
        Me.pnlCheckIn.TabIndex = 44
        '
        'lblCheckIn
        '
        Me.lblCheckIn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCheckIn.AutoSize = True
        Me.lblCheckIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lblCheckIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCheckIn.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckIn.ForeColor = System.Drawing.Color.White
        Me.lblCheckIn.Location = New System.Drawing.Point(96, 38)
        Me.lblCheckIn.Name = "lblCheckIn"
        Me.lblCheckIn.Size = New System.Drawing.Size(108, 24)
        Me.lblCheckIn.TabIndex = 43
        Me.lblCheckIn.Text = "CHECK IN"
        Me.lblCheckIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCheckIn
        '
        Me.pbCheckIn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbCheckIn.BackColor = System.Drawing.Color.White
        Me.pbCheckIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCheckIn.Image = My.Resources.Resources.btn_green_bordered_300x90
        Me.pbCheckIn.Location = New System.Drawing.Point(0, 0)
        Me.pbCheckIn.Name = "pbCheckIn"
        Me.pbCheckIn.Size = New System.Drawing.Size(300, 100)
        Me.pbCheckIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbCheckIn.TabIndex = 40
        Me.pbCheckIn.TabStop = False
        '
        'tpMyDetails
        '
        Me.tpMyDetails.Controls.Add(Me.pnlMyDetails)
        Me.tpMyDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpMyDetails.Name = "tpMyDetails"
        Me.tpMyDetails.Size = New System.Drawing.Size(678, 533)
        Me.tpMyDetails.TabIndex = 2
        Me.tpMyDetails.Text = "My Details"
        Me.tpMyDetails.UseVisualStyleBackColor = True
        '
        'pnlMyDetails
        '
        Me.pnlMyDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMyDetails.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlMyDetails.Location = New System.Drawing.Point(-1, -1)
        Me.pnlMyDetails.Name = "pnlMyDetails"
        Me.pnlMyDetails.Size = New System.Drawing.Size(678, 533)
        Me.pnlMyDetails.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblCountry, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCountry, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCity, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCity, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPostcode, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddress, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPostcode, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMobileNo, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDepartment, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddress, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMobileNr, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLocation, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTeleNr, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRFIDCode, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCompany, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFullName, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIDNumber, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIDNumber, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFullName, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCompany, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEmail, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEmail, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDepartment, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPhoneNo, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocation, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRFIDCode, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 14
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(678, 530)
        Me.TableLayoutPanel1.TabIndex = 107
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.Color.Gray
        Me.lblCountry.Location = New System.Drawing.Point(3, 482)
        Me.lblCountry.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(57, 16)
        Me.lblCountry.TabIndex = 101
        Me.lblCountry.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.AutoSize = True
        Me.txtCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.Location = New System.Drawing.Point(3, 501)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(40, 16)
        Me.txtCountry.TabIndex = 102
        Me.txtCountry.Text = "India"
        '
        'txtCity
        '
        Me.txtCity.AutoSize = True
        Me.txtCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(342, 421)
        Me.txtCity.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(42, 16)
        Me.txtCity.TabIndex = 130
        Me.txtCity.Text = "Springfield"
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.Gray
        Me.lblCity.Location = New System.Drawing.Point(342, 402)
        Me.lblCity.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(32, 16)
        Me.lblCity.TabIndex = 129
        Me.lblCity.Text = "City"
        '
        'txtPostcode
        '
        Me.txtPostcode.AutoSize = True
        Me.txtPostcode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostcode.Location = New System.Drawing.Point(3, 421)
        Me.txtPostcode.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(50, 16)
        Me.txtPostcode.TabIndex = 128
        Me.txtPostcode.Text = "100001"
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(342, 341)
        Me.txtAddress.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(287, 55)
        Me.txtAddress.TabIndex = 127
        Me.txtAddress.Text = "12 Example Lane, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "North District, Sample Park" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Springfield" &
            " - 100001"
        '
        'lblPostcode
        '
        Me.lblPostcode.AutoSize = True
        Me.lblPostcode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostcode.ForeColor = System.Drawing.Color.Gray
        Me.lblPostcode.Location = New System.Drawing.Point(3, 402)
        Me.lblPostcode.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(66, 16)
        Me.lblPostcode.TabIndex = 100
        Me.lblPostcode.Text = "Postcode"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.AutoSize = True
        Me.txtMobileNo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobileNo.Location = New System.Drawing.Point(3, 341)
        Me.txtMobileNo.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(108, 16)
        Me.txtMobileNo.TabIndex = 126
        Me.txtMobileNo.Text = "+46 12345 67890"
        '
        'txtDepartment
        '
        Me.txtDepartment.AutoSize = True
        Me.txtDepartment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepartment.Location = New System.Drawing.Point(342, 181)
        Me.txtDepartment.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(49, 16)
        Me.txtDepartment.TabIndex = 105
        Me.txtDepartment.Text = "Admin"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Gray
        Me.lblAddress.Location = New System.Drawing.Point(342, 322)
        Me.lblAddress.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(58, 16)
        Me.lblAddress.TabIndex = 106
        Me.lblAddress.Text = "Address"
        '
        'lblMobileNr
        '
        Me.lblMobileNr.AutoSize = True
        Me.lblMobileNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobileNr.ForeColor = System.Drawing.Color.Gray
        Me.lblMobileNr.Location = New System.Drawing.Point(3, 322)
        Me.lblMobileNr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblMobileNr.Name = "lblMobileNr"
        Me.lblMobileNr.Size = New System.Drawing.Size(78, 16)
        Me.lblMobileNr.TabIndex = 99
        Me.lblMobileNr.Text = "Cell Phone"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.ForeColor = System.Drawing.Color.Gray
        Me.lblLocation.Location = New System.Drawing.Point(342, 242)
        Me.lblLocation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(63, 16)
        Me.lblLocation.TabIndex = 105
        Me.lblLocation.Text = "Location"
        '
        'lblTeleNr
        '
        Me.lblTeleNr.AutoSize = True
        Me.lblTeleNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeleNr.ForeColor = System.Drawing.Color.Gray
        Me.lblTeleNr.Location = New System.Drawing.Point(3, 242)
        Me.lblTeleNr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblTeleNr.Name = "lblTeleNr"
        Me.lblTeleNr.Size = New System.Drawing.Size(75, 16)
        Me.lblTeleNr.TabIndex = 98
        Me.lblTeleNr.Text = "Telephone"
        '
        'lblRFIDCode
        '
        Me.lblRFIDCode.AutoSize = True
        Me.lblRFIDCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRFIDCode.ForeColor = System.Drawing.Color.Gray
        Me.lblRFIDCode.Location = New System.Drawing.Point(342, 3)
        Me.lblRFIDCode.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblRFIDCode.Name = "lblRFIDCode"
        Me.lblRFIDCode.Size = New System.Drawing.Size(75, 16)
        Me.lblRFIDCode.TabIndex = 120
        Me.lblRFIDCode.Text = "RFID Code"
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.ForeColor = System.Drawing.Color.Gray
        Me.lblCompany.Location = New System.Drawing.Point(342, 82)
        Me.lblCompany.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(68, 16)
        Me.lblCompany.TabIndex = 103
        Me.lblCompany.Text = "Company"
        '
        'lblFullName
        '
        Me.lblFullName.AutoSize = True
        Me.lblFullName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName.ForeColor = System.Drawing.Color.Gray
        Me.lblFullName.Location = New System.Drawing.Point(3, 82)
        Me.lblFullName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(45, 16)
        Me.lblFullName.TabIndex = 96
        Me.lblFullName.Text = "Name"
        '
        'txtIDNumber
        '
        Me.txtIDNumber.AutoSize = True
        Me.txtIDNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDNumber.Location = New System.Drawing.Point(3, 21)
        Me.txtIDNumber.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtIDNumber.Name = "txtIDNumber"
        Me.txtIDNumber.Size = New System.Drawing.Size(50, 16)
        Me.txtIDNumber.TabIndex = 96
        Me.txtIDNumber.Text = "123456"
        '
        'lblIDNumber
        '
        Me.lblIDNumber.AutoSize = True
        Me.lblIDNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDNumber.ForeColor = System.Drawing.Color.Gray
        Me.lblIDNumber.Location = New System.Drawing.Point(3, 3)
        Me.lblIDNumber.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblIDNumber.Name = "lblIDNumber"
        Me.lblIDNumber.Size = New System.Drawing.Size(162, 16)
        Me.lblIDNumber.TabIndex = 119
        Me.lblIDNumber.Text = "ID Number/Employee no"
        '
        'txtFullName
        '
        Me.txtFullName.AutoSize = True
        Me.txtFullName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFullName.Location = New System.Drawing.Point(3, 101)
        Me.txtFullName.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(127, 16)
        Me.txtFullName.TabIndex = 121
        Me.txtFullName.Text = "Alex Sample"
        '
        'txtCompany
        '
        Me.txtCompany.AutoSize = True
        Me.txtCompany.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(342, 101)
        Me.txtCompany.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(95, 16)
        Me.txtCompany.TabIndex = 122
        Me.txtCompany.Text = "Example Corp"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.Color.Gray
        Me.lblEmail.Location = New System.Drawing.Point(3, 162)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(44, 16)
        Me.lblEmail.TabIndex = 97
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.AutoSize = True
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(3, 181)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(238, 16)
        Me.txtEmail.TabIndex = 123
        Me.txtEmail.Text = "alex.sample@examplecorp.example"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.ForeColor = System.Drawing.Color.Gray
        Me.lblDepartment.Location = New System.Drawing.Point(342, 162)
        Me.lblDepartment.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(82, 16)
        Me.lblDepartment.TabIndex = 104
        Me.lblDepartment.Text = "Department"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.AutoSize = True
        Me.txtPhoneNo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Location = New System.Drawing.Point(3, 261)
        Me.txtPhoneNo.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(89, 16)
        Me.txtPhoneNo.TabIndex = 124
        Me.txtPhoneNo.Text = "01234 567890"
        '
        'txtLocation
        '
        Me.txtLocation.AutoSize = True
        Me.txtLocation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocation.Location = New System.Drawing.Point(342, 261)
        Me.txtLocation.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(74, 16)
        Me.txtLocation.TabIndex = 125
        Me.txtLocation.Text = "Ring Road"
        '
        'txtRFIDCode
        '
        Me.txtRFIDCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRFIDCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRFIDCode.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRFIDCode.Location = New System.Drawing.Point(345, 21)
        Me.txtRFIDCode.Margin = New System.Windows.Forms.Padding(6, 1, 3, 0)
        Me.txtRFIDCode.Name = "txtRFIDCode"
        Me.txtRFIDCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtRFIDCode.Size = New System.Drawing.Size(330, 22)
        Me.txtRFIDCode.TabIndex = 131
        Me.txtRFIDCode.Text = "123456"
        '
        'tpMyLogsHistory
        '
        Me.tpMyLogsHistory.Controls.Add(Me.pnlMyLogsHistory)
        Me.tpMyLogsHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpMyLogsHistory.Name = "tpMyLogsHistory"
        Me.tpMyLogsHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMyLogsHistory.Size = New System.Drawing.Size(678, 533)
        Me.tpMyLogsHistory.TabIndex = 0
        Me.tpMyLogsHistory.Text = "My Logs History"
        Me.tpMyLogsHistory.UseVisualStyleBackColor = True
        '
        'pnlMyLogsHistory
        '
        Me.pnlMyLogsHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMyLogsHistory.Controls.Add(Me.pnlStaffLogHeader)
        Me.pnlMyLogsHistory.Controls.Add(Me.pnlStaffLogList)
        Me.pnlMyLogsHistory.Location = New System.Drawing.Point(1, 1)
        Me.pnlMyLogsHistory.Name = "pnlMyLogsHistory"
        Me.pnlMyLogsHistory.Size = New System.Drawing.Size(677, 531)
        Me.pnlMyLogsHistory.TabIndex = 0
        '
        'pnlStaffLogHeader
        '
        Me.pnlStaffLogHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStaffLogHeader.Controls.Add(Me.MyLogsTemplateHeader)
        Me.pnlStaffLogHeader.Location = New System.Drawing.Point(-1, 0)
        Me.pnlStaffLogHeader.Name = "pnlStaffLogHeader"
        Me.pnlStaffLogHeader.Size = New System.Drawing.Size(677, 25)
        Me.pnlStaffLogHeader.TabIndex = 2
        '
        'pnlStaffLogList
        '
        Me.pnlStaffLogList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStaffLogList.AutoScroll = True
        Me.pnlStaffLogList.Location = New System.Drawing.Point(0, 26)
        Me.pnlStaffLogList.Name = "pnlStaffLogList"
        Me.pnlStaffLogList.Size = New System.Drawing.Size(678, 500)
        Me.pnlStaffLogList.TabIndex = 3
        '
        'tpAttendanceList
        '
        Me.tpAttendanceList.Location = New System.Drawing.Point(4, 22)
        Me.tpAttendanceList.Name = "tpAttendanceList"
        Me.tpAttendanceList.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAttendanceList.Size = New System.Drawing.Size(678, 533)
        Me.tpAttendanceList.TabIndex = 1
        Me.tpAttendanceList.Text = "Attendance List"
        Me.tpAttendanceList.UseVisualStyleBackColor = True
        '
        'pnlTabButtons
        '
        Me.pnlTabButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTabButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.pnlTabButtons.Controls.Add(Me.lblOverLap)
        Me.pnlTabButtons.Controls.Add(Me.btnCheckInOut)
        Me.pnlTabButtons.Controls.Add(Me.btnNavigateBack)
        Me.pnlTabButtons.Controls.Add(Me.btnMyDetails)
        Me.pnlTabButtons.Controls.Add(Me.btnAttendanceList)
        Me.pnlTabButtons.Controls.Add(Me.btnMyLogsHistory)
        Me.pnlTabButtons.Location = New System.Drawing.Point(6, 4)
        Me.pnlTabButtons.Name = "pnlTabButtons"
        Me.pnlTabButtons.Size = New System.Drawing.Size(678, 35)
        Me.pnlTabButtons.TabIndex = 12
        '
        'lblOverLap
        '
        Me.lblOverLap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOverLap.BackColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lblOverLap.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOverLap.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverLap.ForeColor = System.Drawing.Color.White
        Me.lblOverLap.Location = New System.Drawing.Point(571, -6)
        Me.lblOverLap.Name = "lblOverLap"
        Me.lblOverLap.Size = New System.Drawing.Size(11, 44)
        Me.lblOverLap.TabIndex = 44
        Me.lblOverLap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCheckInOut
        '
        Me.btnCheckInOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckInOut.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckInOut.ForeColor = System.Drawing.Color.White
        Me.btnCheckInOut.Image = My.Resources.Resources.tick_icon_32
        Me.btnCheckInOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckInOut.Location = New System.Drawing.Point(-1, -6)
        Me.btnCheckInOut.Name = "btnCheckInOut"
        Me.btnCheckInOut.Size = New System.Drawing.Size(135, 44)
        Me.btnCheckInOut.TabIndex = 14
        Me.btnCheckInOut.Text = "Check In/Out"
        Me.btnCheckInOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckInOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCheckInOut.UseVisualStyleBackColor = True
        '
        'btnNavigateBack
        '
        Me.btnNavigateBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.btnNavigateBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNavigateBack.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavigateBack.ForeColor = System.Drawing.Color.White
        Me.btnNavigateBack.Image = My.Resources.Resources.backarrow
        Me.btnNavigateBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNavigateBack.Location = New System.Drawing.Point(573, -6)
        Me.btnNavigateBack.Name = "btnNavigateBack"
        Me.btnNavigateBack.Size = New System.Drawing.Size(101, 44)
        Me.btnNavigateBack.TabIndex = 11
        Me.btnNavigateBack.Text = "Back"
        Me.btnNavigateBack.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNavigateBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNavigateBack.UseVisualStyleBackColor = False
        '
        'btnMyDetails
        '
        Me.btnMyDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMyDetails.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMyDetails.ForeColor = System.Drawing.Color.White
        Me.btnMyDetails.Image = My.Resources.Resources.mydetails
        Me.btnMyDetails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMyDetails.Location = New System.Drawing.Point(446, -6)
        Me.btnMyDetails.Name = "btnMyDetails"
        Me.btnMyDetails.Size = New System.Drawing.Size(134, 44)
        Me.btnMyDetails.TabIndex = 10
        Me.btnMyDetails.Text = "  My Details"
        Me.btnMyDetails.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMyDetails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMyDetails.UseVisualStyleBackColor = True
        '
        'btnAttendanceList
        '
        Me.btnAttendanceList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAttendanceList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttendanceList.ForeColor = System.Drawing.Color.White
        Me.btnAttendanceList.Image = My.Resources.Resources.attendancelist
        Me.btnAttendanceList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttendanceList.Location = New System.Drawing.Point(289, -6)
        Me.btnAttendanceList.Name = "btnAttendanceList"
        Me.btnAttendanceList.Size = New System.Drawing.Size(157, 44)
        Me.btnAttendanceList.TabIndex = 9
        Me.btnAttendanceList.Text = "  Attendance List"
        Me.btnAttendanceList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttendanceList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAttendanceList.UseVisualStyleBackColor = True
        '
        'btnMyLogsHistory
        '
        Me.btnMyLogsHistory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMyLogsHistory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMyLogsHistory.ForeColor = System.Drawing.Color.White
        Me.btnMyLogsHistory.Image = My.Resources.Resources.loghistory
        Me.btnMyLogsHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMyLogsHistory.Location = New System.Drawing.Point(134, -6)
        Me.btnMyLogsHistory.Name = "btnMyLogsHistory"
        Me.btnMyLogsHistory.Size = New System.Drawing.Size(155, 44)
        Me.btnMyLogsHistory.TabIndex = 8
        Me.btnMyLogsHistory.Text = " My Logs History"
        Me.btnMyLogsHistory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMyLogsHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMyLogsHistory.UseVisualStyleBackColor = True
        '
        'MyLogsTemplateHeader
        '
        Me.MyLogsTemplateHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.MyLogsTemplateHeader.Location = New System.Drawing.Point(1, 0)
        Me.MyLogsTemplateHeader.Name = "MyLogsTemplateHeader"
        Me.MyLogsTemplateHeader.Size = New System.Drawing.Size(568, 23)
        Me.MyLogsTemplateHeader.TabIndex = 0
        '
        'StaffDetailsUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "StaffDetailsUI"
        Me.Size = New System.Drawing.Size(690, 600)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlTabContainer.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpCheckInOut.ResumeLayout(False)
        Me.pnlCheckInOut.ResumeLayout(False)
        Me.pnlCheckOut.ResumeLayout(False)
        Me.pnlCheckOut.PerformLayout()
        CType(Me.pbCheckout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCheckIn.ResumeLayout(False)
        Me.pnlCheckIn.PerformLayout()
        CType(Me.pbCheckIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMyDetails.ResumeLayout(False)
        Me.pnlMyDetails.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tpMyLogsHistory.ResumeLayout(False)
        Me.pnlMyLogsHistory.ResumeLayout(False)
        Me.pnlStaffLogHeader.ResumeLayout(False)
        Me.pnlTabButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlTabButtons As System.Windows.Forms.Panel
    Friend WithEvents btnMyDetails As System.Windows.Forms.Button
    Friend WithEvents btnAttendanceList As System.Windows.Forms.Button
    Friend WithEvents btnMyLogsHistory As System.Windows.Forms.Button
    Friend WithEvents pnlTabContainer As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpMyLogsHistory As System.Windows.Forms.TabPage
    Friend WithEvents tpAttendanceList As System.Windows.Forms.TabPage
    Friend WithEvents tpMyDetails As System.Windows.Forms.TabPage
    Friend WithEvents pnlMyDetails As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtDepartment As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblTeleNr As System.Windows.Forms.Label
    Friend WithEvents lblMobileNr As System.Windows.Forms.Label
    Friend WithEvents lblPostcode As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents btnNavigateBack As System.Windows.Forms.Button
    Friend WithEvents pnlMyLogsHistory As System.Windows.Forms.Panel
    Friend WithEvents pnlStaffLogHeader As System.Windows.Forms.Panel
    Friend WithEvents MyLogsTemplateHeader As StaffLogTemplate
    Friend WithEvents pnlStaffLogList As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtCity As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtPostcode As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.Label
    Friend WithEvents txtMobileNo As System.Windows.Forms.Label
    Friend WithEvents lblRFIDCode As System.Windows.Forms.Label
    Friend WithEvents txtIDNumber As System.Windows.Forms.Label
    Friend WithEvents lblIDNumber As System.Windows.Forms.Label
    Friend WithEvents txtFullName As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNo As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.Label
    Friend WithEvents tpCheckInOut As System.Windows.Forms.TabPage
    Friend WithEvents lblHostName As System.Windows.Forms.Label
    Friend WithEvents pnlCheckInOut As System.Windows.Forms.Panel
    Friend WithEvents pnlCheckOut As System.Windows.Forms.Panel
    Friend WithEvents lblCheckout As System.Windows.Forms.Label
    Friend WithEvents pbCheckout As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCheckIn As System.Windows.Forms.Panel
    Friend WithEvents lblCheckIn As System.Windows.Forms.Label
    Friend WithEvents pbCheckIn As System.Windows.Forms.PictureBox
    Friend WithEvents btnCheckInOut As System.Windows.Forms.Button
    Friend WithEvents lblOverLap As System.Windows.Forms.Label
    Friend WithEvents txtRFIDCode As System.Windows.Forms.TextBox
End Class
