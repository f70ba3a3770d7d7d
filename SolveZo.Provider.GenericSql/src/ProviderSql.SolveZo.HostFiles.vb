' Reads and writes the rows of the hostfile table that belong to hosts, through a generic SQL
' provider. BuildSelectListQuery builds the list query, the private GetList overload runs it and
' maps each row to a HostFile, and GetByID returns the first mapped row. Save first deletes the
' host's stored rows whose ids are absent from its HostFiles collection, then inserts the files
' that have no identity yet. The filedata column is selected and read only when the options ask
' for file data, so the query and the reader must agree on that flag.
Imports System.Collections.Generic
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports Alnovik.BusinessServices

Public Class SqlHostFileServices
    Implements IHostFileServices

#Region "Table Constant """
    ''' <summary>
    ''' Table and column names are used both to build SQL text and to read reader columns by name;
    ''' the key column is written as the literal "id".
    ''' </summary>
    Public Const TABLE_NAME As String = "hostfile"
    Public Const FIELD_HOSTID As String = "hostid"
    Public Const FIELD_FILENAME As String = "filename"
    Public Const FIELD_FILEEXTENSION As String = "fileextension"
    Public Const FIELD_FILEDATA As String = "filedata"
    Public Const FIELD_COMMENTS As String = "comments"
#End Region

    Private _provider As IDBProvider
    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Private Function BuildSelectListQuery(ByVal cmd As SqlTransactionCommand, ByVal options As IHostFileServices.GetListOptions) As String
        Dim builder As New SqlQuerySelectBuilder(TABLE_NAME, 0)
        builder.AddSelectField("id")
        builder.AddSelectField(FIELD_HOSTID)
        builder.AddSelectField(FIELD_FILENAME)
        builder.AddSelectField(FIELD_FILEEXTENSION)

        ' The filedata column is added only when IsWithFileData is set, and the reader reads it
        ' under the same condition.
        If options.IsWithFileData Then
            builder.AddSelectField(FIELD_FILEDATA)
        End If

        builder.AddSelectField(FIELD_COMMENTS)
        ' Any GetByType other than the two cases adds no where clause, so every row of the table
        ' is returned.
        Select Case options.GetByType
            Case IHostFileServices.GetListOptions.GetByTypes.GetByHostID
                builder.AddWhereClause(Me.FIELD_HOSTID & " = " & options.HostID.ToString)
            Case IHostFileServices.GetListOptions.GetByTypes.GetByID
                builder.AddWhereClause("id" & " = " & options.HostFileID.ToString)
        End Select

        builder.SetOrderBy("id", True)
        Return builder.BuildSelectQuery()
    End Function

    ''' <summary>
    ''' Returns Nothing when no row matches; when the options filter by host, only the first row in
    ''' id order is returned.
    ''' </summary>
    Public Function GetByID(ByVal tran As IServiceTransaction, ByVal options As BusinessServices.IHostFileServices.GetListOptions) As BusinessObjects.HostFile Implements BusinessServices.IHostFileServices.GetByID
        Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = BuildSelectListQuery(cmd, options)
        Dim listHostFiles As List(Of HostFile) = GetList(tran, cmd, options)

        If listHostFiles.Count = 0 Then
            Return Nothing
        End If
        Return listHostFiles.Item(0)

    End Function


    Public Function GetList(ByVal tran As IServiceTransaction, _
                            ByVal options As IHostFileServices.GetListOptions) As List(Of HostFile) Implements IHostFileServices.GetList
        Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = BuildSelectListQuery(cmd, options)
        Return GetList(tran, cmd, options)
    End Function

    Private Function GetList(ByVal tran As IServiceTransaction, _
                             ByVal cmd As SqlTransactionCommand, _
                             ByVal options As IHostFileServices.GetListOptions) As List(Of HostFile)
        Dim outList As New List(Of BusinessObjects.HostFile)
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader()
        Dim fileItem As HostFile = Nothing


        ' The Using block disposes the reader even if mapping a row throws.
        Using dr
            While dr.Read()
                fileItem = New HostFile

                fileItem.ID.Number = dr.GetInt64("id")
                fileItem.HostId = dr.GetInt64(FIELD_HOSTID)
                fileItem.FileName = dr.GetString(FIELD_FILENAME)
                fileItem.FileExtension = dr.GetString(FIELD_FILEEXTENSION)

                ' When file data was not requested, FileData keeps whatever a new HostFile starts
                ' with.
                If options.IsWithFileData Then
                    fileItem.FileData = dr.GetAllBytes(FIELD_FILEDATA)
                End If
                fileItem.Comments = dr.GetString(FIELD_COMMENTS)
                outList.Add(fileItem)
            End While
        End Using
        Return outList
    End Function

    Public Sub Save(ByVal tran As IServiceTransaction, ByVal host As Host) Implements IHostFileServices.Save
        Dim deleteQuery As String
        ' Pruning runs only for a host that is already stored. For example, host 7 holding stored
        ' files 3 and 5 gives "DELETE FROM hostfile WHERE hostid =7 AND NOT id IN(3, 5)".
        If host.ID.HasIdentity Then
            ' remove all that not in the list
            Dim allId As String = String.Empty
            For Each fileItem As HostFile In host.HostFiles
                If fileItem.HasIdentity Then
                    If (allId = String.Empty) Then
                        allId &= fileItem.ID.Number.ToString
                    Else
                        allId &= ", " & fileItem.ID.Number.ToString
                    End If
                End If
            Next
            ' When none of the host's files has an identity, allId stays empty, no delete runs,
            ' and the host's stored rows are kept.
            If allId <> String.Empty Then
                deleteQuery = String.Empty
                deleteQuery = "DELETE FROM " & TABLE_NAME & " WHERE " & FIELD_HOSTID & " =" & host.ID.Number.ToString & " AND NOT " & "id" & " IN(" & allId & ")"
                Dim cmd As New SqlTransactionCommand(tran, _provider)
                cmd.QueryText = deleteQuery
                cmd.ExecuteNonQuery()
            End If
        End If

        ' Only files without an identity are inserted, so changes to files that already have an
        ' identity are not written by this method.
        For Each fileItem As HostFile In host.HostFiles
            If fileItem.HasIdentity = False Then
                Dim saveCommand As New SqlSaveBOCommand(tran, _provider, fileItem, TABLE_NAME)
                saveCommand.AddNamedParameter(FIELD_HOSTID, host.ID.Number)
                saveCommand.AddNamedParameter(FIELD_FILENAME, fileItem.FileName)
                saveCommand.AddNamedParameter(FIELD_FILEEXTENSION, fileItem.FileExtension)
                saveCommand.AddNamedParameter(FIELD_FILEDATA, fileItem.FileData)
                saveCommand.AddNamedParameter(FIELD_COMMENTS, fileItem.Comments)
                saveCommand.Execute()
            End If

        Next
    End Sub

End Class
