' Lets the user build import filter conditions, enter SQL Server connection details, preview the
' filtered hosts and switch dependent options on and off. Filter conditions are built from the
' filter combos and added to _importHostSqlSetting.FilterList. SetFilterList then rebinds the grid
' and shows or hides the operand controls. Opening the view-hosts tab calls UpdateObject first,
' then fetches hosts through ImportSqlManager, filters them through ImportHostListManager and
' shows them in lvwHosts. The connection fields feed GetSqlBuilder, which the database, table and
' query-tool features all use. _serverList is filled on the BackgroundWorker thread and copied
' into cmbServer when the worker completes.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework

Partial Public Class ImportHostFromSQLSettingUI
    Inherits System.Windows.Forms.Form

#Region " Fields "
#End Region


    ''' <summary>
    ''' Add is enabled only when an operand is selected, a field past index 0 is chosen, a condition
    ''' is selected and the value is not blank. Index 0 of cbFieldName is the position btnAdd_Click
    ''' resets to, so resetting it disables the button again.
    ''' </summary>
    Private Sub btnAddEnableDisable() Handles cbOperand.SelectedIndexChanged, cbFieldName.SelectedIndexChanged, cbCondition.SelectedIndexChanged, txtValue.TextChanged
        btnAdd.Enabled = cbOperand.SelectedIndex > -1 AndAlso cbFieldName.SelectedIndex > 0 _
            AndAlso cbCondition.SelectedIndex > -1 _
            AndAlso Not (txtValue.Text.Trim = String.Empty)
    End Sub

    ''' <summary>
    ''' Add the current filter condition in the _importHostSqlSetting
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim fl As New FilterCondition
        ' SetFilterList shows the operand combo only once a filter exists, so the first condition
        ' always gets OperandType.First.
        If cbOperand.Visible Then
            fl.OperandType = CType(cbOperand.SelectedItem, Operand).OperandType
        Else
            fl.OperandType = OperandType.First
        End If
        fl.FieldType = CType(cbFieldName.SelectedItem, Field).FieldType
        fl.ConditionType = CType(cbCondition.SelectedItem, Condition).ConditionType
        fl.Value = txtValue.Text
        _importHostSqlSetting.FilterList.Add(fl)
        ' Resetting the field and value fires btnAddEnableDisable, which leaves Add disabled until
        ' a new condition is entered.
        cbFieldName.SelectedIndex = 0
        txtValue.Text = String.Empty

        SetFilterList()
    End Sub


    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        ' The grid is bound to a copy of FilterList, so removing from FilterList here does not
        ' disturb the selected rows being iterated.
        For Each tRow As DataGridViewRow In dgvFilterCondition.SelectedRows
            _importHostSqlSetting.FilterList.Remove(CType(tRow.DataBoundItem, FilterCondition))
        Next
        SetFilterList()
    End Sub

    Private Sub SetFilterList()
        ' The grid gets a new list instance on every call, so it rebinds and shows the current
        ' contents of FilterList.
        Dim setOfFilterList As New List(Of FilterCondition)
        setOfFilterList.AddRange(_importHostSqlSetting.FilterList)

        dgvFilterCondition.AutoGenerateColumns = False
        dgvFilterCondition.DataSource = setOfFilterList

        ' Panel, operand label and operand combo appear only once at least one condition exists.
        pnlFilterList.Visible = _importHostSqlSetting.FilterList.Count > 0
        lblOperand.Visible = _importHostSqlSetting.FilterList.Count > 0
        cbOperand.Visible = _importHostSqlSetting.FilterList.Count > 0

        For Each drw As DataGridViewRow In dgvFilterCondition.Rows
            Dim tfilter As FilterCondition = CType(drw.DataBoundItem, FilterCondition)
            With ManagerApplication.Singleton.Resources.Strings
                drw.Cells(ColOperand.Name).Value = ManagerCommon.GetOperandText(tfilter.OperandType)
                drw.Cells(ColFiledName.Name).Value = ManagerCommon.GetFieldText(tfilter.FieldType)
                drw.Cells(ColCondition.Name).Value = ManagerCommon.GetConditionText(tfilter.ConditionType)
            End With
        Next drw
        dgvFilterCondition.EndEdit()
        dgvFilterCondition.RefreshEdit()

    End Sub

    Private Sub tcImportTextFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcImportTextFile.SelectedIndexChanged
        ' UpdateObject runs before the host query, so _importHostSqlSetting reflects the current
        ' control values when the hosts are fetched.
        If Me.tcImportTextFile.SelectedTab.Name = tpFilterSettings.Name Then
            SetFilterList()
        ElseIf Me.tcImportTextFile.SelectedTab.Name = tpViewHosts.Name Then
            UpdateObject()
            Dim hostList As SolveZo.BusinessObjects.Host.List = SolveZo.BusinessServices.ImportSqlManager.GetHostList(_importHostSqlSetting)
            ' A source that cannot be read (its error is in the event log) shows an empty list.
            If hostList Is Nothing Then hostList = New SolveZo.BusinessObjects.Host.List
            ' Filters are applied to the full host list on the client side after it is fetched.
            Dim filteredHostList As SolveZo.BusinessObjects.Host.List = SolveZo.BusinessServices.ImportHostListManager.GetFilterList(_importHostSqlSetting.FilterList, hostList)
            ShowHostList(filteredHostList)
        End If
    End Sub

#Region "View Host implementation related codes"
    ''' <summary>
    ''' Returns the Host of the first selected item, or Nothing when nothing is selected.
    ''' </summary>
    Private Function GetSelectedHost() As Host
        Dim res As ListView.SelectedListViewItemCollection = Me.lvwHosts.SelectedItems
        If res.Count > 0 Then
            Dim item As HostListViewItem = CType(res(0), HostListViewItem)
            Return item.Host
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds lvwHosts from hostList sorted by name. It keeps the previously selected host
    ''' selected, matched by ID, and otherwise selects and focuses the first item.
    ''' </summary>
    Private Sub ShowHostList(ByVal hostList As Host.List)
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            ' Save which host is currently selected
            Dim focusedhost As Host = GetSelectedHost()

            Me.lvwHosts.BeginUpdate()
            ' With the sorter removed, items stay in the SortByName order in which they are added.
            Me.lvwHosts.ListViewItemSorter = Nothing
            Me.lvwHosts.Items.Clear()
            hostList.SortByName()
            Dim matchItem As HostListViewItem = Nothing
            For Each currentHost As Host In hostList
                Dim item As HostListViewItem = New HostListViewItem(currentHost)
                Me.lvwHosts.Items.Add(item)

                ' Select the item that was selected before refreshing the host list
                If Not (focusedhost Is Nothing) Then
                    If focusedhost.ID.Equals(currentHost.ID) Then
                        item.Selected = True
                        item.EnsureVisible()
                    End If
                End If
            Next
            ' When the previous host is not in the new list, or nothing was selected, the first
            ' item becomes the selection. An empty list leaves no selection.
            If Me.lvwHosts.SelectedItems.Count = 0 AndAlso Me.lvwHosts.Items.Count > 0 Then
                Me.lvwHosts.Items(0).Selected = True
                Me.lvwHosts.Items(0).EnsureVisible()
                Me.lvwHosts.Select()
            End If

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            ' EndUpdate and EndTimelyOperation sit in Finally, so repainting resumes and
            ' BeginTimelyOperation is balanced even if loading throws.
            Me.lvwHosts.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

