Imports Alnovik.BusinessServices

''' <summary>
''' Base class of every application. The application object is created once in Sub Main, and
''' its constructor makes it the Singleton, so pages, commands and controls reach it from
''' anywhere.
''' </summary>
Public MustInherit Class CommonApplication

    Private Shared _singleton As CommonApplication

    Private _resources As AppResources
    Private _commands As CommandManager
    Private _pages As PageManager
    Private _mainForm As Form
    Private _colorScheme As New VisualColorScheme()
    Private _waitUI As WaitUI

    ''' <summary>
    ''' Pages exist before the derived constructor runs, so commands created there can subscribe
    ''' to page events.
    ''' </summary>
    Public Sub New()
        _singleton = Me
        _pages = New PageManager()
        _commands = New CommandManager()
    End Sub

    Public Shared ReadOnly Property Singleton() As CommonApplication
        Get
            Return _singleton
        End Get
    End Property

    Public Property Resources() As AppResources
        Get
            Return _resources
        End Get
        Set(ByVal value As AppResources)
            _resources = value
        End Set
    End Property

    Public Property Commands() As CommandManager
        Get
            Return _commands
        End Get
        Set(ByVal value As CommandManager)
            _commands = value
        End Set
    End Property

    Public ReadOnly Property Pages() As PageManager
        Get
            Return _pages
        End Get
    End Property

    Private _isApplicationActivated As Boolean

    Public Property MainForm() As Form
        Get
            Return _mainForm
        End Get
        Set(ByVal value As Form)
            _mainForm = value
        End Set
    End Property

    ''' <summary>
    ''' The main form, also as the owner of dialogs. Nothing until Run has created it.
    ''' </summary>
    Public ReadOnly Property MainUI() As Form
        Get
            Return _mainForm
        End Get
    End Property

    Public ReadOnly Property ColorScheme() As VisualColorScheme
        Get
            Return _colorScheme
        End Get
    End Property

    ''' <summary>
    ''' Whether the application is the activated (foreground) one: one of its windows is the
    ''' active window, or holds the keyboard focus where no window manager marks one active.
    ''' It is taken on the windows' own thread whenever it idles, so that a timer's thread can read it.
    ''' </summary>
    Public Overridable ReadOnly Property IsApplicationActivated() As Boolean
        Get
            Return _isApplicationActivated
        End Get
    End Property

    Private Sub TakeApplicationActivated(ByVal sender As Object, ByVal e As EventArgs)
        _isApplicationActivated = Form.ActiveForm IsNot Nothing OrElse
            Application.OpenForms.Cast(Of Form)().Any(Function(f) Not f.InvokeRequired AndAlso f.ContainsFocus)
    End Sub

    ''' <summary>
    ''' Names the folders and the provider settings file of the application.
    ''' </summary>
    Public MustOverride ReadOnly Property ApplicationShortName() As String

    ''' <summary>
    ''' The provider types the setup wizard offers.
    ''' </summary>
    Protected MustOverride Function CreateProviderFactory() As IProviderFactory

    Protected MustOverride Function CreateNewMainDialog() As Form

    ''' <summary>
    ''' Returning False ends Run before the main form is created.
    ''' </summary>
    Public Overridable Function TryToLoginUser() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Runs once the provider is set and before the login; returning False ends Run.
    ''' </summary>
    Protected Overridable Function OnProviderLoaded() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Runs after the main form is created and before the message loop starts.
    ''' </summary>
    Protected Overridable Sub OnMainFormCreated()
    End Sub

    ''' <summary>
    ''' Starts the application: provider, login, main form, message loop. It returns when the
    ''' main form closes, or at once when a step gives up.
    ''' </summary>
    Public Overridable Sub Run(ByVal args() As String)
        Application.EnableVisualStyles()

        If Not LoadProvider() Then Return
        If Not OnProviderLoaded() Then Return
        If Not TryToLoginUser() Then Return

        MainForm = CreateNewMainDialog()
        OnMainFormCreated()
        AddHandler Application.Idle, AddressOf TakeApplicationActivated
        Try
            Application.Run(MainForm)
        Finally
            RemoveHandler Application.Idle, AddressOf TakeApplicationActivated
            _isApplicationActivated = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads the provider settings, or asks the setup wizard for them when none are saved, and
    ''' makes the provider they name the current one. False when the wizard is cancelled.
    ''' </summary>
    Protected Overridable Function LoadProvider() As Boolean
        Dim info As ProviderInfo
        Try
            info = ProviderInfo.Load(ApplicationShortName)
        Catch ex As ProviderInfo.NoProviderSettingsAvailableException
            info = ShowProviderSetupWizard(Nothing)
            If info Is Nothing Then Return False
        End Try

        ' Save packs only connection text that names a catalog; other text is stored plain,
        ' and unpack gives String.Empty for it.
        Dim connStr As String = New Crpthlp().unpack(info.ProviderConnectionString, "CONNECTION_KEY_PLACEHOLDER")
        If connStr <> String.Empty Then info.ProviderConnectionString = connStr

        ServiceManager.Singleton.CurrentProvider = New ProviderAssemblyLoader().Load(info)
        Return True
    End Function

    Protected Overridable Function ShowProviderSetupWizard(ByVal currentInfo As ProviderInfo) As ProviderInfo
        Return New ProviderSetupWizard().ShowWizard(CreateProviderFactory(), currentInfo)
    End Function

#Region " Timely operations "

    ''' <summary>
    ''' Shows the wait cursor, and with showDialog the wait dialog when the operation lasts
    ''' longer than a second.
    ''' </summary>
    Public Sub BeginTimelyOperation(ByVal showDialog As Boolean)
        Cursor.Current = Cursors.WaitCursor
        If showDialog Then
            If _waitUI Is Nothing Then _waitUI = New WaitUI()
            _waitUI.ResetMe()
            _waitUI.Show(MainForm, 1)
        End If
    End Sub

    Public Sub SetTimelyOperationProgress(ByVal current As Integer, ByVal max As Integer)
        If _waitUI IsNot Nothing Then _waitUI.SetProgress(current, max)
    End Sub

    Public Sub EndTimelyOperation()
        If _waitUI IsNot Nothing Then _waitUI.Hide()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class
