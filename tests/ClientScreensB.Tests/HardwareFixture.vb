Imports System.IO
Imports AlveZo

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The real server (ServerProcess: out/ in a temporary install copy with blank databases), and this
''' process's client logged in to it as Admin (server list entry with auto logon, from the main
''' window's server menu), and the controller stand-in (Controllers.exe) that serves the portals the
''' tests add. Notices are answered Yes/OK by a timer and kept, message boxes closed.
''' </summary>
Public Class HardwareFixture
    Implements IDisposable

    Friend ReadOnly Server As ServerProcess
    Private ReadOnly tmrAnswer As Timer
    Friend ReadOnly listNotices As New List(Of String)
    Private ReadOnly listStandIns As New List(Of Process)
    Friend ReadOnly listStandInLines As New List(Of String)

    Friend ReadOnly Property strServerFolder As String
        Get
            Return Server.Folder
        End Get
    End Property

    Public Sub New()
        subBesideClient("Ikoni", "Sounds")
        ' The server runs once on a machine (single instance, also across network namespaces): a
        ' start while another run's server lives ends at once, and is tried again.
        Dim dateKraj As Date = Now.AddMinutes(15)
        Do
            Try
                ' portal discovery (UDP "AYT??") goes to this machine, where the controller stand-in answers
                Server = New ServerProcess("INSERT INTO Sistem (Parameter, Value1) VALUES ('PortalDiscoveryAddress', '127.0.0.1')")
                Exit Do
            Catch ex As Exception When Now < dateKraj
                Threading.Thread.Sleep(5000)
            End Try
        Loop

        ' The client reports its own version at login (the runner's would be refused as another one).
        subAsClientProgram()
        Dim app As New AlveZo.My.MyApplication
        app.CreateLiveEventsTable()
        app.LoadEventsFromResources()
        app.LoadIcons()
        gdtServersFile = New DataTable With {.TableName = "Servers"}
        For Each strColumn In {"Name", "IP", "Port", "AutoLogon", "User", "Password", "Default"}
            gdtServersFile.Columns.Add(strColumn, GetType(String))
        Next
        gdtServersFile.PrimaryKey = {gdtServersFile.Columns("Name")}
        gdtServersFile.Rows.Add("ScreensB", "127.0.0.1", "54321", "True", "Admin", "admin", "True")

        tmrAnswer = New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frm In Application.OpenForms.OfType(Of frmNotification).ToList
                                           listNotices.Add(String.Join(" ", frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).Select(Function(c) c.Text)))
                                           If frm.btnYes.Visible Then frm.btnYes.PerformClick() Else frm.btnOK.PerformClick()
                                       Next
                                       For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList
                                           frm.Close()
                                       Next
                                   End Sub
        tmrAnswer.Start()

        ' No table cache from an earlier run (its tables may carry the same dates) in the client's folder.
        Dim strCache As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Servers", "ScreensB")
        If Directory.Exists(strCache) Then Directory.Delete(strCache, True)
        ' The main window, once shown, connects to the default server from its server menu (login, tables, trees);
        ' a second connect beside it would take over its channel and end the session.
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        frmM.Show()
        If Not fnWait(Function() gintLogin = 1 AndAlso gdtControlers IsNot Nothing AndAlso frmM.tvSystem.Nodes.ContainsKey("Portals"), 60) Then Throw New Exception("no login: " & String.Join(" | ", listNotices) & " | " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Select(Function(r) String.Join(";", r.ItemArray.Take(4)))))
        ' the login ends with the trees enabled and the loading window faded out
        If Not fnWait(Function() frmM.tvSystem.Enabled AndAlso Not Application.OpenForms.OfType(Of frmLoading).Any, 60) Then Throw New Exception("the loading window stays")
    End Sub

    ''' <summary>
    ''' The controller stand-in for "PORT=SERIAL" (in the server's folder), listening when this returns (the server
    ''' tries a new portal in its next poll pass, a refused one only 10 s later); the commands it got are collected.
    ''' </summary>
    Friend Sub subStartStandIn(ByVal strPortal As String)
        Dim intFrom As Integer = fnLines()
        Dim psi As New ProcessStartInfo("mono", "Controllers.exe " & strPortal) With {.WorkingDirectory = Server.Folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim proc As Process = Process.Start(psi)
        AddHandler proc.OutputDataReceived, Sub(s, e)
                                                 SyncLock listStandInLines
                                                     If e.Data IsNot Nothing Then listStandInLines.Add(e.Data)
                                                 End SyncLock
                                             End Sub
        proc.BeginOutputReadLine()
        listStandIns.Add(proc)
        fnStandInGot("portal 127.0.0.1:", intFrom)
    End Sub

    ''' <summary>
    ''' Waits until the controller strName (just added) is in the tree and online: the server has read its clock,
    ''' then the status it sends shows (door 1 closed). Commands sent before it is online are dropped.
    ''' </summary>
    Friend Sub subWaitOnline(ByVal strName As String)
        Xunit.Assert.True(fnWait(Function() gdtControlers.Select("Name = '" & strName & "'").Any AndAlso fnSelectNode(strName) IsNot Nothing, 30))
        Dim strDoor As String = "Controller = " & gdtControlers.Select("Name = '" & strName & "'")(0)("RedBr").ToString & " AND Door = 1 AND DoorStatus = 2"
        Xunit.Assert.True(fnWait(Function() gdtDoors.Select(strDoor).Any, 120), String.Join(" | ", listNotices))
    End Sub

    ''' <summary>How many command lines the stand-in has printed so far (the intFrom of fnStandInGot).</summary>
    Friend Function fnLines() As Integer
        SyncLock listStandInLines
            Return listStandInLines.Count
        End SyncLock
    End Function

    ''' <summary>Pumps the client until the stand-in got a command line starting with strStart (after line intFrom); returns it.</summary>
    Friend Function fnStandInGot(ByVal strStart As String, ByVal intFrom As Integer, Optional ByVal intSeconds As Integer = 30) As String
        Dim strLine As String = Nothing
        fnWait(Function()
                   SyncLock listStandInLines
                       strLine = listStandInLines.Skip(intFrom).FirstOrDefault(Function(l) l.StartsWith(strStart))
                   End SyncLock
                   Return strLine IsNot Nothing
               End Function, intSeconds)
        If strLine Is Nothing Then Throw New Exception("no '" & strStart & "' from the stand-in: " & String.Join(" / ", listStandInLines.Skip(intFrom).Take(12)) & " | " & String.Join(" | ", listNotices) & " || " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(8).Select(Function(r) String.Join(";", r.ItemArray.Skip(2).Take(2)))))
        Return strLine
    End Function

    ''' <summary>Pumps the client's messages until the condition holds or the time is up.</summary>
    Friend Shared Function fnWait(ByVal fnDone As Func(Of Boolean), ByVal intSeconds As Integer) As Boolean
        Dim dateEnd As Date = Now.AddSeconds(intSeconds)
        Do Until fnDone()
            If Now > dateEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>One value the server stored in its NSistem database; the values of the query's ? in order.</summary>
    Friend Function fnStored(ByVal strSql As String, ParamArray arrValues() As Object) As Object
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(strServerFolder, "Database", "NSistem.accdb"))
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = strSql
                For Each objValue In arrValues
                    cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = objValue})
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Selects the system tree node with this text (as the operator's click does).</summary>
    Friend Shared Function fnSelectNode(ByVal strText As String) As TreeNode
        Dim tv As TreeView = AlveZo.My.MyProject.Forms.frmMain.tvSystem
        Dim found As TreeNode = fnFind(tv.Nodes, strText)
        If found IsNot Nothing Then tv.SelectedNode = found
        Return found
    End Function

    Private Shared Function fnFind(ByVal nodes As TreeNodeCollection, ByVal strText As String) As TreeNode
        For Each tn As TreeNode In nodes
            If tn.Text = strText Then Return tn
            Dim found As TreeNode = fnFind(tn.Nodes, strText)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Stop()
        Try
            AlveZo.My.MyProject.Forms.frmKomunikacija.subDisconnect()
        Catch
        End Try
        For Each proc In listStandIns
            If Not proc.HasExited Then proc.Kill()
        Next
        Server.Dispose()
    End Sub
End Class

<Xunit.CollectionDefinition("Hardware")>
Public Class HardwareCollection
    Implements Xunit.ICollectionFixture(Of HardwareFixture)
End Class
