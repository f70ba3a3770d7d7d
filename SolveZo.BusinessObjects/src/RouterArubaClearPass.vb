Imports Alnovik.BusinessServices

Public Class RouterArubaClearPass
    Inherits RouterGeneralJSON
    ''' <summary>
    ''' Returned by ID; RouterHandler.GetDefaultRouter picks this router when
    ''' WiFiModule.DefaultRouterID equals it, so changing the value stops an already stored
    ''' selection from matching.
    ''' </summary>
    Const _ID As String = "_arubaclearpass4365trtgwert6546546"

    Public Sub New()

    End Sub

    Public Overrides ReadOnly Property Name As String
        Get
            Return "Aruba-ClearPass"
        End Get
    End Property

    Public Overrides ReadOnly Property ID As String
        Get
            Return _ID
        End Get
    End Property

    Public Overrides Function IsTestConnectionView() As Boolean
        Return True
    End Function

    Public Overrides Function IsShowTokenParameter() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Builds the guest JSON from RequestCommand(type), sends it with a fresh bearer token and
    ''' returns generated credentials. Login posts a new guest, Logout deletes the guest named by
    ''' WifiExternallyID, and Update is answered with IsSuccess False without any request.
    ''' Exceptions in these steps become a failed response carrying their message.
    ''' </summary>
    Public Overrides Function GetResponse(visitOccasion As VisitOccasion, globalSettings As SolveZoGlobalSettings, type As RequestCommandType) As RouterResponse
        Dim routerRes As New RouterResponse
        ' Two characters fewer than configured because non-zero visit IDs get a "VL" prefix below;
        ' e.g. a length of 10 gives 8 random letters, and "VL" plus 8 makes 10.
        Dim newUserName As String = RouterHandler.CreateRandomCharter(Me.Connection.GeneratedUserNameLength - 2)
        Dim myRandomPassword As String = RouterHandler.CreateRandomCharter(Me.Connection.GeneratedPasswordLength)
        ' #NEWLINE# markers, as used in DefaultTextRequestCommand, become spaces so the JSON is
        ' sent on one line.
        Dim strCommandText As String = Me.RequestCommand(type).Replace("#NEWLINE#", " ")
        Dim RequestTimeOut As Integer = 0
        Try

            ' Unix time in whole seconds: DateTime subtraction ignores the Kind flag, so UtcNow
            ' minus 1970-01-01 is the elapsed seconds, and format "0" rounds the fraction.
            Dim StartDate As String = DateTime.UtcNow.Subtract(New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Local)).TotalSeconds.ToString("0")
            Dim EndDate As String = String.Empty
            Dim DayVisitor As Integer = 0
            ' With forced manual logout the end comes from the visit's ValidToTime; without a
            ' value EndDate stays empty and DayVisitor stays 0.
            If globalSettings.ForceManualLogOut Then
                If visitOccasion.ValidToTime.HasValue Then
                    Dim val = visitOccasion.ValidToTime.Value
                    ' Seconds are dropped and the local valid-to time is converted to UTC before
                    ' it becomes Unix seconds for #EndDate#.
                    Dim vald = New DateTime(val.Year, val.Month, val.Day, val.Hour, val.Minute, 0, DateTimeKind.Local).ToUniversalTime()
                    EndDate = vald.Subtract(New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Local)).TotalSeconds.ToString("0")
                    ' Whole days from today's midnight; e.g. valid to tomorrow 17:30 gives 1 day
                    ' 17.5 hours, so Days is 1.
                    DayVisitor = visitOccasion.ValidToTime.Value.Subtract(DateTime.Now.Date).Days
                End If

            Else
                ' Otherwise the account runs 24 hours from now and counts as one day.
                EndDate = DateTime.UtcNow.AddDays(1).Subtract(New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Local)).TotalSeconds.ToString("0")
                DayVisitor = 1
            End If
            Dim enddatex As DateTime
            Dim endSeconds As Double
            ' Parses the rounded Unix seconds back into a local DateTime; an empty EndDate fails
            ' to parse and leaves enddatex unset.
            If Double.TryParse(EndDate, endSeconds) Then
                enddatex = New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(endSeconds).ToLocalTime()
            End If
            ' No end time (empty EndDate) leaves no remaining time, so Houres stays 0 like DayVisitor.
            Dim diff As TimeSpan = If(EndDate = String.Empty, TimeSpan.Zero, enddatex - DateTime.Now)
            ' Takes the hours component of the remaining time, not total hours, and adds one when
            ' the minutes part is above zero; e.g. 23 h 59 min left gives 23 + 1 = 24.
            Dim Houres As Integer = diff.Hours
            If diff.Minutes > 0 Then
                Houres += 1
            End If
            Router.ReplaceHashVisitor(strCommandText, visitOccasion, True)

            strCommandText = strCommandText.Replace("#VisitOccasionID#", visitOccasion.ID.Number.ToString())
            strCommandText = strCommandText.Replace("#StartDate#", StartDate)

            ' Visit ID 0 gets the bare random name and others get the "VL" prefix, matching the
            ' UserName set after the Try block.
            If visitOccasion.ID.Number = 0 Then
                strCommandText = strCommandText.Replace("#NewWIFIUserName#", newUserName)
            Else
                strCommandText = strCommandText.Replace("#NewWIFIUserName#", "VL" + newUserName)
            End If

            strCommandText = strCommandText.Replace("#NewWIFIPassWord#", myRandomPassword)
            strCommandText = strCommandText.Replace("#WIFIUserName#", visitOccasion.WifiUserName)
            strCommandText = strCommandText.Replace("#WIFIPassWord#", visitOccasion.WifiPassword)
            strCommandText = strCommandText.Replace("#ValidDays#", DayVisitor.ToString())
            strCommandText = strCommandText.Replace("#ValidHours#", Houres.ToString())
            strCommandText = strCommandText.Replace("#EndDate#", EndDate)
            LogEvent.AddEventLog(Me, "Prepared jason:" & strCommandText, "SolveZo", EventLogEntryType.Information, 0)

            LogEvent.AddEventLog(Me, "Try to create Http Web Request" & Me.Connection.IPAdress.Trim(), "SolveZo", EventLogEntryType.Information, 0)
            If type = RequestCommandType.Login Then
                Dim strArray() As String
                If Me.Connection.Port.ToString() <> String.Empty Then
                    ' The reply is split on double quotes, so index 3 is the text inside the
                    ' second quoted token; e.g. a body starting {"id":"42" splits into {, id, :,
                    ' 42 and passes 42 to ApplyCredentials.
                    strArray = Me.SendHTTPReguest(CombineURL(Me.Connection.IPAdress + ":" + Me.Connection.Port.ToString, "/api/guest"), strCommandText, "POST").Split(CType("""", Char()))
                Else
                    strArray = Me.SendHTTPReguest(CombineURL(Me.Connection.IPAdress, "/api/guest"), strCommandText, "POST").Split(CType("""", Char()))
                End If

                ' Fewer than four pieces means there is no value at index 3, so the call fails
                ' before credentials are set.
                If strArray.Length > 3 Then
                    ApplyCredentials(routerRes, type, visitOccasion, visitOccasion.Visitor.FullName, myRandomPassword, strArray(3))
                Else
                    routerRes.ErrorMessage = "Unexpected response from router"
                    routerRes.IsSuccess = False
                    Return routerRes
                End If
            ElseIf type = RequestCommandType.Logout Then
                If Me.Connection.Port.ToString() <> String.Empty Then
                    ' The DELETE target is the external ID held on the visit; the reply body is
                    ' not checked, so reaching the end counts as success.
                    Me.SendHTTPReguest(CombineURL(Me.Connection.IPAdress + ":" + Me.Connection.Port.ToString, "/api/guest/" + visitOccasion.WifiExternallyID), strCommandText, "DELETE")
                Else
                    Me.SendHTTPReguest(CombineURL(Me.Connection.IPAdress, "/api/guest/" + visitOccasion.WifiExternallyID), strCommandText, "DELETE")
                End If

            ElseIf type = RequestCommandType.Update Then
                ' No update call is made; RouterHandler.ApplyWifiInformation copies credentials
                ' only on success, so the visit keeps its current ones.
                routerRes.IsSuccess = False
                Return routerRes
            End If
        Catch ex As Exception

            LogEvent.AddEventLog(Me, "Outer error:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Dim errorMessageInner As String = String.Empty
            ' When there is no inner exception, reading its Message throws; this nested Catch logs
            ' that, and the error message keeps only the outer text.
            Try
                LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit, 0)
                errorMessageInner = "Inner error:" & ex.InnerException.Message
            Catch ex2 As Exception
                LogEvent.AddEventLog(Me, ex2.Message, "SolveZo", EventLogEntryType.Error, 0)
            End Try
            routerRes.ErrorMessage = ex.Message & errorMessageInner
            routerRes.IsSuccess = False
            Return routerRes

        End Try
        ' Also reached after Logout, where the returned name and password are the newly generated
        ' values, not those of the deleted guest.
        routerRes.IsSuccess = True
        If (visitOccasion.ID.Number = 0) Then
            routerRes.UserName = newUserName
        Else
            routerRes.UserName = "VL" + newUserName
        End If

        routerRes.Password = myRandomPassword
        Return routerRes
    End Function

    ''' <summary>
    ''' Builds an OAuth body for the configured grant type, posts it to /api/oauth and returns the
    ''' access_token field of the JSON reply; an unrecognised grant type returns an empty string
    ''' without any request.
    ''' </summary>
    Private Function GenerateToken() As String

        Dim Parameters As String = String.Empty
        If Me.Connection.granttype = "client_credentials" Then
            Parameters = "{""grant_type"": ""#grant_type#"", ""scope"": ""#scope#"", ""client_id"": ""#client_id#"", ""client_secret"": ""#client_secret#""}"
        ElseIf Me.Connection.granttype = "password" Then
            Parameters = "{""grant_type"": ""#grant_type#"", ""client_id"": ""#client_id#"", ""username"": ""#username#"", ""password"": ""#password#""}"
        ElseIf Me.Connection.granttype = "refresh_token" Then
            Parameters = "{""grant_type"": ""#grant_type#"", ""client_id"": ""#client_id#"", ""refresh_token"": ""#refresh_token#""}"
        End If
        If Parameters = String.Empty Then
            Return String.Empty
        End If
        Parameters = Parameters.Replace("#grant_type#", Me.Connection.granttype)
        Parameters = Parameters.Replace("#scope#", Me.Connection.scope)
        Parameters = Parameters.Replace("#client_id#", Me.Connection.clientid)
        Parameters = Parameters.Replace("#client_secret#", Me.Connection.clientsecret)
        ' The refresh_token slot is filled from clientsecret, the same value used for
        ' client_secret; replacements whose placeholder is absent from the chosen body have no
        ' effect.
        Parameters = Parameters.Replace("#refresh_token#", Me.Connection.clientsecret)
        Parameters = Parameters.Replace("#username#", Me.Connection.UserName)
        Parameters = Parameters.Replace("#password#", Me.Connection.PassWord)
        Dim Url As String
        If Me.Connection.Port.ToString() <> String.Empty Then
            Url = Me.Connection.IPAdress + ":" + Me.Connection.Port.ToString & "/api/oauth"
        Else
            Url = Me.Connection.IPAdress & "/api/oauth"
        End If

        ' ServicePointManager.SecurityProtocol is process-wide, so this sets TLS 1.1 or 1.2 for
        ' every later connection in the process; a failure to set it is ignored.
        If Url IsNot Nothing AndAlso Url.Contains("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If
        Dim request = DirectCast(Net.WebRequest.Create(Url), Net.HttpWebRequest)
        ' Timeout is in milliseconds; a slow token endpoint surfaces as an exception that
        ' GetResponse turns into a failed response.
        request.Timeout = 5000
        request.Method = "POST"
        request.ContentType = "application/json"
        request.Accept = "application/json"

        Using streamWriter = New System.IO.StreamWriter(request.GetRequestStream())
            streamWriter.Write(Parameters)
            streamWriter.Close()
        End Using

        Dim result As String
        Using response = DirectCast(request.GetResponse(), Net.HttpWebResponse)

            Using stream = New System.IO.StreamReader(response.GetResponseStream())
                result = stream.ReadToEnd()
            End Using
        End Using
        Dim jResults = Newtonsoft.Json.Linq.JObject.Parse(result)

        Dim access_token As String = jResults("access_token").ToString()

        LogEvent.AddEventLog(Me, "access_token received", "SolveZo", EventLogEntryType.Information, 0)

        Return access_token


    End Function

    ''' <summary>
    ''' Fetches a new token on every call, so each Login or Logout makes two round trips; an empty
    ''' token stops with an exception that GetResponse reports as a failed response.
    ''' </summary>
    Protected Overrides Function SendHTTPReguest(commandURL As String, json As String, method As String) As String
        Dim access_token As String = GenerateToken()
        LogEvent.AddEventLog(Me, "Generate Token = " & If(access_token = String.Empty, "<empty>", "<received>"), "SolveZo", EventLogEntryType.Information, 0)

        If access_token = String.Empty Then
            Throw New InvalidOperationException("Access token could not be obtained")
        End If

        If commandURL IsNot Nothing AndAlso commandURL.Contains("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If
        Dim request = DirectCast(Net.WebRequest.Create(commandURL), Net.HttpWebRequest)
        LogEvent.AddEventLog(Me, "CommandUrl:" + commandURL, "SolveZo", EventLogEntryType.Information, 0)
        request.Timeout = 5000
        request.Method = method
        request.ContentType = "application/json"
        request.Accept = "application/json"

        request.Headers.Add(Net.HttpRequestHeader.Authorization, "Bearer " + access_token)

        LogEvent.AddEventLog(Me, "Try to write JSON via Stream Writer", "SolveZo", EventLogEntryType.Information, 0)

        ' Only POST sends the JSON body; DELETE and other methods send ContentLength 0, so for
        ' them json is only logged.
        If method = "POST" Then
            Using streamWriter = New System.IO.StreamWriter(request.GetRequestStream())
                streamWriter.Write(json)
                streamWriter.Close()
            End Using
        Else
            request.ContentLength = 0
        End If

        LogEvent.AddEventLog(Me, "1)Try to executing the request:JSON:" + json, "SolveZo", EventLogEntryType.Information, 0)
        Dim result As String
        ' request.GetResponse throws a WebException for error statuses, so callers only see bodies
        ' of successful replies.
        Using response = DirectCast(request.GetResponse(), Net.HttpWebResponse)
            LogEvent.AddEventLog(Me, "try to Receiving stream from response stream", "SolveZo", EventLogEntryType.Information, 0)
            Using stream = New System.IO.StreamReader(response.GetResponseStream())
                result = stream.ReadToEnd()
            End Using
        End Using
        LogEvent.AddEventLog(Me, result, "SolveZo", EventLogEntryType.Information, 0)
        Return result
    End Function

    Public Overrides Function DefaultConnectionSyntax() As String
        Return "https://{host}"

    End Function

    Public Overrides Function DefaultTextRequestCommand() As String
        ' start_time and create_time both take #StartDate# and expire_time takes #EndDate#; every
        ' value, including enabled and role_id, is a quoted string, and #VisitorName#,
        ' #VisitorCompany# and #VisitorPhone# are not among the tokens GetResponse replaces with
        ' its own Replace calls.
        Dim newJson As String = "{ ""enabled"": ""true"",#NEWLINE#"
        newJson &= """username"": ""#NewWIFIUserName#"",#NEWLINE#"
        newJson &= """password"": ""#NewWIFIPassWord#"",#NEWLINE#"
        newJson &= """role_id"": ""3"",#NEWLINE#"
        newJson &= """start_time"": ""#StartDate#"",#NEWLINE#"
        newJson &= """expire_time"": ""#EndDate#"",#NEWLINE#"
        newJson &= """visitor_name"": ""#VisitorName#"",#NEWLINE#"
        newJson &= """visitor_company"": ""#VisitorCompany#"",#NEWLINE#"
        newJson &= """visitor_phone"": ""#VisitorPhone#"",#NEWLINE#"
        newJson &= """create_time"": ""#StartDate#""}"
        Return newJson
    End Function

End Class
