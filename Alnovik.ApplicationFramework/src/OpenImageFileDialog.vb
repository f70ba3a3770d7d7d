''' <summary>
''' Wraps an OpenFileDialog so a caller can pick a file and load it as an Image. ShowDialog applies
''' the filter set through extName and clears any earlier selection, keeping the new path only on
''' OK, so a cancel leaves an empty path; the two read-only properties then expose that path.
''' </summary>
Public Class OpenImageFileDialog
    Dim _selectedFileName As String = String.Empty

    Private _extName As String = String.Empty
    Public Function ShowDialog() As DialogResult
        _selectedFileName = String.Empty

        Using openImageFileDlg As New OpenFileDialog()
        openImageFileDlg.Filter = _extName
        Dim dlgResult As DialogResult = openImageFileDlg.ShowDialog()
        If dlgResult = DialogResult.OK Then
            _selectedFileName = openImageFileDlg.FileName
        End If
        Return dlgResult
        End Using
    End Function

    Public ReadOnly Property SelectedImageFileName() As String
        Get
            Return _selectedFileName
        End Get
    End Property

    Public WriteOnly Property extName() As String
        Set(ByVal value As String)
            _extName = value
        End Set
    End Property

    Public ReadOnly Property SelectedImage() As Image
        Get
            ' A failed load is swallowed and returns Nothing, as an empty path does, and each read
            ' opens the file again into a new Image.
            Try
                If _selectedFileName <> String.Empty Then

                   Return Image.FromFile(_selectedFileName)

                End If
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

End Class
