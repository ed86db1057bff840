Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' The SQL Server stand-in (SqlServerStandIn.exe beside the tests) started on a free loopback
''' port with an empty data folder; databases are made from 007_QuaviDex/Database/SQL.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly DataFolder As String
    Private ReadOnly mProc As Process

    Public Sub New()
        ' Port 0 lets the system choose a free loopback port. The listener is stopped straight
        ' away so the child process can bind to that port.
        Dim lsn As New TcpListener(IPAddress.Loopback, 0)
        lsn.Start()
        Port = CType(lsn.LocalEndpoint, IPEndPoint).Port
        lsn.Stop()
        Dim strBin As String = Path.GetDirectoryName(GetType(StandIn).Assembly.Location)
        ' A new data folder per instance keeps the databases of parallel or repeated runs apart.
        DataFolder = Path.Combine(Path.GetTempPath(), "sqlstandin-test-" & Guid.NewGuid.ToString("N"))
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" --port {1} --data ""{2}"" --schema ""{3}""",
            Path.Combine(strBin, "SqlServerStandIn.exe"), Port, DataFolder, Path.Combine(RepoFolder(), "007_QuaviDex", "Database", "SQL"))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        mProc = Process.Start(psi)
        ' Standard output is redirected and read asynchronously into an empty handler, so the
        ' child never blocks on a full output pipe.
        AddHandler mProc.OutputDataReceived, Sub(o, e)
                                             End Sub
        mProc.BeginOutputReadLine()
        ' Tries a TCP connect every 200 ms. The first accepted connection ends the wait, and a
        ' timeout after 300 s or an exited process throws.
        Dim dateKraj As Date = Now.AddSeconds(300)
        Do
            Threading.Thread.Sleep(200)
            Try
                Using tcp As New TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As SocketException
                If Now > dateKraj OrElse mProc.HasExited Then Throw New Exception("SQL Server stand-in did not start")
            End Try
        Loop
    End Sub

    Public Shared Function RepoFolder() As String
        Dim strFolder As String = Path.GetDirectoryName(GetType(StandIn).Assembly.Location)
        ' Walks up from the test binaries until a parent contains 007_QuaviDex, and that parent is
        ' returned as the repository root.
        Do Until Directory.Exists(Path.Combine(strFolder, "007_QuaviDex"))
            strFolder = Path.GetDirectoryName(strFolder)
        Loop
        Return strFolder
    End Function

    Public Function ConnectionString(strDatabase As String) As String
        ' Pooling is off, so each Query opens and closes a real connection and none is left open
        ' when Dispose kills the process.
        Return "Data Source=127.0.0.1," & Port & ";Initial Catalog=" & strDatabase & ";User ID=sa;Password=sa;Pooling=False"
    End Function

    ''' <summary>Runs a statement on a database (its values as @p0, @p1, ...); the first column of its rows.</summary>
    Public Function Query(strDatabase As String, strSql As String, ParamArray arrValues() As Object) As List(Of String)
        ' Returns one string per row from column 0. Dates become yyyy-MM-dd HH:mm:ss, DBNull
        ' becomes an empty string, and a statement without rows gives an empty list.
        Dim lista As New List(Of String)
        Using con As New SqlConnection(ConnectionString(strDatabase)), cmd As New SqlCommand(strSql, con)
            For i = 0 To arrValues.Length - 1
                ' Parameters are named by position, so the second value becomes @p1.
                cmd.Parameters.AddWithValue("@p" & i, arrValues(i))
            Next
            con.Open()
            Using rdr = cmd.ExecuteReader()
                While rdr.Read()
                    lista.Add(If(TypeOf rdr(0) Is Date, CDate(rdr(0)).ToString("yyyy-MM-dd HH:mm:ss"), Convert.ToString(rdr(0))))
                End While
            End Using
        End Using
        Return lista
    End Function

    ''' <summary>An install's NSistem (Access file) set to SQL mode on this stand-in's port, catalog NSistem.</summary>
    Public Sub subSqlModeIn(strNSistem As String)
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strNSistem)
            con.Open()
            ' Each pair is a parameter name and its value. The value is added first because the ?
            ' placeholders are positional and the first one is Value1.
            For Each arrSet In {({"DBType", "SQL"}), ({"SQLServerPort", Port.ToString}), ({"InitialCatalog", "NSistem"})}
                Using cmd As New Mono.Data.Sqlite.SqliteCommand("UPDATE Sistem SET Value1 = ? WHERE Parameter = ?", con)
                    cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = arrSet(1)})
                    cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = arrSet(0)})
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed only if it still runs. A data folder that cannot be deleted is
        ' ignored.
        If Not mProc.HasExited Then mProc.Kill()
        mProc.WaitForExit(5000)
        Try
            Directory.Delete(DataFolder, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>The parts' Friend members (the parts give no InternalsVisibleTo to this project).</summary>
Public Module modFriend
    ''' <summary>
    ''' Covers static and instance members of any visibility, so Friend and Private members are
    ''' found as well.
    ''' </summary>
    Private Const SVE As BindingFlags = BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function CallFriend(objOn As Object, tip As Type, strName As String, ParamArray args() As Object) As Object
        ' Picks the first method with this name and this number of arguments. Argument types are
        ' not compared, and First throws when nothing matches.
        Dim m = tip.GetMethods(SVE).First(Function(x) x.Name = strName AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(objOn, args)
    End Function

    Public Function FieldOf(objOn As Object, tip As Type, strName As String) As Object
        ' GetField finds fields of any visibility, and a null objOn reads a Shared or module
        ' field.
        Return tip.GetField(strName, SVE).GetValue(objOn)
    End Function

    Public Sub SetField(objOn As Object, tip As Type, strName As String, objValue As Object)
        tip.GetField(strName, SVE).SetValue(objOn, objValue)
    End Sub
End Module
