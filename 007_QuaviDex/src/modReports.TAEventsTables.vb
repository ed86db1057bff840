' Builds the time-attendance report tables from one pipe-separated parameter string. Each report
' function splits that string, builds a WHERE clause from its user, event, reader and time
' filters, and passes the finished SELECT to a shared fill routine that loads rows into a named
' DataTable. The query target depends on gstrDBType. For Access, fnCreateListOfMonths supplies one
' database file per month, and the same table is filled once per file. For any other type, a
' single query runs against gsqlConnection. Each report function returns Nothing when any step
' throws.
Imports System.Globalization

Partial Module modReports

#Region "TimeAttendance reports"

    ''' <summary>
    ''' Returns the event rows whose TAEvent is above 1000, with optional user and event-id filters
    ''' and the shared time filter, ordered by Vreme. It returns Nothing on a bad parameter string,
    ''' on an empty Access month list, or on any failure.
    ''' </summary>
    Friend Function fnTAEventsReport(ByVal strReportData As String) As DataTable

        Try
            ' The fields are located by position. Index 0 is the selection mode, 1 and 2 are the
            ' event and time filter flags, 3 is the user list, 7 is the event list, 8 and 9 are
            ' the chosen date-times, and 10 and 11 are the date range. Fewer than 12 fields makes
            ' the later indexing throw.
            Dim allData() As String = Split(strReportData, "|")
            Dim dataSelection As String = allData(0)
            ' CBool throws on text that is not a boolean, and the Catch then returns Nothing
            ' instead of a table.
            Dim eventFilter As Boolean = CBool(allData(1))
            Dim timeFilter As Boolean = CBool(allData(2))
            Dim allUsers As String = allData(3)
            ' Event ids are reduced to whole numbers before splitting. An empty field gives
            ' "NULL", which the loop skips.
            Dim allEvents As String() = Split(fnSafeIdList(allData(7)), ",")
            ' ParseExact requires exactly this pattern with invariant culture, so a value such as
            ' "3/7/2021 8:05" fails because HH needs two hour digits. The exception lands in the
            ' Catch.
            Dim chosenDateTimeFrom As DateTime = DateTime.ParseExact(allData(8), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim chosenDateTimeTo As DateTime = DateTime.ParseExact(allData(9), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim DateFrom As DateTime = DateTime.ParseExact(allData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim DateTo As DateTime = DateTime.ParseExact(allData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtNastani As New DataTable With {.TableName = "Nastani"}
            Dim monthsList As New List(Of String)
            Dim filterQuery As String
            Dim Deps As String

            ' The month list only drives the Access branch. The SQL branch queries one database
            ' and ignores it.
            monthsList = fnCreateListOfMonths(DateFrom, DateTo)

            Select Case gstrDBType
                Case "Access"
                    ' With no months there is no Access file to open, so the report ends early
                    ' with Nothing rather than an empty table.
                    If monthsList.Count = 0 Then
                        Return Nothing
                    End If
                Case Else

            End Select

            ' Only this report replaces the module-level gdsReport with a fresh DataSet before
            ' querying.
            gdsReport = New DataSet

            ' This base condition makes WHERE always present, so every later filter can simply
            ' start with AND.
            filterQuery = " WHERE (Nastani.TAEvent > 1000)"

            If dataSelection = "User" Then
                ' Only the first character of the user list is tested. A list starting with "0"
                ' means no user restriction, and an empty list throws here and returns Nothing.
                Select Case allUsers(0).ToString
                    Case "0"
                    Case Else
                        filterQuery &= " AND (Nastani.Korisnik IN (" & fnSafeIdList(allUsers) & "))"
                End Select
            End If

            If eventFilter = True Then
                Deps = ""
                ' NULL entries are skipped and the rest are joined. For the ids 12 and 15 this
                ' builds " AND Nastani.TAEvent IN (12, 15", and the closing parenthesis is added
                ' below.
                For Each strEvent As String In allEvents
                    If Not strEvent = "NULL" Then
                        If Deps.Length = 0 Then
                            Deps = " AND Nastani.TAEvent IN (" & strEvent
                        Else
                            Deps &= ", " & strEvent
                        End If
                    End If
                Next
                ' If every entry was NULL, no event clause is added, so an enabled event filter
                ' with no ids returns all events rather than none.
                If Deps.Length > 0 Then
                    filterQuery &= Deps & ")"
                End If
            End If

            ' ORDER BY must come after every condition, so fnAddTimeFilter is expected to return
            ' only AND clauses that attach to the existing WHERE.
            filterQuery &= fnAddTimeFilter(DateFrom, DateTo, chosenDateTimeFrom, chosenDateTimeTo, timeFilter) & " ORDER BY Nastani.Vreme"

            Select Case gstrDBType
                Case "Access"
                    For Each strMonth As String In monthsList
                        ' Each month entry is used directly as the Data Source path. The shared
                        ' connection is repointed to a different monthly file on every pass.
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMonth & ";" & _
                           "Jet OLEDB:Database Password=<password>"

                        subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik FROM Nastani" & filterQuery)

                        Dim str As String = "Nastani.Vreme"

                        ' The same dtNastani and column name are handed over on each pass, so
                        ' every month's file is filled into one table.
                        subReportDatabaseFill_With_UTC_DateTime(dtNastani, str, gaccdaNastani, Nothing)
                    Next

                Case Else
                    Dim gsqldaNastani1 As SqlClient.SqlDataAdapter
                    ' The adapter is created with empty command text and the real SELECT is
                    ' assigned afterwards. The result is the same as passing it in the
                    ' constructor, which fnTAManualEvents does.
                    gsqldaNastani1 = New SqlClient.SqlDataAdapter("", gsqlConnection)
                    gsqldaNastani1.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik FROM Nastani" & filterQuery
                    Dim str As String = "Nastani.Vreme"

                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, str, Nothing, gsqldaNastani1)

            End Select

            Return dtNastani
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same flow as fnTAEventsReport, but the base condition selects rows with ID 0. It does not
    ''' reset gdsReport, and it sets the table name again before returning.
    ''' </summary>
    Friend Function fnTAManualEvents(ByVal strReportData As String) As DataTable

        Try
            Dim allData() As String = Split(strReportData, "|")
            Dim dataSelection As String = allData(0)
            Dim eventFilter As Boolean = CBool(allData(1))
            Dim timeFilter As Boolean = CBool(allData(2))
            Dim allUsers As String = allData(3)
            Dim allEvents As String() = Split(fnSafeIdList(allData(7)), ",")
            Dim chosenDateTimeFrom As DateTime = DateTime.ParseExact(allData(8), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim chosenDateTimeTo As DateTime = DateTime.ParseExact(allData(9), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim DateFrom As DateTime = DateTime.ParseExact(allData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim DateTo As DateTime = DateTime.ParseExact(allData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtNastani As New DataTable With {.TableName = "Nastani"}
            Dim monthsList As New List(Of String)
            Dim filterQuery As String
            Dim Deps As String

            monthsList = fnCreateListOfMonths(DateFrom, DateTo)

            Select Case gstrDBType
                Case "Access"
                    If monthsList.Count = 0 Then
                        Return Nothing
                    End If
                Case Else

            End Select

            ' All other filters are ANDed onto this ID condition, so they can only narrow the rows
            ' it already selects.
            filterQuery = " WHERE (Nastani.ID = 0)"

            If dataSelection = "User" Then
                Select Case allUsers(0).ToString
                    Case "0"
                    Case Else
                        filterQuery &= " AND (Nastani.Korisnik IN (" & fnSafeIdList(allUsers) & "))"
                End Select
            End If

            If eventFilter = True Then
                Deps = ""
                For Each strEvent As String In allEvents
                    If Not strEvent = "NULL" Then
                        If Deps.Length = 0 Then
                            Deps = " AND Nastani.TAEvent IN (" & strEvent
                        Else
                            Deps &= ", " & strEvent
                        End If
                    End If
                Next
                If Deps.Length > 0 Then
                    filterQuery &= Deps & ")"
                End If
            End If

            filterQuery &= fnAddTimeFilter(DateFrom, DateTo, chosenDateTimeFrom, chosenDateTimeTo, timeFilter) & " ORDER BY Nastani.Vreme"

            Select Case gstrDBType
                Case "Access"
                    For Each strMonth As String In monthsList
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMonth & ";" & _
                           "Jet OLEDB:Database Password=<password>"

                        subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik FROM Nastani" & filterQuery)
                        Dim str As String = "Nastani.Vreme"

                        subReportDatabaseFill_With_UTC_DateTime(dtNastani, str, gaccdaNastani, Nothing)
                    Next

                Case Else
                    Dim gsqldaNastani1 As SqlClient.SqlDataAdapter
                    ' Here the SELECT is given straight to the adapter constructor against the
                    ' shared gsqlConnection.
                    gsqldaNastani1 = New SqlClient.SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik FROM Nastani" & filterQuery, gsqlConnection)
                    Dim str As String = "Nastani.Vreme"

                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, str, Nothing, gsqldaNastani1)
            End Select

            ' This keeps the returned table named "Nastani" whatever the fill routine did to it.
            dtNastani.TableName = "Nastani"
            Return dtNastani
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Produces, per day and user, the earliest and latest Vreme among events read by the known
    ''' readers. The table is returned under the name "NastaniMinMax". The event filter flag and
    ''' event list are not read here.
    ''' </summary>
    Friend Function fnTAFirstLast(ByVal strReportData As String) As DataTable

        Try
            Dim allData() As String = Split(strReportData, "|")
            Dim dataSelection As String = allData(0)
            Dim timeFilter As Boolean = CBool(allData(2))
            Dim allUsers As String = allData(3)
            Dim chosenDateTimeFrom As DateTime = DateTime.ParseExact(allData(8), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim chosenDateTimeTo As DateTime = DateTime.ParseExact(allData(9), "M/d/yyyy HH:mm", CultureInfo.InvariantCulture)
            Dim DateFrom As DateTime = DateTime.ParseExact(allData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim DateTo As DateTime = DateTime.ParseExact(allData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtNastani As New DataTable
            Dim monthsList As New List(Of String)
            Dim filterQuery As String

            dtNastani.TableName = "Nastani"

            monthsList = fnCreateListOfMonths(DateFrom, DateTo)

            Select Case gstrDBType
                Case "Access"
                    If monthsList.Count = 0 Then
                        Return Nothing
                    End If
                Case Else

            End Select

            filterQuery = " WHERE (Nastani.Korisnik > 0)"

            ' Readers "1" and "2" are always included, and each workgroup's comma-separated
            ' ReadersIn and ReadersOut are added to them. Null cells are skipped.
            Dim userList As New List(Of String) From {"1", "2"}
            For Each drWG As DataRow In gdtWorkgroups.Rows
                If Not IsDBNull(drWG("ReadersIn")) Then userList.AddRange(Split(drWG("ReadersIn").ToString, ","))
                If Not IsDBNull(drWG("ReadersOut")) Then userList.AddRange(Split(drWG("ReadersOut").ToString, ","))
            Next

            'remove empty values
            For i As Integer = userList.Count - 1 To 0 Step -1
                ' Split leaves "" for doubled or trailing commas, such as "3,,4,". The loop walks
                ' backwards so RemoveAt does not shift entries that are still unchecked.
                If userList(i) = "" Then
                    userList.RemoveAt(i)
                End If
            Next

            ' Distinct readers are joined and reduced to whole-number ids. For example, ReadersIn
            ' "3,4" and ReadersOut "4,5" give the reader list 1,2,3,4,5 for the Citac IN clause.
            Dim userListDistinct As String() = RemoveDuplicates(userList.ToArray)

            If userListDistinct.Count > 0 Then
                filterQuery &= " AND Citac IN (" & fnSafeIdList(Join(userListDistinct, ",")) & ")"
            End If

            If dataSelection = "User" Then
                Select Case allUsers(0).ToString
                    Case "0"
                    Case Else
                        filterQuery &= " AND (Nastani.Korisnik IN (" & fnSafeIdList(allUsers) & "))"
                End Select
            End If

            ' No ORDER BY is appended, because this filter is embedded in the nas2 subquery, where
            ' ordering has no use.
            filterQuery &= fnAddTimeFilter(DateFrom, DateTo, chosenDateTimeFrom, chosenDateTimeTo, timeFilter)

            Select Case gstrDBType
                Case "Access"
                    For Each strMonth As String In monthsList
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMonth & ";" & _
                        "Jet OLEDB:Database Password=<password>"

                        ' The subquery nas2 holds the filtered events. It is joined back to
                        ' Nastani on the same short-date day and the same user, and MIN and MAX
                        ' over nas2.Vreme give each day's first and last time for that user.
                        subSetdaNastani("SELECT distinct Format(Nastani.Vreme, 'Short Date'), Nastani.Korisnik, MIN(nas2.vreme) as VremeMIN, MAX(nas2.vreme) as VremeMAX " _
                                        & "FROM Nastani " _
                                        & "INNER JOIN (SELECT Nastani.Vreme, Nastani.Korisnik FROM Nastani" & filterQuery & ") nas2 " _
                                        & "ON Format(Nastani.Vreme, 'Short Date') = Format(nas2.Vreme, 'Short Date') and Nastani.Korisnik = nas2.Korisnik " _
                                        & "GROUP BY Nastani.Vreme, Nastani.Korisnik")
                        ' The typed DateTime columns are created before the fill so the aggregates
                        ' land as dates. The Contains check stops the second month's pass from
                        ' adding the same column again, which DataTable rejects with an exception.
                        If Not dtNastani.Columns.Contains("VremeMIN") Then dtNastani.Columns.Add("VremeMIN", Type.GetType("System.DateTime"))
                        If Not dtNastani.Columns.Contains("VremeMAX") Then dtNastani.Columns.Add("VremeMAX", Type.GetType("System.DateTime"))

                        Dim str As String = "Nastani.Vreme"

                        subReportDatabaseFill_With_UTC_DateTime(dtNastani, str, gaccdaNastani, Nothing)

                    Next

                Case Else

                    ' SQL Server uses CONVERT style 101, which gives mm/dd/yyyy, as the day key in
                    ' the same way Access uses Format Short Date. The rest of the query has the
                    ' same shape as the Access version.
                    Dim gsqldaNastani1 As New SqlClient.SqlDataAdapter("SELECT distinct (CONVERT(varchar(10), Nastani.Vreme,101)), Nastani.Korisnik, MIN(nas2.vreme) as VremeMIN, MAX(nas2.vreme) as VremeMAX " _
                        & "FROM Nastani " _
                        & "INNER JOIN (SELECT Nastani.Vreme, Nastani.Korisnik FROM Nastani" & filterQuery & ") nas2 " _
                        & "ON CONVERT(varchar(10), Nastani.Vreme,101) = CONVERT(varchar(10), nas2.Vreme,101) and Nastani.Korisnik = nas2.Korisnik " _
                        & "GROUP BY Nastani.Vreme, Nastani.Korisnik", gsqlConnection)

                    ' This branch runs only once, so the columns are added without checking
                    ' whether they already exist.
                    dtNastani.Columns.Add("VremeMIN", Type.GetType("System.DateTime"))
                    dtNastani.Columns.Add("VremeMAX", Type.GetType("System.DateTime"))
                    Dim str As String = "Nastani.Vreme"

                    subReportDatabaseFill_With_UTC_DateTime(dtNastani, str, Nothing, gsqldaNastani1)

            End Select

            ' The name is changed only after filling, so the fill routine sees "Nastani" while
            ' consumers receive "NastaniMinMax".
            dtNastani.TableName = "NastaniMinMax"
            Return dtNastani
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns MasterDetails rows for the date range, optionally limited to the listed users and
    ''' ordered by Datum. It ignores the flags, events and chosen date-times in the parameter
    ''' string.
    ''' </summary>
    Friend Function fnTAMasterReport(ByVal strReportData As String) As DataTable

        Try
            Dim allData() As String = Split(strReportData, "|")
            Dim dataSelection As String = allData(0)
            Dim allUsers As String = allData(3)
            Dim DateFrom As DateTime = DateTime.ParseExact(allData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim DateTo As DateTime = DateTime.ParseExact(allData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtMasterDetails As New DataTable
            Dim monthsList As New List(Of String)
            Dim filterQuery As String

            dtMasterDetails.TableName = "MasterDetails"

            monthsList = fnCreateListOfMonths(DateFrom, DateTo)

            Select Case gstrDBType
                Case "Access"
                    If monthsList.Count = 0 Then
                        Return Nothing
                    End If
                Case Else

            End Select

            Select Case gstrDBType
                Case "Access"
                    ' Access needs date literals between # signs. Invariant culture keeps the
                    ' separator "/" whatever the machine locale, and BETWEEN includes both end
                    ' dates.
                    filterQuery = " WHERE MasterDetails.Datum BETWEEN #" & DateFrom.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & DateTo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
                Case Else
                    ' SQL Server gets quoted yyyy-MM-dd strings, which it reads the same way
                    ' regardless of its date-format setting.
                    filterQuery = " WHERE MasterDetails.Datum BETWEEN '" & DateFrom.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & DateTo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End Select

            If dataSelection = "User" Then
                Select Case allUsers(0).ToString
                    Case "0"
                    Case Else
                        filterQuery &= " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(allUsers) & "))"
                End Select
            End If

            Select Case gstrDBType
                Case "Access"

                    For Each strMonth As String In monthsList
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMonth & ";" & _
                        "Jet OLEDB:Database Password=<password>"

                        ' fnSetdaMaster prepares the Access adapter from this SELECT for the file
                        ' just selected. The filled table holds exactly the twelve listed columns.
                        fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork " _
                                                & "FROM MasterDetails" & filterQuery & " ORDER BY MasterDetails.Datum")
                        ' This list names the date and time columns handed to the fill routine
                        ' along with the table.
                        Dim str As String = "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime"

                        ' Every month's pass passes the same dtMasterDetails, so all files are
                        ' filled into one table.
                        subReportDatabaseFill_With_UTC_DateTime(dtMasterDetails, str, gaccdaMaster, Nothing)
                    Next
                Case Else

                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.LateMark, MasterDetails.HalfDay, MasterDetails.WeeklyOff, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork " _
                                  & "FROM MasterDetails" & filterQuery & " ORDER BY MasterDetails.Datum")
                    Dim str As String = "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime"

                    ' The SQL branch passes gsqldaMaster and relies on the fnSetdaMaster call just
                    ' before it to have set up that adapter.
                    subReportDatabaseFill_With_UTC_DateTime(dtMasterDetails, str, Nothing, gsqldaMaster)
            End Select
            Return dtMasterDetails
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same flow and filters as fnTAMasterReport. Only the selected column set differs.
    ''' </summary>
    Friend Function fnTAMasterShiftReport(ByVal strReportData As String) As DataTable

        Try
            Dim allData() As String = Split(strReportData, "|")
            Dim dataSelection As String = allData(0)
            Dim allUsers As String = allData(3)
            Dim DateFrom As DateTime = DateTime.ParseExact(allData(10), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim DateTo As DateTime = DateTime.ParseExact(allData(11), "M/d/yyyy", CultureInfo.InvariantCulture)
            Dim dtMasterDetails As New DataTable
            Dim monthsList As New List(Of String)
            Dim filterQuery As String

            dtMasterDetails.TableName = "MasterDetails"

            monthsList = fnCreateListOfMonths(DateFrom, DateTo)

            Select Case gstrDBType
                Case "Access"
                    If monthsList.Count = 0 Then
                        Return Nothing
                    End If
                Case Else

            End Select

            Select Case gstrDBType
                Case "Access"
                    filterQuery = " WHERE MasterDetails.Datum BETWEEN #" & DateFrom.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & DateTo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
                Case Else
                    filterQuery = " WHERE MasterDetails.Datum BETWEEN '" & DateFrom.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & DateTo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End Select


            If dataSelection = "User" Then
                Select Case allUsers(0).ToString
                    Case "0"
                    Case Else
                        filterQuery &= " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(allUsers) & "))"
                End Select
            End If

            Select Case gstrDBType
                Case "Access"

                    For Each strMonth As String In monthsList
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMonth & ";" & _
                        "Jet OLEDB:Database Password=<password>"

                        ' Compared with the master report, LateMark and WeeklyOff are dropped and
                        ' Shift is added, so report layouts bound to this table expect these
                        ' eleven columns.
                        fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.HalfDay, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork, MasterDetails.Shift " _
                                                & "FROM MasterDetails" & filterQuery & " ORDER BY MasterDetails.Datum")
                        Dim str As String = "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime"

                        subReportDatabaseFill_With_UTC_DateTime(dtMasterDetails, str, gaccdaMaster, Nothing)
                    Next
                Case Else

                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.HalfDay, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork, MasterDetails.Shift " _
                                  & "FROM MasterDetails" & filterQuery & " ORDER BY MasterDetails.Datum")
                    Dim str As String = "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime"

                    subReportDatabaseFill_With_UTC_DateTime(dtMasterDetails, str, Nothing, gsqldaMaster)
            End Select
            Return dtMasterDetails
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    'keeps only whole-number ids of a comma separated list, for use in SQL IN lists
    Private Function fnSqlSafeIdList(ByVal strIds As String) As String
        Dim ids As New List(Of String)
        For Each strId As String In Split(strIds, ",")
            Dim lngId As Long
            ' Each piece is trimmed and kept only if it parses as a Long, then written back in
            ' invariant form. For example, " 12, x,007" yields the ids 12 and 7.
            If Long.TryParse(Trim(strId), NumberStyles.Integer, CultureInfo.InvariantCulture, lngId) Then ids.Add(lngId.ToString(CultureInfo.InvariantCulture))
        Next
        ' If no piece parses, the result is an empty string, which leaves nothing inside an IN
        ' list.
        Return Join(ids.ToArray, ",")
    End Function

#End Region

End Module
