' Builds the data behind three time-attendance reports on the user events page: a short per-user
' summary, an event listing and a master-details listing. Each is narrowed by the user, department
' or all-users choice on tabBasic and by the from/to calendar dates. Every entry point first runs
' sessionFill and subCheckEndDate and resets Session("NoData"). It then replaces gdsReport with a
' new DataSet, fills it table by table, sets strReport and strReportTitle, and finishes with
' subShowReport. With strDBType "Access", per-month data sits in separate database files listed by
' fnCreateListOfMonths and opened through accConnectionNastani; otherwise one SQL Server
' connection serves everything.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Globalization

Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page

#Region "Tab TAShort Report"

    ''' <summary>
    ''' Fills gdsReport for the short report, and blnFilter adds the weekday choice from cblTADays
    ''' to the Raboteno query. Each Raboteno row holds a user's Korisnik, a Den value, a Kod and one
    ''' column per day of month (D1..D31). The method ends by collapsing these rows into one TAShort
    ''' row per user for each Den from 32 to 34.
    ''' </summary>
    Private Sub subTAShort(ByVal blnFilter As Boolean)

        Dim lstMesec As List(Of String)

        Dim dtAllDays As Date
        Dim strTAdatatable As DataTable
        Dim intCounter As Integer

        ' Column names of the TAShort table. A Kod below 2000 picks a name here by using its value
        ' as an index, so Kod 1 lands in Worked, Kod 13 lands in Pauza, and Kod 0 addresses the
        ' Korisnik column.
        Dim strFPresentRows() As String = {"Korisnik", "Worked", "Early", "Late",
                                "LateBreak", "Missing", "MissingIn", "MissingOut",
                                "OfficialLeave", "Overtime", "OvertimeOfficial", "Private",
                                "StayAfter", "Pauza"}
        ' Kod values from 2001 upward map here by Kod minus 2001, so 2001 is AbsentSeek and 2004
        ' is AbsentNotPaid.
        Dim strFAbsentRows() As String = {"AbsentSeek", "AbsentOfficial", "AbsentVacation", "AbsentNotPaid"}


        sessionFill()
        subCheckEndDate()

        Session("NoData") = ""
        strRecordSelectionFormula = ""

        ' Clamps the range to one month from the start date. With From 15 Jan and To 20 Feb, From
        ' plus one month is 15 Feb, which is not later than To, so To becomes 14 Feb. This limits
        ' the report to at most 31 day columns spread over at most two calendar months.
        If Not (txtCalendarFrom_CalendarExtender.SelectedDate.Value.Date.AddMonths(1) > txtCalendarTo_CalendarExtender.SelectedDate.Value.Date) Then
            txtCalendarTo_CalendarExtender.SelectedDate = txtCalendarFrom_CalendarExtender.SelectedDate.Value.AddMonths(1).AddDays(-1) 'TotalDays> 31 in report
        End If


        lstMesec = New List(Of String)
        ' Only the Access branch relies on this list, one entry per monthly database file. An
        ' empty list there ends the request with the NoData message before any query runs.
        lstMesec = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            Case "Access"
                If lstMesec.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
        End Select

        strReport = "TAShortReport"

        gdsReport = New DataSet
        Dim strQuery As String
        Dim accdaUsers As OleDbDataAdapter
        Dim sqldaUsers As SqlClient.SqlDataAdapter
        Dim strQ1 As String, strQ2 As String
        ' strQ1 filters Users, strQ2 filters Raboteno and strQuery filters Department. Each is
        ' either empty or already starts with WHERE, which tells later steps whether to append AND
        ' or WHERE.
        strQ1 = " WHERE (Users.FCard = 0)"
        strQ2 = ""
        strQuery = ""

        ' Tab 0 narrows to one user unless all users is checked. Tab 1 narrows Users and
        ' Department to the chosen department, while Raboteno is not filtered by department and is
        ' matched to users later by Korisnik. Any other tab index keeps only the FCard filter and
        ' leaves the title unchanged.
        Select Case tabBasic.ActiveTabIndex
            Case 0 'SingleUser Report
                If Not chkAllUsers.Checked Then
                    strQ1 += " AND (Users.RedBr = " & fnSqlNumber(listUsers.SelectedValue) & ")"
                    strQ2 = " WHERE Raboteno.Korisnik = " & fnSqlNumber(listUsers.SelectedValue)
                    ' Titles put the name on the first line and the range below it, with dates
                    ' formatted as d/M/yyyy.
                    strReportTitle = Resources.Resource.TASingleUserReport & _
                             ": " & listUsers.SelectedItem.Text & vbCrLf & Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") _
                             & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
                Else
                    strReportTitle = Resources.Resource.TAAllUsersReport & vbCrLf & _
                                Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
                End If
            Case 1
                strQ1 += " AND (Users.Department = " & fnSqlNumber(listDepartment.SelectedValue) & ")"
                strQuery = " WHERE Department.RedBr = " & fnSqlNumber(listDepartment.SelectedValue)
                strReportTitle = Resources.Resource.TADepartmentReport & _
                    ": " & listDepartment.SelectedItem.Text & vbCrLf & _
                    Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
        End Select

        ' Joins each checked weekday as Raboteno.Den = n with OR, and wraps the group in
        ' parentheses when a user filter already exists. With days 1 and 3 and user 5, the clause
        ' becomes WHERE Raboteno.Korisnik = 5 AND (Raboteno.Den = 1 OR Raboteno.Den = 3). With
        ' nothing checked, strQ2 is left as it was.
        If blnFilter Then
            'dayfilter
            Q = ""
            For i As Integer = 0 To cblTADays.Items.Count - 1
                If cblTADays.Items(i).Selected Then
                    If Q.Length = 0 Then
                        Q = "Raboteno.Den = " & fnSqlNumber(cblTADays.Items(i).Value)
                    Else
                        Q &= " OR Raboteno.Den = " & fnSqlNumber(cblTADays.Items(i).Value)
                    End If
                End If
            Next
            If Q.Length > 0 Then
                If strQ2.Length > 0 Then
                    strQ2 &= " AND (" & Q & ")"
                Else
                    strQ2 = " WHERE " & Q
                End If
            End If
        End If


        Select Case strDBType
            Case "Access"

                ' One adapter is reused for three lookups by swapping its command text; each Fill
                ' creates or appends to the named table in gdsReport.
                accdaUsers = New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Department, Users.Workgroup FROM Users" & strQ1, accConnection)
                accdaUsers.Fill(gdsReport, "Users")

                accdaUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strQuery
                accdaUsers.Fill(gdsReport, "Department")

                accdaUsers.SelectCommand.CommandText = "SELECT Workgroups.Name, Workgroups.RedBr FROM Workgroups"
                accdaUsers.Fill(gdsReport, "Workgroups")

                ' Event descriptions come from a separate connection, read from the language
                ' column picked by strLangValue and renamed Description.
                Dim accdaEvents As OleDbDataAdapter = New OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents", NEventsConnection)
                accdaEvents.Fill(gdsReport, "TAEvents")

                ' Points the monthly connection at the first file, which the Raboteno query below
                ' reads through subSetdaNastani and accdaNastani.
                accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                          "Data Source=" & lstMesec(0) & ";" & _
                          "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                Q = ""

                ' Walks from the start date one day at a time, mapping each source day column to a
                ' report position. From 28 Jan to 3 Feb it emits D28 AS D1 through D31 AS D4, then
                ' stops at 1 Feb because the month changed, leaving intCounter at 5. That value is
                ' the report position where the second month's days begin. The year test catches a
                ' December-to-January range, where the month number drops instead of rising.
                dtAllDays = txtCalendarFrom_CalendarExtender.SelectedDate.Value 'Presmetaj dali ima denovi od dva meseci
                intCounter = 1
                Do
                    Q += ", Raboteno.D" & dtAllDays.Day.ToString & " AS D" & intCounter.ToString
                    dtAllDays = dtAllDays.AddDays(1)

                    intCounter += 1
                    If dtAllDays.Month > txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month OrElse Not dtAllDays.Date <= txtCalendarTo_CalendarExtender.SelectedDate.Value.Date OrElse dtAllDays.Year <> txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year Then
                        Exit Do
                    End If
                Loop

                'filter dates !!!pazi
                subSetdaNastani("SELECT  Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & Q & _
                                        " FROM Raboteno" & strQ2)
                accdaNastani.Fill(gdsReport, "Raboteno")

                'assuming filtering date range is within currentDBtable + maxOneMonth
                For intColumn As Integer = 1 To 31
                    ' Adds any D column up to D31 that the query did not return, so later lookups
                    ' by position never fail on a missing column; the added columns stay empty.
                    If gdsReport.Tables("Raboteno").Columns("D" & intColumn.ToString) Is Nothing Then gdsReport.Tables("Raboteno").Columns.Add("D" & intColumn.ToString, Type.GetType("System.Int32"))
                Next

                ' Keeps a reference to the merged table for the per-user Select calls below.
                strTAdatatable = gdsReport.Tables("Raboteno") 'Free filtering /Speedup

                ' A range that crosses into a second month needs that month's file. Its rows go
                ' into RabotenoTo, and subSpoiTabeliRaboteno receives the position where those
                ' days start.
                If lstMesec.Count = 2 Then
                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                              "Data Source=" & lstMesec(1) & ";" & _
                              "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    subSetdaNastani("SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec() & _
                                            " FROM Raboteno" & strQ2)
                    accdaNastani.Fill(gdsReport, "RabotenoTo")


                    subSpoiTabeliRaboteno(intCounter)

                End If

            Case Else 'MSSQL
                ' Loads the same tables as the Access branch, but Raboteno for both months comes
                ' from one database, split around strQ2 by fnAddSQLFilterPrvMesec and
                ' fnAddSQLFilterVtorMesec.
                sqldaUsers = New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Department, Users.Workgroup FROM Users" & strQ1, sqlConnection)
                sqldaUsers.Fill(gdsReport, "Users")
                sqldaUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strQuery
                sqldaUsers.Fill(gdsReport, "Department")

                sqldaUsers.SelectCommand.CommandText = "SELECT Workgroups.Name, Workgroups.RedBr FROM Workgroups"
                sqldaUsers.Fill(gdsReport, "Workgroups")

                Dim accdaEvents As OleDbDataAdapter = New OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents", NEventsConnection)
                accdaEvents.Fill(gdsReport, "TAEvents")

                Q = ""

                dtAllDays = txtCalendarFrom_CalendarExtender.SelectedDate.Value 'Presmetaj dali ima denovi od dva meseci
                intCounter = 1
                Do
                    Q += ", Raboteno.D" & dtAllDays.Day.ToString & " AS D" & intCounter.ToString
                    dtAllDays = dtAllDays.AddDays(1)

                    intCounter += 1
                    If dtAllDays.Month > txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month OrElse Not dtAllDays.Date <= txtCalendarTo_CalendarExtender.SelectedDate.Value.Date OrElse dtAllDays.Year <> txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year Then
                        Exit Do
                    End If
                Loop

                'filter dates !!!pazi
                sqldaUsers.SelectCommand.CommandText = "SELECT Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & Q & _
                                        " FROM Raboteno" & fnAddSQLFilterPrvMesec(strQ2)
                sqldaUsers.Fill(gdsReport, "Raboteno")

                ' Only this branch adds a Total column to Raboteno.
                gdsReport.Tables("Raboteno").Columns.Add("Total", Type.GetType("System.String"))
                For intColumn As Integer = 1 To 31
                    If gdsReport.Tables("Raboteno").Columns("D" & intColumn.ToString) Is Nothing Then gdsReport.Tables("Raboteno").Columns.Add("D" & intColumn.ToString, Type.GetType("System.Int32"))
                Next

                strTAdatatable = gdsReport.Tables("Raboteno") 'Free filtering /Speedup

                ' Here the second month is detected by comparing the month numbers of the two
                ' dates rather than by counting files. After the clamp above, the range never
                ' spans more than two months, so one extra query is enough.
                If txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month <> txtCalendarTo_CalendarExtender.SelectedDate.Value.Month Then
                    sqldaUsers.SelectCommand.CommandText = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec() & _
                                            " FROM Raboteno" & fnAddSQLFilterVtorMesec(strQ2)
                    sqldaUsers.Fill(gdsReport, "RabotenoTo")
                    subSpoiTabeliRaboteno(intCounter)
                End If
        End Select


        Dim daysBetween As Integer
        ' Inclusive day count, used as the number of D columns to sum: 28 Jan to 3 Feb gives 6 + 1
        ' = 7.
        daysBetween = DateDiff(DateInterval.Day, txtCalendarFrom_CalendarExtender.SelectedDate.Value.Date, txtCalendarTo_CalendarExtender.SelectedDate.Value.Date) + 1

        ' Builds a fresh TAShort table with Den plus one Int32 column for each present and absent
        ' name; Korisnik comes in as the first present name.
        gdsReport.Tables.Add("TAShort")

        With gdsReport.Tables("TAShort")
            .Columns.Add("Den", Type.GetType("System.Int32"))

            For i As Integer = 0 To strFPresentRows.Length - 1
                .Columns.Add(strFPresentRows(i), Type.GetType("System.Int32"))
            Next
            For i As Integer = 0 To strFAbsentRows.Length - 1
                .Columns.Add(strFAbsentRows(i), Type.GetType("System.Int32"))
            Next

            Dim rws As DataRowCollection = gdsReport.Tables("Users").Rows
            For Each rowUser As DataRow In rws
                ' Only Den values 32, 33 and 34 are summarised. A user with no Raboteno row for a
                ' given Den gets no TAShort row for it.
                For days As Integer = 32 To 34
                    ' DataTable.Select evaluates a filter expression on the in-memory table, so no
                    ' database round trip is made per user.
                    Dim dr As DataRow() = strTAdatatable.Select("Korisnik = " & rowUser.Item("RedBr").ToString & " AND Den = " & days.ToString)
                    If dr.Length > 0 Then
                        Dim drNew As DataRow = .NewRow()
                        drNew.Item("Korisnik") = CInt(rowUser.Item("RedBr"))
                        drNew.Item("Den") = days
                        For Each row As DataRow In dr
                            Dim total As Integer = 0
                            ' Reuses intCounter, whose day-walk value is no longer needed at this
                            ' point. Sums D1 through D{daysBetween} and skips empty cells, so
                            ' values 60, null and 30 give 90.
                            For intCounter = 1 To daysBetween
                                If Not (IsDBNull(row.Item("D" & intCounter.ToString))) Then
                                    total += CInt((row.Item("D" & intCounter.ToString)))
                                End If
                            Next
                            ' A Kod below 2000 goes to a present column and anything else to an
                            ' absent column. The total is assigned rather than added, so a later
                            ' row with the same Kod for the same user and Den replaces the earlier
                            ' value.
                            If CInt(row.Item("Kod")) < 2000 Then
                                drNew.Item(strFPresentRows(CInt(row.Item("Kod")))) = total
                            Else
                                drNew.Item(strFAbsentRows(CInt(row.Item("Kod")) - 2001)) = total
                            End If
                        Next
                        ' The row is added only after every matching Raboteno row has filled its
                        ' columns; names with no matching Kod stay DBNull.
                        .Rows.Add(drNew)
                    End If
                Next
            Next
        End With

        subShowReport()

    End Sub
    ''' <summary>
    ''' Merges the second month's SmeniTo rows into Smeni, shifting each day column by
    ''' intDenVoReport minus one. With intDenVoReport 5 and an end date on the 3rd, SmeniTo D1..D3
    ''' land in Smeni D5..D7. Rows.Find needs Smeni to have a primary key, matched here against
    ''' Korisnik. A user found only in SmeniTo gets a new row whose earlier day columns stay empty.
    ''' </summary>
    Private Sub subSpoiTabeliSmeni(ByVal intDenVoReport As Integer)
        'Smeni
        Dim dtNaStantuSmeni As DataTable = gdsReport.Tables("Smeni")
        Dim drSmeni As DataRow
        For Each r As DataRow In gdsReport.Tables("SmeniTo").Rows
            drSmeni = dtNaStantuSmeni.Rows.Find(CInt(r.Item("Korisnik")))
            If drSmeni Is Nothing Then
                drSmeni = dtNaStantuSmeni.NewRow
                drSmeni.Item("Korisnik") = r.Item("Korisnik")
                ' The loop bound is the end date's day of month, which is the number of
                ' second-month days in the range.
                For intCounter As Integer = 1 To txtCalendarTo_CalendarExtender.SelectedDate.Value.Day
                    drSmeni.Item("D" & (intCounter + intDenVoReport - 1).ToString) = r.Item("D" & intCounter.ToString)
                Next
                dtNaStantuSmeni.Rows.Add(drSmeni)
            Else
                For intCounter As Integer = 1 To txtCalendarTo_CalendarExtender.SelectedDate.Value.Day
                    drSmeni.Item("D" & (intCounter + intDenVoReport - 1).ToString) = r.Item("D" & intCounter.ToString)
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds TotalPresent and TotalAbsent to Smeni. A day counts as present when its D value is
    ''' greater than zero, and absent covers the rest of the inclusive range. For a seven-day range
    ''' with values 8, 0, null, 8, 8, 8, 8, present is 5 and absent is 2. The columns are added
    ''' unconditionally, so a second call on the same table throws DuplicateNameException.
    ''' </summary>
    Private Sub subPresmetajSmeniTotal()
        'Na smeni Presents and Absents
        Dim dtNaStantuSmeni As DataTable = gdsReport.Tables("Smeni")
        'Dodadi column na dt
        dtNaStantuSmeni.Columns.Add("TotalAbsent", Type.GetType("System.Int32"))
        dtNaStantuSmeni.Columns.Add("TotalPresent", Type.GetType("System.Int32"))
        Dim ddTotalDays As Integer = DateDiff(DateInterval.Day, txtCalendarFrom_CalendarExtender.SelectedDate.Value.Date, txtCalendarTo_CalendarExtender.SelectedDate.Value.Date) + 1

        For Each r As DataRow In dtNaStantuSmeni.Rows
            Dim total As Integer = 0
            For intCounter As Integer = 1 To ddTotalDays
                If Not (IsDBNull(r.Item("D" & intCounter.ToString))) AndAlso CInt(r.Item("D" & intCounter.ToString)) > 0 Then
                    total += 1
                End If
            Next
            r.Item("TotalPresent") = total
            r.Item("TotalAbsent") = ddTotalDays - total
        Next
    End Sub
