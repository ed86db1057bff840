' Builds the data tables behind three report families from the event history: access events,
' system events and controller hardware events. Each builder takes a pipe-separated parameter
' string and parses it by position. It adds optional filters, then queries either every monthly
' Access history file returned by fnCreateListOfMonths or the single SQL connection held in
' gsqlConnection, depending on gstrDBType. Rows are loaded through
' subReportDatabaseFill_With_UTC_DateTime into one DataTable. The builders also reset or set the
' shared report globals (gstrReport, gstrRepFilter, gstrRecordSelectionFormula, gdsReport) that
' the report display code reads afterwards. subSystemReport is the only routine here that goes on
' to render, through subShowReport.
Partial Module modReports
    ''' <summary>
    ''' Returns the access-event rows for a client-requested report, or Nothing if a field is
    ''' missing, a date does not parse or any query step throws, because the whole body is inside
    ''' one Try. Fields 0 to 13 of strReport are read by position, so the string must hold at least
    ''' 14 pipe-separated parts. Fields 2 and 3 go through VB's implicit String-to-Boolean
    ''' conversion, so they must read like "True"/"False" or a number.
    ''' </summary>
    Friend Function fnAccessReportForClient(ByVal strReport As String) As DataTable
        'vo ovaa funkcija se prakjaat podatocite za access izvestai sto se printaat od server i istite go vrakjaat datatable-ot
        Try
            'strReportTypeGrupa se koristi za na koja strana ke bide napraven izvestajot Users, Readers, Doors, Areas, Sites
            'strReportTypeEvents se koristi za grupiranje na drugo nivo EventGroups ili detalni nastani

            Dim myarrParameters() As String = Split(strReport, "|")
            Dim strReportTypeGrupa As String = myarrParameters(0)
            Dim strReportTypeEvents As String = myarrParameters(1)

            Dim boolFilterAllAccess As Boolean = myarrParameters(2)
            Dim boolFilterUnknownAccess As Boolean = myarrParameters(3)

            Dim strAllUsers As String = myarrParameters(4)
            Dim strAllEvents As String = myarrParameters(5)

            Dim strAllReaders As String = ""
            Dim arrAllReaders() As String

            Dim strAllDoors As String = ""
            Dim arrAllDoors() As String

            Dim strAllAreas As String = ""
            Dim strAllSites As String = ""

            ' Fields 10 and 11 carry the exact from/to date-time in invariant M/d/yyyy HH:mm form,
            ' for example "3/5/2024 08:30". Fields 12 and 13 carry the month range without a time.
            ' The month range picks which history files are read, and both ranges are passed to
            ' fnAddTimeFilter.
            Dim dateFrom As Date = Date.ParseExact(myarrParameters(10), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            Dim dateTo As Date = Date.ParseExact(myarrParameters(11), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)

            Dim monthFrom As Date = Date.ParseExact(myarrParameters(12), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Dim monthTo As Date = Date.ParseExact(myarrParameters(13), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)


            Dim dtNastani As New DataTable With {.TableName = "Nastani"}

            ' Clears the shared report filter text so a value left from the previous report is not
            ' shown on this one.
            gstrRepFilter = ""

            ' Only the filter that matches strReportTypeEvents is built; the other three strings
            ' stay empty. The SQL fragment later appended to each query is therefore empty or
            ' exactly one of them.
            Select Case strReportTypeEvents
                Case "Readers"
                    strAllReaders = myarrParameters(6)
                    If strAllReaders.Length > 0 Then
                        'ako ima selektirano citaci, se napravi lista od basata da se zeme vo filter na izvestajot
                        arrAllReaders = Split(strAllReaders, ",")
                        ' Comma-separated reader ids from field 6 go through fnSafeIdList before
                        ' they are placed in the IN list. For example, "4,9" gives "AND
                        ' Nastani.Citac IN (" plus the fnSafeIdList result of "4, 9" plus ")". An
                        ' empty field leaves strAllReaders empty, so reader filtering is skipped.
                        strAllReaders = "AND Nastani.Citac IN (" & fnSafeIdList(Join(arrAllReaders, ", ")) & ")"
                    End If
                Case "Doors"
                    strAllDoors = myarrParameters(7)
                    If strAllDoors.Length > 0 Then
                        'ako ima selektirano citaci, se napravi lista od basata da se zeme vo filter na izvestajot
                        arrAllDoors = Split(strAllDoors, ",")
                        ' Same pattern as readers, using the door ids from field 7 against
                        ' Nastani.Vrata.
                        strAllDoors = " AND Nastani.Vrata IN (" & fnSafeIdList(Join(arrAllDoors, ", ")) & ")"
                    End If
                ' Areas are not stored on the events, so each selected area is turned into the
                ' readers that lead into or out of it, using the in-memory gdtReaders table. The
                ' event filter is then built on Nastani.Citac.
                Case "Areas"
                    strAllAreas = myarrParameters(8)
                    If strAllAreas.Length > 0 Then
                        'ako ima selektirano areas, se napravi lista od areas za da se zeme site citaci sto imaat vlez ili izlez vo selektiranite areas
                        Dim arrAllAreas = Split(strAllAreas, ",")

                        ' Reset before the loop, because the string is reused as the accumulator
                        ' and the loop tests it for empty to decide whether to open the IN list.
                        strAllAreas = ""
                        'se bara lista na citaci
                        For Each strArea In arrAllAreas
                            ' Each area id from field 8 is placed straight into a DataTable.Select
                            ' expression, so it must be a number for the expression to parse. A
                            ' reader whose AreaEnter and AreaExit both match selected areas is
                            ' added more than once, which does not change the IN result.
                            Dim foundRowsR() As DataRow = gdtReaders.Select("AreaEnter = " & strArea & " OR AreaExit = " & strArea)
                            For Each dtrReader In foundRowsR
                                If strAllAreas = "" Then
                                    ' The first reader found opens the clause, and later readers
                                    ' are appended with a comma. Example: areas "2,5" with reader
                                    ' 3 entering area 2 and reader 7 leaving area 5 gives " AND
                                    ' Nastani.Citac IN (3, 7" before the closing bracket is added
                                    ' below.
                                    strAllAreas = " AND Nastani.Citac IN (" & dtrReader("RedBr").ToString
                                Else
                                    strAllAreas = strAllAreas & ", " & dtrReader("RedBr").ToString
                                End If

                            Next dtrReader
                        Next strArea

                        If strAllAreas.Length > 0 Then
                            strAllAreas = strAllAreas & ")" 'se dodaava zatvorena zagrada
                        Else
                            ' When no reader touches any selected area, the filter restricts to
                            ' reader 0 instead of being dropped, so the report is not widened to
                            ' every reader.
                            strAllAreas = " AND Nastani.Citac = 0" 'ova ne treba da se sluci, mora da ima najmalku eden citac vo bilo koja area. zatoa ke go zeme ova samo kako opcija
                        End If
                    Else
                        ' An empty area selection falls back to the same reader-0 restriction, not
                        ' to no filter.
                        strAllAreas = " AND Nastani.Citac = 0" 'ova ne treba da se sluci, mora da ima najmalku eden citac vo bilo koja area. zatoa ke go zeme ova samo kako opcija
                    End If

                ' Sites are resolved in two steps: site to areas through gdtAreas.Site, then each
                ' area to its readers through AreaEnter/AreaExit in gdtReaders. The result is the
                ' same kind of Nastani.Citac IN list used for areas.
                Case "Sites"
                    strAllSites = myarrParameters(9)

                    If strAllSites.Length > 0 Then
                        'ako ima selektirano Sites, se napravi lista od Sites za da se zemat site areas i site citaci i site vrati
                        Dim arrAllSites = Split(strAllSites, ",")

                        strAllSites = ""

                        'se bara lista na areas na site
                        For Each strSite In arrAllSites
                            ' Site ids from field 9 are placed straight into the Select
                            ' expression, so they must be numbers.
                            Dim foundRowsA() As DataRow = gdtAreas.Select("Site = " & strSite)
                            For Each dtrArea In foundRowsA
                                'za sekoj area najdeno se zema id na areata
                                'vo tabelata Readers se barajat citaci koi imaat na lice ili na nalice ovaa area
                                Dim foundRowsR() As DataRow = gdtReaders.Select("AreaEnter = " & dtrArea("RedBr").ToString & " OR AreaExit = " & dtrArea("RedBr").ToString)
                                For Each dtrReader In foundRowsR
                                    If strAllSites = "" Then
                                        strAllSites = " AND Nastani.Citac IN (" & dtrReader("RedBr").ToString
                                    Else
                                        strAllSites = strAllSites & ", " & dtrReader("RedBr").ToString
                                    End If

                                Next dtrReader

                            Next dtrArea

                        Next strSite

                        ' Closes the IN list only when at least one reader was found. Otherwise
                        ' the same reader-0 fallback as for areas is used.
                        If strAllSites.Length > 0 Then
                            strAllSites = strAllSites & ")" 'se dodaava zatvorena zagrada
                        Else
                            strAllSites = " AND Nastani.Citac = 0" 'ova ne treba da se sluci, mora da ima najmalku eden citac vo bilo koja Site. zatoa ke go zeme ova samo kako opcija
                        End If
                    Else
                        strAllSites = " AND Nastani.Citac = 0" 'ova ne treba da se sluci, mora da ima najmalku eden citac vo bilo koja Sites. zatoa ke go zeme ova samo kako opcija
                    End If
            End Select

            ' Converts the month range into the list of monthly history database paths that the
            ' Access branches loop over.
            Dim aListOfMonthHistoryDBs As New List(Of String)

            aListOfMonthHistoryDBs = fnCreateListOfMonths(monthFrom, monthTo)
            ' Only the Access back end needs the month files. With none in range it returns
            ' Nothing instead of an empty table. The SQL back end goes on even when the list is
            ' empty.
            Select Case gstrDBType
                Case "Access"
                    If aListOfMonthHistoryDBs.Count = 0 Then

                        Return Nothing
                    End If
            End Select


            'grupiraj gi nastanite na prv nivo
            gstrRecordSelectionFormula = ""

            Dim adpNastani As SqlClient.SqlDataAdapter

            ' strReportTypeGrupa decides the query shape. "Users" offers unknown-access, all-users
            ' and selected-users variants, and every other value uses the events-by-user query.
            Select Case strReportTypeGrupa
                Case "Users"
                    ' Copies the one location filter built above, which is still empty for "None"
                    ' or an unrecognised type.
                    Dim strEvents_Readers_Doors_Areas_Sites As String = ""  'citacot/vrata/areata/region vo koi se nastanzi vo bazata na site istorija
                    Select Case strReportTypeEvents
                        Case "None"
                            'ne se printaat nastani
                        Case "Readers"
                            strEvents_Readers_Doors_Areas_Sites = strAllReaders
                        Case "Doors"
                            strEvents_Readers_Doors_Areas_Sites = strAllDoors
                        Case "Areas"
                            strEvents_Readers_Doors_Areas_Sites = strAllAreas
                        Case "Sites"
                            strEvents_Readers_Doors_Areas_Sites = strAllSites
                    End Select

                    ' Unknown access is stored as user 0, so this variant selects Korisnik = 0 and
                    ' uses its own report file. It also leaves out the Korisnik column, which is
                    ' always 0 here.
                    If boolFilterUnknownAccess Then
                        'samo neovlasteen pristap
                        gstrReport = "crUnknownAccess.rpt"

                        Select Case gstrDBType
                            Case "Access"
                                ' One pass per monthly history file: the shared Access connection
                                ' is re-pointed at that file, the adapter query is set, and the
                                ' rows are filled into the same dtNastani. The filter text is
                                ' identical on every pass, and only the file changes.
                                For Each dbMonthHistory In aListOfMonthHistoryDBs
                                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbMonthHistory & ";Jet OLEDB:Database Password=DB_PASSWORD"
                                    subSetdaNastani("SELECT Nastani.Vreme " & _
                                     ", Nastani.Citac " & _
                                     ", Nastani.ID " & _
                                     ", Nastani.Nastan " & _
                                     " FROM Nastani" & _
                                     " WHERE (Nastani.Korisnik = 0)" & _
                                     " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                      fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strEvents_Readers_Doors_Areas_Sites & _
                                     " ORDER BY Nastani.Vreme")

                                    ' The column name tells the fill routine which date-time
                                    ' column it handles. The Access adapter is passed, and the SQL
                                    ' adapter slot is Nothing.
                                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", gaccdaNastani, Nothing)
                                Next dbMonthHistory
                            Case Else
                                ' The SQL back end reads a single Nastani table over
                                ' gsqlConnection instead of monthly files, so there is no loop.
                                ' The adapter is passed in the second slot.
                                adpNastani = New SqlClient.SqlDataAdapter("", gsqlConnection)
                                adpNastani.SelectCommand.CommandText = "SELECT Nastani.Vreme" & _
                                  ", Nastani.Citac" & _
                                  ", Nastani.ID" & _
                                  ", Nastani.Nastan" & _
                                  " FROM Nastani" & _
                                  " WHERE (Nastani.Korisnik = 0)" & _
                                  " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                  fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strEvents_Readers_Doors_Areas_Sites & _
                                  " ORDER BY Nastani.Vreme"

                                subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", Nothing, adpNastani)
                        End Select
                    ElseIf strAllUsers(0) = "0" Then
                        'sekoj user kako posebna sekcija
                        gstrReport = "crAllUserEvents.rpt"

                        Select Case gstrDBType
                            Case "Access"
                                For Each dbMonthHistory In aListOfMonthHistoryDBs
                                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbMonthHistory & ";Jet OLEDB:Database Password=DB_PASSWORD"

                                    subSetdaNastani("SELECT Nastani.Vreme" & _
                                    ", Nastani.Korisnik" & _
                                    ", Nastani.ID" & _
                                    ", Nastani.Citac" & _
                                    ", Nastani.Nastan" & _
                                    " FROM Nastani" & _
                                    " WHERE (Nastani.Korisnik > 0)" & _
                                     " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                     fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strEvents_Readers_Doors_Areas_Sites & _
                                     " ORDER BY Nastani.Vreme")

                                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", gaccdaNastani, Nothing)

                                Next dbMonthHistory
                            Case Else
                                adpNastani = New SqlClient.SqlDataAdapter("", gsqlConnection)
                                adpNastani.SelectCommand.CommandText = "SELECT Nastani.Vreme" & _
                                  ", Nastani.Korisnik" & _
                                  ", Nastani.ID" & _
                                  ", Nastani.Citac" & _
                                  ", Nastani.Nastan" & _
                                  " FROM Nastani" & _
                                  " WHERE (Nastani.Korisnik > 0)" & _
                                  " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                  fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strEvents_Readers_Doors_Areas_Sites & _
                                  " ORDER BY Nastani.Vreme"

                                subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", Nothing, adpNastani)
                        End Select

                    Else 'ima selektirano korisnici od kade se vadat
                        ' The user ids from field 4 go through fnSafeIdList before they are placed
                        ' in the Korisnik IN list. This branch does not assign gstrReport, so the
                        ' value already in the global is kept.
                        Select Case gstrDBType
                            Case "Access"
                                For Each dbMonthHistory In aListOfMonthHistoryDBs
                                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbMonthHistory & ";Jet OLEDB:Database Password=DB_PASSWORD"
                                    subSetdaNastani("SELECT Nastani.Vreme" & _
                                     ", Nastani.Korisnik" & _
                                     ", Nastani.ID" & _
                                     ", Nastani.Citac" & _
                                     ", Nastani.Nastan" & _
                                      " FROM Nastani" & _
                                      " WHERE (Nastani.Korisnik IN (" & fnSafeIdList(strAllUsers) & "))" & _
                                      " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                      fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strEvents_Readers_Doors_Areas_Sites & _
                                      " ORDER BY Nastani.Vreme")


                                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", gaccdaNastani, Nothing)
                                Next dbMonthHistory
                            Case Else
                                adpNastani = New SqlClient.SqlDataAdapter("", gsqlConnection)
                                adpNastani.SelectCommand.CommandText = "SELECT Nastani.Vreme" & _
                                  ", Nastani.Korisnik" & _
                                  ", Nastani.ID" & _
                                  ", Nastani.Citac" & _
                                  ", Nastani.Nastan" & _
                                  " FROM Nastani" & _
                                  " WHERE (Nastani.Korisnik IN (" & fnSafeIdList(strAllUsers) & "))" & _
                                  " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                  fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strEvents_Readers_Doors_Areas_Sites & _
                                  " ORDER BY Nastani.Vreme"

                                subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", Nothing, adpNastani)
                        End Select
                    End If

                ' Every grouping other than "Users" uses the same event-range query on real users,
                ' with the matching location filter appended.
                Case Else
                    Dim strNoEvents As String = ""  'citacot/vrata/areata/region vo koi se nastanzi vo bazata na site istorija
                    Select Case strReportTypeEvents
                        Case "None"
                            'ne se printaat nastani
                        Case "Readers"
                            strNoEvents = strAllReaders
                        Case "Doors"
                            strNoEvents = strAllDoors
                        Case "Areas"
                            strNoEvents = strAllAreas
                        Case "Sites"
                            strNoEvents = strAllSites
                    End Select

                    ' The first character of field 5 is tested like the user field, and an empty
                    ' value again lands in the Catch. Both branches build the same SQL text, so
                    ' the event selection does not change the rows returned here.
                    If strAllEvents(0) = "0" Then
                        Select Case gstrDBType
                            Case "Access"
                                For Each dbMonthHistory In aListOfMonthHistoryDBs
                                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbMonthHistory & ";Jet OLEDB:Database Password=DB_PASSWORD"
                                    subSetdaNastani("SELECT Nastani.Vreme" & _
                                      ", Nastani.Korisnik" & _
                                      ", Nastani.ID" & _
                                      ", Nastani.Citac" & _
                                      ", Nastani.Nastan" & _
                                      " FROM Nastani" & _
                                      " WHERE (Nastani.Korisnik > 0)" & _
                                      " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                      fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strNoEvents & _
                                      " ORDER BY Nastani.Vreme")

                                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", gaccdaNastani, Nothing)

                                Next dbMonthHistory
                            Case Else
                                adpNastani = New SqlClient.SqlDataAdapter("", gsqlConnection)
                                adpNastani.SelectCommand.CommandText = "SELECT Nastani.Vreme" & _
                                  ", Nastani.Korisnik" & _
                                  ", Nastani.ID" & _
                                  ", Nastani.Citac" & _
                                  ", Nastani.Nastan" & _
                                  " FROM Nastani" & _
                                  " WHERE (Nastani.Korisnik > 0)" & _
                                  " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                  fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strNoEvents & _
                                  " ORDER BY Nastani.Vreme"

                                subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", Nothing, adpNastani)
                        End Select
                    Else
                        Select Case gstrDBType
                            Case "Access"
                                For Each dbMonthHistory In aListOfMonthHistoryDBs
                                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbMonthHistory & ";Jet OLEDB:Database Password=DB_PASSWORD"
                                    subSetdaNastani("SELECT Nastani.Vreme" & _
                                      ", Nastani.Korisnik" & _
                                      ", Nastani.ID" & _
                                      ", Nastani.Citac" & _
                                      ", Nastani.Nastan" & _
                                      " FROM Nastani" & _
                                      " WHERE (Nastani.Korisnik > 0)" & _
                                      " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                       fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strNoEvents & _
                                      " ORDER BY Nastani.Vreme")

                                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", gaccdaNastani, Nothing)
                                Next dbMonthHistory
                            Case Else
                                adpNastani = New SqlClient.SqlDataAdapter("", gsqlConnection)
                                adpNastani.SelectCommand.CommandText = "SELECT Nastani.Vreme" & _
                                  ", Nastani.Korisnik" & _
                                  ", Nastani.ID" & _
                                  ", Nastani.Citac" & _
                                  ", Nastani.Nastan" & _
                                  " FROM Nastani" & _
                                  " WHERE (Nastani.Korisnik > 0)" & _
                                  " AND (Nastani.Nastan BETWEEN 30 AND 71)" & _
                                  fnAddTimeFilter(monthFrom, monthTo, dateFrom, dateTo, boolFilterAllAccess) & strNoEvents & _
                                  " ORDER BY Nastani.Vreme"

                                subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", Nothing, adpNastani)
                        End Select

                    End If

            End Select


            ' Returns the filled table. Because the Access branches fill several files into one
            ' table, no ORDER BY applies across files; row order follows the order of the month
            ' list.
            Return dtNastani
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds and shows the system-events report. Under On Error Resume Next any failing statement
    ''' is skipped and the routine goes on, so a bad time field leaves its variable at the default
    ''' Date value instead of stopping the report. Only a Nothing result from fnSystemReport stops
    ''' it early.
    ''' </summary>
    Friend Sub subSystemReport(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        On Error Resume Next
        Dim dtNastani As DataTable

        dtNastani = fnSystemReport(intDestination, strReport, dateFrom, dateTo)  'so ova se zemaat site nastani

        If IsNothing(dtNastani) Then
            Exit Sub
        End If

        ' Renames the table so the report can find it as SystemEvents once it is added to
        ' gdsReport.
        dtNastani.TableName = "SystemEvents"

        Dim myarrParameters() As String = Split(strReport, "|")
        Dim strReportTypeGrupa As String = myarrParameters(0)
        Dim boolFilterAllAccess As Boolean = myarrParameters(2)
        ' Fields 3 and 4 are parsed here as time-only HH:mm values for the title. fnSystemReport
        ' reads the same fields as full date-times when the destination is Client. A value that
        ' fails this parse is skipped because of Resume Next.
        Dim dateTimeTimeFrom As Date = Date.ParseExact(myarrParameters(3), "HH:mm", System.Globalization.CultureInfo.InvariantCulture)
        Dim dateTimeTimeTo As Date = Date.ParseExact(myarrParameters(4), "HH:mm", System.Globalization.CultureInfo.InvariantCulture)

        gstrRepFilter = ""
        gstrRecordSelectionFormula = ""
        ' A fresh DataSet replaces whatever the previous report left in the shared gdsReport. The
        ' event tables from subFillDatasetWith_Events and the event rows are then added to it.
        gdsReport = New DataSet

        gstrReport = "crSystemReport.rpt"
        ' Must run before the filter loop below, which looks rows up in the Events1 table of
        ' gdsReport.
        subFillDatasetWith_Events(Jazik)

        gdsReport.Tables.Add(dtNastani)

        gstrReportTitle = My.Resources.ResourceManager.GetString("SystemEvents" & Jazik) & vbNewLine & fnAddTimeTitle(dateFrom, dateTo, dateTimeTimeFrom, dateTimeTimeTo, boolFilterAllAccess, Jazik)

        ' Field 0 holds the selected event ids, and "0" means no event filter, so gstrRepFilter
        ' stays empty.
        If strReportTypeGrupa = "0" Then
            'nema filter po EventGroups
        Else
            ' The ids are split on comma plus space, so "3, 7" gives two ids while "3,7" gives one
            ' unparsable item. Under Resume Next, a CInt failure skips the lookup, and the test
            ' that follows it runs with the loop variable holding whatever an earlier id stored
            ' there.
            Dim arrEventsGroups() As String = Split(strReportTypeGrupa, ", ")
            For Each eventGroupid In arrEventsGroups
                ' Rows.Find searches by the primary key of Events1, so that table needs a key set.
                ' The Description comes from the table filled for the chosen language.
                Dim foundRow = gdsReport.Tables("Events1").Rows.Find(CInt(eventGroupid))  'od tuka go zema drugiot jazik ako ima razlicen od prviot
                If Not IsNothing(foundRow) Then
                    ' Builds the filter text shown on the report as a comma-separated list of
                    ' descriptions. For example, ids 3 and 7 give "<desc3>, <desc7>". Ids with no
                    ' matching row are left out.
                    If gstrRepFilter.Length = 0 Then
                        gstrRepFilter = foundRow("Description").ToString
                    Else
                        gstrRepFilter = gstrRepFilter & ", " & foundRow("Description").ToString
                    End If
                End If
            Next
        End If

        ' Hands the prepared globals and the date range to the shared display routine.
        subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)

    End Sub

    ''' <summary>
    ''' Returns the system-event rows for the given event selection and time range, or Nothing if
    ''' parsing or any query step fails. For Access it also returns Nothing when no month files fall
    ''' in range.
    ''' </summary>
    Friend Function fnSystemReport(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date) As DataTable
        Try

            Dim myarrParameters() As String = Split(strReport, "|")
            ' Field 0 is the event id list, where "0" means every event. Field 2 is the Boolean
            ' passed to fnAddTimeFilter.
            Dim strAllEvents As String = myarrParameters(0)
            Dim boolFilterAllAccess As Boolean = myarrParameters(2)
            Dim dateTimeTimeFrom As Date
            Dim dateTimeTimeTo As Date

            ' For client requests the dates come from the parameter string: fields 3 and 4 as full
            ' date-times, and fields 5 and 6 as the month range. They replace the dateFrom/dateTo
            ' arguments, which are ByVal, so the caller's values are unchanged. Other destinations
            ' use the passed dates for both ranges.
            Select Case intDestination
                Case ReportDestination.Client
                    dateTimeTimeFrom = Date.ParseExact(myarrParameters(3), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                    dateTimeTimeTo = Date.ParseExact(myarrParameters(4), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                    dateFrom = Date.ParseExact(myarrParameters(5), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    dateTo = Date.ParseExact(myarrParameters(6), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                Case Else
                    dateTimeTimeFrom = dateFrom
                    dateTimeTimeTo = dateTo
            End Select


            Dim dtNastani As New DataTable With {.TableName = "SystemEvents"}

            Dim strEventFilter As String = ""  'citacot/vrata/areata/region vo koi se nastanzi vo bazata na site istorija
            ' "0" becomes Event > 0, which matches every positive event code. Any other value goes
            ' through fnSafeIdList into an IN list.
            If strAllEvents = "0" Then
                strEventFilter = "Event > 0"
            Else
                strEventFilter = "Event IN (" & fnSafeIdList(strAllEvents) & ")"
            End If

            Dim adpNastani As SqlClient.SqlDataAdapter
            Select Case gstrDBType
                Case "Access"
                    Dim aListOfMonthHistoryDBs As New List(Of String)
                    ' The month list is built only for Access, where each month is a separate
                    ' history file.
                    aListOfMonthHistoryDBs = fnCreateListOfMonths(dateFrom, dateTo)

                    If aListOfMonthHistoryDBs.Count = 0 Then
                        Return Nothing
                    End If

                    For Each dBMonthHistory In aListOfMonthHistoryDBs
                        ' The shared Access connection is re-pointed at each month file in turn,
                        ' and each file's rows are filled into the same dtNastani.
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dBMonthHistory & ";Jet OLEDB:Database Password=DB_PASSWORD"

                        ' The WHERE clause starts with the event filter, and the text from
                        ' fnAddTimeFilter is appended right after it. No ORDER BY is used, so rows
                        ' keep the order in which each source returns them.
                        subSetdaNastani("SELECT Vreme " & _
                                        ", ItemRedBr" & _
                                        ", Event" & _
                                        ", Operator" & _
                                        ", Detail1" & _
                                        ", OperatorName" & _
                                        " FROM SystemEvents WHERE " & strEventFilter & _
                                         fnAddTimeFilter(dateFrom, dateTo, dateTimeTimeFrom, dateTimeTimeTo, boolFilterAllAccess))

                        subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Vreme", gaccdaNastani, Nothing)
                    Next

                ' The SQL back end runs the same query once against gsqlConnection.
                Case Else
                    adpNastani = New SqlClient.SqlDataAdapter("", gsqlConnection)
                    adpNastani.SelectCommand.CommandText = "SELECT Vreme" & _
                                      ", ItemRedBr" & _
                                      ", Event" & _
                                      ", Operator" & _
                                      ", Detail1" & _
                                      ", OperatorName" & _
                                      " FROM SystemEvents WHERE " & strEventFilter & _
                                       fnAddTimeFilter(dateFrom, dateTo, dateTimeTimeFrom, dateTimeTimeTo, boolFilterAllAccess)

                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Vreme", Nothing, adpNastani)

            End Select

            Return dtNastani
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the hardware events logged for one controller, or Nothing when the parameter string
    ''' does not have exactly 6 fields, a value fails to convert, or a query throws.
    ''' </summary>
    Friend Function fnHardwareReport(ByVal strReport As String) As DataTable
        Try

            Dim arrParameters() As String = Split(strReport, "|")

            Dim _intController As Integer
            Dim _datFromMonth As Date
            Dim _datToHistory As Date
            Dim _from As Date
            Dim _endtime As Date
            Dim _All As Boolean

            ' Expected layout: controller number, month from, month to, date-time from, date-time
            ' to, and the all-times flag, in that order.
            If arrParameters.Length = 6 Then
                ' Implicit String-to-Integer conversion. A non-numeric controller field throws and
                ' is caught, which returns Nothing.
                _intController = arrParameters(0)
                _datFromMonth = Date.ParseExact(arrParameters(1), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                _datToHistory = Date.ParseExact(arrParameters(2), "M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                _from = Date.ParseExact(arrParameters(3), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                _endtime = Date.ParseExact(arrParameters(4), "M/d/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                ' Unlike the other builders, this flag is true only for the exact text "True".
                ' "true", "1" or any other value gives False.
                _All = arrParameters(5) = "True"

                Dim dtNastani As New DataTable
                Dim aListOfMonthHistoryDBs As New List(Of String)

                dtNastani.TableName = "Nastani"

                aListOfMonthHistoryDBs = fnCreateListOfMonths(_datFromMonth, _datToHistory)

                Select Case gstrDBType
                    Case "Access"
                        ' The Access back end has no history files to read when the month range
                        ' yields none, so Nothing is returned.
                        If aListOfMonthHistoryDBs.Count = 0 Then

                            Return Nothing
                        End If
                End Select

                Select Case gstrDBType
                    Case "Access"
                        ' Each month file is opened in turn through the shared Access connection,
                        ' and its rows are filled into the same table.
                        For Each dbMonthHistory In aListOfMonthHistoryDBs

                            gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbMonthHistory & ";Jet OLEDB:Database Password=DB_PASSWORD"

                            ' Selects events whose code is above 154 or below 6 for the one
                            ' controller. The controller is inserted as the formatted Integer, so
                            ' only digits reach the SQL. Citac is returned under the alias FI.
                            subSetdaNastani("SELECT Nastani.Vreme" & _
                                  ", Nastani.Citac AS FI" & _
                                  ", Nastani.Nastan" & _
                                  " FROM Nastani" & _
                                  " WHERE ((Nastani.Nastan > 154) OR (Nastani.Nastan < 6))" & _
                                  " AND (Nastani.Controller = " & _intController.ToString & ")" & _
                                  fnAddTimeFilter(_datFromMonth, _datToHistory, _from, _endtime, _All) & _
                                  " ORDER BY Nastani.Vreme")

                            subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", gaccdaNastani, Nothing)

                        Next

                    Case Else
                        ' The SQL back end runs the same query text once over gsqlConnection.
                        Dim adpNastani = New SqlClient.SqlDataAdapter("", gsqlConnection)
                        adpNastani.SelectCommand.CommandText = "SELECT Nastani.Vreme" & _
                             ", Nastani.Citac AS FI" & _
                             ", Nastani.Nastan" & _
                             " FROM Nastani" & _
                             " WHERE ((Nastani.Nastan > 154) OR (Nastani.Nastan < 6))" & _
                             " AND (Nastani.Controller = " & _intController.ToString & ")" & _
                             fnAddTimeFilter(_datFromMonth, _datToHistory, _from, _endtime, _All) & _
                             " ORDER BY Nastani.Vreme"

                        subReportDatabaseFill_With_UTC_DateTime(dtNastani, "Nastani.Vreme", Nothing, adpNastani)
                End Select

                Return dtNastani

            Else

                ' Any field count other than 6 is rejected without trying to parse the parts.
                Return Nothing

            End If

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module
