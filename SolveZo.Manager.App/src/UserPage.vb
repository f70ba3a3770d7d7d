' Runs the user list page of the manager application. It loads users from
' ManagerApplication.Singleton into a list view, one row per user, and keeps each User object on
' its row so the handlers can act on it. From there the page opens dialogs to add, import, edit
' one or many users, delete users and reset a password. After a change it either reloads the whole
' list through ShowUserList or changes rows in place, then calls DoAfterUpdateList to refresh the
' record count and the remove-all controls, and usually calls MainForm.UpdateLocation. Each button
' shares its handler with the tsm item of the same role, and the selection decides which of them
' are enabled.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class UserPage
    Implements ILocalizable

    ''' <summary>
    ''' A list row that keeps the User it was built from, so handlers read the User back from the
    ''' selected row instead of parsing the cell text.
    ''' </summary>
    Private Class UserListViewItem
        Inherits ListViewItem

        Public User As User

        ''' <summary>
        ''' The cells follow the column order user name, display name, default location, group,
        ''' email, matching the colUsername to colEmail headers. DefaultLocation and DefaultGroup
        ''' must not be Nothing, or the constructor throws a NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal item As User)
            MyBase.New(New String() {item.UserName, item.DisplayName, item.DefaultLocation.LocationName, item.DefaultGroup.GroupName, item.Email})
            Me.User = item
        End Sub

    End Class

    ''' <summary>
    ''' Created the first time the list loads and reused by every later reload of the same list
    ''' view.
    ''' </summary>
    Dim _lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Rebuilds every row from ManagerApplication.Singleton.GetUsers and sorts ascending by column
    ''' 0 (user name). The Finally block always runs EndUpdate and EndTimelyOperation, so the wait
    ''' state ends even when loading fails.
    ''' </summary>
    Public Sub ShowUserList()

        Try

            ManagerApplication.Singleton.BeginTimelyOperation(True)
            Dim users As List(Of User) = ManagerApplication.Singleton.GetUsers

            Me.lvwUsers.BeginUpdate()
            ' Clears the sorter before the rows are added, so the list is not re-sorted on each
            ' insert; OrderBy then sorts the filled list once.
            Me.lvwUsers.ListViewItemSorter = Nothing
            Me.lvwUsers.Items.Clear()

            For Each listUser As User In users
                Dim item As UserListViewItem = New UserListViewItem(listUser)
                Me.lvwUsers.Items.Add(item)
            Next listUser

            If _lvwColumnSorter Is Nothing Then
                _lvwColumnSorter = New ListViewColumnSorter(Me.lvwUsers)
            End If

            _lvwColumnSorter.OrderBy(0, SortOrder.Ascending)
            DoAfterUpdateList()
            ManagerApplication.Singleton.MainForm.UpdatePageInfo()

        Finally
            Me.lvwUsers.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try

    End Sub

    ''' <summary>
    ''' btnRemoveAll and tsmRemoveAll depend on the total row count rather than the selection.
    ''' btnEdit is enabled for one or more selected rows, while tsmEdit is enabled only for exactly
    ''' one.
    ''' </summary>
    Private Sub lvwUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwUsers.SelectedIndexChanged
        Me.btnEdit.Enabled = Me.lvwUsers.SelectedItems.Count >= 1
        Me.btnRemove.Enabled = Me.lvwUsers.SelectedItems.Count > 0
        Me.btnRemoveAll.Enabled = Me.lvwUsers.Items.Count > 0
        Me.btnResetPassword.Enabled = Me.lvwUsers.SelectedItems.Count > 0


        Me.tsmEdit.Enabled = Me.lvwUsers.SelectedItems.Count = 1
        Me.tsmRemove.Enabled = Me.lvwUsers.SelectedItems.Count > 0
        Me.tsmRemoveAll.Enabled = Me.lvwUsers.Items.Count > 0
        Me.tsmResetPassword.Enabled = Me.lvwUsers.SelectedItems.Count > 0
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, tsmAdd.Click
        AddEditUser(Nothing)
    End Sub

    ''' <summary>
    ''' The import dialog may add any number of users, so on OK the whole list is reloaded rather
    ''' than patched.
    ''' </summary>
    Private Sub btnAddMany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMany.Click, tsmAddMany.Click
        Dim Addmany As New ImportUserUI
        If Addmany.ShowDialog() = DialogResult.OK Then

            ShowUserList()
        End If
    End Sub

    ''' <summary>
    ''' One selected row opens the single-user dialog, and any other count goes to the multi-edit
    ''' path. The enabled states set in lvwUsers_SelectedIndexChanged turn btnEdit off when nothing
    ''' is selected.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, tsmEdit.Click
        If lvwUsers.SelectedItems.Count = 1 Then
            EditSelected()
        Else
            MultiEditSelectedUsers()
        End If
    End Sub

    ''' <summary>
    ''' A double-click opens the editor only for a single selection; EditSelected does nothing for
    ''' several rows.
    ''' </summary>
    Private Sub lvwUsers_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwUsers.DoubleClick
        EditSelected()
    End Sub

    ''' <summary>
    ''' Gathers the selected users' fields into parallel separator-joined strings. Entry n of each
    ''' string belongs to the same user, so the dialog can line them up again. Two users with IDs 4
    ''' and 9 give an Ids string of 4, the separator, then 9.
    ''' </summary>
    Private Sub MultiEditSelectedUsers()
        Dim _
            strIds, _
            strUserNms, _
            strDisplayNms, _
            strEmails, _
            strPhNos, _
            strCellNos, _
            strComments As String
        strIds = "" : strUserNms = "" : strDisplayNms = "" : strEmails = ""
        strPhNos = "" : strCellNos = "" : strComments = ""
        Dim MUser As New AllowedUserList
        ' Each field becomes one string in selection order, its entries joined with
        ' MultiEditUserUI.EntrySeparator, as names and comments may hold commas.
        For Each lvwUser As UserListViewItem In lvwUsers.SelectedItems
            MUser.Add(lvwUser.User)
            strIds = strIds & lvwUser.User.ID.Number & MultiEditUserUI.EntrySeparator
            strUserNms = strUserNms & lvwUser.User.UserName & MultiEditUserUI.EntrySeparator
            strDisplayNms = strDisplayNms & lvwUser.User.DisplayName & MultiEditUserUI.EntrySeparator
            strEmails = strEmails & lvwUser.User.Email & MultiEditUserUI.EntrySeparator
            strPhNos = strPhNos & lvwUser.User.PhoneNumber & MultiEditUserUI.EntrySeparator
            strCellNos = strCellNos & lvwUser.User.CellPhone & MultiEditUserUI.EntrySeparator
            strComments = strComments & lvwUser.User.Comments & MultiEditUserUI.EntrySeparator
        Next
        ' Strips the trailing separator. At least one row must be selected: with none, LastIndexOf
        ' returns -1 and Remove throws.
        strIds = strIds.Remove(strIds.LastIndexOf(MultiEditUserUI.EntrySeparator))
        strUserNms = strUserNms.Remove(strUserNms.LastIndexOf(MultiEditUserUI.EntrySeparator))
        strDisplayNms = strDisplayNms.Remove(strDisplayNms.LastIndexOf(MultiEditUserUI.EntrySeparator))
        strEmails = strEmails.Remove(strEmails.LastIndexOf(MultiEditUserUI.EntrySeparator))
        strPhNos = strPhNos.Remove(strPhNos.LastIndexOf(MultiEditUserUI.EntrySeparator))
        strCellNos = strCellNos.Remove(strCellNos.LastIndexOf(MultiEditUserUI.EntrySeparator))
        strComments = strComments.Remove(strComments.LastIndexOf(MultiEditUserUI.EntrySeparator))
        MultiEditUsers(strIds, strUserNms, strDisplayNms, strEmails, strPhNos, strCellNos, strComments)
    End Sub
    Private Sub EditSelected()
        If Me.lvwUsers.SelectedItems.Count > 0 Then
            If Me.lvwUsers.SelectedItems.Count = 1 Then
                Dim lvi As UserListViewItem = CType(Me.lvwUsers.SelectedItems(0), UserListViewItem)
                Dim selectedUser As User = lvi.User
                AddEditUser(selectedUser)
            Else
                'Multi selection
            End If
        End If
    End Sub

    ''' <summary>
    ''' Several rows may have changed, so on OK the selection is cleared and the whole list is
    ''' reloaded instead of replacing single rows.
    ''' </summary>
    Private Sub MultiEditUsers(Optional ByVal Ids As String = "", Optional ByVal UserNms As String = "", Optional ByVal DisplayNms As String = "",
                                                        Optional ByVal Emails As String = "", Optional ByVal PhNos As String = "",
                                                        Optional ByVal CellNos As String = "", Optional ByVal Comments As String = "")
        Dim IsNewUser As Boolean = False
        Dim MultiEditUserForm As New MultiEditUserUI(Ids, UserNms, DisplayNms, Emails, PhNos, CellNos, Comments)
        If MultiEditUserForm.ShowDialog() = DialogResult.OK Then
            Me.lvwUsers.SelectedItems.Clear()
            ShowUserList()
            ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)
        End If
    End Sub
    ''' <summary>
    ''' Passing Nothing means add and a User means edit. On OK the edited row is removed through
    ''' SelectedItems(0), so the selection must still be the row that opened the dialog. The User
    ''' returned by the dialog is then added as a new row, selected and scrolled into view.
    ''' </summary>
    Private Sub AddEditUser(ByVal userToEdit As User)
        Dim newUser As Boolean = (userToEdit Is Nothing)

        Dim editForm As New AddEditUserUI(userToEdit)

        If editForm.ShowDialog() = DialogResult.OK Then

            If Not newUser Then
                Me.lvwUsers.SelectedItems(0).Remove()
            End If

            Dim item As UserListViewItem = New UserListViewItem(editForm.User)
            Me.lvwUsers.Items.Add(item)
            Me.lvwUsers.SelectedItems.Clear()
            item.Selected = True
            item.EnsureVisible()
            Me.lvwUsers.Refresh()
            DoAfterUpdateList()

            ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)

        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, deletes the selected users on the server with one call, then removes
    ''' their rows. The prompt shows the count when more than one row is selected, and otherwise the
    ''' display name of the first selected user.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click, tsmRemove.Click
        If Me.lvwUsers.SelectedItems.Count < 0 Then Exit Sub
        Dim strMsg As String = String.Empty
        Dim firstUser As User = CType(Me.lvwUsers.SelectedItems(0), UserListViewItem).User
        'Check How many user will be delete
        If Me.lvwUsers.SelectedItems.Count > 1 Then
            strMsg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.UserFunctionUI_TextDeleteMultiUsersQuestion, Me.lvwUsers.SelectedItems.Count)
        Else
            strMsg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.UserFunctionUI_TextDeleteUserQuestion, firstUser.DisplayName)
        End If
        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo( _
                strMsg, _
                ManagerApplication.Singleton.Resources.Strings.TextConfirmDelete) Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ManagerApplication.Singleton.BeginTimelyOperation(True)

                Dim Ids As String = String.Empty
                For Each itemSelected As ListViewItem In Me.lvwUsers.SelectedItems
                    Dim userSelect As User = CType(itemSelected, UserListViewItem).User
                    ' Builds a comma list such as 4,9, and TrimEnd drops the final comma.
                    Ids = Ids + userSelect.ID.Number.ToString + ","
                Next
                Ids = Ids.TrimEnd(",")
                If Ids <> String.Empty Then
                    Dim deleteBs As New BsUserDetete(Ids)
                    deleteBs.Execute()
                End If
                ' The rows are removed only after Execute returns, so a failed delete leaves the
                ' list unchanged and the error is shown by the Catch below.
                Me.lvwUsers.BeginUpdate()
                'where removed will process
                For i As Int32 = Me.lvwUsers.Items.Count - 1 To 0 Step -1
                    If Me.lvwUsers.Items(i).Selected Then
                        Me.lvwUsers.Items.RemoveAt(i)
                    End If
                Next i
                Me.lvwUsers.EndUpdate()
                DoAfterUpdateList()
                ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.btnRemove.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ManagerApplication.Singleton.EndTimelyOperation()
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes every user after one confirmation. The message macro gets the row count with "
    ''' users", for example "12 users".
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click, tsmRemoveAll.Click
        If Me.lvwUsers.Items.Count < 0 Then Exit Sub
        Dim strMsg As String = ManagerApplication.Singleton.Resources.Strings.UserPage_msgAreYouSureYouWantToDelete
        strMsg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(strMsg, Me.lvwUsers.Items.Count & " users")

        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(strMsg, _
            ManagerApplication.Singleton.Resources.Strings.TextConfirmDelete) Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ManagerApplication.Singleton.BeginTimelyOperation(True)

                ' The list is cleared locally after Execute instead of being reloaded from the
                ' server.
                Dim deleteBs As New BsUserDetete(String.Empty)
                deleteBs.Execute()

                Me.lvwUsers.BeginUpdate()
                Me.lvwUsers.Items.Clear()
                Me.lvwUsers.EndUpdate()

                DoAfterUpdateList()

                ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.btnRemoveAll.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ManagerApplication.Singleton.EndTimelyOperation()
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called after any change to the row count, because the selection event that also sets the
    ''' remove-all controls may not fire then. The label reads the record-count text, " : ", then
    ''' the count, for example "&lt;text&gt; : 12".
    ''' </summary>
    Private Sub DoAfterUpdateList()
        Me.btnRemoveAll.Enabled = lvwUsers.Items.Count > 0
        Me.tsmRemoveAll.Enabled = lvwUsers.Items.Count > 0
        Me.lblRecordCount.Text = String.Format("{0} : {1}", ManagerApplication.Singleton.Resources.Strings.CommonApplication_RecordCountText, Me.lvwUsers.Items.Count)
    End Sub

    ''' <summary>
    ''' Acts only on the first selected user, even when several are selected. The new password is
    ''' set on that User and saved through BsUserSave, and then a confirmation message is shown.
    ''' </summary>
    Private Sub btnResetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetPassword.Click, tsmResetPassword.Click
        If Me.lvwUsers.SelectedItems.Count > 0 Then
            Dim selectedUser As User = CType(Me.lvwUsers.SelectedItems(0), UserListViewItem).User

            Dim strMsg As String = ManagerApplication.Singleton.Resources.Strings.UserPage_msgResetpassword
            strMsg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(strMsg, selectedUser.DisplayName)
            If ManagerApplication.Singleton.Resources.ShowQuestionYesNo( _
                    strMsg, _
                    ManagerApplication.Singleton.Resources.Strings.UserPage_ResetPassword) Then
                selectedUser.Password = "Abcd123"
                Dim userSaveBs As New BsUserSave(selectedUser, True)
                userSaveBs.Execute()

                ManagerApplication.Singleton.Resources.ShowMessage( _
                        ManagerApplication.Singleton.Resources.Strings.UserPage_msgSelectedUsersPasswordHasBeenReset, _
                        ManagerApplication.Singleton.Resources.Strings.UserPage_ResetPassword)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the width minus 175 evenly over the five columns; a width of 1175 gives 200 each.
    ''' CInt rounds any fraction to the nearest whole number.
    ''' </summary>
    Private Sub UserPage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.colUsername.Width = CInt((Me.Width - 175) / 5)
        Me.colDisplayName.Width = CInt((Me.Width - 175) / 5)
        Me.colStandardLocation.Width = CInt((Me.Width - 175) / 5)
        Me.colUserGroup.Width = CInt((Me.Width - 175) / 5)
        Me.colEmail.Width = CInt((Me.Width - 175) / 5)
    End Sub

    ''' <summary>
    ''' Sets each button and the tsm item with the same role from the same string entry.
    ''' </summary>
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        Dim stringTable As Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.lblAvailable.Text = stringTable.UserFunctionUI_lblAvailable


        Me.colUsername.Text = stringTable.UserFunctionUI_ColUserName
        Me.colDisplayName.Text = stringTable.UserFunctionUI_ColDisplayName
        ' Reuses the default-location field label without its colons as the column header.
        Me.colStandardLocation.Text = stringTable.AddEditUserUI_lblUserDefaultLocation.Replace(":", "")
        Me.colUserGroup.Text = stringTable.UserFunctionUI_colUserGroup
        Me.colEmail.Text = stringTable.HostListUI_colEmail
        Me.btnAdd.Text = stringTable.UserFunctionUI_btnAdd
        Me.btnAddMany.Text = stringTable.UserFunctionUI_btnAddMultiUsers
        Me.btnEdit.Text = stringTable.UserFunctionUI_btnEdit
        Me.btnRemove.Text = stringTable.UserFunctionUI_btnRemove
        Me.btnRemoveAll.Text = stringTable.UserFunctionUI_btnRemoveAll
        Me.btnResetPassword.Text = stringTable.UserFunctionUI_btnResetPass

        Me.tsmAdd.Text = stringTable.UserFunctionUI_btnAdd
        Me.tsmAddMany.Text = stringTable.UserFunctionUI_btnAddMultiUsers
        Me.tsmEdit.Text = stringTable.UserFunctionUI_btnEdit
        Me.tsmRemove.Text = stringTable.UserFunctionUI_btnRemove
        Me.tsmRemoveAll.Text = stringTable.UserFunctionUI_btnRemoveAll
        Me.tsmResetPassword.Text = stringTable.UserFunctionUI_btnResetPass

        stringTable = Nothing

    End Sub

    ''' <summary>
    ''' Only shows the log dialog; nothing on the page is refreshed afterwards.
    ''' </summary>
    Private Sub btnUserLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewUserLog.Click, tsmViewUserLog.Click
        Dim viewLog As New ViewUserLogUI
        viewLog.ShowDialog()
    End Sub


End Class
