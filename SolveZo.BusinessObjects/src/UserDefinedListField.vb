''' <summary>
''' List-type field holding its choices in List. GetDefaultValue returns the first value whose ID
''' equals DefaultValueID, ignoring case, or Nothing when no ID matches.
''' </summary>
Public Class UserDefinedListField
    Inherits UserDefinedField

    Public List As New UserDefinedList
    Public DefaultValueID As String = String.Empty

    Public Sub New()
        MyBase.New()
    End Sub 'New
    Public Sub New(fieldID As String)
        MyBase.New()
        ID = fieldID
    End Sub 'New
    Public Function GetDefaultValue() As UserDefinedListValue
        For Each value In List.Values
            If value.ID.ToLower = DefaultValueID.ToLower Then
                Return value
            End If
        Next
        Return Nothing
    End Function

End Class
