Imports System.Data.SqlClient
Imports Alnovik.ApplicationFramework

''' <summary>
''' Offers the SQL Server provider to ProviderSetupWizard.
''' </summary>
Public Class MsSqlServerProviderFactory
    Implements IProviderFactory

    Public Function CreateProviderTypeList() As List(Of IProviderType) Implements IProviderFactory.CreateProviderTypeList
        Return New List(Of IProviderType) From {New MsSqlServerProviderType()}
    End Function

End Class

''' <summary>
''' Microsoft SQL Server as a provider type of the setup wizard; its page asks for the server, the
''' database and the login.
''' </summary>
Public Class MsSqlServerProviderType
    Implements IProviderType

    Private _connectionString As String = "Data Source=(local); Initial Catalog=SolveZo; Integrated Security=True"

    Public ReadOnly Property AssemblyFileName() As String Implements IProviderType.AssemblyFileName
        Get
            Return "SolveZo.Provider.MsSqlServer.dll"
        End Get
    End Property

    Public ReadOnly Property ClassName() As String Implements IProviderType.ClassName
        Get
            Return "MsSqlServerSolveZoProvider"
        End Get
    End Property

    Public ReadOnly Property DisplayName() As String Implements IProviderType.DisplayName
        Get
            Return "Microsoft SQL Server"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements IProviderType.Description
        Get
            Return "The database on a Microsoft SQL Server."
        End Get
    End Property

    Public Property ConnectionString() As String Implements IProviderType.ConnectionString
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property

    ''' <summary>
    ''' A new database is named after the company.
    ''' </summary>
    Public Function CreateWizardPage(ByVal action As SetupWizardActionPage.Action, ByVal companyName As String) As Global.Alnovik.WizardUI.IWizardPage Implements IProviderType.CreateWizardPage
        If action <> SetupWizardActionPage.Action.ConnectToExisting AndAlso Not String.IsNullOrEmpty(companyName) Then
            Dim builder As New SqlConnectionStringBuilder(_connectionString)
            builder.InitialCatalog = companyName
            _connectionString = builder.ConnectionString
        End If
        Return New MsSqlServerSettingsPage(Me)
    End Function

End Class
