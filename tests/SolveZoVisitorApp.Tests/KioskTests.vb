Imports System.Reflection
Imports Alnovik.BusinessServices
Imports SolveZo.Visitor.App

''' <summary>
''' The kiosk's jobs on a new stand-in database: the kiosk form is opened as the program opens it
''' and each job is run from its own buttons and handlers. The licence check at start is left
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
        ' A new database turns scan sign-in on, and each kiosk form then listens on the scan pipe
        ' until the process ends; only the scan tests turn it on, so no closed form takes a scan.
        app.LocalSettings.IsShouldLogin = False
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
        Field(Of Control)("btnAccept").Select()
        Run("TryApply")
    End Sub

    ''' <summary>Books a visit of the visitor in so many minutes, as the Manager does; returns its id.</summary>
    Private Shared Function Prebook(ByVal visitor As String, ByVal host As String, ByVal minutes As Integer) As Long
        Dim booking As New BsApplicationCheckin(New BsApplicationCheckin.CheckinRequest With {.NewVisitorName = visitor, .NewVisitorCompany = "ACME",
            .NewHostName = host, .IsOnHoldRequest = True, .PrebookedTime = New NullableDate(Date.Now.AddMinutes(minutes))})
        booking.Execute()
        Return booking.SavedOccasion.ID.Number
    End Function

    ''' <summary>A value of the visit with the id.</summary>
    Private Shared Function Visit(ByVal id As Long, ByVal column As String) As Object
        Dim tran = _provider.BeginNoTransaction()
        Try
            Dim cmd As New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, _provider, "SELECT " & column & " FROM visitoccasion WHERE id = @id")
            cmd.AddNamedParameter("id", id)
            Dim value = cmd.ExecuteScalar()
            Return If(TypeOf value Is DBNull, Nothing, value)
        Finally
            tran.Finish()
        End Try
    End Function

    ''' <summary>Sends the text on the kiosk's pipe as the scanner program does and lets the kiosk take it.</summary>
    Private Sub Scan(ByVal pipe As String, ByVal text As String)
        Call New SolveZo.Common.NamedPipeManager().Send(text, pipe, 2000)
        Pump(3000)
    End Sub

    Private Shared Sub Pump(ByVal milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub AScannedCodeSignsInTheScannedPrebookingOfTheVisitor()
        AddHost("Bo Barcode")
        AddHost("Britt Barcode")
        Dim sven = Prebook("Sven Scan", "Bo Barcode", 30)
        ' The later booking is made first, so that neither the first row nor the last one is the scanned one.
        Dim second = Prebook("Rita Repeat", "Britt Barcode", 60), first = Prebook("Rita Repeat", "Bo Barcode", 10)
        _app.LocalSettings.IsShouldLogin = True
        Try
            OpenKiosk()
            Scan("SolveZo_Pipe_Manager_Server_VLKiosk", sven.ToString())
            Scan("SolveZo_Pipe_Manager_Server_VLKiosk", second.ToString())
            Assert.NotNull(Visit(sven, "starttime2"))
            Assert.NotNull(Visit(second, "starttime2"))
            Assert.Null(Visit(first, "starttime2"))
            Assert.Equal("Britt Barcode", Visit(second, "(SELECT fullname FROM host WHERE host.id = hostid)"))
        Finally
            _app.LocalSettings.IsShouldLogin = False
        End Try
    End Sub

    <Fact>
    Public Sub AnIDNumberTypedOrSentOnThePipeSignsInItsVisitor()
        AddHost("Ivar Ident")
        For Each v In {"Ida Ident", "Ola Ident"}
            Call New BsApplicationCheckin(New BsApplicationCheckin.CheckinRequest With {.NewVisitorName = v, .NewVisitorCompany = "ACME", .NewHostName = "Ivar Ident",
                .NewVisitorIDNumber = If(v = "Ida Ident", "800101-1234", "900202-5678"), .IsOnHoldRequest = True, .PrebookedTime = New NullableDate(Date.Now.AddMinutes(30))}).Execute()
        Next
        _app.LocalSettings.ActivateIDScanFunctionAtKiosk = True
        _app.LocalSettings.ActivateStartScreenAtKiosk = True
        Try
            OpenKiosk()
            ' The cache thread reads the visitors' ID numbers a moment after the start.
            For i = 1 To 200
                If Field(Of Object)("_visitorHostList") IsNot Nothing Then Exit For
                Threading.Thread.Sleep(50)
            Next
            Run("btnBack_Click", Nothing, EventArgs.Empty)
            Invoke(Field(Of StartPageUI)("_startPage"), GetType(StartPageUI), "pbVisitor_Click", Nothing, EventArgs.Empty)
            Field(Of Control)("udfVisitorIDNumber").Text = "800101-1234"
            Run("udfVisitorIDNumber_KeyPress", Nothing, New KeyPressEventArgs(ChrW(Keys.Enter)))
            Assert.Equal("Ida Ident", Field(Of TextBox)("txtVisitorName").Text)
            Run("btnAccept_Click", Nothing, EventArgs.Empty)
            Assert.NotNull(LastVisit("Ida Ident", "o.starttime2"))

            ' Back on the start page, the ID scanner sends the next visitor's number.
            Assert.True(Field(Of Control)("_startPage").Visible)
            Scan("SolveZo_Pipe_Manager_IDScan_VLKiosk", "900202-5678")
            Assert.False(Field(Of Control)("_startPage").Visible)
            Assert.Equal("Ola Ident", Field(Of TextBox)("txtVisitorName").Text)
            Run("btnAccept_Click", Nothing, EventArgs.Empty)
            Assert.NotNull(LastVisit("Ola Ident", "o.starttime2"))
        Finally
            _app.LocalSettings.ActivateIDScanFunctionAtKiosk = False
            _app.LocalSettings.ActivateStartScreenAtKiosk = False
        End Try
    End Sub

    <Fact>
    Public Sub AnIDNumberTypedWithALeadingZeroKeepsItInTheDashedMask()
        Dim idField = _app.GlobalSettings.UserDefinedFields.VisitorIDNumberField7
        Dim mask = idField.IdInputMaskFormat
        idField.IdInputMaskFormat = "######-####"
        Try
            ' ID scan is turned on after the form opens, so that this form does not listen on
            ' the ID scan pipe once it is closed.
            OpenKiosk()
            _app.LocalSettings.ActivateIDScanFunctionAtKiosk = True
            Field(Of Control)("udfVisitorIDNumber").Text = "0501011234"
            Assert.Equal("050101-1234", Field(Of Control)("udfVisitorIDNumber").Text)
        Finally
            idField.IdInputMaskFormat = mask
            _app.LocalSettings.ActivateIDScanFunctionAtKiosk = False
        End Try
    End Sub

    <Fact>
    Public Sub ThePurposeTappedOnTheLogoPageIsStoredInListField1_ThePassCheckComesFirst()
        AddHost("Lotta Logo")
        Dim list1 = _app.GlobalSettings.UserDefinedFields.ListField1
        Dim values = {"Meeting", "Delivery"}.Select(Function(v) New UserDefinedListValue With {.Value = v, .Logoimage = New System.Drawing.Bitmap(8, 8)}).ToList()
        list1.Active = True
        list1.List.Values.AddRange(values)
        _app.GlobalSettings.UserDefinedFields.FieldOrderIDList.Add("L1")
        Try
            OpenKiosk()
            For Each pick In {"Delivery", "Meeting"}
                Invoke(Field(Of LoginWithLogoUI)("_LoginWithLogoUi"), GetType(LoginWithLogoUI), "btnDynamicButton_Click", New Label With {.Tag = pick}, EventArgs.Empty)
                SignIn("Leo " & pick, "Lotta Logo")
                Assert.Equal(values.First(Function(v) v.Value = pick).ID, LastVisit("Leo " & pick, "o.udflistvalueid1"))
            Next

            CloseKiosk()
            _app.LocalSettings.ActivateStartScreenAtKiosk = True
            _app.LocalSettings.ActivateCovidPassCheckAtKiosk = True
            OpenKiosk()
            Invoke(Field(Of StartPageUI)("_startPage"), GetType(StartPageUI), "pbVisitor_Click", Nothing, EventArgs.Empty)
            Assert.True(Field(Of Control)("_CovidPassCheck").Visible)
            Assert.False(Field(Of Control)("_LoginWithLogoUi").Visible)
        Finally
            list1.Active = False
            list1.List.Values.RemoveAll(AddressOf values.Contains)
            _app.GlobalSettings.UserDefinedFields.FieldOrderIDList.Remove("L1")
            _app.LocalSettings.ActivateStartScreenAtKiosk = False
            _app.LocalSettings.ActivateCovidPassCheckAtKiosk = False
        End Try
    End Sub

    <Fact>
    Public Sub TheVisitQueuePinOfTheLocalSettingsIsAccepted()
        _app.LocalSettings.ActivateGetPinCodeSecurityModule = True
        _app.LocalSettings.VisitQueueAddress = "http://127.0.0.1:8089"
        _app.LocalSettings.VisitQueuePin = "4321"
        Try
            OpenKiosk()
            Run("ShowEnterPinCodePage", False, True)
            Dim page = Field(Of PinCodeUI)("_PINCodePage")
            For Each pin In {"1234", "4321"}
                page.txtPin1.Text = pin(0) : page.txtPin2.Text = pin(1) : page.txtPin3.Text = pin(2) : page.txtPin4.Text = pin(3)
                Invoke(page, GetType(PinCodeUI), "OK_Button_Click", Nothing, EventArgs.Empty)
                Assert.Equal(pin = "4321", page.PINValidated)
            Next
        Finally
            _app.LocalSettings.ActivateGetPinCodeSecurityModule = False
            _app.LocalSettings.VisitQueueAddress = String.Empty
            _app.LocalSettings.VisitQueuePin = String.Empty
        End Try
    End Sub

    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XSetInputFocus(ByVal display As IntPtr, ByVal window As IntPtr, ByVal revertTo As Integer, ByVal time As IntPtr) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function

    <Fact>
    Public Sub TouchKeysTypeIntoTheNameBox()
        _app.LocalSettings.UseTouchKeybooard = True
        _app.LocalSettings.UseInbuiltKeybooard = True
        Try
            OpenKiosk()
            ' The keys send to the active window; no window manager runs here to make the kiosk
            ' active, so the test gives it the X input focus as a window manager would.
            Dim display = XOpenDisplay(IntPtr.Zero)
            XSetInputFocus(display, _ui.Handle, 2, IntPtr.Zero)
            XCloseDisplay(display)
            Dim name = Field(Of TextBox)("txtVisitorName")
            name.Focus()
            Pump(200)
            For Each key In {"a", "b"}
                Dim keyboard = FindAll(_ui).OfType(Of TouchKeyboard)().Single(Function(k) k.Visible)
                Dim tap = FindAll(keyboard).OfType(Of KeyButton)().First(Function(k) k.ActionText.ToLower() = key)
                GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tap, {EventArgs.Empty})
                Pump(200)
            Next
            Assert.Equal("Ab", name.Text)
        Finally
            _app.LocalSettings.UseTouchKeybooard = False
            _app.LocalSettings.UseInbuiltKeybooard = False
        End Try
    End Sub

    <Fact>
    Public Sub CloseKeepsTheKioskOpenOnAWrongPasswordAndClosesItOnTheRightOne()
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
    Public Sub SignInByTheFormCreatesAVisitForTheChosenHost()
        AddHost("Hanna Host")
        OpenKiosk()

        SignIn("Vera Visitor", "Hanna Host")

        Assert.Equal("Hanna Host", LastVisit("Vera Visitor", "h.fullname"))
        Assert.Equal("ACME", LastVisit("Vera Visitor", "v.company"))
        Assert.NotNull(LastVisit("Vera Visitor", "o.starttime2"))
    End Sub

    <Fact>
    Public Sub ASecondSubmitOfTheSameVisitorAndHostWithinTheMinuteMakesNoSecondVisit()
        AddHost("Dora Double")
        OpenKiosk()
        ' Both submits fall in the same minute.
        If Date.Now.Second >= 50 Then Threading.Thread.Sleep((61 - Date.Now.Second) * 1000)
        SignIn("Dan Double", "Dora Double")
        SignIn("Dan Double", "Dora Double")
        Assert.Equal(1L, CLng(LastVisit("Dan Double", "COUNT(*)")))
    End Sub

    <Fact>
    Public Sub AHiddenHostFieldKeepsItsDefaultHostForTheNextVisitor()
        Dim host = AddHost("Hilda Hidden")
        _app.LocalSettings.HideHostField = True
        _app.LocalSettings.HideHostID = CInt(host.ID.Number)
        Try
            OpenKiosk()
            For Each v In {"Hugo Hidden", "Hans Hidden"}
                Field(Of TextBox)("txtVisitorName").Text = v
                Field(Of Control)("txtVisitorCompany").Text = "ACME"
                Run("TryApply")
                Assert.Equal("Hilda Hidden", LastVisit(v, "h.fullname"))
            Next
        Finally
            _app.LocalSettings.HideHostField = False
            _app.LocalSettings.HideHostID = 0
        End Try
    End Sub

    <Fact>
    Public Sub AFieldHiddenForThisKioskTakesNoSlotSoTheNextFieldGetsItsValue()
        AddHost("Tora Text")
        Dim fields = _app.GlobalSettings.UserDefinedFields
        fields.TextField1.Active = True
        fields.TextField1.Visibility = UserDefinedField.FieldVisibility.SelectedClients
        fields.TextField1.SelectedClients.Add("another-kiosk")
        fields.TextField2.Active = True
        fields.FieldOrderIDList.AddRange({"T1", "T2"})
        _app.LocalSettings.ActivateStartScreenAtKiosk = True
        Try
            OpenKiosk()
            Invoke(Field(Of StartPageUI)("_startPage"), GetType(StartPageUI), "pbVisitor_Click", Nothing, EventArgs.Empty)
            Field(Of Control)("udfValueA").Text = "Blue"
            SignIn("Tim Text", "Tora Text")
            Assert.Equal("Blue", LastVisit("Tim Text", "o.udftext2"))
        Finally
            fields.TextField1.Active = False
            fields.TextField1.Visibility = UserDefinedField.FieldVisibility.AllClients
            fields.TextField1.SelectedClients.Clear()
            fields.TextField2.Active = False
            fields.FieldOrderIDList.Remove("T1")
            fields.FieldOrderIDList.Remove("T2")
            _app.LocalSettings.ActivateStartScreenAtKiosk = False
        End Try
    End Sub

    <Fact>
    Public Sub PreRegisterGivesAPinAndThePinSignsTheVisitorIn()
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
    Public Sub TheSurveyIsAnsweredAtSignInAndItsResultStoredWithTheVisit()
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

    <Fact>
    Public Sub ASurveyWithAnIntroductionStoresOneAnswerPerQuestion()
        AddHost("Ivan Intro")
        OpenKiosk()
        Dim question As New Question With {.Name = "Q1", .Text = "Helmet on?", .Index = 0, .IsActivateSignArea = False}
        question.Choices.AddRange({"Yes", "No"})
        question.ChoiceXml = question.ToChoiceXml()
        question.Answers.Add("Yes")
        question.AnswerXml = question.ToAnswerXml()
        Call New BsQuestionSave(question).Execute()
        Dim survey As New Survey With {.Name = "Site", .IntroductionText = "Welcome to the site", .Status = SurveyStatus.Active.ToString(), .LanguageID = Field(Of VisitorLanguage)("_language").ID, .CorrectTextBadge = "PASSED", .FailureTextBadge = "FAILED"}
        Call New BsSurveySave(survey).Execute()
        Call New BsSurveyLocationSave(New SurveyLocation With {.SurveyId = survey.ID.Number, .LocationId = _app.LocalSettings.LocationId}).Execute()
        Call New BsSurveyQuestionSave(New SurveyQuestion With {.SurveyId = survey.ID.Number, .QuestionId = question.ID.Number, .QuestionOrder = 1}).Execute()
        Run("UpdateSurveyCacheList")

        ' The visitor taps Start on the introduction, then Yes.
        Dim visitor As New Timer With {.Interval = 300}
        AddHandler visitor.Tick, Sub()
                                     For Each dlg In Application.OpenForms.OfType(Of SurveyUI)().ToList()
                                         Dim start = Member(Of PictureBox)(dlg, "pbNext")
                                         Dim yes = FindAll(dlg).OfType(Of Button)().FirstOrDefault(Function(b) b.Visible AndAlso b.Text = "Yes")
                                         If start.Visible AndAlso "START".Equals(start.Tag) Then
                                             Invoke(dlg, GetType(SurveyUI), "pbNext_Click", start, EventArgs.Empty)
                                         ElseIf yes IsNot Nothing Then
                                             yes.PerformClick()
                                         End If
                                     Next
                                 End Sub
        visitor.Start()
        Try
            SignIn("Ines Intro", "Ivan Intro")
        Finally
            visitor.Stop()
            Call New BsSurveyDelete(survey).Execute()
        End Try

        Assert.Equal("PASSED", LastVisit("Ines Intro", "o.surveyresultbadgetext"))
        Assert.Equal(1L, CLng(LastVisit("Ines Intro", "(SELECT count(*) FROM visitorsurveyhistory h WHERE h.visitoccasionid = o.id)")))
    End Sub

    <Fact>
    Public Sub AGridQuestionIsLeftByNextAndShowsTheRowsAnsweredOnPrevious()
        AddHost("Greta Grid")
        OpenKiosk()
        Dim grid As New Question With {.Name = "G1", .Text = "Your gear?", .Index = 3, .IsActivateSignArea = False}
        grid.Choices.AddRange({"Helmet", "Shoes", "Vest"})
        grid.ColumnChoices.AddRange({"On", "Off"})
        grid.ChoiceXml = grid.ToChoiceXml()
        grid.Answers.AddRange({"On", "Off", "On"})
        grid.AnswerXml = grid.ToAnswerXml()
        Dim rules As New Question With {.Name = "Q2", .Text = "Rules read?", .Index = 0, .IsActivateSignArea = False}
        rules.Choices.AddRange({"Yes", "No"})
        rules.ChoiceXml = rules.ToChoiceXml()
        rules.Answers.Add("Yes")
        rules.AnswerXml = rules.ToAnswerXml()
        Dim survey As New Survey With {.Name = "Gear", .Status = SurveyStatus.Active.ToString(), .LanguageID = Field(Of VisitorLanguage)("_language").ID}
        Call New BsSurveySave(survey).Execute()
        Call New BsSurveyLocationSave(New SurveyLocation With {.SurveyId = survey.ID.Number, .LocationId = _app.LocalSettings.LocationId}).Execute()
        For Each q In {grid, rules}
            Call New BsQuestionSave(q).Execute()
            Call New BsSurveyQuestionSave(New SurveyQuestion With {.SurveyId = survey.ID.Number, .QuestionId = q.ID.Number, .QuestionOrder = If(q Is grid, 1, 2)}).Execute()
        Next

        ' The visitor leaves Helmet open, sets Shoes Off and Vest On, goes on, comes back, sets Helmet On, goes on and answers Yes.
        Dim nextShown = False, checkedOnReturn As TableLayoutPanelCellPosition() = Nothing
        Dim visitor As New Timer With {.Interval = 300}
        AddHandler visitor.Tick, Sub()
                                     For Each dlg In Application.OpenForms.OfType(Of SurveyUI)().ToList()
                                         Dim cells = Member(Of TableLayoutPanel)(dlg, "tlpQuestionAnswers"), pbNext = Member(Of PictureBox)(dlg, "pbNext")
                                         Dim yes = FindAll(dlg).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
                                         If yes IsNot Nothing Then
                                             yes.PerformClick()
                                         ElseIf checkedOnReturn Is Nothing Then
                                             CType(cells.GetControlFromPosition(2, 2), RadioButton).PerformClick()
                                             CType(cells.GetControlFromPosition(1, 3), RadioButton).PerformClick()
                                             nextShown = pbNext.Visible
                                             Invoke(dlg, GetType(SurveyUI), "pbNext_Click", pbNext, EventArgs.Empty)
                                             Invoke(dlg, GetType(SurveyUI), "pbPrevious_Click", Nothing, EventArgs.Empty)
                                             checkedOnReturn = cells.Controls.OfType(Of RadioButton)().Where(Function(r) r.Checked).Select(Function(r) cells.GetCellPosition(r)).ToArray()
                                             CType(cells.GetControlFromPosition(1, 1), RadioButton).PerformClick()
                                             Invoke(dlg, GetType(SurveyUI), "pbNext_Click", pbNext, EventArgs.Empty)
                                         End If
                                     Next
                                 End Sub
        visitor.Start()
        Try
            SignIn("Gus Grid", "Greta Grid")
        Finally
            visitor.Stop()
            Call New BsSurveyDelete(survey).Execute()
        End Try

        Assert.True(nextShown)
        Assert.Equal({New TableLayoutPanelCellPosition(2, 2), New TableLayoutPanelCellPosition(1, 3)}, checkedOnReturn)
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
    Public Sub CourierSignsInForTheCourierHost()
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
    Public Sub TheConsentPageShowsTheNoticeAndAgreeSignsTheVisitorIn()
        AddHost("Gerd GDPR")
        Dim gdpr = _app.GDPRSettings
        gdpr.GDPRActivated = True
        Dim rule As New GDPRRule With {.GDPRLegalState = GDPRLegalStates.Consent}
        Dim notice As New GDPRDocument With {.GDPRDocumentText = "<p>We keep your name &amp; company.</p>"}
        gdpr.GDPRRuleList.Add(rule)
        Dim shown As New List(Of String)
        Dim visitor As New Timer With {.Interval = 300}
        AddHandler visitor.Tick, Sub()
                                     Dim page = Field(Of GDPRInfoUI)("_mGDPRInfoPage")
                                     If page Is Nothing OrElse Not page.Visible Then Return
                                     ' What each label draws: one that takes mnemonics drops each "&".
                                     shown.AddRange(FindAll(page).OfType(Of Label)().Select(Function(l) If(l.UseMnemonic, l.Text.Replace("&", ""), l.Text)))
                                     Member(Of Button)(page, "btnAgree").PerformClick()
                                 End Sub
        visitor.Start()
        Try
            OpenKiosk()
            notice.LanguageID = Field(Of VisitorLanguage)("_language").ID
            gdpr.GDPRDocumentList.Insert(0, notice)
            SignIn("Greta Consent", "Gerd GDPR")
            SignIn("Gunnar Consent", "Gerd GDPR")
        Finally
            visitor.Stop()
            gdpr.GDPRActivated = False
            gdpr.GDPRRuleList.Remove(rule)
            gdpr.GDPRDocumentList.Remove(notice)
        End Try

        Assert.Contains("We keep your name & company.", shown)
        Assert.NotNull(LastVisit("Greta Consent", "o.starttime2"))
        Assert.NotNull(LastVisit("Gunnar Consent", "o.starttime2"))
    End Sub

    <Fact>
    Public Sub SignOutEndsTheSignedInVisitAndNotALaterPrebooking()
        AddHost("Olga Out")
        Dim booked = Prebook("Otto Outgoing", "Olga Out", 120)
        _app.LocalSettings.ActivateManuallySignOutAtKiosk = True
        Try
            OpenKiosk()
            SignIn("Otto Outgoing", "Olga Out")
            Dim signedIn = CLng(LastVisit("Otto Outgoing", "o.id"))
            Assert.Equal(Visit(booked, "visitorid"), Visit(signedIn, "visitorid"))
            Assert.Null(Visit(signedIn, "endtime"))

            Run("ShowSignoutPage", False)
            Dim page = Field(Of SignoutUI)("_signoutPage")
            Dim names = Member(Of Alnovik.ApplicationFramework.AutoCompleteTextBox)(page, "txtVisitorName")
            names.Text = names.Items.OfType(Of VisitorHost)().First(Function(v) v.VisitorFullName = "Otto Outgoing").ToString()
            Invoke(page, GetType(SignoutUI), "btnSignout_Click", Nothing, EventArgs.Empty)

            Assert.NotNull(Visit(signedIn, "endtime"))
            Assert.Null(Visit(booked, "endtime"))
        Finally
            _app.LocalSettings.ActivateManuallySignOutAtKiosk = False
        End Try
    End Sub

    <Fact>
    Public Sub StaffClocksInAndOutByEmployeeNumber()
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
    Public Sub WithSelectEmployeeOnTooTheStaffClocksByNumberAndMyLogsShowTheTime()
        AddHost("Nils Number", "S-27")
        Dim selectEmployee = _app.LocalSettings.StaffSignInFromSelectEmployee
        _app.LocalSettings.ActivateStaffModule = True
        _app.LocalSettings.StaffSignInFromEmployeeNumber = True
        _app.LocalSettings.StaffSignInFromSelectEmployee = True
        Try
            OpenKiosk()
            Dim page = Field(Of StaffClockUI)("_staffClockPage")
            For Each action In {"btnCheckIn_Click", "btnCheckOut_Click", "btnDetails_Click"}
                Run("ShowStaffPage", False)
                Assert.True(page.Visible)
                Member(Of TextBox)(page, "txtEmployeeNo").Text = "S-27"
                Invoke(page, GetType(StaffClockUI), action, Nothing, EventArgs.Empty)
            Next
            Dim details = Member(Of StaffDetailsUI)(page, "_staffDetailsPage")
            Invoke(details, GetType(StaffDetailsUI), "btnMyLogsHistory_Click", Nothing, EventArgs.Empty)
            Dim rows = Member(Of Control)(details, "pnlStaffLogList").Controls.OfType(Of StaffLogTemplate)()
            ' Clocked out within the minute: no hours, no minutes.
            Assert.Equal({"0:00"}, rows.Select(Function(r) Member(Of Label)(r, "lblDuration").Text))
        Finally
            _app.LocalSettings.ActivateStaffModule = False
            _app.LocalSettings.StaffSignInFromEmployeeNumber = False
            _app.LocalSettings.StaffSignInFromSelectEmployee = selectEmployee
        End Try
    End Sub

    <Fact>
    Public Sub MyLogsHistoryListsTheStaffMembersOwnClockIns()
        AddHost("Mia Mine", "S-18")
        AddHost("Otto Other", "S-19")
        _app.LocalSettings.ActivateStaffModule = True
        _app.LocalSettings.ActivateStaffDetailsAtKiosk = True
        Try
            OpenKiosk()
            SignIn("Vic Visiting", "Mia Mine")
            Dim page = Field(Of StaffClockUI)("_staffClockPage")
            For Each action In {"btnCheckIn_Click", "btnDetails_Click"}
                For Each no In {"S-18", "S-19"}
                    Run("ShowStaffPage", False)
                    Member(Of TextBox)(page, "txtEmployeeNo").Text = no
                    Invoke(page, GetType(StaffClockUI), action, Nothing, EventArgs.Empty)
                    If action = "btnCheckIn_Click" Then Continue For
                    Dim details = Member(Of StaffDetailsUI)(page, "_staffDetailsPage")
                    Invoke(details, GetType(StaffDetailsUI), "btnMyLogsHistory_Click", Nothing, EventArgs.Empty)
                    Dim rows = Member(Of Control)(details, "pnlStaffLogList").Controls.OfType(Of StaffLogTemplate)()
                    Assert.Equal({If(no = "S-18", "Mia Mine", "Otto Other")}, rows.Select(Function(r) Member(Of Label)(r, "lblHostName").Text))
                Next
            Next
        Finally
            _app.LocalSettings.ActivateStaffModule = False
            _app.LocalSettings.ActivateStaffDetailsAtKiosk = False
        End Try
    End Sub

    <Fact>
    Public Sub TheStaffDetailsPanelStopsListeningOnItsPipeWhenLeft()
        AddHost("Lars Leaving", "S-37")
        _app.LocalSettings.ActivateStaffModule = True
        Try
            OpenKiosk()
            Dim page = Field(Of StaffClockUI)("_staffClockPage")
            Run("ShowStaffPage", False)
            Member(Of TextBox)(page, "txtEmployeeNo").Text = "S-37"
            Invoke(page, GetType(StaffClockUI), "btnDetails_Click", Nothing, EventArgs.Empty)
            Dim details = Member(Of StaffDetailsUI)(page, "_staffDetailsPage")
            Dim pipe = Member(Of String)(details, "_listenServer")
            Invoke(details, GetType(StaffDetailsUI), "btnNavigateBack_Click", Nothing, EventArgs.Empty)
            Pump(500)
            Using client As New IO.Pipes.NamedPipeClientStream(".", pipe, IO.Pipes.PipeDirection.Out)
                Assert.Throws(Of TimeoutException)(Sub() client.Connect(1000))
            End Using
        Finally
            _app.LocalSettings.ActivateStaffModule = False
        End Try
    End Sub

    <Fact>
    Public Sub ADefaultLanguageHiddenAtTheKioskGivesTheFirstVisibleLanguage()
        Dim screen = _app.GlobalSettings.LocationVisitorScreen.First(Function(l) l.LocationID = _app.LocalSettings.LocationId)
        Dim languages = _app.GlobalSettings.VisitorScreenLanguage.LanguageList
        Dim hidden = languages.Last(), wasVisible = hidden.IsVisibleAtKiosk
        hidden.IsVisibleAtKiosk = False
        screen.KioskDefaultLanguageId = hidden.ID
        Try
            OpenKiosk()
            Assert.Same(languages.First(Function(l) l.IsVisibleAtKiosk), Field(Of VisitorLanguage)("_language"))
        Finally
            hidden.IsVisibleAtKiosk = wasVisible
            screen.KioskDefaultLanguageId = String.Empty
        End Try
    End Sub

    ''' <summary>A fingerprint reader that tells whether its background scan runs.</summary>
    Private Class ScanRecorder
        Implements IFingerprintScannerManager
        Public Event ApplyScannedVisitor(ByVal visitor As SolveZo.BusinessObjects.Visitor) Implements IFingerprintScannerManager.ApplyScannedVisitor
        Public Property FingerPrintScanFlag As FingerPrintScanFlags Implements IFingerprintScannerManager.FingerPrintScanFlag
        Public Property FingerprintTemplate As Byte() Implements IFingerprintScannerManager.FingerprintTemplate
        Public Scanning As Boolean = True
        Public Sub RunAsDialog(ByVal language As VisitorLanguage, ByVal isShowCancelButton As Boolean, ByVal seconds As Integer) Implements IFingerprintScannerManager.RunAsDialog
        End Sub
        Public Function GetNumberOfDevice() As Integer Implements IFingerprintScannerManager.GetNumberOfDevice
            Return 1
        End Function
        Public Sub StartScan() Implements IFingerprintScannerManager.StartScan
            Scanning = True
        End Sub
        Public Sub StopScan() Implements IFingerprintScannerManager.StopScan
            Scanning = False
        End Sub
    End Class

    <Fact>
    Public Sub AFingerprintLibraryThatFailsToLoadAtSignInLeavesTheBackgroundScanRunning()
        OpenKiosk()
        Dim reader As New ScanRecorder()
        GetType(VisitorBaseUI).GetField("_fingerpintManager", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(_ui, reader)
        ' The reader's library is not beside the tests, so loading it for the sign-in scan fails and
        ' the kiosk says so in a message, which is closed here.
        _app.LocalSettings.ActivateFingerPrintScannerAtKiosk = True
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each dlg In Application.OpenForms.OfType(Of Form)().Where(Function(f) f IsNot _ui).ToList()
                                        dlg.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            Assert.False(CBool(Run("ScanFingerImage")))
            Assert.True(reader.Scanning)
        Finally
            closer.Stop()
            _app.LocalSettings.ActivateFingerPrintScannerAtKiosk = False
        End Try
    End Sub

    <Fact>
    Public Sub QueueNumbersCountUpForTheQueueHost()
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
    Public Sub HelpSendsTheVisitorsMessageToReceptionThroughTheCloudApi()
        Dim messages = Path.Combine(Path.GetTempPath(), "help_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim cloud As New CloudApiStandIn.CloudApi("http://127.0.0.1:8131/", messages)
        cloud.Start()
        Dim tran = _provider.BeginNoTransaction()
        Call New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, _provider, "UPDATE xmlconfigdata SET configdata = 'http://127.0.0.1:8131' WHERE configkey = 'apiURL'").ExecuteNonQuery()
        tran.Finish()
        Dim screen = _app.GlobalSettings.LocationVisitorScreen.First(Function(l) l.LocationID = _app.LocalSettings.LocationId)
        screen.IsShowHelpMessageAtKiosk = True
        screen.ActivateHelpSms = True
        screen.ActivateHelpSmsVisitorMobNo = True
        screen.ActivateHelpSmsReceiverMobileNo = "0709999999"
        screen.ActivateHelpSmsReceiverMessage = "Visitor at the kiosk needs help"
        Try
            OpenKiosk()
            Dim help = Field(Of MessageDialogUI)("_HelpMessagePage")
            For Each mobile In {"0701111111", "0702222222"}
                Run("btnHelpMessage_Click", Nothing, EventArgs.Empty)
                Dim send = Member(Of Button)(help, "btnOK")
                Assert.True(send.Visible)
                Member(Of TextBox)(help, "txtVisitorMobNo").Text = mobile
                Invoke(help, GetType(MessageDialogUI), "btnOK_Click", send, EventArgs.Empty)
                Pump(1000)
            Next
        Finally
            cloud.Stop()
            screen.IsShowHelpMessageAtKiosk = False
            screen.ActivateHelpSms = False
        End Try
        Dim sent = File.ReadAllLines(messages)
        Assert.Equal(2, sent.Length)
        Assert.Contains("0702222222", sent(1))
        Assert.Contains("0709999999", sent(1))
    End Sub

    <Fact>
    Public Sub HelpKeepsTheKioskRunningWhenTheCloudApiCannotBeReached()
        ' Nobody listens at the cloud address, so the send fails.
        Dim tran = _provider.BeginNoTransaction()
        Call New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, _provider, "UPDATE xmlconfigdata SET configdata = 'http://127.0.0.1:8131' WHERE configkey = 'apiURL'").ExecuteNonQuery()
        tran.Finish()
        Dim screen = _app.GlobalSettings.LocationVisitorScreen.First(Function(l) l.LocationID = _app.LocalSettings.LocationId)
        screen.IsShowHelpMessageAtKiosk = True
        screen.ActivateHelpSms = True
        screen.ActivateHelpSmsReceiverMobileNo = "0709999999"
        screen.ActivateHelpSmsReceiverMessage = "Visitor at the kiosk needs help"
        Try
            OpenKiosk()
            Run("btnHelpMessage_Click", Nothing, EventArgs.Empty)
            ' The send runs on a worker thread, where an exception ends the kiosk; the test host
            ' lets such exceptions pass, so the worker's body is run here.
            Dim failure = Record.Exception(Sub() Invoke(Field(Of MessageDialogUI)("_HelpMessagePage"), GetType(MessageDialogUI), "SendSms"))
            Assert.Null(failure)
        Finally
            screen.IsShowHelpMessageAtKiosk = False
            screen.ActivateHelpSms = False
        End Try
    End Sub

    <Fact>
    Public Sub EmergencyKeyListsWhoIsSignedIn()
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

    ''' <summary>The pixels of a cell of the Manager's visit list as it draws it.</summary>
    Private Shared Function Cell(ByVal column As SolveZo.Manager.App.VisitOccasionListColumnManager.ColumnTypeEnum, ByVal vo As VisitOccasion) As Integer()
        Dim renderer As New SolveZo.Manager.App.VisitOccasionListViewRenderer
        renderer.SetFont(New System.Drawing.Font("Arial", 9))
        Using picture As New System.Drawing.Bitmap(200, 48), gfx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(picture)
            renderer.DrawPart(New SolveZo.Manager.App.VisitOccasionListColumnManager.VisitOccasionColumnHeader(column, ""), column, vo, New System.Drawing.Rectangle(0, 0, 200, 48), gfx, Nothing, False)
            Return (From y In Enumerable.Range(0, 48) From x In Enumerable.Range(0, 200) Select picture.GetPixel(x, y).ToArgb()).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub EmergencyList_ShowsTheVisitorIdAndParkingColumnsOfTheManagersList()
        ' The kiosk's emergency list is the Manager's list with the columns the Manager's user
        ' picked, drawn in the kiosk, where the Manager's application is not.
        Dim vo As New VisitOccasion With {.Visitor = New SolveZo.BusinessObjects.Visitor("Eva Evacuee", "ACME"), .GroupName = "K-000007"}
        vo.Visitor.ID.Number = 7
        _app.GlobalSettings.VisitorIDPrefix = "K-"
        Try
            Assert.Equal(Cell(SolveZo.Manager.App.VisitOccasionListColumnManager.ColumnTypeEnum.GroupName, vo), Cell(SolveZo.Manager.App.VisitOccasionListColumnManager.ColumnTypeEnum.VisitorID, vo))
            Assert.Equal(Cell(SolveZo.Manager.App.VisitOccasionListColumnManager.ColumnTypeEnum.GroupName, New VisitOccasion), Cell(SolveZo.Manager.App.VisitOccasionListColumnManager.ColumnTypeEnum.ParkingTicketResponse, vo))
        Finally
            _app.GlobalSettings.VisitorIDPrefix = String.Empty
        End Try
    End Sub

End Class
