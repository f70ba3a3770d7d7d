Option Explicit On
Option Strict On
Option Infer On

Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects

''' <summary>
''' Creates a new user or edits an existing one, along with the commands, locations and groups that
''' user is allowed. The constructor localizes the form, then ShowObject loads the available
''' commands, locations and groups and the user's stored allowances, and ShowUserRoleNScope draws
''' them into the list controls. Checking groups or toggling the super-user box re-runs
''' ShowUserRoleNScope. That call passes entries already granted by a selected group, or every entry
''' for a super user, to SetDisableCommands or SetDisableLocations, and it enables or disables the
''' command tabs. On OK, ValidateApply checks the input, UpdateObject copies the controls back into
''' the user, and BsUserSave persists it.
''' </summary>
Public Class AddEditUserUI
    Implements ILocalizable

#Region" Variable "
    ''' <summary>
    ''' Starts True so the first ShowUserRoleNScope call keeps the allowances loaded from storage
    ''' instead of reading back the still-empty list controls. ShowObject sets it False as its last
    ''' step.
    ''' </summary>
    Private _initializing As Boolean = True
    ''' <summary>
    ''' The user being edited. It is a fresh User when none is passed in, and it is replaced by the
    ''' picked user after browsing.
    ''' </summary>
    Private _user As User = Nothing
    ''' <summary>
    ''' Full sets of commands, locations and groups shown in each list, filled once by ShowObject.
    ''' </summary>
    Private _availableUserCommands As List(Of String)
    Private _availableMobileCommands As List(Of String)
    Private _availableAdminCommands As List(Of String)
    Private _availableLocation As Location.List
    Private _availableGroup As Group.List
    ''' <summary>
    ''' The user's own allowances. They start empty for a new user and are loaded from storage for a
    ''' saved one. After initialization, ShowUserRoleNScope refreshes them from the controls'
    ''' checked state so each redraw keeps the user's edits.
    ''' </summary>
    Private _allowedUserCommands As New AllowedCommandList
    Private _allowedMobileCommands As New AllowedCommandList
    Private _allowedAdminCommands As New AllowedCommandList
    Private _allowedLocation As New AllowedLocationList
    Private _allowedGroup As New AllowedGroupList
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Nothing creates a blank user, while a given user is edited with browsing disabled. The load
    ''' runs inside Try/Finally so EndTimelyOperation is called even if loading throws.
    ''' </summary>
    Public Sub New(Optional ByVal user As User = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Localize()

        ' Add any initialization after the InitializeComponent() call.
        If user Is Nothing Then
            Me._user = New User
        Else
            Me._user = user
            btnBrowseUser.Enabled = False
        End If

        Try
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            ShowObject()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try

    End Sub

    ''' <summary>
    ''' Sets every visible text from the application's localized string resources; the constructor
    ''' calls it before any data is loaded.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .AddEditUserUI_Text
            lblName.Text = .AddEditUserUI_lblUserName


            tpgUserInfo.Text = .AddEditUserUI_tpgUserInfo
            tpgCommands.Text = .AddEditUserUI_tpgCommands
            tpgAdminConsole.Text = .AddEditUserUI_tpgAdminConsole
            tpgScope.Text = .AddEditUserUI_tpgScope
            tpgMemberofGroups.Text = .AddEditUserUI_tpgMemberofGroups

            lblUserListInfo.Text = .AddEditUserGroupUI_lblUserListInfo

            lblInfo.Text = .AddEditUserUI_lblInfo
            btnBrowseUser.Text = .AddEditUserUI_btnBrowseUser
            btnClearUser.Text = .AddEditUserUI_btnClearUser

            lblDisplayName.Text = .AddEditUserUI_lblDisplayName
            lblPhone.Text = .AddEditUserUI_lblPhone
            lblCellPhone.Text = .AddEditUserUI_lblCellPhone
            lblEmail.Text = .AddEditUserUI_lblEmail
            lblComments.Text = .AddEditUserUI_lblComments
            lblUserDefaultLocation.Text = .AddEditUserUI_lblUserDefaultLocation
            lblMandatory.Text = .AddEditUserUI_lblMandatory

            chkSuperUser.Text = .AddEditUserUI_chkSystemUser

            radEnableAutoLogin.Text = .AddEditUserUI_chkEnableAutoLogin
            radEnableADSameLogon.Text = .AddEditUserUI_chkEnableADSameLogon

            txtSuperAdminInfo.Text = .AddEditUserUI_txtSuperAdminInfo

            btnOK.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel
        End With
    End Sub

    ''' <summary>
    ''' After OK, holds the values written by UpdateObject that were passed to the save.
    ''' </summary>
    Public ReadOnly Property User() As User
        Get
            Return Me._user
        End Get
    End Property

#End Region

#Region "User Info"
    ''' <summary>
    ''' Copies the user's fields into the controls, and enables the auto-logon options only while
    ''' _allowedGroup is empty. The default location is matched by ID number against the combo's
    ''' current items, so the combo must already be filled by LoadUserDefaultLocation. If no item
    ''' matches, the existing selection stays.
    ''' </summary>
    Private Sub ShowUserInfo()
        txtUserName.Text = Me._user.UserName
        pnlAutoLogonOption.Enabled = Me._allowedGroup.Count = 0
        radEnableAutoLogin.Checked = Me._user.Enableautologin
        radEnableADSameLogon.Checked = Me._user.EnableADSameLogon

        ' Show user detail
        txtDisplayName.Text = Me._user.DisplayName
        txtPhone.Text = Me._user.PhoneNumber
        txtCellPhone.Text = Me._user.CellPhone
        txtEmail.Text = Me._user.Email
        txtComments.Text = Me._user.Comments
        chkSuperUser.Checked = Me._user.IsSuperUser

        For Each loc As Location In cmbUserDefaultLocation.Items
            If loc.ID.Number = Me._user.DefaultLocation.ID.Number Then
                cmbUserDefaultLocation.SelectedItem = loc
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Initialize control"
    ''' <summary>
    ''' Order matters here. The lists get their parent captions, then the available items are
    ''' fetched, then each group gets its own allowances. The user's allowances follow, then the
    ''' group list is drawn, and only then the permission lists and info fields.
    ''' </summary>
    Private Sub ShowObject()
        Me._initializing = True

        Me.lstUserCommandList.Init(ManagerApplication.Singleton.Resources.Strings.UserCommand_VisitorsCommandParent)
        Me.lstMobileCommandList.Init(ManagerApplication.Singleton.Resources.Strings.MobileCommand_MobileCommandParent)
        Me.lstAdminCommandList.Init(ManagerApplication.Singleton.Resources.Strings.AdminCommand_AdminConsoleParent)
        Me.lstLocationList.Init(ManagerApplication.Singleton.Resources.Strings.LocationCommand_SolveZolocationParent)
        Me.lstGroupList.Init(ManagerApplication.Singleton.Resources.Strings.AddEditUserUI_tpgMemberofGroups)

        Me._availableUserCommands = RoleCommand.UserRoleCommand.GetUserCommands
        Me._availableMobileCommands = RoleCommand.MobileCommand.GetMobileCommands()

        Me._availableAdminCommands = RoleCommand.AdminCommand.GetAdminCommands
        Me._availableLocation = ManagerApplication.Singleton.GetLocations
        Me._availableGroup = ManagerApplication.Singleton.GetGroups

        ' Each group's allowance lists are attached once here. GetSelectedGroups returns these
        ' same objects, so later redraws read group grants without querying again.
        For Each gp As Group In Me._availableGroup
            gp.AllowedUserCommandList = ManagerApplication.Singleton.GetAllowedCommandList(gp, "__user")
            gp.AllowedMobileCommandList = ManagerApplication.Singleton.GetAllowedCommandList(gp, "__mobile")
            gp.AllowedAdminCommandList = ManagerApplication.Singleton.GetAllowedCommandList(gp, "__admin")
            gp.AllowedLocationList = ManagerApplication.Singleton.GetAllowedLocationList(gp)
        Next

        ' A user without an identity has nothing stored and keeps the empty lists from the field
        ' initializers.
        If Me._user.ID.HasIdentity Then
            Me._allowedUserCommands = ManagerApplication.Singleton.GetAllowedCommandList(Me._user, "__user")
            Me._allowedMobileCommands = ManagerApplication.Singleton.GetAllowedCommandList(Me._user, "__mobile")
            Me._allowedAdminCommands = ManagerApplication.Singleton.GetAllowedCommandList(Me._user, "__admin")
            Me._allowedLocation = ManagerApplication.Singleton.GetAllowedLocationList(Me._user)
            Me._allowedGroup = ManagerApplication.Singleton.GetAllowedGroupList(Me._user)
        End If

        'default for create user
        If Me._availableLocation.Count = 1 AndAlso Me._allowedLocation.Count = 0 Then
            Me._allowedLocation.Add(Me._availableLocation(0))
        End If

        ' Drawn before ShowUserRoleNScope, which reads the group list's checked state through
        ' GetSelectedGroups and for pnlAutoLogonOption.
        Me.lstGroupList.ShowGroups(Me._availableGroup, Me._allowedGroup)

        'Scope and Role
        Me.ShowUserRoleNScope()
        'User info
        Me.ShowUserInfo()

        ' The flag is cleared last. A chkSuperUser CheckedChanged raised while ShowUserInfo sets
        ' the box therefore redraws from the loaded allowances, not from the controls.
        SynchButtons()
        txtUserName.Focus()
        Me._initializing = False
    End Sub

