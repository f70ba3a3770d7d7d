''' <summary>
''' Holds list values in order; Clone returns a new list of per-value shallow copies.
''' </summary>
Public Class UserDefinedList
    Public Values As New List(Of UserDefinedListValue)
    Public Function Clone() As UserDefinedList
        Dim copy As New UserDefinedList
        For Each item In Values
            copy.Values.Add(item.Clone)
        Next
        Return copy
    End Function
End Class
