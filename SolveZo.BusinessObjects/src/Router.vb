Imports System.Xml.Serialization
Imports System.Web

''' <summary>
''' Base class for every connector. A subclass supplies a fixed ID, which links it to its stored
''' RouterConnectionInfo, and GetResponse, which issues the credentials.
''' </summary>
Public MustInherit Class Router
    Private _connectionInfo As RouterConnectionInfo = Nothing
    Public MustOverride ReadOnly Property ID As String
    Public MustOverride ReadOnly Property Name As String
    Public MustOverride Function GetResponse(visitor As VisitOccasion, globalSettings As SolveZoGlobalSettings, type As RequestCommandType) As RouterResponse

    '
    ' Constructor
    '
    Protected Sub New()
        _connectionInfo = Nothing
    End Sub

    '
    ' Just override this, if you only alter user name and/or password in your
    ' request handler.
    '
    Public Overridable Sub ApplyCredentials(routerRespons As RouterResponse, type As RequestCommandType, vo As VisitOccasion, newWIFIUserName As String, newWIFIPassword As String)
        ' Logout and Update reuse the credentials already stored on the visit. Only Login takes
        ' the newly generated ones. Any other type leaves the response untouched.
        If type = RequestCommandType.Logout OrElse type = RequestCommandType.Update Then
            routerRespons.Password = vo.WifiPassword
            routerRespons.UserName = vo.WifiUserName
        ElseIf type = RequestCommandType.Login Then
            routerRespons.Password = newWIFIPassword
            routerRespons.UserName = newWIFIUserName
        End If
    End Sub

    Public Overridable Sub ApplyCredentials(routerRespons As RouterResponse, type As RequestCommandType, vo As VisitOccasion, newWIFIUserName As String, newWIFIPassword As String, wifiExternallyID As String)
        ' The base credentials are applied first. The external ID then follows the same Login
        ' versus Logout/Update rule.
        ApplyCredentials(routerRespons, type, vo, newWIFIUserName, newWIFIPassword)

        If type = RequestCommandType.Logout OrElse type = RequestCommandType.Update Then
            routerRespons.WIFIExternallyID = vo.WifiExternallyID
        ElseIf type = RequestCommandType.Login Then
            routerRespons.WIFIExternallyID = wifiExternallyID
        End If
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

    ''' <summary>
    ''' Keeps a reference to the matching list entry, so later edits through Connection change that
    ''' entry. With no match it returns False and leaves Connection as it was.
    ''' </summary>
    Public Function LoadConnectionInfo(wifiModule As WiFiModule) As Boolean
        For Each info As RouterConnectionInfo In wifiModule.RouterConnectionList
            If info.ID = ID Then
                _connectionInfo = info
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' A new entry is added only when no entry with this ID is in the list and Connection is set.
    ''' </summary>
    Public Sub SaveConnectionInfo(wifiModule As WiFiModule)
        For i As Integer = 0 To wifiModule.RouterConnectionList.Count - 1
            If wifiModule.RouterConnectionList(i).ID = ID Then
                wifiModule.RouterConnectionList(i) = _connectionInfo
                Return
            End If
        Next
        ' If we come this far, then add it to the list of connections
        If _connectionInfo IsNot Nothing Then
            wifiModule.RouterConnectionList.Add(_connectionInfo)
        End If
    End Sub

    Public Property Connection As RouterConnectionInfo
        Get
            Return _connectionInfo
        End Get
        Set
            _connectionInfo = Value
        End Set
    End Property

    Public Function NewConnectionInfo() As Boolean
        _connectionInfo = New RouterConnectionInfo()
        ' Set the ID
        _connectionInfo.ID = ID

        ' One empty, inactive template for each of Login, Logout and Update. The request-command
        ' methods below find entries only for these types.
        _connectionInfo.RequestCommandList.Add(New RequestCommand(RequestCommandType.Login, String.Empty, False))
        _connectionInfo.RequestCommandList.Add(New RequestCommand(RequestCommandType.Logout, String.Empty, False))
        _connectionInfo.RequestCommandList.Add(New RequestCommand(RequestCommandType.Update, String.Empty, False))
    End Function

    '
    ' Get response with Visit occasion object
    ' This function lets executing a test request to the server.
    '
    Public Overridable Function TestConnection(globalSettings As SolveZoGlobalSettings) As RouterResponse
        ' Sample visitor data, so a test sends the same kind of Login request a real sign-up
        ' would.
        Dim vo As New VisitOccasion()
        vo.Visitor.FullName = "Bill Gate"
        vo.Visitor.Email = "bill@company.example"
        vo.Visitor.Company = "Example Company"
        vo.Visitor.CellPhone = "0701234567"
        vo.Visitor.Phone = "081234567"
        vo.ValidToTime.Value = DateTime.Now.AddDays(1)

        '
        ' Will call the overridden GetResponse with this request. The type of
        ' request should be set to Login for a new account to be created.
        '
        Return Me.GetResponse(vo, globalSettings, RequestCommandType.Login)
    End Function

    '
    ' Some routers has a dialog for executing a test connection,
    ' this function is used in the Managewifi commandline to determine
    ' if the test dialog should be opened or not.
    '
    Public Overridable Function IsTestConnectionView() As Boolean
        Return False
    End Function

    Public Overridable Function IsShowTokenParameter() As Boolean
        Return False
    End Function

    '
    ' Should this router have an editor for it settings ?
    ' The new way for configuring requests only need a text box, and no dialog.
    ' On requesthandler, this is set to Yes and a dialog will be used to edit settings.
    '
    Public Overridable Function HasEditDialog() As Boolean
        Return True
    End Function


    Public Overridable Function IsConnectionRequired() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Connection must be loaded before these request-command methods are used. A type with no
    ''' entry gives an empty string here.
    ''' </summary>
    Public Overridable Function RequestCommand(type As RequestCommandType) As String
        For Each item As RequestCommand In Connection.RequestCommandList
            If item.Type = type Then
                Return item.Command
            End If
        Next
        Return String.Empty
    End Function

    Public Overridable Sub SetRequestCommand(type As RequestCommandType, text As String)
        ' Changes every entry of the given type. Does nothing when no entry of that type exists.
        For Each item As RequestCommand In Connection.RequestCommandList
            If item.Type = type Then
                item.Command = text
            End If
        Next
    End Sub

    ''' <summary>
    ''' A type with no entry counts as inactive.
    ''' </summary>
    Public Overridable Function IsActiveRequestCommand(type As RequestCommandType) As Boolean
        For Each item As RequestCommand In Connection.RequestCommandList
            If item.Type = type Then
                Return item.IsActive
            End If
        Next
        Return False
    End Function

    Public Overridable Sub SetIsActivetRequestCommand(type As RequestCommandType, isActive As Boolean)
        For Each item As RequestCommand In Connection.RequestCommandList
            If item.Type = type Then
                item.IsActive = isActive
            End If
        Next
    End Sub


    '
    ' RequestCommand / RequestURL is used.
    '
    Public Overridable Function IsRequestCommandView() As Boolean
        Return False
    End Function

    '
    ' Is the connectionInfo fields visible.
    '
    Public Overridable Function IsConnectionView() As Boolean
        Return True
    End Function

    Public Overridable Function DefaultTextRequestCommand() As String
        Return String.Empty
    End Function

    Public Overridable Function DefaultTextRequestCommandUpdate() As String
        Return String.Empty
    End Function

    Public Overridable Function DefaultTextRequestCommandLogout() As String
        Return String.Empty
    End Function

    Public Overridable Function DefaultConnectionSyntax() As String
        Return String.Empty
    End Function

    '
    ' Workaround for .NET 4 Framework
    '
    '    1) Set the encoding which was used to create the link's url (the routers write their
    '       requests in UTF-8, so every letter, Greek or other, comes back as it was):
    Public Shared Function GetURLEncode(ByVal value As String) As String

        '    2) Encode the string
        Dim s As String = HttpUtility.UrlEncode(value, System.Text.Encoding.UTF8)

        '    3) Decode it
        Dim v As String = HttpUtility.UrlDecode(s)

        Return v
    End Function


    Public Shared Function CombineURL(ByVal uri1 As String, ByVal uri2 As String) As String

        uri1 = uri1.TrimEnd("/"c)
        uri2 = uri2.TrimStart("/"c)
        Return [String].Format("{0}/{1}", uri1, uri2)
    End Function

    ''' <summary>
    ''' Only name, company, department, description and location can go through GetURLEncode.
    ''' Cellphone, email, phone and ID are always inserted as they are. Matching is case sensitive,
    ''' and a null field removes its placeholder.
    ''' </summary>
    Public Shared Sub ReplaceHashVisitor(ByRef content As String, vo As VisitOccasion, Optional useURLEncode As Boolean = False)
        If useURLEncode Then
            content = content.Replace("#VisitorName#", GetURLEncode(vo.Visitor.FullName))
            content = content.Replace("#VisitorCompany#", GetURLEncode(vo.Visitor.Company))
            content = content.Replace("#VisitorDepartment#", GetURLEncode(vo.Visitor.Department))
            content = content.Replace("#VisitorDescription#", GetURLEncode(vo.Visitor.Description))
            content = content.Replace("#VisitorLocation#", GetURLEncode(vo.Visitor.Location))
        Else
            content = content.Replace("#VisitorName#", vo.Visitor.FullName)
            content = content.Replace("#VisitorCompany#", vo.Visitor.Company)
            content = content.Replace("#VisitorDepartment#", vo.Visitor.Department)
            content = content.Replace("#VisitorDescription#", vo.Visitor.Description)
            content = content.Replace("#VisitorLocation#", vo.Visitor.Location)
        End If

        content = content.Replace("#VisitorCellphone#", vo.Visitor.CellPhone)
        content = content.Replace("#VisitorEmail#", vo.Visitor.Email)
        content = content.Replace("#VisitorPhone#", vo.Visitor.Phone)
        content = content.Replace("#VisitorID#", vo.Visitor.ID.Number.ToString())
    End Sub

End Class
