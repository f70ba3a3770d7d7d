''' <summary>
''' An action of the application that menus, buttons and code run through Execute. A disabled
''' command does nothing.
''' </summary>
Public MustInherit Class AppCommand

    Private _enabled As Boolean = True
    Private _available As Boolean = True
    Private ReadOnly _controls As New List(Of Object)

    ''' <summary>
    ''' A disabled command does nothing; the controls it is bound to are disabled with it.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
            For Each c In _controls
                c.Enabled = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' The controls bound to an unavailable command are hidden.
    ''' </summary>
    Public Property Available() As Boolean
        Get
            Return _available
        End Get
        Set(ByVal value As Boolean)
            _available = value
            For Each c In _controls
                c.Visible = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Binds a control or tool strip item: its Click runs the command.
    ''' </summary>
    Public Sub AddControl(ByVal control As Object)
        _controls.Add(control)
        If TypeOf control Is ToolStripItem Then
            AddHandler DirectCast(control, ToolStripItem).Click, AddressOf OnControlClick
        Else
            AddHandler DirectCast(control, Control).Click, AddressOf OnControlClick
        End If
        control.Enabled = _enabled
    End Sub

    Private Sub OnControlClick(ByVal sender As Object, ByVal e As EventArgs)
        Execute(sender)
    End Sub

    Public Sub Execute(ByVal sender As Object)
        Execute(sender, Nothing)
    End Sub

    Public Sub Execute(ByVal sender As Object, ByVal args As AppCommandArguments)
        If Not _enabled Then Return
        ExecuteCommand(sender, args)
    End Sub

    Protected MustOverride Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)

End Class

''' <summary>
''' Base class of the arguments a command takes.
''' </summary>
Public Class AppCommandArguments
End Class
