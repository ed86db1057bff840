' Builds the DataTables behind the time-attendance reports from MasterDetails attendance rows,
' using either a set of Access month files or one SQL Server database, as chosen by gstrDBType.
' Each report function parses the same pipe-delimited request string. It then builds a date-range
' WHERE clause, adds an optional user list cleaned by fnSafeIdList, and fills one table through
' the shared master adapter. Most of them pass the listed date/time columns to
' subReportDatabaseFill_With_UTC_DateTime. With Access the same filter runs against every file
' returned by fnCreateListOfMonths, and the rows build up in one table; any exception makes a
' report function return Nothing.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports QuaviDex.modVarijabli
Imports System.Data.SqlClient

Partial Module modReports

    ''' <summary>
    ''' Adds to each MasterDetails row a RealWork value read from the Raboteno table, whose day
    ''' columns are named D plus the day number; rows are matched by user and, for SQL Server, also
    ''' by year and month.
    ''' </summary>
    Friend Function fnTAMaster2Report(strReportData As String) As DataTable
        'strReportData = Korisnik|Level|LongJazik|Filtri|ShortJazik|Reports.Name|ExportFolder|PodesuvanjaTA.Format|Var1|Var2|Datum1|Datum2
        '               (int)    (int)  (str)     (str)  (str)     (str)        (str)          (int)             (int)(int) 
        Try
            ' Split on "|" gives the fields listed above; indexes 10 and 11 must exist, or the
            ' resulting exception makes the function return Nothing.
            Dim strData() As String = Split(strReportData, "|") 'Razdeluv vo niza strData(0), strData(1),.... 
            ' Field 0 is compared with "User" below to decide whether the user list applies at
            ' all.
            Dim strTip As String = strData(0)
            ' Field 3 holds comma-separated user ids, or a value starting with "0" for no user
            ' restriction.
            Dim strKorisnici As String = strData(3)
            ' Dates must be in invariant M/d/yyyy form, so "3/5/2024" is 5 March 2024; any other
            ' shape throws and the function returns Nothing.
            Dim dateDatumOd As Date = Date.ParseExact(strData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateDatumDo As Date = Date.ParseExact(strData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtReportData As New DataTable, dtRaboteno As DataTable
            Dim listDatabases As New List(Of String)
            Dim SQLFilter As String, SQLFilterNastani As String, strFilter As String
            Dim stri As String

            dtReportData.TableName = "MasterDetails"
            ' For Access each entry is a database path covering one month of the range; the SQL
            ' Server branch never reads this list.
            listDatabases = fnCreateListOfMonths(dateDatumOd, dateDatumDo)
            If gstrDBType = "Access" Then
                ' With no month files there is nothing to query, so Access reports return Nothing
                ' rather than an empty table.
                If listDatabases.Count = 0 Then Return Nothing
            End If

            ' Separate filter for the Raboteno query; the same user restriction is appended to it
            ' below.
            SQLFilterNastani = " WHERE Kod = 1"
            If gstrDBType = "Access" Then
                ' Access needs #-delimited date literals in M/d/yyyy form; BETWEEN includes both
                ' end days.
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN #" & dateDatumOd.ToString("M/d/yyyy", CultureInfo.InvariantCulture) _
                                    & "# AND #" & dateDatumDo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                ' SQL Server gets culture-independent yyyy-MM-dd strings instead of # literals;
                ' both end days are still included.
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN '" & dateDatumOd.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) _
                                    & "' AND '" & dateDatumDo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If

            'Filter spored opsegot datumi
            If strTip = "User" Then
                ' Only the first character is tested. A leading "0" means all users, and anything
                ' else restricts the rows to the listed ids; an empty field throws and yields
                ' Nothing.
                Select Case strKorisnici(0).ToString
                    Case "0" ' Site organizaciona edinici
                    Case Else
                        ' fnSafeIdList keeps only integer ids, so the IN list never carries raw
                        ' text from the request.
                        SQLFilter = SQLFilter & " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(strKorisnici) & "))"
                        ' Raboteno gets the same restriction, so the in-memory lookups below see
                        ' only the chosen users.
                        SQLFilterNastani = SQLFilterNastani & " AND (Korisnik IN (" & fnSafeIdList(strKorisnici) & "))"

                End Select
            End If
            '===================================================================================================================================
            'Priprema na data
            '===================================================================================================================================
            If gstrDBType = "Access" Then
                ' Tracks the first file so that RealWork is added only once; adding the same
                ' column name a second time would throw and end the whole report with Nothing.
                Dim firstFile As Boolean = True
                For Each MasterDB In listDatabases
                    'Connekcija za den raspored
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MasterDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    ' The same filter runs against every month file; each file returns only the
                    ' dates it holds.
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")
                    stri = "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime"
                    ' Appends this file's rows to dtReportData, so the table grows across
                    ' iterations and holds every month when the loop ends.
                    subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, gaccdaMaster, Nothing)
                    If firstFile Then
                        ' Added after the first fill so the column joins the schema that fill
                        ' created; rows from later files get the column automatically.
                        dtReportData.Columns.Add("RealWork", Type.GetType("System.Int32"))
                        firstFile = False
                    End If

                    ' Raboteno is read again for each file, so the lookups use only the current
                    ' month's day values.
                    subSetdaNastani("SELECT * FROM Raboteno" & SQLFilterNastani)
                    dtRaboteno = New DataTable
                    gaccdaNastani.Fill(dtRaboteno)

                    ' Limits the update to rows dated from the first of this file's month onward,
                    ' leaving rows from earlier files with the values already set. Month and year
                    ' are cut from fixed positions at the end of the path, so a path ending
                    ' 2024_03.accdb gives the filter Datum >= '3/1/2024'.
                    For Each drReportData As DataRow In dtReportData.Select("Datum >= '" & CInt(Mid(MasterDB, MasterDB.Length - 7, 2)).ToString & "/1/" & Mid(MasterDB, MasterDB.Length - 12, 4) & "'")
                        ' FirstOrDefault takes the first Raboteno row for the user; getting no row
                        ' means nothing is recorded for that user in this file.
                        Dim drRaboteno As DataRow = dtRaboteno.Select("Korisnik = " & CInt(drReportData("Korisnik")).ToString).FirstOrDefault()
                        If IsNothing(drRaboteno) Then
                            ' Missing Raboteno data counts as zero rather than leaving a null in
                            ' the report.
                            drReportData("RealWork") = 0
                        Else
                            ' Picks the day column for the row's date, so a row dated the 14th
                            ' reads D14.
                            drReportData("RealWork") = CInt(drRaboteno("D" & CType(drReportData("Datum"), Date).Day.ToString))
                        End If
                    Next
                    dtRaboteno = Nothing
                Next
            Else
                ' All dates live in one database here, so a single query replaces the per-file
                ' loop.
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")

                stri = "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime"
                ' The SQL adapter goes in the second slot, and the Access slot is left Nothing.
                subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, Nothing, gsqldaMaster)
                ' Added once here, after the single fill has created the schema.
                dtReportData.Columns.Add("RealWork", Type.GetType("System.Int32"))

                ' Narrowing Raboteno by the year span keeps the fetch small; for example,
                ' 12/15/2023 to 1/10/2024 fetches Godina 2023 and 2024, and the exact month is
                ' matched per row below.
                subSetdaNastani("SELECT * FROM Raboteno" & SQLFilterNastani & " AND (Godina BETWEEN " & dateDatumOd.Year.ToString & " AND " & dateDatumDo.Year.ToString & ")")

                dtRaboteno = New DataTable
                gsqldaNastani.Fill(dtRaboteno)
                ' Each row's own date drives its match, since one table may span several months
                ' and years.
                For Each drReportData As DataRow In dtReportData.Rows
                    Dim RabotenoDatum As Date = CType(drReportData("Datum"), Date)
                    ' The match needs user, year and month together, because Raboteno rows for
                    ' different months share one table here.
                    Dim drRaboteno As DataRow = dtRaboteno.Select("(Korisnik = " & CInt(drReportData("Korisnik")).ToString & ") AND (Godina = " & RabotenoDatum.Year.ToString & ") AND (Mesec = " & RabotenoDatum.Month.ToString & ")").FirstOrDefault()
                    If IsNothing(drRaboteno) Then
                        drReportData("RealWork") = 0
                    Else
                        ' For example, a row dated 1/10/2024 reads D10 from the user's row with
                        ' Godina 2024 and Mesec 1.
                        drReportData("RealWork") = CInt(drRaboteno("D" & RabotenoDatum.Day.ToString))
                    End If
                Next

                dtRaboteno = Nothing
            End If

            Return dtReportData
        Catch ex As Exception
            ' Every failure, from parsing to database access, ends here, so callers must test the
            ' result for Nothing.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the raw daily attendance rows, including the HalfDay, Absent and WeeklyOff fields,
    ''' for the range and users, with no computed columns added.
    ''' </summary>
    Friend Function fnTAAttendanceReport(strReportData As String) As DataTable
        'strReportData = Korisnik|Level|LongJazik|Filtri|ShortJazik|Reports.Name|ExportFolder|PodesuvanjaTA.Format|Var1|Var2|Datum1|Datum2
        '               (int)    (int)  (str)     (str)  (str)     (str)        (str)          (int)             (int)(int) 
        Try
            Dim strData() As String = Split(strReportData, "|") 'Razdeluv vo niza strData(0), strData(1),.... 
            Dim strTip As String = strData(0)
            Dim strKorisnici As String = strData(3)
            Dim dateDatumOd As Date = Date.ParseExact(strData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateDatumDo As Date = Date.ParseExact(strData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtReportData As New DataTable
            Dim listDatabases As New List(Of String)
            Dim SQLFilter As String, strFilter As String, stri As String

            dtReportData.TableName = "MasterDetails"
            listDatabases = fnCreateListOfMonths(dateDatumOd, dateDatumDo)
            If gstrDBType = "Access" Then
                If listDatabases.Count = 0 Then Return Nothing
            End If

            If gstrDBType = "Access" Then
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN #" & dateDatumOd.ToString("M/d/yyyy", CultureInfo.InvariantCulture) _
                                    & "# AND #" & dateDatumDo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN '" & dateDatumOd.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) _
                                    & "' AND '" & dateDatumDo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If

            'Filter spored opsegot datumi
            If strTip = "User" Then
                Select Case strKorisnici(0).ToString
                    Case "0" ' Site organizaciona edinici
                    Case Else
                        ' Only the MasterDetails query exists in this report, so only one filter
                        ' gets the user list.
                        SQLFilter = SQLFilter & " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(strKorisnici) & "))"
                End Select
            End If
            '===================================================================================================================================
            'Priprema na data
            '===================================================================================================================================
            If gstrDBType = "Access" Then
                ' Each month file appends its rows to the same table, which keeps the name
                ' MasterDetails.
                For Each MasterDB In listDatabases

                    'Connekcija za den raspored
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MasterDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    'Select all information from database
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.HalfDay, MasterDetails.Absent, MasterDetails.WeeklyOff, MasterDetails.TotalWork FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")
                    stri = "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime"
                    subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, gaccdaMaster, Nothing)
                Next
            Else
                ' One query covers the whole range on SQL Server.
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.HalfDay, MasterDetails.Absent, MasterDetails.WeeklyOff, MasterDetails.TotalWork FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")
                'Select all information from database
                stri = "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime"
                subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, Nothing, gsqldaMaster)
            End If

            Return dtReportData
        Catch ex As Exception
            ' Any failure returns Nothing, so callers must check the result before binding it to a
            ' report.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns only user and date for the days where MasterDetails has Absent equal to 202 or
    ''' WeeklyOff equal to 203.
    ''' </summary>
    Friend Function fnTAAbsent2Report(strReportData As String) As DataTable
        'strReportData = Korisnik|Level|LongJazik|Filtri|ShortJazik|Reports.Name|ExportFolder|PodesuvanjaTA.Format|Var1|Var2|Datum1|Datum2
        '               (int)    (int)  (str)     (str)  (str)     (str)        (str)          (int)             (int)(int) 
        Try
            Dim strData() As String = Split(strReportData, "|") 'Razdeluv vo niza strData(0), strData(1),.... 
            Dim strTip As String = strData(0)
            Dim strKorisnici As String = strData(3)
            Dim dateDatumOd As Date = Date.ParseExact(strData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateDatumDo As Date = Date.ParseExact(strData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtReportData As New DataTable
            Dim listDatabases As New List(Of String)
            Dim SQLFilter As String, strFilter As String, stri As String

            dtReportData.TableName = "MasterDetails"
            listDatabases = fnCreateListOfMonths(dateDatumOd, dateDatumDo)
            If gstrDBType = "Access" Then
                If listDatabases.Count = 0 Then Return Nothing
            End If
            If gstrDBType = "Access" Then
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN #" & dateDatumOd.ToString("M/d/yyyy", CultureInfo.InvariantCulture) _
                                    & "# AND #" & dateDatumDo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN '" & dateDatumOd.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) _
                                    & "' AND '" & dateDatumDo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If

            'Filter spored opsegot datumi
            If strTip = "User" Then
                Select Case strKorisnici(0).ToString
                    Case "0" ' Site organizaciona edinici
                    Case Else
                        SQLFilter = SQLFilter & " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(strKorisnici) & "))"
                End Select
            End If
            ' Appended after the date and user conditions so it is ANDed with them; the outer
            ' parentheses keep the OR from widening the date range.
            SQLFilter = SQLFilter & " AND ((Absent = 202) OR (WeeklyOff = 203))"
            '===================================================================================================================================
            'Priprema na data
            '===================================================================================================================================
            If gstrDBType = "Access" Then
                For Each MasterDB In listDatabases

                    'Connekcija za den raspored
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MasterDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    'Select all information from database
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")
                    ' Only Datum is listed, because no time columns are selected in this report.
                    stri = "MasterDetails.Datum"
                    subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, gaccdaMaster, Nothing)
                Next
            Else
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")
                'Select all information from database

                stri = "MasterDetails.Datum"
                ' The single SQL Server fill gives the same two columns as the Access loop.
                subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, Nothing, gsqldaMaster)
            End If

            Return dtReportData
        Catch ex As Exception
            ' Any failure returns Nothing instead of a partial table.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns daily rows with in/out times, total work, the early and late arrival and departure
    ''' fields and the half-day mark.
    ''' </summary>
    Friend Function fnTAInOutReport(strReportData As String) As DataTable
        'strReportData = Korisnik|Level|LongJazik|Filtri|ShortJazik|Reports.Name|ExportFolder|PodesuvanjaTA.Format|Var1|Var2|Datum1|Datum2
        '               (int)    (int)  (str)     (str)  (str)     (str)        (str)          (int)             (int)(int) 
        Try
            Dim strData() As String = Split(strReportData, "|") 'Razdeluv vo niza strData(0), strData(1),.... 
            Dim strTip As String = strData(0)
            Dim strKorisnici As String = strData(3)
            Dim dateDatumOd As Date = Date.ParseExact(strData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateDatumDo As Date = Date.ParseExact(strData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtReportData As New DataTable
            Dim listDatabases As New List(Of String)
            Dim SQLFilter As String, strFilter As String, stri As String

            dtReportData.TableName = "MasterDetails"
            listDatabases = fnCreateListOfMonths(dateDatumOd, dateDatumDo)
            If gstrDBType = "Access" Then
                If listDatabases.Count = 0 Then Return Nothing
            End If

            If gstrDBType = "Access" Then
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN #" & dateDatumOd.ToString("M/d/yyyy", CultureInfo.InvariantCulture) _
                                    & "# AND #" & dateDatumDo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN '" & dateDatumOd.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) _
                                    & "' AND '" & dateDatumDo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If

            'Filter spored opsegot datumi
            If strTip = "User" Then
                Select Case strKorisnici(0).ToString
                    Case "0" ' Site organizaciona edinici
                    Case Else
                        SQLFilter = SQLFilter & " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(strKorisnici) & "))"
                End Select
            End If
            '===================================================================================================================================
            'Priprema na data
            '===================================================================================================================================
            If gstrDBType = "Access" Then
                For Each MasterDB In listDatabases

                    'Connekcija za den raspored
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MasterDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    'Select all information from database
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork, MasterDetails.EarlyArrival, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.LateDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")
                    stri = "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime"
                    ' Rows from each month file build up in one table.
                    subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, gaccdaMaster, Nothing)
                Next
            Else
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork, MasterDetails.EarlyArrival, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.LateDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & SQLFilter & " ORDER BY MasterDetails.Datum")
                'Select all information from database
                stri = "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime"
                subReportDatabaseFill_With_UTC_DateTime(dtReportData, stri, Nothing, gsqldaMaster)
            End If

            ' The table is renamed InOut just before returning, replacing the MasterDetails name
            ' set at the start.
            dtReportData.TableName = "InOut"
            Return dtReportData
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns per-day rows of total work, late arrival, early departure and half-day mark for each
    ''' user, and publishes the range text in gstrRepFilter.
    ''' </summary>
    Friend Function fnTASummaryReport(strReportData As String) As DataTable
        'strReportData = Korisnik|Level|LongJazik|Filtri|ShortJazik|Reports.Name|ExportFolder|PodesuvanjaTA.Format|Var1|Var2|Datum1|Datum2
        '               (int)    (int)  (str)     (str)  (str)     (str)        (str)          (int)             (int)(int) 
        Try
            Dim strData() As String = Split(strReportData, "|") 'Razdeluv vo niza strData(0), strData(1),.... 
            Dim strTip As String = strData(0)
            Dim strKorisnici As String = strData(3)
            Dim dateDatumOd As Date = Date.ParseExact(strData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateDatumDo As Date = Date.ParseExact(strData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtReportData As New DataTable
            Dim listDatabases As New List(Of String)
            Dim SQLFilter As String, strFilter As String

            listDatabases = fnCreateListOfMonths(dateDatumOd, dateDatumDo)
            If gstrDBType = "Access" Then
                If listDatabases.Count = 0 Then Return Nothing
            End If

            If gstrDBType = "Access" Then
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN #" & dateDatumOd.ToString("M/d/yyyy", CultureInfo.InvariantCulture) _
                                    & "# AND #" & dateDatumDo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                SQLFilter = " WHERE MasterDetails.Datum BETWEEN '" & dateDatumOd.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) _
                                    & "' AND '" & dateDatumDo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If

            'Filter spored opsegot datumi
            If strTip = "User" Then
                Select Case strKorisnici(0).ToString
                    Case "0" ' Site organizaciona edinici
                    Case Else
                        SQLFilter = SQLFilter & " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(strKorisnici) & "))"
                End Select
            End If

            ' Set before any data is loaded, so the global holds the new range even if loading
            ' fails. Day comes first, for example "1/3/2024 - 31/3/2024" for March 2024, and "/"
            ' takes the current culture's date separator.
            gstrRepFilter = Format(dateDatumOd, "d/M/yyyy") & " - " & Format(dateDatumDo, "d/M/yyyy")

            '===================================================================================================================================
            'Priprema na data
            '===================================================================================================================================
            If gstrDBType = "Access" Then
                For Each MasterDB In listDatabases
                    'Connekcija
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MasterDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    'Select all information from database
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.TotalWork, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & SQLFilter)
                    ' Plain Fill with no time-column handling and no ORDER BY; each month file
                    ' appends its rows to the same table.
                    gaccdaMaster.Fill(dtReportData)
                Next
            Else
                'Select all information from database
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.TotalWork, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & SQLFilter)
                ' On SQL Server the single fill gives the same columns as the Access loop.
                gsqldaMaster.Fill(dtReportData)
            End If

            ' The table name is set only here, after filling, so it is named Summary when
            ' returned.
            dtReportData.TableName = "Summary"
            Return dtReportData
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds a report and writes it to a file for the printer and screen destinations; the email
    ''' destination takes no action in this routine.
    ''' </summary>
    Private Sub subShowReport(intDestination As Integer, intFileType As Integer, strFolder As String, Jazik As String, dateFrom As Date, dateTo As Date)
        ' With Resume Next a failing step is skipped and the next one runs, so Close and the reset
        ' of gdsReport still happen after an error.
        On Error Resume Next
        Select Case intDestination
            Case reDestEmail 'enumReportDestionation.enumEmail:

            Case reDestPrinter, reDestScreen 'enumReportDestionation.enumPrinter, enumReportDestionation.enumScreen:
                Dim rRepDoc As New ReportDocument

                ' subMakeReport prepares rRepDoc for the language and date range before
                ' fnSaveReportToFile writes it with the chosen file type and folder.
                Call subMakeReport(rRepDoc, Jazik, dateFrom, dateTo)
                Call fnSaveReportToFile(rRepDoc, intFileType, strFolder)

                ' Closing after the save releases the report document.
                rRepDoc.Close()
        End Select
        ' Clears the shared report dataset for every destination, including email.
        gdsReport = Nothing
    End Sub

    ''' <summary>
    ''' Adds the year and month of dateFrom to a filter. An empty Q starts a WHERE clause; otherwise
    ''' Q must already hold one. For example, "" with 15 March 2024 gives " WHERE Godina = 2024 AND
    ''' Mesec = 3".
    ''' </summary>
    Private Function fnAddSQLFilterPrvMesec(Q As String, dateFrom As Date) As String
        If Q.Length = 0 Then
            fnAddSQLFilterPrvMesec = " WHERE Godina = " & dateFrom.Year.ToString & " AND Mesec = " & dateFrom.Month.ToString
        Else
            fnAddSQLFilterPrvMesec = Q & " AND Godina = " & dateFrom.Year.ToString & " AND Mesec = " & dateFrom.Month.ToString
        End If
    End Function

    ''' <summary>
    ''' Same as the previous helper but takes dateTo; " WHERE Kod = 1" with 10 January 2024 gives "
    ''' WHERE Kod = 1 AND Godina = 2024 AND Mesec = 1".
    ''' </summary>
    Private Function fnAddSQLFilterVtorMesec(Q As String, dateTo As Date) As String
        If Q.Length = 0 Then
            fnAddSQLFilterVtorMesec = " WHERE Godina = " & dateTo.Year.ToString & " AND Mesec = " & dateTo.Month.ToString
        Else
            fnAddSQLFilterVtorMesec = Q & " AND Godina = " & dateTo.Year.ToString & " AND Mesec = " & dateTo.Month.ToString
        End If
    End Function

    ''' <summary>
    ''' Turns comma-separated text into an SQL IN list of integers and drops every item that does
    ''' not parse; " 12, x,07" gives "12,7".
    ''' </summary>
    Private Function fnSafeIdList(strIds As String) As String
        Dim listIds As New List(Of String)
        For Each strId As String In Split(strIds, ",")
            Dim intId As Integer
            ' Writing the parsed value back with ToString strips spaces and leading zeros, so only
            ' digits and an optional minus sign reach the SQL.
            If Integer.TryParse(Trim(strId), intId) Then listIds.Add(intId.ToString)
        Next
        ' With no valid ids, "NULL" keeps the IN clause valid SQL, and IN (NULL) matches no rows,
        ' so the report comes back empty instead of failing.
        If listIds.Count = 0 Then Return "NULL"
        Return String.Join(",", listIds)
    End Function

End Module