#End Region
#Region "Tab TAEvents Report"
    ''' <summary>
    ''' Fills gdsReport for the event listing from Nastani. blnFilter limits the rows to the events
    ''' checked in cblTAEvents, and blnManualPunch switches the base condition from TAEvent above
    ''' 1000 to rows with ID 0.
    ''' </summary>
    Private Sub subTAEvents(ByVal blnFilter As Boolean, Optional blnManualPunch As Boolean = False)

        sessionFill()
        subCheckEndDate()

        Session("NoData") = ""

        ' As in the short report, an empty month list under Access stops the request with the
        ' NoData message.
        Dim dbFileList As List(Of String) = New List(Of String)
        dbFileList = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            Case "Access"
                If dbFileList.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
        End Select
        strReport = "TAEvents"

        gdsReport = New DataSet

        Dim accdaUsers As OleDbDataAdapter
        Dim sqldaUsers As SqlClient.SqlDataAdapter
        Dim strQ As String, strEvent As String
        ' strQ filters Users and strEvent filters Nastani. Both start with WHERE, so every later
        ' addition is joined with AND.
        strQ = " WHERE (Users.FCard = 0)"
        If blnManualPunch = True Then
            strEvent = " WHERE (Nastani.ID = 0)"
        Else
            strEvent = " WHERE (Nastani.TAEvent > 1000)"
        End If

        strRecordSelectionFormula = ""

        ' A single user filters both Users and Nastani. A department filters only Users, so the
        ' Nastani query still returns events for every user.
        Select Case tabBasic.ActiveTabIndex
            Case 0 'SingleUser Report
                If Not chkAllUsers.Checked Then
                    strQ += " AND (Users.RedBr = " & fnSqlNumber(listUsers.SelectedValue) & ")"
                    strEvent += " AND (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ")"
                    strReportTitle = Resources.Resource.SingleUserReport & _
                            ": " & listUsers.SelectedItem.Text & vbCrLf
                Else
                    strReportTitle = Resources.Resource.AllUsersReport & vbCrLf
                End If
            Case 1 'Department 
                strQ += " AND (Users.Department = " & fnSqlNumber(listDepartment.SelectedValue) & ")"
                strReportTitle = Resources.Resource.DepartmentReport & _
                ": " & listDepartment.SelectedItem.Text & vbCrLf
        End Select


        ' Turns the checked events into one IN list, such as AND Nastani.TAEvent IN (1001, 1005),
        ' and collects their display texts into strRepFilter. With nothing checked, strEvent is
        ' unchanged and strRepFilter keeps only its label prefix.
        If blnFilter Then
            'eventfilter
            Q = ""
            strRepFilter = My.Resources.repEvent & ": "
            For i As Integer = 0 To cblTAEvents.Items.Count - 1
                If cblTAEvents.Items(i).Selected Then
                    If Q.Length = 0 Then
                        Q = " AND Nastani.TAEvent IN (" & fnSqlNumber(cblTAEvents.Items(i).Value)
                        strRepFilter &= cblTAEvents.Items(i).Text
                    Else
                        Q &= ", " & fnSqlNumber(cblTAEvents.Items(i).Value)
                        strRepFilter &= ", " & cblTAEvents.Items(i).Text
                    End If
                End If
            Next
            If Q.Length > 0 Then
                strEvent &= Q & ")"
            End If
        End If

        ' ORDER BY has to come last, after the time filter, so nothing may be appended to strEvent
        ' once this line has run.
        strEvent &= " AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme"

        Select Case strDBType
            Case "Access"
                accdaUsers = New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users" & strQ, accConnection)
                accdaUsers.Fill(gdsReport, "Users")

                accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                accdaUsers.Fill(gdsReport, "Readers")

                accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                accdaUsers.Fill(gdsReport, "Department")

                Dim accdaEvents As OleDbDataAdapter = New OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents", NEventsConnection)
                accdaEvents.Fill(gdsReport, "TAEvents")

                ' Runs the same event query against each month's file. Fill appends to the Nastani
                ' table, so rows end up grouped by file in list order and sorted by Vreme only
                ' within each file.
                For Each TaDB As String In dbFileList
                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                          "Data Source=" & TaDB & ";" & _
                          "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik FROM Nastani" & strEvent)
                    accdaNastani.Fill(gdsReport, "Nastani")

                Next
            Case Else
                sqldaUsers = New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr,  Users.Department FROM Users" & strQ, sqlConnection)
                sqldaUsers.Fill(gdsReport, "Users")

                sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                sqldaUsers.Fill(gdsReport, "Readers")

                sqldaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                sqldaUsers.Fill(gdsReport, "Department")

                Dim accdaEvents As OleDbDataAdapter = New OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents", NEventsConnection)
                accdaEvents.Fill(gdsReport, "TAEvents")

                ' A single query is used here, so ORDER BY Nastani.Vreme sorts the whole result.
                sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik FROM Nastani" & strEvent
                sqldaUsers.Fill(gdsReport, "Nastani")
        End Select

        ' The time-range text is appended to the title only after all queries have run.
        strReportTitle &= fnAddTimeTitle()

        subShowReport()

    End Sub

    ''' <summary>
    ''' Returns the distinct strings of the array in ascending order using the default string
    ''' comparer, so {"b", "a", "b"} gives {"a", "b"}. The identity Select passes values through
    ''' unchanged.
    ''' </summary>
    Public Function RemoveDuplicates(sender As String()) As String()
        Return sender.[Select](Function(value) value).Distinct().OrderBy(Function(value) value).ToArray()
    End Function

    Protected Sub lbTAEventsManual_Click(sender As Object, e As EventArgs) Handles lbTAEventsManual.Click
        ' Runs the event listing with no event filter and the manual-punch condition.
        subTAEvents(False, True)
    End Sub

