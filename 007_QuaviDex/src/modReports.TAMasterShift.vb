Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.SqlTypes
Partial Module modReports

    ''' <summary>
    ''' Builds the dataset for the crTAMasterShift report and hands it to subShowReport. It parses
    ''' the option string, turns the user or department choice into filter strings and a title, and
    ''' copies lookup tables from the in-memory globals. It then fills MasterDetails with shift rows
    ''' from one database file per month under Access, or from a single query on other database
    ''' types. Any exception is logged, and the report is not shown.
    ''' </summary>
    Friend Sub subTAMasterShift(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As DateTime, ByVal dateTo As DateTime, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        Try
            ' Fields are separated by "|". Field 0 picks user or department mode, field 3 holds
            ' the comma-separated user IDs and field 4 holds the department IDs. The other fields
            ' are ignored here.
            Dim strReportOptions() As String = Split(strReport, "|")
            Dim strUserOption As String = strReportOptions(0)
            Dim strUserList As String = strReportOptions(3)
            Dim strDepartmentList As String = strReportOptions(4)

            ' Under Access, each entry is the path of one month's database file covering the
            ' range. With no files there is nothing to read, so the report is skipped. Other
            ' database types go on regardless of the count.
            Dim lsMonths As New List(Of String)
            lsMonths = fnCreateListOfMonths(dateFrom, dateTo)

            Select Case gstrDBType
                Case "Access"
                    If lsMonths.Count = 0 Then Exit Sub
            End Select

            ' gstrReport and gdsReport are module globals, replaced on every run. All tables below
            ' are added to this fresh dataset before subShowReport is called.
            gstrReport = "crTAMasterShift.rpt"
            gdsReport = New DataSet

            ' Users with a nonzero FCard are always left out, whichever mode is chosen.
            Dim strFilter As String = "(FCard = 0)"

            ' BETWEEN includes both ends. Access needs a #M/d/yyyy# literal and the other
            ' databases get an ISO 'yyyy-MM-dd' string. The invariant culture keeps the digits and
            ' separators fixed whatever the machine's locale is.
            Dim strFilterMDetails As String
            Select Case gstrDBType
                Case "Access"
                    strFilterMDetails = " WHERE MasterDetails.Datum BETWEEN #" & dateFrom.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND #" & dateTo.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                Case Else
                    strFilterMDetails = " WHERE MasterDetails.Datum BETWEEN '" & dateFrom.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "'"
            End Select

            Dim strFilterDept As String = ""

            ' Any value other than "User" falls into department mode.
            Select Case strUserOption
                Case "User"
                    ' Only the first character is tested. A list starting with '0', such as "0",
                    ' means all users, so no filter is added. A list like "12,15" starts with '1'
                    ' and is filtered.
                    Select Case strUserList(0)
                        Case "0"
                            gstrReportTitle = loRM.GetString("TAAllUsersMasterShiftReport" & Jazik)
                        Case Else
                            strFilter &= " AND (RedBr IN (" & strUserList & "))"
                            strFilterMDetails &= " AND (MasterDetails.Korisnik IN (" & strUserList & "))"
                            ' Each ID goes through CInt, so a non-numeric entry throws and ends in
                            ' the Catch. Rows.Find needs gdtUsers to have a primary key. IDs that
                            ' are not found add no name to the title.
                            Dim strSelectedUsers() As String = Split(strUserList, ",")
                            Dim lstSelectedUsers As New List(Of String)
                            For Each item In strSelectedUsers
                                Dim row As DataRow = gdtUsers.Rows.Find(CInt(item))
                                If row IsNot Nothing Then
                                    lstSelectedUsers.Add(row("Name").ToString)
                                End If
                            Next
                            ' A comma means more than one ID was chosen, which selects the plural
                            ' title text. The same name join follows either way.
                            If strUserList.Contains(",") Then
                                gstrReportTitle = loRM.GetString("TAUsersMasterShiftReport" & Jazik) & " - " & Join(lstSelectedUsers.ToArray, ",")
                            Else
                                gstrReportTitle = loRM.GetString("TASingleUserMasterShiftReport" & Jazik) & " - " & Join(lstSelectedUsers.ToArray, ",")
                            End If

                    End Select
                Case Else
                    ' In department mode, Users is filtered by its Department column, and the
                    ' Department table is cut to the chosen rows through strFilterDept. In user
                    ' mode, strFilterDept stays empty and every department is copied.
                    Select Case strDepartmentList(0)
                        Case "0"
                            gstrReportTitle = loRM.GetString("TAMasterShiftDepartmentReport" & Jazik) & ": " & loRM.GetString("AllDepartments" & Jazik)
                        Case Else
                            strFilter &= " AND (Department IN (" & strDepartmentList & "))"
                            strFilterDept = "RedBr IN (" & strDepartmentList & ")"
                            Dim strSelectedDepartments() As String = Split(strDepartmentList, ",")
                            Dim lstSelectedDepartments As New List(Of String)
                            For Each item In strSelectedDepartments
                                Dim row As DataRow = gdtDepartments.Rows.Find(CInt(item))
                                If row IsNot Nothing Then
                                    lstSelectedDepartments.Add(row("Name").ToString)
                                End If
                            Next
                            gstrReportTitle = loRM.GetString("TAMasterShiftDepartmentReport" & Jazik) & " - " & Join(lstSelectedDepartments.ToArray, ",")
                    End Select
            End Select

            ' The "/" in this custom format is the current culture's date separator. For 5 March
            ' 2024 it gives "5/3/2024" where that separator is "/".
            gstrRepFilter = Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
            Dim dView As New DataView

            ' Keeps event codes 200 to 204 only. The language-specific "L" column is renamed to
            ' Opis, so the report sees one column name whatever Jazik is.
            dView = New DataView(gdtTAEvents, "RedBr > 199 AND RedBr < 205", "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dView.ToTable("Absent", False, {"RedBr", "L" & Jazik}))
            gdsReport.Tables("Absent").Columns("L" & Jazik).ColumnName = "Opis"
            
            ' ToTable with distinct set to False copies each filtered row with just the listed
            ' columns, under the table name given.
            dView = New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dView.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Detail2", "Department"}))

            dView = New DataView(gdtDepartments, strFilterDept, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dView.ToTable("Department", False, {"Name", "RedBr"}))

            dView = New DataView(gdtShifts, "", "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dView.ToTable("Shifts", False, {"Name", "RedBr"}))

            ' An empty table is added here. Its columns are created by the fills below, and under
            ' Access each month's rows are added to the same table.
            gdsReport.Tables.Add("MasterDetails")

            Select Case gstrDBType
                Case "Access"
                    ' Each month is a separate database file. The shared connection is pointed at
                    ' that file, and the master adapter is rebuilt with the same date and user
                    ' filter before the fill.
                    For Each item In lsMonths
                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & item & ";Jet OLEDB:Database Password=" & "DB_PASSWORD_PLACEHOLDER"
                        fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.HalfDay, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork, MasterDetails.Shift FROM MasterDetails" & strFilterMDetails & " ORDER BY MasterDetails.Datum")
                        ' The listed date and time columns are passed separately. Exactly one
                        ' adapter is given: the OleDb one here, and the Sql one in the other
                        ' branch.
                        subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", gaccdaMaster, Nothing)
                    Next
                Case Else
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.HalfDay, MasterDetails.Absent, MasterDetails.LateWorking, MasterDetails.TotalWork, MasterDetails.Shift FROM MasterDetails" & strFilterMDetails & " ORDER BY MasterDetails.Datum")
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.SmenaStart, MasterDetails.SmenaStop, MasterDetails.InTime, MasterDetails.OutTime", Nothing, gsqldaMaster)
            End Select

            ' Runs only if every step above succeeded. Otherwise the Catch writes the method name
            ' and message to the log.
            subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the crTAMaster2 dataset the same way as subTAMasterShift. It fetches fewer
    ''' MasterDetails columns and has no Absent or Shifts tables. It then adds a RealWork column,
    ''' filled for each row from the Raboteno table's per-day columns D1, D2 and so on. Missing
    ''' matches get 0.
    ''' </summary>
    Friend Sub subTAMaster2(ByVal intDestination As Integer, ByVal strReport As String, ByVal dateFrom As DateTime, ByVal dateTo As DateTime, ByVal strFolder As String, ByVal intFileType As Integer, ByVal Jazik As String)
        Try
            Dim strReportOptions() As String = Split(strReport, "|")
            Dim strUserOption As String = strReportOptions(0)
            Dim strUserList As String = strReportOptions(3)
            Dim strDepartmentList As String = strReportOptions(4)

            Dim lsMonths As New List(Of String)
            lsMonths = fnCreateListOfMonths(dateFrom, dateTo)

            Select Case gstrDBType
                Case "Access"
                    If lsMonths.Count = 0 Then Exit Sub
            End Select

            gstrReport = "crTAMaster2.rpt"
            gdsReport = New DataSet

            Dim strFilter As String = "(FCard = 0)"
            ' Kod = 1 always applies to Raboteno. The user filter below is appended to it.
            Dim strFilterRab As String = " WHERE Kod = 1"
            Dim strFilterMDetails As String
            Select Case gstrDBType
                Case "Access"
                    strFilterMDetails = " WHERE MasterDetails.Datum BETWEEN #" & dateFrom.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND #" & dateTo.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                Case Else
                    strFilterMDetails = " WHERE MasterDetails.Datum BETWEEN '" & dateFrom.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "'"

            End Select

            Dim strFilterDept As String = ""

            Select Case strUserOption
                Case "User"
                    Select Case strUserList(0)
                        Case "0"
                            gstrReportTitle = loRM.GetString("TAAllUsersMasterReport" & Jazik) & " 2"
                        Case Else
                            strFilter &= " AND (RedBr IN (" & strUserList & "))"
                            strFilterMDetails &= " AND (MasterDetails.Korisnik IN (" & strUserList & "))"
                            ' In department mode, Raboteno is not filtered by user. Rows of users
                            ' outside the department are still fetched but are only read for
                            ' matching MasterDetails rows.
                            strFilterRab &= " AND (Korisnik IN (" & strUserList & "))"

                            Dim strSelectedUsers() As String = Split(strUserList, ",")
                            Dim lstSelectedUsers As New List(Of String)
                            For Each item In strSelectedUsers
                                Dim row As DataRow = gdtUsers.Rows.Find(CInt(item))
                                If row IsNot Nothing Then
                                    lstSelectedUsers.Add(row("Name").ToString)
                                End If
                            Next
                            If strUserList.Contains(",") Then
                                gstrReportTitle = loRM.GetString("TAUsersMasterReport" & Jazik) & " 2 - " & Join(lstSelectedUsers.ToArray, ",")
                            Else
                                gstrReportTitle = loRM.GetString("TASingleUserMasterReport" & Jazik) & " 2 - " & Join(lstSelectedUsers.ToArray, ",")
                            End If

                    End Select

                Case Else
                    Select Case strDepartmentList(0)
                        Case "0"
                            gstrReportTitle = loRM.GetString("TAMasterDepartmentReport" & Jazik) & " 2: " & loRM.GetString("AllDepartments" & Jazik)
                        Case Else
                            strFilter &= " AND (Department IN (" & strDepartmentList & "))"
                            strFilterDept = "RedBr IN (" & strDepartmentList & ")"
                            Dim strSelectedDepartments() As String = Split(strDepartmentList, ",")
                            Dim lstSelectedDepartments As New List(Of String)
                            For Each item In strSelectedDepartments
                                Dim row As DataRow = gdtDepartments.Rows.Find(CInt(item))
                                If row IsNot Nothing Then
                                    lstSelectedDepartments.Add(row("Name").ToString)
                                End If
                            Next
                            gstrReportTitle = loRM.GetString("TAMasterDepartmentReport" & Jazik) & " 2 - " & Join(lstSelectedDepartments.ToArray, ",")
                    End Select

            End Select

            gstrRepFilter = Format(dateFrom, "d/M/yyyy") & " - " & Format(dateTo, "d/M/yyyy")
            Dim dView As New DataView

            dView = New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dView.ToTable("Users", False, {"Name", "RedBr", "Detail1", "Detail2", "Department"}))

            dView = New DataView(gdtDepartments, strFilterDept, "", DataViewRowState.CurrentRows)
            gdsReport.Tables.Add(dView.ToTable("Department", False, {"Name", "RedBr"}))

            gdsReport.Tables.Add("MasterDetails")

            Select Case gstrDBType

                Case "Access"
                    ' RealWork can be added only once the first fill has created the table's
                    ' columns. Adding it again on later months would fail as a duplicate column,
                    ' so this flag limits it to the first pass.
                    Dim firstEdition As Boolean = True
                    For Each item In lsMonths

                        gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & item & ";Jet OLEDB:Database Password=" & "DB_PASSWORD_PLACEHOLDER"
                        fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork FROM MasterDetails" & strFilterMDetails & " ORDER BY MasterDetails.Datum")
                        subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime", gaccdaMaster, Nothing)

                        If firstEdition Then
                            gdsReport.Tables("MasterDetails").Columns.Add("RealWork", GetType(Integer))
                            firstEdition = False
                        End If

                        ' This query has no year or month condition. It runs on the Nastani
                        ' adapter after the connection has been pointed at this month's file.
                        subSetdaNastani("SELECT * FROM Raboteno" & strFilterRab)
                        Dim dtRab As New DataTable
                        gaccdaNastani.Fill(dtRab)
                        Dim drNastani As DataRow
                        Dim drSelectedRecords() As DataRow
                        ' The month comes from the 8th and 7th characters from the end of the file
                        ' path, and the year from the 13th to 10th. A path ending "2024_03"
                        ' followed by six more characters gives the filter Datum >= '3/1/2024'.
                        ' Rows filled from earlier months are dated before that, so they keep the
                        ' RealWork values already set.
                        drSelectedRecords = gdsReport.Tables("MasterDetails").Select("Datum >= '" & CInt(Mid(item, item.Length - 7, 2)).ToString & "/1/" & Mid(item, item.Length - 12, 4) & "'")

                        ' Each row takes the first Raboteno row of its user. The value is read
                        ' from the column for the row's day of month, so a Datum on the 17th reads
                        ' D17. A user with no Raboteno row gets 0.
                        For Each drSelected In drSelectedRecords
                            drNastani = dtRab.Select("Korisnik = " & CInt(drSelected("Korisnik")).ToString).FirstOrDefault
                            If IsNothing(drNastani) Then
                                drSelected("RealWork") = 0
                            Else
                                drSelected("RealWork") = CInt(drNastani("D" & CDate(drSelected("Datum")).Day.ToString))
                            End If
                        Next
                        dtRab = Nothing
                    Next

                Case Else
                    fnSetdaMaster("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork FROM MasterDetails" & strFilterMDetails & " ORDER BY MasterDetails.Datum")
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("MasterDetails"), "MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime", Nothing, gsqldaMaster)
                    Dim drNastani As DataRow
                    ' Here the table is filled in one call, so the column is added once, directly
                    ' after the fill.
                    gdsReport.Tables("MasterDetails").Columns.Add("RealWork", GetType(Integer))

                    ' Only whole years are narrowed in SQL. The exact year and month are matched
                    ' per row below.
                    subSetdaNastani("SELECT * FROM Raboteno" & strFilterRab & " AND (Godina BETWEEN " & dateFrom.Year.ToString & " AND " & dateTo.Year.ToString & ")")
                    Dim dtRab As New DataTable
                    gsqldaNastani.Fill(dtRab)
                    For Each drSelected As DataRow In gdsReport.Tables("MasterDetails").Rows
                        Dim currentDate As Date = CDate(drSelected("Datum"))
                        ' Matches on user, year and month. For Datum 2024-03-17, this takes the
                        ' row with Godina 2024 and Mesec 3 and reads its D17 column. When no row
                        ' matches, RealWork is 0.
                        drNastani = dtRab.Select("(Korisnik = " & CInt(drSelected("Korisnik")).ToString & ") AND (Godina = " & currentDate.Year.ToString & ") AND (Mesec = " & currentDate.Month.ToString & ")").FirstOrDefault
                        If IsNothing(drNastani) Then
                            drSelected("RealWork") = 0
                        Else
                            drSelected("RealWork") = CInt(drNastani("D" & currentDate.Day.ToString))
                        End If
                    Next
                    dtRab = Nothing
            End Select

            ' The globals set above (report name, dataset, title and date text) are all in place
            ' before this call.
            subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

End Module
