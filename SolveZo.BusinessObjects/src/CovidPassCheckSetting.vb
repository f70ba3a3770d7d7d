Imports System.Text
Imports System.Net
Imports System.IO
Imports Newtonsoft.Json.Linq
Imports Alnovik.BusinessServices


''' <summary>
''' Holds the certificate fields returned by a remote validation service, together with the method
''' that fills a new instance of this class from that service.
''' </summary>
Public Class CovidPassCheckSetting


    Public lastName As String
    Public lastNameTransliterated As String
    Public givenName As String
    Public givenNameTransliterated As String
    Public dateOfBirth As String
    Public issueDate As String
    Public expiryDate As String
    Public isValid As Boolean
    Public acceptanceCountry As String
    Public schemaVersion As String
    Public dose As String
    Public medicinalProduct As String
    Public issuer As String
    Public certificateIdentifier As String
    Public status As String
    Public message As String
    ''' <summary>
    ''' These defaults are what a caller sees whenever the request or the parsing fails before
    ''' status is read.
    ''' </summary>
    Public Sub New()
        MyBase.New
        isValid=false 
        status="Failed"
        message="Invalid QR Code"
    End Sub

#Region "HTTP Reguest"


    ''' <summary>
    ''' Always returns a new instance and leaves Me unchanged. Errors are logged and never thrown.
    ''' </summary>
    Public Function SendCovidPassCheckRequest(ByVal qrcodestring As String) As CovidPassCheckSetting
        Dim returnvalue As CovidPassCheckSetting = New CovidPassCheckSetting
        'Implementing Import WEBAPI service..for Covid 19 Pass Check Feed. 
        Dim webRequest As System.Net.HttpWebRequest

        ' The endpoint is fixed here and is not configurable.
        Dim certpath As String = "https://passcheck.example/Home/ValidateGreenPass"

        webRequest = System.Net.HttpWebRequest.Create(certpath)

        Try
            webRequest.Timeout = 5000
            webRequest.PreAuthenticate = True
            webRequest.KeepAlive = True
            webRequest.Method = "POST"
            webRequest.ContentType = "application/json"

            If certpath.StartsWith("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
                Catch ex As Exception
                End Try
            End If
            ' Sends the Windows credentials of the running process.
            webRequest.UseDefaultCredentials = True
            webRequest.Credentials = CredentialCache.DefaultCredentials

            Dim jsonString As String = String.Empty

            jsonString = "{""qr"":""#qr#""}"
            jsonString = jsonString.Replace("#qr#", qrcodestring.ToString)

            'Write JSON String to HttpWebRequest.
            webRequest.ContentLength = Encoding.UTF8.GetBytes(jsonString).Length

            Using writer As New StreamWriter(webRequest.GetRequestStream())
                writer.Write(jsonString)
                writer.Close()
            End Using


            'Send Request and read response.
            Dim responseStr As String
            Using webResponse = CType(webRequest.GetResponse(), System.Net.HttpWebResponse)
                Using stream As StreamReader = New StreamReader(webResponse.GetResponseStream())
                    responseStr = stream.ReadToEnd()
                End Using
            End Using
            Dim jsonResponse = JObject.Parse(responseStr)
            ' status and message replace the defaults even when the service reports failure.
            returnvalue.status=jsonResponse("status").ToString
            returnvalue.message=jsonResponse("message").ToString 

            ' The comparison ignores case, so "Success" and "SUCCESS" both pass.
            If returnvalue.status.toLower="success" Then
                ' The data object is re-parsed from its string form.
                Dim datajson = JObject.Parse(jsonResponse("data").ToString)
                ' A missing key gives Nothing, and ToString then throws. The caller gets an
                ' instance with status "success" and only the fields set before the missing one.
                returnvalue.lastName=datajson("lastName").ToString
                returnvalue.lastNameTransliterated=datajson("lastNameTransliterated").ToString
                returnvalue.givenName=datajson("givenName").ToString
                returnvalue.givenNameTransliterated=datajson("givenNameTransliterated").ToString
                returnvalue.dateOfBirth=datajson("dateOfBirth").ToString
                returnvalue.expiryDate=datajson("expiryDate").ToString
                ' Convert.ToBoolean of a missing token (Nothing) gives False.
                returnvalue.isValid=Convert.ToBoolean(datajson("isValid"))
                returnvalue.acceptanceCountry=datajson("acceptanceCountry").ToString
                returnvalue.schemaVersion=datajson("schemaVersion").ToString
                returnvalue.dose=datajson("dose").ToString
                returnvalue.medicinalProduct=datajson("medicinalProduct").ToString
                returnvalue.issuer=datajson("issuer").ToString
                returnvalue.certificateIdentifier=datajson("certificateIdentifier").ToString

            End If

        Catch ex As Exception
            ' Whatever fields were already set remain in the returned instance.
            LogEvent.AddEventLog(Me, "SendCovidPassCheckRequest :" & ex.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)

        End Try
        Return returnvalue
    End Function


#End Region


End Class
