' Builds and opens client-side Crystal Reports for attendance, access, system, hardware,
' evacuation, authorisation and key data. Most entry points take a pipe-separated parameter string
' and an event DataTable, read fields at fixed positions, choose a .rpt name, compose title and
' filter text, and put filtered copies of the global lookup tables plus the event table into a
' fresh DataSet. Control passes through shared globals (gstrReport, gdsReport, gstrReportTitle,
' gstrRepFilter, gstrRecordSelectionFormula), which a builder must set before it opens frmReport.
' subMakeReport reads those same globals to load the .rpt from the Reports folder, fill its text
' objects and bind the dataset. subReportQuick packs an access-report request into a byte message
' for the server, and the small date helpers supply the day counts shown by subTASummary.
Imports System.Globalization
Imports CrystalDecisions.Shared

Module modReportsClient
    ''' <summary>
    ''' Builds the period line of a title. With blnRepeat True, a range from the 1st to the 7th of a
    ''' month with times 08:00 and 16:00 gives "01 &lt;month&gt; &lt;year&gt; - 07 &lt;month&gt;
    ''' &lt;year&gt;  &lt;EachDay&gt; 08:00 - 16:00". With blnRepeat False only the date range is
    ''' returned and both time arguments are ignored. Format takes the month names from the current
    ''' culture. The attendance builders pass field 2 of their parameter string as blnRepeat, while
    ''' the access and system builders pass their own flag fields.
    ''' </summary>
    Friend Function fnAddTimeTitle(ByVal dateStart As Date, ByVal dateEnd As Date, ByVal timeStart As Date, ByVal timeEnd As Date, ByVal blnRepeat As Boolean) As String
        On Error Resume Next
        If blnRepeat Then
            Return Format(dateStart, "dd MMMM yyyy") & " - " & Format(dateEnd, "dd MMMM yyyy") & "  " &
                             My.Resources.EachDay & " " & Format(timeStart, "HH:mm") & " - " & Format(timeEnd, "HH:mm")
        Else : Return Format(dateStart, "dd MMMM yyyy") & " - " & Format(dateEnd, "dd MMMM yyyy")
        End If
    End Function

    ''' <summary>
    ''' Izvestaj od TAEvents (nastani za prisustvo)
    ''' </summary>
    Friend Sub subTAEventsReport(ByVal strReport As String, ByVal dtNastani As DataTable)
        ' Prepares the crTAEvents report. The fields of strReport are read by position. Field 0
        ' selects user mode when it equals "User" and department mode otherwise. Field 1 turns on
        ' the event-type filter text and field 2 goes to fnAddTimeTitle as its repeat flag. Fields
        ' 3 and 4 are comma lists of user and department RedBr values, and field 7 is a comma list
        ' of TAEvent ids. Fields 8–9 are times in "M/d/yyyy HH:mm" and fields 10–11 are dates in
        ' "M/d/yyyy". Fields 5 and 6 are not read. Under On Error Resume Next a failing statement
        ' is skipped instead of ending the routine.
        On Error Resume Next
        ' Split keeps empty fields, so a blank list still holds its position and the later indexes
        ' stay valid. CBool converts the "True"/"False" text of fields 1 and 2.
        Dim reportParams = Split(strReport, "|"), sUsers = reportParams(0), blnRepeat = CBool(reportParams(1)), blnUnknown = CBool(reportParams(2))
        Dim strUsers = reportParams(3), strDeparts = reportParams(4)
        Dim strEvents = reportParams(7), arrEvents = Split(strEvents, ",")
        ' ParseExact with the invariant culture accepts only this exact pattern, so HH needs
        ' two-digit hours. If a field does not match, the statement is skipped and the variable
        ' keeps its default Date value.
        Dim timeStart = Date.ParseExact(reportParams(8), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture), timeEnd = Date.ParseExact(reportParams(9), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        ' Only the file name is stored here; subMakeReport adds the application's Reports folder
        ' in front of it.
        gstrReport = "crTAEvents.rpt"
        ' Starts from an empty DataSet so that no tables from an earlier report are carried over
        ' into this one.
        gdsReport = New DataSet
        ' The base filter keeps only users whose FCard is 0. The user or department clause is then
        ' appended with AND.
        Dim strDVfilter As String = "(FCard = 0)"
        gstrRecordSelectionFormula = ""
        Dim lng As String = gstrLanguageNumber
        Dim dv As DataView
        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            ' Only the first character of the list is tested. A list such as "12,40" has "1" first
            ' and goes to the filtered branch, and any list that starts with "0" is treated as all
            ' users.
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    gstrReportTitle = My.Resources.AllUsersReport & vbNewLine
                Case Else
                    ' The raw list is placed directly into a DataView RowFilter, so it must be
                    ' comma-separated numbers. For example "12,40" gives "(FCard = 0) AND (RedBr
                    ' IN (12,40))".
                    strDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        ' Rows.Find with one Integer needs gdtUsers to have a single-column
                        ' primary key on the id. An id with no row returns Nothing and is simply
                        ' left out of the title.
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    ' A comma means more than one id was chosen, which selects the plural title
                    ' resource instead of the singular one. The names are joined with "," and no
                    ' space.
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.UsersReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine
                    Else gstrReportTitle = My.Resources.SingleUserReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine
                    End If
            End Select
        Else 'Filtriraj po oddeli
            ' Departments use the same first-character test: "0" means all departments and adds no
            ' clause to the user filter.
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.DepartmentReport & ": " & My.Resources.AllDepartments & vbNewLine
                Case Else
                    ' In department mode users are filtered by their Department column instead of
                    ' RedBr. The Department table added further down is still copied in full in
                    ' this routine.
                    strDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    ' Both branches build the same text, so the department title does not change
                    ' with the number of departments chosen.
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.DepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine
                    Else gstrReportTitle = My.Resources.DepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine
                    End If
            End Select
        End If
        'Filter po nastani
        If blnRepeat Then
            ' Runs only when field 1 is True. It writes gstrRepFilter as the repEvent label
            ' followed by the Description of each listed TAEvent, so ids "3,7" give "<repEvent>:
            ' <desc of 3>, <desc of 7>". An empty entry, such as one left by a trailing comma, is
            ' skipped by the check below.
            Dim strNastFilter As String
            strNastFilter = ""
            gstrRepFilter = My.Resources.repEvent & ": "
            For Each strNast In arrEvents
                If strNast <> "" Then
                    If strNastFilter.Length = 0 Then
                        strNastFilter = " AND Nastani.TAEvent IN (" & strNast
                        ' If Find returns Nothing, indexing the row throws and On Error Resume
                        ' Next skips this line, so an unknown id is left out of the filter text.
                        gstrRepFilter &= gdtTAEvents.Rows.Find(CInt(strNast))("Description").ToString
                    Else
                        strNastFilter &= ", " & strNast
                        gstrRepFilter &= ", " & gdtTAEvents.Rows.Find(CInt(strNast))("Description").ToString
                    End If
                End If
            Next
        End If

        ' ToTable with a name and a column list copies the visible rows into a new table called
        ' "Users" and leaves gdtUsers unchanged. Passing False keeps rows that are identical on
        ' these columns.
        dv = New DataView(gdtUsers, strDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Department"}))

        ' Readers and departments are copied without a filter, so every reader and department
        ' RedBr is present whatever user filter applies.
        dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Readers", False, {"Name", "RedBr"}))
        dv = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        ' dtNastani is added as it is, not copied. A DataTable can belong to only one DataSet, so
        ' if the table is already held by another one, Add throws and the error is skipped.
        gdsReport.Tables.Add(dtNastani)

        ' This adds into the global gdsReport, so it must run after the New DataSet above.
        subFillDatasetWith_TAEvents()
        ' The user or department line ended in vbNewLine, so the period from fnAddTimeTitle prints
        ' on a second title line.
        gstrReportTitle &= fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)

        ' All globals this report needs are set before this point, because subShowReport opens the
        ' viewer form immediately.
        subShowReport()
    End Sub
    ''' <summary>
    ''' Izvestaj od nastani za prisustvo (ne od TAEvents, tuku sami)
    ''' </summary>
    Friend Sub subTAManualEvents(ByVal strReport As String, ByVal dtNastani As DataTable)
        ' Produces the same crTAEvents report as subTAEventsReport from a separately supplied
        ' event table. It uses the same field positions, user and department titles, filter text
        ' and tables. Changes to the layout or titles in one routine usually need the same change
        ' in the other.
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers = reportParams(0), blnRepeat = CBool(reportParams(1)), blnUnknown = CBool(reportParams(2))
        Dim strUsers = reportParams(3), strDeparts = reportParams(4)
        Dim strEvents = reportParams(7), arrEvents = Split(strEvents, ",")
        Dim timeStart = Date.ParseExact(reportParams(8), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture), timeEnd = Date.ParseExact(reportParams(9), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrReport = "crTAEvents.rpt"
        gdsReport = New DataSet
        ' The user filter again starts from FCard = 0, and the user or department clause is
        ' appended below.
        Dim strDVfilter As String = "(FCard = 0)"
        gstrRecordSelectionFormula = ""

        Dim dv As DataView
        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            ' As before, a first character of "0" means all users. Any other list becomes an IN
            ' clause and a list of names in the title.
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    gstrReportTitle = My.Resources.AllUsersReport & vbNewLine
                Case Else
                    ' The list is inserted verbatim, so an entry that is not a number makes the
                    ' RowFilter expression invalid.
                    strDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.UsersReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine
                    Else gstrReportTitle = My.Resources.SingleUserReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine
                    End If
            End Select
        Else 'Filtriraj po oddeli
            ' Department mode uses the DepartmentReport title resource whether one department or
            ' several are chosen.
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.DepartmentReport & ": " & My.Resources.AllDepartments & vbNewLine
                Case Else
                    ' Only the user rows are narrowed by department here; the Department table
                    ' below keeps every row.
                    strDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.DepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine
                    Else gstrReportTitle = My.Resources.DepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine
                    End If
            End Select
        End If
        'Filter po nastani
        If blnRepeat Then
            Dim strNastFilter As String
            strNastFilter = ""
            ' gstrRepFilter is built from the TAEvent descriptions, joined with ", " after the
            ' repEvent label.
            gstrRepFilter = My.Resources.repEvent & ": "
            For Each strNast In arrEvents
                If strNast <> "" Then
                    If strNastFilter.Length = 0 Then
                        strNastFilter = " AND TAEvent IN (" & strNast
                        gstrRepFilter &= gdtTAEvents.Rows.Find(CInt(strNast))("Description").ToString
                    Else
                        strNastFilter &= ", " & strNast
                        gstrRepFilter &= ", " & gdtTAEvents.Rows.Find(CInt(strNast))("Description").ToString
                    End If
                End If
            Next
        End If

        ' The RowFilter is evaluated when the DataView is created, and ToTable copies the result
        ' into a new "Users" table.
        dv = New DataView(gdtUsers, strDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Department"}))

        dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Readers", False, {"Name", "RedBr"}))

        dv = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        ' The caller's table is added directly, so any change the report engine makes to it is
        ' visible through the caller's reference.
        gdsReport.Tables.Add(dtNastani)

        subFillDatasetWith_TAEvents()
        ' The period is appended after the newline that ends the user or department line.
        gstrReportTitle &= fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)

        subShowReport()
    End Sub
    ''' <summary>
    ''' Prepares crFirstLast. It reads fields 0, 2, 3, 4 and 8–11 of the same layout as
    ''' subTAEventsReport. Here the period line is built into each title branch instead of being
    ''' appended at the end. In department mode the Department table is also narrowed to the chosen
    ''' ids. The user copy carries Workgroup and Detail1, and no copy of gdtTAEvents is added.
    ''' </summary>
    Friend Sub subTAFirstLastReport(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|")
        Dim sUsers As String = reportParams(0), blnUnknown As Boolean = CBool(reportParams(2))
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim timeStart = Date.ParseExact(reportParams(8), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture), timeEnd = Date.ParseExact(reportParams(9), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrReport = "crFirstLast.rpt"
        gdsReport = New DataSet
        Dim strUsersDVfilter As String = "(FCard = 0)"
        ' An empty RowFilter shows every row, so the Department table stays complete unless
        ' specific departments are chosen.
        Dim strDepartmentsDVFilter As String = ""
        gstrRecordSelectionFormula = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            ' A first character of "0" selects all users; the title then becomes the report name
            ' and the period on two lines.
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    gstrReportTitle = My.Resources.TAFirstLastTitle & vbNewLine & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        ' Both branches use TAFirstLastTitle, so one user and several users get
                        ' the same title text.
                        gstrReportTitle = My.Resources.TAFirstLastTitle & " - " & Join(arrCit.ToArray, ",") & vbNewLine & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)
                    Else gstrReportTitle = My.Resources.TAFirstLastTitle & " - " & Join(arrCit.ToArray, ",") & vbNewLine & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    ' The all-departments title joins with ": ", while the specific-department
                    ' titles below join with " - ".
                    gstrReportTitle = My.Resources.TAFirstLastTitle & ": " & My.Resources.AllDepartments & vbNewLine & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    ' The same list filters both tables. For example "3,4" keeps departments 3 and
                    ' 4 in the Department copy and users whose Department is 3 or 4.
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAFirstLastTitle & " - " & Join(arrOd.ToArray, ",") & vbNewLine & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)
                    Else gstrReportTitle = My.Resources.TAFirstLastTitle & " - " & Join(arrOd.ToArray, ",") & vbNewLine & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, blnUnknown)
                    End If
            End Select
        End If

        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        ' The Users copy here also has Workgroup and Detail1 columns, which the event-list
        ' routines above do not include.
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Department", "Workgroup", "Detail1"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))
        gdsReport.Tables.Add(dtNastani)
        subShowReport()
        gdsReport = Nothing
    End Sub
    ''' <summary>
    ''' Prepares crAbsent. It reads fields 0, 3, 4, 10 and 11 and has no daily time window. The
    ''' range is capped at one month, the title shows dates as "d/M/yyyy", and gstrRepFilter is
    ''' reset to empty. The Department and Workgroups copies are sorted by Name. crAbsent is one of
    ''' the two reports for which subMakeReport fills the 31 day-number labels.
    ''' </summary>
    Friend Sub subTAAbsencesReport(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|")
        Dim sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gdsReport = New DataSet
        ' Caps the range at one calendar month. If the start plus one month is on or before the
        ' end, the end becomes the start plus one month minus one day. A start on the 10th and an
        ' end on the 20th of the next month moves the end to the 9th of the next month. A start on
        ' the 31st before a 30-day month clamps to the 30th in AddMonths, so the end becomes the
        ' 29th.
        If dateStart.Date.AddMonths(1) <= dateEnd.Date Then dateEnd = dateStart.AddMonths(1).AddDays(-1)
        gstrReport = "crAbsent.rpt"

        ' The user filter starts from FCard = 0, and the IN clause for users or departments is
        ' appended below.
        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""
        gstrRepFilter = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    ' Dates use "d/M/yyyy" without zero padding, unlike the "dd MMMM yyyy" form
                    ' that fnAddTimeTitle produces.
                    gstrReportTitle = My.Resources.TAMonthlyAbsencesReport & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        ' Both branches use TAMonthlyAbsencesReport, so one user and several users
                        ' get the same title text.
                        gstrReportTitle = My.Resources.TAMonthlyAbsencesReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    Else gstrReportTitle = My.Resources.TAMonthlyAbsencesReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    ' The all-departments title uses TADepartmentReport instead of the monthly
                    ' absences resource used in user mode.
                    gstrReportTitle = My.Resources.TADepartmentReport & ": " & My.Resources.AllDepartments & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    ' Limits the Department copy to the chosen ids, in step with the Department IN
                    ' clause on users.
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TADepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    Else gstrReportTitle = My.Resources.TADepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    End If
            End Select
        End If

        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        ' ToTable takes columns by name, so this list only sets the column order of the copy.
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Workgroup", "Detail1", "Department"}))

        ' The sort argument "Name" makes the copied Department rows come out in name order.
        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "Name", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        ' Workgroups are copied unfiltered and sorted by Name, so every workgroup RedBr a user
        ' might reference is present.
        dv = New DataView(gdtWorkgroups, "", "Name", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Workgroups", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)
        subShowReport()
    End Sub
    ''' <summary>
    ''' Prepares crTAShort with the same field layout and one-month cap as subTAAbsencesReport. User
    ''' mode picks singular, plural or all-users title resources. The lookup tables are copied
    ''' without sorting and gstrRepFilter is left as it is. A copy of gdtTAEvents is also added.
    ''' </summary>
    Friend Sub subTAShortReport(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|")
        Dim sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gdsReport = New DataSet
        ' This is the same one-month cap as in subTAAbsencesReport, but crTAShort is not one of
        ' the reports for which subMakeReport fills day labels.
        If dateStart.Date.AddMonths(1) <= dateEnd.Date Then dateEnd = dateStart.AddMonths(1).AddDays(-1)
        gstrReport = "crTAShort.rpt"

        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    ' TAAllUsersReport is used when the user list starts with "0", and the title
                    ' ends with the capped date range.
                    gstrReportTitle = My.Resources.TAAllUsersReport & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        ' Several users give TAUsersReport and a single user gives
                        ' TASingleUserReport, each followed by the joined names.
                        gstrReportTitle = My.Resources.TAUsersReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    Else gstrReportTitle = My.Resources.TASingleUserReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TADepartmentReport & ": " & My.Resources.AllDepartments & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                Case Else
                    ' Users are narrowed by department and the Department copy by RedBr, both from
                    ' the same list.
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TADepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    Else gstrReportTitle = My.Resources.TADepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    End If
            End Select
        End If

        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        ' The Users copy carries Workgroup and Detail1 together with the Department id.
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Workgroup", "Detail1", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        ' All workgroups are copied without a filter.
        dv = New DataView(gdtWorkgroups, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Workgroups", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)

        ' The gdtTAEvents copy keeps that table's own name, because subFillDatasetWith_TAEvents
        ' does not rename it.
        subFillDatasetWith_TAEvents()


        subShowReport()
    End Sub

    ''' <summary>
    ''' Final step for most report builders. It clears gstrRecordSelectionFormula, opens a frmReport
    ''' owned by frmMain, and sets the global gdsReport to Nothing. Form.Show is modeless and
    ''' returns at once, so the caller continues while the form stays open. Any later read of
    ''' gdsReport through the global gets Nothing.
    ''' </summary>
    Private Sub subShowReport()
        On Error Resume Next
        ' Because this runs last, a selection formula set by a caller is discarded on this path.
        gstrRecordSelectionFormula = ""
        Dim frmRepIzvestaj As New frmReport
        frmRepIzvestaj.Show(frmMain)
        gdsReport = Nothing
    End Sub
    ''' <summary>
    ''' Prepares crTADetailed with the same field layout and one-month cap as subTAShortReport.
    ''' Besides the Users, Department and Workgroups copies, it adds a full copy of gdtTAEvents and
    ''' a second, smaller slice of that table named TAEvents1. crTADetailed is the other report for
    ''' which subMakeReport fills day labels.
    ''' </summary>
    Friend Sub subTADetailedReport(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|")
        Dim sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim strTotalDay As String = reportParams(5)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gdsReport = New DataSet
        ' Keeps the range within one month, as the other monthly builders do, so the title never
        ' shows a span longer than one month.
        If dateStart.Date.AddMonths(1) <= dateEnd.Date Then dateEnd = dateStart.AddMonths(1).AddDays(-1)
        gstrReport = "crTADetailed.rpt"

        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    ' In all-users mode the title is the all-users resource followed by the date
                    ' range on a second line.
                    gstrReportTitle = My.Resources.TAAllUsersReport & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAUsersReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    Else gstrReportTitle = My.Resources.TASingleUserReport & " - " & Join(arrCit.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TADepartmentReport & ": " & My.Resources.AllDepartments & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                Case Else
                    ' Department mode filters users by department and narrows the Department copy
                    ' to the same ids.
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TADepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    Else gstrReportTitle = My.Resources.TADepartmentReport & " - " & Join(arrOd.ToArray, ",") & vbNewLine & Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
                    End If
            End Select
        End If

        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        ' Users with Workgroup, Detail1 and Department, under the table name "Users".
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Workgroup", "Detail1", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        dv = New DataView(gdtWorkgroups, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Workgroups", False, {"Name", "RedBr"}))

        ' Adds the full TAEvents copy first; the slice below is a separate table with its own
        ' name.
        subFillDatasetWith_TAEvents()

        ' "RedBr > 29 AND RedBr < 41" keeps ids 30 through 40. Only RedBr and Description are
        ' copied, into a table named TAEvents1.
        dv = New DataView(gdtTAEvents, "RedBr > 29 AND RedBr < 41", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("TAEvents1", False, {"RedBr", "Description"}))
        gdsReport.Tables.Add(dtNastani)

        subShowReport()
    End Sub
    ''' <summary>
    ''' Builds one of the access event reports. Field 0 is "Users" for user mode and anything else
    ''' for department mode. Field 1 names the location filter: "None", "Readers", "Doors", "Areas"
    ''' or "Sites". Field 2 goes to fnAddTimeTitle as its repeat flag, and field 3 set to True
    ''' selects the unknown-ID report. Fields 4 and 5 are the user and department lists, and fields
    ''' 6–9 are comma lists of reader, door, area and site ids. Fields 10–11 are times and fields
    ''' 12–13 are dates. The strings that subReportQuick builds use these same positions.
    ''' </summary>
    Friend Sub subAccessReport(ByVal strReport As String, ByRef dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|")
        Dim sUsers As String = reportParams(0), strSortWhat As String = reportParams(1)
        ' Strings are converted to Boolean implicitly, so fields 2 and 3 must hold text that
        ' converts, such as "True" or "False".
        Dim sSortByReaders As Boolean = reportParams(2), blnUnknown As Boolean = reportParams(3)
        Dim strUsers As String = reportParams(4), strDeparts As String = reportParams(5)

        Dim strReaders As String = ""
        Dim arrRed() As String
        ' Label prefixes for the location text. The reader and site lists start on a new line,
        ' while the door and area lists do not.
        Dim strReadList As String = vbNewLine & My.Resources.AtReaders & " "

        Dim strDoors As String = ""
        Dim arrDoor() As String
        Dim strDoorList As String = My.Resources.AtDoors & " "

        Dim strAreas As String = ""
        Dim arrArea() As String
        Dim strAreaList As String = My.Resources.AtAreas & " "

        Dim strSites As String = ""
        Dim arrSite() As String
        Dim strSiteList As String = vbNewLine & My.Resources.AtSites & " "

        Dim timeStart = Date.ParseExact(reportParams(10), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture), timeEnd = Date.ParseExact(reportParams(11), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
        Dim dateStart = Date.ParseExact(reportParams(12), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(13), "M/d/yyyy", CultureInfo.InvariantCulture)

        gstrRepFilter = ""
        ' Only the branch named by field 1 builds its list of names; the other lists keep just
        ' their label.
        Select Case strSortWhat
            Case "Readers"
                strReaders = reportParams(6)
                ' An empty reader list leaves only the label in strReadList.
                If strReaders.Length > 0 Then
                    arrRed = Split(strReaders, ",")
                    strReaders = "AND Nastani.Citac IN (" & Join(arrRed, ", ") & ")"
                    Dim red As DataRow
                    For Each strCit In arrRed
                        ' Each id that is a key of gdtReaders adds its Name followed by ", ".
                        red = gdtReaders.Rows.Find(CInt(strCit))
                        If Not red Is Nothing Then strReadList &= red("Name").ToString & ", "
                    Next
                End If
                ' Mid keeps all but the last two characters, removing the ", " left after the
                ' final name. For example "<AtReaders> North, South, " becomes "<AtReaders> North,
                ' South".
                strReadList = Mid(strReadList, 1, strReadList.Length - 2)
            Case "Doors"
                strDoors = reportParams(7)
                If strDoors.Length > 0 Then
                    arrDoor = Split(strDoors, ",")
                    strDoors = " AND Nastani.Vrata IN (" & Join(arrDoor, ", ") & ")"
                    Dim Vrata As DataRow
                    For Each strCit In arrDoor
                        ' Door names are looked up by id in gdtDoors, in the same way as readers.
                        Vrata = gdtDoors.Rows.Find(CInt(strCit))
                        If Not Vrata Is Nothing Then strDoorList &= Vrata("Name").ToString & ", "
                    Next
                End If
                strDoorList = Mid(strDoorList, 1, strDoorList.Length - 2)
            Case "Areas"
                strAreas = reportParams(8)
                If strAreas.Length > 0 Then
                    arrArea = Split(strAreas, ",")
                    strAreas = ""
                    Dim arrRow As DataRow()
                    For Each strCit In arrArea
                        arrRow = gdtReaders.Select("AreaEnter = " & strCit & " OR AreaExit = " & strCit)
                        For Each red As DataRow In arrRow
                            If strAreas = "" Then
                                strAreas = " AND Nastani.Citac IN (" & red("RedBr").ToString
                            Else
                                strAreas &= ", " & red("RedBr").ToString
                            End If
                        Next
                        ' Each listed area id that exists in gdtAreas adds its Name and ", " to
                        ' the area text.
                        Dim area As DataRow = gdtAreas.Rows.Find(CInt(strCit))
                        If Not area Is Nothing Then strAreaList &= area("Name").ToString & ", "
                    Next
                    If strAreas.Length > 0 Then
                        strAreas &= ")"
                    Else
                        strAreas = " AND Nastani.Citac = 0"
                    End If
                Else strAreas = " AND Nastani.Citac = 0"
                End If
                ' Removes the trailing ", " from the area list in the same way.
                strAreaList = Mid(strAreaList, 1, strAreaList.Length - 2)

            Case "Sites"
                strSites = reportParams(9)
                If strSites.Length > 0 Then
                    arrSite = Split(strSites, ",")
                    strSites = ""
                    Dim arrRow As DataRow()
                    For Each strCit In arrSite
                        arrRow = gdtAreas.Select("Site = " & strCit)
                        For Each Area As DataRow In arrRow
                            Dim arrRowRed = gdtReaders.Select("AreaEnter = " & Area("RedBr").ToString & " OR AreaExit = " & Area("RedBr").ToString)
                            For Each red As DataRow In arrRowRed
                                If strSites = "" Then
                                    strSites = " AND Nastani.Citac IN (" & red("RedBr").ToString
                                Else
                                    strSites &= ", " & red("RedBr").ToString
                                End If
                            Next
                        Next
                        ' Each listed site id that exists in gdtSites adds its Name to the site
                        ' text, which starts on a new line.
                        Dim rowSite As DataRow = gdtSites.Rows.Find(CInt(strCit))
                        If Not rowSite Is Nothing Then strSiteList &= rowSite("Name").ToString & ", "
                    Next
                    If strSites.Length > 0 Then
                        strSites &= ")"
                    Else
                        strSites = " AND Nastani.Citac = 0"
                    End If
                Else strSites = " AND Nastani.Citac = 0"
                End If
                ' Removes the trailing ", " from the site list.
                strSiteList = Mid(strSiteList, 1, strSiteList.Length - 2)
        End Select
        Dim colReaders As New List(Of String)
        gstrRepFilter = ""
        gstrRecordSelectionFormula = ""
        ' The dataset is created only after the location text is built, and gstrRepFilter is
        ' cleared again just above, so the list chosen below is the only filter text shown.
        gdsReport = New DataSet
        Dim dv As DataView
        ' Note the plural "Users" here, while the attendance builders compare field 0 with "User".
        If sUsers = "Users" Then    'Site filtrirano na korisnici
            Select Case strSortWhat
                ' "None" leaves gstrRepFilter empty; every other choice copies the matching list
                ' of names.
                Case "None"
                Case "Readers"
                    gstrRepFilter = strReadList
                Case "Doors"
                    gstrRepFilter = strDoorList
                Case "Areas"
                    gstrRepFilter &= strAreaList
                Case "Sites"
                    gstrRepFilter &= strSiteList
            End Select
            ' Unknown-ID mode ignores the user list. It sends all readers, the Events1 copy and
            ' dtNastani to crUnknownAccess.
            If blnUnknown Then
                gstrReport = "crUnknownAccess.rpt"
                dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)

                ' ToTable without a name keeps the source table's own name, unlike the named
                ' copies in the attendance builders.
                gdsReport.Tables.Add(dv.ToTable)

                subFillDatasetWith_Events()
                gdsReport.Tables.Add(dtNastani)
                gstrReportTitle = My.Resources.UnknownIDReport & vbNewLine
            Else
                ' A user list starting with "0" selects the all-users layout; any other list is
                ' filtered by RedBr.
                Select Case strUsers(0).ToString
                    Case "0" 'Site korisnici
                        gstrReport = "crAllUserEvents.rpt"
                        dv = New DataView(gdtUsers, "", "", DataViewRowState.CurrentRows)

                        ' ToTable(False, columns) also keeps gdtUsers's table name while taking
                        ' only the listed columns.
                        gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr", "Department", "Detail1"}))

                        dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                        dv = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                        subFillDatasetWith_Events()
                        gdsReport.Tables.Add(dtNastani)
                        gstrReportTitle = My.Resources.AllUsersReport & vbNewLine

                    Case Else
                        ' Only the listed users are copied; readers and departments are copied in
                        ' full.
                        dv = New DataView(gdtUsers, "RedBr IN (" & strUsers & ")", "", DataViewRowState.CurrentRows)

                        gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr", "Department", "Detail1"}))

                        dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                        dv = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                        subFillDatasetWith_Events()
                        gdsReport.Tables.Add(dtNastani)

                        ' The names are looked up for the title. There is no Nothing check here,
                        ' so an unknown id makes the indexer throw, that Add is skipped, and the
                        ' name is left out.
                        Dim arrCitList = Split(strUsers, ",")
                        Dim arrCit As New List(Of String)
                        For Each strCit In arrCitList
                            Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                            arrCit.Add(Cit("Name").ToString)

                        Next
                        ' More than one user selects crAllUserEvents and a single user selects
                        ' crSingleUserEvents; the same tables are sent in both cases.
                        If strUsers.Contains(",") Then 'Pove]e od eden
                            gstrReport = "crAllUserEvents.rpt"
                            gstrReportTitle = My.Resources.UsersReport & " - " & Join(arrCit.ToArray, ",")
                        Else
                            gstrReport = "crSingleUserEvents.rpt"
                            gstrReportTitle = My.Resources.SingleUserReport & " - " & Join(arrCit.ToArray, ",")
                        End If
                End Select
            End If
            ' The period follows a space. The all-users and unknown titles end in vbNewLine, so
            ' their period is on a second line; the filtered titles do not, so the period stays on
            ' the same line.
            gstrReportTitle &= " " & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, sSortByReaders)
        Else    'Site filtrirano po department
            ' Department mode always uses this report file, whether all departments are chosen or
            ' only some.
            gstrReport = "crAllUserEventsDepartment.rpt"
            Select Case strSortWhat
                Case "None"
                Case "Readers"
                    gstrRepFilter = strReadList
                Case "Doors"
                    gstrRepFilter = strDoorList
                Case "Areas"
                    gstrRepFilter &= strAreaList
                Case "Sites"
                    gstrRepFilter &= strSiteList
            End Select
            ' A first character of "0" means all departments and copies users unfiltered.
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.DepartmentReport & " - " & My.Resources.AllDepartments & vbNewLine
                    ' The period is appended right after the department title, on the line after
                    ' it.
                    gstrReportTitle &= " " & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, sSortByReaders)
                    dv = New DataView(gdtUsers, "", "", DataViewRowState.CurrentRows)

                    gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr", "Department", "Detail1"}))

                    dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                    dv = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                    subFillDatasetWith_Events()
                    gdsReport.Tables.Add(dtNastani)
                Case Else
                    ' The department names are looked up without a Nothing check. An unknown id
                    ' throws, and the skipped Add leaves that name out of the title.
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        arrOd.Add(Od("Name").ToString)
                    Next
                    gstrReportTitle = My.Resources.DepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    gstrReportTitle &= " " & fnAddTimeTitle(dateStart, dateEnd, timeStart, timeEnd, sSortByReaders)

                    ' Users are narrowed by their Department column, while readers and departments
                    ' are copied in full.
                    dv = New DataView(gdtUsers, "Department IN (" & strDeparts & ")", "", DataViewRowState.CurrentRows)

                    gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr", "Department", "Detail1"}))

                    dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                    dv = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dv.ToTable(False, {"Name", "RedBr"}))

                    subFillDatasetWith_Events()
                    gdsReport.Tables.Add(dtNastani)

            End Select
        End If
        ' Every branch ends here, so the globals set above are what the form receives.
        subShowReport()
    End Sub
    ''' <summary>
    ''' Izvestaj so site sistemski nastani
    ''' </summary>
    Friend Sub subSystemReport(ByVal strReport As String, ByRef dtNastani As DataTable)
        ' Builds crSystemReport with its own field layout. Field 0 is a ", "-separated list of
        ' event type ids, or "0" for no filter. Field 2 is the repeat flag, fields 3–4 are times
        ' and fields 5–6 are dates; field 1 is not read. gstrRepFilter ends up holding the
        ' Description of each listed event type.
        On Error Resume Next
        Dim arrParam = Split(strReport, "|")
        Dim strFiltritaniNastani As String = arrParam(0)
        Dim blnSortByReaders As Boolean = CBool(arrParam(2))
        Dim timeOd = Date.ParseExact(arrParam(3), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture), timeDo = Date.ParseExact(arrParam(4), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
        Dim dateOd = Date.ParseExact(arrParam(5), "M/d/yyyy", CultureInfo.InvariantCulture), dateDo = Date.ParseExact(arrParam(6), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrRepFilter = ""
        gstrRecordSelectionFormula = ""
        gdsReport = New DataSet
        gstrReport = "crSystemReport.rpt"
        ' This must run before the lookup loop below, which reads the Events1 table that this call
        ' adds. DataTable.Copy keeps gdtEvents's primary key, and Rows.Find needs that key.
        subFillDatasetWith_Events()

        ' The table is renamed in place, so the caller's table keeps the name SystemEvents after
        ' this call.
        dtNastani.TableName = "SystemEvents"
        gdsReport.Tables.Add(dtNastani)

        gstrReportTitle = My.Resources.SystemEvents & vbNewLine & fnAddTimeTitle(dateOd, dateDo, timeOd, timeDo, blnSortByReaders)
        ' "0" means no filter on event types, and gstrRepFilter stays empty.
        If strFiltritaniNastani <> "0" Then
            ' The separator includes a space, so a list written as "3,7" stays one item; CInt then
            ' fails and that item is skipped.
            Dim arrFiltriraniNastani = Split(strFiltritaniNastani, ", ")
            For Each strEv In arrFiltriraniNastani
                Dim dr = gdsReport.Tables("Events1").Rows.Find(CInt(strEv))
                If Not IsNothing(dr) Then
                    ' The first description is written without a separator, and each later one is
                    ' added after ", ".
                    If gstrRepFilter.Length = 0 Then gstrRepFilter = dr("Description").ToString Else gstrRepFilter &= ", " & dr("Description").ToString
                End If
            Next
        End If
        subShowReport()
    End Sub
    ''' <summary>
    ''' Exports a ReportDocument that is already loaded and returns the full path written. The
    ''' extension comes from strCRExtensions at the same index as intFileType. Codes 1–15 each
    ''' select an ExportFormatType; any other code exports nothing but still returns the composed
    ''' path. There is no error handler here, so ExportToDisk failures reach the caller.
    ''' </summary>
    Friend Function fnSaveReportToFile(ByRef rdReport As CrystalDecisions.CrystalReports.Engine.ReportDocument, intFileType As Integer, strFileName As String) As String
        Dim strfpname As String
        ' strFileName should be given without an extension, because the extension for the chosen
        ' format is appended here.
        strfpname = strFileName & strCRExtensions(intFileType)

        Select Case intFileType
            Case 1
                rdReport.ExportToDisk(ExportFormatType.CrystalReport, strfpname)
            Case 2
                rdReport.ExportToDisk(ExportFormatType.RichText, strfpname)
            Case 3
                rdReport.ExportToDisk(ExportFormatType.WordForWindows, strfpname)
            Case 4
                rdReport.ExportToDisk(ExportFormatType.Excel, strfpname)
            Case 5
                rdReport.ExportToDisk(ExportFormatType.PortableDocFormat, strfpname)
            Case 6
                rdReport.ExportToDisk(ExportFormatType.HTML32, strfpname)
            Case 7
                rdReport.ExportToDisk(ExportFormatType.HTML40, strfpname)
            Case 8
                rdReport.ExportToDisk(ExportFormatType.ExcelRecord, strfpname)
            Case 9
                rdReport.ExportToDisk(ExportFormatType.Text, strfpname)
            Case 10
                rdReport.ExportToDisk(ExportFormatType.CharacterSeparatedValues, strfpname)
            Case 11
                rdReport.ExportToDisk(ExportFormatType.TabSeperatedText, strfpname)
            Case 12
                rdReport.ExportToDisk(ExportFormatType.EditableRTF, strfpname)
            Case 13
                rdReport.ExportToDisk(ExportFormatType.Xml, strfpname)
            Case 14
                rdReport.ExportToDisk(ExportFormatType.RPTR, strfpname)
            Case 15
                rdReport.ExportToDisk(ExportFormatType.ExcelWorkbook, strfpname)
        End Select
        Return strfpname
    End Function
    ''' <summary>
    ''' Go polni izvestajot so podatoci od dataset-ot
    ''' </summary>
    ''' <param name="rdReport">Dokumentot za izvestajot</param>
    Friend Sub subMakeReport(ByRef rdReport As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' Loads the .rpt named by gstrReport and fills it from the module's globals. A builder
        ' must have set gstrReport, gstrReportTitle, gstrRepFilter and gdsReport before this runs.
        ' Text objects are filled by name, then the dataset and selection formula are bound. There
        ' is no error handler, so a missing .rpt or a failing lookup reaches the caller.
        Dim strReportPath As String = My.Application.Info.DirectoryPath & "\Reports" & "\"
        ' FOReport, DoorsReport and HardwareReport all load crFI.rpt. Only the path changes;
        ' gstrReport keeps its value, which lets the imeFI switch below tell the three apart.
        Select Case gstrReport
            Case "FOReport", "DoorsReport", "HardwareReport"
                strReportPath &= "crFI.rpt"
            Case Else
                strReportPath &= gstrReport
        End Select
        rdReport.Load(strReportPath)
        ' An upper bound of 31 gives 32 elements, indices 0–31. The Den labels use indices 0–30,
        ' and entries that are never assigned stay Nothing.
        Dim strDenovi(31) As String

        Select Case gstrReport
            ' Day labels are filled only for these two reports; every other report leaves the
            ' array empty.
            Case "crTADetailed.rpt", "crAbsent.rpt"
                Dim frmRep As frmTAReport         'For every open form of type frmTAReports
                ' Only the first open frmTAReport is used, because of the Exit For. If none is
                ' open, the labels stay Nothing.
                For Each frmRep In System.Windows.Forms.Application.OpenForms.OfType(Of frmTAReport)()
                    For i = 0 To 30
                        ' Label i holds the day of the month of the form's From date plus i days,
                        ' as long as that stays within the To date. Otherwise the label is "". A
                        ' range from the 28th of a 30-day month to the 2nd of the next month gives
                        ' 28, 29, 30, 1, 2 and then blanks. These values come from the form's date
                        ' pickers, including their time of day.
                        If frmRep.dtpFromDate.Value.AddDays(i) <= frmRep.dtpToDate.Value Then strDenovi(i) = frmRep.dtpFromDate.Value.AddDays(i).Day.ToString Else strDenovi(i) = ""
                    Next
                    Exit For
                Next
        End Select
        For Each crTextDocObject As CrystalDecisions.CrystalReports.Engine.TextObject In rdReport.ReportDefinition.ReportObjects.OfType(Of CrystalDecisions.CrystalReports.Engine.TextObject)()
            ' Text objects whose names start with "rep" or "TAWorked" get the resource string of
            ' the same name. ResourceManager.GetString returns Nothing when no resource has that
            ' name.
            If crTextDocObject.Name Like "rep*" Or crTextDocObject.Name Like "TAWorked*" Then
                crTextDocObject.Text = My.Resources.ResourceManager.GetString(crTextDocObject.Name)
            End If
            ' This receives the filter text the builder left in gstrRepFilter.
            If crTextDocObject.Name = "txtFilter" Then crTextDocObject.Text = gstrRepFilter
            If crTextDocObject.Name = "txtReportTitle" Then crTextDocObject.Text = gstrReportTitle
            ' imeFI is chosen from gstrReport as it was before the path mapping above, so each of
            ' the four crFI-based reports gets its own heading.
            If crTextDocObject.Name = "imeFI" Then
                Select Case gstrReport
                    Case "crFI.rpt" : crTextDocObject.Text = My.Resources.repFI
                    Case "FOReport" : crTextDocObject.Text = My.Resources.repFO
                    Case "DoorsReport" : crTextDocObject.Text = My.Resources.repDoor
                    Case "HardwareReport" : crTextDocObject.Text = My.Resources.repReader
                End Select
            End If
            ' Den object names end in a 1-based day number. "Den7" gives Mid from position 4, "7",
            ' so index 6; "Den12" gives "12", so index 11.
            If crTextDocObject.Name Like "Den*" Then crTextDocObject.Text = strDenovi(CInt(Mid(crTextDocObject.Name, 4, crTextDocObject.Name.Length - 3)) - 1)
            If crTextDocObject.Name = "txtCompanyDetails" Then
                ' Company details appear only when a ShowCDInReports parameter row exists and its
                ' Value1 is true. The text then comes from the CompanyDetails row, and in every
                ' other case the object is cleared.
                Dim dr = gdtSistem.Select("Parameter = 'ShowCDInReports'").FirstOrDefault
                If Not IsNothing(dr) Then
                    If CBool(dr("Value1")) = True Then
                        dr = gdtSistem.Select("Parameter = 'CompanyDetails'").FirstOrDefault
                        If Not IsNothing(dr) Then
                            crTextDocObject.Text = dr("Value1").ToString
                        Else crTextDocObject.Text = ""
                        End If
                    Else crTextDocObject.Text = ""
                    End If
                Else
                    crTextDocObject.Text = ""
                End If
            End If
        Next

        ' The data is bound after the text objects are set. On paths through subShowReport the
        ' selection formula assigned next is an empty string.
        rdReport.SetDataSource(gdsReport)
        rdReport.RecordSelectionFormula = gstrRecordSelectionFormula
    End Sub
    ''' <summary>
    ''' Izvestaj so tipovi na nastani
    ''' </summary>
    Public Sub subFillDatasetWith_Events()
        ' Adds a copy of gdtEvents named Events1 to gdsReport. A copy is needed because a
        ' DataTable can belong to only one DataSet, and the rename affects only the copy. If
        ' gdsReport is Nothing the Add fails and is skipped.
        On Error Resume Next
        Dim dtTmp As New DataTable
        dtTmp = gdtEvents.Copy
        dtTmp.TableName = "Events1"
        gdsReport.Tables.Add(dtTmp)
        dtTmp = Nothing
    End Sub
    'Izvestai na bazata na Dataset od nastani za prisustvo
    Friend Sub subFillDatasetWith_TAEvents()
        ' Adds a copy of gdtTAEvents to gdsReport under the source table's own name, for the same
        ' one-DataSet reason. gdsReport must already exist.
        On Error Resume Next
        Dim dtTmp As New DataTable
        dtTmp = gdtTAEvents.Copy
        gdsReport.Tables.Add(dtTmp)
        dtTmp = Nothing
    End Sub

    ''' <summary>
    ''' Prepares crTAMaster. It reads fields 0, 3, 4, 10 and 11. The titles carry no period; the
    ''' date range goes into gstrRepFilter instead. It adds three identically filtered slices of
    ''' gdtTAEvents under different names, along with the Users, Department and event tables.
    ''' </summary>
    Friend Sub subTAMaster(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim myList As List(Of String) = New List(Of String)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)

        gstrReport = "crTAMaster.rpt"
        gdsReport = New DataSet
        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    ' The all-users title uses TAAllUsersMasterReport with no newline, because the
                    ' period is shown through gstrRepFilter.
                    gstrReportTitle = My.Resources.TAAllUsersMasterReport
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAUsersMasterReport & " - " & Join(arrCit.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASingleUserMasterReport & " - " & Join(arrCit.ToArray, ",")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TAMasterDepartmentReport & ": " & My.Resources.AllDepartments
                Case Else
                    ' Users are narrowed by department and the Department copy by RedBr, from the
                    ' same list.
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAMasterDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TAMasterDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    End If
            End Select
        End If
        ' The period becomes the filter line, for example "1/3/<year> - 31/3/<year>" in
        ' day/month/year order without padding.
        gstrRepFilter = Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
        Dim dv As DataView
        ' "RedBr > 199 AND RedBr < 205" keeps ids 200 through 204. The same rows go into WOff,
        ' OpisHalfDay and Absent, each with Description renamed to Opis. The rename affects only
        ' the copied table, not gdtTAEvents.
        dv = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("WOff", False, {"RedBr", "Description"}))
        gdsReport.Tables("WOff").Columns("Description").ColumnName = "Opis"

        dv = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("OpisHalfDay", False, {"RedBr", "Description"}))
        gdsReport.Tables("OpisHalfDay").Columns("Description").ColumnName = "Opis"

        dv = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Absent", False, {"RedBr", "Description"}))
        gdsReport.Tables("Absent").Columns("Description").ColumnName = "Opis"

        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        ' This Users copy carries both Detail1 and Detail2.
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Detail2", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)


        subShowReport()
    End Sub

    ''' <summary>
    ''' Prepares crTAMasterShift. It follows the same steps as subTAMaster but adds only the Absent
    ''' slice of gdtTAEvents, plus a Shifts table copied in full. Its single-user title reuses the
    ''' TASingleUserMasterReport resource.
    ''' </summary>
    Friend Sub subTAMasterShift(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim myList As List(Of String) = New List(Of String)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrReport = "crTAMasterShift.rpt"
        gdsReport = New DataSet
        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    gstrReportTitle = My.Resources.TAAllUsersMasterShiftReport
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAUsersMasterShiftReport & " - " & Join(arrCit.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASingleUserMasterReport & " - " & Join(arrCit.ToArray, ",")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TAMasterShiftDepartmentReport & ": " & My.Resources.AllDepartments
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAMasterShiftDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TAMasterShiftDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    End If
            End Select
        End If
        gstrRepFilter = Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
        Dim dv As New DataView
        ' This is the same 200–204 slice as in subTAMaster, with Description renamed to Opis in
        ' the copy.
        dv = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Absent", False, {"RedBr", "Description"}))
        gdsReport.Tables("Absent").Columns("Description").ColumnName = "Opis"

        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Detail2", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        ' Shifts are copied unfiltered with Name and RedBr only.
        dv = New DataView(gdtShifts, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Shifts", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)

        subShowReport()
    End Sub
    ''' <summary>
    ''' Prepares crTAMaster2. It follows the same steps as subTAMaster without any gdtTAEvents
    ''' slices. The titles carry a "2" suffix after the resource text.
    ''' </summary>
    Friend Sub subTAMaster2(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim myList As List(Of String) = New List(Of String)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrReport = "crTAMaster2.rpt"
        gdsReport = New DataSet
        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    ' Appends " 2" to the all-users master title, separating it from the
                    ' crTAMaster title.
                    gstrReportTitle = My.Resources.TAAllUsersMasterReport & " 2"
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAUsersMasterReport & " 2 - " & Join(arrCit.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASingleUserMasterReport & " 2 - " & Join(arrCit.ToArray, ",")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TAMasterDepartmentReport & " 2: " & My.Resources.AllDepartments
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAMasterDepartmentReport & "2 - " & Join(arrOd.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TAMasterDepartmentReport & "2 - " & Join(arrOd.ToArray, ",")
                    End If
            End Select
        End If
        ' As in the other master reports, the period is placed in the filter line.
        gstrRepFilter = Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Detail2", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)

        subShowReport()
    End Sub
    ''' <summary>
    ''' Prepares crAttendance. Before the event table is added, a text column Opis is added to
    ''' dtNastani and set from each row's Absent, WeeklyOff and HalfDay values. The user and
    ''' department filters and titles follow the pattern of the master reports.
    ''' </summary>
    Friend Sub subTAAttendanceReport(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim myList As List(Of String) = New List(Of String)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrReport = "crAttendance.rpt"
        gdsReport = New DataSet
        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    gstrReportTitle = My.Resources.TAAllUsersAttendanceReport
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then
                        gstrReportTitle = My.Resources.TAUsersAttendanceReport & " - " & Join(arrCit.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASingleUserReport & " - " & Join(arrCit.ToArray, ",")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TADepartmentReport & ": " & My.Resources.AllDepartments
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    ' One title form is used whether one department or several are chosen.
                    gstrReportTitle = My.Resources.TADepartmentReport & " - " & Join(arrOd.ToArray, ",")
            End Select
        End If
        gstrRepFilter = Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        ' The column is added to the caller's table itself. If Opis already exists, Add throws and
        ' the error is skipped, and the loop below overwrites its values.
        dtNastani.Columns.Add("Opis", System.Type.GetType("System.String"))
        Dim strAbsent As String = My.Resources.AbsentShort, strPresent As String = My.Resources.PresentShort, strHalfDay As String = My.Resources.HalfDayShort
        Dim dr As DataRow
        ' Absent equal to 202 or WeeklyOff equal to 203 gives AbsentShort. Otherwise HalfDay 201
        ' gives HalfDayShort, HalfDay 202 gives AbsentShort, and any other value gives
        ' PresentShort. For example a row with Absent 0, WeeklyOff 0 and HalfDay 201 gets
        ' HalfDayShort.
        For Each dr In dtNastani.Rows
            If CInt(dr("Absent")) = 202 OrElse CInt(dr("WeeklyOff")) = 203 Then
                dr("Opis") = strAbsent
            Else
                Select Case CInt(dr("HalfDay"))
                    Case 201 : dr("Opis") = strHalfDay
                    Case 202 : dr("Opis") = strAbsent
                    Case Else : dr("Opis") = strPresent
                End Select
            End If
        Next
        ' The table is added after its Opis values are set, so the report sees the finished
        ' column.
        gdsReport.Tables.Add(dtNastani)
        subShowReport()
    End Sub

    ''' <summary>
    ''' Prepares crAbsent2 with the same steps as the master reports, using the absence title
    ''' resources. Unlike subTAAbsencesReport, the date range is not capped. crAbsent2 does not get
    ''' day-number labels in subMakeReport.
    ''' </summary>
    Friend Sub subTAAbsent2Report(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim myList As List(Of String) = New List(Of String)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrReport = "crAbsent2.rpt"
        gdsReport = New DataSet
        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    gstrReportTitle = My.Resources.TAAllUsersAbsenceReport
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then
                        gstrReportTitle = My.Resources.TAUsersAbsenceReport & " - " & Join(arrCit.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASingleUserAbsenceReport & " - " & Join(arrCit.ToArray, ",")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TAAbsenceDepartmentReport & ": " & My.Resources.AllDepartments
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    ' One department title is used regardless of how many ids are listed.
                    gstrReportTitle = My.Resources.TAAbsenceDepartmentReport & " - " & Join(arrOd.ToArray, ",")
            End Select
        End If
        ' The range goes into gstrRepFilter exactly as parsed, with no cap applied.
        gstrRepFilter = Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)
        subShowReport()
    End Sub
    ''' <summary>
    ''' Prepares crTAInOut. It uses the master-report steps with the InOut title resources, and the
    ''' Users copy carries Detail1 and Detail2.
    ''' </summary>
    Friend Sub subTAInOut(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)

        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)
        gstrReport = "crTAInOut.rpt"
        gdsReport = New DataSet

        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    ' When all users are chosen, the plural InOut title resource is used without a
                    ' list of names.
                    gstrReportTitle = My.Resources.TAUsersInOutReport
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TAUsersInOutReport & " - " & Join(arrCit.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASingleUserInOutReport & " - " & Join(arrCit.ToArray, ",")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TAInOutDepartmentReport & ": " & My.Resources.AllDepartments
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then
                        gstrReportTitle = My.Resources.TAInOutDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TAInOutDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    End If
            End Select
        End If
        gstrRepFilter = Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy")
        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Detail2", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)

        subShowReport()
    End Sub
    ''' <summary>
    ''' Prepares crTASummary. The titles follow the usual user and department rules. The filter line
    ''' holds the range plus counts of total days, Monday–Friday days, Saturdays, Sundays and
    ''' holidays, computed by the helper functions below.
    ''' </summary>
    Friend Sub subTASummary(ByVal strReport As String, ByVal dtNastani As DataTable)
        On Error Resume Next
        Dim reportParams = Split(strReport, "|"), sUsers As String = reportParams(0)
        Dim strUsers As String = reportParams(3), strDeparts As String = reportParams(4)
        Dim dateStart = Date.ParseExact(reportParams(10), "M/d/yyyy", CultureInfo.InvariantCulture), dateEnd = Date.ParseExact(reportParams(11), "M/d/yyyy", CultureInfo.InvariantCulture)

        Dim myList As List(Of String) = New List(Of String)
        gstrReport = "crTASummary.rpt"
        gdsReport = New DataSet
        Dim strUsersDVfilter As String = "(FCard = 0)"
        Dim strDepartmentsDVFilter As String = ""

        'Filtriram i soodvetno nastovaram ime na izvestaj
        If sUsers = "User" Then 'Filter po korisnici 
            Select Case strUsers(0).ToString
                Case "0" 'Site korisnici
                    gstrReportTitle = My.Resources.TASummaryReport
                Case Else
                    strUsersDVfilter &= " AND (RedBr IN (" & strUsers & "))"
                    Dim arrCitList = Split(strUsers, ",")
                    Dim arrCit As New List(Of String)
                    For Each strCit In arrCitList
                        Dim Cit = gdtUsers.Rows.Find(CInt(strCit))
                        If Not Cit Is Nothing Then arrCit.Add(Cit("Name").ToString)
                    Next
                    If strUsers.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TASummaryReport & " - " & Join(arrCit.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASummaryReport & " - " & Join(arrCit.ToArray, ",")
                    End If
            End Select
        Else 'Filtriraj po oddeli
            Select Case strDeparts(0).ToString
                Case "0"
                    gstrReportTitle = My.Resources.TASummaryDepartmentReport & ": " & My.Resources.AllDepartments
                Case Else
                    strUsersDVfilter &= " AND (Department IN (" & strDeparts & "))"
                    strDepartmentsDVFilter = "RedBr IN (" & strDeparts & ")"
                    Dim arrOddel() = Split(strDeparts, ",")
                    Dim arrOd As New List(Of String)
                    For Each strOd In arrOddel
                        Dim Od = gdtDepartments.Rows.Find(CInt(strOd))
                        If Not Od Is Nothing Then arrOd.Add(Od("Name").ToString)
                    Next
                    If strDeparts.Contains(",") Then 'Pove]e od eden
                        gstrReportTitle = My.Resources.TASummaryDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    Else gstrReportTitle = My.Resources.TASummaryDepartmentReport & " - " & Join(arrOd.ToArray, ",")
                    End If
            End Select
        End If

        ' All four counts cover the inclusive range from dateStart to dateEnd. Holidays come from
        ' gdtHolidaysTA by month and day, so they may also fall on days counted in the other
        ' groups.
        Dim iHciCnt As Integer = fnGetHolidaysCount(dateStart, dateEnd)
        Dim iSabCnt As Integer = fnGetWeekdaysCount(dateStart, dateEnd, DayOfWeek.Saturday)
        Dim iNedCnt As Integer = fnGetWeekdaysCount(dateStart, dateEnd, DayOfWeek.Sunday)
        Dim iPonPetCnt As Integer = fnGetMonFriDaysCount(dateStart, dateEnd)
        ' The total is DateDiff in days plus one, so both ends are counted. For a 14-day range
        ' starting on a Monday: total 14, Mon–Fri 10, Saturday 2, Sunday 2. The Mon–Fri, Saturday
        ' and Sunday counts always add up to the total.
        gstrRepFilter = Format(dateStart, "d/M/yyyy") & " - " & Format(dateEnd, "d/M/yyyy") & vbNewLine _
                        & My.Resources.frmTAReport_rb2_Text & " : " & My.Resources.repTotalOnly & " = " & (CInt(DateDiff(DateInterval.Day, dateStart, dateEnd)) + 1).ToString & " | " _
                        & My.Resources.WD1 & "-" & My.Resources.WD5 & " = " & iPonPetCnt.ToString & " | " & My.Resources.D7 & " = " & iSabCnt.ToString & " | " _
                        & My.Resources.D8 & " = " & iNedCnt.ToString & " | " & My.Resources.Holiday & " = " & iHciCnt.ToString
        Dim dv As DataView
        dv = New DataView(gdtUsers, strUsersDVfilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "Detail2", "Department"}))

        dv = New DataView(gdtDepartments, strDepartmentsDVFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dv.ToTable("Department", False, {"Name", "RedBr"}))

        gdsReport.Tables.Add(dtNastani)

        subShowReport()
    End Sub
    ''' <summary>
    ''' Builds the hardware event report for one controller. It needs exactly six fields: controller
    ''' RedBr, two dates, two date-times and a period flag. gstrReport is set to "HardwareReport",
    ''' which subMakeReport loads as crFI.rpt with the repReader heading. The form opens only when
    ''' the controller exists.
    ''' </summary>
    Friend Sub subHardwareReport(ByVal strReport As String, ByRef dtNastani As DataTable)
        'Hardware|"155|5/31/2016|5/31/2016|5/31/2016 00:00|5/31/2016 23:59"
        On Error Resume Next
        Dim arrReportParams = Split(strReport, "|")
        ' With any other number of fields nothing happens, not even clearing of the globals.
        If arrReportParams.Length = 6 Then
            Dim ControllerRedBr As Integer = CInt(arrReportParams(0))
            Dim dateOd = Date.ParseExact(arrReportParams(1), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateDo = Date.ParseExact(arrReportParams(2), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateTimeOd = Date.ParseExact(arrReportParams(3), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim dateTimeDo = Date.ParseExact(arrReportParams(4), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            ' This is an exact, case-sensitive comparison, so only "True" sets the flag and "true"
            ' gives False.
            Dim blnTimePeriod As Boolean = arrReportParams(5) = "True"

            gstrReport = "HardwareReport"
            gstrRecordSelectionFormula = ""
            gdsReport = New DataSet

            ' Readers go into a table named FI, and their Reader column is renamed FI. This gives
            ' the same table and column names that subIOReports uses for the shared crFI.rpt.
            Dim dv = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("FI", False, {"Name", "RedBr", "Reader"}))
            gdsReport.Tables("FI").Columns("Reader").ColumnName = "FI"
            subFillDatasetWith_Events()
            gdsReport.Tables.Add(dtNastani)

            ' Find takes the Integer key. If there is no such controller, no form opens, but the
            ' dataset is still discarded below.
            Dim c = gdtControlers.Rows.Find(ControllerRedBr)
            If Not IsNothing(c) Then
                gstrReportTitle = My.Resources.Controller & " " & c("Name").ToString & " - " & My.Resources.HardwareReport & vbNewLine _
                        & fnAddTimeTitle(dateOd, dateDo, dateTimeOd, dateTimeDo, blnTimePeriod)

                ' The form is opened directly instead of through subShowReport. For that reason
                ' gstrRecordSelectionFormula is cleared at the top of this routine.
                Dim dtc As New frmReport

                dtc.Show(frmMain)
            End If
            ' Clears the global in every case after the Find, whether or not a form was opened.
            gdsReport = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Builds the FI, FO or Doors report for one controller. It needs exactly eight fields. Field 6
    ''' chooses the report and field 7 is not read. The controller RedBr is kept as text and used
    ''' only in the title. In each case the source table goes into a table named FI whose value
    ''' column is renamed FI, matching the layout crFI.rpt receives.
    ''' </summary>
    Friend Sub subIOReports(ByVal strReport As String, ByRef dtNastani As DataTable)
        'IORK|"10139|5/3/2016|5/4/2016|5/3/2016 01:44|5/4/2016 01:44|000000000|FI/FO/Doors"
        On Error Resume Next
        Dim arrReportParams = Split(strReport, "|")
        If arrReportParams.Length = 8 Then
            Dim ControllerRedBr As String = arrReportParams(0)
            Dim dateOd = Date.ParseExact(arrReportParams(1), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateDo = Date.ParseExact(arrReportParams(2), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dateTimeOd = Date.ParseExact(arrReportParams(3), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim dateTimeDo = Date.ParseExact(arrReportParams(4), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim blnTimePeriod As Boolean = arrReportParams(5) = "True"
            Dim sProperty = arrReportParams(6)
            gstrRepFilter = ""
            gstrRecordSelectionFormula = ""
            gdsReport = New DataSet
            ' Only "crFI.rpt", "FOReport" and "DoorsReport" are recognised. Each copies its own
            ' table and renames its own column (FI, FO or Door) to FI.
            Select Case sProperty
                Case "crFI.rpt"
                    gstrReport = "crFI.rpt"
                    Dim dv = New DataView(gdtFI, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dv.ToTable("FI", False, {"Name", "RedBr", "FI"}))
                    gstrReportTitle = My.Resources.Controller & " " & ControllerRedBr & " - " & My.Resources.FIReport
                Case "FOReport"
                    gstrReport = "FOReport"
                    Dim dv = New DataView(gdtFO, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dv.ToTable("FI", False, {"Name", "RedBr", "FO"}))
                    gdsReport.Tables("FI").Columns("FO").ColumnName = "FI"
                    gstrReportTitle = My.Resources.Controller & " " & ControllerRedBr & " - " & My.Resources.FOReport
                Case "DoorsReport"
                    gstrReport = "DoorsReport"
                    Dim dv = New DataView(gdtDoors, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dv.ToTable("FI", False, {"Name", "RedBr", "Door"}))
                    gdsReport.Tables("FI").Columns("Door").ColumnName = "FI"
                    gstrReportTitle = My.Resources.Controller & " " & ControllerRedBr & " - " & My.Resources.DoorReport
            End Select

            ' The Events1 copy and the event table are added for all three choices, after the FI
            ' table.
            subFillDatasetWith_Events()
            gdsReport.Tables.Add(dtNastani)
            ' The period goes on a new line after the controller and report-type title.
            gstrReportTitle &= vbNewLine & fnAddTimeTitle(dateOd, dateDo, dateTimeOd, dateTimeDo, blnTimePeriod)
            Dim dtc As New frmReport
            dtc.Show(frmMain)
            gdsReport = Nothing
        End If
    End Sub
  
    ''' <summary>
    ''' Handles an evacuation message from the server. The buffer holds an Int32 site-name length at
    ''' offset 2, then the UTF-8 site name, then an Int32 length, then a serialized user table. Each
    ''' user row copies its LastArea into gdtUsers. If a site with that exact name exists,
    ''' crEvacuation is opened for it. There is no error handler, so a buffer shorter than its
    ''' stated lengths throws to the caller.
    ''' </summary>
    Friend Sub subObrabotiEvacuationReport(ByVal arrEventFromServer As Byte())
        ' BitConverter reads in the machine's byte order; bytes 0–1 are not read here.
        Dim SiteLen As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
        ' The upper bound SiteLen − 1 gives exactly SiteLen bytes.
        Dim EventSite(SiteLen - 1) As Byte
        Array.ConstrainedCopy(arrEventFromServer, 6, EventSite, 0, EventSite.Length)

        Dim strSite = Text.Encoding.UTF8.GetString(EventSite)
        ' The second length follows the site text. With SiteLen 5, the site bytes are 6–10, the
        ' users length is at 11–14, and the user blob starts at 15.
        Dim UsersLen As Integer = BitConverter.ToInt32(arrEventFromServer, EventSite.Length + 6)
        Dim EventUsers(UsersLen - 1) As Byte
        Array.ConstrainedCopy(arrEventFromServer, EventSite.Length + 10, EventUsers, 0, EventUsers.Length)

        ' Only a table that is not Nothing leads to the updates and the report.
        Dim dtUsers As DataTable = fnDeSerializeAndDeCompressDATATABLE(EventUsers)
        If Not IsNothing(dtUsers) Then
            Dim drUser As DataRow
            For Each dr As DataRow In dtUsers.Rows
                ' Users are matched by RedBr, and ids with no row in gdtUsers are skipped.
                ' AcceptChanges commits the new LastArea so it is not left as a pending change on
                ' the row.
                drUser = gdtUsers.Rows.Find(CInt(dr("RedBr")))
                If Not IsNothing(drUser) Then
                    drUser("LastArea") = dr("LastArea")
                    drUser.AcceptChanges()
                    drUser = Nothing
                End If
            Next
            For Each drSite As DataRow In gdtSites.Rows
                ' The comparison is exact and case-sensitive. If no site matches, no report opens,
                ' but the LastArea updates above are kept.
                If drSite("Name").ToString = strSite Then
                    gstrReport = "crEvacuation.rpt"
                    gdsReport = New DataSet
                    Dim dvTabela As New DataView
                    ' When the FireRepExpUsers parameter is true, only users whose Stop is after
                    ' the start of yesterday are listed. The date is written in invariant
                    ' "M/d/yyyy" between # marks, as DataView expressions require. It has no time
                    ' part, so at 10:00 on the 15th the filter keeps Stop after 00:00 on the 14th.
                    If CBool(gdtSistem.Select("Parameter = 'FireRepExpUsers'").FirstOrDefault()("Value1")) Then
                        dvTabela = New DataView(gdtUsers, "Stop > #" & Now.AddDays(-1).ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#", "Name", DataViewRowState.CurrentRows)
                    Else
                        dvTabela = New DataView(gdtUsers, "", "Name", DataViewRowState.CurrentRows)

                    End If

                    ' Users are sorted by Name, and their current LastArea and EventTime are
                    ' included.
                    gdsReport.Tables.Add(dvTabela.ToTable("Users", False, {"Name", "Department", "LastArea", "EventTime", "Detail13", "Detail4", "Detail5", "Detail8", "Detail10", "Detail11"}))
                    ' Only the areas of the matched site are copied.
                    dvTabela = New DataView(gdtAreas, "Site = " & drSite("RedBr").ToString, "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dvTabela.ToTable("Areas", False, {"Name", "RedBr"}))
                    dvTabela = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(dvTabela.ToTable("Department", False, {"Name", "RedBr"}))
                    ' Adds a row with RedBr 0 named Unknown, so that a LastArea of 0 has a
                    ' matching Areas row. AcceptChanges leaves the copy without pending changes.
                    Dim drAreas As DataRow = gdsReport.Tables("Areas").NewRow
                    drAreas("RedBr") = 0
                    drAreas("Name") = My.Resources.Unknown
                    gdsReport.Tables("Areas").Rows.Add(drAreas)
                    gdsReport.Tables("Areas").AcceptChanges()

                    gstrReportTitle = My.Resources.EvacuationReport & " - " & strSite

                    Dim frmRepIzvestaj As New frmReport
                    frmRepIzvestaj.Show(frmMain)
                    gdsReport = Nothing
                    ' Stops after the first site with a matching name.
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Vraka kolku ima praznici vo zadadeniot period od gdtHolidaysTA (Mesec i Den)
    ''' </summary>
    Private Function fnGetHolidaysCount(ByVal dateFromH As Date, ByVal dateToH As Date) As Integer
        ' Counts gdtHolidaysTA rows, which are keyed by month (Mesec) and day (Den) with no year,
        ' so a holiday counts in every year. Months are compared as Year*12+Month. If the end
        ' month is later, the start month is counted from the start day on, and the function calls
        ' itself from the 1st of the next month. In the last month it counts days from the start
        ' day up to the end day. From the 20th of one month to the 5th of the next gives holidays
        ' on days 20 and up, plus days 1–5. An end month before the start month returns 0.
        Select Case dateToH.Year * 12 + dateToH.Month
            Case Is > dateFromH.Year * 12 + dateFromH.Month
                fnGetHolidaysCount += gdtHolidaysTA.Select("Mesec = " & dateFromH.Month.ToString & " AND Den >= " & dateFromH.Day.ToString).Count
                dateFromH = dateFromH.AddMonths(1)
                ' AddMonths can clamp the day, for example the 31st to the 30th. Subtracting Day −
                ' 1 then moves the date to the 1st of that next month in every case.
                dateFromH = dateFromH.AddDays(-(dateFromH.Day - 1))
                fnGetHolidaysCount += fnGetHolidaysCount(dateFromH, dateToH)

            Case dateFromH.Year * 12 + dateFromH.Month
                fnGetHolidaysCount += gdtHolidaysTA.Select("Mesec = " & dateFromH.Month.ToString & " AND Den >= " & dateFromH.Day.ToString & " AND Den <= " & dateToH.Day.ToString).Count
        End Select
        Return fnGetHolidaysCount
    End Function

    ''' <summary>
    ''' Vraka kolku pati se pojavuva zadadeniot den od nedelata vo periodot
    ''' </summary>
    Private Function fnGetWeekdaysCount(ByVal dateFromS As Date, ByVal dateToS As Date, ByVal dayOfWeekX As DayOfWeek) As Integer
        ' Counts the days in the range that fall on dayOfWeekX. The test is at the bottom of the
        ' loop, so the start day is always checked, even when it lies after the end. A 14-day
        ' range starting on a Monday has 2 Saturdays.
        Do
            If dateFromS.DayOfWeek = dayOfWeekX Then fnGetWeekdaysCount += 1
            dateFromS = dateFromS.AddDays(1)
        Loop While dateFromS <= dateToS
        Return fnGetWeekdaysCount
    End Function

    ''' <summary>
    ''' Vraka kolku raboten den (ponedelnik - petok) ima vo periodot
    ''' </summary>
    Private Function fnGetMonFriDaysCount(ByVal dateFromS As Date, ByVal dateToS As Date) As Integer
        ' Counts Monday–Friday days in the range, checking the start day at least once. DayOfWeek
        ' numbers Sunday as 0 through Saturday as 6, so Monday To Friday covers 1–5. A full week
        ' gives 5.
        Do
            Select Case dateFromS.DayOfWeek
                Case DayOfWeek.Monday To DayOfWeek.Friday
                    fnGetMonFriDaysCount += 1
            End Select
            dateFromS = dateFromS.AddDays(1)
        Loop While dateFromS <= dateToS
        Return fnGetMonFriDaysCount
    End Function

    ''' <summary>
    ''' Builds crAuthorisations. strFilter is "0" for everyone, or a comma list of user ids (when
    ''' blnUsers is True) or of department ids. The routine fills Users, AccessLevels, a Readers1
    ''' table of reader, door and access-level rows, Doors and Department, then opens the report.
    ''' Errors are caught and logged instead of shown.
    ''' </summary>
    Friend Sub subAuthorisationsReport(ByVal strFilter As String, ByVal blnUsers As Boolean)
        Try
            Dim dv As DataView                      'Korisnici
            Select Case strFilter
                Case "0"
                    strFilter = ""
                    ' Without a filter the text is the AllUsers or AllDepartments resource, and
                    ' strFilter becomes "" so no clause is appended.
                    If blnUsers Then gstrRepFilter = My.Resources.AllUsers Else gstrRepFilter = My.Resources.AllDepartments
                Case Else
                    If blnUsers Then
                        gstrRepFilter = My.Resources.UsersStrng & ": "
                        ' Names are listed in Name order. The trailing ", " is then removed with
                        ' Remove.
                        For Each dr As DataRow In gdtUsers.Select("RedBr IN (" & strFilter & ")", "Name")
                            gstrRepFilter &= dr("Name").ToString & ", "
                        Next
                        gstrRepFilter = gstrRepFilter.Remove(gstrRepFilter.Length - 2, 2)
                        ' The clause starts with " AND " so it can be appended directly to the
                        ' FCard condition below.
                        strFilter = " AND RedBr IN (" & strFilter & ")"
                    Else
                        gstrRepFilter = My.Resources.repDepartment & ": "
                        For Each dr As DataRow In gdtDepartments.Select("RedBr IN (" & strFilter & ")", "Name")
                            gstrRepFilter &= dr("Name").ToString & ", "
                        Next
                        gstrRepFilter = gstrRepFilter.Remove(gstrRepFilter.Length - 2, 2)
                        strFilter = " AND Department IN (" & strFilter & ")"
                    End If
            End Select
            gdsReport = New DataSet
            ' Users whose FCard is 0 or 86 are included.
            dv = New DataView(gdtUsers, "FCard IN (0, 86)" & strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "AccessLevel", "Department", "ID", "ID1", "ID2", "ID3"}))

            dv = New DataView(gdtAL)
            gdsReport.Tables.Add(dv.ToTable("AccessLevels", False, {"RedBr", "Name"}))
            For Each dr As DataRow In gdsReport.Tables("AccessLevels").Rows
                ' Access levels 1 and 2 get localized names; only the copied table changes.
                If CInt(dr("RedBr")) = 1 Then dr("Name") = My.Resources.ALUnlimited
                If CInt(dr("RedBr")) = 2 Then dr("Name") = My.Resources.ALNoAccess
            Next

            ' Readers1 gets one row per reader, door and access level. The report rows are built
            ' from gdtAL, gdtReaders and gdtDoors.
            Dim dtAuth = New DataTable
            dtAuth.TableName = "Readers1"
            dtAuth.Columns.Add("RedBr", System.Type.GetType("System.Int32"))        'Readers RedBr
            dtAuth.Columns.Add("Name", System.Type.GetType("System.String"))        'Readers Name
            dtAuth.Columns.Add("Door", System.Type.GetType("System.Int32"))     'Doors RedBr
            dtAuth.Columns.Add("AL", System.Type.GetType("System.Int32"))           'Access Level

            Dim drUser, drDoor As DataRow
            Dim arrDoors As Integer()
            Dim iAuthCnt As Integer
            For Each drAL As DataRow In gdtAL.Rows
                If drAL("Tabela").ToString.Length > 0 Then      'Ako ima pristapi za vrati gi
                    ' Tabela is a comma list of integers, converted one by one with
                    ' ConvertStringToInt.
                    arrDoors = Array.ConvertAll(Split(drAL("Tabela").ToString, ","), New Converter(Of String, Integer)(AddressOf ConvertStringToInt))
                    ' Step 2 reads only the even positions as reader ids. For example "5,1,7,3"
                    ' gives readers 5 and 7; the values at odd positions are not read here.
                    For iAuthCnt = 0 To arrDoors.Count - 1 Step 2
                        drUser = gdtReaders.Rows.Find(arrDoors(iAuthCnt))
                        If Not drUser Is Nothing Then
                            ' A reader is added once per access level even if Tabela lists it more
                            ' than once.
                            If IsNothing(dtAuth.Select("RedBr = " & arrDoors(iAuthCnt) & " AND AL = " & drAL("RedBr").ToString).FirstOrDefault) Then 'Dodadi go vo dtAuth
                                ' The door is the gdtDoors row whose Controller and Door match the
                                ' reader's. A reader without such a row is left out.
                                drDoor = gdtDoors.Select("Controller = " & drUser("Controller").ToString & " AND Door = " & drUser("Door").ToString).FirstOrDefault
                                If Not IsNothing(drDoor) Then dtAuth.Rows.Add(drUser("RedBr"), drUser("Name"), drDoor("RedBr"), drAL("RedBr"))
                            End If
                        End If
                    Next
                ElseIf CInt(drAL("RedBr")) = 1 Then
                    For Each dr1 As DataRow In gdtReaders.Rows
                        If IsNothing(dtAuth.Select("RedBr = " & dr1("RedBr").ToString & " AND AL = " & drAL("RedBr").ToString).FirstOrDefault) Then
                            drDoor = gdtDoors.Select("Controller = " & dr1("Controller").ToString & " AND Door = " & dr1("Door").ToString).FirstOrDefault
                            If Not IsNothing(drDoor) Then dtAuth.Rows.Add(dr1("RedBr"), dr1("Name"), drDoor("RedBr"), drAL("RedBr"))
                        End If
                    Next
                End If
            Next
            gdsReport.Tables.Add(dtAuth)

            dv = New DataView(gdtDoors)
            gdsReport.Tables.Add(dv.ToTable("Doors", False, {"RedBr", "Name"}))

            dv = New DataView(gdtDepartments)
            gdsReport.Tables.Add(dv.ToTable("Department", False, {"RedBr", "Name"}))

            gstrRecordSelectionFormula = ""
            gstrReportTitle = My.Resources.frmIDReports_btnAuthorisations_Text
            gstrReport = "crAuthorisations.rpt"
            subShowReport()

        Catch ex As Exception
            ' Any exception is recorded through subAddEventToTable with the method name and
            ' message, and no report opens.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, "modReportsClient", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    ''' <summary>
    ''' Same as subAuthorisationsReport, but only doors whose RedBr is in listDoorsFilter are kept
    ''' in Readers1. The title lists the names of those doors, and crAuthorisationsDoors is used.
    ''' </summary>
    Friend Sub subAuthorisationsReportPerDoor(ByVal strFilter As String, ByVal blnUsers As Boolean, ByVal listDoorsFilter As List(Of Integer))
        Try
            Dim dv As DataView                      'Korisnici
            Select Case strFilter
                Case "0"
                    strFilter = ""
                    If blnUsers Then gstrRepFilter = My.Resources.AllUsers Else gstrRepFilter = My.Resources.AllDepartments
                Case Else
                    If blnUsers Then
                        gstrRepFilter = My.Resources.UsersStrng & ": "
                        For Each dr As DataRow In gdtUsers.Select("RedBr IN (" & strFilter & ")", "Name")
                            gstrRepFilter &= dr("Name").ToString & ", "
                        Next
                        gstrRepFilter = gstrRepFilter.Remove(gstrRepFilter.Length - 2, 2)
                        strFilter = " AND RedBr IN (" & strFilter & ")"
                    Else
                        gstrRepFilter = My.Resources.repDepartment & ": "
                        For Each dr As DataRow In gdtDepartments.Select("RedBr IN (" & strFilter & ")", "Name")
                            gstrRepFilter &= dr("Name").ToString & ", "
                        Next
                        gstrRepFilter = gstrRepFilter.Remove(gstrRepFilter.Length - 2, 2)
                        strFilter = " AND Department IN (" & strFilter & ")"
                    End If
            End Select
            gdsReport = New DataSet
            dv = New DataView(gdtUsers, "FCard IN (0, 86)" & strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "RedBr", "AccessLevel", "Department", "ID", "ID1", "ID2", "ID3"}))

            dv = New DataView(gdtAL)
            gdsReport.Tables.Add(dv.ToTable("AccessLevels", False, {"RedBr", "Name"}))
            For Each dr As DataRow In gdsReport.Tables("AccessLevels").Rows
                If CInt(dr("RedBr")) = 1 Then dr("Name") = My.Resources.ALUnlimited
                If CInt(dr("RedBr")) = 2 Then dr("Name") = My.Resources.ALNoAccess
            Next

            Dim dtAuth = New DataTable
            dtAuth.TableName = "Readers1"
            dtAuth.Columns.Add("RedBr", System.Type.GetType("System.Int32"))        'Readers RedBr
            dtAuth.Columns.Add("Name", System.Type.GetType("System.String"))        'Readers Name
            dtAuth.Columns.Add("Door", System.Type.GetType("System.Int32"))     'Doors RedBr
            dtAuth.Columns.Add("AL", System.Type.GetType("System.Int32"))           'Access Level

            Dim drUser, drDoor As DataRow
            Dim arrDoors As Integer()
            Dim iAuthCnt As Integer
            For Each drAL As DataRow In gdtAL.Rows
                If drAL("Tabela").ToString.Length > 0 Then      'Ako ima pristapi za vrati gi
                    arrDoors = Array.ConvertAll(Split(drAL("Tabela").ToString, ","), New Converter(Of String, Integer)(AddressOf ConvertStringToInt))
                    For iAuthCnt = 0 To arrDoors.Count - 1 Step 2
                        drUser = gdtReaders.Rows.Find(arrDoors(iAuthCnt))
                        If Not drUser Is Nothing Then
                            If IsNothing(dtAuth.Select("RedBr = " & arrDoors(iAuthCnt) & " AND AL = " & drAL("RedBr").ToString).FirstOrDefault) Then 'Dodadi go vo dtAuth
                                drDoor = gdtDoors.Select("Controller = " & drUser("Controller").ToString & " AND Door = " & drUser("Door").ToString).FirstOrDefault
                                ' Both the door match and the door filter must hold before a row
                                ' is added.
                                If Not IsNothing(drDoor) AndAlso listDoorsFilter.Contains(CInt(drDoor("RedBr"))) Then dtAuth.Rows.Add(drUser("RedBr"), drUser("Name"), drDoor("RedBr"), drAL("RedBr"))
                            End If
                        End If
                    Next
                ElseIf CInt(drAL("RedBr")) = 1 Then
                    For Each dr1 As DataRow In gdtReaders.Rows
                        If IsNothing(dtAuth.Select("RedBr = " & dr1("RedBr").ToString & " AND AL = " & drAL("RedBr").ToString).FirstOrDefault) Then
                            drDoor = gdtDoors.Select("Controller = " & dr1("Controller").ToString & " AND Door = " & dr1("Door").ToString).FirstOrDefault
                            ' Access level 1 with an empty Tabela covers every reader, but this
                            ' loop also applies the door filter.
                            If Not IsNothing(drDoor) AndAlso listDoorsFilter.Contains(CInt(drDoor("RedBr"))) Then dtAuth.Rows.Add(dr1("RedBr"), dr1("Name"), drDoor("RedBr"), drAL("RedBr"))
                        End If
                    Next
                End If
            Next
            gdsReport.Tables.Add(dtAuth)

            dv = New DataView(gdtDoors)
            gdsReport.Tables.Add(dv.ToTable("Doors", False, {"RedBr", "Name"}))

            dv = New DataView(gdtDepartments)
            gdsReport.Tables.Add(dv.ToTable("Department", False, {"RedBr", "Name"}))

            gstrRecordSelectionFormula = ""

            ' Door names follow the row order of gdtDoors, not the order of listDoorsFilter, and
            ' are joined with ", ".
            Dim Doors As New List(Of String)
            For Each drDoor1 As DataRow In gdtDoors.Rows
                If listDoorsFilter.Contains(CInt(drDoor1("RedBr"))) Then Doors.Add(drDoor1("Name").ToString)
            Next
            gstrReportTitle = My.Resources.AuthorisationsPerDoors & vbNewLine & String.Join(", ", Doors)
            gstrReport = "crAuthorisationsDoors.rpt"
            subShowReport()

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, "modReportsClient", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    ''' <summary>
    ''' Builds crKeys from users, access levels, workgroups and departments. The user and department
    ''' filter text follows the same steps as subAuthorisationsReport, and access levels 1 and 2 get
    ''' localized names. Errors are caught and logged.
    ''' </summary>
    Friend Sub subIDReport(ByVal strFilter As String, ByVal blnUsers As Boolean)
        Try
            Dim dv As DataView                      'Korisnici
            Select Case strFilter
                Case "0"
                    strFilter = ""
                    If blnUsers Then gstrRepFilter = My.Resources.AllUsers Else gstrRepFilter = My.Resources.AllDepartments
                Case Else
                    If blnUsers Then
                        gstrRepFilter = My.Resources.UsersStrng & ": "
                        For Each dr As DataRow In gdtUsers.Select("RedBr IN (" & strFilter & ")", "Name")
                            gstrRepFilter &= dr("Name").ToString & ", "
                        Next
                        gstrRepFilter = gstrRepFilter.Remove(gstrRepFilter.Length - 2, 2)
                        strFilter = " AND RedBr IN (" & strFilter & ")"
                    Else
                        gstrRepFilter = My.Resources.repDepartment & ": "
                        For Each dr As DataRow In gdtDepartments.Select("RedBr IN (" & strFilter & ")", "Name")
                            gstrRepFilter &= dr("Name").ToString & ", "
                        Next
                        gstrRepFilter = gstrRepFilter.Remove(gstrRepFilter.Length - 2, 2)
                        strFilter = " AND Department IN (" & strFilter & ")"
                    End If
            End Select
            gdsReport = New DataSet
            dv = New DataView(gdtUsers, "FCard IN (0, 86)" & strFilter, "", DataViewRowState.CurrentRows)
            ' This copy carries the ID, ID1–ID3, Detail1 and Workgroup columns instead of RedBr.
            gdsReport.Tables.Add(dv.ToTable("Users", False, {"Name", "ID", "AccessLevel", "Detail1", "Workgroup", "ID1", "ID2", "ID3", "Department"}))

            dv = New DataView(gdtAL)
            gdsReport.Tables.Add(dv.ToTable("AccessLevels", False, {"RedBr", "Name"}))
            dv = New DataView(gdtWorkgroups)
            gdsReport.Tables.Add(dv.ToTable("Workgroups", False, {"RedBr", "Name"}))
            dv = New DataView(gdtDepartments)
            gdsReport.Tables.Add(dv.ToTable("Department", False, {"RedBr", "Name"}))
            For Each dr As DataRow In gdsReport.Tables("AccessLevels").Rows
                If CInt(dr("RedBr")) = 1 Then dr("Name") = My.Resources.ALUnlimited
                If CInt(dr("RedBr")) = 2 Then dr("Name") = My.Resources.ALNoAccess
            Next

            gstrRecordSelectionFormula = ""
            gstrReport = "crKeys.rpt"
            gstrReportTitle = My.Resources.titleKeys
            subShowReport()

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, "modReportsClient", 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the server a request for an access report on one door (ItemType 3) or one reader
    ''' (ItemType 4); any other type returns at once. The parameter string uses the field positions
    ''' that subAccessReport reads, with all users selected. A notification shows whether sending
    ''' succeeded.
    ''' </summary>
    Friend Sub subReportQuick(ByVal ItemType As Integer, ByVal RedBr As Integer, ByVal Pocetok As Date, ByVal Kraj As Date, ByVal Repeat As Boolean)
        Try
            Dim strReport As String
            Select Case ItemType
                Case 3 'Vrata
                    ' For door 12 with Repeat True this builds "Users|Doors|True|False|0|||12|||"
                    ' and then the four period fields. Position 4 is "0" for all users, position 7
                    ' is the door id, and positions 10–13 hold the period.
                    strReport = "Users|Doors|" & Repeat.ToString & "|False|0|||" & RedBr.ToString & "|||"
                Case 4  'Reader
                    ' The reader id goes in position 6, with one fewer empty field before it and
                    ' one more after, so the period still starts at position 10.
                    strReport = "Users|Readers|" & Repeat.ToString & "|False|0||" & RedBr.ToString & "||||"
                Case Else : Exit Sub
            End Select
            ' Both period fields use Pocetok and Kraj. Times are "M/d/yyyy HH:mm" and dates
            ' "M/d/yyyy", both in the invariant culture, matching the parsing on the report side.
            strReport &= Pocetok.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|" & Kraj.ToString("M/d/yyyy HH:mm", CultureInfo.InvariantCulture) & "|" &
                         Pocetok.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "|" & Kraj.ToString("M/d/yyyy", CultureInfo.InvariantCulture)
            ' The length prefix below counts UTF-8 bytes, not characters.
            Dim arrReport = Text.Encoding.UTF8.GetBytes(strReport)
            ' The shared message list is cleared, then filled with two fixed leading bytes, a
            ' 4-byte length in the machine's byte order, and the payload.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(150)
            glistMessageForServer.Add(27)
            glistMessageForServer.AddRange(BitConverter.GetBytes(arrReport.Length))
            glistMessageForServer.AddRange(arrReport)
            ' The result of frmKomunikacija.fnSendCommandToServer decides whether the disconnected
            ' or the request-sent notification appears.
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim Notifik As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                Notifik.Show()
            Else
                Dim notiff As New frmNotification(NotificationType.success, My.Resources.ReportRequestSent, NotificationDialogType.None, True, Nothing)
                notiff.Show()
            End If
        Catch ex As Exception
            ' Errors while building or sending are shown in a notification with the exception
            ' message.
            Dim notiff As New frmNotification(NotificationType.success, My.Resources.strError & vbNewLine & ex.Message, NotificationDialogType.None, False, Nothing)
            notiff.Show()
        End Try
    End Sub
End Module
