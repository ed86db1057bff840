Imports System.IO
Imports QuaviDex
Imports Xunit

<CollectionDefinition("ServerReports", DisableParallelization:=True)>
Public Class ServerReportsCollection
End Class

''' <summary>The server's reports, T&amp;A calculation, tasks and mail, on the made month of ReportServer.</summary>
<Collection("ServerReports")>
Public Class ServerReportsTests
    Implements IClassFixture(Of ReportServer)

    Private ReadOnly srv As ReportServer

    Public Sub New(ByVal server As ReportServer)
        srv = server
    End Sub

    ''' <summary>Asks report n (150/n) the way the client does; the table comes on the large-data channel.</summary>
    Private Shared Function Report(ByVal cl As ServerClient, ByVal bytReport As Byte, ByVal strFilter As String) As DataTable
        Dim arr = Text.Encoding.UTF8.GetBytes(strFilter)
        Dim payload As New List(Of Byte) From {150, bytReport}
        payload.AddRange(BitConverter.GetBytes(arr.Length))
        payload.AddRange(arr)
        cl.Send(payload)
        Dim arrOdg = cl.Receive(cl.LargeData)
        Assert.Equal({150, CInt(bytReport)}, arrOdg.Take(2).Select(Function(b) CInt(b)))
        Dim intName As Integer = BitConverter.ToInt32(arrOdg, 2)
        Dim intLen As Integer = BitConverter.ToInt32(arrOdg, 6 + intName)
        Return fnDeSerializeAndDeCompressDATATABLE(arrOdg.Skip(10 + intName).Take(intLen).ToArray)
    End Function

    Private Shared Function Framed(ByVal bytObject As Byte, ByVal bytAction As Byte, ParamArray arrParts() As Object) As List(Of Byte)
        Dim lista As New List(Of Byte) From {bytObject, bytAction}
        For Each objX In arrParts
            Select Case True
                Case TypeOf objX Is String
                    Dim arr = Text.Encoding.UTF8.GetBytes(CStr(objX))
                    lista.AddRange(BitConverter.GetBytes(arr.Length)) : lista.AddRange(arr)
                Case TypeOf objX Is Integer : lista.AddRange(BitConverter.GetBytes(CInt(objX)))
                Case Else : lista.Add(CByte(objX))
            End Select
        Next
        Return lista
    End Function

    <Fact>
    Public Sub ReportData_AccessAndSystem_ReturnTheStoredRowsForTheFilter()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            ' access report of reader 7 only, all users, March 2025
            Dim dt = Report(cl, 27, "Users|Readers|False|False|0||7||||3/1/2025 00:00|3/31/2025 23:59|3/1/2025|3/31/2025")
            Assert.Equal("1|7", String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) r("Korisnik").ToString & "|" & r("Citac").ToString)))
            ' IO report of the door events of March 2025 (all ten stored are access granted, 32)
            dt = Report(cl, 30, "1|3/1/2025|3/31/2025|3/1/2025 00:00|3/31/2025 23:59|False|crFI.rpt| Nastani.Nastan IN (32)")
            Assert.Equal(10, dt.Rows.Count)
            ' system report of today: the server's start (10001) and this login (20001)
            Dim strDen = Now.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture)
            dt = Report(cl, 28, "0|x|False|" & strDen & " 00:00|" & strDen & " 23:59|" & strDen & "|" & strDen)
            Dim listaNastani = dt.Rows.Cast(Of DataRow).Select(Function(r) r("Event").ToString).ToList
            Assert.Contains("10001", listaNastani)
            Assert.Contains("20001", listaNastani)
        End Using
    End Sub

    ''' <summary>The made month: Mon 3 in 07:45 (early 15), Tue 4 in 08:20 (late 20), Wed 5 out 14:00 (missing 120),
    ''' Thu 6 out 17:30 (overtime 90 after 16:30), Fri 7 absent, Mon 10 vacation; Boris only a 09:00 entry on Mon 3.</summary>
    <Fact>
    Public Sub TACalculation_MadeMonth_LateEarlyOvertimeAbsence_WithProgress()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            Dim payload = Framed(11, 0, "3/1/2025|3/31/2025")
            payload.RemoveAt(1)
            cl.Send(payload)
            Assert.Equal(0, cl.ReceiveEvent(11, 81)(2))
            cl.ReceiveEvent(11, 83)
            Dim listaR = srv.Rows("2025 03", "SELECT Korisnik, Den, Kod, D3, D4, D5, D6, D7, D10 FROM Raboteno WHERE Den = 32 ORDER BY Korisnik, Kod")
            Assert.Equal({"1|32|1|480|460|360|480|0|0", "1|32|2|15|0|0|0|0|0", "1|32|3|0|20|0|0|0|0", "1|32|5|0|0|120|0|0|0",
                          "1|32|9|0|0|0|90|0|0", "1|32|2003|0|0|0|0|0|1", "2|32|3|60|0|0|0|0|0", "2|32|7|420|0|0|0|0|0"}, listaR)
            Assert.Equal({"1|1|1|1|1|0|0"}, srv.Rows("2025 03", "SELECT Korisnik, D3, D4, D5, D6, D7, D8 FROM Smeni WHERE Korisnik = 1"))
            ' MasterDetails: Fri 7 absent (202), Sat 8 weekly off (203), Tue 4 late mark 20
            Assert.Equal({"202|200", "200|203"}, srv.Rows("2025 03", "SELECT Absent, WeeklyOff FROM MasterDetails WHERE Korisnik = 1 AND Datum IN ('2025-03-07 00:00:00', '2025-03-08 00:00:00') ORDER BY Datum"))
            Assert.Equal({"20"}, srv.Rows("2025 03", "SELECT LateMark FROM MasterDetails WHERE Korisnik = 1 AND Datum = '2025-03-04 00:00:00'"))
            ' each punch marked: shift start, shift end, exit, overtime end
            Assert.Equal({"1001", "1002", "1001", "1002", "1001", "1004", "1001", "1015", "0"}, srv.Rows("2025 03", "SELECT TAEvent FROM Nastani WHERE Korisnik = 1 ORDER BY RedBr"))
            ' the short T&A report reads the result back for the client
            Dim dt = Report(cl, 33, "User|False|False|1|||||3/1/2025 00:00|3/31/2025 23:59|3/1/2025|3/31/2025")
            Dim rowAna = dt.Select("Korisnik = 1").Single
            Assert.Equal({1780, 15, 20, 120, 90, 1}, {"Worked", "Early", "Late", "Missing", "Overtime", "AbsentVacation"}.Select(Function(k) CInt(rowAna(k))))
            ' the T&A events report, event filter on and no event picked: every marked punch of Ana
            Assert.Equal(8, Report(cl, 35, "User|True|False|1|||||3/1/2025 00:00|3/31/2025 23:59|3/1/2025|3/31/2025").Rows.Count)
        End Using
    End Sub

    ''' <summary>Cvete's night workgroup in June 2025 (in reader 8, out 9): a midnight shift accepted from 23:00 the evening
    ''' before, and an 18:00-02:00 shift with a break from 22:00; the events before and after June are in their own monthly files.</summary>
    <Fact>
    Public Sub TACalculation_NightShifts_EventsInTheMonthFilesAround()
        For Each strMesec In {"2025 05", "2025 06", "2025 07"}
            File.Copy(srv.Db("Nastani"), srv.Db(strMesec))
        Next
        srv.Exec("NSistem", "INSERT INTO Workgroups (RedBr, Name, ReadersIn, ReadersOut, TACodes) VALUES (2, 'Night', '8', '9', 0)",
                 "INSERT INTO Users (RedBr, Name, Workgroup, Department, Start, Stop) VALUES (3, 'Cvete', 2, 0, '2020-01-01 00:00:00', '2099-01-01 00:00:00')",
                 "INSERT INTO Shifts (RedBr, Workgroup, Name, WD, AcceptFrom, Start, AllowedLate, RefusedAfter, BreakStart, BreakStop, BreakTime, EarlyLeave, Stop, OvertimeAfter, OvertimeMax, AbsentLimit, HalfDayLimit) VALUES " &
                 "(2, 2, 'Midnight', 254, '1899-12-30 23:00:00', '1899-12-30 00:00:00', '1899-12-30 00:05:00', '1899-12-30 01:00:00', '1899-12-30 03:00:00', '1899-12-30 03:30:00', '1899-12-30 00:00:00', '1899-12-30 07:45:00', '1899-12-30 08:00:00', '1899-12-30 08:30:00', '1899-12-30 10:00:00', '1899-12-30 02:00:00', '1899-12-30 04:00:00'), " &
                 "(3, 2, 'Late', 254, '1899-12-30 17:00:00', '1899-12-30 18:00:00', '1899-12-30 18:05:00', '1899-12-30 20:00:00', '1899-12-30 22:00:00', '1899-12-30 22:30:00', '1899-12-30 00:30:00', '1899-12-30 01:45:00', '1899-12-30 02:00:00', '1899-12-30 02:30:00', '1899-12-30 04:00:00', '1899-12-30 02:00:00', '1899-12-30 04:00:00')")
        Try
            ' in on 31 May at 23:50 for the midnight shift of 1 June, no out
            srv.Exec("2025 05", "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac) VALUES ('2025-05-31 23:50:00', 32, 3, 8)")
            ' 10 June: in 18:00, out on private leave (46) at 20:00, out again at 01:50 after the early-leave time
            ' 30 June: in 18:00, break 22:00-22:20, out at 02:00 on 1 July
            srv.Exec("2025 06", "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac) VALUES ('2025-06-10 18:00:00', 32, 3, 8), ('2025-06-10 20:00:00', 46, 3, 9), ('2025-06-11 01:50:00', 32, 3, 9), " &
                     "('2025-06-30 18:00:00', 32, 3, 8), ('2025-06-30 22:00:00', 32, 3, 9), ('2025-06-30 22:20:00', 32, 3, 8)")
            srv.Exec("2025 07", "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac) VALUES ('2025-07-01 02:00:00', 32, 3, 9)")
            Using cl As New ServerClient
                Assert.Equal(10, cl.Login("Admin", "admin")(1))
                Dim payload = Framed(11, 0, "6/1/2025|6/30/2025")
                payload.RemoveAt(1)
                cl.Send(payload)
                cl.ReceiveEvent(11, 83)
            End Using
            Dim Den = Function(strDen As String) srv.Rows("2025 06", "SELECT Kod, " & strDen & " FROM Raboteno WHERE Korisnik = 3 AND " & strDen & " <> 0 ORDER BY Kod")
            ' 1 June, started by the 31 May swipe: early 10, no out up to the shift end (missing out 480)
            Assert.Equal({"2|10", "7|480"}, Den("D1"))
            ' 30 June: worked 18:00-22:00 and 22:20-02:00, break 20
            Assert.Equal({"1|460", "13|20"}, Den("D30"))
            ' 10 June: worked 120, then on private leave up to the shift end
            Assert.Equal({"1|120", "11|360"}, Den("D10"))
        Finally
            srv.Exec("NSistem", "DELETE FROM Users WHERE RedBr = 3", "DELETE FROM Shifts WHERE Workgroup = 2", "DELETE FROM Workgroups WHERE RedBr = 2")
        End Try
    End Sub

    ''' <summary>An enabled daily automatic T&amp;A task (Tip 1) last done on Wed 5 March. The hourly tick can only be
    ''' waited for, so it is called here as the timer calls it, on the server's tables: that day is calculated into Raboteno
    ''' and LastPerformed moves on a day.</summary>
    <Fact>
    Public Sub ScheduledTask_AutomaticTA_HourlyTickCalculatesTheDay()
        srv.Exec("NSistem", "INSERT INTO Tasks (RedBr, Name, Tip, EnableTask, Repeat, Saat, LastPerformed) VALUES (4, 'AutoTA', 1, 1, 1, 6, '2025-03-05 06:00:01')")
        srv.Exec("2025 03", "DELETE FROM Raboteno")
        gstrDBType = "Access" : gstrDatabasePath = Path.Combine(srv.Folder, "Database") & "/"
        subSetirajConnectionString()
        gaccConnection.Open()
        Assert.True(fnSetdaTasks())
        Using frm As New frmMain
            GetType(frmMain).GetMethod("tmrTACalculate_Tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
            Assert.True(QuaviDex.My.MyProject.Forms.frmKomunikacija.threadScheduledTasks.Join(60000))
        End Using
        gaccConnection.Close()
        ' Ana on Wed 5: in 08:00, out 14:00 (worked 360, missing 120); no other day calculated
        Assert.Equal({"1|1|360|0", "1|5|120|0"}, srv.Rows("2025 03", "SELECT Korisnik, Kod, D5, D4 FROM Raboteno ORDER BY Korisnik, Kod"))
        Assert.Equal({"2025-03-06 06:00:01"}, srv.Rows("NSistem", "SELECT CAST(LastPerformed AS TEXT) FROM Tasks WHERE RedBr = 4"))
    End Sub

    <Fact>
    Public Sub TaskRunNow_SavesReport_AndMailsItThroughSmtp_RptlogRemoved()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            Dim strIme = "SystemLog_" & Now.AddDays(-1).ToString("dd.MM.yyyy") & "_" & Now.AddDays(-1).ToString("dd.MM.yyyy")
            ' yesterday's purge of the months before February 2024 (10301) in the log
            Dim strMesec = Now.AddDays(-1).ToString("yyyy MM")
            If Not File.Exists(srv.Db(strMesec)) Then File.Copy(srv.Db("Nastani"), srv.Db(strMesec))
            srv.ExecWith(strMesec, "INSERT INTO SystemEvents (Vreme, Event, Detail1, OperatorName) VALUES (?, 10301, 'February 2024', 'Admin')", Now.AddDays(-1).ToString("yyyy-MM-dd 12:00:00"))
            ' portal 1 connected (31002), then its polling turned on by a client (32015)
            srv.ExecWith(strMesec, "INSERT INTO SystemEvents (Vreme, Event, ItemRedBr, Detail1) VALUES (?, 31002, 1, 'Portal 1'), (?, 32015, 1, 'Portal 1')", Now.AddDays(-1).ToString("yyyy-MM-dd 12:01:00"), Now.AddDays(-1).ToString("yyyy-MM-dd 12:02:00"))
            cl.Send(Framed(223, 58, 2))
            Dim strSaved = Path.Combine(srv.Folder, "Saved Reports", strIme & ".csv")
            Dim dateKraj = Now.AddSeconds(20)
            Do Until File.Exists(strSaved) OrElse Now > dateKraj
                Threading.Thread.Sleep(250)
            Loop
            Assert.True(File.Exists(strSaved))
            ' titled once, the columns under the captions the client gives them
            Dim arrRedovi = File.ReadAllLines(strSaved)
            Assert.Single(arrRedovi, "System events")
            Assert.Contains("Time,Event,Item,Detail,Operator", arrRedovi)
            Assert.Contains(arrRedovi, Function(l) l.Contains(",Events deleted before,0,February 2024,"))
            Assert.Contains(arrRedovi, Function(l) l.Contains(",Portal connected,1,Portal 1,"))
            Assert.Contains(arrRedovi, Function(l) l.Contains(",Portal polling on,1,Portal 1,"))

            cl.Send(Framed(223, 58, 1))
            Dim strMail = srv.Mail.WaitForMessage("Subject: " & strIme, 30)
            Assert.NotNull(strMail)
            Assert.Contains("Subject: " & strIme, strMail)
            Assert.Matches("To: .*boss@test\.local.*hr@test\.local", strMail)
            dateKraj = Now.AddSeconds(60)
            Do Until Directory.GetFiles(Path.Combine(srv.Folder, "MailReports")).Length = 0 OrElse Now > dateKraj
                Threading.Thread.Sleep(250)
            Loop
            Assert.Empty(Directory.GetFiles(Path.Combine(srv.Folder, "MailReports")))
        End Using
    End Sub

    <Fact>
    Public Sub MailTest_FromClientSettings_SendsThroughTheGivenServer()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            cl.Send(Framed(221, 100, "tester@test.local", "x", "127.0.0.1", srv.Mail.Port, CByte(0), "to@test.local"))
            Assert.Equal(255, cl.ReceiveEvent(221, 100)(6))
            Assert.NotNull(srv.Mail.WaitForMessage("Subject: TEST", 10))
        End Using
    End Sub

    ''' <summary>Purge (21/136): a limit under six months old is refused; otherwise monthly files before it go.</summary>
    <Fact>
    Public Sub StoragePurge_DeletesMonthlyFilesBeforeTheLimit_RefusesRecentLimit()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            File.Copy(srv.Db("Nastani"), srv.Db("2024 01"))
            Dim dateSkoro = Now.AddMonths(-5)
            cl.Send(New List(Of Byte) From {21, 136, 0, 0, CByte(dateSkoro.Year - 2000), CByte(dateSkoro.Month)})
            Assert.Equal(CByte(dateSkoro.Month), cl.ReceiveEvent(21, 137)(3))
            Assert.True(File.Exists(srv.Db("2024 01")))

            cl.Send(New List(Of Byte) From {21, 136, 0, 0, 24, 2})
            Assert.Equal({24, 2}, cl.ReceiveEvent(21, 138).Skip(2).Take(2).Select(Function(b) CInt(b)))
            Assert.False(File.Exists(srv.Db("2024 01")))
            Assert.True(File.Exists(srv.Db("2025 03")))
            Assert.True(File.Exists(srv.Db("NSistem")))
        End Using
    End Sub
    <Fact>
    Public Sub Scenario_RunFromClient_MailsRunsExeAndPopsUpAtClients()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            cl.Send(Framed(56, 130, 1))
            Assert.Equal(1, BitConverter.ToInt32(cl.ReceiveEvent(56, 130), 2))
            Dim strMail = srv.Mail.WaitForMessage("Subject: Alarm", 20)
            Assert.NotNull(strMail)
            Assert.Contains("guard@test.local", strMail)
            Dim dateKraj = Now.AddSeconds(10)
            Do Until File.Exists(Path.Combine(srv.Folder, "scenario-ran")) OrElse Now > dateKraj
                Threading.Thread.Sleep(200)
            Loop
            Assert.True(File.Exists(Path.Combine(srv.Folder, "scenario-ran")))
        End Using
    End Sub

    ''' <summary>The fire-report settings with "print now": the evacuation report is made, saved where asked and mailed.</summary>
    <Fact>
    Public Sub Evacuation_ReportPrintedSavedAndMailed()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            Dim arrPrinters = fnSerializeAndCompressDATATABLE(cl.GetTable(enumTableNames.Printers))
            Dim strPapka = Path.Combine(srv.Folder, "Evacuation")
            Dim payload = Framed(222, 2, CByte(0), CByte(1), CByte(1), arrPrinters.Length)
            payload.AddRange(arrPrinters)
            payload.AddRange(Framed(1, 10, strPapka, CByte(1), "evac@test.local"))
            cl.Send(payload)
            Dim strMail = srv.Mail.WaitForMessage("evac@test.local", 30)
            Assert.NotNull(strMail)
            Assert.Contains("Subject: Evacuation report - HQ", strMail)
            ' the client's wording: the disclaimer, the count and the users screen's captions of the details
            Dim arrRedovi = File.ReadAllLines(Directory.GetFiles(strPapka, "Evacuation report *.csv").Single)
            Assert.Contains("Each user is listed in the area of his last registration.", arrRedovi)
            Assert.Contains("Number of users: 2", arrRedovi)
            Assert.Contains("Name,Department,Area,Time,Detail 1,Work phone,Work mobile,Blood,Home phone,Private mobile", arrRedovi)
        End Using
    End Sub
    ''' <summary>The .rptlog of a mailed task: "send", recipients without spaces, subject, body, attachment;
    ''' kept with its report while the SMTP server cannot be reached, sent on the next run.</summary>
    <Fact>
    Public Sub MailedTask_SmtpDown_RptlogKeptInItsFormat_SentOnNextRun()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            Try
                cl.Send(Framed(221, 25, "server@test.local", "", "127.0.0.1", 1, CByte(0)))
                cl.ReceiveEvent(221, 25)
                cl.Send(Framed(223, 58, 1))
                Dim strMail = Path.Combine(srv.Folder, "MailReports")
                Dim dateKraj = Now.AddSeconds(20)
                ' the .rptlog as the server wrote it: its five lines
                Do Until Directory.GetFiles(strMail, "*.rptlog").Any(Function(f) File.ReadAllLines(f).Length = 5) OrElse Now > dateKraj
                    Threading.Thread.Sleep(250)
                Loop
                Dim arrRedovi = File.ReadAllLines(Directory.GetFiles(strMail, "*.rptlog").Single)
                Dim strIme = "SystemLog_" & Now.AddDays(-1).ToString("dd.MM.yyyy") & "_" & Now.AddDays(-1).ToString("dd.MM.yyyy")
                Assert.Equal({"send", "boss@test.local,hr@test.local", strIme, QuaviDex.My.Resources.MailMessage1}, arrRedovi.Take(4))
                Assert.Matches("MailReports.+" & Text.RegularExpressions.Regex.Escape(strIme) & "__[0-9.,]+\.csv$", arrRedovi(4))
                Assert.True(File.Exists(Path.Combine(strMail, Path.GetFileName(arrRedovi(4).Replace("\", "/")))))
            Finally
                cl.Send(Framed(221, 25, "server@test.local", "", "127.0.0.1", srv.Mail.Port, CByte(0)))
                cl.ReceiveEvent(221, 25)
            End Try
            cl.Send(Framed(223, 58, 2))
            Dim dateKraj2 = Now.AddSeconds(20)
            Do Until Directory.GetFiles(Path.Combine(srv.Folder, "MailReports")).Length = 0 OrElse Now > dateKraj2
                Threading.Thread.Sleep(250)
            Loop
            Assert.Empty(Directory.GetFiles(Path.Combine(srv.Folder, "MailReports")))
        End Using
    End Sub

    ''' <summary>An access report template as the client saves it (times only, Tip 1), run by its task: yesterday's events of the user saved in Saved Reports.</summary>
    <Fact>
    Public Sub TaskRunNow_AccessTemplate_SavedReport()
        Dim datJuce As Date = Now.AddDays(-1)
        If Not File.Exists(srv.Db(datJuce.ToString("yyyy MM"))) Then File.Copy(srv.Db("Nastani"), srv.Db(datJuce.ToString("yyyy MM")))
        srv.ExecWith(datJuce.ToString("yyyy MM"), "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, Vrata) VALUES (?, 32, 1, 5, 1)", datJuce.ToString("yyyy-MM-dd") & " 10:00:00")
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            cl.Send(Framed(223, 58, 3))
            Dim strSaved = Path.Combine(srv.Folder, "Saved Reports", "AnaAccess_" & datJuce.ToString("dd.MM.yyyy") & "_" & datJuce.ToString("dd.MM.yyyy") & ".csv")
            Dim dateKraj = Now.AddSeconds(20)
            Do Until File.Exists(strSaved) OrElse Now > dateKraj
                Threading.Thread.Sleep(250)
            Loop
            Assert.Matches("10:00.*,Ana,", File.ReadAllText(strSaved))
        End Using
    End Sub

    ''' <summary>A mailed T&amp;A short report whose user list came out empty: the report fails, and the mail says that its
    ''' file is missing instead of carrying an empty report.</summary>
    <Fact>
    Public Sub TaskRunNow_TAShortWithNoUser_MailSaysTheReportIsMissing()
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            cl.Send(Framed(223, 58, 7))
            Assert.Contains("The attachment file was not found.", srv.Mail.WaitForMessage("Subject: NoUser_", 30))
        End Using
    End Sub

    ''' <summary>A monthly task run now covers the month that ends yesterday, as the hourly run's monthly period does (no extra day).</summary>
    <Fact>
    Public Sub TaskRunNow_Monthly_CoversTheMonthEndingYesterday()
        Dim datJuce As Date = Now.AddDays(-1)
        If Not File.Exists(srv.Db(datJuce.ToString("yyyy MM"))) Then File.Copy(srv.Db("Nastani"), srv.Db(datJuce.ToString("yyyy MM")))
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            cl.Send(Framed(223, 58, 5))
            Dim strSaved = Path.Combine(srv.Folder, "Saved Reports", "SystemLog_" & Now.Date.AddMonths(-1).ToString("dd.MM.yyyy") & "_" & datJuce.ToString("dd.MM.yyyy") & ".csv")
            Dim dateKraj = Now.AddSeconds(20)
            Do Until File.Exists(strSaved) OrElse Now > dateKraj
                Threading.Thread.Sleep(250)
            Loop
            Assert.True(File.Exists(strSaved))
        End Using
    End Sub

    ''' <summary>The unknown-ID access report run by its task lists a door opened by an unknown ID (event 30, no user).</summary>
    <Fact>
    Public Sub TaskRunNow_UnknownIDReport_ListsEvent30()
        Dim datJuce As Date = Now.AddDays(-1)
        If Not File.Exists(srv.Db(datJuce.ToString("yyyy MM"))) Then File.Copy(srv.Db("Nastani"), srv.Db(datJuce.ToString("yyyy MM")))
        srv.ExecWith(datJuce.ToString("yyyy MM"), "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, Vrata, ID) VALUES (?, 30, 0, 5, 1, '98765')", datJuce.ToString("yyyy-MM-dd") & " 11:00:00")
        Using cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            cl.Send(Framed(223, 58, 6))
            Dim strSaved = Path.Combine(srv.Folder, "Saved Reports", "UnknownIDs_" & datJuce.ToString("dd.MM.yyyy") & "_" & datJuce.ToString("dd.MM.yyyy") & ".csv")
            Dim dateKraj = Now.AddSeconds(20)
            Do Until File.Exists(strSaved) OrElse Now > dateKraj
                Threading.Thread.Sleep(250)
            Loop
            Assert.Contains("98765", File.ReadAllText(strSaved))
        End Using
    End Sub
End Class
