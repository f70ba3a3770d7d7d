Imports Newtonsoft.Json.Linq
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

''' <summary>
''' The administration jobs in the started Manager, on a new database.
''' </summary>
Public Class AdministrationTests

    <Fact>
    Public Sub LocalSettings_ShownSavedAndReloaded()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(LocalSettingsUI.Provider)
                Dim page As LocalSettingsUI = Assert.IsType(Of LocalSettingsUI)(app.Pages.ActivePage)
                Dim hideCompany As CheckBox = Find(Of CheckBox)(page, "chkHideCompanyField")
                hideCompany.Checked = Not app.LocalSettings.HideCompanyField
                Dim expected As Boolean = hideCompany.Checked
                Assert.True(page.SavePage())
                Dim reload As New BsLocalSettingsGet()
                reload.Execute()
                Assert.Equal(expected, reload.Result.HideCompanyField)
            End Sub)
    End Sub

    <Fact>
    Public Sub Survey_CreatedAndSaved()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(CreateSurveyUI.Provider)
                Dim page As CreateSurveyUI = Assert.IsType(Of CreateSurveyUI)(app.Pages.ActivePage)
                Assert.False(page.SaveSurvey())
                Find(Of TextBox)(page, "Name").Text = "Welcome"
                Assert.True(page.SaveSurvey())
                Dim surveys As New BsSurveyFind("Welcome", Date.Today.AddDays(-1), Date.Today.AddDays(1))
                surveys.Execute()
                Assert.Single(surveys.Result)
            End Sub)
    End Sub

    <Fact>
    Public Sub Survey_LocationChosenInTheList_IsSaved()
        WithMainWindow(
            Sub(app)
                Dim survey As New Survey With {.Name = "Welcome", .CreatedDate = New Alnovik.BusinessServices.NullableDate(Date.Now)}
                Call New BsSurveySave(survey).Execute()
                Call New BsLocationSave(New Location With {.LocationName = "Annex"}).Execute()
                app.Pages.TryShowPage(SurveyListUI.Provider)
                Dim list As Control = DirectCast(app.Pages.ActivePage, Control)
                Dim surveys As ListView = Find(Of ListView)(list, "lvwSurveys")
                surveys.SelectedItems.Clear()
                surveys.Items.Cast(Of ListViewItem)().Single(Function(row) row.SubItems(1).Text = "Welcome").Selected = True
                OnDialog(Of SelectLocationUI)(Sub() Find(Of ToolStrip)(list, "tlsList").Items("tsbSurveysLocation").PerformClick(),
                    Sub(dlg)
                        Check(Find(Of TreeView)(dlg, "trvLocations"), "Annex")
                        Press(dlg, "btnOK")
                    End Sub)
                Dim links As New BsSurveyLocationFind(survey.ID.Number, 0)
                links.Execute()
                Assert.NotNull(links.Result)
                Assert.Equal("Annex", surveys.SelectedItems(0).SubItems(4).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Question_NewAfterEditingOne_StartsFromTheBlankSizes()
        WithMainWindow(
            Sub(app)
                Dim edited As New Question("Helmet") With {.Text = "Wear a helmet?", .Type = "single", .HorizontalSize = 200, .VerticalSize = 300}
                edited.Choices.Add("Yes")
                edited.Answers.Add("Yes")
                edited.ChoiceXml = edited.ToChoiceXml()
                edited.AnswerXml = edited.ToAnswerXml()
                Call New BsQuestionSave(edited).Execute()
                app.Pages.TryShowPage(SurveyListUI.Provider)
                Dim list As Control = DirectCast(app.Pages.ActivePage, Control)
                Dim tabs As TabControl = Find(Of TabControl)(list, "tcSurveyQuestion")
                tabs.SelectedTab = tabs.TabPages("tpQuestions")
                Find(Of ListView)(list, "lvwQuestions").Items(0).Selected = True
                Dim tools As ToolStrip = Find(Of ToolStrip)(list, "ToolStrip1")
                tools.Items("tsbQuestionEdit").PerformClick()
                Dim page As SingleSelectQuestionTypeUI = Assert.IsType(Of SingleSelectQuestionTypeUI)(app.Pages.ActivePage)
                Assert.Equal(200D, Find(Of NumericUpDown)(page, "numHorizontal").Value)
                app.Pages.TryShowPage(SurveyListUI.Provider)
                OnDialog(Of QuestionTypeUI)(Sub() tools.Items("tsbQuestionNew").PerformClick(),
                    Sub(dlg)
                        Assert.Equal(4, Find(Of ComboBox)(dlg, "cbQuestionTypes").Items.Count)
                        Press(dlg, "btnNext")
                    End Sub)
                Assert.Same(page, app.Pages.ActivePage)
                Assert.Equal({False, False}, {Find(Of CheckBox)(page, "chkStretchText").Checked, Find(Of CheckBox)(page, "chkActivateSignArea").Checked})
                Assert.Equal({60D, 60D}, {Find(Of NumericUpDown)(page, "numHorizontal").Value, Find(Of NumericUpDown)(page, "numVertical").Value})
            End Sub)
    End Sub

    <Fact>
    Public Sub AddManyUsers_SavesOneUserPerLine()
        WithMainWindow(
            Sub(app)
                Dim users As User.List = ImportUserUI.SaveUsers("anna;Anna Reception;anna@example.org, bo" & vbCrLf & " ;nobody")
                Assert.Equal(2, users.Count)
                Dim saved As User.List = app.GetUsers()
                Assert.Equal("Anna Reception", saved.Single(Function(u) u.UserName = "anna").DisplayName)
                Assert.Equal("bo", saved.Single(Function(u) u.UserName = "bo").DisplayName)
            End Sub)
    End Sub

    <Fact>
    Public Sub GDPRSettings_ShownSavedAndReloaded()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(GDPRSettingsUI.Provider)
                Dim page As GDPRSettingsUI = Assert.IsType(Of GDPRSettingsUI)(app.Pages.ActivePage)
                Find(Of CheckBox)(page, "IsAnonymousVisitorInfo").Checked = True
                Find(Of TextBox)(page, "AnonymousVisitorInfoDays").Text = "x"
                Assert.False(page.SavePage())
                Find(Of TextBox)(page, "AnonymousVisitorInfoDays").Text = "30"
                Assert.True(page.SavePage())
                Dim reload As New BsGDPRSettingsGet(Nothing)
                reload.Execute()
                Assert.True(reload.Result.IsAnonymousVisitorInfo)
                Assert.Equal(30, reload.Result.AnonymousVisitorInfoDays)
            End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the button; where the licence dialog is open the main window waits disabled behind
    ''' it, so the click is raised as its Click event.
    ''' </summary>
    Private Shared Sub Press(ByVal owner As Control, ByVal name As String)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of Button)(owner, name), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Does open, which shows a modal dialog of type T; while the dialog waits, fill is run on it
    ''' (it ends the dialog). What fill threw is thrown here.
    ''' </summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal open As Action, ByVal fill As Action(Of T))
        Dim failure As Exception = Nothing
        Dim filled As Boolean = False
        Dim idle As EventHandler = Nothing
        idle = Sub(s, e)
                   Dim dlg As T = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                   If dlg Is Nothing Then Return
                   RemoveHandler Application.Idle, idle
                   filled = True
                   Try
                       fill(dlg)
                   Catch ex As Exception
                       failure = ex
                       dlg.Close()
                   End Try
               End Sub
        AddHandler Application.Idle, idle
        Try
            open()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Assert.True(filled)
    End Sub

    Private Shared Sub Check(ByVal tree As TreeView, ByVal name As String)
        tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = name).Checked = True
    End Sub

    <Fact>
    Public Sub User_AddedAndEditedWithGroupAndLocationScope()
        WithMainWindow(
            Sub(app)
                Call New BsGroupSaveAll(New Group With {.GroupName = "Front desk"}, New AllowedUserList).Execute()
                Call New BsLocationSave(New Location With {.LocationName = "Annex"}).Execute()
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim page As UserPage = Find(Of UserPage)(app.Pages.ActivePage, "lstUserPage")
                OnDialog(Of AddEditUserUI)(Sub() Press(page, "btnAdd"),
                    Sub(dlg)
                        Find(Of TextBox)(dlg, "txtUserName").Text = "anna"
                        Find(Of TextBox)(dlg, "txtDisplayName").Text = "Anna"
                        Check(Find(Of TreeView)(dlg, "trvGroups"), "Front desk")
                        Check(Find(Of TreeView)(dlg, "trvLocations"), "Annex")
                        Press(dlg, "btnOK")
                    End Sub)
                Dim users As ListView = Find(Of ListView)(page, "lvwUsers")
                Assert.Equal("Annex", users.SelectedItems(0).SubItems(2).Text)
                OnDialog(Of AddEditUserUI)(Sub() Press(page, "btnEdit"),
                    Sub(dlg)
                        Assert.True(Find(Of TreeView)(dlg, "trvGroups").Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Front desk").Checked)
                        Find(Of TextBox)(dlg, "txtDisplayName").Text = "Anna Reception"
                        Press(dlg, "btnOK")
                    End Sub)
                Dim user As User = app.GetUsers().Single(Function(u) u.UserName = "anna")
                Assert.Equal("Anna Reception", user.DisplayName)
                Assert.Equal("Front desk", app.GetAllowedGroupList(user).Single().GroupName)
                Assert.Equal("Annex", app.GetAllowedLocationList(user).Single().LocationName)
            End Sub)
    End Sub

    <Fact>
    Public Sub User_CommandsSavedAfterAMobileOnlyGroupIsUnchecked()
        WithMainWindow(
            Sub(app)
                Call New BsGroupSaveAll(New Group With {.GroupName = "Mobile", .MobileUserOnly = 1}, New AllowedUserList).Execute()
                Call New BsLocationSave(New Location With {.LocationName = "Annex"}).Execute()
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim page As UserPage = Find(Of UserPage)(app.Pages.ActivePage, "lstUserPage")
                OnDialog(Of AddEditUserUI)(Sub() Press(page, "btnAdd"),
                    Sub(dlg)
                        Find(Of TextBox)(dlg, "txtUserName").Text = "bo"
                        Find(Of TextBox)(dlg, "txtDisplayName").Text = "Bo"
                        Dim groups As TreeView = Find(Of TreeView)(dlg, "trvGroups")
                        Check(groups, "Mobile")
                        groups.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Mobile").Checked = False
                        Check(Find(Of TreeView)(dlg, "trvLocations"), "Annex")
                        Press(Find(Of Control)(dlg, "lstUserCommandList"), "btnSelectAll")
                        Press(dlg, "btnOK")
                    End Sub)
                Assert.NotEmpty(app.GetAllowedCommandList(app.GetUsers().Single(Function(u) u.UserName = "bo"), "__user"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Users_EditedTogether_TheirRowsShowTheNewGroup()
        WithMainWindow(
            Sub(app)
                Call New BsGroupSaveAll(New Group With {.GroupName = "Front desk"}, New AllowedUserList).Execute()
                ImportUserUI.SaveUsers("anna;Anna" & vbCrLf & "bo;Bo")
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim page As UserPage = Find(Of UserPage)(app.Pages.ActivePage, "lstUserPage")
                page.ShowUserList()
                Dim users As ListView = Find(Of ListView)(page, "lvwUsers")
                For Each row As ListViewItem In users.Items
                    row.Selected = True
                Next
                OnDialog(Of MultiEditUserUI)(Sub() Press(page, "btnEdit"),
                    Sub(dlg)
                        Check(Find(Of TreeView)(dlg, "trvGroups"), "Front desk")
                        Find(Of TreeView)(dlg, "trvLocations").Nodes(0).Checked = True
                        Press(dlg, "btnOK")
                    End Sub)
                Assert.Equal({"Front desk", "Front desk"}, users.Items.Cast(Of ListViewItem)().Select(Function(row) row.SubItems(3).Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub Users_EditedTogether_KeepTheirOwnNamesWithCommas()
        WithMainWindow(
            Sub(app)
                Call New BsUserSave(New User.List From {New User With {.UserName = "anna", .DisplayName = "Svensson, Anna"},
                                                        New User With {.UserName = "bo", .DisplayName = "Bo", .Comments = "Desk 1, floor 2"}}).Execute()
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim page As UserPage = Find(Of UserPage)(app.Pages.ActivePage, "lstUserPage")
                page.ShowUserList()
                For Each row As ListViewItem In Find(Of ListView)(page, "lvwUsers").Items
                    row.Selected = True
                Next
                OnDialog(Of MultiEditUserUI)(Sub() Press(page, "btnEdit"),
                    Sub(dlg)
                        Find(Of TreeView)(dlg, "trvLocations").Nodes(0).Checked = True
                        Press(dlg, "btnOK")
                    End Sub)
                Dim saved As User.List = app.GetUsers()
                Assert.Equal("Svensson, Anna", saved.Single(Function(u) u.UserName = "anna").DisplayName)
                Assert.Equal({"Bo", "Desk 1, floor 2"}, saved.Where(Function(u) u.UserName = "bo").Select(Function(u) {u.DisplayName, u.Comments}).Single())
            End Sub)
    End Sub

    <Fact>
    Public Sub Location_AddedAndEdited()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim tabs As TabControl = Find(Of TabControl)(app.Pages.ActivePage, "tabUserFunction")
                tabs.SelectedTab = tabs.TabPages("tbpgLocation")
                Dim page As LocationPage = Find(Of LocationPage)(tabs, "lstLocationPage")
                Dim enter As Action(Of String, String) =
                    Sub(button, name) OnDialog(Of AddEditLocationUI)(Sub() Press(page, button),
                        Sub(dlg)
                            dlg.Controls.OfType(Of TableLayoutPanel)().Single().Controls.OfType(Of TextBox)().Single().Text = name
                            DirectCast(dlg.AcceptButton, Button).PerformClick()
                        End Sub)
                enter("btnAdd", "Annex")
                enter("btnEdit", "Annex North")
                Assert.Equal("Annex North", Find(Of ListView)(page, "lvwLocations").SelectedItems(0).Text)
                Assert.Equal(2, app.GetLocations().Count)
                Assert.Single(app.GetLocations(), Function(l) l.LocationName = "Annex North")
            End Sub)
    End Sub

    <Fact>
    Public Sub UserDefinedListField_SavedWithItsValues()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(UserDefinedFieldSettingsUI.Provider)
                Dim page As UserDefinedFieldSettingsUI = Assert.IsType(Of UserDefinedFieldSettingsUI)(app.Pages.ActivePage)
                Find(Of CheckBox)(page, "chkActiveList1").Checked = True
                Find(Of TextBox)(page, "txtNameList1").Text = "Department"
                For Each value As String In {"Sales", "IT"}
                    OnDialog(Of AddUserDefinedListValueUI)(Sub() Press(page, "btnValueAdd1"),
                        Sub(dlg)
                            dlg.InputText = value
                            Press(dlg, "btnOk")
                        End Sub)
                Next
                Assert.Equal(2, Find(Of ListBox)(page, "lstValues1").Items.Count)
                Assert.True(page.SavePage())
                Dim reload As New BsGlobalSettingsGet()
                reload.Execute()
                Dim field As UserDefinedListField = reload.Result.UserDefinedFields.ListField1
                Assert.True(field.Active)
                Assert.Equal("Department", field.Name)
                Assert.Equal({"Sales", "IT"}, field.List.Values.Select(Function(v) v.Value))
            End Sub)
    End Sub

    <Fact>
    Public Sub WiFiConnection_BlankPortFallsBackToTheDefaultPort()
        WithMainWindow(
            Sub(app)
                Dim router As New RouterArubaTelnet()
                router.NewConnectionInfo()
                router.Connection.Port = 2323
                OnDialog(Of EditWiFiConnection)(Sub() Assert.True(New EditWiFiConnection().ShowDialog(app.MainForm, router)),
                    Sub(dlg)
                        Find(Of TextBox)(dlg, "txtPort").Text = String.Empty
                        Press(dlg, "btnOK")
                    End Sub)
                Assert.Equal(23, router.Connection.Port)
            End Sub)
    End Sub

    <Fact>
    Public Sub SMSSettings_SetTakesTheNewBodies()
        WithMainWindow(
            Sub(app)
                Dim control As New SMSMessagingControl
                control.Init(New SMSMailSettings With {.MessageBody = "Old", .SMSBodyConfirmHost = "Old"}, MailSMSControl.MessagingTypes.HostMessaging, String.Empty, False, False)
                control.SetSMSSetting(New SMSMailSettings With {.MessageBody = "New", .SMSBodyConfirmHost = "New", .SMSBodyCourierSigninHost = "Courier"})
                Assert.Equal({"New", "Courier"}, {control.GetSMSSettings().MessageBody, control.GetSMSSettings().SMSBodyCourierSigninHost})
            End Sub)
    End Sub

    <Fact>
    Public Sub SMSSettings_PastedPortFallsBackToTheDefaultPort()
        WithMainWindow(
            Sub(app)
                Dim control As New SMSMessagingControl
                control.Init(New SMSMailSettings, MailSMSControl.MessagingTypes.HostMessaging, String.Empty, False, False)
                For Each text As String In {"25a", "99999999999"}
                    Find(Of TextBox)(control, "txtSMSPort").Text = text
                    Assert.Equal(25, control.GetSMSSettings().Port)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub UserDefinedTextField_AllowedLocationsOpenWhenNeverSet()
        WithMainWindow(
            Sub(app)
                app.GlobalSettings.UserDefinedFields.TextField1.UserDefinedTextFieldAllowedLocationList = Nothing
                app.Pages.TryShowPage(UserDefinedFieldSettingsUI.Provider)
                Dim page As UserDefinedFieldSettingsUI = Assert.IsType(Of UserDefinedFieldSettingsUI)(app.Pages.ActivePage)
                Find(Of CheckBox)(page, "chkActiveText1").Checked = True
                OnDialog(Of SelectLocationUI)(Sub() Press(page, "btnUserDefinedtextField1AllowedLocation"), Sub(dlg) Press(dlg, "btnOK"))
                Assert.Equal(app.GetLocations().Count, app.GlobalSettings.UserDefinedFields.TextField1.UserDefinedTextFieldAllowedLocationList.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub KioskLanguages_SaveKeepsTheTextOfAnInactiveField()
        WithMainWindow(
            Sub(app)
                Dim field As UserDefinedField = app.GlobalSettings.UserDefinedFields.TextField1
                Assert.False(field.Active)
                app.GlobalSettings.VisitorScreenLanguage.LanguageList.Single(Function(l) l.ID = VisitorScreenLanguageSettings.LANGID_ENG).SetElementValue(field.ID, "Badge number")
                Call New BsGlobalSettingsSave(app.GlobalSettings).Execute()
                app.Pages.TryShowPage(VisitorScreenLanguageSettingsUI.Provider)
                Assert.True(Assert.IsType(Of VisitorScreenLanguageSettingsUI)(app.Pages.ActivePage).SavePage())
                Dim reload As New BsGlobalSettingsGet()
                reload.Execute()
                Assert.Equal("Badge number", reload.Result.VisitorScreenLanguage.LanguageList.Single(Function(l) l.ID = VisitorScreenLanguageSettings.LANGID_ENG).GetElementValue(field.ID))
            End Sub)
    End Sub

    <Fact>
    Public Sub BadgeTemplate_SavedAndPrintedToAFile()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(BadgePrintSettingsUI.Provider)
                Dim page As BadgePrintSettingsUI = Assert.IsType(Of BadgePrintSettingsUI)(app.Pages.ActivePage)
                OnDialog(Of Form)(Sub() Press(page, "btnAdd"),
                    Sub(dlg)
                        dlg.Controls.OfType(Of TextBox)().Single().Text = "Visitor pass"
                        DirectCast(dlg.AcceptButton, Button).PerformClick()
                    End Sub)
                Dim templates As ListBox = Find(Of ListBox)(page, "lstPrintOutTemp")
                templates.SelectedItem = templates.Items.Cast(Of Badge)().Single(Function(b) b.TemplateName = "Visitor pass")
                OnDialog(Of Form)(Sub() Press(page, "btnResetTextSetting"), Sub(question) question.DialogResult = DialogResult.Yes)
                Assert.True(page.SavePage())
                Dim reload As New BsGlobalSettingsGet()
                reload.Execute()
                Dim badge As Badge = reload.Result.BadgeList.Single(Function(b) b.TemplateName = "Visitor pass")
                Assert.NotEmpty(badge.BadgePrintSetting.ControlInfoList)
                Dim vo As New VisitOccasion
                vo.Visitor.FullName = "Anna Visitor"
                vo.Host.FullName = "Hugo Host"
                Dim file As String = Path.Combine(Environment.CurrentDirectory, "badge.png")
                Using doc As New VisitBadgePrintDoc(vo, badge, reload.Result), sheet As New Bitmap(400, 300)
                    Using gfx As Graphics = Graphics.FromImage(sheet)
                        gfx.Clear(Color.White)
                        doc.Draw(gfx)
                    End Using
                    sheet.Save(file, Imaging.ImageFormat.Png)
                End Using
                Using printed As New Bitmap(file)
                    Assert.True(Enumerable.Range(0, 400 * 300).Any(Function(i) printed.GetPixel(i Mod 400, i \ 400).ToArgb() <> Color.White.ToArgb()))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub GDPRRule_AnonymisesOldVisits()
        WithMainWindow(
            Sub(app)
                For Each days As Integer In {40, 1}
                    Dim vo As New VisitOccasion
                    vo.Visitor = New Visitor("Visitor " & days, "ACME")
                    vo.Location.ID.Number = app.SelectedLocationID
                    vo.LoginTime.Value = Date.Now.AddDays(-days)
                    vo.LogoutTime.Value = Date.Now.AddDays(-days).AddHours(1)
                    vo.ValidToTime.Value = Date.Now.AddDays(-days).AddHours(4)
                    Call New BsOccasionSave(vo, False).Execute()
                Next
                app.Pages.TryShowPage(GDPRSettingsUI.Provider)
                Dim page As GDPRSettingsUI = Assert.IsType(Of GDPRSettingsUI)(app.Pages.ActivePage)
                Find(Of CheckBox)(page, "IsAnonymousVisitorInfo").Checked = True
                Find(Of TextBox)(page, "AnonymousVisitorInfoDays").Text = "30"
                Assert.True(page.SavePage())
                Dim service As New MakeAnonymousVisitorInfo
                service.StartMe(app.GDPRSettings)
                Dim names As Func(Of String()) = Function() app.Lists.GetVisitorList(True, Nothing).Select(Function(v) v.FullName).ToArray()
                Dim until As Date = Date.Now.AddSeconds(20)
                While names().Contains("Visitor 40") AndAlso Date.Now < until
                    Threading.Thread.Sleep(200)
                End While
                service.StopMe()
                Assert.DoesNotContain("Visitor 40", names())
                Assert.Contains("Visitor 1", names())
            End Sub)
    End Sub

    <Fact>
    Public Sub Group_AddedAndEditedWithTheTabMenu()
        WithMainWindow(
            Sub(app)
                Call New BsLocationSave(New Location With {.LocationName = "Annex"}).Execute()
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim tabs As TabControl = Find(Of TabControl)(app.Pages.ActivePage, "tabUserFunction")
                tabs.SelectedTab = tabs.TabPages("tbpgGroups")
                Dim page As GroupPage = Find(Of GroupPage)(tabs, "lstGroupPage")
                Dim enter As Action(Of String, String, String) =
                    Sub(button, name, menuItem) OnDialog(Of AddEditGroupUI)(Sub() Press(page, button),
                        Sub(dlg)
                            Find(Of TextBox)(dlg, "txtGroupName").Text = name
                            Dim settings As TabControl = Find(Of TabControl)(dlg, "tabUserSettings")
                            settings.SelectedTab = settings.TabPages("tpgScope")
                            settings.ContextMenuStrip.Items(menuItem).PerformClick()
                            Press(dlg, "btnOK")
                        End Sub)
                enter("btnAdd", "Front desk", "tsmSelectall")
                Dim group As Group = app.GetGroups().Single(Function(g) g.GroupName = "Front desk")
                Assert.Equal(2, app.GetAllowedLocationList(group).Count)
                Find(Of ListView)(page, "lvwGroups").Items(0).Selected = True
                enter("btnEdit", "Back office", "tspSelectnone")
                group = app.GetGroups().Single(Function(g) g.GroupName = "Back office")
                Assert.Empty(app.GetAllowedLocationList(group))
            End Sub)
    End Sub

    ''' <summary>
    ''' A sign-in form that asks for a walk-in visitor.
    ''' </summary>
    Private Class WalkIn
        Implements CheckInCommand.ICheckinUI
        Public Name As String
        Public Sub PopulateRequest(ByVal request As BsApplicationCheckin.CheckinRequest) Implements CheckInCommand.ICheckinUI.PopulateRequest
            request.NewVisitorName = Name
        End Sub
        Public Sub FingerpintManager_ApplyScannedVisitor(ByVal mVisitor As Visitor) Implements CheckInCommand.ICheckinUI.FingerpintManager_ApplyScannedVisitor
        End Sub
    End Class

    <Fact>
    Public Sub UserLog_HoldsLoginSignInSignOutAndPrebook()
        WithMainWindow(
            Sub(app)
                Dim visits As New List(Of VisitOccasion)
                For Each name As String In {"Anna Visitor", "Bo Visitor"}
                    app.Commands.CheckIn.Execute(New WalkIn With {.Name = name})
                    visits.Add(app.Commands.CheckIn.SavedOccasion)
                Next
                app.Commands.CheckOut.Execute(app.MainForm, visits, VisitOccasion.SourceType.Panel, False, "SolveZo")
                app.Commands.PrebookedCommand.Execute(app.MainForm, visits, VisitOccasion.SourceType.OnHold)
                Dim log As New BsUserLogGetList()
                log.Execute()
                Dim login As UserLog = log.Result.Single(Function(l) l.LogAction = UserLog.UserLogActions.UserLogin)
                Assert.Equal(Environment.MachineName, login.SourceComputerName, ignoreCase:=True)
                Assert.Equal("user", login.TableName)
                For Each action As UserLog.UserLogActions In {UserLog.UserLogActions.SignIn, UserLog.UserLogActions.SignOut, UserLog.UserLogActions.Prebook}
                    Assert.Equal(visits.Select(Function(v) v.ID.Number), log.Result.Where(Function(l) l.LogAction = action AndAlso l.TableName = "visitoccasion").Select(Function(l) l.TableID))
                Next
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim page As UserPage = Find(Of UserPage)(app.Pages.ActivePage, "lstUserPage")
                OnDialog(Of ViewUserLogUI)(Sub() Find(Of ListView)(page, "lvwUsers").ContextMenuStrip.Items("tsmViewUserLog").PerformClick(),
                    Sub(dlg)
                        Assert.Equal(7, dlg.Controls.OfType(Of ListView)().Single().Items.Count)
                        dlg.Close()
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub UserLog_HoldsTheSignInAndPrebookOfTheManagersPages()
        WithMainWindow(
            Sub(app)
                Dim visits As New List(Of VisitOccasion)
                For Each provider As Alnovik.ApplicationFramework.PageManager.IPageProvider In {SignInUI.Provider, SignInOnHoldUI.ConcreteProvider}
                    app.Pages.TryShowPage(provider)
                    Find(Of Control)(app.Pages.ActivePage, "txtVisitorName").Text = "Anna Visitor"
                    visits.Add(DirectCast(app.Pages.ActivePage, SignInUI).SignIn())
                Next
                Dim log As New BsUserLogGetList()
                log.Execute()
                Dim rows = log.Result.Where(Function(l) l.TableName = "visitoccasion")
                Assert.Equal({"SignIn", "Prebook"}, rows.Select(Function(l) l.LogAction.ToString()))
                Assert.Equal(visits.Select(Function(v) v.ID.Number), rows.Select(Function(l) l.TableID))
            End Sub)
    End Sub

    <Fact>
    Public Sub NewLocations_GetAKioskScreenTab()
        WithMainWindow(
            Sub(app)
                For Each name As String In {"Annex", "Hall"}
                    Call New BsLocationSave(New Location With {.LocationName = name}).Execute()
                Next
                app.Pages.TryShowPage(VisitorScreenSettingsUI.Provider)
                Dim page As VisitorScreenSettingsUI = Assert.IsType(Of VisitorScreenSettingsUI)(app.Pages.ActivePage)
                Dim tabs As TabControl = page.Controls.OfType(Of TabControl)().Single()
                Assert.Contains("Annex", tabs.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text))
                Assert.Contains("Hall", tabs.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text))
                Assert.True(page.SavePage())
                Dim reload As New BsGlobalSettingsGet()
                reload.Execute()
                For Each loc As Location In app.GetLocations()
                    Assert.Single(reload.Result.LocationVisitorScreen, Function(l) l.LocationID = loc.ID.Number)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub Cloud_CompanyRegisteredAndAVisitSyncedByTheSyncLoop()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cloud_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim cloud As New CloudApiStandIn.CloudApi("http://127.0.0.1:19220/", Path.Combine(folder, "messages.txt"))
        cloud.Start()
        Try
            WithMainWindow(
                Sub(app)
                    BsAsyncUpdateAPIurlLastSyncRowVersion.UpdateSyncRowVersion(0, "http://127.0.0.1:19220", "100")
                    For Each name As String In {"Annex", "Hall"}
                        Call New BsLocationSave(New Location With {.LocationName = name}).Execute()
                    Next
                    app.Commands.CheckIn.Execute(New WalkIn With {.Name = "Anna Visitor"})
                    app.Pages.TryShowPage(CloudSettingsUI.Provider)
                    OnDialog(Of EditCloudSettingsUI)(Sub() Press(DirectCast(app.Pages.ActivePage, Control), "btnEdit"),
                        Sub(dlg)
                            Find(Of TextBox)(dlg, "txtCloudID").Text = "acme"
                            Find(Of TextBox)(dlg, "txtCompanyName").Text = "ACME"
                            Find(Of TextBox)(dlg, "txtContactPerson").Text = "Anna"
                            Find(Of TextBox)(dlg, "txtContactEmail").Text = "anna@example.org"
                            Find(Of CheckBox)(dlg, "chkActiveCloudNSMS").Checked = True
                            Find(Of CheckBox)(dlg, "chkAutoFillSmsSetting").Checked = True
                            OnDialog(Of Form)(Sub() Press(dlg, "btnOK"), Sub(message) message.Close())
                        End Sub)
                    Assert.Equal(1L, app.GlobalSettings.CloudCompanySettings.ID)
                    Dim visits As Func(Of JToken) =
                        Function()
                            Try
                                Return JObject.Parse(File.ReadAllText(Path.Combine(folder, "messages.txt.cloud.json"))).SelectToken("Tables.acme.visitoccasion")
                            Catch ex As Exception
                                Return Nothing
                            End Try
                        End Function
                    Dim until As Date = Date.Now.AddSeconds(60)
                    Dim synced As JToken = visits()
                    While synced Is Nothing AndAlso Date.Now < until
                        Threading.Thread.Sleep(500)
                        synced = visits()
                    End While
                    Dim visit As JProperty = Assert.Single(Assert.IsType(Of JObject)(synced).Properties())
                    Assert.Equal(Environment.MachineName, CStr(visit.Value("sourcecomputername")), ignoreCase:=True)
                End Sub)
        Finally
            cloud.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub Cloud_NorwegianConfirmSMSNamesTheVisitor()
        WithMainWindow(
            Sub(app)
                app.LocalSettings.LanguageSpecificShortName = "no"
                app.Pages.TryShowPage(CloudSettingsUI.Provider)
                Dim repair As Reflection.MethodInfo = GetType(CloudSettingsUI).GetMethod("GetMessageSetting", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim setting As MessagingSetting = DirectCast(repair.Invoke(app.Pages.ActivePage, {app.SelectedLocationID}), MessagingSetting)
                Assert.Contains("#VisitorName#", setting.SMSMailSettings.SMSBodyConfirmHost)
                Assert.Contains("#VisitorName#", setting.SMSMailSettings.MessageBody)
            End Sub)
    End Sub

    <Fact>
    Public Sub EmergencyListFields_PickedFromTheListMenu()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(EmergencyListSettingsUI.Provider)
                Dim page As Control = DirectCast(app.Pages.ActivePage, Control)
                Dim menu As ContextMenuStrip = Find(Of Panel)(page, "pnlLocationTab").Controls(0).ContextMenuStrip
                Dim fields As ToolStripMenuItem = DirectCast(menu.Items("mnuVisitSelectFields"), ToolStripMenuItem)
                Dim columns As VisitOccasionListColumnManager.ColumnTypeEnum() = {VisitOccasionListColumnManager.ColumnTypeEnum.Host, VisitOccasionListColumnManager.ColumnTypeEnum.HostDepartment}
                For Each column As VisitOccasionListColumnManager.ColumnTypeEnum In columns
                    menu.Show(page, Point.Empty)
                    Dim item As ToolStripMenuItem = fields.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) column.Equals(i.Tag))
                    Dim wasShown As Boolean = item.Checked
                    item.PerformClick()
                    menu.Close()
                    Assert.NotEqual(wasShown, SolveZoLocalUserSettings.Load().GetSortedOccasionColumns(OccasionListViewType.EmergencyOccasion).Contains(column))
                Next
                Dim shown As VisitOccasionListColumnManager.ColumnTypeEnumList = SolveZoLocalUserSettings.Load().GetSortedOccasionColumns(OccasionListViewType.EmergencyOccasion)
                Using list As New EmergencyListUI
                    list.Show()
                    Dim texts As String() = Find(Of ListView)(list, "lvwOccasions").Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToArray()
                    For Each column As VisitOccasionListColumnManager.ColumnTypeEnum In columns
                        Assert.Equal(shown.Contains(column), texts.Contains(VisitOccasionListColumnManager.GetColumnText(column, Nothing)))
                    Next
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Group_DeletePromptCaptionHoldsNoPlaceholder()
        WithMainWindow(
            Sub(app)
                Call New BsGroupSaveAll(New Group With {.GroupName = "Front desk"}, New AllowedUserList).Execute()
                app.Pages.TryShowPage(UserFunctionUI.Provider)
                Dim tabs As TabControl = Find(Of TabControl)(app.Pages.ActivePage, "tabUserFunction")
                tabs.SelectedTab = tabs.TabPages("tbpgGroups")
                Dim page As GroupPage = Find(Of GroupPage)(tabs, "lstGroupPage")
                Find(Of ListView)(page, "lvwGroups").Items(0).Selected = True
                OnDialog(Of Form)(Sub() Press(page, "btnRemove"),
                    Sub(dlg)
                        Assert.DoesNotContain("%s", dlg.Text)
                        dlg.Close()
                    End Sub)
            End Sub)
    End Sub

End Class
