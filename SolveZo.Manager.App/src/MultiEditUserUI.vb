' A Windows Forms dialog that gives several users at once one shared set of user commands, admin
' commands, locations, groups and logon flags. The constructor splits each per-user argument into
' parallel arrays, then ShowObject loads what can be granted, including each group's own rights,
' and fills the lists. Checking a group or the super-user box reruns ShowUserRoleNScope, which
' keeps the current checks, redraws the three trees and greys out entries already granted. On OK,
' UpdateObject copies the form into one User, which is then saved once per ID with that user's own
' contact fields and password.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.RoleCommand

Public Class MultiEditUserUI
    Implements ILocalizable

#Region " Class Member Declarations "
    ''' <summary>
    ''' Separates the entries of each argument of New, one per user. Names, addresses, numbers and
    ''' comments may hold commas, so the entries are joined with a character that none of them holds.
    ''' </summary>
    Friend Const EntrySeparator As Char = ControlChars.NullChar
    ''' <summary>
    ''' Stays True until ShowObject ends, so that ShowUserRoleNScope keeps the lists loaded in
    ''' ShowObject and does not read checks from trees that are not drawn yet.
    ''' </summary>
    Private _initializing As Boolean = True
    Private _availableUserCommands As List(Of String)
    Private _availableAdminCommands As List(Of String)
    Private _availableLocation As Location.List
    Private _availableGroup As Group.List
    ''' <summary>
    ''' These four lists hold the checks to restore whenever the trees are redrawn. They start empty
    ''' and are replaced by stored lists only when _user has an identity.
    ''' </summary>
    Private _allowedUserCommands As New AllowedCommandList
    Private _allowedAdminCommands As New AllowedCommandList
    Private _allowedLocation As New AllowedLocationList
    Private _allowedGroup As New AllowedGroupList
    Private Arr_Ids() As String
    Private Arr_UserNms() As String
    Private Arr_DisplayNms() As String
    Private Arr_Emails() As String
    Private Arr_PhNos() As String
    Private Arr_CellNos() As String
    Private Arr_Comments() As String
    ''' <summary>
    ''' One User carries the form's state and, during OK, each user's identity in turn.
    ''' </summary>
    Private _user As New User
    Private _userList As New AllowedUserList

#End Region

#Region " Class Property Declarations "

    ''' <summary>
    ''' Returns the same object that btnOK_Click last filled, so after OK it holds the fields of the
    ''' last ID in Arr_Ids.
    ''' </summary>
    Public ReadOnly Property UserList() As User
        Get
            Return _user
        End Get
    End Property

#End Region

#Region " Class Method Declarations "

    Public Sub New(Optional ByVal Ids As String = "", Optional ByVal UserName As String = "", Optional ByVal DisplayName As String = "" _
    , Optional ByVal Email As String = "", Optional ByVal PhNo As String = "", Optional ByVal CellNo As String = "", Optional ByVal Comments As String = "")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Localize()
        ' Each argument, its entries separated by EntrySeparator, becomes an array whose nth entry
        ' belongs to the nth ID.
        Arr_Ids = Ids.Split(EntrySeparator)
        ' An empty argument splits into one empty entry, so every array holds at least one
        ' element.
        Arr_UserNms = UserName.Split(EntrySeparator)
        Arr_DisplayNms = DisplayName.Split(EntrySeparator)
        Arr_Emails = Email.Split(EntrySeparator)
        Arr_PhNos = PhNo.Split(EntrySeparator)
        Arr_CellNos = CellNo.Split(EntrySeparator)
        Arr_Comments = Comments.Split(EntrySeparator)
        ' The Finally pairs EndTimelyOperation with BeginTimelyOperation even when ShowObject
        ' throws.
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            ShowObject()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Called from New before any data is loaded, so every caption is set before the lists are
    ''' filled.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .AddEditUserUI_Text
            Me.tpgCommands.Text = .AddEditUserUI_tpgCommands
            Me.tpgAdminConsole.Text = .AddEditUserUI_tpgAdminConsole
            Me.tpgScope.Text = .AddEditUserUI_tpgScope
            Me.tpgMemberofGroups.Text = .AddEditUserUI_tpgMemberofGroups
            Me.lblUserListInfo.Text = .AddEditUserGroupUI_lblUserListInfo
            Me.lblUserDefaultLocation.Text = .AddEditUserUI_lblUserDefaultLocation
            Me.chkSuperUser.Text = .AddEditUserUI_chkSystemUser
            Me.radEnableAutoLogin.Text = .AddEditUserUI_chkEnableAutoLogin
            Me.radEnableADSameLogon.Text = .AddEditUserUI_chkEnableADSameLogon
            Me.txtSuperAdminInfo.Text = .AddEditUserUI_txtSuperAdminInfo
            'Buttons
            Me.btnOK.Text = .ButtonOK
            Me.btnCancel.Text = .ButtonCancel
        End With
    End Sub

    Private Sub ShowObject()
        _initializing = True
        ' Each tree is given its root caption before it receives any items.
        lstUserCommandList.Init(ManagerApplication.Singleton.Resources.Strings.UserCommand_VisitorsCommandParent)
        lstAdminCommandList.Init(ManagerApplication.Singleton.Resources.Strings.AdminCommand_AdminConsoleParent)
        lstLocationList.Init(ManagerApplication.Singleton.Resources.Strings.LocationCommand_SolveZolocationParent)
        lstGroupList.Init(ManagerApplication.Singleton.Resources.Strings.AddEditUserUI_tpgMemberofGroups)

        _availableUserCommands = UserRoleCommand.GetUserCommands
        _availableAdminCommands = AdminCommand.GetAdminCommands
        _availableLocation = ManagerApplication.Singleton.GetLocations
        _availableGroup = ManagerApplication.Singleton.GetGroups
        ' Each group's own rights are loaded here. The Show methods later read them to grey out
        ' what the checked groups already grant.
        For Each grp As Group In _availableGroup
            ' The same call returns the user list or the admin list, depending on the string
            ' passed as its second argument.
            grp.AllowedUserCommandList = ManagerApplication.Singleton.GetAllowedCommandList(grp, "__user")
            grp.AllowedAdminCommandList = ManagerApplication.Singleton.GetAllowedCommandList(grp, "__admin")
            grp.AllowedLocationList = ManagerApplication.Singleton.GetAllowedLocationList(grp)
        Next

        ' Stored rights are read only for a user with an identity. Otherwise the empty lists
        ' created with the fields stay.
        If _user.ID.HasIdentity Then
            _allowedUserCommands = ManagerApplication.Singleton.GetAllowedCommandList(_user, "__user")
            _allowedAdminCommands = ManagerApplication.Singleton.GetAllowedCommandList(_user, "__admin")
            _allowedLocation = ManagerApplication.Singleton.GetAllowedLocationList(_user)
            _allowedGroup = ManagerApplication.Singleton.GetAllowedGroupList(_user)
        End If

        'If this company has only one location, then the user shall have that location by default. It will not be shown
        'in the allowed locations list, but it will be selected by default
        If _availableLocation.Count = 1 AndAlso _allowedLocation.Count = 0 Then
            _allowedLocation.Add(_availableLocation.Item(0))
        End If

        ' Groups are drawn first because the Show methods below read the checked groups from
        ' lstGroupList.
        lstGroupList.ShowGroups(_availableGroup, _allowedGroup)
        ShowUserRoleNScope()
        _initializing = False
    End Sub

    ''' <summary>
    ''' Copies the controls into _user. With no default location chosen, a new Location is stored
    ''' instead. The first checked group becomes the default group; for example, with groups B and C
    ''' checked in that order, B is the default.
    ''' </summary>
    Private Sub UpdateObject()
        _user.Enableautologin = Me.radEnableAutoLogin.Checked
        _user.EnableADSameLogon = Me.radEnableADSameLogon.Checked
        _user.IsSuperUser = Me.chkSuperUser.Checked
        If Me.cmbUserDefaultLocation.SelectedItem IsNot Nothing Then
            _user.DefaultLocation = CType(Me.cmbUserDefaultLocation.SelectedItem, Location)
        Else
            _user.DefaultLocation = New Location
        End If
        _user.AllowedUserCommandList = Me.lstUserCommandList.GetSelectedCommandList
        _user.AllowedAdminCommandList = Me.lstAdminCommandList.GetSelectedCommandList
        _user.AllowedLocationList = Me.lstLocationList.GetSelectedLocationList
        _user.AllowedGroupList = Me.lstGroupList.GetSelectedGroupList
        If _user.AllowedGroupList.Count > 0 Then
            _user.DefaultGroup = _user.AllowedGroupList.Item(0)
        Else
            _user.DefaultGroup = New Group
        End If
    End Sub

    ''' <summary>
    ''' LoadUserDefaultLocation runs last because it reads the location tree that ShowLocation has
    ''' just redrawn.
    ''' </summary>
    Private Sub ShowUserRoleNScope()
        If _initializing = False Then
            'Save selected item here so that we won't loose selection when changing the command tree
            _allowedUserCommands = Me.lstUserCommandList.GetSelectedCommandList
            _allowedAdminCommands = Me.lstAdminCommandList.GetSelectedCommandList
            _allowedLocation = Me.lstLocationList.GetSelectedLocationList
        End If

        'If this company has only one location, then the user shall have that location by default. It will not be shown
        'in the allowed locations list, but it will be selected by default
        If _availableLocation.Count = 1 AndAlso _allowedLocation.Count = 0 Then
            ' This check repeats because _allowedLocation was just replaced by the tree's
            ' selection, which can be empty.
            _allowedLocation.Add(_availableLocation.Item(0))
        End If

        ShowUserCommand()
        ShowAdminCommand()
        ShowLocation()
        LoadUserDefaultLocation()
    End Sub

    ''' <summary>
    ''' Rebuilds the default-location combo from the checked locations and keeps the earlier choice
    ''' by ID. For example, with 7 selected and locations 3 and 7 checked, 7 stays selected. If 7 is
    ''' unchecked, index 0 (location 3) is selected. If nothing is checked, the combo stays empty.
    ''' </summary>
    Private Sub LoadUserDefaultLocation()
        Dim selectedLocationList As List(Of Location) = Me.lstLocationList.GetAllSelectedLocationList
        ' Stays 0 when nothing was selected, so no real location ID is expected to match it.
        Dim selectedLocationID As Long = 0
        If Me.cmbUserDefaultLocation.SelectedItem IsNot Nothing Then
            selectedLocationID = CType(Me.cmbUserDefaultLocation.SelectedItem, Location).ID.Number
        End If
        Me.cmbUserDefaultLocation.Items.Clear()
        For Each loc As Location In selectedLocationList
            Me.cmbUserDefaultLocation.Items.Add(loc)
        Next
        Me.cmbUserDefaultLocation.DisplayMember = "LocationName"

        ' FirstOrDefault yields Nothing when no checked location has the saved ID, and the check
        ' below then picks the first item.
        Me.cmbUserDefaultLocation.SelectedItem = selectedLocationList.Where(Function(l) l.ID.Number = selectedLocationID).FirstOrDefault

        'If the previous selected item no longer exist, we select the first item in the list
        If Me.cmbUserDefaultLocation.SelectedItem Is Nothing AndAlso selectedLocationList.Count > 0 Then
            Me.cmbUserDefaultLocation.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Refreshes _allowedGroup from the tree and returns the matching entries of _availableGroup by
    ''' ID number, because those are the objects whose rights ShowObject filled in.
    ''' </summary>
    Private Function GetSelectedGroups() As List(Of Group)
        _allowedGroup = Me.lstGroupList.GetSelectedGroupList
        Dim selectedGroupList As List(Of Group) = _availableGroup.Where(
            Function(grp) Me._allowedGroup.Any(
            Function(b As Group) grp.ID.Number = b.ID.Number)).ToList
        Return selectedGroupList
    End Function

    ''' <summary>
    ''' Redraws the tree with the saved checks. For a super user, every available command is
    ''' disabled; otherwise each command granted by any checked group is disabled.
    ''' </summary>
    Private Sub ShowUserCommand()
        lstUserCommandList.ShowCommands(_availableUserCommands, Me._allowedUserCommands)
        If chkSuperUser.Checked Then
            For Each cmd As String In Me._availableUserCommands

                Me.lstUserCommandList.SetDisableCommands(cmd)
            Next
        Else
            Dim groupSelectedList As List(Of Group) = GetSelectedGroups()
            For Each grp As Group In groupSelectedList
                For Each cmd As String In grp.AllowedUserCommandList

                    Me.lstUserCommandList.SetDisableCommands(cmd)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Uses the same rules as ShowUserCommand, applied to the admin command tree and each group's
    ''' admin commands.
    ''' </summary>
    Private Sub ShowAdminCommand()
        lstAdminCommandList.ShowCommands(_availableAdminCommands, Me._allowedAdminCommands)

        If chkSuperUser.Checked Then
            For Each cmd As String In Me._availableAdminCommands

                Me.lstAdminCommandList.SetDisableCommands(cmd)
            Next
        Else
            Dim groupSelectedList As List(Of Group) = GetSelectedGroups()
            For Each grp As Group In groupSelectedList
                For Each cmd As String In grp.AllowedAdminCommandList

                    Me.lstAdminCommandList.SetDisableCommands(cmd)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Locations are disabled by ID number, either all of them for a super user or those granted by
    ''' the checked groups.
    ''' </summary>
    Private Sub ShowLocation()
        lstLocationList.ShowLocations(_availableLocation, _allowedLocation, False)

        If chkSuperUser.Checked Then
            For Each loc As Location In Me._availableLocation

                Me.lstLocationList.SetDisableLocations(loc.ID.Number)
            Next
        Else
            Dim groupSelectedList As List(Of Group) = GetSelectedGroups()
            For Each grp As Group In groupSelectedList
                For Each loc As Location In grp.AllowedLocationList

                    Me.lstLocationList.SetDisableLocations(loc.ID.Number)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Checking or unchecking a group changes which entries are greyed out, so all three trees are
    ''' redrawn.
    ''' </summary>
    Private Sub lstGroupList_GroupSelectionChanged() Handles lstGroupList.GroupCheckedChanged
        ShowUserRoleNScope()
    End Sub

    Private Sub chkSuperUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuperUser.CheckedChanged
        ShowUserRoleNScope()
    End Sub

    ''' <summary>
    ''' A location check refreshes only the default-location combo and leaves the trees as they are.
    ''' </summary>
    Private Sub lstLocationList_LocationCheckedChanged() Handles lstLocationList.LocationCheckedChanged
        LoadUserDefaultLocation()
    End Sub

    ''' <summary>
    ''' Both logon radio buttons share this handler, which passes the clicked button and the pair to
    ''' the shared helper.
    ''' </summary>
    Private Sub radAutoLogonOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEnableADSameLogon.Click, radEnableAutoLogin.Click
        Dim rad As RadioButton = CType(sender, RadioButton)
        SolveZo.Common.Helper.RadioButtonGroupClickCheckUncheck(rad, New RadioButton() {radEnableAutoLogin, radEnableADSameLogon})
    End Sub

#Region " User clicks OK button "

    ''' <summary>
    ''' Builds a 20-character password from 20 random bytes. Positions 0, 1 and 2 draw from upper,
    ''' lower and digits, so each kind appears at least once. The other 17 draw from all 62
    ''' characters. Each byte picks its character by Mod: byte 200 in position 0 gives 200 Mod 26 =
    ''' 18, which is "S".
    ''' </summary>
    Private Shared Function CreateRandomPassword() As String
        Const upper As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Const lower As String = "abcdefghijklmnopqrstuvwxyz"
        Const digits As String = "0123456789"
        Dim sets() As String = {upper, lower, digits}
        Dim all As String = upper & lower & digits
        Dim bytes(19) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Dim sb As New System.Text.StringBuilder(bytes.Length)
        For i As Integer = 0 To bytes.Length - 1
            Dim source As String = If(i < sets.Length, sets(i), all)
            sb.Append(source(bytes(i) Mod source.Length))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' At least one location must be checked. Otherwise a message is shown and False keeps the
    ''' dialog open with nothing saved.
    ''' </summary>
    Private Function ValidateApply() As Boolean
        If lstLocationList.GetAllSelectedLocationList.Count = 0 Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.AddEditUserUI_msgMustSelectAtleastOneLocation, ManagerApplication.Singleton.Resources.Strings.LocationPage_msgLocation)
            Return False
        End If

        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ValidateApply() Then
            ' The form is copied into _user once, before the loop, so the per-user fields set
            ' below are the only values that change between saves.
            UpdateObject()

            ' Each user keeps the password stored for it. A random password is only created for a
            ' user that has no stored record.
            Dim storedUsers As User.List = ManagerApplication.Singleton.GetUsers()

            ' Each list is indexed by position, so every argument must hold at least as many
            ' entries as Ids, or this loop throws IndexOutOfRangeException. An Ids entry that is
            ' not an integer makes Convert.ToInt32 throw.
            For LnCnt As Integer = 0 To Arr_Ids.Length - 1
                ' One shared User object is reused. Only the identity and contact fields change
                ' per pass, so every user is saved with the same rights, locations, groups and
                ' flags.
                _user.ID.Number = Convert.ToInt32(Arr_Ids(LnCnt))
                ' A stored user is matched by ID number alone.
                Dim storedUser As User = storedUsers.FirstOrDefault(Function(u) u.ID.Number = _user.ID.Number)
                If storedUser IsNot Nothing Then
                    _user.Password = storedUser.Password
                Else
                    _user.Password = CreateRandomPassword()
                End If
                _user.UserName = Arr_UserNms(LnCnt).ToString
                _user.DisplayName = Arr_DisplayNms(LnCnt).ToString
                _user.PhoneNumber = Arr_PhNos(LnCnt).ToString
                _user.CellPhone = Arr_CellNos(LnCnt).ToString
                _user.Email = Arr_Emails(LnCnt).ToString
                _user.Comments = Arr_Comments(LnCnt).ToString
                ' Each save has its own Begin/End pair. An exception from one save ends the loop
                ' with the earlier users already saved and DialogResult left unset.
                Try
                    ManagerApplication.Singleton.BeginTimelyOperation(True)
                    Dim userSave As New BusinessServices.BsUserSave(_user, False)
                    userSave.Execute()
                Finally
                    ManagerApplication.Singleton.EndTimelyOperation()
                End Try
            Next
            ' OK is set only after every ID has been saved, which closes the dialog when it is
            ' shown modally.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

#End Region

End Class
