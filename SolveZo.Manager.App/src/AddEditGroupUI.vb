' A dialog for creating a group or editing an existing one, with its name, its command lists, its
' locations, its member users and its two logon options. The constructor takes the given group or
' makes a new one, then ShowObject fills the list controls with every available entry and, for a
' group that already has an identity, the entries it currently allows. When OK is clicked,
' UpdateObject copies the form back into the group, and BsGroupSaveAll saves it. The allowed-list
' fields are shared between loading and saving.
Option Explicit On 

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects.PassageSystemSettings
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Public Class AddEditGroupUI
    Implements ILocalizable

    '********************************************************************************
    'Private Members
    '********************************************************************************
    Private _group As Group = Nothing

    'private list的是全部可供选择的command
    Private _availableUserCommands As List(Of String)
    Private _availableMobileCommands As List(Of String)
    Private _availableAdminCommands As List(Of String)

    Private _availableLocation As Location.List
    Private _availableUser As User.List
    ''' <summary>
    ''' These lists start empty, so a new group shows nothing allowed. ShowObject replaces them only
    ''' when the group already has an identity.
    ''' </summary>
    Private _allowedUserCommands As AllowedCommandList = New AllowedCommandList
    Private _allowedMobileCommands As AllowedCommandList = New AllowedCommandList
    Private _allowedAdminCommands As AllowedCommandList = New AllowedCommandList
    Private _allowedLocation As AllowedLocationList = New AllowedLocationList
    Private _allowedUser As AllowedUserList = New AllowedUserList

    Public Sub New(Optional ByVal group As Group = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Localize()

        ' Passing no group means the dialog creates a new one, which ShowObject then shows with
        ' its default values.
        If group Is Nothing Then
            _group = New Group()
        Else
            _group = group
        End If

        ' The Finally makes sure EndTimelyOperation runs even if loading throws, so every Begin
        ' call is paired with an End call.
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            ShowObject()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try

        txtGroupName.Select()
    End Sub

    '********************************************************************************
    'Methods
    '********************************************************************************
    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    '********************************************************************************
    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .AddEditUserGroupUI_Text
            lblName.Text = .AddEditUserGroupUI_lblGroupName

            tpgCommands.Text = .AddEditUserUI_tpgCommands
            tpgAdminCommands.Text = .AddEditUserUI_tpgAdminConsole
            tpgScope.Text = .AddEditUserGroupUI_tpgScope

            tpgGroupUsers.Text = .AddEditUserGroupUI_tpgMembers
            lblUserListInfo.Text = .AddEditUserGroupUI_lblUserListInfo
            chkMobileUserOnly.Text = .AddEditUserGroupUI_chkMobileUserOnly

            Me.btnOK.Text = .ButtonOK
            Me.btnCancel.Text = .ButtonCancel

            radEnableAutoLogin.Text = .AddEditUserUI_chkEnableAutoLogin
            radEnableADSameLogon.Text = .AddEditUserUI_chkEnableADSameLogon
        End With
    End Sub

    Private Sub ShowObject()
        txtGroupName.Text = _group.GroupName
        ' Setting Checked here raises chkMobileUserOnly_CheckedChanged when the value changes, so
        ' a loaded mobile-only group opens with the command and admin tabs already disabled.
        chkMobileUserOnly.Checked = Convert.ToBoolean(_group.MobileUserOnly)

        ' then the List Control
        lstUserCommandList.Init(ManagerApplication.Singleton.Resources.Strings.UserCommand_VisitorsCommandParent)
        lstMobileCommandList.Init(ManagerApplication.Singleton.Resources.Strings.MobileCommand_MobileCommandParent)
        lstAdminCommandList.Init(ManagerApplication.Singleton.Resources.Strings.AdminCommand_AdminConsoleParent)
        lstLocationList.Init(ManagerApplication.Singleton.Resources.Strings.LocationCommand_SolveZolocationParent)
        lstUserList.Init(ManagerApplication.Singleton.Resources.Strings.UserCommand_MemberofSolveZoParent)

        ' Get Available Commands which are not assigned


        _availableUserCommands = SolveZo.BusinessObjects.RoleCommand.UserRoleCommand.GetUserCommands
        _availableMobileCommands = SolveZo.BusinessObjects.RoleCommand.MobileCommand.GetMobileCommands
        _availableAdminCommands = SolveZo.BusinessObjects.RoleCommand.AdminCommand.GetAdminCommands

        _availableLocation = ManagerApplication.Singleton.GetLocations()
        _availableUser = ManagerApplication.Singleton.GetUsers()

        ' Only saved groups are queried. The "__user", "__mobile" and "__admin" keys choose which
        ' command category GetAllowedCommandList returns for the group.
        If _group.ID.HasIdentity Then
            _allowedUserCommands = ManagerApplication.Singleton.GetAllowedCommandList(_group, "__user")
            _allowedMobileCommands = ManagerApplication.Singleton.GetAllowedCommandList(_group, "__mobile")
            _allowedAdminCommands = ManagerApplication.Singleton.GetAllowedCommandList(_group, "__admin")
            _allowedLocation = ManagerApplication.Singleton.GetAllowedLocationList(_group)
            _allowedUser = ManagerApplication.Singleton.GetAllowedUserList(_group)
        End If

        ' Init User Commands
        lstUserCommandList.ShowCommands(_availableUserCommands, _allowedUserCommands)
        lstMobileCommandList.ShowCommands(_availableMobileCommands, _allowedMobileCommands)
        'Init Admin Commands
        lstAdminCommandList.ShowCommands(_availableAdminCommands, _allowedAdminCommands)
        lstLocationList.ShowLocations(_availableLocation, _allowedLocation, True)
        lstUserList.ShowUsers(_availableUser, _allowedUser)

        ' Access-group visitor commands stay enabled only when integration is on, the model is
        ' RcoRCardM5 and httpRcoEnable is set. For example, with integration on and model
        ' RcoRCardM5 but httpRcoEnable False, the right-hand operand is True, so both lists
        ' disable those commands.
        If Not (ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemModelTypes.RcoRCardM5SystemSetting) OrElse Not ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
            Me.lstUserCommandList.SetDisableAccessGroupCommands(SolveZo.BusinessObjects.RoleCommand.UserRoleCommand.AccessGroupVisitor)
            Me.lstMobileCommandList.SetDisableAccessGroupCommands(SolveZo.BusinessObjects.RoleCommand.MobileCommand.AccessGroupVisitor)
        End If

        radEnableAutoLogin.Checked = Convert.ToBoolean(_group.Enableautologin)
        radEnableADSameLogon.Checked = Convert.ToBoolean(_group.EnableADSameLogon)

        'Set the focus
        txtGroupName.Focus()

        ' This runs after the name is loaded, so a new group with an empty name opens with OK
        ' disabled.
        SynchButtons()
    End Sub

    Private Sub UpdateObject()
        _group.GroupName = txtGroupName.Text
        _group.MobileUserOnly = Convert.ToInt16(chkMobileUserOnly.Checked)

        ' For a mobile-only group, the user and admin command lists are cleared to Nothing, which
        ' matches the tabs being disabled. The mobile, location and user lists are copied in
        ' either case.
        If Not chkMobileUserOnly.Checked Then
            _group.AllowedUserCommandList = Me.lstUserCommandList.GetSelectedCommandList
            _group.AllowedAdminCommandList = Me.lstAdminCommandList.GetSelectedCommandList
        Else
            _group.AllowedUserCommandList = Nothing
            _group.AllowedAdminCommandList = Nothing
        End If

        _group.AllowedMobileCommandList = Me.lstMobileCommandList.GetSelectedCommandList
        _group.AllowedLocationList = lstLocationList.GetSelectedLocationList
        _group.AllowedUserList = lstUserList.GetSelectedUserList

        ' The booleans are stored as Int16 values, so True becomes 1 and False becomes 0, the
        ' reverse of the Convert.ToBoolean calls in ShowObject.
        _group.Enableautologin = Convert.ToInt16(radEnableAutoLogin.Checked)
        _group.EnableADSameLogon = Convert.ToInt16(radEnableADSameLogon.Checked)

    End Sub

    Private Sub radAutoLogonOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEnableADSameLogon.Click, radEnableAutoLogin.Click
        Dim rdo As RadioButton = CType(sender, RadioButton)

        ' Both logon radio buttons are handed over together with the one that was clicked, so the
        ' helper treats them as a single group.
        Helper.RadioButtonGroupClickCheckUncheck(rdo, New RadioButton() {radEnableAutoLogin, radEnableADSameLogon})
    End Sub

    ''' <summary>
    ''' The menu of the tabs checks all or no entries of the list on the shown tab, as the list's
    ''' own select-all and select-none do.
    ''' </summary>
    Private Sub tsmSelectall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectall.Click, tspSelectnone.Click
        ' This is a late-bound call through CObj, so it depends on the first control of the
        ' selected tab page having a SelectAll(Boolean) method. The sender test passes True for
        ' the select-all item and False for the select-none item.
        CObj(tabUserSettings.SelectedTab.Controls(0)).SelectAll(sender Is tsmSelectall)
    End Sub

    Private Sub txtGroupName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        SynchButtons()
    End Sub

    Private Sub SynchButtons()
        ' The name is trimmed, so a name made only of spaces, such as "   ", still leaves OK
        ' disabled.
        Me.btnOK.Enabled = txtGroupName.Text.Trim() <> String.Empty
    End Sub

    ''' <summary>
    ''' This repeats the check from SynchButtons as a guard inside the click handler itself.
    ''' </summary>
    Private Function ValidateApply() As Boolean
        If txtGroupName.Text.Trim() = String.Empty Then
            Return False
        End If
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ValidateApply() = False Then
            Exit Sub
        End If

        UpdateObject()

        Try
            ManagerApplication.Singleton.BeginTimelyOperation(True)

            ' Besides the group, whose AllowedUserList now holds the edited selection, this
            ' receives _allowedUser. That is the member list fetched in ShowObject, or the empty
            ' initial list for a new group.
            Dim bs As New BsGroupSaveAll(_group, _allowedUser)
            bs.Execute()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try

        ' DialogResult is set only after Execute returns. If the save throws, the Finally ends the
        ' operation and the exception goes on without OK being set.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub chkMobileUserOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMobileUserOnly.CheckedChanged
        ' The tab pages are disabled and enabled to match UpdateObject, which ignores the user and
        ' admin command selections for mobile-only groups.
        If Me.chkMobileUserOnly.Checked Then
            tpgCommands.Enabled = False
            tpgAdminCommands.Enabled = False
        Else
            tpgCommands.Enabled = True
            tpgAdminCommands.Enabled = True
        End If

    End Sub
End Class
