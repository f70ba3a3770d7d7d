' Holds the settings for sending SMS notifications either through a mail account or through a
' configurable HTTP API, and performs the HTTP send. SendSMSHTTPAPI turns the stored request
' command into a URL by substituting macros. It then sets the request's method, content type,
' credentials and authorization header, and for POST writes a body built from the parameter list
' or from the raw template. ApplyMactroCommand does all macro substitution in a fixed order:
' account fields, mobile number, company name, message, the visit occasion macros, and last the
' JSON snapshot built by ApplyCloudServiceData. The response text is returned, or on failure a
' string starting with "Error! ".
Imports System.IO
Imports System.Net
Imports System.Text
Imports Alnovik.BusinessServices

''' <summary>
''' Configuration lives in public fields that SendSMSHTTPAPI reads directly, so they must be filled
''' in before a send.
''' </summary>
Public Class SMSMailSettings

    ''' <summary>
    ''' Each alias has the same numeric value as the name it points to, so the BasicAuth case in
    ''' SendSMSHTTPAPI also matches Basic. NoAuth and Credentials (3) add no header, leaving only
    ''' the NetworkCredential.
    ''' </summary>
    Enum HTTPAuthorizationTypes
        NoAuth = 0
        BasicAuth = 1
        Bearer = 2
        ' Names the callers use; most stand for the same values as those above.
        None = NoAuth
        Basic = BasicAuth
        OAuth2 = Bearer
        Credentials = 3
    End Enum

    ''' <summary>
    ''' Raw, JSON_XML and body all equal RawData (2), and XwwwFormUrlencoded equals URLEncoded (1).
    ''' None (3) has no case in SendSMSHTTPAPI, so a POST then writes an empty body.
    ''' </summary>
    Enum HTTPBodyTypes
        FormData = 0
        URLEncoded = 1
        RawData = 2
        ' Names the callers use; most stand for the same values as those above.
        XwwwFormUrlencoded = URLEncoded
        Raw = RawData
        JSON_XML = RawData
        body = RawData
        None = 3
    End Enum

    ''' <summary>
    ''' Index of each content type in the request editor's list.
    ''' </summary>
    Public Enum HTTPContentTypes
        urlencoded = 0
        xml = 1
        json = 2
        html = 3
        other = 4
    End Enum

    ''' <summary>
    ''' Index of each charset in the request editor's list.
    ''' </summary>
    Public Enum HTTPCharsets
        None = 0
        UTF8 = 1
        Latin1 = 2
    End Enum

    Public Enum HTTPDefaultSettingTypes
        UserDefined = 0
        TelenorSMSGET = 1
        TelenorSMSPOST = 2
        CloudSMSService = 3
    End Enum

    Public Sub New()
    End Sub

    Public SendSMSToHost As Boolean = False
    Public SmtpMailServer As String = String.Empty
    Public MessageBody As String = String.Empty
    Public SMSBodyRem As String = String.Empty
    Public SMSBodyConfirmHost As String = String.Empty
    Public SMSBodyReminderHost As String = String.Empty
    Public SMSBodyToVisitor As String = String.Empty
    Public SMSBodyVisitorSignout As String = String.Empty
    Public SMSBodyVisitorSignoutToVisitor As String = String.Empty
    Public MessageSubject As String = String.Empty
    Public AccountEmail As String = String.Empty
    Public IsPhoneField As Boolean = False
    Public IsEmailSMSAccount As Boolean = True
    Public IsUserDefinedInputAsSubject As Boolean = False
    Public UserDefinedField As String = String.Empty
    Public From As String = String.Empty
    ''' <summary>
    ''' Defaults to 25, the standard SMTP port.
    ''' </summary>
    Public Port As Integer = 25
    Public IsSMSDomainAccount As Boolean = False
    Public DomainAccount As String = String.Empty
    Public UseAuthentication As Boolean = False
    Public UseAnonymous As Boolean = False
    Public UseSSL As Boolean = False
    Public ActivateConfirmVisitorSMS As Boolean = False
    Public ActivateReminderVisitorSMS As Boolean = False
    Public ActivateConfirmHostSMS As Boolean = False
    Public ActivateReminderHostSMS As Boolean = False
    Public ActivateVisitorSignoutSMSToVisitor As Boolean = False
    Public ActivateVisitorSignoutSMSToHost As Boolean = False
    Public AuthenticationUserName As String = String.Empty
    Public AuthenticationPassword As String = String.Empty

    Public IsSendSMSWithHttpAPI As Boolean = False
    Public HTTPDefaultSetting As String = String.Empty
    Public HTTPDefaultSettingType As HTTPDefaultSettingTypes = HTTPDefaultSettingTypes.UserDefined
    Public HTTPProviderName As String = String.Empty
    Public HTTPAPIUserName As String = String.Empty
    Public HTTPAPIPassword As String = String.Empty
    Public HTTPRequestCommand As String = String.Empty
    ''' <summary>
    ''' Only POST, in any case, makes SendSMSHTTPAPI write a request body; any other method sends
    ''' none.
    ''' </summary>
    Public HTTPMethod As String = "GET"
    ''' <summary>
    ''' Sent as the request Content-Type; application/json, in any case, also switches message
    ''' substitution to JSON string escaping.
    ''' </summary>
    Public HTTPContentType As String = "application/x-www-form-urlencoded"
    ''' <summary>
    ''' When empty, the Content-Type goes out without a charset; otherwise it is appended after ";
    ''' ", so "charset=utf-8" gives "application/json; charset=utf-8".
    ''' </summary>
    Public HTTPCharset As String = String.Empty
    Public HTTPAuthorizationType As HTTPAuthorizationTypes = HTTPAuthorizationTypes.NoAuth
    Public HTTPBasicAuthorizationUserName As String = String.Empty
    Public HTTPBasicAuthorizationPassword As String = String.Empty
    Public HTTPBodyType As HTTPBodyTypes = HTTPBodyTypes.URLEncoded 'In URL Encoded and Form URL Encoded are the same
    ''' <summary>
    ''' Name/value pairs for form-style POST bodies; each value is macro-substituted on its own
    ''' before URL encoding.
    ''' </summary>
    Public HTTPParameterList As List(Of HTTPParameter) = New List(Of HTTPParameter)
    ''' <summary>
    ''' Template for RawData POST bodies, macro-substituted as a whole and written without URL
    ''' encoding.
    ''' </summary>
    Public HTTPBodyRawData As String = String.Empty
    Public HTTPCompanyName As String = String.Empty
    Public IsSendSMSWithSMSTeknik As Boolean = False
    Public SMSTeknikWebserviceId As String = String.Empty
    Public SMSTeknikWebserviceUserName As String = String.Empty
    Public SMSTeknikWebservicePassword As String = String.Empty

    ''' <summary>
    ''' Placeholders replaced by ApplyMactroCommand; {#message#} in HTTPRequestCommand is replaced
    ''' earlier, by SendSMSHTTPAPI, with the URL-encoded message.
    ''' </summary>
    Public Const MacroUserName = "{#username#}"
    Public Const MacroPassword = "{#password#}"
    Public Const MacroMobileNumber = "{#mobilenumber#}"
    Public Const MacroMessage = "{#message#}"
    Public Const MacroCompanyName = "{#companyname#}"
    Public Const MacroCloudServiceData = "{#cloudservicedata#}"
    Public ActivatePreRegisterHostSMS As Boolean = False
    Public ActivatePreRegisterVisitorSMS As Boolean = False
    Public ActivatePreRegisterCancelVisitorSMS As Boolean = False
    Public SMSBodyPreRegisterHost As String = String.Empty
    Public SMSBodyPreRegisterVisitor As String = String.Empty
    Public SMSBodyPreRegisterCancelVisitor As String = String.Empty
    Public MailBodyPreRegisterCancelVisitor As String = String.Empty
    Public ActivateCourierSigninHostSMS As Boolean = False
    Public SMSBodyCourierSigninHost As String = String.Empty
    Public ModernAuthentication As Boolean = False
    Public Tenantid As String = String.Empty
    Public Clientid As String = String.Empty
    Public ClientSecret As String = String.Empty
    Public Scope As String = String.Empty

#Region "Send SMS with HTTP API Methods"

    ''' <summary>
    ''' Replaces {#cloudservicedata#} with a JSON serialization of the visit occasion, its visitor,
    ''' host and location, the message text, the sender/recipient direction and the company cloud
    ''' settings. The snapshot is built only when the macro is present; otherwise value comes back
    ''' unchanged.
    ''' </summary>
    Private Function ApplyCloudServiceData(value As String, message As String, vo As VisitOccasion, globalSetting As SolveZoGlobalSettings, Optional smsFromTo As VisitOccasion.SMSFromTo = VisitOccasion.SMSFromTo.None) As String
        ' {#cloudservicedata#} = Visits occasion data
        If value.Contains(MacroCloudServiceData) Then
            ' Set Cloud Visotor Data
            Dim cloudVisitor As New CloudVisitorUDT
            cloudVisitor.UniqueGUID = vo.Visitor.ID.UniqueGUID
            cloudVisitor.FullName = vo.Visitor.FullName
            cloudVisitor.Company = vo.Visitor.Company
            cloudVisitor.Email = vo.Visitor.Email
            cloudVisitor.Phone = vo.Visitor.Phone
            cloudVisitor.Department = vo.Visitor.Department
            cloudVisitor.Location = vo.Visitor.Location
            cloudVisitor.Cellphone = vo.Visitor.CellPhone
            cloudVisitor.Description = vo.Visitor.Description
            cloudVisitor.UserState = vo.Visitor.UserState
            cloudVisitor.VisitorIDNumber = vo.Visitor.VisitorIDNumber
            cloudVisitor.Citizenship = vo.Visitor.Citizenship

            ' Set Cloud Host Data
            Dim cloudHost As New CloudHostUDT
            cloudHost.UniqueGUID = vo.Host.ID.UniqueGUID
            cloudHost.FullName = vo.Host.FullName
            cloudHost.Email = vo.Host.Email
            cloudHost.Phone = vo.Host.PhoneNumber
            cloudHost.Department = vo.Host.Department
            cloudHost.Location = vo.Host.Location
            cloudHost.Company = vo.Host.Company
            cloudHost.HostStatus = vo.Host.HostStatus
            cloudHost.Cellphone = vo.Host.CellPhone
            cloudHost.NotSendNotification = vo.Host.NotSendNotification
            cloudHost.IdNumber = vo.Host.IDNumber
            cloudHost.Postcode = vo.Host.Postcode
            cloudHost.Address = vo.Host.Address
            cloudHost.City = vo.Host.City
            cloudHost.Country = vo.Host.Country
            cloudHost.RFIDCode = vo.Host.RFIDCode

            ' Set Cloud Location Data
            Dim cloudLocation As New CloudLocationUDT
            cloudLocation.UniqueGUID = vo.Location.ID.UniqueGUID
            cloudLocation.LocationName = vo.Location.LocationName
            cloudLocation.IsDefault = vo.Location.IsDefault

            ' Set Cloud Visit Occasion Data
            Dim cloudVO As New CloudSMSVisitOccasion
            cloudVO.UniqueGUID = vo.ID.UniqueGUID
            cloudVO.Visitor = cloudVisitor
            cloudVO.Host = cloudHost
            cloudVO.Location = cloudLocation
            cloudVO.UniqueGUID = vo.ID.UniqueGUID
            cloudVO.VisitorUniqueGUID = vo.Visitor.ID.UniqueGUID
            cloudVO.HostUniqueGUID = vo.Host.ID.UniqueGUID
            cloudVO.LocationUniqueGUID = vo.Location.ID.UniqueGUID
            ' Optional times are copied only when set, so unset ones keep the snapshot's own
            ' defaults.
            If vo.LoginTime.HasValue Then cloudVO.StartTime = vo.LoginTime.Value
            If vo.LoginTimeFirst.HasValue Then cloudVO.StartTime2 = vo.LoginTimeFirst.Value
            If vo.ValidToTime.HasValue Then cloudVO.ValidToTime = vo.ValidToTime.Value
            If vo.LogoutTime.HasValue Then cloudVO.EndTime = vo.LogoutTime.Value
            If vo.PrebookedTime.HasValue Then cloudVO.PreebookVisitDate = vo.PrebookedTime.Value
            cloudVO.SourceId = vo.CheckInSource.SourceID
            cloudVO.OutSourceId = vo.CheckOutSource.SourceID
            cloudVO.udfText1 = vo.UDFValues.TextValue1
            cloudVO.udfText2 = vo.UDFValues.TextValue2
            cloudVO.udfText3 = vo.UDFValues.TextValue3
            cloudVO.udfListValueId1 = vo.UDFValues.ListValue1String()
            cloudVO.udfListValueId2 = vo.UDFValues.ListValue2String()
            cloudVO.udfListValueId3 = vo.UDFValues.ListValue3String()
            cloudVO.Building = vo.Building
            cloudVO.Room = vo.Room
            cloudVO.MeetingName = vo.MeetingName
            cloudVO.BookedBy = vo.BookedBy
            cloudVO.DontShowAtWeb = vo.DontShowAtWeb
            cloudVO.PrebookConfirmId = vo.PrebookConfirmID
            cloudVO.IsValidated = vo.IsValidated
            cloudVO.IsSendNotificationToHost = vo.IsSendNotificationToHost
            cloudVO.IsBadgePrinted = vo.IsBadgePrinted
            cloudVO.GroupName = vo.GroupName
            cloudVO.AccessGroupVisitorId = vo.AccessGroupVisitorId
            cloudVO.AccessGroupVisitorName = vo.AccessGroupVisitorName
            cloudVO.IsAssignAccessGroupRightsToHost = vo.IsAssignAccessGroupRightsToHost
            cloudVO.issignoutmessagesent = vo.IsSignoutMessageSent
            cloudVO.issigninmessagesent = vo.IsSigninMessageSent
            cloudVO.PinCode = vo.PinCode

            cloudVO.SMSFromto = smsFromTo
            cloudVO.SMSText = message
            cloudVO.CloudCompanySetting = globalSetting.CloudCompanySettings

            ' Set IsPhone field based on visitor or host messaging setting, if it is send "visitor since there is time in" then use visitor messagingg setting. If it is "send host since there is time out" then use "host messaging setting"
            Dim visitorMessaging As MessagingSetting = globalSetting.VisitorMessagingSettings.Where(Function(x) x.LocationID = vo.Location.ID.Number).FirstOrDefault
            Dim hostMessaging As MessagingSetting = globalSetting.HostMessagingSettings.Where(Function(x) x.LocationID = vo.Location.ID.Number).FirstOrDefault
            ' The chosen flag is written into CloudCompanySetting just before serialization, so it
            ' appears in the JSON.
            If vo.LoginTimeFirst.HasValue Then
                cloudVO.CloudCompanySetting.IsPhoneField = hostMessaging.SMSMailSettings.IsPhoneField
            Else
                cloudVO.CloudCompanySetting.IsPhoneField = visitorMessaging.SMSMailSettings.IsPhoneField
            End If

            ' The JSON text is inserted verbatim, with no escaping for the surrounding template.
            Dim cloudVOjson = Newtonsoft.Json.JsonConvert.SerializeObject(cloudVO)

            value = value.Replace(MacroCloudServiceData, cloudVOjson)
        End If

        Return value
    End Function

    ''' <summary>
    ''' Substitutes every supported macro in value and returns the result; SendSMSHTTPAPI applies it
    ''' separately to the request command, to each form parameter value and to the raw body. The
    ''' simple macros go first, so text they insert, such as the message, is then scanned by
    ''' VisitOccasionMacro.ApplyMacros and the cloud data step. Company name example: "Acme &amp;
    ''' Co" becomes "acmeco". ApplyMacros gets True as its fifth argument for every content type
    ''' except application/json.
    ''' </summary>
    Public Function ApplyMactroCommand(value As String, mobileNumber As String, message As String, vo As VisitOccasion, companyName As String, globalSetting As SolveZoGlobalSettings, Optional smsFromTo As VisitOccasion.SMSFromTo = VisitOccasion.SMSFromTo.None) As String

        ' {#username#} = API Settings User name
        value = value.Replace(MacroUserName, HTTPAPIUserName)

        ' {#password#} = API Settings Password
        value = value.Replace(MacroPassword, HTTPAPIPassword)

        ' {#mobilenumber#} = Confirm/Print Message Sign In Window --> Assist Person TextBox
        value = value.Replace(MacroMobileNumber, mobileNumber)

        ' {#companyname#} = Created Message Apikey company name settings + Added for cloud service use
        value = value.Replace(MacroCompanyName, companyName.ToLower().Replace(" ", "").Replace("&", ""))

        ' {#message#} = Created Message
        ' Note: removed url encoding since, Url encoding if set in API body settings
        If HTTPContentType.ToLower = "application/json" Then
            ' For JSON bodies, the message is escaped as JSON string content and each CR LF pair
            ' becomes the two characters \n, so the message stays on one line inside a JSON string
            ' in the template.
            value = value.Replace(MacroMessage, System.Web.HttpUtility.JavaScriptStringEncode(message.Replace(vbNewLine, vbLf)))
        Else
            ' Outside JSON the message goes in unescaped; URL encoding of form values is applied
            ' afterwards by SendSMSHTTPAPI.
            value = value.Replace(MacroMessage, message)
        End If

        ' Other Macros for VisitorReminder
        value = VisitOccasionMacro.ApplyMacros(value, vo, globalSetting, False, If(HTTPContentType.ToLower <> "application/json", True, False), "")

        ' {#cloudservicedata#} = Visits occasion data in json format
        value = ApplyCloudServiceData(value, message, vo, globalSetting, smsFromTo)

        Return value
    End Function


    ''' <summary>
    ''' Send SMS by HTTP API
    ''' </summary>
    ''' <param name="mobileNumber"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    Public Function SendSMSHTTPAPI(mobileNumber As String, message As String, vo As VisitOccasion, companyName As String, globalSetting As SolveZoGlobalSettings, Optional smsFromTo As VisitOccasion.SMSFromTo = VisitOccasion.SMSFromTo.None) As String

        ' The command's {#message#} is first replaced with the URL-encoded message, so the later
        ' plain or JSON-escaped substitution never reaches the URL; for example, "Hi there" enters
        ' the URL as "Hi+there". The resulting string is used as the request URL.
        Dim command = ApplyMactroCommand(HTTPRequestCommand.Replace(MacroMessage, System.Web.HttpUtility.UrlEncode(message)), mobileNumber, message, vo, companyName, globalSetting, smsFromTo)

        ' Please refer to the follwing link if you found Error: Request was aborted - Could not create SSL/TLS secure channel
        ' https://techjourney.net/request-was-aborted-could-not-create-ssl-tls-secure-channel/
        Try
            LogEvent.AddEventLog(Me, "SendSMSHTTPAPI : SET SECURITY PROTOCOL", "SolveZo", Diagnostics.EventLogEntryType.Information, 0)
            ' ServicePointManager.SecurityProtocol is process-wide, so this limits every later
            ' connection in the process to TLS 1.1 or 1.2. If the runtime rejects the value, the
            ' failure is only logged and the send goes on with the current setting.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "SendSMSHTTPAPI : SECURITY PROTOCOL NOT SUPPORTED", "SolveZo", Diagnostics.EventLogEntryType.Information, 0)
        End Try

        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing
        Dim writer As StreamWriter = Nothing
        Dim reader As StreamReader = Nothing

        Try
            Dim output As String = String.Empty
            request = DirectCast(WebRequest.Create(command), HttpWebRequest)
            request.Method = HTTPMethod
            ' The API account credentials are attached for every authorization type, in addition
            ' to any header added below.
            request.Credentials = New NetworkCredential(HTTPAPIUserName, HTTPAPIPassword)
            request.PreAuthenticate = True
            If HTTPCharset = String.Empty Then
                request.ContentType = (HTTPContentType)
            Else
                request.ContentType = (HTTPContentType & "; " & HTTPCharset)
            End If

            ' Set Basic Authentication
            Select Case HTTPAuthorizationType
                ' Builds the header by hand from username:password as ASCII bytes, Base64 encoded;
                ' user "u" and password "p" give "u:p" and the value "Basic dTpw".
                Case HTTPAuthorizationTypes.BasicAuth
                    Dim userName As String = HTTPBasicAuthorizationUserName
                    Dim passWord As String = HTTPBasicAuthorizationPassword
                    Dim bytes As Byte() = Encoding.ASCII.GetBytes(userName + ":" + passWord)
                    Dim base64 As String = Convert.ToBase64String(bytes)
                    request.Headers(HttpRequestHeader.Authorization) = "Basic " & base64
                    request.PreAuthenticate = True
                Case HTTPAuthorizationTypes.Bearer
            End Select

            ' Set Body
            If HTTPMethod.ToUpper = "POST" Then
                Dim bodyMessage As New System.Text.StringBuilder
                Select Case HTTPBodyType
                    ' Each value is macro-substituted, then URL encoded, and pairs are joined as
                    ' name=value with "&"; a=1 and b="x y" give "a=1&b=x+y".
                    Case HTTPBodyTypes.FormData, HTTPBodyTypes.URLEncoded ' In URL Encoded and Form URL Encoded are the same
                        For Each parameter As HTTPParameter In HTTPParameterList
                            Dim paramName = parameter.ParameterName
                            Dim paramValue = ApplyMactroCommand(parameter.ParameterValue, mobileNumber, message, vo, companyName, globalSetting, smsFromTo)
                            paramValue = System.Web.HttpUtility.UrlEncode(paramValue)
                            ' Pairs whose name or encoded value is blank are left out.
                            If paramName.Trim <> String.Empty AndAlso paramValue.Trim <> String.Empty Then
                                ' The "&" separator is left off only for the item at the last list
                                ' position.
                                If HTTPParameterList.IndexOf(parameter) <> HTTPParameterList.Count - 1 Then
                                    bodyMessage.AppendFormat("{0}={1}&", paramName, paramValue)
                                Else
                                    bodyMessage.AppendFormat("{0}={1}", paramName, paramValue)
                                End If
                            End If
                        Next
                    Case HTTPBodyTypes.RawData
                        ' Raw bodies get the JSON-aware message substitution and no URL encoding.
                        Dim body = ApplyMactroCommand(HTTPBodyRawData, mobileNumber, message, vo, companyName, globalSetting, smsFromTo)
                        bodyMessage.Append(body)
                End Select

                Dim postData As String = bodyMessage.ToString()

                ' An empty charset or charset=utf-8, in any case, uses StreamWriter's default
                ' UTF-8 without a byte order mark; any other value writes the body as ISO-8859-1.
                If HTTPCharset.ToUpper = "CHARSET=UTF-8" OrElse HTTPCharset = String.Empty Then
                    writer = New StreamWriter(request.GetRequestStream())
                Else
                    writer = New StreamWriter(request.GetRequestStream(), System.Text.Encoding.GetEncoding("ISO-8859-1"))
                End If

                ' The body is written and the stream closed before GetResponse, which sends the
                ' finished request.
                writer.Write(postData)
                writer.Flush()
                ' Cleanup the streams
                writer.Close()
            End If

            ' For HttpWebRequest an error status code raises a WebException, which the catch below
            ' turns into the returned error text.
            response = DirectCast(request.GetResponse(), HttpWebResponse)
            reader = New StreamReader(response.GetResponseStream())

            output = reader.ReadToEnd()

            reader.Close()

            ' Success returns the raw response body, whatever its format.
            Return output

        Catch ex As Exception
            ' An error response holds an open connection, so it is closed before returning.
            If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
            ' No exception from this block reaches the caller; the full exception text is returned
            ' after "Error! ".
            Return "Error! " & ex.ToString
        Finally
            ' Closes whatever the failure path left open.
            If writer IsNot Nothing Then
                writer.Close()
            End If

            If reader IsNot Nothing Then
                reader.Close()
            End If

            request = Nothing
            response = Nothing

        End Try
    End Function

#End Region


End Class
