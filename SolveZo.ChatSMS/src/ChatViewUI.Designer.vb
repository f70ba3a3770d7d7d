<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChatViewUI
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.HostMessagesTabPage = New System.Windows.Forms.TabPage()
        Me.HostMessagesElementHost = New System.Windows.Forms.Integration.ElementHost()
        Me.HostChatView = New TalraTixUI.ChatView()
        Me.VisitorMessagesTabPage = New System.Windows.Forms.TabPage()
        Me.VisitorMessagesElementHost = New System.Windows.Forms.Integration.ElementHost()
        Me.VisitorChatView = New TalraTixUI.ChatView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSMS = New System.Windows.Forms.TextBox()
        Me.btnSendSMS = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.HostMessagesTabPage.SuspendLayout()
        Me.VisitorMessagesTabPage.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.HostMessagesTabPage)
        Me.TabControl1.Controls.Add(Me.VisitorMessagesTabPage)
        Me.TabControl1.ItemSize = New System.Drawing.Size(100, 30)
        Me.TabControl1.Location = New System.Drawing.Point(-1, 1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(387, 397)
        Me.TabControl1.TabIndex = 1
        '
        'HostMessagesTabPage
        '
        Me.HostMessagesTabPage.Controls.Add(Me.HostMessagesElementHost)
        Me.HostMessagesTabPage.Location = New System.Drawing.Point(4, 34)
        Me.HostMessagesTabPage.Name = "HostMessagesTabPage"
        Me.HostMessagesTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.HostMessagesTabPage.Size = New System.Drawing.Size(379, 359)
        Me.HostMessagesTabPage.TabIndex = 0
        Me.HostMessagesTabPage.Text = "Host Messages"
        Me.HostMessagesTabPage.UseVisualStyleBackColor = True
        '
        'HostMessagesElementHost
        '
        Me.HostMessagesElementHost.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HostMessagesElementHost.Location = New System.Drawing.Point(0, 0)
        Me.HostMessagesElementHost.Name = "HostMessagesElementHost"
        Me.HostMessagesElementHost.Size = New System.Drawing.Size(379, 359)
        Me.HostMessagesElementHost.TabIndex = 0
        Me.HostMessagesElementHost.Text = "ElementHost1"
        Me.HostMessagesElementHost.Child = Me.HostChatView
        '
        'VisitorMessagesTabPage
        '
        Me.VisitorMessagesTabPage.Controls.Add(Me.VisitorMessagesElementHost)
        Me.VisitorMessagesTabPage.Location = New System.Drawing.Point(4, 34)
        Me.VisitorMessagesTabPage.Name = "VisitorMessagesTabPage"
        Me.VisitorMessagesTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.VisitorMessagesTabPage.Size = New System.Drawing.Size(379, 359)
        Me.VisitorMessagesTabPage.TabIndex = 1
        Me.VisitorMessagesTabPage.Text = "Visitor Messages"
        Me.VisitorMessagesTabPage.UseVisualStyleBackColor = True
        '
        'VisitorMessagesElementHost
        '
        Me.VisitorMessagesElementHost.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisitorMessagesElementHost.Location = New System.Drawing.Point(0, 0)
        Me.VisitorMessagesElementHost.Name = "VisitorMessagesElementHost"
        Me.VisitorMessagesElementHost.Size = New System.Drawing.Size(379, 359)
        Me.VisitorMessagesElementHost.TabIndex = 0
        Me.VisitorMessagesElementHost.Text = "ElementHost2"
        Me.VisitorMessagesElementHost.Child = Me.VisitorChatView
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtSMS, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSendSMS, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(-1, 393)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(387, 93)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'txtSMS
        '
        Me.txtSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSMS, 2)
        Me.txtSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMS.Location = New System.Drawing.Point(5, 3)
        Me.txtSMS.Margin = New System.Windows.Forms.Padding(5, 3, 7, 3)
        Me.txtSMS.Multiline = True
        Me.txtSMS.Name = "txtSMS"
        Me.TableLayoutPanel1.SetRowSpan(Me.txtSMS, 2)
        Me.txtSMS.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSMS.Size = New System.Drawing.Size(375, 54)
        Me.txtSMS.TabIndex = 0
        '
        'btnSendSMS
        '
        Me.btnSendSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSendSMS.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnSendSMS.Enabled = False
        Me.btnSendSMS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSendSMS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendSMS.ForeColor = System.Drawing.Color.White
        Me.btnSendSMS.Location = New System.Drawing.Point(220, 63)
        Me.btnSendSMS.Name = "btnSendSMS"
        Me.btnSendSMS.Size = New System.Drawing.Size(91, 27)
        Me.btnSendSMS.TabIndex = 1
        Me.btnSendSMS.Text = "Send SMS"
        Me.btnSendSMS.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(317, 63)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'ChatViewUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 486)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ChatViewUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chat View"
        Me.TabControl1.ResumeLayout(False)
        Me.HostMessagesTabPage.ResumeLayout(False)
        Me.VisitorMessagesTabPage.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents HostMessagesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents VisitorMessagesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSMS As System.Windows.Forms.TextBox
    Friend WithEvents btnSendSMS As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HostMessagesElementHost As System.Windows.Forms.Integration.ElementHost
    Friend HostChatView As TalraTixUI.ChatView
    Friend WithEvents VisitorMessagesElementHost As System.Windows.Forms.Integration.ElementHost
    Friend VisitorChatView As TalraTixUI.ChatView
End Class
