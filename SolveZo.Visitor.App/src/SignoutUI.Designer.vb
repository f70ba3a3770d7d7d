<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignoutUI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SignoutUI))
        Me.lblVisitorName = New System.Windows.Forms.Label()
        Me.btnNavigateBack = New Alnovik.ApplicationFramework.VisualButton()
        Me.btnSignout = New Alnovik.ApplicationFramework.VisualButton()
        Me.txtVisitorName = New SolveZo.Common.KioskVisitorNameTextBox(Me._localSettings.NumberSignForSearch)
        Me.SuspendLayout()
        '
        'lblVisitorName
        '
        Me.lblVisitorName.AutoSize = True
        Me.lblVisitorName.BackColor = System.Drawing.Color.Transparent
        Me.lblVisitorName.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisitorName.Location = New System.Drawing.Point(4, 10)
        Me.lblVisitorName.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVisitorName.Name = "lblVisitorName"
        Me.lblVisitorName.Size = New System.Drawing.Size(296, 22)
        Me.lblVisitorName.TabIndex = 22
        Me.lblVisitorName.Text = "Name (Enter First and Last Name)"
        '
        'btnNavigateBack
        '
        Me.btnNavigateBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateBack.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavigateBack.Location = New System.Drawing.Point(5, 214)
        Me.btnNavigateBack.Name = "btnNavigateBack"
        Me.btnNavigateBack.Size = New System.Drawing.Size(100, 30)
        Me.btnNavigateBack.TabIndex = 24
        Me.btnNavigateBack.Text = "Back"
        Me.btnNavigateBack.UseVisualStyleBackColor = True
        '
        'btnSignout
        '
        Me.btnSignout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSignout.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSignout.Location = New System.Drawing.Point(355, 214)
        Me.btnSignout.Name = "btnSignout"
        Me.btnSignout.Size = New System.Drawing.Size(100, 30)
        Me.btnSignout.TabIndex = 25
        Me.btnSignout.Text = "Sign out"
        Me.btnSignout.UseVisualStyleBackColor = True
        '
        'txtVisitorName
        '
        Me.txtVisitorName.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorName.Items = CType(resources.GetObject("txtVisitorName.Items"), System.Collections.ArrayList)
        Me.txtVisitorName.Location = New System.Drawing.Point(4, 35)
        Me.txtVisitorName.MaxItemsVisible = 8
        Me.txtVisitorName.MaxLength = 100
        Me.txtVisitorName.Name = "txtVisitorName"
        Me.txtVisitorName.Size = New System.Drawing.Size(451, 29)
        Me.txtVisitorName.TabIndex = 23
        '
        'SignoutUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.btnSignout)
        Me.Controls.Add(Me.btnNavigateBack)
        Me.Controls.Add(Me.txtVisitorName)
        Me.Controls.Add(Me.lblVisitorName)
        Me.Name = "SignoutUI"
        Me.Size = New System.Drawing.Size(705, 250)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtVisitorName As SolveZo.Common.KioskVisitorNameTextBox
    Friend WithEvents lblVisitorName As System.Windows.Forms.Label
    Friend WithEvents btnNavigateBack As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents btnSignout As Alnovik.ApplicationFramework.VisualButton

End Class
