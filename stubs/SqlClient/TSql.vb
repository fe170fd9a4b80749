' A stand-in for SQL Server: this part turns the project's T-SQL into SQLite's dialect and
' registers on each connection the SQL Server functions that SQLite lacks (see shared/TSQL.md).
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Namespace System.Data.SqlClient

    Friend Module TSql

        Private ReadOnly TextCalls As String() = {"isnull", "cast", "convert", "left", "right", "substring", "ltrim", "rtrim", "replace", "upper", "lower"}
        Private ReadOnly CharTypes As String() = {"char", "nchar", "varchar", "nvarchar", "text", "ntext"}
        Private ReadOnly Culture As CultureInfo = CultureInfo.InvariantCulture
        Private ReadOnly LikeCache As New Concurrent.ConcurrentDictionary(Of String, Regex)

#Region "Tokens"
        ''' <summary>Splits SQL into tokens: blanks, comments, 'strings', [names], words, numbers and single marks.</summary>
        Friend Function Tokenize(sql As String) As List(Of String)
            Dim list As New List(Of String)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                ElseIf c = "-"c AndAlso j < sql.Length AndAlso sql(j) = "-"c Then
                    While j < sql.Length AndAlso sql(j) <> vbLf : j += 1 : End While
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < sql.Length AndAlso sql(j) = "'"c AndAlso (i = 0 OrElse Not IsWordChar(sql(i - 1)))) Then
                    If c <> "'"c Then i += 1 : j += 1
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then j += 2 : Continue While
                            j += 1 : Exit While
                        End If
                        j += 1
                    End While
                ElseIf c = "["c Then
                    While j < sql.Length AndAlso sql(j - 1) <> "]"c : j += 1 : End While
                ElseIf IsWordChar(c) Then
                    While j < sql.Length AndAlso IsWordChar(sql(j)) : j += 1 : End While
                ElseIf (c = "<"c OrElse c = ">"c OrElse c = "!"c) AndAlso j < sql.Length AndAlso (sql(j) = "="c OrElse sql(j) = ">"c) Then
                    j += 1
                End If
                list.Add(sql.Substring(i, j - i))
                i = j
            End While
            Return list
        End Function

        Private Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
        End Function

        Private Function Blank(t As String) As Boolean
            Return t.Length = 0 OrElse Char.IsWhiteSpace(t(0)) OrElse t.StartsWith("--")
        End Function

        Private Function Nxt(t As List(Of String), i As Integer) As Integer
            i += 1
            While i < t.Count AndAlso Blank(t(i)) : i += 1 : End While
            Return i
        End Function

        Private Function Prv(t As List(Of String), i As Integer) As Integer
            i -= 1
            While i >= 0 AndAlso Blank(t(i)) : i -= 1 : End While
            Return i
        End Function

        Private Function Tok(t As List(Of String), i As Integer) As String
            If i < 0 OrElse i >= t.Count Then Return ""
            Return t(i).ToLowerInvariant()
        End Function

        Private Function IsString(s As String) As Boolean
            Return s.StartsWith("'")
        End Function

        Private Function IsNumber(s As String) As Boolean
            Return s.Length > 0 AndAlso Char.IsDigit(s(0))
        End Function

        ''' <summary>The index of the bracket that closes (or opens) the one at i.</summary>
        Private Function Match(t As List(Of String), i As Integer) As Integer
            Dim stepBy As Integer = If(t(i) = "(", 1, -1)
            Dim depth As Integer = 0
            While i >= 0 AndAlso i < t.Count
                If t(i) = "(" Then depth += stepBy
                If t(i) = ")" Then depth -= stepBy
                If depth = 0 Then Return i
                i += stepBy
            End While
            Return i
        End Function

        ''' <summary>The top-level arguments of the call whose "(" is at open: (first, last) token pairs.</summary>
        Private Function Args(t As List(Of String), open As Integer) As List(Of Integer())
            Dim result As New List(Of Integer())
            Dim close As Integer = Match(t, open)
            Dim start As Integer = open + 1
            Dim i As Integer = start
            While i <= close
                If t(i) = "(" Then
                    i = Match(t, i)
                ElseIf t(i) = "," OrElse i = close Then
                    result.Add({start, i - 1})
                    start = i + 1
                End If
                i += 1
            End While
            Return result
        End Function
#End Region

#Region "Translation"
        ''' <summary>Rewrites one command text from T-SQL into SQLite's dialect.</summary>
        Friend Function Translate(sql As String) As String
            Dim t As List(Of String) = Tokenize(sql)
            If Tok(t, Nxt(t, -1)) = "if" Then t = IfExists(t)
            t = Compute(t)
            If Tok(t, Nxt(t, -1)) = "create" AndAlso Tok(t, Nxt(t, Nxt(t, -1))) = "table" Then Return Table(t)
            Top(t)
            Concatenation(t)
            For i As Integer = 0 To t.Count - 1
                Dim w As String = t(i).ToLowerInvariant()
                Dim n As Integer = Nxt(t, i)
                If w = "@@identity" Then
                    t(i) = "last_insert_rowid()"
                ElseIf w.StartsWith("@") Then
                    t(i) = w
                ElseIf Tok(t, n) <> "(" OrElse Tok(t, Prv(t, i)) = "." Then
                    Continue For
                ElseIf w = "isnull" Then
                    t(i) = "ifnull"
                ElseIf w = "left" OrElse w = "right" Then
                    t(i) = "tsql_" & w
                    If IsNumberComparison(t, Match(t, n)) Then
                        t(i) = "cast(" & t(i)
                        t(Match(t, n)) = ") as numeric)"
                    End If
                ElseIf w = "datepart" OrElse w = "datediff" OrElse w = "convert" Then
                    Dim a As Integer() = Args(t, n)(0)
                    Dim type As New StringBuilder
                    For k As Integer = a(0) To a(1)
                        If Not Blank(t(k)) Then type.Append(t(k))
                        t(k) = ""
                    Next
                    t(a(0)) = "'" & type.ToString() & "'"
                End If
            Next
            InsertColumns(t)
            Return String.Concat(t)
        End Function

        Private Function IsNumberComparison(t As List(Of String), close As Integer) As Boolean
            Dim op As String = Tok(t, Nxt(t, close))
            Return (op = "=" OrElse op = "<>" OrElse op = "<" OrElse op = ">" OrElse op = "<=" OrElse op = ">=") AndAlso IsNumber(Tok(t, Nxt(t, Nxt(t, close))))
        End Function

        ''' <summary>IF EXISTS (query) BEGIN SELECT a END ELSE BEGIN SELECT b END.</summary>
        Private Function IfExists(t As List(Of String)) As List(Of String)
            Dim open As Integer = Nxt(t, Nxt(t, Nxt(t, -1)))
            Dim close As Integer = Match(t, open)
            Dim values As New List(Of String)
            For i As Integer = close + 1 To t.Count - 1
                If Not Blank(t(i)) AndAlso Array.IndexOf({"begin", "select", "end", "else"}, t(i).ToLowerInvariant()) < 0 Then values.Add(t(i))
            Next
            Dim result As New List(Of String) From {"SELECT CASE WHEN EXISTS "}
            result.AddRange(t.GetRange(open, close - open + 1))
            result.Add(" THEN " & values(0) & " ELSE " & values(1) & " END")
            Return result
        End Function

        ''' <summary>query COMPUTE agg(col): the query, then the aggregate over its rows.</summary>
        Private Function Compute(t As List(Of String)) As List(Of String)
            Dim at As Integer = t.FindIndex(Function(x) x.ToLowerInvariant() = "compute")
            If at < 0 Then Return t
            Dim query As List(Of String) = t.GetRange(0, at)
            Dim result As New List(Of String)(query)
            result.AddRange({";", " SELECT "})
            result.AddRange(t.GetRange(at + 1, t.Count - at - 1))
            result.AddRange({" FROM ", "("})
            result.AddRange(query)
            result.Add(")")
            Return result
        End Function

        ''' <summary>SELECT [DISTINCT] TOP n ...: the n moves to a LIMIT at the end of that statement.</summary>
        Private Sub Top(t As List(Of String))
            For i As Integer = 0 To t.Count - 1
                If Tok(t, i) <> "top" Then Continue For
                Dim before As Integer = Prv(t, i)
                If Tok(t, before) = "distinct" Then before = Prv(t, before)
                If Tok(t, before) <> "select" Then Continue For
                Dim n As Integer = Nxt(t, i)
                Dim count As String = t(n)
                t(i) = "" : t(n) = ""
                Dim depth As Integer = 0
                Dim j As Integer = n + 1
                While j < t.Count
                    If t(j) = "(" Then depth += 1
                    If t(j) = ")" Then depth -= 1
                    If depth < 0 OrElse (depth = 0 AndAlso t(j) = ";") Then Exit While
                    j += 1
                End While
                t.Insert(j, " LIMIT " & count & " ")
            Next
        End Sub

        ''' <summary>The last token of the operand that starts at i, or (backward) the first token of the one that ends at i.</summary>
        Private Function Operand(t As List(Of String), i As Integer, forward As Boolean) As Integer
            If i < 0 OrElse i >= t.Count Then Return i
            Dim w As String = Tok(t, i)
            If forward Then
                If w = "(" Then Return Match(t, i)
                If w = "case" Then
                    Dim depth As Integer = 0
                    For j As Integer = i To t.Count - 1
                        If Tok(t, j) = "case" Then depth += 1
                        If Tok(t, j) = "end" Then depth -= 1
                        If depth = 0 Then Return j
                    Next
                End If
                If Tok(t, Nxt(t, i)) = "(" Then Return Match(t, Nxt(t, i))
                While Tok(t, i + 1) = "." : i += 2 : End While
                Return i
            Else
                If w = ")" Then
                    Dim open As Integer = Match(t, i)
                    Dim name As Integer = Prv(t, open)
                    If name >= 0 AndAlso Char.IsLetter(t(name)(0)) AndAlso Array.IndexOf({"in", "exists", "and", "or", "when", "then", "else", "select", "on"}, Tok(t, name)) < 0 Then Return name
                    Return open
                End If
                If w = "end" Then
                    Dim depth As Integer = 0
                    For j As Integer = i To 0 Step -1
                        If Tok(t, j) = "end" Then depth += 1
                        If Tok(t, j) = "case" Then depth -= 1
                        If depth = 0 Then Return j
                    Next
                End If
                While Tok(t, i - 1) = "." : i -= 2 : End While
                Return i
            End If
        End Function

        ''' <summary>True when the operand starting at i is a string literal or a call that gives text.</summary>
        Private Function IsText(t As List(Of String), i As Integer) As Boolean
            If i < 0 OrElse i >= t.Count Then Return False
            If IsString(t(i)) Then Return True
            Dim name As String = Tok(t, i)
            Dim open As Integer = Nxt(t, i)
            If Tok(t, open) <> "(" OrElse Array.IndexOf(TextCalls, name) < 0 Then Return False
            Dim a As List(Of Integer()) = Args(t, open)
            Select Case name
                Case "isnull" : Return IsText(t, Nxt(t, a(a.Count - 1)(0) - 1))
                Case "convert" : Return Array.IndexOf(CharTypes, Tok(t, Nxt(t, open))) >= 0
                Case "cast"
                    Dim close As Integer = Match(t, open)
                    For k As Integer = close - 1 To open Step -1
                        If Tok(t, k) = "as" Then Return Array.IndexOf(CharTypes, Tok(t, Nxt(t, k))) >= 0
                    Next
                    Return False
                Case Else : Return True
            End Select
        End Function

        ''' <summary>"+" joins text where an operand is text, and along the whole chain it belongs to.</summary>
        Private Sub Concatenation(t As List(Of String))
            Dim plus As New List(Of Integer)
            Dim text As New List(Of Boolean)
            For i As Integer = 0 To t.Count - 1
                If t(i) <> "+" Then Continue For
                Dim left As Integer = Operand(t, Prv(t, i), False)
                plus.Add(i)
                text.Add(IsText(t, left) OrElse IsText(t, Nxt(t, i)))
            Next
            Dim changed As Boolean = True
            While changed
                changed = False
                For k As Integer = 0 To plus.Count - 2
                    Dim rightEnd As Integer = Operand(t, Nxt(t, plus(k)), True)
                    If Nxt(t, rightEnd) = plus(k + 1) AndAlso text(k) <> text(k + 1) Then
                        text(k) = True : text(k + 1) = True : changed = True
                    End If
                Next
            End While
            For k As Integer = 0 To plus.Count - 1
                If text(k) Then t(plus(k)) = "||"
            Next
        End Sub

        ''' <summary>INSERT INTO T (B.a, B.b): SQL Server ignores the qualifiers; SQLite refuses them.</summary>
        Private Sub InsertColumns(t As List(Of String))
            For i As Integer = 0 To t.Count - 1
                If Tok(t, i) <> "insert" Then Continue For
                Dim open As Integer = Nxt(t, Nxt(t, Nxt(t, i)))
                If Tok(t, open) <> "(" Then Continue For
                For k As Integer = open To Match(t, open)
                    If t(k) = "." Then t(k) = "" : t(k - 1) = ""
                Next
            Next
        End Sub

        ''' <summary>CREATE TABLE: identity keys become SQLite's AUTOINCREMENT keys; text columns ignore case.</summary>
        Private Function Table(t As List(Of String)) As String
            Dim open As Integer = t.IndexOf("(")
            For Each a As Integer() In Args(t, open)
                Dim name As Integer = Nxt(t, a(0) - 1)
                Dim type As Integer = Nxt(t, name)
                If t.GetRange(a(0), a(1) - a(0) + 1).Exists(Function(x) x.ToLowerInvariant() = "identity") Then
                    ' Everything after the column name is blanked, so the seed and increment of
                    ' IDENTITY(100, 5) are lost and keys start at 1 and step by 1, unlike SQL
                    ' Server.
                    For k As Integer = type To a(1) : t(k) = "" : Next
                    t(type) = "integer PRIMARY KEY AUTOINCREMENT"
                ElseIf Array.IndexOf(CharTypes, Tok(t, type)) >= 0 Then
                    Dim size As Integer = Nxt(t, type)
                    If Tok(t, size) = "(" Then
                        If Tok(t, Nxt(t, size)) = "max" Then
                            For k As Integer = size To Match(t, size) : t(k) = "" : Next
                        Else
                            type = Match(t, size)
                        End If
                    End If
                    t(type) &= " COLLATE CI_AS"
                End If
            Next
            Return String.Concat(t)
        End Function
