' Maps the userlocation link table between users and locations to business objects through
' transaction-bound SQL commands. The read methods run a parameterized query, walk the reader row
' by row and build Location or User objects into an allowed list. Along the way, XmlStringToObject
' turns the hostfilterlist column from XML into a list of FilterCondition. Save writes one link
' row and, when the location carries filter conditions, serializes them with ObjectToXmlString
' into that same column, so the two private helpers form a round trip. Deletes never remove rows;
' they flag them as deleted and as needing sync, which each select here filters on.
Imports Alnovik.BusinessServices.Crpthlp
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSQL
Imports System.Text
Imports System.Text.Encoding

Public Class SqlUserLocationServices
    Implements BusinessServices.IUserLocationServices

    ''' <summary>
    ''' Database provider handed to every command this class builds; it is set once in the
    ''' constructor.
    ''' </summary>
    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

#Region "CONST"

    Public Const TABLE_NAME As String = "userlocation"
    Public Const FIELD_USERID As String = "userid"
    Public Const FIELD_LOCATIONID As String = "locationid"

    Public Const FIELD_LOCATIONNAME As String = "locationname"
    Public Const FIELD_ISDEFAULT As String = "isdefault"
    Public Const FIELD_HOSTFILTERLIST As String = "hostfilterlist"

    ''' <summary>
    ''' Joins location to userlocation on the location id for one user, keeping only pairs where
    ''' neither row is soft-deleted.
    ''' </summary>
    Public Const QUERY_SELECT_LOCATION_LIST = "SELECT [location].id, [location].locationname, [location].isdefault, [hostfilterlist] FROM [location], [userlocation] WHERE [location].[isrowdeleted]=0 AND [userlocation].[isrowdeleted]=0 AND [location].id=[userlocation].locationid AND [userlocation].userid=@userid"
    ''' <summary>
    ''' Mirror of the query above from the other side: the live users linked to one location.
    ''' </summary>
    Public Const QUERY_SELECT_USER_LIST = "SELECT [user].id, displayname, phonenumber, cellphone, email, username, password, comments, enableautologin, issuperuser, defaultlocationid FROM [user], [userlocation] WHERE [user].[isrowdeleted]=0 AND [userlocation].[isrowdeleted]=0 AND [user].id=[userlocation].userid AND [userlocation].locationid=@locationid"
    Public Const QUERY_INSERT As String = "INSERT INTO userlocation (userid,locationid) VALUES (@userid, @locationid)"

    ''' <summary>
    ''' Save uses this instead of QUERY_INSERT only when the location has at least one filter
    ''' condition; otherwise the hostfilterlist column is not written.
    ''' </summary>
    Public Const QUERY_INSERT_LOCATIONFILTER As String = "INSERT INTO userlocation (userid,locationid,hostfilterlist) VALUES (@userid, @locationid, @hostfilterlist)"

    ''' <summary>
    ''' Stacks two sources with UNION ALL: filters granted through any live group the user belongs
    ''' to for this location, then the user's own link row. UNION ALL keeps duplicates, so a user in
    ''' two groups with a direct link to location 9 gets three rows, all with id 9.
    ''' </summary>
    Public Const QUERY_SELECT_GETLOCATIONSCOPEHOSTFILTERLIST As String = " Select locationid id,hostfilterlist from grouplocation where [isrowdeleted]=0 and groupid in (select groupid from usergroup where [isrowdeleted]=0 and userid=@userid ) and locationid=@locationid union all select locationid id,hostfilterlist from userlocation where [isrowdeleted]=0 and userid=@userid and locationid=@locationid"

