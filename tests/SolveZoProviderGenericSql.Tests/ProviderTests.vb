Imports System.Xml.Serialization
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The provider as a program gets it: named by a provider settings file, loaded by
''' ProviderAssemblyLoader, its database made by its own Setup (on the SQLite stand-in).
''' </summary>
Public Class ProviderTests

    Private Shared ReadOnly Provider As ISolveZoServiceProvider = LoadProvider()

    Private Shared Function LoadProvider() As ISolveZoServiceProvider
        Dim folder = Path.Combine(Path.GetTempPath(), "solvezo_provider_" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Dim info As New ProviderInfo With {
            .ProviderAssembly = "SolveZo.Provider.Sqlite.dll",
            .ProviderClass = "SqliteSolveZoProvider",
            .ProviderConnectionString = "Data Source=" & Path.Combine(folder, "solvezo.db")}
        Environment.CurrentDirectory = folder
        Using file As New FileStream(ProviderInfo.GetProviderSettingsFileName(), FileMode.Create)
            Call New XmlSerializer(GetType(ProviderInfo)).Serialize(file, info)
        End Using

        info = ProviderInfo.Load("SolveZoProviderTests")
        Dim p = New ProviderAssemblyLoader().Load(info)
        p.Setup(info.ProviderConnectionString)
        SolveZo.BusinessServices.ServiceManager.CurrentProvider = DirectCast(p, ISolveZoServiceProvider)
        Return SolveZo.BusinessServices.ServiceManager.CurrentProvider
    End Function

    ''' <summary>
    ''' Runs the work as a business service in a new session, as the programs do.
    ''' </summary>
    Private Class Work
        Inherits BusinessService

        Private _work As Action(Of ServiceSession)

        Public Sub New(ByVal work As Action(Of ServiceSession))
            _work = work
        End Sub

        Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
            _work(session)
        End Sub
    End Class

    Private Shared Sub Run(ByVal work As Action(Of ServiceSession))
        Call New ServiceSession().ExecuteService(New Work(work))
    End Sub

    Private Shared Function GetVisitor(ByVal id As Long) As Visitor
        Dim result As Visitor = Nothing
        Run(Sub(s) result = Provider.Visitor.Get(s.Transaction, id, New IVisitorServices.GetListOptions()))
        Return result
    End Function

    Private Shared Function SaveVisitor(ByVal session As ServiceSession, ByVal name As String) As Visitor
        Dim v As New Visitor With {.FullName = name, .Company = "ACME", .Email = "visitor@example.org"}
        Provider.Visitor.Save(session.Transaction, v, New IVisitorServices.GetSaveOptions())
        Return v
    End Function

    <Fact>
    Public Sub ServiceSession_CommitsOnSuccess_AndRollsBackWhenAServiceThrows()
        Dim committed As Visitor = Nothing
        Run(Sub(s) committed = SaveVisitor(s, "Committed Visitor"))

        Dim rolledBack As Visitor = Nothing
        Assert.Throws(Of InvalidOperationException)(
            Sub() Run(Sub(s)
                          rolledBack = SaveVisitor(s, "Rolled Back Visitor")
                          Throw New InvalidOperationException("the service fails")
                      End Sub))

        Assert.Equal("Committed Visitor", GetVisitor(committed.ID.Number).FullName)
        Assert.True(rolledBack.HasIdentity)
        Assert.Null(GetVisitor(rolledBack.ID.Number))
    End Sub

    <Fact>
    Public Sub VisitorHostVisitAndSettings_ReadBackAsSaved()
        Dim host As New Host With {.FullName = "Hanna Host", .Email = "hanna@example.org", .Department = "Sales"}
        Dim vo As New VisitOccasion
        Dim login As New Date(2026, 3, 4, 9, 30, 0)
        Run(Sub(s)
                vo.Visitor = SaveVisitor(s, "Vera Visitor")
                Provider.Host.Save(s.Transaction, host)
                vo.Host = host
                vo.LoginTime = New NullableDate(login)
                Provider.VisitOccasion.Save(s, vo)
                Dim settings = Provider.Settings.GetGlobal(s.Transaction)
                settings.VisitorIDPrefix = "RT-"
                settings.ForceManualLogOut = True
                settings.AutoLogoutVisitorAtTime = New Date(2026, 1, 2, 18, 30, 0)
                settings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Rco
                settings.HostFilterListAtWebPrebook.Add(New FilterCondition With {.FieldType = FieldType.Department, .ConditionType = ConditionType.IsEqualTo, .Value = "Sales"})
                Provider.Settings.SaveGlobal(s.Transaction, settings)
            End Sub)

        Dim readVisitor = GetVisitor(vo.Visitor.ID.Number)
        Assert.Equal({"Vera Visitor", "ACME", "visitor@example.org"}, {readVisitor.FullName, readVisitor.Company, readVisitor.Email})
        ' A second save of a stored visitor updates its row.
        readVisitor.FullName = "Vera Renamed"
        Run(Sub(s) Provider.Visitor.Save(s.Transaction, readVisitor, New IVisitorServices.GetSaveOptions()))
        Assert.Equal("Vera Renamed", GetVisitor(vo.Visitor.ID.Number).FullName)

        Dim readHost As Host = Nothing
        Dim visits As List(Of VisitOccasion) = Nothing
        Dim readSettings As SolveZoGlobalSettings = Nothing
        Run(Sub(s)
                readHost = Provider.Host.Get(s.Transaction, host.ID.Number, New IHostServices.GetListOptions())
                Dim options As New IVisitOccasionServices.GetListOptions With {
                    .FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorCardID,
                    .FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Equals,
                    .FieldFilterValue = vo.ID.Number}
                visits = Provider.VisitOccasion.GetList(New UserDefinedFieldSettings(), s, options)
                readSettings = Provider.Settings.GetGlobal(s.Transaction)
            End Sub)
        Assert.Equal({"Hanna Host", "hanna@example.org", "Sales"}, {readHost.FullName, readHost.Email, readHost.Department})
        Dim visit = Assert.Single(visits)
        Assert.Equal(login, visit.LoginTime.Value)
        Assert.Equal(vo.Visitor.ID.Number, visit.Visitor.ID.Number)
        Assert.Equal(host.ID.Number, visit.Host.ID.Number)
        Assert.Equal("RT-", readSettings.VisitorIDPrefix)
        Assert.True(readSettings.ForceManualLogOut)
        Assert.Equal(New Date(2026, 1, 2, 18, 30, 0), readSettings.AutoLogoutVisitorAtTime)
        Assert.Equal(PassageSystemSettings.PassageSystemModelTypes.Rco, readSettings.PassageSystemSetting.PassageSystemModelType)
        Assert.Equal("Sales", readSettings.HostFilterListAtWebPrebook.Single().Value)
    End Sub

    ''' <summary>
    ''' The old-visits list takes the visits signed in on an earlier day and still open, as the
    ''' main window counts them; the today list's search takes names that start with the text.
    ''' </summary>
    <Fact>
    Public Sub VisitLists_TakeTheDayAndTheNamePrefixTheyAskFor()
        Dim visits As New Dictionary(Of String, VisitOccasion)
        Run(Sub(s)
                For Each name In {"Ann Older", "Annika Today", "Joanna Today"}
                    Dim vo As New VisitOccasion With {.Visitor = SaveVisitor(s, name)}
                    vo.LoginTime = New NullableDate(If(name.EndsWith("Older"), Date.Now.AddDays(-2), Date.Now))
                    Provider.VisitOccasion.Save(s, vo)
                    visits(name) = vo
                Next
            End Sub)
        Dim names = Function(options As IVisitOccasionServices.GetListOptions)
                        Dim result As List(Of VisitOccasion) = Nothing
                        Run(Sub(s) result = Provider.VisitOccasion.GetList(New UserDefinedFieldSettings(), s, options))
                        Return result.Where(Function(v) visits.ContainsKey(v.Visitor.FullName)).Select(Function(v) v.Visitor.FullName).ToArray()
                    End Function
        Assert.Equal({"Ann Older"}, names(New IVisitOccasionServices.GetListOptions With {.DateFilter = IVisitOccasionServices.DateFilterType.OldVisitOccasions}))
        Assert.Equal({"Annika Today"}, names(New IVisitOccasionServices.GetListOptions With {
            .DateFilter = IVisitOccasionServices.DateFilterType.DayVisitsFilter, .FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorName,
            .FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.StartsWith, .FieldFilterValue = "Ann"}))
    End Sub

    ''' <summary>
    ''' Deleting locations from the location page soft-deletes the visits held there; the kiosk's
    ''' dropdown takes only its own location's visits, and the lists keep the whole description.
    ''' </summary>
    <Fact>
    Public Sub Locations_DeletedTakeTheirVisits_AndTheKioskListKeepsToItsLocation()
        Dim kept As New Location With {.LocationName = "Kept Office"}
        Dim gone As New Location With {.LocationName = "Closed Office"}
        Dim description = "Delivers the catering for the board meeting on Friday"
        Dim visits As New Dictionary(Of Location, VisitOccasion)
        Run(Sub(s)
                Dim host As New Host With {.FullName = "Lena Host"}
                Provider.Host.Save(s.Transaction, host)
                For Each place In {kept, gone}
                    Provider.Location.Save(s.Transaction, place)
                    Dim vo As New VisitOccasion With {.Visitor = New Visitor With {.FullName = "Kiosk " & place.LocationName, .Description = description},
                                                      .Host = host, .Location = place, .LoginTime = New NullableDate(Date.Now)}
                    Provider.Visitor.Save(s.Transaction, vo.Visitor, New IVisitorServices.GetSaveOptions())
                    Provider.VisitOccasion.Save(s, vo)
                    visits(place) = vo
                Next
            End Sub)

        Dim table As DataTable = Nothing
        Dim listed As List(Of VisitorHost) = Nothing
        Run(Sub(s)
                table = Provider.VisitorHost.GetDataTable(s, New IVisitorHostServices.GetListOptions With {
                    .LocalOption = IVisitorHostServices.LocalListOption.VisitorWithHost, .LocationID = kept.ID.Number, .DontShowVisitor = True})
                listed = Provider.VisitorHost.GetList(s, New IVisitorHostServices.GetListOptions With {.FieldFilterValue = "Kiosk Kept"})
            End Sub)
        Assert.Equal({"Kiosk Kept Office"}, table.Rows.Cast(Of DataRow)().Where(Function(r) Not IsDBNull(r("visitoccasionId")) AndAlso CLng(r("visitoccasionId")) <> 0).Select(Function(r) CStr(r("visitorname"))))
        Assert.Equal(description, listed.Single().Description)

        Run(Sub(s) Provider.Location.Delete(s, gone.ID.Number.ToString()))
        Dim open = Function(vo As VisitOccasion)
                       Dim result As List(Of VisitOccasion) = Nothing
                       Run(Sub(s) result = Provider.VisitOccasion.GetList(New UserDefinedFieldSettings(), s, New IVisitOccasionServices.GetListOptions With {
                           .FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorCardID,
                           .FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Equals,
                           .FieldFilterValue = vo.ID.Number}))
                       Return result.Count
                   End Function
        Assert.Equal({1, 0}, {open(visits(kept)), open(visits(gone))})
    End Sub

    ''' <summary>
    ''' Each computer's local settings keep their own contact pictures and their own stamp when
    ''' another computer saves its settings.
    ''' </summary>
    <Fact>
    Public Sub LocalSettings_OfEachComputerKeepTheirContactPicturesAndStamp()
        Dim load = Function(pc As String)
                       Dim result As SolveZoLocalSettings = Nothing
                       Run(Sub(s) result = Provider.Settings.GetLocal(s.Transaction, pc))
                       Return result
                   End Function
        For Each pc In {"KIOSK-A", "KIOSK-B"}
            Dim sets = load(pc)
            sets.SkypeContactList.Add(New SkypeContact With {.ID = Guid.NewGuid().ToString(), .SkypeName = pc, .ProfileImage = New System.Drawing.Bitmap(4, 4)})
            Run(Sub(s) Provider.Settings.SaveLocal(s.Transaction, sets, pc))
            Threading.Thread.Sleep(50)
        Next
        Dim a = load("KIOSK-A")
        Assert.True(a.LastUpdated.Value < load("KIOSK-B").LastUpdated.Value)

        Run(Sub(s) Provider.Settings.SaveLocal(s.Transaction, a, "KIOSK-A"))
        Assert.NotNull(load("KIOSK-B").SkypeContactList.Single().ProfileImage)
    End Sub

    ''' <summary>
    ''' The cloud message window of a visit asks for the host's messages only.
    ''' </summary>
    <Fact>
    Public Sub CloudMessages_OfOneSenderAreTheOnlyOnesListedForIt()
        Dim vo As New VisitOccasion
        Run(Sub(s)
                vo.Visitor = SaveVisitor(s, "Sms Visitor")
                Provider.VisitOccasion.Save(s, vo)
                For Each sender In {"Host", "Visitor", "Host"}
                    Dim insert As New Alnovik.Provider.GenericSql.SqlTransactionCommand(s.Transaction, DirectCast(Provider, Alnovik.Provider.GenericSql.IDBProvider),
                        "INSERT INTO CloudMessage (VisitOccasionID, SentFrom, MessageText) VALUES (@vo, @sender, @text)")
                    insert.AddNamedParameter("vo", vo.ID.Number)
                    insert.AddNamedParameter("sender", sender)
                    insert.AddNamedParameter("text", "from " & sender)
                    insert.ExecuteNonQuery()
                Next
            End Sub)

        Dim messages As CloudMessage.List = Nothing
        Run(Sub(s) messages = Provider.CloudMessage.GetColudMessageList(s.Transaction, vo.ID.Number, "host"))
        Assert.Equal({"from Host", "from Host"}, messages.Select(Function(m) m.MessageText))
    End Sub

    <Fact>
    Public Sub SoftDeletedRows_AreHiddenFromReads()
        Dim host As New Host With {.FullName = "Deleted Host"}
        Run(Sub(s) Provider.Host.Save(s.Transaction, host))
        Run(Sub(s) Provider.Host.Delete(s, host))

        Dim read As Host = Nothing
        Dim list As Host.List = Nothing
        Run(Sub(s)
                read = Provider.Host.Get(s.Transaction, host.ID.Number, New IHostServices.GetListOptions())
                list = Provider.Host.GetList(s.Transaction, New IHostServices.GetListOptions())
            End Sub)
        Assert.Null(read)
        Assert.DoesNotContain(list, Function(h) h.ID.Number = host.ID.Number)
    End Sub

    ''' <summary>
    ''' A store from before the badge list is upgraded: the standard and the parking badge each keep
    ''' the orientation of their own old print settings.
    ''' </summary>
    <Fact>
    Public Sub GlobalUpgrade_GivesEachBadgeItsOwnOrientation()
        Run(Sub(s)
                Dim settings = Provider.Settings.GetGlobal(s.Transaction)
                settings.GlobalVersion = 0
                settings.BatchPrintSettings.printOrientation = PrintOrientation.Horizontal
                settings.BatchParkingPrintSettings.printOrientation = PrintOrientation.Vertical
                Provider.Settings.SaveGlobal(s.Transaction, settings)
            End Sub)
        Provider.Settings.UpdateGlobalVersion()

        Dim badges As List(Of Badge) = Nothing
        Run(Sub(s) badges = Provider.Settings.GetGlobal(s.Transaction).BadgeList)
        Assert.Equal(CShort(PrintOrientation.Horizontal), badges.Single(Function(b) b.InternalName = "__standard_badge_name").BadgePrintLayout.printOrientation)
        Assert.Equal(CShort(PrintOrientation.Vertical), badges.Single(Function(b) b.InternalName = "__parking_badge_name").BadgePrintLayout.printOrientation)
    End Sub

    ''' <summary>
    ''' A kiosk entry from before the location Guids (its Guid empty) keeps its settings through the
    ''' global upgrade and takes its location's Guid.
    ''' </summary>
    <Fact>
    Public Sub GlobalUpgrade_KeepsAKioskEntryWithoutGuid()
        Dim location As Location = Nothing
        Run(Sub(s)
                location = Provider.Location.GetList(s.Transaction).First()
                Dim settings = Provider.Settings.GetGlobal(s.Transaction)
                settings.GlobalVersion = 91
                settings.LocationVisitorScreen.Clear()
                settings.LocationVisitorScreen.Add(New LocationVisitorScreenSettings With {.LocationID = location.ID.Number, .WebSingInDomainName = "kiosk.example.org"})
                Provider.Settings.SaveGlobal(s.Transaction, settings)
            End Sub)
        Provider.Settings.UpdateGlobalVersion()

        Dim screen As LocationVisitorScreenSettings = Nothing
        Run(Sub(s) screen = Provider.Settings.GetGlobal(s.Transaction).LocationVisitorScreen.Single(Function(x) x.LocationID = location.ID.Number))
        Assert.Equal("kiosk.example.org", screen.WebSingInDomainName)
        Assert.Equal(location.ID.UniqueGUID, screen.LocationGuid)
    End Sub

    <Fact>
    Public Sub ApiUrl_ReadsBackWhole()
        Const url As String = "https://sync.cloud.example.org/api/v2/solvezo"
        Run(Sub(s) Provider.ASync.UpdateAPIurlLastSyncRowVersion(s.Transaction, 7, url, "500"))
        Dim text As String = Nothing
        Run(Sub(s) text = Provider.ASync.GetAPIurl(s.Transaction))
        Assert.Equal(url & "#500", text)
    End Sub

    ''' <summary>
    ''' A deleted survey no longer holds its location against the activation of another survey.
    ''' </summary>
    <Fact>
    Public Sub SurveyActivation_IgnoresADeletedSurvey()
        Dim place As New Location With {.LocationName = "Survey Office"}
        Dim old As New Survey With {.Name = "Old Safety", .Status = "Active", .LanguageID = "eng"}
        Dim fresh As New Survey With {.Name = "New Safety", .Status = "Active", .LanguageID = "eng"}
        Run(Sub(s)
                Provider.Location.Save(s.Transaction, place)
                Provider.Survey.Save(s.Transaction, old)
                Provider.SurveyLocation.Save(s.Transaction, New SurveyLocation With {.SurveyId = old.ID.Number, .LocationId = place.ID.Number})
                Provider.Survey.Save(s.Transaction, fresh)
            End Sub)
        fresh.SurveyAllowedLocationList.Add(place)
        Dim active = Function()
                         Dim result As Boolean
                         Run(Sub(s) result = Provider.Survey.AlreadyActiveted(s.Transaction, fresh))
                         Return result
                     End Function
        Assert.True(active())
        Run(Sub(s) Provider.Survey.Delete(s, old))
        Assert.False(active())
    End Sub

    ''' <summary>
    ''' The date search of the survey list finds the surveys made within the days asked for
    ''' under a culture that writes the day first.
    ''' </summary>
    <Fact>
    Public Sub SurveyFind_TakesTheDatesUnderADayFirstCulture()
        Dim survey As New Survey With {.Name = "Dated Survey", .Status = "Inactive", .LanguageID = "eng",
                                       .CreatedDate = New NullableDate(New Date(2026, 3, 5, 10, 0, 0))}
        Run(Sub(s) Provider.Survey.Save(s.Transaction, survey))
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Dim found As Survey.List = Nothing
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Run(Sub(s) found = Provider.Survey.Find(s.Transaction, "", New Date(2026, 3, 4), New Date(2026, 3, 6)))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal({"Dated Survey"}, found.Select(Function(x) x.Name))
    End Sub

    ''' <summary>
    ''' A user taken out of their only group can no longer sign in.
    ''' </summary>
    <Fact>
    Public Sub LoginUser_TakenOutOfTheGroup_IsRefused()
        Dim user As New User With {.UserName = "gina.group", .DisplayName = "Gina Group", .Password = "secret"}
        Dim group As New Group With {.GroupName = "Reception Desk"}
        Dim login = Function()
                        Dim result As User = Nothing
                        Run(Sub(s) result = Provider.User.GetLoginUser(s.Transaction, "gina.group"))
                        Return result
                    End Function
        Run(Sub(s)
                Provider.User.Save(s.Transaction, user)
                Provider.Group.Save(s.Transaction, group)
                group.AllowedUserList.Add(user)
                Provider.Group.SaveAll(s.Transaction, group, New AllowedUserList())
            End Sub)
        Assert.NotNull(login())

        group.AllowedUserList.Clear()
        Run(Sub(s) Provider.Group.SaveAll(s.Transaction, group, New AllowedUserList From {user}))
        Assert.Null(login())
    End Sub

    ''' <summary>
    ''' A stored object of a nonzero version is gone once its key is deleted.
    ''' </summary>
    <Fact>
    Public Sub ConfigData_DeletedKeyOfAVersion_IsGone()
        Dim manager As New XmlConfigDataManager()
        Dim db = DirectCast(Provider, Alnovik.Provider.GenericSql.IDBProvider)
        Run(Sub(s) manager.SaveObject("testkey", "stored text", s.Transaction, db, 3))
        Run(Sub(s) manager.DelObject("testkey", String.Empty, s.Transaction, db))
        Dim loaded As Object = "not read"
        Run(Sub(s) loaded = manager.LoadObject("testkey", GetType(String), s.Transaction, db, 3))
        Assert.Null(loaded)
    End Sub

End Class
