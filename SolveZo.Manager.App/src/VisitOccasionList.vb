' Implements a visit list control that shows one kind of visit occasion list, such as active,
' prebooked, on-lunch or logged-in staff visits, chosen by the view type passed to Init. When more
' than one location is allowed, the list is placed in one tab per location. Search calls the
' occasion list service and refills the list view, keeping the rows that were selected before,
' then updates the summary line. The timer and many actions only raise the shared RefreshList
' event, so a new search is left to whoever handles it. Every selection change runs SynchControls,
' which sets toolbar buttons and context-menu entries from the selected rows, the user's role
' commands and the application's command flags. Column choices from the field submenus are saved
' in the local user settings for each view type, and the export builds its table in that same
' column order.
Imports System.Linq
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.Manager
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports SmartXLS

''' <summary>
''' Most members read the selected location, role commands, commands and settings from
''' ManagerApplication.Singleton. Only Init and Localize check SingletonAvailable first, so the
''' other members assume the singleton already exists.
''' </summary>
Public Class VisitOccasionList
    Inherits System.Windows.Forms.UserControl
    Implements ILocalizable


    Public Event SelectionChanged()
    Public Event AfterCheckOut()
    Public Event ToolbarViewImageCheckedChanged(ByVal checked As Boolean)
    ''' <summary>
    ''' These events are Shared, so a RefreshList raised by any instance reaches every handler that
    ''' was attached through any instance of this control.
    ''' </summary>
    Public Shared Event RefreshList()
    Public Shared Event RefreshPage()
    Public Event LocationTabChanged()

    ''' <summary>
    ''' The location this list shows. It comes from the selected tab's Tag when tabs exist, from the
    ''' application's selected location when at most one location is allowed, and is 0 when the list
    ''' sits on a search page.
    ''' </summary>
    Public SelectedLocationID As Long = 0

    ''' <summary>
    ''' Chooses what lvwOccasions_OccasionExecute does when the list view raises an execute for a
    ''' row. The default is View, and SetOnHoldView switches it to ActivateOnHold for the prebooked
    ''' view.
    ''' </summary>
    Public Enum ExecuteCommandType
        View
        Checkout
        ActivateOnHold
    End Enum

    ''' <summary>
    ''' Menu item that remembers which list column it toggles. Its text is taken from the column
    ''' manager when it is built and read again on every SynchContextMenuFieldSelection.
    ''' </summary>
    Private Class ListColumnMenuItem
        Inherits ToolStripMenuItem
        Private _col As VisitOccasionListColumnManager.ColumnTypeEnum
        Public Sub New(ByVal col As VisitOccasionListColumnManager.ColumnTypeEnum)
            MyBase.New(VisitOccasionListColumnManager.GetColumnText(col, Nothing))
            _col = col
        End Sub
        Public ReadOnly Property ColumnType() As VisitOccasionListColumnManager.ColumnTypeEnum
            Get
                Return _col
            End Get
        End Property
    End Class

#Region " Instance data "
    ''' <summary>
    ''' Result of the last Search. It is set to Nothing at the start of each search and stays
    ''' Nothing if the service returns no list. The export replaces a Nothing value with an empty
    ''' list.
    ''' </summary>
    Private _currentList As List(Of SolveZo.BusinessObjects.VisitOccasion)
    Private _execMethod As ExecuteCommandType = ExecuteCommandType.View
    ''' <summary>
    ''' Options of the last Search, which RefreshCurrentSearch reuses. Search also writes
    ''' GetCloudMessageStatus into this same options object before it runs the service.
    ''' </summary>
    Private _lastSearchOptions As SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions
    Private _sourceType As BusinessObjects.VisitOccasion.SourceType
    Private _occasionListViewType As OccasionListViewType = OccasionListViewType.ActiveOccasion
    ''' <summary>
    ''' When True, Init skips the survey query and does not rebuild the two field submenus.
    ''' Everything else in Init still runs.
    ''' </summary>
    Public Is2UpdatedByTimer As Boolean = False
    ''' <summary>
    ''' Index of the first selected row. It is recorded whenever the SelectedItems property is read
    ''' while _flag is True. Search uses it to select a row at the same position when none of the
    ''' earlier selected rows return after a refresh. A value of -1 means nothing has been recorded
    ''' yet.
    ''' </summary>
    Dim _veryFirstSelectedIndex As Integer = -1
    ''' <summary>
    ''' Search clears this flag while it re-adds a row that was selected before, so a read of
    ''' SelectedItems during that add leaves _veryFirstSelectedIndex unchanged.
    ''' </summary>
    Private _flag As Boolean = True
    ''' <summary>
    ''' Tab strip built by AddLocationTab when more than one location is allowed. It stays Nothing
    ''' when the list sits directly in the panel.
    ''' </summary>
    Private _tbcntrl As TabControl = Nothing
    ''' <summary>
    ''' Guards tbcntrl_SelectedIndexChanged. While AddLocationTab adds pages and sets SelectedIndex,
    ''' this is False, so any selection events raised during that setup do nothing until the tab
    ''' strip is complete.
    ''' </summary>
    Private _initialize As Boolean = False
    ''' <summary>
    ''' Cached result of IsSurveyActive from Init. It decides whether the two survey-failure column
    ''' entries are visible in the field submenus.
    ''' </summary>
    Private _isSurveyActive As Boolean = False
#End Region

#Region "Tab Page"

   
    ''' <summary>
    ''' Prepares the control for one view type. On a search page the list goes into the panel with
    ''' no tabs, and on any other page AddLocationTab builds the location tabs. The per-view setups
    ''' run after SynchControls, so the visibility they set is not undone by the reset SynchControls
    ''' performs in this same call.
    ''' </summary>
    Public Sub Init(ByVal type As OccasionListViewType)
        If ManagerApplication.SingletonAvailable Then
            _occasionListViewType = type
            lvwOccasions.Init(_occasionListViewType, Nothing)
            ' The type of the active page's control decides the layout. A search page gets a
            ' single list with location 0, and any other page gets location tabs.
            If (CType(ManagerApplication.Singleton.Pages.ActivePage.PageControl, System.Windows.Forms.UserControl).GetType IsNot GetType(SearchOccasionUI)) Then
                AddLocationTab()
            Else
                FillOccassion()
            End If

            ' The survey query and the submenu rebuild run only on a full init. A timer-driven
            ' init keeps the existing menu items and the cached survey flag.
            If Not Is2UpdatedByTimer Then
                _isSurveyActive = IsSurveyActive()
                CreateFieldSubMenu(mnuVisitSelectFields.DropDownItems)
                CreateFieldSubMenu(mnuVisitSelectFields1.DropDownItems)

            End If

            SynchControls()

            ' The first three checks compare the same view type, so at most one of them applies.
            ' The sign-out check looks at the active page instead and can apply in addition to any
            ' of them.
            If _occasionListViewType = OccasionListViewType.PrebookedOccasion Then SetOnHoldView()
            If _occasionListViewType = OccasionListViewType.OnLunchOccasion Then SetOnLunchView()
            If _occasionListViewType = OccasionListViewType.LoggedInStaffOccasion Then SetLoggedInStaffOccasionView()
            If (CType(ManagerApplication.Singleton.Pages.ActivePage.PageControl, System.Windows.Forms.UserControl).GetType Is GetType(SignOutUI)) Then SetSignOutView()
        End If

    End Sub

    ''' <summary>
    ''' Staff view setup. It hides the visitor actions and the search entries, and keeps view, log
    ''' out and history enabled. SynchControls skips this view type, so later selection changes do
    ''' not reset these settings.
    ''' </summary>
    Private Sub SetLoggedInStaffOccasionView()
        tsbPrintBadge.Visible = False
        tsbLogIn.Visible = False
        tsbOnLunch.Visible = False
        tsbActivatePrebooked.Visible = False
        tsbDelete.Visible = False
        tsbVisitHistory.Enabled = True

        mnuPrintBadge.Visible = False
        mnuLogIn.Visible = False
        mnuOnlunch.Visible = False
        mnuActivatePrebooked.Visible = False
        mnuVisitDelete.Visible = False
        mnuVisitSearchVisitor.Visible = False
        mnuVisitSearchHost.Visible = False
        mnuVisitSep1.Visible = False
        mnuVisitSep2.Visible = False
        tsbViewDetails.Enabled = True
        tsbLogOut.Enabled = True
    End Sub
    ''' <summary>
    ''' Rebuilds the location layout from the allowed-location list sorted by name. With two or more
    ''' locations it builds one tab per location, moves the application's selected location to the
    ''' front, and hands the shared list view and label to the first tab. With one location or none,
    ''' the list and label are placed directly in the panel.
    ''' </summary>
    Public Sub AddLocationTab()
        _initialize = False
        ' A tab strip from an earlier call is released here. The list view and label are first
        ' moved out of its pages so they are not disposed with it.
        If _tbcntrl IsNot Nothing Then
            RemoveHandler _tbcntrl.SelectedIndexChanged, AddressOf tbcntrl_SelectedIndexChanged
            pnlControl.Controls.Add(lblListInfoText)
            pnlControl.Controls.Add(lvwOccasions)
            _tbcntrl.Dispose()
            _tbcntrl = Nothing
        End If
        ' After the list view and label have been moved back, the panel is emptied. Each branch
        ' below adds them back or hands them to a tab page.
        pnlControl.Controls.Clear()
        Dim tabList = ManagerApplication.Singleton.AllowedLocationList
        ' Sorts by location name, so names C, A, B become A, B, C. The selected location is then
        ' pulled to the front by the Insert below.
        tabList.Sort(Function(x, y) x.LocationName.CompareTo(y.LocationName))

        If tabList.Count > 1 Then
            _tbcntrl = New TabControl()
            _tbcntrl.Dock = DockStyle.Fill
            pnlControl.Controls.Add(_tbcntrl)
            AddHandler _tbcntrl.SelectedIndexChanged, New EventHandler(AddressOf tbcntrl_SelectedIndexChanged)
            For Each loc As Location In tabList
                Dim tPage = New TabPage
                tPage.Text = loc.LocationName
                tPage.Tag = loc.ID.Number
                ' Inserting at index 0 puts the selected location first. For example, sorted tabs
                ' A, B, C with B selected become B, A, C, and any later location is appended after
                ' them.
                If loc.ID.Number = ManagerApplication.Singleton.SelectedLocationID Then
                    _tbcntrl.TabPages.Insert(0, tPage)
                Else
                    _tbcntrl.TabPages.Add(tPage)
                End If
            Next

            ' Fixed mode gives every tab the same 120 by 30 pixel size, whatever the length of the
            ' location name.
            _tbcntrl.SizeMode = TabSizeMode.Fixed
            _tbcntrl.ItemSize = New Size(120, 30)
            _tbcntrl.SelectedIndex = 0
            ' Setup is only complete at this point. The handler is then called directly, so the
            ' first tab receives the list and LocationTabChanged is raised even if setting
            ' SelectedIndex above did nothing while _initialize was False.
            _initialize = True
            tbcntrl_SelectedIndexChanged(_tbcntrl, Nothing)
        Else
            ' Without tabs, the application's selected location becomes this list's location, and
            ' the list is shown directly in the panel.
            SelectedLocationID = ManagerApplication.Singleton.SelectedLocationID
            pnlControl.Controls.Add(lblListInfoText)
            pnlControl.Controls.Add(lvwOccasions)

            lvwOccasions.Visible = True
            lvwOccasions.Setsorticonarrow(_occasionListViewType)
            RaiseEvent LocationTabChanged()
        End If

    End Sub
    ''' <summary>
    ''' Layout for a search page: no tabs, location 0, and the label and list placed directly in the
    ''' panel.
    ''' </summary>
    Private Sub FillOccassion()
        pnlControl.Controls.Clear()
        SelectedLocationID = 0
        pnlControl.Controls.Add(lblListInfoText)
        pnlControl.Controls.Add(lvwOccasions)
    End Sub
    ''' <summary>
    ''' Moves the one shared list view and info label into the newly selected tab page. A control
    ''' can have only one parent, so the previously selected page is left empty. It then raises
    ''' LocationTabChanged so listeners can read the new SelectedLocationID.
    ''' </summary>
    Private Sub tbcntrl_SelectedIndexChanged(sender As Object, e As EventArgs)


        If _initialize Then
            If Not _tbcntrl.SelectedTab Is Nothing Then
                ' The Tag holds the location's ID number, which AddLocationTab stored in it when
                ' it built the page.
                SelectedLocationID = CLng(_tbcntrl.SelectedTab.Tag)
                _tbcntrl.TabPages(_tbcntrl.SelectedIndex).Controls.Add(lblListInfoText)
                _tbcntrl.TabPages(_tbcntrl.SelectedIndex).Controls.Add(lvwOccasions)

                lvwOccasions.Visible = True
                lvwOccasions.Dock = DockStyle.Fill
                lvwOccasions.Setsorticonarrow(_occasionListViewType)
                RaiseEvent LocationTabChanged()
            End If

        End If

        
    End Sub
#End Region
#Region "Properties"
    Public Property ExecuteCommand() As ExecuteCommandType
        Get
            Return _execMethod
        End Get
        Set(ByVal Value As ExecuteCommandType)
            _execMethod = Value
        End Set
    End Property

    Public Property OccasionListViewType() As OccasionListViewType
        Get
            Return _occasionListViewType
        End Get
        Set(ByVal Value As OccasionListViewType)
            _occasionListViewType = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the last search result. Setting it changes only the field and does not refill the
    ''' list view.
    ''' </summary>
    Public Property CurrentList() As List(Of BusinessObjects.VisitOccasion)
        Get
            Return _currentList
        End Get
        Set(ByVal value As List(Of BusinessObjects.VisitOccasion))
            _currentList = value
        End Set
    End Property

    ''' <summary>
    ''' These are the list view's own column headers. ListColumnMenuItemClick uses their count to
    ''' place a newly added column at the end.
    ''' </summary>
    Public ReadOnly Property Columns() As System.Windows.Forms.ListView.ColumnHeaderCollection
        Get
            Return lvwOccasions.Columns
        End Get
    End Property

    Private Sub RedrawList()
        lvwOccasions.Invalidate()

    End Sub

    ''' <summary>
    ''' Calls to BeginUpdate and EndUpdate must be paired. Search calls EndUpdate from its Finally
    ''' block so the list view leaves update mode even when the service throws.
    ''' </summary>
    Public Sub BeginUpdate()
        lvwOccasions.BeginUpdate()
    End Sub
    Public Sub RefreshColumnWide()
        lvwOccasions.RefreshColumnWide()
    End Sub
    ''' <summary>
    ''' After the batch ends, the toolbar and menus are synchronised again because the rows and the
    ''' selection may have changed.
    ''' </summary>
    Public Sub EndUpdate()
        lvwOccasions.EndUpdate()
        SynchControls()
    End Sub

    ''' <summary>
    ''' Adds one row with False as the second argument. That is the value Search uses for rows that
    ''' were not selected before a refresh.
    ''' </summary>
    Public Sub AddOccasion(ByVal vo As BusinessObjects.VisitOccasion)
        lvwOccasions.AddOccasion(vo, False)
    End Sub


    ''' <summary>
    ''' Sets the label text before making it visible.
    ''' </summary>
    Public Sub ShowInfoText(ByVal text As String)
        InfoTextMessage = text
        InfoTextVisible = True
    End Sub

    Public Sub HideInfoText()
        InfoTextVisible = False
    End Sub

    ''' <summary>
    ''' Prebooked view setup. Executing a row now means activation, activate and delete are shown,
    ''' log out is hidden and on-lunch is disabled. Import is shown only to super users or to users
    ''' allowed to prebook. If the user may confirm prebookings, the confirmation submenu is rebuilt
    ''' from the global settings.
    ''' </summary>
    Private Sub SetOnHoldView()
        ExecuteCommand = ExecuteCommandType.ActivateOnHold
        tsbActivatePrebooked.Visible = True
        tsbDelete.Visible = True
        mnuActivatePrebooked.Visible = True
        mnuVisitDelete.Visible = True
        tsbImportVisitor.Visible = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit)
        tsbLogOut.Visible = False
        mnuLogOut.Visible = False
        tsbOnLunch.Enabled = False
        tsbLogIn.Visible = False

        If ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookConfirmationCommand) Then
            mnuConfirmPrebookedVisitors.Visible = True
            ' Each old item's Click handler is removed before the items are cleared, so repeated
            ' setups do not leave handlers attached to discarded items.
            For Each m As ToolStripMenuItem In mnuConfirmPrebookedVisitors.DropDownItems
                RemoveHandler m.Click, AddressOf mnuConfirmPrebookedVisitors_Click
            Next
            mnuConfirmPrebookedVisitors.DropDownItems.Clear()

            Dim prebookedSettings As PrebookConfirmationSettings = ManagerApplication.Singleton.GlobalSettings.PrebookConfirmationSettings
            ' The outer loop follows the configured order and the inner loop searches all fields,
            ' so menu items appear in FieldOrderIDList order. IDs match without regard to case,
            ' and inactive fields are skipped. For example, order b, a with both fields active
            ' gives item B, then item A. An ID listed twice produces two items.
            For Each fieldID As String In prebookedSettings.FieldOrderIDList
                For Each value As PrebookConfirmValue In prebookedSettings.GetAllFields
                    If value.ID.ToLower = fieldID.ToLower AndAlso value.Active Then
                        Dim mnuItem As System.Windows.Forms.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem(value.Name)
                        mnuConfirmPrebookedVisitors.DropDownItems.Add(mnuItem)
                        mnuItem.Tag = value

                        AddHandler mnuItem.Click, AddressOf mnuConfirmPrebookedVisitors_Click
                    End If
                Next
            Next
            prebookedSettings = Nothing

            ' If no active field matched, the submenu has no items and stays hidden.
            mnuConfirmPrebookedVisitors.Visible = mnuConfirmPrebookedVisitors.HasDropDownItems
        End If

        lvwOccasions.ForceAscending()
    End Sub

    ''' <summary>
    ''' Applies the chosen confirmation value to the selected prebooked rows. It first either
    ''' deletes the rows or updates their prebook status. It then sends mail if the value asks for
    ''' it, sets each visitor active or inactive, and finally shows a message titled with the
    ''' value's name. Selected rows that are not on hold, or that have no prebooked time, are left
    ''' out of every step.
    ''' </summary>
    Private Sub mnuConfirmPrebookedVisitors_Click(sender As System.Object, e As System.EventArgs)

        Dim mnuItem As System.Windows.Forms.ToolStripMenuItem = sender
        Dim prebookedConfirmValue As PrebookConfirmValue = mnuItem.Tag
        Dim selectedList As VisitOccasion.List = GetOnHoldSelectedOccasions()

        ' Nothing happens unless the clicked item carries a value and at least one on-hold row
        ' with a prebooked time is selected.
        If Not prebookedConfirmValue Is Nothing AndAlso CType(selectedList, List(Of VisitOccasion)).Count > 0 Then
            Dim session As ServiceSession = New ServiceSession
            If prebookedConfirmValue.DeletePrebooking Then
                ' DeleteSelectedOnHold gathers the selection again and raises RefreshList on its
                ' own. The local selectedList still holds the same rows for the mail and
                ' visitor-state steps that follow.
                DeleteSelectedOnHold()
            Else
                Dim service As BsOccasionUpdatePrebookStatus = New BsOccasionUpdatePrebookStatus(selectedList, prebookedConfirmValue)
                session.ExecuteDataContextService(service)
            End If

            ' The mail step runs after either branch, so deleted prebookings can also receive
            ' confirmation mail.
            If prebookedConfirmValue.SendMail Then
                Dim sendMailCommand As SendPrebookedConfirmationMailCommand = New SendPrebookedConfirmationMailCommand()
                sendMailCommand.StartSendMail(selectedList, prebookedConfirmValue)
            End If

            ' Each visitor's new state is written with its own service call, and all of these
            ' calls run in the one session created above.
            For Each occ As VisitOccasion In CType(selectedList, List(Of VisitOccasion))
                If prebookedConfirmValue.UnactivateVisitor Then
                    occ.Visitor.UserState = SolveZo.BusinessObjects.UserState.UserState.Inactive
                Else
                    occ.Visitor.UserState = SolveZo.BusinessObjects.UserState.UserState.Active
                End If
                Dim acDeactiveService As BsVisitorActiveDeactive = New BsVisitorActiveDeactive(occ.Visitor)
                session.ExecuteDataContextService(acDeactiveService)
            Next
            ManagerApplication.Singleton.Resources.ShowMessage(prebookedConfirmValue.Name, ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_msgPrebookConfirmation)
        End If


    End Sub
    ''' <summary>
    ''' On-lunch setup only shows delete. SynchControls then decides whether delete is enabled for
    ''' the selected row.
    ''' </summary>
    Private Sub SetOnLunchView()
        tsbDelete.Visible = True
        mnuVisitDelete.Visible = True
    End Sub
    ''' <summary>
    ''' In the sign-out view, export is enabled only for super users or for users allowed the
    ''' sign-out export command.
    ''' </summary>
    Private Sub SetSignOutView()
        tsbExportData.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewSignOutExport)
    End Sub

    ''' <summary>
    ''' These two properties show and set the list's info label directly.
    ''' </summary>
    Public Property InfoTextVisible() As Boolean
        Get
            Return lblListInfoText.Visible
        End Get
        Set(ByVal Value As Boolean)
            lblListInfoText.Visible = Value
        End Set
    End Property

    Public Property InfoTextMessage() As String
        Get
            Return lblListInfoText.Text
        End Get
        Set(ByVal Value As String)
            lblListInfoText.Text = Value
        End Set
    End Property

    Public ReadOnly Property Items() As System.Windows.Forms.ListView.ListViewItemCollection
        Get
            Return lvwOccasions.Items
        End Get
    End Property

    ''' <summary>
    ''' Reading this property also records the index of the first selected row, unless Search has
    ''' cleared _flag. Search later uses that index to restore a selection position.
    ''' </summary>
    Public ReadOnly Property SelectedItems() As System.Windows.Forms.ListView.SelectedListViewItemCollection
        Get
            If _flag AndAlso lvwOccasions.SelectedItems.Count > 0 Then _veryFirstSelectedIndex = lvwOccasions.SelectedItems(0).Index
            Return lvwOccasions.SelectedItems
        End Get
    End Property


