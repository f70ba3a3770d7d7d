Imports System.Collections
Imports Alnovik.CommonMisc

''' <summary>
''' Handles history of pages visited.
''' </summary>
''' 
Public Class PageNavigationManager

#Region "Fields"

    ''' <summary>
    ''' Stacks hold page providers, so going back calls GetPage again.
    ''' </summary>
    Private _back As Stack
    Private _forward As Stack

    Private _currentPage As PageManager.IPageProvider
    ''' <summary>
    ''' True from a back or forward request until the next page close, so that close is not pushed
    ''' as ordinary history.
    ''' </summary>
    Private _isNavigating As Boolean

#End Region

    ''' <summary>
    ''' Handlers stay attached for the page manager's lifetime.
    ''' </summary>
    Public Sub New(ByVal pageMngr As PageManager)
        ' add event handlers
        AddHandler pageMngr.AfterPageShown, AddressOf AfterPageShown
        AddHandler pageMngr.AfterPageClosed, AddressOf AfterPageClosed

        _back = New Stack()
        _forward = New Stack()
    End Sub

    ''' <summary>
    ''' Back and forward availability is recomputed after every shown page.
    ''' </summary>
    Private Sub AfterPageShown(ByVal page As PageManager.IPage)
        ' remember current page
        _currentPage = page.PageProvider

        If _back.Count > 0 Then
            CommonApplication.Singleton.Commands.StandardCommands.NavigateBack.Enabled = True
        Else
            CommonApplication.Singleton.Commands.StandardCommands.NavigateBack.Enabled = False
        End If

        If _forward.Count > 0 Then
            CommonApplication.Singleton.Commands.StandardCommands.NavigateForward.Enabled = True
        Else
            CommonApplication.Singleton.Commands.StandardCommands.NavigateForward.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' An ordinary page change pushes the closed page onto back and clears forward. The very first
    ''' page shown closes nothing, so back starts empty.
    ''' </summary>
    Private Sub AfterPageClosed(ByVal page As PageManager.IPage)
        ' pages are always removed from forward stack while navigating
        If Not _isNavigating Then
            ' keep in back stack
            _back.Push(page.PageProvider)
            ' clear forward stack
            clearForwardStack()
        Else
            ' no longer navigating
            _isNavigating = False
        End If
    End Sub

#Region "Public methods"

    ''' <summary>
    ''' Navigates to next page.
    ''' </summary>
    ''' 
    Public Sub NavigateToNextPage()
        ' is there somewhere to go?
        If _forward.Count = 0 Then
            ' With nothing to go forward to, the stacks and buttons stay as they are.
            Return
        End If
        ' begin navigation
        _isNavigating = True
        ' keep in back stack
        _back.Push(_currentPage)
        ' get next page
        Dim page As PageManager.IPageProvider = _
            CType(_forward.Pop(), PageManager.IPageProvider)
        ' activate it
        CommonApplication.Singleton.Pages.TryShowPage(page)
        ' no page was closed, so the navigation did not happen
        If _isNavigating Then
            _isNavigating = False
            _back.Pop()
            _forward.Push(page)
        End If
    End Sub

    ''' <summary>
    ''' Navigates back.
    ''' </summary>
    ''' 
    Public Sub NavigateToPreviousPage()
        ' is there somewhere to go?
        If _back.Count = 0 Then
            Return
        End If
        ' begin navigation
        _isNavigating = True
        ' keep in forward stack
        _forward.Push(_currentPage)
        ' get previous page
        Dim page As PageManager.IPageProvider = _
            CType(_back.Pop(), PageManager.IPageProvider)
        ' activate it
        CommonApplication.Singleton.Pages.TryShowPage(page)
        ' no page was closed, so the navigation did not happen
        If _isNavigating Then
            _isNavigating = False
            _forward.Pop()
            _back.Push(page)
        End If
    End Sub

#End Region

#Region "Private methods"

    Private Sub clearForwardStack()
        _forward.Clear()

        CommonApplication.Singleton.Commands.StandardCommands.NavigateForward.Enabled = False
    End Sub

    Private Sub clearBackStack()
        _back.Clear()

        CommonApplication.Singleton.Commands.StandardCommands.NavigateBack.Enabled = False
    End Sub

#End Region

End Class
