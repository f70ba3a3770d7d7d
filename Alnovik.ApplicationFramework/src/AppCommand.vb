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
                OnControlThread(c, Sub() c.Enabled = value)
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
                OnControlThread(c, Sub() c.Visible = value)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Sets a bound control on the thread that owns it: a command's state may change on a
    ''' worker (the status manager's timer).
    ''' </summary>
    Private Shared Sub OnControlThread(ByVal control As Object, ByVal setter As Action)
        Dim owner As Control = If(TypeOf control Is ToolStripItem, DirectCast(control, ToolStripItem).Owner, TryCast(control, Control))
        If owner IsNot Nothing AndAlso owner.IsHandleCreated AndAlso owner.InvokeRequired Then owner.BeginInvoke(setter) Else setter()
    End Sub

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
