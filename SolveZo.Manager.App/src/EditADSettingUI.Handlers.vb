' Event handlers for a settings form that edits directory connections of five kinds (Active
' Directory, AD LDS, Tivoli, Active Directory over SSL and eDirectory) and chooses which OUs to
' import from. Each handler that contacts a directory switches on GetSelectedDirectoryType, checks
' the login through ImportHostListManager or eDirectoryListManager, and only then calls the loader
' for that kind. Every network path shows the wait cursor and calls BeginTimelyOperation, with
' EndTimelyOperation in a Finally block. The handlers share _currentAD and _globalSettings, and
' the save paths keep the order UpdateObject, SaveSettings, then FillADList.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.Windows.Forms
Imports SolveZo.ChatSMS
Imports System.DirectoryServices.Protocols
Imports System.Text


Partial Public Class EditADSettingUI
    Inherits System.Windows.Forms.Form

#Region "Get Property"
    ''' <summary>
    ''' Connect AD to get property.
    ''' </summary>
    Private Sub btnGetExtendedProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetExtendedProperty.Click
        ' The Finally block restores the cursor and ends the timely operation even when a call
        ' throws. For example, CInt throws on a non-numeric port box, and that exception still
        ' passes up after the cleanup.
        Try
            Cursor = Cursors.WaitCursor
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            ' In each branch the loader runs only when the validator returns True. A failed check
            ' ends the handler without loading anything, except in the eDirectory branch, which
            ' shows the error itself.
            Select Case GetSelectedDirectoryType().DirectoryType
                Case BusinessObjects.DirectoryTypes.ActiveDirectory
                    ' Plain Active Directory reads the SSL flag from the form's checkbox. The
                    ' Tivoli and SSL branches read it from _currentAD.UseSSLConnect.
                    If txtDomainPort.Text <> String.Empty Then
                        If ImportHostListManager.ValidateActiveDirectoryLogin(txtDomainName.Text, txtUserName.Text, txtPassword.Text, chkSSLConnect.Checked, True, CInt(txtDomainPort.Text)) Then
                            GetExtendedADProperty()
                        End If
                    Else
                        If ImportHostListManager.ValidateActiveDirectoryLogin(txtDomainName.Text, txtUserName.Text, txtPassword.Text, chkSSLConnect.Checked, True, 389) Then
                            GetExtendedADProperty()
                        End If
                    End If
                ' AD LDS is validated against the path from GetLdapPath rather than host and port,
                ' and it loads through GetADProperty, not GetExtendedADProperty.
                Case BusinessObjects.DirectoryTypes.ActiveDirectoryLDS
                    If ImportHostListManager.ValidateActiveDirectoryLoginLDS(GetLdapPath(), txtUserName.Text, txtPassword.Text, True) Then
                        GetADProperty()
                    End If
                Case BusinessObjects.DirectoryTypes.TivoliDirectory
                    ' Tivoli and AD SSL pass the port as raw text and take the root path, SSL flag
                    ' and authentication type from _currentAD. The root path link and
                    ' txtLDAPRootPath_Leave keep those values current.
                    If ImportHostListManager.ValidateTivoliDirectory(txtDomainName.Text, txtDomainPort.Text, _currentAD.LdapRootPath, txtUserName.Text, txtPassword.Text, _currentAD.UseSSLConnect, _currentAD.AuthenticationType, True) Then
                        GetADPropertyTivoliDirectory()
                    End If
                Case BusinessObjects.DirectoryTypes.ActiveDirectorySSL
                    If ImportHostListManager.ValidateActiveDirectorySSL(txtDomainName.Text, txtDomainPort.Text, _currentAD.LdapRootPath, txtUserName.Text, txtPassword.Text, _currentAD.UseSSLConnect, _currentAD.AuthenticationType, True) Then
                        GetADPropertyActiveDirectorySSL()
                    End If
                Case BusinessObjects.DirectoryTypes.eDirectory
                    Dim ex As Exception = Nothing
                    ' As in UpdateObject, a blank port box falls back to 389. On a failed login
                    ' the exception passed back ByRef is shown with the AD read error text.
                    If eDirectoryListManager.LoginValidate(txtDomainName.Text, If(txtDomainPort.Text <> String.Empty, CInt(txtDomainPort.Text), 389), txtUserName.Text, txtPassword.Text, _currentAD.UseSSLConnect, True, ex) Then
                        GetEDProperty()
                    Else
                        ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
                    End If
            End Select
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Enter acts like Tab and moves focus forward through tab stops and nested controls. Because
    ''' wrap is False, focus stays put on the last control.
    ''' </summary>
    Private Sub EditADSettingUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Anonymous mode empties both credential boxes, so empty strings reach the validators and
    ''' GetedirOUs skips Bind. Unchecking re-enables the boxes but does not bring back the cleared
    ''' text.
    ''' </summary>
    Private Sub chkIsAnonymous_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsAnonymous.CheckedChanged
        If chkIsAnonymous.Checked Then
            lblUserName.Enabled = False
            txtUserName.Text = ""
            txtUserName.Enabled = False

            lblPassword.Enabled = False
            txtPassword.Text = ""
            txtPassword.Enabled = False
        Else
            lblUserName.Enabled = True
            txtUserName.Enabled = True

            lblPassword.Enabled = True
            txtPassword.Enabled = True
        End If
    End Sub

