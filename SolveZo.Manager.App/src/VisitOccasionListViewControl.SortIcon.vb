Partial Public Class VisitOccasionListViewControl

    ''' <summary>
    ''' Marks the column the list is sorted by with an arrow after its header text.
    ''' </summary>
    Private Sub SetSortIcon(ByVal columnIndex As Integer, ByVal order As SortOrder)
        For Each col As ColumnHeader In Columns
            col.Text = col.Text.TrimEnd(" "c, ChrW(&H25B2), ChrW(&H25BC))
            If col.Index = columnIndex AndAlso order <> SortOrder.None Then
                col.Text &= " " & If(order = SortOrder.Ascending, ChrW(&H25B2), ChrW(&H25BC))
            End If
        Next
    End Sub

End Class
