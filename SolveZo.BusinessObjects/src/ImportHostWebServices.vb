' Holds the configuration for importing user records: one shape for a web API source, one for an
' LDAP or Active Directory source, and one for the time window of an import run. Each class is a
' plain property bag whose defaults are set when an instance is built, so a fresh instance is
' usable at once and, where it has an ID, already carries a generated one. The directory settings
' also carry a State value that starts as Added and is changed only by assigning it. The two list
' classes add a typed name and, for ADSettingList, a property returning the list itself.
Imports System.Collections.Generic
Imports System.Web.Script.Serialization

''' <summary>
''' Adds no members; its constructor only runs the base one, so an instance has exactly the defaults
''' of ImportHostWebSetting and differs only by its type.
''' </summary>
Public Class ImportHostWebSettingAzure
    Inherits ImportHostWebSetting
    Sub New()
        MyBase.New()
    End Sub
End Class
''' <summary>
''' Describes one web import source: how to reach and authenticate against it, how its columns map
''' onto user fields, and how deleted users are treated. Every member is a public field or
''' auto-property with a default, and nothing is checked when values are set.
''' </summary>
Public Class ImportHostWebSetting
    ''' <summary>
    ''' Each instance gets a fresh value from UniqueID.NewID when built; the ID property can
    ''' overwrite it, for example when an existing setting is restored.
    ''' </summary>
    Private _id As String = UniqueID.NewID
    Property UserID As String = String.Empty
    Property UserName As String = String.Empty
    Property Password As String = String.Empty
    Property HttpMethod As String = String.Empty
    Property ContentType As String = String.Empty
    Property CharSet As String = String.Empty
    Property APIUrl As String = String.Empty
    Property ProviderName As String = String.Empty
    Property HTTPBasicAuthorizationUserName As String = String.Empty
    Property HTTPBasicAuthorizationPassword As String = String.Empty
    Property CompanyName As String = String.Empty 'Tài khoản đối tác
    Property ValidationMessageHeader As String = String.Empty
    Property ValidationMessageBody As String = String.Empty
    ''' <summary>
    ''' Starts at 6, the same default as the interval in ADSetting.
    ''' </summary>
    Property ImportInterval As Integer = 6
    ''' <summary>
    ''' Column numbers are stored as strings and start empty, so an unmapped field still holds
    ''' String.Empty; each pairs by name with a SourceValue property below.
    ''' </summary>
    Property FullNameColumnNo As String = String.Empty
    Property FullNameExColumnNo As String = String.Empty
    Property EmailColumnNo As String = String.Empty
    Property PhoneColumnNo As String = String.Empty
    Property CellPhoneColumnNo As String = String.Empty
    Property DepartmentColumnNo As String = String.Empty
    Property LocationColumnNo As String = String.Empty
    Property CompanyColumnNo As String = String.Empty 'người dùng thuộc công ty A(công ty mà ta đang import)
    Property ExternalIdColumnNo As String = String.Empty
    Property UserIdColumnNo As String = String.Empty
    Property FullNameSourceValue As String = String.Empty
    Property EmailSourceValue As String = String.Empty
    Property PhoneSourceValue As String = String.Empty
    Property CellPhoneSourceValue As String = String.Empty
    Property DepartmentSourceValue As String = String.Empty
    Property LocationSourceValue As String = String.Empty
    Property CompanySourceValue As String = String.Empty
    Property ExternalIdSourceValue As String = String.Empty
    Property UserIdSourceValue As String = String.Empty
    ''' <summary>
    ''' These three flags are independent, with no rule here tying them together, so IsDeleteUser
    ''' and IsDisableUser can both be True at once.
    ''' </summary>
    Property UseHandlerOfDeletedUsers As Boolean = False
    Property IsDeleteUser As Boolean = False
    Property IsDisableUser As Boolean = False
    Public Property httpPAuthorizationType As SolveZo.BusinessObjects.SMSMailSettings.HTTPAuthorizationTypes
    Public httpBodyType As SolveZo.BusinessObjects.SMSMailSettings.HTTPBodyTypes
    ''' <summary>
    ''' Both lists are created with the instance, as is FilterList, so items can be added without a
    ''' null check.
    ''' </summary>
    Public httpParameterList As New List(Of HTTPParameter)
    Public httpGroupList As New List(Of HTTPGroupList)
    Public httpBodyRowData As String = String.Empty
    Private httpCompanyName As String = String.Empty
    Public Property FilterList As List(Of FilterCondition) = New List(Of FilterCondition)
    Public httpAzure As String = String.Empty
    Public httpTokenApiUrl As String = String.Empty
    Public httpTokenclinetId As String = String.Empty
    Public httpTokenclinetSecret As String = String.Empty
    Public Property AddImportedUsersAsUsersOn As Boolean = False 'Kiểm tra user đã tồn tại chưa, nếu chưa tồn tại thì tạo mới một Not-Host User
    Public Property AddAsUserGroupID As Long = 0 'Import vào employee Group nào
    Public Property BearerLoginTokenURL As String = String.Empty
    Public Property BearerLoginToken As String = String.Empty
    Public Property httpDefaultSetting As String = String.Empty
    ''' <summary>
    ''' Evaluated once per instance from the local clock: an object built at 14:25 starts with 00:00
    ''' of that same day.
    ''' </summary>
    Public Property ImportAtTime As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, 0, 0, 0)
    ''' <summary>
    ''' The only text setting here with a non-empty default; it reads password until another value
    ''' is assigned.
    ''' </summary>
    Public Property GrantType As String = "password"

    ''' <summary>
    ''' Plain wrapper over _id with no check, so assigning an empty string or Nothing replaces the
    ''' generated value.
    ''' </summary>
    Public Property ID() As String
        Get
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property

