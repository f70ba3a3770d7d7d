' Provides a dialog for keeping a list of sub-location names, each tied to a location. The
' constructor takes the caller's setting list and location list, fills the combo box with the
' locations plus a leading "none" entry, and shows each setting as a list row. Add, Edit and
' Delete change that list in place and rebuild the rows, setting _isChangeLocation when they run.
' Edit loads a row into the inputs and locks the combo box and the list, so the next Add replaces
' that row. OK and Cancel only set DialogResult and close.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessServices

Public Class EditLoggedInLocationUI

    Private _loggedInLocationList As New List(Of ChangeLocationSetting)
    Private _locationList As New List(Of Location)

    Public LoggedInLocation As New ChangeLocationSetting
    Public _isChangeLocation As Boolean = False

    Sub New(ByVal loggedInLocationlist As List(Of ChangeLocationSetting), ByVal locationList As List(Of Location))

        InitializeComponent()

        ' The list is kept by reference, so every Add, Edit or Delete below changes the caller's
        ' own list as well.
        _loggedInLocationList = loggedInLocationlist
        _locationList = locationList

        ' Both loaders read the fields assigned above, so those fields must be set before either
        ' loader runs.
        LoadLocation()
        ShowLoggedInLocationList()

    End Sub

    Private Sub LoadLocation()

        cmbLocation.Items.Clear()
        For Each location As Location In _locationList
            cmbLocation.Items.Add(location)
        Next
        ' The "none" entry has ID number 0 and goes in at index 0, ahead of the real locations.
        ' btnAdd_Click refuses ID 0, and resetting SelectedIndex to 0 after an add selects this
        ' entry.
        Dim noneLocation As New Location
        noneLocation.LocationName = ManagerApplication.Singleton.Resources.Strings.ImportTextFileSettingUI_FieldNONE
        noneLocation.ID.Number = 0
        cmbLocation.Items.Insert(0, noneLocation)

    End Sub

    Private Sub cmbLocation_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbLocation.Format
        ' Location items are shown by LocationName instead of by ToString. Other item types fall
        ' back to ToString.
        If e.DesiredType Is GetType(System.String) Then
            If TypeOf (e.ListItem) Is Location Then
                Dim loc As Location = CType(e.ListItem, Location)
                e.Value = loc.LocationName
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

    Private Sub ShowLoggedInLocationList()
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)
            lvwLoggedInLocation.BeginUpdate()
            ' Removing any custom comparer means no comparer reorders the rows while they are
            ' rebuilt.
            lvwLoggedInLocation.ListViewItemSorter = Nothing
            lvwLoggedInLocation.Items.Clear()
            For Each item As ChangeLocationSetting In _loggedInLocationList
                Dim firstLocationName As String = String.Empty
                ' The location name is looked up by ID number. For example, a setting with
                ' LocationId 7 and no location numbered 7 gets an empty first column.
                Dim firstLocation As Location = _locationList.Where(Function(d) d.ID.Number = item.LocationId).FirstOrDefault
                If Not firstLocation Is Nothing Then
                    firstLocationName = firstLocation.LocationName
                End If
                Dim lvwItem As New LoggedInLocationListViewItem(item, firstLocationName)
                lvwLoggedInLocation.Items.Add(lvwItem)
            Next
            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            lvwLoggedInLocation.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Each row keeps its setting in Host so that Edit and Delete can find the matching list entry
    ''' and remove that same object.
    ''' </summary>
    Private Class LoggedInLocationListViewItem
        Inherits Windows.Forms.ListViewItem
        Public Host As ChangeLocationSetting
        Public Sub New(ByVal item As ChangeLocationSetting, ByVal locationName As String)
            ' The first column starts with three spaces, and the second column holds the
            ' sub-location name.
            MyBase.New(New String() {"   " + locationName, item.SubLocationName})
            Me.Host = item
        End Sub
    End Class

    Private Sub EditLoggedInLocationUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Localize()
    End Sub

    ''' <summary>
    ''' This also fires when code sets the selection, for example after an add or while
    ''' tsbEdit_Click loads a row.
    ''' </summary>
    Private Sub SyncControlAdd() Handles cmbLocation.SelectedIndexChanged
        tsbAdd.Enabled = True
        tsbEdit.Enabled = False
        tsbDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' This fires on any click on the list, even one that selects no row. Edit and Delete then loop
    ''' over an empty selection.
    ''' </summary>
    Private Sub SyncControlEditDelete() Handles lvwLoggedInLocation.Click
        tsbAdd.Enabled = True
        tsbEdit.Enabled = True
        tsbDelete.Enabled = True
    End Sub

    Public Sub Localize()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = ManagerApplication.Singleton.ApplicationBrandName
        lblInfoText.Text = strings.EditLoggedInLocationUI_lblInfoText
        lblLocation.Text = strings.EditLoggedInLocationUI_lblLocation
        lblLoggedInLocation.Text = strings.EditLoggedInLocationUI_lblLoggedInLocation
        btnOK.Text = strings.ButtonOK
        btnCancel.Text = strings.ButtonCancel
        strings = Nothing
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        Dim selectedLocation As Location = CType(cmbLocation.SelectedItem, Location)
        Dim loggedinLocationSetting As New ChangeLocationSetting
        ' Nothing happens unless a real location is chosen (not the ID 0 entry) and the text box
        ' is not empty.
        If Not selectedLocation Is Nothing AndAlso selectedLocation.ID.Number <> 0 AndAlso txtLoggedInLocation.Text <> String.Empty Then
            loggedinLocationSetting.LocationId = selectedLocation.ID.Number
            loggedinLocationSetting.SubLocationName = txtLoggedInLocation.Text
            _isChangeLocation = True

            ' tsbEdit_Click leaves cmbLocation disabled, so during an edit the selected row with the
            ' same location is removed before the new setting is added, replacing it instead of
            ' duplicating it.
            If Not cmbLocation.Enabled Then
                If Not lvwLoggedInLocation.SelectedItems Is Nothing Then
                    For Each lvwItem As LoggedInLocationListViewItem In lvwLoggedInLocation.SelectedItems
                        If lvwItem.Host.LocationId = loggedinLocationSetting.LocationId Then
                            lvwLoggedInLocation.Items.Remove(lvwItem)
                            _loggedInLocationList.Remove(lvwItem.Host)
                        End If
                    Next
                End If
            End If

            ' Once the new setting is appended, the rows are rebuilt and the inputs reset, leaving
            ' the dialog back in add mode.
            _loggedInLocationList.Add(loggedinLocationSetting)
            ShowLoggedInLocationList()
            cmbLocation.Enabled = True
            cmbLocation.SelectedIndex = 0
            txtLoggedInLocation.Text = String.Empty
            ' OK stays enabled only while at least one setting remains.
            btnOK.Enabled = lvwLoggedInLocation.Items.Count > 0
            tsbEdit.Enabled = False
            tsbDelete.Enabled = False
            lvwLoggedInLocation.Enabled = True
        End If
    End Sub

    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        If Not lvwLoggedInLocation.SelectedItems Is Nothing Then
            _isChangeLocation = True
            ' If several rows are selected, the inputs end up showing the last one.
            For Each lvwItem As LoggedInLocationListViewItem In lvwLoggedInLocation.SelectedItems
                txtLoggedInLocation.Text = lvwItem.Host.SubLocationName
                For Each loc As Location In _locationList
                    ' Rows are matched to locations by ID number. If no location matches, the
                    ' combo box keeps its current selection.
                    If loc.ID.Number = lvwItem.Host.LocationId Then
                        cmbLocation.SelectedItem = loc
                    End If
                Next
            Next
            ' Locking the combo box and the list keeps the location and selection fixed, so Add
            ' can find and replace the row being edited.
            cmbLocation.Enabled = False
            tsbEdit.Enabled = False
            tsbDelete.Enabled = False
            lvwLoggedInLocation.Enabled = False
            tsbAdd.Enabled = True
        End If
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        If Not lvwLoggedInLocation.SelectedItems Is Nothing Then
            _isChangeLocation = True
            ' Every selected row is removed, together with the setting held in its Host.
            For Each lvwItem As LoggedInLocationListViewItem In lvwLoggedInLocation.SelectedItems
                lvwLoggedInLocation.Items.Remove(lvwItem)
                _loggedInLocationList.Remove(lvwItem.Host)
            Next
            btnOK.Enabled = lvwLoggedInLocation.Items.Count > 0
            tsbEdit.Enabled = False
            tsbDelete.Enabled = False
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Changes made in the dialog are already in the caller's list, and Cancel does not undo
        ' them.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwLoggedInLocation_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLoggedInLocation.DoubleClick
        ' Double-clicking a row does the same as the Edit button.
        tsbEdit_Click(sender, e)
    End Sub

End Class
