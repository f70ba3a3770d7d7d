' Imports staff users and their login and logout events from RCO into SolveZo hosts and visit
' occasions. Run does nothing unless RCO is enabled in the local settings. It syncs users before
' occasions, so hosts created or updated from the staff list already carry the ExternalID that
' occasion matching looks up. User sync merges the RCO staff list into the stored hosts, saves
' only new or changed hosts, and then sets status "0" on RCO-tagged hosts that are no longer
' listed. Occasion sync opens or extends occasions from login events and closes them from logout
' events, keyed by host ExternalID and using only each host's latest occasion. Each sync catches
' and logs its own exceptions, so a failure in user sync does not stop occasion sync.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class ImportOccasionManager

    ''' <summary>
    ''' Tags hosts that were added from or merged with the RCO staff list. MergeHostListID and
    ''' MergeHost write it to ADSettingID, and RCOSyncWithDisableHost only considers hosts that
    ''' carry it.
    ''' </summary>
    Private RCOSettingID As String = "rco-5a2cab46-60a1-4f92-bde7-69b70fb5af07"

    Public Sub Run(ByVal localSetting As SolveZoLocalSettings, ByVal globalSetting As SolveZoGlobalSettings)

        If (localSetting.RCOSettings.IsEnable = True) Then

            SyncUser(localSetting)
            SyncOccasion(localSetting, globalSetting)


        End If

    End Sub

    ''' <summary>
    ''' Merges the staff list into the stored hosts, saves the merged hosts, then disables tagged
    ''' hosts that have dropped out of the staff list. Any exception is logged and swallowed.
    ''' </summary>
    Private Sub SyncUser(ByVal localSetting As SolveZoLocalSettings)
        Try
            Dim currentHostList As Host.List = LoadInternallyHosts()
            Dim rcoHandler As New RcoHandler(localSetting)
            Dim RcoAllLoginUsers As Host.List = rcoHandler.GetStaffUserList()
            Dim mergedHostList As Host.List = Nothing

            ' The merged list holds only hosts that are new or whose compared fields differ, so
            ' unchanged hosts are not saved again.
            mergedHostList = MergeHostListID(RcoAllLoginUsers, currentHostList)

            If mergedHostList IsNot Nothing Then
                Dim bsSaveAllRCOLogedInHosts As New BsHostRcoImportMappedFieldSave(mergedHostList)

                bsSaveAllRCOLogedInHosts.Execute()

            End If

            If RcoAllLoginUsers IsNot Nothing Then
                ' Hosts are loaded again instead of reusing currentHostList, so the disable check
                ' sees the ADSettingID and ExternalID values written by the save above.
                Dim loadHosts As Host.List = LoadInternallyHosts()

                RCOSyncWithDisableHost(RcoAllLoginUsers, loadHosts)

            End If


        Catch ex As Exception
            LogEvent.AddEventLog("ImportOccasion", "SyncUser:Error" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try

    End Sub

    ''' <summary>
    ''' newHostList is the RCO staff list and currentList the stored hosts. Only tagged hosts are
    ''' checked against the staff list by ExternalID.
    ''' </summary>
    Private Sub RCOSyncWithDisableHost(ByVal newHostList As Host.List, ByVal currentList As Host.List)

        Dim currentRcoHostList As List(Of Host) = currentList.Where(Function(a) a.ADSettingID = RCOSettingID).ToList()

        For Each curLoginHostItem As Host In currentRcoHostList

            ' A host without an ExternalID cannot be matched, so it is never disabled here.
            If curLoginHostItem.ExternalID <> String.Empty Then

                Dim isInHostList As Boolean = newHostList.Exists(Function(h) h.ExternalID = curLoginHostItem.ExternalID)
                Dim serviceSession As New ServiceSession()
                If Not (isInHostList) Then

                    ' Only the status changes. Each dropped host is saved separately through its
                    ' own ServiceSession.
                    curLoginHostItem.HostStatus = "0"

                    Dim bsHostSave As New BsHostSave(curLoginHostItem)

                    serviceSession.ExecuteService(bsHostSave)

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' newHostList is the RCO staff list and currentList the stored hosts, whatever the loop
    ''' variable names below suggest. Each stored host is matched to an RCO host first by
    ''' ExternalID, then by ImportHostListManager.HostCompare. A match with differences is merged
    ''' and returned, while an identical match is dropped. RCO hosts matched by neither are returned
    ''' as new hosts tagged with RCOSettingID. Example: stored E1 with an old email, plus RCO hosts
    ''' E1 and an unmatched E2, yields the merged E1 and the new E2.
    ''' </summary>
    Public Function MergeHostListID(ByVal newHostList As Host.List, ByVal currentList As Host.List) As Host.List

        Dim mergedHostList As New Host.List()

        ' A stored host with no match in the RCO list is not returned, so the save leaves it
        ' untouched.
        For Each newHostItem As Host In currentList

            Dim mergedHost As Host = newHostItem
            Dim oldHost As Host = Nothing

            If newHostItem.ExternalID <> String.Empty Then
                oldHost = (From oldHostFromList In newHostList
                            Where oldHostFromList.ExternalID = newHostItem.ExternalID
                            Select oldHostFromList).FirstOrDefault()
            End If


            If oldHost IsNot Nothing Then

                mergedHost = newHostItem
                mergedHost.ID.Number = newHostItem.ID.Number

                ' Equal on every compared field means there is nothing to save, so the host is
                ' left out of the result.
                If mergedHost.FullName = oldHost.FullName _
                    AndAlso mergedHost.Email = oldHost.Email _
                    AndAlso mergedHost.State = oldHost.State _
                    AndAlso mergedHost.Company = oldHost.Company _
                    AndAlso mergedHost.DNPath = oldHost.DNPath _
                    AndAlso mergedHost.ADGUID = oldHost.ADGUID _
                    AndAlso mergedHost.ExternalID = oldHost.ExternalID Then

                    Continue For

                End If

                MergeHost(mergedHost, oldHost)
                mergedHostList.Add(mergedHost)
                Continue For
            End If

            ' This fallback runs only when no ExternalID match was found. The first HostCompare
            ' match ends the search; it is merged only when it differs.
            For Each oldHostFromList As Host In newHostList
                If ImportHostListManager.HostCompare(oldHostFromList, newHostItem) Then
                    mergedHost = newHostItem
                    mergedHost.ID.Number = newHostItem.ID.Number

                    If oldHostFromList.FullName = newHostItem.FullName _
                        AndAlso oldHostFromList.Email = newHostItem.Email _
                        AndAlso oldHostFromList.State = newHostItem.State _
                        AndAlso oldHostFromList.Address = newHostItem.Address _
                        AndAlso oldHostFromList.City = newHostItem.City _
                        AndAlso oldHostFromList.Company = newHostItem.Company _
                        AndAlso oldHostFromList.DNPath = newHostItem.DNPath _
                        AndAlso oldHostFromList.ADGUID = newHostItem.ADGUID _
                        AndAlso oldHostFromList.ExternalID = newHostItem.ExternalID Then
                        Exit For
                    End If

                    ' Adopts the RCO ExternalID, so later runs match this host directly in the
                    ' ExternalID branch above.
                    mergedHost.ExternalID = oldHostFromList.ExternalID
                    MergeHost(mergedHost, oldHostFromList)
                    mergedHostList.Add(mergedHost)
                    Exit For

                End If
            Next


        Next

        ' Second pass: adds RCO hosts that have no stored counterpart, either by ExternalID or by
        ' HostCompare.
        For Each newHostRCOItem As Host In newHostList
            Dim exists As Boolean = False

            If newHostRCOItem.ExternalID <> String.Empty Then
                exists = currentList.Any(Function(h) h.ExternalID = newHostRCOItem.ExternalID)
            End If

            ' RCO hosts with a blank FullName are never added. Stored hosts with a blank FullName
            ' are not used for the HostCompare check.
            If exists = False AndAlso newHostRCOItem.FullName.Trim() <> String.Empty Then

                For Each currentHostItem As Host In currentList
                    If currentHostItem.FullName.Trim() <> String.Empty AndAlso ImportHostListManager.HostCompare(newHostRCOItem, currentHostItem) Then
                        exists = True
                        Exit For
                    End If

                Next

                If exists = False Then
                    newHostRCOItem.ADSettingID = RCOSettingID
                    mergedHostList.Add(newHostRCOItem)
                End If

            End If

        Next

        Return mergedHostList

    End Function

    ''' <summary>
    ''' Copies RCO values into the stored host: mergedHost is the stored host and newHost the RCO
    ''' one. Empty RCO values never overwrite stored ones. FullName and Email are kept when their
    ''' LocallyChanged flags mark a local edit.
    ''' </summary>
    Private Sub MergeHost(ByVal mergedHost As Host, ByVal newHost As Host)

        If Not (mergedHost.IsFullNameLocallyChanged) AndAlso newHost.FullName <> String.Empty Then
            mergedHost.FullName = newHost.FullName
        End If

        If Not (mergedHost.IsEmailLocallyChanged) AndAlso newHost.Email <> String.Empty Then
            mergedHost.Email = newHost.Email
        End If

        If newHost.Address <> String.Empty Then
            mergedHost.Address = newHost.Address
        End If

        ' State is reset to None on every merged host, whatever the source values are.
        mergedHost.State = StatefulBusinessObject.ObjectState.None

        If newHost.DNPath <> String.Empty Then
            mergedHost.DNPath = newHost.DNPath
        End If

        If newHost.ADGUID <> Guid.Empty Then
            mergedHost.ADGUID = newHost.ADGUID
        End If

        mergedHost.ADSettingID = RCOSettingID

    End Sub

    ''' <summary>
    ''' Three passes. First, build lookups of stored hosts and of each host's latest occasion.
    ''' Second, turn login events into new or updated occasions. Third, reload the occasions and
    ''' apply logout events to each host's latest one.
    ''' </summary>
    Private Sub SyncOccasion(ByVal localSetting As SolveZoLocalSettings, ByVal globalSetting As SolveZoGlobalSettings)

        Try

            If localSetting.RCOSettings.IsEnableLog Then
                LogEvent.AddEventLog("ImportOccasionManager", " SyncOccasion:Read all externally login" _
                                                             , "SolveZo", EventLogEntryType.Information, 0)

            End If


            Dim rcoHandler As New RcoHandler(localSetting)
            Dim allLoginRcoEvents As RCOEventList = rcoHandler.GetEventsLogedIn()

            If localSetting.RCOSettings.IsEnableLog Then
                LogEvent.AddEventLog("ImportOccasionManager", " SyncOccasion:Do a dic on internally host ExternalID" _
                                         , "SolveZo", EventLogEntryType.Information, 0)
            End If

            Dim internallyHostList As Host.List = LoadInternallyHosts()
            Dim dictHosts As New Host.DictionaryString()
            ' Keyed by ExternalID, which the events' FkParam2 is matched against. For duplicate
            ' ExternalIDs the first host loaded wins, and hosts without one are skipped.
            For Each host As Host In internallyHostList
                If Not String.IsNullOrEmpty(host.ExternalID) Then
                    If Not dictHosts.ContainsKey(host.ExternalID) Then
                        dictHosts.Add(host.ExternalID, host)
                    End If
                End If
            Next

            If localSetting.RCOSettings.IsEnableLog Then
                LogEvent.AddEventLog("ImportOccasionManager", " SyncOccasion:Load all internally occasion by externally hosts" _
                                          , "SolveZo", EventLogEntryType.Information, 0)
            End If

            ' GetHostList returns staff occasions with their hosts loaded, not hosts.
            Dim occasionList As VisitOccasion.List = GetHostList()

            If localSetting.RCOSettings.IsEnableLog Then
                LogEvent.AddEventLog("ImportOccasionManager", " SyncOccasion:Create a dic with hostid and logintime" _
                                          , "SolveZo", EventLogEntryType.Information, 0)
            End If

            Dim dictOccasion As New VisitOccasion.DictionaryString()

            dictOccasion.Clear()

            ' Keeps only the latest occasion by LoginTime for each host ExternalID. Example: for
            ' occasions at 08:00 and 13:00 the 13:00 one is kept. Occasions whose host has no
            ' ExternalID are skipped.
            For Each occasion As VisitOccasion In occasionList
                If (occasion.Host.ExternalID <> "" AndAlso dictOccasion.ContainsKey(occasion.Host.ExternalID)) Then
                    If localSetting.RCOSettings.IsEnableLog Then
                        LogEvent.AddEventLog("ImportOccasionManager", " Start SyncOccasion:SyncLogout:ContainsKey:Name:" & occasion.Host.FullName _
                     , "SolveZo", EventLogEntryType.Information, 0)
                    End If


                    If (occasion.LoginTime.Value > dictOccasion.Item(occasion.Host.ExternalID).LoginTime.Value) Then

                        dictOccasion.Remove(occasion.Host.ExternalID)
                        dictOccasion.Add(occasion.Host.ExternalID, occasion)

                    End If

                ElseIf occasion.Host.ExternalID <> "" Then
                    dictOccasion.Add(occasion.Host.ExternalID, occasion)
                End If
            Next


            If localSetting.RCOSettings.IsEnableLog Then
                LogEvent.AddEventLog("ImportOccasionManager", " Start SyncOccasion:SyncLogIn" _
                                            , "SolveZo", EventLogEntryType.Information, 0)
            End If

            Dim dictUnits As RCOUnitsDictionary = RCOUnitsDictionary.CastToDictinonary(localSetting.RCOSettings.InOrOutUnitList)

            For Each rcoEventItem As RCOEvent In allLoginRcoEvents

                Dim newOccasion As New VisitOccasion()

                newOccasion.LoginTime.Value = rcoEventItem.GetEventTime()

                ' TryGetValue writes the matched host into newOccasion.Host. Events whose FkParam2
                ' matches no stored host create nothing.
                Dim isHostInternally As Boolean = dictHosts.TryGetValue(rcoEventItem.FkParam2.ToString(), newOccasion.Host)

                If isHostInternally = True Then

                    Dim rcoUnitInfo As New RCOUnit()
                    ' CheckInSource is filled only for units listed in InOrOutUnitList. Events
                    ' from other units still produce occasions, just without a check-in source.
                    If dictUnits.TryGetValue(rcoEventItem.UnitID, rcoUnitInfo) = True Then
                        newOccasion.CheckInSource.ActionTime.Value = newOccasion.LoginTime.Value
                        newOccasion.CheckInSource.ComputerName = rcoUnitInfo.Name
                        newOccasion.CheckInSource.SourceID = rcoUnitInfo.PkUnitNumber.ToString()
                        newOccasion.CheckInSource.FullUserName = "Job Service"
                    End If

                    ' ValidToTime is today's date at AutoLogoutStaffAtTime's hour and minute,
                    ' built from the current clock rather than from the event date.
                    newOccasion.ValidToTime.Value = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, globalSetting.AutoLogoutStaffAtTime.Hour, globalSetting.AutoLogoutStaffAtTime.Minute, 0)
                    newOccasion.Location.ID.Number = localSetting.LocationId

                    ' An event at exactly the latest occasion's login time is treated as already
                    ' imported and skipped.
                    If dictOccasion.Count > 0 AndAlso dictOccasion.ContainsKey(rcoEventItem.FkParam2.ToString()) AndAlso rcoEventItem.GetEventTime() = dictOccasion.Item(rcoEventItem.FkParam2.ToString()).LoginTime.Value Then
                        Continue For
                    End If

                    ' This branch handles a later event on the same calendar day while the latest
                    ' occasion is still open: that occasion is updated instead of a new one being
                    ' saved. Example: an open occasion from 08:00 today and an event at 09:30
                    ' today take this branch. If the 08:00 occasion already had a logout time, or
                    ' was from yesterday, a new occasion is saved instead.
                    If dictOccasion.Count > 0 AndAlso dictOccasion.ContainsKey(rcoEventItem.FkParam2.ToString()) AndAlso rcoEventItem.GetEventTime() > dictOccasion.Item(rcoEventItem.FkParam2.ToString()).LoginTime.Value _
                        AndAlso rcoEventItem.GetEventTime().Date.ToString("yyyyMMdd") = dictOccasion.Item(rcoEventItem.FkParam2.ToString()).LoginTime.Value.Date.ToString("yyyyMMdd") _
                        AndAlso dictOccasion.Item(rcoEventItem.FkParam2.ToString()).LogoutTime.HasValue = False Then

                        Dim bsOccasionUpdateLogInLastOccasionsByHost As New BsOccasionUpdateLogInLastOccasionsByHost(newOccasion)
                        bsOccasionUpdateLogInLastOccasionsByHost.Execute()

                        ' The map now points at the new occasion, so later events for the same
                        ' host in this batch compare against it. The new occasion has no
                        ' LogoutTime, so a later same-day event takes the update branch.
                        dictOccasion.Remove(newOccasion.Host.ExternalID)
                        dictOccasion.Add(newOccasion.Host.ExternalID, newOccasion)
                    Else

                        ' Every other case saves a new occasion, including an event earlier than
                        ' the latest occasion's login time.
                        Dim bsOccasionSave As New BsOccasionSave(newOccasion, True)
                        Dim serviceSession As New ServiceSession()

                        serviceSession.ExecuteService(bsOccasionSave)
                        dictOccasion.Remove(newOccasion.Host.ExternalID)
                        dictOccasion.Add(newOccasion.Host.ExternalID, newOccasion)
                    End If

                    If localSetting.RCOSettings.IsEnableLog Then
                        LogEvent.AddEventLog("ImportOccasionManager", " Start SyncOccasion:CreateOccasion:HostName: " & newOccasion.Host.FullName & " StartTime:" & newOccasion.LoginTime.Value.ToString() _
                                             , "SolveZo", EventLogEntryType.Information, 0)
                    End If


                End If

            Next

            If localSetting.RCOSettings.IsEnableLog Then
                LogEvent.AddEventLog("ImportOccasionManager", " Start SyncOccasion:SyncLogout" _
                                           , "SolveZo", EventLogEntryType.Information, 0)
            End If

            ' Reloaded so that occasions saved in the login pass can be closed by logout events
            ' from the same run.
            occasionList = GetHostList()
            Dim allLogoutOccasions As RCOEventList = rcoHandler.GetEventsLogedOut()

            dictOccasion.Clear()

            ' The same latest-per-host map as above, rebuilt from the reloaded list. This time
            ' occasions without an ExternalID are not filtered out.
            For Each occasion As VisitOccasion In occasionList
                If (dictOccasion.ContainsKey(occasion.Host.ExternalID)) Then
                    If localSetting.RCOSettings.IsEnableLog Then
                        LogEvent.AddEventLog("ImportOccasionManager", " Start SyncOccasion:SyncLogout:ContainsKey:Name:" & occasion.Host.FullName _
                     , "SolveZo", EventLogEntryType.Information, 0)
                    End If

                    If (occasion.LoginTime.Value > dictOccasion.Item(occasion.Host.ExternalID).LoginTime.Value) Then

                        dictOccasion.Remove(occasion.Host.ExternalID)
                        dictOccasion.Add(occasion.Host.ExternalID, occasion)

                    End If

                Else
                    dictOccasion.Add(occasion.Host.ExternalID, occasion)
                End If
            Next


            For Each logoutEvent As RCOEvent In allLogoutOccasions

                Dim updateLogoutOccasion As New VisitOccasion()

                If dictOccasion.ContainsKey(logoutEvent.FkParam2.ToString()) Then
                    ' A logout is applied only when it is later than the host's latest login.
                    ' Earlier or equal events are ignored.
                    If (logoutEvent.GetEventTime() > dictOccasion.Item(logoutEvent.FkParam2.ToString()).LoginTime.Value) Then

                        ' Carries the latest occasion's ID, login time and host ID, together with
                        ' the logout time, into BsOccasionUpdateLogOutAllOccasionsByHost.
                        updateLogoutOccasion.LoginTime.Value = dictOccasion.Item(logoutEvent.FkParam2.ToString()).LoginTime.Value
                        updateLogoutOccasion.ID.Number = dictOccasion.Item(logoutEvent.FkParam2.ToString()).ID.Number

                        updateLogoutOccasion.LogoutTime.Value = logoutEvent.GetEventTime()
                        updateLogoutOccasion.Host.ID.Number = dictOccasion.Item(logoutEvent.FkParam2.ToString()).Host.ID.Number

                        Dim rcoUnitInfo As New RCOUnit()

                        ' CheckOutSource follows the same unit lookup as CheckInSource in the
                        ' login pass.
                        If dictUnits.TryGetValue(logoutEvent.UnitID, rcoUnitInfo) = True Then
                            updateLogoutOccasion.CheckOutSource.ActionTime.Value = updateLogoutOccasion.LogoutTime.Value
                            updateLogoutOccasion.CheckOutSource.ComputerName = rcoUnitInfo.Name
                            updateLogoutOccasion.CheckOutSource.SourceID = rcoUnitInfo.PkUnitNumber.ToString()
                            updateLogoutOccasion.CheckOutSource.FullUserName = "Job Service"
                        End If

                        Dim bsOccasionUpdateLogOutAllOccasionsByHost As New BsOccasionUpdateLogOutAllOccasionsByHost(updateLogoutOccasion)
                        bsOccasionUpdateLogOutAllOccasionsByHost.Execute()

                        If localSetting.RCOSettings.IsEnableLog Then
                            LogEvent.AddEventLog("ImportOccasionManager", " Start SyncOccasion:SyncLogout:HostName: " & dictOccasion.Item(logoutEvent.FkParam2.ToString()).Host.FullName & " LogOutTime:" & updateLogoutOccasion.LogoutTime.Value.ToString() _
                                                 , "SolveZo", EventLogEntryType.Information, 0)
                        End If

                    End If

                End If

            Next

        Catch ex As Exception
            LogEvent.AddEventLog("ImportOccasionManager", "SyncOccasion:Error" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Loads staff occasions with their hosts, skipping images, UDF values, visitors and cloud
    ''' message status, and copies the result into a new list.
    ''' </summary>
    Private Function GetHostList() As VisitOccasion.List

        Dim options As New IVisitOccasionServices.GetListOptions()
        ' A fresh SolveZoGlobalSettings supplies UserDefinedFields here, not the settings passed
        ' to Run.
        Dim globalOption As New SolveZoGlobalSettings()

        options.GetImages = False
        options.GetUDFValues = False
        options.GetHost = True
        options.GetVisitor = False
        options.GetCloudMessageStatus = False
        options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.StaffAll

        Dim bsGetList As BsOccasionGetList = New BsOccasionGetList(globalOption.UserDefinedFields, options)
        bsGetList.Execute()

        Dim occasionList As New VisitOccasion.List()

        For Each occasion As VisitOccasion In bsGetList.Result

            occasionList.Add(occasion)

        Next

        Return occasionList

    End Function

    ''' <summary>
    ''' Loads stored hosts through ServiceSession.ExecuteDataContextService. It is called once in
    ''' occasion sync and twice in user sync, so each use sees the current store.
    ''' </summary>
    Private Function LoadInternallyHosts() As Host.List
        Dim options As New IHostServices.GetListOptions()

        options.HostStatus = String.Empty

        Dim bsGetList As BsHostGetList = New BsHostGetList(options)
        Dim serviceSession As New ServiceSession()
        serviceSession.ExecuteDataContextService(bsGetList)

        Return bsGetList.Result
    End Function

End Class
