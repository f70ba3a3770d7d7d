''' <summary>
''' Holds settings for importing host records from a SQL Server database: the connection, a table or
''' query, a schedule, and a column number and source value for each imported field. The ID is
''' generated by UniqueID.NewID when the object is created, and its setter lets stored settings
''' overwrite it. Other settings cover how deleted users are handled and an optional user group for
''' imported users. FilterList starts empty for each instance. ImportAtTime defaults to midnight of
''' the creation day, and the last import dates default to Date's minimum value until set.
''' ImportInterval defaults to 6 and ImportEveryHours to 0.
''' </summary>
Public Class ImportHostSqlSetting
    Property ID As String
        Get
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property
    Private _id As String = UniqueID.NewID()
    Property ServerName As String = String.Empty
    Property UserID As String = String.Empty
    Property Password As String = String.Empty
    Property DatabaseName As String = String.Empty
    Property TableName As String = String.Empty
    Property SQLQuery As String = String.Empty
    Property ImportInterval As Integer = 6
    Property ADSettingID As Long = 0
    Property ImportEveryHours As Integer = 0
    Property IsFieldMappingCompleted As Boolean = False
    Property IsImportScheduleOn As Boolean = False
    Property LastImportStartDate As Date
    Property LastImportFinishedDate As Date
    Property FullNameColumnNo As Integer = 0
    Property FullNameExColumnNo As Integer = 0
    Property EmailColumnNo As Integer = 0
    Property PhoneColumnNo As Integer = 0
    Property CellPhoneColumnNo As Integer = 0
    Property DepartmentColumnNo As Integer = 0
    Property LocationColumnNo As Integer = 0
    Property CompanyColumnNo As Integer = 0
    Property ExternalIdColumnNo As Integer = 0
    Property UserIdColumnNo As Integer = 0

    Property FullNameSourceValue As String = String.Empty
    Property EmailSourceValue As String = String.Empty
    Property PhoneSourceValue As String = String.Empty
    Property CellPhoneSourceValue As String = String.Empty
    Property DepartmentSourceValue As String = String.Empty
    Property LocationSourceValue As String = String.Empty
    Property CompanySourceValue As String = String.Empty
    Property ExternalIdSourceValue As String = String.Empty
    Property UserIdSourceValue As String = String.Empty


    Property UseHandlerOfDeletedUsers As Boolean = False


    Property IsDeleteUser As Boolean = False

    Property IsDisableUser As Boolean = False

    Property AddImportedUsersAsUsersOn As Boolean = False

    Property AddAsUserGroupID As Long = 0

    Property FilterList As New System.Collections.Generic.List(Of FilterCondition)
    Property ImportAtTime As DateTime = New Date(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, 0, 0, 0)
End Class
