' Stand-in for Microsoft SQL Server (not the real server).
' Translates the T-SQL the programs send into SQLite SQL, one rule per construct, on tokens:
'   [name] / "name"            -> "name"                 N'text'           -> 'text'
'   db..t, db.dbo.t, dbo.t     -> t (master.t for master)  #temp             -> "#temp" (TEMP schema)
'   SELECT TOP n / TOP (n)     -> ... LIMIT n (also in subqueries)
'   SELECT TOP n PERCENT       -> ... LIMIT (ceil(count * n / 100) of the same query)
'   @@IDENTITY, @@ROWCOUNT...  -> the session's value      ISNULL(a,b)       -> IFNULL(a,b)
'   GETDATE()                  -> local time as 'yyyy-MM-dd HH:mm:ss.fff' at datetime's 1/300 s (as every stored date)
'   INSERT INTO t (t.a, t.b)   -> INSERT INTO t (a, b)
'   DATEADD(day, n, d)         -> DATEADD('day', n, d) (a function of the stand-in; also DATEDIFF/DATEPART)
'   YEAR/MONTH/DAY/ISDATE/SPACE/LEN/CHARINDEX: functions of the stand-in; LEFT(/RIGHT( -> TSQL_LEFT/TSQL_RIGHT
'   CAST(x AS decimal(p,s))    -> ROUND(CAST(x AS REAL), s); AS int -> INTEGER; AS nchar(n) -> padded text;
'                                 AS varchar/nvarchar -> text (a datetime as SQL Server writes it); AS datetime -> date
'   a + b (a string operand)   -> a || b   (string literal, text parameter, text column or text function)
'   d + n, n + d, d - n (d a datetime) -> TSQL_DATEPLUS(d, n, +1/-1): n days added (SQL Server's datetime arithmetic)
'   'M/d/yyyy [h:mm:ss AM]'    -> 'yyyy-MM-dd HH:mm:ss.fff' (dates are stored in that form)
'   datecol LIKE p             -> TSQL_DATESTR(datecol) LIKE p (SQL Server's datetime-to-text form)
'   moneycol = @p              -> ROUND(moneycol, 4) = ROUND(@p, 4) (decimal/money columns are stored as REAL)
'   UPDATE t SET .. FROM ..    -> UPDATE .. FROM (t not in FROM) or correlated subquery by rowid (t in FROM)
'   DELETE t FROM t JOIN ..    -> DELETE FROM t WHERE rowid IN (SELECT t.rowid FROM t JOIN ..)
'   FROM inserted (a trigger)  -> FROM (SELECT NEW."a" AS "a", ...) AS inserted; deleted -> OLD (see Engine.CreateTrigger)
'   CREATE TABLE               -> T-SQL types kept as declared types, text columns COLLATE NOCASE (case-
'                                 insensitive, trailing spaces ignored: SqlFunctions.CompareText), IDENTITY -> INTEGER PRIMARY KEY
'                                 AUTOINCREMENT, DEFAULT (getdate()) / SPACE(0) translated, ON [PRIMARY] dropped
Imports System.Globalization

Public Class ColInfo
    Public Name As String
    Public Type As ColumnType
    Public DeclType As String
    Public NotNull As Boolean
    Public Pk As Boolean
    Public Identity As Boolean
End Class

Public Class TableRef
    Public Table As String
    Public [Alias] As String
End Class

