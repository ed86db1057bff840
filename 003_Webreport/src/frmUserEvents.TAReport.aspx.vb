' Fills the shared gdsReport DataSet for the TAReport and then shows it. subTAReport limits the
' date range to at most one month and builds WHERE clauses from the active tab, the user or
' department choice and the ticked period codes. It loads Users, Department, Workgroups, TAEvents
' and Raboteno, either from per-month Access files or from one SQL database. Day columns are
' renamed so the report's D1 is the first selected day. Rows from a second month go into
' RabotenoTo, and subSpoiTabeliRaboteno shifts them into later D columns.
' subPresmetajRabotenoTotal then sums each row, drops rows that sum to zero and fills Total.
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmUserEvents

    Inherits System.Web.UI.Page

    Private Sub subTAReport(ByVal blnFilter As Boolean)

        'Makes the required settings and sets the "strReportTitle"

        sessionFill()
        subCheckEndDate()
        ' Cleared on every run and set only when the Access month list is empty, so a flag left in
        ' the session by an earlier request is not shown again.
        Session("NoData") = ""



        strRecordSelectionFormula = ""


        ' new check for method for reports
        ' we will use the report TAReport
        Dim strUserWhere As String
        Dim strRabotenoWhere As String
        Dim strDepartWhere As String


        'If the range is one month or longer, end it on the day before the same date of the next month
        If txtCalendarFrom_CalendarExtender.SelectedDate.Value.Date.AddMonths(1) <= txtCalendarTo_CalendarExtender.SelectedDate.Value.Date Then
            ' Range example: from 15 Mar to 20 Apr gives 15 Apr <= 20 Apr, so the end becomes 14
            ' Apr. After this the range never covers more days than the start month has, so it
            ' fits the report's D1..D31 columns and touches at most two calendar months.
            txtCalendarTo_CalendarExtender.SelectedDate = txtCalendarFrom_CalendarExtender.SelectedDate.Value.AddMonths(1).AddDays(-1)
        End If

        Dim listOfMonths As New List(Of String)
        ' Each entry is later used as the Data Source of an Access connection string, so entries
        ' are database file paths. The Access branch reads item 0 for the start month and item 1
        ' only when there are exactly two.
        listOfMonths = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)

        Select Case strDBType
            ' Only the Access path can stop early here: with no month files it shows the no-data
            ' message and returns before any table is filled. The SQL case does nothing at this
            ' point.
            Case "Access"
                'return false if no data for this date range
                If listOfMonths.Count = 0 Then
                    Session("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
            Case "SQL"
        End Select

        strReport = "TAReport"
        gdsReport = New DataSet

        ' This base condition is always present, so every extra user condition can simply be
        ' appended with AND.
        strUserWhere = " WHERE (Users.FCard = 0)"
        strRabotenoWhere = ""
        strDepartWhere = ""
        ' Tab 0 filters Users and Raboteno by the selected user. Any other tab filters Users and
        ' Department by the selected department and leaves Raboteno unfiltered by user.
        Select Case tabBasic.ActiveTabIndex
            Case 0 'user tab
                If chkAllUsers.Checked = False Then
                    strUserWhere = strUserWhere & " AND (Users.RedBr = " & CInt(listUsers.SelectedValue).ToString & ")"

                    strRabotenoWhere = " WHERE Raboteno.Korisnik = " & CInt(listUsers.SelectedValue).ToString

                    strReportTitle = Resources.Resource.TASingleUserReport & ": " & listUsers.SelectedItem.Text & vbCrLf & _
                              Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
                Else
                    strReportTitle = Resources.Resource.TAAllUsersReport & vbCrLf & _
                                            Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
                End If

            Case Else 'Department

                If chkAllUsers.Checked = False Then
                    strUserWhere = strUserWhere & " AND (Users.Department = " & CInt(listDepartment.SelectedValue).ToString & ")"

                    strDepartWhere = " WHERE Department.RedBr = " & CInt(listDepartment.SelectedValue).ToString

                    strReportTitle = Resources.Resource.TADepartmentReport & ": " & listDepartment.SelectedItem.Text & vbCrLf & _
                             Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
                Else
                    strReportTitle = Resources.Resource.TAAllUsersReport & vbCrLf & _
                              Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "d/M/yyyy") & " - " & Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "d/M/yyyy")
                End If

        End Select
        'Add the selected Period -- Raboteno.Kod 
        If blnFilter Then
            ' Q is a class field that subSpoiTabeliRaboteno also overwrites, so it must be reset
            ' before the period codes are collected.
            Q = "" 'reset filter

            For i As Integer = 0 To cblPeriods.Items.Count - 1
                If cblPeriods.Items(i).Selected = True Then
                    If Q.Length = 0 Then
                        Q = "Raboteno.Kod = " & CInt(cblPeriods.Items(i).Value).ToString
                    Else
                        Q &= " OR Raboteno.Kod = " & CInt(cblPeriods.Items(i).Value).ToString
                    End If
                End If
            Next

            ' The OR list is parenthesised when it is ANDed onto the user condition, so "Korisnik
            ' = 5 AND (Kod = 1 OR Kod = 2)" keeps the user restriction on every code.
            If Q.Length > 0 Then
                If strRabotenoWhere.Length > 0 Then
                    strRabotenoWhere &= " AND (" & Q & ")"
                Else
                    strRabotenoWhere = " WHERE " & Q
                End If
            End If

        End If

        Select Case strDBType

            Case "Access"
                ' One adapter is reused for three tables by swapping CommandText between Fill
                ' calls; each Fill creates the named table in gdsReport.
                Dim daTablesD As New OleDb.OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Department, Users.Workgroup FROM Users" & strUserWhere, accConnection)

                daTablesD.Fill(gdsReport, "Users")

                daTablesD.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepartWhere

                daTablesD.Fill(gdsReport, "Department")

                daTablesD.SelectCommand.CommandText = "SELECT Workgroups.Name, Workgroups.RedBr FROM Workgroups"

                daTablesD.Fill(gdsReport, "Workgroups")

                'Table for TAReports

                Dim daTAEvents As New OleDb.OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents", NEventsConnection)

                daTAEvents.Fill(gdsReport, "TAEvents")

                ' A second copy of the events holding only RedBr 30 to 40 is kept as its own
                ' table, TAEvents1.
                daTAEvents.SelectCommand.CommandText = "SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents Where TAEvents.RedBr BETWEEN 30 AND 40"

                daTAEvents.Fill(gdsReport, "TAEvents1")


                ' In Access mode each month lives in its own file, so Raboteno is read without any
                ' Godina or Mesec filter once the connection points at the start month's file.
                accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & listOfMonths.Item(0) & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"


                '---------------------------------------------------------------------------------------------------------
                Q = ""
                Dim tempFromDate As Date = txtCalendarFrom_CalendarExtender.SelectedDate.Value
                Dim intCounterSelectDays As Integer = 1

                ' Renames source day columns to report positions, stopping at the end of the start
                ' month or at the end date. Example: 28 Jan to 3 Feb yields D28 AS D1 through D31
                ' AS D4. The loop leaves intCounterSelectDays = 5, the report column where
                ' February's days begin. Being Do...Loop While, it always takes the first day.
                Do

                    Q &= ", Raboteno.D" & tempFromDate.Day.ToString & " AS D" & intCounterSelectDays.ToString

                    tempFromDate = tempFromDate.AddDays(1)
                    intCounterSelectDays += 1
                Loop While tempFromDate.Month <= txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month AndAlso tempFromDate.Date <= txtCalendarTo_CalendarExtender.SelectedDate.Value.Date AndAlso tempFromDate.Year = txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year

                subSetdaNastani("SELECT Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & Q & " FROM Raboteno" & strRabotenoWhere)

                accdaNastani.Fill(gdsReport, "Raboteno")

                ' Total is text because subPresmetajRabotenoTotal stores either an "h:mm" string
                ' or a plain number in it.
                gdsReport.Tables("Raboteno").Columns.Add("Total", System.Type.GetType("System.String"))

                'dodadi gi kolonite D1 do D31 vo datasetrot
                For k As Integer = 1 To 31
                    ' Every D1..D31 column must exist, because the merge and total steps index D
                    ' columns past the days selected from the first month.
                    If gdsReport.Tables("Raboteno").Columns("D" & k.ToString) Is Nothing Then
                        gdsReport.Tables("Raboteno").Columns.Add("D" & k.ToString, System.Type.GetType("System.Int32"))
                    End If
                Next
                '------------------------------------------------------------------------------
                If listOfMonths.Count = 2 Then
                    ' The second month is read from its own file with the original, unrenamed day
                    ' columns, then merged.
                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & listOfMonths.Item(1) & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

                    subSetdaNastani("SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec() & " FROM Raboteno" & strRabotenoWhere)

                    accdaNastani.Fill(gdsReport, "RabotenoTo")

                    ' The counter passed here is the first free report column after the start
                    ' month's days.
                    subSpoiTabeliRaboteno(intCounterSelectDays)

                End If

            Case Else 'SQL
                ' The SQL path loads Users, Department, Workgroups and Raboteno through
                ' sqlConnection, while TAEvents still comes from NEventsConnection as in Access
                ' mode.
                Dim daTablesD As New SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Department, Users.Workgroup FROM Users" & strUserWhere, sqlConnection)
                daTablesD.Fill(gdsReport, "Users")
                daTablesD.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strDepartWhere
                daTablesD.Fill(gdsReport, "Department")
                daTablesD.SelectCommand.CommandText = "SELECT Workgroups.Name, Workgroups.RedBr FROM Workgroups"
                daTablesD.Fill(gdsReport, "Workgroups")

                'Table for TAReports
                Dim daTAEv As New OleDb.OleDbDataAdapter("SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents", NEventsConnection)
                daTAEv.Fill(gdsReport, "TAEvents")
                daTAEv.SelectCommand.CommandText = "SELECT TAEvents.L" & strLangValue & " AS Description, TAEvents.RedBr FROM TAEvents Where TAEvents.RedBr BETWEEN 30 AND 40"
                daTAEv.Fill(gdsReport, "TAEvents1")

                '---------------------------------------------------------------------------------------------------------
                Q = ""
                Dim tempFromDate As Date = txtCalendarFrom_CalendarExtender.SelectedDate.Value
                Dim intCounterSelectDays As Integer = 1

                Do

                    Q &= ", Raboteno.D" & tempFromDate.Day.ToString & " AS D" & intCounterSelectDays.ToString

                    tempFromDate = tempFromDate.AddDays(1)
                    intCounterSelectDays += 1
                Loop While tempFromDate.Month <= txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month AndAlso tempFromDate.Date <= txtCalendarTo_CalendarExtender.SelectedDate.Value.Date AndAlso tempFromDate.Year = txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year

                ' All months share one Raboteno table here, so the helper limits this read to the
                ' start date's Godina and Mesec.
                daTablesD.SelectCommand.CommandText = "SELECT Raboteno.Korisnik, Raboteno.Den, Raboteno.Kod" & Q & " FROM Raboteno" & fnAddSQLFilterPrvMesec(strRabotenoWhere)
                daTablesD.Fill(gdsReport, "Raboteno")

                gdsReport.Tables("Raboteno").Columns.Add("Total", System.Type.GetType("System.String"))

                'dodadi gi kolonite D1 do D31 vo datasetrot
                For k As Integer = 1 To 31
                    If gdsReport.Tables("Raboteno").Columns("D" & k.ToString) Is Nothing Then
                        gdsReport.Tables("Raboteno").Columns.Add("D" & k.ToString, System.Type.GetType("System.Int32"))
                    End If
                Next

                'VTORO NASTANI if potreben
                If txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month <> txtCalendarTo_CalendarExtender.SelectedDate.Value.Month Then
                    ' The month list is not consulted in this branch; a month change between the
                    ' two dates decides whether a second read is made.
                    daTablesD.SelectCommand.CommandText = "SELECT Korisnik, Den, Kod" & fnFilterDenoviVtorMesec() & " FROM Raboteno" & fnAddSQLFilterVtorMesec(strRabotenoWhere)
                    daTablesD.Fill(gdsReport, "RabotenoTo")

                    subSpoiTabeliRaboteno(intCounterSelectDays)
                End If

        End Select

        ' Totals are computed only after the merge, so they include days from both months.
        subPresmetajRabotenoTotal()
        subShowReport()
    End Sub

    ''' <summary>
    ''' Lists the second month's day columns up to the end day, for example ", D1, D2, D3" when the
    ''' range ends on the 3rd.
    ''' </summary>
    Private Function fnFilterDenoviVtorMesec() As String
        Dim strRet As String = ""
        For i As Integer = 1 To txtCalendarTo_CalendarExtender.SelectedDate.Value.Day
            strRet &= ", D" & i.ToString
        Next
        Return strRet
    End Function

    ''' <summary>
    ''' Merges RabotenoTo into Raboteno, matching rows on Korisnik, Den and Kod. A row with no match
    ''' is added as a new row; otherwise its days are written into the first match.
    ''' </summary>
    Public Sub subSpoiTabeliRaboteno(ByVal intDenVoReport As Integer)
        Dim rDataRow As DataRow
        Dim dtRabotenoTable As DataTable = gdsReport.Tables("Raboteno")
        For Each dr As DataRow In gdsReport.Tables("RabotenoTo").Rows
            ' The values are concatenated unquoted into a DataTable.Select expression, so they are
            ' expected to be numeric.
            Q = "Korisnik = " & dr("Korisnik").ToString & " AND Den = " & dr("Den").ToString & " AND Kod = " & dr("Kod").ToString
            Dim arrRowsFind() As DataRow = dtRabotenoTable.Select(Q)


            If arrRowsFind.Count = 0 Then

                rDataRow = dtRabotenoTable.NewRow
                rDataRow("Korisnik") = CInt(dr("Korisnik"))
                rDataRow("Den") = CInt(dr("Den"))
                rDataRow("Kod") = CInt(dr("Kod"))  'Tip na nastan

                'Raboteno.Mesec - brojot na mesecot na staniuvanje na nastanot
                'Raboteno.Godina - godinata na staniuvanje na nastanot
                'Raboteno.Kod - podatok za vrskata so tabelata TAEvents 
                'Raboteno.Den - Denot od nastanot
                'Raboteno.Total - vkupnoto vreme za evidentranje na dadeniot nastan za soodvetniot raboten den

                For i As Integer = 1 To txtCalendarTo_CalendarExtender.SelectedDate.Value.Day
                    ' Shifts second-month day i to report column intDenVoReport + i - 1. With
                    ' intDenVoReport = 5, Feb D1..D3 land in D5..D7.
                    rDataRow("D" & (intDenVoReport + i - 1).ToString) = dr("D" & i)
                Next

                dtRabotenoTable.Rows.Add(rDataRow)

            Else

                For i As Integer = 1 To txtCalendarTo_CalendarExtender.SelectedDate.Value.Day
                    ' Only the first matching row is updated; any further duplicates keep their
                    ' second-month columns empty.
                    arrRowsFind(0).Item("D" & (intDenVoReport + i - 1).ToString) = dr("D" & i)
                Next

            End If


        Next
    End Sub

    ''' <summary>
    ''' Appends the start date's year and month, opening a WHERE clause when no other condition
    ''' exists.
    ''' </summary>
    Private Function fnAddSQLFilterPrvMesec(ByVal Q As String) As String
        If Q.Length = 0 Then
            Return " WHERE Godina = " & txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year.ToString & " AND Mesec = " & txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month.ToString
        Else
            Return Q & " AND Godina = " & txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year.ToString & " AND Mesec = " & txtCalendarFrom_CalendarExtender.SelectedDate.Value.Month.ToString
        End If
    End Function

    ''' <summary>
    ''' Same as the start-month helper but uses the end date, for the second month's read.
    ''' </summary>
    Private Function fnAddSQLFilterVtorMesec(ByVal Q As String) As String
        If Q.Length = 0 Then
            Return " WHERE Godina = " & txtCalendarTo_CalendarExtender.SelectedDate.Value.Year.ToString & " AND Mesec = " & txtCalendarTo_CalendarExtender.SelectedDate.Value.Month.ToString
        Else
            Return Q & " AND Godina = " & txtCalendarTo_CalendarExtender.SelectedDate.Value.Year.ToString & " AND Mesec = " & txtCalendarTo_CalendarExtender.SelectedDate.Value.Month.ToString
        End If
    End Function

    Public Sub subPresmetajRabotenoTotal()

        ' Accepting first makes merged rows Unchanged, so Delete below only marks them Deleted
        ' instead of removing them mid-loop. Removing a row while For Each runs would invalidate
        ' the enumeration.
        gdsReport.Tables("Raboteno").AcceptChanges()
        Dim intSuma As Integer
        For Each drReport As DataRow In gdsReport.Tables("Raboteno").Rows
            intSuma = 0
            ' Counts the days in the range inclusively: 28 Jan to 3 Feb gives 6 + 1 = 7, so D1..D7
            ' are summed and DBNull days count as zero.
            For i As Integer = 1 To CInt(DateDiff(DateInterval.Day, txtCalendarFrom_CalendarExtender.SelectedDate.Value.Date, txtCalendarTo_CalendarExtender.SelectedDate.Value.Date)) + 1
                If Not IsDBNull(drReport("D" & i.ToString)) Then
                    intSuma += CInt(drReport("D" & i.ToString))
                End If
            Next

            ' Rows with no recorded value across the range are dropped from the report; the final
            ' AcceptChanges removes them.
            If intSuma = 0 Then
                'Raboteno.Total - vkupnoto vreme za evidentranje na dadeniot nastan za soodvetniot raboten den
                drReport.Delete()
            Else
                If CInt(drReport("Kod")) < 2000 Then
                    ' For Kod below 2000 the sum is split into sixties and a two-digit remainder,
                    ' so 135 becomes "2:15". Other codes keep the raw sum, for example "135".
                    drReport("Total") = (intSuma \ 60).ToString & ":" & Format(intSuma - (60 * (intSuma \ 60)), "00")
                Else
                    drReport("Total") = intSuma.ToString
                End If

            End If
        Next

        gdsReport.Tables("Raboteno").AcceptChanges()
    End Sub

End Class
