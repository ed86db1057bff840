' Builds the data behind the access-event, monthly-absence and first/last-time reports, and keeps
' the date range in step with the calendar text boxes. Each report button reloads settings from
' session, turns the From/To range into a list of per-month Access files, and fills named tables
' into the shared gdsReport DataSet. It reads either from those month files or from one SQL Server
' database, depending on strDBType. It then sets strReport and strReportTitle and calls
' subShowReport to render the result. sessionFill has to run before any query, because strDBType
' and the connections it loads decide which adapters and which SQL dialect are used.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI

Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fills gdsReport for one of four access-event reports: unknown ID, single user, all users, or
    ''' department. When chkUseAccFilter is checked, the work is handed to the reader, door or area
    ''' routine for the active tab instead, and none of the code below runs.
    ''' </summary>
    Protected Sub lbAccessBasicFilter_Click(sender As Object, e As EventArgs) Handles lbAccessBasicFilter.Click

        ' The filtered path dispatches on TabContainer1 tab 0, 1 or 2; any other tab index does
        ' nothing, but the Exit Sub still ends the click.
        If chkUseAccFilter.Checked = True Then
            Select Case TabContainer1.ActiveTabIndex
                Case 0
                    subReaders()
                Case 1
                    subDoors()
                Case 2
                    subAreas()
            End Select
            Exit Sub
        End If

        ' Session values must be loaded before strDBType is read below, and the end date is
        ' checked before the month list is built from the two calendar dates.
        sessionFill()
        subCheckEndDate()

        ' Clears any no-data message left from an earlier request, so a report that finds data
        ' does not show it.
        Session.Item("NoData") = ""
        Dim lstMonths As New List(Of String)
        ' The list is built in both database modes, so month files that are missing are created
        ' from the template even when SQL Server is in use.
        lstMonths = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate, txtCalendarTo_CalendarExtender.SelectedDate)
        Select Case strDBType
            Case "Access"
                ' Only Access mode reads per-month files, so only there does an empty month list
                ' end the request with the NoData message.
                If lstMonths.Count = 0 Then
                    Session.Item("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
        End Select

        'init
        strRecordSelectionFormula = ""
        ' A new DataSet is needed because Fill appends rows to tables of the same name, which
        ' would mix this report's data with the previous one.
        gdsReport = New DataSet

        ' Tab 0 builds user-based reports; every other tab builds the department report.
        Select Case tabBasic.ActiveTabIndex
          Case 0
            'User
            'init
            Select Case chkUnknownID.Checked
              Case True
                ' The unknown-ID report selects only rows whose Korisnik is 0.
                strReport = "UnknownIDReport"

                '*** Get Readers ***
                Select Case strDBType
                    Case "Access"
                        Dim accdaReaders As OleDb.OleDbDataAdapter
                        Dim accdaEvents1 As OleDb.OleDbDataAdapter
                        ' The adapter is created with an empty command and its CommandText is set
                        ' afterwards; the SQL Server branches reuse one adapter in the same way
                        ' for several tables.
                        accdaReaders = New OleDb.OleDbDataAdapter("", accConnection)
                        accdaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        accdaReaders.Fill(gdsReport, "Readers")
                        '*** Get Events1 ***
                        accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaEvents1.Fill(gdsReport, "Events1")
                        '*** Get Nastani ***
                        For Each strFileName As String In lstMonths
                            accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Jet OLEDB:Database Password=" & "<PASSWORD>"
                            ' The same Nastan range of 30 to 71 is used in every query of this
                            ' handler; fnAddTimeFilter adds the date condition to the WHERE
                            ' clause.
                            subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme")
                            accdaNastani.Fill(gdsReport, "Nastani")
                        Next strFileName
                    ' In SQL Server mode all Nastani rows are in one database, so a single query
                    ' replaces the per-month loop and the Readers adapter is reused by swapping
                    ' its CommandText.
                    Case Else
                        Dim accdaReaders As SqlClient.SqlDataAdapter
                        Dim accdaEvents1 As OleDb.OleDbDataAdapter
                        accdaReaders = New SqlClient.SqlDataAdapter("", sqlConnection)

                        accdaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        accdaReaders.Fill(gdsReport, "Readers")
                        '*** Get Events1 ***
                        accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaEvents1.Fill(gdsReport, "Events1")

                        '*** Get Nastani ***
                        accdaReaders.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme"
                        accdaReaders.Fill(gdsReport, "Nastani")
                End Select

                ' Only the first line of the title is set here; the time range is appended to
                ' every title once the branches are done.
                strReportTitle = Resources.Resource.UnknownIDReport & vbNewLine
            Case False
                Select Case chkAllUsers.Checked
                    Case False
                        ' The single-user report keeps only rows for the Korisnik chosen in
                        ' listUsers. It loads Readers but no Users or Department tables.
                        strReport = "SingleUserReport"

                        '*** Get Events1 ***
                        Select Case strDBType
                            Case "Access"
                                Dim accdaUsers As OleDb.OleDbDataAdapter
                                Dim accdaEvents1 As OleDb.OleDbDataAdapter
                                '*** Get Users ***
                                accdaUsers = New OleDb.OleDbDataAdapter("SELECT Readers.Name, Readers.RedBr FROM Readers", accConnection)
                                accdaUsers.Fill(gdsReport, "Readers")

                                '*** Get Events1 ***
                                accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents1.Fill(gdsReport, "Events1")

                                '*** Get Nastani ***
                                For Each strFileName As String In lstMonths
                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Jet OLEDB:Database Password=" & "<PASSWORD>"
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ") AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next strFileName

                            Case Else
                                Dim accdaUsers As SqlClient.SqlDataAdapter
                                Dim accdaEvents1 As OleDb.OleDbDataAdapter
                                accdaUsers = New SqlClient.SqlDataAdapter("SELECT Readers.Name, Readers.RedBr FROM Readers", sqlConnection)
                                accdaUsers.Fill(gdsReport, "Readers")


                                '*** Get Events1 ***
                                accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents1.Fill(gdsReport, "Events1")

                                '*** Get Nastani ***
                                accdaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ") AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme"
                                accdaUsers.Fill(gdsReport, "Nastani")
                        End Select

                        ' listUsers must have a selected item, because both the filter and the
                        ' title read from it.
                        strReportTitle = Resources.Resource.SingleUserReport & ": " & listUsers.SelectedItem.Text & vbNewLine
                    Case True
                        ' The all-users report keeps every row with Korisnik above 0, and
                        ' additionally loads the Users and Department tables.
                        strReport = "AllUserReport"

                        '*** Get Events1 ***
                        Select Case strDBType
                            Case "Access"
                                Dim accdaUsers As OleDb.OleDbDataAdapter
                                Dim accdaEvents1 As OleDb.OleDbDataAdapter
                                '*** Get Users ***
                                accdaUsers = New OleDb.OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", accConnection)
                                accdaUsers.Fill(gdsReport, "Users")

                                '*** Get Readers ***
                                accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaUsers.Fill(gdsReport, "Readers")

                                '*** Get Department ***
                                accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                accdaUsers.Fill(gdsReport, "Department")

                                '*** Get Events1 ***
                                accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents1.Fill(gdsReport, "Events1")

                                '*** Get Nastani ***
                                For Each strFileName As String In lstMonths
                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Jet OLEDB:Database Password=" & "<PASSWORD>"
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next strFileName


                            Case Else
                                Dim accdaUsers As SqlClient.SqlDataAdapter
                                Dim accdaEvents1 As OleDb.OleDbDataAdapter
                                '*** Get Users ***
                                accdaUsers = New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", sqlConnection)
                                accdaUsers.Fill(gdsReport, "Users")

                                '*** Get Readers ***
                                accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaUsers.Fill(gdsReport, "Readers")

                                '*** Get Department ***
                                accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                accdaUsers.Fill(gdsReport, "Department")

                                '*** Get Events1 ***
                                accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents1.Fill(gdsReport, "Events1")

                                '*** Get Nastani ***
                                accdaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme"
                                accdaUsers.Fill(gdsReport, "Nastani")
                        End Select

                        strReportTitle = Resources.Resource.AllUsersReport & vbNewLine
                End Select
        End Select

        ' Department report: only the Users table is limited to the chosen department. The Nastani
        ' rows still cover every Korisnik above 0.
        Case Else
            ' strRepFilter is cleared only in this branch; the user branches leave its value
            ' unchanged.
            strRepFilter = ""
            '*** Get Events1 ***
            gdsReport = New DataSet
            strRecordSelectionFormula = ""
            strReport = "AllUserReportDepartment"
            Select Case strDBType
                Case "Access"
                    Dim accdaUsers As OleDb.OleDbDataAdapter
                    Dim accdaEvents1 As OleDb.OleDbDataAdapter
                    '*** Get Users ***
                    accdaUsers = New OleDb.OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " & fnSqlNumber(listDepartment.SelectedValue), accConnection)
                    accdaUsers.Fill(gdsReport, "Users")

                    '*** Get Readers ***
                    accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                    accdaUsers.Fill(gdsReport, "Readers")

                    '*** Get Department ***
                    accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                    accdaUsers.Fill(gdsReport, "Department")

                    '*** Get Events1 ***
                    accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                    accdaEvents1.Fill(gdsReport, "Events1")

                    '*** Get Nastani ***
                    For Each strFileName As String In lstMonths
                        accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Jet OLEDB:Database Password=" & "<PASSWORD>"
                        subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme")
                        accdaNastani.Fill(gdsReport, "Nastani")
                    Next strFileName


                Case Else
                    Dim accdaUsers As SqlClient.SqlDataAdapter
                    Dim accdaEvents1 As OleDb.OleDbDataAdapter
                    '*** Get Users ***
                    accdaUsers = New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " & fnSqlNumber(listDepartment.SelectedValue), sqlConnection)
                    accdaUsers.Fill(gdsReport, "Users")

                    '*** Get Readers ***
                    accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                    accdaUsers.Fill(gdsReport, "Readers")

                    '*** Get Department ***
                    accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                    accdaUsers.Fill(gdsReport, "Department")

                    '*** Get Events1 ***
                    accdaEvents1 = New OleDb.OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                    accdaEvents1.Fill(gdsReport, "Events1")

                    '*** Get Nastani ***
                    accdaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " ORDER BY Nastani.Vreme"
                    accdaUsers.Fill(gdsReport, "Nastani")

            End Select

            strReportTitle = My.Resources.Resources.DepartmentReport & ": " & listDepartment.SelectedItem.Text & vbNewLine
        End Select

        ' The time-range text is appended after every branch has set the first line of its title.
        strReportTitle &= fnAddTimeTitle()

        '*** Refresh Report in browser***
        subShowReport()

    End Sub

    ''' <summary>
    ''' Fills gdsReport for the monthly absence report. Smeni day columns from at most two month
    ''' files, or from one SQL Server table, are merged into one row per Korisnik with sequential
    ''' columns D1 to D31.
    ''' </summary>
    Protected Sub lbTAMonthly_Click(sender As Object, e As EventArgs) Handles lbTAMonthly.Click
        Dim strUsersFilter, strSmeniFilter As String
        Dim strSortDepartment As String
        Dim dtMonth As Date
        Dim lstMonths As List(Of String)
        Dim strDays As String
        Dim intDay As Integer

        sessionFill()
        subCheckEndDate()

        Session.Item("NoData") = ""
        strRecordSelectionFormula = ""

        ' Limits the range to at most one month. For example, From on the 15th of one month and To
        ' on the 20th of the next gives From + 1 month = the 15th of the next month, which is not
        ' after To, so To becomes the 14th of that month. The range can then touch at most two
        ' calendar months.
        If txtCalendarFrom_CalendarExtender.SelectedDate.Value.Date.AddMonths(1) <= txtCalendarTo_CalendarExtender.SelectedDate.Value.Date Then
            txtCalendarTo_CalendarExtender.SelectedDate = txtCalendarFrom_CalendarExtender.SelectedDate.Value.AddMonths(1).AddDays(-1)
        End If

        lstMonths = New List(Of String)
        ' Because of the limit above, the list holds one or two file paths.
        lstMonths = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate, txtCalendarTo_CalendarExtender.SelectedDate)
        Select Case strDBType
            Case "Access"
                If lstMonths.Count = 0 Then
                    Session.Item("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
        End Select

        strReport = "AbsentReport"

        'init
        gdsReport = New DataSet
        ' Every user query keeps FCard = 0, and the user or department conditions are added to it
        ' with AND.
        strUsersFilter = " WHERE (Users.FCard = 0)"
        strSmeniFilter = ""
        ' The department branch puts a WHERE in front of this ORDER BY, so the clause stays valid
        ' SQL in both cases.
        strSortDepartment = " ORDER BY Department.Name"
        strRepFilter = ""

        'Users
        Select Case tabBasic.ActiveTabIndex
          Case 0
            'Users
            Select Case chkAllUsers.Checked
              Case False
                'Single User
                '*** Get Filter String ****
                strUsersFilter &= " AND (Users.RedBr = " & fnSqlNumber(listUsers.SelectedValue) & ")"

                ' Smeni rows are limited only for a single user; the all-users and department
                ' cases leave strSmeniFilter empty.
                strSmeniFilter = " WHERE Smeni.Korisnik = " & fnSqlNumber(listUsers.SelectedValue)

                strReportTitle = Resources.Resource.TAMonthlyAbsencesReport & ": " & listUsers.SelectedItem.Text & vbNewLine & Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
              Case True

                strReportTitle = Resources.Resource.TAMonthlyAbsencesReport & vbNewLine & Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
        End Select

        Case Else
            '*** Department ***

            '*** Get Filter String ****
            strUsersFilter &= " AND (Users.Department = " & fnSqlNumber(listDepartment.SelectedValue) & ")"

            strSortDepartment = " WHERE Department.RedBr = " & fnSqlNumber(listDepartment.SelectedValue) & strSortDepartment
            strReportTitle = Resources.Resource.TAMonthlyAbsencesReport & ": " & listDepartment.SelectedItem.Text & vbNewLine & Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & _
         " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")

        End Select


        '*** FIll Data Days ***
        strDays = ""
        ' Builds the select list for the first month. Each day from From to the end of that month,
        ' or to To if that comes first, is renamed to a sequential column. For example, From on
        ' the 28th of a 31-day month and To on the 3rd of the next gives Smeni.D28 AS D1 through
        ' Smeni.D31 AS D4, and intDay ends at 5.
        dtMonth = txtCalendarFrom_CalendarExtender.SelectedDate.Value
        intDay = 1
        Do
            strDays &= ", Smeni.D" & dtMonth.Day.ToString & " AS D" & intDay.ToString
            dtMonth = dtMonth.AddDays(1)
            intDay += 1
            ' The year check stops the loop when moving from December to January, where comparing
            ' the months alone would not.
            If dtMonth.Month > txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month OrElse dtMonth.Date > txtCalendarTo_CalendarExtender.SelectedDate.Value.Date OrElse dtMonth.Year <> txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year Then
                Exit Do
            End If
        Loop
        Select Case strDBType
            Case "Access"
                Dim accdaUsers As OleDb.OleDbDataAdapter
                accdaUsers = New OleDb.OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Department, Users.Workgroup FROM Users" & strUsersFilter, accConnection)
                accdaUsers.Fill(gdsReport, "Users")

                '*** Get Department ***
                accdaUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strSortDepartment
                accdaUsers.Fill(gdsReport, "Department")

                '*** Get Workgroups ***
                accdaUsers.SelectCommand.CommandText = "SELECT Workgroups.Name, Workgroups.RedBr FROM Workgroups ORDER BY Workgroups.Name"
                accdaUsers.Fill(gdsReport, "Workgroups")

                '*** Get Smeni ***
                accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lstMonths(0) & ";Jet OLEDB:Database Password=" & "<PASSWORD>"
                ' The first month is always read from lstMonths(0).
                subSetdaNastani("SELECT Smeni.Korisnik" & strDays & " FROM Smeni" & strSmeniFilter)
                accdaNastani.Fill(gdsReport, "Smeni")
                ' Adds any of D1 to D31 that the query did not return, as Int32, so the table
                ' always has all 31 day columns.
                For intI As Integer = 1 To 31
                    If gdsReport.Tables.Item("Smeni").Columns.Item("D" & intI.ToString) Is Nothing Then
                        gdsReport.Tables.Item("Smeni").Columns.Add("D" & intI.ToString, Type.GetType("System.Int32"))
                    End If
                Next intI
                ' Korisnik becomes the primary key; setting it throws if the rows hold duplicate
                ' Korisnik values.
                gdsReport.Tables.Item("Smeni").PrimaryKey = New DataColumn() {gdsReport.Tables.Item("Smeni").Columns.Item("Korisnik")}

                '*** Vtor mesec ***
                If lstMonths.Count = 2 Then
                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lstMonths(1) & ";Jet OLEDB:Database Password=" & "<PASSWORD>"
                    subSetdaNastani("SELECT Korisnik " & fnFilterDenoviVtorMesec() & " FROM Smeni" & strSmeniFilter)
                    accdaNastani.Fill(gdsReport, "SmeniTo")
                    subSpoiTabeliSmeni(intDay)
                End If


            ' In SQL Server mode one Smeni table is read, and the month condition for each part
            ' comes from fnAddSQLFilterPrvMesec and fnAddSQLFilterVtorMesec.
            Case Else
                Dim accdaUsers As SqlClient.SqlDataAdapter
                accdaUsers = New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Department, Users.Workgroup FROM Users" & strUsersFilter, sqlConnection)
                accdaUsers.Fill(gdsReport, "Users")

                '*** Get Department ***
                accdaUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strSortDepartment
                accdaUsers.Fill(gdsReport, "Department")

                '*** Get Workgroups ***
                accdaUsers.SelectCommand.CommandText = "SELECT Workgroups.Name, Workgroups.RedBr FROM Workgroups"
                accdaUsers.Fill(gdsReport, "Workgroups")

                '*** Get Smeni ***
                accdaUsers.SelectCommand.CommandText = "SELECT Smeni.Korisnik" & strDays & " FROM Smeni" & fnAddSQLFilterPrvMesec(strSmeniFilter)
                accdaUsers.Fill(gdsReport, "Smeni")
                For intI As Integer = 1 To 31
                    If gdsReport.Tables.Item("Smeni").Columns.Item("D" & intI.ToString) Is Nothing Then
                        gdsReport.Tables.Item("Smeni").Columns.Add("D" & intI.ToString, Type.GetType("System.Int32"))
                    End If
                Next intI
                gdsReport.Tables.Item("Smeni").PrimaryKey = New DataColumn() {gdsReport.Tables.Item("Smeni").Columns.Item("Korisnik")}

                '*** Vtor mesec ***
                If txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month <> txtCalendarTo_CalendarExtender.SelectedDate.Value.Month Then
                    accdaUsers.SelectCommand.CommandText = "SELECT Korisnik" & fnFilterDenoviVtorMesec() & " FROM Smeni" & fnAddSQLFilterVtorMesec(strSmeniFilter)
                    accdaUsers.Fill(gdsReport, "SmeniTo")
                    subSpoiTabeliSmeni(intDay)
                End If
        End Select

        '*** SUM TOTAL ***
        subPresmetajSmeniTotal()

        '*** Refresh Report in browser***
        subShowReport()

    End Sub

    ''' <summary>
    ''' The three time-attendance buttons pass chkTAFilter to their report routines; subTAEvents is
    ''' also given False.
    ''' </summary>
    Protected Sub lbTAEvents_Click(sender As Object, e As EventArgs) Handles lbTAEvents.Click
        subTAEvents(chkTAFilter.Checked, False)
    End Sub

    Protected Sub lbTADetail_Click(sender As Object, e As EventArgs) Handles lbTADetail.Click
        subTAReport(chkTAFilter.Checked)
    End Sub
    Protected Sub lbTAShort_Click(sender As Object, e As EventArgs) Handles lbTAShort.Click
        subTAShort(chkTAFilter.Checked)
    End Sub

    ''' <summary>
    ''' Fills gdsReport with each user's earliest and latest Nastani time per day, limited to the
    ''' readers listed in the workgroups.
    ''' </summary>
    Protected Sub lbFirstLast_Click(sender As Object, e As EventArgs) Handles lbFirstLast.Click
        Dim strUsersFilter, strNastaniFilter As String
        Dim strSortDepartment As String
        Dim lstMonths As List(Of String)
        Dim dtTemp As DataTable


        sessionFill()
        subCheckEndDate()

        Session.Item("NoData") = ""
        strRecordSelectionFormula = ""

        lstMonths = New List(Of String)
        lstMonths = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate, txtCalendarTo_CalendarExtender.SelectedDate)
        Select Case strDBType
            Case "Access"
                If lstMonths.Count = 0 Then
                    Session.Item("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
        End Select

        strReport = "FirstLastReport"

        'init
        gdsReport = New DataSet
        strUsersFilter = " WHERE (Users.FCard = 0)"
        strNastaniFilter = " WHERE (Nastani.Korisnik > 0)"
        strSortDepartment = ""

        '*** RepFilter & RecordSelectionFilter ***
        strRecordSelectionFormula = ""

        ' Collects every reader listed in the comma-separated ReadersIn and ReadersOut fields of
        ' all workgroups; null fields are skipped.
        dtTemp = New DataTable
        strSelection = "SELECT * FROM Workgroups"
        subDatabaseFill(dtTemp, strSelection, accDataAdapter, sqlDataAdapter)
        Dim lstTempReaders As New List(Of String)
        For Each row As DataRow In dtTemp.Rows
            If Not IsDBNull(row.Item("ReadersIn")) Then
                lstTempReaders.AddRange(Split(row.Item("ReadersIn").ToString, ","))
            End If
            If Not IsDBNull(row.Item("ReadersOut")) Then
                lstTempReaders.AddRange(Split(row.Item("ReadersOut").ToString, ","))
            End If
        Next row
        'remove empty strings
        For intI As Integer = lstTempReaders.Count - 1 To 0 Step -1
            If lstTempReaders.Item(intI) = "" Then
                lstTempReaders.RemoveAt(intI)
            End If
        Next intI
        Dim arrReadersRows As String()
        arrReadersRows = RemoveDuplicates(lstTempReaders.ToArray)
        ' When no workgroup lists any reader, no Citac condition is added and all readers are
        ' included.
        If arrReadersRows.Count > 0 Then
            strNastaniFilter &= " AND Citac IN (" & Join(arrReadersRows, ", ") & ")"
        End If

        'Users
        Select Case tabBasic.ActiveTabIndex
          Case 0
            'User
            Select Case chkAllUsers.Checked
              Case False
                'Single User 
                '*** Get Filter String ****
                strUsersFilter &= " AND (Users.RedBr = " & fnSqlNumber(listUsers.SelectedValue) & ")"
                ' A single user limits both the Users table and the Nastani rows. The department
                ' branch below limits only Users and Department.
                strNastaniFilter &= " AND (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ")"

                strReportTitle = Resources.Resource.TAFirstLastTitle & ": " & listUsers.SelectedItem.Text & vbNewLine & fnAddTimeTitle()
          Case True
                strReportTitle = Resources.Resource.TAFirstLastTitle & vbNewLine & fnAddTimeTitle()
            End Select

        Case Else
            '*** Department ***
            '*** Get Filter String ****
            strUsersFilter &= " AND (Users.Department = " & fnSqlNumber(listDepartment.SelectedValue) & ")"
            strSortDepartment = " WHERE Department.RedBr = " & fnSqlNumber(listDepartment.SelectedValue)

            strReportTitle = Resources.Resource.TAFirstLastTitle & ": " & listDepartment.SelectedItem.Text & vbNewLine & fnAddTimeTitle()

        End Select

        ' The time filter is added last, and the whole filter is applied inside the nas2 derived
        ' table rather than to the outer Nastani.
        strNastaniFilter &= " AND " & fnAddTimeFilter()
        Select Case strDBType
            Case "Access"
                Dim accdaUsers As OleDb.OleDbDataAdapter
                accdaUsers = New OleDb.OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department, Users.Workgroup, Users.Detail1 FROM Users" & strUsersFilter, accConnection)
                accdaUsers.Fill(gdsReport, "Users")

                '*** Get Department ***
                accdaUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strSortDepartment
                accdaUsers.Fill(gdsReport, "Department")

                '*** Get Nastani Min and Max ***
                For Each strFileName As String In lstMonths
                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFileName & ";Jet OLEDB:Database Password=" & "<PASSWORD>"
                    ' Joins each outer Nastani row to the filtered nas2 rows of the same Korisnik
                    ' on the same Short Date day. Grouping by the full Vreme gives one row per
                    ' outer timestamp, but every row of a given user and day carries the same MIN
                    ' and MAX, so DISTINCT reduces them to one row per user and day. The outer
                    ' Nastani is not filtered, so a day appears only if nas2 has rows for it.
                    subSetdaNastani("SELECT distinct Format(Nastani.Vreme, 'Short Date'), Nastani.Korisnik, MIN(nas2.vreme) as VremeMIN, MAX(nas2.vreme) as VremeMAX " & _
                            "FROM Nastani INNER JOIN (SELECT Nastani.Vreme, Nastani.Korisnik FROM Nastani" & strNastaniFilter & ") nas2 " & _
                            "ON Format(Nastani.Vreme, 'Short Date') = Format(nas2.Vreme, 'Short Date') and Nastani.Korisnik = nas2.Korisnik " & _
                            "GROUP BY Nastani.Vreme, Nastani.Korisnik")
                    accdaNastani.Fill(gdsReport, "NastaniMinMax")
                Next strFileName

            Case Else
                Dim accdaUsers As SqlClient.SqlDataAdapter
                accdaUsers = New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department, Users.Workgroup, Users.Detail1 FROM Users" & strUsersFilter, sqlConnection)
                accdaUsers.Fill(gdsReport, "Users")

                '*** Get Department ***
                accdaUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strSortDepartment
                accdaUsers.Fill(gdsReport, "Department")

                '*** Get Nastani Min and Max ***
                accdaUsers.SelectCommand.CommandText = "SELECT distinct (CONVERT(varchar(10), Nastani.Vreme,101)), Nastani.Korisnik, MIN(nas2.vreme) as VremeMIN, MAX(nas2.vreme) as VremeMAX " & _
                        "FROM Nastani INNER JOIN (SELECT Nastani.Vreme, Nastani.Korisnik FROM Nastani" & strNastaniFilter & ") nas2 " & _
                        "ON CONVERT(varchar(10), Nastani.Vreme,101) = CONVERT(varchar(10), nas2.Vreme,101) and Nastani.Korisnik = nas2.Korisnik " & _
                        "GROUP BY Nastani.Vreme, Nastani.Korisnik"
                accdaUsers.Fill(gdsReport, "NastaniMinMax")

        End Select

        '*** Refresh Report in browser***
        subShowReport()
    End Sub

    ''' <summary>
    ''' Copies the database type, language values and connections from session into page fields.
    ''' Only the connection that matches strDBType is loaded, and a missing strDBType or language
    ''' key throws on ToString.
    ''' </summary>
    Friend Sub sessionFill()
        strDBType = Session.Item("strDBType").ToString
        strLangValue = Session.Item("strLangValue").ToString
        strLanguage = Session.Item("strLanguage").ToString
        Select Case strDBType
            Case "Access"
                accConnection = CType(Session.Item("accConnection"), OleDb.OleDbConnection)
            Case Else
                sqlConnection = CType(Session.Item("sqlConnection"), SqlClient.SqlConnection)
        End Select

        NEventsConnection = CType(Session.Item("NEventsConnection"), OleDb.OleDbConnection)
    End Sub

    ''' <summary>
    ''' Returns one file path per calendar month from dateFrom through dateTo, both included, named
    ''' "yyyy MM.accdb" in the session folder strDir. A missing month file is first copied from
    ''' Nastani.accdb in the same folder.
    ''' </summary>
    Friend Function fnCreateListOfMonths(dateFrom As Date, dateTo As Date) As List(Of String)
        Dim lstMeseci As New List(Of String)
        Dim intMonths As Integer
        Dim strYearMonth As String
        Dim strDirectory As String

        ' Get number of months
        intMonths = Math.Abs(DateDiff(DateInterval.Month, dateFrom, dateTo))
        strDirectory = Session.Item("strDir").ToString
        For intI As Integer = 0 To intMonths
            strYearMonth = strDirectory & "\" & Format(dateFrom, "yyyy MM") & ".accdb"
            If Not File.Exists(strYearMonth) Then
                File.Copy(strDirectory & "\" & "Nastani" & ".accdb", strYearMonth)
            End If
            lstMeseci.Add(strYearMonth)
            ' dateFrom is a ByVal Date, so moving it forward here does not change the caller's
            ' value.
            dateFrom = dateFrom.AddMonths(1)
        Next intI
        Return lstMeseci
    End Function

    ''' <summary>
    ''' Typed dates are parsed with the invariant culture, so text in another format throws instead
    ''' of updating the extender.
    ''' </summary>
    Protected Sub txtCalendarFrom_TextChanged(sender As Object, e As EventArgs) Handles txtCalendarFrom.TextChanged
        txtCalendarFrom_CalendarExtender.SelectedDate = DateTime.Parse(txtCalendarFrom.Text, System.Globalization.CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Same parsing for the end date: text the invariant culture cannot read throws, and the
    ''' extender's end date stays unchanged.
    ''' </summary>
    Protected Sub txtCalendarTo_TextChanged(sender As Object, e As EventArgs) Handles txtCalendarTo.TextChanged
        txtCalendarTo_CalendarExtender.SelectedDate = DateTime.Parse(txtCalendarTo.Text, System.Globalization.CultureInfo.InvariantCulture)
    End Sub

End Class
