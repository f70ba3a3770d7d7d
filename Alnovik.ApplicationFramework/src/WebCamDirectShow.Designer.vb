<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebCamDirectShow
    Inherits System.Windows.Forms.UserControl

    ''' <summary> Release everything. </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If _active Then
                Try

                    closeinterfaces()

                Catch ex As Exception
                End Try
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lnkInfo As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lnkInfo = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lnkInfo
        '
        Me.lnkInfo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkInfo.AutoEllipsis = True
        Me.lnkInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lnkInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lnkInfo.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.lnkInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lnkInfo.Location = New System.Drawing.Point(0, 288)
        Me.lnkInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkInfo.Name = "lnkInfo"
        Me.lnkInfo.Size = New System.Drawing.Size(342, 45)
        Me.lnkInfo.TabIndex = 13
        Me.lnkInfo.Text = "Webcam not found"
        Me.lnkInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WebCamDirectShow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lnkInfo)
        Me.Name = "WebCamDirectShow"
        Me.Size = New System.Drawing.Size(342, 333)
        Me.ResumeLayout(False)

    End Sub
End Class