#End Region

#Region " ListView Data Item Class "
    ''' <summary>
    ''' Holds its Host so GetSelectedHost can return it. The sub-item order (name, department,
    ''' location, phone, email, company, cell phone) must match the lvwHosts column order.
    ''' </summary>
    Private Class HostListViewItem

        Inherits ListViewItem

        Public Sub New(ByVal item As Host)
            MyBase.New(New String() {item.FullName, _
                                     item.Department, _
                                     item.Location, _
                                     item.PhoneNumber, _
                                     item.Email, _
                                     item.Company, _
                                     item.CellPhone})
            Me.Host = item
        End Sub

        Public Host As Host

    End Class
#End Region

#Region "DB Population and Updating"
    ''' <summary>
    ''' Builds SQL authentication settings from the server, user name, password and database text
    ''' fields as they currently stand.
    ''' </summary>
    Private Function GetSqlBuilder() As SqlConnectionStringBuilder
        Dim _srvBuilder As New SqlConnectionStringBuilder()
        _srvBuilder.DataSource = cmbServer.Text
        _srvBuilder.UserID = txtUserName.Text
        _srvBuilder.Password = txtPassword.Text
        _srvBuilder.InitialCatalog = cmbDatabase.Text
        Return _srvBuilder
    End Function

    ''' <summary>
    ''' Runs on the BackgroundWorker thread, so it fills only _serverList and touches no control.
    ''' Any failure is swallowed and leaves the list partly or entirely empty.
    ''' </summary>
    Private Sub PopulateServerCombo()
        Try
            _serverList.Clear()

            Dim instance As SqlDataSourceEnumerator = SqlDataSourceEnumerator.Instance
            Dim table As DataTable = instance.GetDataSources
            For Each row As DataRow In table.Rows
                ' Column 0 is the server name and column 1 the instance name. For example, server
                ' DBHOST with instance SQLEXPRESS becomes DBHOST\SQLEXPRESS, while a default
                ' instance with no instance name stays as DBHOST.
                Dim servername As String = String.Format("{0}", row(0))
                Dim instancename As String = String.Format("{0}", row(1))
                If instancename <> String.Empty Then
                    servername += "\" + instancename
                End If
                _serverList.Add(servername)
            Next
        Catch ex As Exception
            'do nothing
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Runs every time the database drop-down opens and lists every database except master. Errors
    ''' are shown in a message box, and the list stays empty.
    ''' </summary>
    Private Sub PopulateDatabaseCombo()
        Try
            Me.Cursor = Cursors.WaitCursor
            cmbDatabase.Items.Clear()

            Dim srvBuilder As SqlConnectionStringBuilder = GetSqlBuilder()
            ' The catalog is cleared so the connection can open on the server before a valid
            ' database has been chosen.
            srvBuilder.InitialCatalog = String.Empty

            Using srvConnection As New System.Data.SqlClient.SqlConnection(srvBuilder.ConnectionString)
                srvConnection.Open()
                Dim sqlCommand As New SqlCommand("select name from master..sysdatabases where name<>'master'", srvConnection)

                Using dataReader As SqlDataReader = sqlCommand.ExecuteReader
                    While dataReader.Read()
                        cmbDatabase.Items.Add(dataReader.GetString(0))
                    End While
                End Using
            End Using
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Connects with the chosen database and lists column 2 of INFORMATION_SCHEMA.TABLES, the
    ''' TABLE_NAME column, without schema. Views appear as well as tables.
    ''' </summary>
    Private Sub PopulateTableCombo()
        Try
            Me.Cursor = Cursors.WaitCursor
            cmbTable.Items.Clear()
            Dim srvBuilder As SqlConnectionStringBuilder = GetSqlBuilder()
            Using srvConnection As New System.Data.SqlClient.SqlConnection(srvBuilder.ConnectionString)
                srvConnection.Open()
                Dim sqlCommand As New SqlCommand("select * from INFORMATION_SCHEMA.tables", srvConnection)

                Using dataReader As SqlDataReader = sqlCommand.ExecuteReader
                    While dataReader.Read()
                        cmbTable.Items.Add(dataReader.GetString(2))
                    End While
                End Using
            End Using
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        PopulateServerCombo()
    End Sub

    ''' <summary>
    ''' Runs back on the UI thread, where copying _serverList into cmbServer is allowed.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.cmbServer.Items.Clear()
        For Each sname As String In _serverList
            Me.cmbServer.Items.Add(sname)
        Next
    End Sub

    Private Sub cmbDatabase_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabase.DropDown
        PopulateDatabaseCombo()
    End Sub

    Private Sub cmbTable_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTable.DropDown
        PopulateTableCombo()
    End Sub

    ''' <summary>
    ''' The query tool receives the current connection settings and query. The edited query is kept
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub btnSQLQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSQLQuery.Click
        Dim sqlQueryToolUI As New SQLQueryToolUI()
        sqlQueryToolUI.SqlBuilder = GetSqlBuilder()
        sqlQueryToolUI.SqlQuery = _importHostSqlSetting.SQLQuery
        Dim res As Windows.Forms.DialogResult = sqlQueryToolUI.ShowDialog(Me)
        If res = Windows.Forms.DialogResult.OK Then
            _importHostSqlSetting.SQLQuery = sqlQueryToolUI.SqlQuery
        End If
    End Sub

#End Region

#Region "HANDLE DELETED USERS"

    Private Sub chkHandleDeletedUsers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHandleDeletedUsers.CheckedChanged
        HandleDeletedUser()
    End Sub

    ''' <summary>
    ''' The delete and disable options are usable only while handling of deleted users is checked.
    ''' </summary>
    Private Sub HandleDeletedUser()
        optDelete.Enabled = chkHandleDeletedUsers.Checked
        optDisable.Enabled = chkHandleDeletedUsers.Checked
    End Sub

#End Region

#Region "CLEAR ALL"
    ''' <summary>
    ''' Clears the connection fields and options and empties FilterList. SetFilterList then empties
    ''' the grid and hides the operand controls.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        cmbServer.Text = String.Empty
        txtUserName.Text = String.Empty
        txtPassword.Text = String.Empty
        cmbDatabase.Text = String.Empty
        cmbTable.Text = String.Empty
        chkHandleDeletedUsers.Checked = False
        optDelete.Checked = False
        optDisable.Checked = False
        FillColumnNumber()
        _importHostSqlSetting.FilterList.Clear()
        SetFilterList()
    End Sub

    Private Sub cbUserIdColumnNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUserIdColumnNo.SelectedIndexChanged
        ' Choosing [NONE] as the user ID column disables and unchecks the add-as-users option and
        ' disables its group combo. Unchecking the option also fires its CheckedChanged handler,
        ' which disables the group combo again.
        If Me.cbUserIdColumnNo.SelectedItem.ToString <> "[NONE]" Then
            Me.chkAddImportedUsersAsUsersOn.Enabled = True
        Else
            Me.chkAddImportedUsersAsUsersOn.Enabled = False
            Me.chkAddImportedUsersAsUsersOn.Checked = False
            Me.cboAddAsImportedUsersGroup.Enabled = False
        End If

        ' Only cbUserIdColumnNo is handled here, and it fills its source-column value box.
        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        Select Case cb.Name
            Case cbUserIdColumnNo.Name
                FillSourceColumnValue(cb, txtUserIdSourceColumnValue)
        End Select
    End Sub

    ''' <summary>
    ''' Group items display their GroupName. Any other item displays its ToString text.
    ''' </summary>
    Private Sub cboAddAsImportedUsersGroup_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cboAddAsImportedUsersGroup.Format
        If e.DesiredType Is GetType(String) Then
            e.Value = If(TypeOf (e.ListItem) Is Group, CType(e.ListItem, Group).GroupName, e.ListItem.ToString)
        End If
    End Sub

    Private Sub chkAddImportedUsersAsUsersOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddImportedUsersAsUsersOn.CheckedChanged
        Me.cboAddAsImportedUsersGroup.Enabled = Me.chkAddImportedUsersAsUsersOn.Checked
    End Sub
#End Region


End Class
