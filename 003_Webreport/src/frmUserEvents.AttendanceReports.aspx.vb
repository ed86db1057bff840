' Builds the data for four attendance reports on this page: an in/out listing, a per-user summary
' with day counts, a daily attendance sheet and an absence-only sheet. Each click handler follows
' the same path. It reads the two calendar extender dates, turns the active tab, user list and
' department list into WHERE clauses, and fills a fresh DataSet in gdsReport. It then sets the
' page fields strReport, strReportTitle and strRepFilter and calls subShowReport. When strDBType
' is "Access", daily rows are read file by file from the paths fnCreateListOfMonths returns; any
' other value reads every table from sqlConnection.
Imports System.Data.OleDb
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page


#Region "InOut_Click"
    ''' <summary>
    ''' Fills "InOut" with per-day rows (in and out times, total work, early and late arrival and
    ''' departure, half-day mark) plus user, department and TAEvents lookup tables, under the report
    ''' name "TAInOut". sessionFill and subCheckEndDate run before the dates are read, so whatever
    ''' they set on the page is in place for the filters below.
    ''' </summary>
    Protected Sub lblInOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInOut.Click
        sessionFill()

        Call subCheckEndDate()

        ' Cleared on every click so a message left by an earlier run does not stay; it is set
        ' again only by the Access early exit below.
        Session("NoData") = ""


        Dim nastaniList As New List(Of String)
        ' Both SelectedDate values are read with .Value, so each extender must hold a date; an
        ' empty one throws InvalidOperationException before any query is built. The strings
        ' returned are used below as Data Source paths of the Access files.
        nastaniList = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            Case "Access"
                ' Only the Access path depends on this list. With no files for the range, it
                ' passes the NoData text and returns before strReport and gdsReport are set in
                ' this handler.
                If nastaniList.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    Call subShowReport()
                    Exit Sub
                End If
            Case Else
        End Select


        ' Set only after the empty-list check, so the early exit above leaves it unchanged.
        strReport = "TAInOut"

        ' A new DataSet per click; the Access loop relies on it starting empty because every
        ' file's rows are appended to the same "InOut" table.
        gdsReport = New DataSet

        ' FCard = 0 is kept in every variant; the tab and list choices below are joined to it with
        ' AND.
        Dim strUsersFilter As String = " WHERE (Users.FCard = 0)"
        Dim strDateFilter As String

        Select Case strDBType
            Case "Access"
                ' Access needs date literals between # signs in month/day/year order;
                ' InvariantCulture keeps the '/' separator and digit order fixed whatever the
                ' thread culture is. BETWEEN includes both end dates.
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN #" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND #" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
            Case Else
                ' Other databases get quoted yyyy-MM-dd strings, also built with InvariantCulture
                ' so the text does not depend on the thread culture.
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN '" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End Select


        Dim strDepFilter As String = ""

        ' Tab 0 is the user tab; any other index is treated as the department tab. In tab 0 with
        ' chkAllUsers checked, no user clause is added and every user with FCard = 0 is included.
        Select Case tabBasic.ActiveTabIndex
            Case 0
                If chkAllUsers.Checked = False Then
                    ' CInt turns SelectedValue into an integer before concatenation; an empty or
                    ' non-numeric value throws InvalidCastException. The same id filters both
                    ' Users.RedBr and MasterDetails.Korisnik, so the user table and the daily rows
                    ' cover the same person.
                    strUsersFilter = strUsersFilter & " AND (Users.RedBr = " & CInt(listUsers.SelectedValue) & ")"
                    strDateFilter = strDateFilter & " AND MasterDetails.Korisnik = " & CInt(listUsers.SelectedValue)
                    ' The CR LF pair puts a line break after the user name in the title.
                    strReportTitle = Resources.Resource.TASingleUserInOutReport & ": " & listUsers.SelectedItem.Text & chr(13) & chr(10)
                Else
                    strReportTitle = Resources.Resource.TAUsersInOutReport
                End If
            Case Else
                ' The department id limits the Users and Department tables to that department; the
                ' daily-row filter is not changed in this branch, so only the date range limits
                ' those rows.
                strUsersFilter = strUsersFilter & " AND (Users.Department = " & CInt(listDepartment.SelectedValue) & ")"
                strDepFilter = " WHERE Department.RedBr = " & CInt(listDepartment.SelectedValue)
                strReportTitle = Resources.Resource.TAInOutDepartmentReport & ": " & listDepartment.SelectedItem.Text
        End Select

        ' Display text of the range, always M/d/yyyy with the invariant culture, whichever
        ' database type is in use.
        strRepFilter = txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " - " & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        'One time tables
        Dim adpEvents As New OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Opis, TAEvents.RedBr FROM TAEvents WHERE TAEvents.RedBr > 199 AND TAEvents.RedBr < 205", NEventsConnection)
        ' The same query, covering TAEvents.RedBr 200 to 204 with the description taken from the L
        ' column chosen by strLangValue, is filled into three separately named tables, so each
        ' holds identical rows.
        adpEvents.Fill(gdsReport, "WOff")
        adpEvents.Fill(gdsReport, "OpisHalfDay")
        adpEvents.Fill(gdsReport, "Absent")

        Select Case strDBType
            Case "Access"
                'First time table
                Dim adpUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strUsersFilter, accConnection)
                ' Fill creates the "Users" table on first use; the same adapter is then reused
                ' with new CommandText for the department list.
                adpUsers.Fill(gdsReport, "Users")

                'Department table
                adpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                adpUsers.Fill(gdsReport, "Department")

                ' Each path in nastaniList points at a separate Access file, and each Fill appends
                ' that file's rows to "InOut". ORDER BY sorts within one file only, so the
                ' combined table is in date order only if the list itself runs in date order.
                For Each strNastanName As String In nastaniList
                    '2nd time table
                    Dim strMDFileConnection As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastanName & ";Jet OLEDB:Database Password=<database-password>"
                    ' Fill opens and closes a closed connection itself, which leaves
                    ' accConnectionNastani closed between passes so its ConnectionString can be
                    ' changed for the next file.
                    accConnectionNastani.ConnectionString = strMDFileConnection
                    Dim adpMaster As New OleDbDataAdapter("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork, MasterDetails.EarlyArrival, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.LateDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strDateFilter & " ORDER BY MasterDetails.Datum", accConnectionNastani)
                    adpMaster.Fill(gdsReport, "InOut")
                Next

            Case Else

                ' Here all three tables come from sqlConnection through one reused adapter, with
                ' no per-file loop; the empty-list check above does not apply.
                Dim SQLadpUsers As New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strUsersFilter, sqlConnection)
                SQLadpUsers.Fill(gdsReport, "Users")

                'Department table
                SQLadpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                SQLadpUsers.Fill(gdsReport, "Department")

                'second time table
                SQLadpUsers.SelectCommand.CommandText = "SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork, MasterDetails.EarlyArrival, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.LateDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strDateFilter & " ORDER BY MasterDetails.Datum"
                ' Same column list and ordering as the Access query, so "InOut" has the same shape
                ' on both paths.
                SQLadpUsers.Fill(gdsReport, "InOut")
        End Select

        ' Called once the tables and the page fields strReport, strReportTitle and strRepFilter
        ' are all set.
        Call subShowReport()

    End Sub
