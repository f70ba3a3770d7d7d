Imports System.Drawing
Imports System.Windows.Forms

Public Class ToolStripSearchTextbox
    Inherits ToolStripTextBox

#Region " Fields "
    Private _searchText As String

    Private _realText As String
#End Region

#Region " Events "
    Public Event SearchExecute(ByVal searchFor As String)
#End Region

#Region " Constructors "
    Public Sub New()
        _searchText = String.Empty

        _realText = String.Empty
    End Sub
#End Region

#Region " Properties "
    ' The text to display for the search box.
    Public Property SearchText() As String
        Get
            Return _searchText
        End Get
        Set(ByVal value As String)
            If MyBase.Text = _searchText Then MyBase.Text = _realText
            _searchText = value
            ShowSearchText()
        End Set
    End Property

    ' Override Text property to avoid passing the SearchText to BaseClass
    Public Overrides Property Text() As String
        Get
            ' While the prompt is displayed, report the text saved before it appeared, so callers
            ' never read the prompt as input.
            If MyBase.Text = _searchText Then
                Return _realText
            End If
            Return MyBase.Text
        End Get

        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property
#End Region

#Region " Methods "
    ' Show SearchText
    Public Sub ShowSearchText()
        ' Save the current text before the prompt overwrites it; Text returns this value while the
        ' prompt shows.
        _realText = MyBase.Text
        MyBase.Text = _searchText
        MyBase.ForeColor = SystemColors.GrayText
    End Sub

    ' Don't show anything
    Public Sub ShowNone()
        MyBase.Text = ""
        MyBase.ForeColor = SystemColors.WindowText
    End Sub
#End Region

#Region " Event Handlers "
    ' Clear the box when getting focus.
    ' Navigation tabs will trigger this too. 
    Private Sub ToolStripSearchTextbox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        ' Clears the box entirely, so text typed before leaving is not restored on return.
        ShowNone()
    End Sub

    Private Sub ToolStripSearchTextbox_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Leave
        ShowSearchText()
    End Sub

    ' Raise SearchExecute event when the user click Enter.
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Base KeyDown handlers run before SearchExecute is raised.
        If e.KeyCode = Keys.Enter Then RaiseEvent SearchExecute(Me.Text)
    End Sub
#End Region

End Class
