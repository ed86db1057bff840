' Builds the data for four time-and-attendance reports. The data comes either from per-month
' Access database files or from one SQL Server database, chosen by gstrDBType. Each routine splits
' a pipe-delimited option string into positional fields, turns selected user, department or code
' ids into IN lists with fnSafeIdList, and reads the day columns D1..D31 of month tables. The
' summary routine fills the module globals gdsReport, gstrReport, gstrReportTitle and
' gstrRepFilter and then calls subShowReport. The detailed, short and absences functions cap the
' range below one month, realign the day columns so D1 is the start date, merge a second month's
' rows and return a DataTable, or Nothing on failure. Exceptions are logged with subWriteLog and
' not rethrown.
Imports System.IO
Imports System.Globalization
Imports System.Text
Imports System.Data.SqlClient

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Module modReports
#Region "TA - Time and Attendance"
#Region "TA - Summary Report"
    ''' <summary>
    ''' This function generate TA summary report for Time And Attendance
    ''' </summary>
    ''' <param name="intDestination">THE TYPE OF OUTPUT: 0 - PREVIEW; 1 - PRINT; 2 - EXPORT</param>
    ''' <param name="strReport">report parameters data</param>
    ''' <param name="dateFrom">the first date of the interval for which the report is generated</param>
    ''' <param name="dateTo">the last date of the interval for which the report is generated</param>
    ''' <param name="strFolder">temporary folder to store report</param>
    ''' <param name="intFileType">the type of the file to be exported if export to file is selected</param>
    ''' <param name="Jazik">the output language</param>
    Friend Sub subTASummary(ByVal intDestination As Integer, ByVal strReport As String, _
                            ByVal dateFrom As Date, ByVal dateTo As Date, _
                            ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        ' Any failure below lands in the Catch, is logged, and leaves the report unshown. This
        ' includes a short option string, an empty id list, a non-numeric id or a lookup table
        ' without a primary key.
        Try
            ' Fields are positional. Field 0 is "User" for user grouping; any other value means
            ' department grouping. Field 3 holds comma-separated user ids and field 4 department
            ' ids. Fields 1 and 2 are not read here.
            Dim strReportData() As String = Split(strReport, "|")
            Dim strReportByType As String = strReportData(0)
            Dim strUsers As String = strReportData(3)
            Dim strDepartments As String = strReportData(4)

            Dim Meseci As New List(Of String)
            ' For Access, each entry is the Data Source path of one month's database file. An
            ' empty list means there are no files for the range, so the routine exits without a
            ' report. The SQL Server branch does not use the list.
            Meseci = fnCreateListOfMonths(dateFrom, dateTo)
            Select Case gstrDBType
                Case "Access"
                    If Meseci.Count = 0 Then Exit Sub
                Case Else
            End Select

            ' The report name, dataset, title and header text are module-level values, all set
            ' before subShowReport is called at the end. gdsReport is replaced here so tables from
            ' an earlier report are not carried over.
            gstrReport = "crTASummary.rpt"
            gdsReport = New DataSet

            ' The users filter always starts with FCard = 0, so a user with a nonzero FCard never
            ' reaches the Users table, whatever is selected.
            Dim strFilter As String = "(FCard = 0)"
            Dim strFilterNastani As String

            ' Access needs #M/d/yyyy# date literals; the other branch uses quoted yyyy-MM-dd. Both
            ' format with the invariant culture so regional settings cannot change the literal.
            ' BETWEEN includes both end dates.
            Select Case gstrDBType
                Case "Access"
                    strFilterNastani = " WHERE MasterDetails.Datum BETWEEN #" & dateFrom.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & dateTo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
                Case Else
                    strFilterNastani = " WHERE MasterDetails.Datum BETWEEN '" & dateFrom.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End Select

            Dim strFilterDept As String = ""

            If strReportByType = "User" Then
                ' Only the first character of the id list is tested. A list starting with "0"
                ' means everyone, and no filter is added. An empty list throws on the index and is
                ' caught below.
                Select Case strUsers(0).ToString
                    Case "0"
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TASummaryReport" & Jazik)
                    Case Else
                        ' The same ids narrow both the in-memory Users view (RedBr) and the
                        ' MasterDetails query (Korisnik).
                        strFilter = strFilter & " AND (RedBr IN (" & fnSafeIdList(strUsers) & "))"
                        strFilterNastani = strFilterNastani & " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(strUsers) & "))"

                        Dim arrUsers() As String
                        arrUsers = Split(strUsers, ",")
                        Dim lstUsers As New List(Of String)

                        For Each strUser As String In arrUsers
                            ' Rows.Find needs gdtUsers to have a primary key. Ids with no matching
                            ' row are left out of the title.
                            Dim drUser As DataRow = gdtUsers.Rows.Find(CInt(strUser))
                            If Not drUser Is Nothing Then
                                lstUsers.Add(drUser.Item("Name").ToString)
                            End If
                        Next
                        ' For example, ids "3,7" with both names found give the localized title,
                        ' then " - ", then the two names joined by a comma.
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TASummaryReport" & Jazik) & " - " & Join(lstUsers.ToArray, ",")
                End Select
            Else
                Select Case strDepartments(0).ToString
                    Case "0"
                        ' With all departments selected, the title is the department report name
                        ' plus the localized all-departments text, and no filter is added.
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TASummaryDepartmentReport" & Jazik) & ": " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik)
                    Case Else
                        ' Department ids filter the Users view by its Department column and the
                        ' Department table by RedBr. The MasterDetails query keeps only its date
                        ' filter, so Summary holds rows for every user in the range.
                        strFilter = strFilter & " AND (Department IN (" & fnSafeIdList(strDepartments) & "))"
                        strFilterDept = "RedBr IN (" & fnSafeIdList(strDepartments) & ")"

                        Dim arrDepartments() As String
                        arrDepartments = Split(strDepartments, ",")
                        Dim lstDepartments As New List(Of String)

                        For Each strDepartment As String In arrDepartments
                            Dim drDepartment As DataRow = gdtDepartments.Rows.Find(CInt(strDepartment))
                            If Not drDepartment Is Nothing Then
                                lstDepartments.Add(drDepartment.Item("Name").ToString)
                            End If
                        Next
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TASummaryDepartmentReport" & Jazik) & " - " & Join(lstDepartments.ToArray, ",")
                End Select
            End If

            Dim intHolidaysCount As Integer
            Dim intSaturdaysCount As Integer
            Dim intSundaysCount As Integer
            Dim intWorkdaysCount As Integer

            ' These four counts only feed the header text; they do not filter any query.
            intHolidaysCount = fnGetHolidaysCount(dateFrom, dateTo)
            intSaturdaysCount = fnGetWeekdaysCount(dateFrom, dateTo, DayOfWeek.Saturday)
            intSundaysCount = fnGetWeekdaysCount(dateFrom, dateTo, DayOfWeek.Sunday)
            intWorkdaysCount = fnGetMonFriDaysCount(dateFrom, dateTo)

            ' The header shows the range in d/M/yyyy form, then the total days as DateDiff plus
            ' one so both ends count. For example, the 1st to the 30th of a month gives 29 + 1 =
            ' 30. After that come the Mon–Fri, Saturday, Sunday and holiday counts, each labeled
            ' from the language-suffixed resources.
            gstrRepFilter = Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy") & vbNewLine & _
                My.Resources.ResourceManager.GetString("Days" & Jazik) & " : " & My.Resources.ResourceManager.GetString("repTotalOnly" & Jazik) & " = " & (CInt(DateDiff(DateInterval.Day, dateFrom, dateTo)) + 1).ToString & " | " & _
                My.Resources.ResourceManager.GetString("WD1_" & Jazik) & "-" & My.Resources.ResourceManager.GetString("WD5_" & Jazik) & " = " & intWorkdaysCount.ToString & " | " & _
                My.Resources.ResourceManager.GetString("D7_" & Jazik) & " = " & intSaturdaysCount.ToString & " | " & _
                My.Resources.ResourceManager.GetString("D8_" & Jazik) & " = " & intSundaysCount.ToString & " | " & _
                My.Resources.ResourceManager.GetString("Holiday" & Jazik) & " = " & intHolidaysCount.ToString

            ' ToTable with distinct False copies every filtered row into a new Users table that
            ' keeps only the four listed columns.
            Dim dvUsers As New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dvUsers.ToTable("Users", False, New String() {"Name", "RedBr", "Detail2", "Department"}))

            ' When strFilterDept is empty, the view keeps all departments.
            Dim dvDepartments As New DataView(gdtDepartments, strFilterDept, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dvDepartments.ToTable("Department", False, New String() {"Name", "RedBr"}))

            Select Case gstrDBType
                Case "Access"
                    ' Each month file is opened in turn by repointing the shared connection
                    ' string. Every Fill appends to the same Summary table, so the result is the
                    ' union of all months' matching rows.
                    For Each strLokacija As String In Meseci
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strLokacija & ";Jet OLEDB:Database Password=<DB_PASSWORD>"
                        Dim strSQL As String = "SELECT MasterDetails.Korisnik, MasterDetails.TotalWork, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strFilterNastani
                        fnSetdaMaster(strSQL)
                        gaccdaMaster.Fill(gdsReport, "Summary")
                    Next
                Case Else
                    ' With SQL Server, a single query over the whole date range replaces the
                    ' per-month loop.
                    Dim strSQL As String = "SELECT MasterDetails.Korisnik, MasterDetails.TotalWork, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strFilterNastani
                    fnSetdaMaster(strSQL)
                    gsqldaMaster.Fill(gdsReport, "Summary")
            End Select

            'Report the data collected from datasets
            subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Catch exError As System.Exception
            ' Only the method name and the message are logged; the exception goes no further.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & exError.Message)
        End Try
    End Sub
