' Imports hosts from a delimited text file into the stored host list, on a background thread that
' can repeat on a schedule. StartMe loads the persisted import record and starts StartImport,
' which checks NeedToImport once and then calls Run in a loop, sleeping between passes. Each Run
' reads the file into hosts, filters them with a DataTable expression, merges them with the stored
' hosts by external ID or by name, and saves the changes. When the sync option is on, it then
' disables or deletes stored hosts that are no longer in the file. The fields _localSetting,
' _importSetting and _runAlways are shared between the caller's thread and the import thread, and
' SetEndImport stores the next due time after each Run.
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports System.Threading
Imports System.IO
Imports System.Text
''' <summary>
''' Use either StartMe for threaded imports, or Init followed by Run for one pass on the caller's
''' thread; the shared read, filter, compare and merge methods need no instance.
''' </summary>
Public Class ImportHostListManager
    ''' <summary>
    ''' Stays Nothing until StartMe runs; IsActive reports on this thread.
    ''' </summary>
    Private _importHostFromTextFileThread As Thread = Nothing
    Private _localSetting As SolveZoLocalSettings = Nothing
    ''' <summary>
    ''' True repeats imports every ImportInterval hours of the current setting; False runs one pass
    ''' and makes NeedToImport skip the schedule check.
    ''' </summary>
    Private _runAlways As Boolean = True
    ''' <summary>
    ''' Persisted record whose EndTime holds the next due time; only StartMe loads it, so it stays
    ''' Nothing after Init alone.
    ''' </summary>
    Private _importSetting As ImportSetting = Nothing
    Public ImportInterval As Integer = 6
    ''' <summary>
    ''' Key of the import-time record read by LoadImportSettings and written by SetStartImport and
    ''' SetEndImport.
    ''' </summary>
    Public Const ImportSettingKey As String = "textimporthost"
    ''' <summary>
    ''' Sets the settings for a direct Run; it does not load _importSetting, so a later Run skips
    ''' the end-time save.
    ''' </summary>
    Public Sub Init(ByVal localSetting As SolveZoLocalSettings)
        Try
            _localSetting = localSetting
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "ImportHostListManager:Init:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub
    Public Sub Run()
        Try
            ' An empty list comes back when the path is blank or the file is missing, and then
            ' nothing is merged, saved or synced.
            Dim newHostList As Host.List = ReadExternalHostList(_localSetting.ImportTextSetting)
            If Not newHostList Is Nothing AndAlso newHostList.Count > 0 Then
                ' The filtered hosts are new objects carrying only the text fields, ExternalID and
                ' ADSettingID, so DNPath, ADGUID and HostImage are not copied; MergeHost copies
                ' those only when set, so they cannot erase stored values.
                Dim filteredList As Host.List = GetFilterList(_localSetting.ImportTextSetting.FilterList, newHostList)
                ' Stored hosts; paired entries are changed in place by the merge and come back as
                ' the same objects in the merged list.
                Dim currentList As Host.List = ReadInternalHostList()
                Dim mergedlst As New Host.List
                ' A configured ID column (1-based, 0 meaning none) makes the merge pair by
                ' external ID first; otherwise hosts are paired only by name and email.
                If (_localSetting.ImportTextSetting.ExternalIdColumnNo > 0) Then
                    mergedlst = MergeHostListId(filteredList, currentList)
                Else
                    mergedlst = MergeHostListName(filteredList, currentList)
                End If
                If (Not mergedlst Is Nothing) Then
                    ' The merged list holds only changed stored hosts and hosts new to the store,
                    ' so unchanged hosts are not passed to the save.
                    Dim hostTextFileImportSvc As New BsHostTextFileImportMappedFieldSave(mergedlst, _localSetting.ImportTextSetting)
                    hostTextFileImportSvc.Execute()
                End If
                If Not newHostList Is Nothing Then

                    ' Re-read after saving, so newly added hosts and copied external IDs are
                    ' visible to the deletion sync.
                    currentList = ReadInternalHostList()
                    ' Passes the unfiltered file list, so hosts removed only by the filter are not
                    ' treated as missing from the file.
                    TextfileSyncWithDeletedHost(_localSetting, _localSetting.ImportTextSetting, newHostList, currentList)
                End If

            End If
        Catch ex As Exception
            ' Failures are logged and swallowed here, so StartImport's one-hour retry wait only
            ' applies to an exception thrown from the Finally block.
            LogEvent.AddEventLog(Me, "ImportHostListManager:Run:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        Finally
            ' Runs even when the file is empty or a step threw, so the next due time is stored
            ' after every pass that has a loaded import record.
            SetEndImport()
        End Try
    End Sub

    ''' <summary>
    ''' Only hosts whose ADSettingID equals this text setting's ID are checked; ReadExternalHostList
    ''' stamps that ID on every row, and the filter and MergeHost carry it to stored hosts. A host
    ''' with a non-empty ExternalID that no file row carries is disabled when the disable option is
    ''' on, otherwise deleted with its occasions when the delete option is on; with neither option
    ''' nothing changes.
    ''' </summary>
    Public Shared Sub TextfileSyncWithDeletedHost(ByVal localSettings As SolveZoLocalSettings, ByVal textsetting As ImportTextFileSetting, ByVal newHostList As Host.List, ByVal currentList As Host.List)
        If (localSettings.ImportTextSetting.IsEnableADSyncWithDeletedUsers) Then
            Dim listHostToDeleted As List(Of Host) = currentList.Where(Function(a) a.ADSettingID = textsetting.ID).ToList
            For Each ihost As Host In listHostToDeleted
                ' Hosts without an external ID cannot be matched to a file row, so this sync never
                ' removes them.
                If (ihost.ExternalID = String.Empty) Then Continue For
                Dim result As Boolean = newHostList.Exists(Function(h) h.ExternalID = ihost.ExternalID)
                Dim ss As New ServiceSession
                If Not result Then
                    ' Disabling is checked first, so it wins when both options are set.
                    If localSettings.ImportTextSetting.IsADSyncWithDisable Then
                        ihost.HostStatus = "0"
                        Dim delHostSvc As New BsHostSave(ihost)
                        ss.ExecuteService(delHostSvc)
                    ElseIf localSettings.ImportTextSetting.IsADSyncWithDelete Then
                        ' The host's occasions are removed first, then the host itself.
                        Dim delOccasionSvc As New BsOccasionDeleteByHost(ihost.ID.Number)
                        ss.ExecuteService(delOccasionSvc)

                        Dim HostDeleteSvc As New BsHostDelete(ihost)
                        ss.ExecuteService(HostDeleteSvc)
                    End If

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the stored hosts through BsHostGetList with an empty HostStatus option; both the merge
    ''' and the deletion sync work against this list.
    ''' </summary>
    Private Function ReadInternalHostList() As Host.List
        Dim options As New IHostServices.GetListOptions
        options.HostStatus = String.Empty
        Dim svc As New BsHostGetList(options)
        Dim ss As New ServiceSession
        ss.ExecuteDataContextService(svc)
        Return svc.Result
    End Function
    ''' <summary>
    ''' False before StartMe creates the thread; after that, true while the import thread is
    ''' running, including while it sleeps between passes.
    ''' </summary>
    Public Function IsActive() As Boolean
        If (_importHostFromTextFileThread Is Nothing) Then
            Return False
        End If
        Return _importHostFromTextFileThread.IsAlive
    End Function
    Private Sub LoadImportSettings()
        Dim ss As New ServiceSession()
        Dim svc As New BsImportSettingGet(ImportSettingKey)
        ss.ExecuteDataContextService(svc)
        _importSetting = svc.Result
    End Sub
    ''' <summary>
    ''' The import record is loaded here, on the caller's thread, before the thread starts, so
    ''' NeedToImport sees it on its only check. The background thread does not keep the process
    ''' alive; calling StartMe again starts another thread and replaces the reference IsActive
    ''' checks.
    ''' </summary>
    Public Sub StartMe(ByVal localSetting As SolveZoLocalSettings, ByVal runAlways As Boolean)
        Try
            _localSetting = localSetting
            LoadImportSettings()
            _runAlways = runAlways
            _importHostFromTextFileThread = New Thread(AddressOf StartImport)
            _importHostFromTextFileThread.IsBackground = True
            _importHostFromTextFileThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "ImportHostListManager:StartMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Private Sub StartImport()
        ' The due-time check happens once; if the import is not due, the thread ends and this
        ' method schedules nothing later.
        If Not NeedToImport() Then Exit Sub
        Dim socontinue As Boolean = True
        While socontinue
            Try

                ' Settings are reloaded into the shared object on every pass, before Run and the
                ' sleep below read them.
                SettingsManager.LoadLocalSettings(_localSetting)
                Run()
                If _runAlways Then
                    ' Hours to milliseconds: an ImportInterval of 6 gives 6 × 3600 × 1000 =
                    ' 21,600,000 ms. The product is Integer arithmetic, so the interval must keep
                    ' it within Integer range.
                    Thread.Sleep(_localSetting.ImportTextSetting.ImportInterval * 3600 * 1000)
                Else
                    socontinue = False
                End If
            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                Thread.Sleep(3600000) ' SLeep 1 Hour if throw exception
                LogEvent.AddEventLog(Me, "ImportHostListManager:StartImport:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End While

    End Sub

    ''' <summary>
    ''' Returns only hosts that need saving: stored hosts whose data differs from their file row,
    ''' merged in place, plus file rows with no stored counterpart. A stored host with a usable
    ''' ExternalID is paired by that ID; otherwise the first row HostCompare accepts is used and its
    ''' ExternalID is copied over. Pairs whose twelve compared fields already match are left out.
    ''' </summary>
    Public Shared Function MergeHostListId(ByVal newHostList As Host.List, ByVal currentList As Host.List) As Host.List
        Dim resultlst As New Host.List
        For Each hritem As Host In currentList
            Dim currentITem As Host = hritem
            Dim newHostItem As Host = Nothing
            Dim matchHost As Host = Nothing
            ' ReadExternalHostList writes "NULL" when no ID column is set; the lower-case test
            ' keeps such placeholder IDs out of ID pairing.
            If Not (hritem.ExternalID = String.Empty) AndAlso Not hritem.ExternalID.ToLower = "null" Then
                newHostItem = newHostList.Where(Function(a) a.ExternalID = hritem.ExternalID).FirstOrDefault
            End If
            If Not newHostItem Is Nothing Then
                matchHost = currentITem
                matchHost.ID.Number = hritem.ID.Number
                If (matchHost.FullName = newHostItem.FullName AndAlso _
                    matchHost.Email = newHostItem.Email AndAlso _
                    matchHost.Department = newHostItem.Department AndAlso _
                    matchHost.Location = newHostItem.Location AndAlso _
                    matchHost.PhoneNumber = newHostItem.PhoneNumber AndAlso _
                    matchHost.CellPhone = newHostItem.CellPhone AndAlso _
                    matchHost.State = newHostItem.State AndAlso _
                    matchHost.Company = newHostItem.Company AndAlso _
                    matchHost.UserName = newHostItem.UserName AndAlso _
                    matchHost.DNPath = newHostItem.DNPath AndAlso _
                    matchHost.ADGUID = newHostItem.ADGUID AndAlso _
                    matchHost.ExternalID = newHostItem.ExternalID) Then
                    ' Identical pairs are skipped, so the host is not added to the result and is
                    ' not saved.
                    Continue For
                End If
                MergeHost(matchHost, newHostItem)
                resultlst.Add(matchHost)
            Else
                ' Fallback for hosts with no usable ID or whose ID is absent from the file: pairs
                ' by name plus any email and phone numbers set on both sides.
                For Each nhostitem As Host In newHostList
                    If HostCompare(nhostitem, hritem) Then
                        matchHost = currentITem
                        matchHost.ID.Number = hritem.ID.Number
                        If (nhostitem.FullName = hritem.FullName AndAlso _
                            nhostitem.Email = hritem.Email AndAlso _
                            nhostitem.Department = hritem.Department AndAlso _
                            nhostitem.Location = hritem.Location AndAlso _
                            nhostitem.PhoneNumber = hritem.PhoneNumber AndAlso _
                            nhostitem.CellPhone = hritem.CellPhone AndAlso _
                            nhostitem.State = hritem.State AndAlso _
                            nhostitem.Company = hritem.Company AndAlso _
                            nhostitem.UserName = hritem.UserName AndAlso _
                            nhostitem.DNPath = hritem.DNPath AndAlso _
                            nhostitem.ADGUID = hritem.ADGUID AndAlso _
                            nhostitem.ExternalID = hritem.ExternalID) Then
                            Exit For
                        End If
                        ' The stored host takes the file's ExternalID, so the next run pairs it by
                        ' ID.
                        matchHost.ExternalID = nhostitem.ExternalID
                        MergeHost(matchHost, nhostitem)
                        resultlst.Add(matchHost)
                        Exit For
                    End If
                Next
            End If
        Next

        ' Second pass adds file rows not yet stored. isNew becomes True when a stored host already
        ' has the same ExternalID or passes HostCompare with a non-blank name, and such rows are
        ' skipped; rows with blank names are never added. Example: a row "Ann Lee" with ID 7 is
        ' added when no stored host has ID 7 and none matches "ann lee".
        For Each newItem As Host In newHostList
            Dim isNew As Boolean = False
            If Not (newItem.ExternalID = String.Empty) Then
                isNew = currentList.Any(Function(a) a.ExternalID = newItem.ExternalID)
            End If
            If Not isNew AndAlso Not newItem.FullName.Trim() = String.Empty Then
                For Each cItem As Host In currentList
                    If Not cItem.FullName.Trim() = String.Empty AndAlso HostCompare(newItem, cItem) Then
                        isNew = True
                        Exit For
                    End If
                Next
                If Not isNew Then
                    resultlst.Add(newItem)
                End If
            End If
        Next
        Return resultlst
    End Function
    ''' <summary>
    ''' Same result shape as MergeHostListId, but pairing uses only HostComparename, with no
    ''' ExternalID lookup. Each stored host takes the first matching row and copies its ExternalID;
    ''' a row matching several stored hosts updates each of them, and a row matching any stored host
    ''' is not added as new.
    ''' </summary>
    Public Shared Function MergeHostListName(ByVal newHostList As Host.List, ByVal currentList As Host.List) As Host.List
        Dim resultlst As New Host.List
        For Each hritem As Host In currentList
            Dim currentITem As Host = hritem
            Dim matchHost As Host = currentITem
            For Each nhostitem As Host In newHostList
                If HostComparename(nhostitem, hritem) Then
                    matchHost = currentITem
                    If (nhostitem.FullName = hritem.FullName AndAlso _
                          nhostitem.Email = hritem.Email AndAlso _
                          nhostitem.Department = hritem.Department AndAlso _
                          nhostitem.Location = hritem.Location AndAlso _
                          nhostitem.PhoneNumber = hritem.PhoneNumber AndAlso _
                          nhostitem.CellPhone = hritem.CellPhone AndAlso _
                          nhostitem.State = hritem.State AndAlso _
                          nhostitem.Company = hritem.Company AndAlso _
                          nhostitem.UserName = hritem.UserName AndAlso _
                          nhostitem.DNPath = hritem.DNPath AndAlso _
                          nhostitem.ADGUID = hritem.ADGUID AndAlso _
                          nhostitem.ExternalID = hritem.ExternalID) Then
                        Exit For
                    End If
                    matchHost.ExternalID = nhostitem.ExternalID
                    MergeHost(matchHost, nhostitem)
                    resultlst.Add(matchHost)
                    Exit For

                End If
            Next
        Next
        For Each newItem As Host In newHostList
            Dim isNew As Boolean = False
            If Not newItem.FullName.Trim() = String.Empty Then
                For Each cItem As Host In currentList
                    If Not cItem.FullName.Trim() = String.Empty AndAlso HostComparename(newItem, cItem) Then
                        isNew = True
                        Exit For
                    End If
                Next
                If Not isNew Then
                    resultlst.Add(newItem)
                End If
            End If
        Next
        Return resultlst
    End Function
    ''' <summary>
    ''' Copies file values onto the stored host field by field, skipping a field flagged as locally
    ''' changed and any empty new value, so blanks in the file never erase stored data and local
    ''' edits survive re-imports. DNPath, ADGUID and ADSettingID ignore the local-change flags and
    ''' are copied whenever set. Example: a locally edited Email is kept even when the file differs;
    ''' an empty file Department keeps the stored one.
    ''' </summary>
    Private Shared Sub MergeHost(ByVal mergedHost As Host, ByVal newHost As Host)
        If Not mergedHost.IsFullNameLocallyChanged AndAlso Not newHost.FullName = String.Empty Then
            mergedHost.FullName = newHost.FullName
        End If
        If Not mergedHost.IsEmailLocallyChanged AndAlso Not newHost.Email = String.Empty Then
            mergedHost.Email = newHost.Email
        End If
        If Not mergedHost.IsDepartmentLocallyChanged AndAlso Not newHost.Department = String.Empty Then
            mergedHost.Department = newHost.Department
        End If
        If Not mergedHost.IsLocationLocallyChanged AndAlso Not newHost.Location = String.Empty Then
            mergedHost.Location = newHost.Location
        End If
        If Not mergedHost.IsPhoneNumberLocallyChanged AndAlso Not newHost.PhoneNumber = String.Empty Then
            mergedHost.PhoneNumber = newHost.PhoneNumber
        End If
        If Not mergedHost.IsCellPhoneLocallyChanged AndAlso Not newHost.CellPhone = String.Empty Then
            mergedHost.CellPhone = newHost.CellPhone
        End If

        If Not mergedHost.IsCompanyLocallyChanged AndAlso Not newHost.Company = String.Empty Then
            mergedHost.Company = newHost.Company
        End If
        If Not mergedHost.IsUserNameLocallyChanged AndAlso Not newHost.UserName = String.Empty Then
            mergedHost.UserName = newHost.UserName
        End If
        If Not mergedHost.IsHostImageLocallyChanged AndAlso Not newHost.HostImage Is Nothing Then
            mergedHost.HostImage = newHost.HostImage
        End If
        mergedHost.State = StatefulBusinessObject.ObjectState.Normal
        If Not newHost.DNPath = String.Empty Then
            mergedHost.DNPath = newHost.DNPath
        End If
        If Not newHost.ADGUID = Guid.Empty Then
            mergedHost.ADGUID = newHost.ADGUID
        End If
        If Not newHost.ADSettingID = String.Empty Then
            mergedHost.ADSettingID = newHost.ADSettingID
        End If
    End Sub
    ''' <summary>
    ''' Names must match ignoring case and outer spaces; then Email, PhoneNumber and CellPhone are
    ''' each checked only when both hosts have a non-blank value, and any such mismatch returns
    ''' False. Example: "Ann Lee" and " ann lee " with an email on one side only and equal phone
    ''' numbers give True; different cell phones give False. Email and phone checks ignore case but
    ''' not surrounding spaces.
    ''' </summary>
    Public Shared Function HostCompare(ByVal h1 As Host, ByVal h2 As Host) As Boolean
        Dim retresult As Boolean = False
        If h2.FullName.ToLower.Trim() = h1.FullName.ToLower.Trim() Then
            retresult = True
            If h1.Email.Trim() <> String.Empty And h2.Email.Trim() <> String.Empty Then
                If h1.Email.ToLower() = h2.Email.ToLower() Then
                    retresult = True
                Else
                    retresult = False
                    Return retresult
                End If
            End If
            If h1.PhoneNumber.Trim() <> String.Empty And h2.PhoneNumber.Trim() <> String.Empty Then
                If h1.PhoneNumber.ToLower() = h2.PhoneNumber.ToLower() Then
                    retresult = True
                Else
                    retresult = False
                    Return retresult
                End If
            End If
            If h1.CellPhone.Trim() <> String.Empty And h2.CellPhone.Trim() <> String.Empty Then
                If h1.CellPhone.ToLower() = h2.CellPhone.ToLower() Then
                    retresult = True
                Else
                    retresult = False
                    Return retresult
                End If
            End If
        End If
        Return retresult
    End Function
    ''' <summary>
    ''' Looser match for the name-only merge: the same name test as HostCompare, then only Email is
    ''' checked, and only when both sides have one; phone numbers are ignored.
    ''' </summary>
    Public Shared Function HostComparename(ByVal h1 As Host, ByVal h2 As Host) As Boolean
        Dim retresult As Boolean = False
        If h2.FullName.ToLower.Trim() = h1.FullName.ToLower.Trim() Then
            retresult = True
            If h1.Email.Trim() <> String.Empty AndAlso h2.Email.Trim() <> String.Empty Then
                If h1.Email.ToLower() = h2.Email.ToLower() Then
                    retresult = True
                Else
                    retresult = False
                End If
            End If
        End If
        Return retresult
    End Function

    ''' <summary>
    ''' Parses the configured file into hosts, one per non-blank line that yields a full name.
    ''' Column numbers are 1-based, 0 or less means unused, and a line too short for a column leaves
    ''' that field unset or empty. Every host gets the setting's ID as ADSettingID; a blank path or
    ''' missing file gives an empty list.
    ''' </summary>
    Public Shared Function ReadExternalHostList(ByVal importTextFileSetting As ImportTextFileSetting) As Host.List
        Dim hostlist As New Host.List
        If (importTextFileSetting.FileLocation.Trim() <> String.Empty) Then
            If (File.Exists(importTextFileSetting.FileLocation)) Then
                Using fs As New FileStream(importTextFileSetting.FileLocation, FileMode.Open, FileAccess.Read)
                    ' When detection fails, ISO-8859-1 is used, which maps every byte to a
                    ' character, so decoding cannot fail on unexpected bytes.
                    Dim textEncoding As Encoding = FileEncoding.DetectFileEncoding(importTextFileSetting.FileLocation, Nothing)

                    If (textEncoding Is Nothing) Then
                        textEncoding = Encoding.GetEncoding("ISO-8859-1")
                    End If

                    Dim sr As New StreamReader(fs, textEncoding)

                    Dim line As String = sr.ReadLine()


                    Do While Not line Is Nothing
                        If Not line.Trim = String.Empty Then
                            Dim splitLine As String() = Nothing
                            ' Plain split with no quote handling, so a delimiter inside a value
                            ' starts a new column. Example with Semicolon: "7;Ann;Lee" gives "7",
                            ' "Ann", "Lee".
                            Select Case (importTextFileSetting.DataDelimiterMethodType)
                                Case DataDelimiterType.Comma
                                    splitLine = line.Split(New Char() {","C})
                                Case DataDelimiterType.Semicolon
                                    splitLine = line.Split(New Char() {";"C})
                                Case DataDelimiterType.Tab
                                    splitLine = line.Split(New Char() {vbTab(0)})
                            End Select
                            Dim importedHost As New Host()
                            ' With both name columns set, the two parts are joined with a space
                            ' when the line has both; otherwise whichever fits is used. Example:
                            ' columns 2 and 3 on "7;Ann;Lee" give "Ann Lee"; on "7;Ann" they give
                            ' "Ann".
                            If (importTextFileSetting.FullNameColumnNo > 0 AndAlso importTextFileSetting.FullNameExColumnNo > 0) Then
                                If (splitLine.Length >= importTextFileSetting.FullNameColumnNo AndAlso splitLine.Length >= importTextFileSetting.FullNameExColumnNo) Then
                                    importedHost.FullName = splitLine(importTextFileSetting.FullNameColumnNo - 1) & " " & splitLine(importTextFileSetting.FullNameExColumnNo - 1)
                                ElseIf (splitLine.Length >= importTextFileSetting.FullNameColumnNo) Then
                                    importedHost.FullName = splitLine(importTextFileSetting.FullNameColumnNo - 1)
                                ElseIf (splitLine.Length >= importTextFileSetting.FullNameExColumnNo) Then
                                    importedHost.FullName = splitLine(importTextFileSetting.FullNameExColumnNo - 1)
                                End If

                            ElseIf (importTextFileSetting.FullNameColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.FullNameColumnNo) Then
                                importedHost.FullName = splitLine(importTextFileSetting.FullNameColumnNo - 1)
                            ElseIf (importTextFileSetting.FullNameExColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.FullNameExColumnNo) Then
                                importedHost.FullName = splitLine(importTextFileSetting.FullNameExColumnNo - 1)
                            End If
                            If (importTextFileSetting.ExternalIdColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.ExternalIdColumnNo) Then
                                importedHost.ExternalID = splitLine(importTextFileSetting.ExternalIdColumnNo - 1)
                            Else
                                ' This "NULL" placeholder is what the ID merge's "null" test and
                                ' the Equal_Null and NotEqual_Null filter conditions look for.
                                importedHost.ExternalID = "NULL"
                            End If
                            If (importTextFileSetting.EmailColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.EmailColumnNo) Then
                                importedHost.Email = splitLine(importTextFileSetting.EmailColumnNo - 1)
                            Else
                                importedHost.Email = ""
                            End If
                            If (importTextFileSetting.PhoneColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.PhoneColumnNo) Then
                                importedHost.PhoneNumber = splitLine(importTextFileSetting.PhoneColumnNo - 1)
                            Else
                                importedHost.PhoneNumber = ""
                            End If
                            If (importTextFileSetting.CellPhoneColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.CellPhoneColumnNo) Then
                                importedHost.CellPhone = splitLine(importTextFileSetting.CellPhoneColumnNo - 1)
                            Else
                                importedHost.CellPhone = ""
                            End If
                            If (importTextFileSetting.DepartmentColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.DepartmentColumnNo) Then
                                importedHost.Department = splitLine(importTextFileSetting.DepartmentColumnNo - 1)
                            Else
                                importedHost.Department = ""
                            End If
                            If (importTextFileSetting.LocationColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.LocationColumnNo) Then
                                importedHost.Location = splitLine(importTextFileSetting.LocationColumnNo - 1)
                            Else
                                importedHost.Location = ""
                            End If
                            If (importTextFileSetting.CompanyColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.CompanyColumnNo) Then
                                importedHost.Company = splitLine(importTextFileSetting.CompanyColumnNo - 1)
                            Else
                                importedHost.Company = ""
                            End If
                            If (importTextFileSetting.UserIdColumnNo > 0 AndAlso splitLine.Length >= importTextFileSetting.UserIdColumnNo) Then
                                importedHost.UserName = splitLine(importTextFileSetting.UserIdColumnNo - 1)
                            Else
                                importedHost.UserName = ""
                            End If
                            importedHost.ADSettingID = importTextFileSetting.ID
                            ' Rows without a name are dropped here; both merges pair rows by name
                            ' and never add nameless rows.
                            If importedHost.FullName <> String.Empty Then
                                hostlist.Add(importedHost)
                            End If
                        End If
                        line = sr.ReadLine()
                    Loop
                End Using
            End If
        End If

        Return hostlist


    End Function
    ''' <summary>
    ''' Loads the hosts into a DataTable and runs a DataTable.Select expression that starts with "1
    ''' = 1" and appends each condition with AND or OR in list order, without grouping, so AND binds
    ''' before OR. Matching rows become new Host objects. Example: one And condition on FullName
    ''' with Contains "O'Neil" gives "1 = 1 AND FullName  Like '%O''Neil%'".
    ''' </summary>
    Public Shared Function GetFilterList(ByVal filterList As List(Of FilterCondition), ByVal hostlist As Host.List) As Host.List

        Dim source As DataTable = hostlist.ToDataTable()

        Dim whereClause = "1 = 1"
        Dim iHost As New Host.List
        For Each fCon As FilterCondition In filterList

            If filterList.Count > 0 Then
                Select Case fCon.OperandType
                    Case OperandType.And
                        whereClause &= " AND " & GetField(fCon.FieldType) & " " & GetCondition(fCon)

                    Case Is = OperandType.Or
                        whereClause &= " OR " & GetField(fCon.FieldType) & " " & GetCondition(fCon)

                End Select
            End If

        Next
        Dim selectedRows As DataRow() = source.[Select](whereClause)

        For Each row As DataRow In selectedRows
            Dim ohost As New Host

            ' Columns are read by name, so the table from ToDataTable must have these columns;
            ' DataTable lookups ignore case when no exact match exists, which covers
            ' "adsettingid".
            ohost.FullName = row("FullName").ToString()
            ohost.Email = row("Email").ToString()
            ohost.PhoneNumber = row("PhoneNumber").ToString()
            ohost.CellPhone = row("CellPhone").ToString()
            ohost.Department = row("Department").ToString()
            ohost.Location = row("Location").ToString()
            ohost.Company = row("Company").ToString()
            ohost.ExternalID = row("ExternalID").ToString()
            ohost.UserName = row("UserName").ToString()
            ohost.ADSettingID = row("adsettingid").ToString()
            iHost.Add(ohost)
        Next
        Return iHost
    End Function
    ''' <summary>
    ''' Maps a filter field to the column name used in the Select expression; seven fields map to a
    ''' column, and any other value gives an empty name.
    ''' </summary>
    Private Shared Function GetField(ByVal fldType As FieldType) As String
        Dim oField As String = String.Empty
        Select Case fldType
            Case FieldType.FullName
                oField = "FullName"
            Case FieldType.Email
                oField = "Email"
            Case FieldType.PhoneNumber
                oField = "PhoneNumber"
            Case FieldType.CellPhone
                oField = "CellPhone"
            Case FieldType.Department
                oField = "Department"
            Case FieldType.Location
                oField = "Location"
            Case FieldType.Company
                oField = "Company"
        End Select

        Return oField
    End Function
    ''' <summary>
    ''' Doubles single quotes so a value cannot close the quoted literal; other characters such as %
    ''' keep their Like meaning. Nothing is returned unchanged and concatenates as an empty string.
    ''' </summary>
    Private Shared Function EscapeFilterValue(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' The Null conditions compare with the text 'NULL', the placeholder from ReadExternalHostList,
    ''' not with a database null. Contains, NotContains, StartsWith and EndsWith become Like
    ''' patterns with % on the open side; an unlisted condition type yields an empty string.
    ''' </summary>
    Private Shared Function GetCondition(ByVal fSet As FilterCondition) As String
        Dim rString As String = String.Empty
        Select Case fSet.ConditionType
            Case ConditionType.Equal_Null
                rString = " = 'NULL' "
            Case ConditionType.NotEqual_Null
                rString = " <> 'NULL' "
            Case ConditionType.Equal_Empty
                rString = " = '' "
            Case ConditionType.NotEqual_Empty
                rString = " <> '' "
            Case ConditionType.Equal_String
                rString = " = '" & EscapeFilterValue(fSet.Value) & "'"
            Case ConditionType.NotEqual_String
                rString = " <> '" & EscapeFilterValue(fSet.Value) & "'"
            Case ConditionType.Contains
                rString = " Like '%" & EscapeFilterValue(fSet.Value) & "%'"
            Case ConditionType.NotContains
                rString = " Not Like '%" & EscapeFilterValue(fSet.Value) & "%'"
            Case ConditionType.StartsWith
                rString = " Like '" & EscapeFilterValue(fSet.Value) & "%'"
            Case ConditionType.EndsWith
                rString = " Like '%" & EscapeFilterValue(fSet.Value) & "'"
        End Select
        Return rString
    End Function

    ''' <summary>
    ''' Stores the start time as text and clears EndTime, so NeedToImport falls back to the daily
    ''' ImportAtTime check; failures are only logged.
    ''' </summary>
    Private Sub SetStartImport()
        Try
            _importSetting.StartTime = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
            _importSetting.EndTime = Nothing
            Dim saveService As New BsImportSettingSave(ImportSettingKey, _importSetting)
            saveService.Execute()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "ImportHostListManager:SetStartImport:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Stores tomorrow at the configured ImportAtTime, with zero seconds, as the next due time.
    ''' Example: ImportAtTime 02:30 gives an EndTime of 02:30 on the next day, whatever time the run
    ''' ended. Unlike SetStartImport, errors here are not caught.
    ''' </summary>
    Private Sub SetEndImport()
        If _importSetting Is Nothing Then Return
        Dim importsetTime As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _localSetting.ImportTextSetting.ImportAtTime.Hour, _localSetting.ImportTextSetting.ImportAtTime.Minute, 0)
        _importSetting.EndTime = importsetTime.AddDays(1)
        Dim saveService As New BsImportSettingSave(ImportSettingKey, _importSetting)
        saveService.Execute()
    End Sub
    ''' <summary>
    ''' One-shot runs always import. Otherwise, with no stored EndTime, an import is due once
    ''' today's ImportAtTime has passed; with one, it is due once the clock reaches EndTime.
    ''' Example: ImportAtTime 02:30 and no record give False at 01:00 and True at 03:00.
    ''' </summary>
    Private Function NeedToImport() As Boolean
        If _runAlways = False Then Return True
        If _importSetting Is Nothing OrElse _importSetting.EndTime Is Nothing Then
            If DateTime.Now < New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _localSetting.ImportTextSetting.ImportAtTime.Hour, _localSetting.ImportTextSetting.ImportAtTime.Minute, 0) Then
                Return False
            Else
                Return True
            End If

        Else
            If (DateTime.Now >= _importSetting.EndTime) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
End Class
