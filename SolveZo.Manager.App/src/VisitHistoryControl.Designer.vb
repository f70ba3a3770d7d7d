<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisitHistoryControl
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
        Me.lvwHosts = New System.Windows.Forms.ListView
        Me.colCheckInDate = New System.Windows.Forms.ColumnHeader
        Me.colCheckOutDate = New System.Windows.Forms.ColumnHeader
        Me.colUTCLoggedIn = New System.Windows.Forms.ColumnHeader
        Me.colLocation = New System.Windows.Forms.ColumnHeader
        Me.colLoggedInLocation = New System.Windows.Forms.ColumnHeader
        Me.colHost = New System.Windows.Forms.ColumnHeader
        Me.colGDPRState = New System.Windows.Forms.ColumnHeader
        Me.colGDPRDateTime = New System.Windows.Forms.ColumnHeader
        Me.colGDPRDeleteDays = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lvwHosts
        '
        Me.lvwHosts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCheckInDate, Me.colCheckOutDate, Me.colUTCLoggedIn, Me.colLocation, Me.colLoggedInLocation, Me.colHost, Me.colGDPRState, Me.colGDPRDateTime, Me.colGDPRDeleteDays})
        Me.lvwHosts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwHosts.FullRowSelect = True
        Me.lvwHosts.GridLines = True
        Me.lvwHosts.Location = New System.Drawing.Point(0, 0)
        Me.lvwHosts.Name = "lvwHosts"
        Me.lvwHosts.Size = New System.Drawing.Size(875, 348)
        Me.lvwHosts.TabIndex = 8
        Me.lvwHosts.UseCompatibleStateImageBehavior = False
        Me.lvwHosts.View = System.Windows.Forms.View.Details
        '
        'colCheckInDate
        '
        Me.colCheckInDate.Text = "Check In"
        Me.colCheckInDate.Width = 115
        '
        'colCheckOutDate
        '
        Me.colCheckOutDate.Text = "Date Check out"
        Me.colCheckOutDate.Width = 115
        '
        'colUTCLoggedIn
        '
        Me.colUTCLoggedIn.Text = "UTC Logged in"
        Me.colUTCLoggedIn.Width = 90
        '
        'colLocation
        '
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 120
        '
        'colLoggedInLocation
        '
        Me.colLoggedInLocation.Text = "Logged in Location"
        Me.colLoggedInLocation.Width = 120
        '
        'colHost
        '
        Me.colHost.Text = "Host"
        Me.colHost.Width = 120
        '
        'colGDPRState
        '
        Me.colGDPRState.Text = "GDPR State"
        Me.colGDPRState.Width = 75
        '
        'colGDPRDateTime
        '
        Me.colGDPRDateTime.Text = "GDPR Date Time"
        Me.colGDPRDateTime.Width = 100
        '
        'colGDPRDeleteDays
        '
        Me.colGDPRDeleteDays.Text = "Days to deleted"
        Me.colGDPRDeleteDays.Width = 100
        '
        'VisitHistoryControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lvwHosts)
        Me.Name = "VisitHistoryControl"
        Me.Size = New System.Drawing.Size(875, 348)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwHosts As System.Windows.Forms.ListView
    Friend WithEvents colCheckInDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCheckOutDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUTCLoggedIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLoggedInLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHost As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGDPRState As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGDPRDateTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGDPRDeleteDays As System.Windows.Forms.ColumnHeader

End Class
