' Prebooks a group of visitors in one save. The user picks a location and a host, sets visit and
' valid-until times, and types one visitor per line as a name optionally followed by a comma and a
' phone number or email. The constructor prepares the pickers while _init is raised, so the picker
' ValueChanged handler does not yet recompute validity. After that, every change to the visit date
' or time is copied into the valid-until pickers. On the prebook click, ValidateApply checks the
' input, then each non-blank line becomes a VisitOccasion, and the whole list goes to
' BsOccasionListSave in one call. Host autocomplete data is fetched on a background thread each
' time the host box gains focus, and is handed back to the UI thread through Invoke.
Imports System.Threading
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework

Public Class QuickAddGroupUI

    Public Sub Localize()
        Dim objStrings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.Text = objStrings.SignInOnHoldUI_lnkQuickAddGroup
        Me.lblInfoTextHeader.Text = objStrings.SignInOnHoldUI_lnkQuickAddGroup
        Me.lblAddVisitor.Text = objStrings.QuickAddGroup_lblAddVisitor
        Me.lblHelpInfo.Text = objStrings.QuickAddGroup_lblHelpInfo
        Me.lblLocation.Text = objStrings.LocalSettingsUI_lblLocation
        Me.lblGroupname.Text = objStrings.ImportPrebookedListUI_chkGroupName
        Me.lblCompanyname.Text = objStrings.CloudSettingsUI_lblCompanyName
        Me.lblHost.Text = objStrings.VisitInfoUI_lblHost
        Me.lblVisitDate.Text = objStrings.SignInUI_lblVisitDate
        Me.lblValidDate.Text = objStrings.SignInUI_lblValidity
        Me.rad1stSend.Text = objStrings.ImportPrebookedListUI_radIsGroupSend
        Me.radAllSend.Text = objStrings.ImportPrebookedListUI_radIsAllSend
        Me.btnPrebook.Text = objStrings.SignInOnHoldUI_btnSignIn
        Me.btnCancel.Text = objStrings.ButtonCancel
        ' The box starts out holding the placeholder string as real text, not only as a watermark.
        ' ValidateApply rejects input equal to this string, so changing the placeholder here
        ' without changing that check would let the placeholder pass validation.
        Me.txtGroupVisitor.Text = objStrings.QuickAddGroup_txtVisitorInfo
        Me.txtGroupVisitor.WatermarkText = objStrings.QuickAddGroup_txtVisitorInfo
        Me.lblAccessgroupVisitor.Text = objStrings.HostMessagingSettingsUI_lblAccessGroupVisitor
        Me.chkHostMsg.Text = objStrings.QuickAddGroup_chkHostMessage
        Me.chkVisitorMsg.Text = objStrings.QuickAddGroup_chkVisitorMessage
        objStrings = Nothing
    End Sub

    Private _globalSetting As SolveZoGlobalSettings
    Private _localSetting As SolveZoLocalSettings

    Private _locationList As New List(Of SolveZo.BusinessObjects.Location)

    ''' <summary>
    ''' True only while the constructor runs, so that setting the picker values there does not
    ''' trigger ApplyValidDate through dtpVisitDate_ValueChanged.
    ''' </summary>
    Private _init As Boolean
    ''' <summary>
    ''' Replaced by a new thread every time the host box is entered; earlier threads are not waited
    ''' for.
    ''' </summary>
    Private _threadHostCacheListUpdate As Threading.Thread = Nothing
    ''' <summary>
    ''' Refreshed on Leave and SelectedItemChanged and used only for the info label.
    ''' btnPrebook_Click reads txtHostName.SelectedItem directly instead.
    ''' </summary>
    Private _host As Host
    Private _location As BusinessObjects.Location = Nothing

    Private Function ValidateApply() As Boolean
        Dim objStrings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        If Me.txtHostName.Text = String.Empty Then
            errorProvider.SetError(txtHostName, objStrings.Error_Host)
            Return False
        Else
            errorProvider.Clear()
        End If

        If Me.txtGroupVisitor.Text = String.Empty OrElse Me.txtGroupVisitor.Text = objStrings.QuickAddGroup_txtVisitorInfo Then
            errorProvider.SetError(txtGroupVisitor, objStrings.Error_Visitor)
            Return False
        Else
            errorProvider.Clear()
        End If
        ' Whitespace-only lines are dropped with the same filter btnPrebook_Click uses, so the
        ' lines validated here are exactly the ones that get saved.
        Dim visitorLines() As String = (From s As String In txtGroupVisitor.Lines Where s.Trim <> String.Empty).ToArray
        Dim linecounts As Integer = visitorLines.Count
        For l As Integer = 0 To linecounts - 1
            Dim intPhone As Double = 0
            Dim arrStr() As String = Nothing
            arrStr = visitorLines(l).Trim.Split(CChar(","))
            If arrStr.Count > 0 Then
                If arrStr(0).Trim Is String.Empty Then
                    Continue For
                Else
                    If arrStr(0).ToString.Contains("@") AndAlso arrStr(0).ToString.Contains(".") Then
                        With ManagerApplication.Singleton.Resources
                            .ShowMessage(.Strings.Error_DetailVisitorInformation, .Strings.Error_HdrVisitorInformation)
                            Me.txtGroupVisitor.Focus()
                            Return False
                        End With
                    ElseIf arrStr(0).ToString.StartsWith("+") OrElse Double.TryParse(arrStr(0).ToString, intPhone) Then
                        With ManagerApplication.Singleton.Resources
                            .ShowMessage(.Strings.Error_DetailVisitorInformation, .Strings.Error_HdrVisitorInformation)
                            Me.txtGroupVisitor.Focus()
                            Return False
                        End With
                    End If
                End If
            End If
        Next
        objStrings = Nothing
        Return True
    End Function

    Public Sub New(ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' The settings are stored before Localize and ApplyValidDate run, because
            ' ApplyValidDate passes _globalSetting on to ValidDateManager. Any exception in this
            ' block is swallowed, and the form still opens.
            _init = True
            _globalSetting = globalSettings
            _localSetting = localSettings
            Localize()
            Me.dtpVisitDate.Format = DateTimePickerFormat.Custom
            Me.dtpVisitDate.CustomFormat = "yyyy-MM-dd"
            Me.dtpVisitTime.Format = DateTimePickerFormat.Custom
            Me.dtpVisitTime.CustomFormat = "HH:mm"
            ' Both pickers start at the current moment, so the visit is proposed one hour ahead.
            ' If the form opens at 14:20, it shows 15:20 on the same date. If it opens at 23:30,
            ' the date picker moves to the next day and the time picker shows 00:30.
            dtpVisitDate.Value = dtpVisitDate.Value.AddHours(1)
            dtpVisitTime.Value = dtpVisitTime.Value.AddHours(1)
            ' Valid-until dates before today are refused by the picker itself.
            Me.dtpValidDate.MinDate = Date.Now.Date
            Me.dtpValidDate.Format = DateTimePickerFormat.Custom
            Me.dtpValidDate.CustomFormat = "yyyy-MM-dd"
            Me.dtpValidTime.Format = DateTimePickerFormat.Custom
            Me.dtpValidTime.CustomFormat = "HH:mm"
            ' Called directly because the ValueChanged handler ignores changes while _init is
            ' True.
            Me.ApplyValidDate()
            _init = False
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds one VisitOccasion per non-blank visitor line, saves them all in a single service
    ''' call, writes a user log and sets DialogResult to OK. If ValidateApply fails, nothing is
    ''' saved and the dialog stays as it is.
    ''' </summary>
    Private Sub btnPrebook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrebook.Click
        Try

            If ValidateApply() Then
                Dim objLocation As New SolveZo.BusinessObjects.Location
                ' All occasions share one Location object that carries only the selected
                ' location's ID number, while each visitor gets the location name as text. If no
                ' location is selected, this raises an exception, and the Catch shows it as a
                ' message.
                objLocation.ID.Number = CType(Me.cbLocation.SelectedItem, SolveZo.BusinessObjects.Location).ID.Number
                Dim strCompany As String = Nothing
                strCompany = Me.txtCompanyName.Text
                Dim occasionList As New VisitOccasion.List
                ' Created once, outside the loop, so when no autocomplete host was picked every
                ' occasion in the group points to the same Host instance.
                Dim newHost As New Host
                Dim visitorLines() As String = (From s As String In txtGroupVisitor.Lines Where s.Trim <> String.Empty).ToArray
                For i As Integer = 0 To visitorLines.Count - 1
                    Dim occasion As New VisitOccasion
                    Dim visitor As New Visitor
                    Dim fullName As String = String.Empty
                    Dim cellPhone As String = String.Empty
                    Dim email As String = String.Empty
                    Dim arrStr() As String = Nothing
                    Dim timePrebook As String = String.Empty
                    Dim strVisitTime As String = String.Empty
                    Dim strValidDate As String = String.Empty
                    Dim strValidTime As String = String.Empty

                    Dim intPhone As Double = 0

                    occasion.GroupName = Me.txtGroupname.Text
                    arrStr = visitorLines(i).Trim.Split(CChar(","))
                    ' The whole trimmed line is the fallback name. It is replaced below by the
                    ' first comma field whenever that field is not blank.
                    fullName = visitorLines(i).Trim

                    visitor.Company = strCompany

                    ' The host is the autocomplete selection, or, when none was picked, one new host
                    ' for the whole group; its FullName is replaced by whatever text is in the box.
                    If Me.txtHostName.SelectedItem Is Nothing Then
                        occasion.Host = newHost
                    Else
                        occasion.Host = Me.txtHostName.SelectedItem
                    End If
                    occasion.Host.FullName = Me.txtHostName.Text
                    If arrStr.Count > 0 Then
                        If arrStr(0).Trim IsNot String.Empty Then
                            fullName = arrStr(0).ToString
                        End If

                    End If
                    ' The second field becomes the email if it contains "@", the phone if it
                    ' starts with "+" or parses as a number, and is otherwise dropped. Stored
                    ' values keep the spaces after the commas, because only the blank check trims.
                    If arrStr.Count > 1 Then
                        If arrStr(1).Trim IsNot String.Empty Then
                            If arrStr(1).ToString.Contains("@") Then
                                email = arrStr(1).ToString
                            Else
                                If arrStr(1).ToString.StartsWith("+") OrElse Double.TryParse(arrStr(1).ToString, intPhone) Then
                                    cellPhone = arrStr(1).ToString
                                Else
                                    cellPhone = String.Empty

                                End If
                            End If
                        End If

                    End If
                    If arrStr.Count > 2 Then
                        If arrStr(2).Trim IsNot String.Empty Then
                            If arrStr(2).ToString.Contains("@") Then
                                email = arrStr(2).ToString
                            Else
                                If cellPhone = String.Empty Then
                                    If arrStr(2).ToString.StartsWith("+") OrElse Double.TryParse(arrStr(2).ToString, intPhone) Then
                                        cellPhone = arrStr(2).ToString
                                    Else
                                        cellPhone = ""
                                    End If
                                End If
                            End If

                        End If
                    End If

                    visitor.FullName = fullName
                    visitor.CellPhone = cellPhone
                    visitor.Email = email
                    visitor.Location = CType(cbLocation.SelectedItem, SolveZo.BusinessObjects.Location).LocationName

                    ' The date comes from the date picker and the time from the time picker. Their
                    ' long-format strings go through Helper.GetCorrectDate and GetCorrectTime, are
                    ' joined with a space, and are converted back with CType, which parses using
                    ' the current culture.
                    Dim validToDate As String = SolveZo.Common.Helper.GetCorrectDate(Me.dtpValidDate.Value.ToLongDateString.Trim)
                    Dim validToTime As String = SolveZo.Common.Helper.GetCorrectTime(Me.dtpValidTime.Value.ToLongTimeString.Trim)
                    Dim visitDate As String = SolveZo.Common.Helper.GetCorrectDate(Me.dtpVisitDate.Value.ToLongDateString.Trim)
                    Dim visitTime As String = SolveZo.Common.Helper.GetCorrectTime(Me.dtpVisitTime.Value.ToLongTimeString.Trim)

                    occasion.ValidToTime.Value = CType(validToDate & " " & validToTime, Date)
                    occasion.PrebookedTime.Value = CType(visitDate & " " & visitTime, Date)

                    ' With host messaging checked, the first line always notifies the host, and
                    ' later lines do so only when radAllSend is checked. For three lines with
                    ' rad1stSend checked, the flags are True, False, False; with radAllSend
                    ' checked, they are all True.
                    If Me.chkHostMsg.Checked AndAlso i = 0 Then
                        occasion.IsSendNotificationToHost = True
                    Else
                        If Me.chkHostMsg.Checked AndAlso radAllSend.Checked Then
                            occasion.IsSendNotificationToHost = True
                        Else
                            occasion.IsSendNotificationToHost = False
                        End If

                    End If

                    visitor.Location = CType(cbLocation.SelectedItem, SolveZo.BusinessObjects.Location).LocationName
                    occasion.Location = objLocation
                    occasion.Visitor = visitor
                    ' The check-in source is recorded as the lowercase name of the QuickAddGroup
                    ' enum member, together with the location text shown in the combo.
                    occasion.CheckInSource.Create(VisitOccasion.SourceType.QuickAddGroup.ToString.ToLower, Me.cbLocation.Text)

                    ' An access group is attached only when the panel was made visible in Load and
                    ' the user, or LoadAccessgroup, has selected an entry.
                    If pnlAccessGroupVisitor.Visible AndAlso cmbAccessGroupVisitor.SelectedIndex <> -1 Then
                        occasion.AccessGroupVisitorId = CType(cmbAccessGroupVisitor.SelectedItem, SolveZo.BusinessObjects.AccessGroupRightsList).Id
                        occasion.AccessGroupVisitorName = CType(cmbAccessGroupVisitor.SelectedItem, SolveZo.BusinessObjects.AccessGroupRightsList).Name
                    End If

                    occasionList.Add(occasion)

                Next


                ' The group-wide choices are passed to the save service as well as being set on
                ' each occasion. DialogResult becomes OK only after ExecuteService returns. Any
                ' exception is caught below, its message is shown and the dialog stays open.
                Dim csItem As New BsOccasionListSave(occasionList, True, "Group Visit", rad1stSend.Checked, chkHostMsg.Checked, chkVisitorMsg.Checked, _globalSetting.BookingIDFormat, _globalSetting.BookingIDPINFormat)
                Dim ss As New Alnovik.BusinessServices.ServiceSession
                ss.ExecuteService(csItem)
                ' The log is written only after ExecuteService returns without an exception, so a
                ' failed save leaves no log entry.
                CommandManagerBase.WriteUserLog(UserLog.UserLogActions.Prebook, occasionList)
                Me.DialogResult = DialogResult.OK
            End If

        Catch ex As Exception
            ManagerApplication.Singleton.Resources.ShowMessage(ex.Message, ManagerApplication.Singleton.Resources.Strings.SignInOnHoldUI_lnkQuickAddGroup)
        End Try

    End Sub

    ''' <summary>
    ''' Remembers the current selection, or else the application's selected location ID, then
    ''' refills the combo from AllowedLocationList and reselects the location by ID number. If no
    ''' location matches, the first one is chosen, and the final choice is written back to the
    ''' application. Any exception here is swallowed.
    ''' </summary>
    Private Sub QuickAddGroupUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim locationID As Long = 0
            If Not Me.cbLocation.SelectedItem Is Nothing Then
                locationID = CType(Me.cbLocation.SelectedItem, SolveZo.BusinessObjects.Location).ID.Number
            Else
                locationID = ManagerApplication.Singleton.SelectedLocationID
            End If

            Me.cbLocation.Items.Clear()
            For Each location As BusinessObjects.Location In ManagerApplication.Singleton.AllowedLocationList
                Me.cbLocation.Items.Add(location)
            Next
            Me.cbLocation.DisplayMember = "LocationName"

            Me.cbLocation.SelectedItem = (From l As SolveZo.BusinessObjects.Location In ManagerApplication.Singleton.AllowedLocationList _
                                            Where l.ID.Number = locationID).FirstOrDefault
            If Me.cbLocation.SelectedItem Is Nothing AndAlso Me.cbLocation.Items.Count > 0 Then
                Me.cbLocation.SelectedIndex = 0
            End If
            If Not Me.cbLocation.SelectedItem Is Nothing Then
                ManagerApplication.Singleton.SetSelecteLocationID(CType(Me.cbLocation.SelectedItem, BusinessObjects.Location).ID.Number)
            End If
            'pnlAccessGroupVisitor
            If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = BusinessObjects.PassageSystemSettings.PassageSystemModelTypes.RcoRcardM5 AndAlso ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                If ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(SolveZo.BusinessObjects.RoleCommand.UserRoleCommand.AccessGroupVisitor) Then
                    Me.pnlAccessGroupVisitor.Visible = True
                    LoadAccessgroup()
                Else
                    LoadAccessgroup()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Supplies the display text for each location item: its LocationName for Location objects, and
    ''' ToString for anything else.
    ''' </summary>
    Private Sub cbLocation_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cbLocation.Format
        Try
            If e.DesiredType Is GetType(String) Then
                If TypeOf e.ListItem Is SolveZo.BusinessObjects.Location Then
                    Dim location As SolveZo.BusinessObjects.Location = CType(e.ListItem, SolveZo.BusinessObjects.Location)
                    e.Value = location.LocationName
                Else
                    e.Value = e.ListItem.ToString
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Copies the visit date and time into the valid-until pickers, then lets ValidDateManager
    ''' adjust them according to the global settings. If the visit date is before today, assigning
    ''' it to dtpValidDate goes below that picker's MinDate and throws. The exception is swallowed,
    ''' and the valid-until pickers keep their previous values.
    ''' </summary>
    Public Sub ApplyValidDate()
        Try
            Me.dtpValidDate.Value = Me.dtpVisitDate.Value
            Me.dtpValidTime.Value = Me.dtpVisitTime.Value
            SolveZo.BusinessObjects.ValidDateManager.ApplyVaildDate(Me._globalSetting, Me.dtpValidDate, Me.dtpValidTime)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Handles both visit pickers, so a change to either the date or the time recomputes the
    ''' valid-until values.
    ''' </summary>
    Private Sub dtpVisitDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpVisitDate.ValueChanged, dtpVisitTime.ValueChanged
        Try

            If Not _init Then
                ApplyValidDate()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Clearing the box hides the host info label. The prebook button's enabled state follows the
    ''' CheckIn command, not the input.
    ''' </summary>
    Private Sub txtHostName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHostName.TextChanged
        If Me.txtHostName.Text = String.Empty Then
            Me.lblHostInfo.Visible = False
        End If
        SynchControls()
    End Sub

    Private Sub SynchControls()
        Me.btnPrebook.Enabled = ManagerApplication.Singleton.Commands.CheckIn.Enabled
    End Sub

    Private Sub txtHostName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHostName.Leave
        Me._host = Me.txtHostName.SelectedItem
        ' The info label shows only when there is text, a selected host and a non-blank FullName.
        ' When _host is Nothing, the first operand is already True, so OrElse never reads
        ' FullName.
        If Not ((Me.txtHostName.Text <> String.Empty AndAlso Not Me._host Is Nothing)) OrElse Me._host.FullName = String.Empty Then
            Me.lblHostInfo.Visible = False
        Else
            Me.lblHostInfo.Text = Me._host.InfoText
            Me.lblHostInfo.Visible = True
            Me.lblHostInfo.ForeColor = Drawing.Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' Starts a fresh background thread on every focus so the UI stays responsive. Because
    ''' IsBackground is True, a fetch still running does not keep the process alive.
    ''' </summary>
    Private Sub txtHostName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHostName.Enter
        _threadHostCacheListUpdate = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf UpdateHostCacheList))
        _threadHostCacheListUpdate.IsBackground = True
        _threadHostCacheListUpdate.Start()
    End Sub

    Private Sub txtHostName_SelectedItemChanged() Handles txtHostName.SelectedItemChanged
        Me._host = Me.txtHostName.SelectedItem
        If Me.txtHostName.Text = String.Empty OrElse Me._host Is Nothing Then
            Me.lblHostInfo.Visible = False
        Else
            Me.lblHostInfo.Text = Me._host.InfoText
            Me.lblHostInfo.Visible = True
            Me.lblHostInfo.ForeColor = Drawing.Color.Gray
        End If
    End Sub
    Private Delegate Sub UpdateHostListDelegate(ByVal dt As System.Data.DataTable)

    ''' <summary>
    ''' When called from the worker thread, it re-invokes itself on the control's UI thread through
    ''' the delegate. Invoke is synchronous, so the worker waits until the autocomplete list has
    ''' been rebuilt from the "fullname" column.
    ''' </summary>
    Private Sub UpdateHostList(ByVal dt As System.Data.DataTable)
        If Me.txtHostName.InvokeRequired Then
            Dim d As New UpdateHostListDelegate(AddressOf UpdateHostList)
            Me.txtHostName.Invoke(d, New Object() {dt})
        Else
            Me.txtHostName.InitAutoComplete(dt, "fullname", 1, Me.txtHostName.Width)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the background thread started by txtHostName_Enter. On failure, the error is only
    ''' written to the event log as Information, and the previous autocomplete data stays in place.
    ''' </summary>
    Private Sub UpdateHostCacheList()
        Try
            Dim options As New BusinessServices.IHostServices.GetListOptions
            Dim csItem As New BsHostGetAutoCompleteDataTable(options)
            csItem.Execute()
            UpdateHostList(csItem.Result)
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "SignInUI:UpdateHostCacheList" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Private Sub chkHostMsg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHostMsg.CheckedChanged
        ' The first-only and all-send options can be changed only while host messaging is checked.
        Me.pnlGroupOptions.Enabled = Me.chkHostMsg.Checked
    End Sub
    ''' <summary>
    ''' Shows the Name of each access group. For any other item, the "ListViewItem: {" prefix and
    ''' every "}" are removed from its ToString text, so "ListViewItem: {Staff}" is shown as
    ''' "Staff".
    ''' </summary>
    Private Sub cmbAccessGroupVisitor_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbAccessGroupVisitor.Format
        If e.DesiredType Is GetType(String) Then
            Dim value As String
            If TypeOf e.ListItem Is SolveZo.BusinessObjects.AccessGroupRightsList Then
                Dim itm As SolveZo.BusinessObjects.AccessGroupRightsList = TryCast(e.ListItem, SolveZo.BusinessObjects.AccessGroupRightsList)
                value = itm.Name
            Else
                value = e.ListItem.ToString()
            End If
            value = value.Replace("ListViewItem: {", "")
            value = value.Replace("}", "")
            e.Value = value
        End If
    End Sub
    ''' <summary>
    ''' Adds every configured access group to the combo, then preselects the first one whose Id
    ''' equals the configured AccessGroupOfVisitor. If none is configured or none matches,
    ''' SelectedIndex stays -1, and btnPrebook_Click attaches no group unless the user picks one.
    ''' </summary>
    Private Sub LoadAccessgroup()
        Dim rco As New SolveZo.BusinessObjects.RCOSetting
        rco = ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting
        If rco.AccessGroupRightsList IsNot Nothing Then
            For Each act As SolveZo.BusinessObjects.AccessGroupRightsList In rco.AccessGroupRightsList
                Me.cmbAccessGroupVisitor.Items.Add(act)
            Next
            For Each act As SolveZo.BusinessObjects.AccessGroupRightsList In rco.AccessGroupRightsList
                If ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor IsNot Nothing AndAlso act.Id = ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Id Then
                    Me.cmbAccessGroupVisitor.SelectedItem = act
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
