' Stand-in for Microsoft SQL Server, because SQL Server can't be had here: this file carries out a
' T-SQL batch on a SQLite connection. Plain statements are translated and run; variables,
' IF/WHILE/BEGIN..END, EXEC, sp_rename and sp_executesql are worked through here; stored
' procedures and table types are kept as text in the table tsql_objects and a procedure's body
' runs when it is called, with table-valued parameters as temporary tables.

Imports System.Globalization
Imports Mono.Data.Sqlite

Public Class TSqlBatchRunner

    ''' <summary>File of the connection that runs at the moment (for the database's creation date).</summary>
    <ThreadStatic> Public Shared CurrentFile As String
    ''' <summary>Database name the connection that runs at the moment gives (sys.databases answers to it).</summary>
    <ThreadStatic> Public Shared CurrentCatalog As String

    Public Const ObjectsTable As String = "CREATE TABLE IF NOT EXISTS [tsql_objects] (name TEXT COLLATE NOCASE NOT NULL, type TEXT NOT NULL, definition TEXT, PRIMARY KEY (name, type))"

    Private ReadOnly _conn As SqliteConnection
    Private ReadOnly _tran As SqliteTransaction
    Private ReadOnly _vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _tables As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private _nocount As Boolean
    Private _returned As Boolean
    Private Shared _tempCounter As Integer

    ''' <summary>A copy of the first result set of the batch.</summary>
    Public Result As IDataReader
    Public RowsAffected As Integer = -1

    Public Sub New(conn As SqliteConnection, tran As SqliteTransaction)
        _conn = conn
        _tran = tran
    End Sub

    ''' <summary>Runs a batch; parameters are the command's, with or without @.</summary>
    Public Sub RunBatch(text As String, parameters As IEnumerable(Of KeyValuePair(Of String, Object)))
        For Each p In parameters
            _vars(If(p.Key.StartsWith("@"), p.Key, "@" & p.Key)) = p.Value
        Next
        RunList(TSqlScript.Parse(text))
    End Sub

    ''' <summary>Calls a stored procedure with the command's parameters.</summary>
    Public Sub RunProcedure(name As String, parameters As IEnumerable(Of KeyValuePair(Of String, Object)))
        Dim args = parameters.Select(Function(p) New KeyValuePair(Of String, Object)(If(p.Key.StartsWith("@"), p.Key, "@" & p.Key), p.Value)).ToList()
        CallProcedure(TSqlTranslator.ObjectName(name), args)
    End Sub

    Private Sub RunList(list As List(Of TSqlStatement))
        For i = 0 To list.Count - 1
            If _returned Then Return
            RunStatement(list(i))
        Next
    End Sub

    Private Sub RunStatement(st As TSqlStatement)
        Select Case st.Kind
            Case TSqlStatement.Kinds.Block
                RunList(st.Body)
            Case TSqlStatement.Kinds.If
                If Test(st.Condition) Then
                    If st.ThenPart IsNot Nothing Then RunStatement(st.ThenPart)
                ElseIf st.ElsePart IsNot Nothing Then
                    RunStatement(st.ElsePart)
                End If
            Case TSqlStatement.Kinds.While
                Dim guard = 0
                While Not _returned AndAlso Test(st.Condition)
                    RunStatement(st.ThenPart)
                    guard += 1
                    If guard > 1000000 Then Throw New InvalidOperationException("WHILE loop does not end")
                End While
            Case Else
                RunSimple(st.Tokens)
        End Select
    End Sub

    Private Function Test(cond As List(Of TSqlToken)) As Boolean
        Dim t = TSqlScript.Tokenize("SELECT CASE WHEN")
        t.AddRange(cond)
        t.AddRange(TSqlScript.Tokenize("THEN 1 ELSE 0 END"))
        Return Convert.ToInt64(Scalar(TSqlTranslator.Translate(t))) = 1
    End Function

    Private Function Evaluate(expr As List(Of TSqlToken)) As Object
        Dim t = TSqlScript.Tokenize("SELECT")
        t.AddRange(expr)
        Return Scalar(TSqlTranslator.Translate(t))
    End Function

#Region "Statements"

    Private Sub RunSimple(t As List(Of TSqlToken))
        If t.Count = 0 Then Return
        Dim head = If(t(0).Upper, "")
        Dim second = If(t.Count > 1, If(t(1).Upper, ""), "")
        Select Case head
            Case "SELECT"
                RunSelect(t)
            Case "INSERT", "UPDATE", "DELETE", "WITH", "MERGE"
                Count(NonQuery(TSqlTranslator.Translate(t)))
            Case "TRUNCATE"
                Count(NonQuery(TSqlTranslator.Translate(TSqlScript.Tokenize("DELETE FROM").Concat(t.Skip(2)).ToList())))
            Case "DECLARE"
                DeclareVariables(t)
            Case "SET"
                SetStatement(t)
            Case "CREATE"
                Create(t)
            Case "ALTER"
                If second = "TABLE" Then AlterTable(t) Else Create(t)
            Case "DROP"
                Drop(t)
            Case "EXEC", "EXECUTE"
                Exec(t.Skip(1).ToList())
            Case "RETURN"
                _returned = True
            Case "PRINT", "COMMIT", "ROLLBACK", "BEGIN", "SAVE", "USE"
            Case Else
                Exec(t)
        End Select
    End Sub

    Private Sub Count(n As Integer)
        _vars("@@ROWCOUNT") = n
        If _nocount Then Return
        RowsAffected = If(RowsAffected < 0, n, RowsAffected + n)
    End Sub

    Private Sub RunSelect(t As List(Of TSqlToken))
        ' SELECT @a = x, @b = y ... assigns the values of the last row
        If t.Count > 2 AndAlso t(1).Value.StartsWith("@") AndAlso Not t(1).Value.StartsWith("@@") AndAlso t(2).Value = "=" Then
            Dim fromAt = TopLevelIndex(t, "FROM")
            Dim items = TSqlScript.SplitCommas(t.GetRange(1, If(fromAt < 0, t.Count, fromAt) - 1))
            Dim q = TSqlScript.Tokenize("SELECT")
            For k = 0 To items.Count - 1
                If k > 0 Then q.Add(New TSqlToken(TSqlToken.Kinds.Symbol, ","))
                q.AddRange(items(k).Skip(2))
            Next
            If fromAt >= 0 Then q.AddRange(t.Skip(fromAt))
            Using cmd = Command(TSqlTranslator.Translate(q))
                Using r = cmd.ExecuteReader()
                    Dim rows = 0
                    While r.Read()
                        For k = 0 To items.Count - 1
                            _vars(items(k)(0).Value) = r.GetValue(k)
                        Next
                        rows += 1
                    End While
                    _vars("@@ROWCOUNT") = rows
                End Using
            End Using
            Return
        End If
        ' SELECT ... INTO #t FROM ... makes a table from the result
        Dim intoAt = TopLevelIndex(t, "INTO")
        If intoAt > 0 Then
            Dim target = TSqlTranslator.Normalize(t.GetRange(intoAt + 1, 1))(0)
            Dim q = t.GetRange(0, intoAt).Concat(t.Skip(intoAt + 2)).ToList()
            Dim create = "CREATE " & If(target.Name.StartsWith("#"), "TEMP ", "") & "TABLE " & target.Value & " AS "
            NonQuery(TSqlScript.Tokenize(create).Concat(TSqlTranslator.Translate(q)).ToList())
            Return
        End If
        ' Only the first result set is kept, as a copy, so that no statement stays open.
        Using c = Command(TSqlTranslator.Translate(t))
            Using reader = c.ExecuteReader()
                If Result Is Nothing Then Result = Copy(reader).CreateDataReader()
            End Using
        End Using
    End Sub

    Private Shared Function Copy(r As IDataReader) As DataTable
        Dim dt As New DataTable
        For i = 0 To r.FieldCount - 1
            Dim name = r.GetName(i)
            Dim unique = name
            Dim n = 1
            While dt.Columns.Contains(unique) : n += 1 : unique = name & n : End While
            dt.Columns.Add(unique, GetType(Object))
        Next
        While r.Read()
            Dim values(r.FieldCount - 1) As Object
            r.GetValues(values)
            dt.Rows.Add(values)
        End While
        Return dt
    End Function

    Private Shared Function TopLevelIndex(t As List(Of TSqlToken), word As String) As Integer
        Dim depth = 0
        For i = 0 To t.Count - 1
            If t(i).Value = "(" Then depth += 1
            If t(i).Value = ")" Then depth -= 1
            If depth = 0 AndAlso t(i).Upper = word Then Return i
        Next
        Return -1
    End Function

    Private Sub DeclareVariables(t As List(Of TSqlToken))
        For Each part In TSqlScript.SplitCommas(t.Skip(1).ToList())
            If part.Count = 0 Then Continue For
            Dim name = part(0).Value
            If part.Count > 1 AndAlso part(1).Upper = "AS" Then part.RemoveAt(1)
            If part.Count > 1 AndAlso part(1).Upper = "TABLE" Then
                Dim table = "[#var_" & name.TrimStart("@"c) & "_" & Threading.Interlocked.Increment(_tempCounter) & "]"
                CreateTable(table, part.Skip(2).ToList(), True)
                _tables(name) = table
                Continue For
            End If
            Dim eq = part.FindIndex(Function(x) x.Value = "=")
            _vars(name) = If(eq > 0, Evaluate(part.Skip(eq + 1).ToList()), DBNull.Value)
        Next
    End Sub

    Private Sub SetStatement(t As List(Of TSqlToken))
        If t.Count > 2 AndAlso t(1).Value.StartsWith("@") Then
            Dim expr = t.Skip(3).ToList()
            If t(2).Value = "+=" OrElse t(2).Value = "-=" Then
                expr.InsertRange(0, {t(1), New TSqlToken(TSqlToken.Kinds.Symbol, t(2).Value.Substring(0, 1))})
            End If
            _vars(t(1).Value) = Evaluate(expr)
            Return
        End If
        If t.Count > 2 AndAlso t(1).Upper = "NOCOUNT" Then _nocount = t(2).Upper = "ON"
        ' IDENTITY_INSERT, ANSI_NULLS, QUOTED_IDENTIFIER, XACT_ABORT: SQLite has no such switches
    End Sub

#End Region

#Region "DDL"

    Private Sub Create(t As List(Of TSqlToken))
        Dim i = 1
        Dim isAlter = t(0).Upper = "ALTER"
        If t(i).Is_("OR") Then i += 2 : isAlter = True
        While t(i).Is_("UNIQUE", "CLUSTERED", "NONCLUSTERED") : i += 1 : End While
        Dim kind = t(i).Upper
        Select Case kind
            Case "TABLE"
                Dim open = t.FindIndex(i, Function(x) x.Value = "(")
                Dim name = TSqlTranslator.Normalize(t.GetRange(i + 1, open - i - 1)).Last()
                CreateTable(name.Value, t.GetRange(open, TSqlScript.Closing(t, open) - open + 1), name.Name.StartsWith("#"))
            Case "PROCEDURE", "PROC", "TRIGGER", "FUNCTION", "TYPE"
                Dim nameTokens = TSqlTranslator.Normalize(t.Skip(i + 1).Take(3).ToList())
                Dim name = nameTokens(0).Name
                Dim type = If(kind = "TRIGGER", "TR", If(kind = "FUNCTION", "FN", If(kind = "TYPE", "TT", "P")))
                Dim exists = Convert.ToInt64(Scalar(TSqlScript.Tokenize("SELECT COUNT(*) FROM [tsql_objects] WHERE name = @n AND type = @t"), "@n", name, "@t", type)) > 0
                If exists AndAlso Not isAlter Then Throw New SqliteException(String.Format("There is already an object named '{0}' in the database.", name))
                If Not exists AndAlso isAlter AndAlso t(1).Upper <> "OR" Then Throw New SqliteException(String.Format("Cannot find the object '{0}'.", name))
                Dim definition = TSqlScript.Join(t)
                If kind = "TYPE" Then
                    Dim open = t.FindIndex(i, Function(x) x.Value = "(")
                    definition = TSqlScript.Join(t.GetRange(open, TSqlScript.Closing(t, open) - open + 1))
                End If
                NonQuery(TSqlScript.Tokenize("INSERT OR REPLACE INTO [tsql_objects] (name, type, definition) VALUES (@n, @t, @d)"), "@n", name, "@t", type, "@d", definition)
            Case "INDEX"
                Dim r As New List(Of TSqlToken)
                Dim depth = 0
                For k = 0 To t.Count - 1
                    Dim tk = t(k)
                    If depth = 0 AndAlso tk.Is_("CLUSTERED", "NONCLUSTERED") Then Continue For
                    If depth = 0 AndAlso tk.Is_("WITH", "INCLUDE") Then Exit For
                    If depth = 0 AndAlso tk.Upper = "ON" AndAlso k + 1 < t.Count AndAlso t(k + 1).Name.ToUpperInvariant() = "PRIMARY" Then Exit For
                    If tk.Value = "(" Then depth += 1
                    If tk.Value = ")" Then depth -= 1
                    r.Add(tk)
                Next
                NonQuery(TSqlTranslator.Normalize(r))
            Case "VIEW"
                Dim asAt = t.FindIndex(Function(x) x.Upper = "AS")
                Dim name = TSqlTranslator.Normalize(t.GetRange(i + 1, asAt - i - 1)).Last()
                If isAlter Then NonQuery(TSqlScript.Tokenize("DROP VIEW IF EXISTS " & name.Value))
                NonQuery(TSqlScript.Tokenize("CREATE VIEW " & name.Value & " AS").Concat(TSqlTranslator.Translate(t.Skip(asAt + 1).ToList())).ToList())
            Case Else
                Throw New NotSupportedException("CREATE " & kind)
        End Select
    End Sub

    ''' <summary>CREATE TABLE: IDENTITY columns become INTEGER PRIMARY KEY AUTOINCREMENT.</summary>
    Private Sub CreateTable(name As String, defsInParens As List(Of TSqlToken), temp As Boolean)
        Dim defs = TSqlScript.SplitCommas(defsInParens.GetRange(1, defsInParens.Count - 2))
        Dim columns As New List(Of String)
        Dim identityColumn As String = Nothing
        Dim keys As New List(Of List(Of TSqlToken))
        For Each d In defs
            If d.Count = 0 Then Continue For
            If d(0).Is_("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") Then
                keys.Add(d) : Continue For
            End If
            Dim identity As Boolean, dflt As String = Nothing, notNull As Boolean
            columns.Add(TSqlTranslator.ColumnDefinition(d, False, identity, dflt, notNull))
            If identity Then identityColumn = d(0).Name
        Next
        For Each k In keys
            Dim open = k.FindIndex(Function(x) x.Value = "(")
            If open < 0 OrElse Not k.Any(Function(x) x.Is_("PRIMARY", "UNIQUE")) Then Continue For
            Dim cols = TSqlScript.SplitCommas(k.GetRange(open + 1, TSqlScript.Closing(k, open) - open - 1)).Select(Function(c) c(0).Value).ToList()
            If identityColumn IsNot Nothing AndAlso cols.Count = 1 AndAlso TSqlTranslator.ObjectName(cols(0)).Equals(identityColumn, StringComparison.OrdinalIgnoreCase) Then Continue For
            columns.Add(If(k.Any(Function(x) x.Upper = "PRIMARY"), "PRIMARY KEY", "UNIQUE") & " (" & String.Join(", ", cols) & ")")
        Next
        NonQuery(TSqlScript.Tokenize("CREATE " & If(temp, "TEMP ", "") & "TABLE " & name & " (" & String.Join(", ", columns) & ")"))
    End Sub

    Private Sub AlterTable(t As List(Of TSqlToken))
        t = TSqlTranslator.Normalize(t)
        Dim table = t(2)
        Dim i = 3
        While i < t.Count AndAlso t(i).Is_("WITH", "CHECK", "NOCHECK") : i += 1 : End While
        Dim action = t(i).Upper
        Dim rest = t.Skip(i + 1).ToList()
        Select Case action
            Case "ADD"
                For Each d In TSqlScript.SplitCommas(rest)
                    AddColumnOrConstraint(table, d)
                Next
            Case "DROP"
                If rest.Count > 0 AndAlso rest(0).Upper = "CONSTRAINT" Then Return
                If rest.Count > 0 AndAlso rest(0).Upper = "COLUMN" Then rest.RemoveAt(0)
                For Each d In TSqlScript.SplitCommas(rest)
                    If d.Count = 0 OrElse d(0).Upper = "CONSTRAINT" Then Continue For
                    Dim column = d(d.Count - 1).Name
                    DropHelperTriggers(table.Name, column)
                    NonQuery(TSqlScript.Tokenize("ALTER TABLE " & table.Value & " DROP COLUMN [" & column & "]"))
                Next
            Case "ALTER"
                ' ALTER COLUMN: SQLite keeps any value in any column; the column must exist
                Dim column = rest(1).Name
                If Convert.ToInt64(Scalar(TSqlScript.Tokenize("SELECT COUNT(*) FROM pragma_table_info(@t) WHERE name = @c COLLATE NOCASE"), "@t", table.Name, "@c", column)) = 0 Then
                    Throw New SqliteException(String.Format("Invalid column name '{0}'.", column))
                End If
            Case "NOCHECK", "CHECK", "ENABLE", "DISABLE", "SET"
            Case Else
                Throw New NotSupportedException("ALTER TABLE " & action)
        End Select
    End Sub

    Private Sub AddColumnOrConstraint(table As TSqlToken, d As List(Of TSqlToken))
        If d.Count = 0 Then Return
        Dim k = 0
        If d(0).Upper = "CONSTRAINT" Then k = 2
        If k < d.Count AndAlso d(k).Upper = "DEFAULT" Then
            ' ADD [CONSTRAINT x] DEFAULT (expr) FOR col
            Dim forAt = d.FindIndex(Function(x) x.Upper = "FOR")
            Dim expr = TSqlScript.Join(TSqlTranslator.Translate(d.GetRange(k + 1, forAt - k - 1)))
            DefaultTrigger(table, d(forAt + 1).Name, expr)
            Return
        End If
        If k < d.Count AndAlso d(k).Is_("PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then Return
        If d(0).Upper = "COLUMN" Then d = d.Skip(1).ToList()
        Dim identity As Boolean, dflt As String = Nothing, notNull As Boolean
        Dim def = TSqlTranslator.ColumnDefinition(d, True, identity, dflt, notNull)
        def = def.Replace(" PRIMARY KEY", "").Replace(" UNIQUE", "")
        NonQuery(TSqlScript.Tokenize("ALTER TABLE " & table.Value & " ADD COLUMN " & def))
        Dim column = d(0).Name
        If identity Then
            NonQuery(TSqlScript.Tokenize(String.Format("UPDATE {0} SET [{1}] = rowid", table.Value, column)))
            DefaultTrigger(table, column, "NEW.rowid")
        ElseIf dflt IsNot Nothing Then
            If notNull Then NonQuery(TSqlScript.Tokenize(String.Format("UPDATE {0} SET [{1}] = {2}", table.Value, column, dflt)))
            DefaultTrigger(table, column, dflt)
        End If
    End Sub

    ''' <summary>A default SQLite can't hold in the column: filled after each insert that left it NULL.</summary>
    Private Sub DefaultTrigger(table As TSqlToken, column As String, expr As String)
        Dim name = String.Format("[tsql_default_{0}_{1}]", table.Name, column)
        NonQuery(TSqlScript.Tokenize("DROP TRIGGER IF EXISTS " & name))
        NonQuery(TSqlScript.Tokenize(String.Format("CREATE TRIGGER {0} AFTER INSERT ON {1} FOR EACH ROW WHEN NEW.[{2}] IS NULL BEGIN UPDATE {1} SET [{2}] = {3} WHERE rowid = NEW.rowid; END",
                                                   name, table.Value, column, expr)))
    End Sub

    Private Sub DropHelperTriggers(table As String, column As String)
        Dim names As New List(Of String)
        Using cmd = Command(TSqlScript.Tokenize("SELECT name FROM sqlite_master WHERE type = 'trigger' AND tbl_name = @t COLLATE NOCASE AND name = @n COLLATE NOCASE"),
                            "@t", table, "@n", "tsql_default_" & table & "_" & column)
            Using r = cmd.ExecuteReader()
                While r.Read() : names.Add(r.GetString(0)) : End While
            End Using
        End Using
        For Each n In names
            NonQuery(TSqlScript.Tokenize("DROP TRIGGER [" & n & "]"))
        Next
    End Sub

    Private Sub Drop(t As List(Of TSqlToken))
        Dim kind = t(1).Upper
        Dim i = 2
        Dim ifExists = False
        If i + 1 < t.Count AndAlso t(i).Upper = "IF" AndAlso t(i + 1).Upper = "EXISTS" Then ifExists = True : i += 2
        For Each part In TSqlScript.SplitCommas(TSqlTranslator.Normalize(t.Skip(i).ToList()))
            If part.Count = 0 Then Continue For
            Dim name = part(0)
            Select Case kind
                Case "TABLE", "VIEW"
                    NonQuery(TSqlScript.Tokenize("DROP " & kind & If(ifExists, " IF EXISTS ", " ") & name.Value))
                Case "INDEX"
                    NonQuery(TSqlScript.Tokenize("DROP INDEX " & If(ifExists, "IF EXISTS ", "") & name.Value))
                Case "PROCEDURE", "PROC", "TYPE", "TRIGGER", "FUNCTION"
                    Dim type = If(kind = "TRIGGER", "TR", If(kind = "FUNCTION", "FN", If(kind = "TYPE", "TT", "P")))
                    Dim n = NonQuery(TSqlScript.Tokenize("DELETE FROM [tsql_objects] WHERE name = @n AND type = @t"), "@n", name.Name, "@t", type)
                    If n = 0 AndAlso type = "TR" Then
                        n = Convert.ToInt32(Scalar(TSqlScript.Tokenize("SELECT COUNT(*) FROM sqlite_master WHERE type = 'trigger' AND name = @n COLLATE NOCASE"), "@n", name.Name))
                        If n > 0 Then NonQuery(TSqlScript.Tokenize("DROP TRIGGER [" & name.Name & "]"))
                    End If
                    If n = 0 AndAlso Not ifExists Then
                        Throw New SqliteException(String.Format("Cannot drop the {0} '{1}', because it does not exist or you do not have permission.", kind.ToLowerInvariant(), name.Name))
                    End If
                Case Else
                    Throw New NotSupportedException("DROP " & kind)
            End Select
        Next
    End Sub

#End Region

#Region "EXEC and procedures"

    Private Sub Exec(t As List(Of TSqlToken))
        If t.Count = 0 Then Return
        ' EXEC (@sql) / EXEC ('...'): dynamic SQL in a scope of its own
        If t(0).Value = "(" Then
            Dim text = Evaluate(t.GetRange(1, TSqlScript.Closing(t, 0) - 1))
            If text Is Nothing OrElse TypeOf text Is DBNull Then Return
            Dim inner As New TSqlBatchRunner(_conn, _tran)
            inner.RunBatch(text.ToString(), New Dictionary(Of String, Object))
            Take(inner)
            Return
        End If
        Dim k = 0
        If t.Count > 2 AndAlso t(0).Value.StartsWith("@") AndAlso t(1).Value = "=" Then k = 2
        Dim nameEnd = k
        While nameEnd + 1 < t.Count AndAlso t(nameEnd + 1).Value = "." : nameEnd += 2 : End While
        Dim name = TSqlTranslator.ObjectName(TSqlScript.Join(t.GetRange(k, nameEnd - k + 1)))
        Dim args As New List(Of KeyValuePair(Of String, Object))
        Dim position = 0
        For Each a In TSqlScript.SplitCommas(t.Skip(nameEnd + 1).ToList())
            If a.Count = 0 Then Continue For
            If a(a.Count - 1).Is_("OUTPUT", "OUT") Then a.RemoveAt(a.Count - 1)
            Dim argName As String = Nothing
            If a.Count > 2 AndAlso a(0).Value.StartsWith("@") AndAlso a(1).Value = "=" Then
                argName = a(0).Value
                a = a.Skip(2).ToList()
            End If
            Dim value As Object
            If a.Count = 1 AndAlso a(0).Kind = TSqlToken.Kinds.Word AndAlso _tables.ContainsKey(a(0).Value) Then
                value = TableOf(a(0).Value)
            ElseIf a.Count = 1 AndAlso a(0).Upper = "DEFAULT" Then
                Continue For
            ElseIf a.Count = 1 AndAlso a(0).Kind = TSqlToken.Kinds.Word AndAlso Not a(0).Value.StartsWith("@") Then
                value = a(0).Value
            Else
                value = Evaluate(a)
            End If
            args.Add(New KeyValuePair(Of String, Object)(If(argName, "#" & position.ToString(CultureInfo.InvariantCulture)), value))
            position += 1
        Next
        Select Case name.ToLowerInvariant()
            Case "sp_rename"
                Rename(CStr(args(0).Value), CStr(args(1).Value), If(args.Count > 2, CStr(args(2).Value), Nothing))
            Case "sp_executesql"
                Dim inner As New TSqlBatchRunner(_conn, _tran)
                If args.Count > 1 Then
                    Dim declared = TSqlScript.SplitCommas(TSqlScript.Tokenize(CStr(args(1).Value)))
                    For p = 2 To args.Count - 1
                        Dim pname = If(args(p).Key.StartsWith("@"), args(p).Key, declared(p - 2)(0).Value)
                        If TypeOf args(p).Value Is DataTable Then
                            inner._tables(pname) = inner.FillTable(pname, DirectCast(args(p).Value, DataTable), declared.First(Function(x) x(0).Value.Equals(pname, StringComparison.OrdinalIgnoreCase))(1).Name)
                        Else
                            inner._vars(pname) = args(p).Value
                        End If
                    Next
                End If
                inner.RunList(TSqlScript.Parse(CStr(args(0).Value)))
                inner.DropTables()
                Take(inner)
            Case Else
                CallProcedure(name, args)
        End Select
    End Sub

    Private Sub Take(inner As TSqlBatchRunner)
        If Result Is Nothing Then Result = inner.Result
        If inner.RowsAffected >= 0 Then Count(inner.RowsAffected)
    End Sub

    Private Sub Rename(oldName As String, newName As String, type As String)
        Dim parts = TSqlScript.Tokenize(oldName).Where(Function(x) x.Value <> ".").Select(Function(x) x.Name).ToList()
        If parts.Count > 0 AndAlso parts(0).ToLowerInvariant() = "dbo" AndAlso parts.Count > 1 Then parts.RemoveAt(0)
        If type IsNot Nothing AndAlso type.ToUpperInvariant() = "COLUMN" Then
            NonQuery(TSqlScript.Tokenize(String.Format("ALTER TABLE [{0}] RENAME COLUMN [{1}] TO [{2}]", parts(0), parts(1), newName)))
        ElseIf Convert.ToInt64(Scalar(TSqlScript.Tokenize("SELECT COUNT(*) FROM sqlite_master WHERE type = 'table' AND name = @n COLLATE NOCASE"), "@n", parts(0))) > 0 Then
            NonQuery(TSqlScript.Tokenize(String.Format("ALTER TABLE [{0}] RENAME TO [{1}]", parts(0), newName)))
        ElseIf NonQuery(TSqlScript.Tokenize("UPDATE [tsql_objects] SET name = @m WHERE name = @n"), "@n", parts(0), "@m", newName) = 0 Then
            Throw New SqliteException(String.Format("No item by the name of '{0}' could be found in the current database.", oldName))
        End If
    End Sub

    Private Function Definition(name As String, type As String) As String
        Dim d = Scalar(TSqlScript.Tokenize("SELECT definition FROM [tsql_objects] WHERE name = @n AND type = @t"), "@n", name, "@t", type)
        Return If(TypeOf d Is String, CStr(d), Nothing)
    End Function

    ''' <summary>
    ''' Runs the body of a stored procedure in a scope of its own. Arguments are named (@x) or
    ''' positional (#0, #1, ...); a DataTable argument fills a temporary table of the parameter's
    ''' table type, which the body then reads in place of the parameter.
    ''' </summary>
    Private Sub CallProcedure(name As String, args As List(Of KeyValuePair(Of String, Object)))
        Dim text = Definition(name, "P")
        If text Is Nothing Then Throw New SqliteException(String.Format("Could not find stored procedure '{0}'.", name))
        Dim t = TSqlScript.Tokenize(text)
        Dim i = t.FindIndex(Function(x) x.Is_("PROCEDURE", "PROC")) + 1
        While i + 1 < t.Count AndAlso t(i + 1).Value = "." : i += 2 : End While
        i += 1
        Dim depth = 0, asAt = -1
        For k = i To t.Count - 1
            If t(k).Value = "(" Then depth += 1
            If t(k).Value = ")" Then depth -= 1
            If depth = 0 AndAlso t(k).Upper = "AS" Then asAt = k : Exit For
        Next
        Dim header = t.GetRange(i, asAt - i)
        If header.Count > 1 AndAlso header(0).Value = "(" AndAlso TSqlScript.Closing(header, 0) = header.Count - 1 Then header = header.GetRange(1, header.Count - 2)
        Dim inner As New TSqlBatchRunner(_conn, _tran)
        Dim position = 0
        For Each p In TSqlScript.SplitCommas(header)
            If p.Count = 0 Then Continue For
            Dim pname = p(0).Value
            Dim given = args.Where(Function(a) a.Key.Equals(pname, StringComparison.OrdinalIgnoreCase) OrElse a.Key = "#" & position.ToString(CultureInfo.InvariantCulture)).ToList()
            Dim typeTokens = p.Skip(1).Where(Function(x) x.Upper <> "AS").ToList()
            Dim typeName = TSqlTranslator.Normalize(typeTokens)(0).Name
            If p.Any(Function(x) x.Upper = "READONLY") OrElse Definition(typeName, "TT") IsNot Nothing Then
                Dim dt = If(given.Count > 0, TryCast(given(0).Value, DataTable), Nothing)
                inner._tables(pname) = inner.FillTable(pname, If(dt, New DataTable), typeName)
            ElseIf given.Count > 0 Then
                inner._vars(pname) = given(0).Value
            Else
                Dim eq = p.FindIndex(Function(x) x.Value = "=")
                If eq < 0 Then Throw New SqliteException(String.Format("Procedure or function '{0}' expects parameter '{1}', which was not supplied.", name, pname))
                inner._vars(pname) = inner.Evaluate(p.Skip(eq + 1).Where(Function(x) Not x.Is_("OUTPUT", "OUT", "READONLY")).ToList())
            End If
            position += 1
        Next
        For Each a In args
            If a.Key.StartsWith("@") AndAlso Not inner._vars.ContainsKey(a.Key) AndAlso Not inner._tables.ContainsKey(a.Key) Then
                Throw New SqliteException(String.Format("Procedure or function {0} has too many arguments specified.", name))
            End If
        Next
        Try
            inner.RunList(TSqlScript.Parse(t.Skip(asAt + 1).ToList()))
        Finally
            inner.DropTables()
        End Try
        Take(inner)
    End Sub

    ''' <summary>A temporary table of the table type, filled from the DataTable by column name.</summary>
    Private Function FillTable(param As String, dt As DataTable, typeName As String) As String
        Dim typeText As String = Definition(typeName, "TT")
        If typeText Is Nothing Then Throw New SqliteException(String.Format("Column, parameter, or variable {0}: Cannot find data type {1}.", param, typeName))
        Dim table = "[#tvp_" & param.TrimStart("@"c) & "_" & Threading.Interlocked.Increment(_tempCounter) & "]"
        Dim defs = TSqlScript.Tokenize(typeText)
        CreateTable(table, defs, True)
        Dim columns = TSqlScript.SplitCommas(defs.GetRange(1, defs.Count - 2)).Where(Function(d) d.Count > 0 AndAlso Not d(0).Is_("CONSTRAINT", "PRIMARY", "UNIQUE", "INDEX", "CHECK")).Select(Function(d) d(0).Name).ToList()
        Dim used = columns.Where(Function(c) dt.Columns.Contains(c)).ToList()
        If used.Count > 0 Then
            Using cmd = _conn.CreateCommand()
                cmd.Transaction = _tran
                cmd.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", table,
                                                String.Join(", ", used.Select(Function(c) "[" & c & "]")), String.Join(", ", used.Select(Function(c, n) "@p" & n)))
                For Each row As DataRow In dt.Rows
                    If row.RowState = DataRowState.Deleted Then Continue For
                    cmd.Parameters.Clear()
                    For n = 0 To used.Count - 1
                        cmd.Parameters.AddWithValue("@p" & n, ToDbValue(row(used(n))))
                    Next
                    cmd.ExecuteNonQuery()
                Next
            End Using
        End If
        Return table
    End Function

    Private Function TableOf(variable As String) As DataTable
        Using cmd = Command(TSqlScript.Tokenize("SELECT * FROM " & _tables(variable)))
            Using r = cmd.ExecuteReader()
                Return Copy(r)
            End Using
        End Using
    End Function

    Private Sub DropTables()
        For Each table In _tables.Values
            NonQuery(TSqlScript.Tokenize("DROP TABLE IF EXISTS " & table))
        Next
        _tables.Clear()
    End Sub

#End Region

#Region "Running SQLite commands"

    ''' <summary>A command with the text of the tokens; table variables become their tables, and the @variables used are bound.</summary>
    Private Function Command(t As List(Of TSqlToken), ParamArray extra() As Object) As SqliteCommand
        Dim cmd = _conn.CreateCommand()
        cmd.Transaction = _tran
        Dim used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim text As New List(Of TSqlToken)
        For Each tk In t
            If tk.Kind = TSqlToken.Kinds.Word AndAlso tk.Value.StartsWith("@") Then
                If _tables.ContainsKey(tk.Value) Then
                    text.Add(New TSqlToken(TSqlToken.Kinds.Quoted, _tables(tk.Value)))
                    Continue For
                End If
                used.Add(tk.Value)
            End If
            text.Add(tk)
        Next
        cmd.CommandText = TSqlScript.Join(text)
        For k = 0 To extra.Length - 2 Step 2
            cmd.Parameters.AddWithValue(CStr(extra(k)), ToDbValue(extra(k + 1)))
            used.Remove(CStr(extra(k)))
        Next
        For Each name In used
            Dim value As Object = Nothing
            If Not _vars.TryGetValue(name, value) Then Throw New SqliteException(String.Format("Must declare the scalar variable ""{0}"".", name))
            cmd.Parameters.AddWithValue(name, ToDbValue(value))
        Next
        Return cmd
    End Function

    Private Function NonQuery(t As List(Of TSqlToken), ParamArray extra() As Object) As Integer
        Using cmd = Command(t, extra)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function Scalar(t As List(Of TSqlToken), ParamArray extra() As Object) As Object
        Using cmd = Command(t, extra)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Values as the stand-in stores them: dates as text in one layout, GUIDs as upper-case text, flags as 0/1.</summary>
    Public Shared Function ToDbValue(value As Object) As Object
        If value Is Nothing Then Return DBNull.Value
        If TypeOf value Is Date Then Return FormatDate(CDate(value))
        If TypeOf value Is Guid Then Return value.ToString().ToUpperInvariant()
        If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
        If TypeOf value Is [Enum] Then Return Convert.ToInt64(value)
        If TypeOf value Is Char Then Return value.ToString()
        If TypeOf value Is TimeSpan Then Return DirectCast(value, TimeSpan).ToString()
        If TypeOf value Is Decimal Then Return Convert.ToDouble(value)
        If TypeOf value Is Drawing.Image Then
            Using ms As New IO.MemoryStream
                DirectCast(value, Drawing.Image).Save(ms, Drawing.Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End If
        Return value
    End Function

#End Region

End Class
