' Binds the HTTP request editor's controls to typed properties so callers can load settings into
' the form and read them back. Scalar properties map straight onto text boxes, combo boxes, check
' boxes and a date picker. List properties wrap business objects in HttpParameterListViewItem rows
' on the way in, and the private Get helpers unwrap them on the way out. Access groups are held as
' the same AccessGroupRightsList instances in three combo boxes, filled by the
' AccessGroupRightsList setter or by LoadRoom, and the visitor and staff selection setters look
' those instances up by Id, so the combos must be filled before those setters are called. Button
' handlers move units between two list boxes and add, edit or delete HTTP parameters through a
' modal EditHttpParameterUI dialog.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Class EditHTTPRequestUI
    Inherits System.Windows.Forms.Form

#Region " Public Properties "

    Public Property HttpCharset() As String
        Get
            Return cmbHTTPCharset.Text
        End Get
        Set(ByVal value As String)
            cmbHTTPCharset.Text = value
        End Set
    End Property

    ''' <summary>
    ''' When nothing is selected the getter returns Nothing, which Visual Basic turns into the
    ''' enum's zero value, so callers cannot tell "no selection" apart from the first enum member.
    ''' </summary>
    Public Property HTTPAuthorizationType() As SMSMailSettings.HTTPAuthorizationTypes
        Get
            If Not (cmbAuthorizationType.SelectedItem Is Nothing) Then
                Return cmbAuthorizationType.SelectedItem
            End If
            Return Nothing
        End Get
        Set(ByVal value As SMSMailSettings.HTTPAuthorizationTypes)
            cmbAuthorizationType.SelectedItem = value
        End Set
    End Property

    Public Property HTTPBasicAuthorizationUserName() As String
        Get
            Return txtBasicAuthorizationUserName.Text
        End Get
        Set(ByVal value As String)
            txtBasicAuthorizationUserName.Text = value
        End Set
    End Property

    Public Property HTTPBasicAuthorizationPassword() As String
        Get
            Return txtBasicAuthorizationPassword.Text
        End Get
        Set(ByVal value As String)
            txtBasicAuthorizationPassword.Text = value
        End Set
    End Property

    ''' <summary>
    ''' As with the authorization type, an empty selection reads back as the enum's zero value.
    ''' </summary>
    Public Property HTTPBodyType() As SMSMailSettings.HTTPBodyTypes
        Get
            If Not (cmbBodyType.SelectedItem Is Nothing) Then
                Return cmbBodyType.SelectedItem
            End If
            Return Nothing
        End Get
        Set(ByVal value As SMSMailSettings.HTTPBodyTypes)
            cmbBodyType.SelectedItem = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the property appends rows without clearing the list view first, so the caller is
    ''' expected to assign it once on a fresh form; reading it builds a new list from the current
    ''' rows through GetHttpParameterList.
    ''' </summary>
    Public Property HttpParameterList() As List(Of HTTPParameter)
        Get
            Return GetHttpParameterList()
        End Get
        Set(ByVal value As List(Of HTTPParameter))
            For Each mHTTPParameter As HTTPParameter In value
                Dim item As New HttpParameterListViewItem(mHTTPParameter)
                lvwHttpParameterList.Items.Add(item)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Room access groups are wrapped in the same HttpParameterListViewItem row type as parameters,
    ''' and GetHttpRoomAccessGroupList reads them back through its HttpRoomAccessGroup member.
    ''' </summary>
    Public Property HttpRoomAccessGroupList() As List(Of HTTPRoomAccessGroupList)
        Get
            Return GetHttpRoomAccessGroupList()
        End Get
        Set(ByVal value As List(Of HTTPRoomAccessGroupList))
            For Each mHTTPRoomAccessGroup As HTTPRoomAccessGroupList In value
                Dim item As New HttpParameterListViewItem(mHTTPRoomAccessGroup)
                lstRoomAccessGroup.Items.Add(item)
            Next
        End Set
    End Property

    ''' <summary>
    ''' The getter reads only the visitor combo, relying on the setter and
    ''' ImportWebApiServiceSendHTTPReguestRoom always loading identical items into all three combos.
    ''' </summary>
    Public Property AccessGroupRightsList() As List(Of AccessGroupRightsList)
        Get
            Return GetAccessGroupRightsList()
        End Get
        Set(ByVal value As List(Of AccessGroupRightsList))
            ' An empty list leaves the existing combo items in place instead of wiping them, so
            ' assigning an empty list never removes groups already loaded.
            If value.Count > 0 Then
                cmbAccessGroupStaff.Items.Clear()
                cmbAccessGroupVisitor.Items.Clear()
                cmbMappingAccessGroup.Items.Clear()
            End If
            For Each mAccessGroupRight As AccessGroupRightsList In value
                cmbAccessGroupVisitor.Items.Add(mAccessGroupRight)
                cmbAccessGroupStaff.Items.Add(mAccessGroupRight)
                cmbMappingAccessGroup.Items.Add(mAccessGroupRight)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Rows added here land in the selected-units list box, the same box that the add and remove
    ''' buttons edit and that GetHttpGroupList reads back.
    ''' </summary>
    Public Property HttpGroupList() As List(Of HTTPGroupList)
        Get
            Return GetHttpGroupList()
        End Get
        Set(ByVal value As List(Of HTTPGroupList))
            For Each mHTTPGroup As HTTPGroupList In value
                Dim item As New HttpParameterListViewItem(mHTTPGroup)
                lstSelectedOU.Items.Add(item)
            Next
        End Set
    End Property

    Public Property HTTPBodyRowData() As String
        Get
            Return txtBodyRowData.Text
        End Get
        Set(ByVal value As String)
            ' Line endings are normalised in two steps so mixed text is not doubled: "a" CR LF "b"
            ' LF "c" first becomes "a" LF "b" LF "c", then "a" CR LF "b" CR LF "c", which a
            ' multiline text box needs to show line breaks.
            txtBodyRowData.Text = value.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Lf, ControlChars.CrLf)
        End Set
    End Property
    Public Property HTTPCompanyName() As String
        Get
            Return txtCompanyName.Text
        End Get
        Set(ByVal value As String)
            txtCompanyName.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns whatever object is selected in the visitor combo, or Nothing when there
    ''' is no selection.
    ''' </summary>
    Public Property AccessGroupOfVisitor() As AccessGroupRightsList
        Get
            Return cmbAccessGroupVisitor.SelectedItem
        End Get
        Set(ByVal value As AccessGroupRightsList)
            ' The setter matches by Id against the combo's own items and selects that instance, so
            ' an object carrying the same Id but created elsewhere still selects correctly. A
            ' Nothing value or an Id with no match leaves the current selection unchanged.
            For Each mgroup As AccessGroupRightsList In AccessGroupRightsList
                If Not value Is Nothing Then
                    If mgroup.Id = value.Id Then
                        cmbAccessGroupVisitor.SelectedItem = mgroup
                        Exit For
                    End If
                End If
            Next
        End Set
    End Property
    Public Property AccessGroupOfStaff() As AccessGroupRightsList
        Get
            Return cmbAccessGroupStaff.SelectedItem
        End Get
        Set(ByVal value As AccessGroupRightsList)
            ' The setter loops over the visitor combo's items while selecting in the staff combo.
            ' This works because both combos hold the very same instances.
            For Each mgroup As AccessGroupRightsList In AccessGroupRightsList
                If Not value Is Nothing Then
                    If mgroup.Id = value.Id Then
                        cmbAccessGroupStaff.SelectedItem = mgroup
                        Exit For
                    End If
                End If
            Next
        End Set
    End Property

    Public Property RcoCardComPort() As Integer
        Get
            ' The combo text must hold a whole number; CInt raises an exception for empty or
            ' non-numeric text, and the same holds for the other Integer properties below.
            Return CInt(cmbRCOCOMPort.Text)
        End Get
        Set(ByVal value As Integer)
            cmbRCOCOMPort.Text = value.ToString
        End Set
    End Property

    Public Property RcoUserIdforaccessCard() As Integer
        Get
            Return CInt(txtRCOuserID.Text)
        End Get
        Set(ByVal value As Integer)
            txtRCOuserID.Text = value.ToString
        End Set
    End Property

    Public Property RcoCardname() As String
        Get
            Return txtRCOcardName.Text
        End Get
        Set(ByVal value As String)
            txtRCOcardName.Text = value.ToString
        End Set
    End Property

    Public Property RcoCardType() As Integer
        Get
            Return CInt(txtRCOcardType.Text)
        End Get
        Set(ByVal value As Integer)
            txtRCOcardType.Text = value.ToString
        End Set
    End Property

    Public Property ImportAccessGroupAtHours() As Date
        Get
            Return dtpImportAccessGroupAtTime.Value
        End Get
        Set(ByVal value As Date)
            dtpImportAccessGroupAtTime.Value = value
        End Set
    End Property

    Public Property AccessgroupMeetingMin() As Integer
        Get
            Return CInt(cmbAccessGroupMin.Text)
        End Get
        Set(ByVal value As Integer)
            cmbAccessGroupMin.Text = value.ToString
        End Set
    End Property

    Public Property CreateVirtualCard() As Boolean
        Get
            Return chkCreateVirtualCard.Checked
        End Get
        Set(ByVal value As Boolean)
            chkCreateVirtualCard.Checked = value
        End Set
    End Property

    Public Property ActivatePhysicalCard() As Boolean
        Get
            Return chkActivatePhysicalCard.Checked
        End Get
        Set(ByVal value As Boolean)
            chkActivatePhysicalCard.Checked = value
        End Set
    End Property

    Public Property SendRandomCardId() As Boolean
        Get
            ' Reads true only when a virtual card is also being created, while the setter touches
            ' only the random-card box. Setting true and reading back gives false if the
            ' virtual-card box is unchecked.
            Return Me.chkCreateVirtualCard.Checked AndAlso Me.chkSendRandonCard.Checked
        End Get

        Set(ByVal value As Boolean)
            Me.chkSendRandonCard.Checked = value
        End Set
    End Property

    Public Property httpRcoEnable As Boolean
        Get
            Return _httpRcoEnable
        End Get
        Set(ByVal value As Boolean)
            _httpRcoEnable = value
        End Set
    End Property
    Public Property ScanCardOfStaff() As Boolean
        Get
            Return chkScanCard.Checked
        End Get
        Set(ByVal value As Boolean)
            chkScanCard.Checked = value
        End Set
    End Property
    Public Property ParkingIdentifier() As String
        Get
            Return txtParkingIdentifier.Text
        End Get
        Set(ByVal value As String)
            txtParkingIdentifier.Text = value
        End Set
    End Property
    Public Property ParkingCarRegistrationvalue As Boolean
        Get
            Return chkCarRegistrationNo.Checked
        End Get
        Set(ByVal value As Boolean)
            chkCarRegistrationNo.Checked = value
        End Set
    End Property
    Public Property ParkingSuccessMessage() As String
        Get
            Return txtSuccessMessage.Text
        End Get
        Set(ByVal value As String)
            txtSuccessMessage.Text = value
        End Set
    End Property
    Public Property ParkingUnSuccessMessage() As String
        Get
            Return txtUnSuccessmessage.Text
        End Get
        Set(ByVal value As String)
            txtUnSuccessmessage.Text = value
        End Set
    End Property
    Public Property ParkingUDFValue() As UserDefinedField
        Get
            Return cmbUserDefinedFeild.SelectedItem
        End Get
        Set(ByVal value As UserDefinedField)
            cmbUserDefinedFeild.SelectedItem = value
        End Set
    End Property