#End Region

    Public Sub DeleteByLocation(ByVal tran As IServiceTransaction, ByVal location As BusinessObjects.Location) Implements BusinessServices.IUserLocationServices.DeleteByLocation
        Dim sql As String = String.Empty
        ' Soft delete: every link row for the location is flagged deleted and marked for sync
        ' rather than removed, so the selects above stop returning it.
        sql = "UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE [locationid] = @locationid"
        Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
        cmd.AddNamedParameter("@locationid", location.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

    Public Sub DeleteByUser(ByVal tran As IServiceTransaction, ByVal user As BusinessObjects.User) Implements BusinessServices.IUserLocationServices.DeleteByUser
        Dim sql As String = String.Empty
        ' Same soft delete keyed on the user, hiding all of that user's location links.
        sql = "UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE [userid]=@userid"
        Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
        cmd.AddNamedParameter("@userid", user.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns one Location per matching row, carrying only its ID and host filter list; name and
    ''' default flag stay unset because the query does not select them. An empty list means there is
    ''' neither a group grant nor a direct grant for this user and location.
    ''' </summary>
    Public Function GetAllowedLocationScopeHostFilterList(ByVal tran As IServiceTransaction, ByVal user As BusinessObjects.User, ByVal locationid As Long) As BusinessObjects.AllowedLocationList Implements BusinessServices.IUserLocationServices.GetAllowedLocationScopeHostFilterList
        Dim list As New BusinessObjects.AllowedLocationList

        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_GETLOCATIONSCOPEHOSTFILTERLIST)
        cmd.AddNamedParameter(FIELD_USERID, user.ID.Number)
        cmd.AddNamedParameter(FIELD_LOCATIONID, locationid)
        Dim sdr As GenericSqlDataReader = cmd.ExecuteReader

        Dim obj As BusinessObjects.Location = Nothing
        Using sdr
            Do While sdr.Read()
                obj = New BusinessObjects.Location
                obj.ID.Number = sdr.GetInt64("id")
                ' An empty column becomes Nothing in XmlStringToObject, so HostFilterList may be
                ' Nothing rather than an empty list.
                obj.HostFilterList = CType(XmlStringToObject(sdr.GetString(FIELD_HOSTFILTERLIST), GetType(System.Collections.Generic.List(Of SolveZo.BusinessObjects.FilterCondition))), System.Collections.Generic.List(Of SolveZo.BusinessObjects.FilterCondition))
                list.Add(obj)
            Loop
        End Using

        Return list
    End Function


    ''' <summary>
    ''' Builds a full Location for each location linked to the user, in whatever order the database
    ''' returns them.
    ''' </summary>
    Public Function GetAllowedLocationList(ByVal tran As IServiceTransaction, ByVal user As BusinessObjects.User) As BusinessObjects.AllowedLocationList Implements BusinessServices.IUserLocationServices.GetAllowedLocationList
        Dim list As New BusinessObjects.AllowedLocationList

        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_LOCATION_LIST)
        cmd.AddNamedParameter(FIELD_USERID, user.ID.Number)
        Dim sdr As GenericSqlDataReader = cmd.ExecuteReader

        Dim obj As BusinessObjects.Location = Nothing
        Using sdr
            Do While sdr.Read()
                obj = New BusinessObjects.Location
                obj.ID.Number = sdr.GetInt64("id")
                obj.LocationName = sdr.GetString(FIELD_LOCATIONNAME)
                ' isdefault is stored as an Int16, and the reader helper turns it into a Boolean.
                obj.IsDefault = sdr.GetInt16Boolean(FIELD_ISDEFAULT)
                obj.HostFilterList = CType(XmlStringToObject(sdr.GetString(FIELD_HOSTFILTERLIST), GetType(System.Collections.Generic.List(Of SolveZo.BusinessObjects.FilterCondition))), System.Collections.Generic.List(Of SolveZo.BusinessObjects.FilterCondition))
                list.Add(obj)
            Loop
        End Using

        Return list
    End Function


    ''' <summary>
    ''' Inverse of ObjectToXmlString: deserializes XML written by it back into an instance of
    ''' objectType.
    ''' </summary>
    Private Function XmlStringToObject(ByVal xmlString As String, ByVal objectType As System.Type) As Object

        ' Under VB string comparison Nothing also equals String.Empty, so both an empty string and
        ' a Nothing string return Nothing without creating a serializer.
        If xmlString = String.Empty Then Return Nothing

        With New System.Xml.Serialization.XmlSerializer(objectType)
            Using sr As New System.IO.StringReader(xmlString)
                Return .Deserialize(sr)
            End Using
        End With
    End Function

    ''' <summary>
    ''' Fills the contact, login and flag fields of each linked User from the row; default location
    ''' and group are left as constructed.
    ''' </summary>
    Public Function GetAllowedUserList(ByVal tran As IServiceTransaction, ByVal location As BusinessObjects.Location) As BusinessObjects.AllowedUserList Implements BusinessServices.IUserLocationServices.GetAllowedUserList
        Dim list As New BusinessObjects.AllowedUserList
        Dim user As BusinessObjects.User

        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_USER_LIST)
        cmd.AddNamedParameter(FIELD_LOCATIONID, location.ID.Number)
        Dim sdr As GenericSqlDataReader = cmd.ExecuteReader

        Using sdr

            user = Nothing
            Do While sdr.Read()
                user = New BusinessObjects.User
                user.ID.Number = sdr.GetInt64("id")
                user.DisplayName = sdr.GetString("displayname")
                user.Email = sdr.GetString("email")
                user.PhoneNumber = sdr.GetString("phonenumber")
                user.CellPhone = sdr.GetString("cellphone")
                user.UserName = sdr.GetString("username")
                user.Password = sdr.GetString("password")
                user.Comments = sdr.GetString("comments")
                user.Enableautologin = sdr.GetInt16Boolean("enableautologin")
                user.IsSuperUser = sdr.GetInt16Boolean("issuperuser")
                list.Add(user)
            Loop
        End Using

        Return list
    End Function


    ''' <summary>
    ''' Always inserts; no existing row for the pair is looked up first.
    ''' </summary>
    Public Sub Save(ByVal tran As IServiceTransaction, ByVal user As BusinessObjects.User, ByVal location As BusinessObjects.Location) Implements BusinessServices.IUserLocationServices.Save

        ' This is the default statement for a location with no filters; it is replaced below when
        ' filters exist.
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT)

        If Not location.HostFilterList Is Nothing AndAlso location.HostFilterList.Count <> 0 Then
            cmd = New SqlTransactionCommand(tran, _provider, QUERY_INSERT_LOCATIONFILTER)
        End If
        cmd.AddNamedParameter(FIELD_USERID, user.ID.Number)
        cmd.AddNamedParameter(FIELD_LOCATIONID, location.ID.Number)

        ' This test must match the one above so that @hostfilterlist is added exactly when the
        ' chosen SQL references it; for example, a list with 0 items takes QUERY_INSERT and gets
        ' only two parameters.
        If Not location.HostFilterList Is Nothing AndAlso location.HostFilterList.Count <> 0 Then
            cmd.AddNamedParameter(FIELD_HOSTFILTERLIST, Me.ObjectToXmlString(location.HostFilterList))
        End If
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Serializes obj with XmlSerializer into an XML string for the hostfilterlist column; Nothing
    ''' becomes an empty string, which XmlStringToObject turns back into Nothing.
    ''' </summary>
    Private Function ObjectToXmlString(ByVal obj As Object) As String
        If obj Is Nothing Then Return String.Empty

        'use the following namespace to prevent unwanted xmlns:xsd and xmlns:xsi attributes
        Dim xmlSerializerNamespace As New System.Xml.Serialization.XmlSerializerNamespaces()
        xmlSerializerNamespace.Add(String.Empty, String.Empty)

        Using ms As New System.IO.MemoryStream()
            Dim serializer As New System.Xml.Serialization.XmlSerializer(obj.GetType())
            Dim tw As New System.Xml.XmlTextWriter(ms, UTF8)
            serializer.Serialize(tw, obj, xmlSerializerNamespace)
            ' Rewind after writing so the reader starts at the first byte instead of at the end of
            ' the stream, which would yield an empty string.
            ms.Position = 0
            ' Decodes with the same UTF8 encoding the writer used.
            Dim sr As New System.IO.StreamReader(ms, UTF8)
            Return sr.ReadToEnd()
        End Using

    End Function

End Class
