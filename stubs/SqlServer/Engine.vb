' Stand-in for Microsoft SQL Server: the database side. Each database is a SQLite file (Mono.Data.Sqlite) in the
' data folder; the T-SQL the program sends is translated to SQLite and results go back as TDS tokens.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace SqlServerStandIn
    Friend Class Engine
        Implements IDisposable
        ' Turkish_CI_AS: LCID 0x041F, ignore case/kana/width.
        Friend Shared ReadOnly Collation As Byte() = {&H1F, &H4, &HD0, 0, 0}
        Friend Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1254)
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        ''' <summary>
        ''' These system database names always exist here, but Use opens each as an empty in-memory
        ''' SQLite database, so they hold none of the system tables SQL Server keeps in them.
        ''' </summary>
        Private Shared ReadOnly SysDbs As String() = {"master", "tempdb", "model", "msdb"}
        Private Const RO As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        Private ReadOnly Dir As String
        Private Cn As SqliteConnection
        Private ReadOnly Attached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private Tran As Long
        Private Shared NextTran As Long
        Public DbName As String

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(SqlReplace))
        End Sub

        Sub New(dir As String)
            Me.Dir = dir
        End Sub

        ' Seeds the ERP database LOGODB from the embedded script when the data folder has none.
        Friend Shared Sub Seed(dir As String)
            IO.Directory.CreateDirectory(dir)
            If FileOf(dir, "LOGODB") IsNot Nothing Then Return
            Dim sql As String
            Using s = GetType(Engine).Assembly.GetManifestResourceStream("LOGODB.sql"), rd As New IO.StreamReader(s)
                sql = rd.ReadToEnd()
            End Using
            Using c As New SqliteConnection("Data Source=" & IO.Path.Combine(dir, "LOGODB.db"))
                c.Open()
                Using t = c.BeginTransaction(), cmd = c.CreateCommand()
                    cmd.CommandText = sql : cmd.ExecuteNonQuery() : t.Commit()
                End Using
            End Using
        End Sub

        Private Shared Function FileOf(dir As String, name As String) As String
            For Each f In IO.Directory.GetFiles(dir, "*.db")
                If String.Equals(IO.Path.GetFileNameWithoutExtension(f), name, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function

        Private Function Names() As List(Of String)
            Dim l As New List(Of String)(SysDbs)
            For Each f In IO.Directory.GetFiles(Dir, "*.db")
                Dim n = IO.Path.GetFileNameWithoutExtension(f)
                If Not l.Contains(n, StringComparer.OrdinalIgnoreCase) Then l.Add(n)
            Next
            Return l
        End Function

        ' Opens a database as the current one; False when it does not exist.
        Function Use(name As String) As Boolean
            Dim sys = SysDbs.FirstOrDefault(Function(x) x.Equals(name, StringComparison.OrdinalIgnoreCase))
            Dim f = If(sys Is Nothing, FileOf(Dir, name), ":memory:")
            If f Is Nothing Then Return False
            ' Closing the SQLite connection drops any open transaction's uncommitted work. SQL
            ' Server keeps a transaction open across USE.
            If Cn IsNot Nothing Then Cn.Dispose()
            Attached.Clear() : Tran = 0
            ' Write-ahead log: what one session's transaction has read blocks no other session's writes, as on SQL Server
            Cn = New SqliteConnection("Data Source=" & f & ";Default Timeout=15;Journal Mode=Wal")
            Cn.Open()
            DbName = If(sys, IO.Path.GetFileNameWithoutExtension(f))
            Return True
        End Function

        Sub Reset(loginDb As String)
            If Tran <> 0 Then Exec("ROLLBACK") : Tran = 0
            If Not String.Equals(DbName, loginDb, StringComparison.OrdinalIgnoreCase) Then Use(loginDb)
        End Sub

        Sub Dispose() Implements IDisposable.Dispose
            If Cn IsNot Nothing Then Cn.Dispose() : Cn = Nothing
        End Sub

        Private Sub Exec(sql As String)
            Try
                Using c = Cn.CreateCommand() : c.CommandText = sql : c.ExecuteNonQuery() : End Using
            Catch
            End Try
        End Sub

        ' Makes another database reachable as [name]; returns the SQL prefix for its tables.
        Private Function Attach(name As String) As String
            If name.Equals(DbName, StringComparison.OrdinalIgnoreCase) Then Return ""
            If Not Attached.Contains(name) Then
                Dim f = FileOf(Dir, name)
                If f Is Nothing Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
                Using c = Cn.CreateCommand()
                    c.CommandText = "ATTACH DATABASE @f AS [" & name & "]" : c.Parameters.AddWithValue("@f", f) : c.ExecuteNonQuery()
                End Using
                Attached.Add(name)
            End If
            Return "[" & name & "]."
        End Function

        Private Shared Function TranBytes(id As Long) As Byte()
            Return BitConverter.GetBytes(id)
        End Function

        Private Sub BeginTran(w As W)
            If Tran = 0 Then
                For Each n In Names()
                    If Not SysDbs.Contains(n, StringComparer.OrdinalIgnoreCase) Then Attach(n)
                Next
                Exec("BEGIN")
                Tran = Threading.Interlocked.Increment(NextTran)
            End If
            w.EnvBin(8, TranBytes(Tran), New Byte() {})
        End Sub

        ''' <summary>
        ''' With no open transaction, COMMIT or ROLLBACK still answers with a change token and no
        ''' error. SQL Server raises error 3902 for COMMIT and 3903 for ROLLBACK in that case.
        ''' </summary>
        Private Sub EndTran(commit As Boolean, w As W)
            Dim id = Tran
            If Tran <> 0 Then
                Tran = 0
                If commit Then
                    Using c = Cn.CreateCommand() : c.CommandText = "COMMIT" : c.ExecuteNonQuery() : End Using
                Else
                    Exec("ROLLBACK")
                End If
            End If
            w.EnvBin(If(commit, 9, 10), New Byte() {}, TranBytes(id))
        End Sub

        ' Transaction manager request (begin 5, commit 7, rollback 8, save 9).
        Sub TranRequest(r As R, w As W)
            Dim kind = r.U16()
            Try
                ' Kind 9, a savepoint request, matches no case and is answered as a success
                ' without creating a savepoint, unlike SQL Server.
                Select Case kind
                    Case 5 : BeginTran(w)
                    Case 7 : EndTran(True, w)
                    Case 8 : EndTran(False, w)
                End Select
                w.Done(0, 0, 0)
            Catch ex As Exception
                w.Err(3902, ex.Message) : w.Done(2, 0, 0)
            End Try
        End Sub

        Friend Class SqlError
            Inherits Exception
            Public Number As Integer
            Sub New(n As Integer, m As String)
                MyBase.New(m) : Number = n
            End Sub
        End Class

        ' Runs a batch of statements; stops at the first error.
        Sub Batch(sql As String, prm As Dictionary(Of String, Object), w As W, rpc As Boolean)
            Dim doneTok = If(rpc, &HFF, &HFD)
            Try
                For Each st In Split(sql)
                    Statement(st, prm, w, doneTok)
                Next
                If rpc Then w.U8(&H79) : w.B.Write(0) : w.Done(0, 0, 0, &HFE) Else w.Final()
            Catch ex As Exception
                ' Any error not mapped below is sent as number 50000 with SQLite's own text, not
                ' with SQL Server's number and wording.
                Dim n = 50000, m = ex.Message
                If TypeOf ex Is SqlError Then
                    n = CType(ex, SqlError).Number
                ElseIf TypeOf ex Is SqliteException Then
                    m = m.Substring(m.LastIndexOf(vbLf) + 1).Trim()
                    If m.StartsWith("no such table") Then
                        n = 208 : m = "Invalid object name '" & m.Substring(15).Trim() & "'."
                    ElseIf m.StartsWith("no such column") Then
                        n = 207 : m = "Invalid column name '" & m.Substring(16).Trim().Split("."c).Last() & "'."
                    ElseIf m.StartsWith("table ") AndAlso m.EndsWith("already exists") Then
                        n = 2714 : m = "There is already an object named '" & m.Substring(6, m.Length - 21).Trim().Trim(""""c) & "' in the database."
                    ElseIf m.StartsWith("duplicate column name") Then
                        n = 2705 : m = "Column names in each table must be unique. Column name '" & m.Substring(23).Trim() & "' is specified more than once."
                    ElseIf m.Contains("UNIQUE constraint") Then
                        ' Every SQLite UNIQUE failure is reported as a PRIMARY KEY violation,
                        ' including those raised by unique indexes or UNIQUE constraints. SQL
                        ' Server gives 2601 or a UNIQUE KEY message for those.
                        n = 2627 : m = "Violation of PRIMARY KEY constraint. " & m
                    ElseIf m.Contains("syntax error") Then
                        n = 102 : m = "Incorrect syntax: " & m
                    End If
                End If
                w.Err(n, m) : w.Done(2, 0, 0, If(rpc, &HFE, &HFD))
            End Try
        End Sub

        ' Splits a batch at semicolons and GO lines outside quotes, brackets and comments.
        Private Shared Function Split(sql As String) As List(Of String)
            Dim l As New List(Of String), sb As New StringBuilder, i = 0, depth = 0
            sql = Regex.Replace(sql, "^\s*GO\s*$", ";", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            While i < sql.Length
                Dim c = sql(i)
                If c = "'"c OrElse c = "["c OrElse c = """"c Then
                    Dim e = If(c = "["c, "]"c, c), j = i + 1
                    While j < sql.Length
                        If sql(j) = e Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = e Then j += 1 Else Exit While
                        End If
                        j += 1
                    End While
                    sb.Append(sql, i, Math.Min(j + 1, sql.Length) - i) : i = j + 1 : Continue While
                End If
                If c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                    While i < sql.Length AndAlso sql(i) <> vbLf : i += 1 : End While
                    Continue While
                End If
                ' T-SQL needs no semicolons: CREATE/ALTER/INSERT starting a line at depth 0 starts a statement
                If depth <= 0 AndAlso Char.IsLetter(c) Then
                    Dim cur = sb.ToString(), nl = cur.LastIndexOf(vbLf)
                    If nl >= 0 AndAlso cur.Substring(nl).Trim() = "" AndAlso cur.Trim() <> "" AndAlso Regex.IsMatch(sql.Substring(i, Math.Min(7, sql.Length - i)), "^(CREATE|ALTER|INSERT)\b", RegexOptions.IgnoreCase) Then
                        l.Add(cur) : sb.Clear()
                    End If
                End If
                If c = "("c Then depth += 1
                If c = ")"c Then depth -= 1
                If c = ";"c AndAlso depth <= 0 Then
                    If sb.ToString().Trim() <> "" Then l.Add(sb.ToString())
                    sb.Clear()
                Else
                    sb.Append(c)
                End If
                i += 1
            End While
            If sb.ToString().Trim() <> "" Then l.Add(sb.ToString())
            Return l
        End Function

        Private Sub Statement(st As String, prm As Dictionary(Of String, Object), w As W, doneTok As Integer)
            Dim s = st.Trim(), kw = Regex.Match(s, "^\w+").Value.ToUpperInvariant()
            Dim m As Match
            Select Case kw
                ' These statements are accepted and do nothing. SET options, PRINT messages and
                ' declared variables have no effect, while SQL Server applies, sends or keeps
                ' them.
                Case "SET", "PRINT", "DECLARE"
                    w.Done(1, 0, 0, doneTok) : Return
                Case "USE"
                    Dim n = Unq(s.Substring(3).Trim()), old = DbName
                    If Not Use(n) Then Use(old) : Throw New SqlError(911, "Database '" & n & "' does not exist. Make sure that the name is entered correctly.")
                    w.EnvStr(1, DbName, old) : w.Done(1, 0, 0, doneTok) : Return
                Case "BEGIN", "COMMIT", "ROLLBACK"
                    If kw = "BEGIN" AndAlso Not Regex.IsMatch(s, "^BEGIN\s+TRAN", RO) Then Exit Select
                    If kw = "BEGIN" Then BeginTran(w) Else EndTran(kw = "COMMIT", w)
                    w.Done(1, 0, 0, doneTok) : Return
                Case "ALTER"   ' named DEFAULT constraints of generated scripts: accepted, not kept
                    If Regex.IsMatch(s, "^ALTER\s+TABLE\s+\S+\s+ADD\s+CONSTRAINT\s+\S+\s+DEFAULT\b", RO) Then w.Done(1, 0, 0, doneTok) : Return
                Case "CREATE"
                    m = Regex.Match(s, "^CREATE\s+DATABASE\s+(\[(?:[^\]]|\]\])+\]|\w+)", RO)
                    If m.Success Then
                        Dim n = Unq(m.Groups(1).Value)
                        If Names().Contains(n, StringComparer.OrdinalIgnoreCase) Then Throw New SqlError(1801, "Database '" & n & "' already exists. Choose a different database name.")
                        Using c As New SqliteConnection("Data Source=" & IO.Path.Combine(Dir, n & ".db"))
                            c.Open()
                            Using cmd = c.CreateCommand() : cmd.CommandText = "PRAGMA user_version=1" : cmd.ExecuteNonQuery() : End Using
                        End Using
                        w.Done(1, 0, 0, doneTok) : Return
                    End If
            End Select
            Dim binds As New List(Of Object)
            Dim sql = Translate(s, prm, binds)
            Using cmd = Cn.CreateCommand()
                cmd.CommandText = sql
                For i = 0 To binds.Count - 1 : cmd.Parameters.AddWithValue("@p" & i, binds(i)) : Next
                Using rd = cmd.ExecuteReader()
                    If rd.FieldCount > 0 Then
                        WriteResult(rd, w, doneTok)
                    Else
                        Dim code = Array.IndexOf({"INSERT", "DELETE", "UPDATE"}, kw)
                        If code >= 0 Then w.Done(&H11, &HC3 + code, rd.RecordsAffected, doneTok) Else w.Done(1, 0, 0, doneTok)
                    End If
                End Using
            End Using
        End Sub

        Private Shared Function Unq(n As String) As String
            n = n.Trim()
            If n.StartsWith("[") Then Return n.Substring(1, n.Length - 2).Replace("]]", "]")
            Return n
        End Function

        ' ---- T-SQL to SQLite ----
        Private Shared ReadOnly DayFirst As New Regex("^(\d{1,2})[.\-/](\d{1,2})[.\-/](\d{4})(?:[ T]+(\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,3}))?)?)?$")

        Friend Shared Function Fmt(d As DateTime) As String
            Return d.ToString(If(d.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), Inv)
        End Function

        ' Day-first date text ('dd-MM-yyyy HH:mm', 'dd.MM.yyyy HH:mm:ss', 'dd.MM.yyyy') in the stored form.
        Private Shared Function DateText(s As String) As String
            Dim m = DayFirst.Match(s.Trim())
            If Not m.Success Then Return s
            Dim g = Function(i As Integer) If(m.Groups(i).Success, CInt(m.Groups(i).Value), 0)
            Try
                Return Fmt(New DateTime(g(3), g(2), g(1), g(4), g(5), g(6)).AddMilliseconds(If(m.Groups(7).Success, CInt(m.Groups(7).Value.PadRight(3, "0"c)), 0)))
            Catch
                Return s
            End Try
        End Function

        Private Function Translate(s As String, prm As Dictionary(Of String, Object), binds As List(Of Object)) As String
            ' string literals and comments out of the way
            Dim lits As New List(Of String)
            s = Regex.Replace(s, "(?<![\w])N?'((?:[^']|'')*)'|--[^\n]*|/\*.*?\*/", Function(m)
                                                                                    If m.Value.StartsWith("-") OrElse m.Value.StartsWith("/") Then Return " "
                                                                                    lits.Add(m.Groups(1).Value.Replace("''", "'"))
                                                                                    Return "§" & (lits.Count - 1) & "§"
                                                                                End Function, RegexOptions.Singleline)
            ' Both forms become SQLite's last inserted rowid for the connection, so they give the
            ' same value. SQL Server tells the current scope apart from inserts made by triggers.
            s = Regex.Replace(s, "@@IDENTITY|\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()", RO)
            s = Regex.Replace(s, "@@ROWCOUNT", "changes()", RO)
            s = Regex.Replace(s, "@(\w+)", Function(m)
                                               Dim v As Object = Nothing
                                               If prm Is Nothing OrElse Not prm.TryGetValue(m.Groups(1).Value, v) Then Return m.Value
                                               If TypeOf v Is DateTime Then v = Fmt(CDate(v))
                                               binds.Add(v) : Return "@p" & (binds.Count - 1)
                                           End Function)
            ' NOLOCK is dropped, so reads see only committed data under the write-ahead log. SQL
            ' Server would read uncommitted rows under this hint.
            s = Regex.Replace(s, "\bWITH\s*\(\s*NOLOCK\s*\)", " ", RO)
            ' ISNULL(x,'0'): the result keeps x's type, so a numeric text default becomes a number
            s = Regex.Replace(s, "\bISNULL\s*\(", "IFNULL(", RO)
            For Each m As Match In Regex.Matches(s, "IFNULL\(")
                Dim i = m.Index + 7, depth = 0
                While i < s.Length AndAlso depth >= 0
                    If s(i) = "("c Then depth += 1
                    If s(i) = ")"c Then depth -= 1
                    i += 1
                End While
                Dim lm = Regex.Match(s.Substring(0, i - 1), ",\s*§(\d+)§\s*$")
                If lm.Success AndAlso Regex.IsMatch(lits(CInt(lm.Groups(1).Value)), "^\s*-?\d+(\.\d+)?\s*$") Then lits(CInt(lm.Groups(1).Value)) = Chr(1) & lits(CInt(lm.Groups(1).Value)).Trim()
            Next
            s = Regex.Replace(s, "\bLEN\s*\(", "LENGTH(", RO)
            s = Regex.Replace(s, "\bGETDATE\s*\(\s*\)", "strftime('%Y-%m-%d %H:%M:%f','now','localtime')", RO)
            ' Only a column or name with a literal pattern is rewritten, and only the tokens dd,
            ' MM, yyyy, HH, mm and ss are translated. Any other .NET format token is left in the
            ' pattern as literal text, unlike SQL Server's FORMAT.
            s = Regex.Replace(s, "\bFORMAT\s*\(\s*([\w.\[\]]+)\s*,\s*§(\d+)§\s*\)", Function(m)
                                                                                  Dim f = lits(CInt(m.Groups(2).Value)).Replace("dd", "%d").Replace("MM", "%m").Replace("yyyy", "%Y").Replace("HH", "%H").Replace("mm", "%M").Replace("ss", "%S")
                                                                                  lits.Add(f)
                                                                                  Return "strftime(§" & (lits.Count - 1) & "§," & m.Groups(1).Value & ")"
                                                                              End Function, RO)
            Dim sysdb = False
            ' The catalog is rebuilt as a temporary table with only name and dbid, numbered in
            ' list order. SQL Server's sysdatabases has many more columns and its own ids.
            s = Regex.Replace(s, "(\[?master\]?\s*\.\s*(\[?dbo\]?)?\s*\.\s*)?\[?\bsysdatabases\]?", Function(m)
                                                                                                       sysdb = True : Return "temp.sysdatabases"
                                                                                                   End Function, RO)
            s = Regex.Replace(s, "(\[(?:[^\]]|\]\])+\]|\b\w+)\s*\.\s*(?:\[?dbo\]?\s*)?\.\s*(?=[\[\w])", Function(m) Attach(Unq(m.Groups(1).Value)), RO)
            s = Regex.Replace(s, "(?<![\w.\]])\[?dbo\]?\s*\.\s*(?=[\[\w])", "", RO)
            If sysdb Then
                Exec("CREATE TEMP TABLE IF NOT EXISTS sysdatabases(name nvarchar(128), dbid int)")
                Exec("DELETE FROM temp.sysdatabases")
                Dim ns = Names()
                For i = 0 To ns.Count - 1 : Exec("INSERT INTO temp.sysdatabases VALUES('" & ns(i).Replace("'", "''") & "'," & (i + 1) & ")") : Next
            End If
            If Regex.IsMatch(s, "^\s*(CREATE\s+TABLE|ALTER\s+TABLE)", RO) Then s = Ddl(s)
            s = FixTop(s)
            s = FixAlias(s)
            Dim ins = Regex.Match(s, "^\s*INSERT\s+(?:INTO\s+)?((?:\[[^\]]+\]\.)?(?:\[[^\]]+\]|\w+))\s*VALUES\s*\(", RO)
            If ins.Success Then s = s.Substring(0, ins.Groups(1).Index + ins.Groups(1).Length) & NonIdentityColumns(ins.Groups(1).Value) & " VALUES (" & s.Substring(ins.Index + ins.Length)
            Dim metin = TextTargets(s)
            For i = 0 To binds.Count - 1
                If TypeOf binds(i) Is String AndAlso Not metin.Contains("@p" & i) Then binds(i) = DateText(CStr(binds(i)))
            Next
            Return Regex.Replace(s, "§(\d+)§", Function(m)
                                                 Dim l = lits(CInt(m.Groups(1).Value))
                                                 If l.StartsWith(Chr(1)) Then Return l.Substring(1)
                                                 Return "'" & If(metin.Contains(m.Value), l, DateText(l)).Replace("'", "''") & "'"
                                             End Function)
        End Function

        ' The literals and parameters that an INSERT or UPDATE writes into, or compares with, a column of
        ' its table that is not a date: SQL Server converts day-first text only for date columns.
        Private Function TextTargets(s As String) As HashSet(Of String)
            Dim keep As New HashSet(Of String)
            Dim m = Regex.Match(s, "^\s*(?:INSERT\s+(?:INTO\s+)?|UPDATE\s+)((?:\[[^\]]+\]\.)?(?:\[[^\]]+\]|\w+))", RO)
            If Not m.Success Then Return keep
            Dim types = TableInfo(m.Groups(1).Value).ToDictionary(Function(c) c(0), Function(c) c(1).ToLowerInvariant(), StringComparer.OrdinalIgnoreCase)
            Dim pairs As New List(Of String())
            Dim ins = Regex.Match(s, "^\s*INSERT[^(]*\(([^()]*)\)\s*VALUES\s*\((.*)\)\s*$", RO)
            If ins.Success Then
                Dim cols = ins.Groups(1).Value.Split(","c), v = ins.Groups(2).Value, depth = 0, start = 0, n = 0
                For i = 0 To v.Length
                    If i < v.Length AndAlso v(i) = "("c Then depth += 1
                    If i < v.Length AndAlso v(i) = ")"c Then depth -= 1
                    If i = v.Length OrElse (v(i) = ","c AndAlso depth = 0) Then
                        If n < cols.Length Then pairs.Add({cols(n), v.Substring(start, i - start)})
                        n += 1 : start = i + 1
                    End If
                Next
            Else
                For Each a As Match In Regex.Matches(s, "(\[[^\]]+\]|\w+)\s*(?:=|<>|[<>]=?)\s*(§\d+§|@p\d+)", RO)
                    pairs.Add({a.Groups(1).Value, a.Groups(2).Value})
                Next
            End If
            For Each p In pairs
                Dim t As String = Nothing
                If types.TryGetValue(Unq(p(0)), t) AndAlso Not t.Contains("date") AndAlso Not t.Contains("time") Then keep.Add(p(1).Trim())
            Next
            Return keep
        End Function

        ' A table's columns as {name, declared type, pk}; the table may be written [db].name.
        Private Function TableInfo(table As String) As List(Of String())
            Dim dot = table.IndexOf("].")
            Dim schema = If(dot > 0 AndAlso table.StartsWith("["), table.Substring(0, dot + 2), "")
            Dim cols As New List(Of String())
            Using c = Cn.CreateCommand()
                c.CommandText = "PRAGMA " & schema & "table_info([" & Unq(table.Substring(schema.Length)) & "])"
                Using rd = c.ExecuteReader()
                    While rd.Read() : cols.Add({CStr(rd("name")), CStr(rd("type")), Convert.ToString(rd("pk"))}) : End While
                End Using
            End Using
            Return cols
        End Function

        ' " (col, ...)" without the identity column, or "" when the table has none.
        Private Function NonIdentityColumns(table As String) As String
            Dim cols = TableInfo(table)
            Dim rest = cols.Where(Function(c) Not (c(2) = "1" AndAlso c(1).ToUpperInvariant() = "INTEGER")).Select(Function(c) "[" & c(0) & "]").ToList()
            Return If(rest.Count < cols.Count, " (" & String.Join(",", rest) & ")", "")
        End Function

        Private Shared Function Ddl(s As String) As String
            s = Regex.Replace(s, "\bTEXTIMAGE_ON\s+\[?PRIMARY\]?|\bON\s+\[?PRIMARY\]?|\b(NON)?CLUSTERED\b", " ", RO)
            s = Regex.Replace(s, "\)\s*WITH\s*\([^()]*\)", ")", RO)
            s = Regex.Replace(s, "\bWITH\s+VALUES\b", " ", RO)
            s = Regex.Replace(s, "\[(int|smallint|bigint|tinyint|float|real|bit|datetime|date|smalldatetime|varchar|nvarchar|char|nchar|text|ntext|image|varbinary|binary|decimal|numeric|money|uniqueidentifier)\]", "$1", RO)
            s = Regex.Replace(s, "\(\s*max\s*\)", "(-1)", RO)
            ' SQLite's NOCASE folds only ASCII letters, so Turkish letters outside ASCII compare
            ' case-sensitively, unlike the Turkish_CI_AS collation these columns report.
            s = Regex.Replace(s, "\b(n?(?:var)?char\s*\(\s*-?\d+\s*\)|n?text)(?=[\s,)])", "$1 COLLATE NOCASE", RO)
            If Regex.IsMatch(s, "\bIDENTITY\b", RO) Then
                ' The seed and increment are discarded, so numbering follows SQLite's
                ' AUTOINCREMENT (largest used value plus one). SQL Server would honour, for
                ' example, IDENTITY(100,5).
                s = Regex.Replace(s, "\b(?:int|bigint|smallint|integer)\s+IDENTITY\s*(\(\s*\d+\s*,\s*\d+\s*\))?", "INTEGER PRIMARY KEY AUTOINCREMENT", RO)
                s = Regex.Replace(s, ",?\s*(CONSTRAINT\s+(\[[^\]]+\]|\w+)\s+)?PRIMARY\s+KEY\s*\([^()]*\)", "", RO)
                s = Regex.Replace(s, "(AUTOINCREMENT(?:\s+NOT\s+NULL|\s+NULL)?)\s+PRIMARY\s+KEY", "$1", RO)
            End If
            Return s
        End Function

        ' SELECT TOP n ... -> SELECT ... LIMIT n (innermost first).
        Private Shared Function FixTop(s As String) As String
            Do
                ' Only a literal number is rewritten. TOP with a variable, PERCENT or WITH TIES is
                ' passed on unchanged to SQLite, which does not accept TOP.
                Dim m = Regex.Match(s, "\bSELECT\s+(DISTINCT\s+)?TOP\s*\(?\s*(\d+)\s*\)?\s", RO Or RegexOptions.RightToLeft)
                If Not m.Success Then Return s
                s = s.Substring(0, m.Index) & "SELECT " & m.Groups(1).Value & s.Substring(m.Index + m.Length)
                Dim i = m.Index + 7, depth = 0
                While i < s.Length
                    If s(i) = "("c Then depth += 1
                    If s(i) = ")"c Then depth -= 1 : If depth < 0 Then Exit While
                    i += 1
                End While
                s = s.Substring(0, i).TrimEnd() & " LIMIT " & m.Groups(2).Value & " " & s.Substring(i)
            Loop
        End Function

        ' Select items written ALIAS=expr -> expr AS ALIAS.
        Private Shared Function FixAlias(s As String) As String
            Dim sel = Regex.Matches(s, "\bSELECT\b", RO)
            For k = sel.Count - 1 To 0 Step -1
                Dim start = sel(k).Index + 6, i = start, depth = 0, cuts As New List(Of Integer) From {start}
                While i < s.Length
                    Dim c = s(i)
                    If c = "("c Then depth += 1
                    If c = ")"c Then depth -= 1 : If depth < 0 Then Exit While
                    If depth = 0 Then
                        If c = ","c Then cuts.Add(i + 1)
                        If (i = 0 OrElse Not (Char.IsLetterOrDigit(s(i - 1)) OrElse s(i - 1) = "_"c)) AndAlso Regex.IsMatch(s.Substring(i, Math.Min(8, s.Length - i)), "^(FROM|WHERE|ORDER|GROUP|UNION|INTO)\b", RegexOptions.IgnoreCase) Then Exit While
                    End If
                    i += 1
                End While
                cuts.Add(i + 1)
                For j = cuts.Count - 2 To 0 Step -1
                    Dim a = cuts(j), e = cuts(j + 1) - 1, item = s.Substring(a, e - a)
                    Dim m = Regex.Match(item, "^(\s*)(\[[^\]]+\]|[A-Za-z_]\w*)\s*=(?![=])(.*?)(\s*)$", RegexOptions.Singleline)
                    If m.Success Then s = s.Substring(0, a) & m.Groups(1).Value & "(" & m.Groups(3).Value.Trim() & ") AS " & m.Groups(2).Value & m.Groups(4).Value & s.Substring(e)
                Next
            Next
            Return s
        End Function

        ' ---- results ----
        Private Shared Function MapDecl(d As String) As String
            If String.IsNullOrEmpty(d) OrElse d = "TEXT" OrElse d = "REAL" OrElse d = "BLOB" OrElse d = "NUMERIC" OrElse d = "NULL" Then Return ""
            d = d.ToLowerInvariant()
            If d.StartsWith("bigint") Then Return "bigint"
            If d.StartsWith("smallint") Then Return "smallint"
            If d.StartsWith("tinyint") Then Return "tinyint"
            If d.StartsWith("int") Then Return "int"
            If d.StartsWith("bit") Then Return "bit"
            If d.Contains("date") OrElse d.Contains("time") Then Return "datetime"
            ' Decimal, numeric and money columns are sent as 8-byte float, so exact decimal values
            ' come back as binary doubles. SQL Server sends them with their own decimal or money
            ' types.
            If Regex.IsMatch(d, "^(float|real|double|money|smallmoney|decimal|numeric)") Then Return "float"
            If d.Contains("binary") OrElse d = "image" OrElse d = "blob" Then Return "varbinary"
            Return "nvarchar"
        End Function

        Private Shared Function Infer(rows As List(Of Object()), i As Integer) As String
            Dim t = ""
            For Each r In rows
                Dim v = r(i), k As String
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                If TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                    k = If(Convert.ToInt64(v) > Integer.MaxValue OrElse Convert.ToInt64(v) < Integer.MinValue, "bigint", "int")
                ElseIf TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then
                    k = "float"
                ElseIf TypeOf v Is Byte() Then
                    k = "varbinary"
                ElseIf TypeOf v Is DateTime Then
                    k = "datetime"
                ElseIf TypeOf v Is Boolean Then
                    k = "bit"
                ElseIf Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d(\.\d+)?$") Then
                    k = "datetime"
                Else
                    Return "nvarchar"
                End If
                If t = "" OrElse t = k Then
                    t = k
                ElseIf (t = "int" OrElse t = "bigint") AndAlso (k = "int" OrElse k = "bigint") Then
                    t = "bigint"
                ElseIf {"int", "bigint", "float"}.Contains(t) AndAlso {"int", "bigint", "float"}.Contains(k) Then
                    t = "float"
                Else
                    Return "nvarchar"
                End If
            Next
            Return If(t = "", "nvarchar", t)
        End Function

        Private Sub WriteResult(rd As SqliteDataReader, w As W, doneTok As Integer)
            Dim n = rd.FieldCount, types(n - 1) As String, rows As New List(Of Object())
            For i = 0 To n - 1 : types(i) = MapDecl(rd.GetDataTypeName(i)) : Next
            While rd.Read()
                Dim r(n - 1) As Object
                For i = 0 To n - 1
                    Try
                        r(i) = rd.GetValue(i)
                    Catch
                        r(i) = rd.GetString(i)
                    End Try
                Next
                rows.Add(r)
            End While
            For i = 0 To n - 1
                If types(i) = "" Then types(i) = Infer(rows, i)
                If types(i) = "int" AndAlso Infer(rows, i) = "bigint" Then types(i) = "bigint"
            Next
            w.U8(&H81) : w.U16(n)
            For i = 0 To n - 1
                w.B.Write(0) : w.U16(1)
                Select Case types(i)
                    Case "int" : w.U8(&H26) : w.U8(4)
                    Case "smallint" : w.U8(&H26) : w.U8(2)
                    Case "tinyint" : w.U8(&H26) : w.U8(1)
                    Case "bigint" : w.U8(&H26) : w.U8(8)
                    Case "float" : w.U8(&H6D) : w.U8(8)
                    Case "bit" : w.U8(&H68) : w.U8(1)
                    Case "datetime" : w.U8(&H6F) : w.U8(8)
                    Case "varbinary" : w.U8(&HA5) : w.U16(&HFFFF)
                    Case Else : w.U8(&HE7) : w.U16(&HFFFF) : w.B.Write(Collation)
                End Select
                w.BVar(rd.GetName(i))
            Next
            For Each r In rows
                w.U8(&HD1)
                For i = 0 To n - 1 : Value(w, types(i), r(i)) : Next
            Next
            w.Done(&H11, &HC1, rows.Count, doneTok)
        End Sub

        Private Shared Function ToDbl(v As Object) As Double?
            If TypeOf v Is String Then
                Dim d As Double
                If Double.TryParse(CStr(v).Trim(), NumberStyles.Float, Inv, d) Then Return d
                Return Nothing
            End If
            If TypeOf v Is DateTime OrElse TypeOf v Is Byte() Then Return Nothing
            Return Convert.ToDouble(v, Inv)
        End Function

        Private Shared Sub Value(w As W, t As String, v As Object)
            Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
            Select Case t
                Case "int", "smallint", "tinyint", "bigint", "bit", "float"
                    Dim d = If(isNull, Nothing, ToDbl(v))
                    Dim size = If(t = "int", 4, If(t = "smallint", 2, If(t = "tinyint" OrElse t = "bit", 1, 8)))
                    If Not d.HasValue Then w.U8(0) : Return
                    w.U8(size)
                    Select Case t
                        Case "float" : w.B.Write(d.Value)
                        Case "bit" : w.U8(If(d.Value <> 0, 1, 0))
                        Case "tinyint" : w.U8(CInt(d.Value))
                        Case "smallint" : w.B.Write(CShort(d.Value))
                        Case "int" : w.B.Write(CInt(d.Value))
                        Case Else : w.B.Write(CLng(d.Value))
                    End Select
                Case "datetime"
                    Dim dt As DateTime, ok = Not isNull
                    If ok Then
                        If TypeOf v Is DateTime Then
                            dt = CDate(v)
                        Else
                            ok = DateTime.TryParse(DateText(Convert.ToString(v, Inv)), Inv, DateTimeStyles.None, dt)
                        End If
                    End If
                    If Not ok Then w.U8(0) : Return
                    Dim ticks = CLng(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3)), days = (dt.Date - New DateTime(1900, 1, 1)).Days
                    If ticks >= 25920000 Then ticks = 0 : days += 1
                    w.U8(8) : w.B.Write(days) : w.B.Write(CUInt(ticks))
                Case Else
                    If isNull Then w.B.Write(ULong.MaxValue) : Return
                    Dim b As Byte()
                    If t = "varbinary" Then
                        b = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.UTF8.GetBytes(Convert.ToString(v, Inv)))
                    ElseIf TypeOf v Is DateTime Then
                        b = Encoding.Unicode.GetBytes(Fmt(CDate(v)))
                    ElseIf TypeOf v Is Boolean Then
                        b = Encoding.Unicode.GetBytes(If(CBool(v), "1", "0"))
                    ElseIf TypeOf v Is Byte() Then
                        b = Encoding.Unicode.GetBytes(Encoding.UTF8.GetString(CType(v, Byte())))
                    Else
                        b = Encoding.Unicode.GetBytes(Convert.ToString(v, Inv))
                    End If
                    w.B.Write(CULng(b.Length))
                    If b.Length > 0 Then w.B.Write(b.Length) : w.B.Write(b)
                    w.B.Write(0)
            End Select
        End Sub
    End Class

    ' REPLACE turns a number into text as SQL Server does (2 gives "2", not SQLite's "2.0").
    <SqliteFunction(Name:="REPLACE", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class SqlReplace
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            If args.Any(Function(a) a Is Nothing OrElse IsDBNull(a)) Then Return DBNull.Value
            Dim metin = If(TypeOf args(0) Is Double, CDbl(args(0)).ToString("G6", CultureInfo.InvariantCulture), Convert.ToString(args(0), CultureInfo.InvariantCulture))
            Return If(CStr(args(1)) = "", metin, metin.Replace(CStr(args(1)), Convert.ToString(args(2), CultureInfo.InvariantCulture)))
        End Function
    End Class
End Namespace
