''' <summary>
''' A host photo tile with the host's name under it. Touching the tile puts the name in the host
''' field it serves.
''' </summary>
Public Class PictureBoxWithText
    Inherits Panel

    Private ReadOnly _picture As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
    Private ReadOnly _label As New Label With {.Dock = DockStyle.Bottom, .Height = 30, .TextAlign = ContentAlignment.MiddleCenter}

    Public Property HostNameTextBox As TextBox

    Public Sub New()
        Controls.Add(_picture)
        Controls.Add(_label)
        AddHandler _picture.Click, AddressOf Tile_Click
        AddHandler _label.Click, AddressOf Tile_Click
        AddHandler Click, AddressOf Tile_Click
    End Sub

    Public Property HostImage As Image
        Get
            Return _picture.Image
        End Get
        Set(ByVal value As Image)
            _picture.Image = value
        End Set
    End Property

    ''' <summary>
    ''' The host's name; it is also the Tag, by which the form finds the tile of a host.
    ''' </summary>
    Public Property ImageText As String
        Get
            Return _label.Text
        End Get
        Set(ByVal value As String)
            _label.Text = value
            Tag = value
        End Set
    End Property

    Private Sub Tile_Click(ByVal sender As Object, ByVal e As EventArgs)
        If HostNameTextBox Is Nothing Then Return
        HostNameTextBox.Text = ImageText
        HostNameTextBox.Focus()
    End Sub

End Class
