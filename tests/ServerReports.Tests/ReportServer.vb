Imports System.IO
Imports System.Net.Sockets
Imports Mono.Data.Sqlite

''' <summary>
''' The server started from a copy of out/ whose blank databases first get a made month (March
''' 2025): one workgroup (in reader 5, out reader 6), one shift 08:00-16:00 Monday to Friday, two
''' users and their punches, and the mail settings pointing at a loopback SMTP listener.
''' </summary>
Public Class ReportServer
    Implements IDisposable

    ''' <summary>
    ''' Each fixture gets its own temporary folder named by a fresh GUID without dashes, so server
    ''' copies from different runs never share files; Dispose deletes it unless KEEP is set.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "server-reports-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The listener starts in its constructor, so its port is already known when the mail settings
    ''' are written into the database below.
    ''' </summary>
    Public ReadOnly Mail As New SmtpListener
    ''' <summary>
    ''' Assigned only after the databases are seeded and port 54321 is free; Dispose kills it if it
    ''' is still running.
    ''' </summary>
    Public Proc As Process

    Public Sub New()
        ' Walks up from the test assembly's folder one parent at a time until a folder holds out/
        ' with the server executable; if no parent does, GetDirectoryName eventually yields
        ' Nothing and Path.Combine throws.
        Dim strOut As String = Path.GetDirectoryName(GetType(ReportServer).Assembly.Location)
        Do Until File.Exists(Path.Combine(strOut, "out", "MELNEZO Server.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        strOut = Path.Combine(strOut, "out")
        ' The Database subfolder must exist before the blank databases are copied into it through
        ' Db.
        Directory.CreateDirectory(Path.Combine(Folder, "Database"))
        ' Only the top-level files of out/ are copied here; the subfolders the server needs are
        ' copied next.
        For Each strFile In Directory.GetFiles(strOut)
            File.Copy(strFile, Path.Combine(Folder, Path.GetFileName(strFile)))
        Next
        ' the install folder's report layouts and the folders the report tasks write into
        For Each strDir In {"Reports", "MailReports", "Saved Reports"}
            Directory.CreateDirectory(Path.Combine(Folder, strDir))
            For Each strFile In Directory.GetFiles(Path.Combine(strOut, strDir))
                File.Copy(strFile, Path.Combine(Folder, strDir, Path.GetFileName(strFile)))
            Next
        Next
        ' Each blank database is copied under its base name plus ".accdb", so Db with that base
        ' name finds it later.
        For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
            File.Copy(strFile, Db(Path.GetFileNameWithoutExtension(strFile)))
        Next
        ' The month's event file starts as a copy of the blank event database under a "yyyy MM"
        ' name, the same naming the tests use for other months.
        File.Copy(Db("Nastani"), Db("2025 03"))
        ' Statements run in order, each on its own connection; every task's Report value names a
        ' report row inserted before it, and the SMTP server is set to loopback so mail reaches
        ' Mail.
        Exec("NSistem",
             "INSERT INTO Workgroups (RedBr, Name, ReadersIn, ReadersOut, TACodes) VALUES (1, 'Office', '5', '6', 0)",
             "INSERT INTO Shifts (RedBr, Workgroup, Name, WD, AcceptFrom, Start, AllowedLate, RefusedAfter, BreakStart, BreakStop, BreakTime, EarlyLeave, Stop, OvertimeAfter, OvertimeMax, AbsentLimit, HalfDayLimit) " &
             "VALUES (1, 1, 'Day', 62, '1899-12-30 07:00:00', '1899-12-30 08:00:00', '1899-12-30 08:05:00', '1899-12-30 10:00:00', '1899-12-30 12:00:00', '1899-12-30 12:30:00', '1899-12-30 00:00:00', " &
             "'1899-12-30 15:45:00', '1899-12-30 16:00:00', '1899-12-30 16:30:00', '1899-12-30 20:00:00', '1899-12-30 02:00:00', '1899-12-30 04:00:00')",
             "INSERT INTO Users (RedBr, Name, Workgroup, Department, Start, Stop) VALUES (1, 'Ana', 1, 0, '2020-01-01 00:00:00', '2099-01-01 00:00:00')",
             "INSERT INTO Users (RedBr, Name, Workgroup, Department, Start, Stop) VALUES (2, 'Boris', 1, 0, '2020-01-01 00:00:00', '2099-01-01 00:00:00')",
             "INSERT INTO Reports (RedBr, Name, Podatoci, Tip) VALUES (1, 'SystemLog', '0|x|False', 200)",
             "INSERT INTO Tasks (RedBr, Name, Tip, EnableTask, Repeat, Saat, Informacii, Report, FileType, Jazik) VALUES (1, 'Mailed', 2, 0, 1, 6, 'boss@test.local, hr@test.local', 1, 10, 1)",
             "INSERT INTO Tasks (RedBr, Name, Tip, EnableTask, Repeat, Saat, Informacii, Report, FileType, Jazik) VALUES (2, 'Saved', 3, 0, 1, 6, '', 1, 10, 1)",
             "INSERT INTO Reports (RedBr, Name, Podatoci, Tip) VALUES (2, 'AnaAccess', 'Users|None|False|False|1|0|||||00:00|23:59', 1)",
             "INSERT INTO Tasks (RedBr, Name, Tip, EnableTask, Repeat, Saat, Informacii, Report, FileType, Jazik) VALUES (3, 'SavedAccess', 3, 0, 1, 6, '', 2, 10, 1)",
             "INSERT INTO Tasks (RedBr, Name, Tip, EnableTask, Repeat, Saat, Informacii, Report, FileType, Jazik) VALUES (5, 'SavedMonthly', 3, 0, 3, 6, '', 1, 10, 1)",
             "INSERT INTO Reports (RedBr, Name, Podatoci, Tip) VALUES (3, 'UnknownIDs', 'Users|None|False|True|0|0|||||00:00|23:59', 1)",
             "INSERT INTO Tasks (RedBr, Name, Tip, EnableTask, Repeat, Saat, Informacii, Report, FileType, Jazik) VALUES (6, 'SavedUnknown', 3, 0, 1, 6, '', 3, 10, 1)",
             "INSERT INTO Reports (RedBr, Name, Podatoci, Tip) VALUES (4, 'NoUser', 'User|False|False||0||||00:00|23:59', 101)",
             "INSERT INTO Tasks (RedBr, Name, Tip, EnableTask, Repeat, Saat, Informacii, Report, FileType, Jazik) VALUES (7, 'MailedNoUser', 2, 0, 1, 6, 'boss@test.local', 4, 10, 1)",
             "INSERT INTO Sites (RedBr, Name) VALUES (1, 'HQ')",
             "UPDATE Sistem SET Value1 = 'server@test.local' WHERE Parameter = 'mail_Address'",
             "UPDATE Sistem SET Value1 = '127.0.0.1' WHERE Parameter = 'mail_SMTP_Server'")
        ' The path is bound as a parameter so the temporary folder name needs no quoting; the
        ' scenario's program creates this file, which the scenario test waits for.
        ExecWith("NSistem", "INSERT INTO Scenarios (RedBr, Name, Enabled, SendMail, MailAddress, RunExe, ExeFile, ExeArguments, SendMessage, MessageToAllOperators, MessageText) " &
                 "VALUES (1, 'Alarm', 1, 1, 'guard@test.local', 1, '/usr/bin/touch', ?, 1, 1, 'Alarm at the gate')", Path.Combine(Folder, "scenario-ran"))
        ' Mail's port is chosen by the system at run time, so it can only be written here, as a
        ' bound value.
        ExecWith("NSistem", "UPDATE Sistem SET Value1 = ? WHERE Parameter = 'mail_SMTP_Port'", Mail.Port.ToString)
        ' Ana: Mon 3 early 15, Tue 4 late 20, Wed 5 leaves at 14:00, Thu 6 stays to 17:30, Fri 7 absent
        For Each strPunch In {"03 07:45,5", "03 16:00,6", "04 08:20,5", "04 16:00,6", "05 08:00,5", "05 14:00,6", "06 08:00,5", "06 17:30,6", "03 08:10,7"}
            ' Each entry is "day time,reader": "03 07:45,5" becomes the month prefix plus "03
            ' 07:45:00" with reader 5, stored as event 32 of user 1.
            Dim arr = strPunch.Split(","c)
            ExecWith("2025 03", "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, Vrata) VALUES (?, 32, 1, ?, 1)", "2025-03-" & arr(0) & ":00", CInt(arr(1)))
        Next
        ' Boris's one punch; Ana's vacation (2003) on Mon 10, set by the client's all-day absences
        Exec("2025 03", "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, Vrata) VALUES ('2025-03-03 09:00:00', 32, 2, 5, 1)",
             "INSERT INTO Odsastva (Korisnik, D10) VALUES (1, 2003)")

        ' another server (another test run) may hold the fixed ports for a while
        Dim dateSlobodno As Date = Now.AddMinutes(3)
        ' A successful connect means something still listens on 54321, so it waits 2 s and
        ' retries; a refused connect throws SocketException, which ends the loop; after three
        ' minutes it gives up with an exception.
        Do
            Try
                Using tcp As New TcpClient("127.0.0.1", 54321)
                End Using
                Threading.Thread.Sleep(2000)
                If Now > dateSlobodno Then Throw New Exception("port 54321 is taken by another server")
            Catch ex As SocketException
                Exit Do
            End Try
        Loop
        ' The working directory is the copied folder, so the server's relative paths resolve to
        ' this copy and not to out/.
        Dim psi As New ProcessStartInfo("mono", """MELNEZO Server.exe""") With {.WorkingDirectory = Folder, .UseShellExecute = False}
        ' MONO_IOMAP=all makes Mono resolve Windows-style paths and file-name case differences.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        ' the single-instance pipe of this server lives in its own folder, not beside other servers' in /tmp
        psi.EnvironmentVariables("TMPDIR") = Folder
        Proc = Process.Start(psi)
        ' started once it listens on both client ports itself (no probe connection, which the server would keep waiting on)
        Dim dateKraj As Date = Now.AddSeconds(600)
        ' PortOwnedBy is given this process's id, so ports held by another server do not count; it
        ' polls every 500 ms for up to 600 s and fails at once if the process has exited.
        Do Until ServerProcess.PortOwnedBy(Proc.Id, 54321) AndAlso ServerProcess.PortOwnedBy(Proc.Id, 54322)
            Threading.Thread.Sleep(500)
            If Now > dateKraj OrElse Proc.HasExited Then Throw New Exception("server did not start")
        Loop
    End Sub

    ''' <summary>
    ''' Names carry no extension: Db("NSistem") gives Folder/Database/NSistem.accdb.
    ''' </summary>
    Public Function Db(ByVal strName As String) As String
        Return Path.Combine(Folder, "Database", strName & ".accdb")
    End Function

    ''' <summary>
    ''' Each statement goes through ExecWith with no values, so a failing statement throws and the
    ''' ones after it do not run.
    ''' </summary>
    Public Sub Exec(ByVal strDb As String, ParamArray arrSQL() As String)
        For Each strSQL In arrSQL
            ExecWith(strDb, strSQL)
        Next
    End Sub

    ''' <summary>One statement on a database file of the server; the values of its ? in order.</summary>
    Public Sub ExecWith(ByVal strDb As String, ByVal strSQL As String, ParamArray arrValues() As Object)
        ' The .accdb files are opened with the SQLite provider, and every call opens and closes
        ' its own connection.
        Using conn As New SqliteConnection("Data Source=" & Db(strDb)), cmd As New SqliteCommand(strSQL, conn)
            conn.Open()
            ' The parameters are unnamed and bound by position, so the values must come in the
            ' same order and number as the ? marks.
            For Each objValue In arrValues
                cmd.Parameters.Add(New SqliteParameter With {.Value = objValue})
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Rows of a query on a database file of the server, each row's columns joined by "|".</summary>
    Public Function Rows(ByVal strDb As String, ByVal strSQL As String) As List(Of String)
        Dim lista As New List(Of String)
        Using conn As New SqliteConnection("Data Source=" & Db(strDb))
            conn.Open()
            Using cmd As New SqliteCommand(strSQL, conn), rdr = cmd.ExecuteReader()
                While rdr.Read()
                    ' Convert.ToString turns a DBNull column into an empty string, so a row reads
                    ' like "1|32|1|480" with empty fields left between the bars.
                    lista.Add(String.Join("|", Enumerable.Range(0, rdr.FieldCount).Select(Function(i) Convert.ToString(rdr(i)))))
                End While
            End Using
        End Using
        Return lista
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill is skipped when the server has already exited; the wait is capped at 10 s.
        If Not Proc.HasExited Then Proc.Kill()
        Proc.WaitForExit(10000)
        Mail.Dispose()
        Try
            ' KEEP set to any value leaves the folder for inspection; a failed delete, such as one
            ' on a file still held open, is ignored.
            If Environment.GetEnvironmentVariable("KEEP") Is Nothing Then Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>A bare SMTP server on loopback that keeps every message it is given.</summary>
Public Class SmtpListener
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port, which Port reads back after Start.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(Net.IPAddress.Loopback, 0)
    ''' <summary>
    ''' Sessions on their own threads enqueue here while tests read, so the queue must be safe for
    ''' concurrent use.
    ''' </summary>
    Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)

    Public Sub New()
        listener.Start()
        ' A background thread does not keep the test process alive after the tests end.
        Dim thr As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        thr.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        End Get
    End Property

    Private Sub Serve()
        Try
            Do
                ' AcceptTcpClient throws once Dispose stops the listener; the empty Catch then
                ' ends the loop quietly.
                Dim tcp = listener.AcceptTcpClient()
                ' Each connection gets its own thread, so one slow client does not hold up the
                ' next.
                Dim thr As New Threading.Thread(Sub() Session(tcp)) With {.IsBackground = True}
                thr.Start()
            Loop
        Catch
        End Try
    End Sub

    Private Sub Session(ByVal tcp As TcpClient)
        Try
                Using strm = tcp.GetStream(), rdr As New StreamReader(strm), wr As New StreamWriter(strm)
                    ' SMTP replies end in CRLF, and AutoFlush sends each reply before the next
                    ' read blocks.
                    wr.NewLine = vbCrLf : wr.AutoFlush = True
                    wr.WriteLine("220 test")
                    Dim sb As New Text.StringBuilder
                    Do
                        Dim strLine = rdr.ReadLine()
                        If strLine Is Nothing Then Exit Do
                        ' Select Case True takes the first matching case; anything else, such as
                        ' MAIL FROM or RCPT TO, gets "250 ok", so every sender and recipient is
                        ' accepted.
                        Select Case True
                            Case strLine.StartsWith("EHLO"), strLine.StartsWith("HELO") : wr.WriteLine("250 test")
                            Case strLine = "DATA"
                                wr.WriteLine("354 go")
                                ' The body, headers included, is read up to the lone "." line;
                                ' that is why the tests search it for "Subject: " text.
                                Do
                                    strLine = rdr.ReadLine()
                                    If strLine Is Nothing OrElse strLine = "." Then Exit Do
                                    sb.AppendLine(strLine)
                                Loop
                                ' The builder is cleared after each message, so a second DATA in
                                ' the same session starts empty.
                                Messages.Enqueue(sb.ToString) : sb.Clear()
                                wr.WriteLine("250 queued")
                            ' QUIT ends the session, as does end of stream, when ReadLine returns
                            ' Nothing.
                            Case strLine = "QUIT" : wr.WriteLine("221 bye") : Exit Do
                            Case Else : wr.WriteLine("250 ok")
                        End Select
                    Loop
                End Using
            tcp.Close()
        Catch
        End Try
    End Sub

    ''' <summary>The first message holding the text, waiting up to the given seconds.</summary>
    Public Function WaitForMessage(ByVal strSodrzi As String, ByVal intSekundi As Integer) As String
        ' Polls every 200 ms and checks at least once; after the deadline it returns Nothing. The
        ' oldest matching message wins, so mail left by an earlier test with the same text also
        ' matches.
        Dim dateKraj = Now.AddSeconds(intSekundi)
        Do
            Dim strMsg = Messages.FirstOrDefault(Function(m) m.Contains(strSodrzi))
            If strMsg IsNot Nothing OrElse Now > dateKraj Then Return strMsg
            Threading.Thread.Sleep(200)
        Loop
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener ends the accept loop; sessions already open keep running on their
        ' background threads.
        listener.Stop()
    End Sub
End Class
