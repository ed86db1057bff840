Imports System.IO
Imports System.Net.Sockets
Imports Mono.Data.Sqlite
Imports QuaviDex

''' <summary>
''' The server ("MELNEZO Server.exe" from out/) started in a copy of the install folder with the
''' blank databases, as a user starts it; stopped at the end. Needs a display (Xvfb).
''' </summary>
Public Class ServerProcess
    Implements IDisposable

    Public ReadOnly Folder As String
    Public ReadOnly Proc As Process

    ' a class fixture needs one public constructor without arguments
    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <param name="strSistemSql">run on the copied NSistem before the start (e.g. a Sistem setting)</param>
    Friend Sub New(ByVal strSistemSql As String)
        Dim strOut As String = Path.GetDirectoryName(GetType(ServerProcess).Assembly.Location)
        Do Until File.Exists(Path.Combine(strOut, "out", "MELNEZO Server.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        strOut = Path.Combine(strOut, "out")
        Folder = Path.Combine(Path.GetTempPath(), "server-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(Folder, "Database"))
        For Each strFile In Directory.GetFiles(strOut).Where(Function(f) Not f.EndsWith(".log") AndAlso Not f.EndsWith(".tsk"))
            File.Copy(strFile, Path.Combine(Folder, Path.GetFileName(strFile)))
        Next
        For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
            File.Copy(strFile, Path.Combine(Folder, "Database", Path.GetFileName(strFile)))
        Next
        If strSistemSql IsNot Nothing Then Query(Path.Combine(Folder, "Database", "NSistem.accdb"), strSistemSql)
        ' the ports are fixed: wait while another server (another run) still holds them, or its
        ' closed connections still wait out TIME-WAIT (Mono's listener binds without SO_REUSEADDR)
        Dim dateSlobodno As Date = Now.AddSeconds(180)
        While (PortInUse() OrElse Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties.GetActiveTcpConnections.Any(Function(c) c.LocalEndPoint.Port = 54321 OrElse c.LocalEndPoint.Port = 54322)) AndAlso Now < dateSlobodno
            Threading.Thread.Sleep(1000)
        End While
        Dim psi As New ProcessStartInfo("mono", """MELNEZO Server.exe""") With {.WorkingDirectory = Folder, .UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Proc = Process.Start(psi)
        ' started once it listens on both client ports itself (not another server; a busy machine may take minutes)
        Dim dateKraj As Date = Now.AddSeconds(600)
        Do
            Threading.Thread.Sleep(500)
            If Now > dateKraj OrElse Proc.HasExited Then
                Dispose()
                Throw New Exception("server did not start")
            End If
        Loop Until File.Exists(MonthFile) AndAlso PortOwnedBy(Proc.Id, 54321) AndAlso PortOwnedBy(Proc.Id, 54322)
    End Sub

    Friend Shared Function PortInUse(Optional ByVal intPort As Integer = 54321) As Boolean
        Return Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties.GetActiveTcpListeners.Any(Function(ep) ep.Port = intPort)
    End Function

    ''' <summary>True when the process listens on the port (other server runs use the same fixed port).</summary>
    Friend Shared Function PortOwnedBy(ByVal intPid As Integer, ByVal intPort As Integer) As Boolean
        Dim strPort As String = ":" & intPort.ToString("X4") & " "
        Dim listInode As New List(Of String)
        For Each strFile In {"/proc/net/tcp", "/proc/net/tcp6"}
            If Not File.Exists(strFile) Then Continue For
            For Each strL In File.ReadAllLines(strFile).Skip(1)
                Dim p() As String = strL.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If (p(1) & " ").EndsWith(strPort) AndAlso p(3) = "0A" Then listInode.Add("socket:[" & p(9) & "]")
            Next
        Next
        Try
            For Each strFd In Directory.GetFiles("/proc/" & intPid.ToString & "/fd")
                Dim info As New Mono.Unix.UnixSymbolicLinkInfo(strFd)
                If listInode.Contains(info.ContentsPath) Then Return True
            Next
        Catch
        End Try
        Return False
    End Function

    Public ReadOnly Property MonthFile As String
        Get
            Return Path.Combine(Folder, "Database", Format(Now, "yyyy MM") & ".accdb")
        End Get
    End Property

    ''' <summary>Values of one column of a query on a database file of the server; the values of its ? in order.</summary>
    Public Function Query(ByVal strFile As String, ByVal strSQL As String, ParamArray arrValues() As Object) As List(Of String)
        Dim lista As New List(Of String)
        Using conn As New SqliteConnection("Data Source=" & strFile)
            conn.Open()
            Using cmd As New SqliteCommand(strSQL, conn)
                For Each objValue In arrValues
                    cmd.Parameters.Add(New SqliteParameter With {.Value = objValue})
                Next
                Using rdr = cmd.ExecuteReader()
                    While rdr.Read()
                        lista.Add(Convert.ToString(rdr(0)))
                    End While
                End Using
            End Using
        End Using
        Return lista
    End Function

    ''' <summary>Waits until the system event is in SystemEvents of this month's file.</summary>
    Public Function WaitForSystemEvent(ByVal intEvent As Integer, Optional ByVal intSekundi As Integer = 20) As Boolean
        Dim dateKraj As Date = Now.AddSeconds(intSekundi)
        Do
            If Query(MonthFile, "SELECT Event FROM SystemEvents WHERE Event = ?", intEvent).Count > 0 Then Return True
            Threading.Thread.Sleep(250)
        Loop While Now < dateKraj
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Proc.HasExited Then Proc.Kill()
        Proc.WaitForExit(10000)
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

''' <summary>A client session spoken the way the client does: AES frames on 54321, tables on the large-data port.</summary>
Public Class ServerClient
    Implements IDisposable

    Public Events As TcpClient
    Public LargeData As TcpClient
    Public SessionKey() As Byte

    Public Sub New()
        Events = New TcpClient("127.0.0.1", 54321)
        Events.ReceiveTimeout = 20000
    End Sub

    Public Shared Function LoginPayload(ByVal strName As String, ByVal strPassword As String, ByVal bytMajor As Byte) As List(Of Byte)
        Dim lista As New List(Of Byte) From {0, 28}
        For Each strX In {strName, strPassword, "TESTPC"}
            Dim arr = Text.Encoding.UTF8.GetBytes(strX)
            lista.Add(CByte(arr.Length)) : lista.AddRange(arr)
        Next
        lista.AddRange({bytMajor, 0, 0, 0})
        Return lista
    End Function

    ''' <summary>Sends the login; returns the decrypted answer (0/10, 0/12, 0/13). On 0/10 the large-data channel is opened.</summary>
    Public Function Login(ByVal strName As String, ByVal strPassword As String, Optional ByVal bytMajor As Byte = 1) As Byte()
        Send(LoginPayload(strName, strPassword, bytMajor), AES_KEY_Predefined)
        Dim arrOdgovor = Receive(Events, AES_KEY_Predefined)
        If arrOdgovor(0) = 0 AndAlso arrOdgovor(1) = 10 Then
            SessionKey = arrOdgovor.Skip(2).Take(16).ToArray
            LargeData = New TcpClient("127.0.0.1", BitConverter.ToInt32(arrOdgovor, 18))
            LargeData.ReceiveTimeout = 20000
        End If
        Return arrOdgovor
    End Function

    Public Sub Send(ByVal payload As List(Of Byte), Optional ByVal key() As Byte = Nothing)
        Dim arr = fnCreateMessage(New List(Of Byte)(payload), If(key, SessionKey)).ToArray
        Events.GetStream.Write(arr, 0, arr.Length)
    End Sub

    ''' <summary>Reads one frame (0x21, length, AES payload, 0x0A) and decrypts it.</summary>
    Public Function Receive(ByVal tcp As TcpClient, Optional ByVal key() As Byte = Nothing) As Byte()
        Dim strm = tcp.GetStream
        If strm.ReadByte() <> &H21 Then Throw New InvalidDataException("no start byte")
        Dim intLen As Integer = BitConverter.ToInt32(ReadExact(strm, 4), 0)
        Dim arr = ReadExact(strm, intLen)
        If strm.ReadByte() <> 10 Then Throw New InvalidDataException("no end byte")
        Return fnDecrypt(arr, If(key, SessionKey))
    End Function

    ''' <summary>Next event frame whose first two bytes are bytObject/bytAction (others, e.g. beacons, are skipped).</summary>
    Public Function ReceiveEvent(ByVal bytObject As Byte, ByVal bytAction As Byte) As Byte()
        Do
            Dim arr = Receive(Events)
            If arr(0) = bytObject AndAlso arr(1) = bytAction Then Return arr
        Loop
    End Function

    ''' <summary>Table n of the large-data index (request 20/n).</summary>
    Public Function GetTable(ByVal bytIndex As Byte) As DataTable
        Send(New List(Of Byte) From {20, bytIndex, 0, 0, 0, 0, 0, 0, 0, 0})
        Dim arr = Receive(LargeData)
        Dim intLen As Integer = BitConverter.ToInt32(arr, 2)
        Return fnDeSerializeAndDeCompressDATATABLE(arr.Skip(6).Take(intLen).ToArray)
    End Function

    Private Shared Function ReadExact(ByVal strm As IO.Stream, ByVal intCount As Integer) As Byte()
        Dim arr(intCount - 1) As Byte
        Dim intPos As Integer
        While intPos < intCount
            Dim n = strm.Read(arr, intPos, intCount - intPos)
            If n <= 0 Then Throw New EndOfStreamException
            intPos += n
        End While
        Return arr
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If LargeData IsNot Nothing Then LargeData.Close()
        Events.Close()
    End Sub
End Class
