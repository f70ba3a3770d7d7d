Imports System.Data.Common
Imports System.IO
Imports System.Reflection
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessServices

''' <summary>
''' The SolveZo data provider on the generic SQL code. It creates each Sql*Services once on itself
''' as the IDBProvider; a subclass supplies the connections of its database server.
''' </summary>
Public MustInherit Class GenericSqlSolveZoProvider
    Implements ISolveZoServiceProvider, IDBProvider

    ''' <summary>
    ''' The embedded T-SQL script of the base schema (version 0), statements split by /*EXECUTE*/.
    ''' </summary>
    Private Const BASESCHEMA_SCRIPT As String = "BaseSchema.sql"

    Private _connectionString As String = String.Empty
    Private _aSync As IAsyncServices
    Private _cloudMessage As ICloudMessageServices
    Private _host As IHostServices
    Private _hostFile As IHostFileServices
    Private _visitor As IVisitorServices
    Private _visitorHost As IVisitorHostServices
    Private _visitOccasion As IVisitOccasionServices
    Private _settings As ISettingsServices
    Private _survey As ISurveyServices
    Private _question As IQuestionServices
    Private _surveyLocation As ISurveyLocationServices
    Private _surveyQuestion As ISurveyQuestionServices
    Private _visitorSurveyHistory As IVisitorSurveyHistoryServices
    Private _badgeSettings As IBadgeSettings
    Private _user As IUserServices
    Private _location As ILocationServices
    Private _group As IGroupServices
    Private _groupRole As IGroupRoleCommandServices
    Private _groupLocation As IGroupLocationServices
    Private _userGroup As IUserGroupServices
    Private _userRole As IUserRoleCommandServices
    Private _userLocation As IUserLocationServices
    Private _groupVisit As IGroupVisitServices
    Private _wIFIScratchCode As IWIFIScratchCodeServices
    Private _userLog As IUserLogServices

    Protected Sub New()
        _aSync = New SqlAsyncServices(Me)
        _cloudMessage = New SqlCloudMessageServices(Me)
        _host = New SqlHostServices(Me)
        _hostFile = New SqlHostFileServices(Me)
        _visitor = New SqlVisitorServices(Me)
        _visitorHost = New SqlVisitorHostServices(Me)
        _visitOccasion = New SqlVisitOccasionServices(Me)
        _settings = New SqlSettingsServices(Me)
        _survey = New SqlSurveyServices(Me)
        _question = New SqlQuestionServices(Me)
        _surveyLocation = New SqlSurveyLocationServices(Me)
        _surveyQuestion = New SqlSurveyQuestionServices(Me)
        _visitorSurveyHistory = New SqlVisitorSurveyHistoryServices(Me)
        _badgeSettings = New SqlBadgeSettingsManager(Me)
        _user = New SqlUserServices(Me)
        _location = New SqlLocationServices(Me)
        _group = New SqlGroupServices(Me)
        _groupRole = New SqlGroupRoleCommandServices(Me)
        _groupLocation = New SqlGroupLocationServices(Me)
        _userGroup = New SqlUserGroupServices(Me)
        _userRole = New SqlUserRoleCommandServices(Me)
        _userLocation = New SqlUserLocationServices(Me)
        _groupVisit = New SqlGroupVisitServices(Me)
        _wIFIScratchCode = New SqlWIFIScratchCodeServices(Me)
        _userLog = New SqlUserLogServices(Me)
    End Sub

#Region "IDBProvider"

    ''' <summary>
    ''' A new, closed connection on the current connection string.
    ''' </summary>
    Public MustOverride Function CreateConnection() As DbConnection Implements IDBProvider.CreateConnection

    Public MustOverride Sub AddTableValueParameter(ByVal cmd As DbCommand, ByVal name As String, ByVal value As DataTable, ByVal typeName As String) Implements IDBProvider.AddTableValueParameter

    ''' <summary>
    ''' Every command passes here before it runs; the text of a text command goes through
    ''' PrepareCommandText.
    ''' </summary>
    Public Overridable Sub PrepareCommand(ByVal cmd As DbCommand) Implements IDBProvider.PrepareCommand
        If cmd.CommandType = CommandType.Text Then
            cmd.CommandText = PrepareCommandText(cmd.CommandText)
        End If
    End Sub

    ''' <summary>
    ''' The T-SQL as the project writes it; a provider of another dialect translates it here.
    ''' </summary>
    Protected Overridable Function PrepareCommandText(ByVal sql As String) As String
        Return sql
    End Function

    Public Overridable ReadOnly Property IdentityQuery() As String Implements IDBProvider.IdentityQuery
        Get
            Return "SELECT @@IDENTITY"
        End Get
    End Property

#End Region

#Region "IServiceProvider"

    Public Function BeginTransaction() As IServiceTransaction Implements IServiceProvider.BeginTransaction
        Return New GenericSqlTransaction(CreateConnection(), True)
    End Function

    Public Function BeginNoTransaction() As IServiceTransaction Implements IServiceProvider.BeginNoTransaction
        Return New GenericSqlTransaction(CreateConnection(), False)
    End Function

    Public Sub SetConnectionString(ByVal conString As String) Implements IServiceProvider.SetConnectionString
        _connectionString = conString
    End Sub

    Public Function GetConnectionString() As String Implements IServiceProvider.GetConnectionString
        Return _connectionString
    End Function

    ''' <summary>
    ''' Throws when the database can't be reached.
    ''' </summary>
    Public Sub Ping() Implements IServiceProvider.Ping
        Using connection As DbConnection = CreateConnection()
            connection.Open()
        End Using
    End Sub

    Public Sub StartupPing() Implements IServiceProvider.StartupPing
        Ping()
    End Sub

    ''' <summary>
    ''' Makes the database: creates it where the server needs that, then, in one transaction, the
    ''' base schema (unless it is there already) and every upgrade step.
    ''' </summary>
    Public Sub Setup(ByVal conString As String) Implements IServiceProvider.Setup
        SetConnectionString(conString)
        CreateDatabase()
        RunSetup(Not SchemaExists())
    End Sub

    ''' <summary>
    ''' Brings an existing database up to the last version, in one transaction.
    ''' </summary>
    Public Sub UpdateSetup(ByVal conString As String) Implements IServiceProvider.UpdateSetup
        SetConnectionString(conString)
        RunSetup(False)
    End Sub

    ''' <summary>
    ''' The local setup of an existing database is brought up to date as by UpdateSetup.
    ''' </summary>
    Public Sub UpdateSetUpCe(ByVal conString As String) Implements IServiceProvider.UpdateSetUpCe
        UpdateSetup(conString)
    End Sub

