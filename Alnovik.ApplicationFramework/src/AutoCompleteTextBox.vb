''' <summary>
''' What a trigger asks of the list: nothing, show it or hide it.
''' </summary>
Public Enum TriggerState
    None
    Show
    Hide
End Enum

''' <summary>
''' Base class of the triggers of an <see cref="AutoCompleteTextBox"/>. Each is asked on every text
''' change and command key; the first answer other than None decides.
''' </summary>
Public MustInherit Class AutoCompleteTrigger

    Public Overridable Function OnTextChanged(ByVal text As String) As TriggerState
        Return TriggerState.None
    End Function

    Public Overridable Function OnCommandKey(ByVal keyData As System.Windows.Forms.Keys) As TriggerState
        Return TriggerState.None
    End Function

End Class

''' <summary>
''' A text box that offers the Items starting with the typed text in a list below it.
''' </summary>
Public Class AutoCompleteTextBox
    Inherits TextBox

    Private _items As New ArrayList()
    Private _triggers As New List(Of AutoCompleteTrigger)
    Private _maxItemsVisible As Integer = 8
    Private _initWidth As Integer = 0
    Private WithEvents _list As New ListBox()
    Private _popup As ToolStripDropDown
    Private _selecting As Boolean

    Public Sub New()
        _list.IntegralHeight = True
        Dim host As New ToolStripControlHost(_list)
        host.Margin = Padding.Empty
        host.Padding = Padding.Empty
        _popup = New ToolStripDropDown()
        _popup.AutoClose = False
        _popup.Padding = Padding.Empty
        _popup.Items.Add(host)
    End Sub

    ''' <summary>
    ''' The list shows once the text is at least textLength characters long.
    ''' </summary>
    Public Sub New(ByVal textLength As Integer)
        Me.New()
        _triggers.Add(New TextLengthTrigger(textLength))
    End Sub

    Public Property Items() As ArrayList
        Get
            Return _items
        End Get
        Set(ByVal value As ArrayList)
            _items = If(value, New ArrayList())
        End Set
    End Property

    Public ReadOnly Property Triggers() As List(Of AutoCompleteTrigger)
        Get
            Return _triggers
        End Get
    End Property

    Public Property MaxItemsVisible() As Integer
        Get
            Return _maxItemsVisible
        End Get
        Set(ByVal value As Integer)
            _maxItemsVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Width of the list; until set, the list is as wide as the text box.
    ''' </summary>
    Public Property InitWidth() As Integer
        Get
            Return _initWidth
        End Get
        Set(ByVal value As Integer)
            _initWidth = value
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        If _selecting Then Return
        For Each t As AutoCompleteTrigger In _triggers
            If Apply(t.OnTextChanged(Text)) Then Exit For
        Next
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If _popup.Visible Then
            Select Case keyData
                Case Keys.Down
                    If _list.SelectedIndex < _list.Items.Count - 1 Then _list.SelectedIndex += 1
                    Return True
                Case Keys.Up
                    If _list.SelectedIndex > 0 Then _list.SelectedIndex -= 1
                    Return True
                Case Keys.Enter
                    SelectCurrent()
                    Return True
                Case Keys.Escape
                    HideList()
                    Return True
            End Select
        End If
        For Each t As AutoCompleteTrigger In _triggers
            If Apply(t.OnCommandKey(keyData)) Then Return True
        Next
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
        If Not _list.Focused Then HideList()
    End Sub

    Private Function Apply(ByVal state As TriggerState) As Boolean
        Select Case state
            Case TriggerState.Show
                ShowList()
                Return True
            Case TriggerState.Hide
                HideList()
                Return True
        End Select
        Return False
    End Function

    Private Sub ShowList()
        _list.Items.Clear()
        For Each item As Object In _items
            If item IsNot Nothing AndAlso item.ToString().StartsWith(Text, StringComparison.CurrentCultureIgnoreCase) Then
                _list.Items.Add(item)
            End If
        Next
        If _list.Items.Count = 0 Then
            HideList()
            Return
        End If
        _list.Size = New Size(If(_initWidth > 0, _initWidth, Width), _list.ItemHeight * Math.Min(_list.Items.Count, Math.Max(_maxItemsVisible, 1)) + 4)
        If Not _popup.Visible Then _popup.Show(Me, New Point(0, Height))
    End Sub

    Private Sub HideList()
        If _popup.Visible Then _popup.Close()
    End Sub

    Private Sub SelectCurrent()
        If _list.SelectedItem IsNot Nothing Then
            _selecting = True
            Text = _list.SelectedItem.ToString()
            _selecting = False
            SelectionStart = Text.Length
        End If
        HideList()
    End Sub

    Private Sub _list_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _list.MouseClick
        SelectCurrent()
        Focus()
    End Sub

End Class
