' Stand-in for Microsoft SQL Server, because SQL Server can't be had here: this file turns one
' T-SQL statement (as tokens) into SQLite's dialect: TOP, ISNULL, N'..', [dbo]., GETDATE,
' NEWID, DATEADD/DATEDIFF, CONVERT/CAST, + on strings, @@IDENTITY, INFORMATION_SCHEMA,
' OBJECT_ID/TYPE_ID, WITH (NOLOCK), #temp names and column definitions of CREATE/ALTER TABLE.

Public Class TSqlTranslator

    Private Shared ReadOnly DateTypes As String() = {"DATE", "DATETIME", "DATETIME2", "SMALLDATETIME", "TIME", "DATETIMEOFFSET"}
    Private Shared ReadOnly IntTypes As String() = {"INT", "BIGINT", "SMALLINT", "TINYINT", "BIT"}
    Private Shared ReadOnly RealTypes As String() = {"FLOAT", "REAL", "MONEY", "SMALLMONEY"}
    Private Shared ReadOnly TextTypes As String() = {"CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT", "UNIQUEIDENTIFIER", "SYSNAME", "XML"}
    ''' <summary>Functions whose result is text, so a + next to them joins strings.</summary>
    Private Shared ReadOnly TextFunctions As String() = {"TSQL_CONVERT", "QUOTENAME", "LTRIM", "RTRIM", "UPPER", "LOWER", "REPLACE", "SUBSTR",
        "SUBSTRING", "LEFT", "RIGHT", "TRIM", "NEWID", "CHAR", "NCHAR", "SERVERPROPERTY"}

    Private Shared Function W(value As String) As TSqlToken
        Return New TSqlToken(TSqlToken.Kinds.Word, value)
    End Function
    Private Shared Function Sym(value As String) As TSqlToken
        Return New TSqlToken(TSqlToken.Kinds.Symbol, value)
    End Function
    Private Shared Function Txt(value As String) As TSqlToken
        Return New TSqlToken(TSqlToken.Kinds.Text, "'" & value.Replace("'", "''") & "'")
    End Function

    ''' <summary>Name of an object as SQL Server resolves it: no schema, no brackets.</summary>
    Public Shared Function ObjectName(text As String) As String
        Dim parts = TSqlScript.Tokenize(text).Where(Function(x) x.Value <> ".").Select(Function(x) x.Name).ToList()
        Return If(parts.Count = 0, "", parts(parts.Count - 1))
    End Function

    ''' <summary>Removes [dbo]. prefixes and brackets #temp names.</summary>
    Public Shared Function Normalize(t As List(Of TSqlToken)) As List(Of TSqlToken)
        Dim r As New List(Of TSqlToken)
        Dim i = 0
        While i < t.Count
            Dim tk = t(i)
            If (tk.Kind = TSqlToken.Kinds.Word OrElse tk.Kind = TSqlToken.Kinds.Quoted) AndAlso tk.Name.ToUpperInvariant() = "DBO" AndAlso
               i + 1 < t.Count AndAlso t(i + 1).Value = "." AndAlso Not (r.Count > 0 AndAlso r(r.Count - 1).Value = ".") Then
                i += 2 : Continue While
            End If
            If tk.Kind = TSqlToken.Kinds.Word AndAlso tk.Value.StartsWith("#") Then
                r.Add(New TSqlToken(TSqlToken.Kinds.Quoted, "[" & tk.Value & "]"))
            Else
                r.Add(tk)
            End If
            i += 1
        End While
        Return r
    End Function

    ''' <summary>Rewrites the expressions and clauses of one DML/SELECT statement.</summary>
    Public Shared Function Translate(input As List(Of TSqlToken)) As List(Of TSqlToken)
        Dim t = Normalize(input)
        t = RewriteTop(t)
        Dim r As New List(Of TSqlToken)
        Dim i = 0
        While i < t.Count
            Dim tk = t(i)
            Dim u = tk.Upper
            Dim isCall = u IsNot Nothing AndAlso i + 1 < t.Count AndAlso t(i + 1).Value = "("
            If u = "WITH" AndAlso i + 2 < t.Count AndAlso t(i + 1).Value = "(" AndAlso t(i + 2).Is_("NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK") Then
                i = TSqlScript.Closing(t, i + 1) + 1 : Continue While
            End If
            If u = "INSERT" AndAlso i + 1 < t.Count AndAlso t(i + 1).Upper <> "INTO" Then
                r.Add(tk) : r.Add(W("INTO")) : i += 1 : Continue While
            End If
            If u = "@@IDENTITY" Then r.Add(W("last_insert_rowid")) : r.Add(Sym("(")) : r.Add(Sym(")")) : i += 1 : Continue While
            If u = "@@ROWCOUNT" Then r.Add(W("changes")) : r.Add(Sym("(")) : r.Add(Sym(")")) : i += 1 : Continue While
            If u = "INFORMATION_SCHEMA" AndAlso i + 2 < t.Count AndAlso t(i + 1).Value = "." Then
                Dim view = t(i + 2).Name.ToUpperInvariant()
                Dim q = If(view = "COLUMNS",
                    "(SELECT m.name COLLATE NOCASE AS TABLE_NAME, p.name COLLATE NOCASE AS COLUMN_NAME, p.type AS DATA_TYPE FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table')",
                    "(SELECT name COLLATE NOCASE AS TABLE_NAME, 'BASE TABLE' AS TABLE_TYPE FROM sqlite_master WHERE type = 'table')")
                r.AddRange(TSqlScript.Tokenize(q)) : i += 3 : Continue While
            End If
            If (u = "SYS" OrElse u = "MASTER") AndAlso i + 2 < t.Count AndAlso t(i + 1).Value = "." Then
                Dim view = t(i + 2).Name.ToUpperInvariant()
                Dim q As String
                Select Case view
                    Case "DATABASES"
                        q = "(SELECT 1 AS database_id, dbname() AS name, dbcreated() AS create_date)"
                    Case "OBJECTS", "PROCEDURES", "TABLES", "TYPES", "TABLE_TYPES", "TRIGGERS"
                        q = "(SELECT rowid AS object_id, name, type FROM sqlite_master UNION ALL SELECT rowid, name, type FROM [tsql_objects])"
                    Case Else
                        q = "(SELECT NULL AS name, NULL AS object_id, NULL AS parent_object_id, NULL AS parent_column_id WHERE 0)"
                End Select
                r.AddRange(TSqlScript.Tokenize(q)) : i += 3 : Continue While
            End If
            If isCall Then
                Dim close = TSqlScript.Closing(t, i + 1)
                Dim args = TSqlScript.SplitCommas(t.GetRange(i + 2, close - i - 2))
                Dim handled = True
                Select Case u
                    Case "ISNULL"
                        r.Add(W("IFNULL"))
                        handled = False
                    Case "LEN"
                        r.Add(W("length")) : handled = False
                    Case "SUBSTRING"
                        r.Add(W("substr")) : handled = False
                    Case "CHARINDEX"
                        r.Add(W("instr")) : r.Add(Sym("("))
                        r.AddRange(Translate(args(1))) : r.Add(Sym(",")) : r.AddRange(Translate(args(0))) : r.Add(Sym(")"))
                    Case "NEWSEQUENTIALID", "NEWID"
                        r.Add(W("newid")) : r.Add(Sym("(")) : r.Add(Sym(")"))
                    Case "GETDATE", "GETUTCDATE", "SYSDATETIME", "CURRENT_TIMESTAMP"
                        Dim fn = If(u = "GETUTCDATE", "getutcdate", "getdate")
                        ' GETDATE()-n and GETDATE()+n count days.
                        If close + 2 < t.Count AndAlso (t(close + 1).Value = "-" OrElse t(close + 1).Value = "+") AndAlso t(close + 2).Kind = TSqlToken.Kinds.Number Then
                            r.AddRange(TSqlScript.Tokenize(String.Format("dateadd('day', {0}{1}, {2}())", If(t(close + 1).Value = "-", "-", ""), t(close + 2).Value, fn)))
                            close += 2
                        Else
                            r.Add(W(fn)) : r.Add(Sym("(")) : r.Add(Sym(")"))
                        End If
                    Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME"
                        r.Add(W(u.ToLowerInvariant())) : r.Add(Sym("("))
                        r.Add(Txt(args(0)(0).Value.ToLowerInvariant()))
                        For Each a In args.Skip(1)
                            r.Add(Sym(",")) : r.AddRange(Translate(a))
                        Next
                        r.Add(Sym(")"))
                    Case "CONVERT"
                        r.AddRange(ConvertTo(args(0), Translate(args(1)), If(args.Count > 2, Translate(args(2)), Nothing)))
                    Case "TRY_CONVERT"
                        r.AddRange(ConvertTo(args(0), Translate(args(1)), Nothing))
                    Case "CAST", "TRY_CAST"
                        Dim inner = t.GetRange(i + 2, close - i - 2)
                        Dim asAt = LastTopLevel(inner, "AS")
                        r.AddRange(ConvertTo(inner.GetRange(asAt + 1, inner.Count - asAt - 1), Translate(inner.GetRange(0, asAt)), Nothing))
                    Case "OBJECT_ID", "TYPE_ID"
                        Dim name = If(args(0).Count = 1 AndAlso args(0)(0).Kind = TSqlToken.Kinds.Text,
                                      Txt(ObjectName(args(0)(0).Value.Substring(1, args(0)(0).Value.Length - 2).Replace("''", "'").Replace("tempdb..", ""))), Nothing)
                        Dim q = If(u = "TYPE_ID",
                            "(SELECT rowid FROM [tsql_objects] WHERE type = 'TT' AND name = {0})",
                            "(SELECT MIN(id) FROM (SELECT rowid AS id, name FROM sqlite_master UNION ALL SELECT rowid, name FROM sqlite_temp_master UNION ALL SELECT rowid, name FROM [tsql_objects] WHERE type <> 'TT') WHERE name = {0} COLLATE NOCASE)")
                        Dim pieces = q.Split({"{0}"}, StringSplitOptions.None)
                        r.AddRange(TSqlScript.Tokenize(pieces(0)))
                        If name IsNot Nothing Then r.Add(name) Else r.AddRange(Translate(args(0)))
                        r.AddRange(TSqlScript.Tokenize(pieces(1)))
                    Case "OBJECT_NAME", "COL_NAME"
                        r.Add(W("NULL"))
                    Case Else
                        handled = False
                        r.Add(tk)
                End Select
                If handled Then
                    i = close + 1
                Else
                    ' name already added; translate the arguments in place
                    r.Add(Sym("("))
                    For a = 0 To args.Count - 1
                        If a > 0 Then r.Add(Sym(","))
                        r.AddRange(Translate(args(a)))
                    Next
                    r.Add(Sym(")"))
                    i = close + 1
                End If
                Continue While
            End If
            If u = "COLLATE" AndAlso i + 1 < t.Count Then
                r.Add(tk) : r.Add(W(If(t(i + 1).Value.ToUpperInvariant().Contains("_CS"), "BINARY", "TSQL_CI"))) : i += 2 : Continue While
            End If
            r.Add(tk)
            i += 1
        End While
        Return JoinStrings(StripSetQualifiers(r))
    End Function

    ''' <summary>CONVERT/CAST: numbers stay a CAST, everything else goes through tsql_convert.</summary>
    Private Shared Function ConvertTo(type As List(Of TSqlToken), value As List(Of TSqlToken), style As List(Of TSqlToken)) As List(Of TSqlToken)
        Dim r As New List(Of TSqlToken)
        Dim baseType = type(0).Name.ToUpperInvariant()
        If IntTypes.Contains(baseType) OrElse RealTypes.Contains(baseType) OrElse baseType = "NUMERIC" OrElse baseType = "DECIMAL" Then
            r.Add(W("CAST")) : r.Add(Sym("(")) : r.AddRange(value) : r.Add(W("AS"))
            r.Add(W(If(IntTypes.Contains(baseType), "INTEGER", If(RealTypes.Contains(baseType), "REAL", "NUMERIC"))))
            r.Add(Sym(")"))
            Return r
        End If
        r.Add(W("tsql_convert")) : r.Add(Sym("("))
        r.Add(Txt(String.Join("", type.Select(Function(x) x.Name)).ToLowerInvariant()))
        r.Add(Sym(",")) : r.AddRange(value)
        If style IsNot Nothing Then r.Add(Sym(",")) : r.AddRange(style)
        r.Add(Sym(")"))
        Return r
    End Function

    Private Shared Function LastTopLevel(t As List(Of TSqlToken), word As String) As Integer
        Dim depth = 0, found = -1
        For i = 0 To t.Count - 1
            If t(i).Value = "(" Then depth += 1
            If t(i).Value = ")" Then depth -= 1
            If depth = 0 AndAlso t(i).Upper = word Then found = i
        Next
        Return found
    End Function

    ''' <summary>SELECT [DISTINCT] TOP n ... becomes SELECT ... LIMIT n at the end of that SELECT.</summary>
    Private Shared Function RewriteTop(t As List(Of TSqlToken)) As List(Of TSqlToken)
        For i = 0 To t.Count - 2
            If t(i).Upper <> "TOP" Then Continue For
            Dim p = i - 1
            If p >= 0 AndAlso t(p).Is_("DISTINCT", "ALL") Then p -= 1
            If p < 0 OrElse t(p).Upper <> "SELECT" Then Continue For
            Dim count As List(Of TSqlToken)
            Dim afterTop As Integer
            If t(i + 1).Value = "(" Then
                Dim c = TSqlScript.Closing(t, i + 1)
                count = t.GetRange(i + 1, c - i)
                afterTop = c + 1
            Else
                count = New List(Of TSqlToken) From {t(i + 1)}
                afterTop = i + 2
            End If
            ' the end of this SELECT: the ) that closes its group, or the end of the statement
            Dim depth = 0, stopAt = t.Count
            For j = afterTop To t.Count - 1
                If t(j).Value = "(" Then depth += 1
                If t(j).Value = ")" Then
                    If depth = 0 Then stopAt = j : Exit For
                    depth -= 1
                End If
            Next
            Dim r As New List(Of TSqlToken)
            r.AddRange(t.GetRange(0, i))
            r.AddRange(t.GetRange(afterTop, stopAt - afterTop))
            r.Add(W("LIMIT")) : r.AddRange(count)
            r.AddRange(t.GetRange(stopAt, t.Count - stopAt))
            Return RewriteTop(r)
        Next
        Return t
    End Function

    ''' <summary>+ next to a text literal or a text function joins strings: ||.</summary>
    Private Shared Function JoinStrings(t As List(Of TSqlToken)) As List(Of TSqlToken)
        For i = 1 To t.Count - 2
            If t(i).Value <> "+" Then Continue For
            Dim leftText = t(i - 1).Kind = TSqlToken.Kinds.Text
            If t(i - 1).Value = ")" Then
                Dim depth = 0
                For j = i - 1 To 0 Step -1
                    If t(j).Value = ")" Then depth += 1
                    If t(j).Value = "(" Then
                        depth -= 1
                        If depth = 0 Then
                            leftText = j > 0 AndAlso t(j - 1).Upper IsNot Nothing AndAlso TextFunctions.Contains(t(j - 1).Upper)
                            Exit For
                        End If
                    End If
                Next
            End If
            Dim rightText = t(i + 1).Kind = TSqlToken.Kinds.Text OrElse
                (t(i + 1).Upper IsNot Nothing AndAlso TextFunctions.Contains(t(i + 1).Upper) AndAlso i + 2 < t.Count AndAlso t(i + 2).Value = "(")
            If leftText OrElse rightText Then t(i) = Sym("||")
        Next
        Return t
    End Function

    ''' <summary>UPDATE x SET x.col = ... : SQLite takes only the bare column name.</summary>
    Private Shared Function StripSetQualifiers(t As List(Of TSqlToken)) As List(Of TSqlToken)
        If t.Count = 0 OrElse t(0).Upper <> "UPDATE" Then Return t
        Dim r As New List(Of TSqlToken)
        Dim depth = 0, inSet = False
        Dim i = 0
        While i < t.Count
            Dim tk = t(i)
            If tk.Value = "(" Then depth += 1
            If tk.Value = ")" Then depth -= 1
            If depth = 0 AndAlso tk.Upper = "SET" Then inSet = True
            If depth = 0 AndAlso tk.Is_("FROM", "WHERE") Then inSet = False
            If inSet AndAlso depth = 0 AndAlso i + 3 < t.Count AndAlso t(i + 1).Value = "." AndAlso t(i + 3).Value = "=" AndAlso
               (r.Count > 0 AndAlso (r(r.Count - 1).Value = "," OrElse r(r.Count - 1).Upper = "SET")) Then
                i += 2 : Continue While
            End If
            r.Add(tk)
            i += 1
        End While
        Return r
    End Function

    ''' <summary>
    ''' One column definition of CREATE TABLE / ALTER TABLE ADD in SQLite's form. identity tells
    ''' whether it was an IDENTITY column; defaultExpr returns a DEFAULT that SQLite can't take
    ''' in ALTER TABLE (a function call), and notNull whether NOT NULL was given.
    ''' </summary>
    Public Shared Function ColumnDefinition(def As List(Of TSqlToken), forAlter As Boolean, ByRef identity As Boolean, ByRef defaultExpr As String, ByRef notNull As Boolean) As String
        def = Normalize(def)
        identity = False : defaultExpr = Nothing : notNull = False
        Dim name = def(0).Value
        Dim i = 1
        Dim typeName = If(def.Count > 1, def(1).Name.ToUpperInvariant(), "NVARCHAR")
        i = 2
        If i < def.Count AndAlso def(i).Value = "(" Then i = TSqlScript.Closing(def, i) + 1
        Dim sqlType As String
        If typeName = "TIMESTAMP" OrElse typeName = "ROWVERSION" Then
            sqlType = "bigint"
        ElseIf TextTypes.Contains(typeName) Then
            sqlType = typeName.ToLowerInvariant() & " COLLATE TSQL_CI"
        Else
            sqlType = typeName.ToLowerInvariant()
        End If
        Dim rest As New List(Of String)
        Dim hasDefault = False
        While i < def.Count
            Dim tk = def(i)
            Dim u = If(tk.Upper, "")
            If u = "IDENTITY" Then
                identity = True
                If i + 1 < def.Count AndAlso def(i + 1).Value = "(" Then i = TSqlScript.Closing(def, i + 1)
            ElseIf u = "NOT" AndAlso i + 1 < def.Count AndAlso def(i + 1).Upper = "NULL" Then
                notNull = True : i += 1
            ElseIf u = "NULL" OrElse u = "ROWGUIDCOL" OrElse u = "CLUSTERED" OrElse u = "NONCLUSTERED" Then
            ElseIf u = "CONSTRAINT" Then
                i += 1
            ElseIf u = "DEFAULT" Then
                hasDefault = True
                Dim expr As List(Of TSqlToken)
                If i + 1 < def.Count AndAlso def(i + 1).Value = "(" Then
                    Dim c = TSqlScript.Closing(def, i + 1)
                    expr = def.GetRange(i + 1, c - i)
                    i = c
                Else
                    expr = New List(Of TSqlToken) From {def(i + 1)}
                    i += 1
                End If
                Dim translated = TSqlScript.Join(Translate(expr))
                If expr.Any(Function(x) x.Kind = TSqlToken.Kinds.Word AndAlso x.Upper <> "NULL") AndAlso forAlter Then
                    defaultExpr = translated
                Else
                    rest.Add("DEFAULT " & If(translated.StartsWith("("), translated, "(" & translated & ")"))
                End If
            ElseIf u = "PRIMARY" Then
                rest.Add("PRIMARY KEY") : i += 1
            ElseIf u = "UNIQUE" Then
                rest.Add("UNIQUE")
            End If
            i += 1
        End While
        If identity Then
            If forAlter Then Return name & " INTEGER"
            Return name & " INTEGER PRIMARY KEY AUTOINCREMENT"
        End If
        If typeName = "TIMESTAMP" OrElse typeName = "ROWVERSION" Then Return name & " bigint DEFAULT (0)"
        If notNull AndAlso (hasDefault OrElse Not forAlter) AndAlso defaultExpr Is Nothing Then rest.Insert(0, "NOT NULL")
        Return (name & " " & sqlType & " " & String.Join(" ", rest)).Trim()
    End Function

End Class
