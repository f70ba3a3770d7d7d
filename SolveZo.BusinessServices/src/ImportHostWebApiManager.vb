' Fetches host (person) records from configured web APIs, turns each response into a DataTable,
' and merges the result into the stored host list. StartImport drives a run in this order:
' NeedToImport decides whether the run is due, GetDataFromWebApi fetches through
' GroupWiseImportWebApiServiceSendHTTPReguest, the merge methods pair imported hosts with internal
' ones, and WebApiSyncWithDeletedHost disables or deletes hosts that vanished from the source.
' Paged fetching relies on instance state shared across recursive calls: FirstResponse, _returndt,
' _pagenumber and _httpResponse. The token methods obtain access tokens that the request methods
' place in headers, and SetEndImport stores when the next run is due.
Imports System.Net
Imports System.IO
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Newtonsoft.Json
Imports System.Xml
Imports Newtonsoft.Json.Linq
Imports System.Text

Public Class ImportHostWebApiManager
    ''' <summary>
    ''' Settings for both web API sources. HasSettings reloads it in place, and every request and
    ''' merge decision reads from it.
    ''' </summary>
    Private _globalSettings As SolveZoGlobalSettings = Nothing
    ''' <summary>
    ''' Persisted run record under ImportSettingKey, read once by the constructor. NeedToImport
    ''' compares against its EndTime, and SetEndImport writes the next due time back.
    ''' </summary>
    Private _importSetting As ImportSetting = Nothing
    ''' <summary>
    ''' StartImport overwrites this with each source's interval in turn, so after a run it holds the
    ''' Azure setting's value.
    ''' </summary>
    Public ImportInterval As Integer = 6

    Public Const ImportSettingKey As String = "webimporthost"
    ''' <summary>
    ''' When False, NeedToImport answers True at once. When True, the stored schedule decides.
    ''' </summary>
    Public _runAlways As Boolean = False
    ''' <summary>
    ''' Decides whether a fetched page starts a new result table (True) or is appended to _returndt
    ''' (False). Callers set it to True before each fetch, and paging sets it to False before
    ''' following a next link.
    ''' </summary>
    Public FirstResponse As Boolean = True
    ''' <summary>
    ''' Result table built across pages. The first page's table becomes it, and later pages add rows
    ''' to it.
    ''' </summary>
    Private _returndt As DataTable
    ''' <summary>
    ''' Substituted for the #pagenumber# placeholder in the request URL. It starts at 1 and is only
    ''' ever incremented, so its value carries over between fetches on the same instance.
    ''' </summary>
    Private _pagenumber As Integer = 1
    ''' <summary>
    ''' Raw body of the most recent response read by any request method here, including token
    ''' requests, so its content depends on which call ran last.
    ''' </summary>
    Private _httpResponse As String = String.Empty
    ''' <summary>
    ''' Loads the import run record right away so NeedToImport and SetEndImport have it before
    ''' StartImport runs.
    ''' </summary>
    Sub New(runAlways As Boolean, globalSetting As SolveZoGlobalSettings)
        _runAlways = runAlways
        _globalSettings = globalSetting
        LoadImportSettings()
    End Sub

    ''' <summary>
    ''' Reads the record stored under ImportSettingKey through a service session. NeedToImport
    ''' checks the result for Nothing before reading EndTime on its first-run path.
    ''' </summary>
    Private Sub LoadImportSettings()
        Dim _session As New ServiceSession()
        Dim _bsImportSettingGet As New BsImportSettingGet(ImportSettingKey)
        _session.ExecuteDataContextService(_bsImportSettingGet)
        _importSetting = _bsImportSettingGet.Result
    End Sub

    ''' <summary>
    ''' Reloads the global settings into the existing object before checking, so the answer reflects
    ''' the latest saved configuration. Only the standard web setting's APIUrl is tested, not the
    ''' Azure one.
    ''' </summary>
    Public Function HasSettings() As Boolean
        SettingsManager.LoadGlobalSettings(_globalSettings)
        Return (_globalSettings.ImportHostWEBSetting.APIUrl <> String.Empty)

    End Function

    ''' <summary>
    ''' Returns the stored hosts. StartImport calls it before merging and again after saving, so
    ''' deletion sync compares against the saved state.
    ''' </summary>
    Private Function ReadInternalHostList() As Host.List
        Dim hostOption As New IHostServices.GetListOptions()
        hostOption.HostStatus = String.Empty
        Dim _bsHost As New BsHostGetList(hostOption)
        Dim _session As New ServiceSession()
        _session.ExecuteDataContextService(_bsHost)
        Return _bsHost.Result
    End Function

    ''' <summary>
    ''' Sends one request built entirely from the standard web setting and keeps the body in
    ''' _httpResponse. The return value only reports success or the exception message, and failures
    ''' are logged rather than thrown.
    ''' </summary>
    Private Function ImportWebApiServiceSendHTTPReguest() As WebServiceApiResponse
        Dim response1 As String = ""
        ' The prefix test is case-sensitive. Setting SecurityProtocol changes the process-wide
        ' default for all later connections, and any failure in doing so is ignored, so the
        ' request still goes ahead.
        If _globalSettings.ImportHostWEBSetting.APIUrl.StartsWith("https") Then
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try


        End If
        Dim objResponse As New SolveZo.BusinessObjects.WebServiceApiResponse()
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(_globalSettings.ImportHostWEBSetting.APIUrl), HttpWebRequest)
        Try

            ' Timeout is in milliseconds, so a server that takes more than five seconds causes an
            ' exception that ends in the Catch below.
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False

            request.Method = _globalSettings.ImportHostWEBSetting.HttpMethod
            ' A non-empty CharSet is joined to ContentType with a semicolon and no space, so it
            ' must already be in the form the header expects.
            If _globalSettings.ImportHostWEBSetting.CharSet <> "" Then
                request.ContentType = _globalSettings.ImportHostWEBSetting.ContentType + ";" + _globalSettings.ImportHostWEBSetting.CharSet
            Else
                request.ContentType = _globalSettings.ImportHostWEBSetting.ContentType
            End If
            request.Credentials = New NetworkCredential(_globalSettings.ImportHostWEBSetting.UserName, _globalSettings.ImportHostWEBSetting.Password)
            request.UseDefaultCredentials = True

            'set Authorization type and token
            If _globalSettings.ImportHostWEBSetting.httpTokenApiUrl = String.Empty Then
                ' Without a token URL, each configured parameter is sent as a header with its own
                ' stored value.
                If _globalSettings.ImportHostWEBSetting.httpParameterList.Count > 0 Then
                    For i = 0 To _globalSettings.ImportHostWEBSetting.httpParameterList.Count - 1
                        request.Headers.Add(_globalSettings.ImportHostWEBSetting.httpParameterList(i).ParameterName, _globalSettings.ImportHostWEBSetting.httpParameterList(i).ParameterValue)
                    Next
                End If

            Else
                ' With a token URL, every configured parameter name is sent with a freshly
                ' requested access token as its value, so a list of three parameters triggers
                ' three token requests. A failed token request yields an empty header value
                ' instead of an error.
                If _globalSettings.ImportHostWEBSetting.httpParameterList.Count > 0 Then
                    For i = 0 To _globalSettings.ImportHostWEBSetting.httpParameterList.Count - 1
                        request.Headers.Add(_globalSettings.ImportHostWEBSetting.httpParameterList(i).ParameterName,
                                            ImportWebApiServiceSendHTTPTokenReguest(_globalSettings.ImportHostWEBSetting.httpTokenApiUrl, _globalSettings.ImportHostWEBSetting.UserName,
                                            _globalSettings.ImportHostWEBSetting.Password, _globalSettings.ImportHostWEBSetting.httpTokenclinetId,
                                            _globalSettings.ImportHostWEBSetting.httpTokenclinetSecret,
                                            _globalSettings.ImportHostWEBSetting.ContentType,
                                            _globalSettings.ImportHostWEBSetting.GrantType))
                    Next
                End If
            End If


            ' A body is written only when raw body data is configured. The length is counted in
            ' UTF-8 because StreamWriter writes UTF-8 by default, so the declared length matches
            ' the bytes sent.
            If _globalSettings.ImportHostWEBSetting.httpBodyRowData <> "" Then
                Dim postData As String = _globalSettings.ImportHostWEBSetting.httpBodyRowData

                request.ContentLength = System.Text.Encoding.UTF8.GetByteCount(postData)
                Using dataStream = New StreamWriter(request.GetRequestStream())
                    dataStream.Write(postData)
                    dataStream.Close()
                End Using
            End If

            ' A non-success HTTP status makes GetResponse throw, so that case also ends in the
            ' Catch with IsSuccess False.
            Dim httpResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim responseReader = New StreamReader(httpResponse.GetResponseStream())
            _httpResponse = responseReader.ReadToEnd()
            objResponse.IsSuccess = True
            Return objResponse

        Catch ex As Exception

            objResponse.IsSuccess = False
            objResponse.ErrorMessage = ex.Message
            Alnovik.BusinessServices.LogEvent.AddEventLog("ImportWebApiServiceSendHTTPReguest", "ImportWebApiServiceSendHTTPReguest: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return objResponse

        End Try

    End Function
    ''' <summary>
    ''' Fetches one page of records, converts it to a DataTable and either starts or extends
    ''' _returndt, then recurses to follow paging links, so one outer call can gather many pages.
    ''' Callers must set FirstResponse to True beforehand. The userName and passWord arguments feed
    ''' Basic and Bearer authentication, while Credentials mode and the header tokens use
    ''' importwebsettings instead. Any exception is logged and Nothing is returned, even if earlier
    ''' pages already filled _returndt.
    ''' </summary>
    Public Function GroupWiseImportWebApiServiceSendHTTPReguest(url As String, ByRef userName As String, ByRef passWord As String, ByVal method As String, ByVal contenttype As String, ByVal AuthType As SMSMailSettings.HTTPAuthorizationTypes,
                                    ByVal loginurl As String, ByVal logintoken As String, ByVal importwebsettings As ImportHostWebSetting) As DataTable
        If url.StartsWith("https") Then
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try


        End If
        Dim newurl As String = url

        ' Example: with a url ending "?page=#pagenumber#" and _pagenumber 3, the request goes to
        ' "?page=3". URLs without the placeholder are used unchanged.
        If url.Contains("#pagenumber#") Then
            newurl = url.Replace("#pagenumber#", _pagenumber.ToString())

        End If
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(newurl), HttpWebRequest)
        Try

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False

            request.Method = method
            If importwebsettings.CharSet <> "" Then
                request.ContentType = importwebsettings.ContentType + ";" + importwebsettings.CharSet
            Else
                request.ContentType = importwebsettings.ContentType

            End If

            ' Credentials mode and any unlisted authorization type both attach a NetworkCredential
            ' built from importwebsettings. Basic and Bearer write an Authorization header
            ' directly.
            If AuthType = SMSMailSettings.HTTPAuthorizationTypes.Credentials Then
                request.Credentials = New NetworkCredential(importwebsettings.UserName, importwebsettings.Password)
            ElseIf AuthType = SMSMailSettings.HTTPAuthorizationTypes.Basic Then
                ' Basic encodes "userName:passWord" as ISO-8859-1 bytes and then Base64, so
                ' characters outside that code page cannot be sent as typed.
                request.Headers.Add(HttpRequestHeader.Authorization, "Basic " + Convert.ToBase64String(System.Text.Encoding.GetEncoding(("ISO-8859-1")).GetBytes(userName + ":" + passWord)))
            ElseIf AuthType = SMSMailSettings.HTTPAuthorizationTypes.Bearer Then
                ' Obtains a token from loginurl first; if that request fails, the header becomes
                ' "Bearer " followed by an empty string. ContentLength 0 covers requests without a
                ' body and is replaced below when body data exists.
                request.Headers.Add(HttpRequestHeader.Authorization, "Bearer " + ImportWebApiServiceSendBearerTokenReguest(loginurl, logintoken, userName, passWord, contenttype))
                request.ContentLength = 0

            Else
                request.Credentials = New NetworkCredential(importwebsettings.UserName, importwebsettings.Password)

            End If

            request.UseDefaultCredentials = True

            ' Same header rules as the single-request method: stored values without a token URL,
            ' and one fresh token per parameter with one.
            If importwebsettings.httpTokenApiUrl = String.Empty Then
                If importwebsettings.httpParameterList.Count > 0 Then
                    For i = 0 To importwebsettings.httpParameterList.Count - 1
                        request.Headers.Add(importwebsettings.httpParameterList(i).ParameterName, importwebsettings.httpParameterList(i).ParameterValue)
                    Next
                End If

            Else
                If importwebsettings.httpParameterList.Count > 0 Then
                    For i = 0 To importwebsettings.httpParameterList.Count - 1
                        request.Headers.Add(importwebsettings.httpParameterList(i).ParameterName,
                                            ImportWebApiServiceSendHTTPTokenReguest(importwebsettings.httpTokenApiUrl, importwebsettings.UserName,
                                            importwebsettings.Password, importwebsettings.httpTokenclinetId,
                                            importwebsettings.httpTokenclinetSecret,
                                            importwebsettings.ContentType,
                                            importwebsettings.GrantType))
                    Next
                End If
            End If


            If importwebsettings.httpBodyRowData <> "" Then
                Dim postData As String = importwebsettings.httpBodyRowData

                ' The declared length is the UTF-8 byte count, which matches what the default
                ' StreamWriter encoding writes.
                request.ContentLength = System.Text.Encoding.UTF8.GetByteCount(postData)
                Using dataStream = New StreamWriter(request.GetRequestStream())
                    dataStream.Write(postData)
                    dataStream.Close()
                End Using
            End If

            ' Non-success statuses throw here and end in the outer Catch, which returns Nothing.
            Dim httpResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim responseReader = New StreamReader(httpResponse.GetResponseStream())
            _httpResponse = responseReader.ReadToEnd()
            Dim responseNode As XmlNode
            ' The first character decides the format: "<" means XML, and anything else is treated
            ' as JSON. An empty body makes Substring throw, which also ends in the Catch.
            If _httpResponse.Substring(0, 1) = "<" Then
                ' XML bodies are converted to JSON and back with Json.NET before table inference.
                Dim doc1 As New XmlDocument()
                doc1.LoadXml(_httpResponse)
                Dim jsonString As String = JsonConvert.SerializeXmlNode(doc1)
                responseNode = JsonConvert.DeserializeXmlNode(jsonString)

            Else
                ' JSON is wrapped in a records/record object because DeserializeXmlNode needs a
                ' root object with a single property, which a bare array or a multi-property
                ' object lacks. For a body like {"value":[{"id":"1"}]}, the record wrapper becomes
                ' the first inferred table and the value items the second.
                responseNode = JsonConvert.DeserializeXmlNode("{records:{record:" + _httpResponse + "}}")
            End If


            Dim xmlDoc As XmlDocument = New XmlDocument()

            xmlDoc.LoadXml(responseNode.InnerXml)

            Dim xmlRead As XmlNodeReader = New XmlNodeReader(responseNode)


            Dim d As DataSet = New DataSet()

            ' ReadXml infers DataTables from the nested element structure, in document order.
            d.ReadXml(xmlRead)
            Dim dt As DataTable
            ' XML responses use the first inferred table and JSON responses the second, matching
            ' the extra wrapper level added for JSON.
            If _httpResponse.Substring(0, 1) = "<" Then
                LogEvent.AddEventLog("IF XML", "", "", EventLogEntryType.Information, 0)
                dt = d.Tables.Item(0)
            Else
                LogEvent.AddEventLog("IF else", "", "", EventLogEntryType.Information, 0)
                dt = d.Tables.Item(1)

            End If
            ' For this default setting, label/value rows in the second table are pivoted into
            ' columns of the main table, matched by subscriptionaccount_id as text. Example: a row
            ' with id "7" and two matching label/value rows ("title","Manager") and
            ' ("mobile","123") gains columns title and mobile holding those values.
            If importwebsettings.httpDefaultSetting = "Tele2" Then
                If d.Tables(0) IsNot Nothing AndAlso d.Tables(1) IsNot Nothing Then

                    For Each dr As DataRow In dt.Rows
                        Dim subrows() As DataRow = d.Tables(1).Select("subscriptionaccount_id='" & dr("subscriptionaccount_id").ToString() & "'")
                        Dim s As Integer = 0

                        For s = 0 To subrows.Length - 1
                            Dim subdr As DataRow = subrows(s)
                            ' A label seen for the first time adds a new column, so rows lacking
                            ' that label keep DBNull in it.
                            If Not dt.Columns.Contains(subdr("label").ToString()) Then
                                dt.Columns.Add(subdr("label").ToString())
                            End If

                            dr(subdr("label").ToString()) = subdr("value").ToString()
                        Next

                    Next
                End If
            End If

            ' The first page's table becomes the result as is. businessPhones is added up front so
            ' later pages can copy into it even when this page had none.
            If FirstResponse Then
                If Not dt.Columns.Contains("businessPhones") Then
                    dt.Columns.Add("businessPhones")
                End If
                _returndt = dt


            Else
                ' Later pages are copied row by row into _returndt's columns rather than merged,
                ' so only the fields named for each source type are kept.
                For Each dr As DataRow In dt.Rows
                    Dim newrow As DataRow = _returndt.NewRow()
                    ' Graph URLs copy a fixed set of user fields. Only businessPhones is optional;
                    ' any other missing column throws and aborts the whole call.
                    If url.Contains("graph.microsoft.com") Then
                        newrow("id") = dr("id")
                        Try
                            newrow("businessPhones") = dr("businessPhones")
                        Catch ex As Exception

                        End Try
                        newrow("displayName") = dr("displayName")
                        newrow("givenName") = dr("givenName")
                        newrow("jobTitle") = dr("jobTitle")
                        newrow("mail") = dr("mail")
                        newrow("mobilePhone") = dr("mobilePhone")
                        newrow("officeLocation") = dr("officeLocation")
                        newrow("preferredLanguage") = dr("preferredLanguage")
                        newrow("surname") = dr("surname")
                        newrow("userPrincipalName") = dr("userPrincipalName")
                    ElseIf importwebsettings.httpDefaultSetting = "Enghouse Trio" Then
                        For Each dc As DataColumn In dt.Columns
                            Try

                                If Not dc.ToString() = "subscribers_Id" Then
                                    newrow(dc.ToString()) = dr(dc.ToString())
                                End If
                            Catch ex As Exception

                            End Try

                        Next
                    Else
                        ' Other sources require subscriberId. Each remaining field is copied
                        ' inside its own Try, so a field missing from either table is simply left
                        ' empty.
                        newrow("subscriberId") = dr("subscriberId")
                        Try
                            newrow("businessPhones") = dr("businessPhones")

                        Catch ex As Exception

                        End Try
                        Try

                            LogEvent.AddEventLog("Data", "firstName: " + dr("firstName").ToString(), "SolveZo", EventLogEntryType.Information, 0)
                            newrow("firstName") = dr("firstName")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("lastName") = dr("lastName")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("title") = dr("title")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("email") = dr("email")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("mobile") = dr("mobile")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("location") = dr("location")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("department") = dr("department")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("sms") = dr("sms")

                        Catch ex As Exception

                        End Try
                        Try
                            newrow("user") = dr("user")

                        Catch ex As Exception

                        End Try

                    End If

                    _returndt.Rows.Add(newrow)
                Next

            End If

            ' Graph-style paging: while a response carries @odata.nextLink, that absolute URL is
            ' fetched next with the same user name, password and method. Its rows are appended
            ' because FirstResponse is now False.
            If _httpResponse.Contains("@odata.nextLink") Then
                FirstResponse = False
                Dim jo As JObject = JObject.Parse(_httpResponse)

                GroupWiseImportWebApiServiceSendHTTPReguest(jo("@odata.nextLink").ToString(), userName, passWord, method, contenttype, AuthType, "", "", importwebsettings)

            End If
            ' Link-table paging: each link row with rel 'next' and desc 'Next page' increments
            ' _pagenumber and refetches the original url, whose #pagenumber# placeholder then
            ' takes the new number. The test is a plain text search, so any body containing
            ' "links" enters this block.
            If _httpResponse.Contains("links") Then
                Dim links() As DataRow = d.Tables("links").Select("rel='next' and desc='Next page'")
                For Each nextrow As DataRow In links
                    FirstResponse = False
                    _pagenumber = _pagenumber + 1
                    Dim jo As JObject = JObject.Parse(_httpResponse)

                    GroupWiseImportWebApiServiceSendHTTPReguest(url, userName, passWord, method, contenttype, AuthType, loginurl, logintoken, importwebsettings)

                Next
            End If
            ' After recursion, _returndt holds the first page plus every appended page.
            Return _returndt

        Catch ex As Exception
            ' Nothing signals failure to GetDataFromWebApi.
            LogEvent.AddEventLog("GroupWiseImportWebApiServiceSendHTTPReguest", "GroupWiseImportWebApiServiceSendHTTPReguest: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Requests an access token from the Microsoft identity platform v2.0 token endpoint, with the
    ''' first argument substituted into the tenant slot of the URL. Returns the access_token string,
    ''' or an empty string on any failure after logging it.
    ''' </summary>
    Public Function ImportWebApiServiceSendHTTPTokenReguest(tenantid As String, ByRef userName As String, ByRef passWord As String, clientid As String, clientsecret As String, contenttype As String, granttype As String) As String
        Dim response1 As String = ""

        Dim objResponse As New SolveZo.BusinessObjects.WebServiceApiResponse()
        Dim graphurl As String
        ' The #TenantId# placeholder is replaced below, after the security protocol is set.
        graphurl = "https://login.microsoftonline.com/#TenantId#/oauth2/v2.0/token"


        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
        graphurl = graphurl.Replace("#TenantId#", tenantid)

        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(graphurl), HttpWebRequest)
        Try
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False

            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim postParameters As New StringBuilder

            ' "client_credentials" sends the application's id and secret. Any other value sends a
            ' password grant that also includes the user name and password. Both ask for the Graph
            ' ".default" scope.
            If granttype = "client_credentials" Then
                postParameters.AppendFormat("{0}={1}&", "grant_type", "client_credentials")
                postParameters.AppendFormat("{0}={1}&", "client_id", clientid)
                postParameters.AppendFormat("{0}={1}&", "client_secret", clientsecret)
                postParameters.AppendFormat("{0}={1}&", "scope", "https://graph.microsoft.com/.default")

            Else
                postParameters.AppendFormat("{0}={1}&", "grant_type", "password")
                postParameters.AppendFormat("{0}={1}&", "client_id", clientid)
                postParameters.AppendFormat("{0}={1}&", "client_secret", clientsecret)
                postParameters.AppendFormat("{0}={1}&", "scope", "https://graph.microsoft.com/.default")
                postParameters.AppendFormat("{0}={1}&", "userName", userName)
                postParameters.AppendFormat("{0}={1}", "password", passWord)
            End If
            ' perform the request for the token, use the initialized HttpWebString

            Dim postText As String = Convert.ToString(postParameters)
            Using requestWriter As New StreamWriter(request.GetRequestStream())
                requestWriter.Write(postText)
                requestWriter.Close()
            End Using
            Dim httpResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim responseReader = New StreamReader(httpResponse.GetResponseStream())
            _httpResponse = responseReader.ReadToEnd()

            ' The body must be JSON containing access_token. A missing property or a non-JSON body
            ' throws and yields the empty-string result.
            Dim tokenObject As JObject = JObject.Parse(_httpResponse)
            Return tokenObject("access_token").ToString()

        Catch ex As Exception
            objResponse.IsSuccess = False
            objResponse.ErrorMessage = ex.Message
            LogEvent.AddEventLog("ImportWebApiServiceSendHTTPTokenReguest", "ImportWebApiServiceSendHTTPTokenReguest: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return ""

        End Try

    End Function
    ''' <summary>
    ''' Obtains a bearer token from a caller-given login URL. The call is authenticated with a
    ''' ready-made Basic credential string, and the user name and password are posted as form
    ''' fields. Returns access_token from the JSON reply, or an empty string after logging any
    ''' failure.
    ''' </summary>
    Public Function ImportWebApiServiceSendBearerTokenReguest(logintokenurl As String, logintoken As String, ByRef userName As String, ByRef passWord As String, contenttype As String) As String
        Dim response1 As String = ""

        Dim objResponse As New SolveZo.BusinessObjects.WebServiceApiResponse()
        Dim graphurl As String
        graphurl = logintokenurl


        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try


        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(graphurl), HttpWebRequest)
        Try
            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False

            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.UseDefaultCredentials = True
            ' logintoken is placed after "Basic " unchanged, so it must already be Base64-encoded.
            request.Headers.Add(HttpRequestHeader.Authorization, "Basic " + logintoken)
            Dim postParameters As New StringBuilder


            postParameters.AppendFormat("{0}={1}&", "username", userName)
            postParameters.AppendFormat("{0}={1}", "password", passWord)

            ' perform the request for the token, use the initialized HttpWebString

            Dim postText As String = Convert.ToString(postParameters)
            Using requestWriter As New StreamWriter(request.GetRequestStream())
                requestWriter.Write(postText)
                requestWriter.Close()
            End Using
            Dim httpResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim responseReader = New StreamReader(httpResponse.GetResponseStream())
            _httpResponse = responseReader.ReadToEnd()

            Dim tokenObject As JObject = JObject.Parse(_httpResponse)
            Return tokenObject("access_token").ToString()

        Catch ex As Exception
            objResponse.IsSuccess = False
            objResponse.ErrorMessage = ex.Message
            LogEvent.AddEventLog("ImportWebApiServiceSendBearerTokenReguest", "ImportWebApiServiceSendBearerTokenReguest: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return ""

        End Try

    End Function
    ''' <summary>
    ''' Chooses between a single endpoint fetch and one Graph members fetch per configured group.
    ''' FirstResponse is reset before each call so every call begins a fresh table. With groups, the
    ''' first group's table becomes the result and later groups' rows are appended with the fixed
    ''' Graph user fields. If the first group returns Nothing, the result stays Nothing and later
    ''' groups are not added.
    ''' </summary>
    Public Function GetDataFromWebApi(importwebsettings As ImportHostWebSetting) As DataTable
        Dim returndt As DataTable = Nothing
        Dim loop1 = 0

        If Not importwebsettings.httpGroupList.Count > 0 Then
            FirstResponse = True
            ' Single-endpoint sources pass the setting's login URL and token, so Bearer
            ' authorization can fetch its token.
            Dim dt = GroupWiseImportWebApiServiceSendHTTPReguest(importwebsettings.APIUrl, importwebsettings.UserName, importwebsettings.Password, importwebsettings.HttpMethod, importwebsettings.ContentType, importwebsettings.httpPAuthorizationType, importwebsettings.BearerLoginTokenURL, importwebsettings.BearerLoginToken, importwebsettings)
            returndt = dt
        Else
            For loop1 = 0 To importwebsettings.httpGroupList.Count - 1


                Dim graphurl As String
                ' Each group id replaces {group-id} in the Graph members URL.
                graphurl = "https://graph.microsoft.com/v1.0/groups/{group-id}/members"
                graphurl = graphurl.Replace("{group-id}", importwebsettings.httpGroupList(loop1).GroupId)
                Dim dt As DataTable = Nothing
                FirstResponse = True
                dt = GroupWiseImportWebApiServiceSendHTTPReguest(graphurl, importwebsettings.UserName, importwebsettings.Password, importwebsettings.HttpMethod, importwebsettings.ContentType, importwebsettings.httpPAuthorizationType, "", "", importwebsettings)


                If loop1 = 0 AndAlso dt IsNot Nothing Then
                    If Not dt.Columns.Contains("businessPhones") Then
                        dt.Columns.Add("businessPhones")
                    End If

                    returndt = dt

                ElseIf Not dt Is Nothing AndAlso Not returndt Is Nothing Then


                    ' No duplicate check is made, so a host that belongs to several groups appears
                    ' once per group. A missing column other than businessPhones throws out of
                    ' this method, since it has no Catch of its own.
                    For Each dr As DataRow In dt.Rows
                        Dim newrow As DataRow = returndt.NewRow()
                        newrow("id") = dr("id")
                        Try
                            newrow("businessPhones") = dr("businessPhones")
                        Catch ex As Exception

                        End Try

                        newrow("displayName") = dr("displayName")
                        newrow("givenName") = dr("givenName")
                        newrow("jobTitle") = dr("jobTitle")
                        newrow("mail") = dr("mail")
                        newrow("mobilePhone") = dr("mobilePhone")
                        newrow("officeLocation") = dr("officeLocation")
                        newrow("preferredLanguage") = dr("preferredLanguage")
                        newrow("surname") = dr("surname")
                        newrow("userPrincipalName") = dr("userPrincipalName")
                        returndt.Rows.Add(newrow)
                    Next
                End If
            Next
        End If


        Return returndt

    End Function

    ''' <summary>
    ''' Runs both import passes, standard then Azure, each as read, fetch, convert, filter, merge,
    ''' save and deletion sync. Returns False only when the run is not due. Once started, it returns
    ''' True even if a pass failed, since errors are logged, and SetEndImport always records the
    ''' next due time.
    ''' </summary>
    Public Function StartImport() As Boolean
        If Not Me.NeedToImport() Then Return False
        Try

            Try
                ' Each pass rereads the internal list, so the Azure pass sees hosts saved by the
                ' standard pass.
                ImportInterval = _globalSettings.ImportHostWEBSetting.ImportInterval
                Dim internalHostList As Host.List = Me.ReadInternalHostList
                Dim dt As DataTable = GetDataFromWebApi(_globalSettings.ImportHostWEBSetting)
                ' The fetched table is turned into hosts and then narrowed by the setting's filter
                ' list. Nothing is saved or synced when the filtered list is empty.
                Dim importedHostList As Host.List = ImportSqlManager.GetWebApiHostList(_globalSettings.ImportHostWEBSetting, dt)
                Dim filterList As Host.List = ImportHostListManager.GetFilterList(_globalSettings.ImportHostWEBSetting.FilterList, importedHostList)
                If filterList IsNot Nothing AndAlso filterList.Count > 0 Then
                    Dim newHostList As Host.List = Nothing
                    ' "[NONE]" in ExternalIdColumnNo sends the pass to name-based pairing instead
                    ' of pairing by external id.
                    If _globalSettings.ImportHostWEBSetting.ExternalIdColumnNo <> "[NONE]" Then
                        newHostList = Me.MergeHostListID(filterList, internalHostList)
                    Else
                        newHostList = Me.MergeHostListName(filterList, internalHostList)
                    End If

                    If newHostList IsNot Nothing Then
                        Dim saveHosts As New BsHostWebApiImportMappedFieldSave(newHostList, _globalSettings.ImportHostWEBSetting)
                        saveHosts.Execute()
                    End If
                    ' Delete Hosts thet are not in newHostList
                    If importedHostList IsNot Nothing Then
                        ' The list is reread after saving, and deletion sync compares it with the
                        ' unfiltered imported list, so hosts excluded only by the filter are not
                        ' treated as deleted.
                        Dim newInternalHostList As Host.List = Me.ReadInternalHostList()
                        WebApiSyncWithDeletedHost(_globalSettings, _globalSettings.ImportHostWEBSetting, importedHostList, newInternalHostList)
                    End If
                End If
                ' Second pass, identical in shape, driven by ImportHostWEBSettingAzure. An
                ' exception in the first pass skips this one because both share one Try.
                ImportInterval = _globalSettings.ImportHostWEBSettingAzure.ImportInterval
                internalHostList = Me.ReadInternalHostList
                Dim dt1 As DataTable = GetDataFromWebApi(_globalSettings.ImportHostWEBSettingAzure)
                importedHostList = ImportSqlManager.GetWebApiHostList(_globalSettings.ImportHostWEBSettingAzure, dt1)
                filterList = ImportHostListManager.GetFilterList(_globalSettings.ImportHostWEBSettingAzure.FilterList, importedHostList)
                If filterList IsNot Nothing AndAlso filterList.Count > 0 Then
                    Dim newHostList As Host.List = Nothing
                    If _globalSettings.ImportHostWEBSettingAzure.ExternalIdColumnNo <> "[NONE]" Then
                        newHostList = Me.MergeHostListID(filterList, internalHostList)
                    Else
                        newHostList = Me.MergeHostListName(filterList, internalHostList)
                    End If

                    If newHostList IsNot Nothing Then
                        Dim saveHosts As New BsHostWebApiImportMappedFieldSave(newHostList, _globalSettings.ImportHostWEBSettingAzure)
                        saveHosts.Execute()
                    End If
                    ' Delete Hosts thet are not in newHostList
                    If importedHostList IsNot Nothing Then
                        Dim newInternalHostList As Host.List = Me.ReadInternalHostList()
                        WebApiSyncWithDeletedHost(_globalSettings, _globalSettings.ImportHostWEBSettingAzure, importedHostList, newInternalHostList)
                    End If
                End If

            Catch ex As Exception
                LogEvent.AddEventLog("ImportWebAPIStartImport", "StartImport: " + ex.Message, "SolveZo", EventLogEntryType.Error, 0)

            End Try

        Finally
            ' Runs whether or not a pass failed, so a failing import still waits until the next
            ' scheduled time.
            SetEndImport()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Acts only on stored hosts whose ADSettingID equals this source's ID and which have an
    ''' external id. When IsDisableUser is set, a host whose external id is absent from newHostList
    ''' is disabled by setting HostStatus to "0". Otherwise, with IsDeleteUser, its occasions are
    ''' deleted first and then the host. The switches are read from
    ''' globalSettings.ImportHostWEBSetting, while webapisetting supplies only the ID.
    ''' </summary>
    Public Shared Sub WebApiSyncWithDeletedHost(globalSettings As SolveZoGlobalSettings, webapisetting As ImportHostWebSetting, newHostList As Host.List, currentList As Host.List)
        If (globalSettings.ImportHostWEBSetting.UseHandlerOfDeletedUsers) Then
            Dim csvHostsList As List(Of Host) = (From h As Host In currentList Where h.ADSettingID = webapisetting.ID).ToList()
            For Each currentHost As Host In csvHostsList
                If currentHost.ExternalID <> String.Empty Then
                    ' Matching is exact and case-sensitive on ExternalID.
                    Dim hostExists As Boolean = newHostList.Exists(Function(h) h.ExternalID = currentHost.ExternalID)

                    Dim newService As New ServiceSession()

                    If Not hostExists Then

                        If (globalSettings.ImportHostWEBSetting.IsDisableUser) Then

                            currentHost.HostStatus = "0"
                            Dim saveService As New BsHostSave(currentHost)
                            newService.ExecuteService(saveService)

                        Else
                            If (globalSettings.ImportHostWEBSetting.IsDeleteUser) Then

                                ' Occasions tied to the host are removed before the host itself.
                                Dim occasionDeleteByHost = New BsOccasionDeleteByHost(currentHost.ID.Number)
                                newService.ExecuteService(occasionDeleteByHost)

                                Dim saveService As New BsHostDelete(currentHost)
                                newService.ExecuteService(saveService)

                            End If
                        End If

                    End If

                End If


            Next
        End If

    End Sub

    ''' <summary>
    ''' Pairs internal hosts with imported ones by name. A changed pair is returned as the internal
    ''' host updated through MergeHost, and an unchanged pair is left out. Imported hosts with a
    ''' non-blank name that match no internal host are returned as new. Internal hosts with no match
    ''' are not included.
    ''' </summary>
    Public Function MergeHostListName(ByVal newHostList As Host.List, ByVal currentList As Host.List) As Host.List
        Dim mergedHostList As New Host.List()

        For Each h As Host In currentList
            ' Take the internal host
            Dim mergedHost As Host = h

            For Each newHost As Host In newHostList
                ' This loop matches with ImportHostListManager.HostComparename, while the loop for
                ' new hosts uses this class's HostCompare, so the two tests can differ.
                If ImportHostListManager.HostComparename(newHost, h) Then
                    mergedHost = h
                    ' The full-field comparison includes State, ExternalID and the AD fields, so a
                    ' difference in any one of them sends the host through MergeHost.
                    If newHost.FullName = h.FullName AndAlso newHost.Email = h.Email AndAlso newHost.Department = h.Department AndAlso newHost.Location = h.Location AndAlso newHost.PhoneNumber = h.PhoneNumber AndAlso newHost.CellPhone = h.CellPhone AndAlso newHost.State = h.State AndAlso newHost.Company = h.Company AndAlso newHost.UserName = h.UserName AndAlso newHost.DNPath = h.DNPath AndAlso newHost.ADGUID = h.ADGUID AndAlso newHost.ExternalID = h.ExternalID Then
                        ' An unchanged match ends the search, so no later imported host with
                        ' the same name is merged over it.
                        Exit For
                    End If
                    ' Sees if there is a locally changed value wich should not be updated.
                    mergedHost.ExternalID = newHost.ExternalID
                    MergeHost(mergedHost, newHost)

                    mergedHostList.Add(mergedHost)
                    Exit For
                End If
            Next

        Next

        ' An imported host is added as new only if no internal host with a non-blank name passes
        ' HostCompare. Imported hosts with blank names are never added.
        For Each newHost As Host In newHostList
            Dim hostExists As Boolean = False

            If newHost.FullName.Trim <> String.Empty Then

                For Each h As Host In currentList
                    If h.FullName.Trim <> String.Empty AndAlso HostCompare(newHost, h) Then
                        hostExists = True
                        Exit For
                    End If
                Next

                If Not hostExists Then
                    mergedHostList.Add(newHost)
                End If

            End If


        Next


        Return mergedHostList
    End Function

    ''' <summary>
    ''' Pairs internal hosts with imported ones by ExternalID first and falls back to name and email
    ''' for internal hosts without a usable id. Results follow the same rules as MergeHostListName:
    ''' changed pairs are merged, unchanged pairs are omitted and unmatched imports are added as
    ''' new.
    ''' </summary>
    Public Function MergeHostListID(ByVal newHostList As Host.List, ByVal currentList As Host.List) As Host.List
        Dim mergedHostList As New Host.List()

        For Each h As Host In currentList
            ' Take the internal host
            Dim mergedHost As Host = h
            Dim extHost As Host = Nothing

            ' An empty ExternalID, or the text "null" in any letter case, counts as no id, so such
            ' hosts go to the name fallback.
            If h.ExternalID <> String.Empty AndAlso h.ExternalID.ToLower <> "null" Then
                extHost = (From nH As Host In newHostList
                    Where nH.ExternalID = h.ExternalID).FirstOrDefault()
            End If


            If extHost IsNot Nothing Then
                ' If internal externelID match the newHostList found externalID merge values changed from import source
                mergedHost = h
                mergedHost.ID.Number = h.ID.Number
                ' Continue For skips the add, so a host whose compared fields all equal the
                ' imported values is not resaved.
                If mergedHost.FullName = extHost.FullName AndAlso mergedHost.Email = extHost.Email AndAlso mergedHost.Department = extHost.Department AndAlso mergedHost.Location = extHost.Location AndAlso mergedHost.PhoneNumber = extHost.PhoneNumber AndAlso mergedHost.CellPhone = extHost.CellPhone AndAlso mergedHost.State = extHost.State AndAlso mergedHost.Company = extHost.Company AndAlso mergedHost.UserName = extHost.UserName AndAlso mergedHost.DNPath = extHost.DNPath AndAlso mergedHost.ADGUID = extHost.ADGUID AndAlso mergedHost.ExternalID = extHost.ExternalID Then
                    Continue For
                End If
                MergeHost(mergedHost, extHost)

                mergedHostList.Add(mergedHost)

            Else
                ' Find same name but missing external id
                For Each newHost As Host In newHostList
                    ' In the name fallback, the imported ExternalID is copied onto the internal
                    ' host, so later runs can pair them by id. Example: internal "Ann Lee" with no
                    ' id and imported "ann lee" with id "42" and the same email end up as one host
                    ' carrying "42".
                    If ImportHostListManager.HostCompare(newHost, h) Then
                        mergedHost = h
                        mergedHost.ID.Number = h.ID.Number
                        If newHost.FullName = h.FullName AndAlso newHost.Email = h.Email AndAlso newHost.Department = h.Department AndAlso newHost.Location = h.Location AndAlso newHost.PhoneNumber = h.PhoneNumber AndAlso newHost.CellPhone = h.CellPhone AndAlso newHost.State = h.State AndAlso newHost.Company = h.Company AndAlso newHost.UserName = h.UserName AndAlso newHost.DNPath = h.DNPath AndAlso newHost.ADGUID = h.ADGUID AndAlso newHost.ExternalID = h.ExternalID Then
                            ' An unchanged match ends the search through the imported hosts.
                            Exit For
                        End If


                        ' Sees if there is a locally changed value wich should not be updated.
                        mergedHost.ExternalID = newHost.ExternalID
                        MergeHost(mergedHost, newHost)

                        mergedHostList.Add(mergedHost)
                        Exit For
                    End If
                Next
            End If

        Next

        ' An import counts as existing if any internal host shares its non-empty ExternalID or,
        ' failing that, passes HostCompare by name. Only otherwise is it added, and blank-named
        ' imports are never added.
        For Each newHost As Host In newHostList
            Dim hostExists As Boolean = False

            If newHost.ExternalID <> String.Empty Then
                hostExists = currentList.Any(Function(h) h.ExternalID = newHost.ExternalID)
            End If

            If Not hostExists AndAlso newHost.FullName.Trim <> String.Empty Then

                For Each h As Host In currentList
                    If h.FullName.Trim <> String.Empty AndAlso ImportHostListManager.HostCompare(newHost, h) Then
                        hostExists = True
                        Exit For
                    End If
                Next

                If Not hostExists Then
                    mergedHostList.Add(newHost)
                End If

            End If

        Next

        Return mergedHostList
    End Function

    ''' <summary>
    ''' Copies imported values onto the internal host field by field. Each of the eight text fields
    ''' is taken only when it is not flagged as locally changed and the imported value is non-empty;
    ''' the image needs the same flag check and a non-Nothing value. DNPath, ADGUID and ADSettingID
    ''' are taken whenever the imported value is set, regardless of local changes.
    ''' </summary>
    Private Shared Sub MergeHost(ByVal mergedHost As Host, ByVal newHost As Host)

        If Not mergedHost.IsFullNameLocallyChanged AndAlso newHost.FullName <> String.Empty Then
            mergedHost.FullName = newHost.FullName
        End If
        If Not mergedHost.IsEmailLocallyChanged AndAlso newHost.Email <> String.Empty Then
            mergedHost.Email = newHost.Email
        End If
        If Not mergedHost.IsDepartmentLocallyChanged AndAlso newHost.Department <> String.Empty Then
            mergedHost.Department = newHost.Department
        End If
        If Not mergedHost.IsLocationLocallyChanged AndAlso newHost.Location <> String.Empty Then
            mergedHost.Location = newHost.Location
        End If
        If Not mergedHost.IsPhoneNumberLocallyChanged AndAlso newHost.PhoneNumber <> String.Empty Then
            mergedHost.PhoneNumber = newHost.PhoneNumber
        End If
        If Not mergedHost.IsCellPhoneLocallyChanged AndAlso newHost.CellPhone <> String.Empty Then
            mergedHost.CellPhone = newHost.CellPhone
        End If
        If Not mergedHost.IsCompanyLocallyChanged AndAlso newHost.Company <> String.Empty Then
            mergedHost.Company = newHost.Company
        End If
        If Not mergedHost.IsUserNameLocallyChanged AndAlso newHost.UserName <> String.Empty Then
            mergedHost.UserName = newHost.UserName
        End If

        If Not mergedHost.IsHostImageLocallyChanged AndAlso Not newHost.HostImage Is Nothing Then
            mergedHost.HostImage = newHost.HostImage
        End If

        ' State is reset to Unchanged on every merge, before the AD-related fields are copied.
        mergedHost.State = BusinessObjects.StatefulBusinessObject.ObjectState.Unchanged
        If newHost.DNPath <> String.Empty Then
            mergedHost.DNPath = newHost.DNPath
        End If
        If newHost.ADGUID <> Guid.Empty Then
            mergedHost.ADGUID = newHost.ADGUID
        End If
        If newHost.ADSettingID <> String.Empty Then
            mergedHost.ADSettingID = newHost.ADSettingID
        End If

    End Sub

    ''' <summary>
    ''' True when the names match ignoring case and surrounding spaces and, if both hosts have an
    ''' email, those emails match ignoring case. Example: "Ann Lee" with email A against " ann lee"
    ''' with no email is True because a blank email is not compared. The same host against "Ann Lee"
    ''' with email B is False. The blank test trims, but the equality test does not, so a leading
    ''' space makes two emails differ.
    ''' </summary>
    Public Shared Function HostCompare(ByVal h1 As Host, ByVal h2 As Host) As Boolean
        Dim result As Boolean = False

        If h2.FullName.ToLower.Trim = h1.FullName.ToLower.Trim Then
            result = True
            If h1.Email.Trim <> String.Empty AndAlso h2.Email.Trim <> String.Empty Then
                ' If importing without email then don´t see email as different as long as the name match
                If h1.Email.ToLower = h2.Email.ToLower Then
                    result = True
                Else
                    result = False
                End If
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Stamps the start time as text and clears EndTime, then saves the record under
    ''' ImportSettingKey.
    ''' </summary>
    Private Sub SetStartImport()
        _importSetting.StartTime = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
        _importSetting.EndTime = Nothing
        Dim saveService As New BsImportSettingSave(ImportSettingKey, _importSetting)
        saveService.Execute()
    End Sub

    ''' <summary>
    ''' Sets EndTime to tomorrow at the configured ImportAtTime. The Azure setting's time wins when
    ''' both settings exist; with neither, EndTime is exactly one day from now. Example:
    ''' ImportAtTime 02:30 and a run finishing at 14:10 give tomorrow at 02:30.
    ''' </summary>
    Private Sub SetEndImport()
        Dim importTime As DateTime = DateTime.Now
        If _globalSettings.ImportHostWEBSetting IsNot Nothing Then
            importTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day,
                                  _globalSettings.ImportHostWEBSetting.ImportAtTime.Hour,
                                  _globalSettings.ImportHostWEBSetting.ImportAtTime.Minute, 0)
        End If
        If _globalSettings.ImportHostWEBSettingAzure IsNot Nothing Then
            importTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day,
                                                         _globalSettings.ImportHostWEBSettingAzure.ImportAtTime.Hour,
                                                         _globalSettings.ImportHostWEBSettingAzure.ImportAtTime.Minute, 0)
        End If
        _importSetting.EndTime = importTime.AddDays(1)
        Dim saveService As New BsImportSettingSave(ImportSettingKey, _importSetting)
        saveService.Execute()

    End Sub

    ''' <summary>
    ''' With _runAlways False, the run is always due. With it True and no EndTime yet, the run is
    ''' due once today's ImportAtTime has passed; otherwise it is due when the clock has reached
    ''' EndTime. Paths that reach the end without a Return yield False. Example: with ImportAtTime
    ''' 03:00 and no EndTime, 01:00 gives False and 03:05 gives True.
    ''' </summary>
    Private Function NeedToImport() As Boolean
        If Not _runAlways Then
            Return True
        End If

        If _importSetting IsNot Nothing AndAlso _importSetting.EndTime Is Nothing Then
            ' First run

            If DateTime.Now < New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _globalSettings.ImportHostWEBSetting.ImportAtTime.Hour, _globalSettings.ImportHostWEBSetting.ImportAtTime.Minute, 0) Then
            Else
                Return True

            End If

        Else
            ' EndTime is written by SetEndImport after each run, so this waits for the next
            ' scheduled day.
            If DateTime.Now >= _importSetting.EndTime Then
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Lists the tenant's Microsoft Graph groups as id and name pairs sorted by display name. The
    ''' token request receives tokenurl in its tenant slot. Any failure is swallowed and whatever
    ''' was collected is returned.
    ''' </summary>
    Public Function GetGroupWebApiServiceSendHTTPReguest(tenantid As String, username As String, password As String, tokenurl As String, clientid As String, clientsecret As String, contenttype As String, granttype As String) As List(Of HTTPGroupList)
        Dim listobj As New List(Of HTTPGroupList)


        Dim graphurl As String
        graphurl = "https://graph.microsoft.com/v1.0/groups"
        Dim response1 As String = ""
        Try

            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try

            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(graphurl), HttpWebRequest)

            request.Timeout = 5000
            request.PreAuthenticate = True
            request.KeepAlive = False

            request.Method = "GET"

            request.ContentType = "application/json"

            ' perform the request for the token, use the initialized HttpWebString
            request.Credentials = New NetworkCredential(username, password)

            ' The Authorization header value is the token alone, without a "Bearer " prefix.
            request.UseDefaultCredentials = True

            'set Authorization type and token
            request.Headers.Add("Authorization",
                                ImportWebApiServiceSendHTTPTokenReguest(tokenurl, username,
                                password, clientid,
                                clientsecret,
                                contenttype,
                                granttype))


            LogEvent.AddEventLog(Me, "1)Try to executing the request:", "SolveZo", EventLogEntryType.Information, 0)
            Dim v = DirectCast(request.GetResponse(), HttpWebResponse)


            LogEvent.AddEventLog(Me, "try to Receiving stream from response stream", "SolveZo", EventLogEntryType.Information, 0)

            Dim reader As New StreamReader(v.GetResponseStream())
            LogEvent.AddEventLog(Me, "try to Reading data from Received stream", "SolveZo", EventLogEntryType.Information, 0)

            LogEvent.AddEventLog(Me, "===================================READ DATA===============================", "SolveZo", EventLogEntryType.Information, 0)

            Dim data = reader.ReadToEnd()
            LogEvent.AddEventLog(Me, "===================================READ END===============================", "SolveZo", EventLogEntryType.Information, 0)

            Dim responseNode As XmlNode

            ' Same format detection and table choice as the paged fetch: "<" means XML and table
            ' 0; otherwise the JSON is wrapped in records/record and table 1 is used.
            If data.Substring(0, 1) = "<" Then
                Dim doc1 As New XmlDocument()
                doc1.LoadXml(data)
                Dim jsonString As String = JsonConvert.SerializeXmlNode(doc1)
                responseNode = JsonConvert.DeserializeXmlNode(jsonString)

            Else
                responseNode = JsonConvert.DeserializeXmlNode("{records:{record:" + data + "}}")
            End If

            Dim xmlDoc As XmlDocument = New XmlDocument()

            xmlDoc.LoadXml(responseNode.InnerXml)

            Dim xmlRead As XmlNodeReader = New XmlNodeReader(responseNode)

            Dim d As DataSet = New DataSet()

            d.ReadXml(xmlRead)

            Dim dt As DataTable
            If data.Substring(0, 1) = "<" Then
                dt = d.Tables.Item(0)

            Else
                dt = d.Tables.Item(1)
            End If


            ' The filter "1=1" keeps every row, and the second argument sorts them by displayname.
            For Each dr As DataRow In dt.Select("1=1", "displayname")
                Dim newrow As New HTTPGroupList()
                newrow.GroupId = dr("id").ToString()
                newrow.GroupName = dr("displayname").ToString()
                listobj.Add(newrow)
            Next

        Catch ex As Exception


        End Try
        ' Returns an empty list when any step before the loop fails, since the Catch discards the
        ' error.
        Return listobj
    End Function

End Class
