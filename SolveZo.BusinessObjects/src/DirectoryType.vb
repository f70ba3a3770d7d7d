''' <summary>
''' Pairs a directory name with its DirectoryTypes value. The constructor starts the name as an
''' empty string, and GetDirectoryType creates and fills an instance in one call.
''' </summary>
Public Class DirectoryType

    Sub New()
        Me.DirectoryName = String.Empty
    End Sub

    Property DirectoryName As String
    Property DirectoryType As DirectoryTypes

    Public Shared Function GetDirectoryType(ByVal mDirectoryName As String, ByVal mDirectoryType As DirectoryTypes) As DirectoryType
        Dim result As DirectoryType = New DirectoryType
        result.DirectoryName = mDirectoryName
        result.DirectoryType = mDirectoryType
        Return result
    End Function



End Class
