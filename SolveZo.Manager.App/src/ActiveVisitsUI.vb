Imports SolveZo.Common
Imports SolveZo.BusinessServices

''' <summary>
''' Lists the visitors signed in and not yet signed out.
''' </summary>
Public Class ActiveVisitsUI
    Inherits OccasionListPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of ActiveVisitsUI)

    Protected Overrides Function GetSearchOptions() As IVisitOccasionServices.GetListOptions
        Dim options As New IVisitOccasionServices.GetListOptions()
        options.GetImages = True
        options.DateFilter = IVisitOccasionServices.DateFilterType.AllNotLoggedOut
        Return options
    End Function

    Protected Overrides Function GetSearchOptionsAsText(ByVal strings As ManagerStringTable) As String
        Return strings.StartPageUI_lnkViewCurrentlyLoggedIn
    End Function

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        MyBase.LocalizePage(strings)
        hdrInfo.InfoHeaderText = strings.StartPageUI_lnkViewCurrentlyLoggedIn
        hdrInfo.InfoText = strings.ApplyMacros(strings.ActiveVisitsUI_hdrInfoInfoTextLine)
    End Sub

    Protected Overrides Function GetOccasionListViewType() As OccasionListViewType
        Return OccasionListViewType.ActiveOccasion
    End Function

End Class
