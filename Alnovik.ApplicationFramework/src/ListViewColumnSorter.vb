''' <summary>
''' Compares ListViewItems by the case-insensitive text of the subitem at SortColumn, with the
''' sign set by Order.
''' </summary>
Public Class ListViewColumnSorter
  Implements IComparer

#Region " Declarations  "

  ' Specifies the column to be sorted
  Private _sortColumn As Integer
  ' Specifies the sort order
  Private _sortOrder As SortOrder
  ' Internal comparator to use.
  Private _objectCompare As CaseInsensitiveComparer
  Private _lvw As ListView

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Constructs a new instance of the ListViewColumnSorter class to be used in sorting
  ''' a ListView control.
  ''' </summary>
  ''' <param name="lvw">A reference to a valid System.Windows.Forms.ListView control.</param>
  Public Sub New(ByVal lvw As ListView)

    ' Create a reference to the incoming ListView...
    _lvw = lvw
    ' Tie into the ListView's column clicking event handler...
    AddHandler lvw.ColumnClick, AddressOf lvw_ColumnClick

    ' Initialize the sort column ordinal...
    _sortColumn = 0
    ' Initialize the sort order to none...
    _sortOrder = SortOrder.None
    ' Initialize the CaseInsensitiveComparer object...
    _objectCompare = New CaseInsensitiveComparer()

  End Sub

  ''' <summary>
  ''' This constructor attaches no ListView and hooks no ColumnClick handler.
  ''' </summary>
  Public Sub New()
    _sortColumn = 0
    _sortOrder = SortOrder.None
    _objectCompare = New CaseInsensitiveComparer
  End Sub


#End Region

#Region " Members "

  ''' <summary>
  ''' Both arguments must be ListViewItems that have a subitem at SortColumn, or the cast or the
  ''' index fails.
  ''' </summary>
  Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

    Dim compareResult As Integer
    Dim listviewX As ListViewItem
    Dim listviewY As ListViewItem

    ' Cast the objects to be compared to ListViewItem objects
    listviewX = CType(x, ListViewItem)
    listviewY = CType(y, ListViewItem)

    ' Compare the two items
    compareResult = _objectCompare.Compare(listviewX.SubItems(_sortColumn).Text, listviewY.SubItems(_sortColumn).Text)

    ' Calculate correct return value based on object comparison
    If _sortOrder = SortOrder.Ascending Then

      Return compareResult

    ElseIf _sortOrder = SortOrder.Descending Then

      Return -compareResult

    Else

      ' With SortOrder.None every pair compares equal, so no order is imposed.
      Return 0

    End If

  End Function

#End Region

#Region " Properties "

  ''' <summary>
  ''' Index into SubItems. Index 0 is the item's own text.
  ''' </summary>
  Public Property SortColumn() As Integer
    Get
      Return _sortColumn
    End Get
    Set(ByVal value As Integer)
      _sortColumn = value
    End Set
  End Property

  Public Property Order() As SortOrder
    Get
      Return _sortOrder
    End Get
    Set(ByVal value As SortOrder)
      _sortOrder = value
    End Set
  End Property

#End Region

#Region " Event Handlers "

  Private Sub lvw_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)

    ' Perform the sort with these column sorter parameters.
    _lvw.ListViewItemSorter = Me
    _lvw.OrderBy(e.Column, Me)

  End Sub

#End Region

#Region " Public Methods "

  ''' <summary>
  ''' The order passed in is not stored as is. Order becomes the result of GetCycleSortOrder
  ''' applied to it.
  ''' </summary>
  Public Sub OrderBy(ByVal columnIndex As Integer, ByVal sortOrder As SortOrder)
    ' Determine what the sort order is going to be.
    Me.Order = GetCycleSortOrder(sortOrder)
    ' Perform the sort with these column sorter parameters.
    _lvw.OrderBy(columnIndex, Me)
  End Sub

  Public Sub RefreshOrder()
    ' Order is replaced by GetCycleSortOrder of its current value before the current column is
    ' sorted again.
    Me.Order = GetCycleSortOrder(Me.Order)
    _lvw.OrderBy(Me.SortColumn, Me)
  End Sub

#End Region

End Class

''' <summary>
''' Sorts on a fixed column and direction, comparing case-insensitively under the current culture.
''' </summary>
Public Class ListViewStringSorter
  Implements System.Collections.IComparer

#Region " Declarations "

  Private _col As Integer
  Private _ascending As Boolean

#End Region

#Region " Constructor "

  Public Sub New(ByVal column As Integer, ByVal ascending As Boolean)
    _col = column
    _ascending = ascending
  End Sub

#End Region

#Region " IComparer Members "

  Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
    Dim text1 As String = CType(x, ListViewItem).SubItems(_col).Text
    Dim text2 As String = CType(y, ListViewItem).SubItems(_col).Text

    If _ascending = True Then
      Return String.Compare(text1, text2, True)
    Else
      ' Swapping the arguments reverses the order without negating the result.
      Return String.Compare(text2, text1, True)
    End If

  End Function

#End Region

End Class
