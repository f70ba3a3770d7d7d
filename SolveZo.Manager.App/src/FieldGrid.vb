Imports System.Reflection

''' <summary>
''' Edits the public text, number and yes/no fields of a settings object: one labelled box per
''' field. Bind shows an object, Apply writes the boxes back into it.
''' </summary>
Public Class FieldGrid
    Inherits UserControl

    Private ReadOnly _grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
    Private ReadOnly _editors As New List(Of Tuple(Of FieldInfo, Control))
    Private _target As Object

    Public Sub New()
        _grid.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 220))
        _grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Controls.Add(_grid)
    End Sub

    ''' <summary>
    ''' The object shown.
    ''' </summary>
    Public ReadOnly Property Target As Object
        Get
            Return _target
        End Get
    End Property

    Public Sub Bind(ByVal target As Object)
        _target = target
        _editors.Clear()
        _grid.SuspendLayout()
        _grid.Controls.Clear()
        _grid.RowCount = 0
        If target IsNot Nothing Then
            For Each f As FieldInfo In target.GetType.GetFields(BindingFlags.Public Or BindingFlags.Instance)
                Dim editor As Control
                If f.FieldType Is GetType(Boolean) Then
                    editor = New CheckBox With {.Checked = CBool(f.GetValue(target)), .AutoSize = True}
                ElseIf f.FieldType Is GetType(String) OrElse f.FieldType Is GetType(Integer) OrElse f.FieldType Is GetType(Long) OrElse f.FieldType Is GetType(Short) Then
                    editor = New TextBox With {.Text = Convert.ToString(f.GetValue(target)), .Dock = DockStyle.Fill, .Multiline = f.Name.Contains("Body")}
                    If DirectCast(editor, TextBox).Multiline Then editor.Height = 60
                Else
                    Continue For
                End If
                editor.Name = f.Name
                _grid.Controls.Add(New Label With {.Text = f.Name, .AutoSize = True, .Anchor = AnchorStyles.Left})
                _grid.Controls.Add(editor)
                _editors.Add(Tuple.Create(f, editor))
            Next
        End If
        _grid.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Writes the boxes back; False, with the box selected, when a number can't be read.
    ''' </summary>
    Public Function Apply() As Boolean
        For Each e As Tuple(Of FieldInfo, Control) In _editors
            Dim f As FieldInfo = e.Item1
            If TypeOf e.Item2 Is CheckBox Then
                f.SetValue(_target, DirectCast(e.Item2, CheckBox).Checked)
            ElseIf f.FieldType Is GetType(String) Then
                f.SetValue(_target, e.Item2.Text)
            Else
                Dim n As Long
                If Not Long.TryParse(e.Item2.Text, n) Then
                    e.Item2.Select()
                    Return False
                End If
                f.SetValue(_target, Convert.ChangeType(n, f.FieldType))
            End If
        Next
        Return True
    End Function

End Class
