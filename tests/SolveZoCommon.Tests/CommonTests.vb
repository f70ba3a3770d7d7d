Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Provider.Sqlite

''' <summary>
''' The sign-in and sign-out commands and the settings reload of the application base on a new
''' database of the SQLite stand-in, and the badge document of a visit.
''' </summary>
Public Class CommonTests

    Private Class TestApplication
        Inherits SolveZoApplicationBase

        Protected Overrides Function CreateNewMainDialog() As Form
            Return New Form
        End Function

        Public Sub LoadSettings()
            OnProviderLoaded()
        End Sub
    End Class

    Private Class SignInForm
        Implements CheckInCommand.ICheckinUI

        Public Answers As SurveyAnswer.List

        Public Sub PopulateRequest(request As BsApplicationCheckin.CheckinRequest) Implements CheckInCommand.ICheckinUI.PopulateRequest
            request.UserAnswerList = Answers
            request.NewVisitorName = "Anna Visitor"
            request.NewVisitorCompany = "ACME"
            request.NewHostName = "Hugo Host"
            request.IsSendNotificationToHost = False
        End Sub

        Public Sub FingerpintManager_ApplyScannedVisitor(mVisitor As Visitor) Implements CheckInCommand.ICheckinUI.FingerpintManager_ApplyScannedVisitor
        End Sub
    End Class

    Private Shared Function NewApplication() As TestApplication
        Dim provider As New SqliteSolveZoProvider()
        SolveZo.BusinessServices.ServiceManager.CurrentProvider = provider
        provider.Setup("Data Source=" & Path.Combine(Path.GetTempPath(), "solvezo_" & Guid.NewGuid().ToString("N") & ".db"))
        Dim app As New TestApplication()
        app.LoadSettings()
        Return app
    End Function

    Private Shared Function OpenVisits(name As String) As Long
        Dim provider = CType(SolveZo.BusinessServices.ServiceManager.CurrentProvider, SqliteSolveZoProvider)
        Dim tran = provider.BeginNoTransaction()
        Try
            Dim cmd As New SqlTransactionCommand(tran, provider, "SELECT COUNT(*) FROM visitoccasion o INNER JOIN visitor v ON v.id = o.visitorid " &
                                                 "WHERE v.fullname = @name AND o.starttime2 IS NOT NULL AND o.endtime IS NULL AND o.isrowdeleted = 0")
            cmd.AddNamedParameter("name", name)
            Return cmd.ExecuteScalarInt64(0)
        Finally
            tran.Finish()
        End Try
    End Function

    <Fact>
    Public Sub CheckIn_SavesASignedInVisit_AndCheckOut_SignsItOut()
        Dim app = NewApplication()
        Dim checkIn As New CheckInCommand()

        checkIn.Execute(New SignInForm())

        Assert.True(checkIn.SavedOccasion.LoginTime.HasValue)
        Assert.Equal("Hugo Host", checkIn.SavedOccasion.Host.FullName)
        Assert.Equal(1L, OpenVisits("Anna Visitor"))

        Call New CheckOutCommand().Execute(Nothing, New List(Of VisitOccasion) From {checkIn.SavedOccasion}, VisitOccasion.SourceType.Panel, False, "SolveZo")

        Assert.Equal(0L, OpenVisits("Anna Visitor"))
    End Sub

    <Fact>
    Public Sub CheckIn_StoresTheSurveyAnswersWithTheVisit()
        Dim app = NewApplication()
        Assert.NotEmpty(app.GlobalSettings.VisitorScreenLanguage.LanguageList)
        VisitBadgePrintDoc.Survey = New Survey With {.Name = "Safety"}
        Dim answer As New SurveyAnswer("Q1") With {.Text = "Helmet needed?"}
        answer.Answers.AddRange({"Yes", "Always"})
        Dim form As New SignInForm()
        form.Answers = New SurveyAnswer.List From {answer}
        Dim checkIn As New CheckInCommand()

        checkIn.Execute(form)

        Dim provider = CType(SolveZo.BusinessServices.ServiceManager.CurrentProvider, SqliteSolveZoProvider)
        Dim tran = provider.BeginNoTransaction()
        Try
            Dim cmd As New SqlTransactionCommand(tran, provider, "SELECT answertext FROM visitorsurveyhistory WHERE visitoccasionid = @id AND questiontext = @q")
            cmd.AddNamedParameter("id", checkIn.SavedOccasion.ID.Number)
            cmd.AddNamedParameter("q", "Helmet needed?")
            Assert.Equal("Yes, Always", cmd.ExecuteScalar())
        Finally
            tran.Finish()
            VisitBadgePrintDoc.Survey = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub NewDatabase_KioskHasTheEnglishCourierLogin_AndTheEnglishTextsHaveNoPlaceholder()
        Dim app = NewApplication()
        Dim english = app.GlobalSettings.VisitorScreenLanguage.LanguageList.Single(Function(l) l.ID = VisitorScreenLanguageSettings.LANGID_ENG)
        Assert.Equal("Courier Login", english.GetElementValue("Courier Login"))

        Dim strings = New ManagerResources().Strings
        Dim placeholders = {"Header", "Info", "Info text", "Info header text", "Top info text", "Top info header text", "Page close"}
        For Each f In GetType(ManagerStringTable).GetFields().Where(Function(x) x.FieldType Is GetType(String))
            Dim text = CStr(f.GetValue(strings))
            Assert.False(placeholders.Contains(text) OrElse text.StartsWith("User confirm"), f.Name & ": " & text)
        Next
    End Sub

    <Fact>
    Public Sub NewDatabase_TheStandardBadgeDrawsTheVisitsNames()
        Dim app = NewApplication()
        Dim badge = BadgeHandler.GetStandardBadge(app.GlobalSettings, app.LocalSettings, "")
        Assert.Equal({"Visitor.FullName", "Visitor.Company", "Host.FullName"}, badge.BadgePrintSetting.ControlInfoList.Where(Function(c) c.DBColumnMapping <> "").Select(Function(c) c.DBColumnMapping))
    End Sub

    <Fact>
    Public Sub GlobalSettings_AreReloaded_OnlyAfterAnotherPcSavedThem()
        Dim app = NewApplication()
        Dim loaded = app.GlobalSettings
        Assert.False(app.ReloadGlobalSettingsIfNeeded())

        Threading.Thread.Sleep(1100)
        Dim otherPc As New BsGlobalSettingsGet()
        otherPc.Execute()
        otherPc.Result.SyncPcName = "OTHER-PC"
        Call New BsGlobalSettingsSave(otherPc.Result).Execute()

        Assert.True(app.ReloadGlobalSettingsIfNeeded())
        Assert.NotSame(loaded, app.GlobalSettings)
        Assert.Equal("OTHER-PC", app.GlobalSettings.SyncPcName)
        Assert.False(app.ReloadGlobalSettingsIfNeeded())
    End Sub

    <Fact>
    Public Sub BadgeDocument_PrintsTheVisitFields_AndReplacesTheMacros()
        Dim vo As New VisitOccasion()
        vo.Visitor.FullName = "Anna Visitor"
        vo.Visitor.Company = "ACME"
        vo.Host.FullName = "Hugo Host"
        Dim badge As New Badge()
        Dim name As New ControlInfo With {.ControlType = "label", .DBColumnMapping = "Visitor.FullName", .ControlWidth = 200, .ControlHeight = 20}
        Dim text As New ControlInfo With {.ControlType = "TextField", .ControlInput = "Welcome, #HostName# waits for #VisitorCompany#", .ControlPositionY = 30, .ControlWidth = 200, .ControlHeight = 20}
        Dim code As New ControlInfo With {.ControlType = "qrcode", .ControlPositionY = 60, .ControlWidth = 80, .ControlHeight = 80}
        badge.BadgePrintSetting.ControlInfoList.AddRange({name, text, code})
        Dim doc As New VisitBadgePrintDoc(vo, badge, New SolveZoGlobalSettings())

        Assert.Equal("Anna Visitor", doc.GetText(name))
        Assert.Equal("Welcome, Hugo Host waits for ACME", doc.GetText(text))
        Using page As New Bitmap(210, 330), gfx = Graphics.FromImage(page)
            gfx.Clear(Color.White)
            doc.Draw(gfx)
            Dim dark = Enumerable.Range(0, 80 * 80).Count(Function(i) page.GetPixel(i Mod 80, 60 + i \ 80).GetBrightness() < 0.5)
            Assert.True(dark > 0, "the QR code is drawn where the badge places it")
        End Using
    End Sub

End Class