#End Region

#Region "Update User object"
    ''' <summary>
    ''' Writes the controls back into the user before saving. Mobile commands, locations and groups
    ''' are always read from the lists. If no default location is selected, a blank Location is
    ''' stored.
    ''' </summary>
    Private Sub UpdateObject()
        Me._user.UserName = txtUserName.Text
        Me._user.Enableautologin = radEnableAutoLogin.Checked
        Me._user.EnableADSameLogon = radEnableADSameLogon.Checked
        Me._user.DisplayName = txtDisplayName.Text
        Me._user.PhoneNumber = txtPhone.Text
        Me._user.CellPhone = txtCellPhone.Text
        Me._user.Email = txtEmail.Text
        Me._user.Comments = txtComments.Text
        Me._user.IsSuperUser = chkSuperUser.Checked

        If cmbUserDefaultLocation.SelectedItem Is Nothing = False Then
            Me._user.DefaultLocation = CType(cmbUserDefaultLocation.SelectedItem, Location)
        Else
            Me._user.DefaultLocation = New Location
        End If

        ' Both tabs are disabled only when groups are selected and every one of them has a nonzero
        ' MobileUserOnly. In that case the user's own user and admin command lists are stored as
        ' Nothing.
        If tpgCommands.Enabled = False AndAlso tpgAdminConsole.Enabled = False Then
            Me._user.AllowedUserCommandList = Nothing
            Me._user.AllowedAdminCommandList = Nothing
        Else
            Me._user.AllowedUserCommandList = lstUserCommandList.GetSelectedCommandList
            Me._user.AllowedAdminCommandList = lstAdminCommandList.GetSelectedCommandList
        End If


        Me._user.AllowedMobileCommandList = lstMobileCommandList.GetSelectedCommandList
        Me._user.AllowedLocationList = lstLocationList.GetSelectedLocationList
        Me._user.AllowedGroupList = lstGroupList.GetSelectedGroupList
        ' The first selected group becomes the default group; with no groups checked, a blank
        ' Group is stored.
        If Me._user.AllowedGroupList.Count > 0 Then
            Me._user.DefaultGroup = Me._user.AllowedGroupList(0)
        Else
            Me._user.DefaultGroup = New Group
        End If
    End Sub
#End Region

#Region "Browse user"
    ''' <summary>
    ''' Swaps the user being edited for the one picked in the company-user dialog and refreshes only
    ''' the info fields. The permission lists keep their current state, and UpdateObject later
    ''' writes them into the picked user.
    ''' </summary>
    Private Sub btnBrowseUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseUser.Click
        Using ui As New SelectCompanyUserUI(False, Nothing, Nothing)
            If ui.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me._user = ui._selectedUser
                Me.ShowUserInfo()
            End If
        End Using
    End Sub
