''' <summary>
''' A dialog of labelled text fields over one object, with a picture and OK/Cancel: the fields are
''' read from the object when it opens and written back on OK. EditVisitorUI and EditHostUI use it.
''' </summary>
Public Class FieldEditDialog
    Inherits Form

    Private ReadOnly _fields As New List(Of Tuple(Of TextBox, Action(Of String)))
    Private ReadOnly _grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True, .Padding = New Padding(8)}
    Protected ReadOnly imgBox As New ImageBox With {.Dock = DockStyle.Right, .Width = 170}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
    Private ReadOnly btnCancel As New Button With {.DialogResult = DialogResult.Cancel}
    Private ReadOnly btnOk As New Button With {.DialogResult = DialogResult.OK}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(560, 420)
        _grid.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 140))
        _grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        _buttons.Controls.AddRange(New Control() {btnCancel, btnOk})
        Controls.AddRange(New Control() {_grid, imgBox, _buttons})
        AcceptButton = btnOk
        CancelButton = btnCancel
        Dim st As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        btnOk.Text = st.ButtonOK
        btnCancel.Text = st.ButtonCancel
    End Sub

    ''' <summary>
    ''' Adds a field showing value; on OK the typed text goes to save.
    ''' </summary>
    Protected Sub AddField(ByVal label As String, ByVal value As String, ByVal save As Action(Of String))
        Dim txt As New TextBox With {.Text = value, .Dock = DockStyle.Fill}
        _grid.Controls.Add(New Label With {.Text = label, .AutoSize = True, .Anchor = AnchorStyles.Left})
        _grid.Controls.Add(txt)
        _fields.Add(Tuple.Create(txt, save))
    End Sub

    ''' <summary>
    ''' Shows the dialog; True when the user pressed OK and the fields were written back.
    ''' </summary>
    Protected Function ShowFields(ByVal owner As IWin32Window) As Boolean
        If ShowDialog(owner) <> DialogResult.OK Then Return False
        For Each f As Tuple(Of TextBox, Action(Of String)) In _fields
            f.Item2.Invoke(f.Item1.Text.Trim)
        Next
        Return True
    End Function

End Class
