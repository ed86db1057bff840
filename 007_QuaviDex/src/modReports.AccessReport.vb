' Builds the dataset, report file name and title for access-event reports, then hands off to the
' shared report display routine. subAccessReport splits a pipe-delimited request into fields. It
' turns the chosen reader, door, area or site ids into both a query clause on Nastani and a
' readable caption. It then takes one branch by report class (users or departments) and by the
' user or department selection. Each branch copies lookup tables from the in-memory globals into a
' new dataset, then fills a Nastani table either from one Access file per entry of the month list
' or from one SQL Server query. fnSafeIdList rewrites comma lists as integer-only text for several
' of the IN clauses.
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Module modReports

    ''' <summary>
    ''' strReport carries every report option as one pipe-delimited string, and Jazik is appended to
    ''' each resource key so that captions and titles come from the matching language variant.
    ''' </summary>
    Friend Sub subAccessReport(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        ' With On Error Resume Next, any statement that raises an error is skipped and execution
        ' carries on with the next one, so a bad field or a failed lookup leaves its variables at
        ' their defaults instead of stopping the report.
        On Error Resume Next
        Dim strTemp As String
        ' Field layout: 0 class, 1 filter kind, 2 and 3 flags, 4 user ids, 5 department ids, 6
        ' reader ids, 7 door ids, 8 area ids, 9 site ids, 10 and 11 user event dates.
        Dim strRep_Parts() As String = Split(strReport, "|")
        Dim strClass As String = strRep_Parts(0)
        Dim strFilter As String = strRep_Parts(1)
        ' CBool on text accepts "True" or "False" as well as numeric text, where any nonzero
        ' number gives True.
        Dim blShowClosedAlarms As Boolean = CBool(strRep_Parts(2))
        Dim blInOut_Events As Boolean = CBool(strRep_Parts(3))
        Dim strUserClass As String = strRep_Parts(4)
        Dim strDepartment As String = strRep_Parts(5)
        Dim strUserFilter As String = ""
        Dim strReaders() As String
        ' Each caption starts with a localized label. Names are appended to it later, and the
        ' reader and site captions begin on a new line.
        Dim strReaderFilter As String = vbCrLf & My.Resources.ResourceManager.GetString("AtReaders" & Jazik) & " "
        Dim strDoorUserFilter As String = ""
        Dim strDoorFilter As String = My.Resources.ResourceManager.GetString("AtDoors" & Jazik) & " "
        Dim strDoors() As String
        Dim strAreaUserFilter As String = ""
        Dim strAreaFilter As String = My.Resources.ResourceManager.GetString("AtAreas" & Jazik) & " "
        Dim strAreas() As String
        Dim strSiteUserFilter As String = ""
        Dim strSiteFilter As String = vbCrLf & My.Resources.ResourceManager.GetString("AtSites" & Jazik) & " "
        Dim strObjects() As String
        ' Fields 10 and 11 are converted implicitly from text to Date under current culture rules,
        ' and they travel with dateFrom and dateTo into fnAddTimeFilter and fnAddTimeTitle.
        Dim dateUserEventsFrom As Date = strRep_Parts(10)
        Dim dateUserEventsTo As Date = strRep_Parts(11)

        gstrRepFilter = ""

        ' Only the branch that matches strFilter fills its clause and caption. The clauses of the
        ' other kinds stay empty, so at most one restriction is added to the query.
        If strFilter = "Readers" Then
            strUserFilter = strRep_Parts(6)
            If strUserFilter.Length > 0 Then
                strReaders = Split(strUserFilter, ",")
                ' For field 6 "4, 9" the clause becomes "AND Nastani.Citac IN (4, 9)".
                ' fnSafeIdList drops any entry that is not an integer.
                strUserFilter = "AND Nastani.Citac IN (" & fnSafeIdList(strReaders) & ")"
                Dim OneReader As DataRow
                For Each strTemp In strReaders
                    ' Rows.Find searches by the primary key of gdtReaders. An id with no matching
                    ' row adds no name to the caption but stays in the SQL clause.
                    OneReader = gdtReaders.Rows.Find(CInt(strTemp))
                    If Not OneReader Is Nothing Then strReaderFilter &= OneReader.Item("Name").ToString & ", "
                Next
            End If
            ' Removes the trailing ", " left by the loop, so "label A, B, " becomes "label A, B".
            strReaderFilter = Mid(strReaderFilter, 1, strReaderFilter.Length - 2)
        ElseIf strFilter = "Doors" Then
            strDoorUserFilter = strRep_Parts(7)
            If strDoorUserFilter.Length > 0 Then
                strDoors = Split(strDoorUserFilter, ",")
                ' Unlike the reader clause, this one starts with a space, and both are later
                ' appended directly after the time filter text.
                strDoorUserFilter = " AND Nastani.Vrata IN (" & fnSafeIdList(strDoors) & ")"
                Dim OneDoor As DataRow
                For Each strTemp In strDoors
                    OneDoor = gdtDoors.Rows.Find(CInt(strTemp))
                    If Not OneDoor Is Nothing Then strDoorFilter &= OneDoor.Item("Name").ToString & ", "
                Next
            End If
            strDoorFilter = Mid(strDoorFilter, 1, strDoorFilter.Length - 2)
        ElseIf strFilter = "Areas" Then
            ' Areas are not stored on Nastani rows, so each area is expanded into the readers
            ' whose AreaEnter or AreaExit points at it.
            strAreaUserFilter = strRep_Parts(8)
            If strAreaUserFilter.Length > 0 Then
                strAreas = Split(strAreaUserFilter, ",")
                strAreaUserFilter = ""
                Dim OneArea As DataRow
                Dim OneReader() As DataRow
                Dim oRea As DataRow

                For Each strTemp In strAreas
                    ' The raw id text goes straight into the DataTable.Select expression, so for
                    ' id 3 the expression is "AreaEnter = 3 OR AreaExit = 3".
                    OneReader = gdtReaders.Select("AreaEnter = " & strTemp & " OR AreaExit = " & strTemp)
                    For Each oRea In OneReader
                        If strAreaUserFilter = "" Then
                            ' The first reader opens the IN list and later readers extend it. A
                            ' reader found under two chosen areas is listed twice, which IN
                            ' tolerates.
                            strAreaUserFilter = " AND Nastani.Citac IN (" & oRea.Item("RedBr").ToString
                        Else
                            strAreaUserFilter &= ", " & oRea.Item("RedBr").ToString
                        End If
                    Next
                    OneArea = gdtAreas.Rows.Find(CInt(strTemp))
                    If Not OneArea Is Nothing Then strAreaFilter &= OneArea.Item("Name").ToString & ", "
                Next
                If strAreaUserFilter.Length > 0 Then
                    strAreaUserFilter &= ")"
                Else
                    ' When no reader belongs to the chosen areas, the clause becomes Citac = 0
                    ' instead of being dropped, so the query stays restricted rather than
                    ' returning every reader.
                    strAreaUserFilter = " AND Nastani.Citac = 0"
                End If
            Else
                ' The same Citac = 0 restriction applies when the area field is empty.
                strAreaUserFilter = " AND Nastani.Citac = 0"
            End If
            strAreaFilter = Mid(strAreaFilter, 1, strAreaFilter.Length - 2)
        ElseIf strFilter = "Sites" Then
            ' Sites expand in two steps: site to areas through the Site column, then each area to
            ' its entry and exit readers.
            strSiteUserFilter = strRep_Parts(9)
            If strSiteUserFilter.Length > 0 Then
                strObjects = Split(strSiteUserFilter, ",")
                strSiteUserFilter = ""
                Dim OneSite As DataRow
                Dim OneArea() As DataRow
                Dim oare As DataRow
                Dim OneReader() As DataRow
                Dim oRea As DataRow
                For Each strTemp In strObjects
                    OneArea = gdtAreas.Select("Site = " & strTemp)
                    For Each oare In OneArea
                        ' The area's RedBr value is what the reader rows hold in AreaEnter and
                        ' AreaExit.
                        OneReader = gdtReaders.Select("AreaEnter = " & oare.Item("RedBr").ToString & " OR AreaExit = " & oare.Item("RedBr").ToString)
                        For Each oRea In OneReader
                            If strSiteUserFilter = "" Then
                                strSiteUserFilter = " AND Nastani.Citac IN (" & oRea.Item("RedBr").ToString
                            Else
                                strSiteUserFilter &= ", " & oRea.Item("RedBr").ToString
                            End If
                        Next
                    Next
                    ' Looks up the site name only for the caption. Its readers were already
                    ' gathered above.
                    OneSite = gdtSites.Rows.Find(CInt(strTemp))
                    If Not OneSite Is Nothing Then strSiteFilter &= OneSite.Item("Name").ToString & ", "
                Next
                If strSiteUserFilter.Length > 0 Then
                    strSiteUserFilter &= ")"
                Else
                    strSiteUserFilter = " AND Nastani.Citac = 0"
                End If
            Else
                strSiteUserFilter = " AND Nastani.Citac = 0"
            End If
            strSiteFilter = Mid(strSiteFilter, 1, strSiteFilter.Length - 2)
        End If

        Dim listOfPaths As New List(Of String)
        gstrRepFilter = ""

        ' fnCreateListOfMonths turns the date range into a list of paths. The Access branches open
        ' one database file per entry.
        listOfPaths = fnCreateListOfMonths(dateFrom, dateTo)

        Select Case gstrDBType
            Case "Access"
                ' With no Access file for the range, there is nothing to read, so the sub returns
                ' before building any report. The SQL Server case reads one server and skips this
                ' check.
                If listOfPaths.Count = 0 Then
                    Exit Sub
                End If
            Case "Sql"
        End Select

        gstrRecordSelectionFormula = ""

        ' A fresh dataset is built on every call, so tables from an earlier report never mix with
        ' this one.
        gdsReport = New DataSet

        ' Any class other than "Users" falls through to the department report.
        If strClass = "Users" Then
            strTemp = ""
            ' strTemp is reused here to hold the chosen query clause. Later loops overwrite it
            ' only after the queries that use it have been built.
            Select Case strFilter
                Case "None"
                Case "Readers"
                    strTemp = strUserFilter
                    gstrRepFilter = strReaderFilter
                Case "Doors"
                    strTemp = strDoorUserFilter
                    gstrRepFilter = strDoorFilter
                Case "Areas"
                    strTemp = strAreaUserFilter
                    ' gstrRepFilter was reset to empty above, so appending here gives the same
                    ' result as the plain assignment used for readers and doors.
                    gstrRepFilter &= strAreaFilter
                Case "Sites"
                    strTemp = strSiteUserFilter
                    gstrRepFilter &= strSiteFilter
            End Select

            ' This flag selects the report on rows whose Korisnik is 0, and it uses only the
            ' reader lookup table.
            If blInOut_Events Then
                gstrReport = "crUnknownAccess.rpt"

                ' ToTable copies the rows together with the source table's name, so the report
                ' finds the table under the same name as the global.
                Dim viewUsers As New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                gdsReport.Tables.Add(viewUsers.ToTable)

                subFillDatasetWith_Events(Jazik)

                ' The Nastani table is created empty here and filled by
                ' subReportDatabaseFill_With_UTC_DateTime, which receives the column name
                ' "Nastani.Vreme" and either the OleDb adapter or the SQL adapter, with the other
                ' one passed as Nothing.
                gdsReport.Tables.Add("Nastani")

                Select Case gstrDBType
                    Case "Access"
                        ' On each pass the shared connection is pointed at the next month's file,
                        ' and subSetdaNastani sets up the gaccdaNastani adapter with the query
                        ' before the fill into the same Nastani table.
                        For Each strDB As String In listOfPaths
                            gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                            ' Rows are limited to Korisnik 0, Nastan between 30 and 71, the time
                            ' filter, and the optional reader clause, and each file's rows are
                            ' sorted by Vreme.
                            subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strTemp & " ORDER BY Nastani.Vreme")
                            subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                        Next
                    Case Else
                        ' SQL Server needs no per-month loop. One query with the same conditions
                        ' runs against gsqlConnection.
                        Dim sqldaTemp As New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strTemp & " ORDER BY Nastani.Vreme", gsqlConnection)
                        subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sqldaTemp)
                End Select
                gstrReportTitle = My.Resources.ResourceManager.GetString("UnknownIDReport" & Jazik) & vbCrLf

            Else
                ' Only the first character is tested: "0" selects every user, while a list such as
                ' "5,12" goes to the selected-users branch.
                Select Case strUserClass(0)
                    Case "0"
                        gstrReport = "crAllUserEvents.rpt"

                        Dim viewUsers As New DataView(gdtUsers, "", "", DataViewRowState.CurrentRows)
                        ' Only the columns the report needs are copied, and the source table's
                        ' name is kept.
                        gdsReport.Tables.Add(viewUsers.ToTable(False, New String() {"Name", "RedBr", "Department", "Detail1"}))

                        viewUsers = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(viewUsers.ToTable(False, New String() {"Name", "RedBr"}))

                        viewUsers = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(viewUsers.ToTable(False, New String() {"Name", "RedBr"}))

                        subFillDatasetWith_Events(Jazik)

                        gdsReport.Tables.Add("Nastani")

                        Select Case gstrDBType
                            Case "Access"
                                For Each strDB As String In listOfPaths
                                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    ' Korisnik > 0 keeps only events tied to a user, and the
                                    ' optional location clause in strTemp narrows the readers.
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                                    "FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strTemp &
                                                    " ORDER BY Nastani.Vreme")
                                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                                Next
                            Case Else
                                Dim sqldaTemp As New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                                                     "FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strTemp &
                                                                     " ORDER BY Nastani.Vreme", gsqlConnection)
                                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sqldaTemp)
                        End Select

                        gstrReportTitle = My.Resources.ResourceManager.GetString("AllUsersReport" & Jazik) & vbCrLf

                    Case Else
                        ' The DataView filter receives the user id list exactly as given, while
                        ' the database queries below use the integer-only form from fnSafeIdList.
                        Dim view As New DataView(gdtUsers, "RedBr IN (" & strUserClass & ")", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr", "Department", "Detail1"}))

                        view = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr"}))

                        view = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                        gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr"}))

                        subFillDatasetWith_Events(Jazik)

                        gdsReport.Tables.Add("Nastani")

                        Select Case gstrDBType
                            Case "Access"
                                For Each strDB As String In listOfPaths
                                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    ' For "5, x, 12" the IN list becomes "5, 12", so the database
                                    ' is only asked for whole-number user ids.
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                                    "FROM Nastani WHERE (Nastani.Korisnik IN (" & fnSafeIdList(Split(strUserClass, ",")) & ")) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strTemp &
                                                    " ORDER BY Nastani.Vreme")
                                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                                Next
                            Case Else
                                Dim sqldaTemp As New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                                                     "FROM Nastani WHERE (Nastani.Korisnik IN (" & fnSafeIdList(Split(strUserClass, ",")) & ")) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strTemp &
                                                                     " ORDER BY Nastani.Vreme", gsqlConnection)
                                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sqldaTemp)
                        End Select

                        Dim listOfNames As New List(Of String)
                        Dim rowUser As DataRow
                        ' Names are gathered in the order the ids were given and joined for the
                        ' title. Rows.Find needs a primary key on gdtUsers.
                        For Each strTemp In Split(strUserClass, ",")
                            rowUser = gdtUsers.Rows.Find(CInt(strTemp))
                            listOfNames.Add(rowUser.Item("Name").ToString)
                        Next

                        ' A comma means more than one user, so the multi-user layout is used. A
                        ' single id gets the single-user layout and title.
                        If strUserClass.Contains(",") Then
                            gstrReport = "crAllUserEvents.rpt"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("UsersReport" & Jazik) & " - " & Join(listOfNames.ToArray, ",")
                        Else
                            gstrReport = "crSingleUserEvents.rpt"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("SingleUserReport" & Jazik) & " - " & Join(listOfNames.ToArray, ",")
                        End If
                End Select
            End If

            ' The time description comes after the title in every users branch, including the
            ' report on Korisnik 0 rows.
            gstrReportTitle &= " " & fnAddTimeTitle(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms, Jazik)
        Else

            ' Every department selection uses this one report file, and the title is built inside
            ' each branch.
            gstrReport = "crAllUserEventsDepartment.rpt"

            Dim strFilterClause As String = ""

            ' The location clause goes into its own variable here, but the captions follow the
            ' same rules as in the users branch.
            Select Case strFilter
                Case "None"
                Case "Readers"
                    gstrRepFilter = strReaderFilter
                    strFilterClause = strUserFilter
                Case "Doors"
                    gstrRepFilter = strDoorFilter
                    strFilterClause = strDoorUserFilter
                Case "Areas"
                    gstrRepFilter &= strAreaFilter
                    strFilterClause = strAreaUserFilter
                Case "Sites"
                    gstrRepFilter &= strSiteFilter
                    strFilterClause = strSiteUserFilter
            End Select

            ' As with users, a first character of "0" means all departments.
            Select Case strDepartment(0)
                Case "0"
                    gstrReportTitle = My.Resources.ResourceManager.GetString("DepartmentReport" & Jazik) & " - " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik) & vbCrLf
                    gstrReportTitle &= " " & fnAddTimeTitle(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms, Jazik)

                    Dim view As New DataView(gdtUsers, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr", "Department", "Detail1"}))

                    view = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr"}))

                    view = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr"}))

                    subFillDatasetWith_Events(Jazik)

                    gdsReport.Tables.Add("Nastani")

                    Select Case gstrDBType
                        Case "Access"
                            For Each strDB As String In listOfPaths
                                gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                ' The query reads events of every user. The department narrowing
                                ' comes only from the filtered users table copied into the
                                ' dataset.
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                    "FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strFilterClause &
                                    " ORDER BY Nastani.Vreme")
                                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                            Next
                        Case Else
                            Dim sqldaTemp As New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                            "FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strFilterClause &
                                            " ORDER BY Nastani.Vreme", gsqlConnection)
                            subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sqldaTemp)
                    End Select

                Case Else

                    ' Ids are resolved to names for the title. Rows.Find needs a primary key on
                    ' gdtDepartments.
                    Dim strDeps() As String = Split(strDepartment, ",")
                    Dim listOfNames As New List(Of String)
                    Dim rowDepartment As DataRow
                    For Each strTemp In strDeps
                        rowDepartment = gdtDepartments.Rows.Find(CInt(strTemp))
                        listOfNames.Add(rowDepartment.Item("Name").ToString)
                    Next
                    gstrReportTitle = My.Resources.ResourceManager.GetString("DepartmentReport" & Jazik) & " - " & Join(listOfNames.ToArray, ",")
                    gstrReportTitle &= " " & fnAddTimeTitle(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms, Jazik)

                    ' The department list is placed directly into the DataView filter, so only
                    ' users of those departments reach the report's users table.
                    Dim view As New DataView(gdtUsers, "Department IN (" & strDepartment & ")", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr", "Department", "Detail1"}))

                    view = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr"}))

                    view = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
                    gdsReport.Tables.Add(view.ToTable(False, New String() {"Name", "RedBr"}))

                    subFillDatasetWith_Events(Jazik)

                    gdsReport.Tables.Add("Nastani")

                    Select Case gstrDBType
                        Case "Access"
                            For Each strDB As String In listOfPaths
                                gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                    "FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strFilterClause &
                                    " ORDER BY Nastani.Vreme")
                                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                            Next
                        Case Else
                            Dim sqldaTemp As New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan " &
                                            "FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71)" & fnAddTimeFilter(dateFrom, dateTo, dateUserEventsFrom, dateUserEventsTo, blShowClosedAlarms) & strFilterClause &
                                            " ORDER BY Nastani.Vreme", gsqlConnection)
                            subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sqldaTemp)
                    End Select
            End Select
        End If

        ' Only the destination, format, folder, language and dates are passed as arguments. The
        ' report file, title, caption and dataset are left in the module-level globals set above.
        subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)

    End Sub

    ''' <summary>
    ''' Trims each entry, keeps only the ones that parse as Integer, and joins them with ", ". For
    ''' {" 3", "x", "12"} the result is "3, 12", and an input with no valid entry gives an empty
    ''' string.
    ''' </summary>
    Private Function fnSafeIdList(ByVal strValues() As String) As String
        Dim listOfIds As New List(Of String)
        Dim intId As Integer
        For Each strValue As String In strValues
            ' Rewriting the parsed number instead of the original text removes spaces and any
            ' surrounding text from the output.
            If Integer.TryParse(Trim(strValue), intId) Then listOfIds.Add(intId.ToString)
        Next
        Return Join(listOfIds.ToArray, ", ")
    End Function

End Module
