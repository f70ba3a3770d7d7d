Imports System.Reflection
Imports System.Windows.Forms.Integration
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports TalraTixUI

''' <summary>
''' ChatViewUI as the Manager opens it for a visit, on a new stand-in database whose cloud API url
''' points at the cloud API stand-in.
''' </summary>
Public Class ChatViewUITests
    Implements IDisposable

    ''' <summary>The program that hosts the chat view.</summary>
    Private Class ManagerStandIn
        Inherits SolveZoApplicationBase

        Public Sub New()
            Resources = New ManagerResources()
        End Sub

        Protected Overrides Function CreateNewMainDialog() As Form
            Return New Form
        End Function
    End Class

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "chatsms" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
    Private ReadOnly _cloud As CloudApiStandIn.CloudApi
    Private ReadOnly _visit As New VisitOccasion

    Public Sub New()
        Directory.CreateDirectory(_dir)
        _provider.Setup("Data Source=" & Path.Combine(_dir, "solvezo.db"))
        ServiceManager.Singleton.CurrentProvider = _provider
        Execute("UPDATE [xmlconfigdata] SET [configdata] = 'http://127.0.0.1:8087' WHERE [configkey] = 'apiURL'")
        _cloud = New CloudApiStandIn.CloudApi("http://127.0.0.1:8087/", Path.Combine(_dir, "messages.txt"))
        _cloud.Start()

        _visit.ID.Number = 42
        _visit.ID.UniqueGUID = Guid.NewGuid()
        _visit.Location.ID.Number = 1
        _visit.Host.CellPhone = "0701"
        _visit.Visitor.CellPhone = "0702"
        Dim app As New ManagerStandIn()
        Dim gs As New SolveZoGlobalSettings
        gs.HostMessagingSettings.Add(New MessagingSetting With {.LocationID = 1})
        gs.CloudCompanySettings.CloudID = "C1"
        app.SetNewGlobalSettings(gs)
        app.SetSelectedUser(New User)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _cloud.Stop()
    End Sub

    Private Sub Execute(ByVal sql As String, ParamArray values() As Object)
        Using con = _provider.CreateConnection()
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = sql
                For n = 0 To values.Length - 1
                    Dim p = cmd.CreateParameter()
                    p.ParameterName = "@p" & n
                    p.Value = values(n)
                    cmd.Parameters.Add(p)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Sub AddMessage(ByVal sendType As String, ByVal sentFrom As String, ByVal text As String, ByVal isChat As Integer)
        Execute("INSERT INTO [CloudMessage] ([UniqueGUID], [VisitOccasionID], [SentFrom], [MessageText], [TimeStamp], [SendType], [IsChatSMS]) VALUES (NEWID(), 42, @p0, @p1, GETDATE(), @p2, @p3)", sentFrom, text, sendType, isChat)
    End Sub

    Private Shared Function View(ByVal form As Form, ByVal hostName As String) As ChatView
        Return CType(CType(form.Controls.Find(hostName, True)(0), ElementHost).Child, ChatView)
    End Function

    <Fact>
    Public Sub ListsTheVisitsChatMessagesOnTheirPartysTab()
        AddMessage("Host", "SolveZo", "Your visitor is here", 1)
        AddMessage("Host", "Host", "Coming", 1)
        AddMessage("Host", "Visitor", "Not for this tab", 1)
        AddMessage("Visitor", "Visitor", "Thanks", 1)
        AddMessage("Host", "SolveZo", "Plain SMS", 0)

        Using form As New SolveZo.ChatSMS.ChatViewUI(_visit, "Messages", "Host", "Visitor", "Send")
            Dim host = View(form, "HostMessagesElementHost").ChatMessages
            Dim visitor = View(form, "VisitorMessagesElementHost").ChatMessages

            Assert.Equal({"Your visitor is here", "Coming"}, host.Select(Function(m) m.Message))
            Assert.Equal({True, False}, host.Select(Function(m) m.IsOriginNative))
            Assert.Equal({"Thanks"}, visitor.Select(Function(m) m.Message))
        End Using
    End Sub

    <Fact>
    Public Sub SendsTheTypedMessageToTheHostThroughTheCloud()
        Using form As New SolveZo.ChatSMS.ChatViewUI(_visit, "Messages", "Host", "Visitor", "Send")
            form.Show()
            Dim text = CType(form.Controls.Find("txtSMS", True)(0), TextBox)
            text.Text = "See you at 10"
            form.GetType().GetMethod("btnSendSMS_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Nothing, EventArgs.Empty})

            Assert.Equal({"See you at 10"}, View(form, "HostMessagesElementHost").ChatMessages.Select(Function(m) m.Message))
            Assert.Equal("", text.Text)
        End Using
        Dim stored = File.ReadAllLines(Path.Combine(_dir, "messages.txt")).Single()
        Assert.Contains("""MessageText"":""See you at 10""", stored)
        Assert.Contains("""ToMobileNumber"":""0701""", stored)
        Assert.Contains("""SendType"":""Host""", stored)
    End Sub

    <Fact>
    Public Sub SendAtALocationWithoutMessaging_SendsNothing()
        _visit.Location.ID.Number = 2
        Using form As New SolveZo.ChatSMS.ChatViewUI(_visit, "Messages", "Host", "Visitor", "Send")
            form.Show()
            CType(form.Controls.Find("txtSMS", True)(0), TextBox).Text = "See you at 10"
            form.GetType().GetMethod("btnSendSMS_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Nothing, EventArgs.Empty})
        End Using
        Assert.False(File.Exists(Path.Combine(_dir, "messages.txt")))
    End Sub

End Class
