' Builds the access-event report for one reader: it fills a DataSet from either an Access or a SQL
' Server store, saves it in Session and redirects to Report.aspx. subChangeLang maps the numeric
' language code to a culture, relabels the page from Resource and refills the time-attendance
' check lists. subReaders is the main path: it puts the date range in order, loads the lookup
' tables (Readers, Events1, and sometimes Users and Department), then loads the Nastani rows using
' fnAddTimeFilter. It ends with subShowReport. Report type, title and filter text are passed
' through shared page fields (strReport, strReportTitle, strRepFilter, gdsReport), which
' subShowReport copies into Session.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports Web_report.Resources

Partial Public Class frmUserEvents
    Inherits System.Web.UI.Page
    'Objekti/promenlivi za dizajn
    'Promenlivi za izgled na izvestaj
    'Objekti za vrska so bazata
    'Promenlivi za jazik
    'Promenlivi za tip na baza

#Region "Subs"
    ''' <summary>
    ''' Applies the language held in strLangValue to the current thread and relabels every control
    ''' from Resource, so it must run before any text that depends on the culture is produced.
    ''' strLanguage and strLangValue are written to Session so that later requests can restore the
    ''' same language.
    ''' </summary>
    Protected Sub subChangeLang()
        Select Case strLangValue
            Case "1" 'En-GB
                strLanguage = "en-GB"
            Case "2" 'It-IT
                strLanguage = "it-IT"
            Case "3" 'Es-ES
                strLanguage = "es-ES"
            Case "4" 'Nl-NL
                strLanguage = "nl-NL"
            Case "5" 'Fr-FR
                strLanguage = "fr-FR"
            Case "6" 'De-DE
                strLanguage = "de-DE"
            Case "7" 'Mk-MK
                strLanguage = "mk-MK"
            Case "8" 'Cs-CZ
                strLanguage = "cs-CZ"
            Case "9" 'Pl-PL
                strLanguage = "pl-PL"
            Case "10" 'Pt-PT
                strLanguage = "pt-PT"
            Case "11"
                strLanguage = "sq-AL"
            ' Any unknown code, including an empty one, falls back to English and also resets
            ' strLangValue to "1". This keeps the Events.L column chosen in subReaders valid.
            Case Else
                strLanguage = "en-GB"
                strLangValue = "1"
        End Select
        ' CurrentCulture controls date and number formatting, such as the month names in
        ' fnAddTimeTitle. CurrentUICulture controls which resource set Resource reads from. Both
        ' must be set before the labels below are assigned.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)

        'Prevod
        tcTAFilter.Tabs(0).HeaderText = Resource.Period + " (" + Resource.TADetail + ")"
        'Prevod
        tcTAFilter.Tabs(1).HeaderText = Resource.repDay + " (" + Resource.TAShort + ")"
        'Prevod
        tcTAFilter.Tabs(2).HeaderText = Resource.repEvent + " (" + Resource.TAEvents + ")"
        'Prevod
        tabBasic.Tabs(0).HeaderText = Resource.User
        'Prevod
        tabBasic.Tabs(1).HeaderText = Resource.Department
        ' The flag image name is the two-letter language prefix of the culture. For example,
        ' "mk-MK" gives strImages + "mk" + strImgExtension.
        imgLang.ImageUrl = strImages + Mid(strLanguage, 1, 2) + strImgExtension
        'Prevod
        chkAllUsers.Text = Resource.AllUsers
        'Prevod
        TabContainer1.Tabs(0).HeaderText = Resource.Readers
        'Prevod
        TabContainer1.Tabs(1).HeaderText = Resource.Doors
        'Prevod
        TabContainer1.Tabs(2).HeaderText = Resource.Areas
        'Prevod
        lblBasicFilter.Text = Resource.BasicFilter
        'Prevod
        checkRepeatDaily.Text = Resource.RepeatDaily
        'Prevod
        lblSelectHour.Text = Resource.SelectHours
        'Prevod
        lblFrom.Text = Resource.repFrom
        'Prevod
        lblTo.Text = Resource.repTo
        'Prevod
        chkUnknownID.Text = Resource.UnknownID
        'Prevod
        lblTAReports.Text = Resource.TA
        ' The lists are cleared first so that calling this sub again, for example after a language
        ' change, replaces the items instead of adding a second set.
        cblTADays.Items.Clear()
        cblPeriods.Items.Clear()
        cblTAEvents.Items.Clear()
        'Prevod
        For i As Integer = 1 To 13
            ' Each item's value is the number part of its resource key, for example key
            ' "TAWorked5" with value "5". Periods get keys 1 to 13 plus 2001 to 2004, which is 17
            ' items. Days get 32 to 36, which is 5 items. Events get 1001 to 1016, which is 16
            ' items.
            cblPeriods.Items.Add(New ListItem(Resource.ResourceManager.GetString("TAWorked" + i.ToString), i.ToString))
        Next
        'Prevod
        For i As Integer = 2001 To 2004
            cblPeriods.Items.Add(New ListItem(Resource.ResourceManager.GetString("TAWorked" + i.ToString), i.ToString))
        Next
        'Prevod
        For i As Integer = 32 To 36
            cblTADays.Items.Add(New ListItem(Resource.ResourceManager.GetString("TAWorked" + i.ToString), i.ToString))
        Next
        'Prevod
        For i As Integer = 1001 To 1016
            cblTAEvents.Items.Add(New ListItem(Resource.ResourceManager.GetString("TAWorked" + i.ToString), i.ToString))
        Next
        ' Saved after the fallback above, so the session always holds a code and culture pair that
        ' matches.
        Session("strLanguage") = strLanguage
        Session("strLangValue") = strLangValue
        'Prevod
        lbAccessBasicFilter.Text = Resource.Access
        'Prevod
        lblAccessReports.Text = Resource.Access
        'Prevod
        lbTAMonthly.Text = Resource.TAMonthlyAbsencesReport
        'Prevod
        lbTAEvents.Text = Resource.TAEvents
        'Prevod
        lbTADetail.Text = Resource.TADetail2
        'Prevod
        lbTAShort.Text = Resource.TAShort2
        'Prevod
        lbFirstLast.Text = Resource.FirstLast
        'Prevod
        lbMaster.Text = Resource.Master
        'Prevod
        lbTAEventsManual.Text = Resource.TAEventsManual
        'Prevod
        lblAbsences2.Text = Resource.TAMonthlyAbsencesReport + " 2"
        'Prevod
        lblMaster2.Text = Resource.Master + " 2"
        'Prevod
        lblSummary.Text = Resource.TASummary
        'Prevod
        lblInOut.Text = Resource.TAInOut
        'Prevod
        lblAttendance.Text = Resource.TAAttendance
        'Prevod
        chkTAFilter.Text = Resource.AdditionalFilter
        chkUseAccFilter.Text = Resource.AdditionalFilter
    End Sub
