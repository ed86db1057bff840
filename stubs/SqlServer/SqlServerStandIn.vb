' Stand-in for Microsoft SQL Server (the programs' "SQL" database type): a TDS listener on a
' loopback port that System.Data.SqlClient connects to as to a SQL Server. Every statement is put
' from T-SQL into SQLite SQL and run on one SQLite file per database name (Mono.Data.Sqlite), kept
' in the data folder. A database that does not exist yet is made from the schema scripts listed in
' Schema.txt of the schema folder.
'   mono SqlServerStandIn.exe [--port 1433] [--data <folder>] [--schema <folder>] [--trace]
' --trace writes every statement it runs (as received and as run on SQLite) to the console.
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

    Friend Sub subLog(strText As String)
        SyncLock GetType(modSqlServer)
            Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff") & " " & strText)
        End SyncLock
    End Sub

End Module
