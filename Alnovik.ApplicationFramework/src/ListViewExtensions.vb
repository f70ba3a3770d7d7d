Imports System.Runtime.CompilerServices

''' <summary>
''' Sorting of list views through a <see cref="ListViewColumnSorter"/>.
''' </summary>
Public Module ListViewExtensions

    ''' <summary>
    ''' Sorts the list on the column in the sorter's current order.
    ''' </summary>
    <Extension()> _
    Public Sub OrderBy(ByVal lvw As ListView, ByVal columnIndex As Integer, ByVal sorter As ListViewColumnSorter)
        sorter.SortColumn = columnIndex
        lvw.ListViewItemSorter = sorter
        lvw.Sort()
    End Sub

    ''' <summary>
    ''' The next order of a column clicked again: None and Descending give Ascending, Ascending
    ''' gives Descending.
    ''' </summary>
    Public Function GetCycleSortOrder(ByVal order As SortOrder) As SortOrder
        If order = SortOrder.Ascending Then Return SortOrder.Descending
        Return SortOrder.Ascending
    End Function

End Module
