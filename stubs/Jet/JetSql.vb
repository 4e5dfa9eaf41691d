' Stand-in for the Jet 4.0 database engine's SQL dialect, over SQLite (Mono.Data.Sqlite).
' The program's SQL is written for Jet. Before SQLite sees a statement, it is rewritten here so
' that it means what Jet makes of it:
'   - identifiers are matched without regard to letter case in any alphabet (SQLite folds only
'     ASCII), and each is given the spelling the database schema uses;
'   - "..." is a string literal, True/False are -1/0;
'   - DELETE * FROM t (and DELETE t.* FROM t) is DELETE FROM t;
'   - UPDATE t SET t.col = ... loses the table qualifier on the left of each assignment;
'   - a value written into a Yes/No column is stored as Jet stores it: -1 (nonzero) or 0;
'   - ? parameters (and @name ones, as Jet takes them) are numbered @p1, @p2, ... in order;
'   - SELECT @@IDENTITY gives the AutoNumber of the connection's last INSERT;
'   - the DDL type STRING is TEXT.
' It also reads the Data Source path out of a Jet connection string.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>The Data Source of a Jet connection string as a path SQLite can open.</summary>
    Friend NotInheritable Class JetConnectionString

        ''' <summary>
        ''' Takes the Data Source value and turns \ separators into /. Provider and password are
        ''' ignored.
        ''' </summary>
        Public Shared Function DataSource(connectionString As String) As String
            For Each part As String In If(connectionString, "").Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                If String.Compare(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) = 0 Then
                    Dim path As String = part.Substring(eq + 1).Trim().Trim(""""c)
                    If path <> "" Then Return path.Replace("\"c, "/"c)
                End If
            Next
            Throw New ArgumentException("The connection string has no Data Source: " & connectionString)
        End Function

        ''' <summary>Opens the database file; a missing file fails as with Jet.</summary>
        Public Shared Function OpenSqlite(connectionString As String) As SqliteConnection
            Dim path As String = DataSource(connectionString)
            If Not File.Exists(path) Then
                Throw New OleDbException("Could not find file '" & path & "'.", Nothing)
            End If
            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = path
            builder.FailIfMissing = True
            Dim conn As New SqliteConnection(builder.ToString())
            Try
                conn.Open()
                If Not functionsChecked Then
                    ' Mono.Data.Sqlite finds JETBOOL by its attribute only in assemblies loaded
                    ' when it first looks; otherwise it is registered here, once, and bound by
                    ' opening again.
                    functionsChecked = True
                    Try
                        Using cmd As SqliteCommand = conn.CreateCommand()
                            cmd.CommandText = "SELECT JETBOOL(1)"
                            cmd.ExecuteScalar()
                        End Using
                    Catch ex As SqliteException
                        SqliteFunction.RegisterFunction(GetType(JetBoolFunction))
                        conn.Close()
                        conn.Open()
                    End Try
                End If
            Catch ex As SqliteException
                conn.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
            Return conn
        End Function

        Private Shared functionsChecked As Boolean
    End Class

    ''' <summary>A table of the database: canonical names of the table and its columns.</summary>
    Friend Class JetTable
        Public Name As String
        ''' <summary>Upper-case column name -> spelling in the schema.</summary>
        Public Columns As New Dictionary(Of String, String)
        ''' <summary>Upper-case names of the Yes/No columns.</summary>
        Public YesNo As New HashSet(Of String)
    End Class

    ''' <summary>The tables and columns of an open database, looked up without regard to case.</summary>
    Friend Class JetSchema
        Public Tables As New Dictionary(Of String, JetTable)
        Public Version As Long

        ' The declared types that Mono.Data.Sqlite reads back as Boolean: Jet's Yes/No.
        Private Shared ReadOnly yesNoTypes As String() = {"BIT", "YESNO", "LOGICAL", "BOOL", "BOOLEAN"}

        Public Shared Function Load(conn As SqliteConnection) As JetSchema
            Dim schema As New JetSchema()
            schema.Version = ReadVersion(conn)
            Dim names As New List(Of String)
            Using cmd As SqliteCommand = conn.CreateCommand()
                cmd.CommandText = "SELECT name FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite\_%' ESCAPE '\'"
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        names.Add(r.GetString(0))
                    End While
                End Using
            End Using
            For Each name As String In names
                Dim table As New JetTable()
                table.Name = name
                Using cmd As SqliteCommand = conn.CreateCommand()
                    cmd.CommandText = "PRAGMA table_info(""" & name.Replace("""", """""") & """)"
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        While r.Read()
                            Dim col As String = CStr(r("name"))
                            Dim up As String = col.ToUpperInvariant()
                            If Not table.Columns.ContainsKey(up) Then table.Columns.Add(up, col)
                            Dim declared As String = If(r.IsDBNull(r.GetOrdinal("type")), "", CStr(r("type")))
                            If Array.IndexOf(yesNoTypes, declared.Trim().ToUpperInvariant()) >= 0 Then table.YesNo.Add(up)
                        End While
                    End Using
                End Using
                Dim key As String = name.ToUpperInvariant()
                If Not schema.Tables.ContainsKey(key) Then schema.Tables.Add(key, table)
            Next
            Return schema
        End Function

        Public Shared Function ReadVersion(conn As SqliteConnection) As Long
            Using cmd As SqliteCommand = conn.CreateCommand()
                cmd.CommandText = "PRAGMA schema_version"
                Return Convert.ToInt64(cmd.ExecuteScalar())
            End Using
        End Function

        Public Function FindTable(name As String) As JetTable
            Dim table As JetTable = Nothing
            If name IsNot Nothing AndAlso Tables.TryGetValue(name.ToUpperInvariant(), table) Then Return table
            Return Nothing
        End Function
    End Class

    Friend Enum JetTokenKind
        Space
        Word
        Bracketed
        Literal
        Number
        Param
        Symbol
    End Enum

    Friend Class JetToken
        Public Kind As JetTokenKind
        ''' <summary>The text handed to SQLite.</summary>
        Public Text As String
        ''' <summary>For Word and Bracketed: the identifier.</summary>
        Public Name As String
        ''' <summary>The innermost SELECT the token belongs to (0 = the statement itself).</summary>
        Public Group As Integer
        ''' <summary>Parenthesis depth; a parenthesis has the depth outside it.</summary>
        Public Depth As Integer

        Public Sub New(kind As JetTokenKind, text As String, name As String)
            Me.Kind = kind
            Me.Text = text
            Me.Name = name
        End Sub

        Public Function IsWord(word As String) As Boolean
            Return Kind = JetTokenKind.Word AndAlso String.Compare(Name, word, StringComparison.OrdinalIgnoreCase) = 0
        End Function

        Public Function IsSymbol(symbol As String) As Boolean
            Return Kind = JetTokenKind.Symbol AndAlso Text = symbol
        End Function

        Public ReadOnly Property IsName As Boolean
            Get
                Return Kind = JetTokenKind.Word OrElse Kind = JetTokenKind.Bracketed
            End Get
        End Property
    End Class

    ''' <summary>Rewrites one Jet statement into SQLite's dialect.</summary>
    Friend NotInheritable Class JetSql

        Private ReadOnly schema As JetSchema
        Private ReadOnly toks As List(Of JetToken)
        Private ReadOnly groupParent As New List(Of Integer)
        Private ReadOnly groupTables As New List(Of List(Of JetTable))

        ''' <summary>The number of ? parameters in the statement.</summary>
        Public ParamCount As Integer

        Private Sub New(sql As String, schema As JetSchema)
            Me.schema = schema
            toks = Tokenize(sql)
        End Sub

        ''' <summary>Returns the statement in SQLite's dialect; ? and @name become @p1, @p2, ...</summary>
        Public Shared Function Rewrite(sql As String, schema As JetSchema, ByRef paramCount As Integer) As String
            Dim j As New JetSql(sql, schema)
            j.MarkGroups()
            j.ResolveNames()
            j.RewriteStatement()
            Dim out As New StringBuilder()
            Dim named As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            For Each t As JetToken In j.toks
                If t.Kind = JetTokenKind.Param Then
                    ' Each ? is the next parameter; a repeated @name is the same one.
                    Dim index As Integer
                    If t.Name Is Nothing OrElse Not named.TryGetValue(t.Name, index) Then
                        j.ParamCount += 1
                        index = j.ParamCount
                        If t.Name IsNot Nothing Then named.Add(t.Name, index)
                    End If
                    out.Append("@p" & index)
                Else
                    out.Append(t.Text)
                End If
            Next
            paramCount = j.ParamCount
            Return out.ToString()
        End Function

        Private Shared Function Tokenize(sql As String) As List(Of JetToken)
            Dim list As New List(Of JetToken)
            Dim i As Integer = 0
            While i < sql.Length
                Dim ch As Char = sql(i)
                Dim start As Integer = i
                If Char.IsWhiteSpace(ch) Then
                    While i < sql.Length AndAlso Char.IsWhiteSpace(sql(i))
                        i += 1
                    End While
                    list.Add(New JetToken(JetTokenKind.Space, sql.Substring(start, i - start), Nothing))
                ElseIf ch = "'"c OrElse ch = """"c Then
                    ' Both quotes delimit a string in Jet; a doubled quote stands for itself.
                    Dim value As New StringBuilder()
                    i += 1
                    Do
                        If i >= sql.Length Then
                            Throw New OleDbException("Syntax error in string in query expression '" & sql.Substring(start) & "'.", Nothing)
                        End If
                        If sql(i) = ch Then
                            If i + 1 < sql.Length AndAlso sql(i + 1) = ch Then
                                value.Append(ch)
                                i += 2
                                Continue Do
                            End If
                            i += 1
                            Exit Do
                        End If
                        value.Append(sql(i))
                        i += 1
                    Loop
                    list.Add(New JetToken(JetTokenKind.Literal, "'" & value.ToString().Replace("'", "''") & "'", Nothing))
                ElseIf ch = "["c Then
                    Dim close As Integer = sql.IndexOf("]"c, i + 1)
                    If close < 0 Then Throw New OleDbException("Invalid bracketing of name '" & sql.Substring(start) & "'.", Nothing)
                    Dim name As String = sql.Substring(i + 1, close - i - 1)
                    i = close + 1
                    list.Add(New JetToken(JetTokenKind.Bracketed, "[" & name & "]", name))
                ElseIf Char.IsLetter(ch) OrElse ch = "_"c Then
                    While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c)
                        i += 1
                    End While
                    Dim word As String = sql.Substring(start, i - start)
                    list.Add(New JetToken(JetTokenKind.Word, word, word))
                ElseIf Char.IsDigit(ch) Then
                    While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "."c)
                        i += 1
                    End While
                    list.Add(New JetToken(JetTokenKind.Number, sql.Substring(start, i - start), Nothing))
                ElseIf ch = "?"c Then
                    i += 1
                    list.Add(New JetToken(JetTokenKind.Param, "?", Nothing))
                ElseIf String.Compare(sql, i, "@@IDENTITY", 0, 10, StringComparison.OrdinalIgnoreCase) = 0 AndAlso
                        (i + 10 >= sql.Length OrElse Not (Char.IsLetterOrDigit(sql(i + 10)) OrElse sql(i + 10) = "_"c)) Then
                    ' The AutoNumber value the connection's last INSERT gave.
                    i += 10
                    list.Add(New JetToken(JetTokenKind.Number, "last_insert_rowid()", Nothing))
                ElseIf ch = "@"c AndAlso i + 1 < sql.Length AndAlso (Char.IsLetter(sql(i + 1)) OrElse sql(i + 1) = "_"c) Then
                    ' Jet takes a name it does not know for a parameter: @name is bound by position too.
                    i += 1
                    While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c)
                        i += 1
                    End While
                    Dim word As String = sql.Substring(start, i - start)
                    list.Add(New JetToken(JetTokenKind.Param, word, word))
                Else
                    i += 1
                    list.Add(New JetToken(JetTokenKind.Symbol, ch.ToString(), Nothing))
                End If
            End While
            Return list
        End Function

        Private Function NextSignificant(k As Integer) As Integer
            For m As Integer = k + 1 To toks.Count - 1
                If toks(m).Kind <> JetTokenKind.Space Then Return m
            Next
            Return -1
        End Function

        Private Function PrevSignificant(k As Integer) As Integer
            For m As Integer = k - 1 To 0 Step -1
                If toks(m).Kind <> JetTokenKind.Space Then Return m
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Gives each token its parenthesis depth and its SELECT group, and collects the tables
        ''' each group names.
        ''' </summary>
        Private Sub MarkGroups()
            groupParent.Add(-1)
            groupTables.Add(New List(Of JetTable))
            Dim restore As New Stack(Of Integer)
            Dim current As Integer = 0
            Dim depth As Integer = 0
            For k As Integer = 0 To toks.Count - 1
                Dim t As JetToken = toks(k)
                If t.IsSymbol("(") Then
                    t.Group = current
                    t.Depth = depth
                    depth += 1
                    restore.Push(current)
                    Dim n As Integer = NextSignificant(k)
                    If n >= 0 AndAlso toks(n).IsWord("SELECT") Then
                        groupParent.Add(current)
                        groupTables.Add(New List(Of JetTable))
                        current = groupParent.Count - 1
                    End If
                ElseIf t.IsSymbol(")") Then
                    If depth > 0 Then depth -= 1
                    If restore.Count > 0 Then current = restore.Pop()
                    t.Group = current
                    t.Depth = depth
                Else
                    t.Group = current
                    t.Depth = depth
                    If t.IsName AndAlso Not (k > 0 AndAlso toks(k - 1).IsSymbol(".")) Then
                        Dim table As JetTable = schema.FindTable(t.Name)
                        If table IsNot Nothing AndAlso Not groupTables(current).Contains(table) Then groupTables(current).Add(table)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' The schema's spelling of a column, looked for in the tables of the token's SELECT, then of
        ''' the enclosing ones, then of the whole database. Nothing when no table has it.
        ''' </summary>
        Private Function FindColumn(name As String, group As Integer) As String
            Dim up As String = name.ToUpperInvariant()
            Dim g As Integer = group
            While g >= 0
                Dim found As String = FindColumnIn(groupTables(g), name, up)
                If found IsNot Nothing Then Return found
                g = groupParent(g)
            End While
            Return FindColumnIn(schema.Tables.Values, name, up)
        End Function

        Private Shared Function FindColumnIn(tables As IEnumerable(Of JetTable), name As String, up As String) As String
            Dim found As String = Nothing
            For Each table As JetTable In tables
                Dim col As String = Nothing
                If table.Columns.TryGetValue(up, col) Then
                    If col = name Then Return col
                    If found Is Nothing Then found = col
                End If
            Next
            Return found
        End Function

        Private Shared Sub Rename(t As JetToken, canonical As String)
            t.Name = canonical
            Dim plain As Boolean = canonical.Length > 0 AndAlso Not Char.IsDigit(canonical(0))
            For Each c As Char In canonical
                If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c) Then plain = False
            Next
            If t.Kind = JetTokenKind.Word AndAlso plain Then
                t.Text = canonical
            Else
                t.Text = "[" & canonical & "]"
            End If
        End Sub

        ''' <summary>Gives every table and column name the schema's spelling; True/False become -1/0.</summary>
        Private Sub ResolveNames()
            Dim k As Integer = 0
            While k < toks.Count
                Dim t As JetToken = toks(k)
                If Not t.IsName Then
                    k += 1
                    Continue While
                End If
                If k + 2 < toks.Count AndAlso toks(k + 1).IsSymbol(".") AndAlso (toks(k + 2).IsName OrElse toks(k + 2).IsSymbol("*")) Then
                    ' qualifier.column
                    Dim col As JetToken = toks(k + 2)
                    Dim table As JetTable = schema.FindTable(t.Name)
                    If table IsNot Nothing Then
                        Rename(t, table.Name)
                        Dim canonical As String = Nothing
                        If col.IsName AndAlso table.Columns.TryGetValue(col.Name.ToUpperInvariant(), canonical) Then Rename(col, canonical)
                    ElseIf col.IsName Then
                        Dim canonical As String = FindColumn(col.Name, col.Group)
                        If canonical IsNot Nothing Then Rename(col, canonical)
                    End If
                    k += 3
                    Continue While
                End If
                Dim asColumn As String = FindColumn(t.Name, t.Group)
                Dim asTable As JetTable = schema.FindTable(t.Name)
                Dim p As Integer = PrevSignificant(k)
                Dim tablePlace As Boolean = p >= 0 AndAlso (toks(p).IsWord("FROM") OrElse toks(p).IsWord("JOIN") OrElse
                    toks(p).IsWord("UPDATE") OrElse toks(p).IsWord("INTO") OrElse toks(p).IsWord("TABLE"))
                If asTable IsNot Nothing AndAlso (asColumn Is Nothing OrElse tablePlace) Then
                    Rename(t, asTable.Name)
                ElseIf asColumn IsNot Nothing Then
                    Rename(t, asColumn)
                ElseIf t.IsWord("TRUE") Then
                    t.Kind = JetTokenKind.Number
                    t.Text = "-1"
                ElseIf t.IsWord("FALSE") Then
                    t.Kind = JetTokenKind.Number
                    t.Text = "0"
                End If
                k += 1
            End While
        End Sub

        Private Function FindWordAtDepth(word As String, from As Integer, depth As Integer) As Integer
            For m As Integer = from To toks.Count - 1
                If toks(m).Depth = depth AndAlso toks(m).IsWord(word) Then Return m
            Next
            Return -1
        End Function

        ''' <summary>Wraps the significant tokens first..last in JETBOOL( ).</summary>
        Private Sub WrapYesNo(first As Integer, last As Integer)
            Dim a As Integer = first
            While a <= last AndAlso toks(a).Kind = JetTokenKind.Space
                a += 1
            End While
            Dim b As Integer = last
            While b >= a AndAlso toks(b).Kind = JetTokenKind.Space
                b -= 1
            End While
            If b < a Then Return
            toks(a).Text = "JETBOOL(" & toks(a).Text
            toks(b).Text = toks(b).Text & ")"
        End Sub

        ''' <summary>Splits first..last at the commas of the given depth.</summary>
        Private Function SplitAtCommas(first As Integer, last As Integer, depth As Integer) As List(Of Integer())
            Dim items As New List(Of Integer())
            Dim start As Integer = first
            For m As Integer = first To last
                If toks(m).Depth = depth AndAlso toks(m).IsSymbol(",") Then
                    items.Add({start, m - 1})
                    start = m + 1
                End If
            Next
            items.Add({start, last})
            Return items
        End Function

        Private Sub RewriteStatement()
            Dim first As Integer = NextSignificant(-1)
            If first < 0 Then Return
            Dim verb As JetToken = toks(first)
            If verb.IsWord("DELETE") Then
                ' DELETE * FROM t, DELETE t.* FROM t -> DELETE FROM t
                Dim from As Integer = FindWordAtDepth("FROM", first + 1, 0)
                If from > first + 1 Then
                    For m As Integer = first + 1 To from - 1
                        toks(m).Text = ""
                    Next
                    toks(first + 1).Text = " "
                End If
            ElseIf verb.IsWord("UPDATE") Then
                RewriteUpdate(first)
            ElseIf verb.IsWord("INSERT") Then
                RewriteInsert(first)
            ElseIf verb.IsWord("ALTER") OrElse verb.IsWord("CREATE") Then
                ' Jet's STRING is TEXT(255); in SQLite it would get numeric affinity.
                For Each t As JetToken In toks
                    If t.IsWord("STRING") Then t.Text = "TEXT"
                Next
            End If
        End Sub

        Private Sub RewriteUpdate(verb As Integer)
            Dim n As Integer = NextSignificant(verb)
            If n < 0 Then Return
            Dim table As JetTable = schema.FindTable(toks(n).Name)
            Dim setAt As Integer = FindWordAtDepth("SET", n + 1, 0)
            If setAt < 0 Then Return
            Dim whereAt As Integer = FindWordAtDepth("WHERE", setAt + 1, 0)
            Dim last As Integer = If(whereAt < 0, toks.Count - 1, whereAt - 1)
            For Each item As Integer() In SplitAtCommas(setAt + 1, last, 0)
                Dim eq As Integer = -1
                For m As Integer = item(0) To item(1)
                    If toks(m).Depth = 0 AndAlso toks(m).IsSymbol("=") Then
                        eq = m
                        Exit For
                    End If
                Next
                If eq < 0 Then Continue For
                ' The column assigned is the last name before "="; a qualifier before it goes.
                Dim target As Integer = PrevSignificant(eq)
                If target < item(0) OrElse Not toks(target).IsName Then Continue For
                If target - 2 >= item(0) AndAlso toks(target - 1).IsSymbol(".") AndAlso toks(target - 2).IsName Then
                    toks(target - 1).Text = ""
                    toks(target - 2).Text = ""
                End If
                If table IsNot Nothing AndAlso table.YesNo.Contains(toks(target).Name.ToUpperInvariant()) Then
                    WrapYesNo(eq + 1, item(1))
                End If
            Next
        End Sub

        Private Sub RewriteInsert(verb As Integer)
            Dim into As Integer = NextSignificant(verb)
            If into < 0 OrElse Not toks(into).IsWord("INTO") Then Return
            Dim n As Integer = NextSignificant(into)
            If n < 0 Then Return
            Dim table As JetTable = schema.FindTable(toks(n).Name)
            If table Is Nothing OrElse table.YesNo.Count = 0 Then Return
            Dim open1 As Integer = NextSignificant(n)
            If open1 < 0 OrElse Not toks(open1).IsSymbol("(") Then Return
            Dim close1 As Integer = FindClose(open1)
            Dim values As Integer = NextSignificant(close1)
            If values < 0 OrElse Not toks(values).IsWord("VALUES") Then Return
            Dim open2 As Integer = NextSignificant(values)
            If open2 < 0 OrElse Not toks(open2).IsSymbol("(") Then Return
            Dim close2 As Integer = FindClose(open2)
            Dim cols As List(Of Integer()) = SplitAtCommas(open1 + 1, close1 - 1, 1)
            Dim vals As List(Of Integer()) = SplitAtCommas(open2 + 1, close2 - 1, 1)
            For c As Integer = 0 To Math.Min(cols.Count, vals.Count) - 1
                Dim colTok As Integer = PrevSignificant(cols(c)(1) + 1)
                If colTok >= cols(c)(0) AndAlso toks(colTok).IsName AndAlso table.YesNo.Contains(toks(colTok).Name.ToUpperInvariant()) Then
                    WrapYesNo(vals(c)(0), vals(c)(1))
                End If
            Next
        End Sub

        Private Function FindClose(open As Integer) As Integer
            For m As Integer = open + 1 To toks.Count - 1
                If toks(m).Depth = toks(open).Depth AndAlso toks(m).IsSymbol(")") Then Return m
            Next
            Return toks.Count - 1
        End Function
    End Class

    ''' <summary>
    ''' JETBOOL(x): the value Jet stores when x is written into a Yes/No column, -1 for any nonzero
    ''' value and 0 for zero; Null stays Null.
    ''' </summary>
    <SqliteFunction(Name:="JETBOOL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetBoolFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args As Object()) As Object
            Dim v As Object = args(0)
            If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
            If TypeOf v Is String Then
                Dim b As Boolean
                Dim d As Double
                If Boolean.TryParse(CStr(v).Trim(), b) Then Return If(b, -1L, 0L)
                If Double.TryParse(CStr(v), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return If(d <> 0, -1L, 0L)
                Return v
            End If
            If TypeOf v Is Byte() Then Return v
            Return If(Convert.ToDouble(v) <> 0, -1L, 0L)
        End Function
    End Class

End Namespace
