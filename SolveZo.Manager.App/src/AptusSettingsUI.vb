' Lets the user assign doors of a passage system to each location. All edits go to a cloned
' PassageSystemSettings. On load, Localize sets the captions and LoadLocation reconciles the
' per-location settings with the application's current locations. Only then are the combo box and
' list boxes filled. Doors move between the shared available list and the selected location's
' connected list through AddItem and RemoveItem, which change the settings data first and then
' rebuild both list boxes from it. The combo box and list boxes hold the setting and door objects
' themselves, and the Format handlers turn them into the names shown.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices.Classes
Imports SolveZo.BusinessServices.Interfaces
Public Class AptusSettingsUI
    Implements ILocalizable

    Private CmbText As String = String.Empty
    Private _locationList As New List(Of Location)
    Private _globalSettings As SolveZoGlobalSettings

    ''' <summary>
    ''' Replaced in the constructor by a clone of the global passage-system settings; every edit
    ''' made in this form goes to this object.
    ''' </summary>
    Public PassageSystemSetting As New PassageSystemSettings

    ''' <summary>
    ''' Edits go to the object returned by Clone, and globalSettings itself is never written to by
    ''' this form. ComboText is kept for Localize, which uses it as the header text.
    ''' </summary>
    Public Sub New(ByVal globalSettings As SolveZoGlobalSettings, ByVal ComboText As String)
        InitializeComponent()
        PassageSystemSetting = globalSettings.PassageSystemSetting.Clone
        CmbText = ComboText
    End Sub

    ''' <summary>
    ''' Localize all the text in this form.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            btnOK.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel
            btnDelete.Text = .BadgePrintSettingUI_btnDelete
            lblLocation.Text = .LocalSettingsUI_lblLocation
            Text = .GeneralGlobalSettingsUI_AptusSettingUIText

            ' CmbText is shown as-is in the header and is also appended after the localized info
            ' text.
            hdrTopLocation.InfoHeaderText = CmbText
            hdrTopLocation.InfoText = .GeneralGlobalSettingsUI_AptusSettingUI_hdrTopLocationInfoText & CmbText

            lblNotConnectedDoor.Text = .GeneralGlobalSettingsUI_AptusSettingUI_lblNotConnectedDoor
            lblConnectedDoor.Text = .GeneralGlobalSettingsUI_AptusSettingUI_lblConnectedDoor
            lblManuallyAddDoor.Text = .GeneralGlobalSettingsUI_AptusSettingUI_lblManuallyAddDoor
        End With
    End Sub

