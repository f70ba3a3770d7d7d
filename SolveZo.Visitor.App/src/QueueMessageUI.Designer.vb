<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueueMessageUI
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
        Me.components = New System.ComponentModel.Container
        Me.tmrCloseForm = New System.Windows.Forms.Timer(Me.components)
        Me.lblFormCloseTime = New System.Windows.Forms.Label
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pbNavigateBack = New System.Windows.Forms.PictureBox
        Me.lblMessage = New SolveZo.Visitor.App.TransparentRichText
        Me.ClosePasswordUI1 = New SolveZo.Visitor.App.ClosePasswordUI
        Me.pnlContainer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrCloseForm
        '
        Me.tmrCloseForm.Interval = 1000
        '
        'lblFormCloseTime
        '
        Me.lblFormCloseTime.BackColor = System.Drawing.Color.Transparent
        Me.lblFormCloseTime.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFormCloseTime.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblFormCloseTime.Location = New System.Drawing.Point(0, 294)
        Me.lblFormCloseTime.Name = "lblFormCloseTime"
        Me.lblFormCloseTime.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblFormCloseTime.Size = New System.Drawing.Size(652, 28)
        Me.lblFormCloseTime.TabIndex = 10
        Me.lblFormCloseTime.Text = "A"
        Me.lblFormCloseTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.lblMessage)
        Me.pnlContainer.Controls.Add(Me.Panel1)
        Me.pnlContainer.Controls.Add(Me.ClosePasswordUI1)
        Me.pnlContainer.Controls.Add(Me.lblFormCloseTime)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(652, 322)
        Me.pnlContainer.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pbNavigateBack)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(652, 50)
        Me.Panel1.TabIndex = 54
        '
        'pbNavigateBack
        '
        Me.pbNavigateBack.BackColor = System.Drawing.Color.Transparent
        Me.pbNavigateBack.Dock = System.Windows.Forms.DockStyle.Right
        Me.pbNavigateBack.Image = My.Resources.Resources.close
        Me.pbNavigateBack.Location = New System.Drawing.Point(595, 0)
        Me.pbNavigateBack.Name = "pbNavigateBack"
        Me.pbNavigateBack.Size = New System.Drawing.Size(57, 50)
        Me.pbNavigateBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbNavigateBack.TabIndex = 52
        Me.pbNavigateBack.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessage.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.Location = New System.Drawing.Point(0, 50)
        Me.lblMessage.Margin = New System.Windows.Forms.Padding(10)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(652, 244)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "message to be disaply"
        '
        'ClosePasswordUI1
        '
        Me.ClosePasswordUI1.BackColor = System.Drawing.SystemColors.Control
        Me.ClosePasswordUI1.Location = New System.Drawing.Point(461, 167)
        Me.ClosePasswordUI1.Name = "ClosePasswordUI1"
        Me.ClosePasswordUI1.PasswordValidated = False
        Me.ClosePasswordUI1.Size = New System.Drawing.Size(8, 8)
        Me.ClosePasswordUI1.TabIndex = 53
        '
        'QueueMessageUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "QueueMessageUI"
        Me.Size = New System.Drawing.Size(652, 322)
        Me.pnlContainer.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.pbNavigateBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrCloseForm As System.Windows.Forms.Timer
    Friend WithEvents lblFormCloseTime As System.Windows.Forms.Label
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pbNavigateBack As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ClosePasswordUI1 As SolveZo.Visitor.App.ClosePasswordUI
    Public WithEvents lblMessage As TransparentRichText

End Class
