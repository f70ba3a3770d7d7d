''' <summary>
''' Stored settings for one connector, matched to it by ID.
''' </summary>
Public Class RouterConnectionInfo
    Public ID As String = String.Empty
    ''' <summary>
    ''' Holds the request URL for the HTTP connectors and the LDAP container path for the directory
    ''' connector.
    ''' </summary>
    Public IPAdress As String = String.Empty
    Public UserName As String = String.Empty
    Public PassWord As String = String.Empty
    Public RequestCommand As String = String.Empty
    Public RequestCommandList As New RequestCommandList()
    ''' <summary>
    ''' Lengths of the locally generated user name and numeric password, read by RouterLocal and
    ''' RouterActiveDirectory.
    ''' </summary>
    Public GeneratedUserNameLength As Integer = 7
    Public GeneratedPasswordLength As Integer = 7
    Public Options As New RouterOptions()
    Public Port As Integer = 23
    '
    ' This must send to server
    '
    Public HTTPMethod As String = "GET"
    '
    ' Authorization is used
    '
    Public AuthorizationType As SMSMailSettings.HTTPAuthorizationTypes = SMSMailSettings.HTTPAuthorizationTypes.NoAuth
    '
    ' Pre Authenticate is true
    '
    Public PreAuthenticate As Boolean = False
    '
    ' Adds this content type to the header
    '
    Public ContentType As String = String.Empty
    '
    ' Adds this accept type tho the request header
    '
    Public AcceptType As String = String.Empty
    '
    ' Adds this grand type to the request header
    '
    Public granttype As String = String.Empty
    '
    ' Adds this scope to the request header
    '
    Public scope As String = String.Empty
    '
    ' Client ID
    '
    Public clientid As String = String.Empty
    '
    ' Client secret
    '
    Public clientsecret As String = String.Empty

End Class

Public Class RequestHeader
    Public HeaderName As String = String.Empty
    Public HeaderValue As String = String.Empty
End Class

Public Class RouterOptions
    Public OptionBoolean1 As Boolean = False
    Public OptionBoolean2 As Boolean = False
    Public OptionBoolean3 As Boolean = False
End Class
