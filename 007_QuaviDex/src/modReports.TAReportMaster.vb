' Builds the data behind two reports, a per-day detail report and a master summary. Each one
' filters the in-memory user, department and event tables, queries either one Access database per
' month or a single SQL Server connection, and hands the module-level gdsReport to subShowReport
' along with gstrReport and the title globals. The detail path has a fixed order. It reads
' Raboteno rows with their day columns renamed to report positions, merges a second month with
' subSpoiTabeliRaboteno, then totals and prunes rows with subPresmetajRabotenoTotal. The Client
' variants repeat the merge and total on a DataSet passed in, leaving gdsReport untouched.
Imports System.Globalization

Partial Module modReports

    ''' <summary>
    ''' Builds the detailed per-day report. strReport is split on "|": [0] is "User" or any other
    ''' value for departments, [1] is the include flag, [3] holds user ids, [4] department ids and
    ''' [5] exception codes, all comma separated. A failing statement stops the report and the error
    ''' is logged.
    ''' </summary>
    Friend Sub subTAReport(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        ' Any failing line below jumps to ErrTAReport, so a failure skips every later step,
        ' including subShowReport, and the caller gets no error back.
        On Error GoTo ErrTAReport

        Dim strFilter As String
        Dim strRaboteno As String
        Dim dcolTemp As DataColumn
        Dim dvTemp As DataView

        ' Index 2 is never read. Fewer than six fields makes one of the reads below throw and go
        ' to the error handler.
        Dim strReportSettings() As String = Split(strReport, "|")
        Dim strReportType As String = strReportSettings(0) 'User ili Department
        ' The string is converted implicitly, so "True" and "False" (or numeric text) work and
        ' other text raises an error.
        Dim boolIncludeNonRaboteni As Boolean = strReportSettings(1)
        Dim strRegularChoice As String = strReportSettings(3)
        Dim strWeeklyChoice As String = strReportSettings(4)
        Dim strExceptionChoice As String = strReportSettings(5)

        'If the period is a month or longer, limit dateTo to one month after dateFrom
        If dateFrom.Date.AddMonths(1) <= dateTo.Date Then
            ' Example: dateFrom 15 Mar and dateTo 20 Apr gives 15 Apr <= 20 Apr, so dateTo becomes
            ' 14 Apr. A report therefore never spans more than two calendar months or 31 days,
            ' which the D1..D31 columns below rely on.
            dateTo = dateFrom.AddMonths(1).AddDays(-1)
        End If

        'Get table of months needed for report for selected period
        Dim lstDatabases As New List(Of String)
        ' The entries are used as Access data sources: item 0 for the query over dateFrom's month
        ' and item 1, when present, for dateTo's month.
        lstDatabases = fnCreateListOfMonths(dateFrom, dateTo)

        Select Case gstrDBType
            Case "Access"
                ' On Access an empty list ends the report quietly, with nothing shown and nothing
                ' logged.
                If lstDatabases.Count = 0 Then Exit Sub
        End Select

        ' gstrReport and a fresh gdsReport are module state read later by subShowReport. Starting
        ' a new DataSet lets the fixed table names below be added without clashing with an earlier
        ' report.
        gstrReport = "crTADetailed.rpt"
        gdsReport = New DataSet

        ' strFilter is a DataView row filter on gdtUsers, while strRaboteno is a SQL WHERE
        ' fragment for the Raboteno query. An empty strRaboteno means no restriction at all.
        strFilter = "(FCard = 0)"
        strRaboteno = ""

        Dim strDepartmentFilter As String = ""

        Select Case strReportType
            Case "User"
                ' Only the first character is tested, so "0" selects all users. An empty choice
                ' string makes this index throw and go to ErrTAReport.
                Select Case strRegularChoice(0).ToString
                    Case "0"
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TAAllUsersReport" & Jazik) + vbCrLf + Format(dateFrom, "d/M/yyyy") + " - " + Format(dateTo, "d/M/yyyy")
                    Case Else
                        ' The same id list narrows both the in-memory Users table and the Raboteno
                        ' rows fetched from the database.
                        strFilter = strFilter + " AND (RedBr IN (" & strRegularChoice & "))"
                        strRaboteno = " WHERE Raboteno.Korisnik IN (" & fnSafeIdList(strRegularChoice) & ")"
                        Dim strarrUsers() As String = Split(strRegularChoice, ",")
                        Dim strarrListOfSelectedUsers As New List(Of String)
                        For Each strUserID In strarrUsers
                            ' Rows.Find needs a primary key on gdtUsers. CInt makes a non-numeric
                            ' id raise an error, and ids with no matching row are left out of the
                            ' title.
                            Dim dtrTemp As DataRow = gdtUsers.Rows.Find(CInt(strUserID))
                            If Not (dtrTemp Is Nothing) Then strarrListOfSelectedUsers.Add(dtrTemp.Item("Name").ToString)
                        Next
                        ' A comma decides the wording. Example: "5" gets the single-user title and
                        ' "5,8" gets the multi-user title with both names.
                        If strRegularChoice.Contains(",") Then
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAUsersReport" & Jazik) + " - " +
                                Join(strarrListOfSelectedUsers.ToArray(), ",") + vbCrLf +
                                Format(dateFrom, "d/M/yyyy") + " - " + Format(dateTo, "d/M/yyyy")
                        Else
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TASingleUserReport" & Jazik) + " - " +
                                Join(strarrListOfSelectedUsers.ToArray(), ",") + vbCrLf +
                                Format(dateFrom, "d/M/yyyy") + " - " + Format(dateTo, "d/M/yyyy")
                        End If

                End Select
            Case Else 'Department
                ' In the department branch this field holds department ids.
                Select Case strWeeklyChoice(0).ToString

                    Case "0"
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TADepartmentReport" & Jazik) + ": " +
                            My.Resources.ResourceManager.GetString("AllDepartments" & Jazik) + vbCrLf +
                            Format(dateFrom, "d/M/yyyy") + " - " + Format(dateTo, "d/M/yyyy")
                    Case Else
                        ' Users are narrowed by their Department column and the Department table
                        ' by RedBr. The Raboteno query is not narrowed here, so it covers every
                        ' user.
                        strFilter = strFilter + " AND (Department IN (" & strWeeklyChoice & "))"
                        strDepartmentFilter = "RedBr IN (" & strWeeklyChoice & ")"
                        Dim strarrDepartments() As String = Split(strWeeklyChoice, ",")
                        Dim strarrListOfSelectedDepartments As New List(Of String)
                        For Each strDepartmentId In strarrDepartments
                            Dim dtrTemp As DataRow = gdtDepartments.Rows.Find(CInt(strDepartmentId))
                            If Not (dtrTemp Is Nothing) Then strarrListOfSelectedDepartments.Add(dtrTemp.Item("Name").ToString)
                        Next
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TADepartmentReport" & Jazik) + " - " +
                                Join(strarrListOfSelectedDepartments.ToArray(), ",") + vbCrLf +
                                Format(dateFrom, "d/M/yyyy") + " - " + Format(dateTo, "d/M/yyyy")
                End Select
        End Select

        ' When the flag is off, no Kod restriction is added. When it is on with codes given, the
        ' codes either start the WHERE clause or are ANDed onto the user restriction.
        If boolIncludeNonRaboteni Then  'Ako e vistina togas ne vkluci gi site ne rabotenite, list bi bilo
            If strExceptionChoice.Length > 0 Then 'Pokazi gi samo tie koi imaat del od report-ot
                If strRaboteno.Length = 0 Then 'Ako e User or Department so All staff vo raboteno ima zapisi za site raboteni, a za Users mozhe da ima aktivnosti za ne raboteni. Zatoa vadi gi site Users
                    strRaboteno = " WHERE Raboteno.Kod IN (" + fnSafeIdList(strExceptionChoice) + ")"
                Else
                    strRaboteno = strRaboteno + " AND Raboteno.Kod IN (" + fnSafeIdList(strExceptionChoice) + ")" 'Vo raboteno ima podatoci od site tipovi-kako Izuzetoci, za Zatoa zememi gi samo onie od izuzetoci
                End If
            Else 'Pokazi gi site
                'ne dodavaj prasanje za ovie koi ne "rabotele nekoj od izuzetocite"
            End If
        End If

        ' ToTable with distinct set to False copies only the listed columns of the rows that pass
        ' strFilter, under the table names the report uses.
        dvTemp = New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
        'Izvadi gi site rabotenici od DB
        gdsReport.Tables.Add(dvTemp.ToTable("Users", False, "Name", "RedBr", "Workgroup", "Detail1", "Department"))

        ' An empty strDepartmentFilter (all departments, or a user report) copies every
        ' department.
        dvTemp = New DataView(gdtDepartments, strDepartmentFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvTemp.ToTable("Department", False, "Name", "RedBr"))

        dvTemp = New DataView(gdtWorkgroups, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvTemp.ToTable("Workgroups", False, "Name", "RedBr"))

        ' This runs before gdtTAEvents is viewed on the next line.
        subFillDatasetWith_TAEvents(Jazik)
        ' Only events with RedBr from 30 to 40 inclusive are copied.
        dvTemp = New DataView(gdtTAEvents, "RedBr > 29 AND RedBr < 41", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvTemp.ToTable("TAEvents1", False, "RedBr", "L" + Jazik))
        ' Renaming the column "L" & Jazik to Description gives the report the same column name
        ' whatever the language.
        gdsReport.Tables("TAEvents1").Columns("L" + Jazik).ColumnName = "Description"

        Select Case gstrDBType
            Case "Access"
                ' The first month's database answers the first query.
                gaccConnectionNastani.ConnectionString = _
                "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lstDatabases(0) & ";Jet OLEDB:Database Password=<db-password>"
                Dim strD As String = ""
                Dim i1 As Date = dateFrom
                Dim ij As Integer = 1
                Do
                    ' Each report position ij takes the column for that calendar day. Example: 28
                    ' Jan to 3 Feb gives D28 AS D1 through D31 AS D4; at 1 Feb the month test
                    ' stops the loop and ij ends at 5, the first free position.
                    strD = strD + ", Raboteno.D" & i1.Day.ToString & " AS D" & ij.ToString
                    i1 = i1.AddDays(1)
                    ij = ij + 1
                Loop While i1.Month <= dateFrom.Month AndAlso i1.Date <= dateTo.Date AndAlso i1.Year <= dateFrom.Year
                subSetdaNastani("SELECT  Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & strD & " FROM Raboteno" & strRaboteno) 'Bitno za ne rabotenite kodovi ima stavka za sekoj den vo mesecot, a ne za sekoj regularen kod vo DB!!!
                ' The fill uses gaccdaNastani, so subSetdaNastani has to prepare that adapter
                ' first.
                gaccdaNastani.Fill(gdsReport, "Raboteno")
                ' Total is a string because subPresmetajRabotenoTotal writes either "h:mm" text or
                ' a plain number into it.
                gdsReport.Tables("Raboteno").Columns.Add("Total", Type.GetType("System.String"))
                For z = 1 To 31
                    dcolTemp = gdsReport.Tables("Raboteno").Columns("D" + z.ToString)
                    ' Every D1..D31 has to exist so later code can write to them. In the 28 Jan
                    ' example, D5..D7 are created here and then filled by the merge with 1..3 Feb.
                    If dcolTemp Is Nothing Then gdsReport.Tables("Raboteno").Columns.Add("D" + z.ToString, Type.GetType("System.Int32")) 'inaku vcituva kako string a moese treba da vrakja null
                Next
                If lstDatabases.Count = 2 Then
                    gaccConnectionNastani.ConnectionString = _
                    "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lstDatabases(1) & ";Jet OLEDB:Database Password=<db-password>"
                    ' The second month's columns start at D1 and keep their own day numbers, so
                    ' subSpoiTabeliRaboteno moves them to positions starting at ij.
                    subSetdaNastani("SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dateTo) & " FROM Raboteno" & strRaboteno)
                    gaccdaNastani.Fill(gdsReport, "RabotenoTo")

                    ' ij is the first report position after the first month's days, 5 in the
                    ' example above.
                    subSpoiTabeliRaboteno(ij, dateTo)
                End If
            Case Else
                Dim strD As String = ""
                Dim i1 As Date = dateFrom
                Dim ij As Integer = 1
                Do
                    strD = strD + ", Raboteno.D" & i1.Day.ToString & " AS D" & ij.ToString
                    i1 = i1.AddDays(1)
                    ij = ij + 1
                Loop While i1.Month <= dateFrom.Month AndAlso i1.Date <= dateTo.Date AndAlso i1.Year <= dateFrom.Year
                ' Both months come from one Raboteno table over gsqlConnection. The WHERE fragment
                ' goes through fnAddSQLFilterPrvMesec with dateFrom here and through
                ' fnAddSQLFilterVtorMesec with dateTo for the second query.
                Dim sdaNastani As New SqlClient.SqlDataAdapter("SELECT Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & strD & " FROM Raboteno" & fnAddSQLFilterPrvMesec(strRaboteno, dateFrom), gsqlConnection)
                sdaNastani.Fill(gdsReport, "Raboteno")
                gdsReport.Tables("Raboteno").Columns.Add("Total", Type.GetType("System.String"))
                For z = 1 To 31
                    dcolTemp = gdsReport.Tables("Raboteno").Columns("D" + z.ToString)
                    If dcolTemp Is Nothing Then gdsReport.Tables("Raboteno").Columns.Add("D" + z.ToString, Type.GetType("System.Int32")) 'inaku vcituva kako string a moese treba da vrakja null
                Next
                ' Because dateTo was capped, a different month means exactly two months, including
                ' December to January.
                If dateFrom.Month <> dateTo.Month Then
                    ' The same adapter is reused with new command text and fills a separate
                    ' RabotenoTo table for the merge.
                    sdaNastani.SelectCommand.CommandText = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dateTo) & " FROM Raboteno" & fnAddSQLFilterVtorMesec(strRaboteno, dateTo)
                    sdaNastani.Fill(gdsReport, "RabotenoTo")

                    subSpoiTabeliRaboteno(ij, dateTo)
                End If
        End Select

        ' Totals have to follow the merge so the second month's days are counted before zero rows
        ' are removed.
        subPresmetajRabotenoTotal(dateFrom, dateTo)

        subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Exit Sub
ErrTAReport:
        ' The log holds the method name and Err.Description. Nothing is rethrown.
        subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & Err.Description)
    End Sub

    ''' <summary>
    ''' Returns a column list with a leading comma, ready to follow "Kod". Example: dateTo 3 Feb
    ''' gives ", D1, D2, D3".
    ''' </summary>
    Private Function fnFilterDenoviVtorMesec(ByVal dateTo As Date) As String
        Dim strFilter As String = ""
        For intDen As Integer = 1 To dateTo.Day
            strFilter = strFilter & ", D" & intDen.ToString
        Next
        Return strFilter
    End Function

    ''' <summary>
    ''' Matches each RabotenoTo row to Raboteno on Korisnik, Den and Kod, and writes its day n into
    ''' column D(intDenVoReport + n - 1). Example: intDenVoReport 5 sends day 1 to D5 and day 3 to
    ''' D7.
    ''' </summary>
    Sub subSpoiTabeliRaboteno(ByVal intDenVoReport As Integer, ByVal DateTo As Date)
        Dim dtRaboteno As DataTable = gdsReport.Tables("Raboteno")
        Dim strFind As String
        Dim drOneRabotenoFind() As DataRow
        With gdsReport.Tables("RabotenoTo")
            For Each drRabotenoTo As DataRow In .Rows
                ' The filter is built from the values' text, so the key columns are expected to
                ' hold numbers.
                strFind = "Korisnik = " & drRabotenoTo.Item("Korisnik").ToString & _
                            " AND Den = " & drRabotenoTo.Item("Den").ToString & _
                            " AND Kod = " & drRabotenoTo.Item("Kod").ToString
                drOneRabotenoFind = dtRaboteno.Select(strFind)
                ' With no match, a new row gets the key and only the second month's positions. Its
                ' first-month columns stay DBNull and are skipped when totals are computed.
                If drOneRabotenoFind.Count = 0 Then
                    'Add new row
                    Dim drOneRabotenNew As DataRow = dtRaboteno.NewRow
                    ' The keys are converted with CInt before going into the Raboteno columns.
                    drOneRabotenNew.Item("Korisnik") = CInt(drRabotenoTo.Item("Korisnik"))
                    drOneRabotenNew.Item("Den") = CInt(drRabotenoTo.Item("Den"))
                    drOneRabotenNew.Item("Kod") = CInt(drRabotenoTo.Item("Kod"))
                    For den = 1 To DateTo.Day
                        drOneRabotenNew.Item("D" + (intDenVoReport + den - 1).ToString) = drRabotenoTo.Item("D" & den)
                    Next
                    dtRaboteno.Rows.Add(drOneRabotenNew) 'Ili denovi do 1-vi kraen mesec ili site denovi
                Else
                    'Merge existling row
                    With drOneRabotenoFind(0)
                        For den = 1 To DateTo.Day
                            .Item("D" + (intDenVoReport + den - 1).ToString) = drRabotenoTo.Item("D" & den) 'Ili denovi od prv do kraen na vtor mesec, ili od prviot do tekoviniot den
                        Next
                    End With
                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' The same merge as subSpoiTabeliRaboteno, but on the dsReport passed in, so gdsReport is not
    ''' read or changed.
    ''' </summary>
    Sub subSpoiTabeliRabotenoClient(ByVal intDenVoReport As Integer, ByVal DateTo As Date, ByVal dsReport As DataSet)
        Dim dtRaboteno As DataTable = dsReport.Tables("Raboteno")
        Dim strFind As String
        Dim drOneRabotenoFind() As DataRow
        With dsReport.Tables("RabotenoTo")
            For Each drRabotenoTo As DataRow In .Rows
                strFind = "Korisnik = " & drRabotenoTo.Item("Korisnik").ToString & _
                            " AND Den = " & drRabotenoTo.Item("Den").ToString & _
                            " AND Kod = " & drRabotenoTo.Item("Kod").ToString
                drOneRabotenoFind = dtRaboteno.Select(strFind)
                If drOneRabotenoFind.Count = 0 Then
                    'Add new row
                    Dim drOneRabotenNew As DataRow = dtRaboteno.NewRow
                    drOneRabotenNew.Item("Korisnik") = CInt(drRabotenoTo.Item("Korisnik"))
                    drOneRabotenNew.Item("Den") = CInt(drRabotenoTo.Item("Den"))
                    drOneRabotenNew.Item("Kod") = CInt(drRabotenoTo.Item("Kod"))
                    For den = 1 To DateTo.Day
                        drOneRabotenNew.Item("D" + (intDenVoReport + den - 1).ToString) = drRabotenoTo.Item("D" & den)
                    Next
                    dtRaboteno.Rows.Add(drOneRabotenNew) 'Ili denovi do 1-vi kraen mesec ili site denovi
                Else
                    'Merge existling row
                    With drOneRabotenoFind(0)
                        For den = 1 To DateTo.Day
                            .Item("D" + (intDenVoReport + den - 1).ToString) = drRabotenoTo.Item("D" & den) 'Ili denovi od prv do kraen na vtor mesec, ili od prviot do tekoviniot den
                        Next
                    End With
                End If
            Next
        End With

    End Sub
    Sub subPresmetajRabotenoTotal(ByVal dateFrom As Date, ByVal dateto As Date)
        ' Rows added by the merge are in the Added state, and Delete would remove them from Rows
        ' at once and break the For Each. After AcceptChanges, Delete only marks them, and the
        ' final AcceptChanges removes them.
        gdsReport.Tables("Raboteno").AcceptChanges()
        Dim totalPerDay As Integer
        For Each dr As DataRow In gdsReport.Tables("Raboteno").Rows
            totalPerDay = 0
            ' Reads as many positions as the period has days. Example: 28 Jan to 3 Feb gives
            ' DateDiff 6 + 1 = 7, so D1..D7 are read. The 31-day cap keeps this within the columns
            ' added earlier.
            For den = 1 To CInt(DateDiff(DateInterval.Day, dateFrom.Date, dateto.Date)) + 1
                If Not IsDBNull(dr.Item("D" + den.ToString)) Then
                    totalPerDay = totalPerDay + CInt(dr.Item("D" + den.ToString))
                End If
            Next
            ' Rows whose day values add up to 0, or that hold only DBNull, are dropped from the
            ' report.
            If totalPerDay = 0 Then
                dr.Delete()
            Else
                ' Codes below 2000 get the sum split by 60 into h:mm. Example: 125 gives 125 \ 60
                ' = 2 and 125 - 120 = 5, so "2:05". Higher codes show the plain sum.
                If CInt(dr.Item("Kod")) < 2000 Then
                    dr.Item("Total") = (totalPerDay \ 60).ToString + ":" + Format(totalPerDay - ((totalPerDay \ 60) * 60), "00")
                Else
                    dr.Item("Total") = totalPerDay.ToString
                End If
            End If
        Next
        gdsReport.Tables("Raboteno").AcceptChanges()
    End Sub
    ''' <summary>
    ''' The same totalling and pruning as subPresmetajRabotenoTotal, applied to the dsReport passed
    ''' in.
    ''' </summary>
    Sub subPresmetajRabotenoTotalClient(ByVal dateFrom As Date, ByVal dateto As Date, ByVal dsReport As DataSet)
        dsReport.Tables("Raboteno").AcceptChanges()
        Dim totalPerDay As Integer
        For Each dr As DataRow In dsReport.Tables("Raboteno").Rows
            totalPerDay = 0
            For den = 1 To CInt(DateDiff(DateInterval.Day, dateFrom.Date, dateto.Date)) + 1
                If Not IsDBNull(dr.Item("D" + den.ToString)) Then
                    totalPerDay = totalPerDay + CInt(dr.Item("D" + den.ToString))
                End If
            Next
            If totalPerDay = 0 Then
                dr.Delete()
            Else
                If CInt(dr.Item("Kod")) < 2000 Then
                    dr.Item("Total") = (totalPerDay \ 60).ToString + ":" + Format(totalPerDay - ((totalPerDay \ 60) * 60), "00")
                Else
                    dr.Item("Total") = totalPerDay.ToString
                End If
            End If
        Next
        dsReport.Tables("Raboteno").AcceptChanges()
    End Sub

    ''' <summary>
    ''' Builds the master report from MasterDetails rows between dateFrom and dateTo, without the
    ''' one-month cap used by subTAReport. The date range goes into gstrRepFilter instead of the
    ''' title, and any exception is caught and logged.
    ''' </summary>
    Friend Sub subTAMaster(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        Try
            Dim strSQL As String
            Dim strFilter As String
            Dim strRaboteno As String
            Dim dvUsers As DataView

            Dim strReportSettings() As String = Split(strReport, "|")
            Dim strReportType As String = strReportSettings(0) 'User ili Department
            Dim strRegularChoice As String = strReportSettings(3)
            Dim strWeeklyChoice As String = strReportSettings(4)

            'Get table of months needed for report for selected period
            Dim colDatabasesForMaster As New List(Of String)
            ' On Access every database in this list is queried in turn.
            colDatabasesForMaster = fnCreateListOfMonths(dateFrom, dateTo)

            Select Case gstrDBType
                Case "Access"
                    If colDatabasesForMaster.Count = 0 Then Exit Sub
            End Select


            gstrReport = "crTAMaster.rpt"
            gdsReport = New DataSet

            strFilter = "(FCard = 0)"
            Select Case gstrDBType
                Case "Access"
                    ' Access takes #M/d/yyyy# date literals and SQL Server takes 'yyyy-MM-dd'. The
                    ' invariant culture keeps regional settings from changing either format, and
                    ' BETWEEN includes both ends.
                    strSQL = " WHERE MasterDetails.Datum BETWEEN #" & dateFrom.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & dateTo.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
                Case Else
                    strSQL = " WHERE MasterDetails.Datum BETWEEN '" & dateFrom.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
            End Select
            strRaboteno = ""

            Select Case strReportType
                Case "User"
                    Select Case strRegularChoice(0).ToString
                        Case "0"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAAllUsersMasterReport" & Jazik)
                        Case Else
                            strFilter = strFilter + " AND (RedBr IN (" & strRegularChoice & "))"
                            ' Selected users narrow the MasterDetails query itself, while selected
                            ' departments below only narrow the in-memory Users and Department
                            ' tables.
                            strSQL = strSQL + " AND (MasterDetails.Korisnik IN (" & fnSafeIdList(strRegularChoice) & "))"
                            Dim strarrUsers() As String = Split(strRegularChoice, ",")
                            Dim strarrListOfSelectedUsers As New List(Of String)
                            For Each strUserID In strarrUsers
                                Dim dtrTemp As DataRow = gdtUsers.Rows.Find(CInt(strUserID))
                                If Not (dtrTemp Is Nothing) Then strarrListOfSelectedUsers.Add(dtrTemp.Item("Name").ToString)
                            Next
                            If strRegularChoice.Contains(",") Then
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TAUsersMasterReport" & Jazik) + " - " +
                                Join(strarrListOfSelectedUsers.ToArray(), ",")
                            Else
                                gstrReportTitle = My.Resources.ResourceManager.GetString("TASingleUserMasterReport" & Jazik) + " - " +
                                Join(strarrListOfSelectedUsers.ToArray(), ",")
                            End If

                    End Select
                Case Else 'Department
                    Select Case strWeeklyChoice(0).ToString
                        Case "0"
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAMasterDepartmentReport" & Jazik) + ": " + My.Resources.ResourceManager.GetString("AllDepartments" & Jazik)
                        Case Else
                            strFilter = strFilter + " AND (Department IN (" & strWeeklyChoice & "))"
                            ' Here strRaboteno is a DataView filter on departments, not a SQL
                            ' fragment as in subTAReport.
                            strRaboteno = "RedBr IN (" & strWeeklyChoice & ")"
                            Dim strarrDepartments() As String = Split(strWeeklyChoice, ",")
                            Dim strarrListOfSelectedDepartments As New List(Of String)
                            For Each strDepartmentId In strarrDepartments
                                Dim dtrTemp As DataRow = gdtDepartments.Rows.Find(CInt(strDepartmentId))
                                If Not (dtrTemp Is Nothing) Then strarrListOfSelectedDepartments.Add(dtrTemp.Item("Name").ToString)
                            Next
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAMasterDepartmentReport" & Jazik) + " - " +
                                Join(strarrListOfSelectedDepartments.ToArray(), ",")
                    End Select
            End Select

            ' gstrRepFilter carries the period text separately from gstrReportTitle.
            gstrRepFilter = Format(dateFrom, "d/M/yyyy") + " - " + Format(dateTo, "d/M/yyyy")

            ' Three identically filtered copies of events with RedBr from 200 to 204 are added
            ' under different table names, each with the language column renamed to Opis.
            dvUsers = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dvUsers.ToTable("WOff", False, "RedBr", "L" + Jazik))
            gdsReport.Tables("WOff").Columns("L" + Jazik).ColumnName = "Opis"
            dvUsers = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dvUsers.ToTable("OpisHalfDay", False, "RedBr", "L" + Jazik))
            gdsReport.Tables("OpisHalfDay").Columns("L" + Jazik).ColumnName = "Opis"
            dvUsers = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dvUsers.ToTable("Absent", False, "RedBr", "L" + Jazik))
            gdsReport.Tables("Absent").Columns("L" + Jazik).ColumnName = "Opis"
            dvUsers = New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dvUsers.ToTable("Users", False, "Name", "RedBr", "Detail1", "Detail2", "Department"))
            dvUsers = New DataView(gdtDepartments, strRaboteno, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dvUsers.ToTable("Department", False, "Name", "RedBr"))
            ' The table starts empty, and each fill below adds its rows to it.
            gdsReport.Tables.Add("MasterDetails")
            Select Case gstrDBType
                Case "Access"
                    ' Each monthly database gets the same strSQL, so rows from all the months
                    ' collect in one MasterDetails table ordered by Datum within each fill.
                    For Each ldbMonth As String In colDatabasesForMaster
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ldbMonth & ";Jet OLEDB:Database Password=<db-password>"
                        Call fnSetdaMaster("SELECT MasterDetails.Korisnik," & _
                                        " MasterDetails.Datum, MasterDetails.SmenaStart," & _
                                        " MasterDetails.SmenaStop, MasterDetails.InTime," & _
                                        " MasterDetails.OutTime, MasterDetails.LateMark," & _
                                        " MasterDetails.HalfDay, MasterDetails.WeeklyOff," & _
                                        " MasterDetails.Absent, MasterDetails.LateWorking," & _
                                        " MasterDetails.TotalWork" & _
                                        " FROM MasterDetails" & strSQL & _
                                        " ORDER BY MasterDetails.Datum")
                        ' fnSetdaMaster is called first with the query, then the fill gets the
                        ' table, the listed date-time columns and the Access adapter, with Nothing
                        ' for the SQL one.
                        subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", gaccdaMaster, Nothing)
                    Next
                Case Else
                    Call fnSetdaMaster("SELECT MasterDetails.Korisnik," & _
                                    " MasterDetails.Datum, MasterDetails.SmenaStart," & _
                                    " MasterDetails.SmenaStop, MasterDetails.InTime," & _
                                    " MasterDetails.OutTime, MasterDetails.LateMark," & _
                                    " MasterDetails.HalfDay, MasterDetails.WeeklyOff," & _
                                    " MasterDetails.Absent, MasterDetails.LateWorking," & _
                                    " MasterDetails.TotalWork" & _
                                    " FROM MasterDetails" & strSQL & _
                                    " ORDER BY MasterDetails.Datum")
                    ' The SQL Server path makes one fill with gsqldaMaster and passes Nothing for
                    ' the Access adapter.
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", Nothing, gsqldaMaster)
            End Select
            subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)

        Catch ex As Exception
            ' Only ex.Message is logged. The exception is not rethrown, so the caller cannot tell
            ' the report failed.
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

End Module