End Class
''' <summary>
''' Time window for an import run; neither end is checked against the other, so StartTime may be set
''' later than EndTime.
''' </summary>
Public Class ImportSetting
    ''' <summary>
    ''' Captured when the object is built: an instance made at 10:30 starts at 09:30 the same day,
    ''' and one made at 00:30 starts at 23:30 the previous day.
    ''' </summary>
    Private _startTime As DateTime = DateAdd(DateInterval.Hour, -1, DateTime.Now) 'start time
    Private _endTime As DateTime?  'null => now, read values
    Public Property StartTime As DateTime
        Get
            Return _startTime
        End Get
        Set(value As DateTime)
            _startTime = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored Nullable as is; nothing here substitutes the current time when HasValue
    ''' is False.
    ''' </summary>
    Public Property EndTime As DateTime?
        Get
            Return _endTime
        End Get
        Set(value As DateTime?)
            _endTime = value
        End Set
    End Property
End Class

''' <summary>
''' Describes one directory source: connection details, credentials, the chosen and available OU
''' lists, and which directory attribute feeds each user field. Every property is a thin wrapper
''' over a private field with no checks.
''' </summary>
Public Class ADSetting
    ''' <summary>
    ''' Public constants not read anywhere inside this class.
    ''' </summary>
    Public Const AD_FULLNAME_SPECIAL_CONST As String = "Full name (First name + Last name)"
    Public Const AD_FIXED_VALUE_FLAG_CONST As String = "{%FIXED_VALUE%}"
    Public Enum StateType
        Unchanged = 0
        Modified = 1
        Added = 2
        ' Names the callers use; most stand for the same values as those above.
        Clean = Unchanged
        ClearState = Unchanged
        NewItem = Added
    End Enum

    Private _id As String = UniqueID.NewID
    Private _directoryType As DirectoryTypes = DirectoryTypes.ActiveDirectory
    Private _adname As String = String.Empty
    Private _domainname As String = String.Empty
    Private _ldapRootPath As String = String.Empty
    Private _domainPort As Integer = 389 '=10000 =>ADAM //389 with Windows Server>=2008
    Private _useSSLConnect As Boolean = False
    ''' <summary>
    ''' A new setting starts anonymous with empty UserName and Password; nothing in this class ties
    ''' the credentials to this flag.
    ''' </summary>
    Private _isAnonymous As Boolean = True
    Private _userName As String = String.Empty
    Private _password As String = String.Empty
    Private _interval As Integer = 6
    Private _ouList As DirectoryClassList = New DirectoryClassList
    Private _availableOUList As DirectoryClassList = New DirectoryClassList
    Private _adPropertylist As List(Of String) = New List(Of String)
    Private _fullname As String = String.Empty
    Private _email As String = String.Empty
    Private _phone As String = String.Empty
    Private _department As String = String.Empty
    Private _location As String = String.Empty
    Private _company As String = String.Empty
    Private _cellphone As String = String.Empty
    Private _hostImage As String = String.Empty
    Private _hostUserID As String = String.Empty
    Private _addImportedUsersAsUsersOn As Boolean = False
    Private _addAsUserGroupID As Long = 0
    ''' <summary>
    ''' Every new instance starts as Added, and no member of this class changes the value after
    ''' construction.
    ''' </summary>
    Private _state As StateType = StateType.Added
    ''' <summary>
    ''' The only auto-property in this class; every other option sits behind a private field.
    ''' </summary>
    Property AuthenticationType As System.DirectoryServices.AuthenticationTypes = System.DirectoryServices.AuthenticationTypes.Secure

    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The implicit base call and the field initializers run before this body, so the new
    ''' _adPropertylist only swaps one empty list for another; ADname is the sole value taken from
    ''' the caller.
    ''' </summary>
    Sub New(ByVal name As String)
        _adname = name
        _adPropertylist = New List(Of String)
    End Sub

    Public Property ID() As String
        Get
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property
    Public Property DirectoryType() As DirectoryTypes
        Get
            Return _directoryType
        End Get
        Set(value As DirectoryTypes)
            _directoryType = value
        End Set
    End Property
    Public Property ADname() As String
        Get
            Return _adname
        End Get
        Set(value As String)
            _adname = value
        End Set
    End Property

    Public Property DomainName() As String
        Get
            Return _domainname
        End Get
        Set(value As String)
            _domainname = value
        End Set
    End Property

    Public Property LdapRootPath() As String
        Get
            Return _ldapRootPath
        End Get
        Set(value As String)
            _ldapRootPath = value
        End Set
    End Property

    Public Property DomainPort() As Integer
        Get
            Return _domainPort
        End Get
        Set(value As Integer)
            _domainPort = value
        End Set
    End Property

    Public Property UseSSLConnect() As Boolean
        Get
            Return _useSSLConnect
        End Get
        Set(ByVal value As Boolean)
            _useSSLConnect = value
        End Set
    End Property

    Public Property IsAnonymous() As Boolean
        Get
            Return _isAnonymous
        End Get
        Set(value As Boolean)
            _isAnonymous = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return _userName
        End Get
        Set(value As String)
            _userName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(value As String)
            _password = value
        End Set
    End Property

    Public Property Interval() As Integer
        Get
            Return _interval
        End Get
        Set(value As Integer)
            _interval = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored list itself, so adding to OUList changes this setting
    ''' directly; the setter replaces the reference and accepts Nothing.
    ''' </summary>
    Public Property OUList() As DirectoryClassList
        Get
            Return _ouList
        End Get
        Set(value As DirectoryClassList)
            _ouList = value
        End Set
    End Property
    Public Property AvailableOUList() As DirectoryClassList
        Get
            Return _availableOUList
        End Get
        Set(value As DirectoryClassList)
            _availableOUList = value
        End Set
    End Property
    Public Property ADPropertylist() As List(Of String)
        Get
            Return _adPropertylist
        End Get
        Set(value As List(Of String))
            _adPropertylist = value
        End Set
    End Property
    Public Property FullName() As String
        Get
            Return _fullname
        End Get
        Set(value As String)
            _fullname = value
        End Set
    End Property
    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(value As String)
            _email = value
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return _phone
        End Get
        Set(value As String)
            _phone = value
        End Set
    End Property
    Public Property Department() As String
        Get
            Return _department
        End Get
        Set(value As String)
            _department = value
        End Set
    End Property
    Public Property Location() As String
        Get
            Return _location
        End Get
        Set(value As String)
            _location = value
        End Set
    End Property
    Public Property Company() As String
        Get
            Return _company
        End Get
        Set(value As String)
            _company = value
        End Set
    End Property
    Public Property CellPhone() As String
        Get
            Return _cellphone
        End Get
        Set(value As String)
            _cellphone = value
        End Set
    End Property
    Public Property HostImage() As String
        Get
            Return _hostImage
        End Get
        Set(value As String)
            _hostImage = value
        End Set
    End Property
    Public Property HostUserID() As String
        Get
            Return _hostUserID
        End Get
        Set(value As String)
            _hostUserID = value
        End Set
    End Property
    Public Property AddImportedUsersAsUsersOn() As Boolean 'Kiểm tra user đã tồn tại chưa, nếu chưa tồn tại thì tạo mới một Not-Host User
        Get
            Return _addImportedUsersAsUsersOn
        End Get
        Set(value As Boolean)
            _addImportedUsersAsUsersOn = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by _addAsUserGroupID despite the differing name; it holds 0 until set.
    ''' </summary>
    Public Property AddAsImportedUsersGroupID() As Long 'Import vào employee Group nào
        Get
            Return _addAsUserGroupID
        End Get
        Set(value As Long)
            _addAsUserGroupID = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning any other property leaves this value as it was, so a setting stays Added or
    ''' Unchanged after edits until State itself is assigned.
    ''' </summary>
    Public Property State() As StateType
        Get
            Return _state
        End Get
        Set(value As StateType)
            _state = value
        End Set
    End Property
End Class
''' <summary>
''' Typed list of directory settings with no added validation, so duplicate and Nothing entries are
''' accepted just as in List(Of T).
''' </summary>
Public Class ADSettingList
    Inherits List(Of ADSetting)

    ''' <summary>
    ''' Returns this same instance rather than a copy, so changes made through List appear in the
    ''' list itself.
    ''' </summary>
    Public ReadOnly Property List() As ADSettingList
        Get
            Return Me
        End Get
    End Property

    Public Sub New()
    End Sub
End Class
''' <summary>
''' Only names List(Of DirectoryClass); it adds no members and keeps the inherited constructor.
''' </summary>
Public Class DirectoryClassList
    Inherits List(Of DirectoryClass)
End Class