#Region "OU control"
    Private Sub txtOU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOU.TextChanged
        ' The add button stays disabled until the box holds at least one character, the same guard
        ' txtOU_KeyDown applies for Enter.
        btnAddOU.Enabled = txtOU.TextLength > 0
    End Sub

    Private Sub btnAddOU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOU.Click
        AddItem()
    End Sub

    Private Sub txtOU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOU.KeyDown
        If e.KeyCode = Keys.Enter AndAlso txtOU.TextLength > 0 Then
            AddItem()
        End If
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        ' The third argument tells AddItem and RemoveItem to act on every item; btnAdd_Click and
        ' btnRemove_Click pass False instead.
        AddItem(lstAvailableOU, lstSelectedOU, True)
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        RemoveItem(lstSelectedOU, True)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Adding works only for the five listed directory kinds; any other selected kind makes the
        ' button do nothing.
        Select Case GetSelectedDirectoryType().DirectoryType
            Case DirectoryTypes.eDirectory, DirectoryTypes.ActiveDirectory, DirectoryTypes.ActiveDirectoryLDS, DirectoryTypes.TivoliDirectory, DirectoryTypes.ActiveDirectorySSL
                AddItem(lstAvailableOU, lstSelectedOU, False)
        End Select
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RemoveItem(lstSelectedOU, False)
    End Sub

    Private Sub lstAvailableOU_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAvailableOU.DoubleClick
        ' Double-click reuses the add path, then clears the selection so the next double-click
        ' starts from nothing selected.
        btnAdd_Click(sender, e)
        lstAvailableOU.SelectedItems.Clear()
    End Sub

    Private Sub lstSelectedOU_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectedOU.DoubleClick
        ' Editing opens only when exactly one OU is selected. After OK the same update, save and
        ' refresh order as btnUpdate_Click runs.
        If lstSelectedOU.SelectedItems.Count = 1 Then
            Dim item As DirectoryClass = CType(lstSelectedOU.SelectedItem, DirectoryClass)
            Dim ui As New EditLDAPUI(item, txtADName.Text, txtDomainName.Text, CType(cmbDirectoryType.SelectedItem, DirectoryType).DirectoryType)
            If ui.ShowDialog() = Windows.Forms.DialogResult.OK Then
                UpdateObject()
                SaveSettings()
                FillADList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' UpdateObject runs before SaveSettings, and FillADList runs last so the list is redrawn after
    ''' saving.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        UpdateObject()
        SaveSettings()
        FillADList()
    End Sub

    Private Sub btnSaveNClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNClose.Click
        UpdateObject()
        SaveSettings()
        Me.Close()
    End Sub

    ''' <summary>
    ''' _currentAD is removed from the saved list first and set to Nothing before FillADList runs,
    ''' so the refreshed list starts with no current entry.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        _globalSettings.ADSList.Remove(_currentAD)
        SaveSettings()
        _currentAD = Nothing
        FillADList()
    End Sub

    ''' <summary>
    ''' The import runs on the updated object without calling SaveSettings first.
    ''' </summary>
    Private Sub btnImportNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportNow.Click
        UpdateObject()
        StartImport()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' DialogResult is set to Cancel before closing so the caller can tell this close apart
        ' from the save paths.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    Private Sub btnLoadAvailableOU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadAvailableOU.Click
        ' Both strings are upper-cased, so a name that differs from _txtNewADText only in case
        ' still counts as unchanged. For example "new ad" matches "New AD", and the message is
        ' shown instead of connecting.
        If txtADName.Text.ToUpper <> _txtNewADText.ToUpper Then
            Try
                Cursor = Cursors.WaitCursor
                ManagerApplication.Singleton.BeginTimelyOperation(True)
                Select Case GetSelectedDirectoryType().DirectoryType
                    Case BusinessObjects.DirectoryTypes.ActiveDirectory
                        If txtDomainPort.Text <> String.Empty Then
                            If ImportHostListManager.ValidateActiveDirectoryLogin(txtDomainName.Text, txtUserName.Text, txtPassword.Text, chkSSLConnect.Checked, True, CInt(txtDomainPort.Text)) Then
                                LoadOUs()
                            End If
                        Else
                            If ImportHostListManager.ValidateActiveDirectoryLogin(txtDomainName.Text, txtUserName.Text, txtPassword.Text, chkSSLConnect.Checked, True, 389) Then
                                LoadOUs()
                            End If
                        End If
                    Case BusinessObjects.DirectoryTypes.ActiveDirectoryLDS
                        If ImportHostListManager.ValidateActiveDirectoryLoginLDS(GetLdapPath(), txtUserName.Text, txtPassword.Text, True) Then
                            LoadOUsLDS()
                        End If
                    Case BusinessObjects.DirectoryTypes.TivoliDirectory
                        If ImportHostListManager.ValidateTivoliDirectory(txtDomainName.Text, txtDomainPort.Text, _currentAD.LdapRootPath, txtUserName.Text, txtPassword.Text, _currentAD.UseSSLConnect, _currentAD.AuthenticationType, True) Then
                            LoadOUsTivoli()
                        End If
                    Case BusinessObjects.DirectoryTypes.ActiveDirectorySSL
                        If ImportHostListManager.ValidateActiveDirectorySSL(txtDomainName.Text, txtDomainPort.Text, _currentAD.LdapRootPath, txtUserName.Text, txtPassword.Text, _currentAD.UseSSLConnect, _currentAD.AuthenticationType, True) Then
                            LoadOUsADSSL()
                        End If
                    Case BusinessObjects.DirectoryTypes.eDirectory
                        ' This eDirectory check goes through
                        ' ImportHostListManager.eDirectoryLoginValidate with the port as text. The
                        ' Get Property handler uses eDirectoryListManager.LoginValidate instead.
                        If ImportHostListManager.eDirectoryLoginValidate(txtDomainName.Text, txtDomainPort.Text, _currentAD.LdapRootPath, txtUserName.Text, txtPassword.Text, _currentAD.UseSSLConnect, _currentAD.AuthenticationType, True) Then
                            LoadOUseDirectory()
                        End If
                End Select
            Finally
                ManagerApplication.Singleton.EndTimelyOperation()
                Cursor = Cursors.Default
            End Try
        Else
            With ManagerApplication.Singleton.Resources
                ' The message caption is the AD name label with every colon removed and a question
                ' mark added.
                .ShowMessage(.Strings.EditADSettingUI_msgADNameEmpty, .Strings.EditADSettingUI_lblADName.Replace(":", "") & "?")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Depth-first walk that appends each groupOfUniqueNames entry under BaseDN to ouList, each
    ''' followed at once by its own descendants, so the list reads as an indented tree. The caller
    ''' leaves level at -1 so the first level of results lands at depth 0.
    ''' </summary>
    Private Sub GetedirOUs(ByRef ouList As ArrayList, ByVal BaseDN As String, Optional ByVal level As Int32 = -1)
        Dim ouDirectory As DirectoryClass
        Dim strResults As New StringBuilder
        Dim LdapHost As String = txtDomainName.Text
        ' Used only when the port box is blank.
        Dim LdapPort As String = "389" ' "389" or "636" 
        Dim SearchFilter As String = "(|(objectClass=groupOfUniqueNames))"
        Dim Connect As Novell.Directory.Ldap.LdapConnection = New Novell.Directory.Ldap.LdapConnection
        ' Every recursive call opens its own connection and closes it only after its subtree
        ' finishes, so a tree n levels deep holds n connections open at once.
        Connect.Connect(LdapHost, Convert.ToInt32(If(txtDomainPort.Text <> String.Empty, txtDomainPort.Text, LdapPort)))
        Try
        ' In anonymous mode Bind is skipped and the search runs on the unbound connection.
        If Not chkIsAnonymous.Checked Then
            Connect.Bind(txtUserName.Text, txtPassword.Text)
        End If
        ' The increment turns the top call's -1 into 0, and each recursive call passes this value
        ' on, so children sit one level deeper.
        level = level + 1
        Dim SearchResults As Novell.Directory.Ldap.LdapSearchResults = Nothing
        Dim Cons As New Novell.Directory.Ldap.LdapSearchConstraints
        Cons.MaxResults = 0  'Default is 1000. 0 equals no limit.
        ' SCOPE_ONE searches only the direct children of BaseDN; deeper levels come from the recursive calls.
        SearchResults = Connect.Search(BaseDN, Novell.Directory.Ldap.LdapConnection.SCOPE_ONE, SearchFilter, Nothing, False, Cons)

        ' The Do loop calls next before testing hasMore, so the Count check is what keeps an empty
        ' result from being read.
        If SearchResults.Count > 0 Then
            Do
                ouDirectory = New DirectoryClass
                Dim entry As Novell.Directory.Ldap.LdapEntry = SearchResults.[next]()
                Dim Path As String = entry.DN
                Dim display As String = entry.DN
                ' Takes the value of the first naming component. For "cn=Sales,o=Acme",
                ' IndexOf("=") is 2 and IndexOf(",") is 8, so Substring(3, 5) gives "Sales".
                display = display.Substring(display.IndexOf("=") + 1, display.IndexOf(",") - display.IndexOf("=") - 1)
                If level > 0 Then
                    ' Indents by three spaces per level: at level 2, "Sales" becomes six spaces
                    ' followed by "Sales".
                    display = display.PadLeft(display.Length + (3 * level), " "c)
                End If
                ouDirectory.DirectoryName = display
                ouDirectory.DirectoryPath = Path
                ouList.Add(ouDirectory)
                ' The entry's full DN becomes the new search base, so its children are added right
                ' after it in the list.
                GetedirOUs(ouList, Path, level)
            Loop While SearchResults.hasMore()
        End If
        Finally
            Connect.Disconnect()
        End Try
    End Sub
