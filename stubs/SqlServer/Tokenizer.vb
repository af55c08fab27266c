' Stand-in for Microsoft SQL Server (not the real server).
' Splits T-SQL text into tokens and a batch into statements. The translator works on these tokens,
' so strings, [bracketed] names and comments never get mistaken for keywords.
Imports System.Text

Public Enum TokKind
    Word      ' identifier or keyword as typed (may start with # for temporary tables)
    Quoted    ' [name] or "name"; Text holds the name
    Str       ' 'text' or N'text'; Text holds the content
    Num
    Param     ' @name
    SysVar    ' @@name
    Op        ' operator or punctuation
    Raw       ' SQLite text produced by the translator, emitted as it is
End Enum

Public Class Tok
    Public Kind As TokKind
    Public Text As String
    Public IsUnicode As Boolean

    Public Sub New(kind As TokKind, text As String)
        Me.Kind = kind : Me.Text = text
    End Sub

    ''' <summary>True for an unquoted word equal to one of the given keywords (any case).</summary>
    Public Function IsWord(ParamArray words As String()) As Boolean
        If Kind <> TokKind.Word Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function IsOp(ParamArray ops As String()) As Boolean
        If Kind <> TokKind.Op Then Return False
        For Each o In ops
            If Text = o Then Return True
        Next
        Return False
    End Function

    ''' <summary>A name: a word that is not a keyword of the statement structure, or a quoted name.</summary>
    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TokKind.Quoted OrElse (Kind = TokKind.Word AndAlso Not Tokenizer.IsReserved(Text))
        End Get
    End Property

    ''' <summary>The name this token stands for (without brackets).</summary>
    Public ReadOnly Property Name As String
        Get
            Return Text
        End Get
    End Property

    Public Function Sql() As String
        Select Case Kind
            Case TokKind.Word
                If Text.StartsWith("#") Then Return """" & Text & """"
                Return Text
            Case TokKind.Quoted : Return """" & Text.Replace("""", """""") & """"
            Case TokKind.Str : Return "'" & Text.Replace("'", "''") & "'"
            Case TokKind.Param : Return Text.ToLowerInvariant()
        End Select
        Return Text
    End Function

    Public Overrides Function ToString() As String
        Return Sql()
    End Function

    Public Shared Function MakeRaw(text As String) As Tok
        Return New Tok(TokKind.Raw, text)
    End Function
End Class

Public Module Tokenizer
    ' Words that end or start a clause; a word among these is never taken for a table alias.
    Private ReadOnly Reserved As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "select", "from", "where", "group", "order", "by", "having", "union", "all", "inner", "outer", "left", "right",
        "full", "cross", "join", "on", "as", "and", "or", "not", "into", "values", "set", "insert", "update", "delete",
        "create", "drop", "alter", "table", "exec", "execute", "use", "backup", "dbcc", "distinct", "top", "like",
        "between", "in", "is", "null", "exists", "case", "when", "then", "else", "end", "with", "go", "percent", "declare",
        "begin", "commit", "rollback", "truncate", "print", "if", "asc", "desc", "except", "intersect", "limit", "collate",
        "escape", "nolock", "option"}

    Public Function IsReserved(word As String) As Boolean
        Return Reserved.Contains(word)
    End Function

    Public Function Tokenize(sql As String) As List(Of Tok)
        Dim list As New List(Of Tok)
        Dim i = 0
        Dim n = sql.Length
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
                Dim uni = c <> "'"c
                If uni Then i += 1
                list.Add(New Tok(TokKind.Str, ReadQuoted(sql, i, "'"c)) With {.IsUnicode = uni})
            ElseIf c = "["c Then
                list.Add(New Tok(TokKind.Quoted, ReadQuoted(sql, i, "]"c)))
            ElseIf c = """"c Then
                list.Add(New Tok(TokKind.Quoted, ReadQuoted(sql, i, """"c)))
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                Dim s = i + 2
                i = s
                While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                list.Add(Tok.MakeRaw("X'" & sql.Substring(s, i - s) & "'"))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim s = i
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
                list.Add(New Tok(TokKind.Num, sql.Substring(s, i - s)))
            ElseIf c = "@"c Then
                Dim s = i
                Dim sys = i + 1 < n AndAlso sql(i + 1) = "@"c
                i += If(sys, 2, 1)
                While i < n AndAlso IsWordChar(sql(i)) : i += 1 : End While
                list.Add(New Tok(If(sys, TokKind.SysVar, TokKind.Param), sql.Substring(s, i - s)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim s = i
                i += 1
                While i < n AndAlso (IsWordChar(sql(i)) OrElse sql(i) = "#"c) : i += 1 : End While
                list.Add(New Tok(TokKind.Word, sql.Substring(s, i - s)))
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "!<" OrElse two = "!>" OrElse two = "||" Then
                    list.Add(New Tok(TokKind.Op, two)) : i += 2
                Else
                    list.Add(New Tok(TokKind.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return list
    End Function

    ''' <summary>The text quoted from sql(i) (the opening quote) to the closing one, a doubled closing
    ''' quote standing for one; i is left after the closing quote.</summary>
    Private Function ReadQuoted(sql As String, ByRef i As Integer, closing As Char) As String
        Dim sb As New StringBuilder
        i += 1
        While i < sql.Length
            If sql(i) = closing Then
                If i + 1 < sql.Length AndAlso sql(i + 1) = closing Then
                    sb.Append(closing) : i += 2
                Else
                    i += 1 : Exit While
                End If
            Else
                sb.Append(sql(i)) : i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    Private Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c
    End Function

    ''' <summary>Splits a script into batches at lines that hold only GO.</summary>
    Public Function SplitGo(script As String) As List(Of String)
        Dim batches As New List(Of String)
        Dim sb As New StringBuilder
        For Each line In script.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
            If line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                batches.Add(sb.ToString()) : sb.Clear()
            Else
                sb.Append(line).Append(vbLf)
            End If
        Next
        batches.Add(sb.ToString())
        Return batches
    End Function

    ' Words that start a new statement when no semicolon separates it from the previous one.
    Private ReadOnly Starters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "select", "insert", "update", "delete", "create", "drop", "alter", "exec", "execute", "use", "backup", "dbcc",
        "truncate", "declare", "print", "set", "begin", "commit", "rollback", "if", "grant", "revoke", "go"}

    ''' <summary>
    ''' Splits a batch into statements: at semicolons, and at a word that starts a statement
    ''' (outside parentheses) where the statement so far cannot go on with it. CREATE TRIGGER takes
    ''' the rest of the batch (its body), as in SQL Server.
    ''' </summary>
    Public Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim result As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            If cur.Count >= 2 AndAlso cur(0).IsWord("create") AndAlso cur(1).IsWord("trigger") Then
                cur.Add(t)
                Continue For
            End If
            If t.IsOp(";") AndAlso depth = 0 Then
                If cur.Count > 0 Then result.Add(cur)
                cur = New List(Of Tok)
                Continue For
            End If
            If depth = 0 AndAlso cur.Count > 0 AndAlso t.Kind = TokKind.Word AndAlso Starters.Contains(t.Text) AndAlso StartsNew(cur, t, If(i > 0, toks(i - 1), Nothing)) Then
                result.Add(cur)
                cur = New List(Of Tok)
            End If
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth = Math.Max(0, depth - 1)
            cur.Add(t)
        Next
        If cur.Count > 0 Then result.Add(cur)
        Return result
    End Function

    Private Function StartsNew(cur As List(Of Tok), t As Tok, prev As Tok) As Boolean
        Dim first = cur(0)
        If first.IsWord("set") AndAlso prev IsNot Nothing AndAlso prev.IsWord("on") Then Return True   ' SET NOCOUNT ON UPDATE ...
        If prev IsNot Nothing AndAlso prev.IsWord("on", "for", "instead", "after", "union", "all", "except", "intersect", "as", "rollback", "commit", "begin") Then Return False
        If t.IsWord("select") Then
            If first.IsWord("insert") AndAlso Not cur.Exists(Function(x) x.IsWord("values", "select")) Then Return False
            If first.IsWord("create") AndAlso cur.Exists(Function(x) x.IsWord("view")) Then Return False
            Return True
        End If
        If t.IsWord("set") Then
            If first.IsWord("update") AndAlso Not cur.Exists(Function(x) x.IsWord("set")) Then Return False
            If first.IsWord("alter") Then Return False
            Return True
        End If
        If t.IsWord("delete", "update") AndAlso prev IsNot Nothing AndAlso prev.IsWord("on") Then Return False
        If t.IsWord("begin", "commit", "rollback") AndAlso first.IsWord("begin", "commit", "rollback") Then Return False
        Return True
    End Function

    ''' <summary>Index of the parenthesis that closes the one at index open.</summary>
    Public Function MatchParen(toks As IList(Of Tok), open As Integer) As Integer
        Dim depth = 0
        For i = open To toks.Count - 1
            If toks(i).IsOp("(") Then depth += 1
            If toks(i).IsOp(")") Then
                depth -= 1
                If depth = 0 Then Return i
            End If
        Next
        Return toks.Count - 1
    End Function

    ''' <summary>Splits toks(start..endEx-1) at commas outside parentheses.</summary>
    Public Function SplitCommas(toks As IList(Of Tok), start As Integer, endEx As Integer) As List(Of List(Of Tok))
        Dim parts As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        For i = start To endEx - 1
            Dim t = toks(i)
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If t.IsOp(",") AndAlso depth = 0 Then
                parts.Add(cur) : cur = New List(Of Tok)
            Else
                cur.Add(t)
            End If
        Next
        If cur.Count > 0 OrElse parts.Count > 0 Then parts.Add(cur)
        Return parts
    End Function

    ''' <summary>Index of the first word (outside parentheses) among the given ones at or after start, or -1.</summary>
    Public Function FindTop(toks As IList(Of Tok), start As Integer, ParamArray words As String()) As Integer
        Dim depth = 0
        For i = start To toks.Count - 1
            Dim t = toks(i)
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso t.IsWord(words) Then Return i
        Next
        Return -1
    End Function

    Public Function Emit(toks As IEnumerable(Of Tok)) As String
        Dim sb As New StringBuilder
        Dim prev As Tok = Nothing
        For Each t In toks
            If prev IsNot Nothing AndAlso Not t.IsOp(".") AndAlso Not prev.IsOp(".") AndAlso Not t.IsOp(",") AndAlso Not t.IsOp(")") AndAlso Not prev.IsOp("(") Then sb.Append(" "c)
            sb.Append(t.Sql())
            prev = t
        Next
        Return sb.ToString()
    End Function
End Module
