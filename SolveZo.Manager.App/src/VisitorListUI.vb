' Shows the visitors the current user may see in a list view, with live search, add, edit, delete,
' merge, sign-in, import and Excel export. LoadVisitorList fetches visitors from the visitor
' search service into the _visitorList cache, and ShowVisitorList rebuilds the list view from that
' cache, filtered by the search box. Add, edit, delete and merge change both the cache and the
' list view, so the two stay in step without a reload. SetOptions, called through the page
' providers, decides which toolbar buttons show and renders the list. A timer reloads the list on
' an interval while the page is active.
Imports System.IO
Imports System.Text
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager
Imports Alnovik.BusinessServices
Imports SmartXLS
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects.RoleCommand

''' <summary>
''' Represents the page displying the list of Visitor
''' </summary>
''' <remarks></remarks>
Partial Public Class VisitorListUI : Inherits PageBase : Implements ISettingPage

    'page provider for visiitor page
    Public Class ProviderClass : Implements IPageProvider
        ''' <summary>
        ''' Options handed in when the page is opened with an argument; Nothing means the page opens
        ''' with default options.
        ''' </summary>
        Private _args As ViewPageCommandWithArgument.Arguments

        ''' <summary>
        ''' One page instance shared by every ProviderClass, so each GetPage call reconfigures and
        ''' returns the same page.
        ''' </summary>
        Private Shared _page As New VisitorListUI
        Public Sub New(ByVal args As ViewPageCommandWithArgument.Arguments)

            _args = args
        End Sub

        ''' <summary>
        ''' Passes the stored argument, or Nothing, to SetOptions before returning the shared page;
        ''' SetOptions turns Nothing into default options.
        ''' </summary>
        Public Function GetPage() As IPage Implements IPageProvider.GetPage

            'set args
            If (_args IsNot Nothing) Then
                _page.SetOptions(_args.Arg)
            Else
                _page.SetOptions(Nothing)
            End If

            Return _page
        End Function
    End Class


    ''' <summary>
    ''' Provider used when the page is opened without arguments, giving a single shared
    ''' VisitorListUI instance.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of VisitorListUI)


    ''' <summary>
    ''' Created on first activation and reused afterwards; AddEditVisitor relies on it having been
    ''' created by Activated.
    ''' </summary>
    Private _lvwColumnSorter As ListViewColumnSorter

    'cache!
    Private _userstate As IVisitorServices.UserStateOption = IVisitorServices.UserStateOption.Active

    'cache list of visitor
    Private _visitorList As New List(Of Visitor)
    ''' <summary>
    ''' Index of the most recently selected row, kept by the SelectedIndexChanged handler;
    ''' ShowVisitorList uses it to pick a row when the previously selected visitor is no longer in
    ''' the list. -1 means nothing has been selected yet.
    ''' </summary>
    Private _veryFirstSelectedIndex As Integer = -1

    ''' <summary>
    ''' Options most recently applied by SetOptions; also used to detect a repeated call with the
    ''' same object.
    ''' </summary>
    Private _options As IVisitListArgs.GetArgs

   
    ''' <summary>
    ''' Applies page options: sets the user state filter from IsAdmin, shows or hides the toolbar
    ''' buttons from the option flags, then redraws the cached list. Passing the same object again
    ''' returns at once, so nothing is redrawn twice.
    ''' </summary>
    Public Sub SetOptions(ByVal options As IVisitListArgs.GetArgs)
        If _options Is options Then
            Return
        End If

        ' A missing argument is replaced by a default options object so the flag reads below
        ' cannot fail on Nothing.
        If options Is Nothing Then
            options = New IVisitListArgs.GetArgs
        End If

        If options.IsAdmin = False Then
            _userstate = IVisitorServices.UserStateOption.InActive
        Else
            _userstate = IVisitorServices.UserStateOption.Active
        End If

        _options = options
        tsbNew.Visible = options.IsAdd
        tsbDelete.Visible = options.IsDelete
        tsbEdit.Visible = options.IsEdit
        tsbImport.Visible = options.IsImport
        tsbExport.Visible = options.IsImport
        ' Redraws from the cache only; it does not query the service again.
        ShowVisitorList()

    End Sub

    ''' <summary>
    ''' Is always called as soon as this page is activated
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Activated()

        '–    When entering this screen search string should be cleared

        If txtSearch.Text <> String.Empty Then
            ' Setting the text raises TextChanged, which already redraws the list from the cache
            ' before the fresh load below.
            txtSearch.Text = String.Empty
        End If

        lvwVisitors.Select()

        LoadVisitorList()

        ' The sorter is bound to the list view once; later activations reuse it and only reset the
        ' sort to the first column, ascending.
        If _lvwColumnSorter Is Nothing Then
            _lvwColumnSorter = New ListViewColumnSorter(lvwVisitors)
        End If
        _lvwColumnSorter.OrderBy(0, SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Public entry point for other code to force a reload from the service.
    ''' </summary>
    Public Sub ChangeVisitorList()
        LoadVisitorList()
    End Sub

    ''' <summary>
    ''' Builds the search options, asks BsVisitorGetSearchList for the full visitor records with
    ''' images, replaces the cache with the result and redraws. The busy indicator is always ended
    ''' in Finally, even if the service throws.
    ''' </summary>
    Private Sub LoadVisitorList()
        'get cache!
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            Dim option1 As New IVisitorServices.GetListOptions

            option1.UserState = _userstate
            option1.WithImage = True
            ' The checkbox decides the user state sent to the service, replacing the value copied
            ' from _userstate above.
            If chkShowUnactiveVisitor.Checked = True Then
                option1.UserState = IVisitorServices.UserStateOption.Active
            Else
                option1.UserState = IVisitorServices.UserStateOption.InActive
            End If
            option1.ResultType = IVisitorServices.ResultTypes.Full

            ' Superusers keep this empty list, so no location filter is added and LocationID stays
            ' "0".
            Dim locations As New List(Of Location)
            If ManagerApplication.Singleton.SelectedUser.IsSuperUser = False Then
                locations = ManagerApplication.Singleton.AllowedLocationList
            End If
            'display all visitors if superuser
            option1.LocationID = "0"
            ' Joins the allowed location numbers into a comma-separated string, skipping Nothing
            ' entries. Example: locations 3 and 7 give "0", then "3", then "3,7". If no location
            ' is added the string stays "0".
            For Each loc As Location In locations
                If loc IsNot Nothing Then
                    If option1.LocationID = "0" Then
                        option1.LocationID = loc.ID.Number.ToString
                    Else
                        option1.LocationID += "," & loc.ID.Number.ToString
                    End If

                End If
            Next

            Dim service As New BsVisitorGetSearchList(option1)
            Dim ss As New ServiceSession
            ss.ExecuteDataContextService(service)
            _visitorList = service.Result
            ShowVisitorList()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list view from the cache, applying the search text, then restores a selection:
    ''' first the previously selected visitor, then the remembered row index, then the first row.
    ''' Finally it refreshes the main form's page info and the record count label.
    ''' </summary>
    Private Sub ShowVisitorList()

        lvwVisitors.HideSelection = False

        Dim visitorList As New List(Of Visitor)
        If txtSearch.Text = String.Empty Then
            visitorList = _visitorList
        Else
            ' Case-insensitive substring match against any of the listed text fields; a visitor
            ' matches if any single field contains the search text.
            visitorList = _visitorList.Where(Function(a) a.FullName.ToLower.Contains(txtSearch.Text.ToLower) OrElse _
                                                         a.Email.ToLower.Contains(txtSearch.Text.ToLower) OrElse _
                                                         a.Phone.ToLower.Contains(txtSearch.Text.ToLower) OrElse _
                                                         a.Department.ToLower.Contains(txtSearch.Text.ToLower) OrElse _
                                                         a.Location.ToLower.Contains(txtSearch.Text.ToLower) OrElse _
                                                         a.Company.ToLower.Contains(txtSearch.Text.ToLower) OrElse _
                                                         a.Description.ToLower.Contains(txtSearch.Text.ToLower) OrElse _
                                                         a.VisitorIDNumber.ToLower().Contains(txtSearch.Text.ToLower()) OrElse _
                                                         a.Citizenship.ToLower().Contains(txtSearch.Text.ToLower()) OrElse _
                                                         a.CarRegistrationNo.ToLower().Contains(txtSearch.Text.ToLower()) OrElse _
                                                         a.CellPhone.ToLower.Contains(txtSearch.Text.ToLower)).ToList()
        End If


        Dim i As Integer = 1
        ' Read before the items are cleared, because clearing loses the selection.
        Dim selected As Visitor = GetSelectedVisitor()
        lvwVisitors.BeginUpdate()

        ' The sorter is detached so the items are not re-sorted while they are added one by one.
        lvwVisitors.ListViewItemSorter = Nothing

        lvwVisitors.Items.Clear()

        ' A fresh image list per redraw: index 0 is the placeholder picture, and
        ' AddVisitorListItem appends each visitor's own picture after it. The old list is disposed
        ' only after the list view has been given the new one.
        Dim IL As New ImageList
        IL.ImageSize = New Size(30, 30)
        IL.ColorDepth = ColorDepth.Depth32Bit
        IL.Images.Add(My.Resources.user_32_dis)
        Dim oldIL As ImageList = lvwVisitors.SmallImageList
        lvwVisitors.SmallImageList = IL
        If oldIL IsNot Nothing Then
            oldIL.Dispose()
        End If

        For Each listVisitor As Visitor In visitorList
            Dim item As VisitorListViewItem = AddVisitorListItem(listVisitor)
            If Not selected Is Nothing Then
                If selected.ID.Equals(listVisitor.ID) Then
                    item.Selected = True
                    item.EnsureVisible()
                End If
            End If
        Next

        ' Fallback when the old visitor is gone. If the remembered index equals the row count, as
        ' after deleting the last of six rows (index 5, count 5), it steps back to 4; an index
        ' still past the end is ignored.
        If lvwVisitors.SelectedItems.Count = 0 Then
            If lvwVisitors.Items.Count > 0 Then
                If _veryFirstSelectedIndex > -1 Then
                    If lvwVisitors.Items.Count = _veryFirstSelectedIndex Then
                        _veryFirstSelectedIndex -= 1
                    End If
                    If lvwVisitors.Items.Count - 1 >= _veryFirstSelectedIndex Then
                        lvwVisitors.Items(_veryFirstSelectedIndex).Selected = True
                        lvwVisitors.Items(_veryFirstSelectedIndex).EnsureVisible()
                    End If
                End If
            End If
        End If

        ' Last fallback: select the first row whenever rows exist and nothing is selected yet.
        If lvwVisitors.SelectedItems.Count = 0 Then
            If lvwVisitors.Items.Count > 0 Then
                lvwVisitors.Items(0).Selected = True
                lvwVisitors.Items(0).EnsureVisible()
            End If
        End If
        ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        lvwVisitors.EndUpdate()
        lblRecordCount.Text = String.Format("{0} : {1}", ManagerApplication.Singleton.Resources.Strings.CommonApplication_RecordCountText, lvwVisitors.Items.Count)
    End Sub

    ''' <summary>
    ''' Creates the row for one visitor and adds it to the list view. A visitor with a picture gets
    ''' it appended to the current image list and points at that new last index; for example, two
    ''' visitors with pictures get indices 1 and 2. Visitors without a picture use index 0, the
    ''' placeholder.
    ''' </summary>
    Private Function AddVisitorListItem(ByVal listVisitor As Visitor) As VisitorListViewItem
        Dim item As New VisitorListViewItem(listVisitor)
        If Not listVisitor.VisitorImage Is Nothing Then
            lvwVisitors.SmallImageList.Images.Add(listVisitor.VisitorImage)
            item.ImageIndex = lvwVisitors.SmallImageList.Images.Count - 1
        Else
            item.ImageIndex = 0
        End If

        lvwVisitors.Items.Add(item)

        Return item
    End Function

    ''' <summary>
    ''' Sets every visible caption from the string table. The header info text depends on whether
    ''' the edit button is visible, which SetOptions decides.
    ''' </summary>
    Protected Overrides Sub LocalizePage(ByVal strings As SolveZo.Common.ManagerStringTable)
        With strings
            hdrTop.InfoHeaderText = .VisitorListUI_hdrTopInfoHeaderText
            If tsbEdit.Visible = True Then
                hdrTop.InfoText = .VisitorListUI_hdrTopInfoText
            Else
                hdrTop.InfoText = .VisitorListUI_hdrTopInfoText_SignIn_Prebook
            End If

            tsbNew.Text = .VisitorListUI_tsbNew
            tsbEdit.Text = .VisitorListUI_tsbEdit
            tsbDelete.Text = .VisitorListUI_tsbDelete
            tsbAddList.Text = .VisitorListUI_tsbAddList
            tsbImportFile.Text = .VisitorListUI_tsbImportFile
            tsbImportAD.Text = .VisitorListUI_tsbImportAD
            tsbImport.Text = .VisitorListUI_tsbImport
            tsbExport.Text = .VisitorListUI_tsbExport

            tsbCheckIn.Text = .VisitOccasionListUI_tsbOffLunch
            tsbPrebook.Text = .MainUI_lnkSignInOnHold

            chkShowUnactiveVisitor.Text = .VisitorListUI_chkShowUnactiveVisitor
            colIDNumber.Text = .VisitorListUI_colIDNumber
            colName.Text = .VisitorListUI_colName
            colDepartment.Text = .VisitorListUI_colDepartment
            colLocation.Text = .VisitorListUI_colLocation
            colPhone.Text = .VisitorListUI_colPhone
            colEmail.Text = .VisitorListUI_colEmail
            colCompany.Text = .VisitorListUI_colCompany
            lnkLoginScreen.Text = .VisitorListUI_lnkLoginScreen
            colCellPhone.Text = .VisitorListUI_colCellPhone
            colActive.Text = .EditVisitorUI_activeVisitor
            colDescription.Text = .VisitorListUI_colDescriptions

            colCitizenship.Text = .VisitorListUI_colCitizenship
            colCarRgistrationNumber.Text = .VisitorListUI_colCarRigistrationNumber

            'context menu
            mnuMergeVisitors.Text = .MergeVisitorUI_Text

            mnuNew.Text = .VisitorListUI_tsbNew
            mnuEdit.Text = .VisitorListUI_tsbEdit
            mnuDelete.Text = .VisitorListUI_tsbDelete
            mnuImportList.Text = .VisitorListUI_tsbImport
            mnuExportList.Text = .VisitorListUI_tsbExport
        End With
    End Sub

    Private Sub VisitorListUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The setting is in seconds and the timer interval is in milliseconds, so 30 becomes
        ' 30000.
        refreshTimer.Interval = ManagerApplication.Singleton.GlobalSettings.ListRefreshSeconds * 1000

        InitDialog()

        SynchCommands()
    End Sub

    ''' <summary>
    ''' Gives the list view a 1x20 image list before any data is shown, which sets the row height;
    ''' ShowVisitorList later replaces it with the 30x30 picture list.
    ''' </summary>
    Private Sub InitDialog()
        Dim il As New ImageList
        il.ImageSize = New Size(1, 20)
        Me.lvwVisitors.SmallImageList = il
    End Sub

    Private Sub lvwVisitor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwVisitors.DoubleClick
        EditCurrent()
    End Sub


    ''' <summary>
    ''' Remembers the first selected row's index for the fallback in ShowVisitorList, then updates
    ''' which commands are enabled.
    ''' </summary>
    Private Sub lvwVisitors_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwVisitors.SelectedIndexChanged
        If lvwVisitors.SelectedItems.Count > 0 Then
            _veryFirstSelectedIndex = lvwVisitors.SelectedItems(0).Index
        End If
        SynchCommands()
    End Sub

    ''' <summary>
    ''' Enables commands by the selection count: delete, prebook and check-in need at least one
    ''' selected visitor, and edit needs exactly one. All of them also need the EditVisitor command
    ''' enabled. Edit additionally needs a superuser or the EditVisitInfo role command, and the
    ''' context menu edit item depends on that permission alone.
    ''' </summary>
    Private Sub SynchCommands()
        Dim commands As SolveZoCommandManager = ManagerApplication.Singleton.Commands

        Dim icount As Integer = GetSelectedVisitorCount()
        tsbDelete.Enabled = (icount > 0) AndAlso commands.EditVisitor.Enabled
        tsbEdit.Enabled = (icount = 1) AndAlso commands.EditVisitor.Enabled AndAlso (ManagerApplication.Singleton.SelectedUser.IsSuperUser _
                                                                                     OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(UserRoleCommand.EditVisitInfo))

        mnuEdit.Enabled = ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse _
                                                                   ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(UserRoleCommand.EditVisitInfo)

        tsbPrebook.Enabled = (icount > 0) AndAlso commands.EditVisitor.Enabled
        tsbCheckIn.Enabled = (icount > 0) AndAlso commands.EditVisitor.Enabled
    End Sub

    Private Function GetSelectedVisitorCount() As Integer
        Return Me.lvwVisitors.SelectedItems.Count
    End Function

    ''' <summary>
    ''' Returns the Visitor behind the first selected row, or Nothing when no row is selected. Every
    ''' row is a VisitorListViewItem, so the cast holds.
    ''' </summary>
    Private Function GetSelectedVisitor() As Visitor
        Dim selected As ListView.SelectedListViewItemCollection = Me.lvwVisitors.SelectedItems

        If selected.Count > 0 Then
            Dim item As VisitorListViewItem = CType(selected(0), VisitorListViewItem)
            Return item.Visitor
        End If
        Return Nothing
    End Function

    Private Sub tsbNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNew.Click
        AddNew()
    End Sub

    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        EditCurrent()
    End Sub

    ''' <summary>
    ''' Opens the visitor editor on a new Visitor, then lets AddEditVisitor add it to the cache and
    ''' the list.
    ''' </summary>
    Private Sub AddNew()
        Dim newVisitor As New Visitor()
        ManagerApplication.Singleton.Commands.EditVisitor.Execute(Me, newVisitor)
        AddEditVisitor(newVisitor, True)
    End Sub

    ''' <summary>
    ''' Does nothing without a selection; otherwise opens the editor on the selected visitor and
    ''' refreshes its row.
    ''' </summary>
    Private Sub EditCurrent()
        Dim selectedVisitor As Visitor = GetSelectedVisitor()
        If selectedVisitor Is Nothing Then Return
        ManagerApplication.Singleton.Commands.EditVisitor.Execute(Me, selectedVisitor)
        AddEditVisitor(selectedVisitor, False)
    End Sub

    ''' <summary>
    ''' Updates the list after the editor returns. Nothing happens unless the visitor's state is
    ''' ToInsert afterwards. For an add, the visitor joins the cache; for an edit, the selected row
    ''' is removed and rebuilt from the edited object. The new row is then sorted into place,
    ''' selected, scrolled into view and counted.
    ''' </summary>
    Private Sub AddEditVisitor(ByVal editedVisitor As Visitor, ByVal isAdd As Boolean)

        If editedVisitor.State = SolveZo.BusinessObjects.StatefulBusinessObject.ObjectState.ToInsert Then

            If isAdd = True Then
                _visitorList.Add(editedVisitor)
            Else
                lvwVisitors.SelectedItems(0).Remove()
            End If

            Dim item As VisitorListViewItem = AddVisitorListItem(editedVisitor)
            ' Needs the sorter created in Activated; re-sorts so the added row lands in column
            ' order instead of at the end.
            _lvwColumnSorter.RefreshOrder()
            lvwVisitors.SelectedItems.Clear()
            item.Selected = True
            item.EnsureVisible()
            lvwVisitors.Refresh()
            lblRecordCount.Text = String.Format("{0} : {1}", ManagerApplication.Singleton.Resources.Strings.CommonApplication_RecordCountText, lvwVisitors.Items.Count)

        End If
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        DeleteSelectedVisitor()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, using the visitor's name when one row is selected or the count when
    ''' several are, then deletes each selected visitor and redraws.
    ''' </summary>
    Private Sub DeleteSelectedVisitor()
        Dim selectedCount As Integer = GetSelectedVisitorCount()
        If selectedCount <= 0 Then Return

        Dim strConfrmLine As String
        Dim strQuestionLine As String

        With ManagerApplication.Singleton.Resources.Strings
            strConfrmLine = .VisitorListUI_TextConfirmDelete
            If selectedCount = 1 Then
                strQuestionLine = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.VisitorListUI_TextDeleteVisitorQuestion, GetSelectedVisitor().FullName)
            Else
                strQuestionLine = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.VisitorListUI_TextDeleteVisitorsQuestion, selectedCount.ToString())
            End If


        End With

        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(strQuestionLine, strConfrmLine) = False Then
            Return
        End If

        Dim ss As New ServiceSession
        For Each visitorItem As VisitorListViewItem In Me.lvwVisitors.SelectedItems

            ' The visitor's occasions are deleted first, then the visitor, both through the same
            ' session.
            Dim service As New BsOccasionDeleteByVisitor(visitorItem.Visitor.ID.Number)
            ss.ExecuteService(service)

            Dim visitorService As New BsVisitorDelete(visitorItem.Visitor)
            ss.ExecuteService(visitorService)
            ' Keeps the cache in step so the redraw below no longer shows the deleted visitors.
            Me._visitorList.Remove(visitorItem.Visitor)

        Next
        ShowVisitorList()
    End Sub

    ''' <summary>
    ''' Opens the sign-in or prebook dialog for the selected rows. It needs at least one selected
    ''' row and a selected location (ID other than 0); without a location it shows a message and
    ''' stops.
    ''' </summary>
    Private Sub SignInSelectedVisitor(ByVal IsPrintBadge As Boolean, ByVal IsPreebook As Boolean)
        If Me.GetSelectedVisitorCount() = 0 Then Return
        If ManagerApplication.Singleton.SelectedLocationID = 0 Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.VisitorListUI_msgMustSelectLocationToSignIn, ManagerApplication.Singleton.Resources.Strings.LocationPage_msgLocation)
            Return
        End If

        ' The list view itself is passed, so the dialog works from its current selection.
        SignInPreebookFromList.ShowMe(Me.lvwVisitors, IsPrintBadge, IsPreebook)

    End Sub

    ''' <summary>
    ''' Runs the import screen, then reloads from the service so imported visitors appear.
    ''' </summary>
    Private Sub tsbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImport.Click
        ManagerApplication.Singleton.Commands.ViewImportVisitorList.Execute(Me)

        LoadVisitorList()
    End Sub


    Public Overrides ReadOnly Property InfoImage() As System.Drawing.Image
        Get
            Return My.Resources.user_32
        End Get
    End Property

    ''' <summary>
    ''' Line shown by the main form for this page, filled with the number of rows currently in the
    ''' list view.
    ''' </summary>
    Public Overrides ReadOnly Property InfoText() As String
        Get
            'return line as text, e.g. "0 visitor"
            With ManagerApplication.Singleton.Resources.Strings
                Return .ApplyMacros(.VisitorListUI_TextNoOfVisitorsShown, lvwVisitors.Items.Count)
            End With

        End Get
    End Property


    Private Sub lnkLoginScreen_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoginScreen.LinkClicked
        ManagerApplication.Singleton.Commands.ViewVistorScreenSettings.Execute(Me)
    End Sub

    Public Property IsAuthorized() As Boolean Implements ISettingPage.IsAuthorized
        Get
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
    Public Function IsSecurityPage() As Boolean Implements ISettingPage.IsSecurityPage

    End Function

    ''' <summary>
    ''' Check-in prints a badge and is not a prebook.
    ''' </summary>
    Private Sub tsbCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCheckIn.Click
        SignInSelectedVisitor(True, False)
    End Sub

    ''' <summary>
    ''' Prebook does not print a badge.
    ''' </summary>
    Private Sub tsbPrebook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrebook.Click
        SignInSelectedVisitor(False, True)

    End Sub

    ''' <summary>
    ''' Each keystroke re-filters the cached list; no service call is made.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ShowVisitorList()
    End Sub

    ''' <summary>
    ''' The checkbox changes the user state sent to the service, so a full reload is needed, not
    ''' just a redraw.
    ''' </summary>
    Private Sub chkShowUnactiveVisitor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowUnactiveVisitor.CheckedChanged

        LoadVisitorList()
    End Sub

    ''' <summary>
    ''' Runs only while this page is the active page. Clearing the search text triggers a redraw
    ''' through TextChanged, and the reload then fetches fresh data.
    ''' </summary>
    Private Sub refreshTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refreshTimer.Tick
        If SolveZo.Common.Helper.IsPageActive(GetType(VisitorListUI)) = False Then
            Return
        End If

        If txtSearch.Text <> String.Empty Then
            txtSearch.Text = String.Empty
        End If

        LoadVisitorList()
    End Sub

    ''' <summary>
    ''' Exports visitors to an .xlsx file chosen in the wizard: either the whole cache or the
    ''' selected rows, optionally with pictures saved as PNG files and placed in the sheet. The file
    ''' is then opened with Explorer. Any error during the workbook work is shown in a message box.
    ''' </summary>
    Private Sub tsbExportList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExport.Click
        Dim wizard As New ExportListWizardUI(True)
        Dim saveResult As FileSaveDialogResult = wizard.ShowDialog(Me)
        If saveResult Is Nothing OrElse (saveResult.FilePath = String.Empty) Then
            Return
        End If

        ' Clears the temporary picture folder left by any earlier export, so name clashes below
        ' come only from this export.
        Dim tmppath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), ManagerApplication.Singleton.ApplicationShortName & "\Temp")
        If IO.Directory.Exists(tmppath) Then
            IO.Directory.Delete(tmppath, True)
        End If


        Dim _visitorListtoexport As New List(Of Visitor)
        Dim dt As DataTable

        ' The current list is the whole cache, not only the rows left by the search filter.
        If saveResult.ListType = ListType.CurrentList Then
            _visitorListtoexport = _visitorList
            dt = GetDatatable(saveResult.ExportPicturesToEachRow, _visitorListtoexport)
        Else
            _visitorListtoexport = GetSelectedVisitorList()
            dt = GetDatatable(saveResult.ExportPicturesToEachRow, _visitorListtoexport)
        End If


        Try
            Dim book As New WorkBook
            ' Writes the table with its column names as row 0, so visitor data begins at row 1.
            book.ImportDataTable(dt, True, 0, 0, dt.Rows.Count, dt.Columns.Count)
            Dim style As RangeStyle
            ' Makes the header row bold.
            style = book.getRangeStyle(0, 0, 0, dt.Columns.Count)
            style.FontBold = True
            book.setRangeStyle(style, 0, 0, 0, dt.Columns.Count)

            For i As Integer = 0 To dt.Columns.Count - 1

                book.setColWidthAutoSize(i, True)
            Next

            If saveResult.ExportPicturesToEachRow = True OrElse saveResult.ExportPicturesToDestination = True Then
                Dim photopath As String = String.Empty
                If saveResult.ExportPicturesToDestination = True Then
                    photopath = saveResult.ExportPicturesDestinationPath
                Else
                    photopath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), ManagerApplication.Singleton.ApplicationShortName & "\Temp")
                End If

                If Not IO.Directory.Exists(photopath) Then
                    IO.Directory.CreateDirectory(photopath)
                End If

                ' Column 0 is widened to fit the widest picture, at least 120, scaled by 46.
                ' Example: a picture 200 wide sets the width to 9200.
                Dim largestwidth As Integer = 120
                For Each vis As Visitor In _visitorListtoexport
                    If vis.VisitorImage IsNot Nothing Then

                        If vis.VisitorImage.Width > largestwidth Then
                            largestwidth = vis.VisitorImage.Width
                            book.setColWidth(0, largestwidth * 46)
                        End If
                    End If
                Next

                ' Starts at 1 because row 0 holds the headers; the counter advances for every
                ' visitor, with or without a picture, so it stays aligned with the table rows.
                Dim row As Integer = 1
                For Each exportVisitor As Visitor In _visitorListtoexport
                    If exportVisitor.VisitorImage IsNot Nothing Then
                        ' The file name comes from the visitor's name with invalid characters
                        ' replaced. If that file already exists, the visitor ID number is
                        ' appended, so two visitors both named A B become "A B.png" and "A
                        ' B-12.png".
                        Dim fname As String = ToFileNamePart(exportVisitor.FullName) & ".png"
                        If File.Exists(Path.Combine(photopath, fname)) Then
                            fname = Path.GetFileNameWithoutExtension(Path.Combine(photopath, fname))
                            fname = ToFileNamePart(exportVisitor.FullName & "-" & exportVisitor.ID.Number) & ".png"

                        End If
                        exportVisitor.VisitorImage.Save(Path.Combine(photopath, fname))
                        ' Row height follows the picture height, scaled by 15; a picture 100 high
                        ' gives 1500.
                        book.setRowHeight(row, (exportVisitor.VisitorImage.Height * 15))
                        book.addPicture(0, row, 0, row, Path.Combine(photopath, fname))
                    End If
                    row += 1
                Next

                ' Applies the vertical alignment to every cell from the header to the last data
                ' row.
                Dim styleLastCol As RangeStyle = book.getRangeStyle(0, 0, row - 1, dt.Columns.Count)
                styleLastCol.VerticalAlignment = 1
                book.setRangeStyle(styleLastCol, 0, 0, row - 1, dt.Columns.Count)
            End If


            book.writeXLSX(saveResult.FilePath)
            Process.Start("explorer.exe", saveResult.FilePath)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Replaces each character that the platform forbids in file names with an underscore, keeping
    ''' the length; Nothing gives an empty string.
    ''' </summary>
    Private Shared Function ToFileNamePart(ByVal name As String) As String
        If name Is Nothing Then
            Return String.Empty
        End If
        Dim invalid As Char() = Path.GetInvalidFileNameChars()
        Dim sb As New StringBuilder(name.Length)
        For Each c As Char In name
            If Array.IndexOf(invalid, c) >= 0 Then
                sb.Append("_"c)
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Builds one row per visitor with fixed column names. When pictures are wanted, an extra first
    ''' column VisitorImage is added and left empty, so the pictures placed later in column 0 sit
    ''' beside their data. UserState is stored as its numeric value.
    ''' </summary>
    Private Function GetDatatable(ByVal withImage As Boolean, ByVal list As List(Of Visitor)) As DataTable
        Dim dt As New DataTable
        If withImage = True Then
            dt.Columns.Add("VisitorImage")
        End If
        dt.Columns.Add("IDNumber")
        dt.Columns.Add("Name")
        dt.Columns.Add("Department")
        dt.Columns.Add("Location")
        dt.Columns.Add("Phone")
        dt.Columns.Add("Email")
        dt.Columns.Add("Company")
        dt.Columns.Add("CellPhone")
        dt.Columns.Add("Description")
        dt.Columns.Add("UserState")
        dt.Columns.Add("Citizenship")
        dt.Columns.Add("CarRegistrationNumber")

        For Each rowVisitor As Visitor In list

            Dim row As DataRow = dt.NewRow

            For Each col As DataColumn In dt.Columns
                Select Case col.ColumnName
                    Case "IDNumber"
                        row(col.ColumnName) = rowVisitor.VisitorIDNumber.ToString
                    Case "Name"
                        row(col.ColumnName) = rowVisitor.FullName.ToString

                    Case "Department"
                        row(col.ColumnName) = rowVisitor.Department.ToString

                    Case "Location"
                        row(col.ColumnName) = rowVisitor.Location.ToString

                    Case "Phone"
                        row(col.ColumnName) = rowVisitor.Phone.ToString

                    Case "Email"
                        row(col.ColumnName) = rowVisitor.Email.ToString

                    Case "Company"
                        row(col.ColumnName) = rowVisitor.Company.ToString

                    Case "CellPhone"
                        row(col.ColumnName) = rowVisitor.CellPhone.ToString

                    Case "Description"
                        row(col.ColumnName) = rowVisitor.Description.ToString

                    Case "UserState"
                        row(col.ColumnName) = System.Convert.ToInt32(rowVisitor.UserState)

                    Case "Citizenship"
                        row(col.ColumnName) = rowVisitor.Citizenship.ToString

                    Case "CarRegistrationNumber"
                        row(col.ColumnName) = rowVisitor.CarRegistrationNo.ToString
                    ' VisitorImage, and any column not named above, is left blank.
                    Case Else
                        Exit Select
                End Select
            Next

            dt.Rows.Add(row)
        Next

        Return dt

    End Function

    ''' <summary>
    ''' Collects the Visitor behind every selected row in selection order; an empty list when
    ''' nothing is selected.
    ''' </summary>
    Private Function GetSelectedVisitorList() As Visitor.List
        Dim list As New Visitor.List
        Dim selected As ListView.SelectedListViewItemCollection = Me.lvwVisitors.SelectedItems

        If selected.Count > 0 Then
            For Each item As VisitorListViewItem In selected
                list.Add(item.Visitor)
            Next
        End If

        Return list

    End Function

    Private Sub mnuMergeVisitors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMergeVisitors.Click
        MergeVisitors()
    End Sub

    ''' <summary>
    ''' The context menu items reuse the toolbar handlers so both paths behave the same.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        tsbNew_Click(sender, e)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        tsbEdit_Click(sender, e)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        tsbDelete_Click(sender, e)
    End Sub

    Private Sub mnuImportList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportList.Click
        tsbImport_Click(sender, e)
    End Sub

    Private Sub mnuExportList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportList.Click
        tsbExportList_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Needs at least two selected visitors. After the merge dialog returns OK, every selected
    ''' visitor except the one chosen in the dialog is removed from the cache and the list view; the
    ''' kept visitor is matched by ID number.
    ''' </summary>
    Private Sub MergeVisitors()
        Dim visitorList As Visitor.List = Me.GetSelectedVisitorList()
        If visitorList.Count < 2 Then
            ManagerApplication.Singleton.Resources.ShowMessage("Select at least two visitors", "Visitor")
            Return
        End If

        Dim mergeForm As New MergeVisitorUI(visitorList)
        Dim dlgResult As DialogResult = mergeForm.ShowDialog()

        If dlgResult = System.Windows.Forms.DialogResult.OK Then
            ' Walks the selection backwards because removing a row shrinks SelectedItems, which
            ' would shift the indices still to be visited.
            For i As Integer = Me.lvwVisitors.SelectedItems.Count - 1 To 0 Step -1
                Dim visitor As Visitor = CType(Me.lvwVisitors.SelectedItems(i), VisitorListViewItem).Visitor
                If visitor.ID.Number <> mergeForm.SelectedVisitor.ID.Number Then
                    _visitorList.Remove(visitor)
                    Me.lvwVisitors.SelectedItems(i).Remove()
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' List row that keeps its Visitor, so handlers can get the business object straight from the
    ''' selection.
    ''' </summary>
    Public Class VisitorListViewItem : Inherits ListViewItem
        Public Visitor As Visitor
        Public Sub New(ByVal item As Visitor)
            ' Subitem order must match the list view's column order. The name is prefixed with two
            ' spaces.
            MyBase.New(New String() {"  " & item.FullName, item.Department, item.Location, item.Phone, item.Email, item.Company, item.CellPhone, item.Description, GetActiveText(item.UserState), item.VisitorIDNumber, item.Citizenship, item.CarRegistrationNo})
            Me.Visitor = item
        End Sub

        ''' <summary>
        ''' Shows the localized Yes for active visitors and No for inactive ones; any other state
        ''' gives an empty cell.
        ''' </summary>
        Private Shared Function GetActiveText(ByVal visitorState As SolveZo.BusinessObjects.UserState.UserState) As String
            If (visitorState = SolveZo.BusinessObjects.UserState.UserState.Active) Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonYes
            ElseIf visitorState = SolveZo.BusinessObjects.UserState.UserState.Inactive Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonNo
            Else
                Return String.Empty
            End If
        End Function
    End Class

End Class
