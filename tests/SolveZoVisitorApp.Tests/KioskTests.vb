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

    Private Shared ReadOnly _app As VisitorApplication = StartKiosk()
    Private _ui As VisitorBaseUI

    Private Shared Function StartKiosk() As VisitorApplication
        Dim provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
        SolveZo.BusinessServices.ServiceManager.CurrentProvider = provider
        provider.Setup("Data Source=" & Path.Combine(Path.GetTempPath(), "kiosk_" & Guid.NewGuid().ToString("N") & ".db"))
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
        Dim p = GetType(VisitorBaseUI).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        If p IsNot Nothing Then Return CType(p.GetValue(_ui), T)
        Return CType(GetType(VisitorBaseUI).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(_ui), T)
    End Function

    ''' <summary>Opens the kiosk form as the program does.</summary>
    Private Sub OpenKiosk()
        _ui = New VisitorBaseUI()
        GetType(VisitorBaseUI).GetField("_bwLicenceCheck", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(_ui, New ComponentModel.BackgroundWorker)
        _ui.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _ui IsNot Nothing AndAlso Not _ui.IsDisposed Then _ui.Dispose()
    End Sub

    Private Shared Function AddHost(ByVal name As String) As Host
        Dim h As New Host(name)
        Call New BsHostSave(h).Execute()
        Return h
    End Function

    ''' <summary>The visits of today at the kiosk's location, signed in or not.</summary>
    Private Shared Function Visits() As List(Of VisitOccasion)
        Dim options As New IVisitOccasionServices.GetListOptions
        options.DateFilter = IVisitOccasionServices.DateFilterType.AllNotLoggedOut
        Dim getList As New BsOccasionGetList(_app.GlobalSettings.UserDefinedFields, options)
        Call New ServiceSession().ExecuteDataContextService(getList)
        Return getList.Result
    End Function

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
        Field(Of TextBox)("txtVisitorName").Text = "Vera Visitor"
        Field(Of Control)("txtVisitorCompany").Text = "ACME"
        Field(Of TextBox)("txtHostName").Text = "Hanna Host"

        Run("TryApply")

        Dim visit = Visits().Single(Function(v) v.Visitor.FullName = "Vera Visitor")
        Assert.Equal("Hanna Host", visit.Host.FullName)
        Assert.Equal("ACME", visit.Visitor.Company)
    End Sub

End Class
