' Builds evacuation and time-and-attendance event reports into the shared gdsReport dataset,
' choosing Access (OleDb) or SQL Server (SqlClient) queries by gstrDBType and handing the result
' to Crystal Reports through subMakeReport or subShowReport. The evacuation path loads users, site
' areas and departments, prints to installed printers flagged for fire in gdtPrinters, then may
' save the report to a folder and mail it, with every setting read from gdtSistem parameter rows.
' The attendance path parses a pipe-delimited report spec and builds WHERE clauses, adding date
' and time-of-day conditions from fnAddTimeFilter. For Access it reads one monthly database file
' per month listed by fnCreateListOfMonths. The globals gdsReport, gstrReport, gstrReportTitle and
' gstrRepFilter carry state into the report helpers, so each path sets them before its display or
' print call.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Net.Mail

Partial Module modReports

    ''' <summary>
    ''' Recreates gdsReport with three tables. Users holds rows with FCard 0 or 86, Areas holds the
    ''' areas of the given site row, and Department holds all departments. The report is then
    ''' printed, saved and mailed, in that order. Failures while printing, saving or mailing are
    ''' caught and logged inside their own blocks, so later steps still run. Any other failure
    ''' reaches the outer handler, which closes the report.
    ''' </summary>
    Friend Sub subFireReportPrint(rowSite As DataRow)
        Dim dRow As DataRow
        ' Save format used when no EvacuationRepSaveAs row exists. It is passed unchanged to
        ' fnSaveReportToFile.
        Dim intSaveAs As Integer = 5
        ' Stays empty unless the file was saved into the application's Saved Reports folder. The
        ' mail step reuses this path, or saves its own copy when it is empty.
        Dim strFullFilePath As String = ""
        Dim cryRpt As ReportDocument = Nothing

        Try

            ' If the FireRepExpUsers row is missing, indexing the Nothing returned by
            ' FirstOrDefault throws, and the outer handler logs it and ends the sub. When the
            ' value is true, users are limited to those whose Stop is later than midnight of
            ' yesterday.
            Dim blnGeneralReport As Boolean = CBool(gdtSistem.Select("Parameter = 'FireRepExpUsers'").FirstOrDefault()("Value1"))

            gdsReport = New DataSet
            gdsReport.Tables.Add("Users")

            Select Case gstrDBType
                Case "Access"
                    Dim adpUsers As OleDbDataAdapter

                    If blnGeneralReport Then
                        ' Access date literals are written between # signs in invariant M/d/yyyy
                        ' form, so the query text does not depend on the machine culture.
                        adpUsers = New OleDbDataAdapter("SELECT Users.Name, Users.Department, Users.LastArea, Users.EventTime, Users.Detail13, Users.Detail4, Users.Detail5, Users.Detail8, Users.Detail10, Users.Detail11 " &
                                                        "FROM Users " &
                                                        "WHERE Users.FCard IN (0,86) AND (Users.Stop > #" &
                                                          Now.AddDays(-1).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#) " &
                                                        "ORDER BY Users.Name", gaccConnection)
                    Else
                        adpUsers = New OleDbDataAdapter("SELECT Users.Name, Users.Department, Users.LastArea, Users.EventTime, Users.Detail13, Users.Detail4, Users.Detail5, Users.Detail8, Users.Detail10, Users.Detail11 " &
                                                        "FROM Users " &
                                                        "WHERE Users.FCard IN (0,86) " &
                                                        "ORDER BY Users.Name", gaccConnection)
                    End If
                    ' Passes the OleDb adapter in the first adapter argument and Nothing in the
                    ' second. The SQL Server branch does the reverse.
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Users"), "Users.EventTime", adpUsers, Nothing)

                    ' The same adapter is reused by swapping its CommandText. OleDb binds ?
                    ' placeholders by position, not by name, so the order of AddWithValue calls is
                    ' what counts here.
                    adpUsers.SelectCommand.CommandText = "SELECT Areas.RedBr, Areas.Name " &
                                                         "FROM Areas " &
                                                         "WHERE Site = ?"
                    adpUsers.SelectCommand.Parameters.AddWithValue("@Site", rowSite("RedBr"))
                    ' Filling with a table name creates the Areas table in gdsReport from the
                    ' schema of the result.
                    adpUsers.Fill(gdsReport, "Areas")
                    ' Cleared before the Department query, which has no placeholder, so no
                    ' leftover parameter is sent with it.
                    adpUsers.SelectCommand.Parameters.Clear()

                    adpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name " &
                                                         "FROM Department"
                    adpUsers.Fill(gdsReport, "Department")

                Case Else
                    Dim sdpUsers As SqlDataAdapter

                    If blnGeneralReport Then
                        sdpUsers = New SqlDataAdapter("SELECT Users.Name, Users.Department, Users.LastArea, Users.EventTime, Users.Detail13, Users.Detail4, Users.Detail5, Users.Detail8, Users.Detail10, Users.Detail11 " &
                                                        "FROM Users " &
                                                        "WHERE Users.FCard IN (0,86) AND (Users.Stop > CONVERT(DATETIME,'" &
                                                          Now.AddDays(-1).ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')) " &
                                                        "ORDER BY Users.Name", gsqlConnection)
                    Else
                        sdpUsers = New SqlDataAdapter("SELECT Users.Name, Users.Department, Users.LastArea, Users.EventTime, Users.Detail13, Users.Detail4, Users.Detail5, Users.Detail8, Users.Detail10, Users.Detail11 " &
                                                        "FROM Users " &
                                                        "WHERE Users.FCard IN (0,86) " &
                                                        "ORDER BY Users.Name", gsqlConnection)
                    End If
                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Users"), "Users.EventTime", Nothing, sdpUsers)

                    sdpUsers.SelectCommand.CommandText = "SELECT Areas.RedBr, Areas.Name " &
                                                         "FROM Areas " &
                                                         "WHERE Site = @Site"
                    ' The SQL branch uses a named @Site parameter, bound by name rather than by
                    ' position.
                    sdpUsers.SelectCommand.Parameters.AddWithValue("@Site", rowSite("RedBr"))
                    sdpUsers.Fill(gdsReport, "Areas")
                    sdpUsers.SelectCommand.Parameters.Clear()

                    sdpUsers.SelectCommand.CommandText = "SELECT Department.RedBr, Department.Name " &
                                                         "FROM Department"
                    sdpUsers.Fill(gdsReport, "Department")
            End Select

            'Add Area "Unknown"
            dRow = gdsReport.Tables("Areas").NewRow
            ' Adds a synthetic area with key 0 so that the key has a display name in the report.
            dRow("RedBr") = 0
            Dim rowLanguage As DataRow
            Dim Jazik As String
            ' The language code is appended to resource keys, so "1" selects keys such as
            ' "Unknown1" and "EvacuationAutoPrint1". It defaults to "1" when the
            ' EvacuationReportLang row is missing.
            rowLanguage = gdtSistem.Select("Parameter = 'EvacuationReportLang'").FirstOrDefault()
            If IsNothing(rowLanguage) Then
                Jazik = "1"
            Else
                Jazik = rowLanguage("Value1").ToString
            End If
            dRow("Name") = My.Resources.ResourceManager.GetString("Unknown" & Jazik)
            gdsReport.Tables("Areas").Rows.Add(dRow)
            ' Marks the added row as unchanged so the Areas table holds no pending additions.
            gdsReport.Tables("Areas").AcceptChanges()

            gstrReport = "crEvacuation.rpt"
            gstrReportTitle = My.Resources.ResourceManager.GetString("EvacuationAutoPrint" & Jazik) & " - " & rowSite("Name").ToString
            cryRpt = New ReportDocument

            ' Passes Now as both the start and the end of the report period.
            subMakeReport(cryRpt, Jazik, Now, Now)

            ' The outer loop runs over printers installed on this machine and the inner loop over
            ' configured printers. Exit For leaves only the inner loop, so each installed printer
            ' with Fire set receives at most one copy. Configured printers that are not installed
            ' are never matched. A failure on one printer is logged and the loops carry on.
            For Each strPrinter As String In PrinterSettings.InstalledPrinters
                For Each rowPrinter As DataRow In gdtPrinters.Rows
                    Try
                        If rowPrinter("Printer").ToString = strPrinter AndAlso CBool(rowPrinter("Fire")) Then
                            cryRpt.PrintOptions.PrinterName = strPrinter
                            ' Prints one uncollated copy, with 0 and 0 as the page range.
                            cryRpt.PrintToPrinter(1, False, 0, 0)
                            Exit For
                        End If
                    Catch ex As Exception
                        subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod().Name & ", Exception: ," & ex.Message &
                        " when printing on Printer = " & strPrinter)
                    End Try
                Next
            Next

            'Save report to file
            Dim ReportSaveAs As DataRow

            'Check how to save
            ReportSaveAs = gdtSistem.Select("Parameter = 'EvacuationRepSaveAs'").FirstOrDefault()
            If Not IsNothing(ReportSaveAs) Then
                intSaveAs = CInt(ReportSaveAs("Value1"))
            End If

            ' The timestamp uses dots instead of colons because colons are not allowed in Windows
            ' file names. No extension is added here.
            Dim strFileName As String = "Evacuation report " & Format(Now, "dd.MM.yyyy HH.mm.ss")

            Try
                Dim strFolder As String = ""
                ReportSaveAs = gdtSistem.Select("Parameter = 'EvacuationRepSave'").FirstOrDefault()
                ' Saving happens only when EvacuationRepSave is true and EvacuationRepSaveTo holds
                ' a non-empty folder path. A missing folder is created. If creating it fails, the
                ' save is skipped without any log entry.
                If Not IsNothing(ReportSaveAs) AndAlso CBool(ReportSaveAs("Value1")) Then
                    ReportSaveAs = gdtSistem.Select("Parameter = 'EvacuationRepSaveTo'").FirstOrDefault()
                    If Not IsNothing(ReportSaveAs) Then
                        strFolder = ReportSaveAs("Value1").ToString()
                        If strFolder <> "" Then
                            Dim blnDirExist As Boolean = True
                            If Not IO.Directory.Exists(strFolder) Then
                                Try
                                    IO.Directory.CreateDirectory(strFolder)
                                Catch ex As Exception
                                    blnDirExist = False
                                End Try
                            End If
                            If blnDirExist Then
                                strFullFilePath = fnSaveReportToFile(cryRpt, intSaveAs, strFolder & "\" & strFileName)
                                ' The saved path is kept only when the folder is exactly the
                                ' application's Saved Reports folder. Otherwise it is cleared, so
                                ' mailing writes a separate copy into that folder.
                                If strFolder <> My.Application.Info.DirectoryPath & "\Saved Reports" Then
                                    strFullFilePath = ""
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message & " when saving report to file.")
            End Try

            Try
                ' First throws when a parameter row is missing, here and for each mail_ setting
                ' below. The catch at the end of this block logs the exception and skips mailing.
                If CBool(gdtSistem.Select("Parameter = 'EvacRepSendMail'").First.Item("Value1")) Then
                    If strFullFilePath = "" Then
                        strFullFilePath = fnSaveReportToFile(cryRpt, intSaveAs, My.Application.Info.DirectoryPath & "\Saved Reports\" & strFileName)
                    End If
                    ' Checks that the file really exists before building the message, since the
                    ' mail needs it as an attachment.
                    If IO.File.Exists(strFullFilePath) Then
                        Dim strMailAddress As String
                        Dim strMailPass As String
                        Dim strSMTP_Server As String
                        Dim intSMTP_Port As Integer
                        Dim blnSSL As Boolean

                        strMailAddress = gdtSistem.Select("Parameter = 'mail_Address'").First.Item("Value1").ToString
                        strMailPass = gdtSistem.Select("Parameter = 'mail_Password'").First.Item("Value1").ToString
                        strSMTP_Server = gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First.Item("Value1").ToString
                        intSMTP_Port = CInt(gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First.Item("Value1"))
                        blnSSL = CBool(gdtSistem.Select("Parameter = 'mail_SSL'").First.Item("Value1"))

                        ' Both Using blocks dispose the SMTP client and the message even when Send
                        ' throws.
                        Using smtpClient As SmtpClient = New SmtpClient(strSMTP_Server, intSMTP_Port)
                        smtpClient.Credentials = New Net.NetworkCredential(strMailAddress, strMailPass)
                        smtpClient.EnableSsl = blnSSL

                        Using mailMessage As New MailMessage()
                        With mailMessage
                            .From = New MailAddress(strMailAddress)
                            .Subject = gstrReportTitle
                            .Priority = MailPriority.High
                            .Body = gstrReportTitle & ControlChars.NewLine &
                                My.Resources.SentFromPC & " " & My.Computer.Name
                            ' MailAddressCollection.Add accepts a comma-separated list, so
                            ' EvacRepMailTo may hold several recipients.
                            .To.Add(gdtSistem.Select("Parameter = 'EvacRepMailTo'").First.Item("Value1").ToString())
                            Dim att As New Attachment(strFullFilePath)
                            .Attachments.Add(att)
                            smtpClient.Send(mailMessage)
                            att.Dispose()
                        End With
                        End Using
                        End Using
                    Else
                        subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", File for mail not created.")
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & "/Create SMTP Client, Exception: ," & ex.Message)
            End Try

            ' Runs after all outputs are done. It closes the report and releases the dataset.
            cryRpt.Close()
            gdsReport = Nothing
        Catch ex As Exception
            ' cryRpt is still Nothing if the failure came before the report was created, which is
            ' why it is checked.
            If cryRpt IsNot Nothing Then cryRpt.Close()
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns one database path per calendar month, from dateFrom's month through dateTo's month.
    ''' Each path is named "yyyy MM.accdb" in the Database folder, and a missing file is first
    ''' copied from the Nastani.accdb template. For example, November to the following January gives
    ''' DateDiff 2, so there are three iterations and three paths. Math.Abs only sets the count: the
    ''' months always advance forward from dateFrom.
    ''' </summary>
    Friend Function fnCreateListOfMonths(dateFrom As Date, dateTo As Date) As List(Of String)
        Dim lstMyFiles As New List(Of String)
        Dim strNewFilePath As String

        For intLoop As Integer = 0 To Math.Abs(DateDiff(DateInterval.Month, dateFrom, dateTo))
            ' Only the year and month of the advancing dateFrom are used, so a day that AddMonths
            ' clamps, such as the 31st becoming the 30th, does not affect the name.
            strNewFilePath = My.Application.Info.DirectoryPath & "\Database\" & Format(dateFrom, "yyyy MM") & ".accdb"
            If Not System.IO.File.Exists(strNewFilePath) Then
                System.IO.File.Copy(My.Application.Info.DirectoryPath & "\Database\Nastani.accdb", strNewFilePath)
            End If

            lstMyFiles.Add(strNewFilePath)

            dateFrom = dateFrom.AddMonths(1)
        Next

        Return lstMyFiles
    End Function

    ''' <summary>
    ''' Returns a clause that starts with " AND " and is meant to be appended to an existing WHERE.
    ''' The date range runs from midnight of dateStart to midnight of the day after dateEnd, so the
    ''' whole last day is covered. BETWEEN includes both ends of the range.
    ''' </summary>
    Friend Function fnAddTimeFilter(dateStart As Date, dateEnd As Date, timeStart As Date, timeEnd As Date, blnRepeat As Boolean) As String
        Dim strTempTime As String

        On Error Resume Next

        Select Case gstrDBType
            Case "Access"
                'Vreme, Citac
                'Default
                strTempTime = " AND (Vreme BETWEEN #" & dateStart.ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) &
                    "# AND #" & dateEnd.AddDays(1).ToString("M/d/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#)"

                If blnRepeat Then 'Employees Report
                    ' In the normal case both time bounds must hold. When the start is later than
                    ' the end, the window wraps midnight and either bound is enough. For 22:00 to
                    ' 06:00 that gives >= '22:00:00' OR <= '06:00:59'. Seconds are fixed to :00
                    ' and :59 so the whole end minute is included. Comparing these as strings
                    ' works because zero-padded 24-hour HH:mm:ss sorts in time order.
                    If timeStart <= timeEnd Then
                        strTempTime &= " AND (Format([Vreme],'HH:mm:ss') >= '" & timeStart.ToString("HH:mm:00", System.Globalization.CultureInfo.InvariantCulture) &
                            "') AND (Format([Vreme],'HH:mm:ss') <= '" & timeEnd.ToString("HH:mm:59", System.Globalization.CultureInfo.InvariantCulture) & "')"
                    Else
                        strTempTime &= " AND ((Format([Vreme],'HH:mm:ss') >= '" & timeStart.ToString("HH:mm:00", System.Globalization.CultureInfo.InvariantCulture) &
                            "') OR (Format([Vreme],'HH:mm:ss') <= '" & timeEnd.ToString("HH:mm:59", System.Globalization.CultureInfo.InvariantCulture) & "'))"
                    End If
                End If

            Case Else
                'Vreme, Citac
                'Default
                strTempTime = " AND (Vreme BETWEEN CONVERT(DATETIME,'" & dateStart.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) &
                              "') AND CONVERT(DATETIME,'" & dateEnd.AddDays(1).ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'))"

                If blnRepeat Then 'Employees Report
                    If timeStart <= timeEnd Then
                        ' Style 108 makes CONVERT produce hh:mi:ss text, matching the shape of the
                        ' bounds it is compared with.
                        strTempTime &= " AND (CONVERT(VARCHAR(10),Vreme,108) >= '" & timeStart.ToString("HH:mm:00", System.Globalization.CultureInfo.InvariantCulture) &
                            "' AND CONVERT(VARCHAR(10),Vreme,108) <= '" & timeEnd.ToString("HH:mm:59", System.Globalization.CultureInfo.InvariantCulture) & "')"
                    Else
                        strTempTime &= " AND (CONVERT(VARCHAR(10),Vreme,108) >= '" & timeStart.ToString("HH:mm:00", System.Globalization.CultureInfo.InvariantCulture) &
                            "' OR CONVERT(VARCHAR(10),Vreme,108) <= '" & timeEnd.ToString("HH:mm:59", System.Globalization.CultureInfo.InvariantCulture) & "')"
                    End If
                End If
        End Select

        Return strTempTime
    End Function

    ''' <summary>
    ''' Builds the period part of the report title. Format uses the current culture, so the month
    ''' names follow the machine's language rather than Jazik. When blnRepeat is set, the localized
    ''' EachDay text and the daily time window are added.
    ''' </summary>
    Friend Function fnAddTimeTitle(dateStart As Date, dateEnd As Date, timeStart As Date, timeEnd As Date, blnRepeat As Boolean, Jazik As String) As String
        Dim strTempTime As String
        On Error Resume Next

        'Default
        If blnRepeat Then 'Employees Report
            ' The title names the window start first, so a window that wraps midnight reads as
            ' it is filtered.

            strTempTime = Format(dateStart, "dd MMMM yyyy") & " - " & Format(dateEnd, "dd MMMM yyyy") &
                    "  " & My.Resources.ResourceManager.GetString("EachDay" & Jazik) & " " & Format(timeStart, "HH:mm") & " - " & Format(timeEnd, "HH:mm")
        Else
            ' Without a daily window, the title shows only the date range.
            strTempTime = Format(dateStart, "dd MMMM yyyy") & " - " & Format(dateEnd, "dd MMMM yyyy")
        End If
        Return strTempTime
    End Function

    ''' <summary>
    ''' strReport is pipe-delimited. Field 0 is "User" or any other value for departments, field 1
    ''' turns on event filtering, field 2 turns on the daily time window, fields 3 and 4 hold user
    ''' or department ids, field 7 holds event ids, and fields 8 and 9 hold the window times. On
    ''' Error Resume Next skips any failing statement and continues.
    ''' </summary>
    Friend Sub subTAEvents(intDestination As Integer, strReport As String, dateFrom As Date, dateTo As Date, strFolder As String,
                           intFileType As Integer, Jazik As String) 'intFileType - Pdf, Excel...
        Dim strFilter As String
        Dim strEventFilter As String
        Dim strTAEvents As String
        On Error Resume Next

        Dim arrReportParam() As String = Split(strReport, "|")
        Dim strRepType As String = arrReportParam(0)
        Dim blnChecked As Boolean = CBool(arrReportParam(1))
        Dim blnRepeat As Boolean = CBool(arrReportParam(2))
        Dim strCheckedUserDep As String = arrReportParam(3)
        Dim strIDUserDep As String = arrReportParam(4)
        Dim strTAEvent As String = arrReportParam(7)
        ' Event ids go through fnSafeIdList before being split.
        Dim arrTAEvents() As String = Split(fnSafeIdList(strTAEvent), ",")
        Dim datTimeFrom As Date = arrReportParam(8)
        Dim datTimeTo As Date = arrReportParam(9)

        Dim lstMyFiles As New List(Of String)
        ' lstMyFiles starts as an empty list. If fnCreateListOfMonths throws, the skipped
        ' assignment leaves it empty, and the Access branch below exits.
        lstMyFiles = fnCreateListOfMonths(dateFrom, dateTo)

        Select Case gstrDBType
            Case "Access"
                If lstMyFiles.Count = 0 Then
                    Exit Sub
                End If
            Case Else
                'No action
        End Select

        gstrReport = "crTAEvents.rpt"

        gdsReport = New DataSet
        'Users filtering
        strFilter = "(FCard = 0)"
        strTAEvents = " WHERE (Nastani.TAEvent > 1000)"
        gstrRecordSelectionFormula = ""

        '1. Filter
        If strRepType = "User" Then
            ' Only the first character is checked, so a list starting with "0" means all users.
            ' For "12,15", users are filtered on RedBr IN (12,15) and events on Korisnik IN
            ' (12,15), and the title uses the plural form because the list contains a comma.
            Select Case strCheckedUserDep(0)
                Case "0"
                    gstrReportTitle = My.Resources.ResourceManager.GetString("AllUsersReport" & Jazik) & ChrW(13) & ChrW(10)
                Case Else
                    strCheckedUserDep = fnSafeIdList(strCheckedUserDep)
                    strFilter = strFilter & " AND (RedBr IN (" & strCheckedUserDep & "))"
                    strTAEvents = strTAEvents & " AND (Nastani.Korisnik IN (" & strCheckedUserDep & "))"
                    'ID filter
                    Dim arrIDUsers() As String = Split(strCheckedUserDep, ",")
                    Dim lstNameUsers As New List(Of String)
                    Dim rowUser As DataRow

                    For Each user As String In arrIDUsers
                        ' Rows.Find needs a primary key on gdtUsers. Ids that are not found are
                        ' left out of the title.
                        rowUser = gdtUsers.Rows.Find(CInt(user))
                        If Not rowUser Is Nothing Then
                            lstNameUsers.Add(rowUser("Name").ToString)
                        End If
                    Next
                    If strCheckedUserDep.Contains(",") Then
                        gstrReportTitle = My.Resources.ResourceManager.GetString("UsersReport" & Jazik) & " - " & Join(lstNameUsers.ToArray, ",") & ChrW(13) & ChrW(10)
                    Else
                        gstrReportTitle = My.Resources.ResourceManager.GetString("SingleUserReport" & Jazik) & " - " & Join(lstNameUsers.ToArray, ",") & ChrW(13) & ChrW(10)
                    End If
            End Select
        Else
            ' For departments, only the Users table is narrowed. strTAEvents gets no user
            ' condition.
            Select Case strIDUserDep(0)
                Case "0"
                    gstrReportTitle = My.Resources.ResourceManager.GetString("DepartmentReport" & Jazik) & ": " & My.Resources.ResourceManager.GetString("AllDepartments" & Jazik) & ChrW(13) & ChrW(10)
                Case Else
                    strIDUserDep = fnSafeIdList(strIDUserDep)
                    strFilter = strFilter & " AND (Department IN (" & strIDUserDep & "))"
                    Dim arrIDDepartment() As String = Split(strIDUserDep, ",")
                    Dim lstNameDepartment As New List(Of String)
                    Dim rowDepartment As DataRow

                    For Each department As String In arrIDDepartment
                        rowDepartment = gdtDepartments.Rows.Find(CInt(department))
                        If Not rowDepartment Is Nothing Then
                            lstNameDepartment.Add(rowDepartment("Name").ToString)
                        End If
                    Next
                    gstrReportTitle = My.Resources.ResourceManager.GetString("DepartmentReport" & Jazik) & " - " & Join(lstNameDepartment.ToArray, ",") & ChrW(13) & ChrW(10)
            End Select
        End If

        'TAEvents filtering
        If blnChecked Then
            strEventFilter = ""
            gstrRepFilter = My.Resources.ResourceManager.GetString("repEvent" & Jazik) & ": "
            ' The loop reuses strTAEvent as its loop variable and skips "NULL" entries. The first
            ' id opens " AND Nastani.TAEvent IN (" and later ids add ", id", so ids 1001 and 1005
            ' give IN (1001, 1005). At the same time, the L1 name of each event is added to
            ' gstrRepFilter.
            For Each strTAEvent In arrTAEvents
                If strTAEvent <> "NULL" Then
                    If strEventFilter.Length = 0 Then
                        strEventFilter = " AND Nastani.TAEvent IN (" & strTAEvent
                        gstrRepFilter = gstrRepFilter & gdtTAEvents.Rows.Find(CInt(strTAEvent))("L1").ToString
                    Else
                        strEventFilter = strEventFilter & ", " & strTAEvent
                        gstrRepFilter = gstrRepFilter & ", " & gdtTAEvents.Rows.Find(CInt(strTAEvent))("L1").ToString
                    End If
                End If
            Next
            ' The closing parenthesis is added only when at least one id was used. Otherwise no
            ' event condition is added.
            If strEventFilter.Length > 0 Then
                strTAEvents = strTAEvents & strEventFilter & ")"
            End If
            'TAEvents filtering
        End If
        ' Appends the date and time conditions from fnAddTimeFilter, then the ordering. This must
        ' come last because the other conditions rely on the WHERE that strTAEvents already holds.
        strTAEvents = strTAEvents & fnAddTimeFilter(dateFrom, dateTo, datTimeFrom, datTimeTo, blnRepeat) & " ORDER BY Nastani.Vreme"

        'Izbor na ekipa
        Dim dvUsers As DataView
        ' ToTable copies only the named columns, without removing duplicates, into a new table
        ' with the given name in gdsReport.
        dvUsers = New DataView(gdtUsers, strFilter, "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvUsers.ToTable("Users", False, "Name", "RedBr", "Department"))

        dvUsers = New DataView(gdtReaders, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvUsers.ToTable("Readers", False, "Name", "RedBr"))

        dvUsers = New DataView(gdtDepartments, "", "", DataViewRowState.CurrentRows)
        gdsReport.Tables.Add(dvUsers.ToTable("Department", False, "Name", "RedBr"))
        'Izbor na ekipa
        subFillDatasetWith_TAEvents("1")

        ' A single Nastani table is created here, before the loop, so every monthly fill below
        ' goes into the same table.
        gdsReport.Tables.Add("Nastani")

        Select Case gstrDBType
            Case "Access"
                ' For Access, each monthly file is read in turn by changing the connection string
                ' of gaccConnectionNastani and rebuilding the adapter with the same query.
                For Each file As String In lstMyFiles
                    gaccConnectionNastani.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & file & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
                    subSetdaNastani("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik " &
                                            "FROM Nastani" & strTAEvents)

                    subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", gaccdaNastani, Nothing)
                Next

            Case Else
                'Select data from selected tables
                Dim sdpNastani As SqlDataAdapter

                sdpNastani = New SqlDataAdapter("SELECT Nastani.Vreme, Nastani.Citac, Nastani.TAEvent, Nastani.Korisnik " &
                                                "FROM Nastani" & strTAEvents, gsqlConnection)

                subReportDatabaseFill_With_UTC_DateTime(gdsReport.Tables("Nastani"), "Nastani.Vreme", Nothing, sdpNastani)
        End Select

        ' The period text is appended after the user or department line, which already ends with
        ' CR LF.
        gstrReportTitle = gstrReportTitle & fnAddTimeTitle(dateFrom, dateTo, datTimeFrom, datTimeTo, blnRepeat, Jazik)
        subShowReport(intDestination, intFileType, strFolder, Jazik, dateFrom, dateTo)
    End Sub

    ''' <summary>
    ''' Keeps only the items that parse as integers after trimming, and writes each in invariant
    ''' form, joined by commas. For example, " 12, x,007" gives "12,7". Input with no valid items
    ''' gives an empty string.
    ''' </summary>
    Private Function fnNumericIdList(strList As String) As String
        Dim lstValues As New List(Of String)
        Dim intValue As Integer
        For Each strItem As String In Split(strList, ",")
            If Integer.TryParse(strItem.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, intValue) Then
                lstValues.Add(intValue.ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return Join(lstValues.ToArray, ",")
    End Function

End Module
