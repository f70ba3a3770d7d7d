<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddVisitorExtraFieldsUI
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkVisitorCompanyIsMandatory = New System.Windows.Forms.CheckBox()
        Me.ChkVisitorCompany = New System.Windows.Forms.CheckBox()
        Me.lblVisitorCompany = New System.Windows.Forms.Label()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.lblInputMask = New System.Windows.Forms.Label()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.txtInputMask = New System.Windows.Forms.TextBox()
        Me.lblFormat = New System.Windows.Forms.Label()
        Me.btnAddUDFFieldFormat = New System.Windows.Forms.Button()
        Me.chkVisitorCarRegistrationNoIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCarRegistrationNo = New System.Windows.Forms.CheckBox()
        Me.lblVisitorCarRegistrationNo = New System.Windows.Forms.Label()
        Me.chkVisitorCitizenshipIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCitizenship = New System.Windows.Forms.CheckBox()
        Me.lblVisitorCitizenship = New System.Windows.Forms.Label()
        Me.chkVisitorIDNumberIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorIDNumber = New System.Windows.Forms.CheckBox()
        Me.lblVisitorIDNumber = New System.Windows.Forms.Label()
        Me.chkVisitorLocationIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorLocation = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDepartmentIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDepartment = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDescriptionIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorDescription = New System.Windows.Forms.CheckBox()
        Me.chkVisitorEmailIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorEmail = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCellPhoneIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorCellPhone = New System.Windows.Forms.CheckBox()
        Me.chkVisitorTelephoneIsMandatory = New System.Windows.Forms.CheckBox()
        Me.chkVisitorTelephone = New System.Windows.Forms.CheckBox()
        Me.lblMandatory = New System.Windows.Forms.Label()
        Me.lblControl = New System.Windows.Forms.Label()
        Me.lblVisitorLocation = New System.Windows.Forms.Label()
        Me.lblVisitorDepartment = New System.Windows.Forms.Label()
        Me.lblVisitorDescription = New System.Windows.Forms.Label()
        Me.lblVisitorEmail = New System.Windows.Forms.Label()
        Me.lblVisitorCellPhone = New System.Windows.Forms.Label()
        Me.lblVisitorTelephone = New System.Windows.Forms.Label()
        Me.lblKioskSettingDescription = New System.Windows.Forms.Label()
        Me.lblKioskSetting = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(127, 311)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(194, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(100, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkVisitorCompanyIsMandatory)
        Me.GroupBox1.Controls.Add(Me.ChkVisitorCompany)
        Me.GroupBox1.Controls.Add(Me.lblVisitorCompany)
        Me.GroupBox1.Controls.Add(Me.lblOutput)
        Me.GroupBox1.Controls.Add(Me.lblInputMask)
        Me.GroupBox1.Controls.Add(Me.txtOutput)
        Me.GroupBox1.Controls.Add(Me.txtInputMask)
        Me.GroupBox1.Controls.Add(Me.lblFormat)
        Me.GroupBox1.Controls.Add(Me.btnAddUDFFieldFormat)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCarRegistrationNoIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCarRegistrationNo)
        Me.GroupBox1.Controls.Add(Me.lblVisitorCarRegistrationNo)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCitizenshipIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCitizenship)
        Me.GroupBox1.Controls.Add(Me.lblVisitorCitizenship)
        Me.GroupBox1.Controls.Add(Me.chkVisitorIDNumberIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorIDNumber)
        Me.GroupBox1.Controls.Add(Me.lblVisitorIDNumber)
        Me.GroupBox1.Controls.Add(Me.chkVisitorLocationIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorLocation)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDepartmentIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDepartment)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDescriptionIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorDescription)
        Me.GroupBox1.Controls.Add(Me.chkVisitorEmailIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorEmail)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCellPhoneIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorCellPhone)
        Me.GroupBox1.Controls.Add(Me.chkVisitorTelephoneIsMandatory)
        Me.GroupBox1.Controls.Add(Me.chkVisitorTelephone)
        Me.GroupBox1.Controls.Add(Me.lblMandatory)
        Me.GroupBox1.Controls.Add(Me.lblControl)
        Me.GroupBox1.Controls.Add(Me.lblVisitorLocation)
        Me.GroupBox1.Controls.Add(Me.lblVisitorDepartment)
        Me.GroupBox1.Controls.Add(Me.lblVisitorDescription)
        Me.GroupBox1.Controls.Add(Me.lblVisitorEmail)
        Me.GroupBox1.Controls.Add(Me.lblVisitorCellPhone)
        Me.GroupBox1.Controls.Add(Me.lblVisitorTelephone)
        Me.GroupBox1.Controls.Add(Me.lblKioskSettingDescription)
        Me.GroupBox1.Controls.Add(Me.lblKioskSetting)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(314, 283)
        Me.GroupBox1.TabIndex = 55
        Me.GroupBox1.TabStop = False
        '
        'ChkVisitorCompanyIsMandatory
        '
        Me.ChkVisitorCompanyIsMandatory.AutoSize = True
        Me.ChkVisitorCompanyIsMandatory.Enabled = False
        Me.ChkVisitorCompanyIsMandatory.Location = New System.Drawing.Point(202, 268)
        Me.ChkVisitorCompanyIsMandatory.Name = "ChkVisitorCompanyIsMandatory"
        Me.ChkVisitorCompanyIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.ChkVisitorCompanyIsMandatory.TabIndex = 144
        Me.ChkVisitorCompanyIsMandatory.UseVisualStyleBackColor = True
        '
        'ChkVisitorCompany
        '
        Me.ChkVisitorCompany.AutoSize = True
        Me.ChkVisitorCompany.Location = New System.Drawing.Point(142, 268)
        Me.ChkVisitorCompany.Name = "ChkVisitorCompany"
        Me.ChkVisitorCompany.Size = New System.Drawing.Size(15, 14)
        Me.ChkVisitorCompany.TabIndex = 142
        Me.ChkVisitorCompany.UseVisualStyleBackColor = True
        '
        'lblVisitorCompany
        '
        Me.lblVisitorCompany.Location = New System.Drawing.Point(23, 267)
        Me.lblVisitorCompany.Name = "lblVisitorCompany"
        Me.lblVisitorCompany.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorCompany.TabIndex = 143
        Me.lblVisitorCompany.Text = "Visitor Company :"
        Me.lblVisitorCompany.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Location = New System.Drawing.Point(252, 268)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(42, 13)
        Me.lblOutput.TabIndex = 141
        Me.lblOutput.Text = "Output:"
        Me.lblOutput.Visible = False
        '
        'lblInputMask
        '
        Me.lblInputMask.AutoSize = True
        Me.lblInputMask.Location = New System.Drawing.Point(231, 242)
        Me.lblInputMask.Name = "lblInputMask"
        Me.lblInputMask.Size = New System.Drawing.Size(63, 13)
        Me.lblInputMask.TabIndex = 140
        Me.lblInputMask.Text = "Input Mask:"
        Me.lblInputMask.Visible = False
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(298, 261)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(13, 20)
        Me.txtOutput.TabIndex = 139
        Me.txtOutput.Visible = False
        '
        'txtInputMask
        '
        Me.txtInputMask.Location = New System.Drawing.Point(298, 235)
        Me.txtInputMask.Name = "txtInputMask"
        Me.txtInputMask.Size = New System.Drawing.Size(13, 20)
        Me.txtInputMask.TabIndex = 138
        Me.txtInputMask.Visible = False
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.Location = New System.Drawing.Point(249, 65)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(45, 13)
        Me.lblFormat.TabIndex = 137
        Me.lblFormat.Text = "Format"
        '
        'btnAddUDFFieldFormat
        '
        Me.btnAddUDFFieldFormat.Enabled = False
        Me.btnAddUDFFieldFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddUDFFieldFormat.Location = New System.Drawing.Point(259, 81)
        Me.btnAddUDFFieldFormat.Name = "btnAddUDFFieldFormat"
        Me.btnAddUDFFieldFormat.Size = New System.Drawing.Size(21, 14)
        Me.btnAddUDFFieldFormat.TabIndex = 136
        Me.btnAddUDFFieldFormat.Text = "..."
        Me.btnAddUDFFieldFormat.UseVisualStyleBackColor = True
        '
        'chkVisitorCarRegistrationNoIsMandatory
        '
        Me.chkVisitorCarRegistrationNoIsMandatory.AutoSize = True
        Me.chkVisitorCarRegistrationNoIsMandatory.Enabled = False
        Me.chkVisitorCarRegistrationNoIsMandatory.Location = New System.Drawing.Point(202, 250)
        Me.chkVisitorCarRegistrationNoIsMandatory.Name = "chkVisitorCarRegistrationNoIsMandatory"
        Me.chkVisitorCarRegistrationNoIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCarRegistrationNoIsMandatory.TabIndex = 55
        Me.chkVisitorCarRegistrationNoIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorCarRegistrationNo
        '
        Me.chkVisitorCarRegistrationNo.AutoSize = True
        Me.chkVisitorCarRegistrationNo.Location = New System.Drawing.Point(142, 250)
        Me.chkVisitorCarRegistrationNo.Name = "chkVisitorCarRegistrationNo"
        Me.chkVisitorCarRegistrationNo.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCarRegistrationNo.TabIndex = 54
        Me.chkVisitorCarRegistrationNo.UseVisualStyleBackColor = True
        '
        'lblVisitorCarRegistrationNo
        '
        Me.lblVisitorCarRegistrationNo.Location = New System.Drawing.Point(23, 249)
        Me.lblVisitorCarRegistrationNo.Name = "lblVisitorCarRegistrationNo"
        Me.lblVisitorCarRegistrationNo.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorCarRegistrationNo.TabIndex = 56
        Me.lblVisitorCarRegistrationNo.Text = "Car registration no :"
        Me.lblVisitorCarRegistrationNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVisitorCitizenshipIsMandatory
        '
        Me.chkVisitorCitizenshipIsMandatory.AutoSize = True
        Me.chkVisitorCitizenshipIsMandatory.Enabled = False
        Me.chkVisitorCitizenshipIsMandatory.Location = New System.Drawing.Point(202, 230)
        Me.chkVisitorCitizenshipIsMandatory.Name = "chkVisitorCitizenshipIsMandatory"
        Me.chkVisitorCitizenshipIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCitizenshipIsMandatory.TabIndex = 42
        Me.chkVisitorCitizenshipIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorCitizenship
        '
        Me.chkVisitorCitizenship.AutoSize = True
        Me.chkVisitorCitizenship.Location = New System.Drawing.Point(142, 230)
        Me.chkVisitorCitizenship.Name = "chkVisitorCitizenship"
        Me.chkVisitorCitizenship.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCitizenship.TabIndex = 41
        Me.chkVisitorCitizenship.UseVisualStyleBackColor = True
        '
        'lblVisitorCitizenship
        '
        Me.lblVisitorCitizenship.Location = New System.Drawing.Point(23, 229)
        Me.lblVisitorCitizenship.Name = "lblVisitorCitizenship"
        Me.lblVisitorCitizenship.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorCitizenship.TabIndex = 47
        Me.lblVisitorCitizenship.Text = "Citizenship :"
        Me.lblVisitorCitizenship.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVisitorIDNumberIsMandatory
        '
        Me.chkVisitorIDNumberIsMandatory.AutoSize = True
        Me.chkVisitorIDNumberIsMandatory.Enabled = False
        Me.chkVisitorIDNumberIsMandatory.Location = New System.Drawing.Point(202, 84)
        Me.chkVisitorIDNumberIsMandatory.Name = "chkVisitorIDNumberIsMandatory"
        Me.chkVisitorIDNumberIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorIDNumberIsMandatory.TabIndex = 46
        Me.chkVisitorIDNumberIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorIDNumber
        '
        Me.chkVisitorIDNumber.AutoSize = True
        Me.chkVisitorIDNumber.Location = New System.Drawing.Point(142, 84)
        Me.chkVisitorIDNumber.Name = "chkVisitorIDNumber"
        Me.chkVisitorIDNumber.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorIDNumber.TabIndex = 45
        Me.chkVisitorIDNumber.UseVisualStyleBackColor = True
        '
        'lblVisitorIDNumber
        '
        Me.lblVisitorIDNumber.Location = New System.Drawing.Point(23, 85)
        Me.lblVisitorIDNumber.Name = "lblVisitorIDNumber"
        Me.lblVisitorIDNumber.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorIDNumber.TabIndex = 44
        Me.lblVisitorIDNumber.Text = "ID Number :"
        Me.lblVisitorIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVisitorLocationIsMandatory
        '
        Me.chkVisitorLocationIsMandatory.AutoSize = True
        Me.chkVisitorLocationIsMandatory.Enabled = False
        Me.chkVisitorLocationIsMandatory.Location = New System.Drawing.Point(202, 208)
        Me.chkVisitorLocationIsMandatory.Name = "chkVisitorLocationIsMandatory"
        Me.chkVisitorLocationIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorLocationIsMandatory.TabIndex = 40
        Me.chkVisitorLocationIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorLocation
        '
        Me.chkVisitorLocation.AutoSize = True
        Me.chkVisitorLocation.Location = New System.Drawing.Point(142, 208)
        Me.chkVisitorLocation.Name = "chkVisitorLocation"
        Me.chkVisitorLocation.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorLocation.TabIndex = 39
        Me.chkVisitorLocation.UseVisualStyleBackColor = True
        '
        'chkVisitorDepartmentIsMandatory
        '
        Me.chkVisitorDepartmentIsMandatory.AutoSize = True
        Me.chkVisitorDepartmentIsMandatory.Enabled = False
        Me.chkVisitorDepartmentIsMandatory.Location = New System.Drawing.Point(202, 187)
        Me.chkVisitorDepartmentIsMandatory.Name = "chkVisitorDepartmentIsMandatory"
        Me.chkVisitorDepartmentIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDepartmentIsMandatory.TabIndex = 38
        Me.chkVisitorDepartmentIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorDepartment
        '
        Me.chkVisitorDepartment.AutoSize = True
        Me.chkVisitorDepartment.Location = New System.Drawing.Point(142, 187)
        Me.chkVisitorDepartment.Name = "chkVisitorDepartment"
        Me.chkVisitorDepartment.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDepartment.TabIndex = 37
        Me.chkVisitorDepartment.UseVisualStyleBackColor = True
        '
        'chkVisitorDescriptionIsMandatory
        '
        Me.chkVisitorDescriptionIsMandatory.AutoSize = True
        Me.chkVisitorDescriptionIsMandatory.Enabled = False
        Me.chkVisitorDescriptionIsMandatory.Location = New System.Drawing.Point(202, 165)
        Me.chkVisitorDescriptionIsMandatory.Name = "chkVisitorDescriptionIsMandatory"
        Me.chkVisitorDescriptionIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDescriptionIsMandatory.TabIndex = 36
        Me.chkVisitorDescriptionIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorDescription
        '
        Me.chkVisitorDescription.AutoSize = True
        Me.chkVisitorDescription.Location = New System.Drawing.Point(142, 165)
        Me.chkVisitorDescription.Name = "chkVisitorDescription"
        Me.chkVisitorDescription.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorDescription.TabIndex = 35
        Me.chkVisitorDescription.UseVisualStyleBackColor = True
        '
        'chkVisitorEmailIsMandatory
        '
        Me.chkVisitorEmailIsMandatory.AutoSize = True
        Me.chkVisitorEmailIsMandatory.Enabled = False
        Me.chkVisitorEmailIsMandatory.Location = New System.Drawing.Point(202, 145)
        Me.chkVisitorEmailIsMandatory.Name = "chkVisitorEmailIsMandatory"
        Me.chkVisitorEmailIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorEmailIsMandatory.TabIndex = 34
        Me.chkVisitorEmailIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorEmail
        '
        Me.chkVisitorEmail.AutoSize = True
        Me.chkVisitorEmail.Location = New System.Drawing.Point(142, 145)
        Me.chkVisitorEmail.Name = "chkVisitorEmail"
        Me.chkVisitorEmail.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorEmail.TabIndex = 33
        Me.chkVisitorEmail.UseVisualStyleBackColor = True
        '
        'chkVisitorCellPhoneIsMandatory
        '
        Me.chkVisitorCellPhoneIsMandatory.AutoSize = True
        Me.chkVisitorCellPhoneIsMandatory.Enabled = False
        Me.chkVisitorCellPhoneIsMandatory.Location = New System.Drawing.Point(202, 125)
        Me.chkVisitorCellPhoneIsMandatory.Name = "chkVisitorCellPhoneIsMandatory"
        Me.chkVisitorCellPhoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCellPhoneIsMandatory.TabIndex = 32
        Me.chkVisitorCellPhoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorCellPhone
        '
        Me.chkVisitorCellPhone.AutoSize = True
        Me.chkVisitorCellPhone.Location = New System.Drawing.Point(142, 125)
        Me.chkVisitorCellPhone.Name = "chkVisitorCellPhone"
        Me.chkVisitorCellPhone.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorCellPhone.TabIndex = 31
        Me.chkVisitorCellPhone.UseVisualStyleBackColor = True
        '
        'chkVisitorTelephoneIsMandatory
        '
        Me.chkVisitorTelephoneIsMandatory.AutoSize = True
        Me.chkVisitorTelephoneIsMandatory.Enabled = False
        Me.chkVisitorTelephoneIsMandatory.Location = New System.Drawing.Point(202, 105)
        Me.chkVisitorTelephoneIsMandatory.Name = "chkVisitorTelephoneIsMandatory"
        Me.chkVisitorTelephoneIsMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorTelephoneIsMandatory.TabIndex = 30
        Me.chkVisitorTelephoneIsMandatory.UseVisualStyleBackColor = True
        '
        'chkVisitorTelephone
        '
        Me.chkVisitorTelephone.AutoSize = True
        Me.chkVisitorTelephone.Location = New System.Drawing.Point(142, 105)
        Me.chkVisitorTelephone.Name = "chkVisitorTelephone"
        Me.chkVisitorTelephone.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorTelephone.TabIndex = 29
        Me.chkVisitorTelephone.UseVisualStyleBackColor = True
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMandatory.Location = New System.Drawing.Point(177, 65)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(66, 13)
        Me.lblMandatory.TabIndex = 28
        Me.lblMandatory.Text = "Mandatory"
        '
        'lblControl
        '
        Me.lblControl.AutoSize = True
        Me.lblControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblControl.Location = New System.Drawing.Point(91, 65)
        Me.lblControl.Name = "lblControl"
        Me.lblControl.Size = New System.Drawing.Size(47, 13)
        Me.lblControl.TabIndex = 27
        Me.lblControl.Text = "Control"
        '
        'lblVisitorLocation
        '
        Me.lblVisitorLocation.Location = New System.Drawing.Point(23, 207)
        Me.lblVisitorLocation.Name = "lblVisitorLocation"
        Me.lblVisitorLocation.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorLocation.TabIndex = 26
        Me.lblVisitorLocation.Text = "Location :"
        Me.lblVisitorLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorDepartment
        '
        Me.lblVisitorDepartment.Location = New System.Drawing.Point(23, 186)
        Me.lblVisitorDepartment.Name = "lblVisitorDepartment"
        Me.lblVisitorDepartment.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorDepartment.TabIndex = 25
        Me.lblVisitorDepartment.Text = "Department :"
        Me.lblVisitorDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorDescription
        '
        Me.lblVisitorDescription.Location = New System.Drawing.Point(23, 164)
        Me.lblVisitorDescription.Name = "lblVisitorDescription"
        Me.lblVisitorDescription.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorDescription.TabIndex = 24
        Me.lblVisitorDescription.Text = "Description :"
        Me.lblVisitorDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorEmail
        '
        Me.lblVisitorEmail.Location = New System.Drawing.Point(23, 144)
        Me.lblVisitorEmail.Name = "lblVisitorEmail"
        Me.lblVisitorEmail.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorEmail.TabIndex = 23
        Me.lblVisitorEmail.Text = "Email :"
        Me.lblVisitorEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorCellPhone
        '
        Me.lblVisitorCellPhone.Location = New System.Drawing.Point(23, 124)
        Me.lblVisitorCellPhone.Name = "lblVisitorCellPhone"
        Me.lblVisitorCellPhone.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorCellPhone.TabIndex = 22
        Me.lblVisitorCellPhone.Text = "Cell Phone :"
        Me.lblVisitorCellPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorTelephone
        '
        Me.lblVisitorTelephone.Location = New System.Drawing.Point(23, 104)
        Me.lblVisitorTelephone.Name = "lblVisitorTelephone"
        Me.lblVisitorTelephone.Size = New System.Drawing.Size(117, 13)
        Me.lblVisitorTelephone.TabIndex = 21
        Me.lblVisitorTelephone.Text = "Telephone :"
        Me.lblVisitorTelephone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKioskSettingDescription
        '
        Me.lblKioskSettingDescription.Location = New System.Drawing.Point(9, 22)
        Me.lblKioskSettingDescription.Name = "lblKioskSettingDescription"
        Me.lblKioskSettingDescription.Size = New System.Drawing.Size(302, 30)
        Me.lblKioskSettingDescription.TabIndex = 20
        Me.lblKioskSettingDescription.Text = "Mark below what fields that should be visible in kiosk screen."
        '
        'lblKioskSetting
        '
        Me.lblKioskSetting.AutoSize = True
        Me.lblKioskSetting.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblKioskSetting.Location = New System.Drawing.Point(6, 0)
        Me.lblKioskSetting.Name = "lblKioskSetting"
        Me.lblKioskSetting.Size = New System.Drawing.Size(129, 13)
        Me.lblKioskSetting.TabIndex = 19
        Me.lblKioskSetting.Text = "Kiosk screen field settings"
        '
        'AddVisitorExtraFieldsUI
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(333, 352)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddVisitorExtraFieldsUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add visitor extra fields to kiosk"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVisitorLocationIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorLocation As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDepartmentIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDescriptionIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDescription As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorEmailIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCellPhoneIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCellPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorTelephoneIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorTelephone As System.Windows.Forms.CheckBox
    Friend WithEvents lblMandatory As System.Windows.Forms.Label
    Friend WithEvents lblControl As System.Windows.Forms.Label
    Friend WithEvents lblVisitorLocation As System.Windows.Forms.Label
    Friend WithEvents lblVisitorDepartment As System.Windows.Forms.Label
    Friend WithEvents lblVisitorDescription As System.Windows.Forms.Label
    Friend WithEvents lblVisitorEmail As System.Windows.Forms.Label
    Friend WithEvents lblVisitorCellPhone As System.Windows.Forms.Label
    Friend WithEvents lblVisitorTelephone As System.Windows.Forms.Label
    Friend WithEvents lblKioskSettingDescription As System.Windows.Forms.Label
    Friend WithEvents lblKioskSetting As System.Windows.Forms.Label
    Friend WithEvents chkVisitorIDNumberIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorIDNumber As System.Windows.Forms.CheckBox
    Friend WithEvents lblVisitorIDNumber As System.Windows.Forms.Label
    Friend WithEvents chkVisitorCitizenshipIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCitizenship As System.Windows.Forms.CheckBox
    Friend WithEvents lblVisitorCitizenship As System.Windows.Forms.Label
    Friend WithEvents chkVisitorCarRegistrationNoIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCarRegistrationNo As System.Windows.Forms.CheckBox
    Friend WithEvents lblVisitorCarRegistrationNo As System.Windows.Forms.Label
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents btnAddUDFFieldFormat As System.Windows.Forms.Button
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents lblInputMask As System.Windows.Forms.Label
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMask As System.Windows.Forms.TextBox
    Friend WithEvents ChkVisitorCompany As System.Windows.Forms.CheckBox
    Friend WithEvents lblVisitorCompany As System.Windows.Forms.Label
    Friend WithEvents ChkVisitorCompanyIsMandatory As System.Windows.Forms.CheckBox
End Class
