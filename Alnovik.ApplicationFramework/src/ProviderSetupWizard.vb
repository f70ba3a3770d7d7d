Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms
Imports Alnovik.BusinessServices

''' <summary>
''' Encapsulates a standard setup wizard, that can be used 
''' to setup a data provider. It's typically used in the 
''' administration applications.
''' </summary>
''' 
Public Class ProviderSetupWizard

    ' --------- Fields --------------------------

    Private _wizard As WizardUI
    Private _startPage As SetupWizardStartPage
    Private WithEvents _actionPage As SetupWizardActionPage
    Private WithEvents _progressPage As SetupWizardProgressPage
    Private _finishPage As SetupWizardFinishPage
    Private WithEvents _providerSelectPage As SetupWizardProviderPage
    Private _selectedProviderType As IProviderType
    ''' <summary>
    ''' Set only by SaveProviderInfo. It is returned only when the wizard finishes.
    ''' </summary>
    Private _savedInfo As ProviderInfo

    ' --------- Constructors --------------------

    Public Sub New()
        ' construct pages
        _startPage = New SetupWizardStartPage()
        ' Pages are built once and reused each time SynchPages rebuilds the page list.
        _actionPage = New SetupWizardActionPage()
        _progressPage = New SetupWizardProgressPage()
        _finishPage = New SetupWizardFinishPage()
        _providerSelectPage = New SetupWizardProviderPage()
    End Sub

    ' --------- Public Methods  -----------------

    ''' <summary>
    ''' Shows the setup wizard.
    ''' </summary>
    ''' <param name="factory">Provides the list of 
    ''' provider types to choose from.</param>
    ''' 
    Public Function ShowWizard(ByVal factory As IProviderFactory, ByVal currentInfo As ProviderInfo) As ProviderInfo
        ' get provider types
        Dim types As List(Of IProviderType) = factory.CreateProviderTypeList()
        ' set them on the page, so user can select one if necessary
        _providerSelectPage.PopulateProviderTypes(types)

        ' With no saved info, the demo action is chosen, and SynchPages then picks the first
        ' provider type on its own.
        If currentInfo Is Nothing Then
            ' there is no existing provider info: this is the first run of a new DB

            ' set page data
            _providerSelectPage.PopulateProviderTypes(types)

            'set action to demo connection
            _actionPage.SelectedAction() = SetupWizardActionPage.Action.DemoConnectToServer
        Else
            ' there is existing provider info: we will connect to existing DB or recreate

            ' we will connect to existing
            _actionPage.SelectedAction = SetupWizardActionPage.Action.ConnectToExisting

            ' find the configured provider type
            For Each type As IProviderType In types
                ' Compares the assembly file name without its folder and the class name, both
                ' case-insensitive. A provider whose assembly moved to another folder still
                ' matches.
                If Me.CompareProviderInfo(currentInfo, type) Then
                    ' select this type
                    _providerSelectPage.SelectedProviderType = type
                    ' The stored connection string goes through Crpthlp.unpack with the fixed key
                    ' before the provider type uses it.
                    Dim connStr As String = currentInfo.ProviderConnectionString
                    Dim crp As New Crpthlp()
                    connStr = crp.unpack(connStr, "CONNECTION_KEY_PLACEHOLDER")
                    type.ConnectionString = connStr
                    ' The first match wins. If none matches, no type is preselected and
                    ' _selectedProviderType stays Nothing until the provider page moves on.
                    Exit For
                End If
            Next
        End If

        ' create settings
        Dim settings As New WizardUI.WizardSettings()
        ' Needs CommonApplication.Singleton and its resources loaded before ShowWizard is called.
        settings.DialogText = CommonApplication.Singleton.Resources.Strings.ProviderSetupWizard_DialogText
        settings.MainImage = My.Resources.server_32

        ' construct wizard
        _wizard = New WizardUI()
        ' set pages
        SynchPages()
        ' show wizard
        If _wizard.ShowDialog(settings, CommonApplication.Singleton.MainUI) = _
                WizardUI.WizardResult.WizardFinished Then
            ' wizard finished successfully
            Return _savedInfo
        Else
            ' wizard canceled or error
            Return Nothing
        End If
    End Function

    ' --------- Private Methods ----------------

    Private Function CompareProviderInfo(ByVal provInfo As Alnovik.BusinessServices.ProviderInfo, ByVal provType As IProviderType) As Boolean
        ' Path.GetFileName returns Nothing for Nothing, so a missing assembly or class name throws
        ' here instead of giving False.
        Return ( _
                Path.GetFileName(provType.AssemblyFileName).ToLower() = _
                Path.GetFileName(provInfo.ProviderAssembly).ToLower() AndAlso _
                provType.ClassName.ToLower() = provInfo.ProviderClass.ToLower() _
        )
    End Function

    ''' <summary>
    ''' The settings page comes from the chosen type, so the page list is rebuilt once the choice is
    ''' made.
    ''' </summary>
    Private Sub _providerSelectPage_OnMoveNext() Handles _providerSelectPage.OnMoveNext
        _selectedProviderType = _providerSelectPage.SelectedProviderType
        SynchPages()
    End Sub

    ''' <summary>
    ''' A change of action adds or drops the provider and settings pages, so the list is rebuilt.
    ''' </summary>
    Private Sub _actionPage_OnMoveNext() Handles _actionPage.OnMoveNext
        SynchPages()
    End Sub

    ''' <summary>
    ''' The whole action runs on the UI thread as soon as the progress page appears.
    ''' </summary>
    Private Sub _progressPage_OnActivated() Handles _progressPage.OnActivated
        ' do it
        PerformActionInteractive()
    End Sub

    ''' <summary>
    ''' On success the wizard moves on to the finish page. On any exception it shows the error and
    ''' steps back one page. Reaching the progress page again reruns the whole action.
    ''' </summary>
    Private Sub PerformActionInteractive()
        Try
            PerformAction()
            ' next page
            _wizard.MoveNext()
        Catch ex As Exception
            ' something went wrong - report error
            CommonApplication.Singleton.Resources.ShowException(ex, "Error")
            ' stay here
            _wizard.MovePrevious()
        End Try
    End Sub

    ''' <summary>
    ''' Steps run in order: create if needed, test, save. An exception stops the later steps, so
    ''' nothing is saved unless the connection test passed.
    ''' </summary>
    Private Sub PerformAction()
        Dim strings As CommonStringTable = CommonApplication.Singleton.Resources.Strings
        ' clear status message
        SetProgressMessage("")

        ' switch on action
        Select Case _actionPage.SelectedAction()

            ' Intentionally empty: connecting to an existing database only tests and saves.
            Case SetupWizardActionPage.Action.ConnectToExisting
                ' connect to existing: need to test connection and
                ' save new connstr and assembly location
                ' so we skip creating db

            Case SetupWizardActionPage.Action.CreateNew
                ' need to create db
                ' set status message
                SetProgressMessage(strings.ProviderSetupWizard_StatusCreatingDB)
                ' do it
                CreateDatabase()

            Case SetupWizardActionPage.Action.DemoConnectToServer
                SetProgressMessage(strings.ProviderSetupWizard_StatusCreatingDB)
                ' do it
                CreateDatabase()
        End Select

        ' set status message
        SetProgressMessage(strings.ProviderSetupWizard_StatusTestConnect)
        ' test connection
        TestConnection()

        ' set status message
        SetProgressMessage(strings.ProviderSetupWizard_StatusSaveDetails)
        ' save provider info
        SaveProviderInfo()

        ' update local setup table if successfully connected to the existing server
        If _actionPage.SelectedAction() = SetupWizardActionPage.Action.ConnectToExisting Then
            ' Runs only after the details are saved, and loads a fresh provider instance.
            Dim assemblyLoader As New ProviderAssemblyLoader()

            Dim provider As Alnovik.BusinessServices.IServiceProvider = assemblyLoader.Load(Me.GetProviderInfo())
            'If the connection string contains "dat", update the local setup table
            If _selectedProviderType.ConnectionString.Contains("dat") Then
                provider.UpdateSetUpCe(_selectedProviderType.ConnectionString)
            Else
                'Do nothing
            End If

        End If

        strings = Nothing
    End Sub

    ''' <summary>
    ''' DoEvents lets the label repaint during the synchronous work. It also processes any other
    ''' queued input, such as button clicks, while the action runs.
    ''' </summary>
    Private Sub SetProgressMessage(ByVal msg As String)
        _progressPage.lblInfo.Text = msg
        _progressPage.lblInfo.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Create, test and update each load their own provider instance. None is shared between steps.
    ''' </summary>
    Private Sub CreateDatabase()
        ' load assembly
        Dim assemblyLoader As New ProviderAssemblyLoader()
        Dim provider As Alnovik.BusinessServices.IServiceProvider = assemblyLoader.Load(Me.GetProviderInfo())

        ' connect & setup
        provider.Setup(_selectedProviderType.ConnectionString)
    End Sub

    ''' <summary>
    ''' Only an exception from SetConnectionString or Ping counts as failure. No result is checked
    ''' here.
    ''' </summary>
    Private Sub TestConnection()
        ' load assembly
        Dim assemblyLoader As New ProviderAssemblyLoader()
        Dim provider As Alnovik.BusinessServices.IServiceProvider = assemblyLoader.Load(Me.GetProviderInfo())

        ' set connstr
        provider.SetConnectionString(_selectedProviderType.ConnectionString)
        ' test connection
        provider.Ping()
    End Sub

    ''' <summary>
    ''' Page order is start, action, provider, settings, progress, finish. Demo omits the provider
    ''' and settings pages.
    ''' </summary>
    Private Sub SynchPages()
        ' clear page list
        _wizard.Pages.Clear()
        ' add start page
        _wizard.Pages.Add(_startPage)
        ' add action page 
        _wizard.Pages.Add(_actionPage)

        'If action page is demo, select 1st provider from list
        If _actionPage.SelectedAction() = SetupWizardActionPage.Action.DemoConnectToServer Then
            ' Requires at least one provider type. On an empty combo box, index 0 throws
            ' ArgumentOutOfRangeException.
            _providerSelectPage.cmbProviderType.SelectedIndex = 0
            _selectedProviderType = _providerSelectPage.SelectedProviderType
        Else
            ' add provider select page 
            _wizard.Pages.Add(_providerSelectPage)
        End If


        ' add provider sub pages (for customer, server, tcp/ip, etc)
        If Not _selectedProviderType Is Nothing Then
            ' add settings page
            Dim settingsPage As WizardUI.IWizardPage = _
                _selectedProviderType.CreateWizardPage( _
                    _actionPage.SelectedAction, _
                    _actionPage.DBCompanyName _
                )
            ' In demo mode the settings page is still created but never shown.
            If Not settingsPage Is Nothing AndAlso _
                    Not _actionPage.SelectedAction() = SetupWizardActionPage.Action.DemoConnectToServer Then
                _wizard.Pages.Add(settingsPage)
            End If
        End If
        ' add progress page
        _wizard.Pages.Add(_progressPage)
        ' add finish page
        _wizard.Pages.Add(_finishPage)
    End Sub

    Private Sub SaveProviderInfo()
        ' describe located provider
        Dim configInfo As ProviderInfo = Me.GetProviderInfo()
        ' Set before persisting. If saving throws, the wizard does not finish and ShowWizard
        ' returns Nothing.
        _savedInfo = configInfo

        ' save it
        If ( _
                configInfo.IsNewUpgradeLocation( _
                    CommonApplication.Singleton.ApplicationShortName _
                ) _
        ) Then _
            configInfo.RemoveLocalProviderInfo(CommonApplication.Singleton.ApplicationShortName)
        ' Exactly one of UpdateProviderLocation or Save runs, after the optional removal above.
        If ( _
                configInfo.IsNeedToUpgradeLocation( _
                    CommonApplication.Singleton.ApplicationShortName _
                ) _
        ) Then _
           configInfo.UpdateProviderLocation(CommonApplication.Singleton.ApplicationShortName) _
        Else _
            configInfo.Save(CommonApplication.Singleton.ApplicationShortName, False)
    End Sub

    ''' <summary>
    ''' Builds a new ProviderInfo on every call. It throws if no provider type has been selected.
    ''' </summary>
    Private Function GetProviderInfo() As ProviderInfo
        Dim configInfo As New ProviderInfo()
        configInfo.ProviderAssembly = _selectedProviderType.AssemblyFileName
        configInfo.ProviderClass = _selectedProviderType.ClassName
        configInfo.ProviderConnectionString = _selectedProviderType.ConnectionString
        Return configInfo
    End Function

End Class
