Imports System.Collections.Generic
Imports Alnovik.CommonMisc

''' <summary>
''' This class manages forms in applications.
''' </summary>
''' 
Public Class PageManager
#Region "---- Properties ----------------"

    ''' <summary>
    ''' The container.
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public Property Container() As System.Windows.Forms.Control
        Get
            Return _container
        End Get
        Set(ByVal value As System.Windows.Forms.Control)
            _container = value
        End Set
    End Property

    ''' <summary>
    ''' Only direct children of the container that implement IPage are returned. Throws if
    ''' Container has not been set.
    ''' </summary>
    Public Function GetContainerPages() As List(Of IPage)
        Dim pages As New List(Of IPage)()
        For Each c As Object In _container.Controls
            If TypeOf c Is IPage Then _
                pages.Add(DirectCast(c, IPage))
        Next
        Return pages
    End Function

    ''' <summary>
    ''' The currently active page.
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public ReadOnly Property ActivePage() As IPage
        Get
            Return _activePage
        End Get
    End Property

#End Region
#Region "----  Fields --------------------"

    ' The container that stores the pages.

    Private _container As System.Windows.Forms.Control
    ' The active page.

    Private _activePage As IPage = Nothing

    Private _navigation As PageNavigationManager
    ''' <summary>
    ''' Remembers a passed security check, so later security pages open without asking again
    ''' until a non-setting page is requested.
    ''' </summary>
    Private _IsAuthorized As Boolean = False

#End Region
#Region "---- Events --------------------"

    ''' <summary>
    ''' Fires before a page is shown.
    ''' </summary>
    ''' <param name="page"></param>
    ''' 
    Public Event BeforePageShown(ByVal page As IPage)

    ''' <summary>
    ''' Fires after a page has been shown.
    ''' </summary>
    ''' <param name="page"></param>
    ''' 
    Public Event AfterPageShown(ByVal page As IPage)

    ''' <summary>
    ''' Fires after a page has been closed.
    ''' </summary>
    ''' <param name="page"></param>
    ''' 
    Public Event AfterPageClosed(ByVal page As IPage)

    ''' <summary>
    ''' Handlers are expected to set page.IsAuthorized. With no handler, the page's current
    ''' value decides.
    ''' </summary>
    Public Event SecurityPageCheck(ByVal page As ISettingPage)

#End Region
#Region "---- Constructors --------------"

    ''' <summary>
    ''' Creates new PageManager
    ''' </summary>
    ''' 
    Public Sub New()

        ' The navigation manager subscribes to this instance's page events, so history tracks
        ' every page shown and closed here.
        _navigation = New PageNavigationManager(Me)

    End Sub

#End Region
#Region "---- Public methods  -----------"

    ''' <summary>
    ''' The page navigation manager.
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public ReadOnly Property Navigation() As PageNavigationManager
        Get
            Return _navigation
        End Get
    End Property

    ''' <summary>
    ''' Returns False if the provider gives no page, authorization fails or the active page
    ''' vetoes closing. BeforePageShown fires before the old page is asked to close, so it fires
    ''' even when closing is vetoed. The new control is added hidden, docked, brought to front
    ''' and then shown. AfterPageShown fires before Activated.
    ''' </summary>
    Public Function TryShowPage(ByVal prov As IPageProvider) As Boolean
        ' activate page (we do it through function, to let different 
        ' page providers be used and to be more generic)
        Dim page As IPage = prov.GetPage()
        If page Is Nothing Then
            Return False
        End If

        'security check here 

        If TypeOf (page) Is ISettingPage Then
            Dim setPage As ISettingPage = CType(page, ISettingPage)
            ' The check runs only while not yet authorized.
            If ((setPage.IsSecurityPage()) AndAlso (_IsAuthorized = False)) Then
                RaiseEvent SecurityPageCheck(setPage)
                _IsAuthorized = setPage.IsAuthorized
                If Not _IsAuthorized Then
                    Return False
                End If
            End If
        Else
            ' Any non-setting page request clears authorization, even if that page then fails
            ' to show.
            _IsAuthorized = False
        End If

        ' fire event
        RaiseEvent BeforePageShown(page)
        ' do it
        page.PageProvider = prov

        ' check if current page is already active (should not prompt to restart)
        If page Is _activePage Then
            ' only call Activated
            _activePage.Activated()
            ' success
            Return True
        End If

        ' try to close current page
        If Not TryCloseActivePage() Then
            ' failed
            Return False
        End If

        ' check if page is localizable
        If TypeOf page Is ILocalizable Then
            ' localize the page
            DirectCast(page, ILocalizable).Localize()
        End If

        ' now set new page
        ' insert in form layout
        ' Reset the location of the user control - fix for a problem
        ' in some dev environments.
        page.PageControl.Visible = False
        ' add
        _container.Controls.Add(page.PageControl)

        ' set location 
        page.PageControl.Dock = System.Windows.Forms.DockStyle.Fill
        ' set it topmost
        page.PageControl.BringToFront()
        ' make it visible
        page.PageControl.Visible = True

        ' keep track of active page
        _activePage = page

        ' fire event
        RaiseEvent AfterPageShown(page)

        ' fire another event
        _activePage.Activated()

        ' success
        Return True
    End Function

    ' Tries to close the active page.

    Public Function TryCloseActivePage() As Boolean
        ' is there an active page?
        If _activePage Is Nothing Then
            ' success
            Return True
        End If

        ' perform the closing
        Dim cancel As Boolean = False
        ' The page vetoes closing by setting cancel to True. Once the control is removed,
        ' AfterPageClosed fires while _activePage still refers to the closed page.
        _activePage.QueryClose(cancel)
        ' was it succesful?
        If cancel Then
            ' canceled
            Return False
        End If

        ' close succesful
        _container.Controls.Remove(_activePage.PageControl)
        ' fire event
        RaiseEvent AfterPageClosed(_activePage)
        ' remove 
        _activePage = Nothing
        ' success
        Return True
    End Function

#End Region

    Public Interface IPageProvider
#Region "---- Interface  ----------------"

        ''' <summary>
        ''' Returning Nothing makes TryShowPage return False and change nothing.
        ''' </summary>
        Function GetPage() As IPage

#End Region
    End Interface

    ''' <summary>
    ''' Interface for a page.
    ''' </summary>
    ''' 
    Public Interface IPage
#Region "---- Interface  ----------------"

        ' The control that is displayed in the user interface.

        ReadOnly Property PageControl() As System.Windows.Forms.Control

        ''' <summary>
        ''' Called on every show, including when the active page is requested again. That repeat
        ''' skips closing and close events.
        ''' </summary>
        Sub Activated()

        ' Queries for closing the page.

        Sub QueryClose(ByRef cancel As Boolean)

        ''' <summary>
        ''' The info image.
        ''' </summary>
        ''' <returns></returns>
        ''' 
        ReadOnly Property InfoImage() As System.Drawing.Image

        ''' <summary>
        ''' The info text.
        ''' </summary>
        ''' <returns></returns>
        ''' 
        ReadOnly Property InfoText() As String

        ''' <summary>
        ''' Set by TryShowPage before the page is shown. Navigation history stores this
        ''' provider, not the page.
        ''' </summary>
        Property PageProvider() As IPageProvider

#End Region
    End Interface

    Public Interface ISettingPage
        Function IsSecurityPage() As Boolean
        ''' <summary>
        ''' Read right after SecurityPageCheck is raised.
        ''' </summary>
        Property IsAuthorized As Boolean

    End Interface

    Public Interface IRefreshable
        Sub RefreshPage()
    End Interface



End Class
