Imports Alnovik.ApplicationFramework

''' <summary>
''' Pages shown through the page manager, and the back and forward commands as the toolbar runs them.
''' </summary>
Public Class PageNavigationTests

    Private Class TestPage
        Inherits UserControl
        Implements PageManager.IPage, PageManager.IPageProvider

        Public Veto As Boolean

        Public Property PageProvider As PageManager.IPageProvider Implements PageManager.IPage.PageProvider

        Public ReadOnly Property PageControl As Control Implements PageManager.IPage.PageControl
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property InfoImage As Image Implements PageManager.IPage.InfoImage
            Get
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property InfoText As String Implements PageManager.IPage.InfoText
            Get
                Return Name
            End Get
        End Property
        Public Sub Activated() Implements PageManager.IPage.Activated
        End Sub
        Public Sub QueryClose(ByRef cancel As Boolean) Implements PageManager.IPage.QueryClose
            cancel = Veto
        End Sub
        Public Function GetPage() As PageManager.IPage Implements PageManager.IPageProvider.GetPage
            Return Me
        End Function
    End Class

    <Fact>
    Public Sub ShowPages_ThenBackAndForward_FollowTheHistory()
        Dim app As New TestApplication()
        Dim container As New Panel()
        app.Pages.Container = container
        Dim nav As StandardCommands = app.Commands.StandardCommands
        Dim first As New TestPage With {.Name = "first"}
        Dim second As New TestPage With {.Name = "second"}

        Assert.True(app.Pages.TryShowPage(first))
        Assert.False(nav.NavigateBack.Enabled)
        Assert.True(app.Pages.TryShowPage(second))
        Assert.Same(second, app.Pages.ActivePage)
        Assert.Single(container.Controls.Cast(Of Control))
        Assert.True(nav.NavigateBack.Enabled)
        Assert.False(nav.NavigateForward.Enabled)

        nav.NavigateBack.Execute(Me)
        Assert.Same(first, app.Pages.ActivePage)
        Assert.False(nav.NavigateBack.Enabled)
        Assert.True(nav.NavigateForward.Enabled)

        nav.NavigateForward.Execute(Me)
        Assert.Same(second, app.Pages.ActivePage)
        Assert.True(nav.NavigateBack.Enabled)
        Assert.False(nav.NavigateForward.Enabled)

        ' A disabled command does nothing.
        nav.NavigateForward.Execute(Me)
        Assert.Same(second, app.Pages.ActivePage)
    End Sub

    <Fact>
    Public Sub BackRefusedByThePage_KeepsTheHistory()
        Dim app As New TestApplication()
        app.Pages.Container = New Panel()
        Dim nav As StandardCommands = app.Commands.StandardCommands
        Dim first As New TestPage With {.Name = "first"}
        Dim second As New TestPage With {.Name = "second"}
        app.Pages.TryShowPage(first)
        app.Pages.TryShowPage(second)

        ' The page keeps unsaved changes the first time, then lets go.
        second.Veto = True
        nav.NavigateBack.Execute(Me)
        Assert.Same(second, app.Pages.ActivePage)
        second.Veto = False
        nav.NavigateBack.Execute(Me)
        Assert.Same(first, app.Pages.ActivePage)
        Assert.True(nav.NavigateForward.Enabled)
    End Sub

End Class
