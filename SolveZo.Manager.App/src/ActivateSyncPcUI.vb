' Dialog that lists sync PC names handed in by the caller and lets the user delete selected ones
' before closing with OK or Cancel. The constructor stores the caller's list reference and fills
' the list view, and Load then applies localized text. Each delete runs a data-context service for
' the item, then removes it from the view and from the caller's list. It also sets _IsDirty for
' the caller to read.
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class ActivateSyncPcUI
    ''' <summary>
    ''' List row that keeps the PC name beside its single display column, so deletion can remove the
    ''' matching string from _SyncPcList.
    ''' </summary>
    Private Class SyncPcListViewItem
        Inherits ListViewItem

        Public SyncPcName As String

        Public Sub New(ByVal SyncPcName As String)
            MyBase.New(New String() {SyncPcName})
            Me.SyncPcName = SyncPcName
        End Sub
    End Class


    Private _SyncPcList As List(Of String)

    ''' <summary>
    ''' Set True once a delete runs and never reset here; public so the caller can read it after the
    ''' dialog closes.
    ''' </summary>
    Public _IsDirty As Boolean = False

    Public Sub New(ByVal ActivateSyncPclist As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _SyncPcList = ActivateSyncPclist
        ' Must follow InitializeComponent, since it fills lvwSyncPc.
        ShowActivateSyncPclist()

    End Sub
    Private Sub ShowActivateSyncPclist()

        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            lvwSyncPc.BeginUpdate()
            ' Dropping the sorter before adding keeps rows in the same order as _SyncPcList.
            lvwSyncPc.ListViewItemSorter = Nothing
            lvwSyncPc.Items.Clear()

            For Each SyncPcName As String In _SyncPcList
                Dim Item As New SyncPcListViewItem(SyncPcName)
                lvwSyncPc.Items.Add(Item)
            Next

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Catch ex As Exception
        Finally
            ' Finally pairs EndUpdate and EndTimelyOperation with their begin calls even when
            ' filling throws; the empty Catch drops the exception.
            lvwSyncPc.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub
    Private Sub ActivateSyncPcUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Localize()
    End Sub
    Public Sub Localize()
        Dim StringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = ManagerApplication.Singleton.ApplicationBrandName
        lblInfoText.Text = StringTable.ActivateSyncPcUI_lblInfoText
        colSyncPc.Text = StringTable.ActivateSyncPcUI_lvwcolSyncPc
        btnOK.Text = StringTable.ButtonOK
        btnCancel.Text = StringTable.ButtonCancel
        StringTable = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The caller reads DialogResult to tell OK from Cancel.
        Me.DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        If lvwSyncPc.SelectedItems IsNot Nothing Then
            _IsDirty = True
            For Each list In lvwSyncPc.SelectedItems
                Dim pc As SyncPcListViewItem = DirectCast(list, SyncPcListViewItem)
                Dim SyncPcName = pc.Text
                Dim s As New ServiceSession
                Dim bs As New BsLocalSettingDeletePcName(pc.Text)
                s.ExecuteDataContextService(bs)
                lvwSyncPc.Items.Remove(pc)
                ' The list is the caller's own instance, so this removal is visible to the caller
                ' too.
                _SyncPcList.Remove(pc.SyncPcName)
            Next
            tsbDelete.Enabled = True
        End If
    End Sub
End Class
