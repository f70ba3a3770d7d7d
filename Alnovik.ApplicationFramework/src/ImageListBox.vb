''' <summary>
''' An owner-drawn list box that draws each item with an optional image on the left and its ToString
''' text beside it. Setting DrawMode to OwnerDrawVariable makes the control call OnMeasureItem for
''' each item, and every row gets the same height, worked out from ImageSize. Items that implement
''' the nested IImageItem supply the image. Other items get text only, but that text is still
''' shifted right by the image width. The ImageSize setter neither invalidates nor re-measures, so a
''' new size only shows in later measuring and drawing.
''' </summary>
Public Class ImageListBox
  Inherits System.Windows.Forms.ListBox

#Region " Declarations "

  Private _imageSize As New System.Drawing.Size(16, 16)

  Private Const MarginImageTop As Integer = 4
  Private Const MarginImageLeft As Integer = 4
  Private Const MarginTextTop As Integer = 4
  Private Const MarginTextLeft As Integer = 6
  Private Const MarginTextSpace As Integer = 2

#End Region

#Region " Constructors "

  Public Sub New()
    MyBase.New()
    MyBase.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
  End Sub

#End Region

#Region " Properties "

  Public Property ImageSize() As System.Drawing.Size
    Get
      Return _imageSize
    End Get
    Set(ByVal value As System.Drawing.Size)
      _imageSize = value
    End Set
  End Property

#End Region

#Region " Members "

  Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
    MyBase.OnMeasureItem(e)
    e.ItemWidth = Width
    ' GetActualItemHeight ignores the index, so with the default 16x16 size every row is 4 + 16 +
    ' 4 = 24 pixels tall.
    e.ItemHeight = Me.GetActualItemHeight(e.Index)
  End Sub

  Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
    MyBase.OnDrawItem(e)
    ' The index is checked against the list because the draw event can arrive with an index
    ' outside the items, such as -1.
    If e.Index >= 0 AndAlso e.Index < Items.Count Then
      Dim itemData As Object = Items(e.Index)
      ' A selected row is drawn with the highlight text brush so that its text stays readable on
      ' the highlight background.
      Dim focused As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
      Dim textBrush As System.Drawing.Brush
      If focused = True Then
        textBrush = System.Drawing.SystemBrushes.HighlightText
      Else
        textBrush = System.Drawing.SystemBrushes.WindowText
      End If
      Dim imageItem As IImageItem
      e.DrawBackground()
      ' Draw the image.
      If TypeOf itemData Is IImageItem Then
        imageItem = CType(itemData, IImageItem)
        If Not imageItem.DisplayImage Is Nothing Then
          ' The image is scaled into an ImageSize rectangle set 4 pixels in from the row's
          ' top-left corner.
          e.Graphics.DrawImage(imageItem.DisplayImage, New System.Drawing.Rectangle(e.Bounds.X + MarginImageLeft, e.Bounds.Y + MarginImageTop, _imageSize.Width, _imageSize.Height))
        End If
      End If
      ' Draw the text.
      Dim topMargin As Integer = MarginImageTop
      ' With a 16-pixel image, the text starts at 6 + 16 = 22 pixels from the row's left edge,
      ' which is 2 pixels past the image's right edge at 4 + 16 = 20.
      Dim leftMargin As Integer = MarginTextLeft + _imageSize.Width
      ' I want to make the drawing location of the text relative to the space taken from
      ' the image. Therefore "leftMargin" includes the image width also.
      e.Graphics.DrawString(itemData.ToString, Font, textBrush, e.Bounds.X + leftMargin, e.Bounds.Y + topMargin)
    End If
  End Sub

  Private ReadOnly Property LineWith() As Integer
    Get
      Return CInt(Width * 0.8)
    End Get
  End Property

  Private Function GetActualItemHeight(ByVal index As Integer) As Integer
    Return MarginImageTop + _imageSize.Height + MarginImageTop
  End Function

#End Region

#Region " IImageItem Interface "

  Public Interface IImageItem

    ''' <summary>
    ''' A Nothing result means no image is drawn for that item.
    ''' </summary>
    Function DisplayImage() As System.Drawing.Image

  End Interface

#End Region

End Class
