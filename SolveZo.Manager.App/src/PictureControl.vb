''' <summary>
''' A picture of the badge template canvas (logo, photo, line): it is moved by dragging and sized
''' by dragging its lower right corner.
''' </summary>
Public Class PictureControl : Inherits AbstractControlFactory

    Private WithEvents picture As PictureBox
    Dim dragInProgress As Boolean
    Dim dropX As Integer
    Dim dropY As Integer

    Public Overrides Function CreateControl() As Control
        Return CreateContol(Nothing)
    End Function

    Public Overrides Function CreateContol(ByRef controlInfo As Object) As Control
        picture = New PictureBox
        picture.Image = TryCast(controlInfo, Image)
        picture.SizeMode = PictureBoxSizeMode.StretchImage
        picture.BorderStyle = BorderStyle.FixedSingle
        Return picture
    End Function

    Public Overrides Property ControlSize As Size
        Get
            Return picture.Size
        End Get
        Set(value As Size)
            picture.Size = value
        End Set
    End Property

    Public Overrides Property ControlLocation As Point
        Get
            Return picture.Location
        End Get
        Set(value As Point)
            picture.Location = value
        End Set
    End Property

    Private Sub picture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picture.Click, picture.MouseHover
        ControlSelected = True
        SelectedControl = picture
    End Sub

    Private Sub picture_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture.MouseDown
        dragInProgress = True
        MouseClicked = True
        dropX = e.X
        dropY = e.Y
    End Sub

    Private Sub picture_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture.MouseUp
        dragInProgress = False
        MouseClicked = False
        If picture.Left < 0 Then picture.Left = 0
        If picture.Top < 0 Then picture.Top = 0
    End Sub

    Private Sub picture_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picture.MouseMove
        Dim corner As Boolean = e.X >= picture.Width - 10 AndAlso e.Y >= picture.Height - 10
        picture.Cursor = If(corner, Cursors.SizeNWSE, Cursors.SizeAll)
        If Not dragInProgress Then Return
        If corner Then
            picture.Size = New Size(e.X, e.Y)
        Else
            picture.Location = New Point(picture.Location.X + (e.X - dropX), picture.Location.Y + (e.Y - dropY))
        End If
        DataDirty = True
    End Sub

End Class
