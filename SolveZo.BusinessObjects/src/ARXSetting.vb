Imports System.Text
Imports System.Xml
Imports System.Net
Imports Newtonsoft.Json
Imports System.IO
Imports Newtonsoft.Json.Linq
Imports Alnovik.BusinessServices


''' <summary>
''' Calls a remote access-control web API over HTTP, using the APIUrl, UserName, Password,
''' ContentType, CharSet, HttpMethod and httpPAuthorizationType members. Uploads (card creation and
''' deletion) post an XML document built by getRequestXml as a single multipart form field. Exports
''' are fetched by rewriting the word "import" inside APIUrl.
''' </summary>
Public Class ARXSetting
	Inherits RCOSetting

	Public Sub New()
		MyBase.New
	End Sub


	''' <summary>
	''' Fetches the access-category export and returns it as a DataTable, or Nothing if any step
	''' throws, in which case the error is logged. The URL replaces every "import" in APIUrl, so
	''' ".../import" with filter "a b" becomes ".../export_accesscategory?filter=a%20b".
	''' </summary>
	Public Function ImportWebApiServiceSendHTTPReguestRoom(ByVal Accessgroupfilter As String) As DataTable

		Dim webServiceApiResponse As WebServiceApiResponse = New WebServiceApiResponse
		Dim webRequest As System.Net.HttpWebRequest
		Dim dt As DataTable = Nothing
		' VB string equality treats Nothing as equal to String.Empty, so a Nothing filter also
		' leaves out the query string.
		If Accessgroupfilter = String.Empty Then
			webRequest = System.Net.HttpWebRequest.Create(Me.APIUrl.Replace("import", "export_accesscategory"))
		Else

			webRequest = System.Net.HttpWebRequest.Create(Me.APIUrl.Replace("import", "export_accesscategory" + "?filter=" + Uri.EscapeDataString(Accessgroupfilter)))
		End If

		Try

			' The timeout is in milliseconds. A server slower than five seconds raises a
			' WebException, which goes to the Catch below and yields Nothing.
			webRequest.Timeout = 5000
			webRequest.PreAuthenticate = True
			webRequest.KeepAlive = False
			webRequest.Method = "GET"

			' The charset is joined after a semicolon exactly as stored, so CharSet must already
			' carry its own "charset=" prefix if the server expects one.
			If Me.CharSet <> "" Then
				webRequest.ContentType = Me.ContentType & ";" & Me.CharSet
			Else
				webRequest.ContentType = Me.ContentType
			End If

			'Send Request and read response.
			If Me.APIUrl.StartsWith("https") Then
				Try
					' This sets a process-wide ServicePointManager value, so it affects every
					' later HTTPS request in the process. Failures to set it are ignored.
					System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
				Catch ex As Exception
				End Try
			End If
			' The Basic header is built by hand (UserName:Password, ISO-8859-1 bytes, then Base64)
			' so that it goes out with the first request instead of waiting for a challenge.
			webRequest.Headers.Add(HttpRequestHeader.Authorization, "Basic " & System.Convert.ToBase64String(Encoding.GetEncoding("ISO-8859-1").GetBytes(UserName + ":" + Password)))
			Dim myxml As String
			Using webResponse = CType(webRequest.GetResponse(), System.Net.HttpWebResponse)
				Using stream As StreamReader = New StreamReader(webResponse.GetResponseStream())
					myxml = stream.ReadToEnd
				End Using
			End Using

			Dim responsexml As XmlNode
			' The first character of the body picks the parser: "<" means XML, and anything else
			' is treated as JSON. An empty body makes Substring throw, so the method returns
			' Nothing.
			If myxml.Substring(0, 1) = "<" Then
				Dim messageXml As XmlDocument = New XmlDocument
				messageXml.XmlResolver = Nothing
				messageXml.LoadXml(myxml)

				' The XML is round-tripped through JSON and back with Json.NET, so both branches
				' produce an XmlNode shaped by the same converter.
				Dim jsonStr As String = JsonConvert.SerializeXmlNode(messageXml)
				responsexml = JsonConvert.DeserializeXmlNode(jsonStr)
			Else
				' The JSON is wrapped so that DeserializeXmlNode gets one root. A JSON array
				' becomes repeated record elements under records, which DataSet turns into rows.
				responsexml = JsonConvert.DeserializeXmlNode("{records:{record:" + myxml + "}}")
			End If


			Dim doc As XmlDocument = New XmlDocument
			doc.XmlResolver = Nothing
			doc.LoadXml(responsexml.InnerXml)


			Dim nodeReader As XmlNodeReader = New XmlNodeReader(responsexml)

			' DataSet.ReadXml infers tables from how the elements nest, because no schema is
			' supplied.
			Dim responseData As DataSet = New DataSet

			responseData.ReadXml(nodeReader)

			' The table index follows from the table inference described above: XML input uses the
			' first table, and wrapped JSON uses the second. Changing the wrapper shifts the
			' index. A missing table throws and gives Nothing.
			If myxml.Substring(0, 1) = "<" Then
				dt = responseData.Tables(0)
			Else
				dt = responseData.Tables(1)
			End If

			Return dt
		Catch e As Exception
			' At this point dt is still Nothing, because it is only assigned just before the
			' successful Return.
			LogEvent.AddEventLog(Me, "GetAccessgroupRoom :" & e.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)


			Return dt
		End Try

	End Function

	''' <summary>
	''' This is a pass-through that forwards every argument unchanged to
	''' SendHTTPReguestCreateArxVirtualCard.
	''' </summary>
	Public Function CreateArxCardDetail(Optional cardidnumber As String = "", Optional accessgroupvisitorid As Integer = 0, Optional rcocardname As String = "ArxVirtual", Optional validDateTime As NullableDate = Nothing, Optional accessgroupvisitorname As String = "No Access") As WebServiceApiResponse
		Return SendHTTPReguestCreateArxVirtualCard(cardidnumber, accessgroupvisitorid, rcocardname, validDateTime, accessgroupvisitorname)
	End Function
	''' <summary>
	''' getCreateXml generates the card number and PIN, stores them in CardIdentityNum and
	''' CardPinNumber, and returns the XML. The XML is posted, and those stored values are reported
	''' back. rcocardname is the name that getCreateXml splits into first and last name.
	''' </summary>
	Public Function SendHTTPReguestCreateArxVirtualCard(Optional cardidnumber As String = "", Optional accessgroupvisitorid As Integer = 0, Optional rcocardname As String = "ArxVirtual", Optional validDateTime As NullableDate = Nothing, Optional accessgroupvisitorname As String = "No Access") As WebServiceApiResponse
		'xmlstring
		Dim xmlstringsend As String = getCreateXml(rcocardname, validDateTime, accessgroupvisitorid, accessgroupvisitorname)

		Dim webServiceApiResponse As WebServiceApiResponse = New WebServiceApiResponse
		Try
			'Add the form data boundary 
			Dim formDataBoundary As String = ("----------------------------" + DateTime.Now.Ticks.ToString("x"))

			Dim webRequest = CType(System.Net.HttpWebRequest.Create(Me.APIUrl), System.Net.HttpWebRequest)

			' The boundary is a run of dashes followed by the current tick count in hex. The same
			' string must appear in every delimiter written below.
			webRequest.ContentType = "multipart/form-data; boundary=" & formDataBoundary

			webRequest.Method = Me.HttpMethod


			webRequest.KeepAlive = True
			' NoAuth and any unrecognised type attach a NetworkCredential, which is only sent when
			' the server issues a challenge. BasicAuth sends its header immediately. Bearer first
			' requests a token.
			If (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.NoAuth) Then
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			ElseIf (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.BasicAuth) Then
				'Adding Authorization Header with the values provided by the users.
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Basic " + Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes((Me.UserName + (":" + Me.Password))))))
			ElseIf Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.Bearer Then
				' The token is requested from APIUrl itself. If that request fails it returns "",
				' and the header becomes "Bearer " with no token.
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Bearer " + Me.ImportWebApiServiceSendBearerTokenReguest(Me.APIUrl, "", Me.UserName, Me.Password, Me.ContentType)))
				' This zero is replaced further down by the real body length before the request
				' stream is opened.
				webRequest.ContentLength = 0
			Else
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			End If

			' The body is buffered in memory first so that its exact byte length can be set as
			' ContentLength before GetRequestStream is called, because HttpWebRequest needs the
			' length at that point.
			Dim requestStream As Stream = New MemoryStream()

			Dim boundarybytes As Byte() = System.Text.Encoding.ASCII.GetBytes(ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + ControlChars.Cr + ControlChars.Lf)
			Dim trailer As Byte() = System.Text.Encoding.ASCII.GetBytes(ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + "--")
			' For boundary B the finished body reads: CRLF "--B" CRLF, then the
			' Content-Disposition line for name="upfile", then a blank line, then the XML, then
			' CRLF "--B--".
			Dim formitem As String = ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + ControlChars.Cr + ControlChars.Lf + "Content-Disposition: form-data; name=""{0}"";" + ControlChars.Cr + ControlChars.Lf + ControlChars.Cr + ControlChars.Lf + "{1}"
			Dim formItemStr As String = String.Format(formitem, "upfile", xmlstringsend)
			' UTF-8 is used so that non-ASCII names in the XML survive. The boundary and trailer
			' contain only ASCII.
			Dim formItemBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(formItemStr)

			'Allow WRITE of XML String on Stream request across all file calls
			requestStream.Write(formItemBytes, 0, formItemBytes.Length)
			' The trailer's closing "--" after the boundary ends the multipart body. Without it
			' the server cannot find the end of the part.
			requestStream.Write(trailer, 0, trailer.Length)

			' The length is counted in bytes rather than characters, which matters once UTF-8
			' names take more than one byte per character.
			webRequest.ContentLength = requestStream.Length
			Using httpRequestStream As Stream = webRequest.GetRequestStream()

				' The memory stream has to be rewound, because writing left its position at the
				' end, and reading from there would return zeros.
				requestStream.Position = 0
				Dim tempBuffer As Byte() = New Byte((requestStream.Length) - 1) {}
				requestStream.Read(tempBuffer, 0, tempBuffer.Length)
				requestStream.Close()
				httpRequestStream.Write(tempBuffer, 0, tempBuffer.Length)
			End Using

			'Send Request and read response.
			Using httpresponse = CType(webRequest.GetResponse(), System.Net.HttpWebResponse)
				Using stream As StreamReader = New StreamReader(httpresponse.GetResponseStream())
					' The raw reply goes into the shared httpresponse field, which every HTTP call
					' in this class overwrites. Its content is not inspected here.
					Me.httpresponse = stream.ReadToEnd
				End Using
			End Using

			' Success only means nothing threw. HttpWebRequest raises WebException for error
			' status codes, which sends them to the Catch path.
			webServiceApiResponse.IsSuccess = True
			' These are the values generated by getCreateXml at the start of this call.
			webServiceApiResponse.CardIdentityNum = Me.CardIdentityNum
			webServiceApiResponse.CardPinNum = Me.CardPinNumber

			Return webServiceApiResponse
		Catch e As Exception
			LogEvent.AddEventLog(Me, "CreateARXvirtualcard :" & e.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
			webServiceApiResponse.IsSuccess = False
			' On failure the caller sees "0" in place of the card number and the PIN.
			webServiceApiResponse.CardIdentityNum = "0"
			webServiceApiResponse.CardPinNum = "0"
			webServiceApiResponse.ErrorMessage = e.Message


			Return webServiceApiResponse
		End Try

	End Function

	''' <summary>
	''' Downloads the full export and joins its tables by hand: first the card by number, then the
	''' person by id, then the access category. card_id stays Nothing when the input is empty, the
	''' export failed or no card matches, and callers test for that.
	''' </summary>
	Public Function SendHTTPReguestGetArxDetailByCardIdentity(ByVal cardidnumber As String) As ARXDetail
		Dim retval As DataSet
		retval = Me.SendHTTPReguestGetArxDetail
		Dim ArxDetail As ARXDetail = New ARXDetail
		Dim person_id As String = ""
		' An empty number or a failed export skips every lookup and returns an empty ARXDetail.
		If cardidnumber <> String.Empty AndAlso retval IsNot Nothing AndAlso retval.Tables("card") IsNot Nothing Then
			For Each row As DataRow In retval.Tables("card").Rows
				' Only the first card whose number matches is used.
				If row("number").ToString = cardidnumber Then
					ArxDetail.card_id = cardidnumber


					ArxDetail.card_format_name = row("format_name").ToString
					ArxDetail.person_id = row("person_id").ToString

					Exit For
				End If
			Next

			' person_id is Nothing only when no card matched. In that case the person scan is
			' skipped.
			If ArxDetail.person_id IsNot Nothing Then
				For Each row As DataRow In retval.Tables("person").Rows
					If row("id").ToString = ArxDetail.person_id Then
						ArxDetail.person_first_name = row("first_name").ToString
						ArxDetail.person_last_name = row("last_name").ToString
						ArxDetail.person_pin_code = row("pin_code").ToString
						' The value used to find the access category comes from the person row's
						' person_id column, not from the card table.
						person_id = row("person_id").ToString
						Exit For
					End If
				Next
			End If
			' An empty person_id means no person row matched, so the category lookup is skipped.
			If (person_id <> String.Empty) Then

				For Each row As DataRow In retval.Tables("access_category").Rows
					If row("access_categories_id").ToString = person_id Then
						ArxDetail.access_category_name = row("name").ToString
						' The dates must be exactly "yyyy-MM-dd HH:mm:ss". A mismatch throws a
						' FormatException, which this method does not catch, so it reaches the
						' caller.
						ArxDetail.access_category_start_date = DateTime.ParseExact(row("start_date").ToString, "yyyy-MM-dd HH:mm:ss", Nothing)

						ArxDetail.access_category_end_date = DateTime.ParseExact(row("end_date").ToString, "yyyy-MM-dd HH:mm:ss", Nothing)

						ArxDetail.access_category_id = row("id").ToString
						Exit For
					End If
				Next
			End If

		End If

		Return ArxDetail
	End Function

	''' <summary>
	''' GETs the export with the configured HttpMethod and loads the XML into a DataSet. The tables
	''' are named after the repeated elements, such as card, person and access_category. Returns
	''' Nothing on any failure.
	''' </summary>
	Public Function SendHTTPReguestGetArxDetail() As DataSet

		Dim reader As XmlTextReader = Nothing
		Dim sr As StringReader = Nothing
		Try
			' A URL ending in "/import" becomes "/export?include_accesscategory_id=true". A query
			' already present on APIUrl would end up after this one.
			Dim webRequest = CType(System.Net.HttpWebRequest.Create(Me.APIUrl.Replace("import", "export" + "?include_accesscategory_id=true")), System.Net.HttpWebRequest)


			webRequest.Method = Me.HttpMethod

			If (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.NoAuth) Then
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			ElseIf (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.BasicAuth) Then
				'Adding Authorization Header with the values provided by the users.
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Basic " + Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes((Me.UserName + (":" + Me.Password))))))
			ElseIf Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.Bearer Then
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Bearer " + Me.ImportWebApiServiceSendBearerTokenReguest(Me.APIUrl, "", Me.UserName, Me.Password, Me.ContentType)))
				webRequest.ContentLength = 0
			Else
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			End If

			Using httpresponse = CType(webRequest.GetResponse(), System.Net.HttpWebResponse)
				Using stream As StreamReader = New StreamReader(httpresponse.GetResponseStream())
					' The raw export is kept in the shared httpresponse field, and the parser
					' below reads it from there.
					Me.httpresponse = stream.ReadToEnd
				End Using
			End Using


			Dim ds = New DataSet()
			sr = New StringReader(Me.httpresponse)
			reader = New XmlTextReader(sr)
			' With no resolver, any DTDs or external entities the response references are not
			' fetched.
			reader.XmlResolver = Nothing

			ds.ReadXml(reader)
			Return ds
		Catch e As Exception
			LogEvent.AddEventLog(Me, "GetARXvirtualcard :" & e.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
			If Not reader Is Nothing Then
				reader.Close()
			End If
			Return Nothing

		End Try
	End Function

	''' <summary>
	''' Marks a card's person as deleted by re-uploading that person's XML with a deleted element
	''' added. Returns quietly when the card is not found, and only logs failures.
	''' </summary>
	Public Sub SendHTTPReguestDeleteVirtualCard(CardId As String)

		Dim ArxDetail As ARXDetail = Me.SendHTTPReguestGetArxDetailByCardIdentity(CardId)
		' card_id is Nothing when the lookup found no card, so nothing is sent.
		If ArxDetail.card_id Is Nothing Then
			Exit Sub
		End If
		' getRequestXml inserts this fragment without escaping, so it has to be well-formed XML.
		ArxDetail.person_deleted = "<deleted/>"
		' The XML is rebuilt from the exported details, so the name, PIN and category dates are
		' sent back as they were read.
		Dim xmlstringsend = Me.getRequestXml(ArxDetail)
		Dim webServiceApiResponse As WebServiceApiResponse = New WebServiceApiResponse
		Try
			'Add the form data boundary 
			Dim formDataBoundary As String = ("----------------------------" + DateTime.Now.Ticks.ToString("x"))

			Dim webRequest = CType(System.Net.HttpWebRequest.Create(Me.APIUrl), System.Net.HttpWebRequest)

			webRequest.ContentType = "multipart/form-data; boundary=" & formDataBoundary

			webRequest.Method = Me.HttpMethod


			webRequest.KeepAlive = True
			If (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.NoAuth) Then
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			ElseIf (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.BasicAuth) Then
				'Adding Authorization Header with the values provided by the users.
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Basic " + Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes((Me.UserName + (":" + Me.Password))))))

			ElseIf Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.Bearer Then
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Bearer " + Me.ImportWebApiServiceSendBearerTokenReguest(Me.APIUrl, "", Me.UserName, Me.Password, Me.ContentType)))
				webRequest.ContentLength = 0

			Else
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			End If

			Dim requestStream As Stream = New MemoryStream()

			Dim boundarybytes As Byte() = System.Text.Encoding.ASCII.GetBytes(ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + ControlChars.Cr + ControlChars.Lf)
			Dim trailer As Byte() = System.Text.Encoding.ASCII.GetBytes(ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + "--")
			Dim formitem As String = ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + ControlChars.Cr + ControlChars.Lf + "Content-Disposition: form-data; name=""{0}"";" + ControlChars.Cr + ControlChars.Lf + ControlChars.Cr + ControlChars.Lf + "{1}"
			Dim formItemStr As String = String.Format(formitem, "upfile", xmlstringsend)
			Dim formItemBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(formItemStr)

			'Allow WRITE of XML String on Stream request across all file calls
			requestStream.Write(formItemBytes, 0, formItemBytes.Length)
			requestStream.Write(trailer, 0, trailer.Length)


			' The buffering and multipart layout are identical to those in
			' SendHTTPReguestCreateArxVirtualCard.
			webRequest.ContentLength = requestStream.Length
			Using httpRequestStream As Stream = webRequest.GetRequestStream()

				requestStream.Position = 0
				Dim tempBuffer As Byte() = New Byte((requestStream.Length) - 1) {}
				requestStream.Read(tempBuffer, 0, tempBuffer.Length)
				requestStream.Close()
				httpRequestStream.Write(tempBuffer, 0, tempBuffer.Length)
			End Using

			'Send Request and read response.
			Using httpresponse = CType(webRequest.GetResponse(), System.Net.HttpWebResponse)
				Using stream As StreamReader = New StreamReader(httpresponse.GetResponseStream())
					Me.httpresponse = stream.ReadToEnd
				End Using
			End Using

		Catch e As Exception
			LogEvent.AddEventLog(Me, "DeleteARXvirtualcard :" & e.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)

		End Try

	End Sub
	''' <summary>
	''' Does the same deletion as SendHTTPReguestDeleteVirtualCard but reports the outcome. On
	''' success it returns the input number and the PIN read from the export. A missing card gives
	''' "Card not found".
	''' </summary>
	Public Function SendHTTPReguestDeleteArxVirtualCard(cardidnumber As String) As WebServiceApiResponse

		Dim ArxDetail As ARXDetail = Me.SendHTTPReguestGetArxDetailByCardIdentity(cardidnumber)
		' The XML is built before the not-found check below. For a missing card it is built from
		' empty fields but never sent.
		ArxDetail.person_deleted = "<deleted/>"
		Dim xmlstringsend = Me.getRequestXml(ArxDetail)
		Dim webServiceApiResponse As WebServiceApiResponse = New WebServiceApiResponse
		If ArxDetail.card_id Is Nothing Then
			webServiceApiResponse.IsSuccess = False
			webServiceApiResponse.CardIdentityNum = "0"
			webServiceApiResponse.CardPinNum = "0"
			webServiceApiResponse.ErrorMessage = "Card not found"
			Return webServiceApiResponse
		End If
		Try
			'Add the form data boundary 
			Dim formDataBoundary As String = ("----------------------------" + DateTime.Now.Ticks.ToString("x"))

			Dim webRequest = CType(System.Net.HttpWebRequest.Create(Me.APIUrl), System.Net.HttpWebRequest)

			webRequest.ContentType = "multipart/form-data; boundary=" & formDataBoundary

			webRequest.Method = Me.HttpMethod


			webRequest.KeepAlive = True
			If (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.NoAuth) Then
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			ElseIf (Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.BasicAuth) Then
				'Adding Authorization Header with the values provided by the users.
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Basic " + Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes((Me.UserName + (":" + Me.Password))))))
			ElseIf Me.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.Bearer Then
				webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Bearer " + Me.ImportWebApiServiceSendBearerTokenReguest(Me.APIUrl, "", Me.UserName, Me.Password, Me.ContentType)))
				webRequest.ContentLength = 0
			Else
				webRequest.Credentials = New System.Net.NetworkCredential(Me.UserName, Me.Password)
			End If

			Dim requestStream As Stream = New MemoryStream()

			Dim boundarybytes As Byte() = System.Text.Encoding.ASCII.GetBytes(ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + ControlChars.Cr + ControlChars.Lf)
			Dim trailer As Byte() = System.Text.Encoding.ASCII.GetBytes(ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + "--")
			Dim formitem As String = ControlChars.Cr + ControlChars.Lf + "--" + formDataBoundary + ControlChars.Cr + ControlChars.Lf + "Content-Disposition: form-data; name=""{0}"";" + ControlChars.Cr + ControlChars.Lf + ControlChars.Cr + ControlChars.Lf + "{1}"
			Dim formItemStr As String = String.Format(formitem, "upfile", xmlstringsend)
			Dim formItemBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(formItemStr)

			'Allow WRITE of XML String on Stream request across all file calls
			requestStream.Write(formItemBytes, 0, formItemBytes.Length)
			requestStream.Write(trailer, 0, trailer.Length)

			webRequest.ContentLength = requestStream.Length
			Using httpRequestStream As Stream = webRequest.GetRequestStream()

				requestStream.Position = 0
				Dim tempBuffer As Byte() = New Byte((requestStream.Length) - 1) {}
				requestStream.Read(tempBuffer, 0, tempBuffer.Length)
				requestStream.Close()
				httpRequestStream.Write(tempBuffer, 0, tempBuffer.Length)
			End Using

			'Send Request and read response.
			Using httpresponse = CType(webRequest.GetResponse(), System.Net.HttpWebResponse)
				Using stream As StreamReader = New StreamReader(httpresponse.GetResponseStream())
					Me.httpresponse = stream.ReadToEnd
				End Using
			End Using

			webServiceApiResponse.IsSuccess = True
			webServiceApiResponse.CardIdentityNum = cardidnumber
			' The PIN comes from the exported person record, not from CardPinNumber.
			webServiceApiResponse.CardPinNum = ArxDetail.person_pin_code

			Return webServiceApiResponse
		Catch e As Exception
			LogEvent.AddEventLog(Me, "DeleteARXvirtualcard :" & e.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
			webServiceApiResponse.IsSuccess = False
			webServiceApiResponse.CardIdentityNum = "0"
			webServiceApiResponse.CardPinNum = "0"
			webServiceApiResponse.ErrorMessage = e.Message


			Return webServiceApiResponse
		End Try

	End Function



	''' <summary>
	''' POSTs the form-encoded credentials and returns the access_token from the JSON reply, or ""
	''' on any failure. Each value is UTF-8 encoded, then Base64, then URL-escaped. For example,
	''' user "ab" is sent as username=YWI%3D.
	''' </summary>
	Public Function ImportWebApiServiceSendBearerTokenReguest(ByVal logintokenurl As String, ByVal logintoken As String, ByRef userName As String, ByRef passWord As String, ByVal contenttype As String) As String

		Dim retval As String = ""
		Dim webServiceApiResponse As WebServiceApiResponse = New WebServiceApiResponse
		Dim webRequest As System.Net.HttpWebRequest

		Dim certpath As String = logintokenurl

		Try
			' This runs on every call, including for http URLs, and changes the setting for the
			' whole process.
			System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
		Catch ex As Exception

		End Try


		webRequest = System.Net.HttpWebRequest.Create(certpath)

		Try
			webRequest.Timeout = 5000
			webRequest.PreAuthenticate = True
			webRequest.KeepAlive = False
			webRequest.Method = "POST"
			webRequest.ContentType = "application/x-www-form-urlencoded"
			webRequest.UseDefaultCredentials = True

			'Adding Authorization Header with the values provided by the users.
			webRequest.Headers.Add(HttpRequestHeader.Authorization, ("Basic " + logintoken))
			Dim param = New StringBuilder()

			param.AppendFormat("{0}={1}&", "username", Uri.EscapeDataString(Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(userName))))
			param.AppendFormat("{0}={1}", "password", Uri.EscapeDataString(Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(passWord))))
			Dim finalPostData As String = param.ToString()

			'Write Post Data in RequestStream.
			Using writer As StreamWriter = New StreamWriter(webRequest.GetRequestStream())

				writer.Write(finalPostData)
				' Closing the writer flushes the body. Without that, GetResponse would find an
				' incomplete request.
				writer.Close()
			End Using

			'Send Request and read response.
			Using webResponse = CType(webRequest.GetResponse(), System.Net.HttpWebResponse)
				Using stream As StreamReader = New StreamReader(webResponse.GetResponseStream())
					' This overwrites httpresponse. On Bearer paths the main request then
					' overwrites it again with its own reply.
					Me.httpresponse = stream.ReadToEnd()
				End Using
			End Using

			Dim jsonResponse = JObject.Parse(Me.httpresponse)
			' A reply without access_token makes the indexer return Nothing. ToString then throws,
			' and the method returns "".
			Dim accessToken = jsonResponse("access_token").ToString()
			retval = accessToken
			Return retval
		Catch ex As Exception
			webServiceApiResponse.IsSuccess = False
			webServiceApiResponse.ErrorMessage = ex.Message
			LogEvent.AddEventLog("ImportWebApiServiceSendBearerTokenReguest", "ImportWebApiServiceSendBearerTokenReguest: " + ex.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)

			Return ""
		End Try

	End Function

	''' <summary>
	''' As a side effect this sets CardIdentityNum and CardPinNumber, which the caller reads
	''' afterwards. The name is split on single spaces: "Ann Lee Smith" gives first "Ann" and last
	''' "Lee", and "Ann  Lee" with two spaces gives an empty last name.
	''' </summary>
	Public Function getCreateXml(ByVal visitorName As String, Optional ByVal validDateTime As NullableDate = Nothing, Optional ByVal accessgroupvisitorid As Integer = 0, Optional accessgroupvisitorname As String = "No Access") As String
		Dim ARXdetail As ARXDetail = New ARXDetail
		Dim visitorNamels() As String = visitorName.Split(" "c)


		Me.CardIdentityNum = Me.CreateRandomNumeric(9)
		Me.CardPinNumber = Me.CreateRandomNumeric(4)
		If validDateTime Is Nothing Then
			' With no end date given, the access category ends at the current time.
			validDateTime = New NullableDate(DateTime.Now)

		End If

		ARXdetail.card_id = Me.CardIdentityNum
		' This format name is written into the card element of the XML.
		ARXdetail.card_format_name = "Manual PIN"
		' This random id appears twice in the XML, as the person id and as the card's person_id,
		' which links the two records.
		ARXdetail.person_id = Me.CreateRandomNumeric(8)
		ARXdetail.person_first_name = visitorNamels(0).ToString
		If visitorNamels.Length > 1 Then
			ARXdetail.person_last_name = visitorNamels(1).ToString
		Else
			ARXdetail.person_last_name = ""
		End If
		ARXdetail.person_pin_code = Me.CardPinNumber


		ARXdetail.access_category_id = accessgroupvisitorid.ToString
		ARXdetail.access_category_name = accessgroupvisitorname
		ARXdetail.access_category_start_date = DateTime.Now

		ARXdetail.access_category_end_date = validDateTime.Value

		Return Me.getRequestXml(ARXdetail)
	End Function

	''' <summary>
	''' Fills a fixed XML template for one person and one card. Text fields are escaped through
	''' XmlText, dates are written as yyyy-MM-dd HH:mm:ss, and person_deleted goes into slot {4}
	''' unescaped. A Nothing there renders as empty. The timestamp attribute is a fixed literal.
	''' </summary>
	Public Function getRequestXml(arxDetail As ARXDetail) As String
		Dim xmlStr As String = String.Format(
		"<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf &
		"        <arxdata timestamp=""2021-08-02 11:00:00"">" & vbCrLf &
		"         <persons>" & vbCrLf &
		"        " & vbTab & " <person>" & vbCrLf &
		"        " & vbTab & vbTab & " <id>{0}</id>" & vbCrLf &
		"        " & vbTab & vbTab & " <first_name>{1}</first_name>" & vbCrLf &
		"        " & vbTab & vbTab & " <last_name>{2}</last_name>" & vbCrLf &
		"        " & vbTab & vbTab & " <description/>" & vbCrLf &
		"        " & vbTab & vbTab & " <pin_code>{3}</pin_code>" & vbCrLf &
		"        " & vbTab & vbTab & " <allow_logging>true</allow_logging>" & vbCrLf &
		"        " & vbTab & vbTab & " <arx_go_access>false</arx_go_access>" & vbCrLf &
		"        " & vbTab & vbTab & " <extra_fields/>" & vbCrLf &
		"                 {4}" & vbCrLf &
		"        " & vbTab & vbTab & " <access_categories>" & vbCrLf &
		"        " & vbTab & vbTab & vbTab & "<access_category>" & vbCrLf &
		"        " & vbTab & vbTab & vbTab & vbTab & vbTab & "<name>{5}</name>" & vbCrLf &
		"        " & vbTab & vbTab & vbTab & vbTab & vbTab & "<start_date>{6}</start_date>" & vbCrLf &
		"        " & vbTab & vbTab & vbTab & vbTab & vbTab & "<end_date>{7}</end_date>" & vbCrLf &
		"        " & vbTab & vbTab & vbTab & "</access_category>" & vbCrLf &
		"        " & vbTab & vbTab & " </access_categories>" & vbCrLf &
		"        " & vbTab & " </person>" & vbCrLf &
		"         </persons>" & vbCrLf &
		"         <cards>" & vbCrLf &
		"        " & vbTab & "<card>" & vbCrLf &
		"        " & vbTab & vbTab & "<number>{8}</number>" & vbCrLf &
		"        " & vbTab & vbTab & "<format_name>{9}</format_name>" & vbCrLf &
		"        " & vbTab & vbTab & "<person_id>{10}</person_id>" & vbCrLf &
		"        " & vbTab & "</card>" & vbCrLf &
		"         </cards>" & vbCrLf &
		"        </arxdata>",
		 XmlText(arxDetail.person_id), XmlText(arxDetail.person_first_name), XmlText(arxDetail.person_last_name), XmlText(arxDetail.person_pin_code), arxDetail.person_deleted, XmlText(arxDetail.access_category_name), arxDetail.access_category_start_date.ToString("yyyy-MM-dd HH:mm:ss"), arxDetail.access_category_end_date.ToString("yyyy-MM-dd HH:mm:ss"), XmlText(arxDetail.card_id), XmlText(arxDetail.card_format_name), XmlText(arxDetail.person_id))


		Return xmlStr
	End Function

	''' <summary>
	''' Turns Nothing into "". Otherwise SecurityElement.Escape replaces &lt;, &gt;, &amp;, " and ',
	''' so "A&amp;B" becomes "A&amp;amp;B".
	''' </summary>
	Private Shared Function XmlText(value As String) As String
		If value Is Nothing Then
			Return String.Empty
		End If
		Return System.Security.SecurityElement.Escape(value)
	End Function

End Class

''' <summary>
''' Plain field holder, filled either by the export lookup or by getCreateXml. Unset Date fields
''' keep DateTime's default value, and getRequestXml formats them as they are.
''' </summary>
Public Class ARXDetail

	Public person_id As String
	Public person_first_name As String
	Public person_last_name As String
	Public person_pin_code As String
	Public person_deleted As String
	Public access_category_id As String
	Public access_category_name As String
	Public access_category_start_date As Date
	Public access_category_end_date As Date
	Public card_id As String
	Public card_format_name As String
	Public Sub New()


	End Sub

End Class
