' Stand-in for the Access database engine (ACE OLE DB, Jet SQL), which Linux does not have.
' An .accdb file here is an SQLite database file, opened with Mono.Data.Sqlite. Jet SQL is
' translated to SQLite for the constructs the program sends, with Jet's meaning kept; Jet's
' functions are SQLite user functions. The OleDb, ADODB, ADOX, JRO, DAO and Access stand-ins
' all hand on to this module.
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace AccessStandIn

    Public Module AceEngine

        Private registered As Boolean

        ''' <summary>The file named by "Data Source=" in an OLE DB connection string.</summary>
        Public Function DataSource(connectionString As String) As String
            Dim m = Regex.Match(If(connectionString, ""), "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Return If(m.Success, m.Groups(1).Value.Trim(), connectionString)
        End Function

        ''' <summary>Opens the database file; like Jet, a missing file is an error.</summary>
        Public Function OpenFile(path As String) As SqliteConnection
            If Not File.Exists(path) Then Throw New FileNotFoundException($"Could not find file '{path}'.", path)
            If Not registered Then
                For Each t In {GetType(JetInt), GetType(JetSwitch)}
                    SqliteFunction.RegisterFunction(t)
                Next
                registered = True
            End If
            ' Readers and writers on different connections must not block each other, as in Jet.
            Dim cn As New SqliteConnection("Data Source=" & path & ";Version=3;Journal Mode=WAL")
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = "PRAGMA busy_timeout=10000; PRAGMA legacy_alter_table=ON"
                cmd.ExecuteNonQuery()
            End Using
            Return cn
        End Function

        Public Function Open(connectionString As String) As SqliteConnection
            Return OpenFile(DataSource(connectionString))
        End Function

        ''' <summary>Creates a new, empty database file (ADOX Catalog.Create).</summary>
        Public Sub CreateDatabase(path As String)
            If File.Exists(path) Then Throw New IOException("Database already exists.")
            For Each extra In {"-wal", "-shm"}
                If File.Exists(path & extra) Then File.Delete(path & extra)
            Next
            File.WriteAllBytes(path, New Byte() {})
            OpenFile(path).Dispose()
        End Sub

        ''' <summary>Writes a compacted copy of the source database to the target (JRO, DAO).</summary>
        Public Sub CompactDatabase(source As String, target As String)
            Using cn = OpenFile(source), cmd = cn.CreateCommand()
                cmd.CommandText = "VACUUM INTO @target"
                cmd.Parameters.AddWithValue("@target", target)
                cmd.ExecuteNonQuery()
            End Using
            OpenFile(target).Dispose()
        End Sub

        ''' <summary>Names of the tables ("TABLE") or views ("VIEW") in creation order.</summary>
        Public Function ObjectNames(cn As SqliteConnection, type As String) As List(Of String)
            Dim names As New List(Of String)
            Using cmd = cn.CreateCommand()
                cmd.CommandText = "SELECT name FROM sqlite_master WHERE type = @t AND name NOT LIKE 'sqlite_%' ORDER BY rowid"
                cmd.Parameters.AddWithValue("@t", type.ToLowerInvariant())
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        names.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Return names
        End Function

        ''' <summary>Column names and declared types of a table, in order.</summary>
        Public Function Columns(cn As SqliteConnection, table As String, Optional schema As String = "main") As List(Of KeyValuePair(Of String, String))
            Dim cols As New List(Of KeyValuePair(Of String, String))
            Using cmd = cn.CreateCommand()
                cmd.CommandText = $"PRAGMA {schema}.table_info({Quote(table)})"
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        cols.Add(New KeyValuePair(Of String, String)(r.GetString(1), Convert.ToString(r.GetValue(2))))
                    End While
                End Using
            End Using
            Return cols
        End Function

        Public Function Quote(name As String) As String
            Return "[" & name & "]"
        End Function

        ''' <summary>Runs one Jet statement; returns the rows changed.</summary>
        Public Function Execute(cn As SqliteConnection, tx As SqliteTransaction, jetSql As String, Optional values As IList(Of Object) = Nothing) As Integer
            Dim changed As Integer = 0
            For Each statement In Translate(cn, jetSql)
                Using cmd = Command(cn, tx, statement, values)
                    changed = cmd.ExecuteNonQuery()
                End Using
            Next
            Return changed
        End Function

        ''' <summary>Runs a Jet SELECT and returns its reader.</summary>
        Public Function Query(cn As SqliteConnection, tx As SqliteTransaction, jetSql As String, values As IList(Of Object), behavior As CommandBehavior) As SqliteDataReader
            Dim statements = Translate(cn, jetSql)
            For i = 0 To statements.Count - 2
                Using cmd = Command(cn, tx, statements(i), values)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' SchemaOnly is taken out of the behavior, so the statement always runs and yields its
            ' rows, whereas an OLE DB command with SchemaOnly returns only column information.
            Return Command(cn, tx, statements.Last(), values).ExecuteReader(behavior And Not CommandBehavior.SchemaOnly)
        End Function

        Private Function Command(cn As SqliteConnection, tx As SqliteTransaction, sql As String, values As IList(Of Object)) As SqliteCommand
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = sql
            If tx IsNot Nothing Then cmd.Transaction = tx
            If values IsNot Nothing Then
                For i = 0 To values.Count - 1
                    If sql.Contains("@p" & (i + 1)) Then cmd.Parameters.AddWithValue("@p" & (i + 1), If(values(i), DBNull.Value))
                Next
            End If
            Return cmd
        End Function

        ' ---------------------------------------------------------------- Jet SQL to SQLite

        Private Enum Kind
            Space
            Str
            Ident
            Brack
            Num
            Op
            Param
        End Enum

        Private Class Tok
            Public Kind As Kind
            Public Text As String   ' the SQLite form
            Public Raw As String    ' a string's content, an identifier's name
            Public Sub New(k As Kind, t As String, Optional r As String = Nothing)
                Kind = k : Text = t : Raw = If(r, t)
            End Sub
            Public Function Is_(word As String) As Boolean
                Return Kind = Kind.Ident AndAlso String.Equals(Raw, word, StringComparison.OrdinalIgnoreCase)
            End Function
            Public ReadOnly Property IsName As Boolean
                Get
                    Return Kind = Kind.Ident OrElse Kind = Kind.Brack
                End Get
            End Property
        End Class

        Private Function Tokenize(sql As String) As List(Of Tok)
            Dim toks As New List(Of Tok)
            Dim i = 0, params = 0
            While i < sql.Length
                Dim c = sql(i)
                Dim start = i
                If Char.IsWhiteSpace(c) Then
                    While i < sql.Length AndAlso Char.IsWhiteSpace(sql(i)) : i += 1 : End While
                    toks.Add(New Tok(Kind.Space, " "))
                ElseIf c = "'"c OrElse c = """"c Then
                    ' Jet reads both quotes as string delimiters, a doubled quote standing for one.
                    Dim sb As New StringBuilder()
                    i += 1
                    While i < sql.Length
                        If sql(i) = c Then
                            If i + 1 < sql.Length AndAlso sql(i + 1) = c Then
                                sb.Append(c) : i += 2 : Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(sql(i)) : i += 1
                    End While
                    i += 1
                    toks.Add(New Tok(Kind.Str, "'" & sb.ToString().Replace("'", "''") & "'", sb.ToString()))
                ElseIf c = "["c Then
                    Dim close = sql.IndexOf("]"c, i)
                    If close < 0 Then close = sql.Length - 1
                    toks.Add(New Tok(Kind.Brack, sql.Substring(i, close - i + 1), sql.Substring(i + 1, close - i - 1)))
                    i = close + 1
                ElseIf Char.IsDigit(c) AndAlso AscW(c) < 128 OrElse (c = "."c AndAlso i + 1 < sql.Length AndAlso Char.IsDigit(sql(i + 1)) AndAlso (toks.Count = 0 OrElse Not toks.Last().IsName)) Then
                    While i < sql.Length AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                    If i < sql.Length AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < sql.Length AndAlso (Char.IsDigit(sql(i + 1)) OrElse sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) Then
                        i += 2
                        While i < sql.Length AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                    End If
                    toks.Add(New Tok(Kind.Num, sql.Substring(start, i - start)))
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c Then
                    While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c) : i += 1 : End While
                    toks.Add(New Tok(Kind.Ident, sql.Substring(start, i - start)))
                ElseIf c = "?"c OrElse c = "@"c Then
                    ' OLE DB binds parameters by position, whatever their names.
                    i += 1
                    If c = "@"c Then
                        While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c) : i += 1 : End While
                    End If
                    params += 1
                    toks.Add(New Tok(Kind.Param, "@p" & params))
                Else
                    Dim two = If(i + 1 < sql.Length, sql.Substring(i, 2), "")
                    If two = "<=" OrElse two = ">=" OrElse two = "<>" Then
                        toks.Add(New Tok(Kind.Op, two)) : i += 2
                    Else
                        Dim t = c.ToString()
                        Select Case c
                            Case "!"c : t = "."             ' [T]![c]
                            ' Jet's & treats Null as an empty string, so "a" & Null gives "a";
                            ' SQLite's || gives NULL as soon as either side is NULL, so results
                            ' differ wherever a value is Null.
                            Case "&"c : t = "||"            ' string concatenation
                            ' Jet's \ integer division and its Mod operator are not rewritten and
                            ' reach SQLite unchanged, although SQLite has neither.
                            Case "/"c : t = "*1.0/"         ' Jet divides in floating point
                            Case ";"c : t = ""
                        End Select
                        toks.Add(New Tok(Kind.Op, t, c.ToString())) : i += 1
                    End If
                End If
            End While
            For Each t In toks
                ' Jet's True is -1, but it becomes 1 here, so expressions that compare with -1 or
                ' compute with True give other results than in Jet.
                If t.Is_("True") Then t.Text = "1"
                If t.Is_("False") Then t.Text = "0"
            Next
            Return toks
        End Function

        Private Function Render(toks As IEnumerable(Of Tok)) As String
            Return String.Concat(toks.Select(Function(t) t.Text)).Trim()
        End Function

        ''' <summary>Index of the first top-level token that is the given word, from start on.</summary>
        Private Function TopLevel(toks As List(Of Tok), word As String, Optional start As Integer = 0) As Integer
            Dim depth = 0
            For i = start To toks.Count - 1
                If toks(i).Text = "(" Then depth += 1
                If toks(i).Text = ")" Then depth -= 1
                If depth = 0 AndAlso toks(i).Is_(word) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Splits tokens at top-level commas.</summary>
        Private Function SplitCommas(toks As List(Of Tok)) As List(Of List(Of Tok))
            Dim parts As New List(Of List(Of Tok)) From {New List(Of Tok)}
            Dim depth = 0
            For Each t In toks
                If t.Text = "(" Then depth += 1
                If t.Text = ")" Then depth -= 1
                If depth = 0 AndAlso t.Text = "," Then
                    parts.Add(New List(Of Tok))
                Else
                    parts.Last().Add(t)
                End If
            Next
            Return parts
        End Function

        Private Function Words(toks As List(Of Tok)) As List(Of Tok)
            Return toks.Where(Function(t) t.Kind <> Kind.Space).ToList()
        End Function

        ''' <summary>Translates one Jet statement into the SQLite statements that do its work.</summary>
        Public Function Translate(cn As SqliteConnection, jetSql As String) As List(Of String)
            ' Text comparison is left to SQLite, which compares case-sensitively by default,
            ' whereas Jet compares text without regard to case.
            Dim toks = Tokenize(jetSql)
            Dim w = Words(toks)
            If w.Count = 0 Then Return New List(Of String) From {""}
            If w(0).Is_("SELECT") Then Return SelectStatement(toks)
            If w(0).Is_("UPDATE") Then Return New List(Of String) From {UpdateStatement(toks)}
            If w(0).Is_("ALTER") AndAlso w.Count > 4 Then Return AlterStatement(cn, toks, w)
            If w(0).Is_("CREATE") AndAlso w.Count > 1 AndAlso w(1).Is_("TABLE") Then Return New List(Of String) From {Render(JetTypes(toks))}
            Return New List(Of String) From {Render(Domain(toks, Nothing))}
        End Function

        ' SELECT … INTO t [FROM …] becomes CREATE TABLE t AS SELECT …; FROM t IN 'file' reads the
        ' table of another database file.
        Private Function SelectStatement(toks As List(Of Tok)) As List(Of String)
            toks = Domain(toks, Nothing)
            Dim before As New List(Of String), after As New List(Of String)
            Dim inAt = TopLevel(toks, "IN", Math.Max(0, TopLevel(toks, "FROM")))
            If inAt > 0 AndAlso TopLevel(toks, "FROM") > 0 Then
                Dim fileTok = toks.Skip(inAt + 1).First(Function(t) t.Kind <> Kind.Space)
                If fileTok.Kind = Kind.Str Then
                    If Not File.Exists(fileTok.Raw) Then Throw New FileNotFoundException($"Could not find file '{fileTok.Raw}'.", fileTok.Raw)
                    before.Add("ATTACH DATABASE " & fileTok.Text & " AS __in")
                    after.Add("DETACH DATABASE __in")
                    Dim nameAt = inAt - 1
                    While toks(nameAt).Kind = Kind.Space : nameAt -= 1 : End While
                    toks(nameAt).Text = "__in." & toks(nameAt).Text
                    toks.RemoveRange(inAt, toks.IndexOf(fileTok) - inAt + 1)
                End If
            End If
            Dim into = TopLevel(toks, "INTO")
            Dim result As New List(Of String)(before)
            If into < 0 Then
                result.Add(Render(toks))
            Else
                Dim nameAt = into + 1
                While toks(nameAt).Kind = Kind.Space : nameAt += 1 : End While
                Dim target = toks(nameAt).Text
                toks.RemoveRange(into, nameAt - into + 1)
                result.Add("CREATE TABLE " & target & " AS " & Render(toks))
            End If
            result.AddRange(after)
            Return result
        End Function

        ' UPDATE over joins, a comma join or with table-qualified SET columns. A join becomes
        ' UPDATE target … FROM (SELECT target.rowid, values FROM joins WHERE …), which keeps the
        ' rows of Jet's outer joins.
        Private Function UpdateStatement(toks As List(Of Tok)) As String
            Dim setAt = TopLevel(toks, "SET")
            Dim whereAt = TopLevel(toks, "WHERE", setAt)
            Dim source = Words(toks.GetRange(1, setAt - 1))
            Dim assignEnd = If(whereAt < 0, toks.Count, whereAt)
            Dim assigns = SplitCommas(toks.GetRange(setAt + 1, assignEnd - setAt - 1))
            Dim where = If(whereAt < 0, New List(Of Tok), toks.GetRange(whereAt, toks.Count - whereAt))
            Dim lhs As New List(Of String), rhs As New List(Of List(Of Tok)), target As Tok = Nothing
            For Each a In assigns
                Dim eq = a.FindIndex(Function(t) t.Text = "=")
                Dim left = Words(a.GetRange(0, eq))
                If left.Count >= 3 AndAlso left(left.Count - 2).Text = "." AndAlso target Is Nothing Then target = left(left.Count - 3)
                lhs.Add(left.Last().Text)
                rhs.Add(a.GetRange(eq + 1, a.Count - eq - 1))
            Next
            If source.Count = 1 Then
                Dim table = source(0)
                Dim sets = lhs.Select(Function(c, i) c & " = " & Render(Domain(rhs(i), table)))
                Return "UPDATE " & table.Text & " SET " & String.Join(", ", sets) & " " & Render(Domain(where, table))
            End If
            Dim values = rhs.Select(Function(r, i) "(" & Render(Domain(r, Nothing)) & ") AS __v" & i)
            Return "UPDATE " & target.Text & " SET " & String.Join(", ", lhs.Select(Function(c, i) c & " = __j.__v" & i)) &
                   " FROM (SELECT " & target.Text & ".rowid AS __rid, " & String.Join(", ", values) &
                   " FROM " & Render(toks.GetRange(1, setAt - 1)) & " " & Render(Domain(where, Nothing)) &
                   ") AS __j WHERE " & target.Text & ".rowid = __j.__rid"
        End Function

        ' DSum("expr", "table", "criteria" & value) becomes a correlated subquery; the value's
        ' names belong to the row being updated (outer).
        Private Function Domain(toks As List(Of Tok), outer As Tok) As List(Of Tok)
            Dim result As New List(Of Tok)
            Dim i = 0
            While i < toks.Count
                Dim t = toks(i)
                If t.Is_("DSum") Then
                    Dim open = toks.FindIndex(i, Function(x) x.Text = "(")
                    Dim depth = 0, close = open
                    For close = open To toks.Count - 1
                        If toks(close).Text = "(" Then depth += 1
                        If toks(close).Text = ")" Then depth -= 1
                        If depth = 0 Then Exit For
                    Next
                    Dim args = SplitCommas(toks.GetRange(open + 1, close - open - 1)).Select(AddressOf Words).ToList()
                    Dim crit As New StringBuilder()
                    If args.Count > 2 Then
                        For Each part In args(2)
                            If part.Kind = Kind.Str Then
                                crit.Append(part.Raw)
                            ElseIf part.Text = "||" Then
                                crit.Append(" ")
                            ElseIf part.IsName AndAlso outer IsNot Nothing Then
                                crit.Append(outer.Text & "." & part.Text)
                            Else
                                crit.Append(part.Text)
                            End If
                        Next
                    End If
                    Dim subquery = $"(SELECT Sum({args(0)(0).Raw}) FROM {Quote(args(1)(0).Raw)} AS __d" & If(crit.Length > 0, " WHERE " & crit.ToString(), "") & ")"
                    result.Add(New Tok(Kind.Op, subquery))
                    i = close + 1
                    Continue While
                End If
                result.Add(t)
                i += 1
            End While
            Return result
        End Function

        ' Jet type names in CREATE TABLE and ADD COLUMN.
        Private Function JetTypes(toks As List(Of Tok)) As List(Of Tok)
            For i = 0 To toks.Count - 1
                Dim t = toks(i)
                ' Jet's CURRENCY is a scaled fixed-point type, but here it becomes a
                ' floating-point DOUBLE, so money sums can carry binary rounding that Jet would
                ' not show.
                If t.Is_("NUMBER") OrElse t.Is_("CURRENCY") Then t.Text = "DOUBLE"
                If t.Is_("AUTOINCREMENT") OrElse t.Is_("COUNTER") Then
                    t.Text = "INTEGER PRIMARY KEY AUTOINCREMENT"
                    Dim rest = Words(toks.Skip(i + 1).Take(4).ToList())
                    If rest.Count >= 2 AndAlso rest(0).Is_("PRIMARY") AndAlso rest(1).Is_("KEY") Then
                        rest(0).Text = "" : rest(1).Text = ""
                    End If
                End If
            Next
            Return toks
        End Function

        ' ALTER TABLE t ADD [COLUMN] c COUNTER numbers the rows already there in their order;
        ' ALTER TABLE t ALTER COLUMN c type rebuilds the table with the new type.
        Private Function AlterStatement(cn As SqliteConnection, toks As List(Of Tok), w As List(Of Tok)) As List(Of String)
            Dim table = w(2)
            Dim colAt = If(w(4).Is_("COLUMN"), 5, 4)
            If w(3).Is_("ADD") AndAlso w.Count > colAt + 1 AndAlso w(colAt + 1).Is_("COUNTER") Then
                Dim col = w(colAt).Text
                ' The new column is a plain INTEGER numbered once. Rows inserted later get no
                ' number of their own, while a Jet COUNTER column keeps numbering new rows.
                Return New List(Of String) From {
                    $"ALTER TABLE {table.Text} ADD COLUMN {col} INTEGER",
                    $"UPDATE {table.Text} SET {col} = __n.n FROM (SELECT rowid AS r, row_number() OVER (ORDER BY rowid) AS n FROM {table.Text}) AS __n WHERE {table.Text}.rowid = __n.r"}
            End If
            If w(3).Is_("ALTER") Then
                Dim col = w(colAt).Raw
                Dim newType = Render(JetTypes(w.Skip(colAt + 1).ToList()).Select(Function(t) New Tok(t.Kind, t.Text & " ")))
                Dim cols = Columns(cn, table.Raw)
                ' The rebuilt table keeps only each column's name and declared type. Primary keys,
                ' NOT NULL, defaults and indexes of the old table are lost with the DROP, whereas
                ' Jet's ALTER COLUMN leaves the other columns' settings in place.
                Dim defs = cols.Select(Function(c) Quote(c.Key) & " " & If(String.Equals(c.Key, col, StringComparison.OrdinalIgnoreCase), newType, c.Value))
                Dim names = String.Join(", ", cols.Select(Function(c) Quote(c.Key)))
                Return New List(Of String) From {
                    $"CREATE TABLE [__alter] ({String.Join(", ", defs)})",
                    $"INSERT INTO [__alter] ({names}) SELECT {names} FROM {table.Text}",
                    $"DROP TABLE {table.Text}",
                    $"ALTER TABLE [__alter] RENAME TO {Quote(table.Raw)}"}
            End If
            Return New List(Of String) From {Render(JetTypes(toks))}
        End Function

        ' ---------------------------------------------------------------- Jet functions

        ''' <summary>Int(x): the largest whole number not above x.</summary>
        <SqliteFunction(Name:="Int", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Private Class JetInt
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
                Return Math.Floor(Convert.ToDouble(args(0)))
            End Function
        End Class

        ''' <summary>Switch(cond1, value1, …): the value of the first true condition, else Null.</summary>
        <SqliteFunction(Name:="Switch", Arguments:=-1, FuncType:=FunctionType.Scalar)>
        Private Class JetSwitch
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                For i = 0 To args.Length - 2 Step 2
                    If args(i) IsNot Nothing AndAlso Not IsDBNull(args(i)) AndAlso Convert.ToDouble(args(i)) <> 0 Then Return args(i + 1)
                Next
                Return DBNull.Value
            End Function
        End Class

        ''' <summary>A value as Jet hands it out: whole numbers as Integer where they fit.</summary>
        Public Function JetValue(v As Object) As Object
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            If TypeOf v Is Decimal Then Return CDbl(v)
            Return If(v, DBNull.Value)
        End Function

    End Module

End Namespace
