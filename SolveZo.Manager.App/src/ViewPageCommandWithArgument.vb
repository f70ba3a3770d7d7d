Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager

''' <summary>
''' View a page with arguments
''' </summary>
Public Class ViewPageCommandWithArgument
    Inherits AppCommand

    ''' <summary>
    ''' Arguments for a page with arguments
    ''' </summary>
    Public Class Arguments
        Inherits AppCommandArguments

        Private _options As IVisitListArgs.GetArgs

        Public Sub New()
            ' Starts from a fresh GetArgs, so Arg is Nothing only if Nothing is passed to the
            ' other constructor.
            Me.New(New IVisitListArgs.GetArgs)
        End Sub

        Public Sub New(ByVal options As IVisitListArgs.GetArgs)
            _options = options
        End Sub

        Public ReadOnly Property Arg() As IVisitListArgs.GetArgs 'Arg was not viewed as Argument is a special class
            Get
                Return _options
            End Get
        End Property

    End Class

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        ' CType throws InvalidCastException for any other argument type. Nothing passes
        ' through to the visitor list provider.
        ManagerApplication.Singleton.Pages.TryShowPage(New VisitorListUI.ProviderClass(CType(args, Arguments)))
    End Sub

End Class
