' Talks to an RCO card-access web API over HttpWebRequest. It logs in to get an access token,
' creates cards with random PINs, looks cards up by card identity, deletes or unblocks them,
' assigns and removes access groups, and downloads access-group lists into DataTables.
' GetAccessToken sends the login body to APIUrl itself, and every other endpoint is built by
' replacing the text "login" in APIUrl with a resource path such as card or accessgroup. Outer
' methods fetch a token and hand it to SendHTTPReguest workers, which send it in an Access-Token
' header and may chain further requests; each request overwrites the protected httpresponse field
' with the body it read. Exceptions raised while sending or reading are logged through
' LogEvent.AddEventLog, after which functions report failure in a WebServiceApiResponse or a
' Nothing table and Subs return silently. GetJson is a separate shared helper that searches JSON
' text for a property by name.
Imports System.Net
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Alnovik.BusinessServices
''' <summary>
''' Holds its configuration in public fields and properties that callers set before any request; the
''' request methods read them at call time, so a change between calls affects the next request.
''' </summary>
Public Class RCOSetting

    Public IsEnable As Boolean = False
    Public ServerName As String = String.Empty
    Public UserID As String = String.Empty
    Public Password As String = String.Empty
    Public DatabaseName As String = String.Empty
    Public InOrOutUnitList As RCOUnitsList = Nothing
    Public IsEnableLog As Boolean = False

    Public Property RcoUserID As String = String.Empty
    ''' <summary>
    ''' Replaces the #USERNAME# placeholder in httpBodyRowData whenever a body is sent without an
    ''' access token, as in the login request.
    ''' </summary>
    Public Property UserName As String = String.Empty
    ''' <summary>
    ''' Replaces the #PASSWORD# placeholder in httpBodyRowData in the same no-token requests that
    ''' use UserName.
    ''' </summary>
    Public Property RcoPassword As String = String.Empty 'RCO Password
    ''' <summary>
    ''' HTTP verb for both GetAccessToken and the card-creation request in
    ''' SendHTTPReguestCreateRcoVirtualCard; the other workers set GET, PUT, PATCH or DELETE
    ''' themselves.
    ''' </summary>
    Public Property HttpMethod As String = String.Empty
    ''' <summary>
    ''' Joined with CharSet as ContentType;CharSet with nothing else added, so CharSet must carry
    ''' its own "charset=" prefix: application/json with charset=utf-8 gives
    ''' application/json;charset=utf-8.
    ''' </summary>
    Public Property ContentType As String = String.Empty
    Public Property CharSet As String = String.Empty
    ''' <summary>
    ''' Must contain "://" to pass IsValidUri and should contain "login", because every endpoint
    ''' other than the login is made with Replace("login", ...), which rewrites each occurrence; a
    ''' URL ending in /api/login yields one ending in /api/card or /api/accessgroup.
    ''' </summary>
    Public Property APIUrl As String = String.Empty
    Public Property ProviderName As String = String.Empty

    Public httpCompanyName As String = String.Empty
    Public httpRcoEnable As Boolean = False

    Public Property HTTPBasicAuthorizationUserName As String = String.Empty
    Public Property HTTPBasicAuthorizationPassword As String = String.Empty
    Public Property httpPAuthorizationType As SMSMailSettings.HTTPAuthorizationTypes

    Public httpBodyType As SMSMailSettings.HTTPBodyTypes
    Public httpParameterList As List(Of HTTPParameter) = New List(Of HTTPParameter)
    Public httpRoomAccessGroupList As List(Of HTTPRoomAccessGroupList) = New List(Of HTTPRoomAccessGroupList)
    Public AccessGroupRightsList As New List(Of SolveZo.BusinessObjects.AccessGroupRightsList)
    ''' <summary>
    ''' Request-body template for the login, with #USERNAME# and #PASSWORD# placeholders filled from
    ''' UserName and RcoPassword; when it is empty, no-token requests go out with no body.
    ''' </summary>
    Public httpBodyRowData As String = String.Empty
    ''' <summary>
    ''' Body of the most recent response read by any method here, including requests nested inside
    ''' another method, so after a chained call it holds the reply to the last inner request.
    ''' </summary>
    Protected httpresponse As String
    ''' <summary>
    ''' Card identity written into the card JSON when the caller passes no cardidnumber and the
    ''' chosen template has a cardidentity field.
    ''' </summary>
    Protected CardIdentityNum As String = "0"
    ''' <summary>
    ''' Overwritten with a fresh four-digit PIN by each token-path card creation and returned in
    ''' CardPinNum; creation without a token leaves the previous value in place.
    ''' </summary>
    Protected CardPinNumber As String = "0"
    Public RCORFIDCOMPort As Integer = 7
    ''' <summary>
    ''' Written into the fkusernumber field of every created card.
    ''' </summary>
    Public RCOuserIDforaccessCards As Integer = 0
    Public RCOCardName As String = String.Empty
    ''' <summary>
    ''' Card types 3 and 6 select the PINONLY templates with timebookings; any other value selects
    ''' the templates that may carry a cardidentity field.
    ''' </summary>
    Public RCOCardType As Integer = 1
    Public ImportAccessGroupAtHours As DateTime = Date.Now
    Public AccessgroupMeetingMin As Integer = 5
    ''' <summary>
    ''' Fallback access group for SendHTTPReguestForAccessGroup when it gets a zero group id; its Id
    ''' becomes the last URL segment.
    ''' </summary>
    Public AccessGroupOfVisitor As AccessGroupRightsList = Nothing
    Public AccessGroupOfStaff As AccessGroupRightsList = Nothing
    ''' <summary>
    ''' The created card carries a cardidentity field only when both CreateVirtualCard and
    ''' SendRandomCardID are True.
    ''' </summary>
    Public CreateVirtualCard As Boolean = False
    Public SendRandomCardID As Boolean = False
    Public ActivatePhisicalCard As Boolean = False
    Public ScanCardOfStaff As Boolean = False
    Public Accessgroupfilter As String = String.Empty

    Public Function IsValidUri(uriString As String) As Boolean
        If (uriString.Contains("://")) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Shared across all instances, with one copy per thread; only GetJson writes it.
    ''' </summary>
    <System.ThreadStatic> Private Shared output As String
    ''' <summary>
    ''' Runs in one of two modes, chosen by AccessToken. With a token it sends the card JSON to the
    ''' card endpoint, and when accessgroupvisitorid is non-zero it then assigns that group to the
    ''' new card using the id from the reply. With an empty token it sends the login body to APIUrl
    ''' itself and returns success with CardIdentityNum "0". When APIUrl fails IsValidUri it returns
    ''' IsSuccess False without sending anything.
    ''' </summary>
    Public Function SendHTTPReguestCreateRcoVirtualCard(Optional AccessToken As String = "", Optional cardidnumber As String = "", Optional accessgroupvisitorid As Integer = 0, Optional rcocardname As String = "RCOVirtual", Optional timebookings As String = "") As WebServiceApiResponse
        Dim result As New WebServiceApiResponse
        If IsValidUri(APIUrl) = False Then
            result.IsSuccess = False
            Return result
        End If
        Dim request As HttpWebRequest
        If AccessToken <> String.Empty Then
            ' The token path switches the login URL to the card collection endpoint, so /api/login
            ' becomes /api/card.
            request = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card")), HttpWebRequest)
        Else
            request = DirectCast(HttpWebRequest.Create(APIUrl), HttpWebRequest)
        End If
        Try
            ' A 5000 ms limit for GetRequestStream and GetResponse; a slower server raises a
            ' WebException that ends in the Catch block.
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = HttpMethod
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If


            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            ' ServicePointManager.SecurityProtocol is process-wide, so this sets the allowed TLS
            ' versions for every later HttpWebRequest in the application, not only this one; if
            ' the assignment throws, the exception is ignored and the request continues with the
            ' existing setting.
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception
                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            ' Token path: builds the card JSON from a template and writes it as the request body.
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)
                Dim jsonStr As String = String.Empty

                LogEvent.AddEventLog("RCOSetting", "create card Access token", "SolveZo", System.Diagnostics.EventLogEntryType.Information)
                ' Compares the text form, so RCOCardType 3 gives "3" and picks the PINONLY branch,
                ' while the default type 1 picks the other branch.
                If RCOCardType.ToString <> "3" AndAlso RCOCardType.ToString <> "6" Then
                    ' Only this combination adds a cardidentity field; otherwise the server
                    ' receives owner number, name, type and PIN alone.
                    If CreateVirtualCard AndAlso SendRandomCardID Then
                        jsonStr = "{""fkusernumber"": ""#fkusernumber#"", ""name"": ""#RCOcardname#"", ""type"": ""#RCOcardtype#"", ""cardidentity"": ""#cardidentity#"", ""pincode"": ""#pincode#""}"
                    Else
                        jsonStr = "{""fkusernumber"": ""#fkusernumber#"", ""name"": ""#RCOcardname#"", ""type"": ""#RCOcardtype#"", ""pincode"": ""#pincode#""}"
                    End If
                Else
                    If CreateVirtualCard AndAlso SendRandomCardID Then
                        ' The timebookings value ends with a comma inside the quotes, and the
                        ' placeholder is later filled with the caller's timebookings followed by
                        ' the group id, so timebookings "12," with group 7 gives "timebookings":
                        ' "12,7,".
                        jsonStr = "{""fkusernumber"": ""#fkusernumber#"", ""name"": ""#RCOcardname#"", ""type"": ""#RCOcardtype#"", ""pincode"": ""#pincode#"", ""booktype"": ""PINONLY"", ""timebookings"": ""#timebookings#,""}"
                    Else
                        jsonStr = "{""fkusernumber"": ""#fkusernumber#"", ""name"": ""#RCOcardname#"", ""type"": ""#RCOcardtype#"", ""pincode"": ""#pincode#"", ""booktype"": ""PINONLY"", ""timebookings"": ""#timebookings#,""}"
                    End If
                End If
                'random number data
                CardPinNumber = CreateRandomNumeric(4)

                ' A placeholder that is missing from the chosen template is simply skipped,
                ' because its Replace finds nothing.
                jsonStr = jsonStr.Replace("#fkusernumber#", RCOuserIDforaccessCards.ToString)
                ' JsonConvert.ToString returns a quoted JSON string literal with escapes, and the
                ' Substring strips the outer quotes because the template already supplies them;
                ' for the name Ann "B" the inserted text is Ann \"B\".
                Dim escapedCardName As String = JsonConvert.ToString(rcocardname.ToString)
                jsonStr = jsonStr.Replace("#RCOcardname#", escapedCardName.Substring(1, escapedCardName.Length - 2))
                jsonStr = jsonStr.Replace("#RCOcardtype#", RCOCardType.ToString)
                ' An empty cardidnumber falls back to CardIdentityNum, which starts as "0".
                jsonStr = jsonStr.Replace("#cardidentity#", If(cardidnumber <> String.Empty, cardidnumber, CardIdentityNum))
                jsonStr = jsonStr.Replace("#pincode#", CardPinNumber.ToString)
                jsonStr = jsonStr.Replace("#timebookings#", timebookings & accessgroupvisitorid.ToString)
                ' The logged JSON hides the PIN by replacing the exact text "pincode": "<pin>"
                ' with four asterisks; the match works because the templates use that same
                ' spacing.
                LogEvent.AddEventLog("RCOSetting", "create card json" & jsonStr.Replace("""pincode"": """ & CardPinNumber & """", """pincode"": ""****"""), "SolveZo", System.Diagnostics.EventLogEntryType.Information)
                ' ContentLength counts UTF-8 bytes, matching what the UTF-8 StreamWriter writes,
                ' so a name containing é counts two bytes for that character; a character count
                ' would be too short.
                request.ContentLength = System.Text.Encoding.UTF8.GetBytes(jsonStr).Length
                Using writer As New StreamWriter(request.GetRequestStream())
                    writer.Write(jsonStr)
                    writer.Close()
                End Using
            Else
                ' No-token path: sends the login template filled with UserName and RcoPassword,
                ' the same body GetAccessToken sends.
                If httpBodyRowData <> "" Then
                    Dim rowData As String = httpBodyRowData.Replace("#PASSWORD#", RcoPassword)
                    rowData = rowData.Replace("#USERNAME#", UserName)
                    request.ContentLength = System.Text.Encoding.UTF8.GetBytes(rowData).Length
                    Using writer As New StreamWriter(request.GetRequestStream())
                        writer.Write(rowData)
                        writer.Close()
                    End Using
                End If
            End If

            ' GetResponse raises WebException for error status codes, so any reply that is not a
            ' success goes to the Catch block.
            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
            Dim tempCardId As String = "0"
            ' For an Integer, Nothing compares as 0, so this tests for a non-zero group id.
            ' Without one, the reply is not parsed and CardIdentityNum stays "0" even though a
            ' card was created.
            If AccessToken <> String.Empty AndAlso accessgroupvisitorid <> Nothing Then
                Dim json As JObject = JObject.Parse(httpresponse)
                ' The reply must be a JSON object with an id property. If id is missing, Item
                ' returns Nothing and ToString throws, so the Catch block reports failure although
                ' the card request itself succeeded.
                tempCardId = json.Item("id").ToString
                ' Errors in the group assignment are logged inside that Sub and leave this result
                ' unchanged.
                SendHTTPReguestForAccessGroup(AccessToken, tempCardId, accessgroupvisitorid)
            End If
            result.IsSuccess = True
            result.CardIdentityNum = tempCardId
            ' Returns the PIN generated for this card; the event log entry above showed it masked.
            result.CardPinNum = CardPinNumber
            Return result
        Catch e As Exception
            ' The failure path returns "0" for both card fields, together with the exception
            ' message.
            LogEvent.AddEventLog(Me, "CreateRCOvirtualcard :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
            result.IsSuccess = False
            result.CardIdentityNum = "0"
            result.CardPinNum = "0"
            result.ErrorMessage = e.Message()
            Return result
        End Try
    End Function

    ''' <summary>
    ''' Grants an access group to a card with an empty PUT to card/{cid}/accessgroup/{group}. The
    ''' group id comes from accessgrouvisitorid when it is non-zero, else from
    ''' AccessGroupOfVisitor.Id, else 0, so a call with neither still sends a request ending in
    ''' /accessgroup/0. Failures are only logged, so callers cannot see whether the grant took
    ''' effect.
    ''' </summary>
    Public Sub SendHTTPReguestForAccessGroup(AccessToken As String, cid As String, Optional accessgrouvisitorid As Integer = 0)
        Dim Result As New WebServiceApiResponse
        If IsValidUri(APIUrl) = False Then
            Exit Sub
        End If
        Dim Url As String
        ' Nothing equals 0 for an Integer, so this is a non-zero test.
        If accessgrouvisitorid <> Nothing Then
            Url = APIUrl.Replace("login", "card/" & cid & "/accessgroup/" & accessgrouvisitorid.ToString)
        Else
            If AccessGroupOfVisitor IsNot Nothing Then
                Url = APIUrl.Replace("login", "card/" & cid & "/accessgroup/" & AccessGroupOfVisitor.Id.ToString)
            Else
                Url = APIUrl.Replace("login", "card/" & cid & "/accessgroup/0")
            End If
        End If
        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(Url), HttpWebRequest)
        Try

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "PUT"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If
            ' The PUT carries no body, so ContentLength is 0 and no request stream is opened.
            request.ContentLength = 0


            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception
                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            request.Headers.Add("Access-Token", AccessToken)
            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()

        Catch e As Exception
            LogEvent.AddEventLog(Me, "AssignAccessGroupRightsTOCard:" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a string of lenght decimal digits using a cryptographic random generator. Each byte
    ''' is redrawn until it is below 250, so the accepted range 0 to 249 gives 25 values per digit
    ''' and every digit is equally likely. The result may start with '0', which the string keeps,
    ''' and a lenght of 0 gives an empty string.
    ''' </summary>
    Public Function CreateRandomNumeric(lenght As Integer) As String
        Dim chars As String = "1234567890"
        Dim stringChars As Char() = New Char(lenght - 1) {}
        Dim buffer(0) As Byte

        Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
            For i As Integer = 0 To lenght - 1
                Do
                    rng.GetBytes(buffer)
                Loop While buffer(0) >= 250
                ' The remainder is an index into "1234567890", not the digit itself: byte 137
                ' gives remainder 7 and character '8', and remainder 9 gives '0'.
                stringChars(i) = chars(buffer(0) Mod chars.Length)
            Next
        End Using

        Dim finalString As New [String](stringChars)

        Return finalString
    End Function

    ''' <summary>
    ''' Sends the login request to APIUrl with the configured HttpMethod and body, then reads the
    ''' accesstoken property from the JSON reply. Errors inside the Try do not escape: the method
    ''' returns text starting with "Error:" instead, either "Error:Invalid API Url" or "Error: "
    ''' followed by a message. Callers tell a token from an error only by that prefix.
    ''' </summary>
    Public Function GetAccessToken() As String
        Dim result As String = String.Empty
        If IsValidUri(APIUrl) = False Then
            result = "Error:Invalid API Url"
            Return result
        End If
        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl), HttpWebRequest)
        Try
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = HttpMethod
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If


            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            ' The #PASSWORD# and #USERNAME# placeholders are filled before sending; a template
            ' without them is sent as it is.
            If httpBodyRowData <> "" Then
                Dim rowData As String = httpBodyRowData.Replace("#PASSWORD#", RcoPassword)
                rowData = rowData.Replace("#USERNAME#", UserName)
                ' The length in UTF-8 bytes matches what the UTF-8 StreamWriter writes.
                request.ContentLength = System.Text.Encoding.UTF8.GetBytes(rowData).Length
                Using writer As New StreamWriter(request.GetRequestStream())
                    writer.Write(rowData)
                    writer.Close()
                End Using
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())

            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
            Dim json As JObject = JObject.Parse(httpresponse)
            ' If the reply has no accesstoken, Item returns Nothing and ToString throws, so the
            ' Catch block returns an "Error: " message instead of a token.
            Dim token = json.Item("accesstoken").ToString
            result = token
            Return result

        Catch e As Exception
            result = "Error: " & e.Message
            LogEvent.AddEventLog(Me, "GetAccessToken :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
            ' When there is an inner exception, its message replaces the outer one in the result,
            ' and both messages are logged.
            If e.InnerException IsNot Nothing Then
                result = "Error: " & e.InnerException.Message
                LogEvent.AddEventLog(Me, "GetAccessToken :" & e.InnerException.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
            End If
            Return result
        End Try
    End Function

    ''' <summary>
    ''' Checks the token before use: an "Error:" token is returned as ErrorMessage with IsSuccess
    ''' False, and no card request is sent. A real token is non-empty, so
    ''' SendHTTPReguestCreateRcoVirtualCard takes its token path and creates the card.
    ''' </summary>
    Public Function CreateRcoCardDetail(Optional cardidnumber As String = "", Optional accessgroupvisitorid As Integer = 0, Optional rcocardname As String = "RCOVirtual", Optional timebookings As String = "") As WebServiceApiResponse
        Dim AccessToken As String
        Dim Result As WebServiceApiResponse
        AccessToken = GetAccessToken()
        ' Both error forms from GetAccessToken begin with "Error:", including the one with a space
        ' after the colon, so one prefix test covers them.
        If AccessToken.StartsWith("Error:") Then
            Result = New WebServiceApiResponse
            Result.IsSuccess = False
            Result.CardIdentityNum = "0"
            Result.CardPinNum = "0"
            Result.ErrorMessage = AccessToken
            Return Result
        End If
        Result = SendHTTPReguestCreateRcoVirtualCard(AccessToken, cardidnumber, accessgroupvisitorid, rcocardname, timebookings)
        Return Result
    End Function

    ''' <summary>
    ''' Fetches a token and passes it to SendHTTPReguestGetRcoDetailByCardIdentity, which finds
    ''' every card with the given identity and deletes each one; the returned response reports on
    ''' that pass, not on card details.
    ''' </summary>
    Public Function GetRcoCardDetail(CardId As String, Optional accessgroupvisitorid As Integer = 0) As WebServiceApiResponse
        Dim AccessToken As String
        Dim Result As WebServiceApiResponse
        AccessToken = GetAccessToken()
        Result = SendHTTPReguestGetRcoDetailByCardIdentity(AccessToken, CardId, accessgroupvisitorid)
        Return Result
    End Function

    ''' <summary>
    ''' Lists the cards whose cardidentity equals CardId using a GET filter, then deletes each match
    ''' through SendHTTPReguestDeleteVirtualCard. The identity is placed between single quotes
    ''' inside the filter. On success it returns an empty CardIdentityNum and a "0" PIN, whether no
    ''' card or several cards matched.
    ''' </summary>
    Public Function SendHTTPReguestGetRcoDetailByCardIdentity(AccessToken As String, CardId As String, Optional accessgroupvisitorid As Integer = 0) As WebServiceApiResponse
        Dim result As New WebServiceApiResponse
        If IsValidUri(APIUrl) = False Then
            result.IsSuccess = False
            Return result
        End If

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/?Filter=cardidentity:'" & CardId & "'")), HttpWebRequest)
        Try

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "GET"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If


            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            ' With a token, the GET carries only the header and no body is written.
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)
                Dim jsonStr As String = String.Empty
            Else
                If httpBodyRowData <> "" Then
                    Dim rowData As String = httpBodyRowData.Replace("#PASSWORD#", RcoPassword)
                    rowData = rowData.Replace("#USERNAME#", UserName)
                    request.ContentLength = System.Text.Encoding.UTF8.GetBytes(rowData).Length
                    Using writer As New StreamWriter(request.GetRequestStream())
                        writer.Write(rowData)
                        writer.Close()
                    End Using
                End If
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            Dim pin As String = String.Empty
            Dim identityNumber As String = String.Empty
            Dim id As String = "0"
            Dim IsblockedStatus As String = String.Empty
            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
            ' The reply is wrapped as the value of a Cards property, so Json.NET can build an XML
            ' document with a single Cards root that DataSet.ReadXml then turns into tables.
            Dim xmlReadstr As XmlNode = JsonConvert.DeserializeXmlNode("{Cards:" + httpresponse + "}")
            Dim xmlstr As New XmlDocument()
            xmlstr.LoadXml(xmlReadstr.InnerXml)
            Dim xmlData As XmlReader = New XmlNodeReader(xmlReadstr)
            Dim ds As New DataSet()
            ds.ReadXml(xmlData)
            Dim dtable As New DataTable()
            ' The card rows come from the second inferred table, so the reply must nest its cards
            ' one level below the added Cards root; any other shape makes the index or a column
            ' lookup throw, and the Catch path reports failure.
            dtable = ds.Tables(1)
            ' Every row must have the pincode, cardidentity, id and isblocked columns; a missing
            ' one throws ArgumentException partway through, after the earlier rows have already
            ' been deleted.
            For Each dr As DataRow In dtable.Rows
                pin = dr("pincode").ToString()
                identityNumber = dr("cardidentity").ToString()
                id = dr("id").ToString()
                IsblockedStatus = dr("isblocked").ToString()
                ' Each delete fetches its own token, so N matching cards cost N extra logins.
                SendHTTPReguestDeleteVirtualCard(id)
            Next

            ' This is also reached with zero rows, so success does not mean a card was found.
            result.IsSuccess = True
            result.CardIdentityNum = ""
            result.CardPinNum = "0"
            Return result
        Catch e As Exception
            LogEvent.AddEventLog(Me, "GetRCO card detail bycard identity :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
            result.IsSuccess = False
            result.CardIdentityNum = "0"
            result.CardPinNum = "0"
            result.ErrorMessage = e.Message()
            Return result
        End Try
    End Function

    ''' <summary>
    ''' Fetches a token and passes it to SendHTTPReguestAssignAccessGroupRightToHost along with the
    ''' card identity and the optional group.
    ''' </summary>
    Public Function AssignAccessGroupRightToHost(CardId As String, Optional accessgroupvisitorid As Integer = 0) As WebServiceApiResponse
        Dim AccessToken As String
        Dim Result As WebServiceApiResponse
        AccessToken = GetAccessToken()
        Result = SendHTTPReguestAssignAccessGroupRightToHost(AccessToken, CardId, accessgroupvisitorid)
        Return Result
    End Function

    ''' <summary>
    ''' Looks up cards by card identity in the same way as
    ''' SendHTTPReguestGetRcoDetailByCardIdentity, but does not delete them. When a non-zero group
    ''' id is given it grants that group to each match, and it unblocks any match whose isblocked
    ''' value is true. The result carries the server id and PIN of the last row; with no matches
    ''' they stay "0" and empty.
    ''' </summary>
    Public Function SendHTTPReguestAssignAccessGroupRightToHost(AccessToken As String, CardId As String, Optional accessgroupvisitorid As Integer = 0) As WebServiceApiResponse
        Dim result As New WebServiceApiResponse
        If IsValidUri(APIUrl) = False Then
            result.IsSuccess = False
            Return result
        End If

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/?Filter=cardidentity:'" & CardId & "'")), HttpWebRequest)
        Try

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "GET"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If


            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)
                Dim jsonStr As String = String.Empty
            Else
                If httpBodyRowData <> "" Then
                    Dim rowData As String = httpBodyRowData.Replace("#PASSWORD#", RcoPassword)
                    rowData = rowData.Replace("#USERNAME#", UserName)
                    request.ContentLength = System.Text.Encoding.UTF8.GetBytes(rowData).Length
                    Using writer As New StreamWriter(request.GetRequestStream())
                        writer.Write(rowData)
                        writer.Close()
                    End Using
                End If
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            Dim pin As String = String.Empty
            Dim identityNumber As String = String.Empty
            Dim id As String = "0"
            Dim IsblockedStatus As String = String.Empty
            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
            Dim xmlReadstr As XmlNode = JsonConvert.DeserializeXmlNode("{Cards:" + httpresponse + "}")
            Dim xmlstr As New XmlDocument()
            xmlstr.LoadXml(xmlReadstr.InnerXml)
            Dim xmlData As XmlReader = New XmlNodeReader(xmlReadstr)
            Dim ds As New DataSet()
            ds.ReadXml(xmlData)
            Dim dtable As New DataTable()
            dtable = ds.Tables(1)
            For Each dr As DataRow In dtable.Rows
                pin = dr("pincode").ToString()
                identityNumber = dr("cardidentity").ToString()
                id = dr("id").ToString()
                IsblockedStatus = dr("isblocked").ToString()
                ' Group assignment needs both a token and a non-zero group id; Nothing is 0 for an
                ' Integer.
                If AccessToken <> String.Empty AndAlso accessgroupvisitorid <> Nothing Then
                    SendHTTPReguestForAccessGroup(AccessToken, id, accessgroupvisitorid)
                End If
                ' The isblocked text from the XML conversion is compared in lower case, so both
                ' "true" and "True" start the fetch-and-unblock chain through
                ' SendHTTPReguestGetRcoDetailByCardId.
                If IsblockedStatus.ToLower = "true" Then
                    SendHTTPReguestGetRcoDetailByCardId(AccessToken, id)
                End If
            Next
            result.IsSuccess = True
            ' With several matches, only the last row's id and PIN survive the loop.
            result.CardIdentityNum = id
            result.CardPinNum = pin
            Return result
        Catch e As Exception
            LogEvent.AddEventLog(Me, "AssignAccessGroupRightTo Host:" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
            result.IsSuccess = False
            result.CardIdentityNum = "0"
            result.CardPinNum = "0"
            result.ErrorMessage = e.Message()
            Return result
        End Try
    End Function


    ''' <summary>
    ''' Sends a PATCH to card/{CardId} whose body is the card JSON previously read from the server,
    ''' with its blocked flag switched off. The parameter httpBodyRowData hides the field of the
    ''' same name, so both branches work on the text passed in and never on the login template.
    ''' </summary>
    Private Sub SendHTTPReguestActivateScanCard(AccessToken As String, CardId As String, httpBodyRowData As String)
        Dim Result As New WebServiceApiResponse
        If IsValidUri(APIUrl) = False Then
            Exit Sub
        End If

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/" & CardId & "")), HttpWebRequest)
        Try
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "PATCH"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If

            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)

                ' The replacement matches only the exact text "isblocked":true, with no spaces and
                ' a trailing comma; a reply written as "isblocked": true, or with isblocked as its
                ' last property, is sent back unchanged.
                Dim body1 As String = """isblocked"":" & "true" & ","
                body1 = body1
                Dim body2 As String = """isblocked"":" & "false" & ","
                body2 = body2
                httpBodyRowData = httpBodyRowData.Replace(body1, body2)


                Dim rowData As String = httpBodyRowData
                ' The length in UTF-8 bytes matches what the UTF-8 StreamWriter writes.
                request.ContentLength = System.Text.Encoding.UTF8.GetBytes(rowData).Length
                Using writer As New StreamWriter(request.GetRequestStream())
                    writer.Write(rowData)
                    writer.Close()
                End Using
            Else
                If httpBodyRowData <> "" Then
                    Dim rowData As String = httpBodyRowData.Replace("#PASSWORD#", RcoPassword)
                    rowData = rowData.Replace("#USERNAME#", UserName)
                    request.ContentLength = System.Text.Encoding.UTF8.GetBytes(rowData).Length
                    Using writer As New StreamWriter(request.GetRequestStream())
                        writer.Write(rowData)
                        writer.Close()
                    End Using
                End If
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()


        Catch e As Exception
            LogEvent.AddEventLog(Me, "Acivatescanedcard :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one card by its server id with GET card/{CardId} and hands the raw reply body to
    ''' SendHTTPReguestActivateScanCard, which sends it back as a PATCH with isblocked set to false.
    ''' Errors are logged and not reported to the caller.
    ''' </summary>
    Public Sub SendHTTPReguestGetRcoDetailByCardId(AccessToken As String, CardId As String)
        Dim Result As New WebServiceApiResponse
        If IsValidUri(APIUrl) = False Then
            Exit Sub
        End If

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/" & CardId)), HttpWebRequest)
        Try

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "GET"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If


            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)
                Dim jsonStr As String = String.Empty
            Else
                If httpBodyRowData <> "" Then
                    Dim rowData As String = httpBodyRowData.Replace("#PASSWORD#", RcoPassword)
                    rowData = rowData.Replace("#USERNAME#", UserName)
                    request.ContentLength = System.Text.Encoding.UTF8.GetBytes(rowData).Length
                    Using writer As New StreamWriter(request.GetRequestStream())
                        writer.Write(rowData)
                        writer.Close()
                    End Using
                End If
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
            ' The reply text becomes the PATCH body, so the server receives the whole card object
            ' it returned, changed only in its blocked flag.
            SendHTTPReguestActivateScanCard(AccessToken, CardId, httpresponse)
        Catch e As Exception
            LogEvent.AddEventLog(Me, "GetRCOcardDetailsByCardId :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
            Result.IsSuccess = False
            Result.ErrorMessage = e.Message()
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the full access-group list from the accessgroup endpoint and converts it into a
    ''' DataTable, treating an XML or a JSON reply the same way
    ''' ImportWebApiServiceSendHTTPReguestRoom does; errors, including an empty reply, are logged.
    ''' </summary>
    Public Sub ImportAccessGroupRightData()
        Dim AccessToken As String = Me.GetAccessToken()
        Dim Result As New WebServiceApiResponse
        Dim accessgroupDt As DataTable = Nothing

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "accessgroup")), HttpWebRequest)
        Try

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "GET"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If
            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, Password)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            request.Headers.Add("Access-Token", AccessToken)
            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            Dim json As String = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
            Dim xmlRecords As XmlNode
            ' The first character decides the format. A reply that has whitespace before "<" is
            ' treated as JSON, and an empty reply makes Substring throw.
            If json.Substring(0, 1) = "<" Then
                Dim xdoc As XmlDocument = New XmlDocument
                xdoc.LoadXml(json)
                ' The XML reply is serialized to JSON and back, so both formats end up as an
                ' XmlNode built by Json.NET.
                Dim jsonString As String = JsonConvert.SerializeXmlNode(xdoc)
                xmlRecords = JsonConvert.DeserializeXmlNode(jsonString)
            Else
                ' Wrapping the reply as records/record makes Json.NET emit one record element per
                ' array item, or a single record element when the reply is an object.
                xmlRecords = JsonConvert.DeserializeXmlNode("{records:{record:" + json + "}}")
            End If

            Dim xmlstr As New XmlDocument()
            xmlstr.LoadXml(xmlRecords.InnerXml)
            Dim xmlData As XmlReader = New XmlNodeReader(xmlRecords)
            Dim ds As New DataSet()

            ds.ReadXml(xmlData)
            ' Rows from an XML reply are taken from the first inferred table, and rows from the
            ' wrapped JSON from the second.
            If json.Substring(0, 1) = "<" Then
                accessgroupDt = ds.Tables(0)
            Else
                accessgroupDt = ds.Tables(1)
            End If

        Catch e As Exception
            LogEvent.AddEventLog(Me, "ImportAccessGroupData :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the access-group table, or Nothing when any step fails. The Accessgroupfilter
    ''' parameter hides the field of the same name and is inserted into the URL escaped.
    ''' </summary>
    Public Function ImportWebApiServiceSendHTTPReguestRoom(Accessgroupfilter As String) As DataTable
        Dim AccessToken As String = Me.GetAccessToken()
        Dim Result As New WebServiceApiResponse
        Dim accessgroupDt As DataTable = Nothing
        Dim request As HttpWebRequest
        ' An empty filter lists all access groups; otherwise the filter is added as the filter
        ' query value.
        If Accessgroupfilter = String.Empty Then
            request = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "accessgroup")), HttpWebRequest)
        Else
            ' EscapeDataString turns reserved characters into percent codes, so a filter such as
            ' Lab 1 is sent as Lab%201.
            request = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "accessgroup?filter=" & Uri.EscapeDataString(Accessgroupfilter))), HttpWebRequest)
        End If

        Try

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "GET"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If


            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If APIUrl.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If
            request.Credentials = New NetworkCredential(UserName, Password)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            request.Headers.Add("Access-Token", AccessToken)
            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            Dim json As String = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
            Dim xmlRecords As XmlNode
            ' The same format test as the import Sub: a first character "<" means XML and anything
            ' else is wrapped as JSON; an empty reply throws in Substring, and the method then
            ' returns Nothing.
            If json.Substring(0, 1) = "<" Then
                Dim xdoc As XmlDocument = New XmlDocument
                xdoc.LoadXml(json)
                Dim jsonString As String = JsonConvert.SerializeXmlNode(xdoc)
                xmlRecords = JsonConvert.DeserializeXmlNode(jsonString)
            Else
                xmlRecords = JsonConvert.DeserializeXmlNode("{records:{record:" + json + "}}")
            End If

            Dim xmlstr As New XmlDocument()
            xmlstr.LoadXml(xmlRecords.InnerXml)
            Dim xmlData As XmlReader = New XmlNodeReader(xmlRecords)
            Dim ds As New DataSet()

            ds.ReadXml(xmlData)
            ' The table is chosen by format, Tables(0) for XML and Tables(1) for wrapped JSON;
            ' when there are too few tables the index throws, and the method returns Nothing.
            If json.Substring(0, 1) = "<" Then
                accessgroupDt = ds.Tables(0)
            Else
                accessgroupDt = ds.Tables(1)
            End If

            Return accessgroupDt
        Catch e As Exception
            LogEvent.AddEventLog(Me, "GetAccessgroupRoom :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)

        End Try

        Return accessgroupDt
    End Function

    ''' <summary>
    ''' Results travel through the Shared output field, which is cleared at each outer call. Nested calls
    ''' write into it, their return values are discarded, and the last match found wins.
    ''' </summary>
    Public Shared Function GetJson(jData As String, fieldName As String, Optional ByVal Top As Integer = Nothing, Optional ByVal ChildNode As String = "") As [String]
        ' JObject.Parse needs jData to be a JSON object; an array or a plain value throws. No
        ' handler catches it, so the exception reaches the caller, including from nested calls.
        Dim parsedData As JObject = JObject.Parse(jData)

        Dim properties As JToken() = Nothing
        ' Top is an Integer, so the default Nothing is 0. A call with Top 0 counts as an outer
        ' call and clears output; nested calls pass 1.
        If Top = Nothing Then
            output = Nothing
            Dim parent As JToken() = parsedData.Children().ToArray()

            ' An outer call skips the root level: parent(0) is the first root property and .First
            ' is its value, so only that value's children are searched. For
            ' {"data":{"user":{"id":5}}} with fieldName id, the search starts inside data,
            ' descends into user and returns "5". For {"id":1} it searches the value 1, which has
            ' no children, and returns Nothing.
            properties = parent(0).First.ToArray()
        Else
            properties = parsedData.Children().ToArray()
        End If


        ' Each item is cast to JProperty. This fails only when an outer call's first root value is
        ' an array, because that array's items are not properties.
        For Each prop As JProperty In properties


            ' With ChildNode set, only the property of that name is descended into, and fieldName
            ' is not matched at this level; nested calls pass an empty ChildNode, so everything
            ' below that property is searched.
            If ChildNode <> "" Then
                If prop.Name = ChildNode Then
                    If prop.Value.Type = JTokenType.Array Then
                        ' Only the first item of an array is searched: prop.First is the array and
                        ' its First is the first item. An empty array, or a first item that is not
                        ' an object, such as [1,2], makes this step or the nested JObject.Parse
                        ' throw.
                        Dim jData1 = prop.First.First.ToString
                        GetJson(jData1, fieldName, 1, "")
                    End If
                    If prop.Value.Type = JTokenType.[Object] Then
                        Dim jData1 = prop.First.ToString
                        GetJson(jData1, fieldName, 1, "")
                    End If
                End If
            Else
                If prop.Name = fieldName Then
                    ' A string value comes back without quotes, while an object or array value
                    ' comes back as its indented JSON text.
                    output = prop.Value.ToString()
                End If
                If prop.Value.Type = JTokenType.Array Then
                    Dim jData1 = prop.First.First.ToString
                    GetJson(jData1, fieldName, 1, "")
                End If
                If prop.Value.Type = JTokenType.[Object] Then
                    Dim jData1 = prop.First.ToString
                    GetJson(jData1, fieldName, 1, "")
                End If
            End If

        Next
        Return output
    End Function

    ''' <summary>
    ''' Deletes one card by server id with DELETE card/{CardId}, fetching a fresh token first;
    ''' failures are only logged.
    ''' </summary>
    Public Sub SendHTTPReguestDeleteVirtualCard(CardId As String)
        ' Sets the TLS versions before GetAccessToken, so the login request uses them too.
        If APIUrl.StartsWith("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If
        Dim AccessToken As String
        AccessToken = GetAccessToken()
        If IsValidUri(APIUrl) = False Then
            Exit Sub
        End If

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/" & CardId & "")), HttpWebRequest)
        Try
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "DELETE"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)
                Dim jsonStr As String = String.Empty
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            httpresponse = httpReader.ReadToEnd()
            httpReader.Close()
            webResponse.Close()
        Catch e As Exception
            LogEvent.AddEventLog(Me, "Delete Virtual Card :" & e.Message.ToString(), "SolveZo", System.Diagnostics.EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes an access group from a card with DELETE card/{CardId}/accessgroup/{AccessGroupId}.
    ''' CardId is used directly as the server id, whereas the host variant first looks the id up
    ''' from a card identity.
    ''' </summary>
    Public Sub SendHTTPReguestRemoveAccessGroupRightsOfVisitorCard(CardId As String, AccessGroupId As String)
        If APIUrl.StartsWith("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If
        Dim AccessToken As String
        ' Each call fetches its own token.
        AccessToken = Me.GetAccessToken()
        If IsValidUri(APIUrl) = False Then
            Exit Sub
        End If

        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/" & CardId & "/accessgroup/" & AccessGroupId)), HttpWebRequest)
        Try
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "DELETE"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)
                Dim jsonStr As String = String.Empty
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            httpresponse = httpReader.ReadToEnd()
        Catch e As Exception
            LogEvent.AddEventLog(Me, "Remove AccessGroupRights From Card :" & e.Message.ToString(), "SolveZo", System.Diagnostics.EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the server id of the card whose cardidentity matches, using the same filter, Cards
    ''' wrapping and second-table rule as the card lookups; it returns "0" when no row matches or
    ''' any step throws.
    ''' </summary>
    Private Function GetRcoCardIdByCardIdentity(AccessToken As String, CardIdentity As String) As String
        Dim id As String = "0"
        Try
            Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/?Filter=cardidentity:'" & CardIdentity & "'")), HttpWebRequest)
            request.Timeout = 5000
            request.KeepAlive = False
            request.Method = "GET"
            request.ContentType = If(CharSet <> "", ContentType & ";" & CharSet, ContentType)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            request.Headers.Add("Access-Token", AccessToken)
            Using webResponse As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                Using httpReader As New StreamReader(webResponse.GetResponseStream())
                    Dim xmlReadstr As XmlNode = JsonConvert.DeserializeXmlNode("{Cards:" + httpReader.ReadToEnd() + "}")
                    Dim ds As New DataSet()
                    ds.ReadXml(New XmlNodeReader(xmlReadstr))
                    ' With several matches, the id of the last row is kept.
                    For Each dr As DataRow In ds.Tables(1).Rows
                        id = dr("id").ToString()
                    Next
                End Using
            End Using
        Catch e As Exception
            LogEvent.AddEventLog(Me, "GetRCO card id by card identity :" & e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
        End Try
        Return id
    End Function
    ''' <summary>
    ''' Takes a card identity rather than a server id. It gets a token, resolves the identity with
    ''' GetRcoCardIdByCardIdentity using that same token, and sends DELETE
    ''' card/{id}/accessgroup/{AccessGroupId}. Failures are only logged.
    ''' </summary>
    Public Sub SendHTTPReguestRemoveAccessGroupRightsOfHostCard(CardId As String, AccessGroupId As Integer)
        If APIUrl.StartsWith("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try
        End If
        Dim AccessToken As String
        ' One token serves both the identity lookup and the delete.
        AccessToken = GetAccessToken()
        Dim result As New WebServiceApiResponse
        ' This lookup returns the server id of the card whose cardidentity matches CardId, or "0"
        ' when none is found; it becomes the card segment of the URL below.
        CardId = GetRcoCardIdByCardIdentity(AccessToken, CardId)
        If IsValidUri(APIUrl) = False Then

            Exit Sub
        End If

        ' A lookup that found nothing leaves "0", so for group 7 the request goes to
        ' card/0/accessgroup/7 and is still sent.
        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(APIUrl.Replace("login", "card/" & CardId & "/accessgroup/" & AccessGroupId.ToString)), HttpWebRequest)
        Try
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False
            request.Method = "DELETE"
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If
            request.Credentials = New NetworkCredential(UserName, RcoPassword)
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            Dim webResponse As HttpWebResponse
            Dim httpReader As StreamReader
            If AccessToken <> String.Empty Then
                request.Headers.Add("Access-Token", AccessToken)
                Dim jsonStr As String = String.Empty
            End If

            webResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            httpReader = New StreamReader(webResponse.GetResponseStream())
            httpresponse = httpReader.ReadToEnd()
        Catch e As Exception
            LogEvent.AddEventLog(Me, "Remove AccessGroupRights From Card :" & e.Message.ToString(), "SolveZo", System.Diagnostics.EventLogEntryType.Error)
        End Try
    End Sub
End Class
