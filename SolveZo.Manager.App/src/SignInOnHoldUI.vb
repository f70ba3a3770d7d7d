' Signs a visitor in as an on-hold prebooking rather than an immediate check-in. It reuses the
' SignInUI base form, then marks each request as on-hold and attaches the chosen visit date and
' time and the visitor snapshot. On load it lays out and formats the visit pickers, hides the
' badge and print controls, and shows links and panels by user permission. The _init flag keeps
' picker change events from calling ApplyValidDate until Load has finished. After each sign-in,
' DoAfterExcute clears the form, keeping host and company when multi-login is checked.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices

Public Class SignInOnHoldUI

    Inherits SignInUI

    ''' <summary>
    ''' Shared provider typed to this page class, for code that obtains the page through
    ''' GenericPageProvider.
    ''' </summary>
    Public Shared ConcreteProvider As New GenericPageProvider(Of SignInOnHoldUI)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Identifies this page to the base form as the Prebook kind of sign-in page.
    ''' </summary>
    Protected Overrides Function PageType() As SignInUI.PageTypes
        Return PageTypes.Prebook
    End Function

    Public Overrides Sub LocalizeHeader()
        Dim s = ManagerApplication.Singleton
        ' With more than one allowed location, the header becomes the on-hold header text, the
        ' location-extend text and the selected location's name, joined by single spaces;
        ' otherwise it is the header text alone.
        If s.AllowedLocationList.Count > 1 Then
            Dim menulocation = s.GetLocations()
            Dim CurrentOpenLocation = s.AllowedLocationList.Where(Function(l) l.ID.Number = s.SelectedLocationID).FirstOrDefault().LocationName
            hdrTop.InfoHeaderText = s.Resources.Strings.SignInOnHoldUI_hdrTopInfoHeaderText + " " + s.Resources.Strings.SignInUI_locationExtendText + " " + CurrentOpenLocation


        Else
            hdrTop.InfoHeaderText = s.Resources.Strings.SignInOnHoldUI_hdrTopInfoHeaderText
        End If
        ' The host filter is reloaded every time the header is localized.
        GetHostFilterScopeWise()
    End Sub

    Private Sub GetHostFilterScopeWise()

        ' Asks the service for the location scope of the selected user and location, run through a
        ' new ServiceSession.
        Dim _bs As New BsUserLocationScopeGetHostFilterList(ManagerApplication.Singleton.SelectedUser, ManagerApplication.Singleton.SelectedLocationID)
        Dim s As New ServiceSession()
        s.ExecuteDataContextService(_bs)
        Dim locationList = New AllowedLocationList
        locationList = _bs.Result

        ' A Nothing or empty result leaves the host name box's filter conditions unchanged.
        If locationList IsNot Nothing AndAlso locationList.Count > 0 Then
            Dim filterList As New List(Of FilterCondition)
            filterList.Clear()
            ' Filter conditions from every returned location are merged into one list; a location
            ' with no list adds nothing.
            For Each location As Location In locationList
                If location.HostFilterList IsNot Nothing Then
                    filterList.AddRange(location.HostFilterList)
                End If
            Next
            ' Both branches pass the merged list, so an empty list is passed to the host name box
            ' as well.
            If filterList IsNot Nothing AndAlso filterList.Count > 0 Then
                txtHostName.AddLocationHostFilterConditionList(filterList)
            Else
                txtHostName.AddLocationHostFilterConditionList(filterList)
            End If

        End If
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        MyBase.LocalizePage(strings)

        Dim s As ManagerStringTable = strings
        ' Only with zero allowed locations is the header set here; in every other case
        ' LocalizeHeader sets it.
        If ManagerApplication.Singleton.AllowedLocationList.Count < 1 Then
            hdrTop.InfoHeaderText = s.SignInOnHoldUI_hdrTopInfoHeaderText
        End If
        hdrTop.InfoText = s.SignInOnHoldUI_hdrTopInfoText
        btnSignIn.Text = s.SignInOnHoldUI_btnSignIn
        lblCamInfo.Text = s.SignInOnHoldUI_lblCamInfo
        lblVisitDate.Text = s.SignInUI_lblVisitDate
        lnkImportVisitor.Text = s.SignInOnHoldUI_lnkImportVisitor
        lnkQuickAddGroup.Text = s.SignInOnHoldUI_lnkQuickAddGroup
        Me.chkMultiLogin.Text = s.SignInOnHoldUI_chkMultiLogin

        s = Nothing

        ' After the text is set, the sign-in button moves up 75 pixels, multi-login lines up with
        ' the visit-date label, and the two links are placed in a row to the right of the visitor
        ' info panel.
        btnSignIn.Top = btnSignIn.Top - 75
        chkMultiLogin.Top = lblVisitDate.Top
        lnkImportVisitor.Left = pnlVisitorInfo.Right + 5
        lnkQuickAddGroup.Left = lnkImportVisitor.Right + 10
    End Sub

    Public Overrides Sub PopulateRequest(ByVal request As BsApplicationCheckin.CheckinRequest)
        MyBase.PopulateRequest(request)

        request.IsOnHoldRequest = True

        ' Only the time of day of dtpNewTime is passed, so the date part of that picker has no
        ' effect on the prebooked time.
        Dim newDateTime As Date = ValidDateManager.ConcatDateTime(dpVisitDate.Value, dtpNewTime.Value.TimeOfDay())

        request.PrebookedTime.Value = newDateTime

        ' Takes the snapshot from the picture box; it is Nothing when no image was captured.
        request.ImageSnapshot = imgBoxVisitor.Image
    End Sub

    Protected Overrides Sub DoAfterExcute()
        txtVisitorName.Text = String.Empty
        txtVisitorIDNumber.Text = String.Empty
        txtEmail.Text = String.Empty
        txtTelephone.Text = String.Empty
        cmbDepartment.Text = String.Empty
        cmbLocation.Text = String.Empty
        txtCellphone.Text = String.Empty
        txtDescription.Text = String.Empty
        txtCitizenship.Text = String.Empty
        txtCarRegistraionNo.Text = String.Empty
        imgBoxVisitor.Image = Nothing
        imgBoxVisitor.Refresh()
        ' With multi-login checked, host, company and the hide-visitor setting carry over to the
        ' next visitor, and IsMultiple is set; the UDF fields are cleared only when multi-login is
        ' unchecked.
        If chkMultiLogin.Checked = False Then
            txtHostName.Text = String.Empty
            txtVisitorCompany.Text = String.Empty
            chkHideVisitor.Checked = False
        Else
            IsMultiple = True
        End If

        ClearTextUDF(Not Me.chkMultiLogin.Checked)

        ' Remembered options are saved once per change, then the flag is reset.
        If Me._isPrintoutOptionChanged Then
            Me.SaveRemberLastOptions()
            _isPrintoutOptionChanged = False
        End If

        txtVisitorName.Focus()
    End Sub

    Protected Overrides Sub SaveRemberLastOptions()

        Dim localSettings = ManagerApplication.Singleton.LocalSettings
        ' Persists the application's local settings through the save service.
        Dim s = New BsLocalSettingsSave(localSettings)
        s.Execute()


    End Sub

    Private Sub SignInOnHoldUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load changes picker values, so _init stays True until the end and ApplyValidDate is
        ' called once explicitly below.
        _init = True
        hdrTop.InfoImage = My.Resources.w8_prebook_sml
        hdrTop.InfoImageBackColor = Color.FromArgb(249, 204, 17)
        ' The valid-time panel shows only when manual logout is forced and the user is a super
        ' user or has the PrebookVisitValidTo command.
        pnlValidtime.Visible = ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut AndAlso _
            (ManagerApplication.Singleton.SelectedUser.IsSuperUser OrElse _
            ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisitValidTo))

        ' The label takes the panel's old position, the two pickers sit side by side under it, and
        ' the panel then moves below the pickers.
        lblVisitDate.Top = pnlValidtime.Top + 7
        lblVisitDate.Left = pnlValidtime.Left + 2

        dpVisitDate.Top = lblVisitDate.Top + lblVisitDate.Height - 1
        dtpNewTime.Top = lblVisitDate.Top + lblVisitDate.Height - 1

        dpVisitDate.Left = lblVisitDate.Left + 3
        dtpNewTime.Left = dpVisitDate.Left + dpVisitDate.Width + 7

        pnlValidtime.Top = dpVisitDate.Bottom + 8


        dpVisitDate.Format = DateTimePickerFormat.Custom
        dpVisitDate.CustomFormat = "yyyy-MM-dd"

        dtpNewTime.Format = DateTimePickerFormat.Custom
        dtpNewTime.CustomFormat = "HH:mm"

        ' Both pickers move one hour ahead; for example, a date picker value at 23:30 rolls over
        ' to 00:30 on the next day.
        dpVisitDate.Value = dpVisitDate.Value.AddHours(1)
        dtpNewTime.Value = dtpNewTime.Value.AddHours(1)

        chkPrinterSetting.Visible = False
        pnlPrintSetting.Visible = False

        cmbBadge.Visible = False
        lblBadge.Visible = False


        ApplyValidDate()

        ' Quick add group needs super user, or both PrebookVisit and QuickAddGroup; import needs
        ' super user or PrebookVisit alone.
        lnkQuickAddGroup.Visible = ManagerApplication.Singleton.SelectedUser.IsSuperUser _
            OrElse (ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit) _
                    AndAlso ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.QuickAddGroup))
        lnkImportVisitor.Visible = ManagerApplication.Singleton.SelectedUser.IsSuperUser _
            OrElse ManagerApplication.Singleton.AllowedUserCommandList.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit)
        _init = False
    End Sub

    Public Overrides Sub ApplyValidDate()
        Try
            ' The visit date and time are copied into the valid-date pickers before
            ' ValidDateManager adjusts them from the global settings; any exception is caught and
            ' discarded.
            dtpValidDate.Value = dpVisitDate.Value
            dtpValidTime.Value = dtpNewTime.Value
            ValidDateManager.ApplyVaildDate(ManagerApplication.Singleton.GlobalSettings, dtpValidDate, dtpValidTime)
        Catch ex As Exception
            Dim s As String = ""
        End Try
    End Sub

    Protected Overrides Sub ApplyRemeberLastOption()
        Dim s = ManagerApplication.Singleton
        ' The contact-info checkbox and panel follow the remembered option; once the page is
        ' initialized, a change flags the options to be saved in DoAfterExcute.
        chkContactInfo.Checked = s.LocalSettings.RemeberLastOptions.PrebookUseContactInfo
        pnlVisitorInfo.Visible = s.LocalSettings.RemeberLastOptions.PrebookUseContactInfo
        s = Nothing
        If _initialized Then
            _isPrintoutOptionChanged = True
        End If
    End Sub

    Protected Overrides Sub UpdateRemberContaktInfo()
        ' Stores the checkbox state first so ApplyRemeberLastOption reads the new value.
        ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.PrebookUseContactInfo = chkContactInfo.Checked
        ApplyRemeberLastOption()
    End Sub

    Private Sub lnkImportVisitor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkImportVisitor.LinkClicked
        ManagerApplication.Singleton.Commands.ViewImportPrebookedList.Execute(Me)
    End Sub

    Private Sub lnkQuickAddGroup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQuickAddGroup.LinkClicked
        Dim ui As QuickAddGroupUI
        ' Shown modally, so Dispose runs only after the dialog closes.
        ui = New QuickAddGroupUI(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings)
        ui.ShowDialog()
        ui.Dispose()
    End Sub

    Private Sub chkMultiLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiLogin.CheckedChanged
        ' Unchecking clears IsMultiple; checking does not set it, since DoAfterExcute sets it
        ' after a sign-in.
        If IsMultiple AndAlso chkMultiLogin.Checked = False Then
            IsMultiple = False
        End If
    End Sub

    ''' <summary>
    ''' Starts True so picker change events raised before Load completes are ignored.
    ''' </summary>
    Private _init As Boolean = True


    ''' <summary>
    ''' One handler serves both pickers, so a change to either the date or the time reapplies the
    ''' valid date.
    ''' </summary>
    Private Sub dpVisitDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dpVisitDate.ValueChanged, dtpNewTime.ValueChanged
        If _init Then Return
        ApplyValidDate()
    End Sub

#Region "UDF"

    ''' <summary>
    ''' Maps index 0 to 5 onto UDF controls A to F; any other index returns Nothing, which callers
    ''' must check.
    ''' </summary>
    Private Function GetUserFieldControl(ByVal index As Integer) As UserDefinedFieldControl
        Select Case index
            Case 0
                Return udfValueA
            Case 1
                Return udfValueB
            Case 2
                Return udfValueC
            Case 3
                Return udfValueD
            Case 4
                Return udfValueE
            Case 5
                Return udfValueF
            Case Else
                Return Nothing
        End Select
    End Function


#End Region

End Class
