' A user control lets a visitor sign out by picking their own name from an autocomplete list of
' cached visitor-host entries. It then runs the checkout and its side effects. ShowMe must be
' called each time the screen opens: it applies language texts, clears the selection, reloads the
' list and applies per-location colors and fonts. Selecting a list entry stores it and enables the
' sign-out button. Clicking the button runs CheckOut, which finds the visitor's last occasion,
' checks it out, then revokes Wi-Fi, Bewator and passage-system access, may open a door, shows a
' confirmation and notifies the host.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Manager.App

Public Class SignoutUI

#Region "Event related to ShowKeyboardEvent"

    ''' <summary>
    ''' Raised by NavigateBack with the flag passed to the most recent ShowMe call, so the listener
    ''' can tell which screen opened this one.
    ''' </summary>
    Public Event SignoutUIClosed(isFromStartPage As Boolean)
    Public Event ShowKeyboard()

#End Region

#Region "Member"

    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    Private _mGDPRSettings As GDPRSettings
    Private _isFromStartPage As Boolean = False
    ''' <summary>
    ''' Replaced from the cache on every ShowMe and copied into the name box's items.
    ''' </summary>
    Private _visitorHostList As New List(Of VisitorHost)
    ''' <summary>
    ''' Entry chosen in the name box. It is reset to Nothing on each ShowMe, and the sign-out button
    ''' stays disabled while it is Nothing.
    ''' </summary>
    Private _selectedVisitorHost As VisitorHost = Nothing
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
    ''' <summary>
    ''' Font built from the location settings on each ShowMe. It is kept here so the previous
    ''' instance can be disposed when the next one replaces it.
    ''' </summary>
    Private _screenFont As Font = Nothing
#End Region

#Region "Construction"

    Public Sub New(ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings, ByVal GDPRSettings As GDPRSettings)

        _localSettings = localSettings

        Me.InitializeComponent()

        _globalSettings = globalSettings
        _mGDPRSettings = GDPRSettings

        ' Records the box's current width as its initial width; ShowMe records it again before
        ' each display.
        txtVisitorName.InitWidth = txtVisitorName.Width
        txtVisitorName.UseAutoFill = True
        txtVisitorName.UseAutoFillNameCompnay = True



        ' Handlers are attached here with AddHandler, once per instance, rather than through
        ' Handles clauses.
        AddHandler txtVisitorName.SelectedItemChanged, AddressOf txtVisitorName_SelectedItemChanged
        AddHandler btnSignout.Click, AddressOf Me.btnSignout_Click
        AddHandler Me.btnNavigateBack.Click, AddressOf btnNavigateBack_Click
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Reads three texts from the language by element key. ShowMe calls this on every display, so a
    ''' language change takes effect the next time the screen opens.
    ''' </summary>
    Public Sub SetLanguage(ByVal langauge As VisitorLanguage)

        Me.lblVisitorName.Text = langauge.GetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName")
        Me.btnSignout.Text = langauge.GetElementValue("LogoutButton")
        Me.btnNavigateBack.Text = langauge.GetElementValue("BackButton")
    End Sub

    Public Sub ShowMe(langauge As VisitorLanguage, isFromStartPage As Boolean)

        _isFromStartPage = isFromStartPage
        SetLanguage(langauge)

        ' Clearing the selection before SynchControls runs leaves the sign-out button disabled
        ' until a name is picked again.
        _selectedVisitorHost = Nothing
        txtVisitorName.InitWidth = txtVisitorName.Width
        ClearUI()
        UpdateCacheList()
        SynchControls()
        ' Takes the first screen-settings entry whose LocationID matches this installation's
        ' location; FirstOrDefault yields Nothing when no entry matches.
        _locationVisitorScreenSettings =
            (From l In VisitorApplication.Singleton.GlobalSettings.LocationVisitorScreen
             Where l.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId).FirstOrDefault

        ' Falls back to a default settings object with only the location set, so the color and
        ' font code below never dereferences Nothing.
        If _locationVisitorScreenSettings Is Nothing Then
            _locationVisitorScreenSettings = New LocationVisitorScreenSettings
            _locationVisitorScreenSettings.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId
        End If

        'Buttons Colors
        If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then
            ' Colors are applied only when the setting holds a non-empty color; otherwise the
            ' buttons keep their designer colors.
            btnSignout.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnNavigateBack.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
        End If
        'Buttons Fonts
        Dim previousFont As Font = _screenFont
        _screenFont = New Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        Me.lblVisitorName.Font = _screenFont
        Me.btnNavigateBack.Font = _screenFont
        Me.btnSignout.Font = _screenFont
        ' The old font is disposed only after every control has switched to the new one, so no
        ' control is left holding a disposed font.
        If previousFont IsNot Nothing Then
            previousFont.Dispose()
        End If

        'Buttons ForegroundColor

        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            Me.btnNavigateBack.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
            Me.btnSignout.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor

        End If

        'Buttons BackgroundColor
        If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then
            Me.btnNavigateBack.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            Me.btnSignout.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
        End If

        'Buttons Border
        If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then
            btnNavigateBack.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            btnSignout.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
        End If


        ' Aligns the sign-out button's left edge with the name box.
        Me.btnSignout.Left = Me.txtVisitorName.Left
        Me.Visible = True
        Me.BringToFront()
        ' Gives the name box focus so typing goes there at once.
        txtVisitorName.Select()
    End Sub

#End Region

#Region "Private Method"

    ''' <summary>
    ''' Asks for the autocomplete list built from all hosts in the cache, stores it, and pushes it
    ''' into the name box.
    ''' </summary>
    Private Sub UpdateCacheList()


        Dim options As New IVisitorHostServices.GetListOptions()
        options.LocalOption = IVisitorHostServices.LocalListOption.UseAllHostsFromCache
        _visitorHostList = VisitorApplication.Singleton.Lists.GetListForAutoCompleteVisitorHost(options)
        UpdateVisitorList(_visitorHostList)
    End Sub

    Private Sub UpdateVisitorList(ByVal list As List(Of VisitorHost))

        ' When called from a non-UI thread, it re-invokes itself on the box's thread through the
        ' delegate. On the UI thread it replaces the items wholesale.
        If Me.txtVisitorName.InvokeRequired Then
            Dim d As New UpdateVisitorListDelegate(AddressOf UpdateVisitorList)
            Me.txtVisitorName.Invoke(d, New Object() {list})
        Else
            Me.txtVisitorName.Items.Clear()
            Me.txtVisitorName.Items.AddRange(list)
        End If
    End Sub

    ''' <summary>
    ''' Signature matches UpdateVisitorList so the method can be handed to Invoke.
    ''' </summary>
    Private Delegate Sub UpdateVisitorListDelegate(ByVal list As List(Of VisitorHost))

    Private Sub ClearUI()

        Me.txtVisitorName.Text = String.Empty

    End Sub


    Private Sub btnSignout_Click(sender As Object, e As EventArgs)
        ' Passes True so CheckOut shows the timed confirmation dialog.
        CheckOut(True)
    End Sub

    Private Sub btnNavigateBack_Click(sender As Object, e As EventArgs)

        NavigateBack()
    End Sub

    Private Sub NavigateBack()

        ' The control is hidden before the event is raised, so listeners already see it closed.
        Me.Visible = False
        RaiseEvent SignoutUIClosed(_isFromStartPage)
    End Sub

