''' <summary>
''' Turns router error codes into readable text. One class looks up integer codes and the other
''' looks up status codes given as strings; neither keeps state. Each known code returns a fixed
''' string that starts with a space and repeats the code, so it can be appended straight after other
''' text, while an unknown code comes back as its plain text without the leading space. Matching is
''' exact equality, so the "20X", "4XX" and "5XX" cases match only those literal strings, never a
''' status such as "203".
''' </summary>
Public Class WifiErrorCodesMERU
    Public Shared Function GetErrorCode(ByVal code As Int32) As String
        Select Case code
            Case 1
                Return " 1 internal applickation error"
            Case 100
                Return " 100 incorrect sponsor username and/or password"
            Case 101
                Return " 101 Cannot access  API via  HTTPS (controlled by admin)"
            Case 102
                Return " 102 Cannot access  API via  HTTPS (controlled by admin)"
            Case 1000
                Return " 1000 some required fields are missing (listning in message)"
            Case 1003
                Return " 1003 the passed accunt id does not exist"
            Case 1004
                Return " 1004 some field are incorrect (listning in message)"
            Case 1005
                Return " 1005 some field cannot edit"
            Case Else
                Return code.ToString()
        End Select

    End Function
End Class

Public Class WifiErrorCodesCISCOISE
    Public Shared Function GetErrorCode(ByVal code As String) As String
        Select Case code
            Case "20X"
                Return " 20X Successfull Operation"
            Case "415"
                Return " 415 Resource version exception / Resource media type exception"
            Case "400"
                Return " 400 Unsupported resource exception/Unsupported method exception/Query string validation exception/Schema validation exception/Application resource validation exception"
            Case "401"
                Return " 401 Unauthorized user"
            Case "500"
                Return " 500 Internal exception/Conversion exception/CRUD operation exception"
            Case "4XX"
                Return " 4XX Client errors"
            Case "5XX"
                Return " 5XX Server errors"
            Case "200"
                Return " 200 Guest User in its XML representation/Returns a list of updated fields."
            Case "201"
                Return " 201 Create A guest user"
            Case "204"
                Return " 204 Delete a guest user"
            Case Else
                Return code.ToString()
        End Select

    End Function
End Class