#Region " Show Object "

    ''' <summary>
    ''' Display object of this form.
    ''' </summary>
    Private Sub ShowObject()
        ' Relies on LoadLocation having already filled cbLocation, which is why InitDialog calls
        ' it before ShowObject.
        FillAvailableDoor()
        ' Going from -1 to 0 changes the index, so SelectedIndexChanged fires and fills the
        ' connected doors and button states. With no locations the index stays -1 and neither of
        ' those runs from here.
        cbLocation.SelectedIndex = -1
        If cbLocation.Items.Count > 0 Then
            cbLocation.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Fill the available door to the list box.
    ''' </summary>
    Private Sub FillAvailableDoor()
        ' Rebuilt from the data on every call, so the list box mirrors AvailableDoorList after
        ' each edit.
        lstAvailableDoor.Items.Clear()
        For Each itm As Door In PassageSystemSetting.AvailableDoorList
            lstAvailableDoor.Items.Add(itm)
        Next
    End Sub

    ''' <summary>
    ''' Fill the connected door to this location.
    ''' </summary>
    Private Sub FillConnectedDoor()
        lstConnectedDoor.Items.Clear()
        If cbLocation.SelectedItem IsNot Nothing Then
            ' The combo items are the PassageSystemLocationSettings objects themselves, so the
            ' selected item gives direct access to that location's connected doors.
            Dim psSetting As PassageSystemLocationSettings = cbLocation.SelectedItem
            If psSetting IsNot Nothing Then
                For Each itm As Door In psSetting.ConnectedDoorList
                    lstConnectedDoor.Items.Add(itm)
                Next
            End If
        End If
    End Sub

    Private Sub InitDialog()
        LoadLocation()
        ShowObject()
    End Sub

    ''' <summary>
    ''' Reconciles the settings with the application's current locations, matched by ID.Number. Each
    ''' location without a setting gets a new one, existing settings take the current location name,
    ''' and settings for vanished locations are dropped once their doors are back in the available
    ''' list. Example: with locations 1 and 2 and settings for 2 and 3, a setting for 1 is appended
    ''' and 2 is renamed. The combo then shows 2 followed by 1, and setting 3 is removed.
    ''' </summary>
    Private Sub LoadLocation()
        cbLocation.Items.Clear()
        _locationList = ManagerApplication.Singleton.GetLocations()
        'Add new location
        For Each l As Location In _locationList
            Dim IsExistLocation = PassageSystemSetting.PassageSystemLocationSettings.Any(Function(a) a.Location.ID.Number = l.ID.Number)
            If Not IsExistLocation Then
                Dim pLocationSetting As New PassageSystemLocationSettings
                pLocationSetting.Location = l
                'GET Connected Door
                Dim pLocationSettingData = PassageSystemSetting.PassageSystemLocationSettings.Where(Function(a) a.Location.ID.Number = l.ID.Number).FirstOrDefault
                If pLocationSettingData IsNot Nothing Then
                    pLocationSetting.ConnectedDoorList = pLocationSettingData.ConnectedDoorList
                Else
                    pLocationSetting.ConnectedDoorList = New Door.List
                End If
                PassageSystemSetting.PassageSystemLocationSettings.Add(pLocationSetting)
            Else
                'Update Existing Location
                Dim pLocationSetting As New PassageSystemLocationSettings
                ' Find returns the stored setting itself, so renaming its Location updates it in
                ' place and the combo shows the current name.
                pLocationSetting = PassageSystemSetting.PassageSystemLocationSettings.Find(Function(a) a.Location.ID.Number = l.ID.Number)
                pLocationSetting.Location.LocationName = l.LocationName
            End If
        Next

        'Remove If location setting not contain in location in system
        Dim RemoveLocationSettingList As New List(Of PassageSystemLocationSettings)
        ' The combo is filled in the order of the settings list, so newly appended locations
        ' appear after the ones already saved.
        For Each pLocationSetting As PassageSystemLocationSettings In PassageSystemSetting.PassageSystemLocationSettings
            Dim IsExistLocation = _locationList.Any(Function(a) a.ID.Number = pLocationSetting.Location.ID.Number)
            If IsExistLocation Then
                'OK Make the setup
                cbLocation.Items.Add(pLocationSetting)
            Else
                ' Removals are collected here and applied after the loop, because removing from a
                ' List while a For Each walks it throws.
                RemoveLocationSettingList.Add(pLocationSetting)
                'remove the connected door from this location setting to available door
                For Each Door As Door In pLocationSetting.ConnectedDoorList
                    ' Doors are matched by DoorName, so a door whose name is already available is
                    ' not added a second time.
                    Dim CheckDoorIsExist = PassageSystemSetting.AvailableDoorList.Any(Function(a) a.DoorName = Door.DoorName)
                    If CheckDoorIsExist = False Then
                        'Add to available door
                        PassageSystemSetting.AvailableDoorList.Add(Door)
                    End If
                Next
            End If
        Next

        '-------------------------
        'REMOVE LOCATION SETTING
        '-------------------------
        For Each di In RemoveLocationSettingList
            PassageSystemSetting.PassageSystemLocationSettings.Remove(di)
        Next
    End Sub

    ''' <summary>
    ''' Handles both Add and AddAll
    ''' </summary>
    Private Sub AddItem(ByVal lstSource As ListBox, ByVal lstDestination As ListBox, Optional ByVal MoveAll As Boolean = False)
        ' Both guards leave the data unchanged when no location is selected.
        If cbLocation.SelectedItem Is Nothing Then
            Return
        End If
        Dim PsLocationSettings As PassageSystemLocationSettings = cbLocation.SelectedItem
        If PsLocationSettings Is Nothing Then
            Return
        End If
        ' Selecting every available item lets the rest of the method treat Add All like an Add of
        ' the current selection.
        If MoveAll = True Then
            For i As Integer = 0 To lstAvailableDoor.Items.Count - 1
                lstAvailableDoor.SetSelected(i, True)
            Next
        End If

        ' move item(s) from source to destination
        Dim items As ArrayList = New ArrayList(lstSource.SelectedItems)
        ' The selection is copied into an ArrayList, so the loop works on a fixed snapshot.
        If items IsNot Nothing Then
            For Each item As Door In items
                Dim IsAlreadyExits As Boolean = False
                ' Example: if "Gate A" is available and the location already has a "Gate A", the
                ' door leaves the available list but is not added again, so the location lists it
                ' once.
                For Each i As Door In PsLocationSettings.ConnectedDoorList
                    If item.DoorName = i.DoorName Then
                        IsAlreadyExits = True
                    End If
                Next

                PassageSystemSetting.AvailableDoorList.Remove(item)
                If (Not IsAlreadyExits) Then
                    PsLocationSettings.ConnectedDoorList.Add(item)
                End If
            Next
        End If

        ' Rebuilding both lists from the data shows the moved doors; clearing the items also drops
        ' the old selection.
        FillAvailableDoor()
        FillConnectedDoor()


    End Sub

    ''' <summary>
    ''' Handles both Remove and RemoveAll
    ''' </summary>
    Private Sub RemoveItem(ByVal lstSource As ListBox, ByVal lstDestination As ListBox, Optional ByVal MoveAll As Boolean = False)
        If cbLocation.SelectedItem Is Nothing Then
            Return
        End If
        Dim PsLocationSettings As PassageSystemLocationSettings = cbLocation.SelectedItem
        If PsLocationSettings Is Nothing Then
            Return
        End If
        ' Mirrors AddItem: selecting every connected door makes Remove All act on the whole list.
        If MoveAll = True Then
            For i As Integer = 0 To lstConnectedDoor.Items.Count - 1
                lstConnectedDoor.SetSelected(i, True)
            Next
        End If

        ' move item(s) from source to destination
        Dim items As ArrayList = New ArrayList(lstSource.SelectedItems)
        If items IsNot Nothing Then
            For Each item As Door In items
                Dim IsAlreadyExits As Boolean = False
                ' Here the duplicate check runs against the items currently shown in the
                ' destination list box (the available doors as last filled). A door with the same
                ' name there means the removed door is dropped rather than listed twice.
                For Each i As Door In lstDestination.Items
                    If item.DoorName = i.DoorName Then
                        IsAlreadyExits = True
                    End If
                Next

                PsLocationSettings.ConnectedDoorList.Remove(item)
                If (Not IsAlreadyExits) Then
                    PassageSystemSetting.AvailableDoorList.Add(item)
                End If
            Next
        End If

        FillAvailableDoor()
        FillConnectedDoor()
    End Sub

    ''' <summary>
    ''' Enable the move buttons when a location is selected.
    ''' </summary>
    Private Sub SycControls()
        ' Enables all four move buttons based only on whether a location is selected. The list
        ' SelectedIndexChanged handlers later narrow the buttons to whether anything is selected
        ' in their lists.
        Dim IsItemSelected As Boolean = cbLocation.SelectedItem IsNot Nothing
        btnAddAll.Enabled = IsItemSelected
        btnAdd.Enabled = IsItemSelected
        btnRemove.Enabled = IsItemSelected
        btnRemoveAll.Enabled = IsItemSelected
    End Sub
#End Region

    Private Sub AptusSettibgUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are set first; the locations are then reconciled and the lists filled.
        Localize()
        InitDialog()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult makes ShowDialog return OK; the edited values stay in
        ' PassageSystemSetting.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The changes stay only in the cloned settings; globalSettings is untouched either way.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddAll.Click
        AddItem(lstAvailableDoor, lstConnectedDoor, True)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        AddItem(lstAvailableDoor, lstConnectedDoor)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        RemoveItem(lstConnectedDoor, lstAvailableDoor)
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveAll.Click
        RemoveItem(lstConnectedDoor, lstAvailableDoor, True)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' Remove all selected items that are ALREADY NOT USED by location from source
        Dim items As ArrayList = New ArrayList(lstAvailableDoor.SelectedItems)
        If items IsNot Nothing Then
            For Each item As Door In items
                PassageSystemSetting.AvailableDoorList.Remove(item)
            Next
        End If
        FillAvailableDoor()
    End Sub

    Private Sub btnAddDoor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddDoor.Click
        ' The trimmed text is used only for the emptiness test. "   " is ignored, while " Gate "
        ' is stored with its spaces.
        If Not (String.IsNullOrEmpty(txtDoor.Text.Trim)) Then
            Dim d As Door = New Door
            d.DoorName = txtDoor.Text
            PassageSystemSetting.AvailableDoorList.Add(d)
            FillAvailableDoor()
            txtDoor.Text = String.Empty
            ' Leaves the box empty and focused for the next door name.
            txtDoor.Focus()
        End If
    End Sub

    Private Sub cbLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbLocation.SelectedIndexChanged
        ' Also reached from ShowObject when the first location is selected, which fills the
        ' connected doors and sets the button states.
        FillConnectedDoor()
        SycControls()
    End Sub

    Private Sub cbLocation_Format(ByVal sender As Object, ByVal e As ListControlConvertEventArgs) Handles cbLocation.Format
        ' Only string formatting is handled. Setting objects show their Location.LocationName, and
        ' any other item falls back to ToString.
        If e.DesiredType Is GetType(System.String) Then

            If TypeOf e.ListItem Is PassageSystemLocationSettings Then
                Dim psLS As PassageSystemLocationSettings = e.ListItem
                If psLS IsNot Nothing Then
                    e.Value = psLS.Location.LocationName
                Else
                    e.Value = e.ListItem.ToString()
                End If
            Else
                e.Value = e.ListItem.ToString()
            End If

        End If
    End Sub

    Private Sub lstConnectedDoor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstConnectedDoor.SelectedIndexChanged
        ' Both remove buttons follow the connected-list selection, so Remove All is enabled only
        ' while at least one connected door is selected.
        btnRemoveAll.Enabled = lstConnectedDoor.SelectedItems.Count > 0
        btnRemove.Enabled = lstConnectedDoor.SelectedItems.Count > 0
    End Sub

    Private Sub lstConnectedDoor_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles lstConnectedDoor.Format
        If e.DesiredType Is GetType(System.String) Then
            ' Door items are shown by DoorName; anything else falls back to ToString.
            If TypeOf e.ListItem Is Door Then
                Dim psLS As Door = e.ListItem
                If psLS IsNot Nothing Then
                    e.Value = psLS.DoorName
                Else
                    e.Value = e.ListItem.ToString()
                End If
            Else
                e.Value = e.ListItem.ToString()
            End If

        End If
    End Sub

    Private Sub lstAvailableDoor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAvailableDoor.SelectedIndexChanged
        ' Both add buttons follow the available-list selection, which overrides the location-based
        ' state set by SycControls.
        btnAddAll.Enabled = lstAvailableDoor.SelectedItems.Count > 0
        btnAdd.Enabled = lstAvailableDoor.SelectedItems.Count > 0
    End Sub

    Private Sub lstAvailableDoor_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles lstAvailableDoor.Format
        If e.DesiredType Is GetType(System.String) Then
            ' Same formatting as the connected list: doors show DoorName, and other items show
            ' ToString.
            If TypeOf e.ListItem Is Door Then
                Dim psLS As Door = e.ListItem
                If psLS IsNot Nothing Then
                    e.Value = psLS.DoorName
                Else
                    e.Value = e.ListItem.ToString()
                End If
            Else
                e.Value = e.ListItem.ToString()
            End If

        End If
    End Sub

    Private Sub lstAvailableDoor_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstAvailableDoor.DoubleClick
        ' Runs the Add path on the double-clicked selection. AddItem rebuilds the list when a
        ' location is selected, and clearing afterwards also covers the case where it returned
        ' early.
        btnAdd_Click(sender, e)
        lstAvailableDoor.SelectedItems.Clear()
    End Sub
End Class
