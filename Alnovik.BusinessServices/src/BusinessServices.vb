' Locates, migrates and saves XML-serialized provider settings, and runs business services inside
' scopes opened by a globally selected provider. ProviderInfo looks for its settings file first in
' the current directory and then under the common application data folder. UpdateProviderLocation
' moves older per-user or unsuffixed files into that common folder. ServiceManager.Singleton holds
' the CurrentProvider that ServiceSession needs. A session opens a scope only on its outermost
' call, runs the service's task, then raises ServiceExecuted, so nested calls on one session share
' that scope.
Imports System.IO, Microsoft.VisualBasic, System.Xml, System.Xml.Serialization

''' <summary>
''' ServiceSession uses only BeginTransaction and BeginNoTransaction from this interface.
''' </summary>
Public Interface IServiceProvider
    Function BeginTransaction() As IServiceTransaction
    Function BeginNoTransaction() As IServiceTransaction
    Sub SetConnectionString(ByVal conString As String)
    Function GetConnectionString() As String
    Sub Ping()
    Sub StartupPing()
    Sub Setup(conString As String)
    Sub UpdateSetup(ByVal conString As String)
    Sub UpdateSetUpCe(ByVal conString As String)
End Interface 'IServiceProvider

''' <summary>
''' ServiceSession calls Commit or Rollback on scopes from BeginTransaction, and calls Finish on
''' scopes from BeginNoTransaction.
''' </summary>
Public Interface IServiceTransaction
    Sub Rollback()
    Sub Commit()
    Sub Finish()
End Interface 'IServiceTransaction

''' <summary>
''' XmlSerializer reads and writes these public fields, so together they make up the settings file
''' format.
''' </summary>
Public Class ProviderInfo
    Public ProviderAssembly As String = String.Empty
    Public ProviderClass As String = String.Empty
    Public ProviderConnectionString As String = String.Empty

    ''' <summary>
    ''' Resolution order is the current directory first, then the common folder, both using the
    ''' per-executable file name; the per-user file is never read here.
    ''' </summary>
    Public Shared Function Load(ByVal appShortName As String) As ProviderInfo

        Dim providerInfoFilePath = Path.Combine(Environment.CurrentDirectory, GetProviderSettingsFileName)

        If Not File.Exists(providerInfoFilePath) Then
            providerInfoFilePath = GetCommonProviderInfoFilePath(appShortName)
        End If

        ' When a usable file exists, the leftover per-user file is deleted, after which
        ' IsNeedToUpgradeLocation returns False and UpdateProviderLocation skips its first stage.
        If File.Exists(providerInfoFilePath) Then
            Dim localProviderInfoFilePath = GetProviderInfoFilePath(appShortName)
            If File.Exists(localProviderInfoFilePath) Then
                File.Delete(localProviderInfoFilePath)
            End If
        End If

        ' Reached only when neither the current-directory file nor the common file exists.
        If Not File.Exists(providerInfoFilePath) Then
            Throw New NoProviderSettingsAvailableException()
        End If

        Using fileStream = New FileStream(providerInfoFilePath, FileMode.Open, FileAccess.Read)
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(ProviderInfo))
            ' The connection string is returned exactly as stored, without reversing the pack step
            ' that Save and UpdateProviderLocation may apply.
            Return DirectCast(serializer.Deserialize(fileStream), ProviderInfo)
        End Using


    End Function

    Public Class NoProviderSettingsAvailableException
        Inherits Exception
    End Class

    ''' <summary>
    ''' True while a per-user settings file still exists and UpdateProviderLocation has not moved
    ''' it.
    ''' </summary>
    Public Function IsNeedToUpgradeLocation(ByVal appShortname As String) As Boolean

        Dim providerInfoFilePath = GetProviderInfoFilePath(appShortname)

        Return File.Exists(providerInfoFilePath)

    End Function

    Public Function IsNewUpgradeLocation(ByVal appShortname As String) As Boolean

        Dim commonFilepath = GetCommonProviderInfoFilePath(appShortname)

        Return File.Exists(commonFilepath)

    End Function

    Public Sub RemoveLocalProviderInfo(ByVal appShortname As String)

        Dim localPath = GetProviderInfoFilePath(appShortname)

        If IO.File.Exists(localPath) Then
            IO.File.Delete(localPath)
        End If

    End Sub

    ''' <summary>
    ''' Runs two migration stages in order: first per-user file to common file, then, only if there
    ''' is still no common file, the unsuffixed common file to the suffixed one.
    ''' </summary>
    Public Sub UpdateProviderLocation(ByVal appShortName As String)

        Dim providerInfoFilePath = GetProviderInfoFilePath(appShortName)

        If IO.File.Exists(providerInfoFilePath) Then
            Dim pInfo As ProviderInfo
            Using fileStream = New FileStream(providerInfoFilePath, FileMode.Open, FileAccess.Read)
                Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(ProviderInfo))
                pInfo = DirectCast(serializer.Deserialize(fileStream), ProviderInfo)
            End Using

            Dim commonFolder = GetCommonDataSettingsFolder(appShortName)
            If Directory.Exists(commonFolder) = False Then
                Directory.CreateDirectory(commonFolder)
            End If

            Dim pack As New Crpthlp
            ' Before the migrated copy is written, its connection string is passed through
            ' Crpthlp's pack with a fixed key argument.
            pInfo.ProviderConnectionString = pack.pack(pInfo.ProviderConnectionString, "<ENCRYPTION_KEY>")

            Using fileStream = New FileStream(GetCommonProviderInfoFilePath(appShortName), FileMode.Create, FileAccess.ReadWrite)
                Dim serializer As New System.Xml.Serialization.XmlSerializer(pInfo.GetType)
                serializer.Serialize(fileStream, pInfo)
            End Using


            ' Deleted only after the common copy is written, so a failed write leaves the per-user
            ' file in place.
            File.Delete(providerInfoFilePath)
        End If

        'update from v3.2, 3.3
        Dim commonFilePath1 = GetCommonProviderInfoFilePath(appShortName)
        ' If the first stage just wrote the common file, this check is False and the unsuffixed
        ' file is left untouched.
        If Not File.Exists(commonFilePath1) Then
            providerInfoFilePath = System.IO.Path.Combine(GetCommonDataSettingsFolder(appShortName), "providersettings.dat")
            If File.Exists(providerInfoFilePath) Then
                Dim pInfo As ProviderInfo
                Using fileStream = New FileStream(providerInfoFilePath, FileMode.Open, FileAccess.Read)
                    Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(ProviderInfo))
                    pInfo = DirectCast(serializer.Deserialize(fileStream), ProviderInfo)
                End Using

                ' Unlike the first stage, this copy is written without the pack step.
                Using fileStream = New FileStream(GetCommonProviderInfoFilePath(appShortName), FileMode.Create, FileAccess.ReadWrite)
                    Dim serializer As New System.Xml.Serialization.XmlSerializer(pInfo.GetType)
                    serializer.Serialize(fileStream, pInfo)
                End Using


                File.Delete(providerInfoFilePath)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Writes to the current-directory file only if it already exists or local is True; otherwise
    ''' it writes to the common file, creating the common folder in every case.
    ''' </summary>
    Public Sub Save(ByVal appShortName As String, Optional ByVal local As Boolean = False)

        Dim commonSettingFolder = GetCommonDataSettingsFolder(appShortName)
        If Not Directory.Exists(commonSettingFolder) Then
            Directory.CreateDirectory(commonSettingFolder)
        End If

        Dim providerInfoFilePath = String.Empty
        Try
            providerInfoFilePath = System.IO.Path.Combine(Environment.CurrentDirectory, GetProviderSettingsFileName)
            ' Example: with local True and no current-directory file, a new file is created in the
            ' current directory rather than in the common folder.
            If Not File.Exists(providerInfoFilePath) AndAlso Not local Then
                providerInfoFilePath = GetCommonProviderInfoFilePath(appShortName)
            End If
        Catch ex As Exception
            providerInfoFilePath = GetCommonProviderInfoFilePath(appShortName)
        End Try

        ' FileMode.Create truncates an existing file, so the whole object is rewritten.
        Using fileStream = New FileStream(providerInfoFilePath, FileMode.Create, FileAccess.ReadWrite)
            Dim serializer As New System.Xml.Serialization.XmlSerializer(Me.GetType())
            Dim pack As New Crpthlp
            ' Only strings containing "catalog" in any letter case are packed, and the packed
            ' value replaces this instance's field as well as the value in the file.
            If Me.ProviderConnectionString.ToLower.Contains("catalog") Then
                Me.ProviderConnectionString = pack.pack(Me.ProviderConnectionString, "<ENCRYPTION_KEY>")
            End If

            serializer.Serialize(fileStream, Me)

        End Using
    End Sub

    Public Shared Function GetCommonProviderInfoFilePath(ByVal appShortName As String) As String
        Return Path.Combine(GetCommonDataSettingsFolder(appShortName), GetProviderSettingsFileName)
    End Function

    ''' <summary>
    ''' The per-user path keeps a fixed name with no executable suffix and is used only to detect
    ''' and migrate older settings.
    ''' </summary>
    Public Shared Function GetProviderInfoFilePath(ByVal appShortName As String) As String
        Return System.IO.Path.Combine(GetLocalAppSettingsFolder(appShortName), "providersettings.dat")
    End Function

    Private Shared Function GetLocalAppSettingsFolder(ByVal appShortName As String) As String

        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), appShortName)
    End Function

    Public Shared Function GetCommonDataSettingsFolder(ByVal appShortName As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), appShortName)
    End Function

    Public Shared Function GetProviderSettingsFileName() As String
        Try
            ' Takes the name of the folder that holds the entry executable.
            Dim execFolder = System.IO.Path.GetFileName(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location))
            If execFolder.ToLower = "debug" OrElse execFolder.ToLower = "release" Then
                execFolder = "solvezo"
            End If

            ' Example: an exe in a folder "SolveZo" gives "providersettings_solvezo.dat".
            ' Debug and Release build folders map to "solvezo".
            Return String.Format("providersettings_{0}.dat", execFolder.Replace(" ", "_").ToLower)
        Catch ex As Exception
            ' Any failure, such as having no entry assembly, falls back to the "solvezo"
            ' name.
            Return "providersettings_solvezo.dat"
        End Try

    End Function

End Class


''' <summary>
''' Holds at most one open scope at a time; a non-Nothing _tran means a call on this session is
''' already running.
''' </summary>
Public Class ServiceSession
    Dim _tran As IServiceTransaction

    Public Sub New()
        _tran = Nothing
    End Sub


    Public ReadOnly Property Transaction() As IServiceTransaction
        Get
            Return _tran
        End Get
    End Property

    ''' <summary>
    ''' Opens a scope with no transaction, so a failure is only rethrown; nothing is rolled back.
    ''' </summary>
    Public Sub ExecuteDataContextService(ByVal bs As BusinessService)
        Dim p As IServiceProvider = ServiceManager.Singleton.CurrentProvider
        If p Is Nothing Then
            Throw New Exception("No current service provider")
        End If

        ' Only the outermost call opens and closes the scope; nested calls on the same session run
        ' inside it.
        If _tran Is Nothing Then
            Try
                _tran = p.BeginNoTransaction()
                ExecuteServiceInternal(bs)
                _tran.Finish()
            Catch ex As Exception
                Throw
            Finally
                ' Cleared on success and on failure, so the next outermost call opens a new scope.
                _tran = Nothing
            End Try
        Else
            ExecuteServiceInternal(bs)
        End If

    End Sub

    Public Sub ExecuteService(ByVal bs As BusinessService)
        Dim p As IServiceProvider = ServiceManager.Singleton.CurrentProvider
        If p Is Nothing Then
            Throw New Exception("No current service provider")
        End If

        ' Example: service A calls ExecuteService for B on the same session; B runs in A's
        ' transaction, and only A commits or rolls back.
        If _tran Is Nothing Then
            Try
                _tran = p.BeginTransaction()
                ExecuteServiceInternal(bs)
                _tran.Commit()
            Catch ex As Exception
                ' If BeginTransaction itself throws, _tran is still Nothing and there is nothing
                ' to roll back.
                If Not _tran Is Nothing Then
                    _tran.Rollback()
                End If
                Throw
            Finally
                _tran = Nothing
            End Try
        Else
            ExecuteServiceInternal(bs)
        End If
    End Sub

    ''' <summary>
    ''' The event is raised only after the task returns, so a task that throws raises no
    ''' ServiceExecuted.
    ''' </summary>
    Private Sub ExecuteServiceInternal(ByVal bs As BusinessService)

        bs.CallExecuteTask(Me)
        ServiceManager.Singleton.RaiseServiceServiceExecuted(bs, Me)
    End Sub

End Class


''' <summary>
''' Holds process-wide state: the provider every ServiceSession uses and the event handlers raised
''' after each service runs.
''' </summary>
Public Class ServiceManager
    Private Shared _singleton As ServiceManager = Nothing

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Singleton() As ServiceManager
        Get
            ' Created lazily on first access, and the same instance is returned on every later
            ' call.
            If _singleton Is Nothing Then
                _singleton = New ServiceManager
            End If

            Return _singleton
        End Get
    End Property

    ''' <summary>
    ''' Must be set before any ServiceSession call, or that call throws "No current service
    ''' provider".
    ''' </summary>
    Public CurrentProvider As IServiceProvider

    Public Event ServiceExecuted(ByVal bs As BusinessService, ByVal session As ServiceSession)

    Friend Sub RaiseServiceServiceExecuted(ByVal bs As BusinessService, ByVal session As ServiceSession)
        RaiseEvent ServiceExecuted(bs, session)
    End Sub

End Class
