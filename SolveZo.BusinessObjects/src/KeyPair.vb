''' <summary>
''' Keeps string key/value pairs in two stores. One is the base collection's list of entry objects,
''' which callers index and enumerate. The other is a private Hashtable keyed by the lowercased key,
''' used for lookups. Every method that writes updates both stores, so each key found in one has its
''' entry in the other.
''' </summary>
Public Class SerializableHashtable
    Inherits CollectionBase

    Private _hash As New Hashtable
    Public Sub Add(ByVal entry As SerializableHashtableEntry)
        List.Add(entry)
        _hash.Add(entry.Key.ToLower, entry.Value)
    End Sub

    Public Sub AddEntry(ByVal key As String, ByVal value As String)
        Dim sEntry As New SerializableHashtableEntry
        sEntry.Key = key
        sEntry.Value = value
        Add(sEntry)
    End Sub

    ''' <summary>
    ''' The key is lowercased before both the check and the add, so the stored entry's Key becomes
    ''' lowercase. An existing entry is removed and added again, which moves it to the end of the
    ''' list.
    ''' </summary>
    Public Sub SetValue(ByVal key As String, ByVal value As String)
        key = key.ToLower
        If ContainsKey(key) Then
            Remove(key)
        End If
        AddEntry(key, value)
    End Sub

    Private Sub Remove(ByVal key As String)
        Dim entryToRemove As SerializableHashtableEntry = Nothing
        For Each item As SerializableHashtableEntry In List
            If item.Key.ToLower = key.ToLower Then
                entryToRemove = item
                Exit For
            End If
        Next
        If Not entryToRemove Is Nothing Then
            List.Remove(entryToRemove)
        End If
        _hash.Remove(key)
    End Sub

    Public Function ContainsKey(ByVal key As String) As Boolean
        Return _hash.ContainsKey(key)
    End Function

    ''' <summary>
    ''' Returns defaultVal, an empty string unless given, when the lowercased key is missing or maps
    ''' to Nothing.
    ''' </summary>
    Public Function GetValue(ByVal key As String, Optional ByVal defaultVal As String = "") As String
        Dim value = _hash(key.ToLower)
        If value Is Nothing Then
            Return defaultVal
        Else
            Return value.ToString
        End If
    End Function

    Default Public Overloads Property Item(ByVal index As Integer) As SerializableHashtableEntry
        Get
            Return List(index)
        End Get
        Set(ByVal value As SerializableHashtableEntry)
            _hash.Remove(CType(List(index), SerializableHashtableEntry).Key.ToLower)
            List(index) = value
            _hash(value.Key.ToLower) = value.Value
        End Set
    End Property

End Class

Public Class SerializableHashtableEntry

    Public Key As String = String.Empty
    Public Value As String = String.Empty

End Class