#End Region

    ''' <summary>
    ''' Blanks only the info fields. The user object changes when UpdateObject copies these empty
    ''' values back on OK.
    ''' </summary>
    Private Sub btnClearUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearUser.Click
        txtUserName.Text = String.Empty
        radEnableAutoLogin.Checked = False
        radEnableADSameLogon.Checked = False
        txtDisplayName.Text = String.Empty
        txtPhone.Text = String.Empty
        txtCellPhone.Text = String.Empty
        txtEmail.Text = String.Empty
        txtComments.Text = String.Empty
        chkSuperUser.Checked = False
    End Sub

#Region "User Role and Scope"
    ''' <summary>
    ''' Redraws every permission list. Outside initialization, it first captures the checked state
    ''' so the redraw keeps edits. Both tabs are re-enabled before ShowUserCommand and
    ''' ShowAdminCommand, which may disable them again for the selected groups. The default-location
    ''' combo is rebuilt last because it reads the checked locations that ShowLocation has just
    ''' drawn.
    ''' </summary>
    Private Sub ShowUserRoleNScope()
        pnlAutoLogonOption.Enabled = lstGroupList.GetSelectedGroupList.Count = 0
        If Me._initializing = False Then
            Me._allowedUserCommands = Me.lstUserCommandList.GetSelectedCommandList
            Me._allowedMobileCommands = Me.lstMobileCommandList.GetSelectedCommandList
            Me._allowedAdminCommands = Me.lstAdminCommandList.GetSelectedCommandList
            Me._allowedLocation = Me.lstLocationList.GetSelectedLocationList
        End If
        'default for create user
        If Me._availableLocation.Count = 1 AndAlso Me._allowedLocation.Count = 0 Then
            Me._allowedLocation.Add(Me._availableLocation(0))


        End If

        Me.tpgCommands.Enabled = True
        Me.tpgAdminConsole.Enabled = True
        Me.ShowUserCommand()
        Me.ShowMobileCommand()
        Me.ShowAdminCommand()
        Me.ShowLocation()
        Me.LoadUserDefaultLocation()
    End Sub

    ''' <summary>
    ''' Rebuilds the combo from the checked locations and keeps the previous selection by ID when it
    ''' is still checked, otherwise it selects the first. For example, if 7 was selected and 3 and 7
    ''' are checked, 7 stays selected. If 7 is then unchecked, 3 is chosen. With nothing checked,
    ''' the ID stays 0 and the combo is left empty.
    ''' </summary>
    Private Sub LoadUserDefaultLocation()
        'show default location
        Dim locationList As List(Of Location) = Me.lstLocationList.GetAllSelectedLocationList
        Dim seletedLocationId As Long = 0
        If Me.cmbUserDefaultLocation.SelectedItem Is Nothing = False Then
            seletedLocationId = CType(Me.cmbUserDefaultLocation.SelectedItem, Location).ID.Number
        End If

        Me.cmbUserDefaultLocation.Items.Clear()
        For Each loc As Location In locationList
            Me.cmbUserDefaultLocation.Items.Add(loc)
        Next
        Me.cmbUserDefaultLocation.DisplayMember = "LocationName"
        Me.cmbUserDefaultLocation.SelectedItem = locationList.Where(Function(l As Location) l.ID.Number = seletedLocationId).FirstOrDefault

        If Me.cmbUserDefaultLocation.SelectedItem Is Nothing AndAlso locationList.Count > 0 Then
            Me.cmbUserDefaultLocation.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Refreshes _allowedGroup from the group list. It returns the matching objects from
    ''' _availableGroup, matched by ID number, because only those carry the allowance lists loaded
    ''' in ShowObject.
    ''' </summary>
    Private Function GetSelectedGroups() As List(Of Group)
        Me._allowedGroup = Me.lstGroupList.GetSelectedGroupList
        Dim result As List(Of Group) = (From group As Group In Me._availableGroup
                                         Where (Me._allowedGroup.Any(Function(b As Group) (group.ID.Number = b.ID.Number)))).ToList
        Return result
    End Function

    ''' <summary>
    ''' Checks the user's own commands first. A super user then has every command passed to
    ''' SetDisableCommands; otherwise each command granted by a selected group is passed.
    ''' </summary>
    Private Sub ShowUserCommand()
        'show selected usercommand
        Me.lstUserCommandList.ShowCommands(Me._availableUserCommands, Me._allowedUserCommands)
        'check on super user
        If Me.chkSuperUser.Checked Then
            For Each command As String In Me._availableUserCommands
                Me.lstUserCommandList.SetDisableCommands(command)
            Next
        Else
            Dim listGroup As List(Of SolveZo.BusinessObjects.Group) = Me.GetSelectedGroups
            ' If any group is selected, both tabs are disabled, and any one group with
            ' MobileUserOnly equal to 0 turns them back on.
            If listGroup Is Nothing = False AndAlso listGroup.Count > 0 Then
                Me.tpgCommands.Enabled = False
                Me.tpgAdminConsole.Enabled = False
            End If
            If listGroup.Count > 0 Then
                For Each group As Group In listGroup
                    If group.MobileUserOnly = 0 Then
                        Me.tpgCommands.Enabled = True
                        Me.tpgAdminConsole.Enabled = True
                    End If
                    For Each command As String In group.AllowedUserCommandList
                        Me.lstUserCommandList.SetDisableCommands(command)
                    Next
                Next
            End If
        End If

        ' remove access group command if rco is not on
        If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn = False OrElse ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType <> PassageSystemSettings.PassageSystemModelTypes.RcoFL80 OrElse ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable = False Then
            Me.lstUserCommandList.SetDisableAccessGroupCommands(RoleCommand.UserRoleCommand.AccessGroupVisitor)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors ShowUserCommand for mobile commands but leaves the tabs alone. Mobile commands stay
    ''' editable whatever MobileUserOnly is.
    ''' </summary>
    Private Sub ShowMobileCommand()
        'show selected Mobile Command
        Me.lstMobileCommandList.ShowCommands(Me._availableMobileCommands, Me._allowedMobileCommands)
        'check on super user
        If Me.chkSuperUser.Checked Then
            For Each command As String In Me._availableMobileCommands
                Me.lstMobileCommandList.SetDisableCommands(command)
            Next
        Else
            Dim listGroup As List(Of SolveZo.BusinessObjects.Group) = Me.GetSelectedGroups
            If listGroup.Count > 0 Then
                For Each group As Group In listGroup
                    For Each command As String In group.AllowedMobileCommandList
                        Me.lstMobileCommandList.SetDisableCommands(command)
                    Next
                Next
            End If

        End If
        ' remove access group command if rco is not on
        If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn = False OrElse ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType <> PassageSystemSettings.PassageSystemModelTypes.RcoFL80 OrElse ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable = False Then
            Me.lstMobileCommandList.SetDisableAccessGroupCommands(RoleCommand.MobileCommand.AccessGroupVisitor)
        End If

    End Sub


    ''' <summary>
    ''' Repeats the tab rule from ShowUserCommand, so both methods leave the same tab state for the
    ''' same selected groups. For a super user the tabs stay enabled as set by ShowUserRoleNScope.
    ''' </summary>
    Private Sub ShowAdminCommand()
        'show selected admincommand
        Me.lstAdminCommandList.ShowCommands(Me._availableAdminCommands, Me._allowedAdminCommands)
        'check on super user
        If Me.chkSuperUser.Checked Then
            For Each command As String In Me._availableAdminCommands
                Me.lstAdminCommandList.SetDisableCommands(command)
            Next
        Else
            Dim listGroup As List(Of SolveZo.BusinessObjects.Group) = Me.GetSelectedGroups
            If listGroup Is Nothing = False AndAlso listGroup.Count > 0 Then
                Me.tpgCommands.Enabled = False
                Me.tpgAdminConsole.Enabled = False
            End If
            For Each group As Group In listGroup
                If group.MobileUserOnly = 0 Then
                    Me.tpgCommands.Enabled = True
                    Me.tpgAdminConsole.Enabled = True
                End If
                For Each command As String In group.AllowedAdminCommandList
                    Me.lstAdminCommandList.SetDisableCommands(command)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Locations are disabled by ID number, either all of them for a super user or those granted by
    ''' any selected group.
    ''' </summary>
    Private Sub ShowLocation()
        Me.lstLocationList.ShowLocations(Me._availableLocation, Me._allowedLocation, True)
        'check on super user
        If Me.chkSuperUser.Checked Then
            For Each loc As Location In Me._availableLocation
                Me.lstLocationList.SetDisableLocations(loc.ID.Number)
            Next
        Else
            Dim listGroup As List(Of SolveZo.BusinessObjects.Group) = Me.GetSelectedGroups
            For Each group As Group In listGroup
                For Each loc As Location In group.AllowedLocationList
                    Me.lstLocationList.SetDisableLocations(loc.ID.Number)
                Next
            Next
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Group membership changes grants, tab state and auto-logon availability, so everything is
    ''' redrawn.
    ''' </summary>
    Private Sub lstGroupList_GroupSelectionChanged() Handles lstGroupList.GroupCheckedChanged
        Me.ShowUserRoleNScope()
    End Sub

    ''' <summary>
    ''' A super user gets every entry disabled, and unchecking restores the group-based marking, so
    ''' a full redraw is needed.
    ''' </summary>
    Private Sub chkSuperUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSuperUser.CheckedChanged
        Me.ShowUserRoleNScope()
    End Sub

    ''' <summary>
    ''' Only the default-location choices depend on checked locations, so only the combo is rebuilt.
    ''' </summary>
    Private Sub lstLocationList_LocationCheckedChanged() Handles lstLocationList.LocationCheckedChanged
        Me.LoadUserDefaultLocation()
    End Sub

    ''' <summary>
    ''' Both auto-logon buttons share this Click handler and pass the clicked button and both
    ''' buttons to the helper.
    ''' </summary>
    Private Sub radAutoLogonOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEnableADSameLogon.Click, radEnableAutoLogin.Click
        Dim radSender As RadioButton = CType(sender, RadioButton)
        Helper.RadioButtonGroupClickCheckUncheck(radSender, Me.radEnableAutoLogin, Me.radEnableADSameLogon)
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        SynchButtons()
    End Sub

    Private Sub txtDisplayName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDisplayName.TextChanged
        SynchButtons()
    End Sub

    ''' <summary>
    ''' Trim makes whitespace-only names count as empty; both the user name and display name must be
    ''' filled.
    ''' </summary>
    Private Sub SynchButtons()
        btnOK.Enabled = txtUserName.Text.Trim <> String.Empty And txtDisplayName.Text.Trim <> String.Empty
    End Sub

    ''' <summary>
    ''' Runs again on OK even though SynchButtons already guards the user name. A missing location
    ''' shows a message and blocks the save.
    ''' </summary>
    Private Function ValidateApply() As Boolean
        If txtUserName.Text.Trim = String.Empty Then
            Return False
        End If

        If lstLocationList.GetAllSelectedLocationList.Count = 0 Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.AddEditUserUI_msgMustSelectAtleastOneLocation, ManagerApplication.Singleton.Resources.Strings.LocationPage_msgLocation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' If the save throws, EndTimelyOperation still runs, but DialogResult is never set, so the
    ''' dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not ValidateApply() Then Exit Sub

        'Record scope and role to user profile.       
        Me.UpdateObject()

        If Me._user.Password = String.Empty Then
            Me._user.Password = "Abcd123"
        End If

        Try
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            Dim bs As New BusinessServices.BsUserSave(Me._user, False)
            bs.Execute()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
        ' Setting DialogResult closes the modal dialog and reports OK to the caller, which can
        ' then read User.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
