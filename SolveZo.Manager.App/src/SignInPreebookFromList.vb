' Signs in or prebooks every visitor selected in a list view passed in from outside, as a modal
' dialog. ShowMe stores the list view, the badge-print flag and the prebook flag before showing
' the form, because the Load handler reads all three to set up the pickers, panels, user-defined
' field slots, badge combo and default badge. On OK, ValidateMe checks the valid-to time. TryApply
' then obtains a card for each selected visitor from the configured passage system, and after that
' builds and executes one check-in request per visitor, printing badges and running the host mail
' and SMS commands. In prebook mode, choices in list-type user-defined fields can change the
' selected badge through SetLastUDFBadgePrint and SetDefaultBadge.
Imports SolveZo.Common
Imports System
Imports System.Collections.Generic
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports SolveZo.ChatSMS

Public Class SignInPreebookFromList
    Implements Alnovik.ApplicationFramework.ILocalizable

    ''' <summary>
    ''' True while Load is setting picker values, so the visit date and time ValueChanged handler
    ''' does not call ApplyValidDate until Load has finished. Load clears it on its last steps.
    ''' </summary>
    Private _init As Boolean = True
    ''' <summary>
    ''' The list view whose SelectedItems are read both in Load and in TryApply. Each item is cast
    ''' to VisitorListUI.VisitorListViewItem. ShowMe must set it before the form loads.
    ''' </summary>
    Private _objVisitorList As ListView = Nothing
    ''' <summary>
    ''' Set by ShowMe. It controls whether the print and remember check boxes are shown, and whether
    ''' PrintBadge runs after each check-in.
    ''' </summary>
    Private _isPrintBadge As Boolean = False
    ''' <summary>
    ''' Chooses prebook over direct sign-in. It shows the visit date panel, marks requests as on
    ''' hold with a prebooked time, and picks the header text and picture box. It also turns on
    ''' badge choice from list fields and skips the remembered badge in SetDefaultBadge.
    ''' </summary>
    Private _isPreebook As Boolean = False
    ''' <summary>
    ''' Set by SetLastUDFBadgePrint when the named list box holds a chosen value that carries a
    ''' badge id. udfValue_SelectedIndexChanged reads it to decide whether to try the next earlier
    ''' list box.
    ''' </summary>
    Private LastListBoxBool As Boolean = False
    ''' <summary>
    ''' The names of up to the three most recently placed L1/L2/L3 controls, in slot order, shifted
    ''' like a short queue in InitUserDefinedFields. For example, if L2 lands in slot A and L1 in
    ''' slot C, LastListBox ends as udfValueC, MiddelListBox as udfValueA, and FirstListBox stays
    ''' empty.
    ''' </summary>
    Private LastListBox As String = String.Empty
    Private MiddelListBox As String = String.Empty
    Private FirstListBox As String = String.Empty

    Private _commands As SolveZo.Common.CommandManagerBase
    ''' <summary>
    ''' Marked by ApplyRemeberLastOption once the form is initialized. OK_Button_Click saves the
    ''' local settings only when it is set, then resets it.
    ''' </summary>
    Friend _isPrintoutOptionChanged As Boolean = False
    ''' <summary>
    ''' Stays False for the whole of Load, so the ApplyRemeberLastOption call made during Load does
    ''' not count as a user change of the print options.
    ''' </summary>
    Friend _initialized As Boolean = False
    ''' <summary>
    ''' Replaced in LoadBadges by the do-not-print badge, which is always the first combo item.
    ''' SetDefaultBadge compares its ID with the remembered badge id.
    ''' </summary>
    Private _doNotPrintBadge As New Badge()
    ''' <summary>
    ''' The visitor screen settings of the selected location, looked up for each visitor in
    ''' TryApply. ApplyParkingInfromation reads them, so they must be assigned before that call.
    ''' </summary>
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
    ''' <summary>
    ''' TryApply overwrites this with the location's parking HTTP settings before each
    ''' ApplyParkingInfromation call. ParkingRespond below holds the last parking reply and is
    ''' recreated on every call.
    ''' </summary>
    Private ParkingSystemHttpSetting As New ParkingSystemHttpSetting
    Private ParkingRespond As New ParkingSystemHttpSetting.ParkingApiRespond
    Sub New()

        ' Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' ShowDialog raises Load and blocks until the form closes, so the three values must be stored
    ''' before that call.
    ''' </summary>
    Public Sub ShowMe(ByVal PassedobjVisitorList As ListView, ByVal PassedIsPrintBadge As Boolean, ByVal PassedIsPreebook As Boolean)
        _objVisitorList = PassedobjVisitorList
        _isPrintBadge = PassedIsPrintBadge
        _isPreebook = PassedIsPreebook
        Me.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reads the label texts from the application's resource strings. The header text depends on
    ''' _isPreebook, so this can only run after ShowMe; Load calls it once the lists are filled.
    ''' </summary>
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            lblVisitorCompany.Text = .SignInUI_lblVisitorCompany
            lblVisitorHost.Text = .SignInUI_lblVisitorHost
            lblVisitDate.Text = .SignInUI_lblVisitDate
            chkMaxEndDate.Text = .SignInUI_chkMaxEndDate
            lblValidity.Text = .SignInUI_lblValidity
            chkMultiLogin.Text = .SignInUI_chkMultiLogin
            chkDonotSendNotification.Text = .SignInUI_chkDonotSendNotification
            Me.Text = .VisitorListUI_hdrTopInfoText_SignIn_Prebook
            If _isPreebook = True Then
                lblInfoTextHeader.Text = .SignInOnHoldUI_hdrTopInfoHeaderText
            Else
                lblInfoTextHeader.Text = .MainUI_lnkSignIn
            End If
        End With
    End Sub

    ''' <summary>
    ''' The order of steps matters here. Badges are loaded before SetDefaultBadge selects one,
    ''' user-defined fields are placed before their list-box names are needed, and the flags are set
    ''' only at the end so the handlers fired during setup stay quiet.
    ''' </summary>
    Private Sub SignInPreebookFromList_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        _init = True
        _initialized = False
        ' Visit date and valid date pickers show dates only, and the two time pickers show hours
        ' and minutes only. Each pair is joined again by GetPrebookDateTime and GetValidDateTime.
        dpVisitDate.Format = DateTimePickerFormat.Custom
        dpVisitDate.CustomFormat = "yyyy-MM-dd"

        dtpNewTime.Format = DateTimePickerFormat.Custom
        dtpNewTime.CustomFormat = "HH:mm"

        dtpValidDate.Format = DateTimePickerFormat.Custom
        dtpValidDate.CustomFormat = "yyyy-MM-dd"

        dtpValidTime.Format = DateTimePickerFormat.Custom
        dtpValidTime.CustomFormat = "HH:mm"


        ' The visit date panel applies only to prebooking. Hiding it here also drives the layout
        ' shift further down.
        pnlVisitDate.Visible = _isPreebook
        ' Both visit pickers are moved one hour ahead of their initial value. If the pickers start
        ' at 23:30, the date rolls to the next day and the time shows 00:30. _init is still True,
        ' so ApplyValidDate runs once explicitly below instead of from the ValueChanged handler.
        dpVisitDate.Value = dpVisitDate.Value.AddHours(1)
        dtpNewTime.Value = dtpNewTime.Value.AddHours(1)

        ApplyValidDate()


        ' Each option is shown only when its global or local setting calls for it. The valid-to
        ' panel, for instance, exists only when ForceManualLogOut is on.
        pnlValidtime.Visible = ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut
        chkMaxEndDate.Visible = ManagerApplication.Singleton.GlobalSettings.IsDefaultMaxEndDate
        chkDonotSendNotification.Visible = Not ManagerApplication.Singleton.LocalSettings.HideSendNotification
        chkMultiLogin.Visible = Not ManagerApplication.Singleton.LocalSettings.HideMultiLoginAtManager

        ' The print panel follows the print check box here, but ApplyRemeberLastOption later sets
        ' both from the remembered settings.
        chkPrinterSetting.Visible = _isPrintBadge
        pnlPrintSetting.Visible = chkPrinterSetting.Checked
        chkRememberSetting.Visible = _isPrintBadge

        ' LoadBadges must fill cmbBadge before SetDefaultBadge runs at the end of Load.
        ' InitUserDefinedFields fills the list-box name queue used by prebook badge selection.
        LoadBadges()
        InitUserDefinedFields()

        ' When the visit date panel is hidden, the validity and user-defined field panels move up
        ' by its height to close the gap. For example, with a 40-pixel visit panel, a validity
        ' panel at top 120 moves to 80.
        If Not pnlVisitDate.Visible Then
            Me.pnlValidtime.Location = New System.Drawing.Point(pnlVisitDate.Left, pnlValidtime.Top - pnlVisitDate.Height)
            Me.pnlUDF.Location = New System.Drawing.Point(pnlVisitDate.Left, pnlUDF.Top - pnlVisitDate.Height)
        End If


        ' This shift adds to the one above, so with both panels hidden pnlUDF rises by the sum of
        ' both heights. The x position is taken from pnlVisitDate in both cases.
        If Not pnlValidtime.Visible Then
            Me.pnlUDF.Location = New System.Drawing.Point(pnlVisitDate.Left, pnlUDF.Top - pnlValidtime.Height)
        End If

        ' The shared lists are refreshed before the company and host suggestions are copied into
        ' the two combos.
        With ManagerApplication.Singleton
            .Lists.RefreshLists()
            txtVisitorCompany.Items.AddRange(.Lists.GetVisitorCompanyList(True))
            txtHostName.Items.AddRange(.Lists.GetHostList(True, Nothing))
        End With

        ' Leaves the company of the last selected visitor in the field.
        For Each objVisitorList As VisitorListUI.VisitorListViewItem In _objVisitorList.SelectedItems
            txtVisitorCompany.Text = objVisitorList.Visitor.Company
        Next
        ' The initial widths are recorded after the suggestion items have been added.
        txtVisitorCompany.InitWidth = txtVisitorCompany.Width
        txtHostName.InitWidth = txtHostName.Width
        ' Exactly one of the two pictures is visible, chosen by the prebook flag.
        picboxSignIn.Visible = If(_isPreebook = True, False, True)
        picboxPreebook.Visible = If(_isPreebook = True, True, False)
        Localize()
        ' This runs while _initialized is still False, so loading the remembered options does not
        ' mark them as changed.
        ApplyRemeberLastOption()
        ' Called without a badge id, so it falls through to the remembered, local default or
        ' globally default badge.
        SetDefaultBadge()
        txtVisitorCompany.Focus()
        _init = False
        _initialized = True
    End Sub

    ''' <summary>
    ''' In prebook mode, the validity pickers first take the booked visit date and time, so validity
    ''' is measured from the visit and not from now. ValidDateManager.ApplyVaildDate then adjusts
    ''' the validity pickers from the global settings. It runs from Load and whenever the visit date
    ''' or time changes after Load.
    ''' </summary>
    Public Overridable Sub ApplyValidDate()

        Try

            If _isPreebook = True Then
                dtpValidDate.Value = dpVisitDate.Value
                dtpValidTime.Value = dtpNewTime.Value
            End If

            ValidDateManager.ApplyVaildDate(ManagerApplication.Singleton.GlobalSettings, dtpValidDate, dtpValidTime)

        Catch ex As Exception
            Dim message As String = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Slots are filled in the order given by FieldOrderIDList, not in the order of GetAllFields.
    ''' An ID that matches no active field takes no slot, so placed fields are always contiguous
    ''' from slot A. For example, the order T1, X9, L1 with T1 and L1 active puts T1 in A and L1 in
    ''' B.
    ''' </summary>
    Private Sub InitUserDefinedFields()
        Dim udfSettings As UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields
        Dim allFields As List(Of UserDefinedField) = udfSettings.GetAllFields(False)
        ' Every slot that could be used is hidden first, so slots left unmatched below stay
        ' invisible.
        For i As Integer = 0 To allFields.Count - 1
            GetUserFieldControl(i).Visible = False
            GetUserFieldLabel(i).Visible = False
        Next

        Dim index As Integer = 0
        For Each id As String In udfSettings.FieldOrderIDList
            For Each field As UserDefinedField In allFields
                ' IDs are compared case-insensitively. Exit For below stops at the first matching
                ' field for each ordered ID.
                If field.Active = True AndAlso field.ID.ToLower = id.ToLower Then
                    Dim control As UserDefinedFieldControl = GetUserFieldControl(index)
                    ' Kiosk mode binds the field to the local settings' location; otherwise it
                    ' uses the location selected in the manager.
                    If VisualButton.isKiosk Then
                        control.Init(field, ManagerApplication.Singleton.LocalSettings.LocationId)
                    Else
                        control.Init(field, ManagerApplication.Singleton.SelectedLocationID)
                    End If
                    control.Visible = True
                    Dim label As Label = GetUserFieldLabel(index)
                    label.Text = field.Name
                    label.Visible = True
                    index += 1

                    ' Only list-type fields take part in prebook badge choice. Each one pushes the
                    ' previous names down the three-place queue, so with four list fields only the
                    ' last three are remembered.
                    Select Case control.Field.ID
                        Case "L1"
                            FirstListBox = MiddelListBox
                            MiddelListBox = LastListBox
                            LastListBox = control.Name
                        Case "L2"
                            FirstListBox = MiddelListBox
                            MiddelListBox = LastListBox
                            LastListBox = control.Name
                        Case "L3"
                            FirstListBox = MiddelListBox
                            MiddelListBox = LastListBox
                            LastListBox = control.Name
                    End Select
                    Exit For
                End If
            Next
        Next
        ' The second column appears only when at least three fields were placed. Placing A, B and
        ' C leaves index at 3.
        pnlUDFColumn2.Visible = (index > 2)
    End Sub

    ''' <summary>
    ''' Maps slot numbers 0 to 5 to controls A to F and returns Nothing beyond that. The Enter-key
    ''' chain between the fields follows the same A to F order.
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

    ''' <summary>
    ''' The label for each slot uses the same 0 to 5 numbering as GetUserFieldControl, so a field
    ''' and its caption always share an index.
    ''' </summary>
    Private Function GetUserFieldLabel(ByVal index As Integer) As Label
        Select Case index
            Case 0
                Return lblUdfA
            Case 1
                Return lblUdfB
            Case 2
                Return lblUdfC
            Case 3
                Return lblUdfD
            Case 4
                Return lblUdfE
            Case 5
                Return lblUdfF
            Case Else
                Return Nothing
        End Select
    End Function
    Private Sub SignInPreebookFromList_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' OK is enabled only when the host name holds non-blank text. A change in the company field
    ''' re-checks the host text, because the company is not required. A host made of spaces only,
    ''' such as "  ", leaves OK disabled.
    ''' </summary>
    Private Sub txtVisitorCompany_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVisitorCompany.TextChanged
        btnOk.Enabled = (txtHostName.Text.Trim.Length > 0)
    End Sub

    Private Sub txtHostName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHostName.TextChanged
        btnOk.Enabled = (txtHostName.Text.Trim.Length > 0)
    End Sub

    ''' <summary>
    ''' One handler serves both the visit date and the visit time picker. It ignores the changes
    ''' Load makes while _init is set.
    ''' </summary>
    Private Sub dpVisitDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dpVisitDate.ValueChanged, dtpNewTime.ValueChanged
        If _init Then Exit Sub
        ApplyValidDate()
    End Sub

    ''' <summary>
    ''' Validity dates from tomorrow on let the time picker go back to 1753-01-01, the
    ''' DateTimePicker minimum. Otherwise its minimum becomes the current moment. Because validDate
    ''' is the date at midnight, a date of today is never greater than Now.
    ''' </summary>
    Private Sub dtpValidDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpValidDate.ValueChanged
        Try
            Dim validDate As Date = dtpValidDate.Value.Date
            If validDate > DateTime.Now Then
                dtpValidTime.MinDate = New DateTime(1753, 1, 1)
            Else
                dtpValidTime.MinDate = DateTime.Now
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Re-checks the same rule when the time changes. If the valid date is today, no time earlier
    ''' than now can be picked; any other date lifts the limit.
    ''' </summary>
    Private Sub dtpValidTime_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpValidTime.ValueChanged
        Try
            Dim validDate As Date = dtpValidDate.Value.Date
            If validDate = DateTime.Today.Date Then
                dtpValidTime.MinDate = DateTime.Now
            Else
                dtpValidTime.MinDate = New DateTime(1753, 1, 1)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtVisitorCompany_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVisitorCompany.KeyPress
        Helper.FirstChartToTitelCase(e, txtVisitorCompany)
    End Sub
    Private Sub txtHostName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHostName.KeyPress
        Helper.FirstChartToTitelCase(e, txtHostName)
    End Sub
    ''' <summary>
    ''' Enter moves focus forward. It goes to the host field while that is empty, otherwise to slot
    ''' A, which is visible whenever any user-defined field was placed, otherwise to OK.
    ''' </summary>
    Private Sub txtVisitorCompany_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVisitorCompany.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim index As Integer = 0
            Dim control As UserDefinedFieldControl = GetUserFieldControl(index)
            If txtHostName.Text = String.Empty Then
                txtHostName.Focus()
            Else
                If control.Visible = True Then
                    control.Focus()
                Else
                    btnOk.Focus()
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Enter from the host goes to the first visible step: visit date (prebook only), then valid
    ''' date (ForceManualLogOut only), then slot A, then OK. A picker inside a hidden panel reports
    ''' Visible as False.
    ''' </summary>
    Private Sub txtHostName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHostName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim index As Integer = 0
            Dim control As UserDefinedFieldControl = GetUserFieldControl(index)
            If dpVisitDate.Visible = True Then
                dpVisitDate.Focus()
            ElseIf dtpValidDate.Visible = True Then
                dtpValidDate.Focus()
            ElseIf control.Visible = True Then
                control.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the visit date always goes on to the visit time picker in the same panel.
    ''' </summary>
    Private Sub dpVisitDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dpVisitDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            dtpNewTime.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter on the visit time goes on to the validity date when it is shown, else to slot A if a
    ''' field was placed, else to OK.
    ''' </summary>
    Private Sub dtpNewTime_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpNewTime.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim index As Integer = 0
            Dim control As UserDefinedFieldControl = GetUserFieldControl(index)
            If dtpValidDate.Visible = True Then
                dtpValidDate.Focus()
            ElseIf dtpValidDate.Visible = True Then
                dtpValidDate.Focus()
            ElseIf control.Visible = True Then
                control.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter on the valid date goes to the valid time, which shares its panel, then to slot A or
    ''' OK.
    ''' </summary>
    Private Sub dtpValidDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpValidDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim index As Integer = 0
            Dim control As UserDefinedFieldControl = GetUserFieldControl(index)
            If dtpValidTime.Visible = True Then
                dtpValidTime.Focus()
            ElseIf control.Visible = True Then
                control.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the valid time ends the date steps and goes to slot A if one was placed, else to
    ''' OK.
    ''' </summary>
    Private Sub dtpValidTime_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpValidTime.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim index As Integer = 0
            Dim control As UserDefinedFieldControl = GetUserFieldControl(index)
            If control.Visible = True Then
                control.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each field's Enter handler jumps to the next visible later slot, or to OK when there is
    ''' none. Because slots are filled contiguously from A, the next visible slot is always the next
    ''' one placed.
    ''' </summary>
    Private Sub udfValueA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udfValueA.KeyDown
        If e.KeyCode = Keys.Enter Then
            If udfValueB.Visible = True Then
                udfValueB.Focus()
            ElseIf udfValueC.Visible = True Then
                udfValueC.Focus()
            ElseIf udfValueD.Visible = True Then
                udfValueD.Focus()
            ElseIf udfValueE.Visible = True Then
                udfValueE.Focus()
            ElseIf udfValueF.Visible = True Then
                udfValueF.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub
    Private Sub udfValueB_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udfValueB.KeyDown
        If e.KeyCode = Keys.Enter Then
            If udfValueC.Visible = True Then
                udfValueC.Focus()
            ElseIf udfValueD.Visible = True Then
                udfValueD.Focus()
            ElseIf udfValueE.Visible = True Then
                udfValueE.Focus()
            ElseIf udfValueF.Visible = True Then
                udfValueF.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub
    Private Sub udfValueC_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udfValueC.KeyDown
        If e.KeyCode = Keys.Enter Then
            If udfValueD.Visible = True Then
                udfValueD.Focus()
            ElseIf udfValueE.Visible = True Then
                udfValueE.Focus()
            ElseIf udfValueF.Visible = True Then
                udfValueF.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub
    Private Sub udfValueD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udfValueD.KeyDown
        If e.KeyCode = Keys.Enter Then
            If udfValueE.Visible = True Then
                udfValueE.Focus()
            ElseIf udfValueF.Visible = True Then
                udfValueF.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub
    Private Sub udfValueE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udfValueE.KeyDown
        If e.KeyCode = Keys.Enter Then
            If udfValueF.Visible = True Then
                udfValueF.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub
    Private Sub udfValueF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udfValueF.KeyDown
        If e.KeyCode = Keys.Enter Then btnOk.Focus()
    End Sub
    ''' <summary>
    ''' Only when the valid time is shown is the joined valid date and time checked against the
    ''' clock. For example, at 14:05 a validity of today 14:00 is rejected: a message appears, focus
    ''' returns to the valid time, and False keeps the dialog open.
    ''' </summary>
    Private Function ValidateMe() As Boolean
        Dim _currentDateTime As DateTime = DateTime.Now
        Dim _validDateTime As DateTime = GetValidDateTime()
        If dtpValidTime.Visible AndAlso _currentDateTime > _validDateTime Then
            Dim _headerText As String = ManagerApplication.Singleton.Resources.Strings.SignInUI_msgHeaderValidToTime
            Dim _msgText As String = ManagerApplication.Singleton.Resources.Strings.SignInUI_msgTextValidToTime
            _msgText = ManagerApplication.Singleton.Resources.Strings.ApplyMacros(_msgText, "")
            ManagerApplication.Singleton.Resources.ShowMessage(_msgText, _headerText)
            dtpValidTime.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Card creation and scanning run for each selected visitor in turn before the loop, so every
    ''' selected visitor gets its own PIN and card number. A check-in request is then built and
    ''' executed separately for each selected visitor.
    ''' </summary>
    Private Sub TryApply()
        ' The typed company and host are read once and used for every selected visitor.
        ' _rcoPinNumber "0" and identity 0 are the values sent when no card is made.
        Dim _visitorCompany As String = txtVisitorCompany.Text
        Dim _hostName As String = txtHostName.Text
        Dim _rcoPinNumber As String = "0"
        Dim _rcoCardIdentitynumber As Int64 = 0
        Dim _rcoWebApiResponse As WebServiceApiResponse
        Dim _listID As Integer = 0
        Dim _listIDtitle As String = ""
        Dim _isVirtualRcoCard As Boolean = True
        Dim _Language As VisitorLanguage
        Dim _visitorName As String = String.Empty
        ' The card of each selected visitor, in the order of the selection.
        Dim _rcoPinNumbers As New List(Of String)
        Dim _rcoCardIdentitynumbers As New List(Of Int64)
        Dim _isVirtualRcoCards As New List(Of Boolean)

        ' The language goes to the card scan dialog. It comes either from the thread culture's
        ' three-letter ISO name in lower case, such as "eng", or from the configured short name.
        If ManagerApplication.Singleton.LocalSettings.LanguageUseWindows Then
            _Language = ManagerApplication.Singleton.GlobalSettings.GetLanguageByLanguageCode(System.Threading.Thread.CurrentThread.CurrentCulture.ThreeLetterISOLanguageName.ToLower)
        Else
            _Language = ManagerApplication.Singleton.GlobalSettings.GetLanguageByLanguageCode(ManagerApplication.Singleton.LocalSettings.LanguageSpecificShortName)
        End If
        ' The RCO card steps below make and scan each visitor's card in the visitor access group.
        If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.RCOSetting AndAlso ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
            ' Finds, once for all visitors, the access group whose Id equals the configured
            ' visitor group and keeps its Id and name. If none matches, _listID stays 0 and every
            ' RCO card step below is skipped.
            For Each RcoAccesGroupRigths As AccessGroupRightsList In ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupRightsList
                If Not ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor Is Nothing AndAlso RcoAccesGroupRigths.Id = ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Id Then
                    _listID = RcoAccesGroupRigths.Id
                    _listIDtitle = RcoAccesGroupRigths.Name
                    Exit For
                End If
            Next
        End If
        ' Each card is made for one selected visitor and named after that visitor.
        For Each objVisitorList As VisitorListUI.VisitorListViewItem In _objVisitorList.SelectedItems
            ' The card values are reset for each visitor, so a skipped step never passes the
            ' previous visitor's card to the next one.
            _visitorName = objVisitorList.Visitor.FullName
            _rcoPinNumber = "0"
            _rcoCardIdentitynumber = 0
            _isVirtualRcoCard = True

            If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn Then
                If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.RCOSetting Then
                    If ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                        If ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.CreateVirtualCard Then
                            If _listID <> 0 Then

                                Dim rcoTimeBooking As String
                                ' The booking text is built from the validity date and the
                                ' validity time of day. The whole selection uses the same
                                ' validity.
                                rcoTimeBooking = ValidDateManager.GetRCOtimeBooking(dtpValidDate.Value.Date, dtpValidDate.Value.TimeOfDay, dtpValidTime.Value.TimeOfDay)
                                _rcoWebApiResponse = ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.CreateRcoCardDetail("", _listID, _visitorName, rcoTimeBooking)
                                ' On success the PIN is kept, and the identity number is parsed to
                                ' Int64 only when it is not empty. On failure a warning is shown
                                ' and the method returns before the check-in loop, so no selected
                                ' visitor is checked in, and cards made for earlier visitors are
                                ' not undone here.
                                If _rcoWebApiResponse.IsSuccess Then
                                    _rcoPinNumber = _rcoWebApiResponse.CardPinNum
                                    If _rcoWebApiResponse.CardIdentityNum <> String.Empty Then _rcoCardIdentitynumber = Convert.ToInt64(_rcoWebApiResponse.CardIdentityNum)
                                    _isVirtualRcoCard = True
                                Else
                                    ManagerApplication.Singleton.Resources.ShowMessage(_rcoWebApiResponse.ErrorMessage, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' The Arx branch works like the RCO one, but looks up the access group inside the
            ' visitor loop, overwriting _listID and _listIDtitle. It passes an explicit
            ' valid-until date and time built from the validity pickers.
            If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn Then
                If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.ArxSystem Then
                    If ManagerApplication.Singleton.GlobalSettings.ArxSystemSetting.httpRcoEnable Then
                        If ManagerApplication.Singleton.GlobalSettings.ArxSystemSetting.CreateVirtualCard Then
                            Dim validUntilDateTime As New NullableDate(ValidDateManager.ConcatDateTime(dtpValidDate.Value, dtpValidTime.Value.TimeOfDay))
                            For Each ArxAccesGroupRigths As AccessGroupRightsList In ManagerApplication.Singleton.GlobalSettings.ArxSystemSetting.AccessGroupRightsList
                                If Not ManagerApplication.Singleton.GlobalSettings.ArxSystemSetting.AccessGroupOfVisitor Is Nothing AndAlso ArxAccesGroupRigths.Id = ManagerApplication.Singleton.GlobalSettings.ArxSystemSetting.AccessGroupOfVisitor.Id Then
                                    _listID = ArxAccesGroupRigths.Id
                                    _listIDtitle = ArxAccesGroupRigths.Name
                                    Exit For
                                End If
                            Next
                            If _listID <> 0 Then
                                _rcoWebApiResponse = ManagerApplication.Singleton.GlobalSettings.ArxSystemSetting.CreateArxCardDetail("", _listID, _visitorName, validUntilDateTime, _listIDtitle)
                                If _rcoWebApiResponse.IsSuccess Then
                                    _rcoPinNumber = _rcoWebApiResponse.CardPinNum
                                    If _rcoWebApiResponse.CardIdentityNum <> String.Empty Then _rcoCardIdentitynumber = Convert.ToInt64(_rcoWebApiResponse.CardIdentityNum)
                                    _isVirtualRcoCard = True
                                Else
                                    ManagerApplication.Singleton.Resources.ShowMessage(_rcoWebApiResponse.ErrorMessage, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' A physical card scan runs after any virtual card. When the user answers Yes and the
            ' scan succeeds, its PIN and identity replace the virtual ones and the card is marked
            ' non-virtual. Any other answer keeps the earlier values; a failed scan aborts like a
            ' failed card creation.
            If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.RCOSetting Then
                If ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                    If ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.ActivatePhisicalCard Then
                        If _listID <> 0 Then
                            Dim _scanCardDialog As New RcoScanDailog(ManagerApplication.Singleton.GlobalSettings, _Language, _listID, _visitorName)
                            _scanCardDialog._language = _Language
                            If _scanCardDialog.ShowDialog = DialogResult.Yes Then
                                If _scanCardDialog.rcowebapiresponse.IsSuccess Then
                                    _rcoPinNumber = _scanCardDialog.rcopinnumber
                                    _rcoCardIdentitynumber = Convert.ToInt64(_scanCardDialog.rcocardidentitynum)
                                    _isVirtualRcoCard = False
                                Else
                                    ManagerApplication.Singleton.Resources.ShowMessage(_scanCardDialog.rcowebapiresponse.ErrorMessage, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Three parallel lists with one entry per selected visitor, in selection order. The
            ' check-in loop reads them by position.
            _rcoPinNumbers.Add(_rcoPinNumber)
            _rcoCardIdentitynumbers.Add(_rcoCardIdentitynumber)
            _isVirtualRcoCards.Add(_isVirtualRcoCard)
        Next

        ' The second loop must walk SelectedItems in the same order as the card loop, because
        ' _newVos.Count is used as the index into the card lists.
        Dim _newVos As VisitOccasion.List = New VisitOccasion.List
        For Each objVisitorList As VisitorListUI.VisitorListViewItem In _objVisitorList.SelectedItems


            Dim _checkinRequest As New SolveZo.BusinessServices.BsApplicationCheckin.CheckinRequest
            _checkinRequest.SourceType = SolveZo.BusinessObjects.VisitOccasion.SourceType.EnterByAdmin
            _checkinRequest.NewHostName = _hostName

            ' The host list is fetched and sorted for each visitor. The typed name is lower-cased
            ' and compared with each trimmed, lower-cased full name, so "ABC" matches a host
            ' stored as "abc ". With no exit, the last match wins; with none, only NewHostName
            ' carries the text.
            Dim _hosts As Host.List = ManagerApplication.Singleton.Lists.GetHostList(True, Nothing)

            'sort Hosts
            Call _hosts.SortByName()
            For Each _host As Host In _hosts

                If _hostName.ToLower = _host.FullName.ToLower.Trim Then
                    _checkinRequest.Host = _host
                End If
            Next
            ' The stored visitor list is loaded with images but without signature or fingerprint
            ' data, at the basic result level, so the snapshot below can come from the stored
            ' record.
            _checkinRequest.NewVisitorName = objVisitorList.Visitor.FullName()
            Dim objVisitorListoptions As New SolveZo.BusinessServices.IVisitorServices.GetListOptions()
            objVisitorListoptions.WithImage = True
            objVisitorListoptions.ResultType = SolveZo.BusinessServices.IVisitorServices.ResultTypes.Basic
            objVisitorListoptions.SignatureImage = False
            objVisitorListoptions.FingerPrintTemplate = False
            Dim _visitor As Visitor.List = ManagerApplication.Singleton.Lists.GetVisitorList(True, objVisitorListoptions)

            'sort visitor
            Call _visitor.SortByName()

            ' Each selected visitor keeps its own stored record, matched by ID number; the typed
            ' company is sent for a visitor that has none.
            For Each _objVisitor As Visitor In _visitor
                If objVisitorList.Visitor.ID.Number = _objVisitor.ID.Number Then
                    _checkinRequest.Visitor = _objVisitor
                    _checkinRequest.ImageSnapshot = _objVisitor.VisitorImage
                End If
            Next


            _checkinRequest.NewVisitorCompany = _visitorCompany
            _checkinRequest.IsVisitorSingInByAdmin = True
            ' A prebook is sent as an on-hold request and carries the booked date and time set a
            ' few lines below.
            _checkinRequest.IsOnHoldRequest = _isPreebook
            With ManagerApplication.Singleton.GlobalSettings
                ' With ForceManualLogOut, the visit becomes a long-time logon. Its end is either
                ' today at midnight plus DefaultMaxEndDate years (2 gives two years from today) or
                ' the date and time from the validity pickers.
                If .ForceManualLogOut Then
                    _checkinRequest.IsVisitorLongTimeLogOn = True
                    If chkMaxEndDate.Checked Then
                        _checkinRequest.VisitorValidToTime.Value = Date.Today.AddYears(ManagerApplication.Singleton.GlobalSettings.DefaultMaxEndDate)
                    Else
                        _checkinRequest.VisitorValidToTime.Value = GetValidDateTime()
                    End If
                End If
            End With
            If _isPreebook Then _checkinRequest.PrebookedTime.Value = GetPrebookDateTime()

            ' Every bound slot passes its selected value to the request, keyed by its field. Slots
            ' with no field stay unbound and are skipped.
            Dim udfSettings As UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields
            Dim allFields As List(Of UserDefinedField) = udfSettings.GetAllFields(False)

            For i As Integer = 0 To allFields.Count - 1
                Dim userControl As UserDefinedFieldControl = GetUserFieldControl(i)
                If Not userControl.Field Is Nothing Then
                    _checkinRequest.UDFValues.SetValue(udfSettings, userControl.Field, userControl.SelectedUserDefinedData())
                End If
            Next

            If _checkinRequest.UDFValues.ListValue1 Is Nothing Then
                If _checkinRequest.UDFValues.ListValue1 IsNot Nothing Then _checkinRequest.UDFValues.ListValue1 = _checkinRequest.UDFValues.ListValue1
            End If
            If _checkinRequest.UDFValues.ListValue2 Is Nothing Then
                If _checkinRequest.UDFValues.ListValue2 IsNot Nothing Then _checkinRequest.UDFValues.ListValue2 = _checkinRequest.UDFValues.ListValue2
            End If
            If _checkinRequest.UDFValues.ListValue3 Is Nothing Then
                If _checkinRequest.UDFValues.ListValue3 IsNot Nothing Then _checkinRequest.UDFValues.ListValue3 = _checkinRequest.UDFValues.ListValue3
            End If
            If String.IsNullOrEmpty(_checkinRequest.UDFValues.TextValue1.Trim) Then
                _checkinRequest.UDFValues.TextValue1 = _checkinRequest.UDFValues.TextValue1
            End If
            If String.IsNullOrEmpty(_checkinRequest.UDFValues.TextValue2.Trim) Then
                _checkinRequest.UDFValues.TextValue2 = _checkinRequest.UDFValues.TextValue2
            End If
            If String.IsNullOrEmpty(_checkinRequest.UDFValues.TextValue3.Trim) Then
                _checkinRequest.UDFValues.TextValue3 = _checkinRequest.UDFValues.TextValue3
            End If
            ' Location, creating user and both settings objects come from the running application,
            ' not from the dialog.
            _checkinRequest.LocationID = ManagerApplication.Singleton.SelectedLocationID
            _checkinRequest.CreatedBy = ManagerApplication.Singleton.SelectedUser
            _checkinRequest.LocalSettings = ManagerApplication.Singleton.LocalSettings
            _checkinRequest.GlobalSettings = ManagerApplication.Singleton.GlobalSettings
            ' _newVos holds the visitors checked in so far, so its count is this visitor's place
            ' in the selection.
            _checkinRequest.RequestRcoPinNumber = _rcoPinNumbers(_newVos.Count)
            _checkinRequest.RequestRcoCardIdentityNum = _rcoCardIdentitynumbers(_newVos.Count)
            _checkinRequest.IsRcoVirtualCard = _isVirtualRcoCards(_newVos.Count)
            ' The notification flag is set only when its check box is shown; otherwise the request
            ' keeps its own default.
            If chkDonotSendNotification.Visible Then _checkinRequest.IsSendNotificationToHost = Not chkDonotSendNotification.Checked

            ' The print option and badge ID are sent only when printing is offered, ticked and a
            ' badge is chosen.
            If chkPrinterSetting.Visible AndAlso chkPrinterSetting.Checked AndAlso Not cmbBadge.SelectedItem Is Nothing Then
                _checkinRequest.IsPrintOutOption = chkPrinterSetting.Checked
                _checkinRequest.BadgeID = DirectCast(cmbBadge.SelectedItem, Badge).ID
            End If


            If chkRememberSetting.Visible Then _checkinRequest.RememberLastSetting = chkRememberSetting.Checked
            ' The location's visitor screen settings are looked up again for each visitor. Parking
            ' is requested only when that location has parking integration switched on.
            _locationVisitorScreenSettings = ManagerApplication.Singleton.GlobalSettings.LocationVisitorScreen.Where(Function(l As LocationVisitorScreenSettings) l.LocationID = ManagerApplication.Singleton.SelectedLocationID).FirstOrDefault()
            If _locationVisitorScreenSettings IsNot Nothing AndAlso _locationVisitorScreenSettings.ParkingSystemSetting.IsParkingSystemIntegrationOn Then
                ParkingSystemHttpSetting = _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting
                Call ApplyParkingInfromation(_checkinRequest)
            End If
            ' The check-in service runs at once through a new service session, and SavedOccasion
            ' is read back afterwards for logging, printing and the host commands.
            Dim _checkin As New BsApplicationCheckin(_checkinRequest)
            Dim _serviceSession As New Alnovik.BusinessServices.ServiceSession
            _serviceSession.ExecuteService(_checkin)
            Dim _vo As VisitOccasion = _checkin.SavedOccasion
            ' The user log records Prebook or SignIn to match the dialog mode.
            CommandManagerBase.WriteUserLog(If(_isPreebook, UserLog.UserLogActions.Prebook, UserLog.UserLogActions.SignIn), {_vo})


            ' Adding the saved occasion moves the card-list index on to the next visitor.
            _newVos.Add(_vo)

            ' A badge is printed only when printing was requested through ShowMe and the chosen
            ' badge is not of the DoNotPrint type.
            If _isPrintBadge Then
                If Not Me.cmbBadge.SelectedItem Is Nothing AndAlso Not DirectCast(Me.cmbBadge.SelectedItem, Badge).BadgeType = BatchPrintSettings.BadgeTypes.DoNotPrint Then
                    PrintBadge(_checkinRequest, _vo)
                End If
            End If
            'Send SMS notification when visitor signin by admin
            ManagerApplication.Singleton.Commands.SendHostMail.Execute(Me, _vo)
            ' The host mail and host SMS commands run for each visitor right after that visitor's
            ' check-in.
            ManagerApplication.Singleton.Commands.SendHostSMS.Execute(Me, _vo)

        Next

    End Sub

    ''' <summary>
    ''' Picks one value of the visitor or request to send to the parking service. It is the car
    ''' registration when the settings ask for it, otherwise the field whose ID the parking settings
    ''' name (F, V, T or L codes). An unknown ID or an empty value sends nothing and marks the
    ''' request as not registered.
    ''' </summary>
    Private Sub ApplyParkingInfromation(ByVal request As BsApplicationCheckin.CheckinRequest)
        Try
            Dim ParameterNameValue As String = String.Empty
            If _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.CarRegistrationNoValue Then
                ParameterNameValue = request.Visitor.CarRegistrationNo
            Else
                Select Case _locationVisitorScreenSettings.ParkingSystemSetting.ParkingSystemhttpsetting.UDFvalue.ID
                    Case "F1"
                        ParameterNameValue = request.Visitor.FullName
                    Case "F2"
                        ParameterNameValue = request.NewVisitorCompany
                    Case "F3"
                        ParameterNameValue = request.NewHostName
                    Case "V1"
                        ParameterNameValue = request.Visitor.Phone
                    Case "V2"
                        ParameterNameValue = request.Visitor.CellPhone
                    Case "V3"
                        ParameterNameValue = request.Visitor.Email
                    Case "V4"
                        ParameterNameValue = request.Visitor.Description
                    Case "V5"
                        ParameterNameValue = request.Visitor.Department
                    Case "V6"
                        ParameterNameValue = request.Visitor.Location
                    Case "V7"
                        ParameterNameValue = request.Visitor.ID.ToString
                    Case "V8"
                        ParameterNameValue = request.Visitor.Citizenship
                    Case "V9"
                        ParameterNameValue = request.Visitor.CarRegistrationNo
                    Case "T1"
                        ParameterNameValue = request.UDFValues.TextValue1
                    Case "T2"
                        ParameterNameValue = request.UDFValues.TextValue2
                    Case "T3"
                        ParameterNameValue = request.UDFValues.TextValue3
                    Case "L1"
                        ParameterNameValue = request.UDFValues.ListValue1.Value
                    Case "L2"
                        ParameterNameValue = request.UDFValues.ListValue2.Value
                    Case "L3"
                        ParameterNameValue = request.UDFValues.ListValue3.Value
                End Select
            End If
            ' The reply is reset first, so a skipped request never reuses the previous visitor's
            ' reply.
            ParkingRespond = New ParkingSystemHttpSetting.ParkingApiRespond
            If ParameterNameValue <> String.Empty Then ParkingRespond = ParkingSystemHttpSetting.SendParkingVehicleRequest(ParameterNameValue)
            ' Success is decided by comparing the lower-cased reply message with two fixed texts.
            ' Any other message, or any exception, marks the ticket as not registered and the
            ' check-in goes ahead.
            If ParameterNameValue <> String.Empty AndAlso (ParkingRespond.message.ToLower = "your parking ticket is successfully created." OrElse ParkingRespond.message.ToLower = "you already have a parking ticket.") Then
                request.ParkingTicketResponse = ParkingTicketResponses.SuccesfullyRegistered
            Else
                request.ParkingTicketResponse = ParkingTicketResponses.NutRegistered
            End If
        Catch ex As Exception
            request.ParkingTicketResponse = ParkingTicketResponses.NutRegistered
        End Try
    End Sub

    ''' <summary>
    ''' The remember flag and last badge are updated only when printing is ticked and a badge is
    ''' chosen. The local settings are saved in every case, including the changes made by the check
    ''' box handlers.
    ''' </summary>
    Protected Overridable Sub SaveRemberLastOptions()
        Dim settings As SolveZoLocalSettings = ManagerApplication.Singleton.LocalSettings
        If chkPrinterSetting.Checked Then
            If Not cmbBadge.SelectedItem Is Nothing Then
                settings.RemeberLastOptions.UseRemeberLastOptionSignIn = chkRememberSetting.Checked
                settings.RemeberLastOptions.LastUsedBadgeID = DirectCast(cmbBadge.SelectedItem, Badge).ID
            End If
        End If
        Dim service As New SolveZo.BusinessServices.BsLocalSettingsSave(settings)
        service.Execute()
    End Sub

    ''' <summary>
    ''' Validation comes first, so a rejected valid-to time leaves the dialog open with nothing
    ''' applied. After TryApply, the print options are saved only if the user changed them after
    ''' Load.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor
        If ValidateMe() Then
            TryApply()
            If _isPrintoutOptionChanged = True Then
                SaveRemberLastOptions()
                _isPrintoutOptionChanged = False
            End If
            Me.Cursor = Cursors.Default
            Me.Close()
        End If
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Wifi information is saved for the occasion before any printing. Then up to three badges may
    ''' print: the chosen standard badge, a wifi badge and a parking badge. Each prints only when a
    ''' printer is configured for it, and print errors are written to the event log so the next
    ''' visitor is still processed.
    ''' </summary>
    Private Sub PrintBadge(ByVal request As BsApplicationCheckin.CheckinRequest, ByVal vo As VisitOccasion)
        Dim cmd As CommandManagerBase = New CommandManagerBase()
        Dim manager As ManagerApplication = ManagerApplication.Singleton

        'CheckBadge And save wifi information Foreach Registration
        SolveZo.Common.WifiHandler.SaveWifiInformation(vo, manager.GlobalSettings)

        Dim _badge As Badge = BadgeHandler.GetStandardBadge(manager.GlobalSettings, manager.LocalSettings, request.BadgeID)

        'Print Badge
        If BadgeHandler.HasPrinter(manager.LocalSettings, _badge.ID) Then
            Try
                cmd.PrintBadge.Execute(Me, vo, _badge, False)
            Catch ex As Exception
                LogEvent.AddEventLog("VisitorApplicationBase:CheckInCommand:PrintBadge", ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End If
        'Print Wifi Badge
        Dim _wifiBadge As Badge = BadgeHandler.GetWifiBadge(manager.GlobalSettings, "")

        ' The wifi badge also needs to be active, set to print at registration, hold wifi
        ' controls, and be asked for by the request.
        If Not _wifiBadge Is Nothing AndAlso _wifiBadge.IsActive AndAlso BadgeHandler.IsPrintAtRegistration(manager.LocalSettings, _wifiBadge.ID) AndAlso BadgeHandler.HasPrinter(manager.LocalSettings, _wifiBadge.ID) Then
            If BadgeHandler.HasWifiControls(_wifiBadge) Then
                Try
                    If request.IsPrintWIFIBadge Then
                        cmd.PrintBadge.Execute(Me, vo, _wifiBadge, False)
                    End If
                Catch ex As Exception
                    LogEvent.AddEventLog(Me, "WifiPrintBadge:" & ex.Message & " ", "SolveZo", EventLogEntryType.Error, CInt(vo.Host.ID.Number))

                End Try
            End If
        End If

        Dim _parkingBadge As Badge = BadgeHandler.GetParkingBadge(manager.GlobalSettings, "")

        ' The parking badge needs the same active, print-at-registration and printer checks, and
        ' controls that BadgeHandler accepts for this occasion.
        If Not _parkingBadge Is Nothing AndAlso _parkingBadge.IsActive AndAlso BadgeHandler.IsPrintAtRegistration(manager.LocalSettings, _parkingBadge.ID) AndAlso BadgeHandler.HasPrinter(manager.LocalSettings, _parkingBadge.ID) Then
            If BadgeHandler.HasParkingBadgeControls(_parkingBadge, vo) Then
                Try
                    cmd.PrintBadge.Execute(Me, vo, _parkingBadge, False)
                Catch ex As Exception
                    LogEvent.AddEventLog("VisitorApplicationBase:CheckInCommand:PrintBadgeParking", ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' Closing with Cancel skips TryApply, so nothing is checked in and no settings are saved.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Joins the calendar day of the visit date picker with the hour, minute and second of the time
    ''' picker. A visit date with a time of 09:30:00 gives that day at 09:30:00.
    ''' </summary>
    Private Function GetPrebookDateTime() As DateTime
        Dim _hour As Integer = dtpNewTime.Value.Hour
        Dim _minute As Integer = dtpNewTime.Value.Minute
        Dim _second As Integer = dtpNewTime.Value.Second
        Dim _prebookedTime As New DateTime(dpVisitDate.Value.Year, dpVisitDate.Value.Month, dpVisitDate.Value.Day, _hour, _minute, _second)
        Return _prebookedTime
    End Function
    ''' <summary>
    ''' Joins the calendar day of the valid date picker with the time of the valid time picker, the
    ''' same way as GetPrebookDateTime. ValidateMe and the valid-to time of the check-in request
    ''' both use it.
    ''' </summary>
    Private Function GetValidDateTime() As DateTime
        Dim _hour As Integer = dtpValidTime.Value.Hour
        Dim _minute As Integer = dtpValidTime.Value.Minute
        Dim _second As Integer = dtpValidTime.Value.Second
        Dim _validStartTime As New DateTime(dtpValidDate.Value.Year, dtpValidDate.Value.Month, dtpValidDate.Value.Day, _hour, _minute, _second)
        Return _validStartTime
    End Function

    ''' <summary>
    ''' Each check box writes its state into the local settings and then re-applies all options from
    ''' them. Setting Checked to the value it already has raises no further CheckedChanged, so this
    ''' does not loop.
    ''' </summary>
    Private Sub chkPrinterSetting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrinterSetting.CheckedChanged
        ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.UsePrintoutOptionVisible = chkPrinterSetting.Checked
        ApplyRemeberLastOption()
    End Sub

    Private Sub chkRememberSetting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRememberSetting.CheckedChanged
        ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.UseRemeberLastOptionSignIn = chkRememberSetting.Checked
        ApplyRemeberLastOption()
    End Sub

    ''' <summary>
    ''' Copies the remembered options back into the controls. The print panel shows only when the
    ''' print check box itself is visible and the option is on. After Load, any call marks the
    ''' options as changed so OK will save them.
    ''' </summary>
    Protected Overridable Sub ApplyRemeberLastOption()
        With ManagerApplication.Singleton
            chkPrinterSetting.Checked = .LocalSettings.RemeberLastOptions.UsePrintoutOptionVisible
            pnlPrintSetting.Visible = chkPrinterSetting.Visible And .LocalSettings.RemeberLastOptions.UsePrintoutOptionVisible
            chkRememberSetting.Checked = .LocalSettings.RemeberLastOptions.UseRemeberLastOptionSignIn
        End With
        If _initialized Then
            _isPrintoutOptionChanged = True
        End If
    End Sub
    ''' <summary>
    ''' The do-not-print entry is always first. It is followed by each visible, active badge that
    ''' has a printer configured. The built-in standard, parking and wifi badges, recognised by
    ''' markers in their internal names, get localized display names.
    ''' </summary>
    Private Sub LoadBadges()
        cmbBadge.Items.Clear()
        With ManagerApplication.Singleton
            _doNotPrintBadge = SolveZo.BusinessObjects.Badge.GetDoNotPrintBadge(.Resources.Strings.BadgePrintSettingsUI_DoNotPrintBadge)
            cmbBadge.Items.Add(_doNotPrintBadge)

            For Each badge As Badge In .GlobalSettings.BadgeList
                If badge.IsVisible AndAlso badge.IsActive AndAlso BadgeHandler.HasPrinter(.LocalSettings, badge.ID) Then
                    If badge.InternalName.Contains("__standard_badge_name") Then
                        badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_StandardPrintBadge
                    End If
                    If badge.InternalName.Contains("__parking_badge_name") Then
                        badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_ParkingPrintBadge
                    End If
                    If badge.InternalName.Contains("__wifi_badge_name") Then
                        badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_WifiPrintBadge
                    End If
                    cmbBadge.Items.Add(badge)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' For the named list control, finds the item whose text equals the control's text and whose
    ''' list value has a badge id, then selects that badge. The flag is cleared first, so it
    ''' reflects only this control; a name matching no case, such as an empty one, leaves it False.
    ''' </summary>
    Private Sub SetLastUDFBadgePrint(ByVal LastListIndex As String)
        LastListBoxBool = False
        Select Case LastListIndex
            Case "udfValueA"
                For Each _vusib As Object In udfValueA.Items
                    If TypeOf _vusib Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                        If udfValueA.Text <> "" Then
                            If CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId <> "" Then
                                If _vusib.ToString = udfValueA.Text Then
                                    LastListBoxBool = True
                                    SetDefaultBadge(CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId)
                                End If
                            End If
                        End If
                    End If
                Next
            Case "udfValueB"
                For Each _vusib As Object In udfValueB.Items
                    If TypeOf _vusib Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                        If udfValueB.Text <> "" Then
                            If CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId <> "" Then
                                If _vusib.ToString = udfValueB.Text Then
                                    LastListBoxBool = True
                                    SetDefaultBadge(CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId)
                                End If
                            End If
                        End If
                    End If
                Next
            Case "udfValueC"
                For Each _vusib As Object In udfValueC.Items
                    If TypeOf _vusib Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                        If udfValueC.Text <> "" Then
                            If CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId <> "" Then
                                If _vusib.ToString = udfValueC.Text Then
                                    LastListBoxBool = True
                                    SetDefaultBadge(CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId)
                                End If
                            End If
                        End If
                    End If
                Next
            Case "udfValueD"
                For Each _vusib As Object In udfValueD.Items
                    If TypeOf _vusib Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                        If udfValueD.Text <> "" Then
                            If CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId <> "" Then
                                If _vusib.ToString = udfValueD.Text Then
                                    LastListBoxBool = True
                                    SetDefaultBadge(CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId)
                                End If
                            End If
                        End If
                    End If
                Next
            Case "udfValueE"
                For Each _vusib As Object In udfValueE.Items
                    If TypeOf _vusib Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                        If udfValueE.Text <> "" Then
                            If CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId <> "" Then
                                If _vusib.ToString = udfValueE.Text Then
                                    LastListBoxBool = True
                                    SetDefaultBadge(CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId)
                                End If
                            End If
                        End If
                    End If
                Next
            Case "udfValueF"
                For Each _vusib As Object In udfValueF.Items
                    If TypeOf _vusib Is SolveZo.Common.UserDefinedFieldControl.VisualListValue Then
                        If udfValueF.Text <> "" Then
                            If CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId <> "" Then
                                If _vusib.ToString = udfValueF.Text Then
                                    LastListBoxBool = True
                                    SetDefaultBadge(CType(_vusib, UserDefinedFieldControl.VisualListValue).ListValue.PrintBadgeId)
                                End If
                            End If
                        End If
                    End If
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Selects a badge by this order of precedence: the given id, then the remembered badge
    ''' (sign-in only, when remembering is on), then do-not-print if that was remembered, then the
    ''' local default badge id, and finally the first badge flagged as default. If nothing matches,
    ''' the current selection is left as it is.
    ''' </summary>
    Private Sub SetDefaultBadge(Optional ByVal printBadgeId As String = "")
        With ManagerApplication.Singleton
            For Each badge As Badge In .GlobalSettings.BadgeList
                If badge.ID = printBadgeId Then
                    cmbBadge.SelectedItem = badge
                    Return
                End If
            Next
            If Not _isPreebook Then
                If .LocalSettings.RemeberLastOptions.UseRemeberLastOptionSignIn Then
                    For Each badge As Badge In .GlobalSettings.BadgeList
                        If badge.ID = .LocalSettings.RemeberLastOptions.LastUsedBadgeID Then
                            cmbBadge.SelectedItem = badge
                            Return
                        End If
                    Next
                    If _doNotPrintBadge.ID = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.LastUsedBadgeID Then
                        cmbBadge.SelectedItem = _doNotPrintBadge
                        Return
                    End If
                End If
            End If
            If Not ManagerApplication.Singleton.LocalSettings.DefaultBadgeID = String.Empty Then
                For Each badge As Badge In .GlobalSettings.BadgeList
                    If badge.ID = ManagerApplication.Singleton.LocalSettings.DefaultBadgeID Then
                        cmbBadge.SelectedItem = badge
                        Return
                    End If
                Next
            End If
            For Each badge As Badge In .GlobalSettings.BadgeList
                If badge.IsDefault Then
                    cmbBadge.SelectedItem = badge
                    Return
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' In prebook mode, any change in a field re-checks the list boxes from the most recent back to
    ''' the earliest. The first one whose chosen value names a badge decides; otherwise the default
    ''' badge is restored. With L1 in slot A and L2 in slot C, slot C's value wins over slot A's.
    ''' </summary>
    Private Sub udfValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles udfValueA.SelectedIndexChanged, udfValueB.SelectedIndexChanged, udfValueC.SelectedIndexChanged, udfValueD.SelectedIndexChanged, udfValueE.SelectedIndexChanged, udfValueF.SelectedIndexChanged
        If _isPreebook Then
            SetLastUDFBadgePrint(LastListBox)
            If LastListBoxBool = False AndAlso MiddelListBox <> "" Then SetLastUDFBadgePrint(MiddelListBox)
            If LastListBoxBool = False AndAlso FirstListBox <> "" Then SetLastUDFBadgePrint(FirstListBox)
            If LastListBoxBool = False Then SetDefaultBadge()
        End If
    End Sub

End Class
