' Stand-in for Microsoft SQL Server (see Program.vb): runs the program's T-SQL on SQLite, rewriting
' only what SQLite lacks (string +, SELECT INTO, UPDATE FROM JOIN, IF OBJECT_ID/COL_LENGTH, ALTER
' TABLE forms, dbo., N'', dates in us_english forms, BACKUP/RESTORE, OPENROWSET over Excel, BULK
' INSERT from a text file).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Friend Class SqlError
    Inherits Exception
    ''' <summary>
    ''' Errors raised here without a number carry 0, whereas SQL Server gives each error its own
    ''' number.
    ''' </summary>
    Public ReadOnly Number As Integer
    Sub New(message As String, Optional number As Integer = 0)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Friend Enum Kind
    Int1
    Int2
    Int4
    Int8
    Bit
    Float
    Money
    Dec
    [Date]
    Text
    Bin
End Enum

Friend Class Col
    Public Name As String
    Public Kind As Kind
    Public Scale As Integer
    Public Max As Boolean
End Class

Friend Class ResultSet
    Public Columns As New List(Of Col)
    Public Rows As New List(Of Object())
End Class

' What one statement gave: a result set and/or a row count (-1: none), or an error.
Friend Class Outcome
    Public Result As ResultSet
    Public Count As Long = -1
    Public CurCmd As Integer
    Public ErrorText As String
End Class

' A token: w word, b [bracketed], q "quoted", s 'string' (Text holds the value), n number,
' p @parameter (Text holds the name without @), o operator or punctuation.
Friend Class Tok
    Public Kind As Char
    Public Text As String

    Sub New(k As Char, t As String)
        Kind = k
        Text = t
    End Sub

    Function Kw(word As String) As Boolean
        Return Kind = "w"c AndAlso String.Equals(Text, word, StringComparison.OrdinalIgnoreCase)
    End Function

    Function Sql() As String
        Select Case Kind
            Case "s"c : Return "'" & Text.Replace("'", "''") & "'"
            Case "b"c : Return "[" & Text.Replace("]", "]]") & "]"
            Case "q"c : Return """" & Text.Replace("""", """""") & """"
            Case "p"c : Return "@" & Text.ToLowerInvariant()
            Case Else : Return Text
        End Select
    End Function

    ReadOnly Property IsName As Boolean
        Get
            Return Kind = "w"c OrElse Kind = "b"c OrElse Kind = "q"c
        End Get
    End Property
End Class

' A statement, an IF (Cond + Body + ElseBody) or a BEGIN ... END block (Body only).
Friend Class Stmt
    Public Toks As List(Of Tok)
    Public Cond As List(Of Tok)
    Public Body As List(Of Stmt)
    Public ElseBody As List(Of Stmt)
End Class

