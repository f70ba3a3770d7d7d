' Windows Forms window that reports time spent on visits over a chosen date period, with one tab
' for visitors and one for staff hosts. On load it checks the licence and module activation,
' titles the window by brand, defaults both date ranges, builds a row of language flags and fills
' the staff combo box behind a placeholder at index 0. The visitor button fetches all visit
' occasions for the period, keeps those whose visitor name and company start with the typed text,
' and hands them to the visitor hours calculator. The two staff buttons fetch host visits, narrow
' them to the chosen host and pass them to the host calculator in summary or detailed mode.
' Clicking a flag switches the active language and relabels the controls.
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices  
Imports SolveZo.Common

Public Class VisitorTimeReport
    Private _controllerTimeReport As VisitorTimeReportApplication
    Private _globalSettings As SolveZo.BusinessObjects.SolveZoGlobalSettings
    ''' <summary>
    ''' Hours calculator used by the visitor tab; it receives the filtered occasion list from
    ''' SearchVisitor.
    ''' </summary>
    Private _calculateHours As VisitorTotalHoursCalculation = New VisitorTotalHoursCalculation()
    ''' <summary>
    ''' Hours calculator used by the staff tab; both staff buttons share it and differ only in the
    ''' Boolean they pass.
    ''' </summary>
    Private _calculateHoursStaff As HostTotalHoursCalculation = New HostTotalHoursCalculation()

