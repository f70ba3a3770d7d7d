<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditLDAPUI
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
        Me.pnlOptions = New Alnovik.ApplicationFramework.VisualPanel
        Me.gbScope = New System.Windows.Forms.GroupBox
        Me.radSubTree = New System.Windows.Forms.RadioButton
        Me.radOneLevel = New System.Windows.Forms.RadioButton
        Me.radBase = New System.Windows.Forms.RadioButton
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblLine = New System.Windows.Forms.Label
        Me.lblHeaderNote = New System.Windows.Forms.Label
        Me.lblInfoText = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.txtFilter = New System.Windows.Forms.TextBox
        Me.txtDomainName = New System.Windows.Forms.TextBox
        Me.lblLDAPSyntax = New System.Windows.Forms.Label
        Me.txtADName = New System.Windows.Forms.TextBox
        Me.lblADName = New System.Windows.Forms.Label
        Me.lblDomainName = New System.Windows.Forms.Label
        Me.lblFilter = New System.Windows.Forms.Label
        Me.txtLDAPSyntax = New System.Windows.Forms.TextBox
        Me.lblFilterExample = New System.Windows.Forms.Label
        Me.pnlOptions.SuspendLayout()
        Me.gbScope.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOptions.Controls.Add(Me.gbScope)
        Me.pnlOptions.Controls.Add(Me.btnOk)
        Me.pnlOptions.Controls.Add(Me.btnCancel)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.DrawBorder = False
        Me.pnlOptions.GradientColor = System.Drawing.Color.Empty
        Me.pnlOptions.Location = New System.Drawing.Point(0, 281)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.PanelType = Alnovik.ApplicationFramework.VisualPanel.PanelTypeEnum.FormBasePanel
        Me.pnlOptions.Size = New System.Drawing.Size(494, 54)
        Me.pnlOptions.TabIndex = 8
        '
        'gbScope
        '
        Me.gbScope.Controls.Add(Me.radSubTree)
        Me.gbScope.Controls.Add(Me.radOneLevel)
        Me.gbScope.Controls.Add(Me.radBase)
        Me.gbScope.Location = New System.Drawing.Point(11, 1)
        Me.gbScope.Name = "gbScope"
        Me.gbScope.Size = New System.Drawing.Size(288, 45)
        Me.gbScope.TabIndex = 5
        Me.gbScope.TabStop = False
        Me.gbScope.Text = "Scope"
        '
        'radSubTree
        '
        Me.radSubTree.AutoSize = True
        Me.radSubTree.Location = New System.Drawing.Point(221, 21)
        Me.radSubTree.Name = "radSubTree"
        Me.radSubTree.Size = New System.Drawing.Size(62, 17)
        Me.radSubTree.TabIndex = 2
        Me.radSubTree.TabStop = True
        Me.radSubTree.Text = "Subtree"
        Me.radSubTree.UseVisualStyleBackColor = True
        '
        'radOneLevel
        '
        Me.radOneLevel.AutoSize = True
        Me.radOneLevel.Location = New System.Drawing.Point(106, 21)
        Me.radOneLevel.Name = "radOneLevel"
        Me.radOneLevel.Size = New System.Drawing.Size(70, 17)
        Me.radOneLevel.TabIndex = 1
        Me.radOneLevel.TabStop = True
        Me.radOneLevel.Text = "&One level"
        Me.radOneLevel.UseVisualStyleBackColor = True
        '
        'radBase
        '
        Me.radBase.AutoSize = True
        Me.radBase.Location = New System.Drawing.Point(6, 21)
        Me.radBase.Name = "radBase"
        Me.radBase.Size = New System.Drawing.Size(49, 17)
        Me.radBase.TabIndex = 0
        Me.radBase.TabStop = True
        Me.radBase.Text = "&Base"
        Me.radBase.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(306, 21)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(85, 23)
        Me.btnOk.TabIndex = 59
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(398, 21)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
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
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(493, 65)
        Me.pnlHeader.TabIndex = 9
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.Color.DarkGray
        Me.lblLine.Location = New System.Drawing.Point(-1, 64)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(496, 2)
        Me.lblLine.TabIndex = 55
        Me.lblLine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHeaderNote
        '
        Me.lblHeaderNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeaderNote.Location = New System.Drawing.Point(215, 6)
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
        Me.picIcon.Image = Global.SolveZo.Manager.App.My.Resources.Resources.info_32
        Me.picIcon.Location = New System.Drawing.Point(3, 3)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.TabIndex = 15
        Me.picIcon.TabStop = False
        '
        'txtFilter
        '
        Me.txtFilter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtFilter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtFilter.Location = New System.Drawing.Point(12, 180)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(470, 20)
        Me.txtFilter.TabIndex = 4
        '
        'txtDomainName
        '
        Me.txtDomainName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDomainName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDomainName.Location = New System.Drawing.Point(312, 88)
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.ReadOnly = True
        Me.txtDomainName.Size = New System.Drawing.Size(170, 20)
        Me.txtDomainName.TabIndex = 2
        '
        'lblLDAPSyntax
        '
        Me.lblLDAPSyntax.AutoSize = True
        Me.lblLDAPSyntax.Location = New System.Drawing.Point(12, 117)
        Me.lblLDAPSyntax.Name = "lblLDAPSyntax"
        Me.lblLDAPSyntax.Size = New System.Drawing.Size(68, 13)
        Me.lblLDAPSyntax.TabIndex = 64
        Me.lblLDAPSyntax.Text = "LDAP syntax"
        '
        'txtADName
        '
        Me.txtADName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtADName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtADName.Location = New System.Drawing.Point(12, 88)
        Me.txtADName.Name = "txtADName"
        Me.txtADName.ReadOnly = True
        Me.txtADName.Size = New System.Drawing.Size(170, 20)
        Me.txtADName.TabIndex = 1
        '
        'lblADName
        '
        Me.lblADName.AutoSize = True
        Me.lblADName.Location = New System.Drawing.Point(12, 72)
        Me.lblADName.Name = "lblADName"
        Me.lblADName.Size = New System.Drawing.Size(35, 13)
        Me.lblADName.TabIndex = 63
        Me.lblADName.Text = "Name"
        '
        'lblDomainName
        '
        Me.lblDomainName.AutoSize = True
        Me.lblDomainName.Location = New System.Drawing.Point(309, 72)
        Me.lblDomainName.Name = "lblDomainName"
        Me.lblDomainName.Size = New System.Drawing.Size(69, 13)
        Me.lblDomainName.TabIndex = 65
        Me.lblDomainName.Text = "Server Name"
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Location = New System.Drawing.Point(12, 164)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(29, 13)
        Me.lblFilter.TabIndex = 66
        Me.lblFilter.Text = "Filter"
        '
        'txtLDAPSyntax
        '
        Me.txtLDAPSyntax.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLDAPSyntax.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLDAPSyntax.Location = New System.Drawing.Point(12, 133)
        Me.txtLDAPSyntax.Name = "txtLDAPSyntax"
        Me.txtLDAPSyntax.Size = New System.Drawing.Size(470, 20)
        Me.txtLDAPSyntax.TabIndex = 3
        '
        'lblFilterExample
        '
        Me.lblFilterExample.AutoSize = True
        Me.lblFilterExample.Location = New System.Drawing.Point(12, 216)
        Me.lblFilterExample.Name = "lblFilterExample"
        Me.lblFilterExample.Size = New System.Drawing.Size(269, 13)
        Me.lblFilterExample.TabIndex = 67
        Me.lblFilterExample.Text = "Example : (&(objectClass=user)(objectCategory=person))"
        Me.lblFilterExample.UseMnemonic = False
        '
        'EditLDAPUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 335)
        Me.Controls.Add(Me.lblFilterExample)
        Me.Controls.Add(Me.txtLDAPSyntax)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.txtDomainName)
        Me.Controls.Add(Me.lblLDAPSyntax)
        Me.Controls.Add(Me.txtADName)
        Me.Controls.Add(Me.lblADName)
        Me.Controls.Add(Me.lblDomainName)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditLDAPUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit domain"
        Me.pnlOptions.ResumeLayout(False)
        Me.gbScope.ResumeLayout(False)
        Me.gbScope.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents lblHeaderNote As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents txtDomainName As System.Windows.Forms.TextBox
    Friend WithEvents lblLDAPSyntax As System.Windows.Forms.Label
    Friend WithEvents txtADName As System.Windows.Forms.TextBox
    Friend WithEvents lblADName As System.Windows.Forms.Label
    Friend WithEvents lblDomainName As System.Windows.Forms.Label
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents txtLDAPSyntax As System.Windows.Forms.TextBox
    Friend WithEvents gbScope As System.Windows.Forms.GroupBox
    Friend WithEvents radSubTree As System.Windows.Forms.RadioButton
    Friend WithEvents radOneLevel As System.Windows.Forms.RadioButton
    Friend WithEvents radBase As System.Windows.Forms.RadioButton
    Friend WithEvents lblFilterExample As System.Windows.Forms.Label
End Class
