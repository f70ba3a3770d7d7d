Imports System.Reflection
Imports Alnovik.BusinessServices
Imports SolveZo.Visitor.App

''' <summary>
''' The kiosk's jobs on a new stand-in database: the kiosk form is opened as the program opens it
''' and each job is run from its own buttons and handlers. The licence check at start (J30) is left
''' out of these forms, since without a licence it closes the kiosk.
''' </summary>
Public Class KioskTests
    Implements IDisposable

    Private Shared ReadOnly _provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
    Private Shared ReadOnly _app As VisitorApplication = StartKiosk()
    Private Shared ReadOnly _uiErrors As New List(Of Exception)
    Private _ui As VisitorBaseUI

    Private Shared Function StartKiosk() As VisitorApplication
        SolveZo.BusinessServices.ServiceManager.CurrentProvider = _provider
        _provider.Setup("Data Source=" & Path.Combine(Path.GetTempPath(), "kiosk_" & Guid.NewGuid().ToString("N") & ".db"))
        ' Mono's WinForms theme fails painting a combo box taken off its panel; any other error
        ' of the message loop fails the test that caused it.
        AddHandler Application.ThreadException, Sub(o, e)
                                                    If Not e.Exception.StackTrace.Contains("System.Windows.Forms.Theme") Then _uiErrors.Add(e.Exception)
                                                End Sub
        Dim app As New VisitorApplication()
        Invoke(app, GetType(SolveZo.Common.SolveZoApplicationBase), "OnProviderLoaded")
        Return app
    End Function

    Private Shared Function Invoke(ByVal target As Object, ByVal type As Type, ByVal name As String, ParamArray args() As Object) As Object
        Return type.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    Private Function Run(ByVal name As String, ParamArray args() As Object) As Object
        Return Invoke(_ui, GetType(VisitorBaseUI), name, args)
    End Function

    ''' <summary>A control or field of the kiosk form.</summary>
    Private Function Field(Of T)(ByVal name As String) As T
        Return Member(Of T)(_ui, name)
    End Function

    Private Shared Function Member(Of T)(ByVal target As Object, ByVal name As String) As T
        Dim p = target.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        If p IsNot Nothing Then Return CType(p.GetValue(target), T)
        Return CType(target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target), T)
    End Function

    ''' <summary>Opens the kiosk form as the program does.</summary>
    Private Sub OpenKiosk()
        _ui = New VisitorBaseUI()
        _app.MainForm = _ui
        GetType(VisitorBaseUI).GetField("_bwLicenceCheck", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(_ui, New ComponentModel.BackgroundWorker)
        _ui.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Closes the kiosk form as the program does (its cache thread stops with it).</summary>
    Private Sub CloseKiosk()
        If _ui Is Nothing OrElse _ui.IsDisposed Then Return
        Run("CloseDialog")
        _ui.Dispose()
        Dim errors = _uiErrors.ToList()
        _uiErrors.Clear()
        Assert.Empty(errors)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseKiosk()
    End Sub

    Private Shared Function AddHost(ByVal name As String, Optional ByVal idNumber As String = "") As Host
        Dim h As New Host(name)
        h.IDNumber = idNumber
        Call New BsHostSave(h).Execute()
        Return h
    End Function

    ''' <summary>A value of the last visit whose visitor (or host) has the name.</summary>
    Private Shared Function LastVisit(ByVal name As String, ByVal column As String, Optional ByVal byHost As Boolean = False) As Object
        Dim tran = _provider.BeginNoTransaction()
        Try
            Dim cmd As New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, _provider,
                "SELECT " & column & " FROM visitoccasion o LEFT JOIN visitor v ON v.id = o.visitorid LEFT JOIN host h ON h.id = o.hostid WHERE " &
                If(byHost, "h", "v") & ".fullname = @name ORDER BY o.id DESC")
            cmd.AddNamedParameter("name", name)
            Dim value = cmd.ExecuteScalar()
            Return If(TypeOf value Is DBNull, Nothing, value)
        Finally
            tran.Finish()
        End Try
    End Function

    ''' <summary>Fills the sign-in form and submits it as the visitor does.</summary>
    Private Sub SignIn(ByVal visitor As String, ByVal host As String)
        Field(Of TextBox)("txtVisitorName").Text = visitor
        Field(Of Control)("txtVisitorCompany").Text = "ACME"
        Field(Of TextBox)("txtHostName").Text = host
        Run("TryApply")
    End Sub

    <Fact>
    Public Sub J28_CloseKeepsTheKioskOpenOnAWrongPasswordAndClosesItOnTheRightOne()
        _app.GlobalSettings.VisitorScreen.ClosePassword = "4711"
        Try
            OpenKiosk()
            Run("TryClose")
            Dim page = Field(Of ClosePasswordUI)("_closePasswordPage")
            Assert.True(page.Visible)

            Run("ClosePasswordValidated", "1234")
            Assert.False(page.PasswordValidated)
            Assert.False(_ui.IsDisposed)

            Run("ClosePasswordValidated", "4711")
            Assert.True(page.PasswordValidated)
            Assert.True(_ui.IsDisposed OrElse Not _ui.Visible)
        Finally
            _app.GlobalSettings.VisitorScreen.ClosePassword = String.Empty
        End Try
    End Sub

    <Fact>
    Public Sub J1_SignInByTheFormCreatesAVisitForTheChosenHost()
        AddHost("Hanna Host")
        OpenKiosk()

        SignIn("Vera Visitor", "Hanna Host")

        Assert.Equal("Hanna Host", LastVisit("Vera Visitor", "h.fullname"))
        Assert.Equal("ACME", LastVisit("Vera Visitor", "v.company"))
        Assert.NotNull(LastVisit("Vera Visitor", "o.starttime2"))
    End Sub

    <Fact>
    Public Sub J5_J4_PreRegisterGivesAPinAndThePinSignsTheVisitorIn()
        AddHost("Paul Pin")
        _app.LocalSettings.ActivateGetPinCodeSecurityModule = True
        Try
            OpenKiosk()
            Run("ShowVisitorPage", "pin")
            Field(Of TextBox)("txtVisitorName").Text = "Petra Prebook"
            Field(Of TextBox)("txtHostName").Text = "Paul Pin"
            Field(Of Control)("udfVisitorCellPhone").Text = "0701234567"
            Run("btnGetPinCode_Click", Nothing, EventArgs.Empty)

            Dim pin = CInt(LastVisit("Petra Prebook", "o.pincode"))
            Assert.InRange(pin, 1000, 9998)
            Assert.Null(LastVisit("Petra Prebook", "o.starttime2"))

            ' Later the visitor comes back and enters the PIN (a sign-in of the same name within
            ' the minute is taken for a double submit, so a new kiosk form is opened).
            CloseKiosk()
            OpenKiosk()
            Run("UpdateVisitorCacheList")
            Run("PINValidate", If(pin = 1000, 1001, pin - 1))
            Assert.Null(LastVisit("Petra Prebook", "o.starttime2"))
            Run("PINValidate", pin)
            Assert.NotNull(LastVisit("Petra Prebook", "o.starttime2"))
            Assert.Equal("Paul Pin", LastVisit("Petra Prebook", "h.fullname"))
        Finally
            _app.LocalSettings.ActivateGetPinCodeSecurityModule = False
        End Try
    End Sub

    <Fact>
    Public Sub J11_TheSurveyIsAnsweredAtSignInAndItsResultStoredWithTheVisit()
        AddHost("Siri Survey")
        OpenKiosk()
        Dim question As New Question With {.Name = "Q1", .Text = "Safety shoes on?", .Index = 0, .IsActivateSignArea = False}
        question.Choices.AddRange({"Yes", "No"})
        question.ChoiceXml = question.ToChoiceXml()
        question.Answers.Add("Yes")
        question.AnswerXml = question.ToAnswerXml()
        Call New BsQuestionSave(question).Execute()
        Dim survey As New Survey With {.Name = "Safety", .Status = SurveyStatus.Active.ToString(), .LanguageID = Field(Of VisitorLanguage)("_language").ID, .CorrectTextBadge = "PASSED", .FailureTextBadge = "FAILED"}
        Call New BsSurveySave(survey).Execute()
        Call New BsSurveyLocationSave(New SurveyLocation With {.SurveyId = survey.ID.Number, .LocationId = _app.LocalSettings.LocationId}).Execute()
        Call New BsSurveyQuestionSave(New SurveyQuestion With {.SurveyId = survey.ID.Number, .QuestionId = question.ID.Number, .QuestionOrder = 1}).Execute()

        Dim answered = False
        Dim visitor As New Timer With {.Interval = 300}
        AddHandler visitor.Tick, Sub()
                                     For Each dlg In Application.OpenForms.OfType(Of SurveyUI)().ToList()
                                         Dim yes = FindAll(dlg).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
                                         If yes IsNot Nothing Then answered = True : yes.PerformClick()
                                     Next
                                 End Sub
        visitor.Start()
        Try
            SignIn("Sam Surveyed", "Siri Survey")
        Finally
            visitor.Stop()
            Call New BsSurveyDelete(survey).Execute()
        End Try

        Assert.True(answered)
        Assert.Equal("PASSED", LastVisit("Sam Surveyed", "o.surveyresultbadgetext"))
    End Sub

    Private Shared Iterator Function FindAll(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each child In FindAll(c)
                Yield child
            Next
        Next
    End Function

    <Fact>
    Public Sub J6_CourierSignsInForTheCourierHost()
        Dim host = AddHost("Carla Courier Desk")
        _app.LocalSettings.ActivateCourierSecurityModule = True
        _app.LocalSettings.DefaultHostIdCourierVisitor = CInt(host.ID.Number)
        Try
            OpenKiosk()
            Run("ShowVisitorPage", "pin")
            Assert.Equal("Carla Courier Desk", Field(Of TextBox)("txtHostName").Text)
            Field(Of TextBox)("txtVisitorName").Text = "Quick Parcel"
            Field(Of Control)("txtVisitorCompany").Text = "DHL"
            Run("TryApply")

            Assert.Equal("Carla Courier Desk", LastVisit("Quick Parcel", "h.fullname"))
            Assert.NotNull(LastVisit("Quick Parcel", "o.starttime2"))
        Finally
            _app.LocalSettings.ActivateCourierSecurityModule = False
        End Try
    End Sub

    <Fact>
    Public Sub J16_SignOutEndsTheVisit()
        AddHost("Olga Out")
        _app.LocalSettings.ActivateManuallySignOutAtKiosk = True
        OpenKiosk()
        SignIn("Otto Outgoing", "Olga Out")
        Assert.Null(LastVisit("Otto Outgoing", "o.endtime"))

        Run("ShowSignoutPage", False)
        Dim page = Field(Of SignoutUI)("_signoutPage")
        Dim names = Member(Of Alnovik.ApplicationFramework.AutoCompleteTextBox)(page, "txtVisitorName")
        names.Text = names.Items.OfType(Of VisitorHost)().First(Function(v) v.VisitorFullName = "Otto Outgoing").ToString()
        Invoke(page, GetType(SignoutUI), "btnSignout_Click", Nothing, EventArgs.Empty)

        Assert.NotNull(LastVisit("Otto Outgoing", "o.endtime"))
    End Sub

    <Fact>
    Public Sub J17_StaffClocksInAndOutByEmployeeNumber()
        AddHost("Stina Staff", "S-17")
        _app.LocalSettings.ActivateStaffModule = True
        Try
            OpenKiosk()
            Run("ShowStaffPage", False)
            Dim page = Field(Of StaffClockUI)("_staffClockPage")
            Member(Of TextBox)(page, "txtEmployeeNo").Text = "S-17"
            Invoke(page, GetType(StaffClockUI), "btnCheckIn_Click", Nothing, EventArgs.Empty)
            Assert.NotNull(LastVisit("Stina Staff", "o.starttime2", True))
            Assert.Null(LastVisit("Stina Staff", "o.endtime", True))

            Run("ShowStaffPage", False)
            Member(Of TextBox)(page, "txtEmployeeNo").Text = "S-17"
            Invoke(page, GetType(StaffClockUI), "btnCheckOut_Click", Nothing, EventArgs.Empty)
            Assert.NotNull(LastVisit("Stina Staff", "o.endtime", True))
        Finally
            _app.LocalSettings.ActivateStaffModule = False
        End Try
    End Sub

    <Fact>
    Public Sub J19_QueueNumbersCountUpForTheQueueHost()
        Dim host = AddHost("Quentin Queue")
        _app.LocalSettings.ActivateQueueModule = True
        _app.LocalSettings.ActivateSimpleQueueModule = True
        _app.LocalSettings.DefaultHostIdSimpleQueueVisitor = CInt(host.ID.Number)
        Try
            OpenKiosk()
            Run("SaveQueueVisitor")
            Run("SaveQueueVisitor")

            Dim first = CLng(LastVisit("Quentin Queue", "MIN(CAST(v.fullname AS INTEGER))", True))
            Assert.Equal(first + 1, CLng(LastVisit("Quentin Queue", "MAX(CAST(v.fullname AS INTEGER))", True)))
        Finally
            _app.LocalSettings.ActivateQueueModule = False
            _app.LocalSettings.ActivateSimpleQueueModule = False
        End Try
    End Sub

    <Fact>
    Public Sub J23_EmergencyKeyListsWhoIsSignedIn()
        AddHost("Egon Exit")
        _app.LocalSettings.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.ShowDialogAtPressEmergencyKey
        OpenKiosk()
        SignIn("Eva Evacuee", "Egon Exit")

        Dim listed As New List(Of String)
        Dim closer As New Timer With {.Interval = 500}
        AddHandler closer.Tick, Sub()
                                    For Each dlg In Application.OpenForms.OfType(Of EmergencyListDialog)().ToList()
                                        closer.Stop()
                                        Dim lvw = Member(Of ListView)(dlg, "lvwOccasions")
                                        For Each item As SolveZo.Manager.App.VisitOccasionListViewControl.OccasionListViewReportItem In lvw.Items
                                            listed.Add(item.Occasion.Visitor.FullName)
                                        Next
                                        dlg.Close()
                                    Next
                                End Sub
        closer.Start()
        Run("VisitorBaseUI_KeyDown", _ui, New KeyEventArgs(Keys.F11))
        closer.Stop()

        Assert.Contains("Eva Evacuee", listed)
    End Sub

End Class
