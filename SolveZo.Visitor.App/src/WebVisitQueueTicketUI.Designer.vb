<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebVisitQueueTicketUI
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
        Me.components = New System.ComponentModel.Container()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.btnNavigateBack = New Alnovik.ApplicationFramework.VisualButton()
        Me.tmrClearForm = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.WebBrowser1.Location = New System.Drawing.Point(15, 12)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(1237, 662)
        Me.WebBrowser1.TabIndex = 52
        '
        'btnNavigateBack
        '
        Me.btnNavigateBack.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNavigateBack.AutoSize = True
        Me.btnNavigateBack.BackColor = System.Drawing.Color.Transparent
        Me.btnNavigateBack.ExtraBorderColor = System.Drawing.Color.DodgerBlue
        Me.btnNavigateBack.ExtraBorderSize = 2
        Me.btnNavigateBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavigateBack.Location = New System.Drawing.Point(562, 637)
        Me.btnNavigateBack.Name = "btnNavigateBack"
        Me.btnNavigateBack.ShowExtraColorBorder = False
        Me.btnNavigateBack.Size = New System.Drawing.Size(100, 32)
        Me.btnNavigateBack.TabIndex = 53
        Me.btnNavigateBack.Text = "Back"
        Me.btnNavigateBack.UseVisualStyleBackColor = False
        '
        'tmrClearForm
        '
        Me.tmrClearForm.Interval = 5000
        '
        'WebVisitQueueTicketUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.btnNavigateBack)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Name = "WebVisitQueueTicketUI"
        Me.Size = New System.Drawing.Size(1267, 687)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents btnNavigateBack As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents tmrClearForm As System.Windows.Forms.Timer

End Class
