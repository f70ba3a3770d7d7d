''' <summary>
''' The current provider as the SolveZo services see it. It holds no copy of its own: it reads
''' and writes Alnovik's ServiceManager.Singleton, so ServiceSession and the services share one
''' provider.
''' </summary>
Public Class ServiceManager

    Private Sub New()
    End Sub

    Public Shared Property CurrentProvider() As ISolveZoServiceProvider
        Get
            Return DirectCast(Global.Alnovik.BusinessServices.ServiceManager.Singleton.CurrentProvider, ISolveZoServiceProvider)
        End Get
        Set(ByVal value As ISolveZoServiceProvider)
            Global.Alnovik.BusinessServices.ServiceManager.Singleton.CurrentProvider = value
        End Set
    End Property

End Class
