<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GDPRInfoControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GDPRInfoControl))
        Me.txtHtmlEditor = New SolveZo.Manager.App.HTMLEditor()
        Me.SuspendLayout()
        '
        'txtHtmlEditor
        '
        Me.txtHtmlEditor.BodyBackgroundColor = System.Drawing.Color.White
        Me.txtHtmlEditor.BodyHtml = Nothing
        Me.txtHtmlEditor.BodyText = Nothing
        Me.txtHtmlEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHtmlEditor.DocumentText = resources.GetString("txtHtmlEditor.DocumentText")
        Me.txtHtmlEditor.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtHtmlEditor.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtHtmlEditor.FontSize = SolveZo.Manager.App.HTMLEditor.FontSizes.Three
        Me.txtHtmlEditor.Html = Nothing
        Me.txtHtmlEditor.Location = New System.Drawing.Point(0, 0)
        Me.txtHtmlEditor.Name = "txtHtmlEditor"
        Me.txtHtmlEditor.Size = New System.Drawing.Size(759, 202)
        Me.txtHtmlEditor.TabIndex = 0
        '
        'GDPRInfoControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtHtmlEditor)
        Me.Name = "GDPRInfoControl"
        Me.Size = New System.Drawing.Size(759, 202)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtHtmlEditor As SolveZo.Manager.App.HTMLEditor
End Class