#End Region


#Region "Functions and values"
        ''' <summary>Registers SQL Server's functions, LIKE without regard to case and the CI_AS collation.</summary>
        Friend Sub Register(c As SqliteConnection)
            ' Trailing spaces count in this collation, so 'a' and 'a ' differ. SQL Server pads the
            ' shorter string before comparing with = and treats them as equal.
            c.CreateCollation("CI_AS", Function(a, b) String.Compare(a, b, Culture, CompareOptions.IgnoreCase))
            ' The value goes through Stored, which writes whole seconds as text, and only the date
            ' at exact midnight. SQL Server's GETDATE gives a datetime with fractional seconds.
            c.CreateFunction("getdate", Function() Stored(DateTime.Now))
            c.CreateFunction("len", Function(s As Object) If(IsNull(s), Nothing, CObj(Str(s).TrimEnd(" "c).Length)))
            ' Only the two-argument form is registered here. SQL Server also accepts a third
            ' argument, the position to start searching from.
            c.CreateFunction("charindex", Function(a As Object, s As Object) If(IsNull(a) OrElse IsNull(s), Nothing, CObj(Str(s).IndexOf(Str(a), StringComparison.OrdinalIgnoreCase) + 1)))
            c.CreateFunction("tsql_left", Function(s As Object, n As Object) If(IsNull(s) OrElse IsNull(n), Nothing, Str(s).Substring(0, Math.Min(CInt(n), Str(s).Length))))
            c.CreateFunction("tsql_right", Function(s As Object, n As Object) If(IsNull(s) OrElse IsNull(n), Nothing, Str(s).Substring(Math.Max(0, Str(s).Length - CInt(n)))))
            c.CreateFunction("datepart", Function(unit As String, d As Object) If(IsNull(d), Nothing, CObj(DatePart(unit, ToDate(d)))))
            c.CreateFunction("datediff", Function(unit As String, a As Object, b As Object) If(IsNull(a) OrElse IsNull(b), Nothing, CObj(DateDiff(unit, ToDate(a), ToDate(b)))))
            ' The type argument is ignored, and a non-null value comes back as text. SQL Server
            ' converts to the named type, so convert(int, '5') gives an integer there.
            c.CreateFunction("convert", Function(type As String, x As Object) If(IsNull(x), Nothing, Str(x)))
            c.CreateFunction("convert", Function(type As String, x As Object, style As Object) If(IsNull(x), Nothing, Convert(x, CInt(style))))
            ' The pattern becomes a regex with only % and _ as wildcards. SQL Server also reads
            ' [abc] and [^abc] as character sets, which here match only as literal brackets.
            c.CreateFunction("like", Function(pattern As Object, s As Object) If(IsNull(pattern) OrElse IsNull(s), Nothing, CObj(IsLike(Str(s), Str(pattern)))))
        End Sub

        Private Function IsNull(x As Object) As Boolean
            Return x Is Nothing OrElse TypeOf x Is DBNull
        End Function

        Private Function Str(x As Object) As String
            Return System.Convert.ToString(x, Culture)
        End Function

        ''' <summary>Text as stored, or a number as SQL Server reads it: days since 1900-01-01.</summary>
        Private Function ToDate(x As Object) As DateTime
            If TypeOf x Is String Then Return DateTime.Parse(CStr(x), Culture)
            Return New DateTime(1900, 1, 1).AddDays(System.Convert.ToDouble(x))
        End Function

        ''' <summary>
        ''' Units not listed, such as week, quarter, dayofyear or weekday, fall to seconds here. SQL
        ''' Server returns those parts and raises an error for a unit it does not know.
        ''' </summary>
        Private Function DatePart(unit As String, d As DateTime) As Integer
            Select Case unit.ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return d.Year
                Case "month", "mm", "m" : Return d.Month
                Case "day", "dd", "d" : Return d.Day
                Case "hour", "hh" : Return d.Hour
                Case "minute", "mi", "n" : Return d.Minute
                Case Else : Return d.Second
            End Select
        End Function

        ''' <summary>The number of unit boundaries crossed between a and b, as SQL Server counts them.</summary>
        Private Function DateDiff(unit As String, a As DateTime, b As DateTime) As Long
            Dim days As Long = (b.Date - a.Date).Days
            Select Case unit.ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return b.Year - a.Year
                Case "month", "mm", "m" : Return (b.Year - a.Year) * 12 + b.Month - a.Month
                Case "day", "dd", "d" : Return days
                Case "hour", "hh" : Return days * 24 + b.Hour - a.Hour
                Case "minute", "mi", "n" : Return (days * 24 + b.Hour - a.Hour) * 60 + b.Minute - a.Minute
                Case Else : Return ((days * 24 + b.Hour - a.Hour) * 60 + b.Minute - a.Minute) * 60 + b.Second - a.Second
            End Select
        End Function

        ''' <summary>convert(type, date, style) for styles 126 (ISO 8601), 112 (yyyymmdd) and 8 (hh:mi:ss).</summary>
        Private Function Convert(x As Object, style As Integer) As String
            Dim d As DateTime = ToDate(x)
            Select Case style
                Case 126 : Return d.ToString(If(d.Millisecond = 0, "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff"), Culture)
                Case 112 : Return d.ToString("yyyyMMdd", Culture)
                Case 8 : Return d.ToString("HH:mm:ss", Culture)
                Case Else : Return Str(x)
            End Select
        End Function

        ''' <summary>LIKE with % and _ as wildcards, without regard to case, Greek letters included, final ς read as σ as the collation reads it.</summary>
        Private Function IsLike(s As String, pattern As String) As Boolean
            s = s.Replace("ς"c, "σ"c) : pattern = pattern.Replace("ς"c, "σ"c)
            Dim r As Regex = LikeCache.GetOrAdd(pattern, Function(p) New Regex("^" & Regex.Escape(p).Replace("%", ".*").Replace("_", ".") & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant))
            Return r.IsMatch(s)
        End Function

        ''' <summary>A parameter's value in the form SQLite stores: dates as text, flags as 1/0, whole decimals as integers.</summary>
        Friend Function Stored(v As Object) As Object
            If TypeOf v Is DateTime Then
                Dim d As DateTime = CDate(v)
                Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Culture)
            ElseIf TypeOf v Is Boolean Then
                Return If(CBool(v), 1L, 0L)
            ElseIf TypeOf v Is Decimal Then
                Dim m As Decimal = CDec(v)
                If m = Decimal.Truncate(m) Then Return CLng(m) Else Return CDbl(m)
            ElseIf TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                Return CLng(v)
            ElseIf TypeOf v Is Single Then
                Return CDbl(v)
            ElseIf TypeOf v Is Char OrElse TypeOf v Is Guid Then
                Return v.ToString()
            End If
            Return v
        End Function

        ''' <summary>The .NET type SqlClient gives for a declared SQL Server type. Nothing for an expression
        ''' column, and for an identity key, which SQLite reports as INTEGER just as it reports a whole-number expression.</summary>
        Friend Function ClrType(declared As String) As Type
            If declared = "INTEGER" OrElse declared = "REAL" OrElse declared = "TEXT" OrElse declared = "BLOB" Then Return Nothing
            Dim d As String = declared.ToLowerInvariant()
            ' Here time and datetimeoffset give DateTime, tinyint and smallint give Integer, real
            ' gives Double and uniqueidentifier gives String. SqlClient gives TimeSpan,
            ' DateTimeOffset, Byte, Int16, Single and Guid for these.
            If d.Contains("date") OrElse d.Contains("time") Then Return GetType(DateTime)
            If d = "bit" Then Return GetType(Boolean)
            If d = "bigint" Then Return GetType(Long)
            If d.EndsWith("int") OrElse d = "integer" Then Return GetType(Integer)
            If d = "decimal" OrElse d = "numeric" OrElse d.EndsWith("money") Then Return GetType(Decimal)
            If d = "float" OrElse d = "real" Then Return GetType(Double)
            If d.Contains("binary") OrElse d = "image" Then Return GetType(Byte())
            Return GetType(String)
        End Function

        ''' <summary>A stored value read back as the declared type; a whole number of an expression column
        ''' comes back as Integer where it fits, as SQL Server's int.</summary>
        Friend Function Typed(raw As Object, type As Type) As Object
            If type Is Nothing AndAlso TypeOf raw Is Long AndAlso CLng(raw) >= Integer.MinValue AndAlso CLng(raw) <= Integer.MaxValue Then Return CInt(raw)
            If type Is Nothing OrElse TypeOf raw Is DBNull OrElse raw.GetType() Is type Then Return raw
            If type Is GetType(DateTime) Then Return ToDate(raw)
            If type Is GetType(Boolean) AndAlso TypeOf raw Is String Then Return CBool(raw)
            Return System.Convert.ChangeType(raw, type, Culture)
        End Function
#End Region

    End Module

End Namespace
