' Stand-in for Microsoft SQL Server (not the real server).
' Runs the statements of one session against its current database (a SQLite file): queries with
' typed result sets, INSERT/UPDATE/DELETE with row counts, SELECT ... INTO, DDL, the catalog
' procedures (sp_attach_db ...), USE, BACKUP DATABASE, DBCC, SET and transactions.
Imports System.Data
Imports System.IO
Imports Microsoft.Data.Sqlite

''' <summary>Where the engine writes what a statement returns.</summary>
Public Interface IEngineOutput
    Sub ResultSet(cols As List(Of ResultColumn), rows As List(Of Object()))
    Sub Done(curCmd As Integer, count As Long, hasCount As Boolean)
    Sub Info(number As Integer, message As String)
    Sub DatabaseChanged(newDb As String, oldDb As String)
End Interface

Public Class Engine
    Implements ITranslateContext, IDisposable

    Public ReadOnly Catalog As Catalog
    Public Login As LoginInfo
    Public Database As String
    Public LoginDatabase As String
    Private _conn As SqliteConnection
    Private _tx As SqliteTransaction
    Private _params As New Dictionary(Of String, RpcParam)
    Private ReadOnly _columns As New Dictionary(Of String, List(Of ColInfo))(StringComparer.OrdinalIgnoreCase)
    Private _lastIdentity As Object
    Private _lastRowCount As Long
    Private _noCount As Boolean
    Private _fmtOnly As Boolean
    Public Output As IEngineOutput
    Private _tr As Translator
    Private _triggerTable As String     ' while a trigger's body is translated: its table and event
    Private _triggerEvent As String

    Public Sub New(catalog As Catalog)
        Me.Catalog = catalog
    End Sub

    Public ReadOnly Property InTransaction As Boolean
        Get
            Return _tx IsNot Nothing
        End Get
    End Property

    ' ===================== database of the session =====================

    ''' <summary>Makes a database current: its file becomes the session's SQLite connection (main schema).</summary>
    Public Sub OpenDatabase(name As String)
        Dim canonical = Catalog.DatabaseName(name)
        If canonical Is Nothing Then
            Throw New TSqlException(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        End If
        If Login IsNot Nothing AndAlso Not Catalog.HasAccess(Login, canonical) Then
            Throw New TSqlException(916, "The server principal """ & Login.Name & """ is not able to access the database """ & canonical & """ under the current security context.", 14)
        End If
        Dim file = Catalog.DatabaseFile(canonical)
        If Not IO.File.Exists(file) Then
            Throw New TSqlException(5120, "Unable to open the physical file """ & file & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        End If
        If _tx IsNot Nothing Then Throw New TSqlException(226, "USE statement not allowed within multi-statement transaction.")
        Dim conn = Catalog.OpenFile(file, False)
        If Not canonical.Equals("master", StringComparison.OrdinalIgnoreCase) Then
            Catalog.Exec(conn, "ATTACH DATABASE @p0 AS master", Catalog.MasterPath)
        End If
        Catalog.Exec(conn, "CREATE TEMP VIEW sysfiles AS SELECT 1 AS fileid, 1 AS groupid, " & (New FileInfo(file).Length \ 8192) & " AS size, -1 AS maxsize, 10 AS growth, 2 AS status, 0 AS perf, " &
                           Lit(canonical) & " AS name, " & Lit(file) & " AS filename")
        CloseConnection()
        _conn = conn
        Catalog.MarkInUse(canonical, 1)
        Database = canonical
        _columns.Clear()
    End Sub

    Private Shared Function Lit(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    Private Sub CloseConnection()
        If _tx IsNot Nothing Then
            Try : _tx.Rollback() : Catch : End Try
            _tx = Nothing
        End If
        If _conn IsNot Nothing Then
            _conn.Dispose()
            _conn = Nothing
            Catalog.MarkInUse(Database, -1)
        End If
    End Sub

    ''' <summary>A pooled connection handed to a new user: back to the login's database, temp tables gone.</summary>
    Public Sub Reset(keepTransaction As Boolean)
        If keepTransaction AndAlso _tx IsNot Nothing Then Return
        Dim db = LoginDatabase
        CloseConnection()
        Database = Nothing
        OpenDatabase(db)
        _lastIdentity = Nothing
        _noCount = False
        _fmtOnly = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseConnection()
    End Sub

    ' ===================== ITranslateContext =====================

    Public Function Columns(table As String) As List(Of ColInfo) Implements ITranslateContext.Columns
        If _triggerTable IsNot Nothing AndAlso (table.Equals("inserted", StringComparison.OrdinalIgnoreCase) OrElse table.Equals("deleted", StringComparison.OrdinalIgnoreCase)) Then Return Columns(_triggerTable)
        Dim cached As List(Of ColInfo) = Nothing
        If _columns.TryGetValue(table, cached) Then Return cached
        For Each schema In {"temp", "main", "master"}
            If schema = "master" AndAlso Database.Equals("master", StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim list As New List(Of ColInfo)
            Using cmd = NewCommand("PRAGMA " & schema & ".table_info(" & Translator.Quote(table) & ")")
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim decl = If(r.IsDBNull(2), "", r.GetString(2))
                        list.Add(New ColInfo With {.Name = r.GetString(1), .DeclType = decl, .Type = ColumnType.Parse(decl),
                                 .NotNull = r.GetInt64(3) <> 0, .Pk = r.GetInt64(5) <> 0})
                    End While
                End Using
            End Using
            If list.Count = 0 Then Continue For
            Dim sql = CStr(ScalarSql("SELECT sql FROM " & schema & ".sqlite_master WHERE name = @p0 COLLATE NOCASE AND type = 'table'", table))
            If sql IsNot Nothing AndAlso sql.IndexOf("AUTOINCREMENT", StringComparison.OrdinalIgnoreCase) >= 0 Then
                For Each c In list
                    If c.Pk AndAlso c.DeclType.Equals("INTEGER", StringComparison.OrdinalIgnoreCase) Then c.Identity = True : c.NotNull = True
                Next
            End If
            _columns(table) = list
            Return list
        Next
        Return Nothing
    End Function

    Public ReadOnly Property Params As Dictionary(Of String, RpcParam) Implements ITranslateContext.Params
        Get
            Return _params
        End Get
    End Property

    Public Function SysVar(name As String) As Tok Implements ITranslateContext.SysVar
        Select Case name
            Case "IDENTITY"
                Return If(_lastIdentity Is Nothing, New Tok(TokKind.Word, "NULL"), New Tok(TokKind.Num, CStr(_lastIdentity)))
            Case "ROWCOUNT" : Return New Tok(TokKind.Num, CStr(_lastRowCount))
            ' @@TRANCOUNT is never above 1 here because BeginTransaction ignores a nested BEGIN
            ' TRAN, while SQL Server counts each nested BEGIN TRAN.
            Case "TRANCOUNT" : Return New Tok(TokKind.Num, If(_tx Is Nothing, "0", "1"))
            ' @@ERROR is always 0 here, while SQL Server gives the error number of the last
            ' statement.
            Case "ERROR" : Return New Tok(TokKind.Num, "0")
            ' @@SPID is a fixed 51 for every session, while SQL Server gives each session its own
            ' id.
            Case "SPID" : Return New Tok(TokKind.Num, "51")
            Case "SERVERNAME" : Return New Tok(TokKind.Str, Catalog.ServerName)
            Case "VERSION" : Return New Tok(TokKind.Str, "Microsoft SQL Server 2012 (SP1) - 11.0.3128.0 (X64) - stand-in over SQLite")
        End Select
        Throw New TSqlException(137, "Must declare the scalar variable ""@@" & name & """.", 15)
    End Function

    Public Function SchemaFor(databaseName As String) As String Implements ITranslateContext.SchemaFor
        If databaseName.Equals(Database, StringComparison.OrdinalIgnoreCase) Then Return ""
        If databaseName.Equals("master", StringComparison.OrdinalIgnoreCase) Then Return "master"
        If databaseName.Equals("tempdb", StringComparison.OrdinalIgnoreCase) Then Return "temp"
        ' Any other database in a three-part name fails here, while SQL Server can read and write
        ' tables of the other databases on the same server.
        Throw New TSqlException(208, "Database '" & databaseName & "' is not the current database; the stand-in runs statements in the current database only.")
    End Function

    ''' <summary>In a trigger's body: inserted is the NEW row, deleted the OLD one (none where the event has none).</summary>
    Public Function RowSource(name As String) As String Implements ITranslateContext.RowSource
        If _triggerTable Is Nothing Then Return Nothing
        Dim row As String
        If name.Equals("inserted", StringComparison.OrdinalIgnoreCase) Then
            row = If(_triggerEvent = "DELETE", Nothing, "NEW")
        ElseIf name.Equals("deleted", StringComparison.OrdinalIgnoreCase) Then
            row = If(_triggerEvent = "INSERT", Nothing, "OLD")
        Else
            Return Nothing
        End If
        Dim cols = Columns(_triggerTable).Select(Function(c) If(row Is Nothing, "NULL", row & "." & Translator.Quote(c.Name)) & " AS " & Translator.Quote(c.Name))
        Return "SELECT " & String.Join(", ", cols) & If(row Is Nothing, " WHERE 0", "")
    End Function

    ' ===================== SQLite helpers =====================

    ''' <summary>Set by --trace: every SQLite statement is logged.</summary>
    Public Shared Trace As Boolean

    Private Function NewCommand(sql As String) As SqliteCommand
        If Trace Then Program.Log("sqlite: " & sql)
        Dim cmd = _conn.CreateCommand()
        cmd.CommandText = sql
        cmd.Transaction = _tx
        cmd.CommandTimeout = 30
        For Each p In _params.Values
            Dim v As Object = p.Value
            If v Is Nothing Then
                v = DBNull.Value
            ElseIf TypeOf v Is DateTime Then
                v = DateText.ToIso(CDate(v))
            ElseIf TypeOf v Is Decimal Then
                ' Decimal parameters are sent as doubles, so digits beyond about 15 significant
                ' ones are lost; SQL Server keeps a decimal parameter exact up to its precision.
                v = CDbl(CDec(v))
            ElseIf TypeOf v Is Boolean Then
                v = If(CBool(v), 1L, 0L)
            ElseIf TypeOf v Is String Then
                ' A string parameter that reads as a date is rewritten to the ISO stored form even
                ' when it goes into a text column, while SQL Server keeps such text as it was
                ' sent.
                Dim iso = DateText.Normalize(CStr(v))
                If iso IsNot Nothing Then v = iso
            End If
            cmd.Parameters.AddWithValue(p.Name.ToLowerInvariant(), v)
        Next
        Return cmd
    End Function

    Private Function ScalarSql(sql As String, ParamArray values As Object()) As Object
        Using cmd = _conn.CreateCommand()
            cmd.CommandText = sql
            cmd.Transaction = _tx
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Dim v = cmd.ExecuteScalar()
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Using
    End Function

    Private Function NonQuery(sql As String) As Integer
        Using cmd = NewCommand(sql)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ' ===================== batches =====================

    ''' <summary>Runs every statement of a batch; a failing statement throws TSqlException and ends the batch.</summary>
    Public Sub ExecuteBatch(sql As String, params As IEnumerable(Of RpcParam))
        _params = New Dictionary(Of String, RpcParam)(StringComparer.OrdinalIgnoreCase)
        If params IsNot Nothing Then
            For Each p In params
                If Not String.IsNullOrEmpty(p.Name) Then _params(p.Name.ToLowerInvariant()) = p
            Next
        End If
        Dim statements = SplitStatements(Tokenize(sql))
        For Each st In statements
            If st.Count = 0 Then Continue For
            Try
                ' The first failing statement ends the whole batch here. In SQL Server many
                ' errors, such as a constraint violation, end only their own statement, and the
                ' batch goes on.
                ExecuteStatement(st)
            Catch ex As SqliteException
                Throw MapError(ex, st)
            Catch ex As TSqlException
                Throw
            Catch ex As InvalidOperationException When ex.Message.Contains("parameter")
                Throw New TSqlException(137, "Must declare the scalar variable. " & ex.Message, 15)
            Catch ex As Exception When TypeOf ex.InnerException Is ArgumentException OrElse TypeOf ex Is ArgumentException
                Throw New TSqlException(241, If(ex.InnerException, ex).Message)
            Catch ex As Exception
                ' a fault of the stand-in itself: reported to the client as an error, the session goes on
                Program.Log("internal error in: " & Emit(st) & vbLf & ex.ToString())
                Throw New TSqlException(50000, "SQL Server stand-in internal error: " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>Runs a T-SQL script (batches separated by GO lines) without a client.</summary>
    Public Sub ExecuteScript(script As String)
        For Each batch In SplitGo(script)
            If batch.Trim() = "" Then Continue For
            Try
                ExecuteBatch(batch, Nothing)
            Catch ex As TSqlException
                Dim text = batch.Trim()
                Throw New TSqlException(ex.Number, ex.Message & " (in the batch: " & If(text.Length > 300, text.Substring(0, 300) & "...", text) & ")")
            End Try
        Next
    End Sub

    Private Sub ExecuteStatement(toks As List(Of Tok))
        _tr = New Translator(Me)
        _tr.SetScope(toks)
        Dim first = toks(0)
        Dim kw = If(first.Kind = TokKind.Word, first.Text.ToLowerInvariant(), "")
        Select Case kw
            Case "select"
                Dim intoAt = FindTop(toks, 0, "into")
                Dim fromAt = FindTop(toks, 0, "from")
                If intoAt > 0 AndAlso (fromAt < 0 OrElse intoAt < fromAt) Then SelectInto(toks, intoAt) Else Query(toks)
            Case "insert"
                If toks.Count > 1 AndAlso Not toks(1).IsWord("into") Then toks.Insert(1, New Tok(TokKind.Word, "INTO"))
                Dml(toks, InsertSql(toks), CmdInsert)
            Case "update" : Dml(toks, UpdateSql(toks), CmdUpdate)
            Case "delete" : Dml(toks, DeleteSql(toks), CmdDelete)
            Case "create" : Create(toks)
            Case "drop" : Drop(toks)
            Case "alter" : Alter(toks)
            Case "truncate"
                Dim after = 0
                Dim name = Translator.ReadObjectName(toks, 2, after)
                NonQuery("DELETE FROM " & Translator.Quote(name))
                ' Deleting the sqlite_sequence row restarts numbering at 1 rather than at a
                ' declared IDENTITY seed, so a table declared IDENTITY(100,1) numbers from 1 after
                ' TRUNCATE. SQL Server restarts at the seed.
                Try : NonQuery("DELETE FROM sqlite_sequence WHERE name = '" & name.Replace("'", "''") & "'") : Catch : End Try
                Done(CmdNone, 0, False)
            Case "exec", "execute"
                ExecStatement(toks, 1)
            Case "use"
                Dim after = 0
                Dim name = Translator.ReadObjectName(toks, 1, after)
                UseDatabase(name)
                Done(CmdNone, 0, False)
            Case "backup" : Backup(toks)
            Case "dbcc" : Dbcc(toks)
            Case "set" : SetOption(toks)
            Case "begin"
                If toks.Count > 1 AndAlso toks(1).IsWord("tran", "transaction") Then
                    BeginTransaction()
                    Done(CmdNone, 0, False)
                Else
                    Throw New TSqlException(102, "Incorrect syntax near 'BEGIN'. (Blocks are not supported by the stand-in.)", 15)
                End If
            Case "commit"
                CommitTransaction()
                Done(CmdNone, 0, False)
            Case "rollback"
                RollbackTransaction()
                Done(CmdNone, 0, False)
            Case "print"
                ' Only string literals are printed, joined together, and every other token is
                ' dropped: PRINT 'a' + 'b' gives ab, and PRINT 5 gives an empty line. SQL Server
                ' evaluates the expression instead.
                Dim text = String.Join("", toks.Skip(1).Select(Function(t) If(t.Kind = TokKind.Str, t.Text, "")))
                Output?.Info(0, text)
            Case "go"
            Case Else
                If first.Kind = TokKind.Word AndAlso (kw.StartsWith("sp_") OrElse kw.StartsWith("xp_")) Then
                    ExecStatement(toks, 0)
                Else
                    Throw New TSqlException(102, "Incorrect syntax near '" & first.Text & "'.", 15)
                End If
        End Select
    End Sub

    Private Sub Done(curCmd As Integer, count As Long, hasCount As Boolean)
        If _noCount Then hasCount = False
        Output?.Done(curCmd, count, hasCount)
    End Sub

    ' ===================== queries =====================

    Private Sub Query(toks As List(Of Tok))
        Dim sql = _tr.Translate(toks)
        If _fmtOnly Then sql = "SELECT * FROM (" & sql & ") LIMIT 0"
        Using cmd = NewCommand(sql)
            Using r = cmd.ExecuteReader()
                Dim rows As New List(Of Object())
                Dim schema As DataTable = Nothing
                Try : schema = r.GetSchemaTable() : Catch : End Try
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    r.GetValues(row)
                    rows.Add(row)
                End While
                Dim cols = ResultColumns(r, schema, toks, rows)
                For Each row In rows
                    For i = 0 To cols.Count - 1
                        row(i) = cols(i).Type.ToClr(row(i))
                        ' a stored value the column's type cannot hold is sent as NULL
                        If row(i) Is Nothing Then cols(i).Nullable = True
                    Next
                Next
                Output?.ResultSet(cols, rows)
                _lastRowCount = rows.Count
                Done(CmdSelect, rows.Count, True)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The typed columns of a result: the declared type of the column a result column comes from;
    ''' else the type of its expression (CAST, SUM of a money column, ...); else from the values.
    ''' </summary>
    Private Function ResultColumns(r As SqliteDataReader, schema As DataTable, toks As List(Of Tok), rows As List(Of Object())) As List(Of ResultColumn)
        Dim n = r.FieldCount
        Dim items = ExpandedSelectItems(toks, n)
        Dim cols As New List(Of ResultColumn)
        For i = 0 To n - 1
            Dim c As New ResultColumn With {.Name = r.GetName(i)}
            Dim item = If(items IsNot Nothing, items(i), Nothing)
            If item IsNot Nothing AndAlso Not item.IsStar AndAlso item.Alias Is Nothing AndAlso Not Translator.IsColumnRef(item.Expr) Then c.Name = ""
            Dim baseTable As String = Nothing, baseColumn As String = Nothing
            If schema IsNot Nothing AndAlso i < schema.Rows.Count Then
                baseTable = TryCast(schema.Rows(i)("BaseTableName"), String)
                baseColumn = TryCast(schema.Rows(i)("BaseColumnName"), String)
            End If
            If Not String.IsNullOrEmpty(baseTable) AndAlso Not String.IsNullOrEmpty(baseColumn) Then
                Dim info = Columns(baseTable)?.Find(Function(x) String.Equals(x.Name, baseColumn, StringComparison.OrdinalIgnoreCase))
                If info IsNot Nothing AndAlso info.Type IsNot Nothing Then
                    c.Type = CloneType(info.Type)
                    c.Nullable = Not info.NotNull
                    c.Identity = info.Identity
                    c.TableName = baseTable
                End If
            End If
            If c.Type Is Nothing AndAlso item IsNot Nothing AndAlso Not item.IsStar Then c.Type = _tr.InferType(item.Expr)
            If c.Type Is Nothing Then c.Type = TypeFromValues(rows, i)
            FitLength(c, rows, i)
            ' a NULL in a NOT NULL column (an outer join) makes the result column nullable
            Dim ordinal = i
            If Not c.Nullable AndAlso rows.Exists(Function(row) row(ordinal) Is Nothing OrElse TypeOf row(ordinal) Is DBNull) Then c.Nullable = True
            cols.Add(c)
        Next
        Return cols
    End Function

    Private Shared Function CloneType(t As ColumnType) As ColumnType
        Return New ColumnType(t.Kind, t.Length, t.Precision, t.Scale)
    End Function

    ''' <summary>The select items, one per result column (a * expanded to its table's columns), or Nothing.</summary>
    Private Function ExpandedSelectItems(toks As List(Of Tok), n As Integer) As List(Of Translator.SelectItem)
        Dim selectAt = toks.FindIndex(Function(t) t.IsWord("select"))
        If selectAt < 0 Then Return Nothing
        Dim result As New List(Of Translator.SelectItem)
        For Each it In Translator.SelectItems(toks, selectAt)
            If it.IsStar Then
                Dim tables = _tr.BuildScope(toks)
                For Each ref In tables
                    If it.StarTable IsNot Nothing AndAlso Not String.Equals(ref.Table, it.StarTable, StringComparison.OrdinalIgnoreCase) AndAlso
                       Not String.Equals(ref.Alias, it.StarTable, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim cols = Columns(ref.Table)
                    If cols Is Nothing Then Return Nothing
                    For Each c In cols : result.Add(it) : Next
                Next
            Else
                result.Add(it)
            End If
        Next
        If result.Count <> n Then Return Nothing
        Return result
    End Function

    Private Shared Function TypeFromValues(rows As List(Of Object()), i As Integer) As ColumnType
        Dim hasReal = False, hasText = False, hasBlob = False, hasInt = False, allDates = True, big = False
        For Each row In rows
            Dim v = row(i)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
            If TypeOf v Is Long Then
                hasInt = True
                If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
                allDates = False
            ElseIf TypeOf v Is Double Then
                hasReal = True : allDates = False
            ElseIf TypeOf v Is Byte() Then
                hasBlob = True : allDates = False
            Else
                hasText = True
                Dim d As DateTime
                If Not DateText.TryParse(CStr(v), d) Then allDates = False
            End If
        Next
        If hasBlob Then Return New ColumnType(SqlKind.VarBinary, -1)
        If hasText Then Return If(allDates AndAlso Not hasInt AndAlso Not hasReal, New ColumnType(SqlKind.DateTime), New ColumnType(SqlKind.NVarChar, 4000))
        If hasReal Then Return New ColumnType(SqlKind.Float)
        If hasInt Then Return New ColumnType(If(big, SqlKind.BigInt, SqlKind.Int))
        Return New ColumnType(SqlKind.Int)
    End Function

    ''' <summary>Text longer than the declared size (SQLite does not cut it) is sent as MAX.</summary>
    Private Shared Sub FitLength(c As ResultColumn, rows As List(Of Object()), i As Integer)
        Dim t = c.Type
        Select Case t.Kind
            Case SqlKind.NVarChar, SqlKind.VarChar, SqlKind.NChar, SqlKind.Char, SqlKind.VarBinary, SqlKind.Binary
                If t.Length < 0 Then Return
                Dim limit = If(t.Kind = SqlKind.NVarChar OrElse t.Kind = SqlKind.NChar, 4000, 8000)
                Dim longest = 0
                For Each row In rows
                    Dim v = row(i)
                    If TypeOf v Is String Then longest = Math.Max(longest, CStr(v).Length)
                    If TypeOf v Is Byte() Then longest = Math.Max(longest, CType(v, Byte()).Length)
                Next
                If longest > t.Length OrElse t.Length > limit Then
                    If longest <= limit AndAlso t.Kind <> SqlKind.NChar AndAlso t.Kind <> SqlKind.Char AndAlso t.Kind <> SqlKind.Binary Then
                        t.Length = Math.Max(limit, 1)
                    Else
                        If t.Kind = SqlKind.NChar Then t.Kind = SqlKind.NVarChar
                        If t.Kind = SqlKind.Char Then t.Kind = SqlKind.VarChar
                        If t.Kind = SqlKind.Binary Then t.Kind = SqlKind.VarBinary
                        t.Length = -1
                    End If
                End If
        End Select
    End Sub

    ''' <summary>SELECT ... INTO t: a table with the declared types of the selected columns, then its rows.</summary>
    Private Sub SelectInto(toks As List(Of Tok), intoAt As Integer)
        Dim after = 0
        Dim target = Translator.ReadObjectName(toks, intoAt + 1, after)
        Dim selectToks = toks.Take(intoAt).Concat(toks.Skip(after)).ToList()
        _tr.SetScope(selectToks)
        Dim sql = _tr.Translate(selectToks)
        Dim defs As New List(Of String)
        Using cmd = NewCommand("SELECT * FROM (" & sql & ") LIMIT 0")
            Using r = cmd.ExecuteReader()
                Dim schema As DataTable = Nothing
                Try : schema = r.GetSchemaTable() : Catch : End Try
                Dim cols = ResultColumns(r, schema, selectToks, New List(Of Object()))
                Dim items = ExpandedSelectItems(selectToks, cols.Count)
                For i = 0 To cols.Count - 1
                    Dim name = r.GetName(i)
                    Dim c = cols(i)
                    Dim untyped = schema Is Nothing OrElse String.IsNullOrEmpty(TryCast(schema.Rows(i)("BaseColumnName"), String))
                    If untyped AndAlso (items Is Nothing OrElse _tr.InferType(items(i).Expr) Is Nothing) Then
                        defs.Add(Translator.Quote(name))   ' no declared type: typed from its values when read
                    Else
                        defs.Add(Translator.Quote(name) & " " & c.Type.Declaration() & If(c.Type.IsText, " COLLATE NOCASE", ""))
                    End If
                Next
            End Using
        End Using
        Dim isTemp = target.StartsWith("#")
        NonQuery("CREATE " & If(isTemp, "TEMP ", "") & "TABLE " & Translator.Quote(target) & " (" & String.Join(", ", defs) & ")")
        _columns.Clear()
        Dim count = NonQuery("INSERT INTO " & Translator.Quote(target) & " " & sql)
        _lastRowCount = count
        Done(CmdSelect, count, True)
    End Sub

    ' ===================== INSERT / UPDATE / DELETE =====================

    Private Sub Dml(toks As List(Of Tok), sql As String, curCmd As Integer)
        If _fmtOnly Then Done(curCmd, 0, False) : Return
        Dim count = NonQuery(sql)
        _lastRowCount = count
        If curCmd = CmdInsert Then
            Dim after = 0
            Dim table = Translator.ReadObjectName(toks, 2, after)
            Dim cols = If(table IsNot Nothing, Columns(table), Nothing)
            If cols IsNot Nothing AndAlso cols.Exists(Function(c) c.Identity) Then
                If count > 0 Then _lastIdentity = ScalarSql("SELECT last_insert_rowid()")
            Else
                _lastIdentity = Nothing
            End If
        End If
        Done(curCmd, count, True)
    End Sub

    Private Class FromRef
        Public Table As String
        Public RefName As String
    End Class

    ''' <summary>Finds the statement's target among the tables of its FROM clause.</summary>
    Private Function FindInFrom(target As String, fromToks As List(Of Tok)) As FromRef
        Dim refs = _tr.BuildScope(New List(Of Tok) From {New Tok(TokKind.Word, "FROM")}.Concat(fromToks).ToList())
        For Each r In refs
            If r.Alias IsNot Nothing AndAlso String.Equals(r.Alias, target, StringComparison.OrdinalIgnoreCase) Then Return New FromRef With {.Table = r.Table, .RefName = r.Alias}
        Next
        For Each r In refs
            If String.Equals(r.Table, target, StringComparison.OrdinalIgnoreCase) Then Return New FromRef With {.Table = r.Table, .RefName = If(r.Alias, r.Table)}
        Next
        Return Nothing
    End Function

    Private Shared Function NameTok(name As String) As Tok
        Return New Tok(TokKind.Quoted, name)
    End Function

    ''' <summary>
    ''' A value stored into a column takes the column's type as SQL Server converts it: decimal and
    ''' money rounded to their scale, integer and bit columns whole numbers (SQLite would keep 1.5)
    ''' and no text that is not one (SQLite would keep 'abc').
    ''' </summary>
    Private Function Coerce(table As String, column As String, expr As List(Of Tok)) As List(Of Tok)
        Dim info = Columns(table)?.Find(Function(c) String.Equals(c.Name, column, StringComparison.OrdinalIgnoreCase))
        If info Is Nothing OrElse info.Type Is Nothing OrElse info.Identity OrElse expr.Count = 0 OrElse (expr.Count = 1 AndAlso expr(0).IsWord("default", "null")) Then Return expr
        Dim result As New List(Of Tok)
        Select Case info.Type.Kind
            Case SqlKind.Decimal, SqlKind.Money, SqlKind.SmallMoney
                result.Add(Tok.MakeRaw("ROUND(("))
                result.AddRange(expr)
                result.Add(Tok.MakeRaw("), " & info.Type.NumericScale & ")"))
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt, SqlKind.Bit
                ' TSQL_INT: text that is no whole number fails with SQL Server's conversion error
                Dim source = _tr.InferType(expr)
                Dim sourceName = If(source IsNot Nothing AndAlso source.IsText, source.Kind.ToString().ToLowerInvariant(), "nvarchar")
                result.Add(Tok.MakeRaw("TSQL_INT(("))
                result.AddRange(expr)
                result.Add(Tok.MakeRaw("), '" & sourceName & "', '" & info.Type.Kind.ToString().ToLowerInvariant() & "')"))
            Case Else
                Return expr
        End Select
        Return result
    End Function

    ''' <summary>INSERT [INTO] t [(cols)] VALUES (...)[, (...)] with each value coerced to its column; other forms as they are.</summary>
    Private Function InsertSql(toks As List(Of Tok)) As String
        Dim after = 0
        Dim table = Translator.ReadObjectName(toks, 2, after)
        ' the column list names each column alone: INSERT INTO t (t.a, dbo.t.b) -> (a, b)
        If table IsNot Nothing AndAlso after + 1 < toks.Count AndAlso toks(after).IsOp("(") AndAlso Not toks(after + 1).IsWord("select") Then
            Dim close = MatchParen(toks, after)
            Dim list As New List(Of Tok)
            For Each c In SplitCommas(toks, after + 1, close)
                If list.Count > 0 Then list.Add(New Tok(TokKind.Op, ","))
                If c.Count > 0 Then list.Add(c(c.Count - 1))
            Next
            toks = toks.Take(after + 1).Concat(list).Concat(toks.Skip(close)).ToList()
        End If
        Dim valuesAt = FindTop(toks, after, "values")
        Dim cols = Columns(If(table, ""))
        If table Is Nothing OrElse valuesAt < 0 OrElse cols Is Nothing Then Return _tr.Translate(toks)
        Dim names As New List(Of String)
        If toks(after).IsOp("(") Then
            For Each c In SplitCommas(toks, after + 1, MatchParen(toks, after))
                If c.Count > 0 Then names.Add(c(c.Count - 1).Name)
            Next
        Else
            names.AddRange(cols.Where(Function(c) Not c.Identity).Select(Function(c) c.Name))
        End If
        Dim out As New List(Of Tok)(toks.Take(valuesAt + 1))
        Dim k = valuesAt + 1
        While k < toks.Count
            If toks(k).IsOp("(") Then
                Dim close = MatchParen(toks, k)
                Dim values = SplitCommas(toks, k + 1, close)
                out.Add(toks(k))
                For i = 0 To values.Count - 1
                    If i > 0 Then out.Add(New Tok(TokKind.Op, ","))
                    out.AddRange(If(i < names.Count, Coerce(table, names(i), values(i)), values(i)))
                Next
                out.Add(toks(close))
                k = close + 1
            Else
                out.Add(toks(k))
                k += 1
            End If
        End While
        Return _tr.Translate(out)
    End Function

    ''' <summary>UPDATE t SET c = e [FROM ...] [WHERE ...] in SQLite's forms (see the rules in Translator).</summary>
    Private Function UpdateSql(toks As List(Of Tok)) As String
        Dim setAt = FindTop(toks, 1, "set")
        If setAt < 0 Then Throw New TSqlException(102, "Incorrect syntax near 'UPDATE'.", 15)
        Dim after = 0
        Dim target = Translator.ReadObjectName(toks, 1, after)
        Dim fromAt = FindTop(toks, setAt, "from")
        Dim whereAt = FindTop(toks, If(fromAt > 0, fromAt, setAt), "where")
        Dim setEnd = If(fromAt > 0, fromAt, If(whereAt > 0, whereAt, toks.Count))
        Dim fromToksAll = If(fromAt > 0, toks.GetRange(fromAt + 1, If(whereAt > 0, whereAt, toks.Count) - fromAt - 1), Nothing)
        Dim targetRef = If(fromToksAll IsNot Nothing, FindInFrom(target, fromToksAll), Nothing)
        Dim targetTable = If(targetRef IsNot Nothing, targetRef.Table, target)
        Dim cols As New List(Of Tok)
        Dim exprs As New List(Of List(Of Tok))
        For Each a In SplitCommas(toks, setAt + 1, setEnd)
            Dim eq = a.FindIndex(Function(t) t.IsOp("="))
            If eq < 1 Then Throw New TSqlException(102, "Incorrect syntax near 'SET'.", 15)
            cols.Add(Tok.MakeRaw(Translator.Quote(a(eq - 1).Name)))   ' raw: no comparison rule applies to it
            exprs.Add(Coerce(targetTable, a(eq - 1).Name, a.GetRange(eq + 1, a.Count - eq - 1)))
        Next
        Dim whereToks = If(whereAt > 0, toks.GetRange(whereAt + 1, toks.Count - whereAt - 1), New List(Of Tok))
        Dim out As New List(Of Tok)

        If fromAt < 0 Then
            out.Add(New Tok(TokKind.Word, "UPDATE")) : out.Add(NameTok(target)) : out.Add(New Tok(TokKind.Word, "SET"))
            For i = 0 To cols.Count - 1
                If i > 0 Then out.Add(New Tok(TokKind.Op, ","))
                out.Add(cols(i)) : out.Add(New Tok(TokKind.Op, "=")) : out.AddRange(exprs(i))
            Next
            If whereAt > 0 Then out.Add(New Tok(TokKind.Word, "WHERE")) : out.AddRange(whereToks)
            Return _tr.Translate(out)
        End If

        Dim fromToks = toks.GetRange(fromAt + 1, If(whereAt > 0, whereAt, toks.Count) - fromAt - 1)
        Dim inFrom = FindInFrom(target, fromToks)
        If inFrom Is Nothing Then
            ' the target is not in FROM: SQLite's UPDATE ... FROM means the same
            out.Add(New Tok(TokKind.Word, "UPDATE")) : out.Add(NameTok(target)) : out.Add(New Tok(TokKind.Word, "SET"))
            For i = 0 To cols.Count - 1
                If i > 0 Then out.Add(New Tok(TokKind.Op, ","))
                out.Add(cols(i)) : out.Add(New Tok(TokKind.Op, "=")) : out.AddRange(exprs(i))
            Next
            out.Add(New Tok(TokKind.Word, "FROM")) : out.AddRange(fromToks)
            If whereAt > 0 Then out.Add(New Tok(TokKind.Word, "WHERE")) : out.AddRange(whereToks)
            Return _tr.Translate(out)
        End If

        ' the target is one of the joined tables: each row takes its values from its own joined row
        Dim refTok = NameTok(inFrom.RefName)
        Dim outer = "__u"
        If _triggerTable IsNot Nothing Then
            ' a trigger's UPDATE takes no alias in SQLite: the table's own name stands for the row
            ' updated, and a joined copy under that same name is renamed __f
            outer = Translator.Quote(inFrom.Table)
            If String.Equals(inFrom.RefName, inFrom.Table, StringComparison.OrdinalIgnoreCase) Then
                fromToks = RenameRef(fromToks, inFrom, True)
                whereToks = RenameRef(whereToks, inFrom, False)
                exprs = exprs.Select(Function(e) RenameRef(e, inFrom, False)).ToList()
                refTok = New Tok(TokKind.Word, "__f")
            End If
        End If
        out.Add(New Tok(TokKind.Word, "UPDATE")) : out.Add(NameTok(inFrom.Table)) : out.Add(Tok.MakeRaw(If(outer = "__u", "AS __u SET", "SET")))
        out.Add(New Tok(TokKind.Op, "("))
        For i = 0 To cols.Count - 1
            If i > 0 Then out.Add(New Tok(TokKind.Op, ","))
            out.Add(cols(i))
        Next
        out.Add(New Tok(TokKind.Op, ")")) : out.Add(New Tok(TokKind.Op, "=")) : out.Add(New Tok(TokKind.Op, "("))
        out.Add(New Tok(TokKind.Word, "SELECT"))
        For i = 0 To cols.Count - 1
            If i > 0 Then out.Add(New Tok(TokKind.Op, ","))
            out.AddRange(exprs(i))
        Next
        out.Add(New Tok(TokKind.Word, "FROM")) : out.AddRange(fromToks)
        out.Add(New Tok(TokKind.Word, "WHERE")) : out.Add(refTok) : out.Add(Tok.MakeRaw(".rowid = " & outer & ".rowid"))
        If whereAt > 0 Then out.Add(New Tok(TokKind.Word, "AND")) : out.Add(New Tok(TokKind.Op, "(")) : out.AddRange(whereToks) : out.Add(New Tok(TokKind.Op, ")"))
        out.Add(New Tok(TokKind.Word, "LIMIT")) : out.Add(New Tok(TokKind.Num, "1"))
        out.Add(New Tok(TokKind.Op, ")"))
        out.Add(Tok.MakeRaw("WHERE " & outer & ".rowid IN")) : out.Add(New Tok(TokKind.Op, "(")) : out.Add(New Tok(TokKind.Word, "SELECT"))
        out.Add(refTok) : out.Add(Tok.MakeRaw(".rowid")) : out.Add(New Tok(TokKind.Word, "FROM")) : out.AddRange(fromToks)
        If whereAt > 0 Then out.Add(New Tok(TokKind.Word, "WHERE")) : out.AddRange(whereToks)
        out.Add(New Tok(TokKind.Op, ")"))
        If refTok.IsWord("__f") Then _tr.SetScope(out)
        Return _tr.Translate(out)
    End Function

    ''' <summary>The joined copy of an UPDATE's target renamed __f: its qualifier, and in FROM its alias.</summary>
    Private Shared Function RenameRef(list As List(Of Tok), ref As FromRef, isFrom As Boolean) As List(Of Tok)
        Dim result As New List(Of Tok)
        Dim k = 0
        While k < list.Count
            Dim t = list(k)
            Dim nextDot = k + 1 < list.Count AndAlso list(k + 1).IsOp(".")
            Dim prevDot = k > 0 AndAlso list(k - 1).IsOp(".")
            If t.IsName AndAlso nextDot AndAlso Not prevDot AndAlso String.Equals(t.Name, ref.RefName, StringComparison.OrdinalIgnoreCase) Then
                result.Add(New Tok(TokKind.Word, "__f")) : k += 1 : Continue While
            End If
            result.Add(t)
            k += 1
            If isFrom AndAlso t.IsName AndAlso Not nextDot AndAlso String.Equals(t.Name, ref.Table, StringComparison.OrdinalIgnoreCase) AndAlso
               (k = 1 OrElse list(k - 2).IsWord("from", "join") OrElse list(k - 2).IsOp(",", ".")) Then
                If k < list.Count AndAlso list(k).IsWord("as") Then k += 1
                If k < list.Count AndAlso list(k).IsName AndAlso String.Equals(list(k).Name, ref.RefName, StringComparison.OrdinalIgnoreCase) Then k += 1
                result.Add(New Tok(TokKind.Word, "__f"))
            End If
        End While
        Return result
    End Function

    ''' <summary>DELETE [FROM] t [FROM t JOIN ...] [WHERE ...].</summary>
    Private Function DeleteSql(toks As List(Of Tok)) As String
        Dim k = 1
        If k < toks.Count AndAlso toks(k).IsWord("from") Then k += 1
        Dim after = 0
        Dim target = Translator.ReadObjectName(toks, k, after)
        If target Is Nothing Then Throw New TSqlException(102, "Incorrect syntax near 'DELETE'.", 15)
        Dim fromAt = If(after < toks.Count AndAlso toks(after).IsWord("from"), after, -1)
        Dim out As New List(Of Tok)
        If fromAt < 0 Then
            out.Add(New Tok(TokKind.Word, "DELETE")) : out.Add(New Tok(TokKind.Word, "FROM")) : out.Add(NameTok(target))
            Dim j = after
            If j < toks.Count AndAlso Not toks(j).IsWord("where") Then j += 1   ' an alias
            out.AddRange(toks.Skip(j))
            Return _tr.Translate(out)
        End If
        Dim whereAt = FindTop(toks, fromAt, "where")
        Dim fromToks = toks.GetRange(fromAt + 1, If(whereAt > 0, whereAt, toks.Count) - fromAt - 1)
        Dim whereToks = If(whereAt > 0, toks.GetRange(whereAt + 1, toks.Count - whereAt - 1), New List(Of Tok))
        Dim inFrom = FindInFrom(target, fromToks)
        out.Add(New Tok(TokKind.Word, "DELETE")) : out.Add(New Tok(TokKind.Word, "FROM"))
        If inFrom IsNot Nothing Then
            out.Add(NameTok(inFrom.Table)) : out.Add(Tok.MakeRaw("WHERE rowid IN")) : out.Add(New Tok(TokKind.Op, "("))
            out.Add(New Tok(TokKind.Word, "SELECT")) : out.Add(NameTok(inFrom.RefName)) : out.Add(Tok.MakeRaw(".rowid"))
        Else
            out.Add(NameTok(target)) : out.Add(Tok.MakeRaw("WHERE EXISTS")) : out.Add(New Tok(TokKind.Op, "("))
            out.Add(New Tok(TokKind.Word, "SELECT")) : out.Add(New Tok(TokKind.Num, "1"))
        End If
        out.Add(New Tok(TokKind.Word, "FROM")) : out.AddRange(fromToks)
        If whereAt > 0 Then out.Add(New Tok(TokKind.Word, "WHERE")) : out.AddRange(whereToks)
        out.Add(New Tok(TokKind.Op, ")"))
        Return _tr.Translate(out)
    End Function

    ' ===================== DDL =====================

    Private Sub Create(toks As List(Of Tok))
        Dim k = 1
        Dim unique = False
        While k < toks.Count AndAlso toks(k).IsWord("unique", "clustered", "nonclustered")
            If toks(k).IsWord("unique") Then unique = True
            k += 1
        End While
        If k >= toks.Count Then Throw New TSqlException(102, "Incorrect syntax near 'CREATE'.", 15)
        If toks(k).IsWord("table") AndAlso k = 1 Then
            Dim def = _tr.CreateTable(toks)
            NonQuery(def.Sql)
            If def.HasIdentity AndAlso def.IdentitySeed <> 1 Then
                NonQuery("INSERT INTO " & If(def.IsTemp, "temp.", "") & "sqlite_sequence (name, seq) VALUES ('" & def.Name.Replace("'", "''") & "', " & (def.IdentitySeed - 1) & ")")
            End If
            _columns.Clear()
        ElseIf toks(k).IsWord("index") Then
            Dim after = 0
            Dim name = Translator.ReadObjectName(toks, k + 1, after)
            If after >= toks.Count OrElse Not toks(after).IsWord("on") Then Throw New TSqlException(102, "Incorrect syntax near 'INDEX'.", 15)
            Dim tableEnd = 0
            Dim table = Translator.ReadObjectName(toks, after + 1, tableEnd)
            Dim open = tableEnd
            Dim close = MatchParen(toks, open)
            Dim cols = SplitCommas(toks, open + 1, close).Select(Function(c) Translator.Quote(c(0).Name) & If(c.Count > 1 AndAlso c(1).IsWord("desc"), " DESC", "")).ToList()
            NonQuery("CREATE " & If(unique, "UNIQUE ", "") & "INDEX " & Translator.Quote(table & "." & name) & " ON " & Translator.Quote(table) & " (" & String.Join(", ", cols) & ")")
        ElseIf toks(k).IsWord("view") Then
            Dim after = 0
            Dim name = Translator.ReadObjectName(toks, k + 1, after)
            Dim asAt = FindTop(toks, after, "as")
            Dim body = toks.Skip(asAt + 1).ToList()
            _tr.SetScope(body)
            NonQuery("CREATE VIEW " & Translator.Quote(name) & " AS " & _tr.Translate(body))
            _columns.Clear()
        ElseIf toks(k).IsWord("trigger") AndAlso k = 1 Then
            CreateTrigger(toks)
        ElseIf toks(k).IsWord("database") Then
            Dim after = 0
            Dim name = Translator.ReadObjectName(toks, k + 1, after)
            Dim fileAt = toks.FindIndex(Function(t) t.IsWord("filename"))
            Dim file = If(fileAt > 0 AndAlso fileAt + 2 < toks.Count AndAlso toks(fileAt + 2).Kind = TokKind.Str, PathResolver.Resolve(toks(fileAt + 2).Text), Path.Combine(Catalog.DataDir, name & ".mdf"))
            RequireSysAdmin()
            If Catalog.DatabaseName(name) IsNot Nothing Then Throw New TSqlException(1801, "Database '" & name & "' already exists. Choose a different database name.")
            If IO.File.Exists(file) Then Throw New TSqlException(5170, "Cannot create file '" & file & "' because it already exists.")
            Using c = Catalog.OpenFile(file)
                Catalog.Exec(c, "PRAGMA user_version = 1")
            End Using
            Catalog.Attach(name, file)
        Else
            Throw New TSqlException(102, "Incorrect syntax near '" & toks(k).Text & "'.", 15)
        End If
        Done(CmdNone, 0, False)
    End Sub

    ''' <summary>
    ''' CREATE TRIGGER name ON t [WITH ENCRYPTION] {FOR | AFTER | INSTEAD OF} INSERT, UPDATE, DELETE
    ''' [NOT FOR REPLICATION] AS [BEGIN] statements [END]: one SQLite trigger FOR EACH ROW per event,
    ''' named name#event, its INSERT/UPDATE/DELETE statements translated as the session's are, with
    ''' inserted and deleted the row it fires for. A body that sets values from the tables (sums kept
    ''' in a header) so gives what SQL Server's once-per-statement run gives; one that adds to a value
    ''' adds once per row. SET statements in the body are dropped; its row counts are not sent (as
    ''' with SET NOCOUNT ON).
    ''' </summary>
    Private Sub CreateTrigger(toks As List(Of Tok))
        Dim after = 0
        Dim name = Translator.ReadObjectName(toks, 2, after)
        If name Is Nothing OrElse after >= toks.Count OrElse Not toks(after).IsWord("on") Then Throw New TSqlException(102, "Incorrect syntax near 'TRIGGER'.", 15)
        Dim table = Translator.ReadObjectName(toks, after + 1, after)
        Dim asAt = FindTop(toks, after, "as")
        If table Is Nothing OrElse asAt < 0 Then Throw New TSqlException(102, "Incorrect syntax near '" & name & "'.", 15)
        If Columns(table) Is Nothing Then Throw New TSqlException(8197, "The object '" & table & "' does not exist or is invalid for this operation.")
        If TriggerNames(name).Count > 0 Then Throw New TSqlException(2714, "There is already an object named '" & name & "' in the database.")
        Dim timing = "AFTER"
        Dim events As New List(Of String)
        For j = after To asAt - 1
            ' INSTEAD OF is passed on to SQLite, which allows it only on views, so such a trigger
            ' on a table fails to create; SQL Server allows INSTEAD OF triggers on tables.
            If toks(j).IsWord("instead") Then timing = "INSTEAD OF"
            If toks(j).IsWord("insert", "update", "delete") Then events.Add(toks(j).Text.ToUpperInvariant())
        Next
        If events.Count = 0 Then Throw New TSqlException(102, "Incorrect syntax near 'AS'.", 15)
        Dim body = toks.Skip(asAt + 1).ToList()
        If body.Count >= 2 AndAlso body(0).IsWord("begin") AndAlso body(body.Count - 1).IsWord("end") Then body = body.GetRange(1, body.Count - 2)
        Dim statements = SplitStatements(body)
        Dim creates As New List(Of String)
        For Each ev In events
            Dim parts As New List(Of String)
            _triggerTable = table : _triggerEvent = ev
            Try
                For Each st In statements
                    _tr = New Translator(Me)
                    _tr.SetScope(st)
                    If st(0).IsWord("set") Then Continue For
                    If st(0).IsWord("insert") Then
                        If st.Count > 1 AndAlso Not st(1).IsWord("into") Then st.Insert(1, New Tok(TokKind.Word, "INTO"))
                        parts.Add(InsertSql(st))
                    ElseIf st(0).IsWord("update") Then
                        parts.Add(UpdateSql(st))
                    ElseIf st(0).IsWord("delete") Then
                        parts.Add(DeleteSql(st))
                    Else
                        Throw New TSqlException(102, "Incorrect syntax near '" & st(0).Text & "'. (The stand-in's triggers hold INSERT, UPDATE, DELETE and SET statements.)", 15)
                    End If
                Next
            Finally
                _triggerTable = Nothing : _triggerEvent = Nothing
            End Try
            If parts.Count = 0 Then parts.Add("SELECT 1")
            creates.Add("CREATE TRIGGER " & Translator.Quote(name & "#" & ev.ToLowerInvariant()) & " " & timing & " " & ev & " ON " & Translator.Quote(table) &
                        " FOR EACH ROW BEGIN " & String.Join(" ", parts.Select(Function(p) p & ";")) & " END")
        Next
        Try
            For Each sql In creates : NonQuery(sql) : Next
        Catch ex As SqliteException
            For Each n In TriggerNames(name) : NonQuery("DROP TRIGGER " & Translator.Quote(n)) : Next
            Throw
        End Try
    End Sub

    ''' <summary>The SQLite triggers (name#event) that make up the trigger of this name.</summary>
    Private Function TriggerNames(name As String) As List(Of String)
        Dim list As New List(Of String)
        Using cmd = _conn.CreateCommand()
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE type = 'trigger'"
            cmd.Transaction = _tx
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim n = r.GetString(0)
                    Dim hash = n.LastIndexOf("#"c)
                    If hash > 0 AndAlso String.Equals(n.Substring(0, hash), name, StringComparison.OrdinalIgnoreCase) Then list.Add(n)
                End While
            End Using
        End Using
        Return list
    End Function

    Private Sub Drop(toks As List(Of Tok))
        If toks.Count < 3 Then Throw New TSqlException(102, "Incorrect syntax near 'DROP'.", 15)
        Dim kind = toks(1).Text.ToUpperInvariant()
        Dim k = 2
        Dim ifExists = False
        If k + 1 < toks.Count AndAlso toks(k).IsWord("if") AndAlso toks(k + 1).IsWord("exists") Then ifExists = True : k += 2
        For Each part In SplitCommas(toks, k, toks.Count)
            Dim after = 0
            Dim name = Translator.ReadObjectName(part, 0, after)
            If name Is Nothing Then Continue For
            Select Case kind
                Case "TABLE", "VIEW"
                    Try
                        NonQuery("DROP " & kind & If(ifExists, " IF EXISTS ", " ") & Translator.Quote(name))
                    Catch ex As SqliteException When ex.Message.Contains("no such")
                        Throw New TSqlException(3701, "Cannot drop the " & kind.ToLowerInvariant() & " '" & name & "', because it does not exist or you do not have permission.")
                    End Try
                Case "INDEX"
                    ' DROP INDEX table.index
                    Dim table = If(part.Count >= 3 AndAlso part(1).IsOp("."), part(0).Name, Nothing)
                    If after < part.Count AndAlso part(after).IsWord("on") Then table = Translator.ReadObjectName(part, after + 1, after)
                    NonQuery("DROP INDEX" & If(ifExists, " IF EXISTS ", " ") & Translator.Quote(If(table IsNot Nothing, table & "." & name, name)))
                Case "TRIGGER"
                    Dim names = TriggerNames(name)
                    If names.Count = 0 AndAlso Not ifExists Then Throw New TSqlException(3701, "Cannot drop the trigger '" & name & "', because it does not exist or you do not have permission.")
                    For Each n In names
                        NonQuery("DROP TRIGGER " & Translator.Quote(n))
                    Next
                Case "DATABASE"
                    RequireSysAdmin()
                    Dim file = Catalog.DatabaseFile(name)
                    Catalog.Detach(name, Me)
                    If file IsNot Nothing AndAlso IO.File.Exists(file) Then IO.File.Delete(file)
                Case Else
                    Throw New TSqlException(102, "Incorrect syntax near '" & toks(1).Text & "'.", 15)
            End Select
        Next
        _columns.Clear()
        Done(CmdNone, 0, False)
    End Sub

    Private Sub Alter(toks As List(Of Tok))
        If toks.Count < 4 OrElse Not toks(1).IsWord("table") Then Throw New TSqlException(102, "Incorrect syntax near 'ALTER'.", 15)
        Dim after = 0
        Dim table = Translator.ReadObjectName(toks, 2, after)
        Dim k = after
        If k + 1 < toks.Count AndAlso toks(k).IsWord("with") AndAlso toks(k + 1).IsWord("check", "nocheck") Then k += 2
        If toks(k).IsWord("add") Then
            For Each part In SplitCommas(toks, k + 1, toks.Count)
                If part.Count = 0 Then Continue For
                Dim j = If(part(0).IsWord("constraint"), 2, 0)
                If j < part.Count AndAlso part(j).IsWord("primary", "unique") Then
                    Dim p = part.FindIndex(Function(t) t.IsOp("("))
                    Dim cols = SplitCommas(part, p + 1, MatchParen(part, p)).Select(Function(c) Translator.Quote(c(0).Name)).ToList()
                    Dim existing = Columns(table)
                    ' a primary key on the identity column is already the table's rowid
                    If cols.Count = 1 AndAlso existing IsNot Nothing AndAlso existing.Exists(Function(c) c.Identity AndAlso Translator.Quote(c.Name).Equals(cols(0), StringComparison.OrdinalIgnoreCase)) Then Continue For
                    Dim ixName = If(j = 2, part(1).Name, "UQ_" & String.Join("_", cols))
                    ' A primary key or unique constraint added this way is a plain unique index,
                    ' so its columns may hold NULL in any number of rows. SQL Server requires
                    ' primary key columns to be NOT NULL and lets a unique constraint hold one
                    ' NULL.
                    NonQuery("CREATE UNIQUE INDEX IF NOT EXISTS " & Translator.Quote(table & "." & ixName) & " ON " & Translator.Quote(table) & " (" & String.Join(", ", cols) & ")")
                ElseIf j < part.Count AndAlso part(j).IsWord("foreign", "check", "default") Then
                    ' constraints the stand-in does not enforce
                Else
                    Dim def As New Translator.TableDefinition
                    NonQuery("ALTER TABLE " & Translator.Quote(table) & " ADD COLUMN " & _tr.ColumnDefinition(part, Nothing, New List(Of String), def))
                End If
            Next
        ElseIf toks(k).IsWord("drop") Then
            Dim j = k + 1
            If j < toks.Count AndAlso toks(j).IsWord("column") Then j += 1
            If j < toks.Count AndAlso toks(j).IsWord("constraint") Then
                ' constraints are not kept by name
            Else
                For Each part In SplitCommas(toks, j, toks.Count)
                    NonQuery("ALTER TABLE " & Translator.Quote(table) & " DROP COLUMN " & Translator.Quote(part(0).Name))
                Next
            End If
        Else
            Throw New TSqlException(102, "Incorrect syntax near '" & toks(k).Text & "'. (The stand-in supports ALTER TABLE ADD/DROP.)", 15)
        End If
        _columns.Clear()
        Done(CmdNone, 0, False)
    End Sub

    ' ===================== USE / BACKUP / DBCC / SET =====================

    Public Sub UseDatabase(name As String)
        Dim old = Database
        OpenDatabase(name)
        Output?.DatabaseChanged(Database, old)
    End Sub

    Private Function ArgValue(t As Tok) As Object
        Select Case t.Kind
            Case TokKind.Str, TokKind.Word, TokKind.Quoted
                If t.IsWord("null") Then Return Nothing
                Return t.Text
            Case TokKind.Num
                Return t.Text
            Case TokKind.Param
                Dim p As RpcParam = Nothing
                If _params.TryGetValue(t.Text.ToLowerInvariant(), p) Then Return p.Value
                Throw New TSqlException(137, "Must declare the scalar variable """ & t.Text & """.", 15)
        End Select
        Return t.Text
    End Function

    Private Sub Backup(toks As List(Of Tok))
        ' BACKUP DATABASE name TO DISK = 'file' | @file [WITH ...]
        If toks.Count < 6 OrElse Not toks(1).IsWord("database") Then Throw New TSqlException(102, "Incorrect syntax near 'BACKUP'.", 15)
        Dim name = CStr(ArgValue(toks(2)))
        Dim diskAt = toks.FindIndex(Function(t) t.IsWord("disk"))
        If diskAt < 0 OrElse diskAt + 2 >= toks.Count Then Throw New TSqlException(102, "Incorrect syntax near 'TO'.", 15)
        Dim target = CStr(ArgValue(toks(diskAt + 2)))
        Dim canonical = Catalog.DatabaseName(name)
        If canonical Is Nothing Then Throw New TSqlException(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        If Not Catalog.IsDbOwner(Login, canonical) Then Throw New TSqlException(262, "BACKUP DATABASE permission denied in database '" & canonical & "'.", 14)
        Dim full = PathResolver.Resolve(target)
        Dim dir = Path.GetDirectoryName(full)
        If Not Directory.Exists(dir) Then
            Throw New TSqlException(3201, "Cannot open backup device '" & target & "'. Operating system error 3(The system cannot find the path specified.).")
        End If
        If File.Exists(full) Then File.Delete(full)
        Using c = Catalog.OpenFile(Catalog.DatabaseFile(canonical), False)
            ' The backup file is a compacted copy of the SQLite file, not SQL Server's backup
            ' format, and the page counts reported are its file size divided by 8192.
            Catalog.Exec(c, "VACUUM INTO @p0", full)
        End Using
        Dim pages = New FileInfo(full).Length \ 8192
        Output?.Info(4035, "Processed " & pages & " pages for database '" & canonical & "', file '" & canonical & "' on file 1.")
        Output?.Info(3014, "BACKUP DATABASE successfully processed " & pages & " pages.")
        Done(CmdNone, 0, False)
    End Sub

    Private Sub Dbcc(toks As List(Of Tok))
        If toks.Count < 2 Then Throw New TSqlException(2526, "Incorrect DBCC statement. Check the documentation for the correct DBCC syntax and options.")
        Dim cmd = toks(1).Text.ToUpperInvariant()
        Dim args As New List(Of Object)
        If toks.Count > 2 AndAlso toks(2).IsOp("(") Then
            For Each a In SplitCommas(toks, 3, MatchParen(toks, 2))
                If a.Count > 0 Then args.Add(ArgValue(a(0)))
            Next
        End If
        Select Case cmd
            Case "SHRINKDATABASE"
                Dim name = If(args.Count > 0, CStr(args(0)), Database)
                Dim canonical = If(name = "0", Database, Catalog.DatabaseName(name))
                If canonical Is Nothing Then Throw New TSqlException(2520, "Could not find database '" & name & "'. The database either does not exist, or was dropped before a statement tried to use it.")
                If Not Catalog.IsDbOwner(Login, canonical) Then Throw New TSqlException(2571, "User '" & Login.Name & "' does not have permission to run DBCC SHRINKDATABASE.", 14)
                Dim file = Catalog.DatabaseFile(canonical)
                If canonical.Equals(Database, StringComparison.OrdinalIgnoreCase) AndAlso _tx Is Nothing Then
                    NonQuery("VACUUM")
                Else
                    Using c = Catalog.OpenFile(file, False)
                        Catalog.Exec(c, "VACUUM")
                    End Using
                End If
                Dim pages = CInt(New FileInfo(file).Length \ 8192)
                Dim cols = New List(Of ResultColumn) From {
                    New ResultColumn With {.Name = "DbId", .Type = New ColumnType(SqlKind.SmallInt)},
                    New ResultColumn With {.Name = "FileId", .Type = New ColumnType(SqlKind.SmallInt)},
                    New ResultColumn With {.Name = "CurrentSize", .Type = New ColumnType(SqlKind.Int)},
                    New ResultColumn With {.Name = "MinimumSize", .Type = New ColumnType(SqlKind.Int)},
                    New ResultColumn With {.Name = "UsedPages", .Type = New ColumnType(SqlKind.Int)},
                    New ResultColumn With {.Name = "EstimatedPages", .Type = New ColumnType(SqlKind.Int)}}
                ' The row always reports database id 5, file 1, and the same page count in all
                ' four size columns. SQL Server reports the database's real id and separate
                ' current, minimum, used and estimated sizes.
                Output?.ResultSet(cols, New List(Of Object()) From {New Object() {CShort(5), CShort(1), pages, pages, pages, pages}})
                DbccDone(CmdSelect, 1, True)
            Case "DBREINDEX"
                Dim table = If(args.Count > 0, CStr(args(0)), "")
                If Columns(table) Is Nothing Then Throw New TSqlException(2501, "Cannot find a table or object with the name """ & table & """. Check the system catalog.")
                NonQuery("REINDEX " & Translator.Quote(table))
                DbccDone(CmdNone, 0, False)
            Case "CHECKDB"
                Dim result = CStr(ScalarSql("PRAGMA integrity_check"))
                If result <> "ok" Then Throw New TSqlException(8939, "Table error: " & result)
                DbccDone(CmdNone, 0, False)
            Case Else
                Throw New TSqlException(2526, "Incorrect DBCC statement. Check the documentation for the correct DBCC syntax and options.")
        End Select
    End Sub

    Private Sub DbccDone(curCmd As Integer, count As Long, hasCount As Boolean)
        Output?.Info(2528, "DBCC execution completed. If DBCC printed error messages, contact your system administrator.")
        Done(curCmd, count, hasCount)
    End Sub

    Private Sub SetOption(toks As List(Of Tok))
        If toks.Count >= 3 AndAlso toks(1).IsWord("nocount") Then
            _noCount = toks(2).IsWord("on")
        ElseIf toks.Count >= 3 AndAlso toks(1).IsWord("fmtonly") Then
            _fmtOnly = toks(2).IsWord("on")
        ElseIf toks.Count >= 2 AndAlso toks(1).Kind = TokKind.Param Then
            Throw New TSqlException(102, "Incorrect syntax near 'SET'. (Variables are not supported by the stand-in.)", 15)
        End If
        ' SET DATEFORMAT, ANSI_*, QUOTED_IDENTIFIER, IDENTITY_INSERT, TEXTSIZE ...: nothing to do here
        Done(CmdNone, 0, False)
    End Sub

    ' ===================== transactions =====================

    Public Sub BeginTransaction()
        ' A nested BEGIN TRAN does nothing, and the first COMMIT ends the transaction. In SQL
        ' Server each BEGIN TRAN raises @@TRANCOUNT, and only the COMMIT that brings it to 0
        ' commits.
        If _tx IsNot Nothing Then Return
        _tx = _conn.BeginTransaction(deferred:=False)
    End Sub

    Public Sub CommitTransaction()
        If _tx Is Nothing Then Throw New TSqlException(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        _tx.Commit()
        _tx.Dispose()
        _tx = Nothing
    End Sub

    Public Sub RollbackTransaction()
        If _tx Is Nothing Then Throw New TSqlException(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        _tx.Rollback()
        _tx.Dispose()
        _tx = Nothing
        _columns.Clear()
    End Sub

    ' ===================== procedures =====================

    Private Sub ExecStatement(toks As List(Of Tok), k As Integer)
        ' EXEC [@rc =] name arg, ... | @name = arg, ...
        If k + 1 < toks.Count AndAlso toks(k).Kind = TokKind.Param AndAlso toks(k + 1).IsOp("=") Then k += 2
        Dim after = 0
        Dim name = Translator.ReadObjectName(toks, k, after)
        If name Is Nothing Then Throw New TSqlException(102, "Incorrect syntax near 'EXEC'.", 15)
        Dim positional As New List(Of Object)
        Dim named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each a In SplitCommas(toks, after, toks.Count)
            If a.Count = 0 Then Continue For
            If a.Count >= 3 AndAlso a(0).Kind = TokKind.Param AndAlso a(1).IsOp("=") Then
                named(a(0).Text) = ArgValue(a(2))
            Else
                positional.Add(ArgValue(a(0)))
            End If
        Next
        ExecuteProcedure(name, positional, named)
    End Sub

    ''' <summary>Runs a catalog procedure; arguments by position or by name (@dbname ...).</summary>
    Public Sub ExecuteProcedure(name As String, positional As List(Of Object), named As Dictionary(Of String, Object))
        Dim arg = Function(index As Integer, pname As String) As String
                      Dim v As Object = Nothing
                      If named.TryGetValue(pname, v) Then Return If(v Is Nothing, Nothing, ColumnType.ToText(v))
                      If index < positional.Count AndAlso positional(index) IsNot Nothing Then Return ColumnType.ToText(positional(index))
                      Return Nothing
                  End Function
        Select Case name.ToLowerInvariant()
            Case "sp_attach_db", "sp_attach_single_file_db"
                RequireSysAdmin()
                Dim file = arg(1, "@filename1")
                If file Is Nothing Then file = arg(1, "@physname")
                Catalog.Attach(arg(0, "@dbname"), file)
            Case "sp_detach_db"
                RequireSysAdmin()
                Dim db = arg(0, "@dbname")
                If db IsNot Nothing AndAlso db.Equals(Database, StringComparison.OrdinalIgnoreCase) Then
                    Throw New TSqlException(3703, "Cannot detach the database '" & db & "' because it is currently in use.")
                End If
                Catalog.Detach(db, Me)
            Case "sp_grantlogin"
                RequireSysAdmin()
                Catalog.GrantLogin(arg(0, "@loginame"))
            Case "sp_revokelogin"
                RequireSysAdmin()
                Catalog.DropLogin(arg(0, "@loginame"), True)
            Case "sp_addlogin"
                RequireSysAdmin()
                Catalog.AddLogin(arg(0, "@loginame"), arg(1, "@passwd"), arg(2, "@defdb"))
            Case "sp_droplogin"
                RequireSysAdmin()
                Catalog.DropLogin(arg(0, "@loginame"), False)
            Case "sp_defaultdb"
                RequireSysAdmin()
                Catalog.SetDefaultDb(arg(0, "@loginame"), arg(1, "@defdb"))
            Case "sp_grantdbaccess", "sp_adduser"
                RequireDbOwner()
                Dim login = arg(0, "@loginame")
                Dim user = If(arg(1, "@name_in_db"), login)
                Catalog.GrantDbAccess(Database, login, user)
            Case "sp_revokedbaccess", "sp_dropuser"
                RequireDbOwner()
                Catalog.RevokeDbAccess(Database, arg(0, "@name_in_db"))
            Case "sp_addrolemember"
                RequireDbOwner()
                Catalog.AddRoleMember(Database, arg(0, "@rolename"), arg(1, "@membername"))
            Case "sp_droprolemember"
                RequireDbOwner()
                Catalog.DropRoleMember(Database, arg(0, "@rolename"), arg(1, "@membername"))
            Case Else
                Throw New TSqlException(2812, "Could not find stored procedure '" & name & "'.")
        End Select
        Done(CmdNone, 0, False)
    End Sub

    Private Sub RequireSysAdmin()
        If Login IsNot Nothing AndAlso Not Login.IsSysAdmin Then
            Throw New TSqlException(15247, "User does not have permission to perform this action.")
        End If
    End Sub

    Private Sub RequireDbOwner()
        If Login IsNot Nothing AndAlso Not Catalog.IsDbOwner(Login, Database) Then
            Throw New TSqlException(15247, "User does not have permission to perform this action.")
        End If
    End Sub

    ' ===================== errors =====================

    ''' <summary>SQLite's error as the SQL Server error the program and its user would see.</summary>
    Private Function MapError(ex As SqliteException, st As List(Of Tok)) As TSqlException
        Dim msg = ex.Message
        Dim m = Text.RegularExpressions.Regex.Match(msg, "'(.*)'", Text.RegularExpressions.RegexOptions.Singleline)
        Dim detail = If(m.Success, m.Groups(1).Value, msg)
        Dim verb = If(st(0).IsWord("update"), "UPDATE", If(st(0).IsWord("delete"), "DELETE", "INSERT"))
        If detail.StartsWith("no such table: ") Then
            Dim name = detail.Substring(15)
            If name.Contains(".") Then name = name.Substring(name.LastIndexOf("."c) + 1)
            Return New TSqlException(208, "Invalid object name '" & name & "'.")
        End If
        If detail.StartsWith("no such column: ") Then Return New TSqlException(207, "Invalid column name '" & detail.Substring(16) & "'.")
        If detail.StartsWith("Conversion failed when converting date") Then Return New TSqlException(241, detail)
        If detail.StartsWith("Conversion failed when converting the ") Then Return New TSqlException(245, detail)
        If detail.StartsWith("no such function: ") Then Return New TSqlException(195, "'" & detail.Substring(18) & "' is not a recognized built-in function name.", 15, 10)
        If detail.StartsWith("UNIQUE constraint failed: ") OrElse detail.StartsWith("PRIMARY KEY") Then
            Dim cols = detail.Substring(detail.IndexOf(":"c) + 1).Trim()
            Dim table = If(cols.Contains("."), cols.Substring(0, cols.IndexOf("."c)), "")
            Dim info = If(table <> "", Columns(table), Nothing)
            Dim isPk = info IsNot Nothing AndAlso cols.Split(","c).All(Function(c) info.Exists(Function(x) x.Pk AndAlso String.Equals(table & "." & x.Name, c.Trim(), StringComparison.OrdinalIgnoreCase)))
            ' The constraint is named PK_ or UQ_ plus the table rather than the constraint's
            ' declared name, and the duplicate key value that SQL Server adds to this message is
            ' left out.
            If isPk Then Return New TSqlException(2627, "Violation of PRIMARY KEY constraint 'PK_" & table & "'. Cannot insert duplicate key in object 'dbo." & table & "'.", 14)
            Return New TSqlException(2627, "Violation of UNIQUE KEY constraint 'UQ_" & table & "'. Cannot insert duplicate key in object 'dbo." & table & "'.", 14)
        End If
        If detail.StartsWith("NOT NULL constraint failed: ") Then
            Dim col = detail.Substring(28)
            Dim table = If(col.Contains("."), col.Substring(0, col.IndexOf("."c)), "")
            col = col.Substring(col.IndexOf("."c) + 1)
            Return New TSqlException(515, "Cannot insert the value NULL into column '" & col & "', table '" & Database & ".dbo." & table & "'; column does not allow nulls. " & verb & " fails.", 16, 2)
        End If
        If detail.StartsWith("FOREIGN KEY") Then
            ' SQL Server's message for this error also names the constraint, table and column, and
            ' those are left out here.
            Return New TSqlException(547, "The " & verb & " statement conflicted with the " & If(verb = "DELETE", "REFERENCE", "FOREIGN KEY") & " constraint. The conflict occurred in database """ & Database & """.")
        End If
        If detail.StartsWith("CHECK constraint failed") Then
            Return New TSqlException(547, "The " & verb & " statement conflicted with the CHECK constraint. " & detail)
        End If
        If detail.Contains("already exists") Then
            Dim nameMatch = Text.RegularExpressions.Regex.Match(detail, "(?:table|index|view) ""?([^""]+)""? already exists")
            Return New TSqlException(2714, "There is already an object named '" & If(nameMatch.Success, nameMatch.Groups(1).Value, detail) & "' in the database.")
        End If
        If detail.Contains("syntax error") OrElse detail.StartsWith("incomplete input") Then
            Dim near = Text.RegularExpressions.Regex.Match(detail, "near ""(.*)"": syntax error")
            Return New TSqlException(102, "Incorrect syntax near '" & If(near.Success, near.Groups(1).Value, ";") & "'.", 15)
        End If
        If detail.Contains("database is locked") OrElse detail.Contains("database table is locked") Then
            Return New TSqlException(1222, "Lock request time out period exceeded.")
        End If
        If detail.StartsWith("ambiguous column name: ") Then Return New TSqlException(209, "Ambiguous column name '" & detail.Substring(23) & "'.")
        Return New TSqlException(50000, detail)
    End Function
End Class