#Region " Language bar "

    Private Const LANGSHORTNAME_AR As String = "ar"
    Private Const LANGSHORTNAME_DE As String = "de"
    Private Const LANGSHORTNAME_DK As String = "dk"
    Private Const LANGSHORTNAME_ENG As String = "eng"
    Private Const LANGSHORTNAME_FI As String = "fi"
    Private Const LANGSHORTNAME_NO As String = "no"
    Private Const LANGSHORTNAME_RU As String = "ru"

    ''' <summary>
    ''' Picture box that carries the language it stands for, so the shared click handler can tell
    ''' which language to activate.
    ''' </summary>
    Public Class LanguagePictureBox
        Inherits PictureBox
        Public Language As AppResources.AvailableLanguage
    End Class

    Public Sub InitLanguageBar()
        ' Counts flags placed so far and sets the horizontal offset, even though the name suggests
        ' a vertical one.
        Dim curTop As Integer = 0
        For Each lang As AppResources.AvailableLanguage In VisitorTimeReportApplication.Singleton.Resources.GetAvailableLanguageList
            Dim vp As LanguagePictureBox = New LanguagePictureBox
            Controls.Add(vp)
            vp.Size = New System.Drawing.Size(36, 26)
            ' Flags sit in one row 30 pixels above the bottom panel, starting at the logo's right
            ' edge and 50 pixels apart; the third flag (curTop = 2) lands at picLogo.Right + 100.
            vp.Location = New Point(Me.picLogo.Right + curTop * 50, Me.pnlBottom.Top - 30)
            vp.Anchor = AnchorStyles.Top Or AnchorStyles.Left
            vp.SizeMode = PictureBoxSizeMode.StretchImage
            vp.BackColor = Me.BackColor
            ' A flag is chosen only when the language has none yet, and it is stored on the
            ' language object so later calls reuse it; any short name not listed gets the flag_swe
            ' image.
            If lang.LanguageFlag Is Nothing Then
                Select Case lang.ShortName
                    Case LANGSHORTNAME_AR
                        lang.LanguageFlag = My.Resources.flag_ar
                    Case LANGSHORTNAME_DE
                        lang.LanguageFlag = My.Resources.flag_ge
                    Case LANGSHORTNAME_DK
                        lang.LanguageFlag = My.Resources.flag_dk
                    Case LANGSHORTNAME_ENG
                        lang.LanguageFlag = My.Resources.flag_gbr
                    Case LANGSHORTNAME_FI
                        lang.LanguageFlag = My.Resources.flag_fi
                    Case LANGSHORTNAME_NO
                        lang.LanguageFlag = My.Resources.flag_no
                    Case LANGSHORTNAME_RU
                        lang.LanguageFlag = My.Resources.flag_ru
                    Case Else
                        lang.LanguageFlag = My.Resources.flag_swe
                End Select
            End If
            vp.Image = lang.LanguageFlag
            vp.Language = lang
            ' Every flag shares one handler, which reads the language back from the clicked box.
            AddHandler vp.Click, AddressOf Me.OnLanguageClick
            curTop += 1
        Next
    End Sub

    Private Sub OnLanguageClick(ByVal sender As Object, ByVal args As System.EventArgs)
        ' The sender is always one of the LanguagePictureBox controls created in InitLanguageBar,
        ' since only they are wired to this handler.
        Dim langPic As LanguagePictureBox = sender
        Dim lang As AppResources.AvailableLanguage = langPic.Language
        SetLanguage(lang)
    End Sub

    Private Sub SetLanguage(ByVal lang As AppResources.AvailableLanguage)
        lang = lang
        ' The language must be activated before the With block reads Strings, so that every label
        ' below gets text in the new language.
        VisitorTimeReportApplication.Singleton.Resources.ActivateManagerLanguage(lang.ShortName)

        With VisitorTimeReportApplication.Singleton.Resources.Strings
            Me.hdrInfo.InfoHeaderText = .VisitorTimeReport_hdrTopInfoHeaderText
            Me.hdrInfo.InfoText = .VisitorTimeReport_hdrTopInfoText

            Me.lblVisitorName.Text = .VisitorTimeReport_lblVisitorName
            Me.lblVisitorCompany.Text = .VisitorTimeReport_lblVisitorCompany
            Me.lblFromDate.Text = .VisitorTimeReport_lblVisitorFromDate
            Me.lblToDate.Text = .VisitorTimeReport_lblVisitToDate
            Me.btnShowReport.Text = .VisitorTimeReport_btnShowReport

            ' The staff date labels reuse the visitor date strings, and lblStaff reuses the staff
            ' tab caption.
            Me.lblFromDateStaff.Text = .VisitorTimeReport_lblVisitorFromDate
            Me.lblToDateStaff.Text = .VisitorTimeReport_lblVisitToDate


            Me.tpVisitors.Text = .VisitorTimeReport_tpVisitors
            Me.tpStaff.Text = .VisitorTimeReport_tpStaff
            Me.lblStaff.Text = .VisitorTimeReport_tpStaff

            Me.btnShowReportDetailedStaff.Text = .VisitorTimeReport_btnShowReportDetailedStaff
            Me.btnShowReportSummaryStaff.Text = .VisitorTimeReport_btnShowReportSummaryStaff

        End With

    End Sub

