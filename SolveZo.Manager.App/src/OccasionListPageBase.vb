' A base page that lists visit occasions in lvwOccasions and reloads the list on activation,
' location-tab changes, check-out, timer refresh and explicit refresh. Subclasses supply the query
' through GetSearchOptions. Search then applies the selected location to it, keeps it for printing
' and passes it to the list on the UI thread. Application status updates mark the page as needing
' an update, and global settings changes rebuild the list columns. Activated and Load subscribe to
' application-wide events, and the Disposed handler removes those subscriptions.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework.PageManager
Imports Alnovik.BusinessServices
Imports Alnovik.WinFormsControls
Imports Alnovik.Standard
Imports System.Drawing.Printing
Imports System.ComponentModel

Public Class OccasionListPageBase
    Inherits PageBase
    Implements IPrintablePage
    Implements IRefreshable

    ''' <summary>
    ''' Set by OnStatusUpdated and by Search; Activated runs a search only while this is True.
    ''' </summary>
    Private _needsUpdate As Boolean = True
    Private _isInitalized As Boolean = False
    ''' <summary>
    ''' Options of the most recent search, with the location already applied; they are passed to the
    ''' print document so the printout matches what was searched.
    ''' </summary>
    Private _lastSearchOptions As IVisitOccasionServices.GetListOptions
    ''' <summary>
    ''' True only while Refresh_List runs, so that a timer-driven Activated keeps the current column
    ''' widths.
    ''' </summary>
    Private _isUpdatedByTimer As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overrides Sub Activated()
        ' Removing before adding keeps a single RefreshList subscription, even though Activated
        ' runs on every activation and again from Refresh_List.
        RemoveHandler VisitOccasionList.RefreshList, AddressOf Refresh_List
        AddHandler VisitOccasionList.RefreshList, AddressOf Refresh_List

        MyBase.Activated()
        StartStatusNotification()
        ' The list is initialised with the subclass's view type before any search runs.
        lvwOccasions.Init(GetOccasionListViewType())

        If _needsUpdate AndAlso ExecuteSearchOnStartup Then
            Search()
        End If
        If Not _isUpdatedByTimer Then
            lvwOccasions.RefreshColumnWide()
        End If
    End Sub

    ''' <summary>
    ''' Subclasses override this to choose another list view type; the default is active occasions.
    ''' </summary>
    Protected Overridable Function GetOccasionListViewType() As OccasionListViewType
        Return OccasionListViewType.ActiveOccasion
    End Function

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        lvwOccasions.Localize()
    End Sub

    Public Overrides ReadOnly Property InfoImage() As System.Drawing.Image
        Get
            Return My.Resources.user_32
        End Get
    End Property

    ''' <summary>
    ''' Formats the resource text for a capped result by filling its macro with maxCount.
    ''' </summary>
    Private Function ShowMaxSearchResultMessage(ByVal maxCount As Long) As String
        Dim result As String = String.Empty
        With ManagerApplication.Singleton.Resources
            result = .Strings.ApplyMacros(.Strings.VisitOccasionList_TextSearchReturnedManyResultsPart, maxCount)
        End With
        Return result
    End Function

    Public Overrides ReadOnly Property InfoText() As String
        Get
            ' The list's own info message, when shown, takes precedence over the count text.
            If lvwOccasions.InfoTextVisible Then
                Return lvwOccasions.InfoTextMessage
            End If

            With ManagerApplication.Singleton.Resources.Strings
                Dim text As String = .ApplyMacros(.OccasionListPageBase_nbrOfVisitOccationsLabel, lvwOccasions.Items.Count)
                Dim markedCount As Integer = lvwOccasions.SelectedItems.Count
                ' A selection adds the marked count. With no selection, a list whose size equals
                ' MaxItemsToReturn is treated as truncated: if the cap were 500 and 500 rows
                ' loaded, the many-results message would replace the count text.
                If (markedCount > 0) Then
                    text &= ", " & .ApplyMacros(.OccasionListPageBase_nbrOfMarkedLabel, markedCount)
                ElseIf (IVisitOccasionServices.GetListOptions.MaxItemsToReturn = lvwOccasions.Items.Count) Then
                    text = ShowMaxSearchResultMessage(IVisitOccasionServices.GetListOptions.MaxItemsToReturn)
                End If
                Return text
            End With
        End Get
    End Property

    ''' <summary>
    ''' Keeps the delegate so the same instance can be removed later, and so StartStatusNotification
    ''' subscribes at most once.
    ''' </summary>
    Private _statusUpdatedDelegate As StatusManager.StatusUpdatedDelegate = Nothing
    Private Sub StartStatusNotification()
        If (_statusUpdatedDelegate Is Nothing) Then
            _statusUpdatedDelegate = New StatusManager.StatusUpdatedDelegate(AddressOf Me.OnStatusUpdated)
            AddHandler ManagerApplication.Singleton.Status.StatusUpdated, _statusUpdatedDelegate
        End If
    End Sub
    Private Sub StopStatusNotification()
        If (_statusUpdatedDelegate IsNot Nothing) Then
            RemoveHandler ManagerApplication.Singleton.Status.StatusUpdated, _statusUpdatedDelegate
        End If
    End Sub
    ''' <summary>
    ''' Only flags the page; the list is reloaded the next time the page is activated.
    ''' </summary>
    Private Sub OnStatusUpdated(ByVal session As ServiceSession)
        _needsUpdate = True
    End Sub

    ''' <summary>
    ''' Unsubscribes from the application-wide status and global settings events so they no longer reference this page.
    ''' </summary>
    Private Sub OccasionListPageBase_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        StopStatusNotification()
        If ManagerApplication.SingletonAvailable Then
            RemoveHandler ManagerApplication.Singleton.GlobalSettingsUpdated, AddressOf OnGlobalSettingsChanged
        End If
    End Sub

#Region "Search"

    ''' <summary>
    ''' The page info text depends on the selected count, so the main form is asked to refresh it.
    ''' </summary>
    Private Sub lvwOccasion_SelectionChanged() Handles lvwOccasions.SelectionChanged
        ManagerApplication.Singleton.MainForm.UpdatePageInfo()
    End Sub
    ''' <summary>
    ''' Search takes its location from the selected tab, so a tab change requires a new query.
    ''' </summary>
    Private Sub lvwOccasions_LocationTabChanged() Handles lvwOccasions.LocationTabChanged
        Search()
    End Sub

    ''' <summary>
    ''' session is forwarded unchanged to the list's search.
    ''' </summary>
    Public Overloads Sub Search(Optional ByVal session As ServiceSession = Nothing)
        Dim options As IVisitOccasionServices.GetListOptions = Me.GetSearchOptions()
        ' The base GetSearchOptions returns Nothing, so a subclass that does not override it fails
        ' here.
        If (options Is Nothing) Then
            Throw New ArgumentNullException("options", "Subclass of OccasionListPageBase must implement GetSearchOptions method")
        End If

        ' The selected location tab replaces any LocationID the subclass set.
        options.LocationID = lvwOccasions.SelectedLocationID
        Me._lastSearchOptions = options

        OccasionSearch(options, session)
        _needsUpdate = True
        ' Runs only after OccasionSearch has returned, because Invoke waits for the UI thread.
        OnSearchFinished()
        ManagerApplication.Singleton.MainForm.UpdatePageInfo()
    End Sub
    Protected Overridable Sub OnSearchFinished()
    End Sub

    ''' <summary>
    ''' Subclasses return False to stop Activated from searching automatically.
    ''' </summary>
    Protected Overridable ReadOnly Property ExecuteSearchOnStartup() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable Function GetSearchOptions() As IVisitOccasionServices.GetListOptions
        Return Nothing
    End Function
    ''' <summary>
    ''' This text is passed to the print document to describe the search criteria.
    ''' </summary>
    Protected Overridable Function GetSearchOptionsAsText(ByVal strings As ManagerStringTable) As String
        Return String.Empty
    End Function

    Private Delegate Sub OccasionSearchDelegate(ByVal options As IVisitOccasionServices.GetListOptions, ByVal session As ServiceSession)
    Private Sub OccasionSearch(ByVal options As IVisitOccasionServices.GetListOptions, ByVal session As ServiceSession)
        ' Invoke runs the call on the UI thread that owns the list and waits for it, so Search
        ' from a worker thread still finishes loading before it continues.
        If lvwOccasions.InvokeRequired Then
            Dim d As New OccasionSearchDelegate(AddressOf OccasionSearch)
            lvwOccasions.Invoke(d, New Object() {options, session})
        Else
            lvwOccasions.Search(options, session)
        End If
    End Sub
