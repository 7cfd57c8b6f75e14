' Stands in for SQL Server's built-in T-SQL functions (and calls to the database's own T-SQL functions)
' inside the SQLite engine that replaces SQL Server for the OLE DB provider (SQLOLEDB) and SqlClient.
' The translator turns e.g. DATEPART(m, d) into tf('datepart', 'm', d); this class answers those calls.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace SqlStandIn

    <SqliteFunction(Name:="tf", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class TsqlFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim a = args.Skip(1).Select(Function(x) If(x Is Nothing OrElse TypeOf x Is DBNull, Nothing, x)).ToArray()
            Return Fn.ToSqlite(Fn.Invoke(CStr(args(0)), a))
        End Function
    End Class

    Public Module Fn
        Public Const DateFmt As String = "yyyy-MM-dd HH:mm:ss"
        Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Public ReadOnly EnUs As CultureInfo = CultureInfo.GetCultureInfo("en-US")
        Private ReadOnly DateForms As String() = MakeDateForms()

        Private Function MakeDateForms() As String()
            Dim d = {"yyyy-MM-dd", "yyyy/MM/dd", "yyyyMMdd", "d-MMMM-yyyy", "d-MMM-yyyy", "d/M/yyyy", "d-M-yyyy", "d.M.yyyy",
                     "d MMM yyyy", "d MMMM yyyy", "MMM d, yyyy", "MMMM d, yyyy", "MMM d yyyy", "MMMM d yyyy", "d-MMM-yy", "d/M/yy", "dd MMM yy"}
            Dim t = {"", " HH:mm:ss", " H:mm:ss", " HH:mm", " H:mm", " HH:mm:ss.FFFFFFF", " h:mm:ss tt", " h:mm tt", " hh:mm:ss tt", " h:mmtt", "THH:mm:ss", "THH:mm:ss.FFFFFFF"}
            Return (From x In d From y In t Select x & y).ToArray()
        End Function

        ''' <summary>Reads a date the way the program writes them: 25-March-2024, 25-Mar-2024, 25/03/2024 (day first), 2024-03-25 [time].</summary>
        Public Function TryDate(v As Object, ByRef d As DateTime) As Boolean
            If v Is Nothing Then Return False
            If TypeOf v Is DateTime Then d = CDate(v) : Return True
            If TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer Then d = New DateTime(1900, 1, 1).AddDays(CDbl(v)) : Return True
            Dim s = CStr(v).Trim()
            If s = "" Then d = New DateTime(1900, 1, 1) : Return True
            ' The day-first forms here read 03/04/2024 as 3 April, whereas SQL Server under its
            ' default us_english language reads such a string month first, as March 4.
            If DateTime.TryParseExact(s, DateForms, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return True
            Return DateTime.TryParse(s, CultureInfo.GetCultureInfo("en-GB"), DateTimeStyles.AllowWhiteSpaces, d)
        End Function

        Public Function ToDate(v As Object) As DateTime
            Dim d As DateTime
            If TryDate(v, d) Then Return d
            Throw New SqlError("Conversion failed when converting date and/or time from character string.")
        End Function

        Public Function DateText(d As DateTime) As String
            Return d.ToString(DateFmt, Inv)
        End Function

        ''' <summary>Values handed back to SQLite: integers as Long, other numbers as Double, dates as normalized text.</summary>
        Public Function ToSqlite(v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Boolean : Return If(CBool(v), 1L, 0L)
                Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.SByte, TypeCode.UInt16, TypeCode.UInt32 : Return Convert.ToInt64(v)
                Case TypeCode.Decimal, TypeCode.Single, TypeCode.Double, TypeCode.UInt64 : Return Convert.ToDouble(v)
                Case TypeCode.DateTime : Return DateText(CDate(v))
            End Select
            If TypeOf v Is Guid Then Return v.ToString()
            Return v
        End Function

        Public Function IsNum(v As Object) As Boolean
            Return v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Byte() AndAlso Not TypeOf v Is Guid AndAlso Not TypeOf v Is DateTime
        End Function

        Public Function Num(v As Object) As Double
            If v Is Nothing Then Return 0
            If TypeOf v Is String Then
                Dim d As Double
                If Double.TryParse(CStr(v).Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, Inv, d) Then Return d
                Throw New SqlError("Error converting data type varchar to numeric: '" & CStr(v) & "'.")
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            Return Convert.ToDouble(v, Inv)
        End Function

        Public Function Str(v As Object) As String
            If v Is Nothing Then Return Nothing
            If TypeOf v Is Double Then
                Dim d = CDbl(v)
                ' Whole doubles below 10^15 print with no decimal point and others in round-trip
                ' form, so 2.0 gives "2" and 0.1 gives "0.1". SQL Server's CAST of a float to
                ' varchar keeps at most six significant digits, so 1234567.0E0 gives
                ' "1.23457e+006" there.
                Return If(d = Math.Truncate(d) AndAlso Math.Abs(d) < 1.0E+15, d.ToString("0", Inv), d.ToString("R", Inv))
            End If
            If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
            If TypeOf v Is DateTime Then Return DateText(CDate(v))
            If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
            Return Convert.ToString(v, Inv)
        End Function

        ''' <summary>Normalized base name of a SQL Server type: "varchar(10)" gives VARCHAR.</summary>
        Public Function BaseType(t As String) As String
            If t Is Nothing Then Return ""
            Dim i = t.IndexOf("("c)
            Return If(i >= 0, t.Substring(0, i), t).Trim().ToUpperInvariant()
        End Function

        Public Function TypeArgs(t As String) As Integer()
            Dim m = Regex.Match(If(t, ""), "\(([^)]*)\)")
            If Not m.Success Then Return New Integer() {}
            Return m.Groups(1).Value.Split(","c).Select(Function(x) If(x.Trim().ToUpper() = "MAX", -1, CInt(Val(x)))).ToArray()
        End Function

        Public Function IsCharType(t As String) As Boolean
            Select Case BaseType(t)
                Case "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT", "SYSNAME", "XML", "UNIQUEIDENTIFIER" : Return True
            End Select
            Return False
        End Function

        ''' <summary>The .NET type a reader gives for a column declared with SQL Server type t.</summary>
        Public Function ClrType(t As String) As Type
            Select Case BaseType(t)
                Case "INT", "INTEGER" : Return GetType(Integer)
                Case "BIGINT" : Return GetType(Long)
                Case "SMALLINT" : Return GetType(Short)
                Case "TINYINT" : Return GetType(Byte)
                Case "BIT" : Return GetType(Boolean)
                Case "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY" : Return GetType(Decimal)
                Case "FLOAT", "DOUBLE" : Return GetType(Double)
                Case "REAL" : Return GetType(Single)
                Case "DATETIME", "DATE", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET" : Return GetType(DateTime)
                Case "UNIQUEIDENTIFIER" : Return GetType(Guid)
                Case "VARBINARY", "BINARY", "IMAGE", "BLOB", "TIMESTAMP", "ROWVERSION" : Return GetType(Byte())
                Case "" : Return Nothing
            End Select
            Return GetType(String)
        End Function

        ''' <summary>Converts a stored value to the column's .NET type; Nothing when it cannot.</summary>
        Public Function ConvertTo(v As Object, t As Type) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If t Is Nothing OrElse v.GetType() Is t Then Return v
            Try
                If t Is GetType(String) Then Return Str(v)
                If t Is GetType(DateTime) Then
                    Dim d As DateTime
                    Return If(TryDate(v, d), CObj(d), Nothing)
                End If
                If t Is GetType(Guid) Then Return If(TypeOf v Is Byte(), New Guid(CType(v, Byte())), New Guid(Str(v)))
                If t Is GetType(Boolean) Then
                    If TypeOf v Is String Then
                        Dim s = CStr(v).Trim().ToLowerInvariant()
                        If s = "true" OrElse s = "yes" Then Return True
                        If s = "false" OrElse s = "no" OrElse s = "" Then Return False
                    End If
                    Return Num(v) <> 0
                End If
                If t Is GetType(Byte()) Then Return If(TypeOf v Is String, Encoding.UTF8.GetBytes(CStr(v)), v)
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return If(t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single), Nothing, Convert.ChangeType(0, t))
                If t Is GetType(Decimal) Then Return If(TypeOf v Is Double, Convert.ToDecimal(CDbl(v)), Convert.ToDecimal(If(TypeOf v Is String, Num(v), v), Inv))
                If TypeOf v Is String Then v = Num(v)
                If t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Byte) Then v = Math.Round(Convert.ToDouble(v, Inv))
                Return Convert.ChangeType(v, t, Inv)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>T-SQL CAST/CONVERT to type t (with an optional CONVERT style).</summary>
        Public Function CastTo(v As Object, t As String, style As Object, tryOnly As Boolean) As Object
            If v Is Nothing Then Return Nothing
            Dim bt = BaseType(t), args = TypeArgs(t), st = If(style Is Nothing, -1, CInt(Num(style)))
            Try
                Select Case bt
                    Case "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT", "SYSNAME", "XML", "UNIQUEIDENTIFIER"
                        Dim s As String = Str(v), d As DateTime
                        If st >= 0 AndAlso TypeOf v Is String AndAlso Regex.IsMatch(s, "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$") AndAlso TryDate(s, d) Then s = StyleText(d, st)
                        If bt = "UNIQUEIDENTIFIER" Then s = New Guid(s).ToString().ToUpperInvariant()
                        Dim n = If(args.Length > 0, args(0), If(bt.EndsWith("CHAR"), 30, -1))
                        If bt.EndsWith("CHAR") AndAlso Not t.Contains("(") AndAlso n = 30 AndAlso s.Length > 30 Then Return s.Substring(0, 30)
                        Return If(n > 0 AndAlso s.Length > n, s.Substring(0, n), s)
                    Case "INT", "INTEGER", "BIGINT", "SMALLINT", "TINYINT"
                        If TypeOf v Is String Then
                            Dim l As Long
                            If Not Long.TryParse(CStr(v).Trim(), NumberStyles.AllowLeadingSign Or NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite, Inv, l) Then
                                If CStr(v).Trim() = "" Then Return 0L
                                Throw New SqlError("Conversion failed when converting the varchar value '" & CStr(v) & "' to data type int.")
                            End If
                            Return l
                        End If
                        ' No range check is made, so CAST(300 AS tinyint) gives 300 here, while
                        ' SQL Server raises an arithmetic overflow error.
                        Return CLng(Math.Truncate(Num(v)))
                    Case "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY"
                        Dim sc = If(bt.EndsWith("MONEY"), 4, If(args.Length > 1, args(1), 0))
                        ' The precision argument is ignored and the result is a Double, so
                        ' CAST(123.456 AS decimal(3,1)) gives 123.5 here. SQL Server raises an
                        ' arithmetic overflow for it and returns an exact decimal, not a float.
                        Return CDbl(Math.Round(CDec(Num(v)), sc, MidpointRounding.AwayFromZero))
                    Case "FLOAT", "REAL", "DOUBLE" : Return Num(v)
                    Case "BIT"
                        Return If(CBool(ConvertTo(v, GetType(Boolean))), 1L, 0L)
                    Case "DATETIME", "DATE", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET"
                        Dim d As DateTime
                        If TypeOf v Is String AndAlso (st = 101 OrElse st = 110 OrElse ((st = 20 OrElse st = 120) AndAlso Regex.IsMatch(CStr(v), "^\s*\d{1,2}[/-]\d{1,2}[/-]\d{4}"))) Then
                            d = DateTime.ParseExact(CStr(v).Trim(), {"M/d/yyyy", "M-d-yyyy", "M/d/yyyy HH:mm:ss"}, Inv, DateTimeStyles.AllowWhiteSpaces)
                        Else
                            d = ToDate(v)
                        End If
                        Return DateText(If(bt = "DATE", d.Date, d))
                    Case "VARBINARY", "BINARY", "IMAGE" : Return If(TypeOf v Is Byte(), v, Encoding.UTF8.GetBytes(Str(v)))
                End Select
                Return v
            Catch ex As Exception
                If tryOnly Then Return Nothing
                If TypeOf ex Is SqlError Then Throw
                Throw New SqlError("Conversion failed when converting the value '" & Str(v) & "' to data type " & t & ".")
            End Try
        End Function

        Private Function StyleText(d As DateTime, st As Integer) As String
            Select Case st
                Case 1 : Return d.ToString("MM/dd/yy", Inv)
                Case 3 : Return d.ToString("dd/MM/yy", Inv)
                Case 101 : Return d.ToString("MM/dd/yyyy", Inv)
                Case 103 : Return d.ToString("dd/MM/yyyy", Inv)
                Case 104 : Return d.ToString("dd.MM.yyyy", Inv)
                Case 105 : Return d.ToString("dd-MM-yyyy", Inv)
                Case 106 : Return d.ToString("dd MMM yyyy", Inv)
                Case 107 : Return d.ToString("MMM dd, yyyy", Inv)
                Case 108 : Return d.ToString("HH:mm:ss", Inv)
                Case 110 : Return d.ToString("MM-dd-yyyy", Inv)
                Case 111 : Return d.ToString("yyyy/MM/dd", Inv)
                Case 112 : Return d.ToString("yyyyMMdd", Inv)
                Case 23 : Return d.ToString("yyyy-MM-dd", Inv)
                Case 20, 120 : Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                Case 21, 121 : Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
                Case 126, 127 : Return d.ToString("yyyy-MM-ddTHH:mm:ss", Inv)
            End Select
            ' Styles with no case above, such as 102, fall back to this style-0 shape, whereas SQL
            ' Server formats each documented style its own way (102 is yyyy.mm.dd).
            Return d.ToString("MMM dd yyyy h:mmtt", Inv)
        End Function

        Private Function Part(p As Object) As String
            Select Case Str(p).Trim(""""c, "'"c, "["c, "]"c).ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return "y"
                Case "quarter", "qq", "q" : Return "q"
                Case "month", "mm", "m" : Return "m"
                Case "dayofyear", "dy", "y" : Return "dy"
                Case "day", "dd", "d" : Return "d"
                Case "week", "wk", "ww" : Return "wk"
                Case "weekday", "dw", "w" : Return "dw"
                Case "hour", "hh" : Return "h"
                Case "minute", "mi", "n" : Return "mi"
                Case "second", "ss", "s" : Return "s"
                Case "millisecond", "ms" : Return "ms"
            End Select
            Throw New SqlError("'" & Str(p) & "' is not a recognized datepart option.")
        End Function

        Private Function DatePart(p As String, d As DateTime) As Long
            Select Case p
                Case "y" : Return d.Year
                Case "q" : Return (d.Month + 2) \ 3
                Case "m" : Return d.Month
                Case "dy" : Return d.DayOfYear
                Case "d" : Return d.Day
                Case "wk" : Return EnUs.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday)
                ' Sunday is always 1 here because this code keeps no DATEFIRST setting; SQL Server
                ' numbers weekdays from SET DATEFIRST.
                Case "dw" : Return CInt(d.DayOfWeek) + 1
                Case "h" : Return d.Hour
                Case "mi" : Return d.Minute
                Case "s" : Return d.Second
            End Select
            Return d.Millisecond
        End Function

        Private Function DateDiff(p As String, a As DateTime, b As DateTime) As Long
            Select Case p
                Case "y" : Return b.Year - a.Year
                Case "q" : Return (b.Year * 4 + (b.Month - 1) \ 3) - (a.Year * 4 + (a.Month - 1) \ 3)
                Case "m" : Return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month)
                Case "d", "dy", "dw" : Return CLng((b.Date - a.Date).TotalDays)
                Case "wk" : Return CLng((b.Date.AddDays(-CInt(b.DayOfWeek)) - a.Date.AddDays(-CInt(a.DayOfWeek))).TotalDays) \ 7
                Case "h" : Return CLng(Math.Floor((b - a.Date).TotalHours) - Math.Floor((a - a.Date).TotalHours))
                Case "mi" : Return CLng(Math.Floor((b - a.Date).TotalMinutes) - Math.Floor((a - a.Date).TotalMinutes))
                Case "s" : Return CLng(Math.Floor((b - a.Date).TotalSeconds) - Math.Floor((a - a.Date).TotalSeconds))
            End Select
            Return CLng((b - a).TotalMilliseconds)
        End Function

        Private Function DateAdd(p As String, n As Double, d As DateTime) As DateTime
            Dim k = CInt(Math.Truncate(n))
            Select Case p
                Case "y" : Return d.AddYears(k)
                Case "q" : Return d.AddMonths(3 * k)
                Case "m" : Return d.AddMonths(k)
                Case "d", "dy", "dw" : Return d.AddDays(k)
                Case "wk" : Return d.AddDays(7 * k)
                Case "h" : Return d.AddHours(k)
                Case "mi" : Return d.AddMinutes(k)
                Case "s" : Return d.AddSeconds(k)
            End Select
            Return d.AddMilliseconds(k)
        End Function

        Private Function LikeToRegex(p As String) As String
            Dim sb As New StringBuilder("^")
            Dim i = 0
            While i < p.Length
                Dim c = p(i)
                If c = "%"c Then
                    sb.Append(".*")
                ElseIf c = "_"c Then
                    sb.Append(".")
                ElseIf c = "["c AndAlso p.IndexOf("]"c, i) > i Then
                    Dim j = p.IndexOf("]"c, i)
                    ' A caret inside brackets is escaped, so [^a] matches a caret or an a, whereas
                    ' in SQL Server's LIKE it matches any character but a.
                    sb.Append("[" & p.Substring(i + 1, j - i - 1).Replace("^", "\^").Replace("\", "\\") & "]")
                    i = j
                Else
                    sb.Append(Regex.Escape(c.ToString()))
                End If
                i += 1
            End While
            Return sb.ToString() & "$"
        End Function

        ''' <summary>Answers tf(name, args...). Arguments and result use SQLite's values (Long, Double, String, Byte(), Nothing).</summary>
        Public Function Invoke(name As String, a As Object()) As Object
            Dim nul = Function(i As Integer) i < a.Length AndAlso a(i) Is Nothing
            Select Case name
                Case "getdate" : Return DateText(DateTime.Now)
                Case "getutcdate" : Return DateText(DateTime.UtcNow)
                Case "newid" : Return Guid.NewGuid().ToString().ToUpperInvariant()
                Case "add"
                    If nul(0) OrElse nul(1) Then Return Nothing
                    If TypeOf a(0) Is String AndAlso TypeOf a(1) Is String Then Return CStr(a(0)) & CStr(a(1))
                    If IsNum(a(0)) AndAlso IsNum(a(1)) Then
                        If TypeOf a(0) Is Long AndAlso TypeOf a(1) Is Long Then Return CLng(a(0)) + CLng(a(1))
                        Return Num(a(0)) + Num(a(1))
                    End If
                    Dim d As Double
                    For Each x In a
                        ' A string that is not a number turns the sum into a concatenation, so 'a'
                        ' + 1 gives 'a1'. SQL Server instead converts the string to int and raises
                        ' a conversion error.
                        If TypeOf x Is String AndAlso Not Double.TryParse(CStr(x).Trim(), NumberStyles.Float, Inv, d) Then Return Str(a(0)) & Str(a(1))
                    Next
                    Return Num(a(0)) + Num(a(1))
                Case "cast", "convert" : Return CastTo(a(0), CStr(a(1)), If(a.Length > 2, a(2), Nothing), False)
                Case "try_cast", "try_convert" : Return CastTo(a(0), CStr(a(1)), If(a.Length > 2, a(2), Nothing), True)
                Case "cvt", "try_cvt" : Return CastTo(a(1), CStr(a(0)), If(a.Length > 2, a(2), Nothing), name = "try_cvt")
                Case "datepart", "datename"
                    If nul(1) Then Return Nothing
                    Dim p = Part(a(0)), d = ToDate(a(1))
                    If name = "datename" Then
                        If p = "m" Then Return d.ToString("MMMM", EnUs)
                        If p = "dw" Then Return d.ToString("dddd", EnUs)
                        Return DatePart(p, d).ToString(Inv)
                    End If
                    Return DatePart(p, d)
                Case "year", "month", "day"
                    If nul(0) Then Return Nothing
                    Return DatePart(name.Substring(0, 1), ToDate(a(0)))
                Case "datediff"
                    If nul(1) OrElse nul(2) Then Return Nothing
                    Return DateDiff(Part(a(0)), ToDate(a(1)), ToDate(a(2)))
                Case "dateadd"
                    If nul(1) OrElse nul(2) Then Return Nothing
                    Return DateText(DateAdd(Part(a(0)), Num(a(1)), ToDate(a(2))))
                Case "eomonth"
                    If nul(0) Then Return Nothing
                    Dim d = ToDate(a(0)).AddMonths(If(a.Length > 1, CInt(Num(a(1))), 0))
                    Return DateText(New DateTime(d.Year, d.Month, DateTime.DaysInMonth(d.Year, d.Month)))
                Case "isdate"
                    Dim d As DateTime
                    Return If(Not nul(0) AndAlso Str(a(0)).Trim() <> "" AndAlso TryDate(a(0), d), 1L, 0L)
                Case "isnumeric"
                    Dim d As Double
                    Return If(Not nul(0) AndAlso (IsNum(a(0)) OrElse Double.TryParse(Str(a(0)).Trim(), NumberStyles.Any, Inv, d)), 1L, 0L)
                Case "format"
                    If nul(0) Then Return Nothing
                    Dim ci = If(a.Length > 2 AndAlso Not nul(2), CultureInfo.GetCultureInfo(Str(a(2))), EnUs)
                    Dim d As DateTime
                    If TypeOf a(0) Is String AndAlso Regex.IsMatch(CStr(a(0)), "^\d{4}-\d\d-\d\d( \d\d:\d\d:\d\d)?$") AndAlso TryDate(a(0), d) Then Return d.ToString(Str(a(1)), ci)
                    If IsNum(a(0)) Then Return CDec(Num(a(0))).ToString(Str(a(1)), ci)
                    Return Nothing
                Case "round"
                    If nul(0) Then Return Nothing
                    Dim n = CInt(Num(a(1))), v = CDec(Num(a(0)))
                    If a.Length > 2 AndAlso Num(a(2)) <> 0 Then
                        Dim f = CDec(Math.Pow(10, n))
                        v = Math.Truncate(v * f) / f
                    ElseIf n >= 0 Then
                        v = Math.Round(v, n, MidpointRounding.AwayFromZero)
                    Else
                        Dim f = CDec(Math.Pow(10, -n))
                        v = Math.Round(v / f, 0, MidpointRounding.AwayFromZero) * f
                    End If
                    Return If(TypeOf a(0) Is Long, CObj(CLng(v)), CObj(CDbl(v)))
                Case "charindex"
                    If nul(0) OrElse nul(1) Then Return Nothing
                    Dim st = If(a.Length > 2, Math.Max(CInt(Num(a(2))) - 1, 0), 0), s = Str(a(1))
                    If st > s.Length Then Return 0L
                    Return CLng(s.IndexOf(Str(a(0)), st, StringComparison.OrdinalIgnoreCase) + 1)
                Case "patindex"
                    If nul(0) OrElse nul(1) Then Return Nothing
                    Dim m = Regex.Match(Str(a(1)), LikeToRegex(Str(a(0))).TrimStart("^"c).Replace(".*$", "").TrimStart("."c, "*"c), RegexOptions.IgnoreCase)
                    Return If(m.Success, CLng(m.Index + 1), 0L)
                Case "left", "right"
                    If nul(0) OrElse nul(1) Then Return Nothing
                    Dim s = Str(a(0)), n = Math.Max(0, Math.Min(CInt(Num(a(1))), s.Length))
                    Return If(name = "left", s.Substring(0, n), s.Substring(s.Length - n))
                Case "replace"
                    If nul(0) OrElse nul(1) OrElse nul(2) Then Return Nothing
                    If Str(a(1)) = "" Then Return Str(a(0))
                    Return Regex.Replace(Str(a(0)), Regex.Escape(Str(a(1))), Str(a(2)).Replace("$", "$$"), RegexOptions.IgnoreCase)
                Case "stuff"
                    If nul(0) OrElse nul(1) OrElse nul(2) Then Return Nothing
                    Dim s = Str(a(0)), st = CInt(Num(a(1))), ln = CInt(Num(a(2)))
                    If st < 1 OrElse st > s.Length OrElse ln < 0 Then Return Nothing
                    Return s.Substring(0, st - 1) & If(Str(a(3)), "") & s.Substring(Math.Min(s.Length, st - 1 + ln))
                Case "replicate"
                    If nul(0) OrElse nul(1) Then Return Nothing
                    Return String.Concat(Enumerable.Repeat(Str(a(0)), Math.Max(0, CInt(Num(a(1))))))
                Case "space" : Return New String(" "c, Math.Max(0, CInt(Num(a(0)))))
                Case "reverse" : Return If(nul(0), Nothing, StrReverse(Str(a(0))))
                Case "str"
                    If nul(0) Then Return Nothing
                    Dim ln = If(a.Length > 1, CInt(Num(a(1))), 10), dec = If(a.Length > 2, CInt(Num(a(2))), 0)
                    Dim s = Math.Round(CDec(Num(a(0))), dec, MidpointRounding.AwayFromZero).ToString("F" & dec, Inv)
                    Return If(s.Length > ln, New String("*"c, ln), s.PadLeft(ln))
                Case "quotename"
                    If nul(0) Then Return Nothing
                    Dim q = If(a.Length > 1, Str(a(1)), "[")
                    Dim c = If(q = "[" OrElse q = "]", "]", q)
                    ' Input longer than 128 characters is still quoted here, while SQL Server's
                    ' QUOTENAME returns NULL for it. Any quote other than a bracket also closes
                    ' with itself, so '(' gives (abc( where SQL Server gives (abc).
                    Return If(q = "]", "[", q) & Str(a(0)).Replace(c, c & c) & c
                Case "concat" : Return String.Concat(a.Select(Function(x) If(Str(x), "")))
                Case "choose"
                    Dim i = CInt(Num(a(0)))
                    Return If(i >= 1 AndAlso i < a.Length, a(i), Nothing)
                Case "power" : Return If(nul(0) OrElse nul(1), Nothing, CObj(Math.Pow(Num(a(0)), Num(a(1)))))
                Case "square" : Return If(nul(0), Nothing, CObj(Num(a(0)) * Num(a(0))))
                ' A negative argument gives NaN here (and LOG of 0 gives -Infinity), where SQL
                ' Server raises an invalid floating point operation error.
                Case "sqrt" : Return If(nul(0), Nothing, CObj(Math.Sqrt(Num(a(0)))))
                Case "exp" : Return If(nul(0), Nothing, CObj(Math.Exp(Num(a(0)))))
                Case "log" : Return If(nul(0), Nothing, CObj(If(a.Length > 1, Math.Log(Num(a(0)), Num(a(1))), Math.Log(Num(a(0))))))
                Case "log10" : Return If(nul(0), Nothing, CObj(Math.Log10(Num(a(0)))))
                Case "floor", "ceiling"
                    If nul(0) Then Return Nothing
                    Dim fl = If(name = "floor", Math.Floor(Num(a(0))), Math.Ceiling(Num(a(0))))
                    Return If(TypeOf a(0) Is Long, CObj(CLng(fl)), CObj(fl))
                Case "pi" : Return Math.PI
                ' Any seed argument is ignored, so RAND(5) changes from call to call, while SQL
                ' Server returns the same value for the same seed.
                Case "rand" : Return New Random().NextDouble()
                Case "typename" : Return Str(a(0)).Split("("c)(0).Trim().ToLowerInvariant()
                Case "typelen"
                    If Not IsCharType(Str(a(0))) OrElse BaseType(Str(a(0))) = "UNIQUEIDENTIFIER" Then Return Nothing
                    Dim ar = TypeArgs(Str(a(0)))
                    Return If(ar.Length > 0, CLng(ar(0)), If(BaseType(Str(a(0))).EndsWith("TEXT"), 2147483647L, 1L))
                Case "typeprec"
                    Dim ar = TypeArgs(Str(a(0)))
                    Select Case BaseType(Str(a(0)))
                        Case "INT", "INTEGER" : Return 10L
                        Case "BIGINT" : Return 19L
                        Case "SMALLINT" : Return 5L
                        Case "TINYINT" : Return 3L
                        Case "FLOAT" : Return 53L
                        Case "MONEY" : Return 19L
                        Case "DECIMAL", "NUMERIC" : Return If(ar.Length > 0, CLng(ar(0)), 18L)
                    End Select
                    Return Nothing
                Case "typescale"
                    Dim ar = TypeArgs(Str(a(0)))
                    Select Case BaseType(Str(a(0)))
                        Case "INT", "INTEGER", "BIGINT", "SMALLINT", "TINYINT" : Return 0L
                        Case "MONEY" : Return 4L
                        Case "DECIMAL", "NUMERIC" : Return If(ar.Length > 1, CLng(ar(1)), 0L)
                    End Select
                    Return Nothing
                ' The message stays set after the CATCH block ends, since only a later catch
                ' replaces it. SQL Server's ERROR_MESSAGE gives NULL outside a CATCH block.
                Case "error_message" : Return Runner.LastErrorMessage
                ' This is always 50000 once any error was caught, whereas SQL Server reports the
                ' caught error's own number.
                Case "error_number" : Return If(Runner.LastErrorMessage Is Nothing, Nothing, CObj(50000L))
            End Select
            If Runner.Current Is Nothing Then Throw New SqlError("'" & name & "' is not a recognized built-in function name.")
            Return Runner.Current.CallFunction(name, a)
        End Function
    End Module

    ''' <summary>An error raised the way SQL Server reports one.</summary>
    Public Class SqlError
        Inherits System.Data.Common.DbException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class
End Namespace
