''' <summary>
''' Rules of the visit objects that the sign-in, list and messaging jobs rest on.
''' </summary>
Public Class BusinessObjectRulesTests

    Private Shared Function Visit(ByVal hostDepartment As String) As VisitOccasion
        Dim vo As New VisitOccasion
        vo.Visitor.FullName = "Ann ""A"" Berg"
        vo.Host.FullName = "Bo Ek"
        vo.Host.Department = hostDepartment
        Return vo
    End Function

    <Fact>
    Public Sub VisitStatusFollowsItsTimes()
        Dim preRegistered As VisitOccasion = Visit("Sales")
        Assert.True(preRegistered.OnHold)
        Assert.True(preRegistered.OnPreRrgister)

        Dim prebooked As VisitOccasion = Visit("Sales")
        prebooked.PrebookedTime.Value = Date.Today.AddHours(10)
        Assert.True(prebooked.OnHold)
        Assert.False(prebooked.OnPreRrgister)

        Dim signedIn As VisitOccasion = Visit("Sales")
        signedIn.LoginTime.Value = Date.Now
        Assert.False(signedIn.OnHold)
        Assert.False(signedIn.OnLunch)

        signedIn.LogoutTime.Value = Date.Now
        signedIn.ValidToTime.Value = Date.Now.AddHours(2)
        Assert.True(signedIn.OnLunch)
    End Sub

    <Fact>
    Public Sub AlertMailNeedsTheTriggerAndEveryCondition()
        Dim alert As New AlertRecipientSettings
        alert.UseAlertRecipientMessaging = True
        alert.TriggerAction = TriggerActions.SignIn
        ' The condition as the manager's filter editor writes it.
        alert.ConditionList.Add(New FilterCondition With {.MacroFieldType = "#HostDepartment#", .ConditionType = ConditionType.CONTAINS_TYPE, .Value = "sales"})
        Dim gs As New SolveZoGlobalSettings

        Dim signedIn As VisitOccasion = Visit("Sales EMEA")
        signedIn.LoginTime.Value = Date.Now
        Assert.True(alert.IsNeedToSendMail(signedIn, gs))

        Dim otherHost As VisitOccasion = Visit("IT")
        otherHost.LoginTime.Value = Date.Now
        Assert.False(alert.IsNeedToSendMail(otherHost, gs))

        Dim prebooked As VisitOccasion = Visit("Sales")
        prebooked.PrebookedTime.Value = Date.Today.AddHours(10)
        Assert.False(alert.IsNeedToSendMail(prebooked, gs))

        ' Does-not-contain ignores case like contains, so "sales" keeps the "Sales EMEA" host out.
        Dim notSales As New AlertRecipientSettings
        notSales.UseAlertRecipientMessaging = True
        notSales.TriggerAction = TriggerActions.SignIn
        notSales.ConditionList.Add(New FilterCondition With {.MacroFieldType = "#HostDepartment#", .ConditionType = ConditionType.DoesNotContain, .Value = "sales"})
        Assert.False(notSales.IsNeedToSendMail(signedIn, gs))
        Assert.True(notSales.IsNeedToSendMail(otherHost, gs))
    End Sub

    <Fact>
    Public Sub MessageMacrosAreFilledFromTheVisit()
        Dim vo As VisitOccasion = Visit("Sales")
        vo.PinCode = 4711
        Dim gs As New SolveZoGlobalSettings

        Assert.Equal("Bo Ek: Ann ""A"" Berg, PIN 4711 #Unknown#",
                     VisitOccasionMacro.ApplyMacros("#HostName#: #VisitorName#, PIN #PinCode# #Unknown#", vo, gs, False, True, ""))
        ' A JSON body gets escaped values and keeps the cloud data macro for the SMS code.
        Assert.Equal("{""to"":""Ann \""A\"" Berg"",""data"":{#cloudservicedata#}}",
                     VisitOccasionMacro.ApplyMacros("{""to"":""#VisitorName#"",""data"":{#cloudservicedata#}}", vo, gs, False, False, ""))
        Assert.Equal("Ann &quot;A&quot; Berg LINK", VisitOccasionMacro.ApplyMacros("#VisitorName# #LinkToQR#", vo, gs, True, True, "LINK"))
        ' An SMS text with quotes and a line feed stays one JSON string in a JSON request body.
        Dim sms As New SMSMailSettings With {.HTTPContentType = "application/json"}
        Assert.Equal("{""text"":""Ann \""A\"" Berg\nis here""}",
                     sms.ApplyMactroCommand("{""text"":""{#message#}""}", "070", "Ann ""A"" Berg" & vbLf & "is here", vo, "", gs))
    End Sub

    <Fact>
    Public Sub SurveyQuestionReadsBackItsChoicesAndAnswers()
        Dim q As New Question("Q1")
        q.Type = "single"
        q.Choices.Add("Yes") : q.Choices.Add("No")
        q.Answers.Add("Yes")
        q.ChoiceXml = q.ToChoiceXml()
        q.AnswerXml = q.ToAnswerXml()

        Dim read As New Question("Q1")
        read.ChoiceXml = q.ChoiceXml
        read.AnswerXml = q.AnswerXml
        read.ParseChoiceXml()
        read.ParseAnswerXml()
        Assert.Equal("single", read.Type)
        Assert.Equal(New Object() {"Yes", "No"}, read.Choices.ToArray())
        Assert.Equal(New Object() {"Yes"}, read.Answers.ToArray())

        ' A choice and answer with an ampersand read back as written.
        Dim amp As New Question("Q2")
        amp.Type = "single"
        amp.Choices.Add("Tea & coffee")
        amp.Answers.Add("Tea & coffee")
        amp.ChoiceXml = amp.ToChoiceXml()
        amp.AnswerXml = amp.ToAnswerXml()
        amp.ParseChoiceXml()
        amp.ParseAnswerXml()
        Assert.Equal(New Object() {"Tea & coffee"}, amp.Choices.ToArray())
        Assert.Equal(New Object() {"Tea & coffee"}, amp.Answers.ToArray())
    End Sub

    <Fact>
    Public Sub ArubaTelnetTestConnectionClosesTheRouterConnection()
        ' A router on this machine: it prompts for login and password, answers each line with a
        ' prompt and ends when the program closes the connection.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim routerSide = Threading.Tasks.Task.Run(Function()
                                                     Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient()
                                                         client.GetStream().ReadTimeout = 5000
                                                         Dim reader As New IO.StreamReader(client.GetStream())
                                                         Dim writer As New IO.StreamWriter(client.GetStream()) With {.AutoFlush = True}
                                                         writer.Write("login: ")
                                                         reader.ReadLine()
                                                         writer.Write("password: ")
                                                         Do While reader.ReadLine() IsNot Nothing
                                                             writer.Write("> ")
                                                         Loop
                                                         Return True
                                                     End Using
                                                 End Function)
        Dim router As New RouterArubaTelnet
        router.NewConnectionInfo()
        router.Connection.IPAdress = "127.0.0.1"
        router.Connection.Port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        router.Connection.UserName = "admin"
        router.Connection.PassWord = "secret"
        router.SetRequestCommand(RequestCommandType.Login, router.DefaultTextRequestCommand())

        Assert.True(router.TestConnection(New SolveZoGlobalSettings).IsSuccess)
        Assert.True(routerSide.Wait(10000) AndAlso routerSide.Result)
        listener.Stop()
    End Sub

    <Fact>
    Public Sub RuckusAndClearPassKeepTheVisitorsLetters()
        Dim vo As VisitOccasion = Visit("Sales")
        vo.Visitor.FullName = "Örjan Åberg"
        vo.Visitor.Company = "Ελληνικά & Co"
        Dim content As String = "{""guestName"": ""#VisitorName#"", ""remarks"": ""#VisitorCompany#""}"
        Router.ReplaceHashVisitor(content, vo, True)
        Assert.Equal("{""guestName"": ""Örjan Åberg"", ""remarks"": ""Ελληνικά & Co""}", content)
    End Sub

    ''' <summary>
    ''' A web service on this machine: it answers every request with the given text and keeps
    ''' the request bodies.
    ''' </summary>
    Private Shared Function StartService(ByVal answer As String, ByVal bodies As List(Of String)) As Net.HttpListener
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim service As New Net.HttpListener
        service.Prefixes.Add("http://127.0.0.1:" & port & "/")
        service.Start()
        Threading.Tasks.Task.Run(Sub()
                                     Try
                                         Do
                                             Dim context As Net.HttpListenerContext = service.GetContext()
                                             Using reader As New IO.StreamReader(context.Request.InputStream)
                                                 SyncLock bodies
                                                     bodies.Add(reader.ReadToEnd())
                                                 End SyncLock
                                             End Using
                                             Dim data As Byte() = Text.Encoding.UTF8.GetBytes(answer)
                                             context.Response.OutputStream.Write(data, 0, data.Length)
                                             context.Response.Close()
                                         Loop
                                     Catch ex As Exception
                                         ' The service was stopped.
                                     End Try
                                 End Sub)
        Return service
    End Function

    <Fact>
    Public Sub GuestPassOfAVisitWithoutEndTimeAsksForNoHours()
        Dim bodies As New List(Of String)
        Dim service As Net.HttpListener = StartService("{""serviceTicket"":""t1"",""access_token"":""t1""}", bodies)
        Dim port As Integer = New Uri(service.Prefixes.First()).Port
        Dim gs As New SolveZoGlobalSettings With {.ForceManualLogOut = True}
        Try
            Dim ruckus As New RouterRuckus
            ruckus.NewConnectionInfo()
            ruckus.Connection.IPAdress = "http://127.0.0.1:" & port
            ruckus.SetRequestCommand(RequestCommandType.Login, "{""hours"": #ValidHours#}")
            Dim response As RouterResponse = ruckus.GetResponse(Visit("Sales"), gs, RequestCommandType.Login)
            Assert.True(response.IsSuccess, response.ErrorMessage)
            Assert.Equal("{""hours"": 0}", bodies.Last())

            Dim clearPass As New RouterArubaClearPass
            clearPass.NewConnectionInfo()
            clearPass.Connection.IPAdress = "http://127.0.0.1"
            clearPass.Connection.Port = port
            clearPass.Connection.granttype = "client_credentials"
            clearPass.SetRequestCommand(RequestCommandType.Login, "{""hours"": #ValidHours#}")
            response = clearPass.GetResponse(Visit("Sales"), gs, RequestCommandType.Login)
            Assert.True(response.IsSuccess, response.ErrorMessage)
            Assert.Equal("{""hours"": 0}", bodies.Last())
        Finally
            service.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub QueueTicketShowsTheArrivalTimeOnTheTwentyFourHourClock()
        Dim service As Net.HttpListener = StartService("{""message"":""ok"",""data"":""{\""TicketNoName\"":\""A1\"",\""CategoryName\"":\""Post\"",\""SubCategoryName\"":\""\""}""}", New List(Of String))
        Try
            Dim before As String = Date.Now.ToString("yyyy-MM-dd HH:mm")
            Dim ticket = New VisitQueueTicketSetting().SendGenerateTicketRequest(service.Prefixes.First().TrimEnd("/"c), "1", "0", "en")
            Assert.Equal("A1", ticket.TicketNoName)
            ' An afternoon ticket shows 13:05, not 01:05 (before noon both clocks read the same).
            Assert.Contains(ticket.arrivaldatetime, {before, Date.Now.ToString("yyyy-MM-dd HH:mm")})
        Finally
            service.Stop()
        End Try
    End Sub

End Class
