' Three report builders turn a pipe-delimited parameter string into a filled gdsReport, a title
' and a report file name, and then call subShowReport. Each one splits strReport on "|" and builds
' an in-memory row filter on gdtUsers that starts from "(FCard = 0)". It also builds a SQL WHERE
' clause for the event or shift tables and sets the shared globals gstrReport, gdsReport,
' gstrReportTitle and gstrRepFilter. When gstrDBType is "Access", rows are read from each file in
' the list from fnCreateListOfMonths through gaccConnectionNastani; otherwise a single query runs
' over gsqlConnection. Every global must be set before subShowReport runs, because only the
' destination, file type, folder, language and dates are passed to it.
Imports System.Data.SqlClient

Partial Module modReports

    ''' <summary>
    ''' Builds the event report: users or departments come from fields 3 and 4, event ids from field
    ''' 7 when field 1 is True, and a date and time window from fields 8 and 9 together with the
    ''' flag in field 2.
    ''' </summary>
    Friend Sub subTAEventsManual(ByVal intDestination As Integer, _
                           ByVal strReport As String, ByVal dateFrom As Date, _
                           ByVal dateTo As Date, ByVal strFolder As String, _
                           ByVal intFileType As Integer, ByVal Jazik As String)
        ' If any statement fails, including a bad CBool or CDate on a malformed field, that
        ' statement is skipped and the variable keeps its default (False, Nothing or the zero
        ' Date), and the report is still built.
        On Error Resume Next
        Dim strTAEvent As String
        ' Field layout used here: 0 is "User" or anything else for departments, 1 and 2 are
        ' Boolean flags, 3, 4 and 7 are comma-separated id lists, and 8 and 9 are times; fields 5
        ' and 6 are not read.
        Dim strSplitParam() As String = Split(strReport, "|")
        Dim strType As String = strSplitParam(0)
        Dim boolTATimeHours As Boolean = CBool(strSplitParam(1))
        Dim boolTAWithTime As Boolean = CBool(strSplitParam(2))
        Dim strUsers As String = fnSafeIdList(strSplitParam(3))
        Dim strDepartment As String = fnSafeIdList(strSplitParam(4))
        Dim strTAEvents As String = fnSafeIdList(strSplitParam(7))
        ' The split runs after fnSafeIdList, so each element is a single id or the "NULL" marker
        ' that the event loop skips.
        Dim strTAEvents_tmp() As String = Split(strTAEvents, ",")
        Dim dateTATimeHoursFrom As Date = CDate(strSplitParam(8))
        Dim dateTATimeHoursTo As Date = CDate(strSplitParam(9))
        Dim dstMonths As New List(Of String)
        ' In the Access path each entry becomes the Data Source of a connection string, so every
        ' entry names one database file to read.
        dstMonths = fnCreateListOfMonths(dateFrom, dateTo)
        '***** Select Case Database Type *****
        Select Case gstrDBType
            ' Only the Access path needs at least one month file; the SQL Server path never reads
            ' dstMonths.
            Case "Access"
                '***** See How Many Months We've got *****
                If dstMonths.Count = 0 Then Exit Sub
        End Select
        '***** Configure Report File *****
        gstrReport = "crTAEvents.rpt"
        '***** Create New Dataset *****
        gdsReport = New System.Data.DataSet
        ' Both filters start with a base condition so that every later clause can be appended as "
        ' AND ..."; strNastaniFilter is placed right after "FROM Nastani", which is why it starts
        ' with a space.
        Dim strUsersFilter As String = "(FCard = 0)"
        Dim strNastaniFilter As String = " WHERE (Nastani.ID = 0)"
        '***** Set the Record Selection Formula *****
        gstrRecordSelectionFormula = ""
        '***** Select Case Users or Department *****
        If strType = "User" Then
            '***** Select Case User or Users *****
            Select Case strUsers(0)
                ' strUsers(0) is the first character of the list, not the first id, so any list
                ' that begins with "0" takes the all-users branch, while "12,15" (first character
                ' "1") goes to Case Else.
                Case "0"
                    ' The resource key is the base name followed by Jazik, so every language needs
                    ' its own entry; a missing key makes GetString return Nothing and the title
                    ' becomes just the line break.
                    gstrReportTitle = My.Resources.ResourceManager.GetString("AllUsersReport" & Jazik) & vbCrLf
                Case Else
                    '***** Filter For Selected Users *****
                    strUsersFilter = strUsersFilter & " AND (RedBr IN (" & strUsers & "))"
                    strNastaniFilter = strNastaniFilter & " AND (Nastani.Korisnik IN (" & strUsers & "))"
                    '***** Build Title for Selected Users *****
                    Dim strUserSplit As String() = Split(strUsers, ",")
                    Dim UsersNames As New List(Of String)
                    For Each strUser As String In strUserSplit
                        ' Rows.Find needs gdtUsers to have a primary key; ids with no matching row
                        ' add no name, so the title lists only users that are found.
                        Dim foundUserNames = gdtUsers.Rows.Find(CInt(strUser))
                        If Not foundUserNames Is Nothing Then UsersNames.Add(foundUserNames.Item("Name").ToString)
                    Next
                    ' A comma in the list chooses the plural "UsersReport" title, and a single id
                    ' chooses "SingleUserReport".
                    If strUsers.Contains(",") Then
                        gstrReportTitle = My.Resources.ResourceManager.GetString("UsersReport" & Jazik) & " - " & Join(UsersNames.ToArray, ",") & vbCrLf
                    Else
                        gstrReportTitle = My.Resources.ResourceManager.GetString("SingleUserReport" & Jazik) & " - " & Join(UsersNames.ToArray, ",") & vbCrLf
                    End If
            End Select
        Else
            '***** Select Case All Departments or Selected Department *****
            Select Case strDepartment(0)
                Case "0"
                    ' With all departments neither the Users view nor the Nastani query gets an
                    ' extra filter.
                    gstrReportTitle = My.Resources.ResourceManager.GetString("DepartmentReport" & Jazik) & ": " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik) & vbCrLf
                Case Else
                    '***** Filter By Department *****
                    strUsersFilter = strUsersFilter & " AND (Department IN (" & strDepartment & "))"
                    '***** Add Department Name in Title *****
                    Dim strDepartmentSplit As String() = Split(strDepartment, ",")
                    Dim DepartmentNames As New List(Of String)
                    For Each strDepartmentSp As String In strDepartmentSplit
                        Dim foundDepartmentNames = gdtDepartments.Rows.Find(CInt(strDepartmentSp))
                        If Not foundDepartmentNames Is Nothing Then DepartmentNames.Add(foundDepartmentNames.Item("Name").ToString)
                    Next
                    gstrReportTitle = My.Resources.ResourceManager.GetString("DepartmentReport" & Jazik) & " - " & Join(DepartmentNames.ToArray, ",") & vbCrLf
            End Select
        End If
        '***** Select Case Quick Search/Expert Search *****
        If boolTATimeHours Then
            '***** Quick Search *****
            strTAEvent = ""
            ' gstrRepFilter starts with the localized event label, and the loop below appends each
            ' event's name after it.
            gstrRepFilter = My.Resources.ResourceManager.GetString("repEvent" & Jazik) & ": "
            For Each strTAEvents_t As String In strTAEvents_tmp
                ' An empty list comes back from fnSafeIdList as "NULL", which is skipped rather
                ' than turned into an id.
                If strTAEvents_t <> "NULL" Then
                    ' The first real id opens the IN list and later ids append ", id"; the closing
                    ' parenthesis is added after the loop. Ids "2,4" give " AND Nastani.TAEvent IN
                    ' (2, 4)" and a filter text of label, then name 2, then name 4.
                    If strTAEvent.Length = 0 Then
                        strTAEvent = " AND Nastani.TAEvent IN (" & strTAEvents_t
                        ' The display name is read from column "L" plus Jazik of gdtTAEvents; if
                        ' Find returns Nothing, the .Item call fails and the statement is skipped,
                        ' so the id still reaches the SQL but no name is added.
                        gstrRepFilter = gstrRepFilter & gdtTAEvents.Rows.Find(CInt(strTAEvents_t)).Item("L" & Jazik).ToString
                    Else
                        strTAEvent = strTAEvent & ", " & strTAEvents_t
                        gstrRepFilter = gstrRepFilter & ", " & gdtTAEvents.Rows.Find(CInt(strTAEvents_t)).Item("L" & Jazik).ToString
                    End If
                End If
            Next
            ' When every element was "NULL", no IN clause is added at all, which leaves the query
            ' without an event restriction.
            If strTAEvent.Length > 0 Then strNastaniFilter = strNastaniFilter & strTAEvent & ")"
        End If
        '***** Add Time Filter In Nastani *****
        strNastaniFilter = strNastaniFilter & fnAddTimeFilter(dateFrom, dateTo, dateTATimeHoursFrom, _
                                   dateTATimeHoursTo, boolTAWithTime) & " ORDER BY Nastani.Vreme"
        '***** Fill Dataset With Users *****
        Dim dvUsers As New DataView(gdtUsers, strUsersFilter, "", DataViewRowState.CurrentRows)
        ' ToTable with distinct set to False copies only the listed columns into a new table named
        ' "Users"; the names Users, Readers, Department and Nastani become the table names inside
        ' gdsReport.
        gdsReport.Tables.Add(dvUsers.ToTable("Users", False, New String() {"Name", "RedBr", "Department"}))
        '***** Fill Dataset With Readers *****
        Dim dvReaders As New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvReaders.ToTable("Readers", False, New String() {"Name", "RedBr"}))
        '***** Fill Dataset With TAEvents *****
        Dim dvDepartment As New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
        ' Department rows are copied unfiltered here, with only Name and RedBr.
        gdsReport.Tables.Add(dvDepartment.ToTable("Department", False, New String() {"Name", "RedBr"}))
        ' Called after the Users, Readers and Department tables are added and before the empty
        ' Nastani table is created.
        Call subFillDatasetWith_TAEvents(Jazik)
        '***** Empty Nastani Table *****
        gdsReport.Tables.Add("Nastani")
        '***** Select Case Database Type *****
        Select Case gstrDBType
            ' Each month file is queried in turn with the same filter, and every fill targets the
            ' single Nastani table; the ORDER BY sorts rows within each file's query only.
            Case "Access"
                For Each month As String In dstMonths
                    ' Reassigning ConnectionString points gaccConnectionNastani at this month's
                    ' file before subSetdaNastani gets the query; the fill then reads through
                    ' gaccdaNastani.
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & month & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                    Call subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, " & _
                                            "Nastani.Korisnik FROM Nastani" & strNastaniFilter)
                    ' The column name "Nastani.Vreme" and the Access adapter are passed, with
                    ' Nothing in the SQL adapter slot.
                    Call subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                Next
            Case Else
                ' SQL Server needs one query for the whole range, so the adapter is built once on
                ' gsqlConnection and passed in the last argument, with Nothing for the Access
                ' adapter.
                Dim sqlcomNastani As New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, " & _
                                            "Nastani.Korisnik FROM Nastani" & strNastaniFilter, gsqlConnection)
                Call subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sqlcomNastani)
        End Select
        '***** Add Time Filter In Title *****
        gstrReportTitle = gstrReportTitle & fnAddTimeTitle(dateFrom, dateTo, dateTATimeHoursFrom, dateTATimeHoursTo, boolTAWithTime, Jazik)
        '***** Show The Report *****
        Call subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
    End Sub

    ''' <summary>
    ''' Builds the first-and-last report: for each day and each Korisnik it finds the earliest and
    ''' latest Nastani.Vreme among rows that pass the reader, user and time filters, and loads them
    ''' as VremeMIN and VremeMAX.
    ''' </summary>
    Friend Sub subFirstLastReport(ByVal intDestination As Integer, _
                           ByVal strReport As String, ByVal dateFrom As Date, _
                           ByVal dateTo As Date, ByVal strFolder As String, _
                           ByVal intFileType As Integer, ByVal Jazik As String)
        ' As in the event report, failed statements are skipped; fields 1 and 7 are not read in
        ' this method.
        On Error Resume Next
        Dim strSplitParam() As String = Split(strReport, "|")
        Dim strType As String = strSplitParam(0)
        Dim boolWithTime As Boolean = CBool(strSplitParam(2))
        Dim strUsers As String = fnSafeIdList(strSplitParam(3))
        Dim strDepartment As String = fnSafeIdList(strSplitParam(4))
        Dim dateTATimeHoursFrom As Date = CDate(strSplitParam(8))
        Dim dateTATimeHoursTo As Date = CDate(strSplitParam(9))
        Dim dstMonths As New List(Of String)
        dstMonths = fnCreateListOfMonths(dateFrom, dateTo)
        '***** Select Case Database Type *****
        Select Case gstrDBType
            Case "Access"
                '***** See How Many Months We've got *****
                If dstMonths.Count = 0 Then Exit Sub
        End Select
        '***** Configure Report File *****
        gstrReport = "crFirstLast.rpt"
        '***** Create New Dataset *****
        gdsReport = New System.Data.DataSet
        Dim strUsersFilter As String = "(FCard = 0)"
        ' Rows with Korisnik 0 or below are excluded before any other clause is appended.
        Dim strNastaniFilter As String = " WHERE (Nastani.Korisnik > 0)"
        Dim strFilterDepartments As String = ""
        '***** Set the Record Selection Formula *****
        gstrRecordSelectionFormula = ""
        ' The reader list is seeded with "1" and "2", and the ReadersIn and ReadersOut lists of
        ' every workgroup row are added to it.
        Dim gstrFilterCitaci As New List(Of String) From {"1", "2"}
        '***** FillWith Readers *****
        For Each drwWorks As DataRow In gdtWorkgroups.Rows
            ' DBNull columns are skipped because ToString on them would add an empty entry.
            If Not IsDBNull(drwWorks("ReadersIn")) Then gstrFilterCitaci.AddRange(Split(drwWorks("ReadersIn").ToString, ","))
            If Not IsDBNull(drwWorks("ReadersOut")) Then gstrFilterCitaci.AddRange(Split(drwWorks("ReadersOut").ToString, ","))
        Next
        ' The loop runs backwards so that RemoveAt does not shift entries that have not been
        ' checked yet; empty entries come from empty parts of a list, such as a trailing comma in
        ' "3,4,".
        For i As Integer = gstrFilterCitaci.Count - 1 To 0 Step -1
            If gstrFilterCitaci(i) = "" Then gstrFilterCitaci.RemoveAt(i)
        Next
        Dim strStrUnique As String()
        strStrUnique = RemoveDuplicates(gstrFilterCitaci.ToArray)
        ' The readers are joined with ", ": values "1","2","3","4" give " AND Citac IN (1, 2, 3,
        ' 4)".
        If strStrUnique.Count > 0 Then strNastaniFilter = strNastaniFilter & " AND Citac IN (" & Join(strStrUnique, ", ") & ")"
        '***** Select Case Users or Department *****
        If strType = "User" Then
            '***** Select Case User or Users *****
            Select Case strUsers(0)
                Case "0"
                    ' Here the time window is built into the title inside each branch, rather than
                    ' appended at the end as in the event report.
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TAFirstLastTitle" & Jazik) & vbCrLf & _
                                      fnAddTimeTitle(dateFrom, dateTo, dateTATimeHoursFrom, dateTATimeHoursTo, _
                                       boolWithTime, Jazik)
                Case Else
                    '***** Filter For Selected Users *****
                    strUsersFilter = strUsersFilter & " AND (RedBr IN (" & strUsers & "))"
                    ' The user ids restrict both the Users view and the inner query on
                    ' Nastani.Korisnik.
                    strNastaniFilter = strNastaniFilter & " AND (Nastani.Korisnik IN (" & strUsers & "))"
                    '***** Build Title for Selected Users *****
                    Dim strUserSplit As String() = Split(strUsers, ",")
                    Dim UsersNames As New List(Of String)
                    For Each strUser As String In strUserSplit
                        Dim foundUserNames = gdtUsers.Rows.Find(CInt(strUser))
                        If Not foundUserNames Is Nothing Then UsersNames.Add(foundUserNames.Item("Name").ToString)
                    Next
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TAFirstLastTitle" & Jazik) & " - " & Join(UsersNames.ToArray, ",") & vbCrLf & _
                     fnAddTimeTitle(dateFrom, dateTo, dateTATimeHoursFrom, dateTATimeHoursTo, _
                     boolWithTime, Jazik)
            End Select
        Else
            '***** Select Case All Departments or Selected Department *****
            Select Case strDepartment(0)
                Case "0"
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TAFirstLastTitle" & Jazik) & ": " & _
                                      My.Resources.ResourceManager.GetString("AllDepartments" & Jazik) & _
                                      vbCrLf & fnAddTimeTitle(dateFrom, dateTo, dateTATimeHoursFrom, dateTATimeHoursTo, _
                                        boolWithTime, Jazik)
                Case Else
                    '***** Filter By Department *****
                    strUsersFilter = strUsersFilter & " AND (Department IN (" & strDepartment & "))"
                    ' strFilterDepartments narrows the Department table to the chosen ids; it
                    ' stays "" for all departments, and an empty DataView filter keeps every row.
                    strFilterDepartments = "RedBr IN (" & strDepartment & ")"
                    '***** Add Department Name in Title *****
                    Dim strDepartmentSplit As String() = Split(strDepartment, ",")
                    Dim DepartmentNames As New List(Of String)
                    For Each strDepartmentSp As String In strDepartmentSplit
                        Dim foundDepartmentNames = gdtDepartments.Rows.Find(CInt(strDepartmentSp))
                        If Not foundDepartmentNames Is Nothing Then DepartmentNames.Add(foundDepartmentNames.Item("Name").ToString)
                    Next
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TAFirstLastTitle" & Jazik) & " - " & Join(DepartmentNames.ToArray, ",") & vbCrLf & _
                     fnAddTimeTitle(dateFrom, dateTo, dateTATimeHoursFrom, dateTATimeHoursTo, _
                        boolWithTime, Jazik)
            End Select
        End If
        '***** Add Time Filter In Nastani *****
        strNastaniFilter = strNastaniFilter & fnAddTimeFilter(dateFrom, dateTo, dateTATimeHoursFrom, _
                                   dateTATimeHoursTo, boolWithTime)
        '***** Fill Dataset With Users *****
        Dim dvUsers As New DataView(gdtUsers, strUsersFilter, "", DataViewRowState.CurrentRows)
        ' Workgroup and Detail1 are copied here as well, which the event report does not do.
        gdsReport.Tables.Add(dvUsers.ToTable("Users", False, New String() {"Name", "RedBr", "Department", "Workgroup", "Detail1"}))
        '***** Fill Dataset With Department *****
        Dim dvDepartment2 As New DataView(gdtDepartments, strFilterDepartments, "", DataViewRowState.CurrentRows)
        ' The Department view uses strFilterDepartments, so it is narrowed only when specific
        ' departments were chosen.
        gdsReport.Tables.Add(dvDepartment2.ToTable("Department", False, New String() {"Name", "RedBr"}))
        '***** Empty Nastani Tables *****
        gdsReport.Tables.Add("Nastani")
        '***** Select Case Database Type *****
        Select Case gstrDBType
            Case "Access"
                ' The inner query nas2 carries every filter. Each outer Nastani row is joined to
                ' all nas2 rows with the same Korisnik on the same Short Date day, so MIN and MAX
                ' give that day's first and last filtered time. DISTINCT then collapses the
                ' repeated outer rows to one per day: records at 08:02, 12:30 and 16:45 give
                ' VremeMIN 08:02 and VremeMAX 16:45.
                For Each month As String In dstMonths
                    ' The connection is switched to each month file before the query is set, as in
                    ' the event report.
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _
                                                     month & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                    Call subSetdaNastani("SELECT distinct Format(Nastani.Vreme, 'Short Date'), Nastani.Korisnik, " & _
                                         "MIN(nas2.vreme) as VremeMIN, MAX(nas2.vreme) as VremeMAX " & _
                                         "FROM Nastani INNER JOIN (SELECT Nastani.Vreme, Nastani.Korisnik FROM Nastani" & strNastaniFilter & ") nas2 " & _
                                         "ON Format(Nastani.Vreme, 'Short Date') = Format(nas2.Vreme, 'Short Date') and Nastani.Korisnik = nas2.Korisnik " & _
                                         "GROUP BY Nastani.Vreme, Nastani.Korisnik")
                    '********************************************************
                    ' Presmetuvanje za Check-In i Check-Out
                    '********************************************************
                    If gdsReport.Tables("Nastani").Columns.Contains("VremeMIN") = False Then gdsReport.Tables("Nastani").Columns.Add("VremeMIN", Type.GetType("System.DateTime"))
                    ' The typed DateTime columns are added only when missing, because this runs
                    ' once per month file and adding an existing column again would fail.
                    If gdsReport.Tables("Nastani").Columns.Contains("VremeMAX") = False Then gdsReport.Tables("Nastani").Columns.Add("VremeMAX", Type.GetType("System.DateTime"))
                    ' Each month's result lands in the same table, so a range that spans several
                    ' files yields rows from all of them.
                    Call subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                Next
            Case Else
                ' CONVERT style 101 turns Vreme into a 10-character mm/dd/yyyy string, which does
                ' the same job as Format 'Short Date' in the Access query: it matches rows by
                ' calendar day.
                Dim sqlcomNastani As New SqlDataAdapter("SELECT distinct (CONVERT(varchar(10), Nastani.Vreme,101)), Nastani.Korisnik, " & _
                                                         "MIN(nas2.vreme) as VremeMIN, MAX(nas2.vreme) as VremeMAX " & _
                                                        "FROM Nastani INNER JOIN (SELECT Nastani.Vreme, Nastani.Korisnik FROM Nastani" & strNastaniFilter & ") nas2 " & _
                                                        "ON CONVERT(varchar(10), Nastani.Vreme,101) = CONVERT(varchar(10), nas2.Vreme,101) and Nastani.Korisnik = nas2.Korisnik " & _
                                                        "GROUP BY Nastani.Vreme, Nastani.Korisnik", gsqlConnection)
                '********************************************************
                ' Presmetuvanje za Check-In i Check-Out
                '********************************************************
                gdsReport.Tables("Nastani").Columns.Add("VremeMIN", Type.GetType("System.DateTime"))
                ' The SQL path fills only once, so the columns are added without a check.
                gdsReport.Tables("Nastani").Columns.Add("VremeMAX", Type.GetType("System.DateTime"))
                Call subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sqlcomNastani)
        End Select
        ' The table is renamed after all fills, because the fill calls address it as "Nastani";
        ' afterwards it is known by the name NastaniMinMax.
        gdsReport.Tables("Nastani").TableName = "NastaniMinMax"
        '***** Show The Report *****
        Call subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        ' gdsReport is cleared once the report has been shown; the other two builders leave it
        ' set.
        gdsReport = Nothing
    End Sub

    ''' <summary>
    ''' Builds the monthly absence report from the Smeni table. Columns for the days of the range
    ''' are renamed D1, D2, and so on in order, across at most two month files or two month filters,
    ''' and then merged and totaled.
    ''' </summary>
    Friend Sub subMonthlyAbsentReport(ByVal intDestination As Integer, ByVal strReport As String, _
                            ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, _
                            ByVal intFileType As Integer, ByVal Jazik As String)
        ' Failed statements are skipped here too; only fields 0, 3 and 4 of strReport are read.
        On Error Resume Next
        Dim intI As Integer
        Dim strSplitParam() As String = Split(strReport, "|")
        Dim strType As String = strSplitParam(0)
        Dim strUsers As String = fnSafeIdList(strSplitParam(3))
        Dim strDepartment As String = fnSafeIdList(strSplitParam(4))
        '***** Nogu moze da prikazuva samo do eden mesec. Ako go prebarame...go dopolnuvame *****
        If dateFrom.Date.AddMonths(1) <= dateTo.Date Then dateTo = dateFrom.AddMonths(1).AddDays(-1)
        Dim dstMonths As New List(Of String)
        dstMonths = fnCreateListOfMonths(dateFrom, dateTo)
        '***** Select Case Database Type *****
        Select Case gstrDBType
            ' Access needs at least one month file, because dstMonths(0) is read below without a
            ' check.
            Case "Access"
                '***** See How Many Months We've got *****
                If dstMonths.Count = 0 Then Exit Sub
        End Select
        '***** Configure Report File *****
        gstrReport = "crAbsent.rpt"
        '***** Create New Dataset *****
        gdsReport = New System.Data.DataSet
        Dim strUsersFilter As String = "(FCard = 0)"
        Dim strSmeniFilter As String = ""
        Dim strDepartmentsFilter As String = ""
        ' gstrRepFilter is reset, so no event text carries over from an earlier report.
        gstrRepFilter = ""
        '***** Select Case Users or Department *****
        If strType = "User" Then
            '***** Select Case User or Users *****
            Select Case strUsers(0)
                Case "0"
                    ' Dates in the title use "d/M/yyyy", with no leading zeros on day or month.
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TAMonthlyAbsencesReport" & Jazik) & vbCrLf & _
                           Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
                Case Else
                    '***** Filter For Selected Users *****
                    strUsersFilter = strUsersFilter & " AND (RedBr IN (" & strUsers & "))"
                    ' Smeni is filtered only for a user selection; a department selection narrows
                    ' only the Users and Department views.
                    strSmeniFilter = " WHERE Smeni.Korisnik IN (" & strUsers & ")"
                    '***** Build Title for Selected Users *****
                    Dim strUserSplit As String() = Split(strUsers, ",")
                    Dim UsersNames As New List(Of String)
                    For Each strUser As String In strUserSplit
                        Dim foundUserNames = gdtUsers.Rows.Find(CInt(strUser))
                        If Not foundUserNames Is Nothing Then UsersNames.Add(foundUserNames.Item("Name").ToString)
                    Next
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TAMonthlyAbsencesReport" & Jazik) & " - " & Join(UsersNames.ToArray, ",") & vbCrLf & _
                           Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
            End Select
        Else
            '***** Select Case All Departments or Selected Department *****
            Select Case strDepartment(0)
                Case "0"
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TADepartmentReport" & Jazik) & ": " & _
                         My.Resources.ResourceManager.GetString("AllDepartments" & Jazik) & vbCrLf & _
                         Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
                Case Else
                    '***** Filter By Department *****
                    strUsersFilter = strUsersFilter & " AND (Department IN (" & strDepartment & "))"
                    ' The same department ids narrow both the Users view (by Department) and the
                    ' Department table (by RedBr).
                    strDepartmentsFilter = "RedBr IN (" & strDepartment & ")"
                    '***** Add Department Name in Title *****
                    Dim strDepartmentSplit As String() = Split(strDepartment, ",")
                    Dim DepartmentNames As New List(Of String)
                    For Each strDepartmentSp As String In strDepartmentSplit
                        Dim foundDepartmentNames = gdtDepartments.Rows.Find(CInt(strDepartmentSp))
                        If Not foundDepartmentNames Is Nothing Then DepartmentNames.Add(foundDepartmentNames.Item("Name").ToString)
                    Next
                    gstrReportTitle = My.Resources.ResourceManager.GetString("TADepartmentReport" & Jazik) & " - " & _
                         Join(DepartmentNames.ToArray, ",") & vbCrLf & _
                         Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
            End Select
        End If
        '***** Make the aggregate D1 AS D1, D2 AS D2, .... DN AS DN *****
        Dim strSQLAegregate As String = ""
        ' The loop builds ", Smeni.D<day> AS D<n>" for each day of the first month in the range.
        Dim datDates As Date = dateFrom
        Dim intCount As Integer = 1
        ' The loop runs at least once and stops when the month changes, the year changes, or
        ' dateTo is passed. From the 29th of a 30-day month it emits "Smeni.D29 AS D1, Smeni.D30
        ' AS D2" and ends with intCount 3. In December the next month is 1, which is not greater
        ' than 12, so the year test is what ends the loop.
        Do
            strSQLAegregate = strSQLAegregate & ", Smeni.D" & datDates.Day.ToString & " AS D" & _
                      intCount.ToString
            datDates = datDates.AddDays(1)
            ' After the loop, intCount is one more than the number of first-month columns, which
            ' is the next D position handed to subSpoiTabeliSmeni.
            intCount = intCount + 1
        Loop Until datDates.Month > dateFrom.Month OrElse datDates.Date > dateTo.Date OrElse datDates.Year > dateFrom.Year
        '***** Fill Dataset With Users *****
        Dim dvUsers As New DataView(gdtUsers, strUsersFilter, "", DataViewRowState.CurrentRows)
        ' Workgroup and Detail1 are copied as well; the Users view filter is the same one built
        ' above.
        gdsReport.Tables.Add(dvUsers.ToTable("Users", False, New String() {"Name", "RedBr", "Workgroup", "Detail1", "Department"}))
        '***** Fill Dataset With Department *****
        Dim dvDepartment2 As New DataView(gdtDepartments, strDepartmentsFilter, "Name", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvDepartment2.ToTable("Department", False, New String() {"Name", "RedBr"}))
        '***** Fill Dataset With WorkGroup *****
        Dim dvWorkgroup As New DataView(gdtWorkgroups, "", "Name", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvWorkgroup.ToTable("Workgroups", False, New String() {"Name", "RedBr"}))
        '***** Select Case Database Type *****
        Select Case gstrDBType
            Case "Access"
                '***** Connection for Smeni *****
                gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _
                                                 dstMonths(0) & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                '***** Add Days in Month *****
                Call subSetdaNastani("SELECT Smeni.Korisnik" & strSQLAegregate & _
                            " FROM Smeni" & strSmeniFilter)
                ' gaccdaNastani fills a new "Smeni" table in gdsReport, with the columns Korisnik
                ' and D1 to Dn.
                gaccdaNastani.Fill(gdsReport, "Smeni")
                '***** Primary Key Very Important *****
                For intI = 1 To 31
                    If gdsReport.Tables("Smeni").Columns("D" & intI.ToString) Is Nothing Then
                        gdsReport.Tables("Smeni").Columns.Add("D" & intI.ToString, Type.GetType("System.Int32"))
                    End If
                Next intI
                ' Fill does not set a key, so Korisnik is made the primary key here; this needs
                ' Korisnik to be unique across the filled rows.
                gdsReport.Tables("Smeni").PrimaryKey = New DataColumn() {gdsReport.Tables("Smeni").Columns("Korisnik")}
                ' A second file exists only when the range crosses into the next month.
                If dstMonths.Count = 2 Then
                    '***** Add Days in Month *****
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _
                                                         dstMonths(1) & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                    ' The second month's day columns come from fnFilterDenoviVtorMesec(dateTo) and
                    ' go into "SmeniTo", which subSpoiTabeliSmeni combines with Smeni starting at
                    ' position intCount.
                    Call subSetdaNastani("SELECT Korisnik " & fnFilterDenoviVtorMesec(dateTo) & _
                                " FROM Smeni" & strSmeniFilter)
                    gaccdaNastani.Fill(gdsReport, "SmeniTo")
                    Call subSpoiTabeliSmeni(intCount, dateTo)
                End If
            Case Else
                ' On SQL Server both months live in the same Smeni table, so the month-specific
                ' conditions come from fnAddSQLFilterPrvMesec and fnAddSQLFilterVtorMesec instead
                ' of separate files.
                Dim sqlcomTable = New SqlDataAdapter("SELECT Smeni.Korisnik" & strSQLAegregate & " " & _
                             "FROM Smeni" & fnAddSQLFilterPrvMesec(strSmeniFilter, dateFrom), gsqlConnection)
                sqlcomTable.Fill(gdsReport, "Smeni")
                ' As in the Access path, D1 to D31 are completed and Korisnik becomes the key
                ' before any merge.
                For intI = 1 To 31
                    If gdsReport.Tables("Smeni").Columns("D" & intI.ToString) Is Nothing Then
                        gdsReport.Tables("Smeni").Columns.Add("D" & intI.ToString, Type.GetType("System.Int32"))
                    End If
                Next intI
                gdsReport.Tables("Smeni").PrimaryKey = New DataColumn() {gdsReport.Tables("Smeni").Columns("Korisnik")}
                ' The months are compared directly instead of counting dstMonths; a December to
                ' January range also differs by month.
                If dateFrom.Month <> dateTo.Month Then
                    ' The same adapter is reused by replacing its CommandText, and the second fill
                    ' goes into "SmeniTo".
                    sqlcomTable.SelectCommand.CommandText = "SELECT Korisnik" & _
                            fnFilterDenoviVtorMesec(dateTo) & " FROM Smeni" & _
                            fnAddSQLFilterVtorMesec(strSmeniFilter, dateTo)
                    sqlcomTable.Fill(gdsReport, "SmeniTo")
                    Call subSpoiTabeliSmeni(intCount, dateTo)
                End If
        End Select
        ' Runs after any second-month merge, so it sees the combined Smeni table for the capped
        ' range dateFrom to dateTo.
        Call subPresmetajSmeniTotal(dateFrom, dateTo)
        '***** Show The Report *****
        Call subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
    End Sub

End Module
