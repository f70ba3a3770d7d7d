' A stand-in for the TalraTixUI chat view, an outside WPF control, and for the WPF interop host
' (ElementHost) that holds it on a form, because WPF is not there under Mono. The chat view here is
' a plain Windows Forms list of the messages.

Namespace TalraTixUI

    ''' <summary>
    ''' One message of a chat. Native messages are the ones this side sent.
    ''' </summary>
    Public Class ChatMessage
        Public Property Message As String
        Public Property Time As DateTime?
        Public Property IsOriginNative As Boolean

        Public Overrides Function ToString() As String
            Return String.Format("{0} {1} {2}", If(IsOriginNative, ">", "<"), If(Time.HasValue, Time.Value.ToString("g"), ""), Message)
        End Function
    End Class

    ''' <summary>
    ''' Shows the messages of ChatMessages in the order they were added.
    ''' </summary>
    Public Class ChatView
        Inherits UserControl

        Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}

        Public ReadOnly Property ChatMessages As New System.Collections.ObjectModel.ObservableCollection(Of ChatMessage)

        ''' <summary>The data the view shows; setting it shows the messages again.</summary>
        Public Property DataContext As Object
            Get
                Return _dataContext
            End Get
            Set(value As Object)
                _dataContext = value
                ShowMessages()
            End Set
        End Property
        Private _dataContext As Object

        Public Sub New()
            Controls.Add(_list)
            AddHandler ChatMessages.CollectionChanged, Sub() ShowMessages()
        End Sub

        Public Sub SendMessage(ByVal text As String, ByVal isOriginNative As Boolean)
            ChatMessages.Add(New ChatMessage With {.Message = text, .Time = DateTime.Now, .IsOriginNative = isOriginNative})
        End Sub

        Private Sub ShowMessages()
            _list.Items.Clear()
            For Each msg In ChatMessages
                _list.Items.Add(msg)
            Next
        End Sub
    End Class

End Namespace

Namespace Global.System.Windows.Forms.Integration

    ''' <summary>
    ''' Holds the chat view, filling its own area.
    ''' </summary>
    Public Class ElementHost
        Inherits Control

        Public Property Child As Control
            Get
                Return _child
            End Get
            Set(value As Control)
                If _child IsNot Nothing Then Controls.Remove(_child)
                _child = value
                If value IsNot Nothing Then
                    value.Dock = DockStyle.Fill
                    Controls.Add(value)
                End If
            End Set
        End Property
        Private _child As Control
    End Class

End Namespace
