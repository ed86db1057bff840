Imports System.IO
Imports AlveZo

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the client's start (My.Application Startup) sets up before the main form: the live
''' events table, the events from the resources, an empty server list; and an answerer that
''' presses Yes/OK on the client's notices, which are modal (ShowDialog) in several jobs.
''' The client keeps its files (srv.txt, Servers\, Toolbars\) beside the program that runs it,
''' here the test runner: every test removes what it made.
''' </summary>
Friend Module ClientFixture

    Friend ReadOnly strProgramFolder As String = My.Application.Info.DirectoryPath

    Friend Sub subStartClient()
        Dim app As New AlveZo.My.MyApplication
        app.CreateLiveEventsTable()
        app.LoadEventsFromResources()
        app.LoadIcons()
        gdtServersFile = New DataTable With {.TableName = "Servers"}
        For Each strColumn In {"Name", "IP", "Port", "AutoLogon", "User", "Password", "Default"}
            gdtServersFile.Columns.Add(strColumn, GetType(String))
        Next
        gdtServersFile.PrimaryKey = {gdtServersFile.Columns("Name")}
    End Sub

    ''' <summary>Presses Yes (or OK) on every notice the client opens while the timer runs.</summary>
    Friend Function fnAnswerNotices() As Timer
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each frm In Application.OpenForms.OfType(Of frmNotification).ToList
                                     If frm.btnYes.Visible Then frm.btnYes.PerformClick() Else frm.btnOK.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Friend Sub subDelete(ByVal strPath As String)
        If Directory.Exists(strPath) Then Directory.Delete(strPath, True)
        If File.Exists(strPath) Then File.Delete(strPath)
        Dim strParent As String = Path.GetDirectoryName(strPath)
        If strParent <> strProgramFolder AndAlso Directory.Exists(strParent) AndAlso Not Directory.EnumerateFileSystemEntries(strParent).Any Then Directory.Delete(strParent)
    End Sub

End Module

''' <summary>
''' The real server (MELNEZO Server.exe of out/) in a temporary copy of the install folder with the
''' blank databases, listening on loopback 54321/54322; waits while another run holds the port.
''' </summary>
Friend Class ServerOnLoopback
    Implements IDisposable

    Friend ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "client-test-server-" & Guid.NewGuid.ToString("N"))
    Private proc As Process

    Friend Sub New()
        Dim strOut As String = Path.GetDirectoryName(GetType(ServerOnLoopback).Assembly.Location)
        Do Until File.Exists(Path.Combine(strOut, "out", "MELNEZO Server.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        strOut = Path.Combine(strOut, "out")
        Directory.CreateDirectory(Path.Combine(strFolder, "Database"))
        For Each strFile In Directory.GetFiles(strOut).Where(Function(f) Not f.EndsWith(".log") AndAlso Not f.EndsWith(".tsk"))
            File.Copy(strFile, Path.Combine(strFolder, Path.GetFileName(strFile)))
        Next
        For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
            File.Copy(strFile, Path.Combine(strFolder, "Database", Path.GetFileName(strFile)))
        Next
        ' The server runs as a single instance: while another run's server is up it hands over and
        ' ends, so it is started again until it stays.
        Dim dateEnd As Date = Now.AddSeconds(300)
        Do
            fnWait(Function() Not fnListening(), 180)
            Dim psi As New ProcessStartInfo("mono", """MELNEZO Server.exe""") With {.WorkingDirectory = strFolder, .UseShellExecute = False}
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            proc = Process.Start(psi)
            If fnWait(Function() fnListening() OrElse proc.HasExited, 90) AndAlso Not proc.HasExited Then Exit Do
            If Not proc.HasExited Then proc.Kill()
            If Now > dateEnd Then Throw New Exception("server did not start")
            Threading.Thread.Sleep(3000)
        Loop
        Threading.Thread.Sleep(2000)
    End Sub

    Private Shared Function fnListening() As Boolean
        Return Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties.GetActiveTcpListeners.Any(Function(ep) ep.Port = 54321)
    End Function

    Friend Shared Function fnWait(ByVal fnDone As Func(Of Boolean), ByVal intSeconds As Integer) As Boolean
        Dim dateEnd As Date = Now.AddSeconds(intSeconds)
        Do Until fnDone()
            If Now > dateEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit(10000)
        Try
            Directory.Delete(strFolder, True)
        Catch
        End Try
    End Sub
End Class
