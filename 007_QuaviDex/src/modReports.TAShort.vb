' Builds the data for the short time-attendance report and holds helpers that total and merge the
' shift table. subTAShort reads a pipe-separated report spec and caps the date range at one month.
' It copies the filtered users, departments and workgroups into the shared gdsReport and loads
' per-day Raboteno values from Access month files or a SQL Server connection. When the range runs
' into a second month, those days are appended through subSpoiTabeliRaboteno; the method then sums
' each user's days per code into the TAShort table and passes the dataset to subShowReport. The
' shift totals count only days already in the D columns, so SmeniTo has to be merged into Smeni
' before totalling.
Partial Module modReports

#Region "TAShort"

    ''' <summary>
    ''' strReport is split on "|": item 0 picks user or department mode, item 1 the details flag,
    ''' items 3, 4 and 6 the user, department and Den id lists. Jazik is appended to every resource
    ''' name, so it selects the language variant of each title string.
    ''' </summary>
    Friend Sub subTAShort(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        ' Any runtime error jumps to ErrTAShort, which only writes a log line, so no report is
        ' shown for that call.
        On Error GoTo ErrTAShort
        Dim intBrZapisi As Integer
        Dim strReportDetails() As String = Split(strReport, "|")
        Dim strReportType As String = strReportDetails(0)
        Dim blnShowDetails As Boolean = strReportDetails(1)
        Dim strCriteria2 As String = fnSafeIdList(strReportDetails(3))
        Dim strCriteria3 As String = fnSafeIdList(strReportDetails(4))
        Dim strCriteria5 As String = fnSafeIdList(strReportDetails(6))
        ' Caps the range at one month: from 15/3 to 20/5, 15/4 is not after 20/5, so dateTo
        ' becomes 14/4. A range shorter than a month is left as given.
        Dim dateMonthEnd As Date = dateFrom.Date
        If dateMonthEnd.AddMonths(1) <= dateTo.Date Then
            dateMonthEnd = dateFrom.AddMonths(1)
            dateTo = dateMonthEnd.AddDays(-1)
        End If
        Dim strMonths As New List(Of String)
        strMonths = fnCreateListOfMonths(dateFrom, dateTo)
        Select Case gstrDBType
            Case "Access"
                ' With the Access store, no month file for the range means there is nothing to
                ' read, so the method returns without building or showing a report.
                If strMonths.Count = 0 Then Exit Sub
        End Select
        gstrReport = "crTAShort.rpt"
        gdsReport = New DataSet
        ' Users with a non-zero FCard are always excluded; the user or department filter below is
        ' ANDed onto this.
        Dim strFilter As String = "(FCard = 0)"
        Dim strSelect As String = ""
        Dim strSelectDept As String = ""
        Select Case strReportType
            Case "User"
                ' An id list whose first character is "0" means all users: the title changes and
                ' no filter is added.
                Select Case strCriteria2.Chars(0)
                    Case "0"
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TAAllUsersReport" & Jazik) & ControlChars.NewLine & Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
                    Case Else
                        strFilter = strFilter & " AND (RedBr IN (" & strCriteria2 & "))"
                        strSelect = " WHERE Raboteno.Korisnik IN (" & strCriteria2 & ")"
                        Dim strKorisnici() As String = Split(strCriteria2, ",")
                        Dim lstKorisnici As New List(Of String)
                        For Each strKor As String In strKorisnici
                            ' Rows.Find needs a primary key on gdtUsers; ids with no matching row
                            ' are left out of the title but stay in the filters.
                            Dim drKor As DataRow = gdtUsers.Rows.Find(CInt(strKor))
                            If Not drKor Is Nothing Then
                                lstKorisnici.Add(drKor("Name").ToString)
                            End If
                        Next
                        ' A comma in the list chooses the plural title; a single id gets the
                        ' single-user title.
                        If strCriteria2.Contains(",") Then
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TAUsersReport" & Jazik) & " - " & Join(lstKorisnici.ToArray, ",") & ControlChars.NewLine & Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
                        Else
                            gstrReportTitle = My.Resources.ResourceManager.GetString("TASingleUserReport" & Jazik) & " - " & Join(lstKorisnici.ToArray, ",") & ControlChars.NewLine & Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
                        End If
                End Select
            Case Else
                Select Case strCriteria3.Chars(0)
                    Case "0"
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TADepartmentReport" & Jazik) & ": " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik) & ControlChars.NewLine & Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
                    Case Else
                        strFilter = strFilter & " AND (Department IN (" & strCriteria3 & "))"
                        ' With all departments selected, strSelectDept stays empty, and the
                        ' DataView below keeps every department.
                        strSelectDept = "RedBr IN (" & strCriteria3 & ")"
                        Dim strDepartments() As String = Split(strCriteria3, ",")
                        Dim lstDepartments As New List(Of String)
                        For Each strDept As String In strDepartments
                            Dim drDept As DataRow = gdtDepartments.Rows.Find(CInt(strDept))
                            If Not drDept Is Nothing Then
                                lstDepartments.Add(drDept("Name").ToString)
                            End If
                        Next
                        gstrReportTitle = My.Resources.ResourceManager.GetString("TADepartmentReport" & Jazik) & " - " & Join(lstDepartments.ToArray, ",") & ControlChars.NewLine & Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
                End Select
        End Select
        ' The Den filter applies only when details are requested and the list is not the literal
        ' "NULL"; it is ANDed onto a user filter when one exists.
        If blnShowDetails Then
            If strCriteria5 <> "NULL" Then
                If strSelect.Length = 0 Then
                    strSelect = " WHERE Raboteno.Den IN (" & strCriteria5 & ")"
                Else
                    strSelect = strSelect & " AND Raboteno.Den IN (" & strCriteria5 & ")"
                End If
            End If
        End If
        ' ToTable copies only the listed columns into new tables in gdsReport, so the global
        ' tables are not changed.
        Dim dvView As New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvView.ToTable("Users", False, New String() {"Name", "RedBr", "Workgroup", "Detail1", "Department"}))
        dvView = New DataView(gdtDepartments, strSelectDept, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvView.ToTable("Department", False, New String() {"Name", "RedBr"}))
        dvView = New DataView(gdtWorkgroups, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvView.ToTable("Workgroups", False, New String() {"Name", "RedBr"}))
        Call subFillDatasetWith_TAEvents(Jazik)
        Dim dtRaboteno As DataTable
        Select Case gstrDBType
            Case "Access"
                ' strMonths holds Access data source paths; item 0 is the file for dateFrom's
                ' month.
                gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMonths(0) & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                Dim strDays As String = ""
                Dim dateDen As Date = dateFrom
                Dim i As Integer = 1
                ' Renames the first month's day columns to report positions starting at 1: from
                ' 15/3 it emits D15 AS D1 up to D31 AS D17 and stops at 1/4, leaving i = 18, the
                ' first free position. The year test stops a December range at 1 January.
                Do
                    strDays = strDays & ", Raboteno.D" & dateDen.Day.ToString & " AS D" & i.ToString
                    dateDen = dateDen.AddDays(1)
                    i += 1
                Loop While dateDen.Month <= dateFrom.Month AndAlso dateDen.Date <= dateTo.Date AndAlso dateDen.Year <= dateFrom.Year
                subSetdaNastani("SELECT  Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & strDays & " FROM Raboteno" & strSelect)
                gaccdaNastani.Fill(gdsReport, "Raboteno")
                Dim k As Integer = 1
                ' Ensures D1 to D31 exist even when fewer days were selected, so the summing loop
                ' can read any D column up to intBrZapisi.
                Do
                    If gdsReport.Tables("Raboteno").Columns("D" & k.ToString) Is Nothing Then
                        gdsReport.Tables("Raboteno").Columns.Add("D" & k.ToString, Type.GetType("System.Int32"))
                    End If
                    k += 1
                Loop While k <= 31
                dtRaboteno = gdsReport.Tables("Raboteno")
                ' A second file means the range crosses a month; its rows go into RabotenoTo and
                ' are merged into Raboteno starting at column D(i).
                If strMonths.Count = 2 Then
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMonths(1) & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    subSetdaNastani("SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dateTo) & " FROM Raboteno" & strSelect)
                    gaccdaNastani.Fill(gdsReport, "RabotenoTo")
                    subSpoiTabeliRaboteno(i, dateTo)
                End If
            Case Else
                Dim strDays As String = ""
                Dim dateDen As Date = dateFrom
                Dim i As Integer = 1
                Do
                    strDays = strDays & ", Raboteno.D" & dateDen.Day.ToString & " AS D" & i.ToString
                    dateDen = dateDen.AddDays(1)
                    i += 1
                Loop While dateDen.Month <= dateFrom.Month AndAlso dateDen.Date <= dateTo.Date AndAlso dateDen.Year <= dateFrom.Year
                ' The SQL path keeps every month in one Raboteno table, so fnAddSQLFilterPrvMesec
                ' adds the first month's condition to the user and Den filter.
                Dim sqlDaAbsence As New SqlClient.SqlDataAdapter("SELECT Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & strDays & " FROM Raboteno" & fnAddSQLFilterPrvMesec(strSelect, dateFrom), gsqlConnection)
                sqlDaAbsence.Fill(gdsReport, "Raboteno")
                ' Total exists only on the SQL path; the Access table has no such column.
                gdsReport.Tables("Raboteno").Columns.Add("Total", Type.GetType("System.String"))
                Dim k As Integer = 1
                Do
                    If gdsReport.Tables("Raboteno").Columns("D" & k.ToString) Is Nothing Then
                        gdsReport.Tables("Raboteno").Columns.Add("D" & k.ToString, Type.GetType("System.Int32"))
                    End If
                    k += 1
                Loop While k <= 31
                dtRaboteno = gdsReport.Tables("Raboteno")
                If dateFrom.Month <> dateTo.Month Then
                    ' The same adapter is reused with a new command to load the second month's
                    ' days into RabotenoTo.
                    sqlDaAbsence.SelectCommand.CommandText = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec(dateTo) & " FROM Raboteno" & fnAddSQLFilterVtorMesec(strSelect, dateTo)
                    sqlDaAbsence.Fill(gdsReport, "RabotenoTo")
                    subSpoiTabeliRaboteno(i, dateTo)
                End If
        End Select
        ' Inclusive day count: 15/3 to 14/4 gives 30 + 1 = 31, the number of D columns to sum.
        intBrZapisi = DateDiff(DateInterval.Day, dateFrom.Date, dateTo.Date) + 1
        gdsReport.Tables.Add("TAShort")
        Dim dtTAShort As DataTable = gdsReport.Tables("TAShort")
        ' One Int32 column per time name in strVreminja and per absence name in
        ' strVreminjaOdsastva, which the Kod values index below.
        dtTAShort.Columns.Add("Den", Type.GetType("System.Int32"))
        For i = 0 To strVreminja.Length - 1
            dtTAShort.Columns.Add(strVreminja(i), Type.GetType("System.Int32"))
        Next
        For i = 0 To strVreminjaOdsastva.Length - 1
            dtTAShort.Columns.Add(strVreminjaOdsastva(i), Type.GetType("System.Int32"))
        Next
        Dim drTAShort As DataRow
        For Each drUsers As DataRow In gdsReport.Tables("Users").Rows
            For i = 32 To 34 + 1
                ' Gathers this user's Raboteno rows for one Den value; rows for several codes fill
                ' different columns of one TAShort row.
                Dim drRaboteno() As DataRow = dtRaboteno.Select("Korisnik = " & drUsers("RedBr").ToString & " AND Den = " & i.ToString)
                If drRaboteno.Length > 0 Then
                    drTAShort = dtTAShort.NewRow
                    drTAShort("Korisnik") = CInt(drUsers("RedBr"))
                    drTAShort("Den") = i
                    For Each drOne As DataRow In drRaboteno

                        Dim intCurrent As Integer
                        intCurrent = 0
                        ' Sums the day columns across the range, skipping DBNull, so an empty day
                        ' adds nothing.
                        For j = 1 To intBrZapisi
                            If Not IsDBNull(drOne("D" & j.ToString)) Then
                                intCurrent = intCurrent + CInt(drOne("D" & j.ToString))
                            End If
                        Next
                        ' Codes below 2000 index strVreminja directly; higher codes are offset by
                        ' 2001, so Kod 2003 fills strVreminjaOdsastva(2).
                        If CInt(drOne("Kod")) < 2000 Then
                            drTAShort(strVreminja(CInt(drOne("Kod")))) = intCurrent
                        Else
                            drTAShort(strVreminjaOdsastva(CInt(drOne("Kod")) - 2001)) = intCurrent
                        End If
                    Next
                    dtTAShort.Rows.Add(drTAShort)
                End If
            Next

        Next
        ' Only the local reference is cleared; the table stays in gdsReport for the report.
        dtTAShort = Nothing
        Call subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Exit Sub
ErrTAShort:
        subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & Err.Description)
    End Sub

    ''' <summary>
    ''' Keeps only the comma-separated items that parse as Integer and rejoins them in canonical
    ''' form: "3,abc,07" becomes "3,7".
    ''' </summary>
    Private Function fnSafeIntegerList(ByVal strList As String) As String
        Dim lstValues As New List(Of String)
        For Each strValue As String In Split(strList, ",")
            Dim intValue As Integer
            If Integer.TryParse(strValue, intValue) Then
                lstValues.Add(intValue.ToString)
            End If
        Next
        Return Join(lstValues.ToArray, ",")
    End Function

#End Region 'TAShort


#Region "Shift"

    ''' <summary>
    ''' Adds per-user present and absent day counts to gdsReport's Smeni table; its D1 to Dn columns
    ''' must already cover the whole range.
    ''' </summary>
    Private Sub subPresmetajSmeniTotal(ByVal dateFrom As Date, ByVal dateTo As Date)
        Dim dtReport As DataTable
        dtReport = gdsReport.Tables("Smeni")
        dtReport.Columns.Add("TotalAbsent", Type.GetType("System.Int32"))
        dtReport.Columns.Add("TotalPresent", Type.GetType("System.Int32"))
        ' Inclusive span: a 10-day range with 7 days above zero gives TotalPresent 7 and
        ' TotalAbsent 3. DBNull, zero and negative days all count as absent.
        Dim intMaxDen As Integer = DateDiff(DateInterval.Day, dateFrom.Date, dateTo.Date) + 1
        For Each drReport As DataRow In dtReport.Rows
            Dim intTotalPresent As Integer = 0
            For i = 1 To intMaxDen
                If Not IsDBNull(drReport("D" & i.ToString)) Then
                    If CInt(drReport("D" & i.ToString)) > 0 Then
                        intTotalPresent = intTotalPresent + 1
                    End If
                End If
            Next
            drReport("TotalPresent") = intTotalPresent
            drReport("TotalAbsent") = intMaxDen - intTotalPresent
        Next
    End Sub

    ''' <summary>
    ''' Same totals as subPresmetajSmeniTotal, but on the Smeni table of the dataset passed in
    ''' rather than gdsReport.
    ''' </summary>
    Private Sub subPresmetajSmeniTotalClient(ByVal dateFrom As Date, ByVal dateTo As Date, ByVal dsReport As DataSet)
        Dim dtReport As DataTable
        dtReport = dsReport.Tables("Smeni")
        dtReport.Columns.Add("TotalAbsent", Type.GetType("System.Int32"))
        dtReport.Columns.Add("TotalPresent", Type.GetType("System.Int32"))
        Dim intMaxDen As Integer = DateDiff(DateInterval.Day, dateFrom.Date, dateTo.Date) + 1
        For Each drReport As DataRow In dtReport.Rows
            Dim intTotalPresent As Integer = 0
            For i = 1 To intMaxDen
                If Not IsDBNull(drReport("D" & i.ToString)) Then
                    If CInt(drReport("D" & i.ToString)) > 0 Then
                        intTotalPresent = intTotalPresent + 1
                    End If
                End If
            Next
            drReport("TotalPresent") = intTotalPresent
            drReport("TotalAbsent") = intMaxDen - intTotalPresent
        Next
    End Sub
    ''' <summary>
    ''' Merges the second month's SmeniTo rows into Smeni by Korisnik, shifting day k to report
    ''' column D(intDenVoReport + k - 1).
    ''' </summary>
    Private Sub subSpoiTabeliSmeni(ByVal intDenVoReport As Integer, ByVal dateTo As Date)
        Dim dtSmeni As DataTable = gdsReport.Tables("Smeni")
        For Each drLin As DataRow In gdsReport.Tables("SmeniTo").Rows
            ' Rows.Find needs a primary key on Smeni; a user who appears only in the second month
            ' gets a new row with just the shifted columns set.
            Dim drFound As DataRow = dtSmeni.Rows.Find(CInt(drLin("Korisnik")))
            If drFound Is Nothing Then
                drFound = dtSmeni.NewRow
                drFound("Korisnik") = CInt(drLin("Korisnik"))
                ' With intDenVoReport 18 and dateTo 14/4, source D1 to D14 land in D18 to D31.
                For i = 1 To dateTo.Day
                    drFound("D" & (intDenVoReport + i - 1).ToString) = drLin("D" & i.ToString)
                Next
                dtSmeni.Rows.Add(drFound)
            Else
                For i = 1 To dateTo.Day
                    drFound("D" & (intDenVoReport + i - 1).ToString) = drLin("D" & i.ToString)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same merge as subSpoiTabeliSmeni, working on the Smeni and SmeniTo tables of the dataset
    ''' passed in.
    ''' </summary>
    Private Sub subSpoiTabeliSmeniClient(ByVal intDenVoReport As Integer, ByVal dateTo As Date, ByVal dsReport As DataSet)
        Dim dtSmeni As DataTable = dsReport.Tables("Smeni")
        For Each drLin As DataRow In dsReport.Tables("SmeniTo").Rows
            Dim drFound As DataRow = dtSmeni.Rows.Find(CInt(drLin("Korisnik")))
            If drFound Is Nothing Then
                drFound = dtSmeni.NewRow
                drFound("Korisnik") = CInt(drLin("Korisnik"))
                For i = 1 To dateTo.Day
                    drFound("D" & (intDenVoReport + i - 1).ToString) = drLin("D" & i.ToString)
                Next
                dtSmeni.Rows.Add(drFound)
            Else
                For i = 1 To dateTo.Day
                    drFound("D" & (intDenVoReport + i - 1).ToString) = drLin("D" & i.ToString)
                Next
            End If
        Next
    End Sub

#End Region 'Shift

End Module
