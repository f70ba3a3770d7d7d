' Stores and reads the links between surveys and questions in the surveytoquestions table, each
' link holding a survey id, a question id and a questionorder. Every select skips rows with
' isrowdeleted set. Every delete only sets isrowdeleted and needtosync, so a deleted link stays in
' the table but drops out of later reads. Find picks a select from which ids are nonzero and hands
' the command to GetList, which turns rows into SurveyQuestion objects. Save and Update both write
' needtosync=1, and Update is the method here that passes questionorder.
Imports Alnovik
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices


Friend Class SqlSurveyQuestionServices
    Implements ISurveyQuestionServices

    Public Const TABLE_NAME As String = "surveytoquestions"
    Public Const FIELD_SURVEYID As String = "surveyid"
    Public Const FIELD_QUESTIONID As String = "questionid"
    Public Const FIELD_QUESTIONORDER As String = "questionorder"

    Private Const QUERY_SELECT_ALL As String = "SELECT * FROM surveytoquestions WHERE [isrowdeleted]=0"
    Private Const QUERY_SELECT_FROM_SURVEYID As String = "SELECT * FROM surveytoquestions WHERE [isrowdeleted]=0 AND [isrowdeleted]=0 AND surveyid=@surveyid ORDER BY questionorder"
    Private Const QUERY_SELECT_FROM_QUESTIONID As String = "SELECT * FROM surveytoquestions WHERE [isrowdeleted]=0 AND [isrowdeleted]=0 AND questionid=@questionid"
    Private Const QUERY_SELECT_FROM_SURVEYID_AND_QUESTIONID As String = "SELECT * FROM surveytoquestions WHERE [isrowdeleted]=0 AND surveyid=@surveyid AND questionid=@questionid ORDER BY questionorder"
    ''' <summary>
    ''' Matches only live links, so for a missing or deleted pair Update sees a row count of zero.
    ''' </summary>
    Private Const QUERY_UPDATE_QUESTIONORDER As String = "UPDATE surveytoquestions SET questionorder=@questionorder,[needtosync]=1 WHERE surveyid=@surveyid AND questionid=@questionid AND [isrowdeleted]=0"
    ''' <summary>
    ''' None of the delete queries filters on isrowdeleted, so an already deleted row is flagged
    ''' again and marked for sync again.
    ''' </summary>
    Private Const QUERY_DELETE_FROM_SURVEYID As String = "UPDATE surveytoquestions SET [isrowdeleted]=1, [needtosync]=1  WHERE surveyid=@surveyid"
    Private Const QUERY_DELETE_FROM_QUESTIONID As String = "UPDATE surveytoquestions SET [isrowdeleted]=1, [needtosync]=1  WHERE questionid=@questionid"
    Private Const QUERY_DELETE_FROM_SURVEYID_AND_QUESTIONID As String = "UPDATE surveytoquestions SET [isrowdeleted]=1, [needtosync]=1 WHERE surveyid=@surveyid AND questionid=@questionid"

    Private _provider As IDBProvider

    Sub New(ByVal provider As IDBProvider)
        MyBase.New()
        Me._provider = provider
    End Sub


    ''' <summary>
    ''' If both ids are nonzero, only links that match both the survey and the question are
    ''' returned.
    ''' </summary>
    Public Function Find(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal surveyId As Long, ByVal questionId As Long) As BusinessObjects.SurveyQuestion.List Implements SolveZo.BusinessServices.ISurveyQuestionServices.Find
        Dim cmd As New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_SURVEYID)


        ' A nonzero surveyId alone gives the query ordered by questionorder. If questionId is also
        ' set, the block below replaces this command with the query that matches both.
        If surveyId <> 0 Then

            cmd = New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_SURVEYID)
            cmd.AddNamedParameter(FIELD_SURVEYID, surveyId)

        End If

        If questionId <> 0 Then

            If surveyId <> 0 Then
                cmd = New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_SURVEYID_AND_QUESTIONID)
                cmd.AddNamedParameter(FIELD_SURVEYID, surveyId)
            Else
                cmd = New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_QUESTIONID)
            End If
            cmd.AddNamedParameter(FIELD_QUESTIONID, questionId)

        End If

        ' The command runs twice: first as a scalar, then through GetList for the rows. When the
        ' scalar is not above zero the caller gets Nothing rather than an empty list, so callers
        ' must check for Nothing.
        Dim isExists As Long = cmd.ExecuteScalarInt64(0)

        If isExists > 0 Then
            Return Me.GetList(tran, cmd)

        Else
            Return Nothing
        End If
    End Function

    Public Sub Delete(ByVal session As Alnovik.BusinessServices.ServiceSession, ByVal surveyQuestion As BusinessObjects.SurveyQuestion) Implements SolveZo.BusinessServices.ISurveyQuestionServices.Delete
        Dim cmd As SqlTransactionCommand
        cmd = New SqlTransactionCommand(session.Transaction, Me._provider, QUERY_SELECT_ALL)

        ' Takes the narrowest delete the ids allow. With both ids set, one link goes; with a
        ' survey id alone, every link of that survey goes. Example: SurveyId 4 with QuestionId 0
        ' soft-deletes all links of survey 4.
        If surveyQuestion.SurveyId <> 0 And surveyQuestion.QuestionId <> 0 Then
            cmd = New SqlTransactionCommand(session.Transaction, Me._provider, QUERY_DELETE_FROM_SURVEYID_AND_QUESTIONID)
            cmd.AddNamedParameter(FIELD_SURVEYID, surveyQuestion.SurveyId)
            cmd.AddNamedParameter(FIELD_QUESTIONID, surveyQuestion.QuestionId)
        ElseIf surveyQuestion.SurveyId <> 0 Then
            cmd = New SqlTransactionCommand(session.Transaction, Me._provider, QUERY_DELETE_FROM_SURVEYID)
            cmd.AddNamedParameter(FIELD_SURVEYID, surveyQuestion.SurveyId)
        ElseIf surveyQuestion.QuestionId <> 0 Then
            cmd = New SqlTransactionCommand(session.Transaction, Me._provider, QUERY_DELETE_FROM_QUESTIONID)
            cmd.AddNamedParameter(FIELD_QUESTIONID, surveyQuestion.QuestionId)
        End If
        cmd.ExecuteNonQuery()
    End Sub

    Public Sub Save(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal surveyQuestion As BusinessObjects.SurveyQuestion) Implements SolveZo.BusinessServices.ISurveyQuestionServices.Save
        Dim cmd As New SqlSaveBOCommand(tran, Me._provider, surveyQuestion, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_SURVEYID, surveyQuestion.SurveyId)
        cmd.AddNamedParameter(FIELD_QUESTIONID, surveyQuestion.QuestionId)
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' Reads id, surveyid and questionid and adds rows in reader order, so a query with ORDER BY
    ''' questionorder yields the list in question order. No rows gives an empty list.
    ''' </summary>
    Private Function GetList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal cmd As SqlTransactionCommand) As BusinessObjects.SurveyQuestion.List
        Dim results As New BusinessObjects.SurveyQuestion.List
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader
        Dim o As BusinessObjects.SurveyQuestion = Nothing
        Using dr
            Do While dr.Read()
                o = New BusinessObjects.SurveyQuestion()
                o.ID.Number = dr.GetInt64("id")
                o.SurveyId = dr.GetInt64(FIELD_SURVEYID)
                o.QuestionId = dr.GetInt64(FIELD_QUESTIONID)
                results.Add(o)
            Loop
        End Using
        Return results
    End Function

    Public Sub Update(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal surveyQuestion As BusinessObjects.SurveyQuestion) Implements SolveZo.BusinessServices.ISurveyQuestionServices.Update
        ' The update text goes where Save passes the table name, and QueryText is set to the same
        ' update before execution.
        Dim cmd As New SqlSaveBOCommand(tran, Me._provider, surveyQuestion, QUERY_UPDATE_QUESTIONORDER)
        cmd.AddNamedParameter(FIELD_SURVEYID, surveyQuestion.SurveyId)
        cmd.AddNamedParameter(FIELD_QUESTIONID, surveyQuestion.QuestionId)
        cmd.AddNamedParameter(FIELD_QUESTIONORDER, surveyQuestion.QuestionOrder)
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
        cmd.QueryText = QUERY_UPDATE_QUESTIONORDER
        ' Exactly one row must change. No live link for the pair (0 rows) and two live links for
        ' it (2 rows) both throw SqlNotAffectedException.
        If cmd.ExecuteNonQuery() <> 1 Then Throw New SqlNotAffectedException()
    End Sub
End Class