#Region "View User"
    Private Sub btnViewUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewUsers.Click
        ' With nothing selected there is no OU to query, so the handler returns before any
        ' connection work.
        If lstSelectedOU.SelectedItem Is Nothing Then
            Return
        End If

        Dim hostList As New Host.List
        Try
            Cursor = Cursors.WaitCursor
            ManagerApplication.Singleton.BeginTimelyOperation(True)

            ' The selected OUs are appended to the OUList of the setting returned by GetADSetting,
            ' which is then passed to the fetch method.
            Dim ad As ADSetting = GetADSetting()

            For Each ou As Object In lstSelectedOU.SelectedItems
                ad.OUList.Add(CType(ou, BusinessObjects.DirectoryClass))
            Next
            Select Case GetSelectedDirectoryType().DirectoryType
                Case BusinessObjects.DirectoryTypes.ActiveDirectory
                    If txtDomainPort.Text <> String.Empty Then
                        If ImportHostListManager.ValidateActiveDirectoryLogin(txtDomainName.Text, txtUserName.Text, txtPassword.Text, chkSSLConnect.Checked, True, CInt(txtDomainPort.Text)) Then
                            Dim importHostList As New ImportHostListManager
                            hostList = importHostList.GetHostFromOU(ad, True)
                        End If
                    Else
                        If ImportHostListManager.ValidateActiveDirectoryLogin(txtDomainName.Text, txtUserName.Text, txtPassword.Text, chkSSLConnect.Checked, True, 389) Then
                            Dim importHostList As New ImportHostListManager
                            hostList = importHostList.GetHostFromOU(ad, True)
                        End If
                    End If
                Case BusinessObjects.DirectoryTypes.ActiveDirectoryLDS
                    If ImportHostListManager.ValidateActiveDirectoryLoginLDS(GetLdapPath(), txtUserName.Text, txtPassword.Text, True) Then
                        Dim importHostList As New ImportHostListManager
                        hostList = importHostList.GetHostFromOULDS(ad, True)
                    End If
                Case BusinessObjects.DirectoryTypes.TivoliDirectory
                    ' Tivoli and AD SSL fetch users directly, with no login check first.
                    Dim importHostList As New ImportHostListManager
                    hostList = importHostList.GetHostFromOUTivoli(ad, True)
                Case BusinessObjects.DirectoryTypes.ActiveDirectorySSL
                    Dim importHostList As New ImportHostListManager
                    hostList = importHostList.GetHostFromOUADSSL(ad, True)
                Case BusinessObjects.DirectoryTypes.eDirectory
                    If ImportHostListManager.eDirectoryLoginValidate(txtDomainName.Text, txtDomainPort.Text, _currentAD.LdapRootPath, txtUserName.Text, txtPassword.Text, _currentAD.UseSSLConnect, _currentAD.AuthenticationType, True) Then
                        Dim importHostList As New ImportHostListManager
                        hostList = importHostList.GetHostFromOUeDirectory(ad, True)
                    End If
            End Select

        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
            Cursor = Cursors.Default
        End Try

        ' The view dialog is always built and given its texts, but it is shown only when the fetch
        ' returned at least one host. hostList starts empty, and a failed check leaves it empty.
        Dim ui As New ViewUsersUI

        With ManagerApplication.Singleton.Resources.Strings

            ui.Text = .ADViewUsersUI_Text
            ui.InfoHeaderText = .ADViewUsersUI_lblInfoTextHeader
            ui.InfoText = .ADViewUsersUI_lblInfoText

        End With

        If hostList IsNot Nothing AndAlso hostList.Count <> 0 Then
            ui.ShowMe(hostList)
        End If
    End Sub
