Imports QuaviDex.modDatabase
Imports QuaviDex.modVarijabli
Imports QuaviDex.modFunkcii

Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Imports System.Net.Mail

Partial Module modReports

#Region "Time Atendance"
    ''' <summary>
    ''' Three time-attendance report builders share one pattern. Each parses a pipe-separated
    ''' strReport selector and builds a row filter for gdtUsers and gdtDepartments plus a SQL WHERE
    ''' clause over MasterDetails for the date range. It then copies the filtered users and
    ''' departments into a fresh gdsReport, fills a MasterDetails table from the database and
    ''' finally calls subShowReport. gstrReport, gdsReport, gstrReportTitle and gstrRepFilter are
    ''' all assigned before that call, so it has to stay last. For Access the rows are read file by
    ''' file from the list fnCreateListOfMonths returns, repointing gaccConnectionNastani each time;
    ''' otherwise one query runs through gsqldaMaster.
    ''' </summary>
    Friend Sub subTAAttendance(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        Try
            Dim arrReports() As String
            ' Segments are positional: index 0 picks user or department mode, index 3 holds a
            ' comma list of user ids and index 4 a comma list of department ids. For example
            ' "User|a|b|3,7|0" gives arrPar1 "User", arrPar4 "3,7" and arrPar5 "0". A selector
            ' with fewer than five segments throws here and ends in the Catch with no report.
            arrReports = Split(strReport, "|")
            Dim arrPar1 As String = arrReports(0)
            Dim arrPar4 As String = arrReports(3)
            Dim arrPar5 As String = arrReports(4)
            Dim lstFiles As New List(Of String)
            ' Built before the database check so the Access branch can stop early; the same list
            ' later supplies one Data Source per loop pass.
            lstFiles = fnCreateListOfMonths(dateFrom, dateTo)

            ' With Access and an empty list there is nothing to read, so the method returns before
            ' any global is assigned and the previous report settings stay as they were.
            If gstrDBType = "Access" Then
                If lstFiles.Count = 0 Then
                    Exit Sub
                End If
            End If

            gstrReport = "crAttendance.rpt"
            gdsReport = New DataSet
            ' strFilter is a DataView row filter over gdtUsers, strFilter2 a SQL WHERE clause over
            ' MasterDetails and strFilter3 a row filter over gdtDepartments; only users with FCard
            ' = 0 are ever copied.
            Dim strFilter As String = "(FCard = 0)"
            Dim strFilter2 As String
            If gstrDBType = "Access" Then
                ' Access needs #M/d/yyyy# literals while the other branch uses quoted yyyy-MM-dd
                ' text; both use the invariant culture so the literal does not depend on regional
                ' settings, and BETWEEN includes both end dates.
                strFilter2 = " WHERE MasterDetails.Datum BETWEEN #" & dateFrom.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & dateTo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                strFilter2 = " WHERE MasterDetails.Datum BETWEEN '" & dateFrom.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If
            Dim strFilter3 As String = ""
            Select Case arrPar1
                Case "User"
                    ' Only the first character of arrPar4 is tested, so any list starting with "0"
                    ' means all users and leaves both filters unchanged; an empty arrPar4 throws
                    ' here and is logged.
                    Select Case arrPar4(0).ToString
                        Case "0"
                            ' Resource keys are the base name followed by Jazik, so Jazik "EN"
                            ' looks up "TAAllUsersAttendanceReportEN"; a missing key gives
                            ' Nothing, which concatenates as empty text.
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAAllUsersAttendanceReport" & Jazik)
                        Case Else
                            ' The id list is spliced into both filters as is, so "3,7" yields
                            ' (RedBr IN (3,7)) for the users view and (MasterDetails.Korisnik IN
                            ' (3,7)) for the query.
                            strFilter = strFilter & " AND (RedBr IN (" & arrPar4 & "))"
                            strFilter2 = strFilter2 & " AND (MasterDetails.Korisnik IN (" & arrPar4 & "))"

                            Dim arrUsers() As String
                            arrUsers = Split(arrPar4, ",")
                            Dim lstUsers As List(Of String)
                            lstUsers = New List(Of String)
                            For Each user In arrUsers
                                Dim dr As DataRow
                                ' Rows.Find searches the primary key of gdtUsers, so that table
                                ' must have one; CInt throws on a non-numeric id, and an id with
                                ' no matching row is only left out of the title.
                                dr = gdtUsers.Rows.Find(CInt(user))
                                If Not dr Is Nothing Then
                                    lstUsers.Add(dr.Item("Name").ToString)
                                End If
                            Next
                            ' The singular or plural title depends on a comma in the id list, not
                            ' on how many names were found; the found names are joined with commas
                            ' after the resource text.
                            If arrPar4.Contains(",") Then
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TAUsersAttendanceReport" & Jazik) & " - " & Join(lstUsers.ToArray, ",")
                            Else
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TASingleUserAttendanceReport" & Jazik) & " - " & Join(lstUsers.ToArray, ",")
                            End If
                    End Select
                Case Else
                    ' Department mode covers any arrPar1 other than "User", and a leading "0" in
                    ' arrPar5 likewise means all departments.
                    Select Case arrPar5(0).ToString
                        Case "0"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAAttendanceDepartmentReport" & Jazik) & ": " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik)
                        Case Else
                            ' Users are narrowed by their Department value and departments by
                            ' RedBr, while strFilter2 keeps only the date range, so MasterDetails
                            ' rows are read for every user in the period.
                            strFilter = strFilter & " AND (Department IN (" & arrPar5 & "))"
                            strFilter3 = "RedBr IN (" & arrPar5 & ")"
                            Dim arrDepartments() As String
                            arrDepartments = Split(arrPar5, ",")
                            Dim lstDepartments As List(Of String)
                            lstDepartments = New List(Of String)
                            For Each department In arrDepartments
                                Dim dr As DataRow
                                dr = gdtDepartments.Rows.Find(CInt(department))
                                If Not dr Is Nothing Then
                                    lstDepartments.Add(dr.Item("Name").ToString)
                                End If
                            Next
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAAttendanceDepartmentReport" & Jazik) & " - " & Join(lstDepartments.ToArray, ",")
                    End Select
            End Select
            ' Format uses the current culture, so unlike the query literals the slash may show as
            ' the local date separator.
            gstrRepFilter = Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")

            ' ToTable copies only the listed columns into new tables named Users and Department
            ' inside gdsReport; distinct is False, so duplicate rows are kept.
            Dim dv As New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Users", False, "Name", "RedBr", "Detail1", "Detail2", "Department"))

            ' In user mode strFilter3 is still empty, so every department row is copied.
            dv = New DataView(gdtDepartments, strFilter3, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Department", False, "Name", "RedBr"))

            ' An empty table is added first so each fill call below writes into the same named
            ' table.
            gdsReport.Tables.Add("MasterDetails")
            If gstrDBType = "Access" Then
                ' Each entry of lstFiles becomes the Data Source in turn and the same query runs
                ' against every file into that one table; rows are ordered by Datum within a file,
                ' while the order across files follows the list.
                For Each sTemp In lstFiles
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sTemp & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strFilter2 & " ORDER BY MasterDetails.Datum")
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", gaccdaMaster, Nothing)
                Next
            Else
                ' One query covers the whole range; the SQL adapter goes in the fourth argument
                ' with Nothing for the OleDb one, the reverse of the Access call.
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strFilter2 & " ORDER BY MasterDetails.Datum")
                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", Nothing, gsqldaMaster)
            End If
            ' Opis is added after the fill, so it is not part of the queried columns and is
            ' computed below.
            gdsReport.Tables("MasterDetails").Columns.Add("Opis", Type.GetType("System.String"))
            Dim strAbsent As String = My.Resources.ResourceManager.GetString("AbsentShort" & Jazik)
            Dim strNormal As String = My.Resources.ResourceManager.GetString("PresentShort" & Jazik)
            Dim strHalfDay As String = My.Resources.ResourceManager.GetString("HalfDayShort" & Jazik)
            For Each dr As DataRow In gdsReport.Tables("MasterDetails").Rows
                ' Absent = 202 or WeeklyOff = 203 takes priority over HalfDay. With Absent 0 and
                ' WeeklyOff 0, HalfDay 201 gives the half-day label, HalfDay 202 the absent label
                ' and any other value the present label. CInt on a DBNull value throws and sends
                ' the whole report to the Catch.
                If CInt(dr.Item("Absent")) = 202 OrElse CInt(dr.Item("WeeklyOff")) = 203 Then
                    dr.Item("Opis") = strAbsent
                Else
                    Select Case CInt(dr.Item("HalfDay"))
                        Case 201
                            dr.Item("Opis") = strHalfDay
                        Case 202
                            dr.Item("Opis") = strAbsent
                        Case Else
                            dr.Item("Opis") = strNormal
                    End Select
                End If
            Next
            ' dateFrom and dateTo are passed on as dates alongside the already formatted
            ' gstrRepFilter text.
            subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Catch ex As Exception
            ' Exceptions are logged with the method name and message and not rethrown, so the
            ' caller cannot tell that the report failed.
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same selector parsing, filters and fill as subTAAttendance, but the query itself keeps only
    ''' absence rows and no per-row labels are computed.
    ''' </summary>
    Friend Sub subTAAbsent2(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        Try
            Dim arrReports() As String
            arrReports = Split(strReport, "|")
            Dim arrPar1 As String = arrReports(0)
            Dim arrPar4 As String = arrReports(3)
            Dim arrPar5 As String = arrReports(4)
            Dim lstFiles As New List(Of String)
            lstFiles = fnCreateListOfMonths(dateFrom, dateTo)

            If gstrDBType = "Access" Then
                If lstFiles.Count = 0 Then
                    Exit Sub
                End If
            End If

            gstrReport = "crAbsent2.rpt"
            gdsReport = New DataSet
            Dim strFilter As String = "(FCard = 0)"
            Dim strFilter2 As String
            If gstrDBType = "Access" Then
                strFilter2 = " WHERE MasterDetails.Datum BETWEEN #" & dateFrom.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & dateTo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                strFilter2 = " WHERE MasterDetails.Datum BETWEEN '" & dateFrom.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If
            ' Appended before any user clause, so the WHERE reads date range, then absence test,
            ' then the optional user list; it matches on the same 202 and 203 values that
            ' subTAAttendance maps to the absent label.
            strFilter2 = strFilter2 & " AND ((Absent = 202) OR (WeeklyOff = 203))"
            Dim strFilter3 As String = ""


            Select Case arrPar1
                Case "User"
                    ' A leading "0" keeps all users as in subTAAttendance; only the title resource
                    ' keys differ.
                    Select Case arrPar4(0).ToString
                        Case "0"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAAllUsersAbsenceReport" & Jazik)
                        Case Else
                            strFilter = strFilter & " AND (RedBr IN (" & arrPar4 & "))"
                            strFilter2 = strFilter2 & " AND (MasterDetails.Korisnik IN (" & arrPar4 & "))"

                            Dim arrUsers() As String
                            arrUsers = Split(arrPar4, ",")
                            Dim lstUsers As List(Of String)
                            lstUsers = New List(Of String)
                            For Each user In arrUsers
                                Dim dr As DataRow
                                dr = gdtUsers.Rows.Find(CInt(user))
                                If Not dr Is Nothing Then
                                    lstUsers.Add(dr.Item("Name").ToString)
                                End If
                            Next
                            If arrPar4.Contains(",") Then
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TAUsersAbsenceReport" & Jazik) & " - " & Join(lstUsers.ToArray, ",")
                            Else
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TASingleUserAbsenceReport" & Jazik) & " - " & Join(lstUsers.ToArray, ",")
                            End If
                    End Select
                Case Else
                    ' Department ids narrow the users and departments tables here, but the absence
                    ' query keeps every user in the period.
                    Select Case arrPar5(0).ToString
                        Case "0"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAAbsenceDepartmentReport" & Jazik) & ": " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik)
                        Case Else
                            strFilter = strFilter & " AND (Department IN (" & arrPar5 & "))"
                            strFilter3 = "RedBr IN (" & arrPar5 & ")"
                            Dim arrDepartments() As String
                            arrDepartments = Split(arrPar5, ",")
                            Dim lstDepartments As List(Of String)
                            lstDepartments = New List(Of String)
                            For Each department In arrDepartments
                                Dim dr As DataRow
                                dr = gdtDepartments.Rows.Find(CInt(department))
                                If Not dr Is Nothing Then
                                    lstDepartments.Add(dr.Item("Name").ToString)
                                End If
                            Next
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAAbsenceDepartmentReport" & Jazik) & " - " & Join(lstDepartments.ToArray, ",")
                    End Select
            End Select
            gstrRepFilter = Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")

            Dim dv As New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Users", False, "Name", "RedBr", "Detail1", "Detail2", "Department"))

            dv = New DataView(gdtDepartments, strFilter3, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Department", False, "Name", "RedBr"))

            gdsReport.Tables.Add("MasterDetails")
            ' Same per-file Access loop as subTAAttendance, with the absence condition inside each
            ' file's query.
            If gstrDBType = "Access" Then
                For Each sTemp In lstFiles
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sTemp & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strFilter2 & " ORDER BY MasterDetails.Datum")
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", gaccdaMaster, Nothing)
                Next
            Else
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strFilter2 & " ORDER BY MasterDetails.Datum")
                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", Nothing, gsqldaMaster)

            End If
            ' Opis is added but never filled here, so every row carries a DBNull Opis while the
            ' table keeps the same columns as in subTAAttendance.
            gdsReport.Tables("MasterDetails").Columns.Add("Opis", Type.GetType("System.String"))
            subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the in/out report from a different MasterDetails column set: arrival and departure
    ''' marks and HalfDayMark instead of the shift, absence and late-working columns.
    ''' </summary>
    Friend Sub subTAInOut(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        Try
            Dim arrReports() As String
            arrReports = Split(strReport, "|")
            Dim arrPar1 As String = arrReports(0)
            Dim arrPar4 As String = arrReports(3)
            Dim arrPar5 As String = arrReports(4)
            Dim lstFiles As New List(Of String)
            lstFiles = fnCreateListOfMonths(dateFrom, dateTo)

            If gstrDBType = "Access" Then
                If lstFiles.Count = 0 Then
                    Exit Sub
                End If
            End If

            gstrReport = "crTAInOut.rpt"
            gdsReport = New DataSet
            Dim strFilter As String = "(FCard = 0)"
            Dim strFilter2 As String
            If gstrDBType = "Access" Then
                strFilter2 = " WHERE MasterDetails.Datum BETWEEN #" & dateFrom.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & dateTo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Else
                strFilter2 = " WHERE MasterDetails.Datum BETWEEN '" & dateFrom.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End If
            Dim strFilter3 As String = ""
            Select Case arrPar1
                Case "User"
                    ' For a leading "0" the title uses the same TAUsersInOutReport key as the
                    ' multi-user case, just without a name list.
                    Select Case arrPar4(0).ToString
                        Case "0"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAUsersInOutReport" & Jazik)
                        Case Else
                            strFilter = strFilter & " AND (RedBr IN (" & arrPar4 & "))"
                            strFilter2 = strFilter2 & " AND (MasterDetails.Korisnik IN (" & arrPar4 & "))"

                            Dim arrUsers() As String
                            arrUsers = Split(arrPar4, ",")
                            Dim lstUsers As List(Of String)
                            lstUsers = New List(Of String)
                            For Each user In arrUsers
                                Dim dr As DataRow
                                dr = gdtUsers.Rows.Find(CInt(user))
                                If Not dr Is Nothing Then
                                    lstUsers.Add(dr.Item("Name").ToString)
                                End If
                            Next
                            If arrPar4.Contains(",") Then
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TAUsersInOutReport" & Jazik) & " - " & Join(lstUsers.ToArray, ",")
                            Else
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TASingleUserInOutReport" & Jazik) & " - " & Join(lstUsers.ToArray, ",")
                            End If
                    End Select
                Case Else
                    Select Case arrPar5(0).ToString
                        Case "0"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAInOutDepartmentReport" & Jazik) & ": " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik)
                        Case Else
                            ' As in the other two reports, department mode does not narrow
                            ' strFilter2, so the in/out rows cover every user in the date range.
                            strFilter = strFilter & " AND (Department IN (" & arrPar5 & "))"
                            strFilter3 = "RedBr IN (" & arrPar5 & ")"
                            Dim arrDepartments() As String
                            arrDepartments = Split(arrPar5, ",")
                            Dim lstDepartments As List(Of String)
                            lstDepartments = New List(Of String)
                            For Each department In arrDepartments
                                Dim dr As DataRow
                                dr = gdtDepartments.Rows.Find(CInt(department))
                                If Not dr Is Nothing Then
                                    lstDepartments.Add(dr.Item("Name").ToString)
                                End If
                            Next
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAInOutDepartmentReport" & Jazik) & " - " & Join(lstDepartments.ToArray, ",")
                    End Select
            End Select
            gstrRepFilter = Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")


            Dim dv As New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Users", False, "Name", "RedBr", "Detail1", "Detail2", "Department"))

            dv = New DataView(gdtDepartments, strFilter3, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Department", False, "Name", "RedBr"))

            gdsReport.Tables.Add("MasterDetails")
            If gstrDBType = "Access" Then
                For Each sTemp In lstFiles
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sTemp & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    ' Only Datum, InTime and OutTime are passed as the date-time column list,
                    ' matching the three time columns this query selects.
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork, MasterDetails.EarlyArrival, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.LateDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strFilter2 & " ORDER BY MasterDetails.Datum")
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime", gaccdaMaster, Nothing)
                Next
            Else
                fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork, MasterDetails.EarlyArrival, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.LateDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strFilter2 & " ORDER BY MasterDetails.Datum")
                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime", Nothing, gsqldaMaster)
            End If
            ' Renamed only after the fills, because the fill calls above look the table up by the
            ' name MasterDetails; subShowReport then finds it under InOut.
            gdsReport.Tables("MasterDetails").TableName = "InOut"
            subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Catch ex As Exception
            ' Logged and swallowed like the other two builders, so a failure leaves the globals in
            ' whatever state was reached.
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

#End Region

End Module
