' Drives a list page of on-hold visits on top of OccasionListPageBase, which calls back for search
' options, header text and list view type. On load and again on each activation, the page restores
' three filter checkboxes from the remembered local settings. Two of them are shown only when the
' PIN-code or courier security module is active. Any checkbox change writes all three states back
' to the settings, saves them and refreshes the page. GetSearchOptions turns the checkboxes, the
' user's rights and the search text into the list query. The _init flag stops the restore during
' Load from triggering a save.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class OnHoldVisitsUI
  Inherits OccasionListPageBase

  ''' <summary>
  ''' True while Load restores checkbox states, so the shared CheckedChanged handler ignores those
  ''' programmatic changes instead of saving settings and refreshing mid-load.
  ''' </summary>
  Private _init As Boolean = True
  Private _host As Host
  ''' <summary>
  ''' Shadows the base class provider with a singleton provider, so every request for this page
  ''' returns the same instance and its Load runs only once.
  ''' </summary>
  Public Shared Shadows Provider As New GenericSingletonPageProvider(Of OnHoldVisitsUI)

  ''' <summary>
  ''' Re-syncs the two visit-type checkboxes each time the page is shown. Their handlers are
  ''' detached first because _init is already False here, and assigning Checked would otherwise save
  ''' settings and refresh the page.
  ''' </summary>
  Public Overrides Sub Activated()
    RemoveHandler chkPrebookedVisit.CheckedChanged, AddressOf chkViewToDaysPrebooked_CheckedChanged
    RemoveHandler chkPreRegisterVisit.CheckedChanged, AddressOf chkViewToDaysPrebooked_CheckedChanged

    chkPrebookedVisit.Visible = (ManagerApplication.Singleton.LocalSettings.ActivateGetPinCodeSecurityModule Or _
    ManagerApplication.Singleton.LocalSettings.ActivateCourierSecurityModule)

    chkPreRegisterVisit.Visible = (ManagerApplication.Singleton.LocalSettings.ActivateGetPinCodeSecurityModule Or _
    ManagerApplication.Singleton.LocalSettings.ActivateCourierSecurityModule)

    chkPrebookedVisit.Checked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPrebookedVisit
    ' Pre-registered filtering stays off whenever its checkbox is hidden, even if it was
    ' remembered as on. The prebooked checkbox keeps its remembered state regardless.
    chkPreRegisterVisit.Checked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPreRegisteredVisit AndAlso chkPreRegisterVisit.Visible

    AddHandler chkPrebookedVisit.CheckedChanged, AddressOf chkViewToDaysPrebooked_CheckedChanged
    AddHandler chkPreRegisterVisit.CheckedChanged, AddressOf chkViewToDaysPrebooked_CheckedChanged

    MyBase.Activated()
    ' Clearing a non-empty search box raises TextChanged, which runs a fresh unfiltered search.
    ' The guard skips a redundant search when the box is already empty.
    If txtSearch.Text <> String.Empty Then txtSearch.Text = String.Empty
  End Sub

  Protected Overrides Function GetSearchOptions() As Global.SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions
    Dim options As New IVisitOccasionServices.GetListOptions()
    options.GetImages = True

    If chkViewToDaysPrebooked.Checked = True Then
      options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.TodaysPrebookings
    Else
      options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.AllVisits
    End If

    ' Checking both boxes or neither means no restriction. Exactly one checked box selects that
    ' visit type; for example, prebooked on and pre-registered off gives PrebookedVisits. With
    ' both boxes hidden, the scope is fixed to PrebookedVisits whatever their Checked values are.
    If chkPrebookedVisit.Visible = True Or chkPreRegisterVisit.Visible = True Then
      If ((chkPrebookedVisit.Checked = True) AndAlso (chkPreRegisterVisit.Checked = True)) _
      OrElse ((chkPrebookedVisit.Checked = False) AndAlso (chkPreRegisterVisit.Checked = False)) Then
        options.VisitScope = SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions.VisitScopeType.AllVisits
      ElseIf ((chkPrebookedVisit.Checked = True) AndAlso (chkPreRegisterVisit.Checked = False)) Then
        options.VisitScope = SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions.VisitScopeType.PrebookedVisits
      ElseIf ((chkPrebookedVisit.Checked = False) AndAlso (chkPreRegisterVisit.Checked = True)) Then
        options.VisitScope = SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions.VisitScopeType.PreRegisteredVisits
      End If
    Else
      options.VisitScope = SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions.VisitScopeType.PrebookedVisits
    End If
    
    options.DateFilter = SolveZo.BusinessServices.IVisitOccasionServices.DateFilterType.NoDateFilter

    Dim _superUser As Boolean = ManagerApplication.Singleton.SelectedUser.IsSuperUser
    Dim _allowedCommandList As AllowedCommandList = ManagerApplication.Singleton.AllowedUserCommandList

    ' Super users, or users granted the MakeNotValidatedPrebookingsVisible command, see every
    ' on-hold visit. Everyone else sees only validated prebookings.
    If _superUser = True OrElse _
      _allowedCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.MakeNotValidatedPrebookingsVisible) = True Then
      options.OnHoldScope = IVisitOccasionServices.GetListOptions.OnHoldScopeType.AllOnHoldVisits
    Else
      options.OnHoldScope = IVisitOccasionServices.GetListOptions.OnHoldScopeType.ValidatedPrebookingsOnly
    End If

    ' The search box text filters on the match code by substring. An empty box leaves the Contains
    ' filter with an empty value.
    options.FieldFilter = IVisitOccasionServices.FieldFilterType.MatchCode

    options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Contains
    options.FieldFilterValue = txtSearch.Text


    Return options
  End Function

  Protected Overrides Function GetSearchOptionsAsText(ByVal strings As Common.ManagerStringTable) As String
    Return strings.OnHoldVisitsUI_hdrInfoInfoHeaderText
  End Function

  Protected Overrides Sub LocalizePage(ByVal strings As Common.ManagerStringTable)
    MyBase.LocalizePage(strings)
    hdrInfo.InfoHeaderText = strings.OnHoldVisitsUI_hdrInfoInfoHeaderText
    hdrInfo.InfoText = strings.ApplyMacros(strings.OnHoldVisitsUI_hdrInfoInfoTextLine)

    chkViewToDaysPrebooked.Text = strings.OnHoldVisitsUI_chkViewToDaysPrebooked

    chkPreRegisterVisit.Text = strings.OnHoldVisitsUI_chkViewPreRegisterVisit
    chkPrebookedVisit.Text = strings.OnHoldVisitsUI_chkViewPrebookedVisit

    ' Lays the two checkboxes out leftwards from chkViewToDaysPrebooked, 5 pixels apart, using
    ' their widths after the new text is set. For example, a Left of 400 and a width of 120 put
    ' chkPreRegisterVisit at 275.
    chkPreRegisterVisit.Left = chkViewToDaysPrebooked.Left - chkPreRegisterVisit.Width - 5
    chkPrebookedVisit.Left = chkPreRegisterVisit.Left - chkPrebookedVisit.Width - 5

    lvwOccasions.Localize()
  End Sub

  Private Sub ActiveVisitsUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    _init = True

    hdrInfo.InfoImage = My.Resources.w8_prebook_sml
    hdrInfo.InfoImageBackColor = Color.FromArgb(249, 204, 17)

    chkViewToDaysPrebooked.Checked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewTodaysPrebooked

    chkPrebookedVisit.Visible = (ManagerApplication.Singleton.LocalSettings.ActivateGetPinCodeSecurityModule = True OrElse _
    ManagerApplication.Singleton.LocalSettings.ActivateCourierSecurityModule = True)
    chkPreRegisterVisit.Visible = (ManagerApplication.Singleton.LocalSettings.ActivateGetPinCodeSecurityModule = True OrElse _
    ManagerApplication.Singleton.LocalSettings.ActivateCourierSecurityModule = True)

    chkPrebookedVisit.Checked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPrebookedVisit
    ' The same visibility-gated restore as in Activated. Here _init is True, so any CheckedChanged
    ' raised is ignored anyway.
    chkPreRegisterVisit.Checked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPreRegisteredVisit AndAlso chkPreRegisterVisit.Visible

    ' One handler serves all three checkboxes. It is attached only after their initial states are
    ' set.
    AddHandler chkViewToDaysPrebooked.CheckedChanged, AddressOf chkViewToDaysPrebooked_CheckedChanged
    AddHandler chkPrebookedVisit.CheckedChanged, AddressOf chkViewToDaysPrebooked_CheckedChanged
    AddHandler chkPreRegisterVisit.CheckedChanged, AddressOf chkViewToDaysPrebooked_CheckedChanged

    _init = False
  End Sub

  Protected Overrides Function GetOccasionListViewType() As SolveZo.Manager.App.OccasionListViewType
    Return SolveZo.Manager.App.OccasionListViewType.PrebookedOccasion
  End Function

  ''' <summary>
  ''' Persists all three checkbox states together, whichever one changed. The order is: save through
  ''' BsLocalSettingsSave, hand the settings back to the application, then rerun the list query.
  ''' </summary>
  Private Sub chkViewToDaysPrebooked_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If _init = True Then Exit Sub

    ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewTodaysPrebooked = chkViewToDaysPrebooked.Checked
    ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPrebookedVisit = chkPrebookedVisit.Checked
    ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.IsViewPreRegisteredVisit = chkPreRegisterVisit.Checked
    Dim localSettingsSaver As New BsLocalSettingsSave(ManagerApplication.Singleton.LocalSettings)
    localSettingsSaver.Execute()
    ManagerApplication.Singleton.SetNewLocalSettings(ManagerApplication.Singleton.LocalSettings)

    RefreshPage()
  End Sub

  ''' <summary>
  ''' Searches on every keystroke. Focus returns to the box with the caret at the end so typing can
  ''' continue after the search.
  ''' </summary>
  Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    Search(Nothing)
    txtSearch.Focus()
    txtSearch.SelectionStart = txtSearch.Text.Length
  End Sub

End Class
