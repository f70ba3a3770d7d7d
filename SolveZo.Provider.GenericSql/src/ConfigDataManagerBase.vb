''' <summary>
''' Stores configuration objects as rows of one table, each row keyed by a key, an optional parent
''' key and a version number. Derived classes supply the table name and the conversion between
''' objects and column values. Every query template carries a ##TABLE## marker that ReplaceTable
''' swaps for that name before use. Each save inserts a new row and then trims older rows of the
''' same key and version. Each read takes the row with the highest id, so the newest save wins. All
''' commands run through the caller's transaction and provider.
''' </summary>
Public MustInherit Class ConfigDataManagerBase

    ''' <summary>
    ''' Each field name also appears as an @-placeholder in the query texts below, so parameters
    ''' added with these names bind to those placeholders. Renaming one requires changing the
    ''' matching queries.
    ''' </summary>
    Protected Const FIELD_KEY As String = "configkey"
    Protected Const FIELD_PARENTKEY As String = "configparentkey"
    Protected Const FIELD_DATA As String = "configdata"
    Protected Const FIELD_LASTUPDATED As String = "lastupdated"
    Protected Const FIELD_VERSION As String = "configversion"
    Protected Const FIELD_UPDATEDBY As String = "updatedby"

    ''' <summary>
    ''' ReplaceTable replaces this marker in every query constant; for example, with TableName
    ''' returning mytable, FROM ##TABLE## becomes FROM mytable.
    ''' </summary>
    Private Const TABLE_NAME As String = "##TABLE##"

    ''' <summary>
    ''' The select queries take TOP 1 ordered by id descending, so the row inserted last for a key
    ''' and version is the one read, even while older rows still exist.
    ''' </summary>
    Private Const QUERY_SELECT_LASTUPDATE_FROM_KEY As String = "SELECT TOP 1 lastupdated FROM ##TABLE## WHERE configkey=@configkey AND configversion=@configversion ORDER BY id DESC"
    Private Const QUERY_SELECT_LASTUPDATE_FROM_KEY_AND_PARENT As String = "SELECT TOP 1 lastupdated FROM ##TABLE## WHERE configkey=@configkey AND configversion=@configversion AND configparentkey=@configparentkey ORDER BY id DESC"
    Private Const QUERY_SELECT_FROM_KEY As String = "SELECT TOP 1 configdata FROM ##TABLE## WHERE configkey=@configkey AND configversion=@configversion ORDER BY id DESC"
    Private Const QUERY_SELECT_FROM_KEY_AND_PARENT As String = "SELECT TOP 1 configdata FROM ##TABLE## WHERE configkey=@configkey AND configversion=@configversion AND configparentkey=@configparentkey ORDER BY id DESC"
    Private Const QUERY_DELETE_FROM_KEY As String = "DELETE FROM ##TABLE## WHERE configkey=@configkey"
    Private Const QUERY_DELETE_FROM_KEY_AND_PARENT As String = "DELETE FROM ##TABLE## WHERE configkey=@configkey AND configparentkey=@configparentkey"
    ''' <summary>
    ''' Deletes only rows of the given version, and keeps those whose id is among the ten highest
    ''' for the key across all versions. Example: ids 1 to 12 all have version 3 and a save adds id
    ''' 13; the subquery keeps 4 to 13, so 1, 2 and 3 go. Rows of other versions are never removed
    ''' here, yet they still take places among the ten kept ids.
    ''' </summary>
    Private Const QUERY_DELETE_OLDER_FROM_KEY As String = "DELETE FROM ##TABLE## WHERE configkey=@configkey AND configversion=@configversion AND id NOT IN (SELECT Top 10 id FROM ##TABLE## WHERE configkey=@configkey ORDER BY id DESC)"
    Private Const QUERY_DELETE_OLDER_FROM_KEY_AND_PARENT As String = "DELETE FROM ##TABLE## WHERE configkey=@configkey AND configversion=@configversion AND configparentkey=@configparentkey AND id NOT IN (SELECT Top 10 id FROM ##TABLE## WHERE configkey=@configkey AND configparentkey=@configparentkey ORDER BY id DESC)"
    Private Const QUERY_INSERT As String = "INSERT INTO ##TABLE## ( configkey, configparentkey, configdata, lastupdated, configversion, updatedby) VALUES (@configkey, @configparentkey, @configdata, @lastupdated, @configversion, @updatedby)"

    ''' <summary>
    ''' MAX over configversion yields NULL when no row has the key.
    ''' </summary>
    Private Const QUERY_SELECT_VERSION_FROM_KEY As String = "SELECT MAX(configversion) FROM ##TABLE## WHERE configkey=@configkey"
    Private Const QUERY_SELECT_CONFIGPARENT_KEY As String = "SELECT configparentkey FROM ##TABLE## WHERE configkey=@configkey"
    Private Const QUERY_DEL_CONFIG_KEY As String = "DELETE  FROM ##TABLE## WHERE configkey=@configkey"

    ''' <summary>
    ''' The properties below substitute this name for ##TABLE## in every query they build.
    ''' </summary>
    Protected MustOverride ReadOnly Property TableName() As String
    ''' <summary>
    ''' Turns the stored configdata value back into an object of the requested type. For Binary
    ''' storage LoadObject passes it a byte array; otherwise it passes the raw scalar.
    ''' </summary>
    Protected MustOverride Function DBValueToObject(ByVal obj As Object, ByVal objectType As Type) As Object
    Protected MustOverride Function ObjectToDBValue(ByVal obj As Object) As Object
    ''' <summary>
    ''' Decides whether LoadObject reads the data column through a reader or as a scalar. It is also
    ''' the parameter type given to configdata when saving.
    ''' </summary>
    Protected MustOverride ReadOnly Property DBValueType() As System.Data.DbType

    ''' <summary>
    ''' SaveObjectNoNameSpace calls this in place of ObjectToDBValue; nothing else uses it.
    ''' </summary>
    Protected MustOverride Function ObjectToDBValueNoNamespace(ByVal obj As Object) AS Object

    ''' <summary>
    ''' Runs each time a query property is read, so a TableName that changes at run time is picked
    ''' up by the next query.
    ''' </summary>
    Private Function ReplaceTable(ByVal query As String) As String
        Return query.Replace(TABLE_NAME, Me.TableName)
    End Function

    Protected ReadOnly Property QuerySelectFromKey() As String
        Get
            Return ReplaceTable(QUERY_SELECT_FROM_KEY)
        End Get
    End Property

    Protected ReadOnly Property QuerySelectVersionFromKey() As String
        Get
            Return ReplaceTable(QUERY_SELECT_VERSION_FROM_KEY)
        End Get
    End Property


    Protected ReadOnly Property QuerySelectFromKeyAndParent() As String
        Get
            Return ReplaceTable(QUERY_SELECT_FROM_KEY_AND_PARENT)
        End Get
    End Property

    Protected ReadOnly Property QuerySelectLastUpdateFromKeyAndParent() As String
        Get
            Return ReplaceTable(QUERY_SELECT_LASTUPDATE_FROM_KEY_AND_PARENT)
        End Get
    End Property

    Protected ReadOnly Property QuerySelectLastUpdateFromKey() As String
        Get
            Return ReplaceTable(QUERY_SELECT_LASTUPDATE_FROM_KEY)
        End Get
    End Property

    Protected ReadOnly Property QueryDeleteFromKey() As String
        Get
            Return ReplaceTable(QUERY_DELETE_FROM_KEY)
        End Get
    End Property

    Protected ReadOnly Property QueryDeleteFromKeyAndParent() As String
        Get
            Return ReplaceTable(QUERY_DELETE_FROM_KEY_AND_PARENT)
        End Get
    End Property

    Protected ReadOnly Property QueryDeleteOlderFromKey() As String
        Get
            Return ReplaceTable(QUERY_DELETE_OLDER_FROM_KEY)
        End Get
    End Property

    Protected ReadOnly Property QueryDeleteOlderFromKeyAndParent() As String
        Get
            Return ReplaceTable(QUERY_DELETE_OLDER_FROM_KEY_AND_PARENT)
        End Get
    End Property


    Protected ReadOnly Property QueryInsert() As String
        Get
            Return ReplaceTable(QUERY_INSERT)
        End Get
    End Property

    Protected ReadOnly Property QueryForParent() As String
        Get
            Return ReplaceTable(QUERY_SELECT_CONFIGPARENT_KEY)
        End Get
    End Property

    Protected ReadOnly Property DelForParent() As String
        Get
            Return ReplaceTable(QUERY_DEL_CONFIG_KEY)
        End Get
    End Property

    ''' <summary>
    ''' Overload without a parent key; the empty string selects the key-only query.
    ''' </summary>
    Public Function GetLastUpdatedDateTime(ByVal objectKey As String, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                                           ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer) As Alnovik.BusinessServices.NullableDate

        Return GetLastUpdatedDateTime(objectKey, String.Empty, tran, provider, version)
    End Function

    Public Function GetLastUpdatedDateTime(ByVal objectKey As String, ByVal parentKey As String, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                                           ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer) As Alnovik.BusinessServices.NullableDate

        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand


        ' In Visual Basic a Nothing string compares equal to String.Empty, so a Nothing parent key
        ' also takes the key-only branch. That query matches rows of any parent.
        If parentKey <> String.Empty Then
            cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QuerySelectLastUpdateFromKeyAndParent)
            cmd.AddNamedParameter(FIELD_PARENTKEY, parentKey)
        Else
            cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QuerySelectLastUpdateFromKey)
        End If
        cmd.AddNamedParameter(FIELD_KEY, objectKey)
        cmd.AddNamedParameter(FIELD_VERSION, version)
        ' Gives the lastupdated value of the newest row for the key and version.
        Return cmd.ExecuteScalarNullableDate()

    End Function

    ''' <summary>
    ''' Gathers every distinct parent key stored under the key localsettings and loads the settings
    ''' object of each at the given version.
    ''' </summary>
    Public Function GetLocalSettingList(ByVal objectKey As String, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
        ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer) As List(Of SolveZo.BusinessObjects.SolveZoLocalSettings)

        ' This query names its table directly and does not pass through ReplaceTable, so it reads
        ' xmlconfigdata whatever TableName returns.
        Dim sql As String = "SELECT DISTINCT configparentkey FROM xmlconfigdata WHERE configkey='localsettings'"

        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, sql)
        Dim result As List(Of SolveZo.BusinessObjects.SolveZoLocalSettings) = New List(Of SolveZo.BusinessObjects.SolveZoLocalSettings)
        Dim localSettingsIDList As List(Of String) = New List(Of String)

        ' The parent keys are collected first and loaded only after the Using block has closed the
        ' reader. Each LoadObject command therefore runs on the same transaction with no reader
        ' still open.
        Using dataReader As Alnovik.Provider.GenericSql.GenericSqlDataReader = cmd.ExecuteReader()
            Dim tmp As String

            Do While dataReader.Read()
                tmp = dataReader.GetString(FIELD_PARENTKEY)
                If tmp IsNot Nothing AndAlso tmp <> String.Empty Then
                    localSettingsIDList.Add(tmp)
                End If
            Loop
        End Using
        For Each localSettingsID As String In localSettingsIDList
            If localSettingsID IsNot Nothing AndAlso localSettingsID <> String.Empty Then
                Dim tmp As Object = Me.LoadObject("localsettings", localSettingsID, GetType(BusinessObjects.SolveZoLocalSettings), tran, provider, version)
                Dim localSetting As SolveZo.BusinessObjects.SolveZoLocalSettings
                ' Assigning Object to the typed variable relies on an implicit conversion, so a
                ' stored object of another type throws InvalidCastException here.
                localSetting = tmp
                ' A load that gives Nothing is left out of the result.
                If localSetting IsNot Nothing Then
                    result.Add(localSetting)
                End If
            End If
        Next
        Return result
    End Function

    Public Function LoadObject(ByVal objectKey As String, ByVal objectType As Type, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                               ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer) As Object
        Return LoadObject(objectKey, String.Empty, objectType, tran, provider, version)
    End Function

    Public Function LoadObject(ByVal objectKey As String, ByVal parentKey As String, ByVal objectType As Type, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                               ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer) As Object

        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand

        If parentKey <> String.Empty Then
            cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QuerySelectFromKeyAndParent)
            cmd.AddNamedParameter(FIELD_PARENTKEY, parentKey)
        Else
            cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QuerySelectFromKey)
        End If
        cmd.AddNamedParameter(FIELD_KEY, objectKey)
        cmd.AddNamedParameter(FIELD_VERSION, version)

        ' Binary data is read through a reader with GetAllBytes on column 0, the only selected
        ' column, configdata. Other types come back from ExecuteScalar.
        If Me.DBValueType = Data.DbType.Binary Then
            Using dataReader As Alnovik.Provider.GenericSql.GenericSqlDataReader = cmd.ExecuteReader()
                Do While dataReader.Read()
                    ' Returns from inside the loop, so only the first row is converted, which is
                    ' the newest by the ORDER BY.
                    Dim bytes() As Byte = dataReader.GetAllBytes(0)
                    Return Me.DBValueToObject(bytes, objectType)
                Loop
            End Using

            ' Reached only when no row matches the key, version and parent.
            Return Nothing
        Else
            Return Me.DBValueToObject(cmd.ExecuteScalar(), objectType)
        End If
    End Function

    Public Sub SaveObject(ByVal objectKey As String, ByVal obj As Object, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                          ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer)
        SaveObject(objectKey, String.Empty, obj, tran, provider, version)
    End Sub

    Public Sub SaveObjectNoNameSpace(ByVal objectKey As String, ByVal obj As Object, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                  ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer)
        SaveObjectNoNameSpace(objectKey, String.Empty, obj, tran, provider, version)
    End Sub

    ''' <summary>
    ''' Saving never updates a row. It inserts a new one stamped with the local time and the machine
    ''' name, then trims older rows, so each save adds to the history of the key.
    ''' </summary>
    Public Sub SaveObject(ByVal objectKey As String, ByVal parentKey As String, ByVal obj As Object, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                           ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer)
        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand

        Try


            Try
                cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryInsert)
                cmd.AddNamedParameter(FIELD_KEY, objectKey)
                cmd.AddNamedParameter(FIELD_PARENTKEY, parentKey)
                cmd.AddNamedParameter(FIELD_DATA, Me.ObjectToDBValue(obj), Me.DBValueType)
                cmd.AddNamedParameter(FIELD_LASTUPDATED, Date.Now)
                cmd.AddNamedParameter(FIELD_VERSION, version)
                cmd.AddNamedParameter(FIELD_UPDATEDBY, My.Computer.Name)
                ' The insert runs before the trim so that the new row is counted among the ten
                ' kept ids and survives it.
                cmd.ExecuteNonQuery()

                ' Rows of these two keys are never trimmed, so all their saved rows stay.
                If objectKey <> "storageversion" AndAlso objectKey <> "applicationbuildno" Then

                    ' The trim uses the same parent key as the insert. An empty parent trims rows
                    ' of that key and version under any parent, because the key-only delete has no
                    ' parent filter.
                    If parentKey <> String.Empty Then
                        cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryDeleteOlderFromKeyAndParent)
                        cmd.AddNamedParameter(FIELD_PARENTKEY, parentKey)
                    Else
                        cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryDeleteOlderFromKey)
                    End If

                    cmd.AddNamedParameter(FIELD_KEY, objectKey)
                    cmd.AddNamedParameter(FIELD_VERSION, version)
                    cmd.ExecuteNonQuery()
                End If
            Catch ex As Exception
                Throw
            End Try
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Repeats the steps of SaveObject, apart from ObjectToDBValueNoNamespace, so a change to the
    ''' insert or the trim belongs in both methods.
    ''' </summary>
    Public Sub SaveObjectNoNameSpace(ByVal objectKey As String, ByVal parentKey As String, ByVal obj As Object, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                           ByVal provider As Alnovik.Provider.GenericSql.IDBProvider, ByVal version As Integer)
        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand

        Try


            Try
                cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryInsert)
                cmd.AddNamedParameter(FIELD_KEY, objectKey)
                cmd.AddNamedParameter(FIELD_PARENTKEY, parentKey)
                cmd.AddNamedParameter(FIELD_DATA, Me.ObjectToDBValueNoNamespace(obj), Me.DBValueType)
                cmd.AddNamedParameter(FIELD_LASTUPDATED, Date.Now)
                cmd.AddNamedParameter(FIELD_VERSION, version)
                cmd.AddNamedParameter(FIELD_UPDATEDBY, My.Computer.Name)
                cmd.ExecuteNonQuery()

                If objectKey <> "storageversion" AndAlso objectKey <> "applicationbuildno" Then

                    If parentKey <> String.Empty Then
                        cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryDeleteOlderFromKeyAndParent)
                        cmd.AddNamedParameter(FIELD_PARENTKEY, parentKey)
                    Else
                        cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryDeleteOlderFromKey)
                    End If

                    cmd.AddNamedParameter(FIELD_KEY, objectKey)
                    cmd.AddNamedParameter(FIELD_VERSION, version)
                    cmd.ExecuteNonQuery()
                End If
            Catch ex As Exception
                Throw
            End Try
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Nothing happens when objectKey is empty or Nothing, since a Nothing string equals
    ''' String.Empty in this comparison.
    ''' </summary>
    Public Sub DelObject(ByVal objectKey As String, ByVal parentKey As String, ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
       ByVal provider As Alnovik.Provider.GenericSql.IDBProvider)
        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand
        If objectKey <> String.Empty Then
            Try
                ' A parent key of only spaces counts as none here. The load and save paths would
                ' instead send it as a real parent key.
                If parentKey Is Nothing OrElse parentKey.Trim() = String.Empty Then
                    cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryDeleteFromKey)
                Else
                    cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryDeleteFromKeyAndParent)
                    cmd.AddNamedParameter(FIELD_PARENTKEY, parentKey)
                End If

                ' The rows of every version of the key are deleted.
                cmd.AddNamedParameter(FIELD_KEY, objectKey)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Gives the highest version saved under the key, whatever its parent.
    ''' </summary>
    Public Function GetConfigVersion(ByVal configKey As String, _
                             ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                             ByVal provider As Alnovik.Provider.GenericSql.IDBProvider) As Integer
        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand

        cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QuerySelectVersionFromKey)
        cmd.AddNamedParameter(FIELD_KEY, configKey)
        Return cmd.ExecuteScalarInt32(0)

    End Function

    ''' <summary>
    ''' Records a version by saving a row with Nothing as data under the key, and GetConfigVersion
    ''' later reads it back as the MAX of configversion. Older rows with other versions remain, so
    ''' saving a lower version here does not lower what GetConfigVersion returns.
    ''' </summary>
    Public Sub SetConfigVersion(ByVal version As Integer, ByVal configKey As String, _
                                    ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                                    ByVal provider As Alnovik.Provider.GenericSql.IDBProvider)
        SaveObject(configKey, Nothing, tran, provider, version)
    End Sub

    ''' <summary>
    ''' Unlike SetConfigVersion, this lets the stored version go down, because the delete runs
    ''' before the save.
    ''' </summary>
    Public Sub UpdateConfigVersion(ByVal version As Integer, ByVal configKey As String, _
                            ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
                            ByVal provider As Alnovik.Provider.GenericSql.IDBProvider)
        ' DelObject removes the rows of every version, so the new one is the only row left.
        DelObject(configKey, Nothing, tran, provider)
        SaveObject(configKey, Nothing, tran, provider, version)
    End Sub
    ''' <summary>
    ''' Reads configparentkey of a row with the key. The query has no ORDER BY, so when several rows
    ''' exist, the database decides which row comes first.
    ''' </summary>
    Public Function GetParentKey(ByVal configKey As String, _
                                ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
        ByVal provider As Alnovik.Provider.GenericSql.IDBProvider) As String
        Dim cmd As Alnovik.Provider.GenericSql.SqlTransactionCommand
        cmd = New Alnovik.Provider.GenericSql.SqlTransactionCommand(tran, provider, Me.QueryForParent)
        cmd.AddNamedParameter(FIELD_KEY, configKey)
        Return cmd.ExecuteScalarString("")
    End Function


End Class
