' Stand-in for Microsoft SQL Server, because SQL Server can't be had here: the SQL Server
' functions that SQLite lacks, registered as SQLite functions (GETDATE, NEWID, DATEADD,
' DATEDIFF, DATEPART, CONVERT/CAST to dates and text, ISNUMERIC, QUOTENAME, SERVERPROPERTY), and
' SQL Server's case-insensitive text comparison: the collation TSQL_CI, UPPER/LOWER and LIKE.

Imports System.Globalization
Imports Mono.Data.Sqlite

Public Module TSqlFunctions

    ''' <summary>The one text layout of dates in the stand-in's files; it sorts like the dates.</summary>
    Public Const DateLayout As String = "yyyy-MM-dd HH:mm:ss.fff"

    Private _registered As Boolean

    Public Sub Register()
        SyncLock GetType(TSqlFunctions)
            If _registered Then Return
            For Each f In {GetType(GetDateFunction), GetType(GetUtcDateFunction), GetType(NewIdFunction), GetType(DateAddFunction), GetType(DateDiffFunction),
                           GetType(DatePartFunction), GetType(ConvertFunction), GetType(IsNumericFunction), GetType(QuoteNameFunction),
                           GetType(ServerPropertyFunction), GetType(YearFunction), GetType(MonthFunction), GetType(DayFunction),
                           GetType(DbNameFunction), GetType(DbCreatedFunction), GetType(CaseInsensitiveCollation),
                           GetType(UpperFunction), GetType(LowerFunction), GetType(LikeFunction), GetType(LikeEscapeFunction)}
                SqliteFunction.RegisterFunction(f)
            Next
            _registered = True
        End SyncLock
    End Sub

    Public Function ToDate(value As Object, ByRef result As Date) As Boolean
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
        If TypeOf value Is Date Then result = CDate(value) : Return True
        If TypeOf value Is Long OrElse TypeOf value Is Double OrElse TypeOf value Is Integer Then
            result = New Date(1900, 1, 1).AddDays(Convert.ToDouble(value)) : Return True
        End If
        Dim s = value.ToString().Trim()
        Return Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, result) OrElse
               Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, result)
    End Function

    Public Function FormatDate(d As Date) As String
        Return d.ToString(DateLayout, CultureInfo.InvariantCulture)
    End Function

    Private Function Part(value As Object) As String
        Select Case value.ToString().ToLowerInvariant()
            Case "yy", "yyyy", "year" : Return "year"
            Case "qq", "q", "quarter" : Return "quarter"
            Case "mm", "m", "month" : Return "month"
            Case "dy", "y", "dayofyear" : Return "dayofyear"
            Case "dd", "d", "day" : Return "day"
            Case "wk", "ww", "week" : Return "week"
            Case "dw", "weekday" : Return "weekday"
            Case "hh", "hour" : Return "hour"
            Case "mi", "n", "minute" : Return "minute"
            Case "ss", "s", "second" : Return "second"
            Case "ms", "millisecond" : Return "millisecond"
            Case Else : Return value.ToString().ToLowerInvariant()
        End Select
    End Function

    <SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class GetDateFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return FormatDate(Date.Now)
        End Function
    End Class

    <SqliteFunction(Name:="getutcdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class GetUtcDateFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return FormatDate(Date.UtcNow)
        End Function
    End Class

    <SqliteFunction(Name:="newid", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class NewIdFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return Guid.NewGuid().ToString().ToUpperInvariant()
        End Function
    End Class

    <SqliteFunction(Name:="dateadd", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class DateAddFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Date
            If Not ToDate(args(2), d) OrElse args(1) Is Nothing OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Dim n = Convert.ToDouble(args(1), CultureInfo.InvariantCulture)
            Select Case Part(args(0))
                Case "year" : d = d.AddYears(CInt(n))
                Case "quarter" : d = d.AddMonths(CInt(n) * 3)
                Case "month" : d = d.AddMonths(CInt(n))
                Case "week" : d = d.AddDays(n * 7)
                Case "hour" : d = d.AddHours(n)
                Case "minute" : d = d.AddMinutes(n)
                Case "second" : d = d.AddSeconds(n)
                Case "millisecond" : d = d.AddMilliseconds(n)
                Case Else : d = d.AddDays(n)
            End Select
            Return FormatDate(d)
        End Function
    End Class

    ''' <summary>Counts the boundaries of the part crossed between the two dates, as SQL Server does.</summary>
    <SqliteFunction(Name:="datediff", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class DateDiffFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim a, b As Date
            If Not ToDate(args(1), a) OrElse Not ToDate(args(2), b) Then Return DBNull.Value
            Select Case Part(args(0))
                Case "year" : Return CLng(b.Year - a.Year)
                Case "quarter" : Return CLng((b.Year - a.Year) * 4 + (b.Month - 1) \ 3 - (a.Month - 1) \ 3)
                Case "month" : Return CLng((b.Year - a.Year) * 12 + b.Month - a.Month)
                Case "week" : Return CLng((b.Date.AddDays(-b.DayOfWeek) - a.Date.AddDays(-a.DayOfWeek)).TotalDays / 7)
                Case "hour" : Return CLng(Math.Floor(b.Ticks / TimeSpan.TicksPerHour) - Math.Floor(a.Ticks / TimeSpan.TicksPerHour))
                Case "minute" : Return CLng(Math.Floor(b.Ticks / TimeSpan.TicksPerMinute) - Math.Floor(a.Ticks / TimeSpan.TicksPerMinute))
                Case "second" : Return CLng(Math.Floor(b.Ticks / TimeSpan.TicksPerSecond) - Math.Floor(a.Ticks / TimeSpan.TicksPerSecond))
                Case "millisecond" : Return CLng(Math.Floor(b.Ticks / TimeSpan.TicksPerMillisecond) - Math.Floor(a.Ticks / TimeSpan.TicksPerMillisecond))
                Case Else : Return CLng((b.Date - a.Date).TotalDays)
            End Select
        End Function
    End Class

    <SqliteFunction(Name:="datepart", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class DatePartFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Date
            If Not ToDate(args(1), d) Then Return DBNull.Value
            Select Case Part(args(0))
                Case "year" : Return CLng(d.Year)
                Case "quarter" : Return CLng((d.Month - 1) \ 3 + 1)
                Case "month" : Return CLng(d.Month)
                Case "dayofyear" : Return CLng(d.DayOfYear)
                Case "weekday" : Return CLng(d.DayOfWeek) + 1
                Case "week" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
                Case "hour" : Return CLng(d.Hour)
                Case "minute" : Return CLng(d.Minute)
                Case "second" : Return CLng(d.Second)
                Case "millisecond" : Return CLng(d.Millisecond)
                Case Else : Return CLng(d.Day)
            End Select
        End Function
    End Class

    <SqliteFunction(Name:="year", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class YearFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Date
            Return If(ToDate(args(0), d), CObj(CLng(d.Year)), DBNull.Value)
        End Function
    End Class

    <SqliteFunction(Name:="month", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class MonthFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Date
            Return If(ToDate(args(0), d), CObj(CLng(d.Month)), DBNull.Value)
        End Function
    End Class

    <SqliteFunction(Name:="day", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class DayFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Date
            Return If(ToDate(args(0), d), CObj(CLng(d.Day)), DBNull.Value)
        End Function
    End Class

    ''' <summary>
    ''' CONVERT/CAST to a date, time or text type: tsql_convert('type', value[, style]).
    ''' </summary>
    <SqliteFunction(Name:="tsql_convert", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class ConvertFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim type = args(0).ToString()
            Dim value = args(1)
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            Dim baseType = type.Split("("c)(0)
            Dim d As Date
            Select Case baseType
                Case "date"
                    Return If(ToDate(value, d), CObj(d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)), DBNull.Value)
                Case "datetime", "datetime2", "smalldatetime", "datetimeoffset"
                    Return If(ToDate(value, d), CObj(FormatDate(d)), DBNull.Value)
                Case "time"
                    Return If(ToDate(value, d), CObj(d.ToString("HH:mm:ss", CultureInfo.InvariantCulture)), DBNull.Value)
            End Select
            Dim text As String
            If TypeOf value Is Byte() Then
                text = System.Text.Encoding.Unicode.GetString(DirectCast(value, Byte()))
            Else
                text = Convert.ToString(value, CultureInfo.InvariantCulture)
            End If
            If args.Length > 2 AndAlso args(2) IsNot Nothing AndAlso Not TypeOf args(2) Is DBNull AndAlso ToDate(value, d) Then
                Select Case Convert.ToInt32(args(2))
                    Case 20, 120 : text = d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    Case 21, 121 : text = FormatDate(d)
                    Case 23 : text = d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                    Case 101 : text = d.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
                    Case 103 : text = d.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    Case 104 : text = d.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture)
                    Case 106 : text = d.ToString("dd MMM yyyy", CultureInfo.InvariantCulture)
                    Case 108 : text = d.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
                    Case 111 : text = d.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
                    Case 112 : text = d.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
                    Case 126, 127 : text = d.ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture)
                End Select
            End If
            Dim length = 30
            If type.Contains("(") Then
                Dim inner = type.Substring(type.IndexOf("("c) + 1).TrimEnd(")"c)
                If inner = "max" Then length = Integer.MaxValue Else Integer.TryParse(inner, length)
            ElseIf baseType = "text" OrElse baseType = "ntext" OrElse baseType = "xml" OrElse baseType = "uniqueidentifier" Then
                length = Integer.MaxValue
            End If
            Return If(text.Length > length, text.Substring(0, length), text)
        End Function
    End Class

    <SqliteFunction(Name:="isnumeric", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class IsNumericFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Double
            If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return 0L
            Return If(Double.TryParse(Convert.ToString(args(0), CultureInfo.InvariantCulture), NumberStyles.Any, CultureInfo.InvariantCulture, d), 1L, 0L)
        End Function
    End Class

    <SqliteFunction(Name:="quotename", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class QuoteNameFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return DBNull.Value
            Return "[" & args(0).ToString().Replace("]", "]]") & "]"
        End Function
    End Class

    <SqliteFunction(Name:="serverproperty", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class ServerPropertyFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Select Case args(0).ToString().ToLowerInvariant()
                Case "machinename", "servername" : Return Environment.MachineName
                Case Else : Return DBNull.Value
            End Select
        End Function
    End Class

    ''' <summary>Name of the database as the connection text names it; empty (the file itself) when it names none.</summary>
    <SqliteFunction(Name:="dbname", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class DbNameFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(TSqlBatchRunner.CurrentCatalog, "")
        End Function
    End Class

    <SqliteFunction(Name:="dbcreated", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class DbCreatedFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(TSqlBatchRunner.CurrentFile Is Nothing OrElse Not IO.File.Exists(TSqlBatchRunner.CurrentFile), CObj(DBNull.Value),
                      FormatDate(IO.File.GetCreationTime(TSqlBatchRunner.CurrentFile)))
        End Function
    End Class

    ''' <summary>Text compares as in SQL Server's default collation: any letter case, trailing spaces ignored.</summary>
    <SqliteFunction(Name:="TSQL_CI", FuncType:=FunctionType.Collation)>
    Public Class CaseInsensitiveCollation
        Inherits SqliteFunction
        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Return String.Compare(param1.TrimEnd(" "c), param2.TrimEnd(" "c), StringComparison.InvariantCultureIgnoreCase)
        End Function
    End Class

    <SqliteFunction(Name:="upper", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class UpperFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If TypeOf args(0) Is String Then Return CStr(args(0)).ToUpperInvariant()
            Return args(0)
        End Function
    End Class

    <SqliteFunction(Name:="lower", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class LowerFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If TypeOf args(0) Is String Then Return CStr(args(0)).ToLowerInvariant()
            Return args(0)
        End Function
    End Class

    Private ReadOnly _patterns As New Dictionary(Of String, Text.RegularExpressions.Regex)

    ''' <summary>T-SQL LIKE: % and _, [abc] and [^a-z] sets, any letter case.</summary>
    Public Function IsLike(pattern As Object, value As Object, escape As Char?) As Object
        If pattern Is Nothing OrElse TypeOf pattern Is DBNull OrElse value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
        Dim p = Convert.ToString(pattern, CultureInfo.InvariantCulture)
        Dim key = p & If(escape.HasValue, ChrW(0) & escape.Value, "")
        Dim re As Text.RegularExpressions.Regex = Nothing
        SyncLock _patterns
            If Not _patterns.TryGetValue(key, re) Then
                Dim sb As New Text.StringBuilder("^")
                Dim i = 0
                While i < p.Length
                    Dim c = p(i)
                    If escape.HasValue AndAlso c = escape.Value AndAlso i + 1 < p.Length Then
                        sb.Append(Text.RegularExpressions.Regex.Escape(p(i + 1).ToString())) : i += 2 : Continue While
                    End If
                    Select Case c
                        Case "%"c : sb.Append(".*")
                        Case "_"c : sb.Append(".")
                        Case "["c
                            Dim e = p.IndexOf("]"c, i + 1)
                            If e < 0 Then
                                sb.Append("\[")
                            Else
                                Dim inner = p.Substring(i + 1, e - i - 1)
                                sb.Append("[").Append(inner.Replace("\", "\\")).Append("]")
                                i = e
                            End If
                        Case Else : sb.Append(Text.RegularExpressions.Regex.Escape(c.ToString()))
                    End Select
                    i += 1
                End While
                re = New Text.RegularExpressions.Regex(sb.Append("$").ToString(), Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline Or Text.RegularExpressions.RegexOptions.CultureInvariant)
                _patterns(key) = re
            End If
        End SyncLock
        Return If(re.IsMatch(Convert.ToString(value, CultureInfo.InvariantCulture)), 1L, 0L)
    End Function

    ''' <summary>x LIKE pattern: SQLite calls like(pattern, x).</summary>
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class LikeFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return IsLike(args(0), args(1), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="like", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class LikeEscapeFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim e = Convert.ToString(args(2))
            Return IsLike(args(0), args(1), If(String.IsNullOrEmpty(e), CType(Nothing, Char?), e(0)))
        End Function
    End Class

End Module