#End Region
    Private Sub lstSelectedOU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectedOU.SelectedIndexChanged
        'Select buttons
        btnViewUsers.Enabled = lstSelectedOU.SelectedItems.Count > 0
        ' Viewing, importing and reading properties all need at least one selected OU.
        btnImportNow.Enabled = lstSelectedOU.SelectedItems.Count > 0
        btnGetExtendedProperty.Enabled = lstSelectedOU.SelectedItems.Count > 0
    End Sub

    Private Sub chkADSyncWithDeletedUsers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkADSyncWithDeletedUsers.CheckedChanged
        ' The delete and disable options only matter while syncing deleted users is on.
        optDelete.Enabled = chkADSyncWithDeletedUsers.Checked
        optDisable.Enabled = chkADSyncWithDeletedUsers.Checked
    End Sub

    Private Sub btnDepartment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDepartment.Click
        ' Each fixed-value button passes its own list from _globalSettings, with its label text
        ' used as the title.
        ShowFixedValue(_globalSettings.ADDepartmentFixedValues, lblDepartment.Text)
    End Sub

    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click
        ShowFixedValue(_globalSettings.ADLocationFixedValues, lblLocation.Text)
    End Sub

    Private Sub btnCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompany.Click
        ShowFixedValue(_globalSettings.ADCompanyFixedValues, lblCompany.Text)
    End Sub