#End Region
#Region "TA - Detailed Report"
    ''' <summary>
    ''' Report for Time And Attendance
    '''     Options:            1)  User/Department
    '''                        2)  Extended View
    ''' </summary>
    ''' <param name="strReportData">Report Options</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 1 - Both tables (Raboteno, RabotenoTo) has the same structure and setting data from RabotenoTo is actually offset months additional to first month.
    ''' 2 - In this function we will base for starting month and year on first date of First table (Raboteno)
    '''     This is because of our calculation on coresponding TimeCard. There is solution or not  ?! 
    ''' </remarks>
    Friend Function fnTADetailedReport(ByVal strReportData As String) As DataTable
        ' Returns the Raboteno table: one row per fetched record, with day columns realigned to
        ' the start date and totals filled in. Returns Nothing when Access has no month files or
        ' when anything throws.
        Try
            ' Fields used are 0 (grouping), 1 (extended-view flag via CBool), 3 (user ids), 5
            ' (codes), and 10 and 11 (dates). The dates must be exactly M/d/yyyy or ParseExact
            ' throws.
            Dim strReportDataItems As String() = Split(strReportData, "|")
            Dim strReportByType As String = strReportDataItems(0)
            Dim blnExtView As Boolean = CBool(strReportDataItems(1))
            Dim strKorisnici As String = strReportDataItems(3)
            Dim strKodovi As String = strReportDataItems(5)
            Dim dateFrom As Date = Date.ParseExact(strReportDataItems(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateTo As Date = Date.ParseExact(strReportDataItems(11), "M/d/yyyy", CultureInfo.InvariantCulture)

            ' The range is capped below one month. If the end reaches the same day-of-month in the
            ' next month or later, it becomes the day before that. For example, the 15th to
            ' anything from the next month's 15th on becomes the 15th to the next month's 14th, so
            ' at most two months are read.
            If dateFrom.Date.AddMonths(1) <= dateTo.Date Then
                dateTo = dateFrom.AddMonths(1).AddDays(-1)
            End If

            Dim Meseci As New List(Of String)
            ' Because of the cap, the list has at most two entries, and Meseci(0) is the start
            ' month's file.
            Meseci = fnCreateListOfMonths(dateFrom, dateTo)
            Select Case gstrDBType
                Case "Access"
                    If Meseci.Count = 0 Then Return Nothing
                Case Else
            End Select

            'Settings data
            Dim dsTimeCard As New DataSet

            Dim strSQL, strFilter As String
            strFilter = ""
            ' Department grouping builds no user filter, so all users' rows are read.
            If strReportByType = "User" Then
                Select Case strKorisnici(0).ToString
                    Case "0"
                        'all Employees is selected
                    Case Else
                        strFilter = " WHERE Raboteno.Korisnik IN (" & fnSafeIdList(strKorisnici) & ")"
                End Select
            End If

            ' Codes narrow the rows only in extended view. Whichever condition comes first carries
            ' WHERE, and the second is joined with AND.
            If blnExtView And strKodovi.Length > 0 Then
                If strFilter.Length = 0 Then
                    strFilter = " WHERE Raboteno.Kod IN (" & fnSafeIdList(strKodovi) & ")"
                Else
                    strFilter = strFilter & " AND Raboteno.Kod IN (" & fnSafeIdList(strKodovi) & ")"
                End If
            End If

            Select Case gstrDBType
                Case "Access"
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Meseci(0) & ";Jet OLEDB:Database Password=<DB_PASSWORD>"

                    strSQL = "SELECT  Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod"
                    Dim strAddNastani As String = ""
                    Dim dtRedica As Date = dateFrom
                    Dim intRedica As Integer = 1
                    ' One select item is built per day, from the start date to the end of its
                    ' month or to dateTo, whichever comes first. Each item is renamed so the start
                    ' date becomes D1. For example, starting on the 29th of a 30-day month gives
                    ' D29 AS D1 and D30 AS D2. The loop stops at the 1st because its month is
                    ' greater, and the year test stops it when December rolls into January.
                    ' intRedica ends at 3 here, one past the last index.
                    Do
                        strAddNastani = strAddNastani & ", Raboteno.D" & dtRedica.Day.ToString & " AS D" & intRedica.ToString
                        dtRedica = dtRedica.AddDays(1)
                        intRedica = intRedica + 1
                    Loop While dtRedica.Month <= dateFrom.Month AndAlso dtRedica.Date <= dateTo.Date AndAlso dtRedica.Year <= dateFrom.Year
                    ' There is no month condition here, because each Access file holds a single
                    ' month.
                    strSQL = strSQL & strAddNastani & " FROM Raboteno" & strFilter
                    subSetdaNastani(strSQL)
                    gaccdaNastani.Fill(dsTimeCard, "Raboteno")
                    ' Total is added as a text column and filled later by
                    ' subPresmetajRabotenoTotalClient.
                    dsTimeCard.Tables("Raboteno").Columns.Add("Total", Type.GetType("System.String"))
                    ' Day columns the query did not return are added empty, so D1..D31 always
                    ' exist whatever the range length.
                    For intKolona As Integer = 1 To 31 Step 1
                        If dsTimeCard.Tables("Raboteno").Columns("D" + intKolona.ToString) Is Nothing Then
                            dsTimeCard.Tables("Raboteno").Columns.Add("D" + intKolona.ToString, Type.GetType("System.Int32"))
                        End If
                    Next

                    ' A second file means the range crosses a month boundary. Its rows go into
                    ' RabotenoTo, and subSpoiTabeliRabotenoClient receives intRedica as the next
                    ' free D index.
                    If Meseci.Count = 2 Then
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Meseci(1) & ";Jet OLEDB:Database Password=<DB_PASSWORD>"
                        ' fnFilterDenoviVtorMesec(dateTo) supplies the second month's day select
                        ' items, appended right after Kod.
                        strSQL = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dateTo) & " FROM Raboteno" & strFilter
                        subSetdaNastani(strSQL)
                        gaccdaNastani.Fill(dsTimeCard, "RabotenoTo")

                        subSpoiTabeliRabotenoClient(intRedica, dateTo, dsTimeCard)
                    End If
                Case Else
                    ' One adapter on the shared gsqlConnection serves both queries by swapping its
                    ' command text.
                    Dim dsAdapter As New SqlDataAdapter("", gsqlConnection)
                    strSQL = "SELECT Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod"
                    Dim strAddParking As String = ""
                    Dim dtRedica As Date = dateFrom
                    Dim intRedica As Integer = 1
                    Do
                        strAddParking = strAddParking & ", Raboteno.D" & dtRedica.Day.ToString & " AS D" & intRedica.ToString
                        dtRedica = dtRedica.AddDays(1)
                        intRedica = intRedica + 1
                    Loop While dtRedica.Month <= dateFrom.Month AndAlso dtRedica.Date <= dateTo.Date AndAlso dtRedica.Year <= dateFrom.Year
                    ' All months share one database here, so fnAddSQLFilterPrvMesec adds the start
                    ' month to the filter. fnAddSQLFilterVtorMesec does the same for the end month
                    ' below.
                    strSQL = strSQL & strAddParking & " FROM Raboteno" & fnAddSQLFilterPrvMesec(strFilter, dateFrom)
                    dsAdapter.SelectCommand.CommandText = strSQL
                    dsAdapter.Fill(dsTimeCard, "Raboteno")

                    'Look for empty columns in DataTable and solve it.
                    dsTimeCard.Tables("Raboteno").Columns.Add("Total", Type.GetType("System.String"))
                    For intKolona As Integer = 1 To 31
                        If dsTimeCard.Tables("Raboteno").Columns("D" & intKolona.ToString) Is Nothing Then
                            dsTimeCard.Tables("Raboteno").Columns.Add("D" & intKolona.ToString, Type.GetType("System.Int32"))
                        End If
                    Next

                    ' This branch triggers the second month on differing month numbers rather than
                    ' a file count. With the one-month cap, equal month numbers always mean the
                    ' same month.
                    If dateFrom.Month <> dateTo.Month Then
                        dsAdapter.SelectCommand.CommandText = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dateTo) & " FROM Raboteno" & fnAddSQLFilterVtorMesec(strFilter, dateTo)
                        dsAdapter.Fill(dsTimeCard, "RabotenoTo")

                        subSpoiTabeliRabotenoClient(intRedica, dateTo, dsTimeCard)
                    End If
            End Select
            ' Totals are computed after any merge, so they cover the whole capped range.
            subPresmetajRabotenoTotalClient(dateFrom, dateTo, dsTimeCard)

            Return dsTimeCard.Tables("Raboteno")
        Catch exError As System.Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & exError.Message)

            Return Nothing
        End Try

    End Function
#End Region
#Region "TA - Short Report"
    ''' <summary>
    ''' Report for TA (Short Report)
    '''     Options:         1) Extended View
    ''' </summary>
    ''' <param name="strReportData">Report Options</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function fnTAShortReport(ByVal strReportData As String) As DataTable
        ' Returns a TAShort table. It holds one row per user and per Den value from 32 to 35, with
        ' per-code sums over the range in its columns. Returns Nothing on failure.
        Try
            Dim strReportDataItems As String() = Split(strReportData, "|")
            Dim strSQL As String

            Dim blnExtView As Boolean = CBool(strReportDataItems(1))
            ' This report reads its codes from field 6, not field 5, and matches them against
            ' Raboteno.Den rather than Kod.
            Dim strCodes As String = strReportDataItems(6)
            Dim dtOdDatum As Date = Date.ParseExact(strReportDataItems(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtDoDatum As Date = Date.ParseExact(strReportDataItems(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            ' This is the same cap as in the detailed report, done in two steps.
            If dtOdDatum.Date.AddMonths(1) <= dtDoDatum.Date Then
                dtDoDatum = dtOdDatum.AddMonths(1)
                dtDoDatum = dtDoDatum.AddDays(-1)
            End If

            Dim Meseci As New List(Of String)
            Meseci = fnCreateListOfMonths(dtOdDatum, dtDoDatum)

            Select Case gstrDBType
                Case "Access"
                    If Meseci.Count = 0 Then Return Nothing
                Case Else
            End Select

            'Settings column
            Dim dsTimeCard As New DataSet
            ' Holds the first month's Raboteno table that the summing loop below reads.
            Dim dtTITableTemp As DataTable
            'Creating source table for filter
            Dim strFilter As String = ""
            ' Codes filter the rows only in extended view, and only when at least one code is
            ' given.
            If blnExtView Then
                If strCodes.Length > 0 Then
                    If strFilter.Length = 0 Then
                        strFilter = "WHERE Raboteno.Den IN (" & fnSafeIdList(strCodes) & ")"
                    Else
                        strFilter = "AND Raboteno.Den IN (" & fnSafeIdList(strCodes) & ")"
                    End If
                End If
            End If
            Dim dtRedica As Date
            Dim intRedica As Integer

            Select Case gstrDBType
                Case "Access"
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Meseci(0) & ";Jet OLEDB:Database Password=<DB_PASSWORD>"
                    'Getting data from Database
                    strSQL = "SELECT  Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod"
                    Dim strAddNastani As String = ""
                    dtRedica = dtOdDatum
                    intRedica = 1
                    ' This is the same day realignment as in the detailed report. Afterwards,
                    ' intRedica is the first free D index for the second month.
                    Do
                        strAddNastani = strAddNastani & ", Raboteno.D" & dtRedica.Day.ToString & " AS D" & intRedica.ToString
                        dtRedica = dtRedica.AddDays(1)
                        intRedica = intRedica + 1
                    Loop While dtRedica.Month <= dtOdDatum.Month AndAlso dtRedica.Date <= dtDoDatum.Date AndAlso dtRedica.Year <= dtOdDatum.Year
                    'Adding second part with filtering data
                    strSQL = strSQL & strAddNastani & " FROM Raboteno " & strFilter

                    subSetdaNastani(strSQL)
                    gaccdaNastani.Fill(dsTimeCard, "Raboteno")
                    'Look for empty columns in DataTable and solve it.
                    For intKolona As Integer = 1 To 31 Step 1
                        If dsTimeCard.Tables("Raboteno").Columns("D" + intKolona.ToString) Is Nothing Then
                            dsTimeCard.Tables("Raboteno").Columns.Add("D" + intKolona.ToString, Type.GetType("System.Int32"))
                        End If
                    Next
                    ' This is a reference to the Raboteno table in dsTimeCard, not a copy, so it
                    ' sees whatever the merge step leaves in that table.
                    dtTITableTemp = dsTimeCard.Tables("Raboteno")

                    If Meseci.Count = 2 Then
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Meseci(1) & ";Jet OLEDB:Database Password=<DB_PASSWORD>"
                        strSQL = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dtDoDatum) & " FROM Raboteno " & strFilter

                        subSetdaNastani(strSQL)
                        gaccdaNastani.Fill(dsTimeCard, "RabotenoTo")

                        ' The second month's rows are merged by subSpoiTabeliRabotenoClient,
                        ' starting at index intRedica.
                        subSpoiTabeliRabotenoClient(intRedica, dtDoDatum, dsTimeCard)
                    End If
                Case Else
                    Dim dsAdapter As New SqlDataAdapter("", gsqlConnection)
                    'Getting data from Database
                    strSQL = "SELECT Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod"
                    Dim strAddNastani As String = ""
                    dtRedica = dtOdDatum
                    intRedica = 1
                    Do
                        strAddNastani = strAddNastani & ", Raboteno.D" & dtRedica.Day.ToString & " AS D" & intRedica.ToString
                        dtRedica = dtRedica.AddDays(1)
                        intRedica = intRedica + 1
                    Loop While dtRedica.Month <= dtOdDatum.Month AndAlso dtRedica.Date <= dtDoDatum.Date AndAlso dtRedica.Year <= dtOdDatum.Year
                    'Adding second part with filtering data
                    strSQL = strSQL & strAddNastani & " FROM Raboteno " & fnAddSQLFilterPrvMesec(strFilter, dtOdDatum)

                    dsAdapter.SelectCommand.CommandText = strSQL
                    dsAdapter.Fill(dsTimeCard, "Raboteno")

                    'Add column for totals
                    dsTimeCard.Tables("Raboteno").Columns.Add("Total", Type.GetType("System.String"))
                    'Look for empty columns in DataTable and solve it.
                    For intKolona As Integer = 1 To 31
                        If dsTimeCard.Tables("Raboteno").Columns("D" & intKolona.ToString) Is Nothing Then
                            dsTimeCard.Tables("Raboteno").Columns.Add("D" & intKolona.ToString, Type.GetType("System.Int32"))
                        End If
                    Next
                    dtTITableTemp = dsTimeCard.Tables("Raboteno")

                    If dtOdDatum.Month <> dtDoDatum.Month Then
                        ' The second-month query reuses the same code filter with the end month
                        ' added by fnAddSQLFilterVtorMesec.
                        dsAdapter.SelectCommand.CommandText = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dtDoDatum) & " FROM Raboteno " & fnAddSQLFilterVtorMesec(strFilter, dtDoDatum)
                        dsAdapter.Fill(dsTimeCard, "RabotenoTo")

                        subSpoiTabeliRabotenoClient(intRedica, dtDoDatum, dsTimeCard)
                    End If
            End Select

            ' Counts the days in the capped range, inclusive. For example, the 29th to the 5th of
            ' the next month, after a 30-day month, gives 6 + 1 = 7, so D1..D7 are summed below.
            Dim intBrojDeni As Integer = CInt(DateDiff(DateInterval.Day, dtOdDatum.Date, dtDoDatum.Date)) + 1

            'Adding table to remove data from Raboteno table
            dsTimeCard.Tables.Add("TAShort")
            With dsTimeCard.Tables("TAShort")
                .Columns.Add("Den", Type.GetType("System.Int32"))
                For intRedica = 0 To strVreminja.Length - 1
                    .Columns.Add(strVreminja(intRedica), Type.GetType("System.Int32"))
                Next
                For intRedica = 0 To strVreminjaOdsastva.Length - 1
                    .Columns.Add(strVreminjaOdsastva(intRedica), Type.GetType("System.Int32"))
                Next
                ' Users come from every row of gdtUsers, not only the selected ones. A row is
                ' added only when that user has matching Raboteno rows for the Den value.
                For Each drSummary As DataRow In gdtUsers.Rows
                    For intRedica = 32 To 35
                        ' The filter is built from numeric values, so it compares Korisnik and Den
                        ' as numbers.
                        Dim drRecords() As DataRow = dtTITableTemp.Select("Korisnik = " & drSummary.Item("RedBr").ToString & " AND Den = " & intRedica.ToString)
                        If drRecords.Length > 0 Then
                            Dim drTIRecord As DataRow
                            drTIRecord = .NewRow
                            drTIRecord.Item("Korisnik") = CInt(drSummary.Item("RedBr"))
                            drTIRecord.Item("Den") = intRedica

                            Dim intDetail As Integer
                            For Each drRaboteno As DataRow In drRecords
                                ' Each Raboteno row is summed on its own over D1..D(days),
                                ' skipping DBNull. For example, D1 = 480, D2 empty and D3 = 240
                                ' over three days give 720. Padded columns beyond the range are
                                ' never read.
                                intDetail = 0
                                For intDen As Integer = 1 To intBrojDeni Step 1
                                    If Not IsDBNull(drRaboteno.Item("D" + intDen.ToString)) Then
                                        intDetail = intDetail + CInt(drRaboteno.Item("D" + intDen.ToString))
                                    End If
                                Next
                                ' Codes below 2000 index strVreminja directly. Other codes index
                                ' strVreminjaOdsastva at Kod minus 2001, so 2001 maps to its first
                                ' entry and 2003 to its third. When two rows share a code, the
                                ' later sum replaces the earlier one.
                                If CInt(drRaboteno.Item("Kod")) < 2000 Then
                                    drTIRecord.Item(strVreminja(CInt(drRaboteno.Item("Kod")))) = intDetail
                                Else
                                    drTIRecord.Item(strVreminjaOdsastva(CInt(drRaboteno.Item("Kod")) - 2001)) = intDetail
                                End If
                            Next
                            ' Each user gets at most one row per Den value.
                            .Rows.Add(drTIRecord)
                        End If
                    Next
                Next
            End With

            Return dsTimeCard.Tables("TAShort")
        Catch exError As System.Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & exError.Message)

            Return Nothing
        End Try
    End Function

#End Region
#Region "TA - Absences Report"
    ''' <summary>
    ''' Report for TA (Absences Report)
    '''     Options:         1) Users
    ''' </summary>
    ''' <param name="strReportData">Report Options</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function fnTAAbsencesReport(ByVal strReportData As String) As DataTable
        ' Returns the Smeni table: rows per user, with day columns realigned to the start date and
        ' totals from subPresmetajSmeniTotalClient. Returns Nothing when Access has no files or
        ' anything throws.
        Try
            Dim strReportDataItems As String() = Split(strReportData, "|")
            ' Fields used are 0 (grouping), 3 (user ids), and 10 and 11 (dates in exact M/d/yyyy
            ' form).
            Dim strReportByType As String = strReportDataItems(0)
            Dim strUsers As String = strReportDataItems(3)
            Dim dateFrom As Date = Date.ParseExact(strReportDataItems(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateTo As Date = Date.ParseExact(strReportDataItems(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim strSQL As String

            ' The range is capped below one month, exactly as in the detailed report.
            If dateFrom.Date.AddMonths(1) <= dateTo.Date Then
                dateTo = dateFrom.AddMonths(1).AddDays(-1)
            End If

            Dim Meseci As New List(Of String)
            Meseci = fnCreateListOfMonths(dateFrom, dateTo)

            Select Case gstrDBType
                Case "Access"
                    If Meseci.Count = 0 Then Return Nothing
                Case Else
            End Select

            'Settings data
            Dim dsSmeni As New DataSet
            Dim strFilter As String = ""

            ' Only user grouping filters the rows; any other grouping reads all users.
            Select Case strReportByType
                Case "User"
                    Select Case strUsers(0).ToString
                        Case "0"
                            'all Employees is selected
                        Case Else
                            strFilter = " WHERE Smeni.Korisnik IN (" & fnSafeIdList(strUsers) & ")"
                    End Select
                Case Else
                    'Department
                    'currently department is not applicable
            End Select

            'Creating subquery for each day in the date interval
            Dim strAddNastani As String = ""
            Dim dtRedica As Date = dateFrom
            Dim intRedica As Integer = 1
            ' This is the same day realignment over Smeni. The select list is built once and
            ' shared by both database branches, and intRedica ends at the next free D index.
            Do
                strAddNastani = strAddNastani & ", Smeni.D" & dtRedica.Day.ToString & " AS D" & intRedica.ToString
                dtRedica = dtRedica.AddDays(1)
                intRedica = intRedica + 1
            Loop While dtRedica.Month <= dateFrom.Month AndAlso dtRedica.Date <= dateTo.Date AndAlso dtRedica.Year <= dateFrom.Year
            'Adding the filter and subquery in the SQL statement
            strSQL = "SELECT Smeni.Korisnik" & strAddNastani & " FROM Smeni" & strFilter

            Select Case gstrDBType
                Case "Access"
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Meseci(0) & ";Jet OLEDB:Database Password=<DB_PASSWORD>"

                    subSetdaNastani(strSQL)
                    gaccdaNastani.Fill(dsSmeni, "Smeni")
                    'Look for empty columns in DataTable and solve it.
                    For intKolona As Integer = 1 To 31 Step 1
                        If dsSmeni.Tables("Smeni").Columns("D" + intKolona.ToString) Is Nothing Then
                            dsSmeni.Tables("Smeni").Columns.Add("D" + intKolona.ToString, Type.GetType("System.Int32"))
                        End If
                    Next
                    ' Korisnik becomes the primary key, which requires at most one Smeni row per
                    ' user. A duplicate throws here, and the function returns Nothing.
                    dsSmeni.Tables("Smeni").PrimaryKey = New DataColumn() {dsSmeni.Tables("Smeni").Columns("Korisnik")}

                    If Meseci.Count = 2 Then
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Meseci(1) & ";Jet OLEDB:Database Password=<DB_PASSWORD>"
                        ' The second month's file is queried with the same user filter and day
                        ' items from fnFilterDenoviVtorMesec.
                        strSQL = "SELECT Korisnik " & fnFilterDenoviVtorMesec(dateTo) & " FROM Smeni" & strFilter

                        subSetdaNastani(strSQL)
                        gaccdaNastani.Fill(dsSmeni, "SmeniTo")

                        ' subSpoiTabeliSmeniClient gets intRedica so the second month continues
                        ' after the first month's last day column.
                        subSpoiTabeliSmeniClient(intRedica, dateTo, dsSmeni)
                    End If
                Case Else
                    ' The shared day select list is reused, with fnAddSQLFilterPrvMesec
                    ' restricting the rows to the start month.
                    Dim dsAdapter As New SqlDataAdapter("SELECT Smeni.Korisnik" & strAddNastani & " FROM Smeni" & fnAddSQLFilterPrvMesec(strFilter, dateFrom), gsqlConnection)
                    dsAdapter.Fill(dsSmeni, "Smeni")

                    'Look for empty columns in DataTable and solve it.
                    For intKolona As Integer = 1 To 31 Step 1
                        If dsSmeni.Tables("Smeni").Columns("D" + intKolona.ToString) Is Nothing Then
                            dsSmeni.Tables("Smeni").Columns.Add("D" + intKolona.ToString, Type.GetType("System.Int32"))
                        End If
                    Next
                    ' The key is set as in the Access branch, so duplicate users end the report
                    ' the same way.
                    dsSmeni.Tables("Smeni").PrimaryKey = New DataColumn() {dsSmeni.Tables("Smeni").Columns("Korisnik")}

                    If dateFrom.Month <> dateTo.Month Then
                        ' The second month is read from the same database, restricted by
                        ' fnAddSQLFilterVtorMesec to the end month.
                        dsAdapter.SelectCommand.CommandText = "SELECT Korisnik" & fnFilterDenoviVtorMesec(dateTo) & " FROM Smeni" & fnAddSQLFilterVtorMesec(strFilter, dateTo)
                        dsAdapter.Fill(dsSmeni, "SmeniTo")

                        subSpoiTabeliSmeniClient(intRedica, dateTo, dsSmeni)
                    End If
            End Select
            ' Totals run after any merge, so both months' days are included.
            subPresmetajSmeniTotalClient(dateFrom, dateTo, dsSmeni)

            Return dsSmeni.Tables("Smeni")
        Catch exError As System.Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & exError.Message)

            Return Nothing
        End Try
    End Function
#End Region
#End Region

End Module
