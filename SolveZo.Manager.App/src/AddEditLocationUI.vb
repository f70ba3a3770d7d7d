Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Adds a location, or edits one, and saves it.
''' </summary>
Public Class AddEditLocationUI
    Inherits FieldEditDialog

    Private ReadOnly _location As Location
    Private ReadOnly chkDefault As New CheckBox With {.Dock = DockStyle.Bottom, .Text = "Default"}
    Private ReadOnly lstUsers As New UserLocationControl With {.Dock = DockStyle.Bottom, .Height = 150}
    Private ReadOnly lstGroups As New GroupLocationControl With {.Dock = DockStyle.Bottom, .Height = 150}

    ''' <summary>
    ''' A Nothing location makes a new one.
    ''' </summary>
    Public Sub New(ByVal location As Location)
        MyBase.New()
        _location = If(location, New Location)
        Text = ManagerApplication.Singleton.Resources.Strings.LocationPage_msgLocation
        imgBox.Visible = False
        Controls.Add(chkDefault)
        chkDefault.Checked = _location.IsDefault
        AddField(ManagerApplication.Singleton.Resources.Strings.LocationPage_msgLocation, _location.LocationName, Sub(v) _location.LocationName = v)
        If _location.ID.HasIdentity Then
            ' An existing location shows the users and the groups allowed at it.
            Dim users As New BsUserLocationGetAllowedUserList(_location)
            Dim groups As New BsGroupLocationGetAllowedGroupList(_location)
            users.Execute()
            groups.Execute()
            lstUsers.Localize()
            lstGroups.Localize()
            lstUsers.ShowUsers(users.Result)
            lstGroups.ShowGroups(groups.Result)
            Controls.AddRange(New Control() {lstUsers, lstGroups})
            ClientSize = New Size(ClientSize.Width, ClientSize.Height + 300)
        End If
    End Sub

    ''' <summary>
    ''' The location as saved.
    ''' </summary>
    Public ReadOnly Property LocationEx As Location
        Get
            Return _location
        End Get
    End Property

    Public Overloads Function ShowDialog() As DialogResult
        If Not ShowFields(Nothing) Then Return DialogResult.Cancel
        If _location.LocationName = String.Empty Then Return DialogResult.Cancel
        _location.IsDefault = chkDefault.Checked
        Dim svc As New BsLocationSave(_location)
        svc.Execute()
        Return DialogResult.OK
    End Function

End Class
