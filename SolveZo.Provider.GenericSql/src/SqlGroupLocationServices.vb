' Links groups to locations through the grouplocation table, running every command inside the
' caller's service transaction. Each method builds a SqlTransactionCommand from the passed
' transaction and the provider given at construction. Deletions are soft: rows get isrowdeleted
' and needtosync set rather than being removed. Both list queries skip flagged rows on each side
' of their join. Location lists also rebuild each location's host filter list from XML text stored
' in its row.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports System.Data.SqlServerCe

Public Class SqlGroupLocationServices
    Implements IGroupLocationServices

#Region "Constants"
    ''' <summary>
    ''' Table and column names, reused as parameter names below; the query texts spell the same
    ''' names out literally, so renaming one means editing both places.
    ''' </summary>
    Public Const TABLE_NAME As String = "grouplocation"
    Public Const FIELD_GROUPID As String = "groupid"
    Public Const FIELD_LOCATIONID As String = "locationid"
    Public Const FIELD_HOSTFILTERLIST As String = "hostfilterlist"
#End Region 'Constants

#Region "Queries"
    Public Const QUERY_SELECT_GROUP As String = "SELECT [groupid], [locationid] FROM [grouplocation] WHERE [isrowdeleted]=0 AND [locationid]=@locationid"
    ''' <summary>
    ''' The join is written in the WHERE clause, so a group appears only when both its own row and
    ''' the link row are not soft-deleted. Deleting either side hides the pair.
    ''' </summary>
    Public Const QUERY_SELECT_GROUP_LIST As String = "SELECT [group].[id], [groupName] FROM [group], [grouplocation] WHERE [group].[isrowdeleted]=0 AND [grouplocation].[isrowdeleted]=0 AND [group].[id]=[grouplocation].[groupid] AND [grouplocation].[locationid]=@locationid"
    ''' <summary>
    ''' Also returns hostfilterlist, which GetAllowedLocationList deserializes for each row.
    ''' </summary>
    Public Const QUERY_SELECT_LOCATION_LIST As String = "SELECT [location].[id], [locationname], [hostfilterlist] FROM [location], [grouplocation] WHERE [location].[isrowdeleted]=0 AND [grouplocation].[isrowdeleted]=0 AND [location].id=[grouplocation].[locationid] AND [grouplocation].[groupid]=@groupid"
    Public Const QUERY_INSERT As String = "INSERT INTO grouplocation(groupid, locationid) VALUES (@groupid, @locationid)"
#End Region 'Queries

    ''' <summary>
    ''' Passed to every command; set once in the constructor and never replaced.
    ''' </summary>
    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    ''' <summary>
    ''' Deletes all locationGroup association
    ''' </summary>
    Public Sub DeleteByGroup(ByVal tran As IServiceTransaction, ByVal group As Group) Implements IGroupLocationServices.DeleteByGroup
        Dim query As String = String.Empty

        ' Soft delete: matching link rows stay in the table with isrowdeleted=1, which the list
        ' queries filter out, and needtosync=1 marks them as changed. Rows that were already
        ' deleted are flagged again.
        query = "UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE [groupid] = @groupid"

        Dim cmd As New SqlTransactionCommand(tran, _provider, query)
        cmd.AddNamedParameter("@groupid", group.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

    Public Sub DeleteByLocation(ByVal tran As IServiceTransaction, ByVal location As Location) Implements IGroupLocationServices.DeleteByLocation
        Dim query As String = String.Empty

        ' Same soft delete as DeleteByGroup, but keyed by location.
        query = "UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE [locationid] = @locationid"

        Dim cmd As New SqlTransactionCommand(tran, _provider, query)
        cmd.AddNamedParameter("@locationid", location.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

    Public Function GetAllowedGroupList(ByVal tran As IServiceTransaction, ByVal location As Location) As AllowedGroupList Implements IGroupLocationServices.GetAllowedGroupList
        ' Returned even when no rows match, so callers get an empty list rather than Nothing.
        Dim groupList As New AllowedGroupList
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_GROUP_LIST)
        cmd.AddNamedParameter(FIELD_LOCATIONID, location.ID.Number)
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader
        Dim grp As Group = Nothing
        Using dr
            While dr.Read
                ' A fresh Group is created per row; only ID.Number and GroupName are filled, and
                ' the other members keep their defaults.
                grp = New Group
                grp.ID.Number = dr.GetInt64("id")
                grp.GroupName = dr.GetString("GroupName")

                groupList.Add(grp)
            End While
        End Using

        Return groupList
    End Function

    Public Function GetAllowedLocationList(ByVal tran As IServiceTransaction, ByVal group As Group) As AllowedLocationList Implements IGroupLocationServices.GetAllowedLocationList
        Dim locationList As New AllowedLocationList
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_LOCATION_LIST)
        cmd.AddNamedParameter(FIELD_GROUPID, group.ID.Number)
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader
        Dim loc As Location = Nothing
        Using dr
            While dr.Read
                loc = New Location
                loc.ID.Number = dr.GetInt64("id")
                loc.LocationName = dr.GetString("LocationName")
                ' The column holds an XmlSerializer rendering of a List(Of FilterCondition). An
                ' empty string yields Nothing, so HostFilterList can be Nothing rather than an
                ' empty list.
                loc.HostFilterList = CType(XmlStringToObject(dr.GetString(FIELD_HOSTFILTERLIST), GetType(List(Of FilterCondition))), List(Of FilterCondition))
                locationList.Add(loc)
            End While
        End Using
        Return locationList
    End Function

    ''' <summary>
    ''' Transform xmlString into its related object
    ''' </summary>
    ''' <param name="xmlString">XmlSerialize representation in string format of the object in question </param>
    ''' <param name="objectType">Object type of the object </param>
    ''' <returns>The object given a xml serialize string representation </returns>
    Private Function XmlStringToObject(ByVal xmlString As String, ByVal objectType As Type) As Object
        ' In Visual Basic a Nothing string also equals String.Empty, so a null string returns
        ' Nothing here instead of reaching the serializer.
        If xmlString = String.Empty Then
            Return Nothing
        End If

        ' A new serializer is built per call for the requested type. If the XML does not match
        ' that type, Deserialize throws.
        Dim serializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(objectType)

        Using sr As IO.StringReader = New IO.StringReader(xmlString)
            Return serializer.Deserialize(sr)
        End Using
    End Function
    Public Sub Save(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal group As Group, ByVal location As Location) _
                                                            Implements Solvezo.BusinessServices.IGroupLocationServices.Save
        ' Inserts one link row per call without checking for an existing pair, so calling it twice
        ' for the same group and location adds a second row.
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT)
        cmd.AddNamedParameter(FIELD_GROUPID, group.ID.Number)
        cmd.AddNamedParameter(FIELD_LOCATIONID, location.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub
End Class
