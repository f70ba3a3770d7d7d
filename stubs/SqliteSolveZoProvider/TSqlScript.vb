' Stand-in for Microsoft SQL Server, because SQL Server can't be had here: this file reads the
' T-SQL text that the project sends (tokens, statements, IF/BEGIN/END blocks) so that the
' batch runner can carry it out on SQLite.

Imports System.Text

''' <summary>
''' One lexical piece of T-SQL. N'..' literals are kept as plain '..' literals.
''' </summary>
Public Class TSqlToken
    Public Enum Kinds
        Word
        Quoted
        Text
        Number
        Symbol
    End Enum

    Public Kind As Kinds
    Public Value As String

    Public Sub New(kind As Kinds, value As String)
        Me.Kind = kind
        Me.Value = value
    End Sub

    ''' <summary>Word in upper case, or Nothing for other kinds.</summary>
    Public ReadOnly Property Upper As String
        Get
            Return If(Kind = Kinds.Word, Value.ToUpperInvariant(), Nothing)
        End Get
    End Property

    ''' <summary>Identifier without brackets or quotes.</summary>
    Public ReadOnly Property Name As String
        Get
            If Kind = Kinds.Quoted Then Return Value.Substring(1, Value.Length - 2).Replace("]]", "]")
            Return Value
        End Get
    End Property

    Public Function Is_(ParamArray words() As String) As Boolean
        If Kind = Kinds.Symbol Then Return words.Contains(Value)
        Dim u = Upper
        Return u IsNot Nothing AndAlso words.Contains(u)
    End Function

    Public Overrides Function ToString() As String
        Return Value
    End Function
End Class

''' <summary>
''' A parsed statement: a plain statement (Tokens), an IF with its branches, a BEGIN..END block,
''' a WHILE loop, or a statement that takes the rest of the batch (CREATE PROCEDURE/TRIGGER).
''' </summary>
Public Class TSqlStatement
    Public Enum Kinds
        Simple
        [If]
        Block
        [While]
    End Enum

    Public Kind As Kinds = Kinds.Simple
    Public Tokens As New List(Of TSqlToken)
    Public Condition As List(Of TSqlToken)
    Public ThenPart As TSqlStatement
    Public ElsePart As TSqlStatement
    Public Body As New List(Of TSqlStatement)

    Public ReadOnly Property First As String
        Get
            Return If(Tokens.Count > 0, If(Tokens(0).Upper, ""), "")
        End Get
    End Property
End Class

Public Class TSqlScript

    Private Shared ReadOnly StatementWords As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "IF", "ELSE", "BEGIN", "END",
        "CREATE", "ALTER", "DROP", "EXEC", "EXECUTE", "RETURN", "WHILE", "PRINT", "TRUNCATE", "COMMIT", "ROLLBACK"}

    Public Shared Function Tokenize(text As String) As List(Of TSqlToken)
        Dim list As New List(Of TSqlToken)
        Dim i As Integer = 0
        Dim n As Integer = text.Length
        While i < n
            Dim c As Char = text(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso text(i + 1) = "-"c Then
                While i < n AndAlso text(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso text(i + 1) = "*"c Then
                Dim e = text.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso text(i + 1) = "'"c AndAlso (i = 0 OrElse Not IsWordChar(text(i - 1)))) Then
                If c <> "'"c Then i += 1
                list.Add(New TSqlToken(TSqlToken.Kinds.Text, ReadDelimited(text, i, "'"c, "'"c)))
            ElseIf c = "["c Then
                list.Add(New TSqlToken(TSqlToken.Kinds.Quoted, ReadDelimited(text, i, "["c, "]"c)))
            ElseIf c = """"c Then
                Dim e = text.IndexOf(""""c, i + 1)
                If e < 0 Then e = n - 1
                list.Add(New TSqlToken(TSqlToken.Kinds.Quoted, "[" & text.Substring(i + 1, e - i - 1).Replace("]", "]]") & "]"))
                i = e + 1
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(text(i + 1))) Then
                Dim s = i
                While i < n AndAlso (Char.IsDigit(text(i)) OrElse text(i) = "."c) : i += 1 : End While
                If i < n AndAlso (text(i) = "e"c OrElse text(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(text(i + 1)) OrElse text(i + 1) = "-"c) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(text(i)) : i += 1 : End While
                End If
                list.Add(New TSqlToken(TSqlToken.Kinds.Number, text.Substring(s, i - s)))
            ElseIf IsWordChar(c) Then
                Dim s = i
                While i < n AndAlso IsWordChar(text(i)) : i += 1 : End While
                list.Add(New TSqlToken(TSqlToken.Kinds.Word, text.Substring(s, i - s)))
            Else
                Dim two = If(i + 1 < n, text.Substring(i, 2), "")
                If two = "<>" OrElse two = "!=" OrElse two = "<=" OrElse two = ">=" OrElse two = "||" OrElse two = "+=" OrElse two = "-=" Then
                    list.Add(New TSqlToken(TSqlToken.Kinds.Symbol, two)) : i += 2
                Else
                    list.Add(New TSqlToken(TSqlToken.Kinds.Symbol, c.ToString())) : i += 1
                End If
            End If
        End While
        Return list
    End Function

    ''' <summary>
    ''' Reads from the opening character at i to the closing one (doubled, it stands for itself);
    ''' i ends after the closing character.
    ''' </summary>
    Private Shared Function ReadDelimited(text As String, ByRef i As Integer, open As Char, close As Char) As String
        Dim sb As New StringBuilder(open)
        i += 1
        While i < text.Length
            If text(i) = close Then
                If i + 1 < text.Length AndAlso text(i + 1) = close Then
                    sb.Append(close, 2) : i += 2 : Continue While
                End If
                Exit While
            End If
            sb.Append(text(i)) : i += 1
        End While
        i += 1
        Return sb.Append(close).ToString()
    End Function

    Private Shared Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
    End Function

    Public Shared Function Parse(text As String) As List(Of TSqlStatement)
        Return Parse(Tokenize(text))
    End Function

    Public Shared Function Parse(tokens As List(Of TSqlToken)) As List(Of TSqlStatement)
        Dim pos As Integer = 0
        Dim list As New List(Of TSqlStatement)
        While pos < tokens.Count
            Dim st = ParseStatement(tokens, pos)
            If st IsNot Nothing Then list.Add(st)
        End While
        Return list
    End Function

    Private Shared Function ParseStatement(t As List(Of TSqlToken), ByRef pos As Integer) As TSqlStatement
        While pos < t.Count AndAlso t(pos).Value = ";" : pos += 1 : End While
        If pos >= t.Count Then Return Nothing
        Dim head = t(pos).Upper
        If head = "IF" OrElse head = "WHILE" Then
            Dim st As New TSqlStatement With {.Kind = If(head = "IF", TSqlStatement.Kinds.If, TSqlStatement.Kinds.While)}
            pos += 1
            st.Condition = New List(Of TSqlToken)
            Dim depth = 0
            While pos < t.Count
                Dim tk = t(pos)
                If tk.Value = "(" Then depth += 1
                If tk.Value = ")" Then depth -= 1
                If depth = 0 AndAlso tk.Kind = TSqlToken.Kinds.Word AndAlso StatementWords.Contains(tk.Upper) AndAlso st.Condition.Count > 0 Then Exit While
                st.Condition.Add(tk) : pos += 1
            End While
            st.ThenPart = ParseStatement(t, pos)
            Dim save = pos
            While pos < t.Count AndAlso t(pos).Value = ";" : pos += 1 : End While
            If head = "IF" AndAlso pos < t.Count AndAlso t(pos).Upper = "ELSE" Then
                pos += 1
                st.ElsePart = ParseStatement(t, pos)
            Else
                pos = save
            End If
            Return st
        End If
        If head = "BEGIN" AndAlso Not (pos + 1 < t.Count AndAlso t(pos + 1).Is_("TRAN", "TRANSACTION", "TRY", "CATCH")) Then
            Dim st As New TSqlStatement With {.Kind = TSqlStatement.Kinds.Block}
            pos += 1
            While pos < t.Count
                While pos < t.Count AndAlso t(pos).Value = ";" : pos += 1 : End While
                If pos >= t.Count Then Exit While
                If t(pos).Upper = "END" Then pos += 1 : Exit While
                Dim inner = ParseStatement(t, pos)
                If inner IsNot Nothing Then st.Body.Add(inner)
            End While
            Return st
        End If
        Return ParseSimple(t, pos)
    End Function

    Private Shared Function ParseSimple(t As List(Of TSqlToken), ByRef pos As Integer) As TSqlStatement
        Dim st As New TSqlStatement
        Dim head = If(t(pos).Upper, "")
        Dim second = If(pos + 1 < t.Count, If(t(pos + 1).Upper, ""), "")
        ' A CREATE/ALTER of a procedure, trigger, function or view runs to the end of the batch.
        If (head = "CREATE" OrElse head = "ALTER") AndAlso {"PROCEDURE", "PROC", "TRIGGER", "FUNCTION", "VIEW"}.Contains(second) Then
            st.Tokens.AddRange(t.Skip(pos))
            pos = t.Count
            Return st
        End If
        Dim depth = 0, caseDepth = 0
        Dim seenSelect = False, seenValues = False, seenSet = False
        st.Tokens.Add(t(pos)) : pos += 1
        If head = "SELECT" Then seenSelect = True
        While pos < t.Count
            Dim tk = t(pos)
            If tk.Value = "(" Then depth += 1
            If tk.Value = ")" Then depth -= 1
            If depth = 0 Then
                If tk.Value = ";" Then pos += 1 : Exit While
                Dim u = tk.Upper
                If u = "CASE" Then caseDepth += 1
                If u IsNot Nothing AndAlso StatementWords.Contains(u) Then
                    Dim prev = st.Tokens(st.Tokens.Count - 1).Upper
                    Dim nxt = If(pos + 1 < t.Count, If(t(pos + 1).Upper, ""), "")
                    Dim part As Boolean = False
                    Select Case u
                        Case "END"
                            If caseDepth > 0 Then caseDepth -= 1 : part = True
                        Case "ELSE"
                            part = caseDepth > 0
                        Case "SELECT"
                            part = prev = "UNION" OrElse prev = "ALL" OrElse prev = "EXCEPT" OrElse prev = "INTERSECT" OrElse
                                   (head = "INSERT" AndAlso Not seenSelect AndAlso Not seenValues)
                            If part Then seenSelect = True
                        Case "SET"
                            part = head = "UPDATE" AndAlso Not seenSet
                            seenSet = seenSet OrElse part
                        Case "ALTER", "DROP"
                            part = head = "ALTER" AndAlso (nxt = "COLUMN" OrElse nxt = "CONSTRAINT")
                        Case "DELETE", "UPDATE"
                            part = prev = "ON"
                    End Select
                    If Not part Then Exit While
                End If
                If u = "VALUES" Then seenValues = True
            End If
            st.Tokens.Add(tk) : pos += 1
        End While
        Return st
    End Function

    ''' <summary>Joins tokens back into text.</summary>
    Public Shared Function Join(tokens As IEnumerable(Of TSqlToken)) As String
        Dim sb As New StringBuilder
        Dim prev As TSqlToken = Nothing
        For Each tk In tokens
            If prev IsNot Nothing AndAlso Not (tk.Value = "." OrElse prev.Value = "." OrElse tk.Value = ")" OrElse tk.Value = "," OrElse
                                               (tk.Value = "(" AndAlso prev.Kind = TSqlToken.Kinds.Word) OrElse prev.Value = "(") Then
                sb.Append(" "c)
            End If
            sb.Append(tk.Value)
            prev = tk
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Index of the parenthesis that closes the one at open.</summary>
    Public Shared Function Closing(t As List(Of TSqlToken), open As Integer) As Integer
        Dim depth = 0
        For i = open To t.Count - 1
            If t(i).Value = "(" Then depth += 1
            If t(i).Value = ")" Then
                depth -= 1
                If depth = 0 Then Return i
            End If
        Next
        Return t.Count - 1
    End Function

    ''' <summary>Splits tokens at commas outside parentheses.</summary>
    Public Shared Function SplitCommas(t As List(Of TSqlToken)) As List(Of List(Of TSqlToken))
        Dim parts As New List(Of List(Of TSqlToken))
        Dim cur As New List(Of TSqlToken)
        Dim depth = 0
        For Each tk In t
            If tk.Value = "(" Then depth += 1
            If tk.Value = ")" Then depth -= 1
            If depth = 0 AndAlso tk.Value = "," Then
                parts.Add(cur) : cur = New List(Of TSqlToken)
            Else
                cur.Add(tk)
            End If
        Next
        If cur.Count > 0 Then parts.Add(cur)
        Return parts
    End Function

End Class
