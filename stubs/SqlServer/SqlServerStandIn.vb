' Stand-in for Microsoft SQL Server (the programs' "SQL" database type): a TDS listener on a
' loopback port that System.Data.SqlClient connects to as to a SQL Server. Every statement is put
' from T-SQL into SQLite SQL and run on one SQLite file per database name (Mono.Data.Sqlite), kept
' in the data folder. A database that does not exist yet is made from the schema scripts listed in
' Schema.txt of the schema folder.
'   mono SqlServerStandIn.exe [--port 1433] [--data <folder>] [--schema <folder>] [--trace]
' --trace writes every statement it runs (as received and as run on SQLite) to the console.
' A named instance (".\SQLEXPRESS") is answered on UDP 1434 of loopback with this port.
' Defaults: port 1433 on 127.0.0.1, data folder "SqlServerData" and schema folder "Database/SQL"
' beside this program.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module modSqlServer

    Friend gstrDataFolder As String
    Friend gstrSchemaFolder As String
    Friend gintPort As Integer = 1433
    Friend gblnTrace As Boolean

    Function Main(args As String()) As Integer
        Dim strExeFolder As String = AppDomain.CurrentDomain.BaseDirectory
        gstrDataFolder = Path.Combine(strExeFolder, "SqlServerData")
        gstrSchemaFolder = Path.Combine(strExeFolder, "Database", "SQL")
        Dim i As Integer = 0
        Do While i < args.Length
            Dim strArg As String = args(i).ToLowerInvariant()
            Dim strValue As String = If(i + 1 < args.Length, args(i + 1), "")
            Select Case strArg
                Case "--port", "-p"
                    gintPort = Integer.Parse(strValue)
                    i += 1
                Case "--data", "-d"
                    gstrDataFolder = Path.GetFullPath(strValue)
                    i += 1
                Case "--schema", "-s"
                    gstrSchemaFolder = Path.GetFullPath(strValue)
                    i += 1
                Case "--trace"
                    gblnTrace = True
                Case Else
                    Console.Error.WriteLine("usage: SqlServerStandIn.exe [--port N] [--data folder] [--schema folder] [--trace]")
                    Return 2
            End Select
            i += 1
        Loop
        Directory.CreateDirectory(gstrDataFolder)
        SqlFunkcii.subRegisterFunctions()

        Dim thrBrowser As New Thread(AddressOf subBrowser) With {.IsBackground = True}
        thrBrowser.Start()

        Dim lsnListener As New TcpListener(IPAddress.Loopback, gintPort)
        lsnListener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & gintPort.ToString() & ", data in " & gstrDataFolder)
        Do
            Dim tcpClient As TcpClient = lsnListener.AcceptTcpClient()
            Dim thrSession As New Thread(Sub() Call New TdsSession(tcpClient).subRun())
            thrSession.IsBackground = True
            thrSession.Start()
        Loop
    End Function

    ''' <summary>
    ''' The SQL Server Browser answer on UDP 1434 (loopback): any instance name asked for (".\SQLEXPRESS")
    ''' is served on this program's TCP port.
    ''' </summary>
    Private Sub subBrowser()
        Try
            Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
                Do
                    Dim ipOd As New IPEndPoint(IPAddress.Any, 0)
                    Dim arrBaranje As Byte() = udp.Receive(ipOd)
                    If arrBaranje.Length = 0 OrElse arrBaranje(0) < 2 OrElse arrBaranje(0) > 4 Then Continue Do
                    Dim strInstanca As String = If(arrBaranje(0) = 4, Encoding.ASCII.GetString(arrBaranje, 1, arrBaranje.Length - 1).TrimEnd(ChrW(0)), "MSSQLSERVER")
                    Dim arrTekst As Byte() = Encoding.ASCII.GetBytes("ServerName;" & Environment.MachineName & ";InstanceName;" & strInstanca & ";IsClustered;No;Version;16.0.1000.6;tcp;" & gintPort.ToString() & ";;")
                    Dim arrOdgovor(arrTekst.Length + 2) As Byte
                    arrOdgovor(0) = 5
                    arrOdgovor(1) = CByte(arrTekst.Length And 255)
                    arrOdgovor(2) = CByte(arrTekst.Length >> 8)
                    Buffer.BlockCopy(arrTekst, 0, arrOdgovor, 3, arrTekst.Length)
                    udp.Send(arrOdgovor, arrOdgovor.Length, ipOd)
                Loop
            End Using
        Catch ex As SocketException
            subLog("no SQL Server Browser answers on UDP 1434: " & ex.Message)
        End Try
    End Sub

    Friend Sub subLog(strText As String)
        SyncLock GetType(modSqlServer)
            Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff") & " " & strText)
        End SyncLock
    End Sub

End Module
