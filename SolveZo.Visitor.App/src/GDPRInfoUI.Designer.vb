<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GDPRInfoUI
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
        Me.ShadowPanel1 = New Alnovik.ApplicationFramework.ShadowPanel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.pnlFooter = New Alnovik.ApplicationFramework.ShadowPanel()
        Me.pnlGDPRMailID = New System.Windows.Forms.Panel()
        Me.txtGDPRMailID = New Alnovik.ApplicationFramework.WaterMarkTextbox()
        Me.lblGDPRMailID = New System.Windows.Forms.Label()
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDisagree = New System.Windows.Forms.Button()
        Me.btnAgree = New System.Windows.Forms.Button()
        Me.ShadowPanel1.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlGDPRMailID.SuspendLayout()
        Me.tlpButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShadowPanel1
        '
        Me.ShadowPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.ShadowPanel1.BorderWidth = 12
        Me.ShadowPanel1.Controls.Add(Me.WebBrowser1)
        Me.ShadowPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShadowPanel1.GradientEndColor = System.Drawing.Color.White
        Me.ShadowPanel1.GradientStartColor = System.Drawing.Color.White
        Me.ShadowPanel1.Image = Nothing
        Me.ShadowPanel1.ImageLocation = New System.Drawing.Point(4, 4)
        Me.ShadowPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ShadowPanel1.Name = "ShadowPanel1"
        Me.ShadowPanel1.ShadowOffSet = 0
        Me.ShadowPanel1.Size = New System.Drawing.Size(925, 522)
        Me.ShadowPanel1.TabIndex = 5
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(6, 7)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(912, 509)
        Me.WebBrowser1.TabIndex = 2
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlFooter.Controls.Add(Me.pnlGDPRMailID)
        Me.pnlFooter.Controls.Add(Me.lblGDPRMailID)
        Me.pnlFooter.Controls.Add(Me.tlpButtons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.GradientEndColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlFooter.GradientStartColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlFooter.Image = Nothing
        Me.pnlFooter.ImageLocation = New System.Drawing.Point(4, 4)
        Me.pnlFooter.Location = New System.Drawing.Point(0, 522)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.ShadowOffSet = 0
        Me.pnlFooter.Size = New System.Drawing.Size(925, 40)
        Me.pnlFooter.TabIndex = 4
        '
        'pnlGDPRMailID
        '
        Me.pnlGDPRMailID.BackColor = System.Drawing.Color.White
        Me.pnlGDPRMailID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGDPRMailID.Controls.Add(Me.txtGDPRMailID)
        Me.pnlGDPRMailID.Location = New System.Drawing.Point(175, 10)
        Me.pnlGDPRMailID.Name = "pnlGDPRMailID"
        Me.pnlGDPRMailID.Size = New System.Drawing.Size(144, 20)
        Me.pnlGDPRMailID.TabIndex = 5
        '
        'txtGDPRMailID
        '
        Me.txtGDPRMailID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGDPRMailID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGDPRMailID.ForeColor = System.Drawing.Color.Silver
        Me.txtGDPRMailID.Location = New System.Drawing.Point(3, 1)
        Me.txtGDPRMailID.Name = "txtGDPRMailID"
        Me.txtGDPRMailID.PasswordCharEx = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGDPRMailID.Size = New System.Drawing.Size(267, 14)
        Me.txtGDPRMailID.TabIndex = 0
        Me.txtGDPRMailID.Text = "Sends when close form"
        Me.txtGDPRMailID.WatermarkText = "Sends when close form"
        '
        'lblGDPRMailID
        '
        Me.lblGDPRMailID.AutoSize = True
        Me.lblGDPRMailID.BackColor = System.Drawing.Color.Transparent
        Me.lblGDPRMailID.Location = New System.Drawing.Point(4, 14)
        Me.lblGDPRMailID.Name = "lblGDPRMailID"
        Me.lblGDPRMailID.Size = New System.Drawing.Size(171, 13)
        Me.lblGDPRMailID.TabIndex = 3
        Me.lblGDPRMailID.Text = "Mail Address for GDPR Information"
        '
        'tlpButtons
        '
        Me.tlpButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpButtons.BackColor = System.Drawing.Color.Transparent
        Me.tlpButtons.ColumnCount = 2
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.Controls.Add(Me.btnDisagree, 0, 0)
        Me.tlpButtons.Controls.Add(Me.btnAgree, 1, 0)
        Me.tlpButtons.Location = New System.Drawing.Point(748, 4)
        Me.tlpButtons.Name = "tlpButtons"
        Me.tlpButtons.RowCount = 1
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.Size = New System.Drawing.Size(172, 33)
        Me.tlpButtons.TabIndex = 1
        '
        'btnDisagree
        '
        Me.btnDisagree.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDisagree.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.btnDisagree.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisagree.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisagree.Location = New System.Drawing.Point(3, 4)
        Me.btnDisagree.Name = "btnDisagree"
        Me.btnDisagree.Size = New System.Drawing.Size(80, 25)
        Me.btnDisagree.TabIndex = 0
        Me.btnDisagree.Text = "Disagree"
        Me.btnDisagree.UseVisualStyleBackColor = False
        '
        'btnAgree
        '
        Me.btnAgree.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAgree.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.btnAgree.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAgree.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAgree.Location = New System.Drawing.Point(89, 4)
        Me.btnAgree.Name = "btnAgree"
        Me.btnAgree.Size = New System.Drawing.Size(80, 25)
        Me.btnAgree.TabIndex = 1
        Me.btnAgree.Text = "Agree"
        Me.btnAgree.UseVisualStyleBackColor = False
        '
        'GDPRInfoUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ShadowPanel1)
        Me.Controls.Add(Me.pnlFooter)
        Me.Name = "GDPRInfoUI"
        Me.Size = New System.Drawing.Size(925, 562)
        Me.ShadowPanel1.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlGDPRMailID.ResumeLayout(False)
        Me.pnlGDPRMailID.PerformLayout()
        Me.tlpButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As Alnovik.ApplicationFramework.ShadowPanel
    Friend WithEvents lblGDPRMailID As System.Windows.Forms.Label
    Friend WithEvents tlpButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDisagree As System.Windows.Forms.Button
    Friend WithEvents btnAgree As System.Windows.Forms.Button
    Friend WithEvents ShadowPanel1 As Alnovik.ApplicationFramework.ShadowPanel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents pnlGDPRMailID As System.Windows.Forms.Panel
    Friend WithEvents txtGDPRMailID As Alnovik.ApplicationFramework.WaterMarkTextbox
End Class
