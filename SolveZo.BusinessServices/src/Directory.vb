' Imports people from the configured directory servers as hosts and keeps the stored hosts in step
' with them. StartImport runs only when NeedToImport's daily schedule allows it, and then takes
' each directory setting in turn. For each one it reads entries with the reader for its
' DirectoryType and merges them with the stored hosts through MergeHostListWithGUID. It saves the
' new and changed hosts, then lets ADSyncWithDeletedHost disable or delete stored hosts missing
' from the read, when the settings allow it. The due time lives in an ImportSetting record loaded
' at construction and rewritten by SetEndImport after each run.
#Region " Imports "

Imports System.DirectoryServices
Imports System.Drawing.Imaging
Imports System.IO
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
#End Region

''' <summary>
''' Instances drive the scheduled import: StartImport and its private helpers work on the instance
''' fields. The Shared members read directories, merge host lists and sync deletions, and can be
''' called without an instance when given an ADSetting or the global settings.
''' </summary>
Public Class Directory

#Region " Attributes "

    ''' <summary>
    ''' Supplies the directory list (ADSList), the daily import time (ImportADAtTime) and the
    ''' deleted-user options. HasADsettings hands this same object to SettingsManager before
    ''' counting; StartImport reads it as it stands.
    ''' </summary>
    Private _globalSettings As SolveZoGlobalSettings = Nothing
    ''' <summary>
    ''' Persisted start and end times of the import, stored under ImportSettingKey. It is loaded
    ''' once in the constructor and then only changed in memory by SetStartImport and SetEndImport,
    ''' so a long-lived instance keeps the EndTime it last wrote.
    ''' </summary>
    Private _importSetting As ImportSetting = Nothing
    ''' <summary>
    ''' Key of the import setting record; the get in LoadImportSettings and the saves in
    ''' SetStartImport and SetEndImport all use it, so they address the same record.
    ''' </summary>
    Public Const ImportSettingKey As String = "adimporthost"
    ''' <summary>
    ''' When False, NeedToImport lets every StartImport call run. Only when True is the import held
    ''' back until the daily time or the stored EndTime.
    ''' </summary>
    Public _runAlways As Boolean = False

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Stores both arguments, then reads the import setting record at once through a service call,
    ''' so the record is in place before NeedToImport first looks at it.
    ''' </summary>
    Sub New(ByVal runAlways As Boolean, ByVal globalSetting As SolveZoGlobalSettings)
        _runAlways = runAlways
        _globalSettings = globalSetting
        LoadImportSettings()
    End Sub

#End Region

#Region " Methods "

    Private Sub LoadImportSettings()
        Dim serviceSession As New ServiceSession()
        ' Built with the same key that SetEndImport saves under, so an EndTime written by one
        ' instance is read back here by the next one.
        Dim getImportSetting As New BsImportSettingGet(ImportSettingKey)
        serviceSession.ExecuteDataContextService(getImportSetting)

        ' The result is kept as returned; the first branch of NeedToImport tests it for Nothing
        ' before reading EndTime.
        _importSetting = getImportSetting.Result
    End Sub

    ''' <summary>
    '''  check if there are any AD settings
    ''' </summary>
    Public Function HasADsettings() As Boolean


        ' Called before each count. StartImport does not make this call and works with the ADSList
        ' already held in _globalSettings.
        SettingsManager.LoadGlobalSettings(_globalSettings)

        If _globalSettings.ADSList.Count() > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False without touching anything when NeedToImport says no. An exception from any
    ''' step is logged by message, ends the loop at the failing setting so later settings are not
    ''' imported in that run, and also gives False. True means every setting was processed. On both
    ''' run paths the Finally calls SetEndImport, which moves the next due time to the following
    ''' day.
    ''' </summary>
    Public Function StartImport() As Boolean
        If NeedToImport() = True Then
            Try
                ' Settings are handled one at a time: each setting's read, save and deletion sync
                ' finish before the next setting is read.
                For Each ad As ADSetting In _globalSettings.ADSList
                    ' Re-read for every setting, so the merge compares against hosts that were
                    ' saved for earlier settings in this same run.
                    Dim internalHostList As SolveZo.BusinessObjects.Host.List = ReadInternalHostList()
                    ' Starts empty and non-Nothing; a DirectoryType matched by no Case below
                    ' leaves it this way.
                    Dim importHostList As New Host.List

                    ' The readers in this class log their own exceptions and return Nothing on
                    ' failure. A Nothing result skips both the save and the deletion sync below,
                    ' so a failed read never removes hosts.
                    Select Case ad.DirectoryType
                        Case SolveZo.BusinessObjects.DirectoryTypes.ACTIVE_DIRECTORY, SolveZo.BusinessObjects.DirectoryTypes.LDAP_OPENLDAP
                            Dim importHostManager As New ImportHostListManager
                            importHostList = GetHostFromOU(ad, False)
                        Case SolveZo.BusinessObjects.DirectoryTypes.LDS
                            importHostList = GetHostFromOULDS(ad, False)
                        Case SolveZo.BusinessObjects.DirectoryTypes.NOVELL_EDIRECTORY
                            Dim getHostException As Exception = Nothing
                            importHostList = eDirectoryListManager.GetHost(ad, False, getHostException)
                        Case SolveZo.BusinessObjects.DirectoryTypes.LDAP_TIVOLI
                            importHostList = GetHostFromOUTivoli(ad)
                        Case Else
                    End Select

                    ' Only a non-empty read is merged and saved. The merged list holds just the
                    ' new and changed hosts, and the save service receives the directory setting
                    ' together with it.
                    If Not importHostList Is Nothing AndAlso importHostList.Count > 0 Then
                        Dim newlist As Host.List = MergeHostListWithGUID(importHostList, internalHostList)
                        Dim bsHostMappedDirectory As New BsHostDirectoryMappedFieldSave(newlist, ad)
                        bsHostMappedDirectory.Execute()
                    End If

                    'synchronize deleted users in AD
                    If importHostList IsNot Nothing Then
                        ' Read again after the save, so the sync sees the hosts as now stored,
                        ' including those just added with this setting's ADSettingID. A successful
                        ' but empty read still reaches this point with an empty list. In that case
                        ' every stored host of this setting that has a GUID counts as missing.
                        Dim internalHostListAfterImport As SolveZo.BusinessObjects.Host.List = ReadInternalHostList()
                        ADSyncWithDeletedHost(_globalSettings, ad, importHostList, internalHostListAfterImport)
                    End If

                Next
            Catch ex As Exception
                LogEvent.AddEventLog("Directory", "Directory:StartImport: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
                Return False
            Finally
                ' Runs on success and on failure alike, so with _runAlways True a failed run waits
                ' for the next day's time like a successful one.
                SetEndImport()
            End Try
            Return True
        Else
            ' Skipped by schedule; the caller gets the same False as for a failed run.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads every stored host through a data-context service session, whatever its status.
    ''' StartImport calls it before the merge and again before the deletion sync.
    ''' </summary>
    Private Function ReadInternalHostList() As SolveZo.BusinessObjects.Host.List
        Dim opt As New IHostServices.GetListOptions
        opt.HostStatus = String.Empty 'mean both active and inactive host status
        Dim getHostsList As New BsHostGetList(opt)

        Dim serviceSession As New ServiceSession()

        serviceSession.ExecuteDataContextService(getHostsList)

        Return getHostsList.Result
    End Function

    ''' <summary>
    ''' Collects hosts from all AD, OpenLDAP, AD LDS and eDirectory settings into one list, without removing
    ''' duplicates across settings. Tivoli settings and failed reads add nothing.
    ''' </summary>
    Private Function ReadExternalHostList() As SolveZo.BusinessObjects.Host.List
        Dim importHostList As New Host.List
        For Each ad As ADSetting In _globalSettings.ADSList
            Dim hostList As New Host.List
            Select Case ad.DirectoryType
                Case SolveZo.BusinessObjects.DirectoryTypes.ACTIVE_DIRECTORY, SolveZo.BusinessObjects.DirectoryTypes.LDAP_OPENLDAP
                    Dim importHostManager As New ImportHostListManager
                    hostList = GetHostFromOU(ad, False)
                Case SolveZo.BusinessObjects.DirectoryTypes.LDS
                    hostList = GetHostFromOULDS(ad, False)
                Case SolveZo.BusinessObjects.DirectoryTypes.NOVELL_EDIRECTORY
                    Dim getHostException As Exception = Nothing
                    hostList = eDirectoryListManager.GetHost(ad, False, getHostException)
                Case Else

            End Select

            If Not hostList Is Nothing Then
                importHostList.AddRange(hostList)
            End If
        Next

        Return importHostList
    End Function

    ''' <summary>
    ''' Stamps the start time as text in yyyy/MM/dd HH:mm:ss form and clears EndTime before saving.
    ''' With EndTime empty, NeedToImport falls back to comparing the clock with today's import time.
    ''' </summary>
    Private Sub SetStartImport()

        _importSetting.StartTime = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
        _importSetting.EndTime = Nothing
        Dim bsImportSetting As New BsImportSettingSave(ImportSettingKey, _importSetting)
        bsImportSetting.Execute()
    End Sub
    ''' <summary>
    ''' Schedules the next run for today's date at the configured hour and minute, seconds zero,
    ''' plus one day. Example: with ImportADAtTime 02:30, a run ending at 14:00 on day D stores day
    ''' D+1 at 02:30. The date comes from the clock when the run ends, so a run that starts before
    ''' midnight and ends after it stores the time on the day after next.
    ''' </summary>
    Private Sub SetEndImport()
        Dim endTime As New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _globalSettings.ImportADAtTime.Hour, _globalSettings.ImportADAtTime.Minute, 0)
        _importSetting.EndTime = endTime.AddDays(1)
        Dim bsImportSetting As New BsImportSettingSave(ImportSettingKey, _importSetting)
        bsImportSetting.Execute()
    End Sub
    ''' <summary>
    ''' With _runAlways False the run is always allowed. Otherwise, while no EndTime is stored, the
    ''' run is allowed once today's ImportADAtTime has passed: with 02:30, a call at 01:00 gives
    ''' False and one at 03:00 gives True. Once an EndTime is stored, the run is allowed from that
    ''' moment on.
    ''' </summary>
    Private Function NeedToImport() As Boolean

        If _runAlways = False Then
            Return True
        Else
            ' Taken while the record holds no EndTime, the state SetStartImport leaves. The
            ' current time is compared with today's configured time at zero seconds.
            If Not _importSetting Is Nothing AndAlso Not _importSetting.EndTime.HasValue Then
                'If desired import time is passed then allow to do import
                If DateTime.Now < New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _globalSettings.ImportADAtTime.Hour, _globalSettings.ImportADAtTime.Minute, 0) Then
                    Return False
                Else
                    Return True
                End If
            Else
                ' EndTime is the next due moment written by SetEndImport, so after a run on day D
                ' this stays False until the configured time on day D+1.
                If DateTime.Now >= _importSetting.EndTime Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' Builds the list to save from two groups. The first is stored hosts that a directory entry
    ''' changes; the second is directory entries that match no stored host. A stored host whose
    ''' twelve compared fields all equal its entry's is left out, and HostImage is not among those
    ''' fields. Matching is by ADGUID first, then by ImportHostListManager.HostCompare. Stored hosts
    ''' are changed in place, because mergedHost is the same object as oldHost from currentList.
    ''' </summary>
    Public Shared Function MergeHostListWithGUID(ByVal newHostList As SolveZo.BusinessObjects.Host.List, ByVal currentList As SolveZo.BusinessObjects.Host.List) As SolveZo.BusinessObjects.Host.List
        Dim resultMerge As New SolveZo.BusinessObjects.Host.List

        'AD sync first
        For Each oldHost As SolveZo.BusinessObjects.Host In currentList
            Dim newHost As SolveZo.BusinessObjects.Host = Nothing
            Dim mergedHost As SolveZo.BusinessObjects.Host = oldHost

            ' A stored host without a GUID skips this lookup and goes to the HostCompare fallback.
            ' Hosts built by GetHostFromOUTivoli are such hosts, since that reader sets no GUID.
            If oldHost.ADGUID <> Guid.Empty Then
                ' Takes the first import entry with this GUID. The readers drop duplicates only by
                ' FullName and Email, so any later entry with the same GUID is not used here.
                newHost = newHostList.Where(Function(a) a.ADGUID = oldHost.ADGUID).FirstOrDefault() 'find host with same guid
            End If


            If Not newHost Is Nothing Then
                ' The empty Then branch is the no-change case: the stored host is neither merged
                ' nor added. State takes part in the comparison just like the data fields.
                If mergedHost.FullName = newHost.FullName AndAlso _
                    mergedHost.Email = newHost.Email AndAlso _
                        mergedHost.Department = newHost.Department AndAlso _
                            mergedHost.Location = newHost.Location AndAlso _
                                mergedHost.PhoneNumber = newHost.PhoneNumber AndAlso _
                                    mergedHost.CellPhone = newHost.CellPhone AndAlso _
                                        mergedHost.State = newHost.State AndAlso _
                                            mergedHost.Company = newHost.Company AndAlso _
                                                mergedHost.UserName = newHost.UserName AndAlso _
                                                    mergedHost.DNPath = newHost.DNPath AndAlso _
                                                        mergedHost.ADGUID = newHost.ADGUID AndAlso _
                                                            mergedHost.ExternalID = newHost.ExternalID Then
                Else
                    ' MergeHost keeps every field that carries a locally-changed flag, so a
                    ' hand-edited value survives even though the host is added to the result and
                    ' saved.
                    MergeHost(mergedHost, newHost)
                    resultMerge.Add(mergedHost)
                End If
            Else
                'find other host id not existed in AD list for merge. if OK, then newhost name and displayname= host
                For Each importHost As SolveZo.BusinessObjects.Host In newHostList
                    ' This is the fallback for stored hosts with no GUID, or with a GUID absent
                    ' from the import list. The first matching import host ends the search; it
                    ' is merged only when it differs.
                    If ImportHostListManager.HostCompare(importHost, oldHost) Then
                        mergedHost = oldHost

                        ' The same twelve-field comparison as above, this time against the entry
                        ' that HostCompare matched.
                        If mergedHost.FullName = importHost.FullName AndAlso _
                            mergedHost.Email = importHost.Email AndAlso _
                                mergedHost.Department = importHost.Department AndAlso _
                                    mergedHost.Location = importHost.Location AndAlso _
                                        mergedHost.PhoneNumber = importHost.PhoneNumber AndAlso _
                                            mergedHost.CellPhone = importHost.CellPhone AndAlso _
                                                mergedHost.State = importHost.State AndAlso _
                                                    mergedHost.Company = importHost.Company AndAlso _
                                                        mergedHost.UserName = importHost.UserName AndAlso _
                                                            mergedHost.DNPath = importHost.DNPath AndAlso _
                                                                mergedHost.ADGUID = importHost.ADGUID AndAlso _
                                                                    mergedHost.ExternalID = importHost.ExternalID Then
                            ' An identical match ends the search without adding anything.
                            Exit For
                        Else
                            mergedHost.ExternalID = oldHost.ExternalID
                            MergeHost(mergedHost, importHost)
                            resultMerge.Add(mergedHost)
                            Exit For
                        End If
                    End If
                Next
            End If

        Next

        'add new hosts from import list
        For Each newHost As SolveZo.BusinessObjects.Host In newHostList
            ' Second pass. An import entry is added as new only if its GUID is on no stored host,
            ' and no stored host with a non-blank FullName passes HostCompare with it. Example: an
            ' entry with GUID G is skipped at once when any stored host has G. An entry with an
            ' empty GUID is added only when every stored host has a blank name or fails
            ' HostCompare.
            Dim isExistedOldList As Boolean = False
            If newHost.ADGUID <> Guid.Empty Then
                isExistedOldList = (currentList.Any(Function(a) a.ADGUID = newHost.ADGUID))
            End If

            ' Entries whose FullName is blank or only spaces are never added. Trim is called on
            ' FullName here, so it must not be Nothing.
            If isExistedOldList = False AndAlso newHost.FullName.Trim <> String.Empty Then
                For Each mergedHost As SolveZo.BusinessObjects.Host In currentList
                    If mergedHost.FullName.Trim <> String.Empty AndAlso ImportHostListManager.HostCompare(newHost, mergedHost) Then
                        isExistedOldList = True
                        Exit For
                    End If

                Next
                If isExistedOldList = False Then
                    ' The import object itself is added, carrying the ADSettingID, DNPath and
                    ' ADGUID the reader gave it.
                    resultMerge.Add(newHost)
                End If

            End If

        Next

        ' Order of the result: changed stored hosts first, in currentList order, then new hosts in
        ' newHostList order.
        Return resultMerge
    End Function

    ''' <summary>
    ''' Merge host with import host. if host is changed manually then it is ignored
    ''' </summary>
    ''' <param name="mergedHost">Is the final host to be saved to database, similar to current host with more info from imported host</param>
    ''' <param name="newHost">Imported host</param>
    Private Shared Sub MergeHost(ByVal mergedHost As SolveZo.BusinessObjects.Host, ByVal newHost As SolveZo.BusinessObjects.Host)
        ' Each field is copied only when the stored host has no local-change flag for it and the
        ' import value is not empty, so an empty directory attribute never blanks a stored value.
        ' Example: stored Email "a" with import Email "" stays "a". With import "b" and
        ' IsEmailLocallyChanged False, it becomes "b".
        If mergedHost.IsFullNameLocallyChanged = False AndAlso newHost.FullName <> String.Empty Then
            mergedHost.FullName = newHost.FullName
        End If
        If mergedHost.IsEmailLocallyChanged = False AndAlso newHost.Email <> String.Empty Then
            mergedHost.Email = newHost.Email
        End If
        If mergedHost.IsDepartmentLocallyChanged = False AndAlso newHost.Department <> String.Empty Then
            mergedHost.Department = newHost.Department
        End If
        If mergedHost.IsLocationLocallyChanged = False AndAlso newHost.Location <> String.Empty Then
            mergedHost.Location = newHost.Location
        End If
        If mergedHost.IsPhoneNumberLocallyChanged = False AndAlso newHost.PhoneNumber <> String.Empty Then
            mergedHost.PhoneNumber = newHost.PhoneNumber
        End If
        If mergedHost.IsCellPhoneLocallyChanged = False AndAlso newHost.CellPhone <> String.Empty Then
            mergedHost.CellPhone = newHost.CellPhone
        End If

        If mergedHost.IsCompanyLocallyChanged = False AndAlso newHost.Company <> String.Empty Then
            mergedHost.Company = newHost.Company
        End If
        If mergedHost.IsUserNameLocallyChanged = False AndAlso newHost.UserName <> String.Empty Then
            mergedHost.UserName = newHost.UserName
        End If

        If mergedHost.IsHostImageLocallyChanged = False AndAlso newHost.HostImage IsNot Nothing Then
            mergedHost.HostImage = newHost.HostImage
        End If

        ' Set after the copies above, so whatever State those assignments leave is replaced by
        ' Unchanged. State is never taken from the import host, and the three directory keys below
        ' are assigned after this reset.
        mergedHost.State = StatefulBusinessObject.ObjectState.Unchanged

        ' DNPath, ADGUID and ADSettingID ignore the local-change flags: any non-empty import value
        ' wins. This keeps the stored host tied to its directory entry, both for the GUID match
        ' and for the per-setting deletion sync.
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
    ''' Acts only when IsEnableADSyncWithDeletedUsers is set. A stored host of this setting is
    ''' treated as missing when it has a GUID that no entry of newHostList carries. A missing host
    ''' is disabled when IsADSyncWithDisable is set, otherwise deleted when IsADSyncWithDelete is
    ''' set; with neither flag it is left as is. Hosts without a GUID are never touched.
    ''' </summary>
    Public Shared Sub ADSyncWithDeletedHost(ByVal globalSettings As SolveZoGlobalSettings, ByVal ad As ADSetting, ByVal newHostList As SolveZo.BusinessObjects.Host.List, ByVal currentList As SolveZo.BusinessObjects.Host.List)
        If globalSettings.IsEnableADSyncWithDeletedUsers = True Then
            ' Filtering on ADSettingID keeps the sync for one directory setting away from hosts
            ' that carry another setting's ID.
            Dim internalHostListByAd As List(Of SolveZo.BusinessObjects.Host) = (From h In currentList Where h.ADSettingID = ad.ID).ToList

            For Each internalHost As SolveZo.BusinessObjects.Host In internalHostListByAd
                If internalHost.ADGUID = Guid.Empty Then
                    Continue For
                End If
                'if internal host is not existed in import list then disable host status or delete host
                Dim isExistedInImport As Boolean = newHostList.Exists(Function(h) h.ADGUID = internalHost.ADGUID)
                Dim serviceSession As New ServiceSession
                If isExistedInImport = False Then
                    If globalSettings.IsADSyncWithDisable = True Then
                        ' The host is kept and saved with HostStatus "0" instead of being removed.
                        internalHost.HostStatus = "0"
                        Dim bsHostSave As New BsHostSave(internalHost)
                        serviceSession.ExecuteService(bsHostSave)
                    ElseIf globalSettings.IsADSyncWithDelete = True Then
                        ' The host's occasions are deleted by host number first, then the host
                        ' itself, in two separate service executions.
                        Dim bsOccasionDelete As New BsOccasionDeleteByHost(internalHost.ID.Number)
                        serviceSession.ExecuteService(bsOccasionDelete)

                        Dim deleteHost As New BsHostDelete(internalHost)
                        serviceSession.ExecuteService(deleteHost)
                    End If
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the first value of the property cast to a byte array. It returns Nothing when the
    ''' property has no values or its first value is Nothing. A failure while reading or casting
    ''' also gives Nothing, without any logging. Callers build a Guid from the result, and New Guid
    ''' takes exactly 16 bytes.
    ''' </summary>
    Public Shared Function GetGuidProperty(ByVal de As DirectoryEntry, ByVal propName As String) As Byte()
        Try
            Dim props As PropertyValueCollection = de.Properties(propName)
            If props.Count > 0 Then
                Dim propValue As Object = props(0)
                If Not propValue Is Nothing Then
                    Return CType(propValue, Byte())
                End If
            End If
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Same contract as GetGuidProperty for a Protocols search entry, except that an exception is
    ''' logged before Nothing is returned. The log text names GetHostFromOU whichever reader called
    ''' it.
    ''' </summary>
    Public Shared Function GetGuidPropertyLDS(ByVal de As DirectoryServices.Protocols.SearchResultEntry, ByVal propName As String) As Byte()
        Try
            Dim props As System.DirectoryServices.Protocols.DirectoryAttribute = de.Attributes(propName)
            If props.Count > 0 Then
                Dim propValue As Object = props(0)
                If Not propValue Is Nothing Then
                    Return CType(propValue, Byte())
                End If
            End If
        Catch ex As Exception
            LogEvent.AddEventLog("Directory", "Directory:GetHostFromOU: GetGuidPropertyLDS: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Resolves one field mapping. A mapping containing {%FIXED_VALUE%} is a literal: it comes back
    ''' without the marker and without any square brackets, and no directory read happens. For
    ''' example, "{%FIXED_VALUE%}[Head Office]" gives "Head Office". Otherwise the first value of
    ''' the named property is returned as text. An empty property, a Nothing value or a logged
    ''' exception gives String.Empty.
    ''' </summary>
    Public Shared Function GetProperty(ByVal de As DirectoryEntry, ByVal propName As String) As String
        Try
            If propName.Contains("{%FIXED_VALUE%}") = True Then
                Return propName.Replace("{%FIXED_VALUE%}", "").Replace("[", "").Replace("]", "")
            End If
            Dim props As PropertyValueCollection = de.Properties(propName)
            If props.Count > 0 Then
                Dim propValue As Object = props(0)
                If Not propValue Is Nothing Then
                    Return propValue.ToString()
                End If

            End If
        Catch ex As Exception
            LogEvent.AddEventLog("Directory", "Directory:GetProperty:" + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
        Return String.Empty
    End Function
    ''' <summary>
    ''' Protocols counterpart of GetProperty with the same fixed-value rule. An attribute the entry
    ''' lacks gives String.Empty, so a mapping of "[NONE]", which the readers never request, also
    ''' yields String.Empty here.
    ''' </summary>
    Public Shared Function GetPropertyLDS(ByVal de As DirectoryServices.Protocols.SearchResultEntry, ByVal propName As String) As String
        Try
            If propName.Contains("{%FIXED_VALUE%}") = True Then
                Return propName.Replace("{%FIXED_VALUE%}", "").Replace("[", "").Replace("]", "")
            Else
                Dim props As DirectoryServices.Protocols.DirectoryAttribute = de.Attributes(propName)
                If Not props Is Nothing AndAlso props.Count > 0 Then
                    Dim propValue As Object = props(0)
                    If Not propValue Is Nothing Then
                        Return propValue.ToString()
                    End If
                End If
            End If


        Catch ex As Exception
            LogEvent.AddEventLog("Directory", "GetPropertyLDS 0 Exception: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return String.Empty
        End Try
        Return String.Empty

    End Function
    ''' <summary>
    ''' Decodes an image from raw bytes with embedded colour management on. The MemoryStream is left
    ''' open, since an Image from Image.FromStream needs its stream for as long as the image lives.
    ''' Bytes that are not a readable image make FromStream throw, and the caller's own Try decides
    ''' what that ends.
    ''' </summary>
    Public Shared Function GetBytesArrayToImage(ByVal byteArray As Byte()) As System.Drawing.Image
        Dim msfile As New MemoryStream(byteArray, 0, byteArray.Length)
        msfile.Position = 0
        Dim myImage As System.Drawing.Image
        myImage = System.Drawing.Image.FromStream(msfile, True)
        Return myImage
    End Function

    ''' <summary>
    ''' A server certificate is accepted only when a chain can be built for it with the default
    ''' X509Chain policy and it is issued for the server the connection was made to (see
    ''' IsIssuedForServer). A missing certificate is rejected. This callback is set on every LDAP
    ''' connection here except GetHostFromOUADSSL.
    ''' </summary>
    Public Shared Function ServerCallback(ByVal connection As DirectoryServices.Protocols.LdapConnection, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate) As Boolean
        If certificate Is Nothing Then
            Return False
        End If
        Dim chain As New System.Security.Cryptography.X509Certificates.X509Chain()
        Dim serverCertificate As New System.Security.Cryptography.X509Certificates.X509Certificate2(certificate)
        ' Servers(0) is the server text the connection was created with. It may carry a ":port"
        ' suffix taken from DomainName, and IsIssuedForServer strips that suffix.
        Return chain.Build(serverCertificate) AndAlso IsIssuedForServer(serverCertificate, DirectCast(connection.Directory, DirectoryServices.Protocols.LdapDirectoryIdentifier).Servers(0))
    End Function
    ''' <summary>
    ''' True when the certificate names the server, ignoring case and any ":port" after the server
    ''' name: one of its subject alternative names (or, without them, its DNS name) equals the server
    ''' name, or is a "*." name that equals it past its first label.
    ''' </summary>
    Public Shared Function IsIssuedForServer(ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate2, ByVal server As String) As Boolean
        ' Example: "dc1.a.b:636" is compared as "dc1.a.b".
        server = server.Split(":"c)(0)
        ' The plain DNS name carries no "=", so the IndexOf of -1 below makes Substring(0) keep it
        ' whole.
        Dim names As String() = {certificate.GetNameInfo(System.Security.Cryptography.X509Certificates.X509NameType.DnsName, False)}
        ' The extension read here holds the subject alternative names; when present, they replace
        ' the DNS name entirely.
        Dim altNames As System.Security.Cryptography.X509Certificates.X509Extension = certificate.Extensions("2.5.29.17")
        ' Format(True) puts one name per line, so splitting on CR and LF with empty entries
        ' removed yields one string per name.
        If altNames IsNot Nothing Then names = altNames.Format(True).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        For Each name As String In names
            ' Each alternative name reads "<kind>=<name>"; only the part after "=" is compared.
            name = name.Substring(name.IndexOf("="c) + 1)
            If String.Equals(name, server, StringComparison.OrdinalIgnoreCase) Then Return True
            ' Wildcard example: "*.a.b" against server "dc1.a.b" compares ".a.b" with ".a.b" and
            ' matches. Against "x.dc1.a.b" it compares ".a.b" with ".dc1.a.b" and fails, so a
            ' wildcard covers exactly one label. A server name without a dot never matches a
            ' wildcard.
            If name.StartsWith("*.") AndAlso server.IndexOf("."c) > 0 AndAlso String.Equals(name.Substring(1), server.Substring(server.IndexOf("."c)), StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reads people over LDAP v3 with simple (Basic) binding, the ServerCallback certificate check
    ''' and a one-hour timeout. It searches each OU of ads.OUList in turn, without paging. Entries
    ''' become hosts through GetPropertyLDS; objectGUID is neither requested nor set, so these hosts
    ''' keep the ADGUID a new Host has. Any exception is logged together with its inner exception,
    ''' and the method returns Nothing.
    ''' </summary>
    Public Shared Function GetHostFromOUTivoli(ByVal ads As ADSetting, Optional ByVal managerApp As Boolean = True) As Host.List
        Dim hostList As New Host.List

        ' Declared outside the Try so that the Finally can dispose the connection whichever step
        ' fails, including the constructor or Bind.
        Dim connTivoli As System.DirectoryServices.Protocols.LdapConnection = Nothing
        Try
            connTivoli = New System.DirectoryServices.Protocols.LdapConnection(New System.DirectoryServices.Protocols.LdapDirectoryIdentifier(ads.DomainName, ads.DomainPort))
            If ads.UseSSLConnect Then
                connTivoli.SessionOptions.SecureSocketLayer = True
            Else
                connTivoli.SessionOptions.SecureSocketLayer = False
            End If
            connTivoli.SessionOptions.ProtocolVersion = 3

            connTivoli.SessionOptions.VerifyServerCertificate = AddressOf Directory.ServerCallback
            connTivoli.Credential = New System.Net.NetworkCredential(ads.UserName, ads.Password)

            connTivoli.AuthType = System.DirectoryServices.Protocols.AuthType.Basic
            connTivoli.Timeout = New TimeSpan(1, 0, 0)
            connTivoli.Bind()


            Dim searchAttributes() As String = Nothing

            Dim filter As String = "objectClass=organizationalPerson"

            For Each ds As DirectoryClass In ads.OUList
                If ds.DirectoryFilter <> String.Empty Then
                    filter = ds.DirectoryFilter
                End If

                ' ONELEVEL and SUBTREE map directly. Any other scope value, BASE included,
                ' searches only the OU entry itself.
                Dim searchScope As System.DirectoryServices.Protocols.SearchScope
                Select Case ds.DirectoryScope
                    Case DirectoryClass.ScopeType.ONELEVEL
                        searchScope = DirectoryServices.Protocols.SearchScope.OneLevel
                    Case DirectoryClass.ScopeType.SUBTREE
                        searchScope = DirectoryServices.Protocols.SearchScope.Subtree
                    Case Else
                        searchScope = DirectoryServices.Protocols.SearchScope.Base
                End Select

                ' Builds the comma-separated attribute list from the mappings. "[NONE]" mappings
                ' are skipped, and so are fixed-value mappings for Department, Location and
                ' Company, since those are literals rather than attribute names. Example: FullName
                ' "Full name (First name + Last name)", Email "mail" and all others "[NONE]" give
                ' "givenName,sn,mail,". The TrimEnd below turns that into three attribute names.
                Dim searchText As String = ""
                If ads.FullName = "Full name (First name + Last name)" Then
                    searchText = searchText + "givenName,sn,"
                ElseIf ads.FullName <> "[NONE]" Then
                    searchText = searchText + ads.FullName + ","
                End If
                If ads.Email <> "[NONE]" Then
                    searchText = searchText + ads.Email + ","
                End If
                If ads.Phone <> "[NONE]" Then
                    searchText = searchText + ads.Phone + ","
                End If
                If Not ads.Department.Contains("{%FIXED_VALUE%}") Then
                    If ads.Department <> "[NONE]" Then
                        searchText = searchText + ads.Department + ","
                    End If
                End If
                If Not ads.Location.Contains("{%FIXED_VALUE%}") Then
                    If ads.Location <> "[NONE]" Then
                        searchText = searchText + ads.Location + ","
                    End If
                End If
                If Not ads.Company.Contains("{%FIXED_VALUE%}") Then
                    If ads.Company <> "[NONE]" Then
                        searchText = searchText + ads.Company + ","
                    End If
                End If

                If ads.CellPhone <> "[NONE]" Then
                    searchText = searchText + ads.CellPhone + ","
                End If

                If ads.HostUserID <> "[NONE]" Then
                    searchText = searchText + ads.HostUserID + ","
                End If
                If ads.HostImage <> "[NONE]" Then
                    searchText = searchText + ads.HostImage + ","
                End If

                searchText = searchText.TrimEnd(","c)
                searchAttributes = searchText.Split(New String() {","}, StringSplitOptions.None)

                Dim request As New System.DirectoryServices.Protocols.SearchRequest(ds.DirectoryPath, filter, searchScope, searchAttributes)

                Dim result As System.DirectoryServices.Protocols.SearchResponse = connTivoli.SendRequest(request)
                ' No paging control is sent, so this single response holds whatever the server
                ' returns for the OU.
                If result.Entries.Count > 0 Then
                    For i As Integer = 0 To result.Entries.Count - 1
                        Dim resultEntry As System.DirectoryServices.Protocols.SearchResultEntry = result.Entries(i)
                        Dim tmp As String = String.Empty
                        ' For the two-part mapping the name is givenName and sn, each trimmed and
                        ' joined by one space; otherwise it is the single mapped attribute,
                        ' trimmed. An entry whose result is empty is skipped.
                        If ads.FullName = "Full name (First name + Last name)" Then
                            tmp = GetPropertyLDS(resultEntry, "givenName").Trim() + " " + GetPropertyLDS(resultEntry, "sn").Trim()
                        Else
                            tmp = GetPropertyLDS(resultEntry, ads.FullName).Trim()
                        End If
                        If tmp <> String.Empty Then
                            Dim newHost As New Host
                            newHost.FullName = tmp.Trim()
                            If newHost.FullName.Trim = String.Empty Then
                                newHost.FullName = tmp
                            End If
                            newHost.Email = GetPropertyLDS(resultEntry, ads.Email)
                            newHost.PhoneNumber = GetPropertyLDS(resultEntry, ads.Phone)
                            newHost.Department = GetPropertyLDS(resultEntry, ads.Department)
                            newHost.Location = GetPropertyLDS(resultEntry, ads.Location)
                            newHost.Company = GetPropertyLDS(resultEntry, ads.Company)
                            newHost.CellPhone = GetPropertyLDS(resultEntry, ads.CellPhone)

                            newHost.UserName = GetPropertyLDS(resultEntry, ads.HostUserID)
                            ' DNPath gets the OU path that was searched, not the entry's own
                            ' distinguished name, so every host from one OU shares it.
                            newHost.DNPath = ds.DirectoryPath
                            newHost.ADSettingID = ads.ID
                            If Not String.IsNullOrEmpty(newHost.FullName) Then
                                ' Within one read, an entry with the same FullName and Email as a
                                ' host already collected is dropped, even when it comes from
                                ' another OU; the first one found is kept.
                                If Not hostList.Exists(Function(h) h.FullName = newHost.FullName AndAlso h.Email = newHost.Email) Then
                                    hostList.Add(newHost)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Dim innerMessage As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                innerMessage = String.Format("InnerException : {0}", ex.InnerException)
            End If
            LogEvent.AddEventLog("Directory", "Directory:GetHostFromOUTivoli: " + ex.Message + innerMessage, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        Finally
            If connTivoli IsNot Nothing Then
                connTivoli.Dispose()
            End If
        End Try
        Return hostList
    End Function

    ''' <summary>
    ''' Same flow as GetHostFromOUTivoli with several differences. It binds with Negotiate, sets no
    ''' certificate callback and no timeout, and defaults the filter to every object. It also
    ''' requests objectGUID and reads the host image. Failures are logged and return Nothing, as in
    ''' the other readers.
    ''' </summary>
    Public Shared Function GetHostFromOUADSSL(ByVal ads As ADSetting, Optional ByVal managerApp As Boolean = True) As Host.List
        Dim hostList As New Host.List

        Try
            ' Host and port are passed separately to the identifier here; DomainName is not
            ' scanned for a ":port" suffix as in GetHostFromOU.
            Dim connADS As New System.DirectoryServices.Protocols.LdapConnection(New System.DirectoryServices.Protocols.LdapDirectoryIdentifier(ads.DomainName, ads.DomainPort))
            If ads.UseSSLConnect Then
                connADS.SessionOptions.SecureSocketLayer = True
            Else
                connADS.SessionOptions.SecureSocketLayer = False
            End If
            connADS.SessionOptions.ProtocolVersion = 3

            Dim networkCredential As System.Net.NetworkCredential = New System.Net.NetworkCredential(ads.UserName, ads.Password, ads.DomainName + ":" + CStr(ads.DomainPort))
            connADS.Credential = networkCredential
            connADS.AuthType = System.DirectoryServices.Protocols.AuthType.Negotiate

            connADS.Bind()


            Dim searchAttributes() As String = Nothing

            ' Without an OU filter every object in scope is returned; only those with a non-empty
            ' mapped name become hosts.
            Dim filter As String = "(objectClass=*)"

            For Each ds As DirectoryClass In ads.OUList
                If ds.DirectoryFilter <> String.Empty Then
                    filter = ds.DirectoryFilter
                End If

                Dim searchScope As System.DirectoryServices.Protocols.SearchScope

                Select Case ds.DirectoryScope
                    Case DirectoryClass.ScopeType.ONELEVEL
                        searchScope = DirectoryServices.Protocols.SearchScope.OneLevel
                    Case DirectoryClass.ScopeType.SUBTREE
                        searchScope = DirectoryServices.Protocols.SearchScope.Subtree
                    Case Else
                        searchScope = DirectoryServices.Protocols.SearchScope.Base
                End Select

                Dim searchText As String = ""
                If ads.FullName = "Full name (First name + Last name)" Then
                    searchText = searchText + "givenName,sn,"
                ElseIf ads.FullName <> "[NONE]" Then
                    searchText = searchText + ads.FullName + ","
                End If
                If ads.Email <> "[NONE]" Then
                    searchText = searchText + ads.Email + ","
                End If
                If ads.Phone <> "[NONE]" Then
                    searchText = searchText + ads.Phone + ","
                End If
                If Not ads.Department.Contains("{%FIXED_VALUE%}") Then
                    If ads.Department <> "[NONE]" Then
                        searchText = searchText + ads.Department + ","
                    End If
                End If
                If Not ads.Location.Contains("{%FIXED_VALUE%}") Then
                    If ads.Location <> "[NONE]" Then
                        searchText = searchText + ads.Location + ","
                    End If
                End If
                If Not ads.Company.Contains("{%FIXED_VALUE%}") Then
                    If ads.Company <> "[NONE]" Then
                        searchText = searchText + ads.Company + ","
                    End If
                End If
                If ads.CellPhone <> "[NONE]" Then
                    searchText = searchText + ads.CellPhone + ","
                End If

                If ads.HostUserID <> "[NONE]" Then
                    searchText = searchText + ads.HostUserID + ","
                End If
                If ads.HostImage <> "[NONE]" Then
                    searchText = searchText + ads.HostImage + ","
                End If

                ' objectGUID always ends the list, following the comma left by the previous
                ' mapping.
                searchText = searchText + "objectGUID"
                searchText = searchText.TrimEnd(","c)
                searchAttributes = searchText.Split(New String() {","}, StringSplitOptions.None)

                Dim request As New System.DirectoryServices.Protocols.SearchRequest(ds.DirectoryPath, filter, searchScope, searchAttributes)

                Dim result As System.DirectoryServices.Protocols.SearchResponse = connADS.SendRequest(request)

                If result.Entries.Count > 0 Then
                    For i As Integer = 0 To result.Entries.Count - 1
                        Dim resultEntry As System.DirectoryServices.Protocols.SearchResultEntry = result.Entries(i)
                        Dim tmp As String = String.Empty
                        If ads.FullName = "Full name (First name + Last name)" Then
                            tmp = GetPropertyLDS(resultEntry, "givenName").Trim() + " " + GetPropertyLDS(resultEntry, "sn").Trim()
                        Else
                            tmp = GetPropertyLDS(resultEntry, ads.FullName).Trim()
                        End If
                        If tmp <> String.Empty Then
                            Dim newHost As New Host
                            newHost.FullName = tmp.Trim()
                            If newHost.FullName.Trim = String.Empty Then
                                newHost.FullName = tmp
                            End If
                            newHost.Email = GetPropertyLDS(resultEntry, ads.Email)
                            newHost.PhoneNumber = GetPropertyLDS(resultEntry, ads.Phone)
                            newHost.Department = GetPropertyLDS(resultEntry, ads.Department)
                            newHost.Location = GetPropertyLDS(resultEntry, ads.Location)
                            newHost.Company = GetPropertyLDS(resultEntry, ads.Company)
                            newHost.CellPhone = GetPropertyLDS(resultEntry, ads.CellPhone)

                            newHost.UserName = GetPropertyLDS(resultEntry, ads.HostUserID)
                            newHost.DNPath = ds.DirectoryPath
                            ' Read raw rather than through GetPropertyLDS because the bytes are
                            ' needed. When HostImage is "[NONE]" that attribute is not requested,
                            ' and no image is set.
                            Dim props As System.DirectoryServices.Protocols.DirectoryAttribute = resultEntry.Attributes(ads.HostImage)
                            If Not props Is Nothing AndAlso props.Count > 0 Then
                                Dim propValue As Object = props(0)
                                If Not propValue Is Nothing Then
                                    Dim returnImage As System.Drawing.Image = GetBytesArrayToImage(CType(propValue, Byte()))
                                    newHost.HostImage = returnImage
                                End If
                            End If

                            ' When the GUID attribute is absent, ADGUID stays as the new Host has
                            ' it; when present, its bytes must number 16 for New Guid.
                            Dim guidBytes As Byte() = GetGuidPropertyLDS(resultEntry, "objectGUID")
                            If guidBytes IsNot Nothing Then
                                newHost.ADGUID = New Guid(guidBytes)
                            End If
                            newHost.ADSettingID = ads.ID
                            If Not String.IsNullOrEmpty(newHost.FullName) Then
                                If Not hostList.Exists(Function(h) h.FullName = newHost.FullName AndAlso h.Email = newHost.Email) Then
                                    hostList.Add(newHost)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Dim innerMessage As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                innerMessage = String.Format("InnerException : {0}", ex.InnerException)
            End If
            LogEvent.AddEventLog("Directory", "Directory:GetHostFromOUADSSL: " + ex.Message + innerMessage, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        Finally

        End Try
        Return hostList
    End Function

    ''' <summary>
    ''' Same connection options, default filter, attribute list and mapping as GetHostFromOUTivoli:
    ''' Basic bind, ServerCallback, a one-hour timeout, no paging and no GUID. StartImport reads
    ''' NOVELL_EDIRECTORY settings through eDirectoryListManager.GetHost, not through this method.
    ''' </summary>
    Public Shared Function GetHostFromOUeDirectory(ByVal ads As ADSetting, Optional ByVal managerApp As Boolean = True) As Host.List
        Dim hostList As New Host.List

        Try
            Dim connEdirectory As New System.DirectoryServices.Protocols.LdapConnection(New System.DirectoryServices.Protocols.LdapDirectoryIdentifier(ads.DomainName, ads.DomainPort))
            If ads.UseSSLConnect Then
                connEdirectory.SessionOptions.SecureSocketLayer = True
            Else
                connEdirectory.SessionOptions.SecureSocketLayer = False
            End If
            connEdirectory.SessionOptions.ProtocolVersion = 3

            connEdirectory.SessionOptions.VerifyServerCertificate = AddressOf Directory.ServerCallback
            connEdirectory.Credential = New System.Net.NetworkCredential(ads.UserName, ads.Password)

            connEdirectory.AuthType = System.DirectoryServices.Protocols.AuthType.Basic
            connEdirectory.Timeout = New TimeSpan(1, 0, 0)
            connEdirectory.Bind()


            Dim searchAttributes() As String = Nothing

            Dim filter As String = "objectClass=organizationalPerson"

            For Each ds As DirectoryClass In ads.OUList
                If ds.DirectoryFilter <> String.Empty Then
                    filter = ds.DirectoryFilter
                End If

                Dim searchScope As System.DirectoryServices.Protocols.SearchScope
                Select Case ds.DirectoryScope
                    Case DirectoryClass.ScopeType.ONELEVEL
                        searchScope = DirectoryServices.Protocols.SearchScope.OneLevel
                    Case DirectoryClass.ScopeType.SUBTREE
                        searchScope = DirectoryServices.Protocols.SearchScope.Subtree
                    Case Else
                        searchScope = DirectoryServices.Protocols.SearchScope.Base
                End Select

                ' Attribute list built by the same rules as in GetHostFromOUTivoli, ending without
                ' a trailing comma after the TrimEnd below.
                Dim searchText As String = ""
                If ads.FullName = "Full name (First name + Last name)" Then
                    searchText = searchText + "givenName,sn,"
                ElseIf ads.FullName <> "[NONE]" Then
                    searchText = searchText + ads.FullName + ","
                End If
                If ads.Email <> "[NONE]" Then
                    searchText = searchText + ads.Email + ","
                End If
                If ads.Phone <> "[NONE]" Then
                    searchText = searchText + ads.Phone + ","
                End If
                If Not ads.Department.Contains("{%FIXED_VALUE%}") Then
                    If ads.Department <> "[NONE]" Then
                        searchText = searchText + ads.Department + ","
                    End If
                End If
                If Not ads.Location.Contains("{%FIXED_VALUE%}") Then
                    If ads.Location <> "[NONE]" Then
                        searchText = searchText + ads.Location + ","
                    End If
                End If
                If Not ads.Company.Contains("{%FIXED_VALUE%}") Then
                    If ads.Company <> "[NONE]" Then
                        searchText = searchText + ads.Company + ","
                    End If
                End If
                If ads.CellPhone <> "[NONE]" Then
                    searchText = searchText + ads.CellPhone + ","
                End If

                If ads.HostUserID <> "[NONE]" Then
                    searchText = searchText + ads.HostUserID + ","
                End If
                If ads.HostImage <> "[NONE]" Then
                    searchText = searchText + ads.HostImage + ","
                End If

                searchText = searchText.TrimEnd(","c)
                searchAttributes = searchText.Split(New String() {","}, StringSplitOptions.None)

                Dim request As New System.DirectoryServices.Protocols.SearchRequest(ds.DirectoryPath, filter, searchScope, searchAttributes)

                Dim result As System.DirectoryServices.Protocols.SearchResponse = connEdirectory.SendRequest(request)
                If result.Entries.Count > 0 Then
                    For i As Integer = 0 To result.Entries.Count - 1
                        Dim resultEntry As System.DirectoryServices.Protocols.SearchResultEntry = result.Entries(i)
                        Dim tmp As String = String.Empty
                        If ads.FullName = "Full name (First name + Last name)" Then
                            tmp = GetPropertyLDS(resultEntry, "givenName").Trim() + " " + GetPropertyLDS(resultEntry, "sn").Trim()
                        Else
                            tmp = GetPropertyLDS(resultEntry, ads.FullName).Trim()
                        End If
                        If tmp <> String.Empty Then
                            Dim newHost As New Host
                            newHost.FullName = tmp.Trim()
                            If newHost.FullName.Trim = String.Empty Then
                                newHost.FullName = tmp
                            End If
                            newHost.Email = GetPropertyLDS(resultEntry, ads.Email)
                            newHost.PhoneNumber = GetPropertyLDS(resultEntry, ads.Phone)
                            newHost.Department = GetPropertyLDS(resultEntry, ads.Department)
                            newHost.Location = GetPropertyLDS(resultEntry, ads.Location)
                            newHost.Company = GetPropertyLDS(resultEntry, ads.Company)
                            newHost.CellPhone = GetPropertyLDS(resultEntry, ads.CellPhone)

                            newHost.UserName = GetPropertyLDS(resultEntry, ads.HostUserID)
                            newHost.DNPath = ds.DirectoryPath
                            newHost.ADSettingID = ads.ID
                            If Not String.IsNullOrEmpty(newHost.FullName) Then
                                If Not hostList.Exists(Function(h) h.FullName = newHost.FullName AndAlso h.Email = newHost.Email) Then
                                    hostList.Add(newHost)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Dim innerMessage As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                innerMessage = String.Format("InnerException : {0}", ex.InnerException)
            End If
            LogEvent.AddEventLog("Directory", "Directory:GetHostFromOUeDirectory: " + ex.Message + innerMessage, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        Finally

        End Try
        Return hostList
    End Function


    ''' <summary>
    ''' Reads people for ACTIVE_DIRECTORY and LDAP_OPENLDAP settings over LDAP v3 with Negotiate
    ''' binding, the ServerCallback check and referral chasing off. Each OU is searched with paged
    ''' results, and all pages are collected before any entry becomes a host. Each host gets
    ''' objectGUID as its ADGUID and, when present, an image. Any exception is logged and gives
    ''' Nothing, which StartImport treats as a failed read.
    ''' </summary>
    Public Shared Function GetHostFromOU(ByVal ads As ADSetting, Optional ByVal managerApp As Boolean = True) As Host.List
        Dim hostList As New Host.List
        Dim connLDAPD As DirectoryServices.Protocols.LdapConnection = Nothing
        Try

            ' A port after a colon in DomainName overrides DomainPort. For "dc1:3269", IndexOf
            ' gives 3 and the port is 3269; for "dc1" it gives -1, so DomainPort is used. The
            ' identifier still receives the whole DomainName text, and IsIssuedForServer strips
            ' the ":port" part before comparing names. A non-numeric port makes CInt throw into
            ' the Catch.
            Dim domainport As Integer = ads.DomainName.IndexOf(":")
            Dim port As Integer

            If domainport > 0 Then
                port = CInt(ads.DomainName.Substring(domainport + 1, ads.DomainName.Length - (domainport + 1)))
                connLDAPD = New System.DirectoryServices.Protocols.LdapConnection(New System.DirectoryServices.Protocols.LdapDirectoryIdentifier(ads.DomainName, port))
            Else
                port = ads.DomainPort
                connLDAPD = New System.DirectoryServices.Protocols.LdapConnection(New System.DirectoryServices.Protocols.LdapDirectoryIdentifier(ads.DomainName, port))
            End If

            If ads.UseSSLConnect Then
                connLDAPD.SessionOptions.SecureSocketLayer = True
            Else
                connLDAPD.SessionOptions.SecureSocketLayer = False
            End If
            connLDAPD.SessionOptions.ProtocolVersion = 3
            connLDAPD.SessionOptions.ReferralChasing = DirectoryServices.Protocols.ReferralChasingOptions.None

            connLDAPD.SessionOptions.VerifyServerCertificate = AddressOf Directory.ServerCallback
            connLDAPD.Credential = New System.Net.NetworkCredential(ads.UserName, ads.Password)

            connLDAPD.AuthType = System.DirectoryServices.Protocols.AuthType.Negotiate
            connLDAPD.Bind()

            Dim searchAttributes() As String = Nothing

            ' Default filter selecting user objects whose category is person; an OU filter
            ' replaces it.
            Dim filter As String = "(&(objectClass=user)(objectCategory=person))"

            For Each ds As DirectoryClass In ads.OUList
                If ds.DirectoryFilter <> String.Empty Then
                    filter = ds.DirectoryFilter
                End If

                Dim searchScope As System.DirectoryServices.Protocols.SearchScope
                Select Case ds.DirectoryScope
                    Case DirectoryClass.ScopeType.ONELEVEL
                        searchScope = DirectoryServices.Protocols.SearchScope.OneLevel
                    Case DirectoryClass.ScopeType.SUBTREE
                        searchScope = DirectoryServices.Protocols.SearchScope.Subtree
                    Case Else
                        searchScope = DirectoryServices.Protocols.SearchScope.Base
                End Select

                Dim searchText As String = ""
                If ads.FullName = "Full name (First name + Last name)" Then
                    searchText = searchText + "givenName,sn,"
                ElseIf ads.FullName <> "[NONE]" Then
                    searchText = searchText + ads.FullName + ","
                End If
                If ads.Email <> "[NONE]" Then
                    searchText = searchText + ads.Email + ","
                End If
                If ads.Phone <> "[NONE]" Then
                    searchText = searchText + ads.Phone + ","
                End If
                If Not ads.Department.Contains("{%FIXED_VALUE%}") Then
                    If ads.Department <> "[NONE]" Then
                        searchText = searchText + ads.Department + ","
                    End If
                End If
                If Not ads.Location.Contains("{%FIXED_VALUE%}") Then
                    If ads.Location <> "[NONE]" Then
                        searchText = searchText + ads.Location + ","
                    End If
                End If
                If Not ads.Company.Contains("{%FIXED_VALUE%}") Then
                    If ads.Company <> "[NONE]" Then
                        searchText = searchText + ads.Company + ","
                    End If
                End If
                If ads.CellPhone <> "[NONE]" Then
                    searchText = searchText + ads.CellPhone + ","
                End If

                If ads.HostUserID <> "[NONE]" Then
                    searchText = searchText + ads.HostUserID + ","
                End If
                If ads.HostImage <> "[NONE]" Then
                    searchText = searchText + ads.HostImage + ","
                End If

                '' This is added to solve issue related to
                'https://support.microsoft.com/en-us/kb/2021651
                searchText = searchText + "objectGUID"

                ' No TrimEnd is needed here: objectGUID follows the last mapping's comma, so the
                ' list never ends with an empty name.
                searchAttributes = searchText.Split(New String() {","}, StringSplitOptions.None)

                ' Pages of 100. The same request object is sent again and again, with each
                ' response's cookie copied into the request control, until the server returns an
                ' empty cookie. Example: 250 matching entries, from a server that honours the
                ' size, arrive as 100, 100 and 50, so three responses are kept in results.
                Dim pageSize As Integer = 100
                Dim pageRequest As DirectoryServices.Protocols.PageResultRequestControl = New DirectoryServices.Protocols.PageResultRequestControl(pageSize)
                Dim request As New System.DirectoryServices.Protocols.SearchRequest(ds.DirectoryPath, filter, searchScope, searchAttributes)
                request.Controls.Add(pageRequest)
                Dim pageResponse As DirectoryServices.Protocols.PageResultResponseControl
                Dim result As System.DirectoryServices.Protocols.SearchResponse = Nothing
                Dim results As List(Of DirectoryServices.Protocols.SearchResponse) = New List(Of DirectoryServices.Protocols.SearchResponse)()
                While True
                    result = CType(connLDAPD.SendRequest(request), DirectoryServices.Protocols.SearchResponse)
                    results.Add(result)
                    pageResponse = CType(result.Controls(0), DirectoryServices.Protocols.PageResultResponseControl)
                    If pageResponse.Cookie.Length = 0 Then
                        Exit While
                    End If
                    pageRequest.Cookie = pageResponse.Cookie
                End While
                'now process the returned list of search results
                For Each rslt As DirectoryServices.Protocols.SearchResponse In results
                    If rslt.Entries.Count > 0 Then
                        For i As Integer = 0 To rslt.Entries.Count - 1
                            Dim resultEntry As System.DirectoryServices.Protocols.SearchResultEntry = rslt.Entries(i)
                            Dim tmp As String = String.Empty
                            If ads.FullName = "Full name (First name + Last name)" Then
                                tmp = GetPropertyLDS(resultEntry, "givenName").Trim() + " " + GetPropertyLDS(resultEntry, "sn").Trim()
                            Else
                                tmp = GetPropertyLDS(resultEntry, ads.FullName).Trim()
                            End If
                            If tmp <> String.Empty Then
                                Dim newHost As New Host
                                newHost.FullName = tmp.Trim()
                                If newHost.FullName.Trim = String.Empty Then
                                    newHost.FullName = tmp
                                End If
                                newHost.Email = GetPropertyLDS(resultEntry, ads.Email)
                                newHost.PhoneNumber = GetPropertyLDS(resultEntry, ads.Phone)
                                newHost.Department = GetPropertyLDS(resultEntry, ads.Department)
                                newHost.Location = GetPropertyLDS(resultEntry, ads.Location)
                                newHost.Company = GetPropertyLDS(resultEntry, ads.Company)
                                newHost.CellPhone = GetPropertyLDS(resultEntry, ads.CellPhone)


                                newHost.UserName = GetPropertyLDS(resultEntry, ads.HostUserID)
                                newHost.DNPath = ds.DirectoryPath
                                Dim props As System.DirectoryServices.Protocols.DirectoryAttribute = resultEntry.Attributes(ads.HostImage)
                                If Not props Is Nothing AndAlso props.Count > 0 Then
                                    Dim propValue As Object = props(0)
                                    If Not propValue Is Nothing Then
                                        ' A value that cannot be decoded as an image is ignored
                                        ' here, and the host is kept without one.
                                        Try
                                            Dim returnImage As System.Drawing.Image = GetBytesArrayToImage(CType(propValue, Byte()))
                                            newHost.HostImage = returnImage
                                        Catch ex As Exception

                                        End Try

                                    End If
                                End If

                                ' The raw objectGUID bytes become ADGUID, the key
                                ' MergeHostListWithGUID matches first and ADSyncWithDeletedHost
                                ' uses to spot vanished hosts.
                                newHost.ADGUID = New Guid(GetGuidPropertyLDS(resultEntry, "objectGUID"))
                                newHost.ADSettingID = ads.ID
                                If Not String.IsNullOrEmpty(newHost.FullName) Then
                                    If Not hostList.Exists(Function(h) h.FullName = newHost.FullName AndAlso h.Email = newHost.Email) Then
                                        hostList.Add(newHost)
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            Next
        Catch ex As Exception
            Dim innerMessage As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                innerMessage = String.Format("InnerException : {0}", ex.InnerException)
            End If
            LogEvent.AddEventLog("Directory", "Directory:GetHostFromOU: " + ex.Message + innerMessage, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        Finally
            If connLDAPD IsNot Nothing Then
                connLDAPD.Dispose()
            End If
        End Try
        Return hostList
    End Function

    ''' <summary>
    ''' Lists the attribute names present on the entries of one OU, over the same kind of connection
    ''' as GetHostFromOU. No attribute list is sent, so the server returns its default set, and each
    ''' distinct name is collected in first-seen order. Example: entries with {cn, mail} and {cn,
    ''' telephoneNumber} give cn, mail, telephoneNumber. Any failure is logged and returns Nothing.
    ''' </summary>
    Public Shared Function GetExtendedADPropertyFromOU(ByVal ads As ADSetting, ByVal dc As DirectoryClass) As List(Of String)
        Dim attrList As List(Of String) = New List(Of String)()
        Try
            Dim connLDAPD As DirectoryServices.Protocols.LdapConnection
            Dim domainport As Integer = ads.DomainName.IndexOf(":")
            Dim port As Integer

            If domainport > 0 Then
                port = CInt(ads.DomainName.Substring(domainport + 1, ads.DomainName.Length - (domainport + 1)))
                connLDAPD = New DirectoryServices.Protocols.LdapConnection(New DirectoryServices.Protocols.LdapDirectoryIdentifier(ads.DomainName, port))
            Else
                port = ads.DomainPort
                connLDAPD = New DirectoryServices.Protocols.LdapConnection(New DirectoryServices.Protocols.LdapDirectoryIdentifier(ads.DomainName, port))
            End If

            If ads.UseSSLConnect Then
                connLDAPD.SessionOptions.SecureSocketLayer = True
            Else
                connLDAPD.SessionOptions.SecureSocketLayer = False
            End If
            connLDAPD.SessionOptions.ProtocolVersion = 3
            connLDAPD.SessionOptions.ReferralChasing = DirectoryServices.Protocols.ReferralChasingOptions.None

            connLDAPD.SessionOptions.VerifyServerCertificate = AddressOf Directory.ServerCallback
            connLDAPD.Credential = New System.Net.NetworkCredential(ads.UserName, ads.Password)

            connLDAPD.AuthType = System.DirectoryServices.Protocols.AuthType.Negotiate
            connLDAPD.Bind()

            Dim searchAttributes() As String = Nothing

            Dim filter As String = "(&(objectClass=user)(objectCategory=person))"

            ' Only this one OU (dc) is searched; its filter, when set, replaces the default.
            If dc.DirectoryFilter <> String.Empty Then
                filter = dc.DirectoryFilter
            End If

            Dim searchScope As System.DirectoryServices.Protocols.SearchScope
            Select Case dc.DirectoryScope
                Case DirectoryClass.ScopeType.ONELEVEL
                    searchScope = DirectoryServices.Protocols.SearchScope.OneLevel
                Case DirectoryClass.ScopeType.SUBTREE
                    searchScope = DirectoryServices.Protocols.SearchScope.Subtree
                Case Else
                    searchScope = DirectoryServices.Protocols.SearchScope.Base
            End Select


            ' Paged in pages of 100 exactly as in GetHostFromOU, with all pages gathered before
            ' the names are read.
            Dim pageSize As Integer = 100
            Dim pageRequest As DirectoryServices.Protocols.PageResultRequestControl = New DirectoryServices.Protocols.PageResultRequestControl(pageSize)
            Dim request As New System.DirectoryServices.Protocols.SearchRequest(dc.DirectoryPath, filter, searchScope, searchAttributes)
            request.Controls.Add(pageRequest)
            Dim pageResponse As DirectoryServices.Protocols.PageResultResponseControl
            Dim result As System.DirectoryServices.Protocols.SearchResponse = Nothing
            Dim results As List(Of DirectoryServices.Protocols.SearchResponse) = New List(Of DirectoryServices.Protocols.SearchResponse)()
            While True
                result = CType(connLDAPD.SendRequest(request), DirectoryServices.Protocols.SearchResponse)
                results.Add(result)
                pageResponse = CType(result.Controls(0), DirectoryServices.Protocols.PageResultResponseControl)
                If pageResponse.Cookie.Length = 0 Then
                    Exit While
                End If
                pageRequest.Cookie = pageResponse.Cookie
            End While
            'now process the returned list of search results
            For Each rslt As DirectoryServices.Protocols.SearchResponse In results
                If rslt.Entries.Count > 0 Then
                    For i As Integer = 0 To rslt.Entries.Count - 1
                        Dim resultEntry As System.DirectoryServices.Protocols.SearchResultEntry = rslt.Entries(i)
                        ' Attributes enumerates DictionaryEntry pairs keyed by attribute name;
                        ' only the key is used.
                        Dim ldapAttrList As IDictionaryEnumerator = resultEntry.Attributes.GetEnumerator()
                        While ldapAttrList.MoveNext()
                            Dim obj = ldapAttrList.Current
                            Dim de As DictionaryEntry = DirectCast(obj, DictionaryEntry)
                            ' List.Contains compares case-sensitively, so names differing only in
                            ' case are both kept.
                            If Not attrList.Contains(de.Key.ToString()) Then
                                attrList.Add(de.Key.ToString())
                            End If
                        End While
                    Next
                End If
            Next

        Catch ex As Exception
            Dim innerMessage As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                innerMessage = String.Format("InnerException : {0}", ex.InnerException)
            End If
            LogEvent.AddEventLog("Directory", "Directory:GetExtendedADPropertyFromOU: " + ex.Message + innerMessage, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        Finally

        End Try
        Return attrList
    End Function

    ''' <summary>
    ''' Reads people through DirectoryEntry and DirectorySearcher, with a fresh entry and searcher
    ''' for each OU. It binds anonymously, or with the setting's AuthenticationType when SSL is on,
    ''' or else with plain user name and password. Each result is reopened as a DirectoryEntry and
    ''' mapped through GetProperty. A NOVELL_EDIRECTORY setting returns an empty list at once.
    ''' Failures are logged and return Nothing.
    ''' </summary>
    Public Shared Function GetHostFromOULDS(ByVal ads As ADSetting, Optional ByVal managerApp As Boolean = True) As Host.List
        Dim hostList As New Host.List
        If ads.DirectoryType = DirectoryTypes.NOVELL_EDIRECTORY Then
            Return hostList
        End If
        Dim searcher As DirectorySearcher = Nothing
        Dim ouEntry As DirectoryEntry = Nothing
        Try
            For Each ds As DirectoryClass In ads.OUList
                ' The previous OU's searcher and entry are disposed before new ones replace them;
                ' the Finally disposes whichever pair is left at the end.
                If Not searcher Is Nothing Then
                    searcher.Dispose()
                End If
                If Not ouEntry Is Nothing Then
                    ouEntry.Dispose()
                End If

                If ads.IsAnonymous Then
                    ouEntry = New DirectoryEntry(ds.DirectoryPath)
                Else
                    If ads.UseSSLConnect Then
                        ouEntry = New DirectoryEntry(ds.DirectoryPath, ads.UserName, ads.Password, ads.AuthenticationType)
                    Else
                        ouEntry = New DirectoryEntry(ds.DirectoryPath, ads.UserName, ads.Password)
                    End If
                End If

                searcher = New DirectorySearcher(ouEntry)

                If ds.DirectoryFilter = String.Empty Then
                    searcher.Filter = "(&(objectClass=user)(objectCategory=person))"
                Else
                    searcher.Filter = ds.DirectoryFilter
                End If

                ' A scope value outside these three leaves the searcher's default scope, Subtree.
                Select Case ds.DirectoryScope
                    Case DirectoryClass.ScopeType.BASE
                        searcher.SearchScope = SearchScope.Base
                    Case DirectoryClass.ScopeType.ONELEVEL
                        searcher.SearchScope = SearchScope.OneLevel
                    Case DirectoryClass.ScopeType.SUBTREE
                        searcher.SearchScope = SearchScope.Subtree
                End Select
                ' A non-zero PageSize turns on paged searching, so FindAll returns all matches
                ' rather than stopping at the server's size limit.
                searcher.PageSize = 1000
                ' Unlike the Protocols readers, this one adds "[NONE]" mappings to
                ' PropertiesToLoad as they stand; only fixed-value Department, Location and
                ' Company mappings are left out.
                If ads.FullName = "Full name (First name + Last name)" Then
                    searcher.PropertiesToLoad.Add("givenname")
                    searcher.PropertiesToLoad.Add("sa")
                Else
                    searcher.PropertiesToLoad.Add(ads.FullName)
                End If
                searcher.PropertiesToLoad.Add(ads.Email)
                searcher.PropertiesToLoad.Add(ads.Phone)
                If Not ads.Department.Contains("{%FIXED_VALUE%}") Then
                    searcher.PropertiesToLoad.Add(ads.Department)
                End If
                If Not ads.Location.Contains("{%FIXED_VALUE%}") Then
                    searcher.PropertiesToLoad.Add(ads.Location)
                End If
                If Not ads.Company.Contains("{%FIXED_VALUE%}") Then
                    searcher.PropertiesToLoad.Add(ads.Company)
                End If
                searcher.PropertiesToLoad.Add(ads.CellPhone)
                searcher.PropertiesToLoad.Add(ads.HostUserID)
                searcher.PropertiesToLoad.Add(ads.HostImage)
                searcher.PropertiesToLoad.Add("objectGUID")

                ' The result collection and each DirectoryEntry from GetDirectoryEntry are
                ' disposed by Using blocks as the loop moves on.
                Using coll As SearchResultCollection = searcher.FindAll

                For Each dResult As SearchResult In coll
                    Using dirEntry As DirectoryEntry = dResult.GetDirectoryEntry
                    Dim tmp As String = String.Empty
                    ' When both name parts are empty, tmp is " ", which passes the check below.
                    ' FullName then becomes empty after Trim, and the IsNullOrEmpty test drops the
                    ' entry.
                    If ads.FullName = "Full name (First name + Last name)" Then
                        tmp = GetProperty(dirEntry, "givenname").Trim() + " " + GetProperty(dirEntry, "sn").Trim()
                    Else
                        tmp = GetProperty(dirEntry, ads.FullName).Trim()
                    End If
                    If tmp <> String.Empty Then
                        Dim newHost As New Host
                        newHost.FullName = tmp.Trim()
                        newHost.Email = GetProperty(dirEntry, ads.Email)
                        newHost.PhoneNumber = GetProperty(dirEntry, ads.Phone)
                        newHost.Department = GetProperty(dirEntry, ads.Department)
                        newHost.Location = GetProperty(dirEntry, ads.Location)
                        newHost.Company = GetProperty(dirEntry, ads.Company)
                        newHost.CellPhone = GetProperty(dirEntry, ads.CellPhone)

                        newHost.UserName = GetProperty(dirEntry, ads.HostUserID)
                        newHost.DNPath = ds.DirectoryPath
                        Dim props As PropertyValueCollection = dirEntry.Properties(ads.HostImage)
                        ' The image is decoded only when the first value is an array; a value of
                        ' any other type is skipped rather than cast.
                        If props.Count > 0 AndAlso Not props(0) Is Nothing AndAlso props(0).GetType.IsArray Then
                            Dim imageByteArr As Object = props(0)

                            Dim returnImage As System.Drawing.Image = GetBytesArrayToImage(CType(imageByteArr, Byte()))

                            newHost.HostImage = returnImage
                        End If

                        newHost.ADGUID = New Guid(GetGuidProperty(dirEntry, "objectGUID"))
                        newHost.ADSettingID = ads.ID
                        If Not String.IsNullOrEmpty(newHost.FullName) Then
                            If Not hostList.Exists(Function(h) h.FullName = newHost.FullName AndAlso h.Email = newHost.Email) Then
                                hostList.Add(newHost)
                            End If
                        End If
                    End If
                    End Using
                Next
                End Using
            Next

        Catch ex As Exception
            Dim innerMessage As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                innerMessage = String.Format("InnerException : {0}", ex.InnerException)
            End If
            LogEvent.AddEventLog("Directory", "Directory:GetHostFromOU:" + ex.Message + innerMessage, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        Finally
            If Not searcher Is Nothing Then
                searcher.Dispose()
            End If
            If Not ouEntry Is Nothing Then
                ouEntry.Dispose()
            End If

        End Try
        Return hostList
    End Function

#End Region

End Class
