' Part of the SQL Server stand-in: the T-SQL date functions given to SQLite (CONVERT of dates with a
' style, DATEADD, DATEDIFF, DATEPART), working on dates kept as text "yyyy-MM-dd HH:mm:ss".
Imports System.Globalization
Imports Mono.Data.Sqlite

''' <summary>
''' Only dw names weekday here. SQL Server also accepts w, as well as the microsecond, nanosecond
''' and iso_week parts; this stub rejects all of these with the exception below.
''' </summary>
Friend NotInheritable Class SqlFunkcii

    Private Shared mblnRegistrirani As Boolean

    Friend Shared Sub subRegisterFunctions()
        If mblnRegistrirani Then Return
        SqliteFunction.RegisterFunction(GetType(TsqlDatetime))
        SqliteFunction.RegisterFunction(GetType(TsqlFormat))
        SqliteFunction.RegisterFunction(GetType(TsqlDateAdd))
        SqliteFunction.RegisterFunction(GetType(TsqlDateDiff))
        SqliteFunction.RegisterFunction(GetType(TsqlDatePart))
        mblnRegistrirani = True
    End Sub

    ''' <summary>Reads a date written in a CONVERT style (101 US, 103 British, 104 German, 112 ISO ...).</summary>
    Friend Shared Function fnDatumSoStil(strTekst As String, intStil As Integer, ByRef d As Date) As Boolean
        Dim arrFormati As String() = Nothing
        Select Case intStil
            Case 1, 101 : arrFormati = {"MM/dd/yy", "MM/dd/yyyy", "M/d/yyyy", "M/d/yyyy H:mm:ss"}
            Case 3, 103 : arrFormati = {"dd/MM/yy", "dd/MM/yyyy", "d/M/yyyy", "d/M/yyyy H:mm:ss"}
            Case 4, 104 : arrFormati = {"dd.MM.yy", "dd.MM.yyyy", "d.M.yyyy", "d.M.yyyy H:mm:ss"}
            Case 105 : arrFormati = {"dd-MM-yyyy"}
            Case 112 : arrFormati = {"yyyyMMdd"}
        End Select
        If arrFormati IsNot Nothing AndAlso Date.TryParseExact(strTekst.Trim(), arrFormati, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
        Return SqlVrednosti.fnParseDatum(strTekst, d)
    End Function

    Friend Shared Function fnDatum(obj As Object, ByRef d As Date) As Boolean
        If obj Is Nothing OrElse TypeOf obj Is DBNull Then Return False
        If TypeOf obj Is Date Then
            d = CDate(obj)
            Return True
        End If
        If TypeOf obj Is Long OrElse TypeOf obj Is Double Then
            ' A number is days since 1900-01-01, as SQL Server converts it.
            d = New Date(1900, 1, 1).AddDays(Convert.ToDouble(obj))
            Return True
        End If
        Return SqlVrednosti.fnParseDatum(Convert.ToString(obj, CultureInfo.InvariantCulture), d)
    End Function

    Friend Shared Function fnDel(strDel As String) As String
        Select Case strDel.Trim().Trim("'"c).ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "year"
            Case "quarter", "qq", "q" : Return "quarter"
            Case "month", "mm", "m" : Return "month"
            Case "dayofyear", "dy", "y" : Return "dayofyear"
            Case "day", "dd", "d" : Return "day"
            Case "week", "wk", "ww" : Return "week"
            Case "weekday", "dw" : Return "weekday"
            Case "hour", "hh" : Return "hour"
            Case "minute", "mi", "n" : Return "minute"
            Case "second", "ss", "s" : Return "second"
            Case "millisecond", "ms" : Return "millisecond"
        End Select
        Throw New ArgumentException("'" & strDel & "' is not a recognized datepart option.")
    End Function

End Class

''' <summary>TSQL_DATETIME(x, samo_datum): CONVERT/CAST to datetime (or date) of any value.</summary>
<SqliteFunction(Name:="TSQL_DATETIME", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class TsqlDatetime
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d As Date
        ' Text that cannot be read gives NULL in this stub, as TRY_CONVERT does. SQL Server's
        ' CONVERT and CAST to datetime raise a conversion error instead.
        If Not SqlFunkcii.fnDatum(args(0), d) Then Return DBNull.Value
        If Convert.ToInt64(args(1)) = 1 Then d = d.Date
        Return SqlVrednosti.fnDatumTekst(d)
    End Function
End Class

''' <summary>TSQL_FORMAT(x, style): CONVERT(varchar, date, style).</summary>
<SqliteFunction(Name:="TSQL_FORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class TsqlFormat
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d As Date
        If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return DBNull.Value
        If TypeOf args(0) Is Long OrElse TypeOf args(0) Is Double OrElse Not SqlFunkcii.fnDatum(args(0), d) Then Return Convert.ToString(args(0), CultureInfo.InvariantCulture)
        Dim strFormat As String
        Select Case Convert.ToInt32(args(1))
            Case 1 : strFormat = "MM/dd/yy"
            Case 101 : strFormat = "MM/dd/yyyy"
            Case 2 : strFormat = "yy.MM.dd"
            Case 102 : strFormat = "yyyy.MM.dd"
            Case 3 : strFormat = "dd/MM/yy"
            Case 103 : strFormat = "dd/MM/yyyy"
            Case 4 : strFormat = "dd.MM.yy"
            Case 104 : strFormat = "dd.MM.yyyy"
            Case 105 : strFormat = "dd-MM-yyyy"
            Case 8, 108, 24 : strFormat = "HH:mm:ss"
            Case 112 : strFormat = "yyyyMMdd"
            Case 114 : strFormat = "HH:mm:ss:fff"
            Case 20, 120 : strFormat = "yyyy-MM-dd HH:mm:ss"
            Case 21, 121, 25 : strFormat = "yyyy-MM-dd HH:mm:ss.fff"
            Case 23 : strFormat = "yyyy-MM-dd"
            Case 126 : strFormat = "yyyy-MM-ddTHH:mm:ss.fff"
            ' An unknown style falls back to this default here. SQL Server rejects a style number
            ' that it does not support for dates with an error.
            Case Else : strFormat = "MMM d yyyy h:mmtt"
        End Select
        Return d.ToString(strFormat, CultureInfo.InvariantCulture)
    End Function
End Class

''' <summary>TSQL_DATEADD(part, n, date).</summary>
<SqliteFunction(Name:="TSQL_DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class TsqlDateAdd
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d As Date
        If args(1) Is Nothing OrElse TypeOf args(1) Is DBNull OrElse Not SqlFunkcii.fnDatum(args(2), d) Then Return DBNull.Value
        Dim n As Integer = CInt(Math.Truncate(Convert.ToDouble(args(1), CultureInfo.InvariantCulture)))
        Select Case SqlFunkcii.fnDel(Convert.ToString(args(0)))
            Case "year" : d = d.AddYears(n)
            Case "quarter" : d = d.AddMonths(3 * n)
            Case "month" : d = d.AddMonths(n)
            Case "week" : d = d.AddDays(7 * n)
            Case "hour" : d = d.AddHours(n)
            Case "minute" : d = d.AddMinutes(n)
            Case "second" : d = d.AddSeconds(n)
            Case "millisecond" : d = d.AddMilliseconds(n)
            Case Else : d = d.AddDays(n)
        End Select
        Return SqlVrednosti.fnDatumTekst(d)
    End Function
End Class

''' <summary>TSQL_DATEDIFF(part, start, end): boundaries crossed, as SQL Server counts them.</summary>
<SqliteFunction(Name:="TSQL_DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class TsqlDateDiff
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d1, d2 As Date
        If Not SqlFunkcii.fnDatum(args(1), d1) OrElse Not SqlFunkcii.fnDatum(args(2), d2) Then Return DBNull.Value
        Select Case SqlFunkcii.fnDel(Convert.ToString(args(0)))
            ' Results are Long here. A span too large for int, such as seconds over about 68
            ' years, is still returned, where SQL Server's DATEDIFF raises an overflow error.
            Case "year" : Return CLng(d2.Year - d1.Year)
            Case "quarter" : Return CLng((d2.Year * 4 + (d2.Month - 1) \ 3) - (d1.Year * 4 + (d1.Month - 1) \ 3))
            Case "month" : Return CLng((d2.Year * 12 + d2.Month) - (d1.Year * 12 + d1.Month))
            Case "week" : Return CLng((d2.Date.AddDays(-CInt(d2.DayOfWeek)) - d1.Date.AddDays(-CInt(d1.DayOfWeek))).TotalDays / 7)
            Case "hour" : Return CLng(Math.Floor((d2 - New Date(1900, 1, 1)).TotalHours) - Math.Floor((d1 - New Date(1900, 1, 1)).TotalHours))
            Case "minute" : Return CLng(Math.Floor((d2 - New Date(1900, 1, 1)).TotalMinutes) - Math.Floor((d1 - New Date(1900, 1, 1)).TotalMinutes))
            Case "second" : Return CLng(Math.Floor((d2 - New Date(1900, 1, 1)).TotalSeconds) - Math.Floor((d1 - New Date(1900, 1, 1)).TotalSeconds))
            Case "millisecond" : Return CLng((d2 - d1).TotalMilliseconds)
            Case Else : Return CLng((d2.Date - d1.Date).TotalDays)
        End Select
    End Function
End Class

''' <summary>TSQL_DATEPART(part, date).</summary>
<SqliteFunction(Name:="TSQL_DATEPART", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class TsqlDatePart
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d As Date
        If Not SqlFunkcii.fnDatum(args(1), d) Then Return DBNull.Value
        Select Case SqlFunkcii.fnDel(Convert.ToString(args(0)))
            Case "year" : Return CLng(d.Year)
            Case "quarter" : Return CLng((d.Month - 1) \ 3 + 1)
            Case "month" : Return CLng(d.Month)
            Case "dayofyear" : Return CLng(d.DayOfYear)
            ' Weeks start on Sunday and weekday counts Sunday as 1, fixed as under SQL Server's
            ' default US setting. SET DATEFIRST changes both in SQL Server but has no effect in
            ' this stub.
            Case "week" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
            Case "weekday" : Return CLng(d.DayOfWeek) + 1
            Case "hour" : Return CLng(d.Hour)
            Case "minute" : Return CLng(d.Minute)
            Case "second" : Return CLng(d.Second)
            Case "millisecond" : Return CLng(d.Millisecond)
            Case Else : Return CLng(d.Day)
        End Select
    End Function
End Class
