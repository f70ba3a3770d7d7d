' Fills and drives the directory-settings form. It loads the attribute-mapping combo boxes from
' the current ADSetting's property list, moves organizational-unit entries between list boxes,
' saves global and import-schedule settings, and runs a host import from the chosen directory.
' FillADProperty runs again whenever cbADList_SelectedIndexChanged changes _currentAD or the
' fixed-value dialog returns OK, and it grows _currentAD.ADPropertylist in place, which
' SetSelectedItem then checks when picking defaults. StartImport chains ReadExternalHostList, a
' confirmation prompt, a merge with stored hosts, per-host saves and a deletion sync, all inside a
' timely-operation scope. GetSelectedDirectoryType decides the branch in nearly every step.
Imports System.Net.Mail

Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.ChatSMS
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessServices.Exceptions
Imports BOD = SolveZo.BusinessObjects

Partial Public Class EditADSettingUI
    Inherits System.Windows.Forms.Form
    Implements Alnovik.ApplicationFramework.ILocalizable

#Region "Methods"

    ''' <summary>
    ''' Rebuilds all nine mapping combos. The combos are emptied and switched to sorted mode first.
    ''' The shared property list is then topped up, every attribute is copied into every combo, and
    ''' finally each combo gets a selection. The list lives on _currentAD and is only ever added to,
    ''' so the attributes from earlier calls and earlier directory types stay in it.
    ''' </summary>
    Private Sub FillADProperty()
        'Clear available data first
        ComboClearAndSort(cbfullname)
        ComboClearAndSort(cbEmail)
        ComboClearAndSort(cbPhone)
        ComboClearAndSort(cbDepartment)
        ComboClearAndSort(cbLocation)
        ComboClearAndSort(cbCompany)
        ComboClearAndSort(cbCellPhone)
        ComboClearAndSort(cbHostImage)
        ComboClearAndSort(cbHostUserID)

        'Default Item
        If _currentAD.ADPropertylist Is Nothing Then
            ' The new list is stored both in the form field and on the setting, so both names
            ' refer to the same list from here on.
            _ADPropertylist = New List(Of String)()
            _currentAD.ADPropertylist = _ADPropertylist
        End If
        If _currentAD.ADPropertylist IsNot Nothing Then
            ' The Contains guards make repeated calls idempotent. Contains is case-sensitive,
            ' though: after an LDS pass adds "displayname", a later pass for another type still
            ' adds "displayName", and both entries then appear in every combo.
            If Not _currentAD.ADPropertylist.Contains("[NONE]") Then
                _currentAD.ADPropertylist.Insert(0, "[NONE]")
            End If

            'Adding more item to a propertylist in order to show the rest of ad property that user wants to view. 
            If GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.LDS Then
                'Default ad property of LDS
                If Not _currentAD.ADPropertylist.Contains("displayname") Then
                    ' LDS branch: the first group supplies the defaults used by SetSelectedItem
                    ' below, and the second group only widens the choices shown to the user.
                    _currentAD.ADPropertylist.Add("displayname")
                End If
                If Not _currentAD.ADPropertylist.Contains("mail") Then
                    _currentAD.ADPropertylist.Add("mail")
                End If
                If Not _currentAD.ADPropertylist.Contains("telephoneNumber") Then
                    _currentAD.ADPropertylist.Add("telephoneNumber")
                End If
                If Not _currentAD.ADPropertylist.Contains("department") Then
                    _currentAD.ADPropertylist.Add("department")
                End If
                If Not _currentAD.ADPropertylist.Contains("company") Then
                    _currentAD.ADPropertylist.Add("company")
                End If
                If Not _currentAD.ADPropertylist.Contains("mobile") Then
                    _currentAD.ADPropertylist.Add("mobile")
                End If
                If Not _currentAD.ADPropertylist.Contains("thumbnailPhoto") Then
                    _currentAD.ADPropertylist.Add("thumbnailPhoto")
                End If
                If Not _currentAD.ADPropertylist.Contains("userPrincipalName") Then
                    _currentAD.ADPropertylist.Add("userPrincipalName")
                End If
                'More ad property of LDS
                If Not _currentAD.ADPropertylist.Contains("distinguishedName") Then
                    _currentAD.ADPropertylist.Add("distinguishedName")
                End If
                If Not _currentAD.ADPropertylist.Contains("employeeID") Then
                    _currentAD.ADPropertylist.Add("employeeID")
                End If
                If Not _currentAD.ADPropertylist.Contains("employeeNumber") Then
                    _currentAD.ADPropertylist.Add("employeeNumber")
                End If
                If Not _currentAD.ADPropertylist.Contains("employeeType") Then
                    _currentAD.ADPropertylist.Add("employeeType")
                End If
                If Not _currentAD.ADPropertylist.Contains("givenName") Then
                    _currentAD.ADPropertylist.Add("givenName")
                End If
                If Not _currentAD.ADPropertylist.Contains("homePhone") Then
                    _currentAD.ADPropertylist.Add("homePhone")
                End If
                If Not _currentAD.ADPropertylist.Contains("name") Then
                    _currentAD.ADPropertylist.Add("name")
                End If
                If Not _currentAD.ADPropertylist.Contains("photo") Then
                    _currentAD.ADPropertylist.Add("photo")
                End If
                If Not _currentAD.ADPropertylist.Contains("postalAddress") Then
                    _currentAD.ADPropertylist.Add("postalAddress")
                End If
                If Not _currentAD.ADPropertylist.Contains("postalCode") Then
                    _currentAD.ADPropertylist.Add("postalCode")
                End If
                If Not _currentAD.ADPropertylist.Contains("postOfficeBox") Then
                    _currentAD.ADPropertylist.Add("postOfficeBox")
                End If
                If Not _currentAD.ADPropertylist.Contains("primaryInternationalISDNumber") Then
                    _currentAD.ADPropertylist.Add("primaryInternationalISDNumber")
                End If
                If Not _currentAD.ADPropertylist.Contains("serialNumber") Then
                    _currentAD.ADPropertylist.Add("serialNumber")
                End If
                If Not _currentAD.ADPropertylist.Contains("street") Then
                    _currentAD.ADPropertylist.Add("street")
                End If
                If Not _currentAD.ADPropertylist.Contains("streetAddress") Then
                    _currentAD.ADPropertylist.Add("streetAddress")
                End If
                If Not _currentAD.ADPropertylist.Contains("telexNumber") Then
                    _currentAD.ADPropertylist.Add("telexNumber")
                End If
                If Not _currentAD.ADPropertylist.Contains("title") Then
                    _currentAD.ADPropertylist.Add("title")
                End If
                If Not _currentAD.ADPropertylist.Contains("uid") Then
                    _currentAD.ADPropertylist.Add("uid")
                End If
            ElseIf GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.Tivoli Then
                'Default ad property of Tivoli
                If Not _currentAD.ADPropertylist.Contains("objectclass") Then
                    ' Tivoli branch. It adds no "department", "company" or "telephoneNumber", so
                    ' defaults naming those attributes only match if an earlier pass for another
                    ' type left them in the list.
                    _currentAD.ADPropertylist.Add("objectclass")
                End If
                If Not _currentAD.ADPropertylist.Contains("displayName") Then
                    _currentAD.ADPropertylist.Add("displayName")
                End If
                If Not _currentAD.ADPropertylist.Contains("givenName") Then
                    _currentAD.ADPropertylist.Add("givenName")
                End If
                If Not _currentAD.ADPropertylist.Contains("mobile") Then
                    _currentAD.ADPropertylist.Add("mobile")
                End If
                If Not _currentAD.ADPropertylist.Contains("cn") Then
                    _currentAD.ADPropertylist.Add("cn")
                End If
                'More ad property of Tivoli
                If Not _currentAD.ADPropertylist.Contains("hsaIdentity") Then
                    _currentAD.ADPropertylist.Add("hsaIdentity")
                End If
                If Not _currentAD.ADPropertylist.Contains("mail") Then
                    _currentAD.ADPropertylist.Add("mail")
                End If
                If Not _currentAD.ADPropertylist.Contains("sn") Then
                    _currentAD.ADPropertylist.Add("sn")
                End If
                If Not _currentAD.ADPropertylist.Contains("personalIdentityNumber") Then
                    _currentAD.ADPropertylist.Add("personalIdentityNumber")
                End If
                If Not _currentAD.ADPropertylist.Contains("uid") Then
                    _currentAD.ADPropertylist.Add("uid")
                End If
            Else
                'Default ad property
                If Not _currentAD.ADPropertylist.Contains("displayName") Then
                    ' This branch covers every type other than LDS and Tivoli, including AD, ADSSL
                    ' and eDirectory.
                    _currentAD.ADPropertylist.Add("displayName")
                End If
                If Not _currentAD.ADPropertylist.Contains("givenName") Then
                    _currentAD.ADPropertylist.Add("givenName")
                End If
                If Not _currentAD.ADPropertylist.Contains("sn") Then
                    _currentAD.ADPropertylist.Add("sn")
                End If
                If Not _currentAD.ADPropertylist.Contains("mail") Then
                    _currentAD.ADPropertylist.Add("mail")
                End If
                If Not _currentAD.ADPropertylist.Contains("telephoneNumber") Then
                    _currentAD.ADPropertylist.Add("telephoneNumber")
                End If
                If Not _currentAD.ADPropertylist.Contains("department") Then
                    _currentAD.ADPropertylist.Add("department")
                End If
                If Not _currentAD.ADPropertylist.Contains("company") Then
                    _currentAD.ADPropertylist.Add("company")
                End If
                If Not _currentAD.ADPropertylist.Contains("mobile") Then
                    _currentAD.ADPropertylist.Add("mobile")
                End If
                If Not _currentAD.ADPropertylist.Contains("thumbnailPhoto") Then
                    _currentAD.ADPropertylist.Add("thumbnailPhoto")
                End If
                If Not _currentAD.ADPropertylist.Contains("sAMAccountName") Then
                    _currentAD.ADPropertylist.Add("sAMAccountName")
                End If
            End If
            ' Every combo gets the same attribute entries. Because Sorted is on, they appear
            ' alphabetically rather than in list order, so "[NONE]" sits wherever the sort puts
            ' it.
            For Each tempAdproperty In _currentAD.ADPropertylist

                cbfullname.Items.Add(tempAdproperty)
                cbEmail.Items.Add(tempAdproperty)
                cbPhone.Items.Add(tempAdproperty)
                cbDepartment.Items.Add(tempAdproperty)
                cbLocation.Items.Add(tempAdproperty)
                cbCompany.Items.Add(tempAdproperty)
                cbCellPhone.Items.Add(tempAdproperty)
                cbHostImage.Items.Add(tempAdproperty)
                cbHostUserID.Items.Add(tempAdproperty)
            Next

            ' Fixed values go only to the department, location and company combos, as "[" +
            ' _useFixedValue + value + "]". For a value "Sales" that gives one bracketed item
            ' built from that prefix and "Sales". These items are not in ADPropertylist, so
            ' SetSelectedItem never picks one as a default.
            For Each tempValue In _globalSettings.ADDepartmentFixedValues
                cbDepartment.Items.Add("[" & _useFixedValue & tempValue & "]")
            Next

            For Each tempValue In _globalSettings.ADLocationFixedValues
                cbLocation.Items.Add("[" & _useFixedValue & tempValue & "]")
            Next

            For Each tempValue In _globalSettings.ADCompanyFixedValues
                cbCompany.Items.Add("[" & _useFixedValue & tempValue & "]")
            Next
        End If
        'Fullname
        cbfullname.Items.Add("Full name (First name + Last name)")

        'LDS
        If GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.LDS Then
            'Default ad property of LDS
            SetSelectedItem(cbfullname, _currentAD.FullName, "displayname")
            ' LDS selections. A stored mapping wins; otherwise the named attribute is chosen.
            ' Location passes an empty default, so an unmapped location falls back to index 0 of
            ' the sorted combo.
            SetSelectedItem(cbEmail, _currentAD.Email, "mail")
            SetSelectedItem(cbPhone, _currentAD.Phone, "telephoneNumber")
            ' Stored department, location and company values may contain the token
            ' {%FIXED_VALUE%}. Replacing it with _useFixedValue turns a stored fixed value into
            ' the exact text of the matching bracketed combo item.
            SetSelectedItem(cbDepartment, _currentAD.Department.Replace("{%FIXED_VALUE%}", _useFixedValue), "department")
            SetSelectedItem(cbLocation, _currentAD.Location.Replace("{%FIXED_VALUE%}", _useFixedValue), String.Empty)
            SetSelectedItem(cbCompany, _currentAD.Company.Replace("{%FIXED_VALUE%}", _useFixedValue), "company")
            SetSelectedItem(cbCellPhone, _currentAD.CellPhone, "mobile")
            ' The image mapping defaults to "[NONE]", which the code above guarantees is in the
            ' list.
            SetSelectedItem(cbHostImage, _currentAD.HostImage, "[NONE]")
            SetSelectedItem(cbHostUserID, _currentAD.HostUserID, "userPrincipalName")
        ElseIf GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.Tivoli Then
            ' With an empty FullName, this call selects displayName and the next call then selects
            ' givenName, so givenName is what remains. With a stored FullName, both calls select
            ' that same item.
            SetSelectedItem(cbfullname, _currentAD.FullName, "displayName")
            SetSelectedItem(cbfullname, _currentAD.FullName, "givenName") ' try to send two item 

            SetSelectedItem(cbCellPhone, _currentAD.CellPhone, "mobile")
            SetSelectedItem(cbEmail, _currentAD.Email, "mail")
            SetSelectedItem(cbHostUserID, _currentAD.HostUserID, "uid")

            ' "[NONE]" is the default here because the Tivoli branch adds no telephone attribute.
            SetSelectedItem(cbPhone, _currentAD.Phone, "[NONE]") ' not found
            ' Unless an earlier pass added "department" or "company", these defaults fail the
            ' Contains check in SetSelectedItem, and the combo falls back to index 0.
            SetSelectedItem(cbDepartment, _currentAD.Department.Replace("{%FIXED_VALUE%}", _useFixedValue), "department")
            SetSelectedItem(cbLocation, _currentAD.Location.Replace("{%FIXED_VALUE%}", _useFixedValue), "[NONE]") ' not found
            SetSelectedItem(cbCompany, _currentAD.Company.Replace("{%FIXED_VALUE%}", _useFixedValue), "company")
            SetSelectedItem(cbHostImage, _currentAD.HostImage, "[NONE]")
        Else
            'Default ad property 
            SetSelectedItem(cbfullname, _currentAD.FullName, "displayName")
            ' Default-type selections mirror the LDS ones, except that full name uses
            ' "displayName" and the user ID uses "sAMAccountName".
            SetSelectedItem(cbEmail, _currentAD.Email, "mail")
            SetSelectedItem(cbPhone, _currentAD.Phone, "telephoneNumber")
            SetSelectedItem(cbDepartment, _currentAD.Department.Replace("{%FIXED_VALUE%}", _useFixedValue), "department")
            SetSelectedItem(cbLocation, _currentAD.Location.Replace("{%FIXED_VALUE%}", _useFixedValue), String.Empty) 'No defaultStrItem b/c ad has no location property. if we add it, app will not able to populate data. 
            SetSelectedItem(cbCompany, _currentAD.Company.Replace("{%FIXED_VALUE%}", _useFixedValue), "company")
            SetSelectedItem(cbCellPhone, _currentAD.CellPhone, "mobile")
            SetSelectedItem(cbHostImage, _currentAD.HostImage, "[NONE]")
            SetSelectedItem(cbHostUserID, _currentAD.HostUserID, "sAMAccountName")
        End If
    End Sub

    ''' <summary>
    ''' Clearing first and then turning on Sorted means every later Items.Add inserts in
    ''' alphabetical position.
    ''' </summary>
    Private Sub ComboClearAndSort(ByRef cbo As ComboBox)
        cbo.Items.Clear()
        cbo.Sorted = True
    End Sub

    ''' <summary>
    ''' Applies a selection only when the property list has entries. A non-empty stored value is
    ''' assigned as is. An empty one uses the default, but only if the default is non-empty and in
    ''' ADPropertylist; otherwise it selects index 0, which is the alphabetically first combo item.
    ''' A stored value missing from the combo gets no fallback to the default here.
    ''' </summary>
    Private Sub SetSelectedItem(ByRef cbo As ComboBox, ByVal strItem As String, ByVal defaultStrItem As String)
        'Set selectedIndex
        If _currentAD.ADPropertylist IsNot Nothing AndAlso _currentAD.ADPropertylist.Count > 0 Then
            ' An empty stored value means the field has never been mapped, which is why only this
            ' branch considers the default.
            If strItem = String.Empty Then
                If defaultStrItem <> String.Empty AndAlso _currentAD.ADPropertylist.Contains(defaultStrItem) Then
                    cbo.SelectedItem = defaultStrItem
                Else
                    cbo.SelectedIndex = 0
                End If
            Else
                cbo.SelectedItem = strItem
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a manually typed OU to the available list. The same text becomes both the display name
    ''' and the path. The emptiness test uses the trimmed text, but the untrimmed text is what is
    ''' stored. Duplicates are not checked, and the box is cleared afterwards.
    ''' </summary>
    Private Sub AddItem()
        If Not String.IsNullOrEmpty(txtOU.Text.Trim()) Then
            Dim tempDirectoryObject As New DirectoryClass()
            tempDirectoryObject.DirectoryName = txtOU.Text
            tempDirectoryObject.DirectoryPath = txtOU.Text
            lstAvailableOU.Items.Add(tempDirectoryObject)
            txtOU.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Copies OU entries between list boxes. MoveAll replaces the destination's contents with every
    ''' source item and skips the duplicate check. Otherwise only the selected source items are
    ''' copied, skipping any whose DirectoryPath already exists in the destination. Both paths cast
    ''' items to DirectoryClass, so any other item type throws InvalidCastException. The source list
    ''' is never changed.
    ''' </summary>
    Private Sub AddItem(ByVal lstSource As ListBox, ByVal lstDestination As ListBox, Optional ByVal MoveAll As Boolean = False)
        If MoveAll Then
            lstDestination.Items.Clear()
            For Each tempObj As Object In lstSource.Items
                lstDestination.Items.Add(tempObj)
            Next
        Else
            ' With nothing selected, the call does nothing.
            If Not lstSource.SelectedItem Is Nothing Then
                For Each tempObj As Object In lstSource.SelectedItems
                    Dim isDuplicate As Boolean = False
                    For Each tempdest As Object In lstDestination.Items
                        If CType(tempObj, DirectoryClass).DirectoryPath = CType(tempdest, DirectoryClass).DirectoryPath Then
                            isDuplicate = True
                        End If
                    Next
                    If isDuplicate = False Then
                        lstDestination.Items.Add(tempObj)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub RemoveItem(ByVal lstSource As ListBox, Optional ByVal RemoveAll As Boolean = False)
        If RemoveAll Then
            lstSource.Items.Clear()
        Else
            ' The selected items are first copied into a separate list. Removing from Items while
            ' enumerating SelectedItems would change the collection being walked and break the
            ' loop.
            Dim tempListObject As New List(Of Object)
            If Not lstSource.SelectedItem Is Nothing Then
                For Each tempObj As Object In lstSource.SelectedItems
                    tempListObject.Add(tempObj)
                Next

                For Each tempObj As Object In tempListObject
                    lstSource.Items.Remove(tempObj)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Persists the global settings, then saves the "adimporthost" import setting, then pushes the
    ''' settings to the application singleton. The in-memory copy therefore changes only after both
    ''' saves return without throwing.
    ''' </summary>
    Protected Sub SaveSettings()
        Dim ss As BsGlobalSettingsSave = New BsGlobalSettingsSave(Me._globalSettings)
        ss.Execute()

        'save time import
        'set the time of run
        Dim importSetting As ImportSetting = New ImportSetting
        ' EndTime is today's date at the configured import hour and minute, with seconds at zero.
        ' For example, an import time of 02:30 gives today at 02:30:00, even when that moment has
        ' already passed.
        importSetting.EndTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _globalSettings.ImportADAtTime.Hour, _globalSettings.ImportADAtTime.Minute, 0)
        Dim ssImportTask As BsImportSettingSave = New BsImportSettingSave("adimporthost", importSetting)
        ssImportTask.Execute()


        ManagerApplication.Singleton.SetNewGlobalSettings(_globalSettings)
    End Sub

    ''' <summary>
    ''' Runs one import. It returns False when reading the directory yields Nothing, when no hosts
    ''' are found (after a message), or when the user declines. It returns True after the merge,
    ''' saves and deletion sync finish. There is no Catch, so exceptions propagate, but the Finally
    ''' block always ends the timely operation and restores the cursor.
    ''' </summary>
    Private Function StartImport() As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            ManagerApplication.Singleton.BeginTimelyOperation(True)

            ' Read host list from external source
            Dim hostExternalList As Host.List = ReadExternalHostList()

            ' Abort if reading failed
            If hostExternalList Is Nothing Then
                ' Nothing can come only from an ImportHostListManager call, because
                ' ReadExternalHostList's own fallback returns an empty list.
                Return False
            End If

            ' Abort if no result
            If hostExternalList.Count = 0 Then
                ShowNoResult()
                Return False
            End If

            ' Ask the user if she wants to proceed with the import
            If Not AskImport(hostExternalList.Count) Then
                Return False
            End If

            ' Read host list from the application
            Dim hostAppList As Host.List = ReadInternalHostList()

            ' Merge the source lists to a merged list
            Dim mergedHostList As Host.List = Directory.MergeHostListWithGUID(hostExternalList, hostAppList)

            'Save Host to DB that from ad 
            Dim count As Integer = 0
            ' Progress is reported before each save, as 0/n up to (n−1)/n. For 3 hosts that is
            ' 0/3, 1/3 and 2/3. Each merged host is saved together with the field mapping of the
            ' current setting.
            For Each tempHost As Host In mergedHostList
                ManagerApplication.Singleton.SetTimelyOperationProgress(count, mergedHostList.Count)
                Dim adHostValue As BsHostDirectoryMappedFieldSave = New BsHostDirectoryMappedFieldSave(tempHost, Me._currentAD)
                adHostValue.Execute()
                count = count + 1
            Next tempHost

            'Indicate the deleted hosts in the destination, ActiveDirectory_Delete
            If hostExternalList IsNot Nothing Then
                ' The stored hosts are read again after the saves. The deletion sync then compares
                ' the external list with the hosts just written, not with the list read before the
                ' merge.
                hostAppList = ReadInternalHostList()
                Directory.ADSyncWithDeletedHost(Me._globalSettings, Me._currentAD, hostExternalList, hostAppList)
            End If
            Return True
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
            Me.Cursor = Cursors.Default
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fetches every stored host through BsHostGetList, passing an empty HostStatus, and runs it in
    ''' a fresh ServiceSession data context before returning its Result.
    ''' </summary>
    Private Function ReadInternalHostList() As Host.List
        Dim options As BusinessServices.IHostServices.GetListOptions = New IHostServices.GetListOptions
        options.HostStatus = String.Empty
        Dim s As BsHostGetList = New BsHostGetList(options)
        Dim session As New Alnovik.BusinessServices.ServiceSession
        session.ExecuteDataContextService(s)
        Return s.Result
    End Function

    ''' <summary>
    ''' Builds the prompt from the localized "domain contains N users" text, with the count
    ''' substituted by ApplyMacros, then two spaces and the confirmation sentence. A Yes answer
    ''' returns True.
    ''' </summary>
    Private Function AskImport(ByVal count As Integer) As Boolean
        Dim myTitle As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_TextConfirmImport

        Dim myMessage As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_DomainContainsNbrUsers
        myMessage = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(myMessage, count.ToString)

        myMessage = myMessage & Space(2) & ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textImportUsersConfirm

        Return (ManagerApplication.Singleton.Resources.ShowQuestionYesNo(myMessage, myTitle))
    End Function

    ''' <summary>
    ''' GetADSetting first copies the form into _currentAD and returns a fresh ADSetting. Only OUs
    ''' highlighted in lstSelectedOU are added to it, not every entry in the list. The directory
    ''' type then picks the matching ImportHostListManager call. A type without a case returns an
    ''' empty list, which StartImport treats as no users found.
    ''' </summary>
    Private Function ReadExternalHostList() As Host.List
        Dim ADS As ADSetting = GetADSetting()
        For Each DN As DirectoryClass In lstSelectedOU.SelectedItems
            ADS.OUList.Add(DN)
        Next
        Select Case GetSelectedDirectoryType.DirectoryType
            Case BOD.DirectoryTypes.AD
                Dim importbs As ImportHostListManager = New ImportHostListManager
                Dim HostList As Host.List
                HostList = importbs.GetHostFromOU(ADS, True)
                Return HostList
            Case BOD.DirectoryTypes.LDS
                Dim importbs As ImportHostListManager = New ImportHostListManager
                Dim HostList As Host.List
                HostList = importbs.GetHostFromOULDS(ADS, True)
                Return HostList
            Case BOD.DirectoryTypes.Tivoli
                Dim importbs As ImportHostListManager = New ImportHostListManager
                Dim HostList As Host.List
                HostList = importbs.GetHostFromOUTivoli(ADS, True)
                Return HostList
            Case DirectoryTypes.ADSSL
                Dim importbs As ImportHostListManager = New ImportHostListManager
                Dim HostList As Host.List
                HostList = importbs.GetHostFromOUADSSL(ADS, True)
                Return HostList
            Case DirectoryTypes.eDirectory
                Dim importbs As ImportHostListManager = New ImportHostListManager
                Dim HostList As Host.List
                HostList = importbs.GetHostFromOUeDirectory(ADS, True)
                Return HostList
        End Select
        Return New Host.List
    End Function

    ''' <summary>
    ''' Shows the localized "no users found" message when the directory returned no hosts.
    ''' </summary>
    Private Sub ShowNoResult()
        Dim myTitle As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_testNoUsersFound
        Dim myMessage As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textDomainContainsNoUsers
        ManagerApplication.Singleton.Resources.ShowMessage(myMessage, myTitle)
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Runs only when the domain, name or root-path text changes. The buttons are enabled when the
    ''' name is non-blank and differs, ignoring case, from _txtNewADText, and the domain is
    ''' non-blank. AD additionally needs a root path. For example, type AD with name "Corp", domain
    ''' "corp.local" and an empty root path disables all five controls. The add-OU button also needs
    ''' text in txtOU.
    ''' </summary>
    Private Sub SynchButton() Handles txtDomainName.TextChanged, txtADName.TextChanged, txtLDAPRootPath.TextChanged
        Dim boolEnable As Boolean = (txtADName.Text.ToUpper <> _txtNewADText.ToUpper) AndAlso txtADName.Text.Trim <> String.Empty AndAlso txtDomainName.Text.Trim <> String.Empty
        If boolEnable = True Then
            If GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.AD Then
                boolEnable = txtLDAPRootPath.Text.Trim <> String.Empty
            End If
        End If
        btnLoadAvailableOU.Enabled = boolEnable
        txtOU.Enabled = boolEnable
        btnAddOU.Enabled = boolEnable AndAlso txtOU.Text.Trim <> String.Empty
        btnSaveNClose.Enabled = boolEnable
        btnUpdate.Enabled = boolEnable
    End Sub

    ''' <summary>
    ''' Builds the LDAP path from the form's current directory type. LDS gives host:port/root,
    ''' taking the root from _currentAD rather than a text box; for example "srv01", "1234" and
    ''' "DC=x" give "srv01:1234/DC=x". ADSSL gives host:port. Every other type returns only the
    ''' domain name.
    ''' </summary>
    Private Function GetLdapPath() As String
        Dim result As String
        Select Case GetSelectedDirectoryType.DirectoryType
            Case BOD.DirectoryTypes.AD
                result = txtDomainName.Text
            Case BOD.DirectoryTypes.LDS
                result = txtDomainName.Text & ":" & txtDomainPort.Text & "/" & _currentAD.LdapRootPath
            Case DirectoryTypes.ADSSL
                result = txtDomainName.Text & ":" & txtDomainPort.Text
            Case DirectoryTypes.eDirectory
                result = txtDomainName.Text
            Case Else
                result = txtDomainName.Text
        End Select
        Return result
    End Function

    ''' <summary>
    ''' UpdateObject must run first so that unsaved form edits reach _currentAD before they are
    ''' copied. The result carries the connection and mapping fields only. Its OU list is whatever a
    ''' new ADSetting holds, and ReadExternalHostList fills it from the selection.
    ''' </summary>
    Private Function GetADSetting() As ADSetting
        UpdateObject()
        Dim adResult As ADSetting = New ADSetting
        adResult.DirectoryType = _currentAD.DirectoryType
        adResult.ADname = _currentAD.ADname
        adResult.DomainName = _currentAD.DomainName
        adResult.LdapRootPath = _currentAD.LdapRootPath
        adResult.DomainPort = _currentAD.DomainPort
        adResult.IsAnonymous = _currentAD.IsAnonymous
        adResult.UserName = _currentAD.UserName
        adResult.Password = _currentAD.Password

        adResult.FullName = _currentAD.FullName
        adResult.Email = _currentAD.Email
        adResult.Phone = _currentAD.Phone
        adResult.Department = _currentAD.Department
        adResult.Location = _currentAD.Location
        adResult.Company = _currentAD.Company
        adResult.CellPhone = _currentAD.CellPhone
        adResult.HostImage = _currentAD.HostImage
        adResult.HostUserID = _currentAD.HostUserID
        adResult.UseSSLConnect = _currentAD.UseSSLConnect
        Return adResult
    End Function

    ''' <summary>
    ''' Opens the fixed-value editor for one list. When it closes with OK, the combos are rebuilt
    ''' from _currentAD and _globalSettings so their items reflect the current fixed-value lists.
    ''' Any other result leaves the combos as they are.
    ''' </summary>
    Private Sub ShowFixedValue(ByVal mFixedValueList As List(Of String), ByVal mFixedValueType As String)
        Dim formEditADFixedValue As New EditADFixedValue(mFixedValueList, mFixedValueType)
        If formEditADFixedValue.ShowDialog = Windows.Forms.DialogResult.OK Then
            FillADProperty()
        End If
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Localizes the form, then fills the directory-type and group combos.
    ''' </summary>
    Private Sub EditADSettingUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Localize()
        FillDirectoryType()

        FillGroups(Me.cboAddAsImportedUsersGroup)

    End Sub

#End Region

#Region "Combos events"

    ''' <summary>
    ''' Shows a DirectoryType's DirectoryName in the combo. Any other item falls back to ToString.
    ''' </summary>
    Private Sub cmbDirectoryType_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbDirectoryType.Format
        If e.DesiredType Is GetType(System.String) Then
            e.Value = If(TypeOf e.ListItem Is DirectoryType, TryCast(e.ListItem, DirectoryType).DirectoryName, e.ListItem.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Refills the setting list for the new type and selects its first entry, which raises
    ''' cbADList_SelectedIndexChanged whenever the index actually changes. Control visibility is
    ''' then set per type.
    ''' </summary>
    Private Sub cmbDirectoryType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDirectoryType.SelectedIndexChanged
        FillADList()
        cbADList.SelectedIndex = 0
        ' The port box is shown for eDirectory and Active Directory, and for LDS and ADSSL, whose
        ' LDAP path includes the port.
        lblDomainPort.Visible = (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.eDirectory) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.AD) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.LDS) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.ADSSL)
        txtDomainPort.Visible = (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.eDirectory) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.AD) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.LDS) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.ADSSL)
        ' The SSL checkbox and root-path text box appear only for AD. The other types rely on the
        ' add-root link instead.
        chkSSLConnect.Visible = (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.AD)
        txtLDAPRootPath.Visible = (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.AD)
        ' The add-root link is shown for every listed type except AD, which has its own root-path
        ' box.
        lnkAddLdapRoot.Visible = ((GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.eDirectory) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.LDS) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.Tivoli)) OrElse (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.ADSSL)
        ' LDS, Tivoli and ADSSL share the alternate domain label. All other types get the standard
        ' one.
        If (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.LDS) Or (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.Tivoli) Or (GetSelectedDirectoryType.DirectoryType = BOD.DirectoryTypes.ADSSL) Then
            lblDomainName.Text = ManagerApplication.Singleton.Resources.Strings.EditADSettingUI_lblDomainNameForADLDS
        Else
            lblDomainName.Text = ManagerApplication.Singleton.Resources.Strings.EditADSettingUI_lblDomainName
        End If
    End Sub

    ''' <summary>
    ''' Entries in the available list are displayed by DirectoryName.
    ''' </summary>
    Private Sub lstAvailableOU_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles lstAvailableOU.Format
        If e.DesiredType Is GetType(System.String) Then
            e.Value = If(TypeOf e.ListItem Is DirectoryClass, TryCast(e.ListItem, DirectoryClass).DirectoryName, e.ListItem.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Entries in the selected list are displayed by DirectoryPath, the same value AddItem compares
    ''' when it skips duplicates.
    ''' </summary>
    Private Sub lstSelectedOU_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles lstSelectedOU.Format
        If e.DesiredType Is GetType(System.String) Then
            e.Value = If(TypeOf e.ListItem Is DirectoryClass, TryCast(e.ListItem, DirectoryClass).DirectoryPath, e.ListItem.ToString())
        End If
    End Sub

    ''' <summary>
    ''' _currentAD must be assigned before ShowObject and FillADProperty, since both read it. Import
    ''' is enabled only when the chosen setting is not the _newADSetting placeholder, compared by
    ''' reference, and at least one OU is selected. Delete is enabled whenever it is not the
    ''' placeholder.
    ''' </summary>
    Private Sub cbADList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbADList.SelectedIndexChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            Me._currentAD = CType(cbADList.SelectedItem, ADSetting)
            Me.ShowObject()
            FillADProperty()
            btnImportNow.Enabled = Me._currentAD IsNot _newADSetting AndAlso lstSelectedOU.SelectedItems.Count > 0
            btnDelete.Enabled = Me._currentAD IsNot _newADSetting
            txtADName.Focus()
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region


End Class
