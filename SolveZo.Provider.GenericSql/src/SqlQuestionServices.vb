' Reads and writes question records in the "question" table through the GenericSql provider,
' always inside a caller-supplied transaction. All reads go through the private GetList, which
' turns each result row into a Question. Saves hand the field values to SqlSaveBOCommand, which
' builds an INSERT or UPDATE from them. Deletes only mark the row, and every select filters on
' isrowdeleted=0, so marked rows drop out of Find, Get and GetList.
Imports Alnovik.Provider.GenericSql
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class SqlQuestionServices
    Implements IQuestionServices

    ''' <summary>
    ''' Column names double as parameter names. SqlSaveBOCommand turns each parameter name into a
    ''' column name, so these strings must match the table's columns exactly.
    ''' </summary>
    Public Const TABLE_NAME As String = "question"

    Public Const FIELD_QUESTIONID As String = "id"
    Public Const FIELD_QUESTIONTYPE As String = "questiontype"
    Public Const FIELD_QUESTIONAME As String = "questionname"
    Public Const FIELD_QUESTIONTEXT As String = "questiontext"
    Public Const FIELD_QUESTIONANSWER As String = "questionanswer"
    Public Const FIELD_QUESTIONCHOICES As String = "questionchoices"
    Public Const FIELD_QUESTIONINDEX As String = "questionindex"
    Public Const FIELD_ISSTRETCHTEXT As String = "isstretchtext"
    Public Const FIELD_HORIZONTALSIZE As String = "horizontalsize"
    Public Const FIELD_VERTICALSIZE As String = "verticalsize"
    Public Const FIELD_ISACTIVATESIGNAREA As String = "isactivatesignarea"

    Private Const QUERY_SELECT_ALL As String = "SELECT * FROM question Where [isrowdeleted]=0"
    ''' <summary>
    ''' The LIKE pattern wraps the parameter in '%' on both sides, so it is a substring match: "age"
    ''' matches both "Visitor age" and "Page".
    ''' </summary>
    Private Const QUERY_SELECT_FROM_NAME As String = "SELECT * FROM question Where [isrowdeleted]=0 AND [isrowdeleted]=0 and questionname LIKE '%'+ @questionname + '%' "
    Private Const QUERY_SELECT_FROM_ID As String = "SELECT * FROM question Where [isrowdeleted]=0 AND [isrowdeleted]=0 AND id=@id"
    Private Const QUERY_DELETE_FROM_QUESTION As String = "UPDATE question SET [isrowdeleted]=1, [needtosync]=1   WHERE id=@id"

    Private _provider As Alnovik.Provider.GenericSql.IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

#Region "IQuestionServices implementation"

    ''' <summary>
    ''' Runs the query once as a scalar first. A value not greater than zero, with 0 as the given
    ''' default, returns Nothing instead of an empty list, so callers must handle Nothing. Otherwise
    ''' the same command runs again through GetList and returns every matching row.
    ''' </summary>
    Public Function Find(ByVal tran As IServiceTransaction, ByVal questionName As String) As Question.List Implements IQuestionServices.Find
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_NAME)
        cmd.AddNamedParameter(FIELD_QUESTIONAME, questionName)
        Dim vID As Long = cmd.ExecuteScalarInt64(0)
        If (vID > 0) Then
            Return GetList(tran, cmd)
        Else
            Return Nothing
        End If
    End Function

    Public Function [Get](ByVal tran As IServiceTransaction, ByVal questionId As Long) As Question Implements IQuestionServices.Get
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_ID)
        cmd.AddNamedParameter(FIELD_QUESTIONID, questionId)
        Dim List As Question.List = GetList(tran, cmd)


        ' An id that does not exist, or belongs to a soft-deleted row, yields an empty list and
        ' therefore Nothing.
        If (List.Count = 0) Then
            Return Nothing
        Else
            Return List.Item(0)
        End If
    End Function

    Public Function GetList(ByVal tran As IServiceTransaction) As Question.List Implements IQuestionServices.GetList
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ALL)
        Return GetList(tran, cmd)
    End Function

    ''' <summary>
    ''' Every parameter must be added before Execute, because SqlSaveBOCommand builds the column
    ''' list from the parameters present at that moment. needtosync is forced to 1 on every save.
    ''' </summary>
    Public Sub Save(ByVal tran As IServiceTransaction, ByVal question As Question) Implements IQuestionServices.Save
        Dim cmd As New SqlSaveBOCommand(tran, _provider, question, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_QUESTIONTYPE, question.Type)
        cmd.AddNamedParameter(FIELD_QUESTIONAME, question.Name)
        cmd.AddNamedParameter(FIELD_QUESTIONTEXT, question.Text)
        cmd.AddNamedParameter(FIELD_QUESTIONCHOICES, question.ChoiceXml)
        cmd.AddNamedParameter(FIELD_QUESTIONANSWER, question.AnswerXml)
        cmd.AddNamedParameter(FIELD_QUESTIONINDEX, question.Index)
        cmd.AddNamedParameter(FIELD_ISSTRETCHTEXT, question.IsStretchText)
        cmd.AddNamedParameter(FIELD_HORIZONTALSIZE, question.HorizontalSize)
        cmd.AddNamedParameter(FIELD_VERTICALSIZE, question.VerticalSize)
        cmd.AddNamedParameter(FIELD_ISACTIVATESIGNAREA, question.IsActivateSignArea)
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
        cmd.Execute()

    End Sub

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Shared by Find, Get and GetList. The command is executed here and the reader is disposed by
    ''' the Using block. The isstretchtext and isactivatesignarea columns are read as Int16 and
    ''' turned into Booleans.
    ''' </summary>
    Private Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand) As Question.List

        Dim List As New Question.List
        Using rd As Alnovik.Provider.GenericSql.GenericSqlDataReader = cmd.ExecuteReader()
            Dim Question As Question = Nothing
            While (rd.Read())
                Question = New Question
                Question.ID.Number = rd.GetInt64(FIELD_QUESTIONID)
                Question.Type = rd.GetString(FIELD_QUESTIONTYPE)
                Question.Name = rd.GetString(FIELD_QUESTIONAME)
                Question.Text = rd.GetString(FIELD_QUESTIONTEXT)
                Question.AnswerXml = rd.GetString(FIELD_QUESTIONANSWER)
                Question.ChoiceXml = rd.GetString(FIELD_QUESTIONCHOICES)
                Question.Index = rd.GetInt32(FIELD_QUESTIONINDEX)
                Question.IsStretchText = rd.GetInt16Boolean(FIELD_ISSTRETCHTEXT)
                Question.HorizontalSize = rd.GetInt32(FIELD_HORIZONTALSIZE)
                Question.VerticalSize = rd.GetInt32(FIELD_VERTICALSIZE)
                Question.IsActivateSignArea = rd.GetInt16Boolean(FIELD_ISACTIVATESIGNAREA)
                List.Add(Question)
            End While
        End Using
        Return List
    End Function

#End Region

    ''' <summary>
    ''' This is a soft delete: the row stays in the table with isrowdeleted=1 and needtosync=1. It
    ''' is identified only by question.ID.Number.
    ''' </summary>
    Public Sub Delete(session As ServiceSession, question As Question) Implements IQuestionServices.Delete
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider, QUERY_DELETE_FROM_QUESTION)
        cmd.AddNamedParameter(FIELD_QUESTIONID, question.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

End Class
