Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

''' <summary>
''' An application as a program derives it; it stops after the provider step, and records
''' whether the setup wizard was asked for.
''' </summary>
Public Class TestApplication
    Inherits CommonApplication

    Public ReadOnly ShortName As String = "AfTests" & Guid.NewGuid().ToString("N")
    Public WizardAsked As Boolean
    Public LoginAsked As Boolean

    Public Overrides ReadOnly Property ApplicationShortName() As String
        Get
            Return ShortName
        End Get
    End Property

    Protected Overrides Function CreateProviderFactory() As IProviderFactory
        Return Nothing
    End Function

    Protected Overrides Function CreateNewMainDialog() As Form
        Return New Form()
    End Function

    Protected Overrides Function ShowProviderSetupWizard(ByVal currentInfo As ProviderInfo) As ProviderInfo
        WizardAsked = True
        Return Nothing
    End Function

    Public Overrides Function TryToLoginUser() As Boolean
        LoginAsked = True
        Return False
    End Function

End Class

''' <summary>
''' The provider a settings file names; it only keeps its connection text.
''' </summary>
Public Class TestProvider
    Implements Alnovik.BusinessServices.IServiceProvider

    Private _conString As String

    Public Function BeginTransaction() As IServiceTransaction Implements Alnovik.BusinessServices.IServiceProvider.BeginTransaction
        Return Nothing
    End Function
    Public Function BeginNoTransaction() As IServiceTransaction Implements Alnovik.BusinessServices.IServiceProvider.BeginNoTransaction
        Return Nothing
    End Function
    Public Sub SetConnectionString(ByVal conString As String) Implements Alnovik.BusinessServices.IServiceProvider.SetConnectionString
        _conString = conString
    End Sub
    Public Function GetConnectionString() As String Implements Alnovik.BusinessServices.IServiceProvider.GetConnectionString
        Return _conString
    End Function
    Public Sub Ping() Implements Alnovik.BusinessServices.IServiceProvider.Ping
    End Sub
    Public Sub StartupPing() Implements Alnovik.BusinessServices.IServiceProvider.StartupPing
    End Sub
    Public Sub Setup(ByVal conString As String) Implements Alnovik.BusinessServices.IServiceProvider.Setup
    End Sub
    Public Sub UpdateSetup(ByVal conString As String) Implements Alnovik.BusinessServices.IServiceProvider.UpdateSetup
    End Sub
    Public Sub UpdateSetUpCe(ByVal conString As String) Implements Alnovik.BusinessServices.IServiceProvider.UpdateSetUpCe
    End Sub
End Class
