' Stand-in for SQL Server: T-SQL functions, date handling and value conversions on top of SQLite.
' Dates are stored as text 'yyyy-MM-dd HH:mm:ss.fff' (sorts and compares as text).

Friend Module Conv
    Public Const DateFmt As String = "yyyy-MM-dd HH:mm:ss.fff"
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly StoredRx As New Regex("^\d{4}-\d{2}-\d{2}[ T]\d{2}:\d{2}(:\d{2}(\.\d{1,7})?)?$", RegexOptions.Compiled)
    Private ReadOnly ParamDateRx As New Regex("^\s*(\d{1,2}/[A-Za-z]{3,4}/(\d{2}|\d{4})|\d{1,2}/\d{1,2}/\d{4})\s*$", RegexOptions.Compiled)

    Private ReadOnly Formats As String() = {
        "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.ff", "yyyy-MM-dd HH:mm:ss.f", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
        "yyyy-MM-ddTHH:mm:ss.fffffff", "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm", "yyyyMMdd", "yyyyMMdd HH:mm:ss",
        "d/MMM/yy", "d/MMM/yyyy", "d/MMM/yy HH:mm", "d/MMM/yy HH:mm:ss", "d/MMM/yyyy HH:mm:ss", "d/M/yyyy", "d/M/yyyy HH:mm:ss", "d/M/yyyy H:mm:ss", "d/M/yyyy HH:mm",
        "d-MMM-yy", "d-MMM-yyyy", "d-M-yyyy", "d MMM yyyy", "d MMM yy", "MMM d yyyy", "MMM d yyyy h:mmtt", "MMM d yyyy  h:mmtt", "d.M.yyyy",
        "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss", "d/M/yy"}

    Public Function IsStoredDate(s As String) As Boolean
        Return s IsNot Nothing AndAlso s.Length >= 16 AndAlso StoredRx.IsMatch(s)
    End Function

    Public Function LooksLikeParamDate(s As String) As Boolean
        Return ParamDateRx.IsMatch(s)
    End Function

    Public Function TryParseDate(s As String, ByRef d As Date) As Boolean
        If s Is Nothing Then Return False
        Dim t = s.Trim()
        If t = "" Then d = New Date(1900, 1, 1) : Return True
        t = Regex.Replace(t, "(?i)/sept/", "/Sep/")
        If Date.TryParseExact(t, Formats, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return True
        Return False
    End Function

    Public Function DateText(d As Date) As String
        Return d.ToString(DateFmt, Inv)
    End Function

    Public Function DateErr() As Exception
        Return New SqlError(241, "Conversion failed when converting date and/or time from character string.")
    End Function

    ' A value as SQLite stores it (Long, Double, String, Byte(), DBNull).
    Public Function ToDb(v As Object) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        Select Case True
            Case TypeOf v Is Date : Return DateText(CDate(v))
            Case TypeOf v Is Boolean : Return If(CBool(v), 1L, 0L)
            Case TypeOf v Is Integer, TypeOf v Is Short, TypeOf v Is Byte, TypeOf v Is Long, TypeOf v Is SByte, TypeOf v Is UShort, TypeOf v Is UInteger
                Return Convert.ToInt64(v)
            Case TypeOf v Is ULong : Return CDbl(CULng(v))
            Case TypeOf v Is Double, TypeOf v Is Single : Return Convert.ToDouble(v)
            Case TypeOf v Is Decimal : Return CDbl(CDec(v))
            Case TypeOf v Is Byte() : Return v
            Case TypeOf v Is Guid : Return v.ToString()
            Case TypeOf v Is DateTimeOffset : Return DateText(CType(v, DateTimeOffset).DateTime)
            Case TypeOf v Is TimeSpan : Return CType(v, TimeSpan).ToString()
            Case TypeOf v Is Char : Return v.ToString()
        End Select
        Return Convert.ToString(v, Inv)
    End Function

    Public Function NumText(d As Double) As String
        If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return d.ToString(Inv)
        If Math.Abs(d) < 1.0E+15 AndAlso d = Math.Truncate(d) Then Return CLng(d).ToString(Inv)
        Return d.ToString("R", Inv)
    End Function

    Public Function AsText(v As Object) As String
        If v Is Nothing OrElse v Is DBNull.Value Then Return Nothing
        If TypeOf v Is Double Then Return NumText(CDbl(v))
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
        Return Convert.ToString(v, Inv)
    End Function

    Public Function TryNumber(v As Object, ByRef d As Double) As Boolean
        If TypeOf v Is Long Then d = CLng(v) : Return True
        If TypeOf v Is Double Then d = CDbl(v) : Return True
        If TypeOf v Is String Then
            Dim s = CStr(v).Trim()
            If s = "" Then d = 0 : Return True
            Return Double.TryParse(s, NumberStyles.Float, Inv, d)
        End If
        Return False
    End Function

    ' Converts a value to a column's declared T-SQL type as SQL Server would on INSERT/UPDATE.
    Public Function ForType(v As Object, decl As String, Optional raw As String = Nothing) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        Dim d = If(decl, "").ToLowerInvariant()
        Dim baseT = d
        Dim p = d.IndexOf("("c)
        If p >= 0 Then baseT = d.Substring(0, p).Trim()
        Select Case baseT
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname"
                ' The text is stored at any length, whatever the declared size; SQL Server rejects
                ' a string longer than the column's declared length with a truncation error.
                If raw IsNot Nothing Then Return raw
                Return AsText(v)
            Case "int", "integer", "smallint", "tinyint", "bigint"
                ' Long values pass into int, smallint and tinyint columns with no range check, so
                ' 300 is stored in a tinyint here, while SQL Server raises an arithmetic overflow
                ' error.
                If TypeOf v Is Long Then Return v
                Dim x As Double
                If TypeOf v Is Double Then Return CLng(Math.Truncate(CDbl(v)))
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim()
                    Dim l As Long
                    If s = "" Then Return 0L
                    If Long.TryParse(s, NumberStyles.Integer, Inv, l) Then Return l
                    Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & CStr(v) & "' to data type int.")
                End If
                If TryNumber(v, x) Then Return CLng(Math.Truncate(x))
                Return v
            Case "float", "real"
                Dim x As Double
                If TryNumber(v, x) Then Return x
                Throw New SqlError(8114, "Error converting data type nvarchar to float.")
            Case "decimal", "numeric", "money", "smallmoney"
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Throw New SqlError(8114, "Error converting data type nvarchar to numeric.")
                Dim x As Double
                If TryNumber(v, x) Then
                    Dim sc = 0
                    Dim m = Regex.Match(d, ",\s*(\d+)")
                    If m.Success Then sc = CInt(m.Groups(1).Value) Else If baseT.EndsWith("money") Then sc = 4
                    ' The value's digit count is never checked against the declared precision, and
                    ' rounding stops at 15 places. SQL Server raises an arithmetic overflow error
                    ' when a value exceeds the column's precision.
                    Return Math.Round(x, Math.Min(sc, 15), MidpointRounding.AwayFromZero)
                End If
                Throw New SqlError(8114, "Error converting data type nvarchar to numeric.")
            Case "datetime", "datetime2", "smalldatetime", "date"
                Dim dt As Date
                If TypeOf v Is String Then
                    If Not TryParseDate(If(raw, CStr(v)), dt) AndAlso Not TryParseDate(CStr(v), dt) Then Throw DateErr()
                ElseIf TypeOf v Is Long OrElse TypeOf v Is Double Then
                    ' A number is turned into a date here even for a date column; SQL Server
                    ' refuses an explicit conversion from int to date.
                    dt = New Date(1900, 1, 1).AddDays(CDbl(v))
                Else
                    Return v
                End If
                ' Seconds and milliseconds are kept for smalldatetime; SQL Server rounds
                ' smalldatetime values to the minute.
                If baseT = "date" Then dt = dt.Date
                Return DateText(dt)
            Case "bit"
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim().ToLowerInvariant()
                    If s = "true" Then Return 1L
                    If s = "false" Then Return 0L
                End If
                Dim x As Double
                If TryNumber(v, x) Then Return If(x <> 0, 1L, 0L)
                Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & AsText(v) & "' to data type bit.")
        End Select
        Return v
    End Function

    ' ---------------------------------------------------------------- results
    Public Function KindOfDecl(decl As String, ByRef prec As Byte, ByRef scale As Byte) As ColumnKind?
        If String.IsNullOrEmpty(decl) Then Return Nothing
        Dim d = decl.ToLowerInvariant().Trim()
        Dim baseT = d
        Dim p = d.IndexOf("("c)
        If p >= 0 Then baseT = d.Substring(0, p).Trim()
        Select Case baseT
            Case "int", "integer", "smallint", "tinyint" : Return ColumnKind.Int32
            Case "bigint" : Return ColumnKind.Int64
            Case "bit" : Return ColumnKind.Bit
            Case "float", "real", "double" : Return ColumnKind.Float
            Case "decimal", "numeric", "money", "smallmoney"
                prec = 18 : scale = If(baseT.EndsWith("money"), CByte(4), CByte(0))
                Dim m = Regex.Match(d, "\(\s*(\d+)\s*(,\s*(\d+))?")
                If m.Success Then
                    prec = CByte(Math.Min(38, CInt(m.Groups(1).Value)))
                    scale = If(m.Groups(3).Success, CByte(CInt(m.Groups(3).Value)), CByte(0))
                ElseIf baseT = "decimal" OrElse baseT = "numeric" Then
                    ' Without a precision, decimal and numeric get scale 2 here; SQL Server's
                    ' default is decimal(18,0), which has scale 0.
                    scale = 2
                End If
                Return ColumnKind.DecimalNum
            ' A datetimeoffset column is reported as DateTime here; SqlClient returns
            ' DateTimeOffset values for it.
            Case "datetime", "date", "datetime2", "smalldatetime", "datetimeoffset" : Return ColumnKind.DateTime
            Case "varbinary", "binary", "image" : Return ColumnKind.VarBinary
            ' The uniqueidentifier and time columns are reported as text here; SqlClient returns
            ' Guid and TimeSpan values for them.
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "uniqueidentifier", "xml", "time" : Return ColumnKind.NVarChar
        End Select
        Return Nothing
    End Function

    Public Function InferKind(rows As List(Of Object()), i As Integer) As ColumnKind
        Dim hasLong = False, hasDbl = False, hasStr = False, hasBlob = False, big = False, allDates = True
        For Each r In rows
            Dim v = r(i)
            If v Is DBNull.Value Then Continue For
            If TypeOf v Is Long Then
                hasLong = True
                If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
            ElseIf TypeOf v Is Double Then
                hasDbl = True
            ElseIf TypeOf v Is String Then
                hasStr = True
                If Not IsStoredDate(CStr(v)) Then allDates = False
            Else
                hasBlob = True
            End If
        Next
        If hasBlob Then Return ColumnKind.VarBinary
        If hasStr Then Return If(allDates AndAlso Not hasLong AndAlso Not hasDbl, ColumnKind.DateTime, ColumnKind.NVarChar)
        If hasDbl Then Return ColumnKind.Float
        If hasLong Then Return If(big, ColumnKind.Int64, ColumnKind.Int32)
        Return ColumnKind.NVarChar
    End Function

    Public Function ToKind(v As Object, k As ColumnKind, scale As Byte) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        Dim x As Double
        Select Case k
            Case ColumnKind.Int32
                If TypeOf v Is Long Then
                    Dim l = CLng(v)
                    If l > Integer.MaxValue OrElse l < Integer.MinValue Then Return DBNull.Value
                    Return CInt(l)
                End If
                If TryNumber(v, x) Then Return CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, Math.Truncate(x))))
                Return DBNull.Value
            Case ColumnKind.Int64
                If TypeOf v Is Long Then Return v
                If TryNumber(v, x) Then Return CLng(Math.Truncate(x))
                Return DBNull.Value
            Case ColumnKind.Bit
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim().ToLowerInvariant()
                    If s = "true" Then Return True
                    If s = "false" Then Return False
                End If
                If TryNumber(v, x) Then Return x <> 0
                Return DBNull.Value
            Case ColumnKind.Float
                If TryNumber(v, x) Then Return x
                Return DBNull.Value
            Case ColumnKind.DecimalNum
                If TryNumber(v, x) Then
                    Try
                        Return Math.Round(CDec(x), scale, MidpointRounding.AwayFromZero)
                    Catch ex As OverflowException
                        Return DBNull.Value
                    End Try
                End If
                Return DBNull.Value
            Case ColumnKind.DateTime
                Dim dt As Date
                If TypeOf v Is String AndAlso CStr(v).Trim() <> "" AndAlso TryParseDate(CStr(v), dt) Then Return dt
                Return DBNull.Value
            Case ColumnKind.VarBinary
                If TypeOf v Is Byte() Then Return v
                Return Encoding.UTF8.GetBytes(AsText(v))
            Case Else
                Return AsText(v)
        End Select
    End Function
