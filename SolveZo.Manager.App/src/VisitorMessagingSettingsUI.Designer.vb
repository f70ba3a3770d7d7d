<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitorMessagingSettingsUI
    Inherits GlobalSettingsPageBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisitorMessagingSettingsUI))
        Me.hdrTop = New SolveZo.Manager.App.PageHeader()
        Me.lblExplainingText = New System.Windows.Forms.Label()
        Me.lblSendPrebookMessageSufix = New System.Windows.Forms.Label()
        Me.numSendPrebookMessageDays = New System.Windows.Forms.NumericUpDown()
        Me.lblSendPrebookMessagePrefix = New System.Windows.Forms.Label()
        Me.rbIsSendPrebookMessage = New System.Windows.Forms.RadioButton()
        Me.rbMailCalendarBooking = New System.Windows.Forms.RadioButton()
        Me.pnlLocationTab = New System.Windows.Forms.Panel()
        Me.lblSendPrebookMessageSufixEnd = New System.Windows.Forms.Label()
        Me.numSendPrebookMessageHours = New System.Windows.Forms.NumericUpDown()
        Me.PanelContainer.SuspendLayout()
        CType(Me.numSendPrebookMessageDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSendPrebookMessageHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        '
        'btnSaveNClose
        '
        '
        'btnCancel
        '
        '
        'PanelContainer
        '
        Me.PanelContainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelContainer.Location = New System.Drawing.Point(542, 739)
        '
        'hdrTop
        '
        Me.hdrTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.hdrTop.InfoColor = System.Drawing.SystemColors.ControlText
        Me.hdrTop.InfoHeaderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.InfoHeaderText = "Message to visitor"
        Me.hdrTop.InfoImage = My.Resources.Resources.w8_visitor_message_edit
        Me.hdrTop.InfoImageBackColor = System.Drawing.SystemColors.Control
        Me.hdrTop.InfoImageSizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.hdrTop.InfoText = "Change settings for messaging"
        Me.hdrTop.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.hdrTop.Location = New System.Drawing.Point(0, 0)
        Me.hdrTop.Name = "hdrTop"
        Me.hdrTop.Size = New System.Drawing.Size(920, 65)
        Me.hdrTop.TabIndex = 10
        Me.hdrTop.TabStop = False
        '
        'lblExplainingText
        '
        Me.lblExplainingText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExplainingText.Location = New System.Drawing.Point(19, 68)
        Me.lblExplainingText.Name = "lblExplainingText"
        Me.lblExplainingText.Size = New System.Drawing.Size(796, 40)
        Me.lblExplainingText.TabIndex = 42
        Me.lblExplainingText.Text = resources.GetString("lblExplainingText.Text")
        '
        'lblSendPrebookMessageSufix
        '
        Me.lblSendPrebookMessageSufix.AutoSize = True
        Me.lblSendPrebookMessageSufix.Location = New System.Drawing.Point(120, 134)
        Me.lblSendPrebookMessageSufix.Name = "lblSendPrebookMessageSufix"
        Me.lblSendPrebookMessageSufix.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSendPrebookMessageSufix.Size = New System.Drawing.Size(56, 13)
        Me.lblSendPrebookMessageSufix.TabIndex = 59
        Me.lblSendPrebookMessageSufix.Text = "day(s) and"
        Me.lblSendPrebookMessageSufix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numSendPrebookMessageDays
        '
        Me.numSendPrebookMessageDays.Enabled = False
        Me.numSendPrebookMessageDays.Location = New System.Drawing.Point(72, 130)
        Me.numSendPrebookMessageDays.Name = "numSendPrebookMessageDays"
        Me.numSendPrebookMessageDays.Size = New System.Drawing.Size(42, 20)
        Me.numSendPrebookMessageDays.TabIndex = 58
        Me.numSendPrebookMessageDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numSendPrebookMessageDays.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblSendPrebookMessagePrefix
        '
        Me.lblSendPrebookMessagePrefix.AutoSize = True
        Me.lblSendPrebookMessagePrefix.Location = New System.Drawing.Point(38, 134)
        Me.lblSendPrebookMessagePrefix.Name = "lblSendPrebookMessagePrefix"
        Me.lblSendPrebookMessagePrefix.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSendPrebookMessagePrefix.Size = New System.Drawing.Size(32, 13)
        Me.lblSendPrebookMessagePrefix.TabIndex = 57
        Me.lblSendPrebookMessagePrefix.Text = "Send"
        Me.lblSendPrebookMessagePrefix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbIsSendPrebookMessage
        '
        Me.rbIsSendPrebookMessage.AutoCheck = False
        Me.rbIsSendPrebookMessage.AutoSize = True
        Me.rbIsSendPrebookMessage.Location = New System.Drawing.Point(21, 111)
        Me.rbIsSendPrebookMessage.Name = "rbIsSendPrebookMessage"
        Me.rbIsSendPrebookMessage.Size = New System.Drawing.Size(316, 17)
        Me.rbIsSendPrebookMessage.TabIndex = 56
        Me.rbIsSendPrebookMessage.Text = "Send invitation message to prebooked visitors (if mail address)"
        Me.rbIsSendPrebookMessage.UseVisualStyleBackColor = True
        '
        'rbMailCalendarBooking
        '
        Me.rbMailCalendarBooking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbMailCalendarBooking.AutoCheck = False
        Me.rbMailCalendarBooking.Location = New System.Drawing.Point(38, 151)
        Me.rbMailCalendarBooking.Name = "rbMailCalendarBooking"
        Me.rbMailCalendarBooking.Size = New System.Drawing.Size(844, 32)
        Me.rbMailCalendarBooking.TabIndex = 60
        Me.rbMailCalendarBooking.Text = "Mail as calendar booking. If Date/Time is included in mail, this setting make a c" & _
            "alender booking in visitor Calendar (Outlook, Chrome or Domino)"
        Me.rbMailCalendarBooking.UseVisualStyleBackColor = True
        '
        'pnlLocationTab
        '
        Me.pnlLocationTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLocationTab.Location = New System.Drawing.Point(40, 179)
        Me.pnlLocationTab.Name = "pnlLocationTab"
        Me.pnlLocationTab.Size = New System.Drawing.Size(842, 554)
        Me.pnlLocationTab.TabIndex = 61
        '
        'lblSendPrebookMessageSufixEnd
        '
        Me.lblSendPrebookMessageSufixEnd.AutoSize = True
        Me.lblSendPrebookMessageSufixEnd.Location = New System.Drawing.Point(230, 134)
        Me.lblSendPrebookMessageSufixEnd.Name = "lblSendPrebookMessageSufixEnd"
        Me.lblSendPrebookMessageSufixEnd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSendPrebookMessageSufixEnd.Size = New System.Drawing.Size(169, 13)
        Me.lblSendPrebookMessageSufixEnd.TabIndex = 62
        Me.lblSendPrebookMessageSufixEnd.Text = "hour(s) before prebooked datetime"
        Me.lblSendPrebookMessageSufixEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numSendPrebookMessageHours
        '
        Me.numSendPrebookMessageHours.Location = New System.Drawing.Point(182, 130)
        Me.numSendPrebookMessageHours.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numSendPrebookMessageHours.Name = "numSendPrebookMessageHours"
        Me.numSendPrebookMessageHours.Size = New System.Drawing.Size(42, 20)
        Me.numSendPrebookMessageHours.TabIndex = 63
        Me.numSendPrebookMessageHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VisitorMessagingSettingsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScroll = False
        Me.Controls.Add(Me.numSendPrebookMessageHours)
        Me.Controls.Add(Me.lblSendPrebookMessageSufixEnd)
        Me.Controls.Add(Me.pnlLocationTab)
        Me.Controls.Add(Me.rbMailCalendarBooking)
        Me.Controls.Add(Me.lblSendPrebookMessageSufix)
        Me.Controls.Add(Me.numSendPrebookMessageDays)
        Me.Controls.Add(Me.lblSendPrebookMessagePrefix)
        Me.Controls.Add(Me.rbIsSendPrebookMessage)
        Me.Controls.Add(Me.lblExplainingText)
        Me.Controls.Add(Me.hdrTop)
        Me.Name = "VisitorMessagingSettingsUI"
        Me.Size = New System.Drawing.Size(920, 779)
        Me.Controls.SetChildIndex(Me.hdrTop, 0)
        Me.Controls.SetChildIndex(Me.lblExplainingText, 0)
        Me.Controls.SetChildIndex(Me.rbIsSendPrebookMessage, 0)
        Me.Controls.SetChildIndex(Me.lblSendPrebookMessagePrefix, 0)
        Me.Controls.SetChildIndex(Me.numSendPrebookMessageDays, 0)
        Me.Controls.SetChildIndex(Me.lblSendPrebookMessageSufix, 0)
        Me.Controls.SetChildIndex(Me.rbMailCalendarBooking, 0)
        Me.Controls.SetChildIndex(Me.PanelContainer, 0)
        Me.Controls.SetChildIndex(Me.pnlLocationTab, 0)
        Me.Controls.SetChildIndex(Me.lblSendPrebookMessageSufixEnd, 0)
        Me.Controls.SetChildIndex(Me.numSendPrebookMessageHours, 0)
        Me.PanelContainer.ResumeLayout(False)
        CType(Me.numSendPrebookMessageDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSendPrebookMessageHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents hdrTop As PageHeader
    Friend WithEvents lblExplainingText As System.Windows.Forms.Label
    Friend WithEvents lblSendPrebookMessageSufix As System.Windows.Forms.Label
    Friend WithEvents numSendPrebookMessageDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSendPrebookMessagePrefix As System.Windows.Forms.Label
    Friend WithEvents rbIsSendPrebookMessage As System.Windows.Forms.RadioButton
    Friend WithEvents rbMailCalendarBooking As System.Windows.Forms.RadioButton
    Friend WithEvents pnlLocationTab As System.Windows.Forms.Panel
    Friend WithEvents lblSendPrebookMessageSufixEnd As System.Windows.Forms.Label
    Friend WithEvents numSendPrebookMessageHours As System.Windows.Forms.NumericUpDown
End Class
