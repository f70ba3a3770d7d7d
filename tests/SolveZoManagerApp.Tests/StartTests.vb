Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The start of the Manager as Main runs it: provider from the settings file, settings, login,
''' main window with the start page and the status panel.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStart_OnNewDatabase_MakesSuperuserAndShowsStartPage()
        NewDatabase()
        Dim failure As Exception = ManagerRun.Run(
            Function() New ManagerApplication(),
            Function(o)
                Dim app As ManagerApplication = DirectCast(o, ManagerApplication)
                If app.MainForm Is Nothing OrElse Not app.MainForm.Visible Then Return False
                Assert.True(app.SelectedUser.IsSuperUser)
                Assert.IsType(Of StartPageUI)(app.Pages.ActivePage)
                Assert.Equal("0", Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text)
                Return True
            End Function)
        Assert.Null(failure)
    End Sub

    <Fact>
    Public Sub Start_WithUsers_RefusesWrongPassword()
        NewDatabase()
        Dim user As New User With {.UserName = "reception", .DisplayName = "Reception", .Password = "secret", .IsSuperUser = True}
        Dim save As New BsUserSave(user, True)
        save.Execute()
        Dim refused As Boolean = False
        Dim app As ManagerApplication = Nothing
        Dim failure As Exception = ManagerRun.Run(
            Function()
                app = New ManagerApplication()
                Return app
            End Function,
            Function(o)
                Dim login As LoginUI = OpenForm(Of LoginUI)()
                If login Is Nothing OrElse Not login.Visible Then Return False
                Find(Of TextBox)(login, "txtUsername").Text = "reception"
                Find(Of TextBox)(login, "txtPassword").Text = "wrong"
                Find(Of Button)(login, "btnOk").PerformClick()
                refused = Find(Of Label)(login, "lblFailedMessage").Visible
                Return True
            End Function)
        Assert.Null(failure)
        Assert.True(refused)
        Assert.Null(app.MainForm)
    End Sub

    <Fact>
    Public Sub MainWindow_CountsAVisitSignedIn()
        NewDatabase()
        Dim saved As Boolean = False
        Dim failure As Exception = ManagerRun.Run(
            Function() New ManagerApplication(),
            Function(o)
                Dim app As ManagerApplication = DirectCast(o, ManagerApplication)
                If app.MainForm Is Nothing OrElse Not app.MainForm.Visible Then Return False
                If Not saved Then
                    Dim vo As New VisitOccasion
                    vo.Visitor = New Visitor("Anna Visitor", "ACME")
                    vo.Location.ID.Number = app.SelectedLocationID
                    vo.LoginTime.Value = Date.Now
                    vo.ValidToTime.Value = Date.Now.AddHours(4)
                    Dim svc As New BsOccasionSave(vo, False)
                    svc.Execute()
                    saved = True
                    Return False
                End If
                Return Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text = "1"
            End Function, 30)
        Assert.Null(failure)
    End Sub

End Class