End Module

Partial Public Class Engine
    Private Shared Function Arg(a As Object(), i As Integer) As Object
        If a Is Nothing OrElse i >= a.Length OrElse a(i) Is Nothing Then Return DBNull.Value
        Return a(i)
    End Function

    Private Shared Function IsNull(v As Object) As Boolean
        Return v Is Nothing OrElse v Is DBNull.Value
    End Function

    Private Shared Function FnErr(e As SqlError) As Exception
        Return New InvalidOperationException("TSQLERR:" & e.Number & ":" & e.Message)
    End Function

    Private Shared Function ParseDateArg(v As Object, Optional style As Object = Nothing) As Date?
        If IsNull(v) Then Return Nothing
        If TypeOf v Is String Then
            Dim s = CStr(v)
            Dim d As Date
            If Not IsNull(style) AndAlso (Convert.ToInt32(style) = 103 OrElse Convert.ToInt32(style) = 3) Then
                If Date.TryParseExact(s.Trim(), {"d/M/yyyy", "d/M/yy", "d/M/yyyy HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            End If
            If TryParseDate(s, d) Then Return d
            Throw FnErr(CType(DateErr(), SqlError))
        End If
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return New Date(1900, 1, 1).AddDays(Convert.ToDouble(v))
        Return Nothing
    End Function

    Private Shared Function D(v As Object) As Object
        Dim x = ParseDateArg(v)
        If x Is Nothing Then Return DBNull.Value
        Return DateText(x.Value)
    End Function

    Private Shared Function FormatStyle(dt As Date, style As Integer) As String
        Dim inv = CultureInfo.InvariantCulture
        Select Case style
            Case 1 : Return dt.ToString("MM/dd/yy", inv)
            Case 101 : Return dt.ToString("MM/dd/yyyy", inv)
            Case 3 : Return dt.ToString("dd/MM/yy", inv)
            Case 103 : Return dt.ToString("dd/MM/yyyy", inv)
            Case 4 : Return dt.ToString("dd.MM.yy", inv)
            Case 104 : Return dt.ToString("dd.MM.yyyy", inv)
            Case 5 : Return dt.ToString("dd-MM-yy", inv)
            Case 105 : Return dt.ToString("dd-MM-yyyy", inv)
            Case 6 : Return dt.ToString("dd MMM yy", inv)
            Case 106 : Return dt.ToString("dd MMM yyyy", inv)
            Case 8, 108 : Return dt.ToString("HH:mm:ss", inv)
            Case 10 : Return dt.ToString("MM-dd-yy", inv)
            Case 110 : Return dt.ToString("MM-dd-yyyy", inv)
            Case 11 : Return dt.ToString("yy/MM/dd", inv)
            Case 111 : Return dt.ToString("yyyy/MM/dd", inv)
            Case 12 : Return dt.ToString("yyMMdd", inv)
            Case 112 : Return dt.ToString("yyyyMMdd", inv)
            Case 20, 120 : Return dt.ToString("yyyy-MM-dd HH:mm:ss", inv)
            Case 21, 121 : Return dt.ToString("yyyy-MM-dd HH:mm:ss.fff", inv)
            Case 23 : Return dt.ToString("yyyy-MM-dd", inv)
            Case 126 : Return dt.ToString("yyyy-MM-ddTHH:mm:ss.fff", inv)
            Case Else : Return dt.ToString("MMM d yyyy h:mmtt", inv).Replace(" ", " ")
        End Select
    End Function

    Private Shared Function DatePartOf(part As String, dt As Date) As Long
        Select Case part.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return dt.Year
            Case "quarter", "qq", "q" : Return (dt.Month - 1) \ 3 + 1
            Case "month", "mm", "m" : Return dt.Month
            Case "dayofyear", "dy", "y" : Return dt.DayOfYear
            Case "day", "dd", "d" : Return dt.Day
            Case "week", "wk", "ww" : Return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(dt, CalendarWeekRule.FirstDay, DayOfWeek.Sunday)
            Case "weekday", "dw", "w" : Return CInt(dt.DayOfWeek) + 1
            Case "hour", "hh" : Return dt.Hour
            Case "minute", "mi", "n" : Return dt.Minute
            Case "second", "ss", "s" : Return dt.Second
            Case "millisecond", "ms" : Return dt.Millisecond
        End Select
        Throw FnErr(New SqlError(155, "'" & part & "' is not a recognized datepart option."))
    End Function

    Private Sub RegisterFunctions()
        Dim c = Conn
        c.CreateCollation("TSQL", Function(a As String, b As String) String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase))
        Fn("tsql_getdate", Function(a) DateText(Date.Now), False)
        Fn("tsql_getutcdate", Function(a) DateText(Date.UtcNow), False)
        Fn("tsql_len", Function(a)
                           Dim v = Arg(a, 0)
                           If IsNull(v) Then Return DBNull.Value
                           Return CLng(AsText(v).TrimEnd(" "c).Length)
                       End Function)
        Fn("tsql_left", Function(a)
                            Dim v = Arg(a, 0), n = Arg(a, 1)
                            If IsNull(v) OrElse IsNull(n) Then Return DBNull.Value
                            ' A negative length is clamped to 0, giving an empty string. SQL
                            ' Server's LEFT and RIGHT raise an invalid length parameter error
                            ' instead.
                            Dim s = AsText(v), k = Math.Max(0, Convert.ToInt32(n))
                            Return If(k >= s.Length, s, s.Substring(0, k))
                        End Function)
        Fn("tsql_right", Function(a)
                             Dim v = Arg(a, 0), n = Arg(a, 1)
                             If IsNull(v) OrElse IsNull(n) Then Return DBNull.Value
                             Dim s = AsText(v), k = Math.Max(0, Convert.ToInt32(n))
                             Return If(k >= s.Length, s, s.Substring(s.Length - k))
                         End Function)
        Fn("tsql_charindex", Function(a)
                                 Dim f = Arg(a, 0), v = Arg(a, 1)
                                 If IsNull(f) OrElse IsNull(v) Then Return DBNull.Value
                                 Dim start = If(IsNull(Arg(a, 2)), 1, Math.Max(1, Convert.ToInt32(Arg(a, 2))))
                                 Dim s = AsText(v)
                                 If start > s.Length Then Return 0L
                                 Return CLng(s.IndexOf(AsText(f), start - 1, StringComparison.OrdinalIgnoreCase) + 1)
                             End Function)
        ' A negative count gives an empty string here; SQL Server's SPACE returns NULL for a
        ' negative count.
        Fn("tsql_space", Function(a) If(IsNull(Arg(a, 0)), CObj(DBNull.Value), New String(" "c, Math.Max(0, Convert.ToInt32(Arg(a, 0))))))
        Fn("tsql_replicate", Function(a)
                                 If IsNull(Arg(a, 0)) OrElse IsNull(Arg(a, 1)) Then Return DBNull.Value
                                 ' A negative count gives an empty string here; SQL Server's
                                 ' REPLICATE returns NULL for a negative count.
                                 Return String.Concat(Enumerable.Repeat(AsText(Arg(a, 0)), Math.Max(0, Convert.ToInt32(Arg(a, 1)))))
                             End Function)
        Fn("tsql_strn", Function(a)
                            Dim x As Double
                            If Not TryNumber(Arg(a, 0), x) Then Return DBNull.Value
                            Dim len = If(IsNull(Arg(a, 1)), 10, Convert.ToInt32(Arg(a, 1)))
                            Dim dec = If(IsNull(Arg(a, 2)), 0, Convert.ToInt32(Arg(a, 2)))
                            Dim s = Math.Round(x, dec, MidpointRounding.AwayFromZero).ToString("F" & dec, CultureInfo.InvariantCulture)
                            Return If(s.Length > len, New String("*"c, len), s.PadLeft(len))
                        End Function)
        Fn("tsql_ceiling", Function(a)
                               Dim x As Double
                               If Not TryNumber(Arg(a, 0), x) Then Return DBNull.Value
                               Return If(TypeOf Arg(a, 0) Is Long, Arg(a, 0), Math.Ceiling(x))
                           End Function)
        Fn("tsql_floor", Function(a)
                             Dim x As Double
                             If Not TryNumber(Arg(a, 0), x) Then Return DBNull.Value
                             Return If(TypeOf Arg(a, 0) Is Long, Arg(a, 0), Math.Floor(x))
                         End Function)
        Fn("tsql_year", Function(a)
                            Dim x = ParseDateArg(Arg(a, 0))
                            Return If(x Is Nothing, CObj(DBNull.Value), CLng(x.Value.Year))
                        End Function)
        Fn("tsql_month", Function(a)
                             Dim x = ParseDateArg(Arg(a, 0))
                             Return If(x Is Nothing, CObj(DBNull.Value), CLng(x.Value.Month))
                         End Function)
        Fn("tsql_day", Function(a)
                           Dim x = ParseDateArg(Arg(a, 0))
                           Return If(x Is Nothing, CObj(DBNull.Value), CLng(x.Value.Day))
                       End Function)
        Fn("tsql_date", Function(a)
                            Dim x = ParseDateArg(Arg(a, 0), Arg(a, 1))
                            Return If(x Is Nothing, CObj(DBNull.Value), DateText(x.Value.Date))
                        End Function)
        Fn("tsql_datetime", Function(a)
                                Dim x = ParseDateArg(Arg(a, 0), Arg(a, 1))
                                Return If(x Is Nothing, CObj(DBNull.Value), DateText(x.Value))
                            End Function)
        Fn("tsql_eomonth", Function(a)
                               Dim x = ParseDateArg(Arg(a, 0))
                               If x Is Nothing Then Return DBNull.Value
                               Dim f = New Date(x.Value.Year, x.Value.Month, 1).AddMonths(1).AddDays(-1)
                               Return DateText(f)
                           End Function)
        Fn("tsql_dateadd", Function(a)
                               Dim x = ParseDateArg(Arg(a, 2))
                               If x Is Nothing OrElse IsNull(Arg(a, 1)) Then Return DBNull.Value
                               Dim n = Convert.ToDouble(Arg(a, 1), CultureInfo.InvariantCulture)
                               Dim dt = x.Value
                               Select Case AsText(Arg(a, 0)).ToLowerInvariant()
                                   ' CInt rounds a fractional number, so 1.7 days adds 2; SQL
                                   ' Server truncates the fraction and adds 1. An unknown datepart
                                   ' falls to Case Else and adds days, where SQL Server rejects it
                                   ' as an unrecognized option.
                                   Case "year", "yy", "yyyy" : dt = dt.AddYears(CInt(n))
                                   Case "quarter", "qq", "q" : dt = dt.AddMonths(CInt(n) * 3)
                                   Case "month", "mm", "m" : dt = dt.AddMonths(CInt(n))
                                   Case "week", "wk", "ww" : dt = dt.AddDays(CInt(n) * 7)
                                   Case "hour", "hh" : dt = dt.AddHours(CInt(n))
                                   Case "minute", "mi", "n" : dt = dt.AddMinutes(CInt(n))
                                   Case "second", "ss", "s" : dt = dt.AddSeconds(CInt(n))
                                   Case "millisecond", "ms" : dt = dt.AddMilliseconds(CInt(n))
                                   Case Else : dt = dt.AddDays(CInt(n))
                               End Select
                               Return DateText(dt)
                           End Function)
        Fn("tsql_datediff", Function(a)
                                Dim x = ParseDateArg(Arg(a, 1)), y = ParseDateArg(Arg(a, 2))
                                If x Is Nothing OrElse y Is Nothing Then Return DBNull.Value
                                Dim p = x.Value, q = y.Value
                                Select Case AsText(Arg(a, 0)).ToLowerInvariant()
                                    Case "year", "yy", "yyyy" : Return CLng(q.Year - p.Year)
                                    Case "quarter", "qq", "q" : Return CLng((q.Year - p.Year) * 4 + ((q.Month - 1) \ 3 - (p.Month - 1) \ 3))
                                    Case "month", "mm", "m" : Return CLng((q.Year - p.Year) * 12 + q.Month - p.Month)
                                    Case "week", "wk", "ww" : Return CLng(Math.Floor((q.Date.AddDays(-CInt(q.DayOfWeek)) - p.Date.AddDays(-CInt(p.DayOfWeek))).TotalDays / 7))
                                    Case "hour", "hh" : Return CLng(Math.Floor((New Date(q.Year, q.Month, q.Day, q.Hour, 0, 0) - New Date(p.Year, p.Month, p.Day, p.Hour, 0, 0)).TotalHours))
                                    Case "minute", "mi", "n" : Return CLng(Math.Floor((q.AddSeconds(-q.Second).AddMilliseconds(-q.Millisecond) - p.AddSeconds(-p.Second).AddMilliseconds(-p.Millisecond)).TotalMinutes))
                                    Case "second", "ss", "s" : Return CLng(Math.Floor((q.AddMilliseconds(-q.Millisecond) - p.AddMilliseconds(-p.Millisecond)).TotalSeconds))
                                    Case "millisecond", "ms" : Return CLng((q - p).TotalMilliseconds)
                                    ' An unknown datepart gives the day difference here; SQL
                                    ' Server raises an error for a datepart it does not recognize.
                                    Case Else : Return CLng((q.Date - p.Date).TotalDays)
                                End Select
                            End Function)
        Fn("tsql_datepart", Function(a)
                                Dim x = ParseDateArg(Arg(a, 1))
                                If x Is Nothing Then Return DBNull.Value
                                Return DatePartOf(AsText(Arg(a, 0)), x.Value)
                            End Function)
        Fn("tsql_datename", Function(a)
                                Dim x = ParseDateArg(Arg(a, 1))
                                If x Is Nothing Then Return DBNull.Value
                                Dim p = AsText(Arg(a, 0)).ToLowerInvariant()
                                If p = "month" OrElse p = "mm" OrElse p = "m" Then Return x.Value.ToString("MMMM", CultureInfo.InvariantCulture)
                                If p = "weekday" OrElse p = "dw" Then Return x.Value.DayOfWeek.ToString()
                                Return DatePartOf(p, x.Value).ToString()
                            End Function)
        Fn("tsql_varchar", Function(a) VarcharOf(a, False))
        Fn("tsql_char", Function(a) VarcharOf(a, True))
        Fn("tsql_int", Function(a)
                           Dim v = Arg(a, 0)
                           If IsNull(v) Then Return DBNull.Value
                           Try
                               Return ForType(v, "int")
                           Catch ex As SqlError
                               Dim x As Double
                               If TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, x) Then
                                   Throw FnErr(New SqlError(245, "Conversion failed when converting the varchar value '" & CStr(v) & "' to data type int."))
                               End If
                               Throw FnErr(ex)
                           End Try
                       End Function)
        Fn("tsql_float", Function(a)
                             Try
                                 Return ForType(Arg(a, 0), "float")
                             Catch ex As SqlError
                                 Throw FnErr(ex)
                             End Try
                         End Function)
        Fn("tsql_decimal", Function(a)
                               Dim v = Arg(a, 0)
                               If IsNull(v) Then Return DBNull.Value
                               Dim x As Double
                               If Not TryNumber(v, x) OrElse (TypeOf v Is String AndAlso CStr(v).Trim() = "") Then Throw FnErr(New SqlError(8114, "Error converting data type varchar to numeric."))
                               Return Math.Round(x, Math.Min(15, Convert.ToInt32(Arg(a, 1))), MidpointRounding.AwayFromZero)
                           End Function)
        Fn("tsql_bit", Function(a)
                           Try
                               Return ForType(Arg(a, 0), "bit")
                           Catch ex As SqlError
                               Throw FnErr(ex)
                           End Try
                       End Function)
        Fn("tsql_add", Function(a)
                           Dim x = Arg(a, 0), y = Arg(a, 1)
                           If IsNull(x) OrElse IsNull(y) Then Return DBNull.Value
                           Dim dx = TypeOf x Is String AndAlso IsStoredDate(CStr(x)), dy = TypeOf y Is String AndAlso IsStoredDate(CStr(y))
                           If dx AndAlso (TypeOf y Is Long OrElse TypeOf y Is Double) Then Return D(DateText(CDate(ParseDateArg(x)).AddDays(CDbl(y))))
                           If dy AndAlso (TypeOf x Is Long OrElse TypeOf x Is Double) Then Return D(DateText(CDate(ParseDateArg(y)).AddDays(CDbl(x))))
                           If TypeOf x Is String AndAlso TypeOf y Is String Then Return CStr(x) & CStr(y)
                           If TypeOf x Is Byte() OrElse TypeOf y Is Byte() Then Return AsText(x) & AsText(y)
                           Dim p As Double, q As Double
                           If TryNumber(x, p) AndAlso TryNumber(y, q) Then
                               If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + CLng(y)
                               If (TypeOf x Is String AndAlso TypeOf y Is Long AndAlso Not CStr(x).Contains(".")) OrElse (TypeOf y Is String AndAlso TypeOf x Is Long AndAlso Not CStr(y).Contains(".")) Then Return CLng(p + q)
                               ' A string with a decimal point plus a Long, such as '1.5' + 1,
                               ' gives 2.5 here. SQL Server converts the string to int and fails
                               ' with conversion error 245.
                               Return p + q
                           End If
                           If TypeOf x Is String OrElse TypeOf y Is String Then
                               Dim s = If(TypeOf x Is String, CStr(x), CStr(y))
                               Throw FnErr(New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type int."))
                           End If
                           Return AsText(x) & AsText(y)
                       End Function)
        Fn("tsql_sub", Function(a)
                           Dim x = Arg(a, 0), y = Arg(a, 1)
                           If IsNull(x) OrElse IsNull(y) Then Return DBNull.Value
                           If TypeOf x Is String AndAlso IsStoredDate(CStr(x)) AndAlso (TypeOf y Is Long OrElse TypeOf y Is Double) Then Return DateText(CDate(ParseDateArg(x)).AddDays(-CDbl(y)))
                           If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) - CLng(y)
                           Dim p As Double, q As Double
                           If TryNumber(x, p) AndAlso TryNumber(y, q) Then Return p - q
                           ' Non-numeric operands such as 'abc' - 1 give NULL here; SQL Server
                           ' raises a conversion error.
                           Return DBNull.Value
                       End Function)
        Fn("tsql_object_id", Function(a)
                                 If IsNull(Arg(a, 0)) Then Return DBNull.Value
                                 Dim r = Cat.ObjectId(AsText(Arg(a, 0)), If(IsNull(Arg(a, 1)), Nothing, AsText(Arg(a, 1))))
                                 Return If(r, DBNull.Value)
                             End Function, False)
        Fn("tsql_col_length", Function(a)
                                  If IsNull(Arg(a, 0)) OrElse IsNull(Arg(a, 1)) Then Return DBNull.Value
                                  Return If(Cat.ColLength(AsText(Arg(a, 0)), AsText(Arg(a, 1))), DBNull.Value)
                              End Function, False)
    End Sub

    Private Shared Function VarcharOf(a As Object(), pad As Boolean) As Object
        Dim v = Arg(a, 0)
        If IsNull(v) Then Return DBNull.Value
        ' With no length given, n is 0 and the text is never cut. SQL Server's CAST or CONVERT to
        ' varchar without a length uses 30.
        Dim n = If(IsNull(Arg(a, 1)), 0, Convert.ToInt32(Arg(a, 1)))
        Dim st = Arg(a, 2)
        Dim s As String
        If Not IsNull(st) AndAlso TypeOf v Is String AndAlso IsStoredDate(CStr(v)) Then
            s = FormatStyle(CDate(ParseDateArg(v)), Convert.ToInt32(st))
        Else
            s = AsText(v)
        End If
        If n > 0 AndAlso s.Length > n Then
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return "*"
            s = s.Substring(0, n)
        End If
        If pad AndAlso n > 0 Then s = s.PadRight(n)
        Return s
    End Function

    Private Sub Fn(name As String, f As Func(Of Object(), Object), Optional deterministic As Boolean = True)
        Conn.CreateFunction(Of Object)(name, New Func(Of Object(), Object)(Function(args As Object())
                                                                               Dim r = f(args)
                                                                               Return If(r Is Nothing, DBNull.Value, r)
                                                                           End Function), deterministic)
    End Sub
End Class
