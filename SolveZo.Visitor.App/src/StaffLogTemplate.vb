''' <summary>
''' Shows one staff log row, where each write-only property puts its text straight into its own
''' label and SetForeColor recolours the four labels together.
''' </summary>
Public Class StaffLogTemplate


    ''' <summary>
    ''' The setters keep no field, so each label's text is the only stored copy and none of these
    ''' values can be read back through the properties.
    ''' </summary>
    Public WriteOnly Property HostName() As String
        Set(ByVal value As String)
            lblHostName.Text = value
        End Set
    End Property
    Public WriteOnly Property StartTime() As String
        Set(ByVal value As String)
            lblStartTime.Text = value
        End Set
    End Property
    Public WriteOnly Property EndTime() As String
        Set(ByVal value As String)
            lblEndTime.Text = value
        End Set
    End Property
    Public WriteOnly Property Duration() As String
        Set(ByVal value As String)
            lblDuration.Text = value
        End Set
    End Property

    Public Sub SetForeColor(ByVal foreColor As System.Drawing.Color)
        lblHostName.ForeColor = foreColor
        lblStartTime.ForeColor = foreColor
        lblEndTime.ForeColor = foreColor
        lblDuration.ForeColor = foreColor
    End Sub
End Class
