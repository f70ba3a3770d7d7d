''' <summary>
''' Asks for a file to open; extName is the filter, SelectedFileName the file chosen.
''' </summary>
Public Class OpenFileDialog2

    Public Property extName As String = String.Empty
    Public Property SelectedFileName As String = String.Empty

    Public Function ShowDialog() As DialogResult
        Using dlg As New OpenFileDialog
            If extName <> String.Empty Then dlg.Filter = extName
            Dim result As DialogResult = dlg.ShowDialog()
            If result = DialogResult.OK Then SelectedFileName = dlg.FileName
            Return result
        End Using
    End Function

End Class