#Region "LDAP Root Path"
    Private Sub lnkAddLDAPRoot_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddLdapRoot.LinkClicked
        ' The dialog is filled from _currentAD and the form's port box. On OK, the root path, port
        ' and SSL flag are copied back to both the form and _currentAD.
        Dim ui As New EditADRootPath(_currentAD.AuthenticationType)
        ui.txtLDAPRootPath.Text = _currentAD.LdapRootPath
        ui.chkSSLConnect.Checked = _currentAD.UseSSLConnect
        ui.txtDomainPort.Text = txtDomainPort.Text
        If ui.ShowDialog = Windows.Forms.DialogResult.OK Then
            _currentAD.LdapRootPath = ui.txtLDAPRootPath.Text
            txtLDAPRootPath.Text = ui.txtLDAPRootPath.Text
            txtDomainPort.Text = ui.txtDomainPort.Text
            _currentAD.UseSSLConnect = ui.chkSSLConnect.Checked
            If ui.cmbAuthenticationTypes.SelectedItem Is Nothing Then
                ' If no authentication type was chosen, AuthenticationTypes.None is stored.
                _currentAD.AuthenticationType = DirectoryServices.AuthenticationTypes.None
            Else
                _currentAD.AuthenticationType = DirectCast(ui.cmbAuthenticationTypes.SelectedItem, DirectoryServices.AuthenticationTypes)
            End If
        End If
    End Sub