#End Region

#Region " Occasion list view event handlers "

    ''' <summary>
    ''' The selected mode decides the action. The row passed in is ignored, because each action
    ''' reads the current selection itself.
    ''' </summary>
    Private Sub lvwOccasions_OccasionExecute(ByVal vo As BusinessObjects.VisitOccasion) Handles lvwOccasions.OccasionExecute
        Select Case _execMethod
            Case ExecuteCommandType.View
                ViewSelected()
            Case ExecuteCommandType.Checkout
                CheckOutSelected()
            Case ExecuteCommandType.ActivateOnHold
                ActivateSelectedOnHold()
        End Select
    End Sub

    ''' <summary>
    ''' Buttons and menus are updated before listeners hear about the change, so they see the new
    ''' state.
    ''' </summary>
    Private Sub lvwOccasions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwOccasions.SelectedIndexChanged
        SynchControls()
        RaiseEvent SelectionChanged()
    End Sub

#End Region

#Region " Toolbar and context menu handling "

    ''' <summary>
    ''' The logged-in staff view keeps the fixed state set by SetLoggedInStaffOccasionView, so this
    ''' view is not synchronised again.
    ''' </summary>
    Private Sub SynchControls()
        If (_occasionListViewType <> OccasionListViewType.LoggedInStaffOccasion) Then
            SynchToolbarAndContextMenu()
        End If
    End Sub

    ''' <summary>
    ''' Starts from a baseline with most actions disabled or hidden, then turns them back on from
    ''' the selection. A single row uses that row's own state, several rows combine flags across all
    ''' of them, and no selection keeps the baseline. Row state is combined throughout with role
    ''' rights and with the application's command Enabled flags.
    ''' </summary>
    Private Sub SynchToolbarAndContextMenu()
        tsbOnLunch.Enabled = False
        tsbOnLunch.Visible = False
        tsbActivatePrebooked.Enabled = False
        tsbLogIn.Enabled = False
        tsbLogOut.Enabled = False
        tsbDelete.Enabled = False
        tsbViewDetails.Enabled = False
        tsbPrintBadge.Enabled = False
        tsbVisitHistory.Enabled = False
        mnuOnlunch.Visible = False
        mnuLogOut.Visible = False
        mnuLogIn.Visible = False
        mnuVisitSearchVisitor.Visible = False
        mnuVisitSearchHost.Visible = False
        mnuVisitDelete.Visible = False
        mnuVisitSearchVisitor.Visible = False
        mnuVisitSearchHost.Visible = False


        If _occasionListViewType = OccasionListViewType.PrebookedOccasion Then
            tsbOnLunch.Visible = False

        Else
            tsbOnLunch.Visible = True

        End If

        ' There are three cases: exactly one row, more than one row (someSelected), or none. With
        ' no rows, neither branch below runs.
        Dim selectedList As System.Windows.Forms.ListView.SelectedListViewItemCollection = lvwOccasions.SelectedItems
        Dim onlyOneSelected As Boolean = (selectedList.Count = 1)
        Dim someSelected As Boolean = (selectedList.Count > 1)
        ' Anonymization starts enabled, and each branch below can only turn it off. With no
        ' selection it stays enabled.
        mnuAnonymization.Enabled = True
        If (onlyOneSelected) Then
            tsbPrintBadge.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnablePrint)
            mnuPrintBadge.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnablePrint)

            Dim selectedItem As VisitOccasion = CType(selectedList(0), VisitOccasionListViewControl.OccasionListViewReportItem).Occasion
            ' For the prebooked view or an on-hold row, the actions follow the application's
            ' on-hold commands and also require a prebooked time. For example, an on-hold row
            ' without a prebooked time gets activate, log in, print and delete all off.
            If _occasionListViewType = OccasionListViewType.PrebookedOccasion OrElse selectedItem.OnHold Then

                With ManagerApplication.Singleton.Commands

                    mnuActivatePrebooked.Visible = .ActivateOnHoldOccasion.Enabled AndAlso selectedItem.PrebookedTime.HasValue
                    mnuLogIn.Visible = .LoginOnHoldOccasion.Enabled AndAlso selectedItem.PrebookedTime.HasValue
                    tsbActivatePrebooked.Enabled = .ActivateOnHoldOccasion.Enabled AndAlso selectedItem.PrebookedTime.HasValue
                    mnuPrintBadge.Visible = (ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnablePrint)) AndAlso .ActivateOnHoldOccasion.Enabled AndAlso selectedItem.PrebookedTime.HasValue
                    tsbPrintBadge.Enabled = (ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnablePrint)) AndAlso .ActivateOnHoldOccasion.Enabled AndAlso selectedItem.PrebookedTime.HasValue
                    mnuVisitDelete.Visible = .DeleteOnHoldOccasion.Enabled AndAlso selectedItem.PrebookedTime.HasValue
                    tsbDelete.Enabled = .DeleteOnHoldOccasion.Enabled AndAlso selectedItem.PrebookedTime.HasValue

                End With

            Else
                ' For an active row, log out requires a ValidTo still in the future. Log in also
                ' requires an existing logout, and the lunch entries toggle on OnLunch. For
                ' example, ValidTo one hour ahead and no logout gives log out on and log in off.
                tsbLogOut.Enabled = selectedItem.ValidToTime.Value > DateTime.Now
                tsbLogIn.Enabled = selectedItem.LogoutTime.HasValue AndAlso selectedItem.ValidToTime.Value > DateTime.Now
                tsbOnLunch.Enabled = Not selectedItem.OnLunch
                tsbDelete.Enabled = selectedItem.OnLunch
                mnuVisitDelete.Visible = selectedItem.OnLunch
                mnuOnlunch.Visible = Not selectedItem.OnLunch
                mnuLogOut.Visible = selectedItem.ValidToTime.Value > DateTime.Now
                mnuLogIn.Visible = selectedItem.LogoutTime.HasValue AndAlso selectedItem.ValidToTime.Value > DateTime.Now
            End If

            mnuVisitView.Enabled = True
            tsbViewDetails.Enabled = True
            tsbVisitHistory.Enabled = True
            mnuVisitSearchVisitor.Visible = True
            mnuVisitSearchHost.Visible = True

            mnuVisitSearchVisitor.Text = ManagerApplication.Singleton.Resources.Strings.VisitOccasionList_mnuVisitSearchVisitorText & selectedItem.Visitor.FullName
            mnuVisitSearchHost.Text = ManagerApplication.Singleton.Resources.Strings.VisitOccasionList_mnuVisitSearchHostText & selectedItem.Host.FullName

            ' A row whose ValidTo has passed but which has no logout can still be logged out. This
            ' overrides the earlier check, which required a future ValidTo.
            If selectedItem.ValidToTime.Value < DateTime.Now AndAlso selectedItem.LogoutTime.IsNull Then
                tsbLogOut.Enabled = True
                mnuLogOut.Visible = True
            End If

            ' Auto-logout without relogin applies only when the global settings do not force a
            ' manual logout.
            Dim IsAutoLogOutNoRelogin As Boolean = (ManagerApplication.Singleton.GlobalSettings.IsAutoLogOutNoRelogin AndAlso Not ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut)

            ' In that mode, log in depends on the row not being logged in and ValidTo still lying
            ' ahead, whether or not a logout time exists.
            If IsAutoLogOutNoRelogin AndAlso _occasionListViewType <> OccasionListViewType.PrebookedOccasion AndAlso Not selectedItem.OnHold Then
                tsbLogIn.Enabled = Not selectedItem.IsLogedIn AndAlso selectedItem.ValidToTime.Value > DateTime.Now
                tsbOnLunch.Enabled = Not selectedItem.OnLunch
                mnuOnlunch.Visible = Not selectedItem.OnLunch
                mnuLogIn.Visible = (Not selectedItem.IsLogedIn AndAlso selectedItem.ValidToTime.Value > DateTime.Now)
            End If
            ' For one row, anonymization needs a logout at or after ValidTo, or a ValidTo that has
            ' already passed. For example, logout 17:00 and ValidTo 18:00 gives enabled at 19:00
            ' but disabled at 17:30.
            mnuAnonymization.Enabled = (selectedItem.LogoutTime.HasValue AndAlso (selectedItem.LogoutTime.Value >= selectedItem.ValidToTime.Value OrElse selectedItem.ValidToTime.Value < DateTime.Now))
        ElseIf someSelected Then
            ' These flags are combined across rows. allIsPrebooked stays True only if every row is
            ' on hold with a prebooked time. allLogedOut stays True only if every row is on lunch.
            ' isOnLunch becomes True as soon as any row is on lunch.
            Dim allIsLogedIn = True
            Dim allIsPrebooked = True
            Dim allLogedOut = True
            Dim isOnLunch = False
            For Each occ As VisitOccasionListViewControl.OccasionListViewReportItem In selectedList
                If Not occ.Occasion.IsLogedIn Then allIsLogedIn = False
                If (Not occ.Occasion.OnHold OrElse Not occ.Occasion.PrebookedTime.HasValue) Then allIsPrebooked = False
                If (Not occ.Occasion.OnLunch) Then allLogedOut = False
                If (occ.Occasion.OnLunch) Then isOnLunch = True
                ' Once one row fails, anonymization stays off. A row fails when it has no logout,
                ' or when it logged out before a ValidTo that is still in the future.
                If mnuAnonymization.Enabled Then
                    If Not occ.Occasion.LogoutTime.HasValue OrElse (occ.Occasion.LogoutTime.Value < occ.Occasion.ValidToTime.Value AndAlso occ.Occasion.ValidToTime.Value > DateTime.Now) Then
                        mnuAnonymization.Enabled = False
                    End If
                End If
            Next

            tsbPrintBadge.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnablePrint)
            mnuPrintBadge.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EnablePrint)

            Dim c = ManagerApplication.Singleton.Commands
            ' Activate and delete need every selected row to be prebooked. A single row in the
            ' selection that is not prebooked turns off activate and delete for all of them.
            If _occasionListViewType = OccasionListViewType.PrebookedOccasion Then
                tsbActivatePrebooked.Enabled = allIsPrebooked AndAlso c.ActivateOnHoldOccasion.Enabled
                mnuActivatePrebooked.Enabled = allIsPrebooked AndAlso c.ActivateOnHoldOccasion.Enabled
                tsbDelete.Enabled = allIsPrebooked AndAlso c.DeleteOnHoldOccasion.Enabled
                mnuVisitDelete.Enabled = allIsPrebooked AndAlso c.DeleteOnHoldOccasion.Enabled
            Else
                ' Outside the prebooked view, delete needs every row to be on lunch, and log out
                ' follows only the application's check-out command.
                tsbDelete.Enabled = allLogedOut AndAlso c.DeleteOnLunchOccasion.Enabled
                mnuVisitDelete.Visible = allLogedOut AndAlso c.DeleteOnLunchOccasion.Enabled
                tsbLogOut.Enabled = c.CheckOut.Enabled
                mnuLogOut.Visible = c.CheckOut.Enabled
            End If

            mnuOnlunch.Visible = Not isOnLunch AndAlso Not allIsPrebooked
            ' onlyOneSelected is always False in this branch, so view, history, the search entries
            ' and their separator end up off when several rows are selected.
            tsbViewDetails.Enabled = onlyOneSelected AndAlso c.ViewVisitInfo.Enabled
            tsbVisitHistory.Enabled = onlyOneSelected
            mnuVisitView.Enabled = onlyOneSelected AndAlso c.ViewVisitInfo.Enabled
            mnuLogIn.Visible = isOnLunch OrElse (allIsPrebooked AndAlso c.LoginOnHoldOccasion.Enabled)
            ' tsbLogOut.Enabled keeps its baseline False in the prebooked view, so on-lunch stays
            ' off there whatever the rows contain.
            tsbOnLunch.Enabled = Not isOnLunch AndAlso Not allIsPrebooked AndAlso tsbLogOut.Enabled
            tsbLogIn.Enabled = isOnLunch AndAlso Not allIsPrebooked
            mnuVisitSearchHost.Visible = onlyOneSelected AndAlso c.ViewSearchPage.Enabled
            mnuVisitSearchVisitor.Visible = onlyOneSelected AndAlso c.ViewSearchPage.Enabled
            mnuVisitSep1.Visible = onlyOneSelected AndAlso c.ViewSearchPage.Enabled
        End If

        ' Editing the visitor depends only on the user's rights, not on the selection. The click
        ' handler does nothing unless exactly one row is selected.
        mnuEditVisitorDetails.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.EditVisitInfo)
    End Sub

    ''' <summary>
    ''' Passes the current dialog-open preference to the check-out command. If the preference reads
    ''' False after the command, it is reloaded from child index 13 of the local settings file.
    ''' </summary>
    Private Sub CheckOutSelected()
        Dim selectedList As VisitOccasion.List = GetAllSelectedOccasions()
        If CType(selectedList, List(Of VisitOccasion)).Count > 0 Then
            ManagerApplication.Singleton.Commands.CheckOut.Execute(Me, selectedList, VisitOccasion.SourceType.Panel, ManagerApplication.Singleton.LocalUserSettings.CheckOutDailogOpen, "SolveZo")
            If Not ManagerApplication.Singleton.LocalUserSettings.CheckOutDailogOpen Then UpdateXmlLocalUserSettings(13)
            RaiseEvent AfterCheckOut()
        End If

    End Sub
    ''' <summary>
    ''' Same flow as check-out, using the temporary check-out preference, which is reloaded from
    ''' child index 14. This method raises RefreshList, whereas check-out raises AfterCheckOut.
    ''' </summary>
    Private Sub OnLunchSelected()
        Dim selectedList As VisitOccasion.List = GetAllSelectedOccasions()
        If CType(selectedList, List(Of VisitOccasion)).Count > 0 Then
            ManagerApplication.Singleton.Commands.OnLunch.Execute(Me, selectedList, VisitOccasion.SourceType.Panel, ManagerApplication.Singleton.LocalUserSettings.TempCheckOutDailogOpen, "SolveZo")
            If Not ManagerApplication.Singleton.LocalUserSettings.TempCheckOutDailogOpen Then UpdateXmlLocalUserSettings(14)
            RaiseEvent RefreshList()
        End If
    End Sub

    ''' <summary>
    ''' Returns rows from lunch using the mark-in preference, which is reloaded from child index 15,
    ''' and then raises AfterCheckOut.
    ''' </summary>
    Private Sub OnOffLunchSelected()
        Dim selectedList As VisitOccasion.List = GetAllSelectedOccasions()
        If CType(selectedList, List(Of VisitOccasion)).Count > 0 Then
            ManagerApplication.Singleton.Commands.OffLunch.Execute(Me, selectedList, VisitOccasion.SourceType.Panel, ManagerApplication.Singleton.LocalUserSettings.MarkInDailogOpen, "SolveZo")
            If Not ManagerApplication.Singleton.LocalUserSettings.MarkInDailogOpen Then UpdateXmlLocalUserSettings(15)
            RaiseEvent AfterCheckOut()

        End If

    End Sub
    Private Function GetLocalUserSettingsFilePath(ByVal appName As String) As String
        Dim localAppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' For example, this gives LocalApplicationData\SolveZo\SolveZoLocalUserSettings.dat.
        Return Path.Combine(localAppDataPath, appName & "\SolveZoLocalUserSettings.dat")
    End Function
    
    ''' <summary>
    ''' Reads the settings file; it does not write it. It loads the XML, finds the root settings
    ''' element and copies the boolean text of the child at the given index into the matching
    ''' in-memory preference. Only indexes 13, 14 and 15 have a case. A missing element or too few
    ''' children leaves the preference unchanged. Load throws if the file is missing or is not valid
    ''' XML, and CBool throws on text that is not a boolean.
    ''' </summary>
    Private Sub UpdateXmlLocalUserSettings(ByVal node As Integer)
        Dim doc As New XmlDocument()
        ' No external resources, such as DTDs referenced by the file, are resolved while loading.
        doc.XmlResolver = Nothing
        doc.Load(GetLocalUserSettingsFilePath("SolveZo"))

        Dim settingNode As XmlNode = doc.SelectSingleNode("SolveZoLocalUserSettings")

        Select Case node

            Case 13
                ' Count > node guards the index. For example, with exactly 13 children, index 13
                ' is out of range and the preference is left as it was.
                If settingNode IsNot Nothing AndAlso settingNode.ChildNodes.Count > node Then ManagerApplication.Singleton.LocalUserSettings.CheckOutDailogOpen = CBool(settingNode.ChildNodes(node).InnerText)
            Case 14
                If settingNode IsNot Nothing AndAlso settingNode.ChildNodes.Count > node Then ManagerApplication.Singleton.LocalUserSettings.TempCheckOutDailogOpen = CBool(settingNode.ChildNodes(node).InnerText)
            Case 15
                If settingNode IsNot Nothing AndAlso settingNode.ChildNodes.Count > node Then ManagerApplication.Singleton.LocalUserSettings.MarkInDailogOpen = CBool(settingNode.ChildNodes(node).InnerText)

        End Select

    End Sub

    ''' <summary>
    ''' Queries the selected occasion again by ID, equal match, with full-size images
    ''' (IsThumbnailImage False). The viewer gets that fresh object, and the row's own object is
    ''' used only if the query returns nothing. Nothing happens unless exactly one row is selected.
    ''' </summary>
    Private Sub ViewSelected()
        Dim selectedItem As VisitOccasion = GetSingleSelectedOccasion()
        If Not selectedItem Is Nothing Then

            Dim options As SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions = New SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions()
            options.FieldFilter = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterType.OccasionID
            options.FieldFilterOp = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterOperation.Equals
            options.FieldFilterValue = selectedItem.ID.Number
            options.GetImages = True
            options.IsThumbnailImage = False
            Dim service As BsOccasionGetList = New BsOccasionGetList(ManagerApplication.Singleton.GlobalSettings.UserDefinedFields, options)
            service.Execute()

            Dim result As List(Of VisitOccasion) = service.Result
            If result.Count > 0 Then
                selectedItem = result(0)
            End If

            ManagerApplication.Singleton.Commands.ViewVisitInfo.Execute(Me, selectedItem)
            RaiseEvent AfterCheckOut()
        End If

    End Sub

    ''' <summary>
    ''' Checks every selected prebooked row against time limits before activating any of them. An
    ''' expired ValidTo stops the whole run. When the local prebook control is on, a row may be
    ''' activated only from the allowed time before its prebooked time until the allowed time after
    ''' it. The first row that fails shows a message and cancels the whole activation.
    ''' </summary>
    Private Sub ActivateSelectedOnHold()
        Dim selectedList As VisitOccasion.List = GetOnHoldSelectedOccasions()

        For Each selectedItem As VisitOccasion In selectedList
            If selectedItem.PrebookedTime IsNot Nothing AndAlso Not selectedItem.PrebookedTime.IsNull Then
                If selectedItem.ValidToTime.HasValue AndAlso DateTime.Now > selectedItem.ValidToTime.Value Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.ScannerApp_Visitor_LongTimeExpired, ManagerApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeDoesNotExistHeder)
                    Exit Sub
                End If
                ' The positive difference measures how early the activation is. For example,
                ' prebooked 14:00, now 12:30 and an allowance of 1 h 0 min gives 1 h 30 min, which
                ' is refused; at 13:15 it gives 45 min, which passes.
                Dim prebookDiff As TimeSpan = selectedItem.PrebookedTime.Value.Subtract(Date.Now)
                Dim allowBeforePrebookTime As TimeSpan = New TimeSpan(ManagerApplication.Singleton.LocalSettings.AllowPrebookVisitorHrs, ManagerApplication.Singleton.LocalSettings.AllowPrebookVisitorMin, 0)
                If ManagerApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso prebookDiff > allowBeforePrebookTime Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeMessage, ManagerApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeDoesNotExistHeder)
                    Exit Sub
                End If

                ' The reversed subtraction measures how late the activation is. For example,
                ' prebooked 14:00, now 16:30 and an after-allowance of 2 h gives 2 h 30 min, which
                ' is refused. Before the prebooked time this value is negative and passes.
                prebookDiff = Date.Now.Subtract(selectedItem.PrebookedTime.Value)
                Dim allowAfterPrebookTime As TimeSpan = New TimeSpan(ManagerApplication.Singleton.LocalSettings.AllowPrebookVisitorHrsAfterVisittime, ManagerApplication.Singleton.LocalSettings.AllowPrebookVisitorMinAfterVisittime, 0)
                If ManagerApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso prebookDiff > allowAfterPrebookTime Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeAfterMettingMessage, ManagerApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeDoesNotExistHeder)
                    Exit Sub
                End If
            End If
        Next


        ' Activation runs only when this check on the list returns True. All four local SMS and
        ' mail send flags are set to True just before the command runs.
        If ActivateOnHoldOccasionCommand.IsNotPassedValidDate(selectedList) Then

            SolveZoApplicationBase.Singleton.LocalSettings.SMSSend = True
            SolveZoApplicationBase.Singleton.LocalSettings.SMSSendRem = True
            SolveZoApplicationBase.Singleton.LocalSettings.MailSend = True
            SolveZoApplicationBase.Singleton.LocalSettings.MailSendRem = True
            ManagerApplication.Singleton.Commands.ActivateOnHoldOccasion.Execute(Me, selectedList)
            RaiseEvent RefreshList()
        End If
    End Sub

    ''' <summary>
    ''' Only on-hold rows with a prebooked time are passed. If none are selected, the command
    ''' receives an empty list, and RefreshList is raised in every case.
    ''' </summary>
    Private Sub DeleteSelectedOnHold()
        Dim selectedList As VisitOccasion.List = GetOnHoldSelectedOccasions()
        ManagerApplication.Singleton.Commands.DeleteOnHoldOccasion.Execute(Me, selectedList)
        RaiseEvent RefreshList()
    End Sub

    Private Function GetOnHoldSelectedOccasions() As VisitOccasion.List
        Return GetSelectedOccasions(True)
    End Function
    Private Function GetAllSelectedOccasions() As VisitOccasion.List
        Return GetSelectedOccasions(False)
    End Function

    ''' <summary>
    ''' Builds a new list in the list view's selection order. With onlyOnHold set, rows that are not
    ''' on hold or have no prebooked time are left out. The result is an empty list, never Nothing,
    ''' when nothing qualifies.
    ''' </summary>
    Private Function GetSelectedOccasions(ByVal onlyOnHold As Boolean) As VisitOccasion.List
        Dim occasionList As New VisitOccasion.List
        Dim selectedList As System.Windows.Forms.ListView.SelectedListViewItemCollection = lvwOccasions.SelectedItems
        If selectedList.Count > 0 Then
            For Each o As VisitOccasionListViewControl.OccasionListViewReportItem In selectedList
                If Not onlyOnHold OrElse (o.Occasion.OnHold AndAlso o.Occasion.PrebookedTime.HasValue) Then
                    CType(occasionList, List(Of VisitOccasion)).Add(o.Occasion)
                End If
            Next
        End If

        Return occasionList
    End Function

    ''' <summary>
    ''' Only selected rows that are on lunch go to the delete command, and the list is refreshed
    ''' afterwards.
    ''' </summary>
    Private Sub DeleteSelectedOnLunch()
        Dim selectedList As VisitOccasion.List = GetSelectedOnLunchOccasions(True)
        ManagerApplication.Singleton.Commands.DeleteOnLunchOccasion.Execute(Me, selectedList)
        RaiseEvent RefreshList()
    End Sub

    ''' <summary>
    ''' Same pattern as GetSelectedOccasions, but the filter keeps only rows that are on lunch.
    ''' </summary>
    Private Function GetSelectedOnLunchOccasions(ByVal onlyOnLunch As Boolean) As VisitOccasion.List
        Dim occasionList As New VisitOccasion.List
        Dim selectedList As System.Windows.Forms.ListView.SelectedListViewItemCollection = lvwOccasions.SelectedItems
        If selectedList.Count > 0 Then
            For Each o As VisitOccasionListViewControl.OccasionListViewReportItem In selectedList
                If Not onlyOnLunch OrElse o.Occasion.OnLunch Then
                    CType(occasionList, List(Of VisitOccasion)).Add(o.Occasion)
                End If
            Next
        End If

        Return occasionList
    End Function

    ''' <summary>
    ''' Opens the search page filtered to an exact match on the selected visitor's full name.
    ''' Nothing happens unless exactly one row is selected.
    ''' </summary>
    Private Sub SearchSelectedVisitor()
        Dim selectedItem As VisitOccasion = GetSingleSelectedOccasion()

        If Not selectedItem Is Nothing Then
            Dim args As ViewSearchPageCommand.Arguments = New ViewSearchPageCommand.Arguments()
            args.SearchOptions.FieldFilter = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterType.VisitorFullName
            args.SearchOptions.FieldFilterOp = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterOperation.Equals
            args.SearchOptions.FieldFilterValue = selectedItem.Visitor.FullName

            ManagerApplication.Singleton.Commands.ViewSearchPage.Execute(Me, args)
        End If


    End Sub

    ''' <summary>
    ''' Same as the visitor search, but the exact match is on the host's full name.
    ''' </summary>
    Private Sub SearchSelectedHost()
        Dim selectedItem As VisitOccasion = GetSingleSelectedOccasion()
        If Not selectedItem Is Nothing Then
            Dim args As ViewSearchPageCommand.Arguments = New ViewSearchPageCommand.Arguments()
            args.SearchOptions.FieldFilter = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterType.HostFullName
            args.SearchOptions.FieldFilterOp = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterOperation.Equals
            args.SearchOptions.FieldFilterValue = selectedItem.Host.FullName

            ManagerApplication.Singleton.Commands.ViewSearchPage.Execute(Me, args)
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing unless exactly one row is selected. Because of this, view, edit, the search
    ''' entries, history, cloud messages and SMS all do nothing on a multi-selection.
    ''' </summary>
    Private Function GetSingleSelectedOccasion() As VisitOccasion
        Dim selectedList As System.Windows.Forms.ListView.SelectedListViewItemCollection = lvwOccasions.SelectedItems
        If selectedList.Count = 1 Then
            Return CType(selectedList(0), VisitOccasionListViewControl.OccasionListViewReportItem).Occasion
        End If
        Return Nothing
    End Function
#End Region

#Region " Search/sort handling "

    ''' <summary>
    ''' Runs the last search again with a new session. It does nothing before the first Search.
    ''' </summary>
    Public Sub RefreshCurrentSearch()
        If Not _lastSearchOptions Is Nothing Then
            Search(_lastSearchOptions, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Runs the occasion list service and rebuilds the rows, selecting again the rows that were
    ''' selected before. Clearing and refilling happen between BeginUpdate and EndUpdate. The
    ''' Finally block makes EndUpdate and EndTimelyOperation run even if the service throws.
    ''' ShowSummary runs only when no exception left the Try.
    ''' </summary>
    Public Sub Search(ByVal options As SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions, ByVal session As ServiceSession)
        ' The timer interval is in milliseconds, so a setting of 30 seconds gives 30000. It is set
        ' on every search, including refreshes.
        refreshTimer.Interval = ManagerApplication.Singleton.GlobalSettings.ListRefreshSeconds * 1000
        Try
            _currentList = Nothing
            _lastSearchOptions = options
            _lastSearchOptions.GetCloudMessageStatus = ManagerApplication.Singleton.GlobalSettings.CloudCompanySettings.SyncSMSConversationOn

            ManagerApplication.Singleton.BeginTimelyOperation(False)

            Dim selectedList As New VisitOccasion.List
            ' The selection is taken before Items.Clear, which would otherwise discard it.
            selectedList = GetAllSelectedOccasions()

            BeginUpdate()
            Items.Clear()

            ' A caller may pass a session, and RefreshCurrentSearch passes Nothing, which gets a
            ' new one here.
            If session Is Nothing Then
                session = New ServiceSession
            End If

            Dim bs As BsOccasionGetList = New BsOccasionGetList(ManagerApplication.Singleton.GlobalSettings.UserDefinedFields, options)
            session.ExecuteDataContextService(bs)

            _currentList = bs.Result
            If Not _currentList Is Nothing Then

                ' The IDs of the rows selected before go into a one-column table, and each new row
                ' is looked up by a RowFilter on its ID. For example, with IDs 5 and 9 selected,
                ' the new row with ID 9 matches once and is added with True, while ID 7 matches
                ' nothing and is added with False.
                Dim dt As New DataTable
                Dim idCol As New DataColumn("ID", GetType(System.Int32))
                dt.Columns.Add(idCol)

                For Each o As SolveZo.BusinessObjects.VisitOccasion In selectedList
                    Dim newRow As DataRow = dt.NewRow
                    newRow("ID") = o.ID.Number
                    dt.Rows.Add(newRow)
                Next


                For Each vo As SolveZo.BusinessObjects.VisitOccasion In _currentList
                    Dim dv As New DataView(dt, "ID=" & vo.ID.Number, "", DataViewRowState.CurrentRows)
                    Dim dtable As DataTable = dv.ToTable
                    Dim dtableRowCount As Integer = dtable.Rows.Count


                    If dtableRowCount > 0 Then
                        ' _flag is off only while a row is re-added as selected, so
                        ' _veryFirstSelectedIndex keeps the position recorded before the refresh.
                        _flag = False
                        lvwOccasions.AddOccasion(vo, True)
                        _flag = True
                    Else
                        lvwOccasions.AddOccasion(vo, False)
                    End If
                Next
            End If

            ' Restores the selection by position when none of the earlier selected rows came back.
            ' For example, if index 4 was selected and 4 rows remain, the index drops to 3 and the
            ' last row is selected. With 3 rows, index 4 is still out of range, nothing is
            ' selected here, and the next block selects row 0.
            If lvwOccasions.SelectedItems.Count = 0 AndAlso lvwOccasions.Items.Count > 0 AndAlso _veryFirstSelectedIndex > -1 Then
                If lvwOccasions.Items.Count = _veryFirstSelectedIndex Then _veryFirstSelectedIndex -= 1
                If lvwOccasions.Items.Count - 1 >= _veryFirstSelectedIndex Then
                    lvwOccasions.Items(_veryFirstSelectedIndex).Selected = True
                    lvwOccasions.Items(_veryFirstSelectedIndex).EnsureVisible()
                End If
                lvwOccasions.Select()
            End If

            ' Last fallback: if the list has rows but none is selected, the first row is selected
            ' and scrolled into view.
            If lvwOccasions.SelectedItems.Count = 0 AndAlso lvwOccasions.Items.Count > 0 Then
                lvwOccasions.Items(0).Selected = True
                lvwOccasions.Items(0).EnsureVisible()
                lvwOccasions.Select()
            End If
        Finally
            EndUpdate()

            ManagerApplication.Singleton.EndTimelyOperation()
        End Try

        ShowSummary()
    End Sub
    Private Sub ShowMaxSearchResultMessage(ByVal maxCount As Long)
        With ManagerApplication.Singleton.Resources
            .ShowMessage(.Strings.ApplyMacros(.Strings.VisitOccasionList_TextSearchReturnedManyResultsPart, maxCount), _
                .Strings.VisitOccasionList_TextSearchReturnedManyResultsPartHeader)
        End With
    End Sub
#End Region

#Region " Toolbar and context menu event handlers "

    Private Sub tsbLogOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLogOut.Click
        CheckOutSelected()
    End Sub

    Private Sub tsbView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbViewDetails.Click
        ViewSelected()
    End Sub

    Private Sub tsbActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbActivatePrebooked.Click
        ActivateSelectedOnHold()
    End Sub

    ''' <summary>
    ''' Delete depends on the view. The prebooked view deletes on-hold rows and the on-lunch view
    ''' deletes on-lunch rows. Other views do nothing.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        Select Case _occasionListViewType
            Case SolveZo.Manager.App.OccasionListViewType.PrebookedOccasion
                DeleteSelectedOnHold()
            Case SolveZo.Manager.App.OccasionListViewType.OnLunchOccasion
                DeleteSelectedOnLunch()
        End Select
    End Sub

    Private Sub mnuVisitCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogOut.Click
        CheckOutSelected()
    End Sub

    Private Sub mnuVisitView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisitView.Click
        ViewSelected()
    End Sub

    Private Sub mnuVisitSearchHost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisitSearchHost.Click
        SearchSelectedHost()
    End Sub

    Private Sub mnuVisitSearchVisitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisitSearchVisitor.Click
        SearchSelectedVisitor()
    End Sub

    Private Sub mnuVisitActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActivatePrebooked.Click
        ActivateSelectedOnHold()
    End Sub

    Private Sub mnuVisitDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisitDelete.Click
         Select Case _occasionListViewType
            Case SolveZo.Manager.App.OccasionListViewType.PrebookedOccasion
                DeleteSelectedOnHold()
            Case SolveZo.Manager.App.OccasionListViewType.OnLunchOccasion
                DeleteSelectedOnLunch()
        End Select

    End Sub

    Private Sub tsbOnLunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbOnLunch.Click
        OnLunchSelected()
    End Sub

#End Region

#Region " ILocalizable implementation "

    ''' <summary>
    ''' Applies all toolbar and menu texts again from the resource strings. The Ctrl shortcuts are
    ''' appended only to the activate, check-out and print menu texts.
    ''' </summary>
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        If ManagerApplication.SingletonAvailable Then
            With ManagerApplication.Singleton.Resources.Strings
                ' toolbar
                tsbViewDetails.Text = .VisitOccasionListUI_tsbView
                tsbLogOut.Text = .VisitOccasionListUI_tsbLogOut
                tsbActivatePrebooked.Text = .VisitOccasionListUI_tsbActivate
                tsbDelete.Text = .VisitOccasionListUI_tsbDelete
                tsbOnLunch.Text = .VisitOccasionListUI_tsbOnLunch
                tsbLogIn.Text = .VisitOccasionListUI_tsbOffLunch

                ' context menu
                mnuActivatePrebooked.Text = .VisitOccasionListUI_mnuVisitActivate & " (Ctrl A)"
                mnuLogOut.Text = .VisitOccasionListUI_mnuVisitCheckout & " (Ctrl E)"
                mnuVisitDelete.Text = .VisitOccasionListUI_mnuVisitDelete
                mnuVisitView.Text = .VisitOccasionListUI_mnuVisitView
                mnuEditVisitorDetails.Text = .VisitOccasionListUI_mnuEditVisitor
                mnuAnonymization.Text = .VisitOccasionListUI_mnuAnonymization
                mnuVisitSelectFields1.Text = .VisitInfoUI_mnuVisitSelectFields1
                mnuOnlunch.Text = .VisitOccasionListUI_tsbOnLunch
                mnuLogIn.Text = .VisitOccasionListUI_tsbOffLunch
                mnuPrintBadge.Text = .VisitOccasionListUI_Print & " (Ctrl P)"


                tsbPrintBadge.Text = .VisitOccasionListUI_PrintBadge
                tsbImportVisitor.Text = .VisitOccasionListUI_tsbImportVisitor
                mnuVisitSelectFields.Text = .VisitInfoUI_mnuVisitSelectFields1
                tsbExportData.Text = .VisitOccasionListUI_tsbExportData
                tsbVisitHistory.Text = .VisitOccasionListUI_tsbVisitHistory
                mnuConfirmPrebookedVisitors.Text = .VisitOccasionListUI_mnuConfirmPrebookedVisitors
                mnuShowCloudMessage.Text = .VisitOccasionListUI_mnuShowCloudMessage
                mnuSendSMS.Text = .ChatViewUI_SendSMS
            
                ' fields
                lblGroupSummary.Text = .SearchOccasionUI_GroupSummaryText
            End With
        End If
    End Sub
    ''' <summary>
    ''' Fills a column-picker submenu with every column except the one that does not fit the view:
    ''' PrebookedHistory is left out of the prebooked view, and VisitorPrebooked is left out of all
    ''' other views. Items are sorted by text, wired to ListColumnMenuItemClick and then checked
    ''' from the saved selection. Init calls this for two submenus, and each one gets its own item
    ''' instances.
    ''' </summary>
    Private Sub CreateFieldSubMenu(ByVal toolStripItemCollection As ToolStripItemCollection)

        ' create menu containing all fields
        Dim posColMenuItems As VisitOccasionListColumnManager.ColumnTypeEnumList = VisitOccasionListColumnManager.GetAllColumns()

        'add all the Menu Items into a List for sorting the List

        Dim listColumnMenuItems As List(Of ListColumnMenuItem) = New List(Of ListColumnMenuItem)
        For Each type As VisitOccasionListColumnManager.ColumnTypeEnum In posColMenuItems
            Dim mnu As New ListColumnMenuItem(type)
            If _occasionListViewType = OccasionListViewType.PrebookedOccasion And _
                                    Not mnu.ColumnType = VisitOccasionListColumnManager.ColumnTypeEnum.PrebookedHistory Then
                listColumnMenuItems.Add(mnu)
            ElseIf _occasionListViewType <> OccasionListViewType.PrebookedOccasion And _
                                    Not mnu.ColumnType = VisitOccasionListColumnManager.ColumnTypeEnum.VisitorPrebooked Then
                listColumnMenuItems.Add(mnu)
            End If
        Next
        'sort the List according to Menu Item Text
        toolStripItemCollection.Clear()
        ' Items are sorted by their displayed text, so Visitor, Host, Building become Building,
        ' Host, Visitor.
        For Each item As ListColumnMenuItem In listColumnMenuItems.OrderBy(Function(a) a.Text)
            toolStripItemCollection.Add(item)
            item.TextAlign = ContentAlignment.TopLeft
            AddHandler item.Click, AddressOf ListColumnMenuItemClick
        Next

        ' synch
        SynchContextMenuFieldSelection(toolStripItemCollection)

    End Sub

    ''' <summary>
    ''' Checks each column item whose type appears in the saved column list for the current view.
    ''' ActiveOccasion and OnLunchOccasion share one list. Items for user-defined fields are shown
    ''' only when that field is active, and the two survey items only when a survey was found in
    ''' Init.
    ''' </summary>
    Private Sub SynchContextMenuFieldSelection(ByVal toolStripItemCollection As ToolStripItemCollection)
        Dim selectedColumn As List(Of VisitOccasionListColumnManager.ColumnTypeEnum) = Nothing
        If (_occasionListViewType = OccasionListViewType.ActiveOccasion OrElse _occasionListViewType = OccasionListViewType.OnLunchOccasion) Then
            selectedColumn = ManagerApplication.Singleton.LocalUserSettings.SelectedOccasionColumns
        ElseIf (_occasionListViewType = OccasionListViewType.PrebookedOccasion) Then
            selectedColumn = ManagerApplication.Singleton.LocalUserSettings.SelectedPrebookedOccasionColumns
        ElseIf (_occasionListViewType = OccasionListViewType.TodaysOccasion) Then
            selectedColumn = ManagerApplication.Singleton.LocalUserSettings.SelectedTodaysOccasionColumn
        ElseIf (_occasionListViewType = OccasionListViewType.EmergencyOccasion) Then
            selectedColumn = ManagerApplication.Singleton.LocalUserSettings.SelectedEmergencyOccasionColumn
        ElseIf (_occasionListViewType = OccasionListViewType.LoggedInStaffOccasion) Then
            selectedColumn = ManagerApplication.Singleton.LocalUserSettings.SelectedLoggedInStaffOccasionColumn
        End If
        Dim udfSettings As SolveZo.BusinessObjects.UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields

        For Each item As System.Windows.Forms.ToolStripItem In toolStripItemCollection
            If TypeOf item Is ListColumnMenuItem Then
                Dim columnItem As ListColumnMenuItem = CType(item, ListColumnMenuItem)
                columnItem.ImageScaling = ToolStripItemImageScaling.None
                ' The text is read again each time, so a language change made after the menu was
                ' built appears here.
                item.Text = VisitOccasionListColumnManager.GetColumnText(columnItem.ColumnType, Nothing)
                columnItem.Checked = selectedColumn.Contains(columnItem.ColumnType)
                
                Select Case columnItem.ColumnType
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList1
                        columnItem.Visible = udfSettings.ListField1.Active
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList2
                        columnItem.Visible = udfSettings.ListField2.Active
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList3
                        columnItem.Visible = udfSettings.ListField3.Active
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText1
                        columnItem.Visible = udfSettings.TextField1.Active
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText2
                        columnItem.Visible = udfSettings.TextField2.Active
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText3
                        columnItem.Visible = udfSettings.TextField3.Active
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurBadge
                        columnItem.Visible = _isSurveyActive
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurKiosk
                        columnItem.Visible = _isSurveyActive
                End Select
            End If
        Next

    End Sub


    ''' <summary>
    ''' Each opening synchronises the first field submenu and sets the cloud entries for a single
    ''' selected row. Show cloud message follows the company sync setting, and Send SMS needs the
    ''' SMS service plus a phone number for the host or the visitor. The messaging setting for the
    ''' row's location decides whether the phone or the cell phone field counts. With no such
    ''' setting, neither counts, so Send SMS is hidden.
    ''' </summary>
    Private Sub mnuVisitContext_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuVisitContext.Opening
        SynchContextMenuFieldSelection(mnuVisitSelectFields.DropDownItems)
        Dim selectedOccasion As VisitOccasion = GetSingleSelectedOccasion()

        If (selectedOccasion Is Nothing) Then
            mnuShowCloudMessage.Visible = False
            mnuSendSMS.Visible = False
        Else
            Dim globalsetting As SolveZoGlobalSettings = ManagerApplication.Singleton.GlobalSettings
            Dim hostsetting As MessagingSetting = (From h As MessagingSetting In globalsetting.HostMessagingSettings
                        Where h.LocationID = selectedOccasion.Location.ID.Number).FirstOrDefault
            Dim isPhoneAvailableForHost As Boolean = False
            Dim isPhoneAvailableForVisitor As Boolean = False
            If (Not hostsetting Is Nothing) Then
                If (hostsetting.SMSMailSettings.IsPhoneField) Then
                    isPhoneAvailableForHost = selectedOccasion.Host.PhoneNumber.Trim <> String.Empty
                    isPhoneAvailableForVisitor = selectedOccasion.Visitor.Phone.Trim <> String.Empty
                Else
                    isPhoneAvailableForHost = selectedOccasion.Host.CellPhone.Trim <> String.Empty
                    isPhoneAvailableForVisitor = selectedOccasion.Visitor.CellPhone.Trim <> String.Empty
                End If
            End If
            mnuShowCloudMessage.Visible = ManagerApplication.Singleton.GlobalSettings.CloudCompanySettings.SyncSMSConversationOn
            ' If(a, True, b) has the same result as a OrElse b: either the host or the visitor
            ' having a number is enough.
            mnuSendSMS.Visible = ManagerApplication.Singleton.GlobalSettings.CloudCompanySettings.SMSServiceOn AndAlso (If(isPhoneAvailableForHost, True, isPhoneAvailableForVisitor))
        End If

    End Sub

    ''' <summary>
    ''' Toggles one column for the current view. Checking it adds the column type to the selected
    ''' list and appends a column entry with width 140, and unchecking it removes the column from
    ''' both lists. The list view then rebuilds and saves its columns, and the last search runs
    ''' again to refill the rows.
    ''' </summary>
    Private Sub ListColumnMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim item As ListColumnMenuItem = CType(sender, ListColumnMenuItem)
        item.Checked = Not item.Checked
        If item.Checked Then
            If (_occasionListViewType = OccasionListViewType.ActiveOccasion OrElse _occasionListViewType = OccasionListViewType.OnLunchOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedOccasionColumns.Add(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.PrebookedOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedPrebookedOccasionColumns.Add(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.TodaysOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedTodaysOccasionColumn.Add(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.EmergencyOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedEmergencyOccasionColumn.Add(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.LoggedInStaffOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedLoggedInStaffOccasionColumn.Add(item.ColumnType)
            End If

            ' create column data to save in settings
            Dim columnData As SolveZoLocalUserSettings.OccasionColumn = New SolveZoLocalUserSettings.OccasionColumn
            columnData.ID = item.ColumnType
            ' The new column goes after the existing ones. For example, with 6 columns shown, it
            ' gets OrderIndex 7.
            columnData.OrderIndex = Columns.Count + 1
            columnData.Width = 140

            If (_occasionListViewType = OccasionListViewType.ActiveOccasion OrElse _occasionListViewType = OccasionListViewType.OnLunchOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.OccasionColumnsList.Add(columnData)
            ElseIf (_occasionListViewType = OccasionListViewType.PrebookedOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.PrebookedOccasionColumnsList.Add(columnData)
            ElseIf (_occasionListViewType = OccasionListViewType.TodaysOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.TodaysOccasionColumnList.Add(columnData)
            ElseIf (_occasionListViewType = OccasionListViewType.EmergencyOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.EmergencyOccasionColumnList.Add(columnData)
            ElseIf (_occasionListViewType = OccasionListViewType.LoggedInStaffOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.LoggedInStaffOccasionColumnList.Add(columnData)
            End If

        Else
            If (_occasionListViewType = OccasionListViewType.ActiveOccasion OrElse _occasionListViewType = OccasionListViewType.OnLunchOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedOccasionColumns.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.PrebookedOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedPrebookedOccasionColumns.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.TodaysOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedTodaysOccasionColumn.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.EmergencyOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedEmergencyOccasionColumn.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.LoggedInStaffOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.SelectedLoggedInStaffOccasionColumn.Remove(item.ColumnType)
            End If

            If (_occasionListViewType = OccasionListViewType.ActiveOccasion OrElse _occasionListViewType = OccasionListViewType.OnLunchOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.OccasionColumnsList.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.PrebookedOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.PrebookedOccasionColumnsList.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.TodaysOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.TodaysOccasionColumnList.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.EmergencyOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.EmergencyOccasionColumnList.Remove(item.ColumnType)
            ElseIf (_occasionListViewType = OccasionListViewType.LoggedInStaffOccasion) Then
                ManagerApplication.Singleton.LocalUserSettings.LoggedInStaffOccasionColumnList.Remove(item.ColumnType)
            End If
        End If

        lvwOccasions.CreateColumns()
        lvwOccasions.SaveColumnInformation()

        RefreshCurrentSearch()
    End Sub

    Private Sub tsbLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLogIn.Click
        OnOffLunchSelected()

    End Sub

    Private Sub mnuOnlunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnlunch.Click
        OnLunchSelected()
    End Sub

    ''' <summary>
    ''' Prebooked rows are signed in at once, without the activation dialogs; other rows come
    ''' back from lunch.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogIn.Click
        Dim onHoldList As VisitOccasion.List = GetOnHoldSelectedOccasions()
        ' A mixed selection counts as prebooked as soon as one on-hold row is present. Only those
        ' on-hold rows are then logged in, and on-lunch rows in the same selection are not
        ' returned from lunch.
        If onHoldList.Count > 0 Then
            ManagerApplication.Singleton.Commands.LoginOnHoldOccasion.Execute(Me, onHoldList)
            RaiseEvent RefreshList()
        Else
            OnOffLunchSelected()
        End If
    End Sub

    ''' <summary>
    ''' Returns True whenever the find service gives back any result that is not Nothing. The filter
    ''' is the literal word Active, with an empty second argument.
    ''' </summary>
    Public Function IsSurveyActive() As Boolean
        Dim activeFilter As String = "Active"
        Dim session As ServiceSession = New ServiceSession()
        Dim surveyFindService As BsSurveyFind = New BsSurveyFind(activeFilter, String.Empty)
        session.ExecuteDataContextService(surveyFindService)

        If surveyFindService.Result Is Nothing Then
            Return False
        End If
        Return True
    End Function

    Private Sub mnuPrintBadge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintBadge.Click
        PrintBadge(sender)
    End Sub

    ''' <summary>
    ''' Opens the confirmation dialog with the whole selection, the view type and the clicked
    ''' control. Printing is left to that dialog.
    ''' </summary>
    Private Sub PrintBadge(ByVal sender As Object)
        Dim selectedList As VisitOccasion.List = GetAllSelectedOccasions()
        Dim confirmPrintBadge As New ConfirmPrintBadgeUI()
        confirmPrintBadge.ShowMe(Me, selectedList, _occasionListViewType, sender)
    End Sub

    ''' <summary>
    ''' Prints with the standard badge only when a printer is configured for that badge's ID.
    ''' Otherwise it shows the no-printer message.
    ''' </summary>
    Private Sub PrintBadge(ByVal sender As Object, ByVal selectedList As VisitOccasion.List)
        Dim standardBadge As Badge = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings, "")
        If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, standardBadge.ID) Then
            ManagerApplication.Singleton.Commands.PrintBadge.Execute(sender, CType(selectedList, List(Of VisitOccasion)), standardBadge, True)
        Else
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.NoPrinterText, ManagerApplication.Singleton.Resources.Strings.NoPrinterTextHeader)
        End If
    End Sub
    Private Sub tsbPrintBadge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintBadge.Click
        PrintBadge(sender)
    End Sub

    ''' <summary>
    ''' The prebooked view opens the prebooked import, and every other view opens the visitor
    ''' import.
    ''' </summary>
    Private Sub tsbImportVisitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImportVisitor.Click
        If _occasionListViewType = OccasionListViewType.PrebookedOccasion Then
            ManagerApplication.Singleton.Commands.ViewImportPrebookedList.Execute(Me)
        Else
            ManagerApplication.Singleton.Commands.ViewImportVisitorList.Execute(Me)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Raises RefreshList only while the control sits on a form. The event is shared, so every
    ''' subscriber hears each tick.
    ''' </summary>
    Private Sub refreshTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refreshTimer.Tick
        If Not Me.FindForm Is Nothing Then
            RaiseEvent RefreshList()
        End If
    End Sub

    ''' <summary>
    ''' The designer controls exist only after InitializeComponent. Init and Localize are called
    ''' later and use them.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Asks for a file and a list scope, then builds a table from either the last search result or
    ''' the current selection. It writes the table as an XLSX workbook with a bold header row and
    ''' auto-sized columns, then opens the file with Explorer. Any exception while writing is shown
    ''' in a message box with its full text.
    ''' </summary>
    Private Sub tsbExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExportData.Click

        Dim dlg As ExportListWizardUI = New ExportListWizardUI(False)
        Dim saveResult As FileSaveDialogResult = dlg.ShowDialog(Me)
        If Not saveResult Is Nothing AndAlso saveResult.FilePath <> String.Empty Then
            Dim dt As DataTable
            If saveResult.ListType = ListType.CurrentList Then
                ' If no search has run yet, _currentList is Nothing, and an empty list produces a
                ' file with only headers.
                dt = GetDatatable(If(_currentList, New List(Of VisitOccasion)))
            Else
                dt = GetDatatable(GetSelectedOccasions(False))
            End If

            Try
                Dim exportBook As WorkBook = New WorkBook
                exportBook.ImportDataTable(dt, True, 0, 0, dt.Rows.Count, dt.Columns.Count)

                Dim headerStyle = exportBook.getRangeStyle(0, 0, 0, dt.Columns.Count)
                headerStyle.FontBold = True
                exportBook.setRangeStyle(headerStyle, 0, 0, 0, dt.Columns.Count)

                Dim j = dt.Columns.Count - 1
                For i = 0 To j
                    exportBook.setColWidthAutoSize(i, True)
                Next
               
                exportBook.writeXLSX(saveResult.FilePath)
                Process.Start("explorer.exe", saveResult.FilePath)
            Catch ex As Exception
                MessageBox.Show(ex.ToString())
            End Try
            
        End If
    End Sub

    ''' <summary>
    ''' The column layout follows the sorted columns saved for this view. Each date-like column gets
    ''' a second column for its time, so the table is wider than cnList. For example, Visitor,
    ''' TimeIn and Host give the headers Visitor, TimeIn's text, Checkin Time and Host, at indexes 0
    ''' to 3.
    ''' </summary>
    Private Function GetDatatable(ByVal occasions As List(Of VisitOccasion)) As DataTable
        Dim dt As New DataTable
        Dim cnList As VisitOccasionListColumnManager.ColumnTypeEnumList = ManagerApplication.Singleton.LocalUserSettings.GetSortedOccasionColumns(OccasionListViewType)
        
        For Each type As VisitOccasionListColumnManager.ColumnTypeEnum In cnList

            dt.Columns.Add(New DataColumn(VisitOccasionListColumnManager.GetColumnText(type, Nothing)))
            Select Case type
                Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeIn
                    dt.Columns.Add(New DataColumn("Checkin Time"))
                Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeOut
                    dt.Columns.Add(New DataColumn("Checkout Time"))
                Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInTime
                    dt.Columns.Add(New DataColumn("Logged In Time"))
                Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutTime
                    dt.Columns.Add(New DataColumn("Logged Out Time"))
                Case VisitOccasionListColumnManager.ColumnTypeEnum.ValidTo
                    dt.Columns.Add(New DataColumn("Valid To Time"))
                Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorPrebooked
                    dt.Columns.Add(New DataColumn("Prebooked Time"))
                ' Host, LoggedInLoaction and LoggedInUser get only their main column, so these
                ' cases add nothing.
                Case VisitOccasionListColumnManager.ColumnTypeEnum.Host
                Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInLoaction
                Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInUser
            End Select
        Next type

        For Each occasionItem As VisitOccasion In occasions


            Dim dr As DataRow = dt.NewRow
            Dim i As Integer = 0
            ' i tracks the table column. Date cases write the date at i and step i forward for the
            ' time, and the shared i += 1 after the Select then moves past the time column. A
            ' column type with no case below leaves its cell empty.
            For Each type As VisitOccasionListColumnManager.ColumnTypeEnum In cnList
                Select Case type
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitOccasionID
                        dr(i) = occasionItem.GetIDPrefix
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorID
                        dr(i) = occasionItem.Visitor.VisitorIDPrefix(ManagerApplication.Singleton.GlobalSettings.VisitorIDPrefix, ManagerApplication.Singleton.GlobalSettings.VisitorIDFormat)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Visitor
                        dr(i) = occasionItem.Visitor.FullName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsCompany
                        dr(i) = occasionItem.Visitor.Company.ToString()
                    ' Time writes one combined value and has no extra column, so it uses a single
                    ' index.
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Time
                        If occasionItem.CheckInSource.ActionTime.HasValue Then
                            dr(i) = occasionItem.CheckInSource.ActionTime.ToFormatString(True)
                        End If

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeIn

                        If occasionItem.LoginTime.HasValue Then
                            dr(i) = occasionItem.LoginTime.ToFormatString(False)
                        End If

                        i += 1

                        If occasionItem.LoginTime.HasValue Then
                            dr(i) = occasionItem.LoginTime.ToFormatTime
                        End If

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeOut
                        If occasionItem.LogoutTime.HasValue Then
                            dr(i) = occasionItem.LogoutTime.ToFormatString(False)
                        End If

                        i += 1

                        If occasionItem.LogoutTime.HasValue Then
                            dr(i) = occasionItem.LogoutTime.ToFormatTime
                        End If

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Host
                        dr(i) = occasionItem.Host.FullName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurBadge
                        dr(i) = occasionItem.SurveyResultBadgeText.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurKiosk
                        dr(i) = occasionItem.SurveyFailureText.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText1
                        dr(i) = occasionItem.UDFValues.TextValue1.ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText2
                        dr(i) = occasionItem.UDFValues.TextValue2.ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText3
                        dr(i) = occasionItem.UDFValues.TextValue3.ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList1
                        dr(i) = occasionItem.UDFValues.ListValue1String().ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList2
                        dr(i) = occasionItem.UDFValues.ListValue2String().ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList3
                        dr(i) = occasionItem.UDFValues.ListValue3String().ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInLoaction
                        dr(i) = occasionItem.CheckInSource.ComputerName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInUser
                        dr(i) = occasionItem.CheckInSource.FullUserName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInTime
                        If occasionItem.CheckInSource.ActionTime.HasValue Then
                            dr(i) = occasionItem.CheckInSource.ActionTime.ToFormatString(False)
                        End If

                        i += 1

                        If occasionItem.CheckInSource.ActionTime.HasValue Then
                            dr(i) = occasionItem.CheckInSource.ActionTime.ToFormatTime
                        End If

                    ' The time zone appears in brackets, and only when a check-in time exists.
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInTimeZone
                        If occasionItem.CheckInSource.ActionTime.HasValue Then
                            dr(i) = " (UTC " & occasionItem.CheckInSource.UTCTimeSpan.ToString & ")"
                        End If

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutLoaction
                        dr(i) = occasionItem.CheckOutSource.ComputerName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutUser
                        dr(i) = occasionItem.CheckOutSource.FullUserName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutTime
                        If occasionItem.CheckOutSource.ActionTime.HasValue Then
                            dr(i) = occasionItem.CheckOutSource.ActionTime.ToFormatString(False)
                        End If

                        i += 1

                        If occasionItem.CheckOutSource.ActionTime.HasValue Then
                            dr(i) = occasionItem.CheckOutSource.ActionTime.ToFormatTime
                        End If

                    ' ValidTo writes both the date and the time without a HasValue check, unlike
                    ' the other date columns.
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.ValidTo

                        dr(i) = occasionItem.ValidToTime.ToFormatString(False)
                        i += 1
                        dr(i) = occasionItem.ValidToTime.ToFormatTime

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsEmail
                        dr(i) = occasionItem.Visitor.Email.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsPhone
                        dr(i) = occasionItem.Visitor.Phone.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsDepartment
                        dr(i) = occasionItem.Visitor.Department.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsLocation
                        dr(i) = occasionItem.Visitor.Location.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsCellPhone
                        dr(i) = occasionItem.Visitor.CellPhone.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsDescription
                        dr(i) = occasionItem.Visitor.Description.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorIDNumber
                        dr(i) = occasionItem.Visitor.VisitorIDNumber.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Citizenship
                        dr(i) = occasionItem.Visitor.Citizenship.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostEmail
                        dr(i) = occasionItem.Host.Email.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostPhone
                        dr(i) = occasionItem.Host.PhoneNumber.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostDepartment
                        dr(i) = occasionItem.Host.Department.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostLocation
                        dr(i) = occasionItem.Host.Location.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostCompany
                        dr(i) = occasionItem.Host.Company.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostCellPhone
                        dr(i) = occasionItem.Host.CellPhone.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorPrebooked
                        If occasionItem.PrebookedTime.HasValue Then
                            dr(i) = occasionItem.PrebookedTime.ToFormatString(False)
                        End If

                        i += 1

                        If occasionItem.PrebookedTime.HasValue Then
                            dr(i) = occasionItem.PrebookedTime.ToFormatTime
                        End If

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.WIFIUsername
                        dr(i) = occasionItem.WifiUserName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.WIFIPassword
                        dr(i) = occasionItem.WifiPassword.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Building
                        dr(i) = occasionItem.Building.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Room
                        dr(i) = occasionItem.Room.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.MeetingName
                        dr(i) = occasionItem.MeetingName.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.BookedBy
                        dr(i) = occasionItem.BookedBy.ToString()
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HideVisitor
                        If occasionItem.DontShowAtWeb Then
                            dr(i) = "Yes"
                        Else
                            dr(i) = "No"
                        End If
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Location
                        dr(i) = occasionItem.Location.LocationName.ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.EXTCode
                        dr(i) = occasionItem.EXTCode.ToString
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.ParkingTicketResponse
                        Dim locationVisitorSetting As LocationVisitorScreenSettings
                        Dim parkingSystemHttpSetting_local As ParkingSystemHttpSetting = New ParkingSystemHttpSetting()
                        ' The first visitor screen setting whose location matches the row's
                        ' location is used.
                        locationVisitorSetting = (From loc As LocationVisitorScreenSettings In ManagerApplication.Singleton.GlobalSettings.LocationVisitorScreen
                                                  Where loc.LocationID = occasionItem.Location.ID.Number).FirstOrDefault

                        ' A location without a visitor screen setting, or with parking integration
                        ' off, gives the messages of a new default setting.
                        If locationVisitorSetting IsNot Nothing AndAlso locationVisitorSetting.ParkingSystemSetting.IsParkingSystemIntegrationOn Then
                            parkingSystemHttpSetting_local = locationVisitorSetting.ParkingSystemSetting.ParkingSystemhttpsetting
                        End If

                        ' The row's parking response is built from the success and failure
                        ' messages of the chosen setting.
                        dr(i) = occasionItem.GetParkingTicketResponse(parkingSystemHttpSetting_local.SuccessMessage, parkingSystemHttpSetting_local.UnSuccessMessage)

                End Select
                ' Every column type advances one index here, on top of the extra step taken by the
                ' date cases.
                i += 1
            Next

            dt.Rows.Add(dr)
        Next



        Return dt
    End Function

    ''' <summary>
    ''' Opens the history dialog for the single selected row and does nothing otherwise.
    ''' </summary>
    Private Sub tsbVisitHisoty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbVisitHistory.Click

        Dim selectedItem As VisitOccasion = GetSingleSelectedOccasion()

        If Not selectedItem Is Nothing Then
            Dim historyUI As VisitHistoryUI = New VisitHistoryUI(selectedItem)
            historyUI.ShowDialog()
        End If
    End Sub

    Private Sub mnuShowCloudMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuShowCloudMessage.Click
        Dim selectedItem As VisitOccasion = GetSingleSelectedOccasion()

        If Not selectedItem Is Nothing Then
            Dim cloudMessageUI As ViewCloudMessageUI = New ViewCloudMessageUI(selectedItem)
            cloudMessageUI.ShowDialog()
        End If
    End Sub

    Private Sub mnuSendSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendSMS.Click
        Dim selectedItem As VisitOccasion = GetSingleSelectedOccasion()

        If Not selectedItem Is Nothing Then
            With ManagerApplication.Singleton.Resources.Strings
                Dim chatView As SolveZo.ChatSMS.ChatViewUI = New SolveZo.ChatSMS.ChatViewUI(selectedItem, .ChatViewUI_Messages,
                                                                                                .ChatViewUI_HostMessages,
                                                                                                .ChatViewUI_VisitorMessages,
                                                                                                .ChatViewUI_SendSMS)
                chatView.ShowDialog()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Totals the rows currently in the list: the row count, the number of distinct visitor name,
    ''' company and host name combinations, and the summed time from login to logout. Rows whose
    ''' logout year is 1 are skipped in the duration. The total is shown as hours including whole
    ''' days, so 1 day 3 h 20 min appears as 27 h 20 min.
    ''' </summary>
    Public Sub ShowSummary(Optional ByVal showGroupSummary As Boolean = False)

        Dim logoutdiff As New TimeSpan()
        Dim hostVisitor As New List(Of String)
        lblGroupSummary.Visible = showGroupSummary

        For Each visitOccasionItem As VisitOccasionListViewControl.OccasionListViewReportItem In lvwOccasions.Items
            Dim occasion As VisitOccasion = visitOccasionItem.Occasion
            If Not occasion.LogoutTime.Value.Year = 1 Then
                logoutdiff = occasion.LogoutTime.Value - occasion.LoginTime.Value + logoutdiff
            End If
            ' The key joins the three values with spaces. For example, three rows where two share
            ' visitor, company and host count as 2 unique.
            hostVisitor.Add(occasion.Visitor.FullName & " " & occasion.Visitor.Company & " " & occasion.Host.FullName)
        Next

        Dim uniqueHostVisitor As Integer = (From h In hostVisitor Distinct).ToList.Count

        With ManagerApplication.Singleton.Resources.Strings
            lblTotalVisit.Text = .SearchOccasionUI_GroupSummaryTextTotalVisits & lvwOccasions.Items.Count & "   " & .SearchOccasionUI_GroupSummaryTextTotalUnique & uniqueHostVisitor & "   " & .SearchOccasionUI_GroupSummaryTextTotalDuration & logoutdiff.Hours + logoutdiff.Days * 24 & " h " & logoutdiff.Minutes & " min"
        End With

        ' The total label is right-aligned 10 pixels from the panel's right edge, and the group
        ' label is placed 5 pixels to its left.
        lblTotalVisit.Left = pnlSummary.Right - lblTotalVisit.Width - 10
        lblGroupSummary.Left = lblTotalVisit.Left - lblGroupSummary.Width - 5
    End Sub

    Private Sub mnuEditVisitorDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditVisitorDetails.Click
        EditVisitor()
    End Sub

    ''' <summary>
    ''' Edits the visitor of the single selected row, then raises RefreshList.
    ''' </summary>
    Private Sub EditVisitor()

        Dim selectedItem As VisitOccasion = GetSingleSelectedOccasion()
        If Not selectedItem Is Nothing Then
            ManagerApplication.Singleton.Commands.EditVisitor.Execute(Me, selectedItem.Visitor)
            RaiseEvent RefreshList()
        End If
    End Sub

    ''' <summary>
    ''' Sends the IDs of all selected rows as one comma-separated string in selection order, so rows
    ''' 12, 40 and 7 give 12,40,7. Nothing runs when nothing is selected. This call uses
    ''' ExecuteService, whereas the other service calls in this control use
    ''' ExecuteDataContextService.
    ''' </summary>
    Private Sub mnuAnonymization_Click(sender As Object, e As System.EventArgs) Handles mnuAnonymization.Click
        Dim selectedList As System.Windows.Forms.ListView.SelectedListViewItemCollection = lvwOccasions.SelectedItems
        Dim occasionIds As String = String.Empty
        For Each o As VisitOccasionListViewControl.OccasionListViewReportItem In selectedList
            If occasionIds = String.Empty Then
                occasionIds = o.Occasion.ID.Number.ToString
            Else
                occasionIds = occasionIds & "," & o.Occasion.ID.Number.ToString

            End If

        Next
        If occasionIds <> String.Empty Then
            Dim s As New ServiceSession()
            Dim bs As BsOccasionMakeAnonymousLoggedOutVisit = New BsOccasionMakeAnonymousLoggedOutVisit(occasionIds)
            s.ExecuteService(bs)
            RaiseEvent AfterCheckOut()

        End If
    End Sub
End Class
