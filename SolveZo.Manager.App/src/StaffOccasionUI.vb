Imports SolveZo.Common
Imports SolveZo.BusinessServices

''' <summary>
''' Lists the staff logged in.
''' </summary>
Public Class StaffOccasionUI
    Inherits OccasionListPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of StaffOccasionUI)

    Protected Overrides Function GetSearchOptions() As IVisitOccasionServices.GetListOptions
        Dim options As New IVisitOccasionServices.GetListOptions()
        options.GetImages = True
        options.DateFilter = IVisitOccasionServices.DateFilterType.LoggedInStaff
        options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.LastLoggedInHost
        Return options
    End Function

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        MyBase.LocalizePage(strings)
        hdrInfo.InfoHeaderText = strings.StaffOccasionUI_hdrInfoInfoHeaderText
        hdrInfo.InfoText = strings.ApplyMacros(strings.StaffOccasionUI_hdrInfoInfoTextLine)
    End Sub

    Protected Overrides Function GetOccasionListViewType() As OccasionListViewType
        Return OccasionListViewType.LoggedInStaffOccasion
    End Function

End Class