#End Region

#Region "Summary_Click"
    ''' <summary>
    ''' Summary report "TASummary": builds the same filters as the in/out handler, but the daily
    ''' rows carry only user id, total work, late arrival, early departure and half-day mark. They
    ''' go into "Summary", and the range text also gives day counts.
    ''' </summary>
    Protected Sub lblSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSummary.Click
        sessionFill()

        Call subCheckEndDate()

        Session("NoData") = ""


        Dim nastaniList As New List(Of String)
        nastaniList = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            Case "Access"
                If nastaniList.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    Call subShowReport()
                    Exit Sub
                End If
            Case Else
        End Select

        ' Set only after the empty-list check, as in the other handlers.
        strReport = "TASummary"

        gdsReport = New DataSet

        Dim strUsersFilter As String = " WHERE (Users.FCard = 0)"
        Dim strDateFilter As String

        Select Case strDBType
            Case "Access"
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN #" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND #" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
            Case Else
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN '" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End Select


        Dim strDepFilter As String = ""

        Select Case tabBasic.ActiveTabIndex
            Case 0
                If chkAllUsers.Checked = False Then
                    strUsersFilter = strUsersFilter & " AND (Users.RedBr = " & CInt(listUsers.SelectedValue) & ")"
                    strDateFilter = strDateFilter & " AND MasterDetails.Korisnik = " & CInt(listUsers.SelectedValue)
                    strReportTitle = Resources.Resource.TASummaryReport & ": " & listUsers.SelectedItem.Text & chr(13) & chr(10)
                Else
                    strReportTitle = Resources.Resource.TASummaryReport
                End If
            Case Else
                strUsersFilter = strUsersFilter & " AND (Users.Department = " & CInt(listDepartment.SelectedValue) & ")"
                strDepFilter = " WHERE Department.RedBr = " & CInt(listDepartment.SelectedValue)
                strReportTitle = Resources.Resource.TASummaryDepartmentReport & ": " & listDepartment.SelectedItem.Text
        End Select

        ' Each count covers the same selected range; the holiday count passes Nothing as its third
        ' argument.
        Dim intMonFriCount As Integer
        Dim intHolidaysCount As Integer
        Dim intSaturdaysCount As Integer
        Dim intSundaysCount As Integer

        intHolidaysCount = fnGetHolidaysCount(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value, Nothing)
        intSaturdaysCount = fnGetWeekdaysCount(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value, DayOfWeek.Saturday)
        intSundaysCount = fnGetWeekdaysCount(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value, DayOfWeek.Sunday)
        intMonFriCount = fnGetMonFriDaysCount(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        ' The total is the inclusive span: DateDiff in days plus one, so a range from a Monday to
        ' the following Sunday gives 6 + 1 = 7. The CR LF splits the text into the date range and
        ' a second line of counts separated by " | ".
        strRepFilter = txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " - " & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & chr(13) & chr(10) & Resources.Resource.Days & " : " & Resources.Resource.repTotalOnly & " = " & (CInt(DateDiff(DateInterval.Day, txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)) + 1).ToString & " | " & Resources.Resource.WD1 & "-" & Resources.Resource.WD5 & " = " & intMonFriCount.ToString & " | " & Resources.Resource.D7 & " = " & intSaturdaysCount.ToString & " | " & Resources.Resource.D8 & " = " & intSundaysCount.ToString & " | " & Resources.Resource.Holiday & " = " & intHolidaysCount.ToString

        'One time tables
        Dim adpEvents As New OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Opis, TAEvents.RedBr FROM TAEvents WHERE TAEvents.RedBr > 199 AND TAEvents.RedBr < 205", NEventsConnection)
        adpEvents.Fill(gdsReport, "WOff")
        adpEvents.Fill(gdsReport, "OpisHalfDay") 'HalfDayMark field in MasterDetails
        adpEvents.Fill(gdsReport, "Absent")


        Select Case strDBType
            Case "Access"
                'First time table
                Dim adpUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail2, Users.Department FROM Users" & strUsersFilter, accConnection)
                ' This Users query leaves out Detail1, unlike the other three reports.
                adpUsers.Fill(gdsReport, "Users")

                'Department table
                adpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                adpUsers.Fill(gdsReport, "Department")


                ' As in the in/out handler, each file's rows are appended to one table, here
                ' "Summary".
                For Each strNastanName As String In nastaniList
                    '2nd time table
                    Dim strMDFileConnection As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastanName & ";Jet OLEDB:Database Password=<database-password>"
                    accConnectionNastani.ConnectionString = strMDFileConnection
                    ' No Datum column and no ORDER BY here; the date filter still limits the rows,
                    ' and rows from all files are simply appended in file order.
                    Dim adpMaster As New OleDbDataAdapter("SELECT MasterDetails.Korisnik, MasterDetails.TotalWork, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strDateFilter, accConnectionNastani)
                    adpMaster.Fill(gdsReport, "Summary")
                Next

            Case Else
                'First time table
                Dim SQLadpUsers As New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail2, Users.Department FROM Users" & strUsersFilter, sqlConnection)
                SQLadpUsers.Fill(gdsReport, "Users")

                'Department table
                SQLadpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                SQLadpUsers.Fill(gdsReport, "Department")

                '2nd time table
                SQLadpUsers.SelectCommand.CommandText = "SELECT MasterDetails.Korisnik, MasterDetails.TotalWork, MasterDetails.LateArrival, MasterDetails.EarlyDeparture, MasterDetails.HalfDayMark FROM MasterDetails" & strDateFilter
                ' Same columns and filter as the Access query, read in one pass.
                SQLadpUsers.Fill(gdsReport, "Summary")
        End Select

        Call subShowReport()

    End Sub
#End Region

#Region "Attendance_Click"
    ''' <summary>
    ''' Attendance report "TAAttendance": fills "MasterDetails" with shift start and stop, in and
    ''' out times and the LateMark, HalfDay, WeeklyOff, Absent, LateWorking and TotalWork fields. It
    ''' then adds a text column Opis worked out per row. Unlike the in/out and summary handlers, it
    ''' does not read TAEvents.
    ''' </summary>
    Protected Sub lblAttendance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAttendance.Click
        sessionFill()

        Call subCheckEndDate()

        Session("NoData") = ""


        Dim nastaniList As New List(Of String)
        nastaniList = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            Case "Access"
                If nastaniList.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    Call subShowReport()
                    Exit Sub
                End If
            Case Else
        End Select

        ' Set only after the empty-list check, so the early exit leaves it unchanged.
        strReport = "TAAttendance"

        ' Must start empty, because the Access loop appends every file's rows to "MasterDetails".
        gdsReport = New DataSet

        Dim strUsersFilter As String = " WHERE (Users.FCard = 0)"
        Dim strDateFilter As String

        Select Case strDBType
            Case "Access"
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN #" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND #" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
            Case Else
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN '" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End Select

        Dim strDepFilter As String = ""

        Select Case tabBasic.ActiveTabIndex
            Case 0
                If chkAllUsers.Checked = False Then
                    strUsersFilter = strUsersFilter & " AND (Users.RedBr = " & CInt(listUsers.SelectedValue) & ")"
                    strDateFilter = strDateFilter & " AND MasterDetails.Korisnik = " & CInt(listUsers.SelectedValue)
                    strReportTitle = Resources.Resource.TASingleUserReport & ": " & listUsers.SelectedItem.Text & chr(13) & chr(10)
                Else
                    strReportTitle = Resources.Resource.TAAllUsersReport
                End If
            Case Else
                strUsersFilter = strUsersFilter & " AND (Users.Department = " & CInt(listDepartment.SelectedValue) & ")"
                strDepFilter = " WHERE Department.RedBr = " & CInt(listDepartment.SelectedValue)
                strReportTitle = Resources.Resource.TADepartmentReport & ": " & listDepartment.SelectedItem.Text
        End Select

        strRepFilter = txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " - " & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Select Case strDBType
            Case "Access"
                'First time table
                Dim adpUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strUsersFilter, accConnection)
                adpUsers.Fill(gdsReport, "Users")

                'Department table
                adpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                adpUsers.Fill(gdsReport, "Department")


                For Each strNastanName As String In nastaniList
                    '2nd time table
                    Dim strMDFileConnection As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastanName & ";Jet OLEDB:Database Password=<database-password>"
                    accConnectionNastani.ConnectionString = strMDFileConnection
                    Dim adpMaster As New OleDbDataAdapter("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strDateFilter & " ORDER BY MasterDetails.Datum", accConnectionNastani)
                    ' Both paths must fill a table named "MasterDetails", because the Opis column
                    ' is added to that table by name after the Select.
                    adpMaster.Fill(gdsReport, "MasterDetails")
                Next

            Case Else
                Dim SQLadpUsers As New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strUsersFilter, sqlConnection)
                SQLadpUsers.Fill(gdsReport, "Users")

                'Department table
                SQLadpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                SQLadpUsers.Fill(gdsReport, "Department")

                'second time table
                SQLadpUsers.SelectCommand.CommandText = "SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strDateFilter & " ORDER BY MasterDetails.Datum"
                ' Same table name as the Access path, so the Opis step below works for either
                ' database.
                SQLadpUsers.Fill(gdsReport, "MasterDetails")
        End Select

        'Add a column for the description field in the report
        gdsReport.Tables("MasterDetails").Columns.Add("Opis", System.Type.GetType("System.String"))

        'strings for the description field in the report
        Dim strAbs As String = Resources.Resource.AbsentShort
        Dim strPres As String = Resources.Resource.PresentShort
        Dim strHalfDay As String = Resources.Resource.HalfDayShort

        ' Opis is decided in order. A row with Absent = 202 or WeeklyOff = 203 gets the absent
        ' text whatever HalfDay holds. Otherwise HalfDay 201 gives the half-day text, HalfDay 202
        ' the absent text, and any other value the present text. For example, Absent 0, WeeklyOff
        ' 0, HalfDay 201 gives HalfDayShort; Absent 202, HalfDay 201 gives AbsentShort. CInt
        ' throws InvalidCastException if one of these fields is DBNull.
        For Each theDataRow As DataRow In gdsReport.Tables("MasterDetails").Rows
            If CInt(theDataRow.Item("Absent")) = 202 OrElse CInt(theDataRow.Item("WeeklyOff")) = 203 Then
                theDataRow.Item("Opis") = strAbs
            Else
                Select Case CInt(theDataRow.Item("HalfDay"))
                    Case 201
                        theDataRow.Item("Opis") = strHalfDay
                    Case 202
                        theDataRow.Item("Opis") = strAbs
                    Case Else
                        theDataRow.Item("Opis") = strPres
                End Select
            End If
        Next

        ' Called after the Opis column is filled, so the report sees a text value on every row.
        Call subShowReport()

    End Sub
#End Region

#Region "Absences2_Click"
    ''' <summary>
    ''' Absence sheet "TAAbsences2": same columns, table and Opis step as the attendance report. The
    ''' query itself returns only rows whose Absent is 202 or whose WeeklyOff is 203.
    ''' </summary>
    Protected Sub lblAbsences2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbsences2.Click
        sessionFill()

        Call subCheckEndDate()

        Session("NoData") = ""


        Dim nastaniList As New List(Of String)
        nastaniList = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            Case "Access"
                If nastaniList.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    Call subShowReport()
                    Exit Sub
                End If
            Case Else
        End Select

        ' Only this name tells this report apart from the attendance one, since both use the same
        ' tables and titles.
        strReport = "TAAbsences2"

        gdsReport = New DataSet

        Dim strUsersFilter As String = " WHERE (Users.FCard = 0)"
        Dim strDateFilter As String

        Select Case strDBType
            Case "Access"
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN #" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND #" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
            Case Else
                strDateFilter = " WHERE MasterDetails.Datum BETWEEN '" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & "'"
        End Select
        ' Added after the date range and before the optional user clause. Every part is joined
        ' with AND, so this order does not change which rows come back. The inner OR is kept in
        ' its own parentheses so it cannot bind to the date or user terms. The column names are
        ' unqualified, which works because the query reads only MasterDetails.
        strDateFilter = strDateFilter & " AND ((Absent = 202) OR (WeeklyOff = 203))"

        Dim strDepFilter As String = ""

        Select Case tabBasic.ActiveTabIndex
            Case 0
                If chkAllUsers.Checked = False Then
                    strUsersFilter = strUsersFilter & " AND (Users.RedBr = " & CInt(listUsers.SelectedValue) & ")"
                    strDateFilter = strDateFilter & " AND MasterDetails.Korisnik = " & CInt(listUsers.SelectedValue)
                    ' Same resource strings as the attendance titles, so the title alone does not
                    ' tell the two reports apart.
                    strReportTitle = Resources.Resource.TASingleUserReport & ": " & listUsers.SelectedItem.Text & chr(13) & chr(10)
                Else
                    strReportTitle = Resources.Resource.TAAllUsersReport
                End If
            Case Else
                strUsersFilter = strUsersFilter & " AND (Users.Department = " & CInt(listDepartment.SelectedValue) & ")"
                strDepFilter = " WHERE Department.RedBr = " & CInt(listDepartment.SelectedValue)
                strReportTitle = Resources.Resource.TADepartmentReport & ": " & listDepartment.SelectedItem.Text
        End Select

        strRepFilter = txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " - " & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Select Case strDBType
            Case "Access"
                'First time table
                Dim adpUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strUsersFilter, accConnection)
                adpUsers.Fill(gdsReport, "Users")

                'Department table
                adpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                adpUsers.Fill(gdsReport, "Department")

                ' Each file's rows are appended to "MasterDetails" and are already limited to the
                ' absence condition by strDateFilter.
                For Each strNastanName As String In nastaniList
                    '2nd time table
                    Dim strMDFileConnection As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNastanName & ";Jet OLEDB:Database Password=<database-password>"
                    accConnectionNastani.ConnectionString = strMDFileConnection
                    Dim adpMaster As New OleDbDataAdapter("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strDateFilter & " ORDER BY MasterDetails.Datum", accConnectionNastani)
                    adpMaster.Fill(gdsReport, "MasterDetails")
                Next

            Case Else
                Dim SQLadpUsers As New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strUsersFilter, sqlConnection)
                SQLadpUsers.Fill(gdsReport, "Users")

                'Department table
                SQLadpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepFilter
                SQLadpUsers.Fill(gdsReport, "Department")

                'second time table
                SQLadpUsers.SelectCommand.CommandText = "SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strDateFilter & " ORDER BY MasterDetails.Datum"
                ' Same absence-only filter as the Access query, read in one pass.
                SQLadpUsers.Fill(gdsReport, "MasterDetails")
        End Select

        'Add a column for the description field in the report
        gdsReport.Tables("MasterDetails").Columns.Add("Opis", System.Type.GetType("System.String"))

        'strings for the description field in the report
        Dim strAbs As String = Resources.Resource.AbsentShort
        Dim strPres As String = Resources.Resource.PresentShort
        Dim strHalfDay As String = Resources.Resource.HalfDayShort

        ' Same classification as in lblAttendance_Click, so both reports label a row the same way.
        For Each theDataRow As DataRow In gdsReport.Tables("MasterDetails").Rows
            If CInt(theDataRow.Item("Absent")) = 202 OrElse CInt(theDataRow.Item("WeeklyOff")) = 203 Then
                theDataRow.Item("Opis") = strAbs
            Else
                Select Case CInt(theDataRow.Item("HalfDay"))
                    Case 201
                        theDataRow.Item("Opis") = strHalfDay
                    Case 202
                        theDataRow.Item("Opis") = strAbs
                    Case Else
                        theDataRow.Item("Opis") = strPres
                End Select
            End If
        Next

        ' Called once the Opis column is filled and the page fields are set.
        Call subShowReport()
    End Sub
#End Region

End Class
