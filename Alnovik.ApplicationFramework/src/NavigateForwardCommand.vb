''' <summary>
''' Command that moves the application's shared page navigation forward to the next page when
''' executed; each new instance starts disabled.
''' </summary>
Public Class NavigateForwardCommand
    Inherits AppCommand

#Region " Constructors "
    Public Sub New()
        MyBase.New()
        Enabled = False
    End Sub
#End Region

#Region " Methods "
    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        CommonApplication.Singleton.Pages.Navigation.NavigateToNextPage()
    End Sub

#End Region

End Class
