' Keeps the kiosk form's lookup data current: the visitor and host autocomplete sources, the
' company dropdown, a panel of host photo tiles, and the active survey with its questions. Each
' cache method reads local and global settings to decide which lists to load, runs
' business-service queries, and passes the results to Update methods. Those methods re-enter
' themselves through Invoke when called off the UI thread, so controls are touched only on the
' thread that owns them. UpdateCacheList repeats every load in an endless loop, while each other
' cache method refreshes its part once. State shared between them lives in form fields such as
' _hostList, _visitorHostDataTable, _visitorHostList, _surveyList and _questionList, which each
' refresh overwrites, and every cache method logs its exceptions instead of letting them escape.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.Windows
Imports System.Windows.Forms
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements CheckInCommand.ICheckinUI

    ''' <summary>
    ''' Declared WithEvents so that any handler with a Handles clause on one of these fields is
    ''' attached whenever a keyboard instance is assigned to it.
    ''' </summary>
    Private WithEvents _sweKeyboard As TouchKeyboard
    Private WithEvents _numKeyboard As TouchKeyboard
    Private WithEvents _norwayKeyboard As TouchKeyboard
    Private WithEvents _denmarkKeyboard As TouchKeyboard
    Private WithEvents _germanyKeyboard As TouchKeyboard
    Private WithEvents _austriaKeyboard As TouchKeyboard
    Private WithEvents _polishKeyboard As TouchKeyboard
    Private WithEvents _finnishKeyboard As TouchKeyboard
    Private WithEvents _estoniaKeyboard As TouchKeyboard
    Private WithEvents _latvianKeyboard As TouchKeyboard
    Private WithEvents _italianKeyboard As TouchKeyboard
    ' Form Controls
    Private WithEvents _startPage As StartPageUI
    Private WithEvents _staffClockPage As StaffClockUI
    Private WithEvents _signoutPage As SignoutUI
    Private WithEvents _gdprPage As GDPRInfoUI
    Private WithEvents _appSurveyUI As SurveyUI

    ''' <summary>
    ''' Extends the creation parameters the base Form produces; the Or keeps every existing extended
    ''' style bit and adds one more.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Entry point for host photo data coming from a worker thread: it replaces the contents of
    ''' _hostList and rebuilds the tiles, always on the panel's UI thread.
    ''' </summary>
    Private Sub SetHostImage(ByVal list As Host.List)
        If Me._flpHostImage.InvokeRequired Then
            Dim d As New UpdateHostImageDelegate(AddressOf SetHostImage)
            Me._flpHostImage.Invoke(d, New Object() {list})
        Else
            Me._hostList.Clear()
            Me._hostList.AddRange(list)
            AddHostImage()
        End If
    End Sub

    ''' <summary>
    ''' Builds one PictureBoxWithText per host, keyed by the host ID number as the control Name so
    ''' later lookups by name find the same tile. It then hides tiles with no matching host and,
    ''' once at least two characters are typed, shows only the tiles whose host matches the typed
    ''' prefix.
    ''' </summary>
    Private Sub AddHostImage()
        Dim i As Integer = 0
        For Each h As Host In Me._hostList
            ' Searches only the panel's direct children, where the tiles are added.
            Dim c As Control() = Me._flpHostImage.Controls.Find(h.ID.Number.ToString, False)
            Dim p As PictureBoxWithText
            If c.Length > 0 Then
                p = CType(c(0), PictureBoxWithText)
                ' An existing tile is refreshed only when its caption differs, so a host whose
                ' name is unchanged keeps the image already shown.
                If p.ImageText <> h.FullName Then
                    p.Name = h.ID.Number.ToString
                    p.ImageText = h.FullName
                    If h.HostImage Is Nothing Then
                        p.HostImage = My.Resources.no_image
                    Else
                        p.HostImage = h.HostImage
                    End If
                End If
            Else
                ' New tiles get a fixed 150 by 175 size and a link to the host name text box.
                p = New PictureBoxWithText
                p.HostNameTextBox = Me.txtHostName
                p.Name = h.ID.Number.ToString
                p.Width = 150
                p.Height = 175
                p.ImageText = h.FullName
                ' If assigning the image throws, the tile is still added, with no image assigned.
                Try
                    If h.HostImage Is Nothing Then
                        p.HostImage = My.Resources.no_image
                    Else
                        p.HostImage = h.HostImage
                    End If
                Catch ex As Exception

                End Try

                Me._flpHostImage.Controls.Add(p)
                ' New tiles start hidden; the prefix filter below decides which ones appear.
                p.Visible = False
            End If

            ' this is a temporary fix
            i += 1
            ' At most 20 hosts get tiles per call; hosts beyond that have none and are skipped by
            ' the filter loop below.
            If i = 20 Then Exit For
        Next

        Try
            For Each c As Control In Me._flpHostImage.Controls
                ' Tiles whose Tag matches no host's FullName in _hostList are hidden.
                If Me._hostList.Find(Function(h As Host) CBool(h.FullName = c.Tag)) Is Nothing Then
                    Me._flpHostImage.Controls.Item(c.Name.ToString).Visible = False
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try


        ' With fewer than two characters typed, the panel's visibility and the tiles' visibility
        ' are left as they are.
        If Me.txtHostName.Text.Length >= 2 Then
            Me._flpHostImage.Visible = True
            Me._flpHostImage.BringToFront()
            For Each h As Host In Me._hostList
                ' Controls.Item returns Nothing for a name with no tile, such as a host past the
                ' first 20.
                If Me._flpHostImage.Controls.Item(h.ID.Number.ToString) Is Nothing Then Continue For

                ' Case-insensitive prefix match on the host's ToString: typing "jo" becomes "JO",
                ' so a host shown as "John Smith" is displayed and "Anna Jones" is hidden.
                If h.ToString.ToUpper.StartsWith(Me.txtHostName.Text.ToUpper) Then
                    Me._flpHostImage.Controls.Item(h.ID.Number.ToString).Visible = True
                Else
                    Me._flpHostImage.Controls.Item(h.ID.Number.ToString).Visible = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Feeds the visitor name autocomplete from the "visitorname" column of the table; the table
    ''' can be Nothing when the start screen is in use.
    ''' </summary>
    Private Sub UpdateVisitorList(ByVal dt As DataTable)
        '-- Create a thread-safe call to the Windows Forms control,
        '-- depending on whether or not an Invoke is required.
        If Me.txtVisitorName.InvokeRequired Then
            Dim d As New UpdateVisitorListDelegate(AddressOf UpdateVisitorList)
            Me.txtVisitorName.Invoke(d, New Object() {dt})
        Else
            Me.txtVisitorName.InitAutoComplete(dt, "visitorname", 1, Me.txtVisitorName.Width)
            '-- It is OK to update the Windows Forms control directly,
            '-- since this code is guaranteed to be executed on the
            '-- Forms thread.
        End If
    End Sub

    ''' <summary>
    ''' Replaces every dropdown item with the new company list, so names removed from the source
    ''' disappear.
    ''' </summary>
    Private Sub UpdateCompanyList(ByVal list As List(Of String))
        '-- Create a thread-safe call to the Windows Forms control,
        '-- depending on whether or not an Invoke is required.
        If Me.txtVisitorCompany.InvokeRequired Then
            Dim d As New UpdateCompanyListDelegate(AddressOf UpdateCompanyList)
            Me.txtVisitorCompany.Invoke(d, New Object() {list})
        Else
            Me.txtVisitorCompany.Items.Clear()
            Me.txtVisitorCompany.Items.AddRange(list)
        End If
    End Sub

    ''' <summary>
    ''' Feeds the host autocomplete from the "fullname" column of the table.
    ''' </summary>
    Private Sub UpdateHostList(ByVal dt As DataTable)
        '-- Create a thread-safe call to the Windows Forms control,
        '-- depending on whether or not an Invoke is required.
        If Me.txtHostName.InvokeRequired Then
            Dim d As New UpdateHostListDelegate(AddressOf UpdateHostList)
            Me.txtHostName.Invoke(d, New Object() {dt})
        Else
            Me.txtHostName.InitAutoComplete(dt, "fullname", 1, Me.txtHostName.Width)
        End If
    End Sub

    ''' <summary>
    ''' Runs every refresh in sequence and starts again immediately. The Do loop has no exit, so the
    ''' method never returns. An exception anywhere in a pass is logged, the rest of that pass is
    ''' skipped, and the next pass begins.
    ''' </summary>
    Private Sub UpdateCacheList()
        Do
            Try
                If IsAutoFillEnable() Then
                    '------------------------VisitorHost DT----------------------------------------------

                    Dim getVisitorHostList As New SolveZo.BusinessServices.IVisitorHostServices.GetListOptions()
                    getVisitorHostList.LocalOption = IVisitorHostServices.LocalListOption.NotMarkedAsLocal
                    getVisitorHostList.UserState = IVisitorHostServices.UserStateOption.UserState0
                    getVisitorHostList.WithImage = False
                    ' The location filter applies only when the set-visitor-to-location feature is
                    ' off; with it on, visitors from all locations are loaded.
                    If Not IsSetVisitorToLocationEnable() Then
                        getVisitorHostList.LocationID = Me._localSettings.LocationId
                    End If
                    getVisitorHostList.DontShowVisitor = Me._globalSettings.IsHidePrebookedAtWeb
                    Dim visitorHostDBS As New BsVisitorHostGetDataTable(getVisitorHostList)
                    visitorHostDBS.Execute()
                    Me._visitorHostDataTable = visitorHostDBS.Result
                    ' The visitor dropdown gets the table only in visitor-only mode or when the
                    ' start screen is disabled; otherwise it is given Nothing, while
                    ' _visitorHostDataTable still holds the loaded table.
                    If Me._visitormodeonly OrElse Not Me._localSettings.ActivateStartScreenAtKiosk Then
                        UpdateVisitorList(Me._visitorHostDataTable)
                    Else
                        UpdateVisitorList(Nothing)
                    End If

                    '------------------------Get VisitorHost List----------------------------------------
                    Dim options As New SolveZo.BusinessServices.IVisitorHostServices.GetListOptions
                    options.LocalOption = IVisitorHostServices.LocalListOption.NotMarkedAsLocal
                    options.UserState = IVisitorHostServices.UserStateOption.UserState0
                    options.WithImage = False
                    ' Uses the same local-list, user-state and no-image options as above but sets
                    ' no location or hide-prebooked filter, so this list can hold rows the table
                    ' leaves out.
                    Me._visitorHostList = VisitorApplication.Singleton.Lists.GetListForAutoCompleteVisitorHost(options)
                    '------------------------------------------------------------------------------------
                End If
                If Me._localSettings.UseAutoFill OrElse Me._localSettings.UseAutoFillNameCompany Then
                    UpdateCompanyList(VisitorApplication.Singleton.Lists.GetVisitorCompanyList(True))
                End If
                ' The host dropdown is reloaded on every pass only when
                ' UseAutoSuggestHostListAtKiosk is on, as in UpdateHostCacheList.
                If Me._localSettings.UseAutoSuggestHostListAtKiosk Then
                    Dim options2 As New IHostServices.GetListOptions
                    Dim autocompleteDBS As New BsHostGetAutoCompleteDataTable(options2)
                    autocompleteDBS.Execute()
                    UpdateHostList(autocompleteDBS.Result)
                End If

                ' Host photos are loaded only when picture search is on, the host field is shown
                ' and the courier module is off. Here no name filter is set, unlike
                ' UpdateHostCacheList, and AddHostImage still builds tiles for only the first 20
                ' hosts.
                If Me._localSettings.UseHostPictureSearchAtKiosk AndAlso Not Me._localSettings.HideHostField _
                AndAlso Not Me._localSettings.ActivateCourierSecurityModule Then
                    Dim hostList As Host.List = New Host.List
                    Dim options3 As New SolveZo.BusinessServices.IHostServices.GetListOptions
                    options3.WithImage = True
                    options3.IsThumbnailImage = False
                    hostList = VisitorApplication.Singleton.Lists.GetHostList(True, options3)
                    Me.SetHostImage(hostList)
                End If

                'Get Survey
                Me._surveyList.Clear()
                ' A result is kept only when its first survey's language is the screen's current
                ' language, as in UpdateSurveyCacheList. If none match, the list stays empty.
                For Each lang As VisitorLanguage In Me._globalSettings.VisitorScreenLanguage.LanguageList
                    ' One query per screen language, each for surveys marked "Active" in that
                    ' language.
                    Dim findSurvey As New BsSurveyFind("Active", lang.ID)
                    findSurvey.Execute()
                    If Not findSurvey.Result Is Nothing AndAlso findSurvey.Result.Count > 0 Then
                        If Me._language.ID = findSurvey.Result(0).LanguageID Then
                            Me._surveyList = findSurvey.Result
                        End If
                    End If
                Next
                ' Questions are rebuilt from scratch for each survey kept above, so none from a
                ' survey dropped on a language change are carried over.
                Me._questionList.Clear()
                For Each sv As Survey In Me._surveyList
                    Dim dbs As New BsSurveyQuestionFind(sv.ID.Number, 0)
                    dbs.Execute()
                    If Not dbs.Result Is Nothing Then
                        Me._questionList.AddRange(dbs.Result)
                    End If
                Next

                ' Forces a garbage collection after each full pass.
                GC.Collect()
            Catch ex As Exception
                ' The message is appended straight after the method tag with no separator and
                ' logged at Information level.
                Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "VisitorBaseUI:UpdateCacheList" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' One-shot version of the visitor part of the refresh loop, plus a condition of its own for
    ''' loading _visitorHostList.
    ''' </summary>
    Private Sub UpdateVisitorCacheList()
        Try


            ' _visitorHostList is loaded whenever any of these features needs it, even if autofill
            ' is off; for example, fingerprint scanning alone is enough to load it.
            If Me._localSettings.ActivateIDScanFunctionAtKiosk OrElse Me._localSettings.ActivateFingerPrintScannerAtKiosk OrElse Me._localSettings.IsShouldLogin OrElse Me._localSettings.ActivateGetPinCodeSecurityModule OrElse Me._localSettings.ActivateCourierSecurityModule OrElse (Me._globalSettings.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch) Then
                Dim options As New SolveZo.BusinessServices.IVisitorHostServices.GetListOptions
                options.LocalOption = IVisitorHostServices.LocalListOption.NotMarkedAsLocal
                options.UserState = IVisitorHostServices.UserStateOption.UserState0
                options.WithImage = False
                Me._visitorHostList = VisitorApplication.Singleton.Lists.GetListForAutoCompleteVisitorHost(options)

            End If

            ' Same steps and rules as the visitor block in UpdateCacheList, run once.
            If IsAutoFillEnable() Then
                Dim getVisitorHostList As New SolveZo.BusinessServices.IVisitorHostServices.GetListOptions()
                getVisitorHostList.LocalOption = IVisitorHostServices.LocalListOption.NotMarkedAsLocal
                getVisitorHostList.UserState = IVisitorHostServices.UserStateOption.UserState0
                getVisitorHostList.WithImage = False

                If Not IsSetVisitorToLocationEnable() Then
                    getVisitorHostList.LocationID = Me._localSettings.LocationId
                End If
                getVisitorHostList.DontShowVisitor = Me._globalSettings.IsHidePrebookedAtWeb
                Dim visitorHostDBS As New BsVisitorHostGetDataTable(getVisitorHostList)
                visitorHostDBS.Execute()
                Me._visitorHostDataTable = visitorHostDBS.Result
                If Me._visitormodeonly OrElse Not Me._localSettings.ActivateStartScreenAtKiosk Then
                    Me.UpdateVisitorList(Me._visitorHostDataTable)
                Else
                    Me.UpdateVisitorList(Nothing)
                End If
            End If
            GC.Collect()
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "VisitorBaseUI:UpdateVisitorCacheList" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the company list through BsVisitorGetCompanyList, while the refresh loop uses the
    ''' application's cached company list instead.
    ''' </summary>
    Private Sub UpdateCompanyCacheList()
        Try
            If Me._localSettings.UseAutoFill OrElse Me._localSettings.UseAutoFillNameCompany Then
                Dim dbs As New BsVisitorGetCompanyList
                dbs.Execute()
                Me.UpdateCompanyList(dbs.Result)
            End If
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "VisitorBaseUI:UpdateCompanyCacheList" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    ''' <summary>
    ''' One-shot host refresh, which unlike the loop narrows the photo search to the text currently
    ''' typed in the host field.
    ''' </summary>
    Private Sub UpdateHostCacheList()
        Try
            If Me._localSettings.UseAutoSuggestHostListAtKiosk Then
                Dim options As New SolveZo.BusinessServices.IHostServices.GetListOptions()
                Dim autocompleteDBS As New BsHostGetAutoCompleteDataTable(options)
                autocompleteDBS.Execute()
                Me.UpdateHostList(autocompleteDBS.Result)
            End If

            If Me._localSettings.UseHostPictureSearchAtKiosk AndAlso Not Me._localSettings.HideHostField _
            AndAlso Not Me._localSettings.ActivateCourierSecurityModule Then
                Dim hostList As Host.List = New Host.List
                Dim options As New SolveZo.BusinessServices.IHostServices.GetListOptions
                ' The Contains filter lets "son" return "Anna Larsson", but AddHostImage then
                ' shows only tiles whose name starts with the typed text, so that tile stays
                ' hidden.
                options.FieldFilterValue = txtHostName.Text
                options.FieldFilter = IHostServices.FieldFilterType.Name
                options.FieldFilterOp = IHostServices.FieldFilterOperation.Contains
                options.WithImage = True
                options.IsThumbnailImage = False

                hostList = VisitorApplication.Singleton.Lists.GetHostList(True, options)
                Me.SetHostImage(hostList)
            End If
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "VisitorBaseUI:UpdateHostCacheList" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds _surveyList and _questionList once, using the same language matching as the refresh
    ''' loop.
    ''' </summary>
    Private Sub UpdateSurveyCacheList()
        Try
            Me._surveyList.Clear()
            For Each lang As VisitorLanguage In Me._globalSettings.VisitorScreenLanguage.LanguageList
                Dim findSurvey As New BsSurveyFind("Active", lang.ID)
                findSurvey.Execute()
                If Not findSurvey.Result Is Nothing AndAlso findSurvey.Result.Count > 0 Then
                    ' Like the refresh loop, this keeps a result only when its first survey's
                    ' language is the screen's current language. If none match, _surveyList and
                    ' _questionList stay empty.
                    If Me._language.ID = findSurvey.Result(0).LanguageID Then
                        Me._surveyList = findSurvey.Result
                    End If
                End If
            Next
            ' Cleared before refilling, so an empty _surveyList leaves no questions at all.
            Me._questionList.Clear()
            For Each sv As Survey In Me._surveyList
                Dim dbs As New BsSurveyQuestionFind(sv.ID.Number, 0)
                dbs.Execute()
                If Not dbs.Result Is Nothing Then
                    Me._questionList.AddRange(dbs.Result)
                End If
            Next

        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "VisitorBaseUI:UpdateSurveyCacheList" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub
End Class