#End Region
    Private Sub SearchVisitor()
        Dim opts As IVisitOccasionServices.GetListOptions = New IVisitOccasionServices.GetListOptions
        ' Period filtering limits the fetch to occasions between the two visitor date pickers.
        opts.DateFilter = IVisitOccasionServices.DateFilterType.Period
        opts.DateFilterFrom = dnpFromDate.Value
        opts.DateFilterTo = dnpToDate.Value


        opts.GetImages = False
        opts.GetUDFValues = False
        ' NoConstraint takes every occasion in the period, unlike the HostVisits scope the staff
        ' tab uses.
        opts.Scope = IVisitOccasionServices.GetListOptions.ScopeType.NoConstraint

        Dim bs = New SolveZo.BusinessServices.BsOccasionGetList(VisitorTimeReportApplication.Singleton.GlobalSettings.UserDefinedFields, opts)
        Dim ss = New ServiceSession
        ss.ExecuteDataContextService(bs)

        ' Each filter is a case-insensitive prefix match under the current culture, and an empty
        ' box matches everything; typing "an" keeps a visitor whose full name starts with "An" but
        ' drops one where "an" appears only later in the name.
        Dim result As List(Of VisitOccasion) = bs.Result.FindAll(
                                                            Function(p As VisitOccasion) _
                                                            (String.IsNullOrEmpty(txtVisitorName.Text) Or _
                                                            p.Visitor.FullName.StartsWith(txtVisitorName.Text, _
                                                                                          True, _
                                                                                          Globalization.CultureInfo.CurrentCulture)) _
                                                            AndAlso (String.IsNullOrEmpty(txtVisitorCompany.Text) Or _
                                                            p.Visitor.Company.StartsWith(txtVisitorCompany.Text, _
                                                                                         True, _
                                                                                         Globalization.CultureInfo.CurrentCulture)))
        _calculateHours.CalculationTotalHours(result)
    End Sub


    ''' <summary>
    ''' Clears the name and company filters so the next search starts unfiltered.
    ''' </summary>
    Private Sub DoAfterExcute()
        txtVisitorCompany.Text = String.Empty
        txtVisitorName.Text = String.Empty

    End Sub


    Private Sub btnShowReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowReport.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            SearchVisitor()
            ' Runs only when the search succeeds; if SearchVisitor throws, the message box shows
            ' and the typed filters stay in place.
            DoAfterExcute()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Restores the normal cursor in Finally, so an exception cannot leave the wait cursor
            ' showing.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnShowReportSummaryStaff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowReportSummaryStaff.Click
        Try
            ' BeginTimelyOperation is paired with EndTimelyOperation in Finally, so the operation
            ' is ended even when fetching or calculating fails.
            VisitorTimeReportApplication.Singleton.BeginTimelyOperation(True)
            ' True is passed by the summary button and False by the detailed button; the visit
            ' list is the same in both cases.
            _calculateHoursStaff.CalculationTotalHours(GetStaffVisits, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            VisitorTimeReportApplication.Singleton.EndTimelyOperation()

        End Try
    End Sub

    Private Sub btnShowReportDetailedStaff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowReportDetailedStaff.Click
        Try
            VisitorTimeReportApplication.Singleton.BeginTimelyOperation(True)
            _calculateHoursStaff.CalculationTotalHours(GetStaffVisits, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            VisitorTimeReportApplication.Singleton.EndTimelyOperation()

        End Try
    End Sub

    Private Function GetStaffVisits() As List(Of VisitOccasion)
        Dim opts As IVisitOccasionServices.GetListOptions = New IVisitOccasionServices.GetListOptions
        opts.DateFilter = IVisitOccasionServices.DateFilterType.Period
        opts.DateFilterFrom = dnpFromDateStaff.Value
        opts.DateFilterTo = dnpToDateStaff.Value

        opts.GetImages = False
        opts.GetUDFValues = False
        ' HostVisits scope fetches host visits for the staff date range rather than every
        ' occasion.
        opts.Scope = IVisitOccasionServices.GetListOptions.ScopeType.HostVisits

        Dim bs = New SolveZo.BusinessServices.BsOccasionGetList(VisitorTimeReportApplication.Singleton.GlobalSettings.UserDefinedFields, opts)
        Dim ss = New ServiceSession
        ss.ExecuteDataContextService(bs)

        Dim visits As List(Of VisitOccasion) = bs.Result
        Dim hostId As Long = 0
        ' Index 0 is the placeholder inserted in the Load handler, so only a higher index refers
        ' to a real Host whose ID can be read.
        If cmbStaff.SelectedIndex > 0 Then
            hostId = CType(cmbStaff.SelectedItem, SolveZo.BusinessObjects.Host).ID.Number
        End If

        ' With the placeholder selected every fetched visit is kept; otherwise only visits whose
        ' host ID number equals the chosen host's ID are kept.
        Return visits.FindAll(Function(p As VisitOccasion) cmbStaff.SelectedIndex = 0 OrElse p.Host.ID.Number = hostId)
    End Function

    Private Sub VisitorTimeReport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Dim regUI As RegistrationUI = New RegistrationUI
        ' Failing either licence check hides this window and calls HideSS before showing the
        ' registration dialog; cancelling that dialog exits the application.
        If regUI.CheckLic = False OrElse regUI.IsValidLicence = False Then

            Me.Hide()
            SolveZoApplicationBase.Singleton.HideSS()

            If regUI.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Application.Exit()
            End If

        Else
            ' With a valid licence, the module check runs before the time report flag is read, and
            ' the application exits if that flag is False.
            regUI.CheckModulActivated()

            If SolveZoApplicationBase.Singleton.IsTimeReportActivated = False Then
                Application.Exit()
            End If
            regUI.Close()
        End If

        ' The window title follows the application brand; a brand not listed keeps the designer
        ' title.
        Select Case VisitorTimeReportApplication.Singleton.ApplicationBrand
            Case SolveZoApplicationBase.ApplicationBrands.SolveZo
                Me.Text = "SolveZo Time Report"
            Case SolveZoApplicationBase.ApplicationBrands.ConnectVisit
                Me.Text = "Connect Visit Time Report"
            Case SolveZoApplicationBase.ApplicationBrands.EasyVisit
                Me.Text = "EasyVisit Time Report"
            Case SolveZoApplicationBase.ApplicationBrands.VisitMe
                Me.Text = "visitMe Time Report"
        End Select

        Me.dnpToDate.Value = DateTime.Now()
        ' Each from-date moves 30 days back from the picker's current value; a from-picker showing
        ' the 31st ends up on the 1st of that month.
        Me.dnpFromDate.Value = dnpFromDate.Value.AddDays(-30)

        Me.dnpToDateStaff.Value = DateTime.Now()
        Me.dnpFromDateStaff.Value = dnpFromDateStaff.Value.AddDays(-30)

        Me.lblVersion.Text = VisitorTimeReportApplication.Singleton.VersionInfo

        InitLanguageBar()

        ' The tab headers are shown only when the staff clock is activated and the local settings
        ' enable the staff module.
        If VisitorTimeReportApplication.Singleton.IsStaffClockActivated AndAlso _
                VisitorTimeReportApplication.Singleton.LocalSettings.ActivateStaffModule = True Then
            Me.TabControl1.SizeMode = TabSizeMode.Fixed
            Me.TabControl1.ItemSize = New Drawing.Size(120, 30)
        Else
            Me.TabControl1.Appearance = TabAppearance.FlatButtons
            ' Flat buttons with a fixed size of 0 by 1 pixels shrink the tab strip until it is
            ' practically invisible, which leaves the user on the visitor tab.
            Me.TabControl1.ItemSize = New Drawing.Size(0, 1)
            Me.TabControl1.SizeMode = TabSizeMode.Fixed
        End If

        cmbStaff.Items.Clear()
        Dim hosts As List(Of SolveZo.BusinessObjects.Host) = VisitorTimeReportApplication.Singleton.GetHostList

        For Each staffHost As SolveZo.BusinessObjects.Host In hosts
            cmbStaff.Items.Add(staffHost)
        Next
        ' The placeholder is inserted after the hosts are added, so hosts occupy indexes 1 to n
        ' and index 0 means "all staff" to GetStaffVisits.
        cmbStaff.Items.Insert(0, VisitorTimeReportApplication.Singleton.Resources.Strings.VisitorTimeReport_firstItemcmbStaff)

        cmbStaff.SelectedIndex = 0

        ' Brings the window to the foreground once loading finishes, including after it was hidden
        ' for the licence dialog.
        Me.Activate()
    End Sub

    ''' <summary>
    ''' The combo box holds both Host objects and the placeholder string; hosts are shown by
    ''' FullName and any other item by its ToString text.
    ''' </summary>
    Private Sub cmbStaff_Format(ByVal sender As Object, ByVal e As ListControlConvertEventArgs) Handles cmbStaff.Format
        If e.DesiredType Is GetType(String) Then
            If TypeOf e.ListItem Is SolveZo.BusinessObjects.Host Then
                e.Value = TryCast(e.ListItem, SolveZo.BusinessObjects.Host).FullName
                Return
            End If
            e.Value = e.ListItem.ToString
        End If
    End Sub

End Class
