' Shows the stored locations in a list view and lets the user add, edit and remove them, keeping
' the list, the database and the application settings in step. ShowLocationList fills the list
' from the application's location list and sorts it by name. The selection handler enables the
' edit and remove commands. The add, edit and remove flows then change the list items directly
' instead of reloading. All flows go through the single application instance for data, settings,
' resources and the main form, and each change ends with DoAfterUpdateList to refresh the record
' count label. Removal checks for logged-in locations, asks for confirmation, deletes in one call,
' moves the current location to a default one if needed, cleans the deleted locations out of the
' user-defined list fields and visitor screen settings, and saves global settings.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class LocationPage : Implements ILocalizable

    ''' <summary>
    ''' List item that carries the Location it shows, so handlers can cast a selected item back to
    ''' its Location without a lookup. Its only column text is the location name.
    ''' </summary>
    Private Class LocationListViewItem : Inherits ListViewItem
        Public Location As Location

        Sub New(ByVal item As Location)
            MyBase.New(New String() {item.LocationName})
            Me.Location = item
        End Sub
    End Class

    ''' <summary>
    ''' Created on the first ShowLocationList call and reused on every later reload.
    ''' </summary>
    Private _lvwColumnSorter As ListViewColumnSorter

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch. It is used for the first load and for any full refresh.
    ''' </summary>
    Public Sub ShowLocationList()
        Try
            ' Paired with EndTimelyOperation in the Finally block, so the operation is ended even
            ' if loading throws.
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            Me.lvwLocations.BeginUpdate()

            ' The sorter is detached before clearing and adding, so the items are not re-sorted on
            ' each Add. OrderBy below applies ascending order on column 0, the name, once at the
            ' end.
            Me.lvwLocations.ListViewItemSorter = Nothing
            Me.lvwLocations.Items.Clear()

            Dim locationList As List(Of Location) = ManagerApplication.Singleton.GetLocations()

            For Each location As Location In locationList
                Dim lvwItem As New LocationListViewItem(location)
                Me.lvwLocations.Items.Add(lvwItem)
            Next

            If _lvwColumnSorter Is Nothing Then
                _lvwColumnSorter = New ListViewColumnSorter(Me.lvwLocations)
            End If
            _lvwColumnSorter.OrderBy(0, SortOrder.Ascending)

            DoAfterUpdateList()

            ' Update Main Form Status Bar.
            ManagerApplication.Singleton.MainForm.UpdatePageInfo()

        Finally
            Me.lvwLocations.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Edit needs exactly one selected item, and remove needs at least one. For example, with three
    ''' items selected and one of them default, remove is first enabled by the count and then
    ''' disabled by the loop below.
    ''' </summary>
    Private Sub lvwLocations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwLocations.SelectedIndexChanged
        Me.btnEdit.Enabled = (Me.lvwLocations.SelectedItems.Count = 1)
        Me.btnRemove.Enabled = (Me.lvwLocations.SelectedItems.Count > 0)

        Me.tsmEdit.Enabled = (Me.lvwLocations.SelectedItems.Count = 1)
        Me.tsmRemove.Enabled = (Me.lvwLocations.SelectedItems.Count > 0)

        If Me.lvwLocations.SelectedItems.Count > 0 Then
            For Each item As ListViewItem In Me.lvwLocations.SelectedItems
                Dim location As Location = CType(item, LocationListViewItem).Location

                ' Any selected item with IsDefault stops removal. This overrides the count-based
                ' setting above.
                If location.IsDefault Then
                    Me.btnRemove.Enabled = False
                    Me.tsmRemove.Enabled = False
                End If
            Next
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAdd.Click, btnAdd.Click
        AddEditLocation(Nothing)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEdit.Click, btnEdit.Click
        EditSelected()
    End Sub

    Private Sub lvwLocations_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwLocations.DoubleClick
        EditSelected()
    End Sub

    ''' <summary>
    ''' When several items are selected, only the first selected one is edited.
    ''' </summary>
    Private Sub EditSelected()
        If Me.lvwLocations.SelectedItems.Count > 0 Then
            Dim location As Location = CType(Me.lvwLocations.SelectedItems(0), LocationListViewItem).Location
            AddEditLocation(location)
        End If
    End Sub

    ''' <summary>
    ''' Nothing means add, and a Location means edit. On OK, an edit removes the old list item and
    ''' adds a new one built from the dialog's LocationEx, so the edited entry moves to the end of
    ''' the list. This relies on the edited item still being SelectedItems(0) when the modal dialog
    ''' closes.
    ''' </summary>
    Private Sub AddEditLocation(ByVal location As Location)
        Dim isNewLocation As Boolean = (location Is Nothing)
        ' Using disposes the dialog once its result has been read.
        Using UI As New AddEditLocationUI(location)
        If UI.ShowDialog() = DialogResult.OK Then

            ' Remove existing item
            If Not isNewLocation Then
                lvwLocations.SelectedItems(0).Remove()
            End If

            ' Add new item or modified item
            Dim lvwItem As New LocationListViewItem(UI.LocationEx)
            Me.lvwLocations.Items.Add(lvwItem)

            ' Select
            Me.lvwLocations.SelectedItems.Clear()
            lvwItem.Selected = True
            lvwItem.EnsureVisible()

            Me.lvwLocations.Refresh() ' Some sub items may be updated e.g. Default

            DoAfterUpdateList()

            ' The main form is told to refresh its location information after every successful add
            ' or edit.
            ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)

        End If
        End Using

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemove.Click, btnRemove.Click
        If Me.lvwLocations.SelectedItems.Count < 0 Then
            Exit Sub
        Else
            Dim dialogMsg As String
            Dim selectedLocation As Location

            For Each item As System.Windows.Forms.ListViewItem In Me.lvwLocations.SelectedItems
                Dim locationItem As Location = CType(item, LocationListViewItem).Location
                ' This check runs before any confirmation. If any selected location's ID matches
                ' an entry in the logged-in location list, a message is shown and Return abandons
                ' the whole removal, so nothing is deleted.
                For Each setting As ChangeLocationSetting In ManagerApplication.Singleton.GlobalSettings.LoggedInLocationList
                    If locationItem.ID.Number = setting.LocationId Then
                        ' Display error message.
                        ManagerApplication.Singleton.Resources.ShowMessage( _
                        ManagerApplication.Singleton.Resources.Strings.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.LocationPage_msgValidateSubLocation), _
                            ManagerApplication.Singleton.Resources.Strings.LocationPage_msgSubLocation)
                        Return
                    End If
                Next
            Next

            dialogMsg = String.Empty
            selectedLocation = CType(Me.lvwLocations.SelectedItems(0), LocationListViewItem).Location

            ' With several items selected, the question gets a count text such as "3 locations" as
            ' its macro argument. With one item, it gets the location name.
            If Me.lvwLocations.SelectedItems.Count > 1 Then
                dialogMsg = Me.lvwLocations.SelectedItems.Count & " locations"
                dialogMsg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.UserFunctionUI_TextDeleteMultiLocationsQuestion, dialogMsg)
            Else
                dialogMsg = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(ManagerApplication.Singleton.Resources.Strings.UserFunctionUI_TextDeleteLocationQuestion, selectedLocation.LocationName)
            End If

            If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(dialogMsg, ManagerApplication.Singleton.Resources.Strings.TextConfirmDelete) Then

                ' These values are collected in one pass over the selection and used by the
                ' delete, the current-location switch and the settings cleanup below.
                Dim strLocationsIdList As String = String.Empty
                Dim deletedLocations As New List(Of Location)
                Dim foundCurrentLocation As Boolean = False
                Dim defaultLocationId As Long = 0

                For Each item As System.Windows.Forms.ListViewItem In Me.lvwLocations.SelectedItems
                    Dim location As Location = CType(item, LocationListViewItem).Location
                    ' Builds a comma-separated ID string. For IDs 12 and 15 it becomes "12,15,",
                    ' and the trim below turns it into "12,15".
                    strLocationsIdList = strLocationsIdList & location.ID.Number.ToString & ","
                    deletedLocations.Add(location)
                    ' Flags whether the location this machine currently uses is among the ones
                    ' being deleted.
                    If location.ID.Number = ManagerApplication.Singleton.LocalSettings.LocationId Then foundCurrentLocation = True
                Next

                strLocationsIdList = strLocationsIdList.TrimEnd(CType(",", Char()))
                If strLocationsIdList <> String.Empty Then
                    ' Delete from Database
                    Dim BsDelete As New BsLocationDelete(strLocationsIdList)
                    BsDelete.Execute()
                End If

                ' Set local setting if delete current location
                If foundCurrentLocation Then
                    ' This scan runs over Items, which still include the deleted entries because
                    ' the list items are only removed further down. If several items are default,
                    ' the last one wins. A result of 0 means none was found, and the local setting
                    ' is then left unchanged.
                    For Each item As System.Windows.Forms.ListViewItem In Me.lvwLocations.Items
                        Dim location As Location = CType(item, LocationListViewItem).Location
                        If location.IsDefault Then defaultLocationId = location.ID.Number ' Change current location id to default location id.
                    Next
                    If defaultLocationId <> 0 Then
                        ManagerApplication.Singleton.LocalSettings.LocationId = defaultLocationId
                        ' The new current location is saved and then installed as the
                        ' application's local settings.
                        Dim bsSave2 As New BsLocalSettingsSave(ManagerApplication.Singleton.LocalSettings)
                        bsSave2.Execute()
                        ManagerApplication.Singleton.SetNewLocalSettings(ManagerApplication.Singleton.LocalSettings)
                    End If
                End If

                Me.lvwLocations.BeginUpdate()
                ' The loop goes backwards so that RemoveAt does not shift the indexes of items not
                ' yet visited.
                For i As Integer = Me.lvwLocations.Items.Count - 1 To 0 Step -1
                    If Me.lvwLocations.Items(i).Selected = True Then
                        Me.lvwLocations.Items.RemoveAt(i)
                    End If
                Next
                Me.lvwLocations.EndUpdate()

                ' Remove Deleted Location From User Defined List
                Dim intCounter As Integer = 0
                ' Matching here is by LocationName, not by ID. Exit For right after RemoveAt stops
                ' the loop from indexing past the shortened list, so at most one entry per value
                ' is removed for each deleted location.
                For Each deletedLocation As Location In deletedLocations
                For Each userDefinedValue As UserDefinedListValue In ManagerApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.List.Values
                    For intCounter = 0 To userDefinedValue.UserDefinedValueAllowedLocationList.Count - 1
                        If userDefinedValue.UserDefinedValueAllowedLocationList(intCounter).LocationName = deletedLocation.LocationName Then
                            userDefinedValue.UserDefinedValueAllowedLocationList.RemoveAt(intCounter)
                            Exit For
                        End If
                    Next
                Next
                Next

                ' Same cleanup as above, for the second user-defined list field.
                For Each deletedLocation As Location In deletedLocations
                For Each userDefinedValue As UserDefinedListValue In ManagerApplication.Singleton.GlobalSettings.UserDefinedFields.ListField2.List.Values
                    For intCounter = 0 To userDefinedValue.UserDefinedValueAllowedLocationList.Count - 1
                        If userDefinedValue.UserDefinedValueAllowedLocationList(intCounter).LocationName = deletedLocation.LocationName Then
                            userDefinedValue.UserDefinedValueAllowedLocationList.RemoveAt(intCounter)
                            Exit For
                        End If
                    Next
                Next
                Next

                ' Same cleanup, for the third user-defined list field.
                For Each deletedLocation As Location In deletedLocations
                For Each userDefinedValue As UserDefinedListValue In ManagerApplication.Singleton.GlobalSettings.UserDefinedFields.ListField3.List.Values
                    For intCounter = 0 To userDefinedValue.UserDefinedValueAllowedLocationList.Count - 1
                        If userDefinedValue.UserDefinedValueAllowedLocationList(intCounter).LocationName = deletedLocation.LocationName Then
                            userDefinedValue.UserDefinedValueAllowedLocationList.RemoveAt(intCounter)
                            Exit For
                        End If
                    Next
                Next
                Next

                ' Visitor screen settings are only touched when web sign-in is active. For each
                ' deleted location, the first settings entry with its ID is removed. The sync row
                ' version is then reset to 0, both in memory and through the asynchronous update.
                If ManagerApplication.Singleton.IsWebSignInActivated Then
                    For Each deletedLocation As Location In deletedLocations
                    Dim locationSettings As LocationVisitorScreenSettings = _
                        (From location In ManagerApplication.Singleton.GlobalSettings.LocationVisitorScreen _
                         Where location.LocationID = deletedLocation.ID.Number).FirstOrDefault()
                    If locationSettings IsNot Nothing Then
                        ManagerApplication.Singleton.GlobalSettings.LocationVisitorScreen.Remove(locationSettings)
                        ManagerApplication.Singleton.GlobalSettings.SyncRowVersion = 0
                        BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)
                    End If
                    Next
                End If

                ' Save global settings.
                Dim BsGlobalSettingsSave As New BsGlobalSettingsSave(ManagerApplication.Singleton.GlobalSettings)
                BsGlobalSettingsSave.Execute()
                ManagerApplication.Singleton.SetNewGlobalSettings(ManagerApplication.Singleton.GlobalSettings)

                DoAfterUpdateList()
                ManagerApplication.Singleton.MainForm.UpdateLocation(True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the item count after a change, so it must be called after items are added or removed.
    ''' </summary>
    Private Sub DoAfterUpdateList()
        lblRecordCount.Text = String.Format("{0} : {1}", _
                                            ManagerApplication.Singleton.Resources.Strings.CommonApplication_RecordCountText, _
                                            lvwLocations.Items.Count)
    End Sub

#Region "User event handlers"

    Private Sub LocationPage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The name column fills the page width minus a fixed 170 pixels. For example, a width of
        ' 600 gives a column width of 430.
        Me.colLocationName.Width = Me.Width - 170
    End Sub
#End Region

    ''' <summary>
    ''' Sets the label, column, button and context-menu texts from the current string table. The
    ''' menu items reuse the button strings.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        Dim LocalString As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.lblSystemLocationAvailable.Text = LocalString.UserFunctionUI_lblSystemLocationAvailable

        Me.colLocationName.Text = LocalString.EditLocationUI_lblLocationName

        Me.btnAdd.Text = LocalString.UserFunctionUI_btnAdd
        Me.btnEdit.Text = LocalString.UserFunctionUI_btnEdit
        Me.btnRemove.Text = LocalString.UserFunctionUI_btnRemove

        Me.tsmAdd.Text = LocalString.UserFunctionUI_btnAdd
        Me.tsmEdit.Text = LocalString.UserFunctionUI_btnEdit
        Me.tsmRemove.Text = LocalString.UserFunctionUI_btnRemove

        LocalString = Nothing
    End Sub

End Class