#End Region

    Public Shadows Function CreatePrintDocument() As System.Drawing.Printing.PrintDocument _
        Implements IPrintablePage.CreatePrintDocument

        ' Without a loaded list there is nothing to print, and callers get Nothing.
        If (lvwOccasions.CurrentList Is Nothing) Then
            Return Nothing
        End If

        Dim doc As New VisitOccasionListViewPrintDoc( _
            lvwOccasions, _
            _lastSearchOptions, _
            GetSearchOptionsAsText(ManagerApplication.Singleton.Resources.Strings), _
            Nothing, _
            1 _
        )
        Return doc
    End Function

#Region "IRefreshable"
    Public Sub RefreshPage() Implements IRefreshable.RefreshPage
        Search()
    End Sub
#End Region

#Region "GlobalSettings"
    ''' <summary>
    ''' The global settings subscription is made on Load and removed in the Disposed handler.
    ''' </summary>
    Private Sub OccasionListPageBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SinkGlobalSettingsChangedEvent()
    End Sub
    Private Sub SinkGlobalSettingsChangedEvent()
        If ManagerApplication.SingletonAvailable Then
            AddHandler ManagerApplication.Singleton.GlobalSettingsUpdated, AddressOf OnGlobalSettingsChanged
        End If
    End Sub
    Private Sub OnGlobalSettingsChanged()
        ManageGlobalSettingsChanged()
    End Sub
    Protected Overridable Sub ManageGlobalSettingsChanged()
        ' Columns are rebuilt on the inner list view so they reflect the changed global settings.
        Me.lvwOccasions.lvwOccasions.CreateColumns()
    End Sub
#End Region

    ''' <summary>
    ''' Handles the list's RefreshList event. It repeats activation with both flags set, so the list
    ''' and the page treat the update as timer-driven and leave column widths alone, then clears the
    ''' flags.
    ''' </summary>
    Private Sub Refresh_List()
        _isUpdatedByTimer = True
        lvwOccasions.Is2UpdatedByTimer = True
        Activated()
        lvwOccasions.Is2UpdatedByTimer = False
        _isUpdatedByTimer = False
    End Sub

    ''' <summary>
    ''' A check-out changes the occasions, so the list is queried again.
    ''' </summary>
    Private Sub lvwOccasions_AfterCheckOut() Handles lvwOccasions.AfterCheckOut
        Search()
    End Sub
End Class
