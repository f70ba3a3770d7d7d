' Stores connection details for a Trio API and posts one case to it. SendTrioAPIRequest first
' calls GetAccessTokenTrio, which posts the Base64-encoded username and password as a form to
' ApiUrl + "/login", with ApiKey in a Basic header. It returns the access_token from the JSON
' reply, or text beginning with "Error:". The token then goes into a Bearer header on a JSON post
' to ApiUrl + "/cc/" + ContactcenterID + "/services/" + ServiceID + "/cases". Exceptions in either
' method are logged to the event log, not passed to the caller.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net
Imports System.Text
Imports Alnovik.BusinessServices


Public Class TrioConnectionSetting
    Public ApiUrl As String = String.Empty
    Public Username As String = String.Empty
    Public Password As String = String.Empty
    Public ApiKey As String = String.Empty
    Public ContactcenterID As String = String.Empty
    Public ServiceID As String = String.Empty
    Public Name As String = String.Empty


    Public Function SendTrioAPIRequest(queueVisitorHost As String, visitorqueno As String, currentdatetime As String) As String
        Dim str As String = ""

        Dim trioapiurl As String = ApiUrl
        Dim contactCenterIdValue As String = ContactcenterID
        Dim serviceIdValue As String = ServiceID
        Dim trioUsername As String = Convert.ToBase64String(Encoding.GetEncoding("ISO-8859-1").GetBytes(Username))
        Dim trioPassword As String = Convert.ToBase64String(Encoding.GetEncoding("ISO-8859-1").GetBytes(Password))
        Dim trioApiKey As String = ApiKey
        Try
            If (trioapiurl IsNot Nothing AndAlso contactCenterIdValue IsNot Nothing AndAlso serviceIdValue IsNot Nothing) Then
                Dim trioapiloginurl As String = trioapiurl + "/login"
                Dim trioapiservicesurl As String = trioapiurl + "/cc/" + contactCenterIdValue + "/services/" + serviceIdValue + "/cases"
                Dim trioDataPost As String = "username=" & trioUsername & " " + "&password=" & trioPassword 'Set The Data To Post

                ' For https URLs this sets the process-wide ServicePointManager protocols to TLS
                ' 1.1 or 1.2, which affects every later connection in the process. An error from
                ' the setter is ignored.
                If ApiUrl.StartsWith("https") Then
                    Try
                        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                    Catch ex As Exception

                    End Try

                End If

                Using client As New WebClient()
                    ' GetAccessTokenTrio reports failure by returning text that starts with
                    ' "Error:". That text is turned into an exception here, so the cases request
                    ' is never sent.
                    Dim accessTokenValue As String = GetAccessTokenTrio()
                    If String.IsNullOrEmpty(accessTokenValue) OrElse accessTokenValue.StartsWith("Error:") Then
                        Throw New Exception("No access token: " & accessTokenValue)
                    End If
                    client.Headers.Add("Authorization", "Bearer " & accessTokenValue)
                    ' The placeholders are filled by plain text replacement with JSON-escaped
                    ' values, so a quote or backslash in a value stays inside its string.
                    Dim jsonrequestbody As String = "{""taskProperties"":{""category"":""[str_HOST-NAME]"",""header"":""[str_VLQ-NO]"",""description"":""[str_VLQ-NO]"",""customParameters"":{""parameters"":{""queueno"":""[str_VLQ-NO]""},""persistentParameters"":{""queueno"":""[str_VLQ-NO]"" ,""name"":""[str_HOST-NAME]"",""createddate"":""[str_CREATEDDATE]""}}}}"
                    jsonrequestbody = jsonrequestbody.Replace("[str_HOST-NAME]", JsonText(Name))
                    jsonrequestbody = jsonrequestbody.Replace("[str_VLQ-NO]", JsonText(visitorqueno))
                    jsonrequestbody = jsonrequestbody.Replace("[str_CREATEDDATE]", JsonText(currentdatetime))
                    client.Headers(HttpRequestHeader.ContentType) = "application/json"
                    client.Encoding = Encoding.UTF8
                    ' UploadString posts the body and throws a WebException on an error status,
                    ' which ends up in the logging catch below.
                    Dim result As String = client.UploadString(trioapiservicesurl, jsonrequestbody)
                    Dim objResult As Object
                    objResult = JsonConvert.DeserializeObject(result)
                End Using
            End If
        Catch ex As Exception
            ' Each failure is logged twice; the second entry adds the inner exception's text, or
            ' "Empty" when there is none.
            LogEvent.AddEventLog(Me, "TrioConnectionCheckRequest :" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)

            Dim exceptionMessage As String = "Empty"
            If ex.InnerException IsNot Nothing Then
                exceptionMessage = ex.InnerException.ToString
            End If
            LogEvent.AddEventLog(Me, "TrioConnectionCheckRequest :  Error: " & ex.Message & "InnerException:" & exceptionMessage, "SolveZo", EventLogEntryType.Error, 0)
        End Try

        Return str
    End Function

    ''' <summary>
    ''' Checks ApiUrl for "://" before any network call. On failure it returns "Error: " plus the
    ''' message, using the inner exception's message instead when one is present, and logs both.
    ''' </summary>
    Public Function GetAccessTokenTrio() As String
        Dim accesstoken As String = String.Empty
        Dim str As String = ""

        Dim trioapiurl As String = ApiUrl
        Dim contactCenterIdValue As String = ContactcenterID
        Dim serviceIdValue As String = ServiceID
        ' Characters outside ISO-8859-1 become question marks before Base64 encoding.
        Dim trioUsername As String = Convert.ToBase64String(Encoding.GetEncoding("ISO-8859-1").GetBytes(Username))
        Dim trioPassword As String = Convert.ToBase64String(Encoding.GetEncoding("ISO-8859-1").GetBytes(Password))
        Dim trioApiKey As String = ApiKey
        If (IsValidUri(ApiUrl) = False) Then
            accesstoken = "Error:Invalid API Url"
            Return accesstoken
        End If

        Try

            Dim trioapiloginurl As String = trioapiurl + "/login"

            Dim trioapiservicesurl As String = trioapiurl + "/cc/" + contactCenterIdValue + "/services/" + serviceIdValue + "/cases"
            ' Base64 text may contain +, / and =, and a + in a form body reads as a space, so each
            ' value is percent-escaped. For example, a trailing == is sent as %3D%3D.
            Dim trioDataPost As String = "username=" & Uri.EscapeDataString(trioUsername) & "&password=" & Uri.EscapeDataString(trioPassword) 'Set The Data To Post

            If ApiUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try

            End If


            Using client As New WebClient()
                client.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                client.Headers("Authorization") = "Basic " & trioApiKey 'Add the authorization token and the content type of the post to the header
                Dim result As String = client.UploadString(trioapiloginurl, trioDataPost) 'Pass the URL and the postdata to the webserver
                ' A reply that is not a JSON object throws in Parse. A missing access_token yields
                ' Nothing, whose ToString throws. Both cases end as an "Error:" result.
                Dim objResult As JObject = JObject.Parse(result) 'Parse the result
                Dim tokenValue As String = objResult("access_token").ToString() 'Get the access token
                accesstoken = tokenValue
            End Using

        Catch ex As Exception

            accesstoken = ("Error: " & ex.Message)
            LogEvent.AddEventLog(Me, "GetAccessToken :" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            If (ex.InnerException IsNot Nothing) Then

                accesstoken = "Error: " & ex.InnerException.Message
                LogEvent.AddEventLog(Me, "GetAccessToken :" & ex.InnerException.Message, "SolveZo", EventLogEntryType.Error, 0)

            End If

            Return accesstoken
        End Try


        Return accesstoken
    End Function

    Public Function IsValidUri(uriString As String) As Boolean
        If (uriString.Contains("://")) Then
            Return True
        Else

            Return False
        End If

    End Function

    ''' <summary>
    ''' JsonConvert.ToString yields a quoted JSON literal, and removing its first and last
    ''' characters leaves only the escaped text. For example, a"b becomes "a\"b" and then a\"b.
    ''' </summary>
    Private Shared Function JsonText(value As String) As String
        Dim quoted As String = JsonConvert.ToString(value)
        Return quoted.Substring(1, quoted.Length - 2)
    End Function

End Class
