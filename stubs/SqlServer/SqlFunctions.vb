' Stand-in for Microsoft SQL Server (not the real server).
' T-SQL built-in functions that SQLite lacks, registered on every SQLite connection the stand-in
' opens. Dates are text in the stored form "yyyy-MM-dd HH:mm:ss.fff" (see DateText).
Imports System.Globalization
Imports Microsoft.Data.Sqlite

''' <summary>
''' Results keep .NET types: counts come back as 64-bit integers where SQL Server returns int.
''' </summary>
Public Module SqlFunctions
    Private Function IsNull(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Private Function AsDate(v As Object, ByRef d As DateTime) As Boolean
        If IsNull(v) Then Return False
        If TypeOf v Is String Then Return DateText.TryParse(CStr(v), d)
        If TypeOf v Is Long OrElse TypeOf v Is Double Then
            d = New DateTime(1900, 1, 1).AddDays(CDbl(v))
            Return True
        End If
        Return False
    End Function

    Private Function AsText(v As Object) As String
        If TypeOf v Is Byte() Then Return Text.Encoding.UTF8.GetString(CType(v, Byte()))
        Return ColumnType.ToText(v)
    End Function

    Private Function DatePartName(part As Object) As String
        Dim p = CStr(part).ToLowerInvariant()
        Select Case p
            Case "yy", "yyyy", "year" : Return "year"
            Case "qq", "q", "quarter" : Return "quarter"
            Case "mm", "m", "month" : Return "month"
            Case "dy", "y", "dayofyear" : Return "dayofyear"
            Case "dd", "d", "day" : Return "day"
            Case "wk", "ww", "week" : Return "week"
            Case "dw", "w", "weekday" : Return "weekday"
            Case "hh", "hour" : Return "hour"
            Case "mi", "n", "minute" : Return "minute"
            Case "ss", "s", "second" : Return "second"
            Case "ms", "millisecond" : Return "millisecond"
        End Select
        ' SQL Server also accepts the microsecond, nanosecond, iso_week and tzoffset parts; this
        ' stub throws for them.
        Throw New ArgumentException("'" & p & "' is not a recognized datepart option.")
    End Function

    Public Function DateAdd(part As Object, n As Object, d As Object) As Object
        Dim dt As DateTime
        If IsNull(n) OrElse Not AsDate(d, dt) Then Return Nothing
        Dim k = ColumnType.ToDouble(n).GetValueOrDefault()
        Dim i = CInt(Math.Truncate(k))
        Select Case DatePartName(part)
            Case "year" : dt = dt.AddYears(i)
            Case "quarter" : dt = dt.AddMonths(3 * i)
            Case "month" : dt = dt.AddMonths(i)
            Case "dayofyear", "day", "weekday" : dt = dt.AddDays(i)
            Case "week" : dt = dt.AddDays(7 * i)
            Case "hour" : dt = dt.AddHours(i)
            Case "minute" : dt = dt.AddMinutes(i)
            Case "second" : dt = dt.AddSeconds(i)
            Case "millisecond" : dt = dt.AddMilliseconds(i)
        End Select
        Return DateText.ToIso(dt)
    End Function

    Public Function DateDiff(part As Object, a As Object, b As Object) As Object
        Dim d1, d2 As DateTime
        If Not AsDate(a, d1) OrElse Not AsDate(b, d2) Then Return Nothing
        Select Case DatePartName(part)
            Case "year" : Return CLng(d2.Year - d1.Year)
            Case "quarter" : Return CLng((d2.Year - d1.Year) * 4 + ((d2.Month - 1) \ 3 - (d1.Month - 1) \ 3))
            Case "month" : Return CLng((d2.Year - d1.Year) * 12 + d2.Month - d1.Month)
            Case "week" : Return CLng(Math.Floor((d2.Date.AddDays(-CInt(d2.DayOfWeek)) - d1.Date.AddDays(-CInt(d1.DayOfWeek))).TotalDays / 7))
            Case "hour" : Return CLng(Math.Floor((d2 - d1.Date.AddHours(d1.Hour)).TotalHours - (d2 - d2.Date.AddHours(d2.Hour)).TotalHours))
            ' Minutes and seconds here count whole elapsed units, while SQL Server counts
            ' boundaries crossed: 10:00:59 to 10:01:00 gives 0 here and 1 in SQL Server.
            Case "minute" : Return CLng(Math.Floor((d2 - d1).TotalMinutes))
            Case "second" : Return CLng(Math.Floor((d2 - d1).TotalSeconds))
            Case "millisecond" : Return CLng((d2 - d1).TotalMilliseconds)
        End Select
        Return CLng((d2.Date - d1.Date).TotalDays)
    End Function

    Public Function DatePart(part As Object, d As Object) As Object
        Dim dt As DateTime
        If Not AsDate(d, dt) Then Return Nothing
        Select Case DatePartName(part)
            Case "year" : Return CLng(dt.Year)
            Case "quarter" : Return CLng((dt.Month - 1) \ 3 + 1)
            Case "month" : Return CLng(dt.Month)
            Case "dayofyear" : Return CLng(dt.DayOfYear)
            Case "day" : Return CLng(dt.Day)
            Case "week" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(dt, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
            ' Sunday is always 1 here; SQL Server numbers weekdays by SET DATEFIRST.
            Case "weekday" : Return CLng(CInt(dt.DayOfWeek) + 1)
            Case "hour" : Return CLng(dt.Hour)
            Case "minute" : Return CLng(dt.Minute)
            Case "second" : Return CLng(dt.Second)
        End Select
        Return CLng(dt.Millisecond)
    End Function

    ''' <summary>
    ''' Text as SQL_Latin1_General_CP1_CI_AS compares it with = &lt; &gt; (LIKE aside): letter case
    ''' and trailing spaces do not count. Replaces SQLite's NOCASE, the collation of every text column.
    ''' </summary>
    Public Function CompareText(a As String, b As String) As Integer
        Dim la = a.Length, lb = b.Length
        While la > 0 AndAlso a(la - 1) = " "c : la -= 1 : End While
        While lb > 0 AndAlso b(lb - 1) = " "c : lb -= 1 : End While
        ' This compares by lowercased UTF-16 code, so 'é' sorts after 'z' here but beside 'e'
        ' under the SQL Server collation.
        For i = 0 To Math.Min(la, lb) - 1
            Dim x = Char.ToLowerInvariant(a(i)), y = Char.ToLowerInvariant(b(i))
            If x <> y Then Return If(x < y, -1, 1)
        Next
        Return la.CompareTo(lb)
    End Function

    ''' <summary>A datetime or a number as SQL Server's datetime arithmetic takes it: days since 1900-01-01.</summary>
    Private Function DayNumber(v As Object) As Double?
        If IsNull(v) Then Return Nothing
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return CDbl(v)
        Dim dt As DateTime
        If AsDate(v, dt) Then Return (dt - New DateTime(1900, 1, 1)).TotalDays
        Dim n = ColumnType.ToDouble(v)
        If n.HasValue Then Return n
        Throw New ArgumentException("Conversion failed when converting date and/or time from character string.")
    End Function

    Public Sub Register(c As SqliteConnection)
        c.CreateCollation("NOCASE", AddressOf CompareText)
        ' datetime + n / n + datetime / datetime - n: n days (a fraction is part of a day)
        c.CreateFunction(Of Object, Object, Object, Object)("TSQL_DATEPLUS",
            Function(a, b, sign)
                Dim x = DayNumber(a), y = DayNumber(b)
                If Not x.HasValue OrElse Not y.HasValue Then Return Nothing
                Return DateText.ToIso(New DateTime(1900, 1, 1).AddDays(x.Value + CLng(sign) * y.Value))
            End Function, True)
        c.CreateFunction(Of Object, Object, Object, Object)("DATEADD", AddressOf DateAdd, True)
        c.CreateFunction(Of Object, Object, Object, Object)("DATEDIFF", AddressOf DateDiff, True)
        c.CreateFunction(Of Object, Object, Object)("DATEPART", AddressOf DatePart, True)
        c.CreateFunction(Of Object, Object, Object)("DATENAME",
            Function(p, d)
                Dim dt As DateTime
                If Not AsDate(d, dt) Then Return Nothing
                Dim name = DatePartName(p)
                If name = "month" Then Return dt.ToString("MMMM", CultureInfo.InvariantCulture)
                If name = "weekday" Then Return dt.ToString("dddd", CultureInfo.InvariantCulture)
                Return AsText(DatePart(p, d))
            End Function, True)
        c.CreateFunction(Of Object, Object)("YEAR", Function(d) DatePart("year", d), True)
        c.CreateFunction(Of Object, Object)("MONTH", Function(d) DatePart("month", d), True)
        c.CreateFunction(Of Object, Object)("DAY", Function(d) DatePart("day", d), True)
        c.CreateFunction(Of Object, Object)("ISDATE",
            Function(v)
                Dim dt As DateTime
                Return CLng(If(Not IsNull(v) AndAlso TypeOf v Is String AndAlso DateText.TryParse(CStr(v), dt), 1, 0))
            End Function, True)
        ' CAST(x AS datetime)
        c.CreateFunction(Of Object, Object)("TSQL_DATE",
            Function(v)
                Dim dt As DateTime
                If IsNull(v) Then Return Nothing
                If AsDate(v, dt) Then Return DateText.ToIso(dt)
                Throw New ArgumentException("Conversion failed when converting date and/or time from character string.")
            End Function, True)
        ' a value stored into an int or bit column: a number cut to a whole one (as CAST AS INTEGER); text
        ' only when it is a whole number (or 'true'/'false' for bit), else SQL Server's conversion error
        c.CreateFunction(Of Object, Object, Object, Object)("TSQL_INT",
            Function(v, source, target)
                ' A bit target keeps any nonzero number as it is (5 stays 5) where SQL Server
                ' stores 1, and an int target takes values past the int range with no overflow
                ' error.
                If IsNull(v) OrElse TypeOf v Is Long Then Return v
                If TypeOf v Is Double Then Return CLng(Math.Truncate(CDbl(v)))
                Dim s = AsText(v).Trim()
                Dim n As Long
                If s = "" Then Return 0L
                If Long.TryParse(s, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, n) Then Return n
                If CStr(target) = "bit" AndAlso s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                If CStr(target) = "bit" AndAlso s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                Throw New ArgumentException("Conversion failed when converting the " & CStr(source) & " value '" & AsText(v) & "' to data type " & CStr(target) & ".")
            End Function, True)
        ' datetime -> text as SQL Server converts it by default ("Jan  5 2005 12:00AM")
        c.CreateFunction(Of Object, Object)("TSQL_DATESTR",
            Function(v)
                Dim dt As DateTime
                If IsNull(v) Then Return Nothing
                If TypeOf v Is String AndAlso DateText.TryParse(CStr(v), dt) Then Return DateText.ToSqlDefault(dt)
                Return AsText(v)
            End Function, True)
        ' CAST(x AS varchar): numbers as SQL Server writes them
        c.CreateFunction(Of Object, Object)("TSQL_STR",
            Function(v)
                If IsNull(v) Then Return Nothing
                Return AsText(v)
            End Function, True)
        ' CAST(x AS nchar(n)): padded with spaces to n (cut at n)
        c.CreateFunction(Of Object, Object, Object)("TSQL_PAD",
            Function(v, n)
                If IsNull(v) Then Return Nothing
                Dim s = AsText(v)
                Dim len = CInt(ColumnType.ToDouble(n).GetValueOrDefault(30))
                Return If(s.Length >= len, s.Substring(0, len), s.PadRight(len))
            End Function, True)
        c.CreateFunction(Of Object, Object)("SPACE",
            Function(n)
                If IsNull(n) Then Return Nothing
                ' A negative count gives an empty string here, as it does for REPLICATE below; SQL
                ' Server returns NULL for both.
                Return New String(" "c, Math.Max(0, CInt(ColumnType.ToDouble(n).GetValueOrDefault())))
            End Function, True)
        c.CreateFunction(Of Object, Object, Object)("REPLICATE",
            Function(s, n)
                If IsNull(s) OrElse IsNull(n) Then Return Nothing
                Dim sb As New Text.StringBuilder
                For i = 1 To CInt(ColumnType.ToDouble(n).GetValueOrDefault())
                    sb.Append(AsText(s))
                Next
                Return sb.ToString()
            End Function, True)
        ' LEN: characters without trailing spaces
        c.CreateFunction(Of Object, Object)("TSQL_LEN",
            Function(v)
                If IsNull(v) Then Return Nothing
                Return CLng(AsText(v).TrimEnd(" "c).Length)
            End Function, True)
        c.CreateFunction(Of Object, Object)("DATALENGTH",
            Function(v)
                If IsNull(v) Then Return Nothing
                If TypeOf v Is Byte() Then Return CLng(CType(v, Byte()).Length)
                ' This counts two bytes per character for every non-binary value; SQL Server gives
                ' one byte per varchar character and 4 for an int.
                Return CLng(AsText(v).Length * 2)
            End Function, True)
        c.CreateFunction(Of Object, Object, Object)("TSQL_LEFT",
            Function(v, n)
                If IsNull(v) OrElse IsNull(n) Then Return Nothing
                Dim s = AsText(v)
                Dim k = Math.Max(0, CInt(ColumnType.ToDouble(n).GetValueOrDefault()))
                Return If(k >= s.Length, s, s.Substring(0, k))
            End Function, True)
        c.CreateFunction(Of Object, Object, Object)("TSQL_RIGHT",
            Function(v, n)
                If IsNull(v) OrElse IsNull(n) Then Return Nothing
                Dim s = AsText(v)
                Dim k = Math.Max(0, CInt(ColumnType.ToDouble(n).GetValueOrDefault()))
                Return If(k >= s.Length, s, s.Substring(s.Length - k))
            End Function, True)
        c.CreateFunction(Of Object, Object, Object)("CHARINDEX",
            Function(find, v)
                If IsNull(find) OrElse IsNull(v) Then Return Nothing
                ' An empty search string gives 1 here, because IndexOf returns 0, while SQL
                ' Server's CHARINDEX returns 0.
                Return CLng(AsText(v).IndexOf(AsText(find), StringComparison.OrdinalIgnoreCase) + 1)
            End Function, True)
        c.CreateFunction(Of Object, Object)("CEILING",
            Function(v)
                If IsNull(v) Then Return Nothing
                ' This always returns a double, and POWER below does the same; SQL Server returns
                ' the argument's own type, so POWER(2, -1) is 0 in SQL Server but 0.5 here.
                Return Math.Ceiling(ColumnType.ToDouble(v).GetValueOrDefault())
            End Function, True)
        c.CreateFunction(Of Object, Object, Object)("POWER",
            Function(a, b)
                If IsNull(a) OrElse IsNull(b) Then Return Nothing
                Return Math.Pow(ColumnType.ToDouble(a).GetValueOrDefault(), ColumnType.ToDouble(b).GetValueOrDefault())
            End Function, True)
    End Sub
End Module
