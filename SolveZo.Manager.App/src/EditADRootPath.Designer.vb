<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditADRootPath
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtDomainPort = New System.Windows.Forms.TextBox
        Me.lblDomainPort = New System.Windows.Forms.Label
        Me.txtLDAPRootPath = New System.Windows.Forms.TextBox
        Me.lblLdapRootPath = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblLine = New System.Windows.Forms.Label
        Me.lblHeaderNote = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblLdapRootPathExample = New System.Windows.Forms.Label
        Me.lblStandardPortNumber = New System.Windows.Forms.Label
        Me.chkSSLConnect = New System.Windows.Forms.CheckBox
        Me.cmbAuthenticationTypes = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(336, 191)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.None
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
        'txtDomainPort
        '
        Me.txtDomainPort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDomainPort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDomainPort.Location = New System.Drawing.Point(35, 143)
        Me.txtDomainPort.Name = "txtDomainPort"
        Me.txtDomainPort.Size = New System.Drawing.Size(75, 20)
        Me.txtDomainPort.TabIndex = 2
        '
        'lblDomainPort
        '
        Me.lblDomainPort.AutoSize = True
        Me.lblDomainPort.Location = New System.Drawing.Point(31, 127)
        Me.lblDomainPort.Name = "lblDomainPort"
        Me.lblDomainPort.Size = New System.Drawing.Size(29, 13)
        Me.lblDomainPort.TabIndex = 85
        Me.lblDomainPort.Text = "Port:"
        '
        'txtLDAPRootPath
        '
        Me.txtLDAPRootPath.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLDAPRootPath.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLDAPRootPath.Location = New System.Drawing.Point(35, 99)
        Me.txtLDAPRootPath.Name = "txtLDAPRootPath"
        Me.txtLDAPRootPath.Size = New System.Drawing.Size(300, 20)
        Me.txtLDAPRootPath.TabIndex = 1
        '
        'lblLdapRootPath
        '
        Me.lblLdapRootPath.AutoSize = True
        Me.lblLdapRootPath.Location = New System.Drawing.Point(31, 83)
        Me.lblLdapRootPath.Name = "lblLdapRootPath"
        Me.lblLdapRootPath.Size = New System.Drawing.Size(79, 13)
        Me.lblLdapRootPath.TabIndex = 84
        Me.lblLdapRootPath.Text = "Ldap root path:"
        '
        'pnlHeader
        '
        Me.pnlHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHeader.BackColor = System.Drawing.Color.White
        Me.pnlHeader.Controls.Add(Me.lblLine)
        Me.pnlHeader.Controls.Add(Me.lblHeaderNote)
        Me.pnlHeader.Controls.Add(Me.lblInfoText)
        Me.pnlHeader.Controls.Add(Me.picIcon)
        Me.pnlHeader.Location = New System.Drawing.Point(1, 2)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(494, 65)
        Me.pnlHeader.TabIndex = 86
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.Color.DarkGray
        Me.lblLine.Location = New System.Drawing.Point(-1, 64)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(497, 2)
        Me.lblLine.TabIndex = 55
        Me.lblLine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHeaderNote
        '
        Me.lblHeaderNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeaderNote.Location = New System.Drawing.Point(216, 5)
        Me.lblHeaderNote.Name = "lblHeaderNote"
        Me.lblHeaderNote.Size = New System.Drawing.Size(275, 55)
        Me.lblHeaderNote.TabIndex = 17
        Me.lblHeaderNote.Text = "Enter LDAP syntax for the domain like DC= [domainname]. Note if the name is domain" & _
            ".se then the syntax will be DC=domain, DC=se"
        '
        'lblInfoText
        '
        Me.lblInfoText.Location = New System.Drawing.Point(47, 12)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(214, 40)
        Me.lblInfoText.TabIndex = 16
        Me.lblInfoText.Text = "Edit domain settings"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.info_32
        Me.picIcon.Location = New System.Drawing.Point(3, 3)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 15
        Me.picIcon.TabStop = False
        '
        'lblLdapRootPathExample
        '
        Me.lblLdapRootPathExample.AutoSize = True
        Me.lblLdapRootPathExample.Location = New System.Drawing.Point(339, 103)
        Me.lblLdapRootPathExample.Name = "lblLdapRootPathExample"
        Me.lblLdapRootPathExample.Size = New System.Drawing.Size(135, 13)
        Me.lblLdapRootPathExample.TabIndex = 87
        Me.lblLdapRootPathExample.Text = "(ex: DC=yourdns, DC=com)"
        '
        'lblStandardPortNumber
        '
        Me.lblStandardPortNumber.AutoSize = True
        Me.lblStandardPortNumber.Location = New System.Drawing.Point(114, 147)
        Me.lblStandardPortNumber.Name = "lblStandardPortNumber"
        Me.lblStandardPortNumber.Size = New System.Drawing.Size(212, 13)
        Me.lblStandardPortNumber.TabIndex = 88
        Me.lblStandardPortNumber.Text = "(Standard ports for AD LDS is 389 and 636)"
        '
        'chkSSLConnect
        '
        Me.chkSSLConnect.AutoSize = True
        Me.chkSSLConnect.Location = New System.Drawing.Point(340, 145)
        Me.chkSSLConnect.Name = "chkSSLConnect"
        Me.chkSSLConnect.Size = New System.Drawing.Size(89, 17)
        Me.chkSSLConnect.TabIndex = 89
        Me.chkSSLConnect.Text = "SSL Connect"
        Me.chkSSLConnect.UseVisualStyleBackColor = True
        '
        'cmbAuthenticationTypes
        '
        Me.cmbAuthenticationTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthenticationTypes.Enabled = False
        Me.cmbAuthenticationTypes.FormattingEnabled = True
        Me.cmbAuthenticationTypes.Location = New System.Drawing.Point(35, 191)
        Me.cmbAuthenticationTypes.Name = "cmbAuthenticationTypes"
        Me.cmbAuthenticationTypes.Size = New System.Drawing.Size(220, 21)
        Me.cmbAuthenticationTypes.TabIndex = 90
        Me.cmbAuthenticationTypes.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 174)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Authentication Type :"
        Me.Label1.Visible = False
        '
        'EditADRootPath
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(494, 232)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbAuthenticationTypes)
        Me.Controls.Add(Me.chkSSLConnect)
        Me.Controls.Add(Me.lblStandardPortNumber)
        Me.Controls.Add(Me.lblLdapRootPathExample)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.txtDomainPort)
        Me.Controls.Add(Me.lblDomainPort)
        Me.Controls.Add(Me.txtLDAPRootPath)
        Me.Controls.Add(Me.lblLdapRootPath)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditADRootPath"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AD Root Path"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtDomainPort As System.Windows.Forms.TextBox
    Friend WithEvents lblDomainPort As System.Windows.Forms.Label
    Friend WithEvents txtLDAPRootPath As System.Windows.Forms.TextBox
    Friend WithEvents lblLdapRootPath As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents lblHeaderNote As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblLdapRootPathExample As System.Windows.Forms.Label
    Friend WithEvents lblStandardPortNumber As System.Windows.Forms.Label
    Friend WithEvents chkSSLConnect As System.Windows.Forms.CheckBox
    Friend WithEvents cmbAuthenticationTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
