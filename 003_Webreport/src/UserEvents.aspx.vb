Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Web
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization


Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Report data rebuilt on each click, holding the Users, Department and MasterDetails tables.
    ''' </summary>
    Dim gdsReport As DataSet
    ''' <summary>
    ''' Read right after each subSetdaNastani call: accdaNastani in the Access branch and
    ''' sqldaNastani in the SQL branch.
    ''' </summary>
    Dim accdaNastani As OleDbDataAdapter
    Dim sqldaNastani As SqlDataAdapter

    ''' <summary>
    ''' Both extenders' SelectedDate values are read through .Value with no check, so both must hold
    ''' a date.
    ''' </summary>
    Protected WithEvents txtCalendarFrom_CalendarExtender As Global.AjaxControlToolkit.CalendarExtender
    Protected WithEvents txtCalendarTo_CalendarExtender As Global.AjaxControlToolkit.CalendarExtender
    ''' <summary>
    ''' Tab 0 is the per-user report; any other tab is the department report.
    ''' </summary>
    Protected WithEvents tabBasic As Global.AjaxControlToolkit.TabContainer
    Protected WithEvents chkAllUsers As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents listUsers As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents listDepartment As Global.System.Web.UI.WebControls.DropDownList

    ''' <summary>
    ''' Builds the TAMaster2 report data. It derives filters from the period and the chosen user or
    ''' department, loads Users, Department and MasterDetails, fills an added RealWork column from
    ''' Raboteno day columns, and then calls subShowReport.
    ''' </summary>
    Protected Sub lblMaster2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblMaster2.Click
        Dim strDirNastani2 As String

        sessionFill()

        'Proverka za krajna data
        subCheckEndDate()

        ' Cleared first so a no-data message from an earlier request does not carry over to this
        ' report.
        Session("NoData") = ""

        'Proverka dali krecht preku 12 meseci
        Dim lstMonths As New List(Of String)
        ' In the Access branch each entry of this list is used as the full path of a database
        ' file, so an empty list means nothing can be read.
        lstMonths = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)
        'Proverka dali postojat soodvetnite mesechni masivi ako ne postojat -> nema podatoci
        Select Case strDBType
            Case "Access"
                If lstMonths.Count = 0 Then
                    'Nema podatoci za izbraniot period
                    Session("NoData") = Resources.Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
            ' The SQL path has no such check because the period condition is applied inside a
            ' single query.
            Case "SQL"

        End Select

        strReport = "TAMaster2"
        gdsReport = New DataSet

        ' Base WHERE clauses; every later condition is appended with AND, so these must come
        ' first.
        Dim strFilterUsers As String = " WHERE (Users.FCard = 0)"
        Dim strFilterPeriod As String
        Dim strFilterRaboteno2 As String = " WHERE Kod = 1"

        Select Case strDBType
            Case "Access"
                ' Access needs #-delimited M/d/yyyy literals, while SQL Server gets yyyy-MM-dd
                ' strings. The invariant culture keeps the separators fixed, so 5 March 2024
                ' becomes #3/5/2024# or '2024-03-05'.
                strFilterPeriod = " WHERE MasterDetails.Datum BETWEEN #" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "# AND #" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & "#"
            Case Else
                strFilterPeriod = " WHERE MasterDetails.Datum BETWEEN '" & txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "' AND '" & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'"
        End Select

        Dim strFilterDepartment As String = ""
        'Selektiran e usero vo TAByUser ili oddelenie vo TAByDepartment    
        Select Case tabBasic.ActiveTabIndex
            Case 0

                'Selected User    
                'Selektiran e usero vo TAByUser
                If chkAllUsers.Checked = False Then
                    ' The same user number filters Users, MasterDetails and Raboteno, which keeps
                    ' the three tables consistent. CInt throws if the selected value is not
                    ' numeric.
                    strFilterUsers &= " AND (Users.RedBr = " & CInt(listUsers.SelectedValue) & ")"
                    strFilterPeriod &= " AND MasterDetails.Korisnik = " & CInt(listUsers.SelectedValue)
                    strFilterRaboteno2 &= " AND (Raboteno.Korisnik = " & CInt(listUsers.SelectedValue) & ")"
                    strReportTitle = Resources.Resource.TASingleUserReport & ": " & listUsers.SelectedItem.Text & vbNewLine
                Else
                    'All Users Check
                    strReportTitle = Resources.Resource.TAAllUsersReport

                End If

            ' Department reports filter Users and Department but not MasterDetails, which keeps
            ' every user's rows for the period.
            Case Else

                'Department Report
                strFilterUsers &= " AND (Users.Department = " & CInt(listDepartment.SelectedValue) & ")"
                strFilterDepartment = " WHERE Department.RedBr = " & CInt(listDepartment.SelectedValue)
                strReportTitle = Resources.Resource.TADepartmentReport & ": " & listDepartment.SelectedItem.Text

        End Select

        ' Display text for the period with the day first, for example 5/3/2024 - 31/3/2024.
        strRepFilter = txtCalendarFrom_CalendarExtender.SelectedDate.Value.ToString("d/M/yyyy", CultureInfo.InvariantCulture) & " - " & txtCalendarTo_CalendarExtender.SelectedDate.Value.ToString("d/M/yyyy", CultureInfo.InvariantCulture)

        Select Case strDBType
            Case "Access" 'Access
                'Load Users
                Dim daUsers As New OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strFilterUsers, accConnection)
                daUsers.Fill(gdsReport, "Users")
                'Load Department Table
                daUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strFilterDepartment
                daUsers.Fill(gdsReport, "Department")

                Dim blnFirst As Boolean
                blnFirst = True

                'Load Nastani
                For Each strDirNastani2 In lstMonths
                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDirNastani2 & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                    Dim daMasterDetails As New OleDbDataAdapter("SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork FROM MasterDetails" & strFilterPeriod & " ORDER BY MasterDetails.Datum", accConnectionNastani)
                    daMasterDetails.Fill(gdsReport, "MasterDetails")

                    'Ya zemame maxsimumot na otrabotena rabota vo edna noz shto imame sozdadeno pole vo MasterDetails shto se vika RealWork
                    If blnFirst Then
                        gdsReport.Tables("MasterDetails").Columns.Add("RealWork", Type.GetType("System.Int32"))
                        blnFirst = False
                    End If

                    'Raboteno 
                    subSetdaNastani("SELECT * FROM Raboteno" & strFilterRaboteno2)

                    Dim dtNastani As New DataTable
                    accdaNastani.Fill(dtNastani)

                    'Az treba da go smenam onoj podatok sho go vnel korisnikot vo mesechniot Masterdetail so podatok shto treba da go napravam 
                    'preku pomoshta temp tabela, potoa staro toa stana nevalidno neka ostane vaka, brzo i funckionira
                    Dim drNastaniFinal() As DataRow = gdsReport.Tables("MasterDetails").Select("Datum >= '" & CInt(Mid(strDirNastani2, strDirNastani2.Length - 7, 2)).ToString & "/1/" & Mid(strDirNastani2, strDirNastani2.Length - 12, 4) & "'")

                    For Each drNastani As DataRow In drNastaniFinal
                        ' Takes the first Raboteno row for the user; its day column is D followed
                        ' by the day number, so a Datum on the 17th reads D17. With no row,
                        ' RealWork is 0.
                        Dim drTemp = dtNastani.Select("Korisnik = " & CInt(drNastani("Korisnik")).ToString).FirstOrDefault
                        If IsNothing(drTemp) Then
                            drNastani("RealWork") = 0
                        Else
                            drNastani("RealWork") = CInt(drTemp("D" & CDate(drNastani("Datum")).Day.ToString))
                        End If
                    Next drNastani

                    dtNastani = Nothing

                Next strDirNastani2

            Case Else
                ' Here everything comes from one database, so MasterDetails is filled once and
                ' RealWork is added once.
                Dim daUsers As New SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Detail1, Users.Detail2, Users.Department FROM Users" & strFilterUsers, sqlConnection)
                daUsers.Fill(gdsReport, "Users")

                'Load Department Table
                daUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name FROM Department" & strFilterDepartment
                daUsers.Fill(gdsReport, "Department")

                'Load Nastani
                daUsers.SelectCommand.CommandText = "SELECT MasterDetails.Korisnik, MasterDetails.Datum, MasterDetails.InTime, MasterDetails.OutTime, MasterDetails.TotalWork FROM MasterDetails" & strFilterPeriod & " ORDER BY MasterDetails.Datum"
                daUsers.Fill(gdsReport, "MasterDetails")

                'Ya zemame maxsimumot na otrabotena rabota vo edna noz shto imame sozdadeno pole vo MasterDetails shto se vika RealWork
                gdsReport.Tables("MasterDetails").Columns.Add("RealWork", Type.GetType("System.Int32"))

                'Raboteno
                subSetdaNastani("SELECT * FROM Raboteno" & strFilterRaboteno2 & " AND (Godina BETWEEN " & txtCalendarFrom_CalendarExtender.SelectedDate.Value.Year.ToString & " AND " & txtCalendarTo_CalendarExtender.SelectedDate.Value.Year.ToString & ")")

                Dim dtNastani As New DataTable
                sqldaNastani.Fill(dtNastani)

                'Az treba da go smenam onoj podatok sho go vnel korisnikot vo mesechniot Masterdetail so podatok shto treba da go napravam 
                'preku pomoshta temp tabela, potoa staro toa stana nevalidno neka ostane vaka, brzo i funckionira
                For Each drNastani As DataRow In gdsReport.Tables("MasterDetails").Rows
                    Dim dateTemp As Date
                    dateTemp = drNastani("Datum")
                    Dim drTemp = dtNastani.Select("(Korisnik = " & CInt(drNastani("Korisnik")).ToString & ") AND (Godina = " & dateTemp.Year.ToString & ") AND (Mesec = " & dateTemp.Month.ToString & ")").FirstOrDefault
                    If IsNothing(drTemp) Then
                        drNastani("RealWork") = 0
                    Else
                        ' A row for user 5 dated 17 March 2024 looks up Korisnik 5, Godina 2024,
                        ' Mesec 3 and copies that row's D17 value.
                        drNastani("RealWork") = CInt(drTemp("D" & dateTemp.Day.ToString))
                    End If
                Next drNastani

                dtNastani = Nothing
        End Select

        ' Runs after gdsReport is complete; the no-data path calls it earlier and exits instead.
        subShowReport()

    End Sub

    ''' <summary>
    ''' The Load handler does no work; all loading happens on the button click.
    ''' </summary>
    Private Sub frmUserEvents_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Counts HolidaysTA rows between two dates, one month per recursion step, comparing months as
    ''' Year*12+Month. The table is loaded when Nothing is passed and is returned ByRef, so
    ''' recursion and later calls reuse it. Rows have only a month and a day, so they apply to every
    ''' year.
    ''' </summary>
    Private Function fnGetHolidaysCount(ByVal dateFromH As Date, ByVal dateToH As Date, ByRef dtHolidaysTA As DataTable) As Integer
        'Pomoshna vo screen evets function, do kade ima TA praznici.

        If IsNothing(dtHolidaysTA) Then
            'Load HolidaysTA!
            dtHolidaysTA = New DataTable

            Select Case strDBType
                Case "Access" 'Access
                    Dim daHolidaysTA As New OleDbDataAdapter("SELECT Mesec, Den FROM HolidaysTA", accConnection)
                    daHolidaysTA.Fill(dtHolidaysTA)
                Case Else
                    Dim daHolidaysTA As New SqlDataAdapter("SELECT Mesec, Den FROM HolidaysTA", sqlConnection)
                    daHolidaysTA.Fill(dtHolidaysTA)

            End Select

        End If

        ' From 20 March to 10 May, this counts March rows with Den >= 20, April rows from day 1
        ' with no upper bound, and May rows with Den from 1 to 10. An end month before the start
        ' month matches neither case and the function returns 0.
        Select Case dateToH.Year * 12 + dateToH.Month
            Case Is > dateFromH.Year * 12 + dateFromH.Month
                Dim intSum As Integer
                intSum = dtHolidaysTA.Select("Mesec = " & dateFromH.Month.ToString & " AND Den >= " & dateFromH.Day.ToString).Count
                dateFromH = dateFromH.AddMonths(1)
                ' AddMonths clamps the day (31 January becomes the last day of February), then
                ' subtracting Day-1 moves to the 1st, so the next month is counted from its start.
                dateFromH = dateFromH.AddDays(-(dateFromH.Day - 1))
                Return intSum + fnGetHolidaysCount(dateFromH, dateToH, dtHolidaysTA)
            Case dateFromH.Year * 12 + dateFromH.Month
                Return dtHolidaysTA.Select("Mesec = " & dateFromH.Month.ToString & " AND Den >= " & dateFromH.Day.ToString & " AND Den <= " & dateToH.Day.ToString).Count
        End Select

        Return 0

    End Function

    ''' <summary>
    ''' Counts the days from dateFromS to dateToS inclusive that fall on dayOfWeekX. The test comes
    ''' after the body, so dateFromS is checked even when it lies after dateToS.
    ''' </summary>
    Private Function fnGetWeekdaysCount(ByVal dateFromS As Date, ByVal dateToS As Date, ByVal dayOfWeekX As DayOfWeek) As Integer
        Dim intSum As Integer
        Do
            If dateFromS.DayOfWeek = dayOfWeekX Then intSum += 1
            dateFromS = dateFromS.AddDays(1)
        Loop While dateFromS <= dateToS

        Return intSum

    End Function

    ''' <summary>
    ''' Same inclusive walk, counting Monday to Friday. A Monday-to-Sunday week gives 5, and a start
    ''' date after the end still counts once if it is a weekday.
    ''' </summary>
    Private Function fnGetMonFriDaysCount(ByVal dateFromS As Date, ByVal dateToS As Date) As Integer
        Dim intSum As Integer
        Do
            Select Case dateFromS.DayOfWeek
                Case DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday
                    intSum += 1
            End Select
            dateFromS = dateFromS.AddDays(1)
        Loop While dateFromS <= dateToS

        Return intSum

    End Function

End Class