#End Region
#Region "Functions"
    ''' <summary>
    ''' Funkcija za time filter
    ''' </summary>
    ''' <returns>String value</returns>
    Friend Function fnAddTimeFilter() As String
        ' Returns a condition on Nastani.Vreme written in the syntax of the active database, which
        ' the Nastani queries in subReaders append after "AND". The date pickers must have values.
        ' Dates are formatted with the invariant culture, so the SQL text does not depend on the
        ' culture set in subChangeLang.
        Select Case strDBType
            Case "Access"
                ' Access date literals use #M/d/yyyy#. The upper bound is the To date plus one day
                ' at midnight, so events during the whole last day are included. For example, a To
                ' date of the 5th becomes the 6th at 00:00, and because BETWEEN is inclusive, an
                ' event at exactly midnight of the 6th also matches.
                fnAddTimeFilter = "(Nastani.Vreme BETWEEN #" + CDate(txtCalendarFrom_CalendarExtender.SelectedDate).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# AND #" + CDate(txtCalendarTo_CalendarExtender.SelectedDate).AddDays(1).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "#)"
                If checkRepeatDaily.Checked = True Then
                    Dim strFromHour As String = fnFormatHour(txtFromHour.Text)
                    Dim strToHour As String = fnFormatHour(txtToHour.Text)
                    ' Compares only the times of day typed by the user, which are parsed with the
                    ' current culture. When From is not after To, the hours form one range within
                    ' the day. For example, 08:00 to 16:00 keeps times from 08:00:00 up to
                    ' 16:00:59.
                    If CDate(txtFromHour.Text) <= CDate(txtToHour.Text) Then
                        fnAddTimeFilter += " AND (Format([Nastani.Vreme],'HH:mm:ss') >= '" + strFromHour + ":00') AND (Format([Nastani.Vreme],'HH:mm:ss') <= '" + strToHour + ":59')"
                    Else
                        ' When From is later than To, the range crosses midnight, so the two
                        ' bounds are joined with OR. For example, 22:00 to 06:00 keeps times at or
                        ' after 22:00:00 and times at or before 06:00:59.
                        fnAddTimeFilter += " AND ((Format([Nastani.Vreme],'HH:mm:ss') >= '" + strFromHour + ":00') OR (Format([Nastani.Vreme],'HH:mm:ss') <= '" + strToHour + ":59'))"
                    End If
                End If
            Case Else
                ' SQL Server receives the dates as yyyyMMdd strings, which CONVERT reads the same
                ' way under any language setting. The upper bound gets the same plus-one-day rule
                ' as the Access branch.
                fnAddTimeFilter = "(Nastani.Vreme BETWEEN CONVERT(DATETIME,'" + CDate(txtCalendarFrom_CalendarExtender.SelectedDate).ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) + "') AND CONVERT(DATETIME,'" + CDate(txtCalendarTo_CalendarExtender.SelectedDate).AddDays(1).ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) + "'))"
                If checkRepeatDaily.Checked = True Then
                    Dim strFromHour As String = fnFormatHour(txtFromHour.Text)
                    Dim strToHour As String = fnFormatHour(txtToHour.Text)
                    If CDate(txtFromHour.Text) <= CDate(txtToHour.Text) Then
                        ' Style 108 turns Vreme into an hh:mi:ss string, so the text comparison
                        ' with the zero-padded "HH:mm:ss" bounds follows time order.
                        fnAddTimeFilter = fnAddTimeFilter + " AND (CONVERT(VARCHAR(10),Nastani.Vreme,108) >= '" + strFromHour + ":00' AND CONVERT(VARCHAR(10),Nastani.Vreme,108) <= '" + strToHour + ":59')"
                    Else
                        fnAddTimeFilter = fnAddTimeFilter + " AND (CONVERT(VARCHAR(10),Nastani.Vreme,108) >= '" + strFromHour + ":00' OR CONVERT(VARCHAR(10),Nastani.Vreme,108) <= '" + strToHour + ":59')"

                    End If
                End If
        End Select
    End Function
    ''' <summary>
    ''' Normalises a typed time to a zero-padded 24-hour "HH:mm" string, for example "9:05" becomes
    ''' "09:05". The result can then be compared as text after ":00" or ":59" is added.
    ''' </summary>
    Private Function fnFormatHour(ByVal strHour As String) As String
        Return CDate(strHour).ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Funkcija za dodavanje nesto vo izvestaj
    ''' </summary>
    Protected Function fnAddTimeTitle() As String
        ' Builds the human-readable period for the report title. "dd MMMM yyyy" uses the current
        ' culture, so month names follow the language chosen in subChangeLang. The hour range is
        ' added only when daily repeat is checked, and it is shown exactly as the user typed it.
        If checkRepeatDaily.Checked = True Then
            Return Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "dd MMMM yyyy") + " - " + Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "dd MMMM yyyy") + "  " + Resource.EachDay + " " + txtFromHour.Text + " - " + txtToHour.Text
        Else
            Return Format(txtCalendarFrom_CalendarExtender.SelectedDate.Value, "dd MMMM yyyy") + " - " + Format(txtCalendarTo_CalendarExtender.SelectedDate.Value, "dd MMMM yyyy")
        End If
    End Function
#End Region
#Region "Procedures"
    ''' <summary>
    ''' Procedura za prikazuvanje izvestaj
    ''' </summary>
    Protected Sub subShowReport()
        ' Session("NoData") must already be set; subReaders sets it to "" at the start. When it
        ' holds a message, no report data is copied, so Report.aspx receives only that message.
        If Not Session("NoData").ToString = "" Then

        Else
            ' Session keeps a reference to the filled DataSet, so clearing gdsReport below does
            ' not discard the data given to Report.aspx.
            Session("gdsReport") = gdsReport
            Session("strRecordSelectionFormula") = strRecordSelectionFormula
            Session("strReportTitle") = strReportTitle
            Session("strRepFilter") = strRepFilter
            Session("strReport") = strReport
            Session("DateFrom") = txtCalendarFrom_CalendarExtender.SelectedDate.Value
            Session("DateTo") = txtCalendarTo_CalendarExtender.SelectedDate.Value
        End If
        gdsReport = Nothing
        ' Response.Redirect with only a URL ends the current response, so code placed after a call
        ' to subShowReport does not run.
        Response.Redirect("Report.aspx")
    End Sub
    ''' <summary>
    ''' Procedura za proverka na datum
    ''' </summary>
    Protected Sub subCheckEndDate()
        ' If the From date is after the To date, the two are swapped, so a choice of 10th to 3rd
        ' becomes 3rd to 10th. This keeps the BETWEEN bounds in fnAddTimeFilter and the month list
        ' in the right order.
        If CDate(txtCalendarFrom_CalendarExtender.SelectedDate.Value) > CDate(txtCalendarTo_CalendarExtender.SelectedDate.Value) Then
            Dim dtmp As DateTime = txtCalendarFrom_CalendarExtender.SelectedDate.Value
            txtCalendarFrom_CalendarExtender.SelectedDate = txtCalendarTo_CalendarExtender.SelectedDate.Value
            txtCalendarTo_CalendarExtender.SelectedDate = dtmp
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Builds the reader report. It first sorts the dates and clears NoData, then fills gdsReport
    ''' according to the active tab and the check boxes, and finally hands the result to
    ''' subShowReport. Index 0 of tabBasic is the User tab and index 1 is the Department tab. Any
    ''' other index fills no tables but still redirects.
    ''' </summary>
    Protected Sub subReaders()
        sessionFill()
        subCheckEndDate()
        Session("NoData") = ""
        Dim lstMonths As New List(Of String)
        ' Each entry in this list is used below as the Data Source of one Access file of events.
        ' The SQL Server branches do not use the list.
        lstMonths = fnCreateListOfMonths(txtCalendarFrom_CalendarExtender.SelectedDate.Value, txtCalendarTo_CalendarExtender.SelectedDate.Value)
        Select Case strDBType
            Case "Access"
                ' With Access and no event files for the chosen range, the user is sent straight
                ' to the report page with the NoData message.
                If lstMonths.Count = 0 Then
                    Session("NoData") = Resource.NoData
                    subShowReport()
                    Exit Sub
                End If
        End Select
        strRepFilter = ""
        strRecordSelectionFormula = ""
        ' A new DataSet is created on every run, so tables from an earlier report are never mixed
        ' into this one.
        gdsReport = New DataSet
        Select Case tabBasic.ActiveTabIndex
            Case 0
                ' Unknown-ID mode lists events with user number 0 at the selected reader. Event
                ' codes are limited to 30 through 71 inclusive, the same range used by every query
                ' in this sub.
                If chkUnknownID.Checked Then
                    strReport = "UnknownIDReport"
                    Select Case strDBType
                        Case "Access"
                            Dim accdaReaders As New System.Data.OleDb.OleDbDataAdapter("", accConnection)
                            accdaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                            accdaReaders.Fill(gdsReport, "Readers")

                            'Site nastani od Events tabelata
                            Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                            ' The description column is chosen by language code, for example
                            ' strLangValue "3" reads Events.L3 as Description. Events always come
                            ' through NEventsConnection, even when the main data is on SQL Server.
                            accdaNEvents.Fill(gdsReport, "Events1")

                            ' Each month file is opened in turn by pointing accConnectionNastani
                            ' at its path. subSetdaNastani then prepares accdaNastani with the
                            ' query for that file.
                            For Each strValue In lstMonths
                                'Konekcija so bazata
                                accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + strValue + ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme")
                                ' Each Fill adds rows to the same "Nastani" table, so the table
                                ' collects events from every month. ORDER BY sorts only within a
                                ' single file.
                                accdaNastani.Fill(gdsReport, "Nastani")
                            Next
                        Case Else
                            ' On SQL Server, one adapter is reused by changing its CommandText,
                            ' and a single query covers the whole date range.
                            Dim sqldaReaders As New System.Data.SqlClient.SqlDataAdapter("", sqlConnection)
                            sqldaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                            sqldaReaders.Fill(gdsReport, "Readers")

                            'Site nastani od Events tabelata
                            Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                            accdaNEvents.Fill(gdsReport, "Events1")

                            ' ddlReaders.SelectedValue is converted with CInt before it is added
                            ' to the query, so a value that is not numeric raises an exception
                            ' instead of producing SQL.
                            sqldaReaders.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Citac, Nastani.ID, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme"
                            sqldaReaders.Fill(gdsReport, "Nastani")
                    End Select
                    strReportTitle = Resource.UnknownIDReport + vbCrLf
                Else
                    ' With no user selected and All Users unchecked, the report covers the single
                    ' user picked in listUsers. That user's number must be numeric for the CInt
                    ' conversion.
                    If Not chkAllUsers.Checked Then 'Edinechen korisnik
                        strReport = "SingleUserReport"
                        Select Case strDBType
                            Case "Access"
                                Dim accdaReaders As New System.Data.OleDb.OleDbDataAdapter("", accConnection)
                                accdaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaReaders.Fill(gdsReport, "Readers")

                                'Site nastani od Events tabelata
                                Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaNEvents.Fill(gdsReport, "Events1")

                                For Each strValue In lstMonths
                                    'Konekcija so bazata
                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + strValue + ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    ' The user number replaces the "Korisnik = 0" condition of the
                                    ' unknown-ID query. Otherwise the reader, event-code and time
                                    ' conditions are the same.
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE Nastani.Korisnik = " + CInt(listUsers.SelectedValue).ToString + " AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next
                            Case Else
                                Dim sqldaReaders As New System.Data.SqlClient.SqlDataAdapter("", sqlConnection)
                                sqldaReaders.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                sqldaReaders.Fill(gdsReport, "Readers")

                                'Site nastani od Events tabelata
                                Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaNEvents.Fill(gdsReport, "Events1")

                                sqldaReaders.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik = " + CInt(listUsers.SelectedValue).ToString + ") AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme"
                                sqldaReaders.Fill(gdsReport, "Nastani")
                        End Select
                        ' The title uses the visible name of the selected user, while the query
                        ' uses the user's number.
                        strReportTitle = Resource.SingleUserReport + ": " + listUsers.SelectedItem.Text + vbCrLf
                    Else
                        ' All-users mode also loads the Users and Department tables for the
                        ' report. "Korisnik > 0" leaves out the unknown-ID events.
                        strReport = "AllUserReport"
                        Select Case strDBType
                            Case "Access"
                                'Vo ramki na konekcijata go selektira Korisnikot, RedBr, Department
                                Dim accdaUsers As New System.Data.OleDb.OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", accConnection)
                                ' The first Fill opens the adapter with the Users query. The later
                                ' fills only swap CommandText on the same adapter and connection.
                                accdaUsers.Fill(gdsReport, "Users")
                                accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                accdaUsers.Fill(gdsReport, "Readers")
                                accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                accdaUsers.Fill(gdsReport, "Department")
                                'Site nastani od Events tabelata
                                Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaNEvents.Fill(gdsReport, "Events1")
                                For Each strValue In lstMonths
                                    'Konekcija so bazata
                                    accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + strValue + ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme")
                                    accdaNastani.Fill(gdsReport, "Nastani")
                                Next
                            Case Else
                                Dim sqldaUsers As New System.Data.SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users", sqlConnection)
                                sqldaUsers.Fill(gdsReport, "Users")
                                sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                                sqldaUsers.Fill(gdsReport, "Readers")
                                sqldaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                                sqldaUsers.Fill(gdsReport, "Department")
                                'Site nastani od Events tabelata
                                Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                                accdaNEvents.Fill(gdsReport, "Events1")

                                ' This query is the same as the Access per-month query, except
                                ' that it covers the whole range at once.
                                sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme"
                                sqldaUsers.Fill(gdsReport, "Nastani")
                        End Select
                        strReportTitle = Resource.AllUsersReport + vbCrLf
                    End If
                End If
                ' Every branch of tab 0 ends the title with a line break, so the period appears on
                ' its own line below it.
                strReportTitle += fnAddTimeTitle()
                ' The filter text names the reader by its visible text, while the queries use its
                ' numeric value.
                strRepFilter = Resource.AtReader + " " + ddlReaders.SelectedItem.Text
            ' The department report uses the all-users layout. Only the Users table is limited to
            ' the chosen department. The Nastani query filters on user number, reader and time
            ' only.
            Case 1
                strReport = "AllUserReport"
                Select Case strDBType
                    Case "Access"
                        'Vo ramki na konekcijata go selektira Korisnikot, RedBr, Department
                        Dim accdaUsers As New System.Data.OleDb.OleDbDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " + CInt(listDepartment.SelectedValue).ToString, accConnection)
                        ' The department filter applies to this first query only, because the next
                        ' two fills replace CommandText completely.
                        accdaUsers.Fill(gdsReport, "Users")
                        accdaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        accdaUsers.Fill(gdsReport, "Readers")
                        accdaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                        accdaUsers.Fill(gdsReport, "Department")
                        'Site nastani od Events tabelata
                        Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaNEvents.Fill(gdsReport, "Events1")
                        For Each strValue In lstMonths
                            'Konekcija so bazata
                            accConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + strValue + ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                            ' The events query is the same as the all-users one, so rows for users
                            ' outside the department are still loaded into Nastani.
                            subSetdaNastani("SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme")
                            accdaNastani.Fill(gdsReport, "Nastani")
                        Next
                    Case Else
                        ' The department value is converted with CInt before it goes into the
                        ' query, in the same way as the reader and user values.
                        Dim sqldaUsers As New System.Data.SqlClient.SqlDataAdapter("SELECT Users.Name, Users.RedBr, Users.Department FROM Users WHERE Users.Department = " + CInt(listDepartment.SelectedValue).ToString, sqlConnection)

                        sqldaUsers.Fill(gdsReport, "Users")
                        sqldaUsers.SelectCommand.CommandText = "SELECT Readers.Name, Readers.RedBr FROM Readers"
                        sqldaUsers.Fill(gdsReport, "Readers")
                        sqldaUsers.SelectCommand.CommandText = "SELECT Department.Name, Department.RedBr FROM Department"
                        sqldaUsers.Fill(gdsReport, "Department")
                        'Site nastani od Events tabelata
                        Dim accdaNEvents As New System.Data.OleDb.OleDbDataAdapter("SELECT Events.L" + strLangValue + " AS Description, Events.Event FROM Events", NEventsConnection)
                        accdaNEvents.Fill(gdsReport, "Events1")
                        sqldaUsers.SelectCommand.CommandText = "SELECT Nastani.Vreme, Nastani.Korisnik, Nastani.Citac, Nastani.Nastan FROM Nastani WHERE (Nastani.Korisnik > 0) AND (Nastani.Nastan BETWEEN 30 AND 71) AND " + fnAddTimeFilter() + " AND Nastani.Citac = " + CInt(ddlReaders.SelectedValue).ToString + " ORDER BY Nastani.Vreme"
                        sqldaUsers.Fill(gdsReport, "Nastani")
                End Select
                ' The title names the department by its visible text, followed by the period from
                ' fnAddTimeTitle.
                strReportTitle = Resource.DepartmentReport + ": " + listDepartment.SelectedItem.Text + vbCrLf
                strReportTitle += fnAddTimeTitle()
                strRepFilter = Resource.AtReader + " " + ddlReaders.SelectedItem.Text
        End Select
        ' Reached from both tabs. It stores the report and redirects, which ends this request.
        subShowReport()
    End Sub
End Class