Friend Class Engine
    Private ReadOnly Conn As SqliteConnection
    Private ReadOnly DbName As String
    Private Params As New Dictionary(Of String, Object)
    Private TempCount As Integer

    Sub New(conn As SqliteConnection, dbName As String)
        Me.Conn = conn
        Me.DbName = dbName
    End Sub

    Sub Close()
        Conn.Dispose()
    End Sub

    ' Runs one batch; stops at the first error, which becomes the last outcome.
    Function Run(sql As String, values As Dictionary(Of String, Object)) As List(Of Outcome)
        Dim outs As New List(Of Outcome)
        Params = New Dictionary(Of String, Object)
        If values IsNot Nothing Then
            For Each kv In values
                Params(kv.Key) = ParamValue(kv.Value)
            Next
        End If
        ' The batch ends at the first failing statement, whereas SQL Server goes on after the many
        ' errors that end only the statement.
        Try
            Dim toks = Tokenize(sql)
            Dim i = 0
            For Each s In ParseList(toks, i, False)
                Exec(s, outs)
            Next
        Catch ex As SqliteException
            ' The message text is SQLite's, not the message SQL Server gives for the same failure.
            outs.Add(New Outcome With {.ErrorText = SqliteText(ex)})
        Catch ex As Exception
            outs.Add(New Outcome With {.ErrorText = ex.Message})
        End Try
        Return outs
    End Function

    Private Shared Function SqliteText(ex As SqliteException) As String
        Dim m = Regex.Match(ex.Message, "^SQLite Error \d+: '(.*)'\.$", RegexOptions.Singleline)
        Return If(m.Success, m.Groups(1).Value, ex.Message)
    End Function

    ' Parameter values as SQLite stores them; dates become ISO text.
    Private Shared Function ParamValue(v As Object) As Object
        If v Is Nothing Then Return DBNull.Value
        ' A string parameter that reads as a date is sent as ISO text, so '1/2/2020' becomes
        ' '2020-01-02 00:00:00.000', whereas SQL Server keeps a string parameter as it was sent.
        If TypeOf v Is String Then Return DateText.Normalize(CStr(v))
        If TypeOf v Is DateTime Then Return DateText.ToIso(CDate(v))
        ' Decimal parameters become doubles, so digits beyond a double's precision are lost,
        ' unlike SQL Server's exact decimal.
        If TypeOf v Is Decimal Then Return CDbl(v)
        Return v
    End Function

    ' ---------------------------------------------------------------- tokens and statements

    Shared Function Tokenize(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                r.Add(New Tok("s"c, Quoted(sql, i, "'"c)))
            ElseIf c = "["c Then
                r.Add(New Tok("b"c, Quoted(sql, i, "]"c)))
            ElseIf c = """"c Then
                r.Add(New Tok("q"c, Quoted(sql, i, """"c)))
            ElseIf c = "@"c Then
                Dim s = i + 1
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_@#$".IndexOf(sql(i)) >= 0) : i += 1 : End While
                r.Add(New Tok("p"c, sql.Substring(s, i - s)))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim s = i
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
                r.Add(New Tok("n"c, sql.Substring(s, i - s)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim s = i
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_#$".IndexOf(sql(i)) >= 0) : i += 1 : End While
                r.Add(New Tok("w"c, sql.Substring(s, i - s)))
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "||" OrElse two = "!<" OrElse two = "!>" Then
                    r.Add(New Tok("o"c, two))
                    i += 2
                Else
                    r.Add(New Tok("o"c, c.ToString()))
                    i += 1
                End If
            End If
        End While
        Return r
    End Function

    ' Reads a quoted part starting at sql(i) (the opening quote); a doubled closing quote is one.
    Private Shared Function Quoted(sql As String, ByRef i As Integer, close As Char) As String
        Dim sb As New StringBuilder
        i += 1
        While i < sql.Length
            If sql(i) = close Then
                If i + 1 < sql.Length AndAlso sql(i + 1) = close Then
                    sb.Append(close)
                    i += 2
                    Continue While
                End If
                i += 1
                Return sb.ToString()
            End If
            sb.Append(sql(i))
            i += 1
        End While
        Throw New SqlError("Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
    End Function

    Private Shared Function ParseList(t As List(Of Tok), ByRef i As Integer, inBlock As Boolean) As List(Of Stmt)
        Dim list As New List(Of Stmt)
        While i < t.Count
            If t(i).Text = ";" AndAlso t(i).Kind = "o"c Then
                i += 1
            ElseIf inBlock AndAlso t(i).Kw("END") Then
                i += 1
                Exit While
            Else
                list.Add(ParseOne(t, i))
            End If
        End While
        Return list
    End Function

    Private Shared Function ParseOne(t As List(Of Tok), ByRef i As Integer) As Stmt
        If t(i).Kw("BEGIN") Then
            i += 1
            Return New Stmt With {.Body = ParseList(t, i, True)}
        End If
        If t(i).Kw("IF") Then
            i += 1
            Dim cond As New List(Of Tok)
            Dim depth = 0
            While i < t.Count AndAlso Not (depth = 0 AndAlso cond.Count > 0 AndAlso StartsStmt(t, i, Nothing))
                If t(i).Text = "(" Then depth += 1
                If t(i).Text = ")" Then depth -= 1
                cond.Add(t(i))
                i += 1
            End While
            Dim s As New Stmt With {.Cond = cond, .Body = New List(Of Stmt)}
            If i < t.Count Then s.Body.Add(ParseOne(t, i))
            While i < t.Count AndAlso t(i).Text = ";" : i += 1 : End While
            If i < t.Count AndAlso t(i).Kw("ELSE") Then
                i += 1
                s.ElseBody = New List(Of Stmt)
                If i < t.Count Then s.ElseBody.Add(ParseOne(t, i))
            End If
            Return s
        End If
        Dim toks As New List(Of Tok) From {t(i)}
        Dim d = 0, caseDepth = 0
        i += 1
        While i < t.Count
            Dim k = t(i)
            If d = 0 AndAlso k.Kind = "o"c AndAlso k.Text = ";" Then Exit While
            If d = 0 AndAlso caseDepth = 0 AndAlso (k.Kw("END") OrElse k.Kw("ELSE") OrElse StartsStmt(t, i, toks)) Then Exit While
            If k.Kind = "o"c AndAlso k.Text = "(" Then d += 1
            If k.Kind = "o"c AndAlso k.Text = ")" Then d -= 1
            If k.Kw("CASE") Then caseDepth += 1
            If k.Kw("END") AndAlso caseDepth > 0 Then caseDepth -= 1
            toks.Add(k)
            i += 1
        End While
        Return New Stmt With {.Toks = toks}
    End Function

    ' True when the word at t(i) begins a new statement (T-SQL needs no separators); cur is the
    ' statement read so far, Nothing while reading an IF condition.
    Private Shared Function StartsStmt(t As List(Of Tok), i As Integer, cur As List(Of Tok)) As Boolean
        If t(i).Kind <> "w"c Then Return False
        Dim w = t(i).Text.ToUpperInvariant()
        Dim first = If(cur Is Nothing, "", cur(0).Text.ToUpperInvariant())
        Dim prev = If(i > 0, t(i - 1), Nothing)
        Dim nxt = If(i + 1 < t.Count, t(i + 1), Nothing)
        Select Case w
            Case "SELECT"
                If cur Is Nothing Then Return True
                If prev IsNot Nothing AndAlso (prev.Kw("UNION") OrElse prev.Kw("ALL") OrElse prev.Kw("EXCEPT") OrElse prev.Kw("INTERSECT") OrElse prev.Text = "(") Then Return False
                If first = "INSERT" OrElse first = "CREATE" Then Return HasTopLevel(cur, "SELECT") OrElse HasTopLevel(cur, "VALUES")
                Return True
            Case "INSERT", "UPDATE", "DELETE"
                Return Not (prev IsNot Nothing AndAlso (prev.Kw("ON") OrElse prev.Kw("BULK")))
            Case "SET"
                Return Not (first = "UPDATE" OrElse first = "ALTER")
            Case "ALTER", "DROP"
                Return Not (first = "ALTER" AndAlso nxt IsNot Nothing AndAlso (nxt.Kw("COLUMN") OrElse nxt.Kw("CONSTRAINT")))
            Case "CREATE", "USE", "BACKUP", "RESTORE", "IF", "BEGIN", "TRUNCATE", "DECLARE", "EXEC", "EXECUTE", "PRINT", "BULK"
                Return True
        End Select
        Return False
    End Function

    Private Shared Function HasTopLevel(toks As List(Of Tok), word As String) As Boolean
        Return TopIndex(toks, word, 0) >= 0
    End Function

    ' Index of the first word at parenthesis depth 0 from start on, or -1.
    Private Shared Function TopIndex(toks As List(Of Tok), word As String, start As Integer) As Integer
        Dim d = 0
        For i = start To toks.Count - 1
            If toks(i).Kind = "o"c AndAlso toks(i).Text = "(" Then d += 1
            If toks(i).Kind = "o"c AndAlso toks(i).Text = ")" Then d -= 1
            If d = 0 AndAlso toks(i).Kw(word) Then Return i
        Next
        Return -1
    End Function

    ' Index of the parenthesis closing the one at toks(open).
    Private Shared Function Closing(toks As List(Of Tok), open As Integer) As Integer
        Dim d = 0
        For i = open To toks.Count - 1
            If toks(i).Kind = "o"c AndAlso toks(i).Text = "(" Then d += 1
            If toks(i).Kind = "o"c AndAlso toks(i).Text = ")" Then
                d -= 1
                If d = 0 Then Return i
            End If
        Next
        Throw New SqlError("Incorrect syntax: missing ')'.")
    End Function

    ' Splits toks(from..till-1) at commas of depth 0.
    Private Shared Function SplitCommas(toks As List(Of Tok), from As Integer, till As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim d = 0
        For i = from To till - 1
            Dim k = toks(i)
            If k.Kind = "o"c AndAlso k.Text = "(" Then d += 1
            If k.Kind = "o"c AndAlso k.Text = ")" Then d -= 1
            If d = 0 AndAlso k.Kind = "o"c AndAlso k.Text = "," Then
                r.Add(New List(Of Tok))
            Else
                r(r.Count - 1).Add(k)
            End If
        Next
        Return r
    End Function

    Private Shared Function Join(toks As IEnumerable(Of Tok)) As String
        Return String.Join(" ", toks.Select(Function(k) k.Sql()))
    End Function

    ' ---------------------------------------------------------------- execution

    Private Sub Exec(s As Stmt, outs As List(Of Outcome))
        If s.Toks Is Nothing Then
            Dim body = s.Body
            If s.Cond IsNot Nothing AndAlso Not Condition(s.Cond) Then body = s.ElseBody
            If body IsNot Nothing Then
                For Each b In body
                    Exec(b, outs)
                Next
            End If
            Return
        End If
        Dim toks = NoDbo(s.Toks)
        Dim first = toks(0).Text.ToUpperInvariant()
        Select Case first
            ' USE does not switch databases, DECLARE keeps no variable, SET options have no effect
            ' and PRINT sends no message; each only adds an empty outcome.
            Case "USE", "SET", "PRINT", "DECLARE"
                outs.Add(New Outcome)
                Return
            Case "BACKUP"
                Backup(toks)
                outs.Add(New Outcome)
                Return
            Case "RESTORE"
                Restore(toks)
                outs.Add(New Outcome)
                Return
            Case "BULK"
                outs.Add(BulkInsert(toks))
                Return
            Case "ALTER"
                ' ALTER DATABASE changes nothing here.
                If toks.Count > 1 AndAlso toks(1).Kw("DATABASE") Then
                    outs.Add(New Outcome)
                    Return
                End If
                If toks.Count > 3 AndAlso toks(1).Kw("TABLE") Then
                    For Each sql In AlterTable(toks)
                        Query(sql, False)
                    Next
                    outs.Add(New Outcome)
                    Return
                End If
            Case "CREATE"
                If toks.Count > 1 AndAlso toks(1).Kw("TABLE") Then
                    Query(CreateTable(toks), False)
                    outs.Add(New Outcome)
                    Return
                End If
            Case "INSERT"
                Dim k = If(toks.Count > 2 AndAlso toks(1).Kw("INTO"), 2, 1)
                If toks.Count > k AndAlso toks(k).Kw("OPENROWSET") Then
                    outs.Add(ExportExcel(toks, k))
                    Return
                End If
            Case "SELECT"
                Dim into = TopIndex(toks, "INTO", 0)
                If into > 0 Then
                    outs.Add(SelectInto(toks, into))
                    Return
                End If
            Case "UPDATE"
                toks = UpdateFrom(toks)
            Case "TRUNCATE"
                toks = New List(Of Tok) From {New Tok("w"c, "DELETE"), New Tok("w"c, "FROM")}.Concat(toks.Skip(2)).ToList()
                first = "DELETE"
        End Select
        Dim temps As New List(Of String)
        Try
            toks = ReadRowsets(toks, temps)
            Dim o = Query(Translate(toks), True)
            Select Case first
                Case "SELECT" : o.CurCmd = &HC1
                Case "INSERT" : o.CurCmd = &HC3
                Case "DELETE" : o.CurCmd = &HC4
                Case "UPDATE" : o.CurCmd = &HC5
            End Select
            If o.Result IsNot Nothing Then
                o.Count = o.Result.Rows.Count
            ElseIf o.CurCmd = 0 Then
                o.Count = -1
            End If
            outs.Add(o)
        Finally
            For Each t In temps
                Query("DROP TABLE temp.[" & t & "]", False)
            Next
        End Try
    End Sub

    ' Runs one SQLite statement; returns its rows (typed for TDS) or its row count.
    Private Function Query(sql As String, Optional typed As Boolean = True) As Outcome
        Dim o As New Outcome
        Dim baseTables As New List(Of String), baseCols As New List(Of String), names As New List(Of String)
        Dim rows As New List(Of Object())
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = sql
            For Each kv In Params
                cmd.Parameters.AddWithValue("@" & kv.Key, kv.Value)
            Next
            Using r = cmd.ExecuteReader()
                If r.FieldCount = 0 Then
                    o.Count = r.RecordsAffected
                    Return o
                End If
                Dim schema = r.GetSchemaTable()
                For i = 0 To r.FieldCount - 1
                    names.Add(r.GetName(i))
                    baseTables.Add(If(TryCast(schema.Rows(i)("BaseTableName"), String), ""))
                    baseCols.Add(If(TryCast(schema.Rows(i)("BaseColumnName"), String), ""))
                Next
                While r.Read()
                    Dim vals(r.FieldCount - 1) As Object
                    For i = 0 To r.FieldCount - 1
                        Dim v = r.GetValue(i)
                        vals(i) = If(TypeOf v Is DBNull, Nothing, v)
                    Next
                    rows.Add(vals)
                End While
            End Using
        End Using
        Dim rs As New ResultSet With {.Rows = rows}
        For i = 0 To names.Count - 1
            Dim decl = If(baseTables(i) = "", Nothing, DeclType(baseTables(i), baseCols(i)))
            Dim name = names(i)
            ' SQL Server leaves every unaliased expression column unnamed; here only names
            ' containing a parenthesis are replaced, by the base column name, and others such as a
            ' + b keep their text.
            If name.Contains("("c) Then name = baseCols(i)
            rs.Columns.Add(New Col With {.Name = name, .Kind = Kind.Text})
            If typed Then TypeColumn(rs, i, decl)
        Next
        o.Result = rs
        Return o
    End Function

    ' The declared type of a table column, as written in CREATE TABLE.
    Private Function DeclType(table As String, column As String) As String
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = "SELECT type FROM pragma_table_info(@t) WHERE name = @c COLLATE NOCASE"
            cmd.Parameters.AddWithValue("@t", table)
            cmd.Parameters.AddWithValue("@c", column)
            Return TryCast(cmd.ExecuteScalar(), String)
        End Using
    End Function

    ' Gives column i its TDS type: the declared one when every value fits, else one inferred from
    ' the values; converts the values to match.
    Private Shared Sub TypeColumn(rs As ResultSet, i As Integer, decl As String)
        Dim c = rs.Columns(i)
        Dim k As Kind, scale As Integer
        If decl IsNot Nothing AndAlso KindOf(decl, k, scale) AndAlso TryConvertAll(rs, i, k, scale) Then
            c.Kind = k
            c.Scale = scale
        Else
            ' A column with no declared type is typed from the returned values, so an empty or
            ' all-null result gives text, whereas SQL Server types a column from its expression
            ' whatever the rows.
            c.Kind = Infer(rs, i)
            TryConvertAll(rs, i, c.Kind, 0)
        End If
        ' A text column is sent as a max type only when a returned value is longer than 4000
        ' characters, not according to its declared type.
        If c.Kind = Kind.Text Then c.Max = rs.Rows.Any(Function(r) r(i) IsNot Nothing AndAlso CStr(r(i)).Length > 4000)
    End Sub

    Private Shared Function KindOf(decl As String, ByRef k As Kind, ByRef scale As Integer) As Boolean
        Dim m = Regex.Match(decl.ToLowerInvariant(), "^\s*([a-z0-9_]+)(?:\s*\(\s*(\d+)?\s*(?:,\s*(\d+))?)?")
        If Not m.Success Then Return False
        scale = If(m.Groups(3).Success, CInt(m.Groups(3).Value), 0)
        Select Case m.Groups(1).Value
            Case "int", "integer" : k = Kind.Int4
            Case "bigint" : k = Kind.Int8
            Case "smallint" : k = Kind.Int2
            Case "tinyint" : k = Kind.Int1
            Case "bit" : k = Kind.Bit
            Case "money", "smallmoney" : k = Kind.Money
            Case "decimal", "numeric", "dec" : k = Kind.Dec
            Case "float", "real", "double" : k = Kind.Float
            Case "datetime", "smalldatetime", "date", "datetime2" : k = Kind.Date
            Case "image", "varbinary", "binary", "blob" : k = Kind.Bin
            Case "nvarchar", "varchar", "nchar", "char", "text", "ntext", "sysname", "uniqueidentifier", "xml" : k = Kind.Text
            Case Else : Return False
        End Select
        Return True
    End Function

    Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}(:\d{2}(\.\d+)?)?)?$")

    Private Shared Function Infer(rs As ResultSet, i As Integer) As Kind
        Dim vals = rs.Rows.Select(Function(r) r(i)).Where(Function(v) v IsNot Nothing).ToList()
        If vals.Count = 0 Then Return Kind.Text
        If vals.All(Function(v) TypeOf v Is Long) Then
            Return If(vals.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), Kind.Int4, Kind.Int8)
        End If
        If vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then Return Kind.Float
        If vals.All(Function(v) TypeOf v Is String AndAlso IsoDate.IsMatch(CStr(v))) Then Return Kind.Date
        If vals.All(Function(v) TypeOf v Is Byte()) Then Return Kind.Bin
        Return Kind.Text
    End Function

    Private Shared Function TryConvertAll(rs As ResultSet, i As Integer, k As Kind, scale As Integer) As Boolean
        Dim conv(rs.Rows.Count - 1) As Object
        For j = 0 To rs.Rows.Count - 1
            Dim v = rs.Rows(j)(i)
            If v Is Nothing Then Continue For
            conv(j) = ConvertValue(v, k, scale)
            If conv(j) Is Nothing Then Return False
        Next
        For j = 0 To rs.Rows.Count - 1
            rs.Rows(j)(i) = conv(j)
        Next
        Return True
    End Function

    ' A SQLite value (Long, Double, String, Byte()) as the .NET value of kind k, or Nothing.
    Private Shared Function ConvertValue(v As Object, k As Kind, scale As Integer) As Object
        Dim inv = CultureInfo.InvariantCulture
        Dim dbl As Double, isNum = False
        If TypeOf v Is Long OrElse TypeOf v Is Double Then
            dbl = CDbl(v)
            isNum = True
        ElseIf TypeOf v Is String Then
            isNum = Double.TryParse(CStr(v), NumberStyles.Float, inv, dbl)
        End If
        Select Case k
            Case Kind.Int1, Kind.Int2, Kind.Int4, Kind.Int8
                If Not isNum OrElse dbl <> Math.Floor(dbl) Then Return Nothing
                Dim lim = If(k = Kind.Int1, 255.0, If(k = Kind.Int2, 32767.0, If(k = Kind.Int4, 2147483647.0, 9.2E+18)))
                If dbl > lim OrElse dbl < If(k = Kind.Int1, 0, -lim - 1) Then Return Nothing
                Return If(TypeOf v Is Long, v, CLng(dbl))
            Case Kind.Bit
                If isNum Then Return dbl <> 0
                If TypeOf v Is String AndAlso (CStr(v).Equals("true", StringComparison.OrdinalIgnoreCase) OrElse CStr(v).Equals("false", StringComparison.OrdinalIgnoreCase)) Then Return CStr(v).Equals("true", StringComparison.OrdinalIgnoreCase)
                Return Nothing
            Case Kind.Money, Kind.Dec
                If Not isNum OrElse Math.Abs(dbl) > 1.0E+20 Then Return Nothing
                Dim d As Decimal
                If TypeOf v Is String Then
                    If Not Decimal.TryParse(CStr(v), NumberStyles.Float, inv, d) Then d = CDec(dbl)
                ElseIf TypeOf v Is Long Then
                    d = CDec(CLng(v))
                Else
                    d = CDec(dbl)
                End If
                Return Decimal.Round(d, If(k = Kind.Money, 4, scale))
            Case Kind.Float
                Return If(isNum, CObj(dbl), Nothing)
            Case Kind.Date
                Dim dt As DateTime
                If TypeOf v Is String AndAlso DateText.TryParse(CStr(v), dt) Then Return dt
                Return Nothing
            Case Kind.Bin
                Return If(TypeOf v Is Byte(), v, Nothing)
            Case Else
                If TypeOf v Is Byte() Then Return Nothing
                If TypeOf v Is Double Then Return CDbl(v).ToString("R", inv)
                Return Convert.ToString(v, inv)
        End Select
    End Function

    ' ---------------------------------------------------------------- T-SQL rewriting

    Private Shared Function NoDbo(toks As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        For i = 0 To toks.Count - 1
            If toks(i).IsName AndAlso toks(i).Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < toks.Count AndAlso toks(i + 1).Text = "." AndAlso toks(i + 1).Kind = "o"c Then
                i += 1
                Continue For
            End If
            r.Add(toks(i))
        Next
        Return r
    End Function

    ' The rewriting every statement gets: functions, TOP, date strings, + on strings.
    Private Function Translate(toks As List(Of Tok)) As String
        Dim t As New List(Of Tok)(toks)
        Dim limit As String = Nothing
        Dim i = 0
        While i < t.Count
            Dim k = t(i)
            Dim nextIsParen = i + 1 < t.Count AndAlso t(i + 1).Text = "("
            If k.Kind = "w"c AndAlso nextIsParen AndAlso Not k.Kw("TOP") Then
                Select Case k.Text.ToUpperInvariant()
                    ' IFNULL keeps the replacement value's own type, whereas ISNULL converts it to
                    ' the first argument's type.
                    Case "ISNULL" : t(i) = New Tok("w"c, "IFNULL")
                    ' LENGTH counts trailing spaces, which SQL Server's LEN leaves out.
                    Case "LEN" : t(i) = New Tok("w"c, "LENGTH")
                    Case "GETDATE"
                        ' GETDATE gives local time as text with milliseconds, not a datetime
                        ' value.
                        t(i) = New Tok("w"c, "strftime('%Y-%m-%d %H:%M:%f','now','localtime')")
                        t.RemoveRange(i + 1, 2)
                End Select
            ElseIf k.Kw("TOP") AndAlso i > 0 AndAlso (t(i - 1).Kw("SELECT") OrElse t(i - 1).Kw("DISTINCT")) Then
                Dim j = i + 1
                Dim count As String
                If t(j).Text = "(" Then
                    count = t(j + 1).Text
                    j += 3
                Else
                    count = t(j).Text
                    j += 1
                End If
                If j < t.Count AndAlso t(j).Kw("PERCENT") Then
                    j += 1
                ElseIf i = 1 Then
                    limit = count
                End If
                t.RemoveRange(i, j - i)
                i -= 1
            ElseIf k.Kind = "s"c Then
                ' Every string literal that parses as a date is rewritten even when it is not used
                ' as one: '12/31/2020' compared with a text column becomes '2020-12-31
                ' 00:00:00.000'.
                t(i) = New Tok("s"c, DateText.Normalize(k.Text))
            End If
            i += 1
        End While
        Concatenation(t)
        Dim sql = Join(t)
        If limit IsNot Nothing Then sql &= " LIMIT " & limit
        Return sql
    End Function

    ' T-SQL + between strings is || in SQLite: a chain a + b + c joins strings when one of its
    ' operands is a string literal or a string parameter.
    Private Sub Concatenation(t As List(Of Tok))
        Dim i = 0
        While i < t.Count
            If Not (t(i).Kind = "o"c AndAlso t(i).Text = "+") Then
                i += 1
                Continue While
            End If
            Dim startLeft = OperandStart(t, i - 1)
            If startLeft < 0 Then
                i += 1
                Continue While
            End If
            Dim pluses As New List(Of Integer)
            ' Only a lone string literal or string parameter marks a chain as text, so two text
            ' columns joined with + stay +, which SQLite adds as numbers where SQL Server
            ' concatenates.
            Dim texty = IsTexty(t, startLeft, i - 1)
            Dim j = i
            While j < t.Count AndAlso t(j).Kind = "o"c AndAlso t(j).Text = "+"
                Dim e = OperandEnd(t, j + 1)
                If e < 0 Then Exit While
                pluses.Add(j)
                texty = texty OrElse IsTexty(t, j + 1, e)
                j = e + 1
            End While
            If texty Then
                For Each p In pluses
                    t(p) = New Tok("o"c, "||")
                Next
            End If
            i = Math.Max(j, i + 1)
        End While
    End Sub

    Private Function IsTexty(t As List(Of Tok), a As Integer, b As Integer) As Boolean
        If a <> b Then Return False
        If t(a).Kind = "s"c Then Return True
        If t(a).Kind = "p"c Then
            Dim v As Object = Nothing
            Return Params.TryGetValue(t(a).Text.ToLowerInvariant(), v) AndAlso TypeOf v Is String
        End If
        Return False
    End Function

    ' First token of the operand that ends at t(e), or -1.
    Private Shared Function OperandStart(t As List(Of Tok), e As Integer) As Integer
        If e < 0 Then Return -1
        Dim k = t(e)
        If k.Kind = "o"c AndAlso k.Text = ")" Then
            Dim d = 0
            For s = e To 0 Step -1
                If t(s).Text = ")" AndAlso t(s).Kind = "o"c Then d += 1
                If t(s).Text = "(" AndAlso t(s).Kind = "o"c Then
                    d -= 1
                    If d = 0 Then Return If(s > 0 AndAlso t(s - 1).Kind = "w"c, s - 1, s)
                End If
            Next
            Return -1
        End If
        If k.Kind = "o"c Then Return -1
        Dim st = e
        While st >= 2 AndAlso t(st - 1).Text = "." AndAlso t(st - 2).IsName
            st -= 2
        End While
        Return st
    End Function

    ' Last token of the operand that starts at t(s), or -1.
    Private Shared Function OperandEnd(t As List(Of Tok), s As Integer) As Integer
        If s >= t.Count Then Return -1
        Dim k = t(s)
        If k.Kind = "o"c AndAlso k.Text = "(" Then Return Closing(t, s)
        If k.Kind = "o"c Then Return -1
        If k.Kind = "w"c AndAlso s + 1 < t.Count AndAlso t(s + 1).Text = "(" Then Return Closing(t, s + 1)
        Dim e = s
        While e + 2 < t.Count AndAlso t(e + 1).Text = "." AndAlso t(e + 2).IsName
            e += 2
        End While
        Return e
    End Function

    ' UPDATE t SET t.a = x.a FROM x JOIN t ON cond WHERE w  ->  UPDATE t SET a = x.a FROM x WHERE (cond) AND (w)
    Private Shared Function UpdateFrom(toks As List(Of Tok)) As List(Of Tok)
        Dim setAt = TopIndex(toks, "SET", 0)
        If setAt < 0 Then Return toks
        Dim target = toks(setAt - 1).Text
        Dim fromAt = TopIndex(toks, "FROM", setAt)
        Dim whereAt = TopIndex(toks, "WHERE", setAt)
        Dim setEnd = If(fromAt >= 0, fromAt, If(whereAt >= 0, whereAt, toks.Count))
        Dim r As New List(Of Tok)(toks.Take(setAt + 1))
        Dim first = True
        For Each a In SplitCommas(toks, setAt + 1, setEnd)
            If Not first Then r.Add(New Tok("o"c, ","))
            first = False
            If a.Count > 3 AndAlso a(1).Text = "." AndAlso a(0).IsName Then a.RemoveRange(0, 2)
            r.AddRange(a)
        Next
        If fromAt < 0 Then
            r.AddRange(toks.Skip(setEnd))
            Return r
        End If
        ' The FROM part as sources: the first, then JOIN source ON condition.
        Dim fromEnd = If(whereAt >= 0, whereAt, toks.Count)
        Dim sources As New List(Of List(Of Tok)), conds As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok), curCond As List(Of Tok) = Nothing
        Dim d = 0
        For i = fromAt + 1 To fromEnd - 1
            Dim k = toks(i)
            If k.Text = "(" Then d += 1
            If k.Text = ")" Then d -= 1
            If d = 0 AndAlso k.Kw("JOIN") Then
                sources.Add(cur) : conds.Add(curCond)
                cur = New List(Of Tok) : curCond = Nothing
                Continue For
            End If
            If d = 0 AndAlso (k.Kw("INNER") OrElse k.Kw("LEFT") OrElse k.Kw("OUTER")) AndAlso i + 1 < fromEnd AndAlso (toks(i + 1).Kw("JOIN") OrElse toks(i + 1).Kw("OUTER")) Then Continue For
            If d = 0 AndAlso k.Kw("ON") AndAlso curCond Is Nothing Then
                curCond = New List(Of Tok)
                Continue For
            End If
            If curCond IsNot Nothing Then curCond.Add(k) Else cur.Add(k)
        Next
        sources.Add(cur) : conds.Add(curCond)
        Dim where As New List(Of List(Of Tok))
        Dim keep As New List(Of Integer)
        For i = 0 To sources.Count - 1
            If sources(i).Count = 1 AndAlso sources(i)(0).Text.Equals(target, StringComparison.OrdinalIgnoreCase) Then
                If conds(i) IsNot Nothing Then where.Add(conds(i))
                If i = 0 AndAlso sources.Count > 1 AndAlso conds(1) IsNot Nothing Then
                    where.Add(conds(1))
                    conds(1) = Nothing
                End If
            Else
                keep.Add(i)
            End If
        Next
        If keep.Count > 0 Then
            r.Add(New Tok("w"c, "FROM"))
            For n = 0 To keep.Count - 1
                If n > 0 Then r.Add(New Tok("w"c, "JOIN"))
                r.AddRange(sources(keep(n)))
                If n > 0 AndAlso conds(keep(n)) IsNot Nothing Then
                    r.Add(New Tok("w"c, "ON"))
                    r.AddRange(conds(keep(n)))
                ElseIf n = 0 AndAlso conds(keep(n)) IsNot Nothing Then
                    where.Add(conds(keep(n)))
                End If
            Next
        End If
        If whereAt >= 0 Then where.Add(toks.Skip(whereAt + 1).ToList())
        For n = 0 To where.Count - 1
            r.Add(New Tok("w"c, If(n = 0, "WHERE", "AND")))
            r.Add(New Tok("o"c, "("))
            r.AddRange(where(n))
            r.Add(New Tok("o"c, ")"))
        Next
        Return r
    End Function

    ' SELECT cols INTO t FROM ...  ->  CREATE TABLE t with the source's declared types, then INSERT.
    Private Function SelectInto(toks As List(Of Tok), into As Integer) As Outcome
        Dim target = toks(into + 1)
        Dim sel = toks.Take(into).Concat(toks.Skip(into + 2)).ToList()
        Dim temps As New List(Of String)
        Try
            sel = ReadRowsets(sel, temps)
            Dim selSql = Translate(sel)
            ' Declared types come from the source columns as SQLite reports them.
            Dim defs As New List(Of String), bases As New List(Of String())
            Using cmd = Conn.CreateCommand()
                cmd.CommandText = selSql
                For Each kv In Params
                    cmd.Parameters.AddWithValue("@" & kv.Key, kv.Value)
                Next
                Using r = cmd.ExecuteReader()
                    Dim schema = r.GetSchemaTable()
                    For i = 0 To r.FieldCount - 1
                        defs.Add("[" & r.GetName(i).Replace("]", "]]") & "]")
                        bases.Add({If(TryCast(schema.Rows(i)("BaseTableName"), String), ""), If(TryCast(schema.Rows(i)("BaseColumnName"), String), "")})
                    Next
                End Using
            End Using
            For i = 0 To defs.Count - 1
                Dim decl = If(bases(i)(0) = "", Nothing, DeclType(bases(i)(0), bases(i)(1)))
                ' A column with no base table, such as a computed one, is created with no declared
                ' type, whereas SQL Server gives it the expression's type.
                If decl IsNot Nothing Then defs(i) &= " " & decl & If(IsTextType(decl), " COLLATE NOCASE", "")
            Next
            Query("CREATE TABLE " & target.Sql() & " (" & String.Join(", ", defs) & ")", False)
            Dim o = Query("INSERT INTO " & target.Sql() & " " & selSql, False)
            o.CurCmd = &HC3
            Return o
        Finally
            For Each t In temps
                Query("DROP TABLE temp.[" & t & "]", False)
            Next
        End Try
    End Function

    Private Shared Function IsTextType(decl As String) As Boolean
        Return Regex.IsMatch(decl, "^\s*(n?varchar|n?char|n?text|sysname)\b", RegexOptions.IgnoreCase)
    End Function

    ' CREATE TABLE with T-SQL types: keeps the type names, text columns compare without case,
    ' drops IDENTITY, CLUSTERED, WITH (...) and ON [PRIMARY]. Integer columns get triggers that
    ' store blank text as 0, as SQL Server converts it (SQLite converts only numeric text).
    Private Function CreateTable(toks As List(Of Tok)) As String
        Dim open = toks.FindIndex(Function(k) k.Kind = "o"c AndAlso k.Text = "(")
        Dim close = Closing(toks, open)
        Dim cols = SplitCommas(toks, open + 1, close)
        Dim defs = cols.Select(Function(d) ColumnDef(d)).ToList()
        Dim sql = Join(toks.Take(open)) & " (" & String.Join(", ", defs) & ")"
        Dim t = toks(open - 1)
        For Each d In cols.Where(Function(c) c.Count > 1 AndAlso Regex.IsMatch(c(1).Text, "^(big|small|tiny)?int(eger)?$", RegexOptions.IgnoreCase))
            For Each ev In {"INSERT", "UPDATE OF " & d(0).Sql()}
                sql &= "; CREATE TRIGGER [" & t.Text & "_" & d(0).Text & "_" & ev(0) & "] AFTER " & ev & " ON " & t.Sql() & " WHEN trim(NEW." & d(0).Sql() & ") = '' BEGIN UPDATE " & t.Sql() & " SET " & d(0).Sql() & " = 0 WHERE rowid = NEW.rowid; END"
            Next
        Next
        Return sql
    End Function

    Private Function ColumnDef(def As List(Of Tok)) As String
        Dim d = CleanDef(def)
        If d.Count = 0 Then Return ""
        If d(0).Kw("CONSTRAINT") OrElse d(0).Kw("PRIMARY") OrElse d(0).Kw("UNIQUE") OrElse d(0).Kw("FOREIGN") OrElse d(0).Kw("CHECK") Then Return Translate(d)
        If d.Count < 2 Then Return Translate(d)
        Dim type = d(1).Text
        Dim i = 2
        If i < d.Count AndAlso d(i).Text = "(" Then
            Dim e = Closing(d, i)
            Dim args = Join(d.Skip(i + 1).Take(e - i - 1))
            ' The length stays in the declared type, but SQLite does not enforce it, so a longer
            ' value is stored whole where SQL Server fails with a truncation error.
            If Not args.Equals("max", StringComparison.OrdinalIgnoreCase) Then type &= "(" & args.Replace(" ", "") & ")"
            i = e + 1
        End If
        If IsTextType(type) Then type &= " COLLATE NOCASE"
        Return d(0).Sql() & " " & type & " " & Translate(d.Skip(i).ToList())
    End Function

    Private Shared Function CleanDef(def As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < def.Count
            Dim k = def(i)
            ' Without IDENTITY a column gets automatic numbers only where SQLite itself gives
            ' them, whereas SQL Server numbers every IDENTITY column.
            If k.Kw("IDENTITY") OrElse (k.Kw("WITH") AndAlso i + 1 < def.Count AndAlso def(i + 1).Text = "(") Then
                i += 1
                If i < def.Count AndAlso def(i).Text = "(" Then i = Closing(def, i)
            ElseIf k.Kw("CLUSTERED") OrElse k.Kw("NONCLUSTERED") OrElse k.Kw("ROWGUIDCOL") Then
            ElseIf k.Kw("COLLATE") Then
                ' A column's own collation is dropped; text columns get NOCASE whatever was
                ' written.
                i += 1
            ElseIf k.Kw("ON") AndAlso i + 1 < def.Count AndAlso def(i + 1).Text.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase) Then
                i += 1
            Else
                r.Add(k)
            End If
            i += 1
        End While
        Return r
    End Function

    ' ALTER TABLE t ADD col type | ADD PRIMARY KEY (c) | ALTER COLUMN ... (nothing to do in SQLite).
    Private Function AlterTable(toks As List(Of Tok)) As List(Of String)
        Dim table = toks(2).Sql()
        Dim r As New List(Of String)
        Dim act = toks(3)
        ' ALTER COLUMN leaves the column as it was, so its declared type, and therefore the type
        ' its results are given, stays the old one.
        If act.Kw("ALTER") Then Return r
        If act.Kw("ADD") Then
            Dim rest = toks.Skip(4).ToList()
            If rest.Count > 1 AndAlso rest(0).Kw("CONSTRAINT") Then rest = rest.Skip(2).ToList()
            If rest.Count > 0 AndAlso (rest(0).Kw("PRIMARY") OrElse rest(0).Kw("UNIQUE")) Then
                Dim open = rest.FindIndex(Function(k) k.Text = "(")
                Dim cols = Join(CleanDef(rest.Skip(open).Take(Closing(rest, open) - open + 1).ToList()))
                ' A primary key becomes a unique index, which lets its columns hold NULL, even in
                ' several rows, whereas SQL Server makes primary key columns NOT NULL.
                r.Add("CREATE UNIQUE INDEX [pk_" & toks(2).Text & "] ON " & table & " " & cols)
                Return r
            End If
            For Each d In SplitCommas(toks, 4, toks.Count)
                ' SQLite refuses an added column that is PRIMARY KEY or UNIQUE, which SQL Server
                ' accepts.
                r.Add("ALTER TABLE " & table & " ADD COLUMN " & ColumnDef(d))
            Next
            Return r
        End If
        r.Add(Translate(toks))
        Return r
    End Function

    ' IF conditions: OBJECT_ID(...) and COL_LENGTH(...) are answered from SQLite's catalog.
    Private Function Condition(cond As List(Of Tok)) As Boolean
        Dim t As New List(Of Tok)(cond)
        For i = t.Count - 1 To 0 Step -1
            If (t(i).Kw("OBJECT_ID") OrElse t(i).Kw("COL_LENGTH")) AndAlso i + 1 < t.Count AndAlso t(i + 1).Text = "(" Then
                Dim e = Closing(t, i + 1)
                Dim args = SplitCommas(t, i + 2, e).Select(Function(a) If(a.Count > 0, a(0).Text, "")).ToList()
                Dim found As Boolean
                If t(i).Kw("OBJECT_ID") Then
                    ' Only tables and views are found, and a type other than U or V still searches
                    ' both. A hit gives 1, not the object's id, so a condition that compares the
                    ' id with a number differs from SQL Server.
                    Dim name = Regex.Replace(args(0), "^(\[?dbo\]?\.)", "", RegexOptions.IgnoreCase).Trim("["c, "]"c)
                    Dim type = If(args.Count > 1, args(1).Trim().ToUpperInvariant(), "")
                    Dim kinds = If(type = "U", "'table'", If(type = "V", "'view'", "'table','view'"))
                    found = Scalar("SELECT COUNT(*) FROM sqlite_master WHERE type IN (" & kinds & ") AND name = @n COLLATE NOCASE", args(0), name) > 0
                Else
                    ' A found column gives 1 rather than its length in bytes.
                    found = Scalar("SELECT COUNT(*) FROM pragma_table_info(@t) WHERE name = @n COLLATE NOCASE", args(0), args(1)) > 0
                End If
                t.RemoveRange(i, e - i + 1)
                t.Insert(i, New Tok("n"c, If(found, "1", "NULL")))
            End If
        Next
        Dim o = Query("SELECT CASE WHEN " & Translate(NoDbo(t)) & " THEN 1 ELSE 0 END", False)
        Return Convert.ToInt64(o.Result.Rows(0)(0)) = 1
    End Function

    Private Function Scalar(sql As String, t As String, n As String) As Long
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@t", Regex.Replace(t, "^(\[?dbo\]?\.)", "", RegexOptions.IgnoreCase).Trim("["c, "]"c))
            cmd.Parameters.AddWithValue("@n", n)
            Return Convert.ToInt64(cmd.ExecuteScalar())
        End Using
    End Function

    ' ---------------------------------------------------------------- BACKUP / RESTORE

    Private Shared Function StringAfter(toks As List(Of Tok), word As String) As String
        Dim i = toks.FindIndex(Function(k) k.Kw(word))
        If i < 0 Then Throw New SqlError("Incorrect syntax near '" & toks(0).Text & "'.")
        Dim s = toks.Skip(i).FirstOrDefault(Function(k) k.Kind = "s"c)
        If s Is Nothing Then Throw New SqlError("Incorrect syntax near '" & word & "'.")
        Return Program.HostPath(s.Text)
    End Function

    ' BACKUP DATABASE x TO DISK = 'file' WITH FORMAT: a copy of the SQLite file made by SQLite.
    Private Sub Backup(toks As List(Of Tok))
        Dim name = toks(2).Text
        Dim file = StringAfter(toks, "DISK")
        ' WITH options are not read: the file is always replaced, whereas SQL Server without INIT
        ' or FORMAT adds the backup to the existing file.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim src = If(name.Equals(DbName, StringComparison.OrdinalIgnoreCase), Conn, Program.OpenDb(name, False))
        Try
            Using dst = Program.NewConn(file, False)
                dst.Open()
                src.BackupDatabase(dst)
            End Using
        Finally
            If src IsNot Conn Then src.Dispose()
        End Try
    End Sub

    ' RESTORE DATABASE x FROM DISK = 'file' WITH REPLACE: the copy is written back page by page
    ' through SQLite, so every open connection sees the restored data.
    Private Sub Restore(toks As List(Of Tok))
        Dim name = toks(2).Text
        Dim file = StringAfter(toks, "DISK")
        If Not IO.File.Exists(file) Then Throw New SqlError("Cannot open backup device '" & file & "'. Operating system error 2(The system cannot find the file specified.).")
        ' WITH options such as REPLACE or MOVE are not read and the restore always overwrites. The
        ' file must be an SQLite file, as BACKUP here writes, not a SQL Server backup.
        Dim dst = If(name.Equals(DbName, StringComparison.OrdinalIgnoreCase), Conn, Program.OpenDb(name, True, False))
        Try
            Using src = Program.NewConn(file, False)
                src.Open()
                src.BackupDatabase(dst)
            End Using
        Finally
            If dst IsNot Conn Then dst.Dispose()
        End Try
    End Sub

    ' BULK INSERT t FROM 'file' WITH (FIRSTROW = n, FIELDTERMINATOR = ',', ROWTERMINATOR = '\n', ...):
    ' the file's lines from FIRSTROW on, split at the field terminator, inserted into t as they are.
    Private Function BulkInsert(toks As List(Of Tok)) As Outcome
        Dim table = toks(2).Text
        Dim file = StringAfter(toks, "FROM")
        Dim firstRow = 1, field = vbTab
        For i = 0 To toks.Count - 3
            If toks(i).Kw("FIRSTROW") Then firstRow = CInt(toks(i + 2).Text)
            ' The terminator is used literally, so '\t' is a backslash and a t rather than a tab
            ' as SQL Server reads it. ROWTERMINATOR and other options are not read; rows end at
            ' line breaks.
            If toks(i).Kw("FIELDTERMINATOR") Then field = toks(i + 2).Text
        Next
        If Not IO.File.Exists(file) Then Throw New SqlError("Cannot bulk load. The file """ & file & """ does not exist.")
        Dim count = 0
        Using tr = Conn.BeginTransaction()
            Using cmd = Conn.CreateCommand()
                cmd.Transaction = tr
                For Each line In IO.File.ReadAllLines(file).Skip(firstRow - 1).Where(Function(l) l.Trim() <> "")
                    Dim values = line.TrimEnd(ChrW(13)).Split({field}, StringSplitOptions.None)
                    cmd.CommandText = "INSERT INTO [" & table & "] VALUES (" & String.Join(", ", values.Select(Function(v, k) "@v" & k)) & ")"
                    cmd.Parameters.Clear()
                    For k = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("@v" & k, If(values(k) = "", CObj(DBNull.Value), values(k)))
                    Next
                    count += cmd.ExecuteNonQuery()
                Next
            End Using
            tr.Commit()
        End Using
        Return New Outcome With {.Count = count, .CurCmd = &HC3}
    End Function

    ' ---------------------------------------------------------------- OPENROWSET (Excel)

    Private Shared Function Rowset(toks As List(Of Tok), at As Integer, ByRef last As Integer) As String()
        last = Closing(toks, at + 1)
        Return SplitCommas(toks, at + 2, last).Select(Function(a) If(a.Count > 0, a(0).Text, "")).ToArray()
    End Function

    ' INSERT INTO OPENROWSET('Microsoft.Jet.OLEDB.4.0','Excel 8.0;Database=f;','SELECT * FROM [S$]') SELECT ...
    Private Function ExportExcel(toks As List(Of Tok), at As Integer) As Outcome
        Dim last As Integer
        Dim args = Rowset(toks, at, last)
        Dim file As String = Nothing, sheet As String = Nothing, hdr As Boolean
        Excel.ParseArgs(args, file, sheet, hdr)
        Dim o = Query(Translate(toks.Skip(last + 1).ToList()), True)
        Excel.Append(file, sheet, o.Result)
        Return New Outcome With {.Count = o.Result.Rows.Count, .CurCmd = &HC3}
    End Function

    ' Replaces each OPENROWSET(...) by a temporary table holding the sheet's rows.
    Private Function ReadRowsets(toks As List(Of Tok), temps As List(Of String)) As List(Of Tok)
        Dim i = toks.FindIndex(Function(k) k.Kw("OPENROWSET"))
        While i >= 0
            Dim last As Integer
            Dim args = Rowset(toks, i, last)
            Dim file As String = Nothing, sheet As String = Nothing, hdr As Boolean
            Excel.ParseArgs(args, file, sheet, hdr)
            Dim names As List(Of String) = Nothing
            Dim rows = Excel.Read(file, sheet, hdr, names)
            TempCount += 1
            Dim temp = "openrowset_" & TempCount
            temps.Add(temp)
            Query("CREATE TEMP TABLE [" & temp & "] (" & String.Join(", ", names.Select(Function(n) "[" & n.Replace("]", "]]") & "]")) & ")", False)
            Using tr = Conn.BeginTransaction()
                Using cmd = Conn.CreateCommand()
                    cmd.Transaction = tr
                    cmd.CommandText = "INSERT INTO temp.[" & temp & "] VALUES (" & String.Join(", ", names.Select(Function(n, k) "@v" & k)) & ")"
                    For Each row In rows
                        cmd.Parameters.Clear()
                        For k = 0 To names.Count - 1
                            cmd.Parameters.AddWithValue("@v" & k, If(row(k), DBNull.Value))
                        Next
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                tr.Commit()
            End Using
            toks = toks.Take(i).Concat({New Tok("w"c, "temp"), New Tok("o"c, "."), New Tok("b"c, temp)}).Concat(toks.Skip(last + 1)).ToList()
            i = toks.FindIndex(Function(k) k.Kw("OPENROWSET"))
        End While
        Return toks
    End Function
End Class

' Dates written as text the way SQL Server reads them under us_english, turned into the ISO text
' the stand-in stores ('yyyy-MM-dd HH:mm:ss.fff').
Friend Module DateText
    Private Const Tm As String = "(?:[ T]+(\d{1,2}):(\d{2})(?::(\d{2})(?:[.,](\d{1,7}))?)?\s*([AP]\.?M\.?)?)?\s*$"
    Private ReadOnly Iso As New Regex("^\s*(\d{4})[-/.](\d{1,2})[-/.](\d{1,2})" & Tm, RegexOptions.IgnoreCase)
    Private ReadOnly Mdy As New Regex("^\s*(\d{1,2})/(\d{1,2})/(\d{4}|\d{2})" & Tm & "|^\s*(\d{1,2})[-.](\d{1,2})[-.](\d{4})" & Tm, RegexOptions.IgnoreCase)
    Private ReadOnly DMonY As New Regex("^\s*(\d{1,2})[ -]([a-z]{3,})\.?[ -,]+(\d{4})" & Tm, RegexOptions.IgnoreCase)
    Private ReadOnly MonDY As New Regex("^\s*(?:[a-z]+,\s*)?([a-z]{3,})\.?\s+(\d{1,2}),?\s+(\d{4})" & Tm, RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Besides the English abbreviations this accepts mei, agu, agt, okt and des, which SQL Server
    ''' under us_english does not.
    ''' </summary>
    Private ReadOnly Months As New Dictionary(Of String, Integer) From {
        {"jan", 1}, {"feb", 2}, {"mar", 3}, {"apr", 4}, {"may", 5}, {"mei", 5}, {"jun", 6}, {"jul", 7},
        {"aug", 8}, {"agu", 8}, {"agt", 8}, {"sep", 9}, {"oct", 10}, {"okt", 10}, {"nov", 11}, {"dec", 12}, {"des", 12}}

    Function ToIso(d As DateTime) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
    End Function

    Function Normalize(s As String) As String
        Dim d As DateTime
        Return If(TryParse(s, d), ToIso(d), s)
    End Function

    Function TryParse(s As String, ByRef d As DateTime) As Boolean
        If s Is Nothing OrElse s.Length < 6 OrElse s.Length > 40 OrElse Not Char.IsLetterOrDigit(s.TrimStart()(0)) Then Return False
        Dim m = Iso.Match(s)
        If m.Success Then Return Make(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value), m, 4, d)
        m = Mdy.Match(s)
        If m.Success Then
            Dim g = If(m.Groups(1).Success, 1, 9)
            Dim mo = CInt(m.Groups(g).Value), dy = CInt(m.Groups(g + 1).Value), y = CInt(m.Groups(g + 2).Value)
            If y < 100 Then y += If(y < 50, 2000, 1900)
            ' A month above 12 with a day of 12 or less is swapped, so 13/01/2020 reads as 13
            ' January, whereas SQL Server under us_english rejects it.
            If mo > 12 AndAlso dy <= 12 Then
                Dim x = mo : mo = dy : dy = x
            End If
            Return Make(y, mo, dy, m, g + 3, d)
        End If
        m = DMonY.Match(s)
        If m.Success Then
            Dim mo = Month(m.Groups(2).Value)
            Return mo > 0 AndAlso Make(CInt(m.Groups(3).Value), mo, CInt(m.Groups(1).Value), m, 4, d)
        End If
        m = MonDY.Match(s)
        If m.Success Then
            Dim mo = Month(m.Groups(1).Value)
            Return mo > 0 AndAlso Make(CInt(m.Groups(3).Value), mo, CInt(m.Groups(2).Value), m, 4, d)
        End If
        Return False
    End Function

    Private Function Month(name As String) As Integer
        Dim n = 0
        Months.TryGetValue(name.Substring(0, 3).ToLowerInvariant(), n)
        Return n
    End Function

    ' Builds the date; groups t..t+4 of m hold hour, minute, second, fraction and AM/PM.
    Private Function Make(y As Integer, mo As Integer, dy As Integer, m As Match, t As Integer, ByRef d As DateTime) As Boolean
        If mo < 1 OrElse mo > 12 OrElse dy < 1 OrElse dy > DateTime.DaysInMonth(Math.Max(1, Math.Min(9999, y)), mo) OrElse y < 1753 OrElse y > 9999 Then Return False
        d = New DateTime(y, mo, dy)
        If m.Groups(t).Success Then
            Dim h = CInt(m.Groups(t).Value), mi = CInt(m.Groups(t + 1).Value)
            Dim sec = If(m.Groups(t + 2).Success, CInt(m.Groups(t + 2).Value), 0)
            Dim ampm = m.Groups(t + 4).Value.ToUpperInvariant()
            If ampm.StartsWith("P") AndAlso h < 12 Then h += 12
            If ampm.StartsWith("A") AndAlso h = 12 Then h = 0
            If h > 23 OrElse mi > 59 OrElse sec > 59 Then Return False
            d = d.AddHours(h).AddMinutes(mi).AddSeconds(sec)
            ' Up to seven fraction digits are kept as ticks, and ToIso then writes whole
            ' milliseconds; SQL Server's datetime rounds to steps of .000, .003 and .007 seconds.
            If m.Groups(t + 3).Success Then d = d.AddTicks(CLng(m.Groups(t + 3).Value.PadRight(7, "0"c)))
        End If
        Return True
    End Function
End Module
