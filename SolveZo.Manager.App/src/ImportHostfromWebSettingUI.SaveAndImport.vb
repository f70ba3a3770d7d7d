' Lets the user edit, save and run a host import from a web API source, and build the filter
' conditions that narrow which imported hosts are used. The string _Azuresettings decides, in
' every method here, whether _importHostWebSettingAzure or _importHostWebSetting is read and
' changed. The usual flow is: UpdateObject is called, the global settings are persisted, then
' StartImport fetches the host list, filters it, merges it with the internal host list, asks for
' confirmation and saves the mapped fields. Filter edits change the active setting's FilterList in
' memory, and SetFilterList rebuilds the grid from it after each change.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.ComponentModel
Partial Public Class ImportHostfromWebSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

#Region "Controls"
#End Region

#Region "Variables"
#End Region

#Region "Public Properties"
#End Region

#Region "Control events"

    ''' <summary>
    ''' UpdateObject runs before SaveSettings, so whatever it writes into the settings objects is
    ''' what gets persisted; unlike Save and Close, the form stays open.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Cursor = Cursors.WaitCursor
        UpdateObject()
        SaveSettings()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same update-then-save sequence as btnUpdate_Click, followed by closing the form.
    ''' </summary>
    Private Sub btnSaveNClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNClose.Click
        Cursor = Cursors.WaitCursor
        UpdateObject()
        SaveSettings()
        Cursor = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' Persists the global settings, then stores an import setting under the key "webimporthost"
    ''' whose EndTime is today's date at the configured import time, and finally hands the settings
    ''' object to the application singleton.
    ''' </summary>
    Protected Sub SaveSettings()
        Dim bsObjectSave As New BsGlobalSettingsSave(_globalSettings)
        bsObjectSave.Execute()
        ' Only the exact string "Azure" selects the Azure setting; any other value, including an
        ' empty string, falls through to the standard web setting.
        If _Azuresettings = "Azure" Then
            Dim setting As New ImportSetting
            ' Only the hour and minute of ImportAtTime are used, and seconds are always zero: an
            ' ImportAtTime of 14:30 gives today's date at 14:30:00.
            setting.EndTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _
                                           _globalSettings.ImportHostWEBSettingAzure.ImportAtTime.Hour, _
                                          _globalSettings.ImportHostWEBSettingAzure.ImportAtTime.Minute, 0)
            ' Both branches save under the same "webimporthost" key; they differ only in which
            ' setting supplies the time.
            Dim bsSave As New BsImportSettingSave("webimporthost", setting)
            bsSave.Execute()
        Else
            Dim setting As New ImportSetting
            setting.EndTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _
                                           _globalSettings.ImportHostWEBSetting.ImportAtTime.Hour, _
                                          _globalSettings.ImportHostWEBSetting.ImportAtTime.Minute, 0)
            Dim bsSave As New BsImportSettingSave("webimporthost", setting)
            bsSave.Execute()
        End If

        ' Runs after both saves, so the singleton receives the same object that was just
        ' persisted.
        ManagerApplication.Singleton.SetNewGlobalSettings(_globalSettings)

    End Sub

    ''' <summary>
    ''' The Boolean result of StartImport is discarded here.
    ''' </summary>
    Private Sub btnImportNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportNow.Click
        StartImport()
    End Sub
    ''' <summary>
    ''' Returns True only when hosts were found and the user confirmed the import; the merge is
    ''' computed before the question, so it runs even when the user declines.
    ''' </summary>
    Private Function StartImport() As Boolean

        ' UpdateObject is called outside the Try, so an exception it raises is not shown by the
        ' Catch below and goes back to the click handler.
        UpdateObject()

        Try
            Cursor = Cursors.WaitCursor
            Dim importhostList As Host.List

            If _Azuresettings = "Azure" Then
                importhostList = ImportSqlManager.GetWebApiHostList(_importHostWebSettingAzure, _dt)
            Else
                importhostList = ImportSqlManager.GetWebApiHostList(_importHostWebSetting, _dt)
            End If

            ' Nothing is treated as a failed query: no message is shown and the function returns
            ' False.
            If importhostList Is Nothing Then
                ' Error in the query
            Else
                ' An empty list informs the user through ShowNoResult and also ends with False.
                If importhostList.Count = 0 Then
                    ' No answer
                    ShowNoResult()
                Else

                    ' The count shown in the confirmation comes from this filtered list, not from
                    ' the full downloaded list.
                    Dim filterList As Host.List
                    If _Azuresettings = "Azure" Then
                        filterList = ImportHostListManager.GetFilterList(_importHostWebSettingAzure.FilterList, importhostList)
                    Else
                        filterList = ImportHostListManager.GetFilterList(_importHostWebSetting.FilterList, importhostList)

                    End If

                    Dim SolveZohostList As Host.List = ReadInternalHostList()

                    Dim mgr As New ImportHostWebApiManager(False, _globalSettings)

                    Dim mergeList As New Host.List
                    If _Azuresettings = "Azure" Then
                        ' The value "[NONE]" means no external id column is configured, so hosts
                        ' are matched by name; any other value matches them by ID.
                        If _globalSettings.ImportHostWEBSettingAzure.ExternalIdColumnNo <> "[NONE]" Then
                            mergeList = mgr.MergeHostListID(filterList, SolveZohostList)
                        Else
                            mergeList = mgr.MergeHostListName(filterList, SolveZohostList)
                        End If
                    Else
                        If _globalSettings.ImportHostWEBSetting.ExternalIdColumnNo <> "[NONE]" Then
                            mergeList = mgr.MergeHostListID(filterList, SolveZohostList)
                        Else
                            mergeList = mgr.MergeHostListName(filterList, SolveZohostList)
                        End If
                    End If

                    ' Ask the import
                    If AskImport(filterList.Count) Then
                        ' The mapped fields are saved from the merge result, which combines the
                        ' filtered web hosts with the internal list.
                        If Not mergeList Is Nothing Then
                            If _Azuresettings = "Azure" Then
                                Dim savefieldmapping As New BsHostWebApiImportMappedFieldSave(mergeList, _importHostWebSettingAzure)
                                savefieldmapping.Execute()
                            Else
                                Dim savefieldmapping As New BsHostWebApiImportMappedFieldSave(mergeList, _importHostWebSetting)
                                savefieldmapping.Execute()
                            End If

                        End If

                        If Not importhostList Is Nothing Then
                            ' The internal host list is read a second time so the deleted-host
                            ' sync compares against the state after the mapped-field save. That
                            ' sync receives the unfiltered importhostList, not filterList.
                            Dim SolveZohostListusers As Host.List = ReadInternalHostList()
                            ' Handle deleted hosts
                            If _Azuresettings = "Azure" Then
                                ImportHostWebApiManager.WebApiSyncWithDeletedHost(_globalSettings, _importHostWebSettingAzure, importhostList, SolveZohostListusers)

                            Else
                                ImportHostWebApiManager.WebApiSyncWithDeletedHost(_globalSettings, _importHostWebSetting, importhostList, SolveZohostListusers)
                            End If

                        End If
                        Return True
                    End If


                End If

            End If


        Catch ex As Exception
            ' Any exception in the import is shown with the form title as the caption, and
            ' execution falls through to Return False.
            ManagerApplication.Singleton.Resources.ShowMessage(ex.Message, Me.Text)
        Finally
            Cursor = Cursors.Default
        End Try


        ' False is returned after a failed query, an empty result, a refusal, or any exception,
        ' which the Catch shows to the user.
        Return False
    End Function
    ''' <summary>
    ''' Builds list options with HostStatus set to String.Empty, runs BsHostGetList in a new
    ''' ServiceSession and returns its Result.
    ''' </summary>
    Private Function ReadInternalHostList() As Host.List
        Dim [option] As New IHostServices.GetListOptions()
        [option].HostStatus = String.Empty

        Dim bsGet As New BsHostGetList([option])
        Dim session As New ServiceSession()
        session.ExecuteDataContextService(bsGet)

        Return bsGet.Result
    End Function
    ''' <summary>
    ''' Builds the confirmation text: ApplyMacros inserts the count (for example "12") into the
    ''' DomainContainsNbrUsers string, then two spaces and the confirm text are appended. The Yes/No
    ''' answer is returned.
    ''' </summary>
    Private Function AskImport(count As Integer) As Boolean

        Dim res As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Dim confirmimportTitle As String = res.ImportHostListUI_TextConfirmImport
        Dim confirmimport As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_DomainContainsNbrUsers
        confirmimport = res.ApplyMacros(confirmimport, count.ToString())

        confirmimport = confirmimport + Space(2) + ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textImportUsersConfirm

        Return ManagerApplication.Singleton.Resources.ShowQuestionYesNo(confirmimport, confirmimportTitle)

    End Function

    ''' <summary>
    ''' Shows the "no users" message with its own resource caption; used only when the web query
    ''' returned an empty list.
    ''' </summary>
    Private Sub ShowNoResult()
        Dim nohost As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textDomainContainsNoUsers
        ManagerApplication.Singleton.Resources.ShowMessage(nohost, ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_testNoUsersFound)
        Return
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region


#Region "Handles"
    ''' <summary>
    ''' Add is enabled only when an operand is chosen, a field other than index 0 is chosen, and the
    ''' value matches the condition. Conditions at index 4 and above need a non-blank value, while
    ''' indices 0 to 3 need a blank one. So condition 2 with "abc" disables Add, and condition 5
    ''' with "  " disables it because the text trims to empty.
    ''' </summary>
    Private Sub btnAddEnableDisable() Handles cbOperand.SelectedIndexChanged, txtValue.TextChanged, cbCondition.SelectedIndexChanged, cbFieldName.SelectedIndexChanged
        btnAdd.Enabled = (cbOperand.SelectedIndex > -1) AndAlso _
                         (cbFieldName.SelectedIndex > 0) AndAlso _
                         ((cbCondition.SelectedIndex > 3 AndAlso txtValue.Text.Trim <> String.Empty) Or _
                         (cbCondition.SelectedIndex > -1 AndAlso cbCondition.SelectedIndex < 4 AndAlso txtValue.Text.Trim = String.Empty))

        ' The value box is editable only for conditions that take a value, which keeps it
        ' consistent with the rule above.
        txtValue.Enabled = (cbCondition.SelectedIndex > 3)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim filter As New FilterCondition
        ' cbOperand is hidden while the filter list is empty, so the first condition always gets
        ' OperandType.And.
        If cbOperand.Visible Then
            filter.OperandType = DirectCast(cbOperand.SelectedItem, Operand).OperandType
        Else
            filter.OperandType = OperandType.And
        End If

        filter.FieldType = DirectCast(cbFieldName.SelectedItem, Field).FieldType
        filter.ConditionType = DirectCast(cbCondition.SelectedItem, Condition).ConditionType
        ' The value is stored untrimmed, even though the enable check trims it.
        filter.Value = txtValue.Text
        If _Azuresettings = "Azure" Then
            _importHostWebSettingAzure.FilterList.Add(filter)
        Else
            _importHostWebSetting.FilterList.Add(filter)

        End If

        ' Resetting the field to index 0 disables Add again by the rule in btnAddEnableDisable
        ' until a new field is picked.
        cbFieldName.SelectedIndex = 0
        txtValue.Text = String.Empty

        SetFilterList()
    End Sub

    ''' <summary>
    ''' Each selected row's bound item is one of the FilterCondition objects copied into the grid by
    ''' SetFilterList, so Remove finds it in the active FilterList.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        If _Azuresettings = "Azure" Then
            For Each row As DataGridViewRow In dgvFilterCondition.SelectedRows
                _importHostWebSettingAzure.FilterList.Remove(DirectCast(row.DataBoundItem, FilterCondition))
            Next
        Else
            For Each row As DataGridViewRow In dgvFilterCondition.SelectedRows
                _importHostWebSetting.FilterList.Remove(DirectCast(row.DataBoundItem, FilterCondition))
            Next

        End If

        SetFilterList()
    End Sub

    ''' <summary>
    ''' Binds a new list copied from the active FilterList each time, so the grid is rebound after
    ''' every add, delete or clear. The filter panel and operand controls are shown only while at
    ''' least one condition exists.
    ''' </summary>
    Private Sub SetFilterList()
        Dim list As New List(Of FilterCondition)
        If _Azuresettings = "Azure" Then
            list.AddRange(_importHostWebSettingAzure.FilterList)
            dgvFilterCondition.AutoGenerateColumns = False
            dgvFilterCondition.DataSource = list

            pnlFilterList.Visible = _importHostWebSettingAzure.FilterList.Count > 0
            lblOperand.Visible = _importHostWebSettingAzure.FilterList.Count > 0
            cbOperand.Visible = _importHostWebSettingAzure.FilterList.Count > 0
        Else
            list.AddRange(_importHostWebSetting.FilterList)
            dgvFilterCondition.AutoGenerateColumns = False
            dgvFilterCondition.DataSource = list

            pnlFilterList.Visible = _importHostWebSetting.FilterList.Count > 0
            lblOperand.Visible = _importHostWebSetting.FilterList.Count > 0
            cbOperand.Visible = _importHostWebSetting.FilterList.Count > 0
        End If


        ' The operand, field and condition cells get display text from ManagerCommon, because the
        ' underlying values are enum-like types and not readable text.
        For Each row As DataGridViewRow In dgvFilterCondition.Rows
            Dim filter As FilterCondition = DirectCast(row.DataBoundItem, FilterCondition)

            With ManagerApplication.Singleton.Resources.Strings
                row.Cells(Me.ColOperand.Name).Value = ManagerCommon.GetOperandText(filter.OperandType)
                row.Cells(Me.ColFiledName.Name).Value = ManagerCommon.GetFieldText(filter.FieldType)
                row.Cells(Me.ColCondition.Name).Value = ManagerCommon.GetConditionText(filter.ConditionType)
            End With
        Next
        ' Ends any pending cell edit and redraws the edit state so the newly written cell values
        ' are displayed.
        dgvFilterCondition.EndEdit()
        dgvFilterCondition.RefreshEdit()

    End Sub

    ''' <summary>
    ''' The filter tab rebuilds the grid, and the host view tab downloads and filters the web list
    ''' again on every visit. Every exception is swallowed, so a failure leaves the view unchanged
    ''' with no message.
    ''' </summary>
    Private Sub tcImportTextFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcImportWebServiceApi.SelectedIndexChanged
        Try
            If tcImportWebServiceApi.SelectedTab.Name = tpFilterSettings.Name Then
                SetFilterList()
            ElseIf tcImportWebServiceApi.SelectedTab.Name = tpViewHosts.Name Then
                Dim importhostList As Host.List
                Dim filterList As Host.List
                If _Azuresettings = "Azure" Then
                    importhostList = ImportSqlManager.GetWebApiHostList(_importHostWebSettingAzure, _dt)
                    filterList = ImportHostListManager.GetFilterList(_importHostWebSettingAzure.FilterList, importhostList)
                Else
                    importhostList = ImportSqlManager.GetWebApiHostList(_importHostWebSetting, _dt)
                    filterList = ImportHostListManager.GetFilterList(_importHostWebSetting.FilterList, importhostList)

                End If

                ShowHostList(filterList)

            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Only the first selected item is used; Nothing is returned when no item is selected.
    ''' </summary>
    Private Function GetSelectedHost() As Host
        Dim selIndexes As ListView.SelectedListViewItemCollection = Me.lvwHosts.SelectedItems

        If selIndexes.Count > 0 Then
            Dim item As HostListViewItem = DirectCast(selIndexes.Item(0), HostListViewItem)
            Return item.Host
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the list view from hostList sorted by name, keeping the previous selection when a
    ''' host with the same ID is still present, or else selecting the first item. EndUpdate and
    ''' EndTimelyOperation are in the Finally, so the view and the busy state are restored even
    ''' after an exception.
    ''' </summary>
    Private Sub ShowHostList(ByVal hostList As Host.List)
        Dim selectedHost As Host

        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)
            selectedHost = GetSelectedHost()
            lvwHosts.BeginUpdate()

            ' Sort
            lvwHosts.ListViewItemSorter = Nothing
            ' The sorter is removed before clearing so the items stay in the order of the name
            ' sort applied below.
            lvwHosts.Items.Clear()
            hostList.SortByName()

            ' Add the hostList view item
            For Each currentHost As Host In hostList
                Dim item As New HostListViewItem(currentHost)
                lvwHosts.Items.Add(item)

                If Not selectedHost Is Nothing Then
                    If selectedHost.ID.Equals(currentHost.ID) Then
                        item.Selected = True
                        item.EnsureVisible()
                    End If
                End If
            Next


            ' Set an item selected by default
            If lvwHosts.SelectedItems.Count = 0 AndAlso lvwHosts.Items.Count > 0 Then
                lvwHosts.Items(0).Selected = True
                lvwHosts.Items(0).EnsureVisible()
                lvwHosts.Select()
            End If

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            lvwHosts.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub


    ''' <summary>
    ''' Fills _serverList with SQL Server instances found through SqlDataSourceEnumerator. Column 0
    ''' is the server and column 1 is the instance: "SRV" with "SQLEXPRESS" gives "SRV\SQLEXPRESS",
    ''' and a blank instance gives "SRV". String.Format turns DBNull into an empty string. Any
    ''' exception is swallowed, so _serverList keeps only the names added before the failure.
    ''' </summary>
    Private Sub PopulateServerCombo()
        Dim instance As SqlDataSourceEnumerator
        Dim table As DataTable

        Try
            Try
                _serverList.Clear()

                instance = System.Data.Sql.SqlDataSourceEnumerator.Instance


                ' Retrieve a list of SQL servers.
                table = instance.GetDataSources()
                For Each row As DataRow In table.Rows
                    Dim serverName = String.Format("{0}", row.Item(0))
                    Dim instanceName = String.Format("{0}", row.Item(1))
                    If instanceName <> String.Empty Then
                        serverName += ("\" + instanceName)
                    End If
                    _serverList.Add(serverName)
                Next
            Catch
            End Try
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' When run as a BackgroundWorker's DoWork handler, the network enumeration runs off the UI
    ''' thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        PopulateServerCombo()
    End Sub


    Private Sub chkHandleDeletedUsers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHandleDeletedUsers.CheckedChanged
        HandleDeletedUser()
    End Sub
    ''' <summary>
    ''' The delete and disable options can be chosen only while handling of deleted users is
    ''' switched on.
    ''' </summary>
    Private Sub HandleDeletedUser()
        optDelete.Enabled = chkHandleDeletedUsers.Checked
        optDisable.Enabled = chkHandleDeletedUsers.Checked
    End Sub
#End Region

    ''' <summary>
    ''' Clears the active filter list and then calls ClearObject, then SaveSettings persists the
    ''' cleared state at once. The form is then reloaded through Localize, the Fill methods and
    ''' ShowObject.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        FillColumnNumber()
        If _Azuresettings = "Azure" Then
            _importHostWebSettingAzure.FilterList.Clear()
        Else
            _importHostWebSetting.FilterList.Clear()
        End If

        SetFilterList()

        ClearObject()
        SaveSettings()
        Localize()
        FillOperand()
        FillFields()
        FillGroups(cboAddAsImportedUsersGroup)
        ShowObject()
    End Sub
End Class
