' Shows every group known to the application in a sortable list view and lets the user add, edit
' and delete groups. ShowGroupList rebuilds the whole list from ManagerApplication.GetGroups,
' sorts it by name, then refreshes the record count and the main form's page info. AddEditGroup
' opens a dialog and, on OK, reloads the list and asks the main form to update locations. Deletion
' joins the selected group IDs into one comma-separated string for a single BsGroupDelete call,
' then removes the same rows from the view instead of reloading. Selection changes enable edit
' only for exactly one row and remove for one or more.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.Windows.Forms
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common

Public Class GroupPage
    Implements ILocalizable

#Region " Inner Class "

    ''' <summary>
    ''' Row type that keeps its Group, so EditSelected and btnRemove_Click can cast selected items
    ''' back to the groups they show.
    ''' </summary>
    Private Class GroupListViewItem
        Inherits ListViewItem

        Public GroupItem As Group

        Sub New(ByVal item As Group)
            MyBase.New(New String() { _
                item.GroupName})

            GroupItem = item
        End Sub
    End Class

#End Region

#Region " Member Variables "

    ''' <summary>
    ''' Created on the first ShowGroupList and reused afterwards, always bound to lvwGroups.
    ''' </summary>
    Private _lvwColumnSorter As ListViewColumnSorter

#End Region

    Public Sub ShowGroupList()
        Try
            ' Paired with EndTimelyOperation in the Finally block, so the operation ends even if
            ' loading throws.
            SolveZo.Manager.App.ManagerApplication.Singleton.BeginTimelyOperation(False)

            Me.lvwGroups.BeginUpdate()

            ' Detaching the sorter means adding rows does not trigger sorting; the list is ordered
            ' once by OrderBy below.
            Me.lvwGroups.ListViewItemSorter = Nothing

            Me.lvwGroups.Items.Clear()

            'find all groups -----------
            Dim allGroups As List(Of Group) = ManagerApplication.Singleton.GetGroups()

            For Each allGroup As Group In allGroups

                Dim li As New GroupListViewItem(allGroup)
                Me.lvwGroups.Items.Add(li)
            Next

            If _lvwColumnSorter Is Nothing Then
                _lvwColumnSorter = New ListViewColumnSorter(lvwGroups)
            End If

            ' Column 0 is the group name, the only column each row fills.
            _lvwColumnSorter.OrderBy(0, SortOrder.Ascending)

            'execute UI update after update any list -----------
            DoAfterUpdateList()
            ManagerApplication.Singleton.MainForm.UpdatePageInfo()

        Finally
            Me.lvwGroups.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub


    Private Sub lvwGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwGroups.SelectedIndexChanged
        ' Edit needs exactly one selected row, while remove works on any nonzero selection.
        Me.btnEdit.Enabled = (lvwGroups.SelectedItems.Count = 1)
        Me.btnRemove.Enabled = (lvwGroups.SelectedItems.Count > 0)
        Me.tsmEdit.Enabled = (lvwGroups.SelectedItems.Count = 1)
        Me.tsmRemove.Enabled = (lvwGroups.SelectedItems.Count > 0)
    End Sub


    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click, tsmAdd.Click
        AddEditGroup(Nothing)
    End Sub


    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click, tsmEdit.Click
        EditSelected()
    End Sub


    Private Sub lvwGroups_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwGroups.DoubleClick
        EditSelected()
    End Sub


    Private Sub EditSelected()
        If lvwGroups.SelectedItems.Count > 0 Then
            ' With several rows selected, only the first selected one is edited.
            Dim GroupItem As Group = CType(lvwGroups.SelectedItems(0), GroupListViewItem).GroupItem
            AddEditGroup(GroupItem)
        End If
    End Sub


    Private Sub AddEditGroup(ByVal group As Group)
        Dim isAdd As Boolean = (group Is Nothing)

        ' Add passes Nothing here; the Using block disposes the dialog once it closes.
        Using addDlg As New AddEditGroupUI(group)
            Dim result As DialogResult = addDlg.ShowDialog()
            ' Any result other than OK leaves the list as it is.
            If result = Windows.Forms.DialogResult.OK Then
                ShowGroupList()
                ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)
            End If
        End Using
    End Sub


    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click, tsmRemove.Click
        If lvwGroups.SelectedItems.Count < 0 Then
            Exit Sub
        End If

        Dim mesg As String = String.Empty
        Dim GroupItem As Group = CType(lvwGroups.SelectedItems(0), GroupListViewItem).GroupItem

        ' The question shows the count for several rows, or the group name for a single row.
        If lvwGroups.SelectedItems.Count > 1 Then
            mesg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.UserFunctionUI_TextDeleteMultiGroupsQuestion, lvwGroups.SelectedItems.Count)
        Else
            mesg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.UserFunctionUI_TextDeleteGroupQuestion, GroupItem.GroupName)
        End If

        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(mesg, ManagerApplication.Singleton.Resources.Strings.TextConfirmDelete) Then
            Dim groupIDsStr As String = String.Empty
            For Each i As ListViewItem In lvwGroups.SelectedItems()
                Dim g As Group = CType(i, GroupListViewItem).GroupItem
                ' Example: selected IDs 3 and 7 build "3,7,", which TrimEnd turns into "3,7".
                groupIDsStr &= g.ID.Number.ToString() + ","
            Next

            groupIDsStr = groupIDsStr.TrimEnd(","c)

            ' The delete service is called only when at least one ID was collected.
            If groupIDsStr <> String.Empty Then
                Dim multiDelService As New BsGroupDelete(groupIDsStr)
                multiDelService.Execute()
            End If

            lvwGroups.BeginUpdate()

            'remove items from ListView UI -----------
            Dim index As Integer
            ' Walking backwards keeps the indexes of rows not yet visited valid while RemoveAt
            ' shifts later rows down.
            For index = lvwGroups.Items.Count - 1 To 0 Step -1
                If lvwGroups.Items(index).Selected Then
                    lvwGroups.Items.RemoveAt(index)
                End If
            Next
            lvwGroups.EndUpdate()

            'finally, execute UI update after UI is changed by remove -----------
            DoAfterUpdateList()
            ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)
        End If
    End Sub


    Private Sub DoAfterUpdateList()
        ' update the group summary
        Me.lblRecordCount.Text = String.Format("{0} : {1}", ManagerApplication.Singleton.Resources.Strings.CommonApplication_RecordCountText, lvwGroups.Items.Count)
    End Sub


    Private Sub GroupPage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The name column fills the control width less 170 pixels; for example, a width of 600
        ' gives a column of 430.
        Me.colGroupName.Width = Me.Width - 170
    End Sub


    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        Dim stringTable As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.lblSystemGroupsAvailable.Text = stringTable.UserFunctionUI_lblSystemGroupsAvailable
        Me.colGroupName.Text = stringTable.AddEditUserGroupUI_lblGroupName

        Me.btnAdd.Text = stringTable.UserFunctionUI_btnAdd
        Me.btnEdit.Text = stringTable.UserFunctionUI_btnEdit
        Me.btnRemove.Text = stringTable.UserFunctionUI_btnRemove

        Me.tsmAdd.Text = stringTable.UserFunctionUI_btnAdd
        Me.tsmEdit.Text = stringTable.UserFunctionUI_btnEdit
        Me.tsmRemove.Text = stringTable.UserFunctionUI_btnRemove

        stringTable = Nothing
    End Sub


End Class
