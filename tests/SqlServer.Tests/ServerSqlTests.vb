Imports System.IO
Imports System.Windows.Forms
Imports System.Net.Sockets
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' The server ("MELNEZO Server.exe" from out/) in SQL mode: NSistem.accdb of a copy of the install
''' folder says DBType SQL with the stand-in's port. The SQL database already holds a workgroup with
''' its shift, a user, the users shadow table switched on and one shadow row to insert. Needs a
''' display (Xvfb) and the ports 54321/54322.
''' </summary>
Public Class SqlModeServer
    Implements IDisposable

    ''' <summary>
    ''' Created at field initialisation, so the database is up before the constructor seeds it and
    ''' before the server is started against its port.
    ''' </summary>
    Public ReadOnly Sql As New StandIn
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "server-sql-test-" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Proc As Process
    ''' <summary>
    ''' Stays False when the process exits or the deadline passes. Because the fixture does not
    ''' throw, it finishes construction, xUnit still calls Dispose, and each test fails through its
    ''' own assert.
    ''' </summary>
    Public ReadOnly Started As Boolean

    Public Sub New()
        ' The seed rows after this one refer to workgroup 1, department 1 and access level 1,
        ' which assumes identity values start at 1 in the freshly made database.
        Sql.Query("NSistem", "INSERT INTO Workgroups (Name, ReadersIn, ReadersOut, TACodes) VALUES ('Day', '1', '1', 0)")
        ' Every shift time has the same base date, so only its time of day differs, for example
        ' Start 08:00 and Stop 16:00.
        Sql.Query("NSistem", "INSERT INTO Shifts (Workgroup, Name, WD, OvertimeAfter, AcceptFrom, Start, AllowedLate, RefusedAfter, BreakStart, BreakStop, BreakTime, EarlyLeave, Stop, OvertimeMax, AbsentLimit, HalfDayLimit) " &
                  "VALUES (1, 'Day', 127, '1900-01-01 16:30', '1900-01-01 06:00', '1900-01-01 08:00', '1900-01-01 08:10', '1900-01-01 10:00', '1900-01-01 12:00', '1900-01-01 12:30', '1900-01-01 00:30', '1900-01-01 15:50', '1900-01-01 16:00', '1900-01-01 20:00', '1900-01-01 04:00', '1900-01-01 06:00')")
        Sql.Query("NSistem", "INSERT INTO Users (Name, Workgroup, Start, Stop) VALUES ('Worker', 1, '2020-01-01', '2030-01-01')")
        Sql.Query("NSistem", "INSERT INTO Department (Name) VALUES ('Staff')")
        Sql.Query("NSistem", "INSERT INTO AccessLevels (Name, Tabela, Floors) VALUES ('All', 0x00, 0x00)")
        ' Switching Use_UsersShadow on lets the server pick up the UsersShadow row below, which
        ' UsersShadowRow_ReachesTheServersUsers_AndIsMarkedDone waits on.
        Sql.Query("NSistem", "UPDATE Sistem SET Value1 = 'True' WHERE Parameter = 'Use_UsersShadow'")
        ' LastChange is 1, below the 100 that the shadow test expects once the server has handled
        ' the row.
        Sql.Query("NSistem", "INSERT INTO UsersShadow (RedBr, Name, AccessLevel, Start, Stop, Department, Workgroup, ID, LastChange) VALUES (0, N'Shadow user', 1, '2020-01-01', '2030-01-01', 1, 1, 123456, 1)")

        Dim strOut As String = Path.Combine(StandIn.RepoFolder(), "out")
        Directory.CreateDirectory(Path.Combine(Folder, "Database"))
        ' Directory.GetFiles is not recursive, so only the top level of out is copied here and the
        ' blank databases are copied separately into Database.
        For Each strFile In Directory.GetFiles(strOut)
            File.Copy(strFile, Path.Combine(Folder, Path.GetFileName(strFile)))
        Next
        For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
            File.Copy(strFile, Path.Combine(Folder, "Database", Path.GetFileName(strFile)))
        Next
        ' The copied NSistem.accdb is switched to SQL mode before the process starts, so the
        ' server never reads the blank file's settings.
        Sql.subSqlModeIn(Path.Combine(Folder, "Database", "NSistem.accdb"))
        ' The executable name is quoted because it contains spaces. The working directory is the
        ' copy, so the server uses the copied Database folder and not the build output.
        Dim psi As New ProcessStartInfo("mono", """MELNEZO Server.exe""") With {.WorkingDirectory = Folder, .UseShellExecute = False}
        ' MONO_IOMAP=all makes Mono resolve paths that differ only in case or use backslashes.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Proc = Process.Start(psi)
        ' started once it listens on both client ports itself (no probe connection, which the server would keep waiting on)
        Dim dateKraj As Date = Now.AddSeconds(600)
        Do Until Started OrElse Proc.HasExited OrElse Now > dateKraj
            Threading.Thread.Sleep(500)
            ' PortOwnedBy checks socket ownership without connecting. Both client ports must
            ' belong to this process before Started becomes True.
            Started = {54321, 54322}.All(Function(intPort) ServerProcess.PortOwnedBy(Proc.Id, intPort))
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed only while it still runs, and the wait for it to exit is capped at
        ' 10 s.
        If Not Proc.HasExited Then Proc.Kill()
        Proc.WaitForExit(10000)
        Sql.Dispose()
        ' A folder that cannot be deleted is ignored, so cleanup never fails the run.
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>
''' Tests in the same xUnit collection do not run in parallel, which matters because the server
''' listens on the fixed ports 54321 and 54322.
''' </summary>
<Collection("Server")>
Public Class ServerSqlTests
    Implements IClassFixture(Of SqlModeServer)

    ''' <summary>
    ''' IClassFixture gives every test in this class the same SqlModeServer, so data written by one
    ''' test stays in the database for the next.
    ''' </summary>
    Private ReadOnly srv As SqlModeServer
    Private ReadOnly mtipFunkcii As Type = GetType(QuaviDex.frmMain).Assembly.GetType("QuaviDex.modFunkcii")
    ''' <summary>
    ''' The predefined key is read by reflection and used only for the login exchange. Later frames
    ''' use the session key from the login reply.
    ''' </summary>
    Private ReadOnly marrKluc As Byte() = CType(FieldOf(Nothing, GetType(QuaviDex.frmMain).Assembly.GetType("QuaviDex.modProtocol"), "AES_KEY_Predefined"), Byte())

    Public Sub New(server As SqlModeServer)
        srv = server
        ' This is checked in every test's constructor, so each test fails with a clear message
        ' when the server did not start.
        Assert.True(srv.Started, "the server did not start in SQL mode")
    End Sub

    Private Function fnFrame(lst As List(Of Byte), arrKluc As Byte()) As Byte()
        ' A copy of lst is passed, so fnCreateMessage cannot change the caller's list.
        Return CType(CallFriend(Nothing, mtipFunkcii, "fnCreateMessage", New List(Of Byte)(lst), arrKluc), List(Of Byte)).ToArray
    End Function

    ''' <summary>
    ''' Reads one frame: a 0x21 start byte, a four-byte length, the encrypted payload and one
    ''' closing byte. For example, length bytes 10 00 00 00 give a 16-byte payload.
    ''' </summary>
    Private Function fnReceive(tcp As TcpClient, arrKluc As Byte()) As Byte()
        Dim strm = tcp.GetStream
        ' If the first byte is not 0x21 the test fails here instead of misreading the length.
        Assert.Equal(&H21, strm.ReadByte())
        Dim arrDolzina(3) As Byte, arr() As Byte
        strm.Read(arrDolzina, 0, 4)
        ' ReDim takes the upper bound, so the length minus one gives an array of exactly that many
        ' bytes.
        ReDim arr(BitConverter.ToInt32(arrDolzina, 0) - 1)
        Dim intPoz As Integer
        ' NetworkStream.Read may return fewer bytes than asked for, so reading continues until the
        ' whole payload is in.
        While intPoz < arr.Length
            intPoz += strm.Read(arr, intPoz, arr.Length - intPoz)
        End While
        ' The closing byte is read only to consume it, which leaves the stream at the start of the
        ' next frame.
        strm.ReadByte()
        Return CType(CallFriend(Nothing, mtipFunkcii, "fnDecrypt", arr, arrKluc), Byte())
    End Function

    ''' <summary>Admin's login on cl; the server's answer (0/10, session key, large-data port).</summary>
    Private Function fnLogin(cl As TcpClient) As Byte()
        ' A reply that does not arrive within 20 s makes the read throw instead of hanging the
        ' test.
        cl.ReceiveTimeout = 20000
        Dim lstLogin As New List(Of Byte) From {0, 28}
        For Each strX In {"Admin", "admin", "SQLTEST"}
            ' Each string is prefixed by its length as one byte, so "Admin" adds 5 and then its
            ' five UTF-8 bytes. CByte limits each string to 255 bytes.
            lstLogin.Add(CByte(strX.Length)) : lstLogin.AddRange(Text.Encoding.UTF8.GetBytes(strX))
        Next
        lstLogin.AddRange({1, 0, 0, 0})
        Dim arrF = fnFrame(lstLogin, marrKluc)
        cl.GetStream.Write(arrF, 0, arrF.Length)
        ' The reply is decrypted with the same predefined key that framed the request.
        Dim arrOdg = fnReceive(cl, marrKluc)
        ' Byte 1 of the reply must be 10 (the summary's 0/10), otherwise the login is treated as
        ' refused.
        Assert.Equal(10, arrOdg(1))
        Return arrOdg
    End Function

    <Fact>
    Public Sub ConfigurationChange_AndTACalculation_AreStoredInTheSqlDatabase()
        Using cl As New TcpClient("127.0.0.1", 54321)
            Dim arrOdg = fnLogin(cl)
            ' Bytes 2 to 17 of the reply are the session key, and bytes 18 to 21 hold the
            ' large-data port read on the next line.
            Dim arrSesija = arrOdg.Skip(2).Take(16).ToArray
            ' The second connection is opened only after the login reply has given its port.
            Using clGolemi As New TcpClient("127.0.0.1", BitConverter.ToInt32(arrOdg, 18))
                Dim fnSend = Sub(lst As List(Of Byte))
                                 ' Every message after login is framed with the session key
                                 ' instead of the predefined key.
                                 Dim arr = fnFrame(lst, arrSesija)
                                 cl.GetStream.Write(arr, 0, arr.Length)
                             End Sub

                ' a department added by the client (120/1) with the row the client sends
                Dim dtDept As New DataTable("Department")
                dtDept.Columns.Add("RedBr", GetType(Integer)) : dtDept.Columns.Add("Name", GetType(String))
                Dim row = dtDept.NewRow
                row("RedBr") = 0 : row("Name") = "SQL department"
                Dim arrRow = CType(CallFriend(Nothing, mtipFunkcii, "fnSerializeAndCompressDATAROW", row), Byte())
                ' The row length goes out as two bytes, low byte first. A 300-byte row gives 44, 1
                ' (300 = 0x012C), so a row longer than 65535 bytes would not fit.
                Dim lstDept As New List(Of Byte) From {120, 1, CByte(arrRow.Length And &HFF), CByte(arrRow.Length >> 8)}
                lstDept.AddRange(arrRow)
                fnSend(lstDept)

                ' two punches of the worker on the 3rd of last month (204/21), then T&A around it (11)
                Dim dateDen As Date = New Date(Now.Year, Now.Month, 3).AddMonths(-1)
                ' 8:00 and 16:30 fall on the seeded shift's Start and OvertimeAfter times.
                For Each dateP In {dateDen.AddHours(8), dateDen.AddHours(16.5)}
                    Dim lstP As New List(Of Byte) From {204, 21}
                    ' The user number and the year go out as four-byte integers, followed by
                    ' month, day, hour and minute as single bytes and three fixed bytes.
                    lstP.AddRange(BitConverter.GetBytes(1)) : lstP.AddRange(BitConverter.GetBytes(dateP.Year))
                    lstP.AddRange({CByte(dateP.Month), CByte(dateP.Day), CByte(dateP.Hour), CByte(dateP.Minute), 0, 30, 1})
                    fnSend(lstP)
                    ' the server's answer (204/118, the day's punches) before the next punch
                    Do Until fnReceive(cl, arrSesija)(0) = 204 : Loop
                Next
                ' The period runs from two days before to seven days after the punch day, both in
                ' invariant M/d/yyyy and joined by "|", and the string's byte length comes first
                ' in the message.
                Dim arrPeriod = Text.Encoding.UTF8.GetBytes(dateDen.AddDays(-2).ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "|" & dateDen.AddDays(7).ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture))
                Dim lstTA As New List(Of Byte) From {11}
                lstTA.AddRange(BitConverter.GetBytes(arrPeriod.Length)) : lstTA.AddRange(arrPeriod)
                fnSend(lstTA)

                Dim strMaster As String = "SELECT InTime FROM MasterDetails WHERE Korisnik = 1 AND Datum = @p0"
                Dim dateKraj As Date = Now.AddSeconds(40)
                ' The T&A result is written later, so the database is polled every 0.5 s for up to
                ' 40 s until the day's MasterDetails row appears. Datum is matched with the same
                ' string format that Query uses for dates.
                Do While srv.Sql.Query("NSistem", strMaster, dateDen.ToString("yyyy-MM-dd HH:mm:ss")).Count = 0 AndAlso Now < dateKraj
                    Threading.Thread.Sleep(500)
                Loop
                Assert.Contains("SQL department", srv.Sql.Query("NSistem", "SELECT Name FROM Department"))
                ' Exactly two events means each punch was stored once.
                Assert.Equal(2, srv.Sql.Query("NSistem", "SELECT Vreme FROM Nastani WHERE Korisnik = 1").Count)
                ' InTime must be exactly the 8:00 punch. Query formats dates as yyyy-MM-dd
                ' HH:mm:ss, so the strings compare directly.
                Assert.Equal({dateDen.AddHours(8).ToString("yyyy-MM-dd HH:mm:ss")}, srv.Sql.Query("NSistem", strMaster, dateDen.ToString("yyyy-MM-dd HH:mm:ss")))
                ' Raboteno is keyed by year and month, taken here from the punch day.
                Assert.NotEmpty(srv.Sql.Query("NSistem", "SELECT Kod FROM Raboteno WHERE Korisnik = 1 AND Godina = @p0 AND Mesec = @p1", dateDen.Year, dateDen.Month))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UsersShadowRow_ReachesTheServersUsers_AndIsMarkedDone()
        Dim dateKraj As Date = Now.AddSeconds(40)
        ' Polls every 0.5 s for up to 40 s until no shadow row still has LastChange below 100.
        Do While srv.Sql.Query("NSistem", "SELECT LastChange FROM UsersShadow WHERE LastChange < 100").Count > 0 AndAlso Now < dateKraj
            Threading.Thread.Sleep(500)
        Loop
        ' Exactly one row with 100 means the only shadow row was handled and marked.
        Assert.Equal({"100"}, srv.Sql.Query("NSistem", "SELECT LastChange FROM UsersShadow"))
        ' The shadow row's card ID 123456 must now be on the matching Users row.
        Assert.Equal({"123456"}, srv.Sql.Query("NSistem", "SELECT ID FROM Users WHERE Name = 'Shadow user'"))
    End Sub

    ''' <summary>
    ''' Backup and delete events from the client (AlveZo) beside the SQL-mode server: the backup screen writes the
    ''' .bak through the stand-in; the delete-events screen (system log and shrink ticked) sends
    ''' 21/136 and the server deletes the old events and shrinks, answering 21/138, 139, 140.
    ''' </summary>
    <Fact>
    Public Sub ClientBackup_AndDeleteEventsWithShrink_RunOnTheSqlDatabase()
        Dim asmKlient = GetType(AlveZo.frmBackupDatabase).Assembly
        Dim tipVar = asmKlient.GetType("AlveZo.modVarijabli"), tipMy = asmKlient.GetType("AlveZo.My.MyProject")
        ' the client's start as AlveZo.exe: its folder (the tests' bin) holds the install's Database\NSistem.accdb
        Dim objApp = tipMy.GetProperty("Application", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Dim t As Type = objApp.GetType
        Do While t IsNot Nothing
            For Each f In t.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).Where(Function(x) x.FieldType Is GetType(ApplicationServices.AssemblyInfo))
                f.SetValue(objApp, New ApplicationServices.AssemblyInfo(asmKlient))
            Next
            t = t.BaseType
        Loop
        ' These three methods are called by name because the test never runs the client's own
        ' startup.
        For Each strM In {"CreateLiveEventsTable", "LoadEventsFromResources", "LoadIcons"}
            CallFriend(objApp, objApp.GetType, strM)
        Next
        Dim strDb = Path.Combine(Path.GetDirectoryName(asmKlient.Location), "Database")
        Directory.CreateDirectory(strDb)
        ' Overwriting lets a run that left a copy behind still succeed.
        File.Copy(Path.Combine(srv.Folder, "Database", "NSistem.accdb"), Path.Combine(strDb, "NSistem.accdb"), True)
        ' An old event for user 99 and an old system log row, which the delete step must remove.
        srv.Sql.Query("NSistem", "INSERT INTO Nastani (Vreme, Nastan, Korisnik) VALUES ('2020-01-15 10:00:00', 1, 99)")
        srv.Sql.Query("NSistem", "INSERT INTO SystemEvents (Vreme, Event, Detail1) VALUES ('2020-01-15 10:00:00', 1, 'old')")
        Try
            Using cl As New TcpClient("127.0.0.1", 54321)
                Dim arrOdg = fnLogin(cl), arrKluc = arrOdg.Skip(2).Take(16).ToArray
                ' Large replies, such as the Sistem table requested below, come back on this
                ' second connection.
                Dim clGolemi As New TcpClient("127.0.0.1", BitConverter.ToInt32(arrOdg, 18))
                ' The session key is copied into the client's existing AESKey array, so the
                ' client's own code encrypts with the session key. The array needs room for all 16
                ' bytes.
                Array.Copy(arrKluc, CType(FieldOf(Nothing, tipVar, "AESKey"), Byte()), 16)
                ' at login the client takes Sistem (20/14) and its DBType row (frmMain.subDisplayClient)
                Dim arrF = fnFrame(New List(Of Byte) From {20, 14, 0, 0, 0, 0, 0, 0, 0, 0}, arrKluc)
                cl.GetStream.Write(arrF, 0, arrF.Length)
                Dim arrT = fnReceive(clGolemi, arrKluc)
                ' The reply holds a four-byte length at offset 2 and the serialized table from
                ' offset 6, so exactly that many bytes are deserialized.
                Dim dtSistem = CType(CallFriend(Nothing, asmKlient.GetType("AlveZo.modFunkcii"), "fnDeSerializeAndDeCompressDATATABLE", arrT.Skip(6).Take(BitConverter.ToInt32(arrT, 2)).ToArray), DataTable)
                ' The DBType value from the server's Sistem sets the client's gstrDBType, which
                ' puts the backup screen on its SQL path.
                SetField(Nothing, tipVar, "gstrDBType", dtSistem.Select("Parameter = 'DBType'").First()("Value1").ToString())

                Using frm As New AlveZo.frmBackupDatabase
                    frm.Show()
                    CType(frm.Controls.Find("btnBackup", True)(0), Button).PerformClick()
                End Using
                ' Single requires exactly one matching file, so a leftover backup from an earlier
                ' run fails the test here.
                Dim strBak = Directory.GetFiles(strDb, "MELNEZO SQL Backup *.bak").Single
                ' The .bak is opened as an SQLite file and must contain the Operators table with
                ' Admin.
                Using con As New SqliteConnection("Data Source=" & strBak), cmd As New SqliteCommand("SELECT Name FROM Operators", con)
                    con.Open()
                    Assert.Equal("Admin", cmd.ExecuteScalar())
                End Using

                Dim objForms = tipMy.GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
                ' The client's communication form is pointed at the test's login stream, so the
                ' delete request from the screen travels over the logged-in connection.
                SetField(objForms.GetType.GetProperty("frmKomunikacija").GetValue(objForms), asmKlient.GetType("AlveZo.frmKomunikacija"), "streamEvents", cl.GetStream)
                ' the operator presses Yes on both warnings
                Dim tmr As New Timer With {.Interval = 200}
                AddHandler tmr.Tick, Sub()
                                         For Each frmN In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "frmNotification").ToList
                                             CType(frmN.Controls.Find("btnYes", True)(0), Button).PerformClick()
                                         Next
                                     End Sub
                tmr.Start()
                Using frm As New AlveZo.frmDeleteEvents
                    frm.Show()
                    For Each strC In {"CheckDeleteSystemLog", "CheckShrinkDatabase"}
                        CType(frm.Controls.Find(strC, True)(0), CheckBox).Checked = True
                    Next
                    CType(frm.Controls.Find("btnDeleteEvents", True)(0), Button).PerformClick()
                End Using
                tmr.Dispose()
                Dim lstOdg As New List(Of Byte)
                ' Frames are read until a 21/140 arrives. Only the second byte of frames starting
                ' with 21 is kept.
                Do Until lstOdg.Contains(140)
                    Dim arr = fnReceive(cl, arrKluc)
                    If arr(0) = 21 Then lstOdg.Add(arr(1))
                Loop
                clGolemi.Close()
                ' The answers must come in exactly this order and each must come once.
                Assert.Equal({138, 139, 140}, lstOdg.Select(Function(b) CInt(b)))
            End Using
            ' The old rows inserted earlier have to be gone from the SQL database.
            Assert.Empty(srv.Sql.Query("NSistem", "SELECT Korisnik FROM Nastani WHERE Korisnik = 99"))
            Assert.Empty(srv.Sql.Query("NSistem", "SELECT Detail1 FROM SystemEvents WHERE Detail1 = 'old'"))
        Finally
            ' The Database folder in the test bin is removed even when an assertion failed.
            Directory.Delete(strDb, True)
        End Try
    End Sub

End Class
