''' <summary>
''' Static-only helper; NewID gives a fresh GUID in hyphenated 36-character form.
''' </summary>
Public Class UniqueID

    Private Sub New()

    End Sub 'New 

    Public Shared Function [NewID]() As String
        Dim generatedGuid As System.Guid = System.Guid.NewGuid
        Return generatedGuid.ToString("d")
    End Function 'NewID

End Class
