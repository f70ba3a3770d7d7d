''' <summary>
''' Paints a photo scaled by GraphicUtils.DrawPhotoImage to fill the whole client area. When
''' ShowPhotoUnavailable is set, it draws PhotoUnavailableImage instead, with PhotoUnavailableText
''' centered in gray near the bottom. The style flags make the control paint itself and repaint on
''' every resize. Changing ShowPhotoUnavailable or BackgroundImage invalidates the control, while
''' the placeholder image and text setters do not, so their changes wait for the next repaint.
''' </summary>
Public Class PhotoBox
  Inherits Control

#Region " Declarations "

  Private _noPhotoImage As Image = Nothing
  Private _noPhotoText As String = String.Empty
  Private _showUnavailable As Boolean

#End Region

#Region " Constructors "

  Public Sub New()
    MyBase.New()
    Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
  End Sub

#End Region

#Region " Properties "

  Public Property PhotoUnavailableImage() As Image
    Get
      Return _noPhotoImage
    End Get
    Set(ByVal value As Image)
      _noPhotoImage = value
    End Set
  End Property

  Public Property PhotoUnavailableText() As String
    Get
      Return _noPhotoText
    End Get
    Set(ByVal value As String)
      _noPhotoText = value
    End Set
  End Property

  Public Property ShowPhotoUnavailable() As Boolean
    Get
      Return _showUnavailable
    End Get
    Set(ByVal value As Boolean)
      ' The control only repaints when the value actually changes.
      If _showUnavailable <> value Then
        _showUnavailable = value
        Invalidate()
      End If
    End Set
  End Property

#End Region

#Region " Performance Members "

  Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    MyBase.OnPaint(e)
    If _showUnavailable Then
      GraphicUtils.DrawPhotoImage(_noPhotoImage, New Rectangle(0, 0, Width, Height), Color.Gray, False, e.Graphics)
      Using format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        ' The caption band is 16 pixels high, inset 4 pixels on each side and ending 8 pixels
        ' above the bottom edge; for a 100x120 control it is (4, 96, 92, 16).
        Dim textRect As New Rectangle(4, Me.Height - 24, Me.Width - 8, 16)
        e.Graphics.DrawString(_noPhotoText, Font, Brushes.Gray, textRect, format)
      End Using
    Else
      GraphicUtils.DrawPhotoImage(BackgroundImage, New Rectangle(0, 0, Width, Height), Color.Gray, True, e.Graphics)
    End If
  End Sub

  Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    MyBase.OnPaintBackground(e)
    ' The whole surface is cleared to BackColor before OnPaint draws the photo.
    e.Graphics.Clear(BackColor)
  End Sub

  Protected Overrides Sub OnBackgroundImageChanged(ByVal e As System.EventArgs)
    MyBase.OnBackgroundImageChanged(e)
    Me.Invalidate()
  End Sub

#End Region

End Class
