Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework.PageManager

''' <summary>
''' Lists the visits a search asks for: the options come with the command that opens the page, and
''' the text typed in the search box narrows them to visitors whose name contains it.
''' </summary>
Public Class SearchOccasionUI
    Inherits OccasionListPageBase

    ''' <summary>
    ''' Opens the one search page with the options of the arguments.
    ''' </summary>
    Public Class ProviderClass
        Implements IPageProvider

        Private Shared _page As SearchOccasionUI
        Private ReadOnly _args As ViewSearchPageCommand.Arguments

        Public Sub New(ByVal args As ViewSearchPageCommand.Arguments)
            _args = If(args, New ViewSearchPageCommand.Arguments)
        End Sub

        Public Function GetPage() As IPage Implements IPageProvider.GetPage
            If _page Is Nothing OrElse _page.IsDisposed Then _page = New SearchOccasionUI
            _page._options = _args.SearchOptions
            Return _page
        End Function
    End Class

    Private WithEvents txtSearch As New TextBox With {.BorderStyle = BorderStyle.FixedSingle, .Width = 170}
    Private _options As New IVisitOccasionServices.GetListOptions

    Public Sub New()
        MyBase.New()
        Controls.Add(txtSearch)
        txtSearch.BringToFront()
    End Sub

    Private Sub SearchOccasionUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hdrInfo.InfoImage = My.Resources.w8_search_top
        txtSearch.Left = hdrInfo.lblInfoText.Left + hdrInfo.lblInfoText.Width + 5
        txtSearch.Top = hdrInfo.lblInfoText.Top
    End Sub

    Public Overrides Sub Activated()
        txtSearch.Text = If(_options.FieldFilterValue, String.Empty)
        MyBase.Activated()
    End Sub

    Protected Overrides Function GetSearchOptions() As IVisitOccasionServices.GetListOptions
        _options.GetImages = True
        ' Text the user typed (not the value the command came with, e.g. a host's name) is a
        ' visitor-name search.
        If txtSearch.Text <> _options.FieldFilterValueAsString Then
            _options.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorName
            _options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Contains
        End If
        _options.FieldFilterValue = txtSearch.Text
        Return _options
    End Function

    Protected Overrides Function GetSearchOptionsAsText(ByVal strings As ManagerStringTable) As String
        Return strings.StartPageUI_lnkSearchOccasions
    End Function

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        MyBase.LocalizePage(strings)
        hdrInfo.InfoHeaderText = strings.StartPageUI_lnkSearchOccasions
        hdrInfo.InfoText = strings.ApplyMacros(strings.SearchOccasionUI_hdrInfoInfoTextLine)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Search()
        End If
    End Sub

End Class
