Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The groups of prebooked visitors, with whether their mail and SMS have been sent.
''' </summary>
Public Class SqlGroupVisitServices
    Implements IGroupVisitServices

    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Public Const TABLE_NAME As String = "groupvisit"
    Public Const FIELD_GROUPNAME As String = "groupname"
    Public Const FIELD_ISGROUPSEND As String = "isgroupsend"
    Public Const FIELD_ISMAILSENT As String = "ismailsent"
    Public Const FIELD_ISSMSSENT As String = "issmssent"

    Private Const QUERY_SELECT_ALL As String = "SELECT * FROM groupvisit"
    Private Const QUERY_SELECT_FROM_ID As String = "SELECT * FROM groupvisit WHERE id=@id"
    Private Const QUERY_SELECT_FROM_NAME As String = "SELECT * FROM groupvisit WHERE groupname=@groupname ORDER BY id DESC"

    ''' <summary>
    ''' The newest group of that name, or Nothing.
    ''' </summary>
    Public Function FindGroup(ByVal tran As IServiceTransaction, ByVal groupName As String, ByVal onlyVisible As Boolean, ByVal options As IGroupVisitServices.GetSaveOptions) As GroupVisit Implements IGroupVisitServices.FindGroup
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_NAME)
        cmd.AddNamedParameter(FIELD_GROUPNAME, groupName)
        Return GetList(cmd).FirstOrDefault()
    End Function

    Public Function GetDictionary(ByVal tran As IServiceTransaction) As GroupVisit.Dictionary Implements IGroupVisitServices.GetDictionary
        Dim ret As New GroupVisit.Dictionary
        For Each groupVisit As GroupVisit In GetList(tran)
            ret.Add(groupVisit.ID.Number, groupVisit)
        Next
        Return ret
    End Function

    Public Function [Get](ByVal tran As IServiceTransaction, ByVal groupVisitID As Long) As GroupVisit Implements IGroupVisitServices.Get
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_ID)
        cmd.AddNamedParameter("id", groupVisitID)
        Return GetList(cmd).FirstOrDefault()
    End Function

    Public Function GetList(ByVal tran As IServiceTransaction) As GroupVisit.List Implements IGroupVisitServices.GetList
        Return GetList(New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ALL))
    End Function

    Private Function GetList(ByVal cmd As SqlTransactionCommand) As GroupVisit.List
        Dim ret As New GroupVisit.List
        Using reader As GenericSqlDataReader = cmd.ExecuteReader()
            While reader.Read()
                Dim groupVisit As New GroupVisit
                groupVisit.ID.Number = reader.GetInt64("id")
                groupVisit.GroupName = reader.GetString(FIELD_GROUPNAME)
                groupVisit.IsGroupSend = reader.GetInt16Boolean(FIELD_ISGROUPSEND)
                groupVisit.IsMailSent = reader.GetInt16Boolean(FIELD_ISMAILSENT)
                groupVisit.IsSMSSent = reader.GetInt16Boolean(FIELD_ISSMSSENT)
                ret.Add(groupVisit)
            End While
        End Using
        Return ret
    End Function

    ''' <summary>
    ''' SaveAll writes every field (and inserts a new group); SetMailStatus and SetSMSStatus write
    ''' only their flag of a stored group.
    ''' </summary>
    Public Sub Save(ByVal tran As IServiceTransaction, ByVal groupVisit As GroupVisit, ByVal saveOption As IGroupVisitServices.GetSaveOptions) Implements IGroupVisitServices.Save
        Dim cmd As New SqlSaveBOCommand(tran, _provider, groupVisit, TABLE_NAME)
        Select Case saveOption.SaveOption
            Case IGroupVisitServices.SaveOptions.SetMailStatus
                cmd.AddNamedParameter(FIELD_ISMAILSENT, groupVisit.IsMailSent, DbType.Int16)
            Case IGroupVisitServices.SaveOptions.SetSMSStatus
                cmd.AddNamedParameter(FIELD_ISSMSSENT, groupVisit.IsSMSSent, DbType.Int16)
            Case Else
                cmd.AddNamedParameter(FIELD_GROUPNAME, groupVisit.GroupName)
                cmd.AddNamedParameter(FIELD_ISGROUPSEND, groupVisit.IsGroupSend, DbType.Int16)
                cmd.AddNamedParameter(FIELD_ISMAILSENT, groupVisit.IsMailSent, DbType.Int16)
                cmd.AddNamedParameter(FIELD_ISSMSSENT, groupVisit.IsSMSSent, DbType.Int16)
        End Select
        cmd.Execute()
    End Sub

End Class
