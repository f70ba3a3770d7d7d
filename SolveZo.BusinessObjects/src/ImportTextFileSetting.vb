''' <summary>
''' Holds the settings for importing user records from a delimited text file. They cover where the
''' file is, how often and at what time to import, and which delimiter splits each line. For each
''' user field they give a column number and a source value. Further options cover deleted or
''' disabled users, adding imported users to a group, and filter conditions. Each instance gets its
''' own identifier from UniqueID.NewID when it is created, and callers can overwrite it through ID.
''' </summary>
Public Class ImportTextFileSetting

    Private _id As String = UniqueID.NewID

    Public Property FileLocation As String = String.Empty
    Public Property ImportInterval As Integer = 6
    Public Property DataDelimiterMethodType As DataDelimiterType = DataDelimiterType.Comma
    Public Property FullNameColumnNo As Integer = 0
    Public Property FullNameExColumnNo As Integer = 0
    Public Property EmailColumnNo As Integer = 0
    Public Property PhoneColumnNo As Integer = 0
    Public Property CellPhoneColumnNo As Integer = 0
    Public Property DepartmentColumnNo As Integer = 0
    Public Property LocationColumnNo As Integer = 0
    Public Property CompanyColumnNo As Integer = 0
    Public Property ExternalIdColumnNo As Integer = 0
    Public Property UserIdColumnNo As Integer = 0

    Public Property FullNameSourceValue As String = String.Empty
    Public Property EmailSourceValue As String = String.Empty
    Public Property PhoneSourceValue As String = String.Empty
    Public Property CellPhoneSourceValue As String = String.Empty
    Public Property DepartmentSourceValue As String = String.Empty
    Public Property LocationSourceValue As String = String.Empty
    Public Property CompanySourceValue As String = String.Empty
    Public Property ExternalIdSourceValue As String = String.Empty
    Public Property UserIdSourceValue As String = String.Empty

    Public Property IsEnableADSyncWithDeletedUsers As Boolean = False
    Public Property IsADSyncWithDelete As Boolean = False
    Public Property IsADSyncWithDisable As Boolean = False

    Public Property AddImportedUsersAsUsersOn As Boolean = False
    Public Property AddAsUserGroupID As Long = 0

    ''' <summary>
    ''' Starts as a new empty list for each instance, so callers can add conditions without creating
    ''' the list first.
    ''' </summary>
    Public Property FilterList As New List(Of FilterCondition)

    ''' <summary>
    ''' Defaults to 00:00:00 on the day the instance is created, built from the current year, month
    ''' and day.
    ''' </summary>
    Public Property ImportAtTime As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0)

    Public Property ID As String
        Get
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property

End Class
