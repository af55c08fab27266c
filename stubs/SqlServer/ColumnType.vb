' Stand-in for Microsoft SQL Server (not the real server).
' SQL Server column types: parsed from a declared type ("nvarchar(50)", "[decimal](18,2)", "money"),
' and the conversion of a stored SQLite value into the .NET value that is sent for that type.
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Enum SqlKind
    Int
    BigInt
    SmallInt
    TinyInt
    Bit
    Float
    Real
    Money
    SmallMoney
    [Decimal]
    DateTime
    SmallDateTime
    NVarChar
    VarChar
    NChar
    [Char]
    NText
    Text
    Image
    VarBinary
    Binary
End Enum

Public Class ColumnType
    Public Kind As SqlKind
    ''' <summary>Characters for text types, bytes for binary types; -1 for MAX.</summary>
    Public Length As Integer
    Public Precision As Integer = 18
    Public Scale As Integer

    Public Sub New(kind As SqlKind, Optional length As Integer = 0, Optional precision As Integer = 18, Optional scale As Integer = 0)
        Me.Kind = kind : Me.Length = length : Me.Precision = precision : Me.Scale = scale
    End Sub

    Public ReadOnly Property IsText As Boolean
        Get
            Select Case Kind
                Case SqlKind.NVarChar, SqlKind.VarChar, SqlKind.NChar, SqlKind.Char, SqlKind.NText, SqlKind.Text
                    Return True
            End Select
            Return False
        End Get
    End Property

    Public ReadOnly Property IsDate As Boolean
        Get
            Return Kind = SqlKind.DateTime OrElse Kind = SqlKind.SmallDateTime
        End Get
    End Property

    ''' <summary>money, smallmoney, decimal: values compared after rounding to the scale.</summary>
    Public ReadOnly Property IsExactNumeric As Boolean
        Get
            Return Kind = SqlKind.Money OrElse Kind = SqlKind.SmallMoney OrElse Kind = SqlKind.Decimal
        End Get
    End Property

    Public ReadOnly Property IsNumber As Boolean
        Get
            Return Not IsText AndAlso Not IsDate AndAlso Kind <> SqlKind.Image AndAlso Kind <> SqlKind.VarBinary AndAlso Kind <> SqlKind.Binary
        End Get
    End Property

    Public ReadOnly Property NumericScale As Integer
        Get
            If Kind = SqlKind.Money OrElse Kind = SqlKind.SmallMoney Then Return 4
            Return Scale
        End Get
    End Property

    ''' <summary>Numeric precedence as SQL Server orders types for arithmetic (higher wins).</summary>
    Public ReadOnly Property Rank As Integer
        Get
            Select Case Kind
                Case SqlKind.DateTime, SqlKind.SmallDateTime : Return 12
                Case SqlKind.Float : Return 11
                Case SqlKind.Real : Return 10
                Case SqlKind.Decimal : Return 9
                Case SqlKind.Money : Return 8
                Case SqlKind.SmallMoney : Return 7
                Case SqlKind.BigInt : Return 6
                Case SqlKind.Int : Return 5
                Case SqlKind.SmallInt : Return 4
                Case SqlKind.TinyInt : Return 3
                Case SqlKind.Bit : Return 2
            End Select
            Return 0
        End Get
    End Property

    ''' <summary>The declared type written into a CREATE TABLE; MAX is written (-1), which SQLite's syntax takes.</summary>
    Public Function Declaration() As String
        Dim name = Kind.ToString().ToLowerInvariant()
        Select Case Kind
            Case SqlKind.NVarChar, SqlKind.VarChar, SqlKind.VarBinary
                Return name & "(" & If(Length < 0, "-1", CStr(Math.Max(Length, 1))) & ")"
            Case SqlKind.NChar, SqlKind.Char, SqlKind.Binary
                Return name & "(" & CStr(Math.Max(Length, 1)) & ")"
            Case SqlKind.Decimal
                Return "decimal(" & Precision & "," & Scale & ")"
        End Select
        Return name
    End Function

    Public Overrides Function ToString() As String
        Return Declaration()
    End Function

    Private Shared ReadOnly DeclPattern As New Regex("^\s*([a-z_ ]+?)\s*(?:\(\s*(max|-1|\d+)\s*(?:,\s*(\d+)\s*)?\))?(\s.*)?$", RegexOptions.IgnoreCase)

    ''' <summary>Parses a declared type; Nothing when the text names no SQL Server type.</summary>
    Public Shared Function Parse(decl As String) As ColumnType
        If String.IsNullOrWhiteSpace(decl) Then Return Nothing
        Dim text = decl.Replace("[", "").Replace("]", "").Replace("""", "").Trim()
        Dim m = DeclPattern.Match(text)
        If Not m.Success Then Return Nothing
        Dim name = m.Groups(1).Value.Trim().ToLowerInvariant()
        Dim sizeArg As Integer = -2, scaleArg As Integer = -2
        If m.Groups(2).Success Then sizeArg = If(m.Groups(2).Value.ToLowerInvariant() = "max", -1, CInt(m.Groups(2).Value))
        If m.Groups(3).Success Then scaleArg = CInt(m.Groups(3).Value)
        Select Case name
            Case "int", "integer", "int identity" : Return New ColumnType(SqlKind.Int)
            Case "bigint" : Return New ColumnType(SqlKind.BigInt)
            Case "smallint" : Return New ColumnType(SqlKind.SmallInt)
            Case "tinyint" : Return New ColumnType(SqlKind.TinyInt)
            Case "bit", "boolean" : Return New ColumnType(SqlKind.Bit)
            Case "float", "double", "double precision" : Return New ColumnType(SqlKind.Float)
            Case "real" : Return New ColumnType(SqlKind.Real)
            Case "money" : Return New ColumnType(SqlKind.Money, 0, 19, 4)
            Case "smallmoney" : Return New ColumnType(SqlKind.SmallMoney, 0, 10, 4)
            Case "decimal", "numeric", "dec"
                Return New ColumnType(SqlKind.Decimal, 0, If(sizeArg > 0, Math.Min(sizeArg, 38), 18), If(scaleArg >= 0, scaleArg, 0))
            ' datetime2, date and datetimeoffset all become datetime here, so they keep datetime's
            ' 1/300 s steps and its 1753 lower bound, and they carry no offset; SQL Server keeps
            ' each of them as a separate type with its own precision and range.
            Case "datetime", "datetime2", "date", "datetimeoffset" : Return New ColumnType(SqlKind.DateTime)
            Case "smalldatetime" : Return New ColumnType(SqlKind.SmallDateTime)
            ' uniqueidentifier and sql_variant are held as nvarchar text here, while SQL Server
            ' gives each of them a type of its own.
            Case "nvarchar", "national varchar", "national character varying", "sysname", "uniqueidentifier", "sql_variant"
                If name = "sysname" Then sizeArg = 128
                If name = "uniqueidentifier" Then sizeArg = 36
                Return New ColumnType(SqlKind.NVarChar, If(sizeArg = -2, 4000, sizeArg))
            Case "varchar", "character varying", "char varying"
                Return New ColumnType(SqlKind.VarChar, If(sizeArg = -2, 8000, sizeArg))
            Case "nchar", "national char", "national character"
                Return New ColumnType(SqlKind.NChar, If(sizeArg > 0, sizeArg, 1))
            Case "char", "character"
                Return New ColumnType(SqlKind.Char, If(sizeArg > 0, sizeArg, 1))
            ' xml is held as ntext here, while SQL Server has a distinct xml type.
            Case "ntext", "xml" : Return New ColumnType(SqlKind.NText, -1)
            Case "text", "clob" : Return New ColumnType(SqlKind.Text, -1)
            Case "image", "blob" : Return New ColumnType(SqlKind.Image, -1)
            Case "varbinary" : Return New ColumnType(SqlKind.VarBinary, If(sizeArg = -2, 8000, sizeArg))
            Case "binary", "timestamp", "rowversion" : Return New ColumnType(SqlKind.Binary, If(sizeArg > 0, sizeArg, 8))
        End Select
        Return Nothing
    End Function

    ' ---- stored value -> .NET value of this type (Nothing for NULL) ----

    Public Function ToClr(value As Object) As Object
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
        Select Case Kind
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt
                Dim d = ToDouble(value)
                If Not d.HasValue Then Return Nothing
                Dim l = CLng(Math.Truncate(d.Value))
                Select Case Kind
                    ' A value outside the target range is clamped to the nearest bound: 3000000000
                    ' gives 2147483647 for int, and 300 gives 255 for tinyint. SQL Server raises
                    ' an arithmetic overflow error instead.
                    Case SqlKind.Int : Return CInt(Math.Max(Math.Min(l, Integer.MaxValue), Integer.MinValue))
                    Case SqlKind.SmallInt : Return CShort(Math.Max(Math.Min(l, Short.MaxValue), Short.MinValue))
                    Case SqlKind.TinyInt : Return CByte(Math.Max(Math.Min(l, 255), 0))
                End Select
                Return l
            Case SqlKind.Bit
                If TypeOf value Is String Then
                    Dim s = CStr(value).Trim()
                    If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return True
                    If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return False
                End If
                Dim d = ToDouble(value)
                ' Text that is not true, not false and not a number gives Nothing here, where SQL
                ' Server fails the conversion with an error.
                If Not d.HasValue Then Return Nothing
                Return d.Value <> 0
            Case SqlKind.Float, SqlKind.Real
                Dim d = ToDouble(value)
                If Not d.HasValue Then Return Nothing
                Return d.Value
            Case SqlKind.Money, SqlKind.SmallMoney, SqlKind.Decimal
                Dim m = ToDecimal(value)
                If Not m.HasValue Then Return Nothing
                Return Math.Round(m.Value, Math.Min(NumericScale, 28), MidpointRounding.AwayFromZero)
            Case SqlKind.DateTime, SqlKind.SmallDateTime
                Dim dt As DateTime
                If TypeOf value Is String AndAlso DateText.TryParse(CStr(value), dt) Then Return dt
                If TypeOf value Is Long OrElse TypeOf value Is Double Then
                    ' SQL Server reads a number as days since 1900-01-01.
                    Return New DateTime(1900, 1, 1).AddDays(CDbl(value))
                End If
                ' A string in none of the accepted forms gives Nothing here, where SQL Server's
                ' conversion to datetime fails with an error.
                Return Nothing
            Case SqlKind.Image, SqlKind.VarBinary, SqlKind.Binary
                If TypeOf value Is Byte() Then Return value
                Return System.Text.Encoding.UTF8.GetBytes(ToText(value))
        End Select
        ' text types
        If TypeOf value Is Byte() Then Return System.Text.Encoding.UTF8.GetString(CType(value, Byte()))
        Return ToText(value)
    End Function

    Public Shared Function ToText(value As Object) As String
        If TypeOf value Is Double Then
            Return CDbl(value).ToString("R", CultureInfo.InvariantCulture)
        ElseIf TypeOf value Is Decimal Then
            Return CDec(value).ToString(CultureInfo.InvariantCulture)
        ElseIf TypeOf value Is DateTime Then
            Return DateText.ToIso(CDate(value))
        End If
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function

    Public Shared Function ToDouble(value As Object) As Double?
        If TypeOf value Is Long Then Return CDbl(CLng(value))
        If TypeOf value Is Double Then Return CDbl(value)
        If TypeOf value Is Integer Then Return CDbl(CInt(value))
        If TypeOf value Is Decimal Then Return CDbl(CDec(value))
        If TypeOf value Is Boolean Then Return If(CBool(value), 1.0, 0.0)
        If TypeOf value Is String Then
            Dim s = CStr(value).Trim()
            If s = "" Then Return 0.0
            Dim d As Double
            If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
        End If
        Return Nothing
    End Function

    Public Shared Function ToDecimal(value As Object) As Decimal?
        If TypeOf value Is Long Then Return CDec(CLng(value))
        If TypeOf value Is Decimal Then Return CDec(value)
        If TypeOf value Is String Then
            Dim s = CStr(value).Trim()
            ' An empty or blank string gives 0 here. SQL Server converts '' to 0 for int and
            ' float, but it fails when converting '' to decimal or numeric.
            If s = "" Then Return 0D
            Dim m As Decimal
            If Decimal.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, m) Then Return m
        End If
        Dim d = ToDouble(value)
        If Not d.HasValue OrElse Double.IsNaN(d.Value) OrElse Math.Abs(d.Value) > 7.9E+27 Then Return Nothing
        ' 15 significant digits: the value as it was written before it became a double.
        Return Decimal.Parse(d.Value.ToString("G15", CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function
End Class

''' <summary>
''' Dates as text. Stored form: ISO "yyyy-MM-dd HH:mm:ss.fff", so text comparison and ORDER BY are by
''' date. Accepted input: that form (with or without time or milliseconds, "T" or space) and the
''' en-US form the program writes into SQL text, "M/d/yyyy" with an optional "h:mm[:ss] AM/PM" or
''' 24-hour time.
''' </summary>
Public Module DateText
    Private ReadOnly UsPattern As New Regex("^\s*(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,3}))?)?\s*([AaPp][Mm])?)?\s*$")
    Private ReadOnly IsoPattern As New Regex("^\s*(\d{4})-(\d{2})-(\d{2})(?:[ T](\d{2}):(\d{2})(?::(\d{2})(?:\.(\d{1,7}))?)?)?\s*$")

    ''' <summary>The stored form, at datetime's precision (see ToDateTimePrecision).</summary>
    Public Function ToIso(d As DateTime) As String
        Return ToDateTimePrecision(d).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' SQL Server's datetime keeps 1/300 s: a time is rounded to the nearest 1/300 s, shown as
    ''' milliseconds ending in 0, 3 or 7 (.432 -> .433, .995 -> .997, .999 -> next second), the
    ''' way the client rounds a datetime parameter, so stored and sent values compare equal.
    ''' </summary>
    Public Function ToDateTimePrecision(d As DateTime) As DateTime
        Dim units = Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond, MidpointRounding.AwayFromZero)
        Return d.Date.AddMilliseconds(Math.Round(units * 10.0 / 3.0))
    End Function

    ''' <summary>True when the whole text is a date in one of the accepted forms.</summary>
    Public Function TryParse(text As String, ByRef result As DateTime) As Boolean
        If text Is Nothing Then Return False
        Dim m = IsoPattern.Match(text)
        Dim y, mo, d, h, mi, s, ms As Integer
        If m.Success Then
            y = CInt(m.Groups(1).Value) : mo = CInt(m.Groups(2).Value) : d = CInt(m.Groups(3).Value)
        Else
            ' Slash dates are always read month first here, while SQL Server reads them by the
            ' session's SET DATEFORMAT or language setting.
            m = UsPattern.Match(text)
            If Not m.Success Then Return False
            mo = CInt(m.Groups(1).Value) : d = CInt(m.Groups(2).Value) : y = CInt(m.Groups(3).Value)
        End If
        If m.Groups(4).Success Then h = CInt(m.Groups(4).Value) : mi = CInt(m.Groups(5).Value)
        If m.Groups(6).Success Then s = CInt(m.Groups(6).Value)
        If m.Groups(7).Success Then ms = CInt((m.Groups(7).Value & "00").Substring(0, 3))
        If m.Groups.Count > 8 AndAlso m.Groups(8).Success Then
            Dim pm = m.Groups(8).Value.ToUpperInvariant() = "PM"
            If h > 12 Then Return False
            If h = 12 Then h = 0
            If pm Then h += 12
        End If
        If y < 1753 OrElse y > 9999 OrElse mo < 1 OrElse mo > 12 OrElse d < 1 OrElse d > DateTime.DaysInMonth(y, mo) Then Return False
        If h > 23 OrElse mi > 59 OrElse s > 59 Then Return False
        result = New DateTime(y, mo, d, h, mi, s, ms)
        Return True
    End Function

    ''' <summary>The text in the stored form when it is a date, else Nothing.</summary>
    Public Function Normalize(text As String) As String
        Dim d As DateTime
        If TryParse(text, d) Then Return ToIso(d)
        Return Nothing
    End Function

    ''' <summary>SQL Server's default datetime-to-text form: "Jan  5 2005 12:00AM".</summary>
    Public Function ToSqlDefault(d As DateTime) As String
        Dim h = d.Hour Mod 12
        If h = 0 Then h = 12
        Return d.ToString("MMM", CultureInfo.InvariantCulture) & " " & d.Day.ToString().PadLeft(2) & " " & d.Year.ToString() & " " &
            h.ToString().PadLeft(2) & ":" & d.Minute.ToString("00") & If(d.Hour < 12, "AM", "PM")
    End Function
End Module
