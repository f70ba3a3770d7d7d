' Copies directory-connection settings between this edit form's controls and the current directory
' setting, and fills its organizational-unit and attribute lists from the directory server.
' UpdateObject writes every control value into _currentAD and the sync options into
' _globalSettings. The LoadOUs methods fetch units into a local ArrayList, refill lstAvailableOU
' from it and then call FillADProperty. The attribute methods share _PreviousFilledDomain and
' _ADPropertylist as a cache, so a repeat call with the same key reuses the last list instead of
' querying again. FillGroups fills a combo with a placeholder group followed by the application's
' groups.
#Region " Imports "

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework

#End Region

Partial Public Class EditADSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

#Region "Class Level variables"

#End Region

    ''' <summary>
    ''' Writes the form into _currentAD and _globalSettings; anything that reads _currentAD needs it
    ''' first, which is why GetExtendedADProperty calls it before querying. Each attribute combo
    ''' must have a selection, or SelectedItem.ToString throws.
    ''' </summary>
    Private Sub UpdateObject()

        _currentAD.DirectoryType = GetSelectedDirectoryType().DirectoryType
        _currentAD.ADname = txtADName.Text
        _currentAD.DomainName = txtDomainName.Text
        ' A blank port box falls back to 389, the standard LDAP port, so "" stores 389 and "636"
        ' stores 636. Any other non-numeric text makes CInt throw.
        If txtDomainPort.Text <> String.Empty Then
            _currentAD.DomainPort = CInt(txtDomainPort.Text)

        Else
            _currentAD.DomainPort = 389
        End If
        _currentAD.IsAnonymous = chkIsAnonymous.Checked
        _currentAD.UserName = txtUserName.Text
        _currentAD.Password = txtPassword.Text
        _currentAD.Interval = Convert.ToInt32(numTextInterval.Value)

        _currentAD.LdapRootPath = txtLDAPRootPath.Text

        _currentAD.FullName = cbfullname.SelectedItem.ToString()
        _currentAD.Email = cbEmail.SelectedItem.ToString()
        _currentAD.Phone = cbPhone.SelectedItem.ToString()
        ' Department, Location and Company swap the _useFixedValue display text for the
        ' "{%FIXED_VALUE%}" token. Replace works on any substring, so the token replaces that text
        ' wherever it appears in the item.
        _currentAD.Department = cbDepartment.SelectedItem.ToString.Replace(_useFixedValue, "{%FIXED_VALUE%}")
        _currentAD.Location = cbLocation.SelectedItem.ToString.Replace(_useFixedValue, "{%FIXED_VALUE%}")
        _currentAD.Company = cbCompany.SelectedItem.ToString.Replace(_useFixedValue, "{%FIXED_VALUE%}")
        _currentAD.CellPhone = cbCellPhone.SelectedItem.ToString()

        _currentAD.HostImage = cbHostImage.SelectedItem.ToString()
        _currentAD.HostUserID = cbHostUserID.SelectedItem.ToString()

        _currentAD.AddImportedUsersAsUsersOn = chkAddImportedUsersAsUsersOn.Checked
        ' The group ID is stored only when the option is checked and a group is chosen; otherwise
        ' it is reset to 0 so an old group is not kept.
        If chkAddImportedUsersAsUsersOn.Checked AndAlso cboAddAsImportedUsersGroup.SelectedItem IsNot Nothing Then
            _currentAD.AddAsImportedUsersGroupID = DirectCast(cboAddAsImportedUsersGroup.SelectedItem, Group).ID.Number
        Else
            _currentAD.AddAsImportedUsersGroupID = 0
        End If

        ' Both unit lists are cleared and rebuilt from the list boxes, so the object ends up
        ' mirroring them exactly. If an Add fails, a message is shown and the loop moves on to the
        ' next item.
        _currentAD.AvailableOUList.Clear()

        For Each _available As DirectoryClass In lstAvailableOU.Items
            Try
                _currentAD.AvailableOUList.Add(_available)

            Catch ex As Exception

                MessageBox.Show(ex.Message.ToString)
            End Try

        Next

        _currentAD.OUList.Clear()

        For Each _selectedOU As DirectoryClass In lstSelectedOU.Items
            Try
                _currentAD.OUList.Add(_selectedOU)

            Catch ex As Exception

                MessageBox.Show(ex.Message.ToString)
            End Try

        Next

        ' A new setting is switched to ClearState before it is added. A second UpdateObject call
        ' on the same object therefore skips this branch and does not add it to ADSList twice.
        If _currentAD.State = ADSetting.StateType.NewItem Then
            _currentAD.State = ADSetting.StateType.ClearState
            _globalSettings.ADSList.Add(_currentAD)
        End If

        'retrieve synchronize status
        _globalSettings.IsEnableADSyncWithDeletedUsers = chkADSyncWithDeletedUsers.Checked
        _globalSettings.IsADSyncWithDelete = optDelete.Checked
        _globalSettings.IsADSyncWithDisable = optDisable.Checked
        _globalSettings.ImportADAtTime = dtpImportAtTime.Value
    End Sub

    ''' <summary>
    ''' No query runs while the name box still holds the new-setting text (compared
    ''' case-insensitively); the available list is then just cleared. Errors go to the event log
    ''' only, and a failure before the Clear leaves the old items in place.
    ''' </summary>
    Private Sub LoadOUsTivoli()

        Try
            Dim ArrList As New ArrayList

            If (txtADName.Text.ToUpper <> _txtNewADText.ToUpper) Then

                Dim _listManager As New ImportHostListManager()

                _listManager.GetOrgUnitsTivoli(ArrList, _currentAD.LdapRootPath, -1)

            End If


            lstAvailableOU.Items.Clear()

            'fill all good
            For Each container As DirectoryClass In ArrList
                lstAvailableOU.Items.Add(container)

            Next

            FillADProperty()

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUsTivoli done", "SolveZo", EventLogEntryType.Information, 0)
        Catch ex As Exception
            Dim InnerExceptionString As String = "Empty"
            If ex.InnerException IsNot Nothing Then
                InnerExceptionString = ex.InnerException.ToString
            End If

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUsTivoli: " & " Error: " & ex.Message & "InnerException:" & InnerExceptionString, "SolveZo", EventLogEntryType.Error, 0)
        End Try


    End Sub

    ''' <summary>
    ''' Same flow as LoadOUsTivoli, but the units come from GetOrgUnitsADSSL.
    ''' </summary>
    Private Sub LoadOUsADSSL()

        Try
            Dim ArrList As New ArrayList

            If (txtADName.Text.ToUpper <> _txtNewADText.ToUpper) Then

                Dim _listManager As New ImportHostListManager()

                _listManager.GetOrgUnitsADSSL(ArrList, _currentAD.LdapRootPath, -1)

            End If

            lstAvailableOU.Items.Clear()

            'fill all good
            For Each container As DirectoryClass In ArrList
                lstAvailableOU.Items.Add(container)

            Next

            FillADProperty()

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUsADSSL done", "SolveZo", EventLogEntryType.Information, 0)

        Catch ex As Exception
            Dim InnerExceptionString As String = "Empty"
            If ex.InnerException IsNot Nothing Then
                InnerExceptionString = ex.InnerException.ToString
            End If

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUsADSSL: " & " Error: " & ex.Message & "InnerException:" & InnerExceptionString, "SolveZo", EventLogEntryType.Error, 0)
        End Try


    End Sub


    ''' <summary>
    ''' Same flow as LoadOUsTivoli, but the units come from GetOrgUnitseDirectory.
    ''' </summary>
    Private Sub LoadOUseDirectory()

        Try

            Dim ArrList As New ArrayList


            If (txtADName.Text.ToUpper <> _txtNewADText.ToUpper) Then

                Dim _listManager As New ImportHostListManager()

                _listManager.GetOrgUnitseDirectory(ArrList, _currentAD.LdapRootPath, -1)

            End If

            lstAvailableOU.Items.Clear()

            'fill all good
            For Each container As DirectoryClass In ArrList
                lstAvailableOU.Items.Add(container)

            Next

            FillADProperty()

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUseDirectory done", "SolveZo", EventLogEntryType.Information, 0)

        Catch ex As Exception
            Dim InnerExceptionString As String = "Empty"
            If ex.InnerException IsNot Nothing Then
                InnerExceptionString = ex.InnerException.ToString
            End If

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUseDirectory: " & " Error: " & ex.Message & "InnerException:" & InnerExceptionString, "SolveZo", EventLogEntryType.Error, 0)
        End Try


    End Sub

    ''' <summary>
    ''' Same query as LoadOUsADSSL, GetOrgUnitsADSSL on the stored root path; only the logged text
    ''' differs.
    ''' </summary>
    Private Sub LoadOUs()

        Try
            Dim ArrList As New ArrayList

            If (txtADName.Text.ToUpper <> _txtNewADText.ToUpper) Then

                Dim _listManager As New ImportHostListManager()

                _listManager.GetOrgUnitsADSSL(ArrList, _currentAD.LdapRootPath, -1)

            End If

            lstAvailableOU.Items.Clear()

            'fill all good
            For Each container As DirectoryClass In ArrList
                lstAvailableOU.Items.Add(container)

            Next

            FillADProperty()

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUsAD done", "SolveZo", EventLogEntryType.Information, 0)

        Catch ex As Exception
            Dim InnerExceptionString As String = "Empty"
            If ex.InnerException IsNot Nothing Then
                InnerExceptionString = ex.InnerException.ToString
            End If

            LogEvent.AddEventLog("", "EditADSettingUI:LoadOUsAD: " & " Error: " & ex.Message & "InnerException:" & InnerExceptionString, "SolveZo", EventLogEntryType.Error, 0)
        End Try


    End Sub

    ''' <summary>
    ''' Unlike the other loaders this has no Try block, so a failed query or a bad port value
    ''' reaches the caller.
    ''' </summary>
    Private Sub LoadOUsLDS()

        Dim ArrList As New ArrayList

        For Each container As DirectoryClass In ArrList
            lstAvailableOU.Items.Add(container)

        Next


        If (txtADName.Text.ToUpper <> _txtNewADText.ToUpper) Then

            ' Only the Active Directory, LDS and eDirectory types query the server. For any other
            ' type ArrList stays empty, so the list box ends up cleared.
            Select Case GetSelectedDirectoryType().DirectoryType

                Case DirectoryTypes.ActiveDirectory, DirectoryTypes.ActiveDirectoryLDS
                    Dim _listManager As New ImportHostListManager()

                    ' Credentials come straight from the text boxes, while the SSL flag and
                    ' authentication type are read from _currentAD, so these reflect the last
                    ' UpdateObject rather than the current form.
                    _listManager.GetOrgUnits(ArrList, GetLdapPath(), -1, txtUserName.Text, txtPassword.Text, _
                                             _currentAD.UseSSLConnect, _currentAD.AuthenticationType)

                Case DirectoryTypes.eDirectory

                    Dim readException As Exception = Nothing

                    ' As in UpdateObject, a blank port box falls back to 389. Other text must be a number.
                    eDirectoryListManager.GetOrganizationalUnits(ArrList, _currentAD.LdapRootPath, _
                                                                 If(txtDomainPort.Text <> String.Empty, CInt(txtDomainPort.Text), 389), -1, txtUserName.Text, txtPassword.Text, readException)

            End Select

        End If


        ' The list is cleared before refilling, so only the units from this query remain.
        lstAvailableOU.Items.Clear()

        For Each container As DirectoryClass In ArrList
            lstAvailableOU.Items.Add(container)

        Next

        FillADProperty()

    End Sub


    ''' <summary>
    ''' Reads the extended attributes for the unit chosen in lstSelectedOU. It returns without
    ''' querying when nothing is selected, though UpdateObject has already run.
    ''' </summary>
    Private Sub GetExtendedADProperty()

        UpdateObject()

        If lstSelectedOU.SelectedItem Is Nothing Then

            Return
        End If

        Dim directory As DirectoryClass = Nothing

        ' With several units selected, the loop leaves directory pointing at the last one.
        For Each dir As Object In lstSelectedOU.SelectedItems
            directory = DirectCast(dir, DirectoryClass)
        Next


        'Check if user has change the domain.
        'If domain did not change, then reuse the current property if list is not empty
        If _PreviousFilledDomain <> directory.DirectoryPath Then

            ' The cache is keyed on the unit's path. A Nothing result leaves both the key and
            ' _currentAD's list unchanged, so the next call for the same path queries again.
            Dim manager As New ImportHostListManager()
            _ADPropertylist = manager.GetExtendedADProperties(_currentAD, directory)

            If _ADPropertylist IsNot Nothing Then
                _currentAD.ADPropertylist = _ADPropertylist
                _PreviousFilledDomain = directory.DirectoryPath
            End If
        Else
            _currentAD.ADPropertylist = _ADPropertylist
        End If

        FillADProperty()

    End Sub

    ''' <summary>
    ''' The cache is keyed on the domain text. Unlike GetExtendedADProperty, the key is updated
    ''' whatever the query returns, so a failed or empty read is reused until the domain changes.
    ''' </summary>
    Private Sub GetADProperty()

        'Check if user has change the domain.
        'If domain did not change, then reuse the current property if list is not empty
        If _PreviousFilledDomain <> txtDomainName.Text Then

            Dim manager As New ImportHostListManager()

            _ADPropertylist = manager.GetADProperties(GetLdapPath(), txtUserName.Text, txtPassword.Text)
            _currentAD.ADPropertylist = _ADPropertylist
            'set to new domain value
            _PreviousFilledDomain = txtDomainName.Text

        Else
            _currentAD.ADPropertylist = _ADPropertylist
        End If

        FillADProperty()

    End Sub

    ''' <summary>
    ''' Only the first selected unit is used because of Exit For. Its own filter replaces the
    ''' organizationalPerson default when it is not blank. With no units selected, the query runs on
    ''' an empty DirectoryClass with filtering off.
    ''' </summary>
    Private Sub GetADPropertyTivoliDirectory()

        Dim _UseFilter As Boolean = False
        Dim _strFilter As String = "objectClass=organizationalPerson"
        Dim currentDirectory As New DirectoryClass()

        For Each _selectedDirectory As Object In lstSelectedOU.Items

            currentDirectory = DirectCast(_selectedDirectory, DirectoryClass)

            If currentDirectory.DirectoryFilter <> "" Then
                _strFilter = currentDirectory.DirectoryFilter
            End If

            _UseFilter = True
            Exit For

        Next

        'Check if user has change the domain.
        'If domain did not change, then reuse the current property if list is not empty
        If _PreviousFilledDomain <> txtDomainName.Text Then

            ' The cache key is the domain text even though the query uses the unit's path.
            ' Changing the selected unit without changing the domain therefore reuses the old
            ' list.
            Dim manager As New ImportHostListManager()

            _ADPropertylist = manager.GetADPropertiesTivoliDirectory(currentDirectory.DirectoryPath, _UseFilter, _strFilter)
            _currentAD.ADPropertylist = _ADPropertylist
            'set to new domain value
            _PreviousFilledDomain = txtDomainName.Text
        Else
            _currentAD.ADPropertylist = _ADPropertylist
        End If

        FillADProperty()

    End Sub

    ''' <summary>
    ''' Same as GetADPropertyTivoliDirectory, except the default filter is
    ''' objectClass=organizationalUnit.
    ''' </summary>
    Private Sub GetADPropertyActiveDirectorySSL()

        Dim _UseFilter As Boolean = False
        Dim _strFilter As String = "objectClass=organizationalUnit"
        Dim currentDirectory As New DirectoryClass()

        For Each _selectedDirectory As Object In lstSelectedOU.Items

            currentDirectory = DirectCast(_selectedDirectory, DirectoryClass)

            If currentDirectory.DirectoryFilter <> "" Then
                _strFilter = currentDirectory.DirectoryFilter
            End If

            _UseFilter = True
            Exit For

        Next

        'Check if user has change the domain.
        'If domain did not change, then reuse the current property if list is not empty
        If _PreviousFilledDomain <> txtDomainName.Text Then

            Dim manager As New ImportHostListManager()

            _ADPropertylist = manager.GetADPropertiesActiveDirectorySSL(currentDirectory.DirectoryPath, _UseFilter, _strFilter)
            _currentAD.ADPropertylist = _ADPropertylist
            'set to new domain value
            _PreviousFilledDomain = txtDomainName.Text
        Else
            _currentAD.ADPropertylist = _ADPropertylist
        End If

        FillADProperty()

    End Sub

    ''' <summary>
    ''' A blank port box falls back to 389. Other text must be a number, or CInt throws.
    ''' </summary>
    Private Sub GetEDProperty()

        'Check if user has change the domain.
        'If domain did not change, then reuse the current property if list is not empty
        If _PreviousFilledDomain <> txtDomainName.Text Then

            ' The read error is handed back in readException and checked below, rather than being
            ' caught here.
            Dim readException As Exception = Nothing
            _ADPropertylist = eDirectoryListManager.GetProperties(txtDomainName.Text, _
                                                                  If(txtDomainPort.Text <> String.Empty, CInt(txtDomainPort.Text), 389), txtUserName.Text, txtPassword.Text, readException, _currentAD.UseSSLConnect)


            ' The error is shown and the returned list is still assigned, but the domain is cached
            ' only after a successful read, so retrying the same domain reads again.
            If readException IsNot Nothing Then
                DirectCast(ManagerApplication.Singleton.Resources, AppResources).ShowException(readException, _
                                                                                        ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            End If

            _currentAD.ADPropertylist = _ADPropertylist
            'set to new domain value
            If readException Is Nothing Then
                _PreviousFilledDomain = txtDomainName.Text
            End If
        Else
            _currentAD.ADPropertylist = _ADPropertylist
        End If

        FillADProperty()

    End Sub

    ''' <summary>
    ''' The combo is cleared, then filled with a placeholder Group whose name is
    ''' _cmbSelectGroupItemText, followed by the application's groups. Index 0 selects the
    ''' placeholder. Because the placeholder is also a Group, the DirectCast in UpdateObject still
    ''' succeeds if it stays selected.
    ''' </summary>
    Private Sub FillGroups(ByVal cmb As ComboBox)


        cmb.Items.Clear()

        Dim grp As New Group()

        grp.GroupName = _cmbSelectGroupItemText


        cmb.Items.Add(grp)

        Dim _groups As Group.List = ManagerApplication.Singleton.GetGroups()
        For Each _groupCurrent As Group In _groups
            cmb.Items.Add(_groupCurrent)
        Next
        ' Selecting index 0 means the combo never has Nothing selected once it is filled.
        cmb.SelectedIndex = 0


    End Sub

End Class