''' <summary>What the translator needs from the session.</summary>
Public Interface ITranslateContext
    ''' <summary>Columns of a table or view (temporary tables first), Nothing when there is none.</summary>
    Function Columns(table As String) As List(Of ColInfo)
    ''' <summary>The RPC parameters by lower-case name ("@x").</summary>
    ReadOnly Property Params As Dictionary(Of String, RpcParam)
    ''' <summary>The value of @@NAME as a token.</summary>
    Function SysVar(name As String) As Tok
    ''' <summary>The schema prefix for a database name: "" for the current one, "master" for the catalog.</summary>
    Function SchemaFor(database As String) As String
    ''' <summary>SQLite rows that stand for a table name (a trigger's inserted/deleted), Nothing for a table.</summary>
    Function RowSource(name As String) As String
End Interface

Public Class Translator
    Private ReadOnly _ctx As ITranslateContext
    Private _scope As List(Of TableRef)

    Public Sub New(ctx As ITranslateContext)
        _ctx = ctx
    End Sub

    ' ===================== scope: tables a statement names =====================

    Public Function BuildScope(toks As IList(Of Tok)) As List(Of TableRef)
        Dim refs As New List(Of TableRef)
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            If t.IsWord("from", "join", "update", "into", "table") OrElse (t.IsWord("delete") AndAlso i + 1 < toks.Count AndAlso toks(i + 1).IsName) Then
                Dim j = i + 1
                Do
                    Dim nameEnd = 0
                    Dim name = ReadObjectName(toks, j, nameEnd)
                    If name Is Nothing Then Exit Do
                    Dim r As New TableRef With {.Table = name}
                    j = nameEnd
                    If j < toks.Count AndAlso toks(j).IsWord("as") Then j += 1
                    If j < toks.Count AndAlso toks(j).IsName AndAlso Not toks(j).IsWord("set", "values", "select", "inner", "left", "right", "full", "cross", "join", "on", "where", "group", "order", "having", "with") Then
                        r.Alias = toks(j).Name : j += 1
                    End If
                    refs.Add(r)
                    If t.IsWord("from") AndAlso j < toks.Count AndAlso toks(j).IsOp(",") Then
                        j += 1
                    Else
                        Exit Do
                    End If
                Loop
            End If
        Next
        Return refs
    End Function

    ''' <summary>Reads [db.][schema.]name starting at j; returns the last part and the index after it.</summary>
    Public Shared Function ReadObjectName(toks As IList(Of Tok), j As Integer, ByRef after As Integer) As String
        If j >= toks.Count OrElse Not toks(j).IsName Then Return Nothing
        Dim name = toks(j).Name
        Dim k = j + 1
        While k < toks.Count AndAlso toks(k).IsOp(".")
            If k + 1 < toks.Count AndAlso toks(k + 1).IsOp(".") Then k += 1 : Continue While
            If k + 1 < toks.Count AndAlso toks(k + 1).IsName Then
                name = toks(k + 1).Name : k += 2
            Else
                Exit While
            End If
        End While
        after = k
        Return name
    End Function

    Private Function TableForQualifier(q As String) As String
        For Each r In _scope
            If r.Alias IsNot Nothing AndAlso String.Equals(r.Alias, q, StringComparison.OrdinalIgnoreCase) Then Return r.Table
        Next
        For Each r In _scope
            If String.Equals(r.Table, q, StringComparison.OrdinalIgnoreCase) Then Return r.Table
        Next
        Return q
    End Function

    Public Function LookupColumn(qualifier As String, column As String) As ColInfo
        If qualifier IsNot Nothing Then
            Dim cols = _ctx.Columns(TableForQualifier(qualifier))
            If cols IsNot Nothing Then Return cols.Find(Function(c) String.Equals(c.Name, column, StringComparison.OrdinalIgnoreCase))
            Return Nothing
        End If
        For Each r In _scope
            Dim cols = _ctx.Columns(r.Table)
            If cols Is Nothing Then Continue For
            Dim c = cols.Find(Function(x) String.Equals(x.Name, column, StringComparison.OrdinalIgnoreCase))
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>Sets the tables of the statement being translated (used by the rules and the typer).</summary>
    Public Sub SetScope(toks As IList(Of Tok))
        _scope = BuildScope(toks)
    End Sub

    ' ===================== expressions =====================

    ''' <summary>Translates a statement's tokens (or a part of one) into SQLite SQL text.</summary>
    Public Function Translate(toks As IList(Of Tok)) As String
        Return Emit(TranslateTokens(toks))
    End Function

    Public Function TranslateTokens(toks As IList(Of Tok)) As List(Of Tok)
        If _scope Is Nothing Then SetScope(toks)
        Dim src = StripQualifiers(toks)
        Dim out As New List(Of Tok)
        TranslateRange(src, 0, src.Count, out)
        Return out
    End Function

    ''' <summary>db..t, db.dbo.t, dbo.t -> t (or master.t); also drops table hints WITH (NOLOCK).</summary>
    Private Function StripQualifiers(toks As IList(Of Tok)) As List(Of Tok)
        Dim src As New List(Of Tok)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            ' db . . name   or   db . dbo . name
            If t.IsName AndAlso i + 2 < toks.Count AndAlso toks(i + 1).IsOp(".") AndAlso (i = 0 OrElse Not toks(i - 1).IsOp(".")) AndAlso
               (toks(i + 2).IsOp(".") OrElse (i + 3 < toks.Count AndAlso IsDbo(toks(i + 2)) AndAlso toks(i + 3).IsOp("."))) Then
                Dim schema = _ctx.SchemaFor(t.Name)
                If schema <> "" Then src.Add(New Tok(TokKind.Word, schema)) : src.Add(New Tok(TokKind.Op, "."))
                i += If(toks(i + 2).IsOp("."), 3, 4)
                Continue While
            End If
            If IsDbo(t) AndAlso i + 1 < toks.Count AndAlso toks(i + 1).IsOp(".") AndAlso (i = 0 OrElse Not toks(i - 1).IsOp(".")) Then
                i += 2
                Continue While
            End If
            ' Table hints such as NOLOCK, UPDLOCK, HOLDLOCK, TABLOCK or INDEX are removed here and
            ' change neither locking nor the query plan, whereas SQL Server acts on them.
            If t.IsWord("with") AndAlso i + 2 < toks.Count AndAlso toks(i + 1).IsOp("(") AndAlso toks(i + 2).IsWord("nolock", "readuncommitted", "rowlock", "updlock", "holdlock", "tablock", "index") Then
                i = MatchParen(toks, i + 1) + 1
                Continue While
            End If
            If t.IsWord("nolock") AndAlso i > 0 AndAlso Not toks(i - 1).IsOp("(") Then
                i += 1
                Continue While
            End If
            src.Add(t)
            i += 1
        End While
        Return src
    End Function

    Private Shared Function IsDbo(t As Tok) As Boolean
        Return (t.Kind = TokKind.Word OrElse t.Kind = TokKind.Quoted) AndAlso String.Equals(t.Text, "dbo", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared ReadOnly TextFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "ltrim", "rtrim", "upper", "lower", "substring", "substr", "left", "right", "replace", "space", "tsql_str", "tsql_pad",
        "tsql_left", "tsql_right", "tsql_datestr", "str", "char", "nchar", "reverse", "replicate", "stuff", "trim"}

    Private Sub TranslateRange(src As List(Of Tok), i0 As Integer, i1 As Integer, out As List(Of Tok))
        Dim limit As List(Of Tok) = Nothing
        Dim limitPercent = False
        Dim selectOut = -1
        Dim orderOut = -1
        Dim i = i0
        While i < i1
            Dim t = src(i)
            Dim nxt As Tok = If(i + 1 < i1, src(i + 1), Nothing)

            ' ( ... ): translated on its own, so TOP in a subquery limits the subquery
            If t.IsOp("(") Then
                Dim close = Math.Min(MatchParen(src, i), i1 - 1)
                out.Add(t)
                TranslateRange(src, i + 1, close, out)
                If src(close).IsOp(")") Then out.Add(src(close))
                i = close + 1
                Continue While
            End If

            ' SELECT [DISTINCT|ALL] TOP n [PERCENT] [WITH TIES]
            If t.IsWord("select") Then
                If selectOut < 0 Then selectOut = out.Count
                out.Add(t)
                i += 1
                If i < i1 AndAlso src(i).IsWord("distinct", "all") Then out.Add(src(i)) : i += 1
                If i < i1 AndAlso src(i).IsWord("top") AndAlso limit Is Nothing Then
                    i += 1
                    Dim lim As New List(Of Tok)
                    If i < i1 AndAlso src(i).IsOp("(") Then
                        Dim close = MatchParen(src, i)
                        TranslateRange(src, i + 1, close, lim)
                        i = close + 1
                    ElseIf i < i1 Then
                        lim.Add(src(i)) : i += 1
                    End If
                    If i < i1 AndAlso src(i).IsWord("percent") Then limitPercent = True : i += 1
                    ' WITH TIES is read and dropped, so exactly n rows come back; SQL Server also
                    ' returns the further rows that tie with the last one on the ORDER BY values.
                    If i + 1 < i1 AndAlso src(i).IsWord("with") AndAlso src(i + 1).IsWord("ties") Then i += 2
                    limit = lim
                End If
                Continue While
            End If

            If t.IsWord("order") AndAlso nxt IsNot Nothing AndAlso nxt.IsWord("by") AndAlso orderOut < 0 Then orderOut = out.Count

            ' function-like rules
            If nxt IsNot Nothing AndAlso nxt.IsOp("(") AndAlso t.Kind = TokKind.Word Then
                Select Case t.Text.ToLowerInvariant()
                    Case "isnull"
                        ' ISNULL becomes IFNULL, which returns the replacement as it is. SQL
                        ' Server converts the replacement to the first argument's type, so ISNULL
                        ' on a varchar(2) column with 'abcdef' gives 'ab' there but 'abcdef' here.
                        out.Add(New Tok(TokKind.Word, "IFNULL")) : i += 1 : Continue While
                    Case "getdate", "current_timestamp", "getutcdate"
                        Dim close = MatchParen(src, i + 1)
                        out.Add(Tok.MakeRaw("TSQL_DATE(strftime('%Y-%m-%d %H:%M:%f','now'" & If(t.IsWord("getutcdate"), "", ",'localtime'") & "))"))
                        i = close + 1 : Continue While
                    Case "dateadd", "datediff", "datepart", "datename"
                        out.Add(t) : out.Add(nxt)
                        If i + 2 < i1 AndAlso src(i + 2).Kind = TokKind.Word Then
                            out.Add(New Tok(TokKind.Str, src(i + 2).Text.ToLowerInvariant()))
                            i += 3
                        Else
                            i += 2
                        End If
                        Continue While
                    Case "left", "right"
                        out.Add(New Tok(TokKind.Word, "TSQL_" & t.Text.ToUpperInvariant())) : i += 1 : Continue While
                    Case "cast", "convert"
                        i = TranslateCast(src, i, out) : Continue While
                    Case "len"
                        out.Add(New Tok(TokKind.Word, "TSQL_LEN")) : i += 1 : Continue While
                    Case "space"
                        ' SPACE(n) with a constant n: the spaces themselves (also valid in a DEFAULT)
                        If i + 3 < i1 AndAlso src(i + 2).Kind = TokKind.Num AndAlso src(i + 3).IsOp(")") Then
                            out.Add(New Tok(TokKind.Str, New String(" "c, CInt(Val(src(i + 2).Text)))))
                            i += 4 : Continue While
                        End If
                End Select
            End If

            If t.Kind = TokKind.Word AndAlso t.IsWord("current_timestamp") Then
                out.Add(Tok.MakeRaw("TSQL_DATE(strftime('%Y-%m-%d %H:%M:%f','now','localtime'))")) : i += 1 : Continue While
            End If

            If t.Kind = TokKind.Str Then
                Dim iso = DateText.Normalize(t.Text)
                out.Add(If(iso IsNot Nothing, New Tok(TokKind.Str, iso), New Tok(TokKind.Str, t.Text)))
                i += 1 : Continue While
            End If

            If t.Kind = TokKind.SysVar Then
                out.Add(_ctx.SysVar(t.Text.Substring(2).ToUpperInvariant())) : i += 1 : Continue While
            End If

            If t.IsOp("!<") Then out.Add(New Tok(TokKind.Op, ">=")) : i += 1 : Continue While
            If t.IsOp("!>") Then out.Add(New Tok(TokKind.Op, "<=")) : i += 1 : Continue While

            If t.IsWord("collate") AndAlso nxt IsNot Nothing Then
                out.Add(t)
                ' A collation name is reduced to BINARY (when the name holds _CS or BIN) or
                ' NOCASE. Accent sensitivity and other parts of a SQL Server collation, such as
                ' _AS, are not kept.
                out.Add(New Tok(TokKind.Word, If(nxt.Text.IndexOf("_CS", StringComparison.OrdinalIgnoreCase) >= 0 OrElse nxt.Text.IndexOf("BIN", StringComparison.OrdinalIgnoreCase) >= 0, "BINARY", "NOCASE")))
                i += 2 : Continue While
            End If

            ' string concatenation
            If t.IsOp("+") AndAlso out.Count > 0 AndAlso (IsTextBefore(out) OrElse IsTextAfter(src, i + 1, i1)) Then
                ' A string operand turns + into ||, so '1' + 1 gives '11' here. SQL Server
                ' converts the string to int, the higher-precedence type, and gives 2; for text
                ' that is not a number, such as 'a' + 1, it raises a conversion error.
                out.Add(New Tok(TokKind.Op, "||")) : i += 1 : Continue While
            End If

            ' datetime + / - a number (either order): the days added as SQL Server adds them
            If t.IsOp("+", "-") AndAlso out.Count > 0 AndAlso (out(out.Count - 1).Kind <> TokKind.Op OrElse out(out.Count - 1).IsOp(")")) AndAlso
               (IsDateBefore(out) OrElse IsDateAfter(src, i + 1, i1)) Then
                Dim start = TermStartBefore(out)
                Dim e = TermEnd(src, i + 1, i1)
                If start >= 0 AndAlso e > i + 1 Then
                    Dim left = Emit(out.GetRange(start, out.Count - start))
                    out.RemoveRange(start, out.Count - start)
                    Dim right As New List(Of Tok)
                    TranslateRange(src, i + 1, e, right)
                    out.Add(Tok.MakeRaw("TSQL_DATEPLUS(" & left & ", " & Emit(right) & ", " & If(t.IsOp("+"), "1", "-1") & ")"))
                    i = e : Continue While
                End If
            End If

            ' LIKE on a datetime column compares SQL Server's text form of the date
            If t.IsWord("like") OrElse (t.IsWord("not") AndAlso nxt IsNot Nothing AndAlso nxt.IsWord("like")) Then
                Dim start = 0
                Dim c = ColumnBefore(out, start)
                If c IsNot Nothing AndAlso c.Type IsNot Nothing AndAlso c.Type.IsDate Then
                    out.Insert(start, Tok.MakeRaw("TSQL_DATESTR("))
                    out.Add(New Tok(TokKind.Op, ")"))
                End If
                out.Add(t) : i += 1 : Continue While
            End If

            ' exact numeric column compared with a parameter: both rounded to the column's scale
            If t.IsOp("=", "<>", "!=") AndAlso nxt IsNot Nothing Then
                Dim start = 0
                Dim c = ColumnBefore(out, start)
                If c IsNot Nothing AndAlso c.Type IsNot Nothing AndAlso c.Type.IsExactNumeric AndAlso nxt.Kind = TokKind.Param Then
                    Dim s = c.Type.NumericScale.ToString(CultureInfo.InvariantCulture)
                    out.Insert(start, Tok.MakeRaw("ROUND("))
                    out.Add(Tok.MakeRaw(", " & s & ")"))
                    out.Add(t)
                    out.Add(Tok.MakeRaw("ROUND(" & nxt.Sql() & ", " & s & ")"))
                    i += 2 : Continue While
                End If
            End If
            If t.Kind = TokKind.Param AndAlso nxt IsNot Nothing AndAlso nxt.IsOp("=", "<>", "!=") AndAlso i + 2 < i1 Then
                Dim colEnd = 0
                Dim c = ColumnAt(src, i + 2, i1, colEnd)
                If c IsNot Nothing AndAlso c.Type IsNot Nothing AndAlso c.Type.IsExactNumeric Then
                    Dim s = c.Type.NumericScale.ToString(CultureInfo.InvariantCulture)
                    out.Add(Tok.MakeRaw("ROUND(" & t.Sql() & ", " & s & ")"))
                    out.Add(nxt)
                    out.Add(Tok.MakeRaw("ROUND("))
                    For k = i + 2 To colEnd - 1 : out.Add(src(k)) : Next
                    out.Add(Tok.MakeRaw(", " & s & ")"))
                    i = colEnd : Continue While
                End If
            End If

            ' a trigger's inserted/deleted in a FROM list: the row the trigger fires for
            If t.IsName AndAlso (nxt Is Nothing OrElse Not nxt.IsOp(".")) AndAlso IsTableRefAt(src, i) Then
                Dim rows = _ctx.RowSource(t.Name)
                If rows IsNot Nothing Then
                    out.Add(Tok.MakeRaw("(" & rows & ")"))
                    If nxt Is Nothing OrElse Not (nxt.IsWord("as") OrElse nxt.IsName) Then out.Add(Tok.MakeRaw("AS " & Quote(t.Name)))
                    i += 1 : Continue While
                End If
            End If

            out.Add(t)
            i += 1
        End While

        If limit IsNot Nothing Then
            If limitPercent AndAlso selectOut >= 0 Then
                Dim inner = out.GetRange(selectOut, If(orderOut > selectOut, orderOut, out.Count) - selectOut)
                Dim n = Emit(limit)
                out.Add(Tok.MakeRaw("LIMIT (SELECT CAST(ceil(COUNT(*) * (" & n & ") / 100.0) AS INTEGER) FROM (" & Emit(inner) & "))"))
            Else
                out.Add(New Tok(TokKind.Word, "LIMIT"))
                out.AddRange(limit)
            End If
        End If
    End Sub

    ''' <summary>CAST(x AS type) / CONVERT(type, x[, style]); returns the index after the call.</summary>
    Private Function TranslateCast(src As List(Of Tok), i As Integer, out As List(Of Tok)) As Integer
        Dim open = i + 1
        Dim close = MatchParen(src, open)
        Dim exprStart, exprEnd, typeStart, typeEnd As Integer
        If src(i).IsWord("cast") Then
            Dim asAt = FindTop(src, open + 1, "as")
            If asAt < 0 OrElse asAt > close Then
                out.Add(src(i)) : Return i + 1
            End If
            exprStart = open + 1 : exprEnd = asAt : typeStart = asAt + 1 : typeEnd = close
        Else
            ' Only the first two CONVERT arguments are used. A third style argument is ignored, so
            ' dates and numbers are not formatted by that style as SQL Server would format them.
            Dim parts = SplitCommas(src, open + 1, close)
            If parts.Count < 2 Then out.Add(src(i)) : Return i + 1
            typeStart = open + 1 : typeEnd = typeStart + parts(0).Count
            exprStart = typeEnd + 1 : exprEnd = exprStart + parts(1).Count
        End If
        Dim typeText = String.Join(" ", src.GetRange(typeStart, typeEnd - typeStart).Select(Function(t) t.Text))
        Dim target = ColumnType.Parse(typeText.Replace(" (", "(").Replace("( ", "(").Replace(" )", ")").Replace(" ,", ","))
        Dim inner As New List(Of Tok)
        TranslateRange(src, exprStart, exprEnd, inner)
        Dim x = Emit(inner)
        Dim sourceType = InferType(src.GetRange(exprStart, exprEnd - exprStart))
        Dim sql As String
        ' A target type that ColumnType.Parse does not know leaves the value unconverted. SQL
        ' Server converts to that type, or raises an error for a name that is not a type.
        If target Is Nothing Then
            sql = "(" & x & ")"
        Else
            Select Case target.Kind
                Case SqlKind.Decimal, SqlKind.Money, SqlKind.SmallMoney
                    ' Decimal, money and smallmoney values become doubles rounded to the target
                    ' scale, so they keep only about 15 to 17 significant digits. A value too
                    ' large for the declared precision is not rejected. SQL Server holds up to 38
                    ' exact digits and raises an arithmetic overflow error in that case.
                    sql = "ROUND(CAST((" & x & ") AS REAL), " & target.NumericScale & ")"
                Case SqlKind.Float, SqlKind.Real
                    sql = "CAST((" & x & ") AS REAL)"
                Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt
                    ' SQLite's CAST to INTEGER takes the leading number of a string and gives 0
                    ' for text with none, so CAST('abc' AS int) is 0 and CAST('1.5' AS int) is 1.
                    ' SQL Server raises a conversion error for both.
                    sql = "CAST((" & x & ") AS INTEGER)"
                Case SqlKind.Bit
                    sql = "(CAST((" & x & ") AS INTEGER) <> 0)"
                Case SqlKind.DateTime, SqlKind.SmallDateTime
                    sql = "TSQL_DATE(" & x & ")"
                Case SqlKind.NChar, SqlKind.Char, SqlKind.NVarChar, SqlKind.VarChar, SqlKind.NText, SqlKind.Text
                    Dim text = If(sourceType IsNot Nothing AndAlso sourceType.IsDate, "TSQL_DATESTR(" & x & ")", "TSQL_STR(" & x & ")")
                    Dim len = If(target.Length > 0 AndAlso typeText.Contains("("), target.Length, 30)
                    If target.Kind = SqlKind.NChar OrElse target.Kind = SqlKind.Char Then
                        sql = "TSQL_PAD(" & text & ", " & len & ")"
                    ElseIf target.Length > 0 AndAlso typeText.Contains("(") Then
                        sql = "substr(" & text & ", 1, " & target.Length & ")"
                    Else
                        ' A varchar or nvarchar target without a length is not cut here. SQL
                        ' Server's CAST and CONVERT give such a target a length of 30 and truncate
                        ' longer text; here that 30 is used only for the char/nchar padding above
                        ' and for typing in InferType.
                        sql = text
                    End If
                Case Else
                    sql = "(" & x & ")"
            End Select
        End If
        out.Add(Tok.MakeRaw(sql))
        Return close + 1
    End Function

    ''' <summary>True when the operand that ends the output list is a datetime.</summary>
    Private Function IsDateBefore(out As List(Of Tok)) As Boolean
        Dim last = out(out.Count - 1)
        If last.Kind = TokKind.Raw Then Return last.Text.StartsWith("TSQL_DATE(") OrElse last.Text.StartsWith("TSQL_DATEPLUS(")
        Dim start = PrimaryStartBefore(out, out.Count - 1)
        If start < 0 Then Return False
        Dim ty = InferType(out.GetRange(start, out.Count - start))
        Return ty IsNot Nothing AndAlso ty.IsDate
    End Function

    Private Function IsDateAfter(src As List(Of Tok), j As Integer, i1 As Integer) As Boolean
        Dim e = PrimaryEnd(src, j, i1)
        If e < 0 Then Return False
        Dim ty = InferType(src.GetRange(j, e - j))
        Return ty IsNot Nothing AndAlso ty.IsDate
    End Function

    ''' <summary>Start of the left operand of a + or - that follows the output list: back over + - * / %, as they bind to the left.</summary>
    Private Shared Function TermStartBefore(out As List(Of Tok)) As Integer
        Dim k = out.Count - 1
        Do
            Dim s = PrimaryStartBefore(out, k)
            If s < 0 Then Return -1
            If s >= 1 AndAlso out(s - 1).IsOp("+", "-", "*", "/", "%") Then
                If s = 1 OrElse (out(s - 2).Kind = TokKind.Op AndAlso Not out(s - 2).IsOp(")")) OrElse (out(s - 2).Kind = TokKind.Word AndAlso Tokenizer.IsReserved(out(s - 2).Text)) Then Return s - 1   ' unary
                k = s - 2
                Continue Do
            End If
            Return s
        Loop
    End Function

    ''' <summary>Start of the operand (name, literal, call or parenthesis) that ends at out(e), or -1.</summary>
    Private Shared Function PrimaryStartBefore(out As List(Of Tok), e As Integer) As Integer
        If e < 0 Then Return -1
        Dim t = out(e)
        If t.IsOp(")") Then
            Dim depth = 0
            For k = e To 0 Step -1
                If out(k).IsOp(")") Then depth += 1
                If out(k).IsOp("(") Then
                    depth -= 1
                    If depth = 0 Then Return If(k > 0 AndAlso out(k - 1).Kind = TokKind.Word AndAlso Not Tokenizer.IsReserved(out(k - 1).Text), k - 1, k)
                End If
            Next
            Return -1
        End If
        If t.IsName Then
            Dim s = e
            While s >= 2 AndAlso out(s - 1).IsOp(".") AndAlso out(s - 2).IsName : s -= 2 : End While
            Return s
        End If
        If t.Kind = TokKind.Num OrElse t.Kind = TokKind.Str OrElse t.Kind = TokKind.Param OrElse t.Kind = TokKind.Raw Then Return e
        Return -1
    End Function

    ''' <summary>End (exclusive) of the right operand of a + or - starting at src(j): over * / %, which bind tighter.</summary>
    Private Shared Function TermEnd(src As List(Of Tok), j As Integer, i1 As Integer) As Integer
        Dim e = PrimaryEnd(src, j, i1)
        While e > 0 AndAlso e + 1 < i1 AndAlso src(e).IsOp("*", "/", "%")
            e = PrimaryEnd(src, e + 1, i1)
        End While
        Return e
    End Function

    ''' <summary>End (exclusive) of the operand (name, literal, call or parenthesis, with a sign) at src(j), or -1.</summary>
    Private Shared Function PrimaryEnd(src As List(Of Tok), j As Integer, i1 As Integer) As Integer
        If j >= i1 Then Return -1
        Dim t = src(j)
        If t.IsOp("-", "+") Then Return PrimaryEnd(src, j + 1, i1)
        If t.IsOp("(") Then Return MatchParen(src, j) + 1
        If t.Kind = TokKind.Word AndAlso j + 1 < i1 AndAlso src(j + 1).IsOp("(") Then Return MatchParen(src, j + 1) + 1
        If t.IsName Then
            Dim e = j + 1
            While e + 1 < i1 AndAlso src(e).IsOp(".") AndAlso src(e + 1).IsName : e += 2 : End While
            Return e
        End If
        If t.Kind = TokKind.Num OrElse t.Kind = TokKind.Str OrElse t.Kind = TokKind.Param OrElse t.Kind = TokKind.SysVar OrElse t.Kind = TokKind.Raw Then Return j + 1
        Return -1
    End Function

    ''' <summary>True when src(i) names a table of a FROM list (after FROM, JOIN, or a comma of that list).</summary>
    Private Shared Function IsTableRefAt(src As List(Of Tok), i As Integer) As Boolean
        If i = 0 Then Return False
        If src(i - 1).IsWord("from", "join") Then Return True
        If Not src(i - 1).IsOp(",") Then Return False
        Dim depth = 0
        For k = i - 2 To 0 Step -1
            If src(k).IsOp(")") Then depth += 1
            If src(k).IsOp("(") Then
                depth -= 1
                If depth < 0 Then Return False
            End If
            If depth = 0 AndAlso src(k).Kind = TokKind.Word AndAlso Tokenizer.IsReserved(src(k).Text) AndAlso Not src(k).IsWord("as") Then Return src(k).IsWord("from", "join")
        Next
        Return False
    End Function

    ''' <summary>The column reference that ends the output list, if any (start gets its first index).</summary>
    Private Function ColumnBefore(out As List(Of Tok), ByRef start As Integer) As ColInfo
        Dim k = out.Count - 1
        If k < 0 OrElse Not out(k).IsName Then Return Nothing
        Dim column = out(k).Name
        Dim qualifier As String = Nothing
        start = k
        If k >= 2 AndAlso out(k - 1).IsOp(".") AndAlso out(k - 2).IsName Then
            qualifier = out(k - 2).Name
            start = k - 2
            If start >= 2 AndAlso out(start - 1).IsOp(".") Then start -= 2
        End If
        If start > 0 AndAlso out(start - 1).IsOp(".") Then Return Nothing
        Return LookupColumn(qualifier, column)
    End Function

    ''' <summary>The column reference that starts at src(j), if any (after gets the index after it).</summary>
    Private Function ColumnAt(src As List(Of Tok), j As Integer, i1 As Integer, ByRef after As Integer) As ColInfo
        If j >= i1 OrElse Not src(j).IsName Then Return Nothing
        If j + 1 < i1 AndAlso src(j + 1).IsOp("(") Then Return Nothing
        Dim qualifier As String = Nothing
        Dim column = src(j).Name
        after = j + 1
        While after + 1 < i1 AndAlso src(after).IsOp(".") AndAlso src(after + 1).IsName
            qualifier = column : column = src(after + 1).Name : after += 2
        End While
        Return LookupColumn(qualifier, column)
    End Function

    Private Function IsTextBefore(out As List(Of Tok)) As Boolean
        Dim last = out(out.Count - 1)
        If last.Kind = TokKind.Str Then Return True
        If last.Kind = TokKind.Param Then Return IsTextParam(last)
        If last.Kind = TokKind.Raw Then Return last.Text.StartsWith("TSQL_PAD(") OrElse last.Text.StartsWith("TSQL_STR(") OrElse last.Text.StartsWith("TSQL_DATESTR(") OrElse last.Text.StartsWith("substr(")
        If last.IsOp(")") Then
            ' find the call this parenthesis closes
            Dim depth = 0
            For k = out.Count - 1 To 0 Step -1
                If out(k).IsOp(")") Then depth += 1
                If out(k).IsOp("(") Then
                    depth -= 1
                    If depth = 0 Then
                        If k > 0 AndAlso out(k - 1).Kind = TokKind.Word AndAlso TextFunctions.Contains(out(k - 1).Text) Then Return True
                        If k > 0 AndAlso out(k - 1).IsWord("ifnull", "coalesce") AndAlso k + 1 < out.Count Then
                            Dim inner = out.GetRange(k + 1, out.Count - k - 2)
                            Dim args = SplitCommas(inner, 0, inner.Count)
                            If args.Count > 0 Then
                                Dim ty = InferType(args(0))
                                Return ty IsNot Nothing AndAlso ty.IsText
                            End If
                        End If
                        Return False
                    End If
                End If
            Next
            Return False
        End If
        Dim start = 0
        Dim c = ColumnBefore(out, start)
        Return c IsNot Nothing AndAlso c.Type IsNot Nothing AndAlso c.Type.IsText
    End Function

    Private Function IsTextAfter(src As List(Of Tok), j As Integer, i1 As Integer) As Boolean
        If j >= i1 Then Return False
        Dim t = src(j)
        If t.Kind = TokKind.Str Then Return True
        If t.Kind = TokKind.Param Then Return IsTextParam(t)
        If t.Kind = TokKind.Word AndAlso j + 1 < i1 AndAlso src(j + 1).IsOp("(") Then
            If TextFunctions.Contains(t.Text) Then Return True
            If t.IsWord("cast", "convert", "isnull", "coalesce") Then
                Dim close = MatchParen(src, j + 1)
                Dim ty = InferType(src.GetRange(j, close - j + 1))
                Return ty IsNot Nothing AndAlso ty.IsText
            End If
            Return False
        End If
        Dim after = 0
        Dim c = ColumnAt(src, j, i1, after)
        Return c IsNot Nothing AndAlso c.Type IsNot Nothing AndAlso c.Type.IsText
    End Function

    Private Function IsTextParam(t As Tok) As Boolean
        Dim p As RpcParam = Nothing
        If _ctx.Params IsNot Nothing AndAlso _ctx.Params.TryGetValue(t.Text.ToLowerInvariant(), p) Then
            Return p.Type IsNot Nothing AndAlso p.Type.IsText
        End If
        Return False
    End Function

    ' ===================== typing of expressions =====================

    ''' <summary>The SQL Server type of an expression (T-SQL tokens), or Nothing when it cannot be told.</summary>
    Public Function InferType(toks As IList(Of Tok)) As ColumnType
        If toks Is Nothing OrElse toks.Count = 0 Then Return Nothing
        Dim list = toks.ToList()
        While list.Count >= 2 AndAlso list(0).IsOp("(") AndAlso MatchParen(list, 0) = list.Count - 1
            list = list.GetRange(1, list.Count - 2)
        End While
        If list.Count = 0 Then Return Nothing
        If list(0).IsOp("-", "+") AndAlso list.Count > 1 AndAlso FindOperator(list, 1) < 0 Then Return InferType(list.GetRange(1, list.Count - 1))

        ' binary operators at the top level: the lowest-precedence one splits the expression
        Dim opAt = FindOperator(list, 0)
        If opAt > 0 Then
            Dim a = InferType(list.GetRange(0, opAt))
            Dim b = InferType(list.GetRange(opAt + 1, list.Count - opAt - 1))
            Return Combine(list(opAt).Text, a, b)
        End If

        If list.Count = 1 Then
            Dim t = list(0)
            Select Case t.Kind
                Case TokKind.Str
                    Return New ColumnType(If(t.IsUnicode, SqlKind.NVarChar, SqlKind.VarChar), Math.Max(t.Text.Length, 1))
                Case TokKind.Num
                    If t.Text.Contains("e") OrElse t.Text.Contains("E") Then Return New ColumnType(SqlKind.Float)
                    If t.Text.Contains(".") Then
                        Dim digits = t.Text.Replace(".", "").Length
                        Dim scale = t.Text.Length - t.Text.IndexOf("."c) - 1
                        Return New ColumnType(SqlKind.Decimal, 0, Math.Max(digits, 1), scale)
                    End If
                    Dim v As Long
                    If Long.TryParse(t.Text, v) AndAlso v <= Integer.MaxValue Then Return New ColumnType(SqlKind.Int)
                    ' An integer literal above the int range is typed bigint here. SQL Server
                    ' types such a constant as decimal with scale 0, which changes the result type
                    ' of arithmetic done with it.
                    Return New ColumnType(SqlKind.BigInt)
                Case TokKind.Param
                    Dim p As RpcParam = Nothing
                    If _ctx.Params IsNot Nothing AndAlso _ctx.Params.TryGetValue(t.Text.ToLowerInvariant(), p) Then Return p.Type
                    Return Nothing
                Case TokKind.SysVar
                    If t.Text.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase) Then Return New ColumnType(SqlKind.Decimal, 0, 38, 0)
                    If t.Text.Equals("@@VERSION", StringComparison.OrdinalIgnoreCase) OrElse t.Text.Equals("@@SERVERNAME", StringComparison.OrdinalIgnoreCase) Then Return New ColumnType(SqlKind.NVarChar, 256)
                    Return New ColumnType(SqlKind.Int)
                Case TokKind.Word
                    If t.IsWord("null") Then Return Nothing
            End Select
        End If

        ' column reference
        If list(0).IsName AndAlso (list.Count = 1 OrElse list(1).IsOp(".")) Then
            Dim after = 0
            Dim c = ColumnAt(list, 0, list.Count, after)
            If after = list.Count Then Return If(c IsNot Nothing, c.Type, Nothing)
        End If

        ' function call covering the whole expression
        If list.Count >= 3 AndAlso list(0).Kind = TokKind.Word AndAlso list(1).IsOp("(") AndAlso MatchParen(list, 1) = list.Count - 1 Then
            Dim fn = list(0).Text.ToLowerInvariant()
            Dim args = SplitCommas(list, 2, list.Count - 1)
            Select Case fn
                Case "cast"
                    Dim asAt = FindTop(list, 2, "as")
                    If asAt < 0 Then Return Nothing
                    Dim typeText = String.Join("", list.GetRange(asAt + 1, list.Count - asAt - 2).Select(Function(x) If(x.Kind = TokKind.Word OrElse x.Kind = TokKind.Quoted, " " & x.Text, x.Text)))
                    Dim ty = ColumnType.Parse(typeText)
                    If ty IsNot Nothing AndAlso ty.IsText AndAlso Not typeText.Contains("(") Then ty.Length = 30
                    Return ty
                Case "convert"
                    If args.Count = 0 Then Return Nothing
                    Return ColumnType.Parse(String.Join("", args(0).Select(Function(x) If(x.Kind = TokKind.Word OrElse x.Kind = TokKind.Quoted, " " & x.Text, x.Text))))
                ' SIGN is typed int whatever its argument. SQL Server gives SIGN a type taken from
                ' its argument, for example decimal or float.
                Case "count", "year", "month", "day", "datediff", "datepart", "len", "charindex", "datalength", "isdate", "patindex", "sign"
                    Return New ColumnType(SqlKind.Int)
                Case "sum", "min", "max", "avg", "abs", "round", "floor", "ceiling"
                    If args.Count = 0 Then Return Nothing
                    Dim a = args(0)
                    If a.Count > 0 AndAlso a(0).IsWord("distinct", "all") Then a = a.GetRange(1, a.Count - 1)
                    Dim ty = InferType(a)
                    If ty IsNot Nothing AndAlso fn = "sum" AndAlso (ty.Kind = SqlKind.SmallInt OrElse ty.Kind = SqlKind.TinyInt OrElse ty.Kind = SqlKind.Bit) Then Return New ColumnType(SqlKind.Int)
                    If ty IsNot Nothing AndAlso fn = "sum" AndAlso ty.Kind = SqlKind.Decimal Then Return New ColumnType(SqlKind.Decimal, 0, 38, ty.Scale)
                    If ty IsNot Nothing AndAlso fn = "sum" AndAlso ty.Kind = SqlKind.Real Then Return New ColumnType(SqlKind.Float)
                    If ty IsNot Nothing AndAlso fn = "avg" AndAlso ty.Kind = SqlKind.Decimal Then Return New ColumnType(SqlKind.Decimal, 0, 38, Math.Max(6, ty.Scale))
                    Return ty
                Case "isnull", "coalesce", "ifnull", "nullif"
                    For Each a In args
                        Dim ty = InferType(a)
                        If ty IsNot Nothing Then Return ty
                    Next
                    Return Nothing
                Case "getdate", "dateadd", "getutcdate"
                    Return New ColumnType(SqlKind.DateTime)
                Case "ltrim", "rtrim", "upper", "lower", "substring", "left", "right", "replace", "reverse"
                    If args.Count > 0 Then
                        Dim ty = InferType(args(0))
                        If ty IsNot Nothing AndAlso ty.IsText Then
                            If ty.Kind = SqlKind.NChar Then Return New ColumnType(SqlKind.NVarChar, ty.Length)
                            If ty.Kind = SqlKind.Char Then Return New ColumnType(SqlKind.VarChar, ty.Length)
                            If ty.Kind = SqlKind.NText Then Return New ColumnType(SqlKind.NVarChar, -1)
                            If ty.Kind = SqlKind.Text Then Return New ColumnType(SqlKind.VarChar, -1)
                            Return ty
                        End If
                    End If
                    Return New ColumnType(SqlKind.NVarChar, 4000)
                Case "space", "replicate", "str", "datename", "stuff"
                    Return New ColumnType(SqlKind.VarChar, 8000)
            End Select
        End If
        Return Nothing
    End Function

    ''' <summary>Index of the lowest-precedence binary arithmetic operator at the top level (last one), or -1.</summary>
    Private Shared Function FindOperator(list As List(Of Tok), start As Integer) As Integer
        Dim best = -1, bestPrec = 99
        Dim depth = 0
        For k = start To list.Count - 1
            Dim t = list(k)
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth <> 0 OrElse k = start Then Continue For
            If t.Kind <> TokKind.Op Then Continue For
            Dim prev = list(k - 1)
            If prev.Kind = TokKind.Op AndAlso Not prev.IsOp(")") Then Continue For  ' unary
            Dim prec = If(t.IsOp("+", "-", "||"), 1, If(t.IsOp("*", "/", "%"), 2, 99))
            If prec <= bestPrec AndAlso prec < 99 Then best = k : bestPrec = prec
        Next
        Return best
    End Function

    Private Shared Function Combine(op As String, a As ColumnType, b As ColumnType) As ColumnType
        If a Is Nothing Then Return b
        If b Is Nothing Then Return a
        If (op = "+" OrElse op = "||") AndAlso (a.IsText OrElse b.IsText) Then
            If a.IsText AndAlso b.IsText Then
                Dim uni = a.Kind = SqlKind.NVarChar OrElse a.Kind = SqlKind.NChar OrElse a.Kind = SqlKind.NText OrElse b.Kind = SqlKind.NVarChar OrElse b.Kind = SqlKind.NChar OrElse b.Kind = SqlKind.NText
                Dim len = If(a.Length < 0 OrElse b.Length < 0, -1, a.Length + b.Length)
                ' Two non-max strings whose joined length passes 8000 bytes (4000 characters for
                ' Unicode) are typed as max here. SQL Server keeps the result non-max and
                ' truncates it at that limit unless one operand is already a max type.
                If len > If(uni, 4000, 8000) Then len = -1
                Return New ColumnType(If(uni, SqlKind.NVarChar, SqlKind.VarChar), len)
            End If
            Return If(a.IsText, b, a)
        End If
        If a.IsDate OrElse b.IsDate Then Return New ColumnType(SqlKind.DateTime)
        If a.IsText Then Return b
        If b.IsText Then Return a
        Dim hi = If(a.Rank >= b.Rank, a, b)
        If hi.Kind = SqlKind.Decimal Then
            Dim s1 = If(a.Kind = SqlKind.Decimal, a.Scale, If(a.IsExactNumeric, 4, 0))
            Dim s2 = If(b.Kind = SqlKind.Decimal, b.Scale, If(b.IsExactNumeric, 4, 0))
            Dim s As Integer
            Select Case op
                Case "*" : s = s1 + s2
                ' Division scale here is max(6, s1 + 1), and every result is capped at scale 12.
                ' SQL Server uses max(6, s1 + p2 + 1) for division and reduces scale only when
                ' precision would pass 38. For example, decimal(10,2) divided by decimal(5,2) gets
                ' scale 6 here but 8 in SQL Server.
                Case "/" : s = Math.Max(6, s1 + 1)
                Case Else : s = Math.Max(s1, s2)
            End Select
            Return New ColumnType(SqlKind.Decimal, 0, 38, Math.Min(s, 12))
        End If
        If hi.Kind = SqlKind.SmallInt OrElse hi.Kind = SqlKind.TinyInt OrElse hi.Kind = SqlKind.Bit Then Return New ColumnType(SqlKind.Int)
        Return hi
    End Function

    ' ===================== select lists =====================

    Public Class SelectItem
        Public Expr As List(Of Tok)
        Public [Alias] As String
        Public IsStar As Boolean
        Public StarTable As String
    End Class

    ''' <summary>The items of the first SELECT's list (from the token at selectAt).</summary>
    Public Shared Function SelectItems(toks As IList(Of Tok), selectAt As Integer) As List(Of SelectItem)
        Dim i = selectAt + 1
        If i < toks.Count AndAlso toks(i).IsWord("distinct", "all") Then i += 1
        If i < toks.Count AndAlso toks(i).IsWord("top") Then
            i += 1
            If i < toks.Count AndAlso toks(i).IsOp("(") Then i = MatchParen(toks, i) + 1 Else i += 1
            If i < toks.Count AndAlso toks(i).IsWord("percent") Then i += 1
            If i + 1 < toks.Count AndAlso toks(i).IsWord("with") AndAlso toks(i + 1).IsWord("ties") Then i += 2
        End If
        Dim e = FindTop(toks, i, "from", "into", "union", "order", "where", "group", "except", "intersect")
        If e < 0 Then e = toks.Count
        Dim items As New List(Of SelectItem)
        For Each part In SplitCommas(toks, i, e)
            Dim it As New SelectItem With {.Expr = part}
            If part.Count = 1 AndAlso part(0).IsOp("*") Then
                it.IsStar = True
            ElseIf part.Count >= 3 AndAlso part(part.Count - 1).IsOp("*") AndAlso part(part.Count - 2).IsOp(".") Then
                it.IsStar = True : it.StarTable = part(part.Count - 3).Name
            ElseIf part.Count >= 3 AndAlso part(part.Count - 2).IsWord("as") Then
                it.Alias = part(part.Count - 1).Text : it.Expr = part.GetRange(0, part.Count - 2)
            ElseIf part.Count >= 3 AndAlso (part(0).IsName OrElse part(0).Kind = TokKind.Str) AndAlso part(1).IsOp("=") Then
                it.Alias = part(0).Text : it.Expr = part.GetRange(2, part.Count - 2)
            ElseIf part.Count >= 2 AndAlso (part(part.Count - 1).IsName OrElse part(part.Count - 1).Kind = TokKind.Str) AndAlso
                   (Not (part(part.Count - 2).Kind = TokKind.Op) OrElse part(part.Count - 2).IsOp(")")) Then
                it.Alias = part(part.Count - 1).Text : it.Expr = part.GetRange(0, part.Count - 1)
            End If
            items.Add(it)
        Next
        Return items
    End Function

    ''' <summary>True when the expression is a plain column reference (so it keeps its column's name).</summary>
    Public Shared Function IsColumnRef(expr As List(Of Tok)) As Boolean
        If expr.Count = 0 OrElse Not expr(0).IsName Then Return False
        For k = 1 To expr.Count - 1
            If (k Mod 2 = 1 AndAlso Not expr(k).IsOp(".")) OrElse (k Mod 2 = 0 AndAlso Not expr(k).IsName) Then Return False
        Next
        Return expr.Count Mod 2 = 1
    End Function

    ' ===================== CREATE TABLE =====================

    Public Class TableDefinition
        Public Sql As String
        Public Name As String
        Public IsTemp As Boolean
        Public IdentitySeed As Long = 1
        Public HasIdentity As Boolean
    End Class

    ''' <summary>CREATE TABLE name ( column definitions and constraints ) [ON [PRIMARY]] [TEXTIMAGE_ON ...].</summary>
    Public Function CreateTable(toks As List(Of Tok)) As TableDefinition
        Dim src = StripQualifiers(toks)
        Dim k = 2
        Dim after = 0
        Dim name = ReadObjectName(src, k, after)
        If name Is Nothing Then Throw New TSqlException(102, "Incorrect syntax near 'TABLE'.")
        Dim def As New TableDefinition With {.Name = name, .IsTemp = name.StartsWith("#")}
        Dim open = after
        If open >= src.Count OrElse Not src(open).IsOp("(") Then Throw New TSqlException(102, "Incorrect syntax near '" & name & "'.")
        Dim close = MatchParen(src, open)
        Dim items = SplitCommas(src, open + 1, close)

        ' which columns the primary key names
        Dim pkCols As New List(Of String)
        Dim identityCol As String = Nothing
        For Each item In items
            If item.Count = 0 Then Continue For
            Dim j = 0
            If item(0).IsWord("constraint") Then j = 2
            If j < item.Count AndAlso item(j).IsWord("primary") Then
                Dim p = item.FindIndex(Function(x) x.IsOp("("))
                If p >= 0 Then
                    For Each c In SplitCommas(item, p + 1, MatchParen(item, p))
                        If c.Count > 0 Then pkCols.Add(c(0).Name)
                    Next
                End If
            ElseIf Not item(0).IsWord("constraint", "unique", "foreign", "check", "index") Then
                If item.Exists(Function(x) x.IsWord("primary")) Then pkCols.Add(item(0).Name)
                If item.Exists(Function(x) x.IsWord("identity")) Then identityCol = item(0).Name
            End If
        Next
        Dim identityIsPk = identityCol IsNot Nothing AndAlso pkCols.Count = 1 AndAlso String.Equals(pkCols(0), identityCol, StringComparison.OrdinalIgnoreCase)

        Dim defs As New List(Of String)
        For Each item In items
            If item.Count = 0 Then Continue For
            Dim j = 0
            If item(0).IsWord("constraint") Then j = 2
            If j < item.Count AndAlso item(j).IsWord("primary", "unique", "foreign", "check") Then
                ' table constraint
                If item(j).IsWord("primary") AndAlso identityCol IsNot Nothing Then
                    If identityIsPk Then Continue For
                    defs.Add("UNIQUE " & ConstraintColumns(item))
                ElseIf item(j).IsWord("primary", "unique") Then
                    defs.Add(If(item(j).IsWord("primary"), "PRIMARY KEY ", "UNIQUE ") & ConstraintColumns(item))
                ElseIf item(j).IsWord("check") Then
                    defs.Add(Translate(item.GetRange(j, item.Count - j)))
                Else
                    defs.Add(ForeignKey(item.GetRange(j, item.Count - j)))
                End If
                Continue For
            End If
            ' An inline INDEX definition is dropped, so no index is created for it, unlike SQL
            ' Server.
            If item(0).IsWord("index") Then Continue For
            defs.Add(ColumnDefinition(item, identityCol, pkCols, def))
        Next
        def.Sql = "CREATE " & If(def.IsTemp, "TEMP ", "") & "TABLE " & Quote(name) & " (" & String.Join(", ", defs) & ")"
        Return def
    End Function

    Private Function ConstraintColumns(item As List(Of Tok)) As String
        Dim p = item.FindIndex(Function(x) x.IsOp("("))
        Dim cols As New List(Of String)
        For Each c In SplitCommas(item, p + 1, MatchParen(item, p))
            If c.Count > 0 Then cols.Add(Quote(c(0).Name))
        Next
        Return "(" & String.Join(", ", cols) & ")"
    End Function

    ''' <summary>One column definition: name type [IDENTITY(s,i)] [NULL|NOT NULL] [DEFAULT x] [PRIMARY KEY] [UNIQUE] ...</summary>
    Public Function ColumnDefinition(item As List(Of Tok), identityCol As String, pkCols As List(Of String), def As TableDefinition) As String
        Dim colName = item(0).Name
        Dim k = 1
        ' type name: words up to "(" or an option keyword
        Dim typeText = ""
        While k < item.Count AndAlso (item(k).Kind = TokKind.Word OrElse item(k).Kind = TokKind.Quoted) AndAlso
              Not item(k).IsWord("identity", "not", "null", "default", "constraint", "primary", "unique", "collate", "references", "check", "rowguidcol", "foreign")
            typeText &= If(typeText = "", "", " ") & item(k).Text
            k += 1
        End While
        If k < item.Count AndAlso item(k).IsOp("(") Then
            Dim close = MatchParen(item, k)
            typeText &= "(" & String.Join("", item.GetRange(k + 1, close - k - 1).Select(Function(x) x.Text)) & ")"
            k = close + 1
        End If
        Dim type = ColumnType.Parse(typeText)
        Dim isIdentity = identityCol IsNot Nothing AndAlso String.Equals(colName, identityCol, StringComparison.OrdinalIgnoreCase)
        Dim notNull = False
        Dim defaultSql As String = Nothing
        Dim unique = False
        Dim isPk = pkCols.Exists(Function(c) String.Equals(c, colName, StringComparison.OrdinalIgnoreCase))
        Dim checks As New List(Of String)
        While k < item.Count
            Dim t = item(k)
            If t.IsWord("identity") Then
                k += 1
                If k < item.Count AndAlso item(k).IsOp("(") Then
                    Dim close = MatchParen(item, k)
                    Dim args = SplitCommas(item, k + 1, close)
                    ' Only the seed of IDENTITY(seed, increment) is read into the TableDefinition;
                    ' the increment is neither read nor kept. SQL Server steps each new identity
                    ' value by that increment.
                    If args.Count > 0 AndAlso args(0).Count > 0 Then Long.TryParse(String.Join("", args(0).Select(Function(x) x.Text)), def.IdentitySeed)
                    k = close + 1
                End If
                def.HasIdentity = True
            ElseIf t.IsWord("not") AndAlso k + 1 < item.Count AndAlso item(k + 1).IsWord("null") Then
                notNull = True : k += 2
            ElseIf t.IsWord("null") Then
                k += 1
            ElseIf t.IsWord("constraint") Then
                k += 2
            ElseIf t.IsWord("default") Then
                k += 1
                Dim e = k
                If e < item.Count AndAlso item(e).IsOp("(") Then
                    e = MatchParen(item, e) + 1
                Else
                    If e < item.Count AndAlso item(e).IsOp("-", "+") Then e += 1
                    e += 1
                    If e < item.Count AndAlso item(e).IsOp("(") Then e = MatchParen(item, e) + 1
                End If
                Dim exprToks = item.GetRange(k, Math.Min(e, item.Count) - k)
                defaultSql = DefaultExpression(exprToks)
                k = e
            ElseIf t.IsWord("primary") Then
                k += 2
                If k < item.Count AndAlso item(k).IsWord("clustered", "nonclustered") Then k += 1
            ElseIf t.IsWord("unique") Then
                unique = True : k += 1
                If k < item.Count AndAlso item(k).IsWord("clustered", "nonclustered") Then k += 1
            ElseIf t.IsWord("collate") Then
                k += 2
            ElseIf t.IsWord("references") Then
                Dim e = k + 2
                If e < item.Count AndAlso item(e).IsOp("(") Then e = MatchParen(item, e) + 1
                While e + 2 < item.Count AndAlso item(e).IsWord("on") AndAlso item(e + 1).IsWord("delete", "update")
                    e += If(item(e + 2).IsWord("no", "set"), 4, 3)
                End While
                checks.Add(ForeignKey(item.GetRange(k, Math.Min(e, item.Count) - k)))
                k = e
            ElseIf t.IsWord("check") AndAlso k + 1 < item.Count AndAlso item(k + 1).IsOp("(") Then
                Dim close = MatchParen(item, k + 1)
                checks.Add("CHECK " & Translate(item.GetRange(k + 1, close - k)))
                k = close + 1
            Else
                k += 1
            End If
        End While

        Dim sb As New Text.StringBuilder(Quote(colName))
        ' The identity column becomes INTEGER PRIMARY KEY AUTOINCREMENT whatever its declared
        ' type, which makes it the table's unique key. In SQL Server an identity column is neither
        ' unique nor a key unless declared so, and it keeps its declared type, such as bigint or
        ' decimal. A primary key declared on other columns is kept only as UNIQUE.
        If isIdentity Then
            sb.Append(" INTEGER PRIMARY KEY AUTOINCREMENT")
            Return sb.ToString()
        End If
        sb.Append(" ").Append(If(type IsNot Nothing, type.Declaration(), typeText))
        If notNull OrElse isPk Then sb.Append(" NOT NULL")
        ' a key declared on the column itself: with an identity column elsewhere it stays unique
        If item.Exists(Function(x) x.IsWord("primary")) Then sb.Append(If(identityCol Is Nothing, " PRIMARY KEY", " UNIQUE"))
        If unique Then sb.Append(" UNIQUE")
        If defaultSql IsNot Nothing Then sb.Append(" DEFAULT (").Append(defaultSql).Append(")")
        ' Every text column gets NOCASE, and a COLLATE clause in the column definition is skipped
        ' above. A case-sensitive collation declared on a column therefore has no effect here,
        ' unlike in SQL Server.
        If type IsNot Nothing AndAlso type.IsText Then sb.Append(" COLLATE NOCASE")
        For Each c In checks : sb.Append(" ").Append(c) : Next
        Return sb.ToString()
    End Function

    ''' <summary>FOREIGN KEY (cols) REFERENCES t (cols) [ON DELETE/UPDATE action]: kept, enforced as by SQL Server.</summary>
    Private Function ForeignKey(toks As List(Of Tok)) As String
        Dim sb As New Text.StringBuilder
        Dim k = 0
        While k < toks.Count
            Dim t = toks(k)
            If t.IsWord("not") AndAlso k + 2 < toks.Count AndAlso toks(k + 1).IsWord("for") Then
                k += 3   ' NOT FOR REPLICATION
                Continue While
            End If
            If t.IsWord("foreign", "key", "references", "on", "delete", "update", "cascade", "no", "action", "set", "null", "default", "restrict") Then
                sb.Append(" ").Append(t.Text.ToUpperInvariant())
                k += 1
                Continue While
            End If
            If t.IsName Then
                Dim after = 0
                Dim name = ReadObjectName(toks, k, after)
                sb.Append(" ").Append(Quote(name))
                k = after
                Continue While
            End If
            sb.Append(" ").Append(t.Sql())
            k += 1
        End While
        Return sb.ToString().Trim()
    End Function

    ''' <summary>DEFAULT expressions: constants, (getdate()), SPACE(n), N'...'; SQLite needs constants or (expr).</summary>
    Private Function DefaultExpression(toks As List(Of Tok)) As String
        Dim saved = _scope
        _scope = New List(Of TableRef)
        Dim sql = Translate(toks)
        _scope = saved
        Return sql
    End Function

    Public Shared Function Quote(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function
End Class

''' <summary>An error reported to the client as a SQL Server ERROR token.</summary>
Public Class TSqlException
    Inherits Exception
    Public ReadOnly Number As Integer
    Public ReadOnly Severity As Integer
    Public ReadOnly State As Integer

    Public Sub New(number As Integer, message As String, Optional severity As Integer = 16, Optional state As Integer = 1)
        MyBase.New(message)
        Me.Number = number : Me.Severity = severity : Me.State = state
    End Sub
End Class
