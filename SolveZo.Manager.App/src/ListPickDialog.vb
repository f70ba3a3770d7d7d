''' <summary>
''' A dialog listing rows in columns, with OK/Cancel: the user picks one row or just looks. The
''' host, user and log lists of the administration use it.
''' </summary>
Public Class ListPickDialog
    Inherits Form

    Protected ReadOnly lvwItems As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
    Protected ReadOnly lblInfo As New Label With {.Dock = DockStyle.Top, .Height = 40}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
    Protected ReadOnly btnCancel As New Button With {.DialogResult = DialogResult.Cancel}
    Protected ReadOnly btnOk As New Button With {.DialogResult = DialogResult.OK}
    Private _infoHeaderText As String = String.Empty
    Private _infoText As String = String.Empty

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(600, 420)
        _buttons.Controls.AddRange(New Control() {btnCancel, btnOk})
        Controls.AddRange(New Control() {lvwItems, lblInfo, _buttons})
        AcceptButton = btnOk
        CancelButton = btnCancel
        Dim st As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        btnOk.Text = st.ButtonOK
        btnCancel.Text = st.ButtonCancel
        AddHandler lvwItems.DoubleClick, Sub() If lvwItems.SelectedItems.Count = 1 AndAlso btnOk.Visible Then DialogResult = DialogResult.OK
    End Sub

    Public Property InfoHeaderText As String
        Get
            Return _infoHeaderText
        End Get
        Set(value As String)
            _infoHeaderText = value
            lblInfo.Text = _infoHeaderText & Environment.NewLine & _infoText
        End Set
    End Property

    Public Property InfoText As String
        Get
            Return _infoText
        End Get
        Set(value As String)
            _infoText = value
            lblInfo.Text = _infoHeaderText & Environment.NewLine & _infoText
        End Set
    End Property

    ''' <summary>
    ''' Fills the list: the headers, then one row per item with the texts the function gives.
    ''' </summary>
    Protected Sub Fill(Of T)(ByVal headers As String(), ByVal items As IEnumerable(Of T), ByVal texts As Func(Of T, String()))
        lvwItems.BeginUpdate()
        lvwItems.Columns.Clear()
        lvwItems.Items.Clear()
        For Each h As String In headers
            lvwItems.Columns.Add(h, 150)
        Next
        For Each item As T In items
            lvwItems.Items.Add(New ListViewItem(texts(item)) With {.Tag = item})
        Next
        lvwItems.EndUpdate()
    End Sub

    ''' <summary>
    ''' The item of the selected row; Nothing when none is selected.
    ''' </summary>
    Protected Function SelectedTag() As Object
        Return If(lvwItems.SelectedItems.Count = 1, lvwItems.SelectedItems(0).Tag, Nothing)
    End Function

End Class
