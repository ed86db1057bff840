Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Web_report.general

Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page

#Region " Global Variables "

#End Region

#Region " Controls "

#End Region

#Region " Sub Procedures "

    ''' <summary>
    ''' Builds the event report for one door: it picks a report layout and title from the active tab
    ''' and the two check boxes, then loads the lookup tables and the matching Nastani rows into a
    ''' fresh gdsReport. It hands off to subShowReport at the end. The Access path reads one
    ''' database file per month in the chosen range, while the other path runs a single query on
    ''' sqlConnection.
    ''' </summary>
    Protected Sub subDoors()
        sessionFill()
        subCheckEndDate()

        ' Cleared first so that a message left by an earlier run does not show over a report that
        ' does have data; only the empty-month exit below sets it again.
        Session("NoData") = ""

        Dim tabMonthsList As List(Of String) = New List(Of String)()

        ' Each entry is used further down as the Data Source of an Access connection, so the list
        ' holds one database file per month between the From and To calendar dates. The SQL path
        ' ignores the list.
        tabMonthsList = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate, txtCalendarTo_CalendarExtender.SelectedDate)

        Select Case strDBType

            Case "Access"
                ' Only the Access path needs month files to query. With none in range, the page
                ' shows the NoData message through subShowReport and stops before any table is
                ' loaded.
                If tabMonthsList.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
            Case "SQL"
        End Select

        ' Reset here because the door and area reports share these fields, and leftover text from
        ' a previous report would otherwise reach the viewer.
        strRepFilter = ""
        strRecordSelectionFormula = ""

        ' A new DataSet drops the tables of any earlier report. The Fill calls below rely on this,
        ' because filling a table name that already exists appends rows instead of replacing them.
        gdsReport = New DataSet

        ' Tab 0 reports per person (unknown cards, one user or all users). Tab 1 reports for one
        ' department.
        Select Case tabBasic.ActiveTabIndex

            Case 0

                ' Unknown-ID events are the rows with Korisnik = 0. They carry Nastani.ID instead
                ' of a user number, so this branch loads no Users table.
                If chkUnknownID.Checked Then
                    strReport = "UnknownIDReport"

                    Select Case strDBType

                        Case "Access"

                            Dim accdaReaders As New OleDbDataAdapter("", accConnection)
                            accdaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                            accdaReaders.Fill(gdsReport, "Readers")

                            ' Events always come through NEventsConnection as an OLE DB source,
                            ' even when the event data itself is on SQL. The description column is
                            ' chosen by language: if strLangValue is "2", the query reads
                            ' Events.L2 and names it Description.
                            Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                            accdaEvents.Fill(gdsReport, "Events1")

                            Dim strNewAccCon As String

                            ' Each pass points the shared accConnectionNastani at the next month's
                            ' file and appends that month's rows to the same "Nastani" table. For
                            ' two months the table holds the first file's rows in time order, then
                            ' the second file's, so the overall order follows the month list.
                            For Each strNewAccCon In tabMonthsList

                                accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                ' The connection string must be set before this call, because
                                ' subSetdaNastani builds the adapter over accConnectionNastani as
                                ' it stands at that moment. The filter keeps event codes 30
                                ' through 71 inclusive, the chosen time window and the selected
                                ' door.
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme")
                                accdaNastani.Fill(gdsReport, "Nastani")
                            Next

                        Case Else

                            Dim sqldaReaders As New SqlDataAdapter("", sqlConnection)
                            sqldaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                            sqldaReaders.Fill(gdsReport, "Readers")

                            Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                            accdaEvents.Fill(gdsReport, "Events1")

                            ' The SQL path reuses the Readers adapter by swapping its command
                            ' text. One query covers the whole period because all events are in
                            ' one database.
                            sqldaReaders.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme"
                            sqldaReaders.Fill(gdsReport, "Nastani")
                    End Select

                    ' The time range is added after the branch closes, so every tab-0 title ends
                    ' with the same time line.
                    strReportTitle = Resources.Resource.UnknownIDReport & vbNewLine

                Else

                    ' Unchecked means one user from listUsers; the Korisnik filter then equals
                    ' that user's number instead of 0 or > 0.
                    If chkAllUsers.Checked = False Then

                        ' Single user report

                        strReport = "SingleUserReport"

                        Select Case strDBType

                            Case "Access"

                                Dim accdaReaders As New OleDbDataAdapter("", accConnection)
                                accdaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaReaders.Fill(gdsReport, "Readers")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                Dim strNewAccCon As String

                                For Each strNewAccCon In tabMonthsList

                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ") AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next

                            Case Else

                                ' On SQL, the single-user branch also loads the Users table before
                                ' Readers, using the same adapter with new command text each time.
                                Dim sqldaUsers As New SqlDataAdapter("SELECT Users.Name, Users.RedBr FROM Users", sqlConnection)
                                sqldaUsers.Fill(gdsReport, "Users")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                sqldaUsers.Fill(gdsReport, "Readers")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ") AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme"
                                sqldaUsers.Fill(gdsReport, "Nastani")

                        End Select

                        ' The title includes the selected user's display text, so listUsers must
                        ' have a selected item here or SelectedItem.Text fails.
                        strReportTitle = Resources.Resource.SingleUserReport & ": " & listUsers.SelectedItem.Text & vbNewLine
                    Else
                        ' All users report

                        strReport = "AllUserReport"

                        Select Case strDBType

                            Case "Access"

                                ' The all-users layout needs Users, Readers and Department tables.
                                ' One adapter fills all three in turn by changing its command text
                                ' between Fill calls.
                                Dim accdaUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", accConnection)
                                accdaUsers.Fill(gdsReport, "Users")

                                accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaUsers.Fill(gdsReport, "Readers")

                                accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                accdaUsers.Fill(gdsReport, "Department")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                Dim strNewAccCon As String

                                For Each strNewAccCon In tabMonthsList

                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    ' Korisnik > 0 keeps every event that has a known user number
                                    ' and leaves out the unknown-card rows (Korisnik = 0).
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next

                            Case Else

                                Dim sqldaUsers As New SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", sqlConnection)
                                sqldaUsers.Fill(gdsReport, "Users")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                sqldaUsers.Fill(gdsReport, "Readers")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                sqldaUsers.Fill(gdsReport, "Department")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme"
                                sqldaUsers.Fill(gdsReport, "Nastani")

                        End Select

                        strReportTitle = Resources.Resource.AllUsersReport & vbNewLine
                    End If

                End If

                ' Runs for all three tab-0 variants once their own title line has been set.
                strReportTitle = strReportTitle & fnAddTimeTitle()
                ' The door name comes from the drop-down's display text, while the queries filter
                ' on its value.
                strRepFilter = Resources.Resource.AtDoor & " " & ddlDoors.SelectedItem.Text

            ' The department report reuses the AllUserReport layout. Only the Users table is
            ' limited to the chosen department; the Nastani queries still take every known user
            ' (Korisnik > 0) at the selected door.
            Case 1
                ' Department Report

                strReport = "AllUserReport"

                Select Case strDBType

                    Case "Access"

                        ' The department filter is applied only to Users here, with the selected
                        ' value passed through fnSqlNumber like the other numeric filters.
                        Dim accdaUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " & fnSqlNumber(listDepartment.SelectedValue), accConnection)
                        accdaUsers.Fill(gdsReport, "Users")

                        accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        accdaUsers.Fill(gdsReport, "Readers")

                        accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                        accdaUsers.Fill(gdsReport, "Department")

                        Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaEvents.Fill(gdsReport, "Events1")

                        Dim strNewAccCon As String

                        ' Same per-month append as in the other Access branches, so rows from
                        ' several files end up in one "Nastani" table.
                        For Each strNewAccCon In tabMonthsList

                            accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                            subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme")
                            accdaNastani.Fill(gdsReport, "Nastani")
                        Next
                    Case Else

                        Dim sqldaUsers As New SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " & fnSqlNumber(listDepartment.SelectedValue), sqlConnection)
                        sqldaUsers.Fill(gdsReport, "Users")

                        sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        sqldaUsers.Fill(gdsReport, "Readers")

                        sqldaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                        sqldaUsers.Fill(gdsReport, "Department")

                        Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaEvents.Fill(gdsReport, "Events1")

                        sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & " AND Nastani.Vrata = " & fnSqlNumber(ddlDoors.SelectedValue) & " ORDER BY Nastani.Vreme"
                        sqldaUsers.Fill(gdsReport, "Nastani")
                End Select

                ' The title uses the department's display text, so listDepartment needs a selected
                ' item.
                strReportTitle = Resources.Resource.DepartmentReport & ": " & listDepartment.SelectedItem.Text & vbNewLine
                strReportTitle = strReportTitle & fnAddTimeTitle()
                strRepFilter = Resources.Resource.AtDoor & " " & ddlDoors.SelectedItem.Text

        End Select

        ' Reached on every path except the early Access exit, which calls subShowReport itself.
        subShowReport() ' Show report on screen

    End Sub

    ''' <summary>
    ''' Mirrors subDoors in the same branches and table loads. The difference is that the events are
    ''' limited to the readers of the selected area, through fnAddAreasFilter, instead of to one
    ''' door. The report filter text then names the area.
    ''' </summary>
    Protected Sub subAreas()
        sessionFill()
        subCheckEndDate()

        Session("NoData") = ""

        Dim tabMonthsList As List(Of String) = New List(Of String)()

        tabMonthsList = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate, txtCalendarTo_CalendarExtender.SelectedDate)

        Select Case strDBType

            Case "Access"
                ' As in subDoors, an empty month list matters only for Access, where it ends the
                ' report with the NoData message.
                If tabMonthsList.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
            Case "SQL"
        End Select

        ' Cleared here and then extended with & further down, so after this reset the area text is
        ' all it holds.
        strRepFilter = ""
        strRecordSelectionFormula = ""

        gdsReport = New DataSet

        Select Case tabBasic.ActiveTabIndex

            Case 0

                ' Unknown-card events (Korisnik = 0), limited to the area's readers.
                If chkUnknownID.Checked Then
                    strReport = "UnknownIDReport"

                    Select Case strDBType

                        Case "Access"

                            Dim accdaReaders As New OleDbDataAdapter("", accConnection)
                            accdaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                            accdaReaders.Fill(gdsReport, "Readers")

                            Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                            accdaEvents.Fill(gdsReport, "Events1")

                            Dim strNewAccCon As String

                            For Each strNewAccCon In tabMonthsList

                                accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                ' fnAddAreasFilter returns text that already begins with " AND ",
                                ' so it is joined straight after the time filter. It runs once per
                                ' month file, so the Readers table is read again on every pass.
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme")
                                accdaNastani.Fill(gdsReport, "Nastani")
                            Next

                        Case Else

                            Dim sqldaReaders As New SqlDataAdapter("", sqlConnection)
                            sqldaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                            sqldaReaders.Fill(gdsReport, "Readers")

                            Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                            accdaEvents.Fill(gdsReport, "Events1")

                            ' Same query shape as the Access branch, run once on the SQL
                            ' connection.
                            sqldaReaders.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme"
                            sqldaReaders.Fill(gdsReport, "Nastani")

                    End Select

                    strReportTitle = Resources.Resource.UnknownIDReport & vbNewLine

                Else

                    If chkAllUsers.Checked = False Then
                        'Single User event report
                        strReport = "SingleUserReport"

                        Select Case strDBType

                            Case "Access"

                                ' The single-user branch loads Readers and Events only; on both
                                ' database types it loads no Users table here.
                                Dim accdaUsers As New OleDbDataAdapter("", accConnection)
                                accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaUsers.Fill(gdsReport, "Readers")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                Dim strNewAccCon As String

                                For Each strNewAccCon In tabMonthsList

                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ") AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next
                            Case Else

                                ' The adapter starts with an empty command and gets its real text
                                ' before the first Fill.
                                Dim sqldaUsers As New SqlDataAdapter("", sqlConnection)
                                sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                sqldaUsers.Fill(gdsReport, "Readers")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = " & fnSqlNumber(listUsers.SelectedValue) & ") AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme"
                                sqldaUsers.Fill(gdsReport, "Nastani")

                        End Select

                        strReportTitle = Resources.Resource.SingleUserReport & ": " & listUsers.SelectedItem.Text & vbNewLine
                    Else
                        'All Users Event Report
                        strReport = "AllUserReport"

                        Select Case strDBType

                            Case "Access"

                                Dim accdaUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", accConnection)
                                accdaUsers.Fill(gdsReport, "Users")

                                accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaUsers.Fill(gdsReport, "Readers")

                                accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                accdaUsers.Fill(gdsReport, "Department")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                Dim strNewAccCon As String

                                For Each strNewAccCon In tabMonthsList

                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    ' Korisnik > 0 takes every known user's events inside the
                                    ' area's readers.
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next
                            Case Else

                                Dim sqldaUsers As New SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", sqlConnection)
                                sqldaUsers.Fill(gdsReport, "Users")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                sqldaUsers.Fill(gdsReport, "Readers")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                sqldaUsers.Fill(gdsReport, "Department")

                                Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaEvents.Fill(gdsReport, "Events1")

                                sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme"
                                sqldaUsers.Fill(gdsReport, "Nastani")

                        End Select

                        strReportTitle = Resources.Resource.AllUsersReport & vbNewLine

                    End If

                End If

                strReportTitle = strReportTitle & fnAddTimeTitle()
                ' Appended to the empty string set at the start, giving the area label followed by
                ' the area's display text.
                strRepFilter = strRepFilter & Resources.Resource.AtArea & " " & ddlAreas.SelectedItem.Text

            ' Department variant for areas: Users is limited to the chosen department, while the
            ' event query still takes every known user inside the area.
            Case 1
                'Department Event Report
                strReport = "AllUserReport"

                Select Case strDBType

                    Case "Access"

                        Dim accdaUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " & fnSqlNumber(listDepartment.SelectedValue), accConnection)
                        accdaUsers.Fill(gdsReport, "Users")

                        accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        accdaUsers.Fill(gdsReport, "Readers")

                        accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                        accdaUsers.Fill(gdsReport, "Department")

                        Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaEvents.Fill(gdsReport, "Events1")

                        Dim strNewAccCon As String

                        For Each strNewAccCon In tabMonthsList

                            accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strNewAccCon & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                            ' Each month file adds its rows to the shared "Nastani" table, in
                            ' month-list order.
                            subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme")
                            accdaNastani.Fill(gdsReport, "Nastani")
                        Next

                    Case Else

                        Dim sqldaUsers As New SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " & fnSqlNumber(listDepartment.SelectedValue), sqlConnection)
                        sqldaUsers.Fill(gdsReport, "Users")

                        sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        sqldaUsers.Fill(gdsReport, "Readers")

                        sqldaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                        sqldaUsers.Fill(gdsReport, "Department")

                        Dim accdaEvents As New OleDbDataAdapter("SELECT Events.L" & strLangValue & " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaEvents.Fill(gdsReport, "Events1")

                        sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " & fnAddTimeFilter() & fnAddAreasFilter() & " ORDER BY Nastani.Vreme"
                        sqldaUsers.Fill(gdsReport, "Nastani")
                
                End Select

                strReportTitle = Resources.Resource.DepartmentReport & ": " & listDepartment.SelectedItem.Text & vbNewLine

                strReportTitle = strReportTitle & fnAddTimeTitle()
                ' Same area label as tab 0, so both tabs show which area was reported.
                strRepFilter = strRepFilter & Resources.Resource.AtArea & " " & ddlAreas.SelectedItem.Text

        End Select

        ' Shows whatever gdsReport, strReport and the title and filter strings now hold.
        subShowReport() ' Show report on screen

    End Sub

    ''' <summary>
    ''' Builds the SQL fragment that limits Nastani.Citac to the readers of the area chosen in
    ''' ddlAreas. It reads RedBr, AreaEnter and AreaExit from Readers on the main connection and
    ''' keeps each reader whose entry or exit side is that area.
    ''' </summary>
    Private Function fnAddAreasFilter() As String
        Dim r As DataRow

        Dim tabAreas As New DataTable

        ' The query text is stored in the shared strSelection field, and subDatabaseFill replaces
        ' the shared accDataAdapter or sqlDataAdapter through ByRef, so both are changed as a side
        ' effect.
        strSelection = "SELECT RedBr, AreaEnter, AreaExit FROM Readers"
        subDatabaseFill(tabAreas, strSelection, accDataAdapter, sqlDataAdapter)

        fnAddAreasFilter = ""

        ' DataTable.Select takes the selected value as a bare number in the expression. If the
        ' area is 4 and readers 3 and 7 have AreaEnter or AreaExit equal to 4, both rows are
        ' matched.
        For Each r In tabAreas.Select("AreaEnter = " & ddlAreas.SelectedValue & " OR AreaExit = " & ddlAreas.SelectedValue)
            If fnAddAreasFilter = "" Then
                ' The first match opens the list, for example " AND Nastani.Citac IN (3".
                fnAddAreasFilter = " AND Nastani.Citac IN (" & r("RedBr").ToString
            Else
                ' Each further match adds ", " and its number, so readers 3 and 7 give " AND
                ' Nastani.Citac IN (3, 7" before the bracket is closed.
                fnAddAreasFilter = fnAddAreasFilter & ", " & r("RedBr").ToString
            End If

        Next

        ' A non-empty result still needs its closing bracket. An empty one would leave "IN ("
        ' unfinished, so the empty case gets its own fragment instead.
        If fnAddAreasFilter.Length > 0 Then
            fnAddAreasFilter = fnAddAreasFilter & ")"
        Else
            ' With no reader in the area, the fragment keeps only events whose reader number is 0,
            ' so the query stays valid SQL.
            fnAddAreasFilter = " AND Nastani.Citac = 0"
        End If

    End Function

    ''' <summary>
    ''' Creates a new adapter for the month's event query and stores it in the shared accdaNastani
    ''' or sqldaNastani field, which the callers then Fill. For Access it binds to
    ''' accConnectionNastani as it is at the moment of the call, so the caller must set that
    ''' connection string first.
    ''' </summary>
    Friend Sub subSetdaNastani(ByVal strFilter As String)
        Select Case strDBType
            Case "Access"
                ' A new adapter is made on each call, so each month file gets its own query object
                ' while sharing the one connection object.
                accdaNastani = New OleDbDataAdapter(strFilter, accConnectionNastani)

            Case "SQL"
                sqldaNastani = New SqlDataAdapter(strFilter, sqlConnection)
        End Select
    End Sub

    ''' <summary>
    ''' Fills the given table from whichever database strDBType selects. It replaces the caller's
    ''' adapter variable through ByRef, so the caller's field refers to the new adapter afterwards.
    ''' Filling a table that already has rows appends to it.
    ''' </summary>
    Friend Sub subDatabaseFill(ByRef tabela As DataTable, ByRef Selection As String, _
                        ByRef adapterAccess As OleDbDataAdapter, ByRef adapterSQL As SqlDataAdapter)
        Select Case strDBType
            Case "Access"
                ' Any type name other than "Access" falls through to the SQL branch.
                adapterAccess = New OleDbDataAdapter(Selection, accConnection)
                adapterAccess.Fill(tabela)
            Case Else
                adapterSQL = New SqlDataAdapter(Selection, sqlConnection)
                adapterSQL.Fill(tabela)
        End Select
    End Sub

#End Region

#Region " manage language version "

    ''' <summary>
    ''' Handles a change in the language drop-down. The stored value chooses the Events description
    ''' column ("L" &amp; value) in later reports, and subChangeLang is then called.
    ''' </summary>
    Protected Sub ddlLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlLanguage.SelectedIndexChanged
        ' Stored before subChangeLang is called, so that call already sees the new language value.
        Me.strLangValue = ddlLanguage.SelectedValue
        subChangeLang()

    End Sub

#End Region

End Class
