Imports System.IO
Imports Mono.Data.Sqlite
Imports QuaviDex

''' <summary>
''' The server ("MELNEZO Server.exe" from out/) in a copy of the install folder whose NSistem holds
''' a site, a portal on 127.0.0.1:47101 with controller 100101001 (door, reader, input, output),
''' a portal on 127.0.0.1:47102 with controller 100101002 that nobody serves yet, two users, a
''' GAPB group and the discovery address 127.0.0.1; the controller stand-in (Controllers.exe)
''' serves the first portal with events from Folder\events.txt. A client session is logged in.
''' Needs a display (Xvfb).
''' </summary>
Public Class HardwareServer
    Implements IDisposable

    Public ReadOnly Folder As String
    Public ReadOnly Client As ServerClient
    Private ReadOnly listProc As New List(Of Process)
    Private ReadOnly listLinii As New List(Of String)
    Private ReadOnly strOut As String
    Private intOdLinija As Integer

    Public Sub New()
        strOut = Path.GetDirectoryName(GetType(HardwareServer).Assembly.Location)
        Do Until File.Exists(Path.Combine(strOut, "out", "Controllers.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        strOut = Path.Combine(strOut, "out")
        Folder = Path.Combine(Path.GetTempPath(), "hw-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(Folder, "Database"))
        For Each strFile In Directory.GetFiles(strOut).Where(Function(f) Not f.EndsWith(".log") AndAlso Not f.EndsWith(".tsk"))
            File.Copy(strFile, Path.Combine(Folder, Path.GetFileName(strFile)))
        Next
        For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
            File.Copy(strFile, Path.Combine(Folder, "Database", Path.GetFileName(strFile)))
        Next
        Using conn As New SqliteConnection("Data Source=" & Path.Combine(Folder, "Database", "NSistem.accdb"))
            conn.Open()
            Using cmd As New SqliteCommand(
                "INSERT INTO Sistem (Parameter, Value1) VALUES ('PortalDiscoveryAddress', '127.0.0.1');" &
                "INSERT INTO Sites (RedBr, Name, GlobalFire) VALUES (1, 'Site 1', 1);" &
                "INSERT INTO Portals (RedBr, Name, Network, Com, IP, Port, ResponseTime) VALUES (1, 'Portal 1', 1, '', '127.0.0.1', 47101, 300), (2, 'Portal 2', 1, '', '127.0.0.1', 47102, 300);" &
                "INSERT INTO Controllers (RedBr, Serial, Name, Portal, Pool, Type, Site, GlobalFire) VALUES (1, 100101001, 'Controller 1', 1, 1, 1, 1, 1), (2, 100101002, 'Controller 2', 2, 1, 1, 1, 0);" &
                "INSERT INTO Doors (RedBr, Name, Controller, Door, LockTime) VALUES (1, 'Front door', 1, 1, 5);" &
                "INSERT OR REPLACE INTO Readers (RedBr, Serial, Name, Door, Controller, Reader) VALUES (1, '1', 'Front reader', 1, 1, 1);" &
                "INSERT INTO FI (RedBr, Name, Controller, FI) VALUES (1, 'Button', 1, 1);" &
                "INSERT INTO FO (RedBr, Name, Controller, FO) VALUES (1, 'Siren', 1, 1);" &
                "INSERT INTO Users (RedBr, Name, AccessLevel, Start, Stop, ID) VALUES (1, 'Ana Test', 1, '2020-01-01 00:00:00', '2030-01-01 00:00:00', 12345), (2, 'Bo Test', 1, '2020-01-01 00:00:00', '2030-01-01 00:00:00', 777);" &
                "INSERT INTO GAPB (RedBr, Name, Controlers, InReaders, Enabled) VALUES (1, 'Group 1', '1', '1', 0);", conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        File.WriteAllText(EventsFile, "")

        StartStandIn("47101=100101001")
        ' the server runs once on a machine (single instance, fixed client ports): other runs of it
        ' (other test projects) are waited for, and a start that loses the race is tried again
        Dim dateKraj As Date = Now.AddMinutes(10)
        Do
            While OtherServerRuns() AndAlso Now < dateKraj
                Threading.Thread.Sleep(1000)
            End While
            Dim proc = Start("MELNEZO Server.exe", "")
            Do
                Threading.Thread.Sleep(500)
            Loop Until proc.HasExited OrElse Now > dateKraj OrElse
                       (ServerProcess.PortOwnedBy(proc.Id, 54321) AndAlso ServerProcess.PortOwnedBy(proc.Id, 54322) AndAlso File.Exists(Path.Combine(Folder, "Database", Format(Now, "yyyy MM") & ".accdb")))
            If Not proc.HasExited AndAlso ServerProcess.PortOwnedBy(proc.Id, 54321) Then Exit Do
            If Not proc.HasExited Then proc.Kill()
            If Now > dateKraj Then
                Dispose()
                Throw New Exception("server did not start")
            End If
        Loop
        Client = New ServerClient
        If Client.Login("Admin", "admin")(1) <> 10 Then Throw New Exception("no login")
        ' the tests command controller 1 through its portal: the server has connected to it (31002)
        If WaitForRow("SELECT Event FROM SystemEvents WHERE Event = 31002 AND ItemRedBr = 1", 120) Is Nothing Then Throw New Exception("portal 1 not connected")
    End Sub

    Public ReadOnly Property EventsFile As String
        Get
            Return Path.Combine(Folder, "events.txt")
        End Get
    End Property

    ''' <summary>A controller stand-in for "PORT=SERIAL"; its lines (commands it got) are collected.</summary>
    Public Sub StartStandIn(ByVal strPortal As String)
        Dim proc = Start("Controllers.exe", "--events """ & EventsFile & """ " & strPortal)
        AddHandler proc.OutputDataReceived, Sub(s, e)
                                                 SyncLock listLinii
                                                     If e.Data IsNot Nothing Then listLinii.Add(e.Data)
                                                 End SyncLock
                                             End Sub
        proc.BeginOutputReadLine()
    End Sub

    Private Function Start(ByVal strExe As String, ByVal strArgs As String) As Process
        Dim psi As New ProcessStartInfo("mono", """" & strExe & """ " & strArgs) With {.WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        ' the single-instance pipe of this server lives in its own folder, not beside other servers'
        psi.EnvironmentVariables("TMPDIR") = Folder
        Dim proc = Process.Start(psi)
        listProc.Add(proc)
        Return proc
    End Function

    ''' <summary>Another server in this network namespace (a server in another one holds its own ports).</summary>
    Private Function OtherServerRuns() As Boolean
        If Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties.GetActiveTcpListeners.Any(Function(ep) ep.Port = 54321) Then Return True
        Dim strNet As String = New Mono.Unix.UnixSymbolicLinkInfo("/proc/self/ns/net").ContentsPath
        For Each strDir In Directory.GetDirectories("/proc")
            Try
                If File.ReadAllText(strDir & "/cmdline").Contains("MELNEZO Server.exe") AndAlso
                        New Mono.Unix.UnixSymbolicLinkInfo(strDir & "/ns/net").ContentsPath = strNet AndAlso
                        Not listProc.Any(Function(pr) "/proc/" & pr.Id.ToString = strDir) Then Return True
            Catch
            End Try
        Next
        Return False
    End Function

    ''' <summary>Events for the stand-in: "serial, user ID, event, door, reader" lines.</summary>
    Public Sub AddEvents(ParamArray arrLinii() As String)
        File.AppendAllText(EventsFile, String.Join(vbLf, arrLinii) & vbLf)
    End Sub

    ''' <summary>Waits for the stand-in line, since the last Send, that starts with strPocetok (a command it got); returns it.</summary>
    Public Function WaitForCommand(ByVal strPocetok As String, Optional ByVal intSekundi As Integer = 20) As String
        Dim dateKraj As Date = Now.AddSeconds(intSekundi)
        Do
            SyncLock listLinii
                Dim strL = listLinii.Skip(intOdLinija).FirstOrDefault(Function(l) l.StartsWith(strPocetok))
                If strL IsNot Nothing Then Return strL
            End SyncLock
            Threading.Thread.Sleep(100)
        Loop While Now < dateKraj
        Return Nothing
    End Function

    ''' <summary>Sends a client command: object, command, the Int32 id, then extra bytes.</summary>
    Public Sub Send(ByVal bytObject As Byte, ByVal bytKomanda As Byte, ByVal intId As Integer, ParamArray arrDodatok() As Byte)
        Dim lista As New List(Of Byte) From {bytObject, bytKomanda}
        lista.AddRange(BitConverter.GetBytes(intId))
        lista.AddRange(arrDodatok)
        SyncLock listLinii
            intOdLinija = listLinii.Count
        End SyncLock
        Client.Send(lista)
    End Sub

    ''' <summary>Sends a client command that carries a row, as the client does: two length bytes, then the serialized row.</summary>
    Public Sub SendRow(ByVal bytObject As Byte, ByVal bytKomanda As Byte, ByVal row As DataRow)
        Dim arr = fnSerializeAndCompressDATAROW(row)
        Dim arrP = BitConverter.GetBytes(CUShort(arr.Length)).Concat(arr).ToArray
        Send(bytObject, bytKomanda, BitConverter.ToInt32(arrP, 0), arrP.Skip(4).ToArray)
    End Sub

    ''' <summary>The next event frame from the server that fits (others are skipped); Nothing after the time.</summary>
    Public Function WaitForMessage(ByVal uslov As Func(Of Byte(), Boolean), Optional ByVal intSekundi As Integer = 20) As Byte()
        Dim dateKraj As Date = Now.AddSeconds(intSekundi)
        Client.Events.ReceiveTimeout = intSekundi * 1000
        Try
            Do
                Dim arr = Client.Receive(Client.Events)
                If uslov(arr) Then Return arr
            Loop While Now < dateKraj
        Catch ex As IOException
        End Try
        Return Nothing
    End Function

    ''' <summary>Values of one column of a query on this month's events file.</summary>
    Public Function QueryMonth(ByVal strSQL As String) As List(Of String)
        Dim lista As New List(Of String)
        Using conn As New SqliteConnection("Data Source=" & Path.Combine(Folder, "Database", Format(Now, "yyyy MM") & ".accdb"))
            conn.Open()
            Using cmd As New SqliteCommand(strSQL, conn)
                Using rdr = cmd.ExecuteReader()
                    While rdr.Read()
                        lista.Add(Convert.ToString(rdr(0)))
                    End While
                End Using
            End Using
        End Using
        Return lista
    End Function

    Public Function WaitForRow(ByVal strSQL As String, Optional ByVal intSekundi As Integer = 20) As String
        Dim dateKraj As Date = Now.AddSeconds(intSekundi)
        Do
            Dim lista = QueryMonth(strSQL)
            If lista.Count > 0 Then Return lista(0)
            Threading.Thread.Sleep(250)
        Loop While Now < dateKraj
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Client IsNot Nothing Then Client.Dispose()
        For Each proc In listProc
            If Not proc.HasExited Then proc.Kill()
            proc.WaitForExit(10000)
        Next
        For intObid As Integer = 1 To 5
            Try
                Directory.Delete(Folder, True)
                Exit For
            Catch
                Threading.Thread.Sleep(1000)
            End Try
        Next
    End Sub
End Class