#End Region
#Region "Tab TA Master Report"
    ''' <summary>
    ''' Builds the master report from MasterDetails, one row per user and date. The rows are bounded
    ''' by the calendar range and, on tab 0, optionally by one user.
    ''' </summary>
    Protected Sub lbMaster_Click(sender As Object, e As EventArgs) Handles lbMaster.Click

        sessionFill()
        subCheckEndDate()

        Session("NoData") = ""
        Dim lstMesec As List(Of String)

        lstMesec = New List(Of String)
        lstMesec = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            Case "Access"
                If lstMesec.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
        End Select

        strReport = "TAMaster"
        gdsReport = New DataSet

        Dim strQ1 As String, strQ2 As String, strDeptQ As String
        strQ1 = " WHERE (Users.FCard = 0)"

        ' Each engine gets its own date literal: Access takes #M/d/yyyy#, while SQL Server takes
        ' zero-padded 'yyyy-MM-dd'. The invariant culture keeps this text independent of the
        ' server's regional settings. BETWEEN includes both end dates.
        Select Case strDBType
            Case "Access"
                strQ2 = " WHERE MasterDetails.Datum BETWEEN #" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#" & _
                                 " AND #" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Case Else
                strQ2 = " WHERE MasterDetails.Datum BETWEEN '" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'" & _
                         " AND '" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
        End Select

        strDeptQ = ""
        ' The department choice filters Users and Department but not MasterDetails, whereas the
        ' single-user choice also filters MasterDetails by Korisnik.
        Select Case tabBasic.ActiveTabIndex
            Case 0 'SingleUser Report
                If Not chkAllUsers.Checked Then
                    strQ1 += " AND (Users.RedBr = " & fnSqlNumber(listUsers.SelectedValue) & ")"
                    strQ2 += " AND MasterDetails.Korisnik = " & fnSqlNumber(listUsers.SelectedValue)
                    strReportTitle = Resources.Resource.TASingleUserMasterReport & _
                        ": " & listUsers.SelectedItem.Text & vbCrLf
                Else
                    strReportTitle = Resources.Resource.TAAllUsersMasterReport
                End If
            Case 1 'Department 
                strQ1 += " AND (Users.Department = " & fnSqlNumber(listDepartment.SelectedValue) & ")"
                strDeptQ = " WHERE Department.RedBr = " & fnSqlNumber(listDepartment.SelectedValue)
                strReportTitle = Resources.Resource.TAMasterDepartmentReport & _
                    ": " & listDepartment.SelectedItem.Text
        End Select

        ' Range text for the report header, in the same month-first invariant format as the Access
        ' query.
        strRepFilter = txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & " - " & _
                                 txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture)

        ' One query for event codes 200 to 204 is filled into three tables, WOff, OpisHalfDay and
        ' Absent, so each table holds the same rows.
        Dim accdaEvents As OleDbDataAdapter = New OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Opis, TAEvents.RedBr FROM TAEvents WHERE TAEvents.RedBr > 199 AND TAEvents.RedBr < 205", NEventsConnection)
        accdaEvents.Fill(gdsReport, "WOff")
        accdaEvents.Fill(gdsReport, "OpisHalfDay")
        accdaEvents.Fill(gdsReport, "Absent")

        Select Case strDBType
            Case "Access"
                Dim accdaUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strQ1, accConnection)
                accdaUsers.Fill(gdsReport, "Users")

                accdaUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDeptQ
                accdaUsers.Fill(gdsReport, "Department")


                ' Queries every month file with the same date clause. Fill appends to
                ' MasterDetails, leaving the rows grouped by file and ordered by Datum within each
                ' file.
                For Each strFN As String In lstMesec
                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                    "Data Source=" & strFN & ";" & _
                                    "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    Dim accdaMaster As OleDbDataAdapter = New OleDbDataAdapter("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strQ2 & _
                                                                                " ORDER BY MasterDetails.Datum", accConnectionNastani)
                    accdaMaster.Fill(gdsReport, "MasterDetails")

                Next
            Case Else
                Dim sqlMaster As New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strQ1, sqlConnection)
                sqlMaster.Fill(gdsReport, "Users")

                sqlMaster.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDeptQ
                sqlMaster.Fill(gdsReport, "Department")

                ' One query over the whole range, with rows ordered by Datum.
                sqlMaster.SelectCommand.CommandText = "SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork FROM MasterDetails" & strQ2 & _
                                              " ORDER BY MasterDetails.Datum"
                sqlMaster.Fill(gdsReport, "MasterDetails")

        End Select


        subShowReport()

    End Sub

#End Region

    ''' <summary>
    ''' Reduces a control value to plain integer text before it is joined into query text. " 42 "
    ''' and "+42" give "42", "-7" gives "-7", and anything that is not a whole number within Long
    ''' range, such as "4a", gives "0".
    ''' </summary>
    Private Function fnSqlNumber(ByVal strValue As String) As String
        Dim lngValue As Long
        If Long.TryParse(strValue, NumberStyles.Integer, CultureInfo.InvariantCulture, lngValue) Then Return lngValue.ToString(CultureInfo.InvariantCulture)
        Return "0"
    End Function
End Class
