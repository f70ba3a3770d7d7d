Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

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

End Class