#End Region
    Private Sub chkActivateManualLDAPInput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateManualLDAPInput.CheckedChanged
        pnlManualLDAPInput.Visible = chkActivateManualLDAPInput.Checked
    End Sub

    Private Sub cbHostUserID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHostUserID.SelectedIndexChanged
        ' "[NONE]" stands for no host user ID. Choosing it unchecks and disables the add-as-users
        ' option and disables the group combo.
        If cbHostUserID.SelectedItem.ToString <> "[NONE]" Then
            chkAddImportedUsersAsUsersOn.Enabled = True
        Else
            chkAddImportedUsersAsUsersOn.Enabled = False
            chkAddImportedUsersAsUsersOn.Checked = False
            cboAddAsImportedUsersGroup.Enabled = False
        End If
    End Sub

    Private Sub cboAddAsImportedUsersGroup_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cboAddAsImportedUsersGroup.Format
        ' Only string formatting is handled: Group items show their GroupName, and any other item
        ' falls back to ToString.
        If e.DesiredType Is GetType(System.String) Then
            e.Value = If(TypeOf e.ListItem Is Group, CType(e.ListItem, Group).GroupName, e.ListItem.ToString)
        End If
    End Sub

    Private Sub chkAddImportedUsersAsUsersOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddImportedUsersAsUsersOn.CheckedChanged
        cboAddAsImportedUsersGroup.Enabled = chkAddImportedUsersAsUsersOn.Checked
    End Sub

    Private Sub chkSSLConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSSLConnect.CheckedChanged
        ' Only plain Active Directory links the port to SSL. Toggling sets 636 when the box is
        ' visible and checked and 389 otherwise, replacing any custom port, and writes both values
        ' into _currentAD.
        If GetSelectedDirectoryType().DirectoryType = DirectoryTypes.ActiveDirectory Then
            If chkSSLConnect.Visible AndAlso chkSSLConnect.Checked Then
                txtDomainPort.Text = "636"
            Else
                txtDomainPort.Text = "389"
            End If
            _currentAD.DomainPort = CInt(txtDomainPort.Text)
            _currentAD.UseSSLConnect = chkSSLConnect.Checked
        End If
    End Sub

    Private Sub txtLDAPRootPath_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLDAPRootPath.Leave
        ' Saving the text into _currentAD as focus leaves the box keeps it in step with what the
        ' Tivoli, SSL and eDirectory checks read.
        _currentAD.LdapRootPath = txtLDAPRootPath.Text
    End Sub

End Class
