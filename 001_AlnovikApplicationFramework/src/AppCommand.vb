''' <summary>
''' An action of the application that menus, buttons and code run through Execute. A disabled
''' command does nothing.
''' </summary>
Public MustInherit Class AppCommand

    Private _enabled As Boolean = True

    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
        End Set
    End Property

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
