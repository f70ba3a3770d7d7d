' Shows the people stored as hosts in a searchable, sortable list page and lets the user add,
' edit, delete, activate, inactivate, merge, import and export them. LoadHostList fetches hosts
' from the business service into _hostList, and ShowHostList filters that cache by the search text
' and rebuilds the rows and their images. When the staff module is on, Activated opens a
' named-pipe listener and a background thread. The thread reports the selected host to a tray pipe
' server, and RFID codes that come back are written to that host. QueryClose tears the pipe work
' down, so each activation must be paired with a close.
Option Explicit On
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices


Public Class HostListUI
    Inherits PageBase
    Implements PageManager.ISettingPage

    ''' <summary>
    ''' List row that keeps the Host it was built from, so selection handlers can get back to the
    ''' business object without looking it up again.
    ''' </summary>
    Private Class HostListViewItem
        Inherits ListViewItem
        Public Host As Host

        ''' <summary>
        ''' Sub-item text is given in a fixed order, and ListView shows sub-items by position, so
        ''' this order has to follow the order of the list view's columns.
        ''' </summary>
        Public Sub New(ByVal item As Host)
            MyBase.New(New String() {"   " & item.FullName, item.Department, item.Location, item.PhoneNumber, item.Email, _
                             item.Company, _
                             item.CellPhone, _
                             GetActiveText(item.HostStatus), _
                             item.IDNumber, _
                             item.RFIDCode, _
                             item.Postcode, _
                             item.Address, _
                             item.City, _
                             item.Country, _
                             item.UserName, _
                             item.CarRegistrationNo _
                             })
            Me.Host = item
        End Sub

        ''' <summary>
        ''' Maps the status flag to the localized Yes/No button text: "1" gives Yes, "0" gives No,
        ''' and any other value, including empty, shows a blank cell.
        ''' </summary>
        Private Shared Function GetActiveText(ByVal hostStatus As String) As String
            If hostStatus = "1" Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonYes
            ElseIf hostStatus = "0" Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonNo
            Else
                Return String.Empty
            End If
        End Function
    End Class

    ''' <summary>
    ''' Signature for re-invoking PipeMessage on the UI thread when the pipe manager raises its
    ''' event from another thread.
    ''' </summary>
    Private Delegate Sub PipeMessageDelegate(ByVal NewMessage As String)

    Public Shared Provider As GenericSingletonPageProvider(Of HostListUI) _
          = New GenericSingletonPageProvider(Of HostListUI)

    ''' <summary>
    ''' Runs every time the page is shown. Clearing the search first makes the reload below show
    ''' every loaded host. The sorter is created on the first activation only, because AddEditHost
    ''' and ShowHostList rely on it afterwards.
    ''' </summary>
    Public Overrides Sub Activated()
        If txtSearch.Text <> String.Empty Then txtSearch.Text = String.Empty
        lvwHosts.Select()
        Application.DoEvents()

        ' The pipe listener starts before the list loads, so the sender thread is already running
        ' when the first selection is made.
        InitPipeManager()
        LoadHostList()

        If _lvwColumnSorter Is Nothing Then
            _lvwColumnSorter = New ListViewColumnSorter(lvwHosts)
        End If

        ' Each activation resets the sort to the first column (name), ascending.
        _lvwColumnSorter.OrderBy(0, SortOrder.Ascending)
        If lvwHosts.SelectedItems.Count > 0 Then
            lvwHosts.SelectedItems(0).Selected = True
            lvwHosts.SelectedItems(0).EnsureVisible()
            lvwHosts.Select()
        ElseIf (lvwHosts.SelectedItems.Count = 0 AndAlso lvwHosts.Items.Count > 0) Then
            lvwHosts.Items(0).Selected = True
            lvwHosts.Items(0).EnsureVisible()
            lvwHosts.Select()
        End If
    End Sub

    ''' <summary>
    ''' Pipe resources and the sender thread are released before the base class decides whether the
    ''' close goes ahead.
    ''' </summary>
    Public Overrides Sub QueryClose(ByRef cancel As Boolean)
        ClosePipeManager()
        MyBase.QueryClose(cancel)
    End Sub

    ''' <summary>
    ''' Cache of the hosts from the last service load. Searching filters this list and never calls
    ''' the service again, and add, delete, inactivate and merge change it directly.
    ''' </summary>
    Private _hostList As New List(Of Host)
    ''' <summary>
    ''' Index of the last selected row. ShowHostList uses it to keep the selection near the same
    ''' spot after the selected host has vanished, for example after a delete.
    ''' </summary>
    Private _veryFirstSelectedIndex As Integer = -1
    Private _pipeManager As NamedPipeManager
    Private _listenServer As String = String.Empty
    ''' <summary>
    ''' Host selected in the list. The UI thread writes it and the background sender thread reads
    ''' it.
    ''' </summary>
    Private _selectedhost As Host
    Private _startSendToPipeServerThread As System.Threading.Thread = Nothing
    ''' <summary>
    ''' Loop flag for the sender thread. Setting it to False ends the loop after the current pass.
    ''' </summary>
    Private _runThread As Boolean = True
    ''' <summary>
    ''' Last host id sent to the tray server. 0 means nothing sent yet or a forced reset, so the
    ''' next changed id gets sent.
    ''' </summary>
    Private _previousSelectedHostId As Long = 0
    ''' <summary>
    ''' True while the edit dialog is open. Sending is held back until the dialog returns.
    ''' </summary>
    Private _isEditHost As Boolean = False
    ''' <summary>
    ''' Does nothing unless the staff module is active. Each call makes a listening pipe with a new
    ''' GUID in its name, so separate activations and instances never share a pipe. It then starts a
    ''' background thread, which will not keep the process alive on exit.
    ''' </summary>
    Private Sub InitPipeManager()
        If ManagerApplication.Singleton.LocalSettings.ActivateStaffModule Then
            _pipeManager = New NamedPipeManager
            Dim newGuid As System.Guid = System.Guid.NewGuid
            _listenServer = "SolveZo_Pipe_Manager_Server_HostList_" & newGuid.ToString
            Me._pipeManager.StartListen(_listenServer)
            AddHandler _pipeManager.PipeMessage, AddressOf PipeMessage

            ' The send state is reset because a previous close may have left the id of a host from
            ' the last session.
            _runThread = True
            _previousSelectedHostId = 0
            _isEditHost = False
            _startSendToPipeServerThread = New System.Threading.Thread(AddressOf StartSendToPipeServer)
            _startSendToPipeServerThread.IsBackground = True
            _startSendToPipeServerThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Polls about every 500 ms. Each pass sends the selected host id (0 when nothing is selected)
    ''' through SendToPipeServer, which only writes to the pipe when the id has changed. Errors are
    ''' logged and the loop keeps running.
    ''' </summary>
    Private Sub StartSendToPipeServer()
        While _runThread
            Try
                Dim selectedHostId As Long = 0
                If Not _selectedhost Is Nothing Then
                    selectedHostId = _selectedhost.ID.Number
                End If

                Me.SendToPipeServer(selectedHostId)

                System.Threading.Thread.Sleep(500)
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "HostListUI:StartSendToPipeServer:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Sends a message only when the id differs from the last one sent and no edit dialog is open.
    ''' For example, selecting host 42 after host 17 sends "server:&lt;listen pipe&gt;,hostid:42"
    ''' once, and later polls with 42 send nothing. The server part tells the tray where to send its
    ''' replies.
    ''' </summary>
    Private Sub SendToPipeServer(ByVal hostid As Long)
        If _previousSelectedHostId <> hostid Then
            If _isEditHost = False Then
                Dim messages As String = String.Empty
                messages = String.Format("server:{0},hostid:{1}", _listenServer, hostid.ToString)
                Dim np As New NamedPipeManager()
                np.Send(messages, "SolveZo_Pipe_Tray_Server", 1000)
                ' The id is recorded only after a successful Send. If Send throws, the next poll
                ' tries the same id again.
                _previousSelectedHostId = hostid
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the loop flag and selection, unhooks the event and stops listening, then aborts the
    ''' thread if it is still alive. Any failure in the abort is logged, and there is a short wait
    ''' longer than one poll interval.
    ''' </summary>
    Private Sub ClosePipeManager()
        If ManagerApplication.Singleton.LocalSettings.ActivateStaffModule Then
            _runThread = False
            _selectedhost = Nothing
            RemoveHandler _pipeManager.PipeMessage, AddressOf PipeMessage
            _pipeManager.StopListen()
            _pipeManager = Nothing
            Try
                If Not _startSendToPipeServerThread Is Nothing Then
                    If _startSendToPipeServerThread.IsAlive() Then
                        _startSendToPipeServerThread.Abort()
                    End If
                End If
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "HostListUI:ClosePipeManager:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                System.Threading.Thread.Sleep(550)
            Finally
                _startSendToPipeServerThread = Nothing
            End Try

            ' Reports id 0 so the tray server learns nothing is selected. This sends only if the
            ' last id sent was not already 0.
            SendToPipeServer(0)
        End If
    End Sub

    ''' <summary>
    ''' Handles messages from the tray server. A message of the form "rfid:&lt;code&gt;" is applied
    ''' to the selected host, but only if the check service reports the code as unused for that host
    ''' id. Otherwise the current owner is fetched and named in a message box. Any other message is
    ''' ignored, and exceptions are logged.
    ''' </summary>
    Private Sub PipeMessage(ByVal data As String)
        Try
            If Me.InvokeRequired Then
                ' Invoke blocks until the UI thread has run this same method, where InvokeRequired
                ' is False.
                Me.Invoke(New PipeMessageDelegate(AddressOf PipeMessage), New Object() {data})
            Else
                If data.StartsWith("rfid:") Then
                    Dim currentHost As Host = Me.GetSelectedHost
                    Dim rfidCode As String = data.Replace("rfid:", "")
                    Dim svCheck As New BsHostCheckRFIDCodeIsExist(currentHost.ID.Number, rfidCode)
                    svCheck.Execute()
                    Dim isRFIDExist As Boolean = svCheck.Result
                    If Not isRFIDExist Then
                        ' The cached object is updated as well as the database, so the redrawn row
                        ' shows the new code without a reload.
                        currentHost.RFIDCode = rfidCode
                        Dim svRFID As New BsHostUpdateRFIDCode(currentHost.ID.Number, rfidCode)
                        svRFID.Execute()
                        Me.ShowHostList()
                    Else
                        Dim svGetList As New BsHostGetByRFIDNumber(rfidCode, New IHostServices.GetListOptions)
                        svGetList.Execute()
                        Dim rfidOwner As Host = svGetList.Result

                        ManagerApplication.Singleton.Resources.ShowMessage("The RFID Code : " & rfidCode & " belong to " _
                                                & rfidOwner.FullName & ". " _
                                                & "If you want to replace this id, please remove from other person first.", _
                                                "RFID Code Exist")
                    End If
                End If
            End If
        Catch ex As Exception
            LogEvent.AddEventLog("HostListUI:PipeMessage", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads either only active hosts (status "1") or, when the checkbox is ticked, all hosts (an
    ''' empty status filter), with thumbnail images. The result replaces the cache and the list is
    ''' then drawn. The Finally makes sure the operation started by BeginTimelyOperation is always
    ''' ended, even if the service throws.
    ''' </summary>
    Private Sub LoadHostList()
        ManagerApplication.Singleton.BeginTimelyOperation(True)
        Try
            Dim getListOptions As New IHostServices.GetListOptions()
            If chkShowUnactiveHosts.Checked Then
                getListOptions.HostStatus = String.Empty
            Else
                getListOptions.HostStatus = "1"
            End If
            getListOptions.WithImage = True
            getListOptions.IsThumbnailImage = True
            Dim hostSvGetList As New BsHostGetList(getListOptions)
            Dim session As New ServiceSession()
            session.ExecuteDataContextService(hostSvGetList)
            _hostList = hostSvGetList.Result

            ShowHostList()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the cache. Filtering is a case-insensitive substring match on any of
    ''' 15 text fields, so "lon" matches a City of "London" or an Email such as "jlong@…". The
    ''' selection is restored by host ID, then by the remembered row index, then falls back to the
    ''' first row.
    ''' </summary>
    Private Sub ShowHostList()
        lvwHosts.HideSelection = False
        Dim listHosts As New List(Of Host)
        If txtSearch.Text = String.Empty Then
            ' With no search text, the cache list itself is used, not a copy.
            listHosts = _hostList
        Else
            listHosts = _hostList.Where(Function(x) x.FullName.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.Email.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.PhoneNumber.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.Department.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.Location.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.Company.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.IDNumber.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.RFIDCode.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.Postcode.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.City.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.Address.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.CarRegistrationNo.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.Country.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.UserName.ToLower.Contains(txtSearch.Text.ToLower) _
                                            OrElse x.CellPhone.ToLower.Contains(txtSearch.Text.ToLower)).ToList
        End If

        ' The selected host is read before the rows are cleared, because clearing drops the
        ' selection.
        Dim selectedHost As Host = Me.GetSelectedHost()
        lvwHosts.BeginUpdate()
        ' The sorter is detached while rows are added, so the list is not re-sorted on every Add.
        lvwHosts.ListViewItemSorter = Nothing

        lvwHosts.Items.Clear()

        ' A new image list is built on each redraw: index 0 is the placeholder picture, and
        ' AddHostListItem appends each host photo after it. The old list is disposed only after
        ' the new one is in place, so the control never points at a disposed list.
        Dim imgList As New ImageList()
        imgList.ImageSize = New Size(30, 30)
        imgList.ColorDepth = ColorDepth.Depth32Bit
        imgList.Images.Add(My.Resources.user_32_dis)
        Dim oldImgList As ImageList = Me.lvwHosts.SmallImageList
        Me.lvwHosts.SmallImageList = imgList
        If Not oldImgList Is Nothing Then oldImgList.Dispose()

        For Each listHost As Host In listHosts
            Dim listItem As HostListViewItem = Me.AddHostListItem(listHost)
            If (Not selectedHost Is Nothing AndAlso selectedHost.ID.Equals(listHost.ID)) Then
                listItem.Selected = True
                listItem.EnsureVisible()
            End If
        Next

        ' Sorting is restored once the rows are in, in the order it had.
        If Not _lvwColumnSorter Is Nothing Then
            lvwHosts.OrderBy(_lvwColumnSorter.SortColumn, _lvwColumnSorter)
        End If

        ' Used when the previously selected host is no longer shown. If the saved index is one
        ' past the end, as after deleting the last row, it moves back by one. For example, with 5
        ' rows and index 5 it becomes 4. If the list shrank by more, the bounds check fails and
        ' the fallback below picks the first row.
        If lvwHosts.SelectedItems.Count = 0 AndAlso lvwHosts.Items.Count > 0 AndAlso _veryFirstSelectedIndex > -1 Then
            If (lvwHosts.Items.Count = _veryFirstSelectedIndex) Then
                _veryFirstSelectedIndex -= 1
            End If
            If (lvwHosts.Items.Count() - 1 >= _veryFirstSelectedIndex) Then
                lvwHosts.Items(_veryFirstSelectedIndex).Selected = True
                lvwHosts.Items(_veryFirstSelectedIndex).EnsureVisible()
            End If
        End If

        If (lvwHosts.SelectedItems.Count = 0 AndAlso lvwHosts.Items.Count > 0) Then
            lvwHosts.Items(0).Selected = True
            lvwHosts.Items(0).EnsureVisible()
        End If

        If lvwHosts.SelectedItems.Count > 0 Then
            lvwHosts.SelectedItems(0).Selected = True
            lvwHosts.SelectedItems(0).EnsureVisible()
        ElseIf (lvwHosts.SelectedItems.Count = 0 AndAlso lvwHosts.Items.Count > 0) Then
            lvwHosts.Items(0).Selected = True
            lvwHosts.Items(0).EnsureVisible()
        End If

        ' The page info, including InfoText's row count, is updated before EndUpdate redraws the
        ' list.
        ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        lvwHosts.EndUpdate()

        lblRecordCount.Text = String.Format("{0} : {1}", ManagerApplication.Singleton.Resources.Strings.CommonApplication_RecordCountText, lvwHosts.Items.Count)
    End Sub

    ''' <summary>
    ''' Appends the host's photo to the current image list and points the row at the new last index.
    ''' For example, with the placeholder and two photos already added (3 images), the next photo
    ''' gets index 3. A host without a photo uses placeholder 0. The row is added to the list view
    ''' as well.
    ''' </summary>
    Private Function AddHostListItem(ByVal hostItem As Host) As HostListViewItem
        Dim item As New HostListViewItem(hostItem)
        If Not hostItem.HostImage Is Nothing Then
            lvwHosts.SmallImageList.Images.Add(hostItem.HostImage)
            item.ImageIndex = lvwHosts.SmallImageList.Images.Count - 1
        Else
            item.ImageIndex = 0
        End If
        lvwHosts.Items.Add(item)
        Return item
    End Function

    ''' <summary>
    ''' Sets all visible captions from the string table. Menu items reuse the toolbar strings so
    ''' both show the same wording.
    ''' </summary>
    Protected Overloads Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        With strings
            Me.hdrTop.InfoHeaderText = .HostListUI_hdrTopInfoHeaderText
            Me.hdrTop.InfoText = .HostListUI_hdrTopInfoText

            Me.tsbNew.Text = .HostListUI_tsbNew
            Me.tsbEdit.Text = .HostListUI_tsbEdit
            Me.tsbDelete.Text = .HostListUI_tsbDelete
            Me.tsbAddList.Text = .HostListUI_tsbAddList
            Me.tsbImportFile.Text = .HostListUI_tsbImportFile
            Me.tsbImportAD.Text = .HostListUI_tsbImportAD
            Me.tsbImport.Text = .HostListUI_tsbImport
            Me.tsbExport.Text = .HostListUI_tsbExport
            Me.tsbActiveHost.Text = .HostListUI_tsbActivateHost
            Me.tsbInactiveHost.Text = .HostListUI_tsbInactivateHost
            Me.chkShowUnactiveHosts.Text = .HostListUI_chkShowUnactiveHosts
            Me.colName.Text = .HostListUI_colName
            Me.colDepartment.Text = .HostListUI_colDepartment
            Me.colLocation.Text = .HostListUI_colLocation
            Me.colPhone.Text = .HostListUI_colPhone
            Me.colEmail.Text = .HostListUI_colEmail
            Me.colCompany.Text = .HostListUI_colCompany
            Me.lnkLoginScreen.Text = .HostListUI_lnkLoginScreen
            Me.colCellPhone.Text = .HostListUI_colCellPhone
            Me.colActive.Text = .HostListUI_colActive
            Me.colRFIDNumber.Text = .HostListUI_colRFIDNumber
            Me.colIDNumber.Text = .HostListUI_colIDNumber
            Me.colUserId.Text = .HostListUI_colUserId
            Me.colPostcode.Text = .HostListUI_colPostcode
            Me.colAddress.Text = .HostListUI_colAddress
            Me.colCity.Text = .HostListUI_colCity
            Me.colCountry.Text = .HostListUI_colCountry
            Me.colCarRegistrationNo.Text = .HostListUI_colCarRegistrationNo

            Me.mnuMergeHosts.Text = .MergeHostUI_Text
            Me.mnuNew.Text = .HostListUI_tsbNew
            Me.mnuEdit.Text = .HostListUI_tsbEdit
            Me.mnuDelete.Text = .HostListUI_tsbDelete
            Me.mnuImportList.Text = .HostListUI_tsbImport
            Me.mnuExportList.Text = .HostListUI_tsbExport
            Me.mnuActiveHost.Text = .HostListUI_tsbActivateHost
            Me.mnuInactiveHost.Text = .HostListUI_tsbInactivateHost
        End With
    End Sub

    Private Sub HostListUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ListRefreshSeconds is turned into the timer's millisecond interval, so 30 gives 30000.
        Me.refreshTimer.Interval = ManagerApplication.Singleton.GlobalSettings.ListRefreshSeconds * 1000

        Me.InitDialog()
    End Sub

    ''' <summary>
    ''' A 1x20 image list sets the row height with no visible icon until ShowHostList puts in its
    ''' 30x30 list.
    ''' </summary>
    Private Sub InitDialog()
        Dim ImgList As New System.Windows.Forms.ImageList
        ImgList.ImageSize = New System.Drawing.Size(1, 20)
        Me.lvwHosts.SmallImageList = ImgList
    End Sub

    Private Sub lvwHosts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwHosts.DoubleClick
        Me.EditCurrent()
    End Sub

    Private _lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Remembers the index of the selected row and caches the selected host for the sender thread.
    ''' It then brings the toolbar state up to date.
    ''' </summary>
    Private Sub lvwHosts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwHosts.SelectedIndexChanged
        If lvwHosts.SelectedItems.Count > 0 Then
            _veryFirstSelectedIndex = lvwHosts.SelectedItems(0).Index
            _selectedhost = Me.GetSelectedHost
        Else
            _selectedhost = Nothing
        End If

        Me.SynchCommands()
    End Sub

    ''' <summary>
    ''' Delete is enabled for any selection and Edit for exactly one row. New, Edit and Delete all
    ''' also depend on whether the application's EditHost command is enabled.
    ''' </summary>
    Private Sub SynchCommands()
        Dim cmds As SolveZoCommandManager = ManagerApplication.Singleton.Commands

        Dim count As Integer = GetSelectedHostCount()
        Me.tsbDelete.Enabled = (count > 0 AndAlso cmds.EditHost.Enabled)
        Me.tsbEdit.Enabled = (count = 1 AndAlso cmds.EditHost.Enabled)
        Me.tsbNew.Enabled = (cmds.EditHost.Enabled)

        cmds = Nothing
    End Sub

    Private Function GetSelectedHostCount() As Integer

        Return lvwHosts.SelectedItems.Count

    End Function

    ''' <summary>
    ''' Returns the first selected row's host, or Nothing when no row is selected. Callers that go
    ''' on to use FullName expect a selection.
    ''' </summary>
    Private Function GetSelectedHost() As Host
        Dim selItems As ListView.SelectedListViewItemCollection = lvwHosts.SelectedItems
        If selItems.Count > 0 Then
            Return CType(selItems(0), HostListViewItem).Host
        End If

        Return Nothing

    End Function

    Private Sub tsbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNew.Click
        Me.AddNew()
    End Sub

    Private Sub tsbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        Me.EditCurrent()
    End Sub

    ''' <summary>
    ''' The edit command fills the new Host in place. AddEditHost then adds it to the cache and the
    ''' list only if the command left it marked Modified.
    ''' </summary>
    Private Sub AddNew()
        Dim newHost As New Host
        ManagerApplication.Singleton.Commands.EditHost.Execute(Me, newHost)
        Me.AddEditHost(newHost, True)
    End Sub

    ''' <summary>
    ''' _isEditHost stops the sender thread from reporting while the dialog is open. Resetting
    ''' _previousSelectedHostId afterwards makes the next poll send the selected id again.
    ''' </summary>
    Private Sub EditCurrent()
        Dim currentHost As Host = Me.GetSelectedHost
        If Not currentHost Is Nothing Then
            _isEditHost = True
            ManagerApplication.Singleton.Commands.EditHost.Execute(Me, currentHost)
            _isEditHost = False
            _previousSelectedHostId = 0
            Me.AddEditHost(currentHost, False)
        End If
    End Sub


    ''' <summary>
    ''' Does nothing unless the host is in the Modified state. A new host is appended to the cache.
    ''' An edited host is already in the cache and has been changed in place, so only its old row is
    ''' removed. Either way a new row is built, re-sorted through the sorter set up in Activated,
    ''' and selected.
    ''' </summary>
    Private Sub AddEditHost(ByVal hostItem As Host, ByVal isAdd As Boolean)
        If hostItem.State = StatefulBusinessObject.ObjectState.Modified Then
            'remove origin
            If isAdd Then
                _hostList.Add(hostItem)
            Else
                lvwHosts.SelectedItems(0).Remove()
            End If

            Dim item As HostListViewItem = Me.AddHostListItem(hostItem)

            _lvwColumnSorter.RefreshOrder()

            lvwHosts.SelectedItems.Clear()
            item.Selected = True
            item.EnsureVisible()
            lvwHosts.Refresh()
            lblRecordCount.Text = String.Format("{0} : {1}", ManagerApplication.Singleton.Resources.Strings.CommonApplication_RecordCountText, lvwHosts.Items.Count)
        End If
    End Sub

    ''' <summary>
    ''' The refresh timer is stopped for the whole operation. A tick can still fire while the
    ''' confirmation box pumps messages, and a reload then would rebuild the rows and change the
    ''' selection being acted on.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        refreshTimer.Stop()
        Me.DeleteSelectedHosts()
        refreshTimer.Start()
    End Sub

    ''' <summary>
    ''' Some hosts are protected from deletion: the local hidden default host, the simple-queue
    ''' default visitor host, and, when web sign-in is active, any host a location screen setting
    ''' hides at the web kiosk. The first loop counts protected hosts to pick the wording of the
    ''' question. The second loop skips them when building the delete list.
    ''' </summary>
    Private Sub DeleteSelectedHosts()
        Dim count As Integer = GetSelectedHostCount()
        If count > 0 Then

            Dim hostDefaultcount As Integer = 0
            For Each itm As HostListViewItem In lvwHosts.SelectedItems
                If ManagerApplication.Singleton.LocalSettings.HideHostField AndAlso
                        ManagerApplication.Singleton.LocalSettings.HideHostID <> 0 AndAlso
                        itm.Host.ID.Number = ManagerApplication.Singleton.LocalSettings.HideHostID Then
                    hostDefaultcount += 1
                ElseIf ManagerApplication.Singleton.LocalSettings.ActivateSimpleQueueModule AndAlso
                       ManagerApplication.Singleton.LocalSettings.DefaultHostIdSimpleQueueVisitor <> 0 AndAlso
                       itm.Host.ID.Number = ManagerApplication.Singleton.LocalSettings.DefaultHostIdSimpleQueueVisitor Then

                    hostDefaultcount += 1
                ElseIf ManagerApplication.Singleton.IsWebSignInActivated Then
                    ' Per selected row, holds the id last counted from a screen setting. The first
                    ' matching setting adds one to the count, and later settings naming the same
                    ' host compare equal and add nothing. This way a host named by several
                    ' locations is counted once.
                    Dim defaultArray() As String = {""}
                    Dim cnt As Integer = 0
                    For Each screenSetting As LocationVisitorScreenSettings In ManagerApplication.Singleton.GlobalSettings.LocationVisitorScreen
                        If Not screenSetting Is Nothing Then
                            If screenSetting.HideHostFieldAtWebKiosk AndAlso _
                               screenSetting.HideHostIDAtWebKiosk = itm.Host.ID.Number Then

                                ' Hosts that also match the local hide or simple-queue settings
                                ' add nothing in this branch.
                                If ManagerApplication.Singleton.LocalSettings.HideHostField AndAlso
                                   ManagerApplication.Singleton.LocalSettings.HideHostID = itm.Host.ID.Number Then

                                ElseIf ManagerApplication.Singleton.LocalSettings.ActivateSimpleQueueModule AndAlso
                                       itm.Host.ID.Number = ManagerApplication.Singleton.LocalSettings.DefaultHostIdSimpleQueueVisitor Then

                                Else
                                    For Each data As String In defaultArray
                                        If Not data Is Nothing AndAlso data = itm.Host.ID.Number.ToString Then
                                        Else
                                            hostDefaultcount += 1
                                        End If
                                    Next
                                End If

                                defaultArray(cnt) = itm.Host.ID.Number.ToString
                            End If
                        End If
                    Next
                End If
            Next

            Dim resource As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
            Dim question As String
            Dim title As String = resource.HostListUI_TextConfirmDelete

            If count = 1 Then
                If hostDefaultcount = 1 Then
                    ' With a single protected host, a validation message is shown instead of the
                    ' delete question.
                    question = resource.ApplyMacros(resource.HostListUI_TextDeleteDefaultHostValidation, GetSelectedHost.FullName)
                Else
                    question = resource.ApplyMacros(resource.HostListUI_TextDeleteHostQuestion, GetSelectedHost.FullName)
                End If
            Else
                If hostDefaultcount > 0 Then
                    ' The message shows how many hosts will really be deleted. For example, with 5
                    ' selected and 1 protected, it shows "4".
                    question = resource.ApplyMacros(resource.HostListUI_TextDeleteDefaultHostContainValidation, _
                                                    (count - hostDefaultcount).ToString())
                Else
                    question = resource.ApplyMacros(resource.HostListUI_TextDeleteHostsQuestion, _
                                                                        count.ToString())
                End If
            End If
            resource = Nothing
            Dim session As New ServiceSession()

            If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(question, title) Then

                Dim hostIDsToDelete As New Host.List
                Dim listId As String = String.Empty
                For Each itm As HostListViewItem In lvwHosts.SelectedItems
                    If ManagerApplication.Singleton.LocalSettings.HideHostField AndAlso
                        ManagerApplication.Singleton.LocalSettings.HideHostID <> 0 AndAlso
                        itm.Host.ID.Number = ManagerApplication.Singleton.LocalSettings.HideHostID Then
                        Continue For
                    ElseIf ManagerApplication.Singleton.LocalSettings.ActivateSimpleQueueModule AndAlso
                       ManagerApplication.Singleton.LocalSettings.DefaultHostIdSimpleQueueVisitor <> 0 AndAlso
                       itm.Host.ID.Number = ManagerApplication.Singleton.LocalSettings.DefaultHostIdSimpleQueueVisitor Then
                        Continue For
                    ElseIf ManagerApplication.Singleton.IsWebSignInActivated AndAlso
                           GetLocationwiseDefaultHost(itm.Host.ID.Number) Then
                        Continue For
                    Else
                        ' Ids are joined as "12,15,20," and the trailing comma is removed below.
                        ' Each host is also taken out of the cache so the redraw no longer shows
                        ' it.
                        listId &= itm.Host.ID.Number.ToString & ","
                        _hostList.Remove(itm.Host)
                    End If
                Next

                If listId.Length > 0 Then
                    listId = listId.Substring(0, listId.Length - 1)

                    ' Occasions that refer to the hosts are deleted before the hosts themselves.
                    Dim svDeleteOccasion As New BsOccasionDeleteByHostIdIn(listId)
                    session.ExecuteService(svDeleteOccasion)

                    Dim svDeleteHost As New BsHostDeleteIdIn(listId)
                    session.ExecuteService(svDeleteHost)

                End If
                ' The list is redrawn even if every selected host was protected and nothing was
                ' deleted.
                ShowHostList()
            End If
        End If
    End Sub

    Private Sub tsbActiveHost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbActiveHost.Click
        refreshTimer.Stop()
        Me.ActivateSelectedHosts()
        refreshTimer.Start()
    End Sub

    ''' <summary>
    ''' After confirmation, every selected host is set to status "1" in the cache and in one service
    ''' call, using a comma-separated id list. The redraw then shows "Yes" in the status column.
    ''' </summary>
    Private Sub ActivateSelectedHosts()
        Dim count As Integer = GetSelectedHostCount()
        If count > 0 Then
            Dim resource As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
            Dim question As String
            Dim title As String = resource.HostListUI_TextConfirmActive

            If count = 1 Then
                question = resource.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.HostListUI_TextActivateHostQuestion, GetSelectedHost.FullName)
            Else
                question = resource.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.HostListUI_TextActivateHostQuestion, count.ToString())
            End If

            resource = Nothing
            Dim session As New ServiceSession()

            If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(question, title) Then
                Dim listId As String = String.Empty
                For Each item As HostListViewItem In lvwHosts.SelectedItems
                    listId &= item.Host.ID.Number.ToString & ","
                    item.Host.HostStatus = "1"
                Next

                If listId.Length > 0 Then
                    listId = listId.Substring(0, listId.Length - 1)
                    Dim svActivate As New BsHostActivateIdIn(listId)
                    session.ExecuteService(svActivate)
                End If
                ShowHostList()
            End If
        End If
    End Sub

    Private Sub tsbInactiveHost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbInactiveHost.Click
        refreshTimer.Stop()
        Me.InactivateSelectedHosts()
        refreshTimer.Start()
    End Sub

    ''' <summary>
    ''' Like activation, but sets status "0". When inactive hosts are hidden, the hosts are also
    ''' removed from the cache so the redraw drops their rows.
    ''' </summary>
    Private Sub InactivateSelectedHosts()
        Dim count As Integer = GetSelectedHostCount()
        If count > 0 Then
            Dim resource As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
            Dim question As String
            Dim title As String = resource.HostListUI_TextConfirmInactive

            If count = 1 Then
                question = resource.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.HostListUI_TextInactivateHostQuestion, GetSelectedHost.FullName)
            Else
                question = resource.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.HostListUI_TextInactivateHostQuestion, count.ToString())
            End If

            resource = Nothing
            Dim session As New ServiceSession()

            If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(question, title) Then
                Dim listId As String = String.Empty
                For Each item As HostListViewItem In lvwHosts.SelectedItems
                    listId &= item.Host.ID.Number.ToString & ","
                    item.Host.HostStatus = "0"
                    If Not chkShowUnactiveHosts.Checked Then
                        _hostList.Remove(item.Host)
                    End If
                Next

                If listId.Length > 0 Then
                    listId = listId.Substring(0, listId.Length - 1)
                    Dim svInactivate As New BsHostInactivateIdIn(listId)
                    session.ExecuteService(svInactivate)
                End If
                ShowHostList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads from the service after the import view returns, because imported hosts are not in
    ''' the cache yet.
    ''' </summary>
    Private Sub tsbImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbImport.Click
        ManagerApplication.Singleton.Commands.ViewImportHostList.Execute(Me)

        Me.LoadHostList()
    End Sub

    Public Overrides ReadOnly Property InfoImage() As System.Drawing.Image
        Get
            Return My.Resources.admin_32
        End Get
    End Property

    ''' <summary>
    ''' Counts rows shown after search filtering, not all hosts loaded.
    ''' </summary>
    Public Overrides ReadOnly Property InfoText() As String
        Get
            With ManagerApplication.Singleton.Resources.Strings
                Return ManagerApplication.Singleton.Resources.Strings.ApplyMacros _
                    (.HostListUI_TextNoOfHostsShown, Me.lvwHosts.Items.Count)
            End With
        End Get
    End Property

    Private Sub lnkLoginScreen_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoginScreen.LinkClicked
        ManagerApplication.Singleton.Commands.ViewVistorScreenSettings.Execute(Me)

    End Sub
#Region "ISettingPage Members"

    Public Property IsAuthorized() As Boolean Implements PageManager.ISettingPage.IsAuthorized
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Function IsSecurityPage() As Boolean Implements PageManager.ISettingPage.IsSecurityPage

    End Function

#End Region

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Me.ShowHostList()
    End Sub

    Private Sub chkShowUnactiveHosts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowUnactiveHosts.CheckedChanged
        LoadHostList()
    End Sub

    ''' <summary>
    ''' Skips the reload while another page is showing. Otherwise it clears any search text and
    ''' reloads, so a running search is dropped on every tick.
    ''' </summary>
    Private Sub refreshTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles refreshTimer.Tick
        If Not Common.Helper.IsPageActive(GetType(HostListUI)) Then
            Exit Sub
        End If
        If txtSearch.Text <> String.Empty Then txtSearch.Text = String.Empty

        Me.LoadHostList()
    End Sub

    ''' <summary>
    ''' Exports the hosts to an .xlsx workbook and opens the file. "Current list" means the whole
    ''' cache, ignoring the search text. The other choice exports the selected rows. Images can be
    ''' placed in each row and/or saved as PNG files. A temp picture folder under the common
    ''' application data folder is cleared first, so pictures from an earlier export are not left
    ''' behind there.
    ''' </summary>
    Private Sub tsbExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExport.Click
        Dim exportWizard As New ExportListWizardUI(True)

        Dim exportResult As FileSaveDialogResult = exportWizard.ShowDialog(Me)

        If Not exportResult Is Nothing AndAlso exportResult.FilePath <> String.Empty Then

            Dim picturePath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), ManagerApplication.Singleton.ApplicationShortName & "\Temp")

            If IO.Directory.Exists(picturePath) Then
                System.IO.Directory.Delete(picturePath, True)
            End If

            Dim hostList As New List(Of Host)
            Dim exportList As DataTable
            If exportResult.ListType = ListType.CurrentList Then
                hostList = _hostList
                exportList = GetDatatable(exportResult.ExportPicturesToEachRow, hostList)
            Else
                hostList = GetSelectedHostList()
                exportList = GetDatatable(exportResult.ExportPicturesToEachRow, hostList)
            End If


            Try
                Dim wb As New SmartXLS.WorkBook()

                ' The table goes in with a header row, so host rows begin at row 1, which is why
                ' the picture loop's row counter starts at 1.
                wb.ImportDataTable(exportList, True, 0, 0, _
                    exportList.Rows.Count, exportList.Columns.Count)

                'Change header style
                Dim headerStyle As SmartXLS.RangeStyle = wb.getRangeStyle(0, 0, 0, exportList.Columns.Count)
                headerStyle.FontBold = True
                wb.setRangeStyle(headerStyle, 0, 0, 0, exportList.Columns.Count)

                'Autofit Column width

                For intCol As Integer = 0 To exportList.Columns.Count - 1
                    wb.setColWidthAutoSize(intCol, True)
                Next

                If exportResult.ExportPicturesToEachRow OrElse exportResult.ExportPicturesToDestination Then
                    Dim realPicPath As String = String.Empty
                    If exportResult.ExportPicturesToDestination Then
                        realPicPath = exportResult.ExportPicturesDestinationPath
                    Else
                        realPicPath = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), ManagerApplication.Singleton.ApplicationShortName & "\Temp")
                    End If

                    If Not IO.Directory.Exists(realPicPath) Then
                        System.IO.Directory.CreateDirectory(realPicPath)
                    End If

                    ' The picture column starts at 120 and widens to the widest image. The pixel
                    ' width is scaled by 46 for the workbook's column width unit.
                    Dim imgColAlign As Integer = 120
                    For Each exportHost As Host In hostList
                        If Not exportHost.HostImage Is Nothing Then
                            If exportHost.HostImage.Width > imgColAlign Then
                                imgColAlign = exportHost.HostImage.Width
                                If exportResult.ExportPicturesToEachRow Then wb.setColWidth(0, imgColAlign * 46)
                            End If
                        End If
                    Next

                    ' The counter moves on for every host, even one without a picture, so it stays
                    ' equal to that host's row in the sheet.
                    Dim count As Integer = 1
                    For Each exportHost As Host In hostList
                        If Not exportHost.HostImage Is Nothing Then
                            ' File names come from the host name. If a file with that name already
                            ' exists, the host ID is added, as in "Ann Lee-37.png".
                            Dim picName As String = exportHost.FullName & ".png"
                            If IO.File.Exists(System.IO.Path.Combine(realPicPath, picName)) Then
                                picName = IO.Path.GetFileNameWithoutExtension(System.IO.Path.Combine(realPicPath, picName))
                                picName = exportHost.FullName & "-" & exportHost.ID.Number & ".png"
                            End If

                            exportHost.HostImage.Save(System.IO.Path.Combine(realPicPath, picName))

                            If exportResult.ExportPicturesToEachRow Then
                                ' The row is made tall enough for the picture by scaling its pixel
                                ' height by 15. The picture is then placed at column 0 of the
                                ' host's row.
                                wb.setRowHeight(count, exportHost.HostImage.Height * 15)

                                wb.addPicture(0, count, 0, count, System.IO.Path.Combine(realPicPath, picName))
                            End If
                        End If
                        count += 1
                    Next

                    ' Vertical alignment is set on the header and every host row, so text lines up
                    ' with the pictures in row height.
                    Dim imgTextStyle As SmartXLS.RangeStyle = wb.getRangeStyle(0, 0, count - 1, exportList.Columns.Count)
                    imgTextStyle.VerticalAlignment = 1
                    wb.setRangeStyle(imgTextStyle, 0, 0, count - 1, exportList.Columns.Count)
                End If

                wb.writeXLSX(exportResult.FilePath)

                ' Any failure, whether writing pictures, the workbook or opening the file, is
                ' shown to the user with full exception text.
                System.Diagnostics.Process.Start("explorer.exe", exportResult.FilePath)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds one text column per exported field and an optional leading HostImage column. Each
    ''' cell is filled by matching the column name, and the index is tracked alongside, so the
    ''' optional first column shifts all positions correctly. HostImage has no case and stays empty,
    ''' because the picture is placed over it instead.
    ''' </summary>
    Private Function GetDatatable(ByVal withHostImage As Boolean, ByVal hostItems As List(Of Host)) As DataTable
        Dim ctable As New DataTable
        If withHostImage Then
            ctable.Columns.Add("HostImage")
        End If
        ctable.Columns.Add("Name")
        ctable.Columns.Add("Department")
        ctable.Columns.Add("Location")
        ctable.Columns.Add("Telephone")
        ctable.Columns.Add("Email")
        ctable.Columns.Add("Company")
        ctable.Columns.Add("CellPhone")
        ctable.Columns.Add("Postcode")
        ctable.Columns.Add("Address")
        ctable.Columns.Add("City")
        ctable.Columns.Add("Country")
        ctable.Columns.Add("UserId")
        ctable.Columns.Add("CarRegistrationNo")
        ctable.Columns.Add("IdNumber")
        ctable.Columns.Add("RFIDNo")

        For Each rowHost As Host In hostItems
            Dim r As DataRow = ctable.NewRow()
            Dim index As Integer = 0
            For Each col As DataColumn In ctable.Columns
                Select Case col.ToString
                    Case "Name"
                        r(index) = rowHost.FullName.ToString
                    Case "Department"
                        r(index) = rowHost.Department.ToString
                    Case "Location"
                        r(index) = rowHost.Location.ToString
                    Case "Telephone"
                        r(index) = rowHost.PhoneNumber.ToString
                    Case "Email"
                        r(index) = rowHost.Email.ToString
                    Case "Company"
                        r(index) = rowHost.Company.ToString
                    Case "CellPhone"
                        r(index) = rowHost.CellPhone.ToString
                    Case "Postcode"
                        r(index) = rowHost.Postcode.ToString
                    Case "Address"
                        r(index) = rowHost.Address.ToString
                    Case "City"
                        r(index) = rowHost.City.ToString
                    Case "Country"
                        r(index) = rowHost.Country.ToString
                    Case "UserId"
                        r(index) = rowHost.UserName.ToString
                    Case "CarRegistrationNo"
                        r(index) = rowHost.CarRegistrationNo.ToString
                    Case "IdNumber"
                        r(index) = rowHost.IDNumber.ToString
                    Case "RFIDNo"
                        r(index) = rowHost.RFIDCode.ToString
                End Select
                index += 1
            Next
            ctable.Rows.Add(r)
        Next
        Return ctable
    End Function

    ''' <summary>
    ''' Returns a new list of the selected rows' hosts, which is empty when nothing is selected.
    ''' </summary>
    Private Function GetSelectedHostList() As Host.List
        Dim hostList As New Host.List
        Dim selItems As ListView.SelectedListViewItemCollection = lvwHosts.SelectedItems
        If selItems.Count > 0 Then
            For Each item As HostListViewItem In selItems
                hostList.Add(item.Host)
            Next

        End If
        Return hostList
    End Function

    Private Sub mnuMergeHosts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMergeHosts.Click
        MergeHosts()
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Me.tsbNew_Click(sender, e)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        Me.tsbEdit_Click(sender, e)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Me.tsbDelete_Click(sender, e)
    End Sub

    Private Sub mnuImportList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportList.Click
        Me.tsbImport_Click(sender, e)
    End Sub

    Private Sub mnuExportList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportList.Click
        Me.tsbExport_Click(sender, e)
    End Sub

    Private Sub mnuActiveHost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActiveHost.Click
        Me.tsbActiveHost_Click(sender, e)
    End Sub

    Private Sub mnuInactiveHost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInactiveHost.Click
        Me.tsbInactiveHost_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Needs at least two selected hosts. If the merge dialog returns OK, every selected host
    ''' except the one it kept is removed from the cache and the list. Going from the last index
    ''' down to 0 stops each removal from moving the indexes still to be visited.
    ''' </summary>
    Private Sub MergeHosts()
        Dim hostList As Host.List = GetSelectedHostList()
        If hostList.Count < 2 Then
            ManagerApplication.Singleton.Resources.ShowMessage("Select at least two hosts", "Host")
            Exit Sub
        End If
        Dim mergeDialog As New MergeHostUI(hostList)
        If (mergeDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            For index As Integer = lvwHosts.SelectedItems.Count - 1 To 0 Step -1
                Dim selectedHost As Host = CType(lvwHosts.SelectedItems(index), HostListViewItem).Host
                If Not selectedHost.ID.Number = mergeDialog.SelectedHost.ID.Number Then
                    _hostList.Remove(selectedHost)
                    lvwHosts.SelectedItems(index).Remove()
                End If
            Next
        End If
        mergeDialog.Dispose()
    End Sub

    ''' <summary>
    ''' True when any location screen setting hides the host field at the web kiosk and names this
    ''' host id as the hidden default host.
    ''' </summary>
    Private Function GetLocationwiseDefaultHost(ByVal hostid As Long) As Boolean
        For Each screenSetting As LocationVisitorScreenSettings In ManagerApplication.Singleton.GlobalSettings.LocationVisitorScreen
            If Not screenSetting Is Nothing Then
                If screenSetting.HideHostFieldAtWebKiosk AndAlso _
                    screenSetting.HideHostIDAtWebKiosk = hostid Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
End Class
