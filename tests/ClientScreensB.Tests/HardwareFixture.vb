Imports System.IO
Imports AlveZo

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The real server (out/) in a temporary install copy with blank databases, and this process's
''' client logged in to it as Admin (server list entry with auto logon, frmKomunikacija.fnConnect
''' as Connect does, then the tables). Notices are answered Yes/OK by a timer and kept.
''' </summary>
Public Class HardwareFixture
    Implements IDisposable

    Friend ReadOnly strServerFolder As String = Path.Combine(Path.GetTempPath(), "screensB-" & Guid.NewGuid.ToString("N"))
    Private proc As Process
    Private ReadOnly tmrAnswer As Timer
    Friend ReadOnly listNotices As New List(Of String)

    Public Sub New()
        Dim strOut As String = Path.GetDirectoryName(GetType(HardwareFixture).Assembly.Location)
        Do Until File.Exists(Path.Combine(strOut, "out", "MELNEZO Server.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        strOut = Path.Combine(strOut, "out")
        subCopyFolder(strOut, strServerFolder)
        For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
            File.Copy(strFile, Path.Combine(strServerFolder, "Database", Path.GetFileName(strFile)), True)
        Next
        subCopyFolder(Path.Combine(strOut, "Ikoni"), Path.Combine(My.Application.Info.DirectoryPath, "Ikoni"))

        ' Other runs share the fixed ports: wait while one holds them, start again when ours lost the race.
        Dim dateKraj As Date = Now.AddMinutes(10)
        Do
            fnWait(Function() Not fnListening(), 600)
            Dim psi As New ProcessStartInfo("mono", """MELNEZO Server.exe""") With {.WorkingDirectory = strServerFolder, .UseShellExecute = False}
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            proc = Process.Start(psi)
            fnWait(Function() fnListening() OrElse proc.HasExited, 90)
            Threading.Thread.Sleep(1000)
            If Not proc.HasExited AndAlso fnOurs() Then Exit Do
            If Not proc.HasExited Then proc.Kill()
            If Now > dateKraj Then Throw New Exception("server did not start")
        Loop
        Threading.Thread.Sleep(2000)

        ' The client reports its own version at login (the runner's would be refused as another one).
        Dim appClient As Object = AlveZo.My.MyProject.Application
        For Each fi In GetType(Microsoft.VisualBasic.ApplicationServices.ApplicationBase).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fi.FieldType Is GetType(Microsoft.VisualBasic.ApplicationServices.AssemblyInfo) Then fi.SetValue(appClient, New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(GetType(frmMain).Assembly))
        Next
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
                                   End Sub
        tmrAnswer.Start()

        ' No table cache from an earlier run (its tables may carry the same dates).
        Dim strCache As String = Path.Combine(My.Application.Info.DirectoryPath, "Servers", "ScreensB")
        If Directory.Exists(strCache) Then Directory.Delete(strCache, True)
        ' Connect from the main window's server menu (login, tables, trees).
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        frmM.Show()
        GetType(frmMain).GetMethod("tsmiConnectToServer_DropDownItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmM, {Nothing, New ToolStripItemClickedEventArgs(New ToolStripMenuItem("ScreensB"))})
        If Not fnWait(Function() gintLogin = 1 AndAlso gdtControlers IsNot Nothing AndAlso frmM.tvSystem.Nodes.ContainsKey("Portals"), 60) Then Throw New Exception("no login: " & String.Join(" | ", listNotices) & " | " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Select(Function(r) String.Join(";", r.ItemArray.Take(4)))))
        fnWait(Function() False, 2)
    End Sub

    Private Shared Sub subCopyFolder(ByVal strFrom As String, ByVal strTo As String)
        Directory.CreateDirectory(strTo)
        For Each strDir In Directory.GetDirectories(strFrom, "*", SearchOption.AllDirectories)
            Directory.CreateDirectory(strDir.Replace(strFrom, strTo))
        Next
        For Each strFile In Directory.GetFiles(strFrom, "*", SearchOption.AllDirectories)
            If strFile.EndsWith(".log") OrElse strFile.EndsWith(".tsk") Then Continue For
            Dim strTarget As String = strFile.Replace(strFrom, strTo)
            If Not File.Exists(strTarget) Then File.Copy(strFile, strTarget)
        Next
    End Sub

    ''' <summary>Our server holds the port (its log is in the listener's process is ours).</summary>
    Private Function fnOurs() As Boolean
        If proc.HasExited Then Return False
        Dim psi As New ProcessStartInfo("ss", "-ltnpH sport = :54321") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using pss As Process = Process.Start(psi)
            Dim strOut As String = pss.StandardOutput.ReadToEnd
            pss.WaitForExit()
            Return strOut.Contains("pid=" & proc.Id.ToString & ",")
        End Using
    End Function

    Private Shared Function fnListening() As Boolean
        Return Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties.GetActiveTcpListeners.Any(Function(ep) ep.Port = 54321)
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

    ''' <summary>One value the server stored in its NSistem database.</summary>
    Friend Function fnStored(ByVal strSql As String) As Object
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(strServerFolder, "Database", "NSistem.accdb"))
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = strSql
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
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit(10000)
        Try
            For Each strLog In Directory.GetFiles(strServerFolder, "*.log")
                File.Copy(strLog, Path.Combine(Path.GetTempPath(), "screensB-" & Path.GetFileName(strLog)), True)
            Next
            Directory.Delete(strServerFolder, True)
        Catch
        End Try
    End Sub
End Class
