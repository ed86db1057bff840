Imports System.IO
Imports System.Net.Sockets
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' The server ("MELNEZO Server.exe" from out/) in SQL mode (job Q1): NSistem.accdb of a copy of the
''' install folder says DBType SQL with the stand-in's port; a client session spoken as the client
''' does. Needs a display (Xvfb) and the ports 54321/54322.
''' </summary>
<Collection("Server")>
Public Class ServerSqlTests

    Private ReadOnly mtipFunkcii As Type = GetType(QuaviDex.frmMain).Assembly.GetType("QuaviDex.modFunkcii")
    Private ReadOnly marrKluc As Byte() = CType(FieldOf(Nothing, GetType(QuaviDex.frmMain).Assembly.GetType("QuaviDex.modProtocol"), "AES_KEY_Predefined"), Byte())

    Private Function fnFrame(lst As List(Of Byte), arrKluc As Byte()) As Byte()
        Return CType(CallFriend(Nothing, mtipFunkcii, "fnCreateMessage", New List(Of Byte)(lst), arrKluc), List(Of Byte)).ToArray
    End Function

    Private Function fnReceive(tcp As TcpClient, arrKluc As Byte()) As Byte()
        Dim strm = tcp.GetStream
        Assert.Equal(&H21, strm.ReadByte())
        Dim arrDolzina(3) As Byte, arr() As Byte
        strm.Read(arrDolzina, 0, 4)
        ReDim arr(BitConverter.ToInt32(arrDolzina, 0) - 1)
        Dim intPoz As Integer
        While intPoz < arr.Length
            intPoz += strm.Read(arr, intPoz, arr.Length - intPoz)
        End While
        strm.ReadByte()
        Return CType(CallFriend(Nothing, mtipFunkcii, "fnDecrypt", arr, arrKluc), Byte())
    End Function

    <Fact>
    Public Sub SqlMode_ConfigurationChange_AndTACalculation_AreStoredInTheSqlDatabase()
        Using sql As New StandIn
            ' the configuration already in the SQL database: a workgroup with its shift and a user
            sql.Query("NSistem", "INSERT INTO Workgroups (Name, ReadersIn, ReadersOut, TACodes) VALUES ('Day', '1', '1', 0)")
            sql.Query("NSistem", "INSERT INTO Shifts (Workgroup, Name, WD, OvertimeAfter, AcceptFrom, Start, AllowedLate, RefusedAfter, BreakStart, BreakStop, BreakTime, EarlyLeave, Stop, OvertimeMax, AbsentLimit, HalfDayLimit) " &
                      "VALUES (1, 'Day', 127, '1900-01-01 16:30', '1900-01-01 06:00', '1900-01-01 08:00', '1900-01-01 08:10', '1900-01-01 10:00', '1900-01-01 12:00', '1900-01-01 12:30', '1900-01-01 00:30', '1900-01-01 15:50', '1900-01-01 16:00', '1900-01-01 20:00', '1900-01-01 04:00', '1900-01-01 06:00')")
            sql.Query("NSistem", "INSERT INTO Users (Name, Workgroup, Start, Stop) VALUES ('Worker', 1, '2020-01-01', '2030-01-01')")

            Dim strOut As String = Path.Combine(StandIn.RepoFolder(), "out")
            Dim strFolder As String = Path.Combine(Path.GetTempPath(), "server-sql-test-" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(Path.Combine(strFolder, "Database"))
            For Each strFile In Directory.GetFiles(strOut)
                File.Copy(strFile, Path.Combine(strFolder, Path.GetFileName(strFile)))
            Next
            For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
                File.Copy(strFile, Path.Combine(strFolder, "Database", Path.GetFileName(strFile)))
            Next
            Using con As New SqliteConnection("Data Source=" & Path.Combine(strFolder, "Database", "NSistem.accdb"))
                con.Open()
                For Each strSet In {"Value1 = 'SQL' WHERE Parameter = 'DBType'", "Value1 = '" & sql.Port & "' WHERE Parameter = 'SQLServerPort'", "Value1 = 'NSistem' WHERE Parameter = 'InitialCatalog'"}
                    Using cmd As New SqliteCommand("UPDATE Sistem SET " & strSet, con)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
            Dim psi As New ProcessStartInfo("mono", """MELNEZO Server.exe""") With {.WorkingDirectory = strFolder, .UseShellExecute = False}
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            Dim prc As Process = Process.Start(psi)
            Try
                Dim tcp As TcpClient = Nothing
                Dim dateKraj As Date = Now.AddSeconds(90)
                Do Until tcp IsNot Nothing
                    Threading.Thread.Sleep(500)
                    Assert.False(prc.HasExited, "the server ended at its start in SQL mode")
                    Try
                        tcp = New TcpClient("127.0.0.1", 54321)
                    Catch ex As SocketException
                        Assert.True(Now < dateKraj, "the server did not start")
                    End Try
                Loop
                Threading.Thread.Sleep(6000)
                tcp.Close()

                Using cl As New TcpClient("127.0.0.1", 54321)
                    cl.ReceiveTimeout = 20000
                    Dim lstLogin As New List(Of Byte) From {0, 28}
                    For Each strX In {"Admin", "admin", "SQLTEST"}
                        lstLogin.Add(CByte(strX.Length)) : lstLogin.AddRange(Text.Encoding.UTF8.GetBytes(strX))
                    Next
                    lstLogin.AddRange({1, 0, 0, 0})
                    Dim arrF = fnFrame(lstLogin, marrKluc)
                    cl.GetStream.Write(arrF, 0, arrF.Length)
                    Dim arrOdg = fnReceive(cl, marrKluc)
                    Assert.Equal(10, arrOdg(1))
                    Dim arrSesija = arrOdg.Skip(2).Take(16).ToArray
                    Dim clGolemi As New TcpClient("127.0.0.1", BitConverter.ToInt32(arrOdg, 18))
                    Dim fnSend = Sub(lst As List(Of Byte))
                                     Dim arr = fnFrame(lst, arrSesija)
                                     cl.GetStream.Write(arr, 0, arr.Length)
                                 End Sub

                    ' a department added by the client (120/1) with the row the client sends
                    Dim dtDept As New DataTable("Department")
                    dtDept.Columns.Add("RedBr", GetType(Integer)) : dtDept.Columns.Add("Name", GetType(String))
                    Dim row = dtDept.NewRow
                    row("RedBr") = 0 : row("Name") = "SQL department"
                    Dim arrRow = CType(CallFriend(Nothing, mtipFunkcii, "fnSerializeAndCompressDATAROW", row), Byte())
                    Dim lstDept As New List(Of Byte) From {120, 1, CByte(arrRow.Length And &HFF), CByte(arrRow.Length >> 8)}
                    lstDept.AddRange(arrRow)
                    fnSend(lstDept)

                    ' two punches of the user on the 3rd of last month (204/21), then T&A for the 1st-10th (11)
                    Dim dateDen As Date = New Date(Now.Year, Now.Month, 3).AddMonths(-1)
                    For Each dateP In {dateDen.AddHours(8), dateDen.AddHours(16.5)}
                        Dim lstP As New List(Of Byte) From {204, 21}
                        lstP.AddRange(BitConverter.GetBytes(1)) : lstP.AddRange(BitConverter.GetBytes(dateP.Year))
                        lstP.AddRange({CByte(dateP.Month), CByte(dateP.Day), CByte(dateP.Hour), CByte(dateP.Minute), 0, 30, 1})
                        fnSend(lstP)
                        Threading.Thread.Sleep(1500)
                    Next
                    Dim arrPeriod = Text.Encoding.UTF8.GetBytes(dateDen.AddDays(-2).ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "|" & dateDen.AddDays(7).ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture))
                    Dim lstTA As New List(Of Byte) From {11}
                    lstTA.AddRange(BitConverter.GetBytes(arrPeriod.Length)) : lstTA.AddRange(arrPeriod)
                    fnSend(lstTA)

                    Dim strDen As String = dateDen.ToString("yyyy-MM-dd HH:mm:ss")
                    dateKraj = Now.AddSeconds(40)
                    Do While sql.Query("NSistem", "SELECT InTime FROM MasterDetails WHERE Korisnik = 1 AND Datum = '" & strDen & "'").Count = 0 AndAlso Now < dateKraj
                        Threading.Thread.Sleep(500)
                    Loop
                    Assert.Contains("SQL department", sql.Query("NSistem", "SELECT Name FROM Department"))
                    Assert.Equal(2, sql.Query("NSistem", "SELECT Vreme FROM Nastani WHERE Korisnik = 1").Count)
                    Assert.Equal({dateDen.AddHours(8).ToString("yyyy-MM-dd HH:mm:ss")}, sql.Query("NSistem", "SELECT InTime FROM MasterDetails WHERE Korisnik = 1 AND Datum = '" & strDen & "'"))
                    Assert.NotEmpty(sql.Query("NSistem", "SELECT Kod FROM Raboteno WHERE Korisnik = 1 AND Godina = " & dateDen.Year & " AND Mesec = " & dateDen.Month))
                    clGolemi.Close()
                End Using
            Finally
                If Not prc.HasExited Then prc.Kill()
                prc.WaitForExit(10000)
                Try
                    Directory.Delete(strFolder, True)
                Catch
                End Try
            End Try
        End Using
    End Sub

End Class