#End Region

#Region "Setup"

    ''' <summary>
    ''' Creates the database itself when the server needs that; by default nothing.
    ''' </summary>
    Protected Overridable Sub CreateDatabase()
    End Sub

    ''' <summary>
    ''' Whether the base schema is there (its xmlconfigdata table, which every version has).
    ''' </summary>
    Protected Overridable Function SchemaExists() As Boolean
        Dim tran As IServiceTransaction = BeginNoTransaction()
        Try
            Dim cmd As New SqlTransactionCommand(tran, Me, "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME=@tablename")
            cmd.AddNamedParameter("tablename", XmlConfigDataManager.TABLE_NAME)
            Return cmd.ExecuteScalarInt32(0) > 0
        Finally
            tran.Finish()
        End Try
    End Function

    ''' <summary>
    ''' Runs the base schema script, statement by statement, on the transaction.
    ''' </summary>
    Protected Overridable Sub CreateSchema(ByVal tran As IServiceTransaction)
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        Dim script As String
        Using reader As New StreamReader(asm.GetManifestResourceStream(asm.GetName().Name & "." & BASESCHEMA_SCRIPT))
            script = reader.ReadToEnd()
        End Using
        For Each statement As String In script.Split(New String() {"/*EXECUTE*/"}, StringSplitOptions.None)
            If statement.Trim() <> String.Empty Then
                Dim cmd As New SqlTransactionCommand(tran, Me, statement.Trim())
                cmd.ExecuteNonQuery()
            End If
        Next
    End Sub

    Private Sub RunSetup(ByVal withSchema As Boolean)
        ' Upgrade step 80 runs a business service, which needs a current provider.
        If Global.Alnovik.BusinessServices.ServiceManager.Singleton.CurrentProvider Is Nothing Then
            Global.Alnovik.BusinessServices.ServiceManager.Singleton.CurrentProvider = Me
        End If
        Dim tran As IServiceTransaction = BeginTransaction()
        Try
            If withSchema Then
                CreateSchema(tran)
            End If
            Settings.UpdateStorageVersion(tran)
            tran.Commit()
        Catch
            tran.Rollback()
            Throw
        End Try
    End Sub

#End Region

#Region "ISolveZoServiceProvider"

    Public ReadOnly Property ASync() As IAsyncServices Implements ISolveZoServiceProvider.ASync
        Get
            Return _aSync
        End Get
    End Property

    Public ReadOnly Property CloudMessage() As ICloudMessageServices Implements ISolveZoServiceProvider.CloudMessage
        Get
            Return _cloudMessage
        End Get
    End Property

    Public ReadOnly Property Host() As IHostServices Implements ISolveZoServiceProvider.Host
        Get
            Return _host
        End Get
    End Property

    Public ReadOnly Property HostFile() As IHostFileServices Implements ISolveZoServiceProvider.HostFile
        Get
            Return _hostFile
        End Get
    End Property

    Public ReadOnly Property Visitor() As IVisitorServices Implements ISolveZoServiceProvider.Visitor
        Get
            Return _visitor
        End Get
    End Property

    Public ReadOnly Property VisitorHost() As IVisitorHostServices Implements ISolveZoServiceProvider.VisitorHost
        Get
            Return _visitorHost
        End Get
    End Property

    Public ReadOnly Property VisitOccasion() As IVisitOccasionServices Implements ISolveZoServiceProvider.VisitOccasion
        Get
            Return _visitOccasion
        End Get
    End Property

    Public ReadOnly Property Settings() As ISettingsServices Implements ISolveZoServiceProvider.Settings
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property Survey() As ISurveyServices Implements ISolveZoServiceProvider.Survey
        Get
            Return _survey
        End Get
    End Property

    Public ReadOnly Property Question() As IQuestionServices Implements ISolveZoServiceProvider.Question
        Get
            Return _question
        End Get
    End Property

    Public ReadOnly Property SurveyLocation() As ISurveyLocationServices Implements ISolveZoServiceProvider.SurveyLocation
        Get
            Return _surveyLocation
        End Get
    End Property

    Public ReadOnly Property SurveyQuestion() As ISurveyQuestionServices Implements ISolveZoServiceProvider.SurveyQuestion
        Get
            Return _surveyQuestion
        End Get
    End Property

    Public ReadOnly Property VisitorSurveyHistory() As IVisitorSurveyHistoryServices Implements ISolveZoServiceProvider.VisitorSurveyHistory
        Get
            Return _visitorSurveyHistory
        End Get
    End Property

    Public ReadOnly Property BadgeSettings() As IBadgeSettings Implements ISolveZoServiceProvider.BadgeSettings
        Get
            Return _badgeSettings
        End Get
    End Property

    Public ReadOnly Property User() As IUserServices Implements ISolveZoServiceProvider.User
        Get
            Return _user
        End Get
    End Property

    Public ReadOnly Property Location() As ILocationServices Implements ISolveZoServiceProvider.Location
        Get
            Return _location
        End Get
    End Property

    Public ReadOnly Property Group() As IGroupServices Implements ISolveZoServiceProvider.Group
        Get
            Return _group
        End Get
    End Property

    Public ReadOnly Property GroupRole() As IGroupRoleCommandServices Implements ISolveZoServiceProvider.GroupRole
        Get
            Return _groupRole
        End Get
    End Property

    Public ReadOnly Property GroupLocation() As IGroupLocationServices Implements ISolveZoServiceProvider.GroupLocation
        Get
            Return _groupLocation
        End Get
    End Property

    Public ReadOnly Property UserGroup() As IUserGroupServices Implements ISolveZoServiceProvider.UserGroup
        Get
            Return _userGroup
        End Get
    End Property

    Public ReadOnly Property UserRole() As IUserRoleCommandServices Implements ISolveZoServiceProvider.UserRole
        Get
            Return _userRole
        End Get
    End Property

    Public ReadOnly Property UserLocation() As IUserLocationServices Implements ISolveZoServiceProvider.UserLocation
        Get
            Return _userLocation
        End Get
    End Property

    Public ReadOnly Property GroupVisit() As IGroupVisitServices Implements ISolveZoServiceProvider.GroupVisit
        Get
            Return _groupVisit
        End Get
    End Property

    Public ReadOnly Property WIFIScratchCode() As IWIFIScratchCodeServices Implements ISolveZoServiceProvider.WIFIScratchCode
        Get
            Return _wIFIScratchCode
        End Get
    End Property

    Public ReadOnly Property UserLog() As IUserLogServices Implements ISolveZoServiceProvider.UserLog
        Get
            Return _userLog
        End Get
    End Property

#End Region

End Class
