''' <summary>
''' Edits a list of fixed values (one per line) of a directory field.
''' </summary>
Public Class EditADFixedValue
    Inherits FieldEditDialog

    Private ReadOnly _values As List(Of String)

    Public Sub New(ByVal values As List(Of String), ByVal valueType As String)
        MyBase.New()
        _values = values
        Text = valueType
        imgBox.Visible = False
        AddField(valueType, String.Join(";", values), AddressOf SetValues)
    End Sub

    Private Sub SetValues(ByVal text As String)
        _values.Clear()
        _values.AddRange(text.Split(";"c).Select(Function(v) v.Trim).Where(Function(v) v <> String.Empty))
    End Sub

    Public Overloads Function ShowDialog() As DialogResult
        Return If(ShowFields(Nothing), DialogResult.OK, DialogResult.Cancel)
    End Function

End Class
