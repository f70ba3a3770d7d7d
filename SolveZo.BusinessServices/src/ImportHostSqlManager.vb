' Synchronizes the internal host list with hosts read from an external SQL source. StartImport
' checks the schedule in NeedToImport, reads the current hosts, then fetches and filters the SQL
' hosts. It merges them by external ID or by name and email, saves changed and new hosts, and then
' disables or deletes hosts that have disappeared from the source. The schedule lives in an
' ImportSetting record stored under ImportSettingKey: the constructor loads it, and SetEndImport
' writes the next run time after every attempt. Both merge methods share MergeHost, which copies
' incoming values only into fields that were not edited locally.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class ImportHostSqlManager

    ''' <summary>
    ''' HasSettings passes this object to SettingsManager.LoadGlobalSettings before reading it, and
    ''' StartImport reads connection, filter, matching and schedule values from its
    ''' ImportHostSQLSetting.
    ''' </summary>
    Private _globalSettings As SolveZoGlobalSettings = Nothing
    ''' <summary>
    ''' Persisted schedule record whose EndTime holds the time the next import becomes due;
    ''' NeedToImport also copes with the record being Nothing or having no EndTime.
    ''' </summary>
    Private _importSetting As ImportSetting = Nothing
    ''' <summary>
    ''' Hours between passes of the background service; StartImport replaces the default of 6 with
    ''' the configured interval.
    ''' </summary>
    Public ImportInterval As Integer = 6

    Public Const ImportSettingKey As String = "sqlimporthost"
    ''' <summary>
    ''' When False, NeedToImport ignores the schedule and every StartImport call imports.
    ''' </summary>
    Public _runAlways As Boolean = False

    ''' <summary>
    ''' Loads the stored schedule at once, so NeedToImport judges against the state read when this
    ''' instance was created.
    ''' </summary>
    Public Sub New(ByVal runAlways As Boolean, ByVal globalSetting As SolveZoGlobalSettings)
        _runAlways = runAlways
        _globalSettings = globalSetting
        LoadImportSettings()
    End Sub

    Private Sub LoadImportSettings()
        Dim Session As New Alnovik.BusinessServices.ServiceSession
        Dim servReadSetting As New BsImportSettingGet(ImportSettingKey)
        Session.ExecuteDataContextService(servReadSetting)
        ' If the stored record comes back as Nothing, NeedToImport treats it like a schedule with
        ' no end time.
        _importSetting = servReadSetting.Result
    End Sub

    Public Function HasSettings() As Boolean
        SettingsManager.LoadGlobalSettings(_globalSettings)
        ' Both server and database names must be non-empty; a partly configured connection counts
        ' as having no settings.
        Return (_globalSettings.ImportHostSQLSetting.ServerName <> String.Empty AndAlso _
                _globalSettings.ImportHostSQLSetting.DatabaseName <> String.Empty)
    End Function

    Private Function ReadInternalHostList() As Host.List
        Dim opt As New IHostServices.GetListOptions
        opt.HostStatus = String.Empty
        Dim readHost As New BsHostGetList(opt)
        Dim Session As New Alnovik.BusinessServices.ServiceSession
        ' The merge and deletion steps compare the SQL hosts against this list to choose between
        ' update, insert and removal.
        Session.ExecuteDataContextService(readHost)
        Return readHost.Result
    End Function

    Public Function StartImport() As Boolean
        ' Returns True whenever an import was due, even if a step inside failed, because the
        ' exception is caught and SetEndImport still runs; returns False only when no import is
        ' due.
        If NeedToImport() Then
            Try
                ImportInterval = _globalSettings.ImportHostSQLSetting.ImportInterval
                Dim currentHostList As Host.List = ReadInternalHostList()

                'get new HostList
                Dim newHostList As Host.List = ImportSqlManager.GetHostList(_globalSettings.ImportHostSQLSetting)

                'if Enable Filter on Group
                Dim newFilterList As Host.List = ImportHostListManager.GetFilterList(_globalSettings.ImportHostSQLSetting.FilterList, newHostList)

                ' An empty or missing filtered list skips both the save and the deletion pass, so
                ' a source that returns nothing removes no hosts.
                If Not newFilterList Is Nothing AndAlso newFilterList.Count > 0 Then
                    Dim MergeHosts As Host.List = Nothing          'since ModDate from DB is not working will merge list ourself
                    ' With ExternalIdColumnNo above zero, hosts are matched by ExternalID with a
                    ' name fallback; with zero or below, they are matched by name and email only.
                    If (_globalSettings.ImportHostSQLSetting.ExternalIdColumnNo > 0) Then
                        MergeHosts = MergeHostListID(newFilterList, currentHostList)           'use ExternalID
                    Else
                        MergeHosts = MergeHostListName(newFilterList, currentHostList)         'use name, dept, location, cellphone etc
                    End If

                    'save Host from newHostList
                    If Not MergeHosts Is Nothing Then
                        ' Only changed and new hosts reach this save, because the merge methods
                        ' leave out hosts whose compared fields all match.
                        Dim servSaveHosts As New BsHostSqlImportMappedFieldSave(MergeHosts, _globalSettings.ImportHostSQLSetting)
                        servSaveHosts.Execute()
                    End If

                    'remove Host that are flaged to removed from currentHostList
                    If Not newHostList Is Nothing Then
                        ' Re-read after saving so the deletion pass sees the hosts just saved with
                        ' this source's ADSettingID. The unfiltered newHostList is passed, so a
                        ' host excluded by the group filter but still present in the source is not
                        ' treated as removed.
                        Dim internalHostList As Host.List = ReadInternalHostList()
                        SqlSyncWithDeletedHost(_globalSettings, _globalSettings.ImportHostSQLSetting, newHostList, internalHostList)
                    End If

                End If
            Catch ex As Exception

            Finally
                ' Runs on success and failure alike, moving EndTime to the next day's import time,
                ' so a failed import is not repeated before that time.
                SetEndImport()
            End Try
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only hosts whose ADSettingID equals this SQL setting's ID and that have an ExternalID are
    ''' checked, and a host counts as removed when no imported host shares its ExternalID.
    ''' IsDisableUser takes precedence over IsDeleteUser; with neither flag set, nothing changes.
    ''' </summary>
    Public Shared Sub SqlSyncWithDeletedHost(ByVal globalSettings As SolveZoGlobalSettings, ByVal sqlsetting As ImportHostSqlSetting, ByVal newHostList As Host.List, ByVal currentList As Host.List)
        If globalSettings.ImportHostSQLSetting.UseHandlerOfDeletedUsers Then
            Dim removeHostList As List(Of Host) = currentList.Where(Function(a) a.ADSettingID = sqlsetting.ID).ToList
            Dim removeHost As Host
            For Each removeHost In removeHostList
                If removeHost.ExternalID <> String.Empty Then
                    ' if AD Host doesnot exists in the imported list
                    Dim isValid As Boolean = newHostList.Exists(Function(h) h.ExternalID = removeHost.ExternalID)
                    Dim Session As New ServiceSession
                    If Not isValid Then
                        If globalSettings.ImportHostSQLSetting.IsDisableUser Then
                            ' Disabling only writes HostStatus "0" and saves the host, so it stays
                            ' in the list.
                            removeHost.HostStatus = "0" 'disable
                            Dim hostsave As New BsHostSave(removeHost)
                            Session.ExecuteService(hostsave)
                        ElseIf globalSettings.ImportHostSQLSetting.IsDeleteUser Then
                            ' Occasions linked to the host's ID number are deleted before the host
                            ' itself, so none are left pointing at a deleted host.
                            Dim deleteOccasion As New BsOccasionDeleteByHost(removeHost.ID.Number)
                            Session.ExecuteService(deleteOccasion)
                            Dim hostserv As New BsHostDelete(removeHost)
                            Session.ExecuteService(hostserv)
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the list to save from two kinds of host. The first is each existing host whose first
    ''' HostCompare match in the source differs in any compared field, merged with the source
    ''' values. The second is each source host with a non-blank FullName that matches no existing
    ''' host. Example: an existing host 'Test User' with blank Email matches a source row ' test
    ''' user ' that has an email, so the email is copied in and the host is added; an identical row
    ''' adds nothing.
    ''' </summary>
    Public Function MergeHostListName(ByVal newHostList As Host.List, ByVal currentList As Host.List) As Host.List
        Dim mergedList As New Host.List

        'Update or Delete from currentList
        For Each internalHost As Host In currentList
            Dim mergedHost As Host = internalHost

            'compare each User in newHostList and accept changes if any
            For Each newHost As Host In newHostList
                If HostCompare(newHost, internalHost) Then
                    mergedHost = internalHost

                    ' State is compared too, so a difference in State alone is enough to re-save
                    ' the host.
                    If newHost.FullName = internalHost.FullName _
                        AndAlso newHost.Email = internalHost.Email _
                        AndAlso newHost.Department = internalHost.Department _
                        AndAlso newHost.Location = internalHost.Location _
                        AndAlso newHost.PhoneNumber = internalHost.PhoneNumber _
                        AndAlso newHost.CellPhone = internalHost.CellPhone _
                        AndAlso newHost.State = internalHost.State _
                        AndAlso newHost.Company = internalHost.Company _
                        AndAlso newHost.UserName = internalHost.UserName _
                        AndAlso newHost.DNPath = internalHost.DNPath _
                        AndAlso newHost.ADGUID = internalHost.ADGUID _
                        AndAlso newHost.ExternalID = internalHost.ExternalID Then
                        'nothing to change
                        Exit For
                    Else
                        ' ExternalID is assigned here rather than in MergeHost, so the source
                        ' value replaces the stored one even when it is empty.
                        mergedHost.ExternalID = newHost.ExternalID
                        MergeHost(mergedHost, newHost)
                        mergedList.Add(mergedHost)
                        ' The scan stops at the first match.
                        Exit For
                    End If
                End If
            Next
        Next

        'find new hosts 
        For Each newHost As Host In newHostList
            Dim newHostExists As Boolean = False
            ' Source rows with a blank FullName are never inserted, and existing hosts with blank
            ' names are skipped as candidates, because HostCompare treats two blank names as
            ' equal.
            If newHost.FullName.Trim <> String.Empty Then
                For Each internalHost As Host In currentList
                    If internalHost.FullName.Trim <> String.Empty AndAlso HostCompare(newHost, internalHost) Then
                        newHostExists = True
                        Exit For
                    End If
                Next
                'if True not exists Then save new Host to list
                If Not newHostExists Then
                    mergedList.Add(newHost)
                End If
            End If
        Next

        Return mergedList
    End Function

    ''' <summary>
    ''' Returns the same kind of list as MergeHostListName. An existing host with a non-empty
    ''' ExternalID is first paired with the first source host carrying that ID; only when none is
    ''' found does the method fall back to matching with ImportHostListManager.HostCompare.
    ''' </summary>
    Public Function MergeHostListID(ByVal newHostList As Host.List, ByVal currentList As Host.List) As Host.List
        Dim mergedList As New Host.List

        'Update or Delete from currentList
        For Each internalHost As Host In currentList
            Dim mergedHost As Host = internalHost
            Dim newFoundHost As Host = Nothing
            If internalHost.ExternalID <> String.Empty Then
                newFoundHost = newHostList.Where(Function(h) h.ExternalID = internalHost.ExternalID).FirstOrDefault
            End If
            If newFoundHost IsNot Nothing Then
                'host found by Id
                mergedHost = internalHost
                mergedHost.ID.Number = internalHost.ID.Number
                ' When paired by ID, the ExternalIDs are already equal, so this check only looks
                ' for changed details.
                If mergedHost.FullName = newFoundHost.FullName _
                    AndAlso mergedHost.Email = newFoundHost.Email _
                    AndAlso mergedHost.Department = newFoundHost.Department _
                    AndAlso mergedHost.Location = newFoundHost.Location _
                    AndAlso mergedHost.PhoneNumber = newFoundHost.PhoneNumber _
                    AndAlso mergedHost.CellPhone = newFoundHost.CellPhone _
                    AndAlso mergedHost.State = newFoundHost.State _
                    AndAlso mergedHost.Company = newFoundHost.Company _
                    AndAlso mergedHost.UserName = newFoundHost.UserName _
                    AndAlso mergedHost.DNPath = newFoundHost.DNPath _
                    AndAlso mergedHost.ADGUID = newFoundHost.ADGUID _
                    AndAlso mergedHost.ExternalID = newFoundHost.ExternalID Then
                    'nothing to change
                Else
                    MergeHost(mergedHost, newFoundHost)
                    mergedList.Add(mergedHost)
                End If
            Else
                'Loop the list to see if we can find the same hist based on name etc
                For Each newHost As Host In newHostList
                    If ImportHostListManager.HostCompare(newHost, internalHost) Then
                        mergedHost = internalHost
                        mergedHost.ID.Number = internalHost.ID.Number
                        If newHost.FullName = internalHost.FullName _
                              AndAlso newHost.Email = internalHost.Email _
                              AndAlso newHost.Department = internalHost.Department _
                              AndAlso newHost.Location = internalHost.Location _
                              AndAlso newHost.PhoneNumber = internalHost.PhoneNumber _
                              AndAlso newHost.CellPhone = internalHost.CellPhone _
                              AndAlso newHost.State = internalHost.State _
                              AndAlso newHost.Company = internalHost.Company _
                              AndAlso newHost.UserName = internalHost.UserName _
                              AndAlso newHost.DNPath = internalHost.DNPath _
                              AndAlso newHost.ADGUID = internalHost.ADGUID _
                              AndAlso newHost.ExternalID = internalHost.ExternalID Then
                            'nothing to change
                            Exit For
                        Else
                            ' A name match gives the existing host the source ExternalID, so the
                            ' next import can pair it by ID.
                            mergedHost.ExternalID = newHost.ExternalID
                            MergeHost(mergedHost, newHost)
                            mergedList.Add(mergedHost)
                            Exit For
                        End If
                    End If
                Next
            End If
        Next

        'Merge new hosts 
        For Each newHost As Host In newHostList
            Dim newHostExists As Boolean = False
            ' A source host whose ExternalID already exists internally is never inserted, even if
            ' its name has changed.
            If newHost.ExternalID <> String.Empty Then
                newHostExists = currentList.Any(Function(h) h.ExternalID = newHost.ExternalID)
            End If
            If Not newHostExists Then           'only If not exists by ExternalID then check other data
                ' The name check decides only when no ID matched. Example: a source row with ID
                ' 'E7' named 'Test User', where no internal host has 'E7' but one is named 'test
                ' user' with a blank email, counts as existing and is not inserted.
                If newHost.FullName.Trim <> String.Empty Then
                    For Each internalHost As Host In currentList
                        If internalHost.FullName.Trim <> String.Empty AndAlso ImportHostListManager.HostCompare(newHost, internalHost) Then
                            newHostExists = True
                            Exit For
                        End If
                    Next

                    'if True not exists Then save new Host to list
                    If Not newHostExists Then
                        mergedList.Add(newHost)
                    End If
                End If
            End If
        Next

        Return mergedList
    End Function

    ''' <summary>
    ''' Copies source values into the existing host field by field. A field flagged as locally
    ''' changed keeps its local value, and an empty source value never erases stored data. Example:
    ''' with a locally edited Email, a blank source Department and a new source Location, only
    ''' Location changes.
    ''' </summary>
    Private Shared Sub MergeHost(ByVal mergedHost As Host, ByVal newHost As Host)
        If mergedHost.IsFullNameLocallyChanged = False Then
            If newHost.FullName <> String.Empty Then
                mergedHost.FullName = newHost.FullName
            End If
        End If
        If mergedHost.IsEmailLocallyChanged = False Then
            If newHost.Email <> String.Empty Then
                mergedHost.Email = newHost.Email
            End If
        End If
        If mergedHost.IsDepartmentLocallyChanged = False Then
            If newHost.Department <> String.Empty Then
                mergedHost.Department = newHost.Department
            End If
        End If
        If mergedHost.IsLocationLocallyChanged = False Then
            If newHost.Location <> String.Empty Then
                mergedHost.Location = newHost.Location
            End If
        End If
        If mergedHost.IsPhoneNumberLocallyChanged = False Then
            If newHost.PhoneNumber <> String.Empty Then
                mergedHost.PhoneNumber = newHost.PhoneNumber
            End If
        End If
        If mergedHost.IsCellPhoneLocallyChanged = False Then
            If newHost.CellPhone <> String.Empty Then
                mergedHost.CellPhone = newHost.CellPhone
            End If
        End If
        If mergedHost.IsCompanyLocallyChanged = False Then
            If newHost.Company <> String.Empty Then
                mergedHost.Company = newHost.Company
            End If
        End If
        If mergedHost.IsUserNameLocallyChanged = False Then
            If newHost.UserName <> String.Empty Then
                mergedHost.UserName = newHost.UserName
            End If
        End If
        If mergedHost.IsHostImageLocallyChanged = False Then
            If Not newHost.HostImage Is Nothing Then
                mergedHost.HostImage = newHost.HostImage
            End If
        End If
        mergedHost.State = StatefulBusinessObject.ObjectState.Normal            'nollställ om borttagen eller redigerad under pågående synk
        ' DNPath, ADGUID and ADSettingID have no local-change flag, so any non-empty source value
        ' replaces the stored one; ADSettingID is what ties the host to this source in the
        ' deletion pass.
        If newHost.DNPath <> String.Empty Then
            mergedHost.DNPath = newHost.DNPath
        End If
        If newHost.ADGUID <> Guid.Empty Then
            mergedHost.ADGUID = newHost.ADGUID
        End If
        If newHost.ADSettingID <> String.Empty Then
            mergedHost.ADSettingID = newHost.ADSettingID
        End If
    End Sub

    ''' <summary>
    ''' Matches on FullName, compared without case after trimming. When both emails are non-blank
    ''' they must also be equal ignoring case; a blank email on either side does not block the
    ''' match. Emails are not trimmed before comparing. Example: 'Test User' and ' test user ' with
    ''' one blank email gives True; the same names with two different non-blank emails gives False.
    ''' </summary>
    Public Shared Function HostCompare(ByVal h1 As Host, ByVal h2 As Host) As Boolean
        Dim found As Boolean = False
        If h2.FullName.ToLower.Trim = h1.FullName.ToLower.Trim Then
            found = True
            If h1.Email.Trim <> String.Empty AndAlso h2.Email.Trim <> String.Empty Then
                If h1.Email.ToLower = h2.Email.ToLower Then
                    found = True
                Else
                    found = False
                End If
            End If
        End If
        Return found
    End Function

    Private Sub SetStartImport() 'StartTime
        ' Stamps StartTime as year/month/day 24-hour text and clears EndTime, so NeedToImport
        ' falls back to the daily ImportAtTime check until SetEndImport runs.
        _importSetting.StartTime = Date.Now.ToString("yyyy/MM/dd HH:mm:ss")
        _importSetting.EndTime = Nothing
        Dim servSave As New BsImportSettingSave(ImportSettingKey, _importSetting)
        servSave.Execute()
    End Sub

    Private Sub SetEndImport() 'NextImportTime
        ' Takes today's date at ImportAtTime and adds one day. With ImportAtTime 02:30, finishing
        ' at 14:00 gives 02:30 tomorrow, and finishing at 01:00 also gives tomorrow's 02:30.
        Dim nextImport As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, _globalSettings.ImportHostSQLSetting.ImportAtTime.Hour, _globalSettings.ImportHostSQLSetting.ImportAtTime.Minute, 0)
        _importSetting.EndTime = nextImport.AddDays(1)
        Dim servSave As New BsImportSettingSave(ImportSettingKey, _importSetting)
        servSave.Execute()
    End Sub

    ''' <summary>
    ''' With _runAlways False, an import is always due. Otherwise, with no stored EndTime the import
    ''' is due once today's ImportAtTime has passed, and with one it is due once the current time
    ''' reaches EndTime. Example: ImportAtTime 02:30 with no EndTime gives False at 01:00 and True
    ''' at 03:00.
    ''' </summary>
    Private Function NeedToImport() As Boolean
        If Not _runAlways Then Return True
        'if Not yet defined nextTime
        If _importSetting Is Nothing OrElse Not _importSetting.EndTime.HasValue Then
            If Date.Now < New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, _globalSettings.ImportHostSQLSetting.ImportAtTime.Hour, _globalSettings.ImportHostSQLSetting.ImportAtTime.Minute, 0) Then
                Return False
            Else
                Return True
            End If
        Else
            If Date.Now >= _importSetting.EndTime Then
                Return True
            End If
            Return False
        End If
    End Function

End Class