#End Region

#Region "Logic"

    Private Sub txtVisitorName_SelectedItemChanged()

        ' Stores the chosen entry and re-evaluates whether sign-out is allowed.
        _selectedVisitorHost = txtVisitorName.SelectedItem
        SynchControls()
    End Sub

    Private Sub txtVisitorName_TextChanged(sender As Object, e As EventArgs)



    End Sub
    Private Sub SynchControls()
        ' Sign-out is enabled exactly when an entry has been selected from the list.
        Me.btnSignout.Enabled = _selectedVisitorHost IsNot Nothing

      
    End Sub

    ''' <summary>
    ''' Does nothing when no entry is selected or no occasion is found, and the screen stays open in
    ''' that case. Otherwise the order is: checkout, access revocation, door, confirmation dialog,
    ''' passage-system cleanup, closing the screen, and finally host notification.
    ''' </summary>
    Private Sub CheckOut(Optional isDialogOpen As Boolean = False)


        If _selectedVisitorHost IsNot Nothing Then

            'Getting Occasion Object from the selectedVisitoID
            Dim visitOccasion As VisitOccasion = GetVisitOccasion(_selectedVisitorHost.VisitorID)
            ' Everything below depends on a found occasion; without one, nothing is checked out or
            ' revoked.
            If visitOccasion IsNot Nothing Then
            Dim logoutTimeInfo As New BsApplicationCheckout.LogoutTimeInfo()

            ' The logout time is taken from the application clock.
            logoutTimeInfo.DateInfoType = BsApplicationCheckout.LogoutTimeInfo.LogoutTimeInfoType.LogoutByAppTime
            Dim bsOccasionManualCheckoutVisitor As New BsApplicationCheckout(VisitOccasion.SourceType.VisitorApproach, _globalSettings, _mGDPRSettings, logoutTimeInfo)
            ' The service processes a list of occasions; here the list holds only the selected
            ' visitor's occasion.
            bsOccasionManualCheckoutVisitor.OccasionList.Add(visitOccasion)
            bsOccasionManualCheckoutVisitor.Execute()

            ' Wi-Fi access is withdrawn only when the module is enabled in global settings and is
            ' also activated in the running application.
            If _globalSettings.WiFiModule.IsEnable AndAlso VisitorApplication.Singleton.IsWIFIActivated Then
                WifiHandler.DisableWifiInformation(visitOccasion, _globalSettings)
            End If

            ' Requires both the application-level activation and the local setting. The handler
            ' connects before it disables the visitor's user.
            If VisitorApplication.Singleton.IsBewatorActivated AndAlso VisitorApplication.Singleton.LocalSettings.BewatorSettings.IsEnable Then
                Dim bewator As New BewatorHandler(VisitorApplication.Singleton.LocalSettings)
                bewator.Connect()
                bewator.DisableUser(visitOccasion.Visitor)
            End If

            'open door if needed
            Dim localsetting = VisitorApplication.Singleton.LocalSettings
            ' The door opens when either the local opener or the web opener is enabled and is set
            ' to react to the check-out button alone or to both buttons.
            If (localsetting.DoorOpener.IsEnable AndAlso (localsetting.DoorOpener.DoorChoices =
                SolveZoDoorOpener.DoorChoice.CheckOutButtonOnly OrElse localsetting.DoorOpener.DoorChoices =
                SolveZoDoorOpener.DoorChoice.CheckInCheckOutButton)) OrElse
                (localsetting.DoorOpnerWEB.IsEnable AndAlso (localsetting.DoorOpnerWEB.DoorChoicesWEB =
                SolveZoDoorOpenerWEB.DoorChoiceWEB.CheckOutButtonOnly OrElse localsetting.DoorOpnerWEB.DoorChoicesWEB =
                SolveZoDoorOpenerWEB.DoorChoiceWEB.CheckInCheckOutButton)) Then

                'DoorOpen

                DoorHandler.DoorOpened(localsetting, visitOccasion, VisitOccasion.SourceType.VisitorApproach)
            End If

            If isDialogOpen Then
                ' The dialog shows the typed box text as the name, the selected entry's company
                ' and the valid-to date, and receives 3000 as its time delay.
                Dim time As String = visitOccasion.ValidToTime.Value.ToLongDateString()
                Dim ValidToTimeText As String = VisitorApplication.Singleton.Resources.Strings.BadgePrintSettingUI_validDate
                Dim title As String = VisitorApplication.Singleton.Resources.Strings.ScannerApp_Visitor_Logged_Out
                Dim visitorHost As VisitorHost
                visitorHost = txtVisitorName.SelectedItem
                Dim dial As New SignOutDialogUI()
                dial.ShowDialogWithTimeDelay(title, txtVisitorName.Text, visitorHost.Company, time, ValidToTimeText, 3000)
            End If

            '''''''''''''''''''START_ARX RCO M5 Integration
            If True Then
                'check if the integration of the passage systems is on
                Dim mSolveZoGlobalSettings = VisitorApplication.Singleton.GlobalSettings

                ' Passage-system cleanup runs only when integration is on, then branches on the
                ' configured model type.
                If mSolveZoGlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn Then
                    'check that the arx integration is on
                    If mSolveZoGlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.RcotecRcoM5 Then

                        ' For RcotecRcoM5, when staff cards are scanned and the occasion has a
                        ' host with an RFID code, the visitor's access group is removed from the
                        ' host's card. This happens for each room entry matching the occasion's
                        ' room, provided AccessGroupVisitorId is non-zero.
                        If mSolveZoGlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                            'check if the room has an access group ID
                            If mSolveZoGlobalSettings.RcoRCardM5SystemSetting.ScanCardOfStaff AndAlso mSolveZoGlobalSettings.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count > 0 AndAlso visitOccasion.Host IsNot Nothing Then
                                'handle the reset of virtual card for Host 
                                If visitOccasion.Host.RFIDCode <> String.Empty Then
                                    If mSolveZoGlobalSettings.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count > 0 Then
                                        For j = 0 To mSolveZoGlobalSettings.RcoRCardM5SystemSetting.httpRoomAccessGroupList.Count - 1
                                            If visitOccasion.Room = mSolveZoGlobalSettings.RcoRCardM5SystemSetting.httpRoomAccessGroupList(j).RoomNameId Then
                                                If visitOccasion.AccessGroupVisitorId <> 0 Then
                                                    'remove virtual card from employee or host
                                                    Try
                                                        mSolveZoGlobalSettings.RcoRCardM5SystemSetting.SendHTTPReguestRemoveAccessGroupRightsOfHostCard(visitOccasion.Host.RFIDCode, visitOccasion.AccessGroupVisitorId)
                                                    Catch ex As Exception
                                                        Throw ex
                                                    End Try
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            'deleted the virtual card from the ActiveHost 
                            Try
                                ' An IsRcoVirtualCard value of 1 deletes the visitor's virtual
                                ' card. Any other value keeps the card and strips the occasion's
                                ' access-group rights from it.
                                If Convert.ToInt32(visitOccasion.IsRcoVirtualCard) = 1 Then  'virtual card of the visitor
                                    mSolveZoGlobalSettings.RcoRCardM5SystemSetting.SendHTTPReguestDeleteVirtualCard(visitOccasion.VisitorRcoCardIdentity.ToString())
                                Else 'visitor card
                                    mSolveZoGlobalSettings.RcoRCardM5SystemSetting.SendHTTPReguestRemoveAccessGroupRightsOfVisitorCard(visitOccasion.VisitorRcoCardIdentity.ToString(), visitOccasion.AccessGroupVisitorId.ToString())
                                End If
                            Catch ex As Exception
                                Throw ex
                            End Try

                            'update value of AccessGroupVisitId
                            Dim removeAccessVirtualCardHostCardService As New BsOccasionDeleteVirtualCardRemoveAccessGroupRightFromCard(visitOccasion.ID.Number.ToString())
                            Dim serviceSessionForRemoveAccessVirtualCardHostCard As New ServiceSession()
                            ' Runs a service keyed by the occasion's ID number to record the card
                            ' removal for this occasion.
                            serviceSessionForRemoveAccessVirtualCardHostCard.ExecuteService(removeAccessVirtualCardHostCardService)
                        End If
                    ElseIf mSolveZoGlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.ARX Then
                        ' In the ARX branch only virtual cards are deleted; no access rights are
                        ' stripped from other cards before the same record update runs.
                        If mSolveZoGlobalSettings.ArxSystemSetting.httpRcoEnable Then
                            'delete virtual card from database
                            Try
                                If Convert.ToInt32(visitOccasion.IsRcoVirtualCard) = 1 Then  'virtual card of the visitor
                                    mSolveZoGlobalSettings.ArxSystemSetting.SendHTTPReguestDeleteVirtualCard(visitOccasion.VisitorRcoCardIdentity.ToString())
                                End If
                            Catch ex As Exception
                                Throw ex
                            End Try

                            'update value of AccessGroupVisitId
                            Dim removeAccessVirtualCardHostCardService As New BsOccasionDeleteVirtualCardRemoveAccessGroupRightFromCard(visitOccasion.ID.Number.ToString())
                            Dim serviceSessionForRemoveAccessVirtualCardHostCard As New ServiceSession()
                            serviceSessionForRemoveAccessVirtualCardHostCard.ExecuteService(removeAccessVirtualCardHostCardService)
                        End If
                    End If
                End If
            End If
            '''''''''''''''''''''END_ARX RCO M5 Integration

            NavigateBack()

            ''Sends an email or sms to the host
            Try
                ' Host mail and SMS are sent after the screen has closed. Any exception from them
                ' is swallowed, so a failed notification does not undo or interrupt the completed
                ' checkout.
                Dim commandManager As New CommandManagerBase()
                commandManager.SendHostMail.Execute(Me, visitOccasion)
                commandManager.SendHostSMS.Execute(Me, visitOccasion)
            Catch ex As Exception

            End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Fetches the visitor's latest occasion through a service session, passing the user-defined
    ''' fields from global settings. CheckOut treats a Nothing result as nothing to sign out.
    ''' </summary>
    Private Function GetVisitOccasion(ByVal visitorId As Long) As VisitOccasion

        Dim serviceSession As New ServiceSession()
        Dim svs As New BsOccasionGetLastByVisitorID(visitorId, _globalSettings.UserDefinedFields)
        serviceSession.ExecuteService(svs)
        Return svs.Result

    End Function

#End Region

End Class