#End Region

#Region "Private Events"

    ''' <summary>
    ''' Edit and Delete act on the selected parameter row, so they are enabled only while at least
    ''' one row is selected.
    ''' </summary>
    Private Sub lvwHttpParameterList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwHttpParameterList.SelectedIndexChanged
        btnEdit.Enabled = (lvwHttpParameterList.SelectedItems.Count <> 0)
        btnDelete.Enabled = (lvwHttpParameterList.SelectedItems.Count <> 0)
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Each row is cast to HttpParameterListViewItem, so every item in the list view is expected to
    ''' be that row type, as the setter and EditHttpParameter add them.
    ''' </summary>
    Private Function GetHttpParameterList() As List(Of HTTPParameter)
        Dim list As New List(Of HTTPParameter)
        For Each listItem As HttpParameterListViewItem In lvwHttpParameterList.Items
            list.Add(listItem.HttpParameter)
        Next
        Return list
    End Function

    Private Function GetHttpRoomAccessGroupList() As List(Of HTTPRoomAccessGroupList)
        Dim list As New List(Of HTTPRoomAccessGroupList)
        For Each listItem As HttpParameterListViewItem In lstRoomAccessGroup.Items
            list.Add(listItem.HttpRoomAccessGroup)
        Next
        Return list
    End Function

    ''' <summary>
    ''' The visitor combo is the source of truth for the full group list. LoadRoom and both
    ''' selection setters iterate this result.
    ''' </summary>
    Private Function GetAccessGroupRightsList() As List(Of AccessGroupRightsList)
        Dim list As New List(Of AccessGroupRightsList)
        For Each listItem As AccessGroupRightsList In cmbAccessGroupVisitor.Items
            list.Add(listItem)
        Next
        Return list
    End Function

    Private Function GetHttpGroupList() As List(Of HTTPGroupList)
        Dim list As New List(Of HTTPGroupList)
        For Each listItem As HttpParameterListViewItem In lstSelectedOU.Items
            list.Add(listItem.HttpGroup)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Fetches access groups from the arx settings object when the form was opened for "arx" (in
    ''' any letter case), and from the rco settings object otherwise. Each call passes that object's
    ''' own Accessgroupfilter.
    ''' </summary>
    Private Sub ImportWebApiServiceSendHTTPReguestRoom()
        Try
            Dim dt As DataTable
            If _Openfrom.ToLower = "arx" Then
                dt = _arxSetting.ImportWebApiServiceSendHTTPReguestRoom(_arxSetting.Accessgroupfilter)
            Else
                dt = _rcoSetting.ImportWebApiServiceSendHTTPReguestRoom(_rcoSetting.Accessgroupfilter)
            End If

            ' A Nothing table leaves the combos as they were. Any exception is logged under the
            ' name GetAccessGroupRoom, and if it occurs before the clear below, the combos keep
            ' their previous items.
            If Not dt Is Nothing Then
                ' A synthetic row with id 0 and the localised "no access" text is appended after
                ' the fetched rows. LoadRoom selects it when no visitor group is configured.
                Dim nodatarow As DataRow = dt.NewRow
                nodatarow.Item("id") = 0
                nodatarow.Item("name") = ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_NoAccess
                dt.Rows.Add(nodatarow)
                Dim RoomcardList As New List(Of AccessGroupRightsList)
                For Each dr As DataRow In dt.Rows
                    Dim mAccessGroupRight As New AccessGroupRightsList
                    mAccessGroupRight.Name = dr.Item("name").ToString()
                    ' Ids are parsed from the cell's text, so a non-numeric id throws, and the
                    ' catch then logs it before the combos are cleared.
                    mAccessGroupRight.Id = CInt(dr.Item("id").ToString())
                    RoomcardList.Add(mAccessGroupRight)
                Next
                ' The combos are cleared only once the whole list has converted, and then the same
                ' objects are added to all three, which keeps the Id lookups in the selection
                ' setters consistent.
                cmbAccessGroupStaff.Items.Clear()
                cmbAccessGroupVisitor.Items.Clear()
                cmbMappingAccessGroup.Items.Clear()

                For Each mAccessGroupRight As AccessGroupRightsList In RoomcardList
                    cmbAccessGroupStaff.Items.Add(mAccessGroupRight)
                    cmbAccessGroupVisitor.Items.Add(mAccessGroupRight)
                    cmbMappingAccessGroup.Items.Add(mAccessGroupRight)
                Next
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "GetAccessGroupRoom :" + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try

    End Sub

    Private Function IsValidUri(ByVal uriString As String) As Boolean
        If (uriString.Contains("://")) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Refreshes the access-group combos only when HttpRequest looks like a URL, then restores the
    ''' visitor selection from the global RcoRCardM5SystemSetting.
    ''' </summary>
    Public Sub LoadRoom()
        If IsValidUri(Me.HttpRequest) Then
            ImportWebApiServiceSendHTTPReguestRoom()

            For Each mgroup As AccessGroupRightsList In AccessGroupRightsList
                ' With no visitor group configured, the "no access" entry (Id 0) is chosen;
                ' otherwise the first item whose Id matches the configured group is chosen. If
                ' nothing matches, the selection is left as it was.
                If (ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor Is Nothing) AndAlso (mgroup.Id = 0) Then
                    cmbAccessGroupVisitor.SelectedItem = mgroup
                    Exit For
                ElseIf Not (ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor Is Nothing) AndAlso (mgroup.Id = ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Id) Then
                    cmbAccessGroupVisitor.SelectedItem = mgroup
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row is selected, and EditHttpParameter treats Nothing as a request
    ''' to add a new parameter.
    ''' </summary>
    Private Function GetSelectedHTTPParameter() As HTTPParameter
        Dim selectedItems As ListView.SelectedListViewItemCollection = lvwHttpParameterList.SelectedItems
        If selectedItems.Count > 0 Then
            Return DirectCast(selectedItems.Item(0), HttpParameterListViewItem).HttpParameter
        End If
        Return Nothing
    End Function

    Private Function GetSelectedHTTPRoomAcessGroup() As HTTPRoomAccessGroupList
        Dim selectedItems As ListView.SelectedListViewItemCollection = lstRoomAccessGroup.SelectedItems
        If selectedItems.Count > 0 Then
            Return DirectCast(selectedItems.Item(0), HttpParameterListViewItem).HttpRoomAccessGroup
        End If
        Return Nothing
    End Function

#Region " Button Events "

    Private Sub btnAddAll_Click _
       (ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnAddAll.Click

        ' Copies every available unit into the selected list. AddItem clears the destination
        ' first, so the result mirrors the source exactly.
        AddItem(lstAvailableOU, lstSelectedOU, True)
        ' Each list change sets _ischange so the form knows the unit selection was modified.
        _ischange = True
    End Sub

    Private Sub btnRemoveAll_Click _
        (ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles btnRemoveAll.Click

        RemoveItem(lstSelectedOU, True)
        _ischange = True
    End Sub

    Private Sub btnAddGroup_Click _
        (ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles btnaddgroup.Click

        AddItem(lstAvailableOU, lstSelectedOU, False)
        _ischange = True
    End Sub

    Private Sub btnRemove_Click _
        (ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles btnRemove.Click

        RemoveItem(lstSelectedOU, False)
        _ischange = True
    End Sub

    Private Sub btnAdd_Click _
      (ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles btnAdd.Click

        EditHttpParameter(Nothing)
    End Sub

#Region " Helper Methods "

    ''' <summary>
    ''' MoveAll replaces the destination with all source items. Otherwise only the selected items
    ''' are copied, and any item whose ToString matches an item already in the destination is
    ''' skipped as a duplicate.
    ''' </summary>
    Private Sub AddItem _
        (ByVal lstSource As ListBox, _
         ByVal lstDestination As ListBox, _
        Optional ByVal MoveAll As Boolean = False)

        If MoveAll = True Then
            lstDestination.Items.Clear()
            For Each obj As Object In lstSource.Items
                lstDestination.Items.Add(obj)

            Next
        Else
            ''''''''''''''''''''''''''''''''''''''''''''''
            'Return immediately if there are no items
            'selected
            If lstSource.SelectedItem Is Nothing Then _
                Return

            ''''''''''''''''''''''''''''''''''''''''''''''
            'Iterate through the items in .SelectedItems,
            'but add them to lstDestination.Items
            For Each obj As Object In lstSource.SelectedItems
                Dim Found As Boolean = False
                For Each itemDestination As Object In lstDestination.Items

                    ' Duplicates are judged by display text rather than by identity, so two
                    ' different objects showing the same text count as the same unit.
                    If obj.ToString = itemDestination.ToString Then Found = True
                Next
                If Found = False Then
                    lstDestination.Items.Add(obj)
                End If
            Next

        End If
    End Sub

    Private Sub RemoveItem _
        (ByVal lstSource As ListBox, _
         Optional ByVal RemoveAll As Boolean = False)

        ' RemoveAll clears the list whether or not anything is selected.
        If RemoveAll = True Then
            lstSource.Items.Clear()
        Else

            ''''''''''''''''''''''''''''''''''''''''''''''
            'Use a list to hold the items to remove
            'from lstSource
            Dim al As New List(Of Object)

            ''''''''''''''''''''''''''''''''''''''''''''''
            'Nothing selected = return
            If lstSource.SelectedItem Is Nothing Then _
                Return

            ''''''''''''''''''''''''''''''''''''''''''''''
            'Copy lstSource.SelectedItems into the list.
            'Use a temporary list since you can't
            'remove items while you're iterating through
            'a For...Each of the items.
            For Each o As Object In lstSource.SelectedItems
                al.Add(o)
            Next

            ''''''''''''''''''''''''''''''''''''''''''''''
            'Iterate through the list removing each
            'item from lstSource
            For Each o As Object In al
                lstSource.Items.Remove(o)
            Next

        End If

    End Sub

#End Region

    Private Sub btnEdit_Click _
            (ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Edit passes the first selected row. The button is enabled only while a row is selected,
        ' so an edit here always has a target.
        EditHttpParameter(GetSelectedHTTPParameter)
    End Sub

    Private Sub lvwHttpParameterList_DoubleClick _
            (ByVal sender As Object, _
             ByVal e As EventArgs) Handles lvwHttpParameterList.DoubleClick

        ' A double-click with no row selected passes Nothing, so the dialog opens empty and its
        ' result is appended as a new parameter.
        EditHttpParameter(GetSelectedHTTPParameter)
    End Sub

    ''' <summary>
    ''' Opens a modal dialog pre-filled from the given parameter when one is passed. On OK it builds
    ''' a new HTTPParameter rather than changing the old one; on Cancel the list is untouched.
    ''' </summary>
    Private Sub EditHttpParameter _
       (ByVal mHttpParameter As HTTPParameter)

        Dim ui As New EditHttpParameterUI

        If Not mHttpParameter Is Nothing Then
            ui.ParameterName = mHttpParameter.ParameterName
            ui.ParameterValue = mHttpParameter.ParameterValue
        End If

        If ui.ShowDialog() = DialogResult.OK Then
            Dim mNewHttpParameter As New HTTPParameter
            mNewHttpParameter.ParameterName = ui.ParameterName
            mNewHttpParameter.ParameterValue = ui.ParameterValue

            Dim item As New HttpParameterListViewItem(mNewHttpParameter)
            If Not mHttpParameter Is Nothing Then
                ' When editing, the old row is swapped for the new one at the first selected
                ' index, so the parameter keeps its position in the ordered list.
                Dim index As Integer = lvwHttpParameterList.SelectedItems(0).Index
                lvwHttpParameterList.Items.RemoveAt(index)
                lvwHttpParameterList.Items.Insert(index, item)
            Else
                lvwHttpParameterList.Items.Add(item)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selected parameter rows are removed straight from the list view with no confirmation. The
    ''' change reaches callers only when HttpParameterList is read again.
    ''' </summary>
    Private Sub btnDelete_Click _
            (ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles btnDelete.Click

        For Each listViewItem As HttpParameterListViewItem In lvwHttpParameterList.SelectedItems
            lvwHttpParameterList.Items.Remove(listViewItem)
        Next
    End Sub
#End Region
#End Region
End Class
