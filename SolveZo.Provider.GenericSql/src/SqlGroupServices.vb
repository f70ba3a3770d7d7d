' Stores and reads groups in the [group] table, along with their links to role commands, locations
' and users, using the transaction and provider passed in. Reads go through one private GetList
' that maps each live row to a Group; Get and GetDictionary build their own commands and then
' reuse it. Deletes are soft: rows get isrowdeleted=1 and needtosync=1 and stay in the table.
' SaveAll writes a whole group as one SQL batch built by CreateQuery, whose statements share the
' @groupId variable, so their order inside that batch matters.
Imports System.Collections.Generic
Imports System.Text
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports Regex = System.Text.RegularExpressions.Regex

Public Class SqlGroupServices
    Implements IGroupServices

    ''' <summary>
    ''' Database provider handed to every command this class creates; it is set once in the
    ''' constructor.
    ''' </summary>
    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Public Const TABLE_NAME As String = "[group]"
    Public Const FIELD_GROUPNAME As String = "groupname"
    Public Const FIELD_ISMOBILEUSERONLY As String = "ismobileuseronly"
    Public Const FIELD_ENABLEAUTOLOGIN As String = "enableautologin"
    Public Const FIELD_ENABLEADSAMELOGON As String = "enableadsamelogon"
    Public Const FIELD_NEEDTOSYNC As String = "needtosync"

    ''' <summary>
    ''' Both queries return only rows not flagged as deleted, so soft-deleted groups are not read
    ''' back through them.
    ''' </summary>
    Private Const QUERY_SELECT_ALL As String = "SELECT * FROM [group] WHERE [isrowdeleted]=0 "
    Private Const QUERY_SELECT_FROM_ID As String = "SELECT * FROM [group] WHERE [isrowdeleted]=0 AND id=@id"

    Public Sub Delete(ByVal session As ServiceSession, ByVal group As Group) Implements IGroupServices.Delete
        ' Soft-deletes one group by passing its numeric id as a one-item id list, e.g. an id of 42
        ' becomes "42".
        Delete(session, group.ID.Number.ToString())
    End Sub

    Public Sub Delete(ByVal session As ServiceSession, ByVal boString As String) Implements IGroupServices.Delete
        Dim qGroup As String = String.Empty
        ' An empty list means no filter: every row in all four tables is flagged deleted and
        ' marked for sync.
        If boString = String.Empty Then
            qGroup = String.Format("{0} UPDATE [group] SET [isrowdeleted]=1, [needtosync]=1;", _
                qGroup + System.Environment.NewLine)
            qGroup = String.Format("{0} UPDATE [grouprolecommand] SET [isrowdeleted]=1, [needtosync]=1;", _
                qGroup + System.Environment.NewLine)
            qGroup = String.Format("{0} UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1;", _
                qGroup + System.Environment.NewLine)
            qGroup = String.Format("{0} UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1;", _
                qGroup + System.Environment.NewLine)
        Else
            ' Only digits, whitespace, commas and hyphens pass, because the list is pasted
            ' straight into IN(...); "3, 8" passes, while "3;x" throws ArgumentException before
            ' any SQL runs.
            If Not Regex.IsMatch(boString, "^[\d\s,\-]*$") Then
                Throw New ArgumentException("The id list may only hold numbers.", "boString")
            End If
            ' Each String.Format puts the text so far plus a newline in front, so the batch grows
            ' one statement per line; with "3,8" the first becomes UPDATE [group] ... WHERE id
            ' IN(3,8); and the three link tables follow, keyed by groupid.
            qGroup = String.Format("{0} UPDATE [group] SET [isrowdeleted]=1, [needtosync]=1 WHERE id IN(", _
                qGroup + System.Environment.NewLine) + boString + ");"
            qGroup = String.Format("{0} UPDATE [grouprolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE groupid IN(", _
                qGroup + System.Environment.NewLine) + boString + ");"
            qGroup = String.Format("{0} UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE groupid IN(", _
                qGroup + System.Environment.NewLine) + boString + ");"
            qGroup = String.Format("{0} UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1 WHERE groupid IN(", _
                qGroup + System.Environment.NewLine) + boString + ");"
        End If

        ' All four updates go out as one command under the session's transaction.
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
        cmd.QueryText = qGroup
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns the live group with that id, or Nothing when no live row matches.
    ''' </summary>
    Public Function [Get](ByVal tran As IServiceTransaction, _
            ByVal groupID As Int64) As Group Implements IGroupServices.Get
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_ID)
        cmd.AddNamedParameter("id", groupID)

        Dim groups As List(Of Group) = GetList(tran, cmd)
        If groups.Count = 0 Then
            Return Nothing
        End If
        Return groups(0)
    End Function

    Public Function GetList(ByVal tran As IServiceTransaction) As Group.List Implements IGroupServices.GetList
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ALL)
        GetList = GetList(tran, cmd)
    End Function
    ''' <summary>
    ''' Runs the prepared command and maps each row to a new Group; Using disposes the reader even
    ''' if a read throws. The needtosync column is not read here.
    ''' </summary>
    Private Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand) As Group.List
        Dim ret As New Group.List
        Dim reader As GenericSqlDataReader = cmd.ExecuteReader
        Using reader
            Dim group As Group = Nothing
            While reader.Read
                group = New Group
                group.ID.Number = reader.GetInt64("id")
                group.GroupName = reader.GetString(FIELD_GROUPNAME)
                ' The three flags are stored as small integers and read with GetInt16.
                group.MobileUserOnly = reader.GetInt16(FIELD_ISMOBILEUSERONLY)
                group.Enableautologin = reader.GetInt16(FIELD_ENABLEAUTOLOGIN)
                group.EnableADSameLogon = reader.GetInt16(FIELD_ENABLEADSAMELOGON)
                ret.Add(group)
            End While
        End Using

        Return ret
    End Function

    Public Sub Save(ByVal tran As IServiceTransaction, ByVal group As Group) Implements IGroupServices.Save
        ' Writes only the group name and sets needtosync to 1; the flags and the link tables are
        ' not written here, while SaveAll writes all of them.
        Dim cmd As New SqlSaveBOCommand(tran, _provider, group, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_GROUPNAME, group.GroupName)
        cmd.AddNamedParameter(FIELD_NEEDTOSYNC, 1, DbType.Int16)
        cmd.Execute()
    End Sub

    Public Sub SaveAll(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal AllowedUser As AllowedUserList) Implements IGroupServices.SaveAll
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        ' The group, its links and the affected users' default groups are all written by the
        ' single batch from CreateQuery.
        cmd.QueryText = CreateQuery(group, AllowedUser)
        cmd.ExecuteNonQuery()
    End Sub

    Private Function CreateQuery(ByVal group As Group, ByVal AllowedUser As AllowedUserList) As String
        Dim ret As String = String.Empty

        ' For an existing group the row is updated in place and all its current links are
        ' soft-deleted, so the inserts below replace the links rather than add to them.
        If group.HasIdentity Then
            ret += "DECLARE @groupId BigInt = " + group.ID.Number.ToString() + ";"
            ' Single quotes are doubled before the name goes into an N'...' literal, e.g.
            ' Sales'North becomes N'Sales''North'; the flags are also written as quoted literals.
            ret += "UPDATE [group] SET [groupname]=N'" + Replace(group.GroupName, "'", "''") + _
                "',[ismobileuseronly]=N'" & CInt(group.MobileUserOnly) & _
                "',[enableautologin]=N'" & CInt(group.Enableautologin) & _
                "',[enableadsamelogon]=N'" & CInt(group.EnableADSameLogon) & _
                "',[needtosync]=1 WHERE id=@groupId;"
            ret += "UPDATE [grouprolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE [groupId]=@groupId;"
            ret += "UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE [groupId]=@groupId;"
            ret += "UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1 WHERE [groupId]=@groupId;"
        Else
            ' For a new group the row is inserted, and @@IDENTITY is read straight after it into
            ' @groupId.
            ret += "DECLARE @groupId BigInt;"
            ret += "INSERT [group] ([groupname],[ismobileuseronly],[enableautologin],[enableadsamelogon]) VALUES (N'" + Replace(group.GroupName, "'", "''") + _
                "',N'" & CInt(group.MobileUserOnly) & _
                "',N'" & CInt(group.Enableautologin) & _
                "',N'" & CInt(group.EnableADSameLogon) & _
                "');"
            ret += "SELECT @groupId = @@IDENTITY;"
        End If

        'reinsert new rolecommand
        If Not group.AllowedUserCommandList Is Nothing Then
            For Each allowedUserCommand As String In group.AllowedUserCommandList
                ' Each command id becomes one grouprolecommand row; the type column tells the
                ' lists apart as __user, __mobile or __admin.
                ret += _
                    "INSERT [grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) " & _
                    "VALUES (@groupId,N'" + Replace(allowedUserCommand, "'", "''") + "', N'__user');"
            Next
        End If
        ' The user and admin lists are checked for Nothing, but the mobile, location and user
        ' lists are iterated without a check, so those three must be set.
        For Each allowedMobileCommand As String In group.AllowedMobileCommandList
            ret += _
                "INSERT [grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) " & _
                "VALUES (@groupId,N'" + Replace(allowedMobileCommand, "'", "''") + "', N'__mobile');"
        Next
        If Not group.AllowedAdminCommandList Is Nothing Then
            For Each allowedAdminCommand As String In group.AllowedAdminCommandList
                ret += _
                    "INSERT [grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) " & _
                    "VALUES (@groupId,N'" + Replace(allowedAdminCommand, "'", "''") + "', N'__admin');"
            Next
        End If

        'reinsert grouplocation
        For Each allowedLocation As Location In group.AllowedLocationList

            ' A location with host filters stores them as XML in hostfilterlist; with an empty or
            ' Nothing list, that column is left out of the insert.
            If Not allowedLocation.HostFilterList Is Nothing AndAlso allowedLocation.HostFilterList.Count <> 0 Then
                ret += _
                    "INSERT [grouplocation] ([groupid], [locationid],[hostfilterlist]) " & _
                    "VALUES (@groupId, " & allowedLocation.ID.Number & ",N'" + Replace(ObjectToXmlString(allowedLocation.HostFilterList), "'", "''") + "');"
            Else
                ret += _
                    "INSERT [grouplocation] ([groupid], [locationid]) " & _
                    "VALUES (@groupId, " & allowedLocation.ID.Number & ");"
            End If

        Next

        ' Each link row is inserted before that user's default group is recomputed, so the new
        ' group counts in the lookup.
        For Each groupUser As User In group.AllowedUserList
            ret += _
                "INSERT [usergroup] ([userid], [groupid]) " & _
                "VALUES (" & groupUser.ID.Number & ", @groupId);"

            ' reset user defaultgroup
            ' take the first defaultgroup, based on tne earliest assignment
            ret += "UPDATE [user] SET [defaultgroupid]= ISNULL((select top(1) groupid from usergroup where userid = " & groupUser.ID.Number & " and isrowdeleted=0 order by groupid),0) where id=" & groupUser.ID.Number & ";"

        Next

        ' Users in AllowedUser get the same recompute: defaultgroupid becomes the lowest groupid
        ' among their live usergroup rows, or 0 if there are none. E.g. live rows for groups 12
        ' and 5 give 5; because an existing group's links were soft-deleted above, a user who is
        ' not reinserted no longer counts that group.
        For Each listedUser As User In AllowedUser
            ret += "UPDATE [user] SET [defaultgroupid]= ISNULL((select top(1) groupid from usergroup where userid = " & listedUser.ID.Number & " and isrowdeleted=0 order by groupid),0) where id=" & listedUser.ID.Number & ";"
        Next

        Return ret
    End Function

    Public Function GetDictionary(ByVal tran As IServiceTransaction) As Group.Dictionary _
        Implements IGroupServices.GetDictionary

        Dim ret As New Group.Dictionary

        ' Keys are the numeric group ids, taken from the same live-row list that GetList returns.
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ALL)
        Dim groups As Group.List = GetList(tran, cmd)

        For Each child As Group In groups
            ret.Add(child.ID.Number, child)
        Next

        Return ret
    End Function

    Private Function ObjectToXmlString(ByVal obj As Object) As String
        ' Nothing gives an empty string; SaveAll checks for Nothing before calling, so it does not
        ' reach this case.
        If obj Is Nothing Then Return String.Empty

        Dim ns As New XmlSerializerNamespaces
        ' Mapping the empty prefix to the empty namespace stops the serializer from adding xsi and
        ' xsd declarations to the root element.
        ns.Add("", "")
        Using stream As New MemoryStream
            Dim xs As New XmlSerializer(obj.GetType)
            Dim writer As New XmlTextWriter(stream, System.Text.Encoding.UTF8)
            xs.Serialize(writer, obj, ns)
            ' The stream is rewound so the reader starts at the beginning of the XML just written.
            stream.Position = 0
            Dim r As New StreamReader(stream, System.Text.Encoding.UTF8)

            Return r.ReadToEnd()
        End Using
    End Function
    Private Function XmlStringToObject(ByVal xmlString As String, ByVal objectType As Type) As Object
        If xmlString = String.Empty Then Return Nothing

        Dim s As New XmlSerializer(objectType)
        Using stream As New StringReader(xmlString)
            Return s.Deserialize(stream)
        End Using
    End Function


End Class
