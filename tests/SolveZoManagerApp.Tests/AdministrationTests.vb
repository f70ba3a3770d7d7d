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

End Class
