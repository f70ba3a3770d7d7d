' Holds one queue category/subcategory entry and also calls a visit queue service over HTTP with
' JSON. The four Send methods fetch categories, generate a ticket, check a PIN and fetch a
' printable ticket label. Each method appends a fixed path to the given base URL, sends a request
' with a 5-second timeout and default credentials, and parses the reply into a new object. The
' methods share no instance state, so they can be called in any order. Errors are logged and
' swallowed, so callers get an empty or partly filled result instead of an exception.
Imports System.Net
Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Alnovik.BusinessServices

Public Class VisitQueueTicketSetting

    ''' <summary>
    ''' Filled by SendGetCategorySubCategoryRequest. The subcategory fields stay Nothing for an item
    ''' without a subcategory.
    ''' </summary>
    Public categoryid As String
    Public categoryname As String
    Public subcategoryid As String
    Public subcategoryname As String
    Public TicketNoName As String

    Public Class List
        Inherits List(Of VisitQueueTicketSetting)
    End Class

  Public Class DictionaryString
      Inherits Dictionary(Of String, VisitQueueTicketSetting)
  End Class

  ''' <summary>
  ''' Shared result of the three POST methods, where data and message mean different things per
  ''' call: generate-ticket JSON text, a PIN verdict, or label HTML.
  ''' </summary>
  Public Class VisitQueueTicketRespond
    Public data As String
    Public TicketNoName As String
    Public categoryname As String
    Public subcategoryname As String
    Public arrivaldatetime As String
    Public istokengenerated As Boolean
    Public popupwidth As Integer
    Public popupheader As String
    Public popupmessage As String
    Public message As String

    ''' <summary>
    ''' Set only by SendPrintTicketRequest from LabelHeight/LabelWidth, and they stay 0 otherwise.
    ''' </summary>
    Public lableheight As Double
    Public lablewidth As Double
  End Class

    ''' <summary>
    ''' GETs the category list and maps each element of the reply's "data" array to one entry. The
    ''' list is returned even after an error, so it may be empty or hold only the items read before
    ''' the failure.
    ''' </summary>
    Public Function SendGetCategorySubCategoryRequest(ByVal visitqueueurl As String) As List(Of VisitQueueTicketSetting)
    Dim lstcatsub As New List(Of VisitQueueTicketSetting)
    Dim request As HttpWebRequest
    Dim camurl As String = visitqueueurl + "/Api/value/GetCategorySubCategory"

    Try
      request = DirectCast(WebRequest.Create(camurl), HttpWebRequest)
      ' Timeout is in milliseconds, so the wait for the reply is limited to 5 seconds.
      request.Timeout = 5000
      request.PreAuthenticate = True
      request.KeepAlive = True
      request.Method = "GET"
      request.ContentType = "application/json"

      ' For https URLs this sets the process-wide ServicePointManager protocol to TLS 1.1 or 1.2,
      ' which affects every later connection in the process. A failure to set it is ignored.
      If camurl.StartsWith("https") Then
        Try
          System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
      End If

      'Set the credentials to be default credential or to a user id and password
      request.UseDefaultCredentials = True
      ' Sends the credentials of the identity the process runs under.
      request.Credentials = CredentialCache.DefaultCredentials
      request.ContentLength = 0

      Dim s As String
      Using httpResponse As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        Using reader As New StreamReader(httpResponse.GetResponseStream)
          s = reader.ReadToEnd()
        End Using
      End Using
      ' JObject.Parse throws if the reply is not a JSON object, and that lands in the Catch with
      ' an empty list.
      Dim json As JObject = JObject.Parse(s)

      If json IsNot Nothing Then
        ' If "data" is missing, json("data") is Nothing and the call throws. If a later element
        ' lacks CategoryId, the items already added stay in the returned list.
        Dim arr As JArray = JArray.Parse(json("data").ToString)
        For i As Integer = 0 To arr.Count - 1
          Dim visitqueueticket As New VisitQueueTicketSetting
          visitqueueticket.categoryid = json("data")(i)("CategoryId").ToString
          visitqueueticket.categoryname = json("data")(i)("CategoryName").ToString
          ' The subcategory is copied only when SubCategoryId is present and non-empty. A JSON
          ' null converts to "", so {"CategoryId":3,"SubCategoryId":null} gives categoryid "3"
          ' with both subcategory fields Nothing.
          If json("data")(i)("SubCategoryId") IsNot Nothing AndAlso json("data")(i)("SubCategoryId").ToString <> "" Then
            visitqueueticket.subcategoryid = json("data")(i)("SubCategoryId").ToString
            visitqueueticket.subcategoryname = json("data")(i)("SubCategoryName").ToString
          End If
          lstcatsub.Add(visitqueueticket)
        Next
      End If



    Catch ex As Exception
      ' Logged and swallowed, so the caller only sees a short or empty list.
      LogEvent.AddEventLog(Me, "SendGetCategorySubCategoryRequest :" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
    End Try
    Return lstcatsub
  End Function

  Public Function SendGenerateTicketRequest(ByVal visitqueueurl As String, ByVal categoryid As String, ByVal subcategoryid As String, ByVal langcode As String) As VisitQueueTicketRespond
    'Returning Data
    Dim resultvisitqueu As New VisitQueueTicketRespond
    ' Starting these as String.Empty lets callers test for failure by comparing against
    ' String.Empty instead of Nothing.
    resultvisitqueu.data = String.Empty
    resultvisitqueu.message = String.Empty


    Dim camurl As String = visitqueueurl + "/api/value/GenerateTicket"
    Dim request As HttpWebRequest
    Try
      request = DirectCast(WebRequest.Create(camurl), HttpWebRequest)
      request.Timeout = 5000
      request.PreAuthenticate = True
      request.KeepAlive = True
      request.Method = "POST"
      request.ContentType = "application/json"

      If camurl.StartsWith("https") Then
        Try
          System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
      End If

      'Set the credentials to be default credential or to a user id and password
      request.UseDefaultCredentials = True
      request.Credentials = CredentialCache.DefaultCredentials

      'the PAYLOAD
      Dim postdata As String = String.Empty
      ' Placeholders are replaced by plain text. With langcode "en", categoryid "3" and
      ' subcategoryid "" the body becomes
      ' {"ApiLang":"en","cName":{"CategoryId":"3","SubCategoryId":""}}. A Nothing argument throws
      ' at its ToString and ends in the Catch.
      postdata = "{""ApiLang"":""#ApiLang#"",""cName"":{""CategoryId"":""#CategoryId#"",""SubCategoryId"":""#SubCategoryId#""}}"
      postdata = postdata.Replace("#ApiLang#", langcode.ToString())
            postdata = postdata.Replace("#CategoryId#", categoryid.ToString())
            postdata = postdata.Replace("#SubCategoryId#", subcategoryid.ToString())

            ' Uses the UTF-8 byte count, not the character count, to match what StreamWriter
            ' writes by default. For example, "é" is 1 character but 2 bytes.
            request.ContentLength = System.Text.Encoding.UTF8.GetBytes(postdata).Length
            'send the PAYLOAD
            Using stOut As New StreamWriter(request.GetRequestStream())
                Dim content As String = (postdata)
                stOut.Write(content)
                ' Writes and closes the body before GetResponse is called.
                stOut.Close()
            End Using

            'GetReponse
            Dim objText As String
            Using httpResponse As System.Net.HttpWebResponse = CType(request.GetResponse, HttpWebResponse)
                Using reader As New StreamReader(httpResponse.GetResponseStream())
                    objText = reader.ReadToEnd()
                End Using
            End Using
            Dim json As JObject = JObject.Parse(objText)

            If json IsNot Nothing Then
                ' message and data are copied as text first. Only a non-empty data is parsed again
                ' for the ticket fields.
                resultvisitqueu.message = json("message").ToString()
                resultvisitqueu.data = json("data").ToString()

                If resultvisitqueu.data <> String.Empty Then
                    Dim json1 As JObject = JObject.Parse(json("data").ToString())
                    resultvisitqueu.TicketNoName = json1("TicketNoName").ToString()
                    resultvisitqueu.categoryname = json1("CategoryName").ToString()
                    resultvisitqueu.subcategoryname = json1("SubCategoryName").ToString
                    ' The arrival time is the local clock at the moment the reply is read, not a
                    ' value sent by the service.
                    resultvisitqueu.arrivaldatetime = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
                End If

            End If

        Catch ex As Exception
            LogEvent.AddEventLog(Me, "SendGenerateTicketRequest :" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
        Return resultvisitqueu
    End Function

    Public Function SendValidatePinRequest(ByVal visitqueueurl As String, ByVal PIN As String) As VisitQueueTicketRespond
        'Returning Data
        Dim resultvisitqueu As New VisitQueueTicketRespond
    resultvisitqueu.data = String.Empty
    resultvisitqueu.message = String.Empty


    Dim camurl As String = visitqueueurl + "/api/value/checkPincodeForGenerateTicket"
    ' WebRequest.Create runs before the Try, so a malformed URL raises its exception to the caller
    ' instead of being logged.
    Dim request As HttpWebRequest = DirectCast(WebRequest.Create(camurl), HttpWebRequest)
    Try
      request.Timeout = 5000
      request.PreAuthenticate = True
      request.KeepAlive = True
      request.Method = "POST"
      request.ContentType = "application/json"

      If camurl.StartsWith("https") Then
        Try
          System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
      End If

      'Set the credentials to be default credential or to a user id and password
      request.UseDefaultCredentials = True
      request.Credentials = CredentialCache.DefaultCredentials

      'the PAYLOAD
      Dim postdata As String = String.Empty
      postdata = "{""Pin"":""#PIN#""}"
      ' The body is {"Pin":"<PIN>"}, and a Nothing PIN throws at ToString and ends in the Catch.
      postdata = postdata.Replace("#PIN#", PIN.ToString())

      request.ContentLength = System.Text.Encoding.UTF8.GetBytes(postdata).Length
      'send the PAYLOAD
      Using stOut As New StreamWriter(request.GetRequestStream())
        Dim content As String = (postdata)
        stOut.Write(content)
        stOut.Close()
      End Using

      'GetReponse
      Dim objText As String
      Using httpResponse As System.Net.HttpWebResponse = CType(request.GetResponse, HttpWebResponse)
        Using reader As New StreamReader(httpResponse.GetResponseStream())
          objText = reader.ReadToEnd
        End Using
      End Using
      ' The whole reply text is compared to "true" after lowercasing, so "True" is a valid PIN.
      ' Any other text, such as a quoted "\"true\"", is treated as invalid.
      If objText.ToLower = "true" Then
        resultvisitqueu.message = "true"
        resultvisitqueu.data = "ValidPin" 'Pin is correct
      Else
        resultvisitqueu.message = "false"
        resultvisitqueu.data = "InValidPin" 'Pin is wrong
      End If

    Catch ex As Exception
      ' Unlike the other methods, a failure here sets message to "false" and puts the exception
      ' text in data.
      resultvisitqueu.message = "false"
      resultvisitqueu.data = ex.Message.ToString()
      LogEvent.AddEventLog(Me, "SendValidatePinRequest :" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
    End Try
    Return resultvisitqueu
  End Function

  Public Function SendPrintTicketRequest(ByVal visitqueueurl As String, ByVal data As String) As VisitQueueTicketRespond
    'Returning Data
    Dim resultvisitqueu As New VisitQueueTicketRespond
    resultvisitqueu.data = String.Empty
    resultvisitqueu.message = String.Empty


    Dim camurl As String = visitqueueurl + "/api/value/printTicket"
    ' As in SendValidatePinRequest, the request is created outside the Try.
    Dim request As HttpWebRequest = DirectCast(WebRequest.Create(camurl), HttpWebRequest)
    Try
      request.Timeout = 5000
      request.PreAuthenticate = True
      request.KeepAlive = True
      request.Method = "POST"
      request.ContentType = "application/json"

      If camurl.StartsWith("https") Then
        Try
          System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
      End If

      'Set the credentials to be default credential or to a user id and password
      request.UseDefaultCredentials = True
      request.Credentials = CredentialCache.DefaultCredentials

      'the PAYLOAD
      Dim postdata As String = String.Empty
      ' The caller supplies the complete JSON body, which is sent unchanged.
      postdata = data

      request.ContentLength = System.Text.Encoding.UTF8.GetBytes(postdata).Length
      'send the PAYLOAD
      Using stOut As New StreamWriter(request.GetRequestStream())
        Dim content As String = (postdata)
        stOut.Write(content)
        stOut.Close()
      End Using

      'GetReponse
      Dim objText As String
      Using httpResponse As System.Net.HttpWebResponse = CType(request.GetResponse, HttpWebResponse)
        Using reader As New StreamReader(httpResponse.GetResponseStream())
          objText = reader.ReadToEnd()
        End Using
      End Using
      Dim json As JObject = JObject.Parse(objText)

      If json IsNot Nothing Then
        resultvisitqueu.message = json("message").ToString()

        ' The label fields are read only when message equals "success", compared
        ' case-insensitively.
        If json("message").ToString().ToLower() = "success" Then

          Dim objJson As JObject = JObject.Parse(json("data").ToString())
          ' data is set before the sizes are converted, so a failed conversion leaves the label
          ' HTML and message in place with both sizes at 0.
          resultvisitqueu.data = objJson("LabelHtml").ToString()
          resultvisitqueu.lableheight = Convert.ToDouble(objJson("LabelHeight").ToString())
          resultvisitqueu.lablewidth = Convert.ToDouble(objJson("LabelWidth").ToString())

        End If

      End If

    Catch ex As Exception
      ' Logged and swallowed, and the partly filled result is returned.
      LogEvent.AddEventLog(Me, "SendPrintTicketRequest :" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
    End Try
    Return resultvisitqueu
  End Function

End Class
