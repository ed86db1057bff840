Imports System.IO
Imports AlveZo

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The real server (out/) in a temporary install copy with blank databases, and the client of this
''' process logged in to it as Admin through its own server list (auto logon) and frmKomunikacija,
''' as the main window's Connect does. Info.txt of the copy lists the desk reader types the users
''' screen looks up. Notices are answered Yes/OK by a timer.
''' </summary>
Public Class ScreensAFixture
    Implements IDisposable

    Friend ReadOnly strServerFolder As String = Path.Combine(Path.GetTempPath(), "screensA-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly proc As Process
    Private ReadOnly tmrAnswer As Timer
    ''' <summary>The texts of the notices the client showed (answered by the timer).</summary>
    Friend ReadOnly listNotices As New List(Of String)

    Public Sub New()
        Dim strOut As String = Path.GetDirectoryName(GetType(ScreensAFixture).Assembly.Location)
        Do Until File.Exists(Path.Combine(strOut, "out", "MELNEZO Server.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        strOut = Path.Combine(strOut, "out")
        CopyFolder(strOut, strServerFolder)
        For Each strFile In Directory.GetFiles(Path.Combine(strOut, "Blank Database"))
            File.Copy(strFile, Path.Combine(strServerFolder, "Database", Path.GetFileName(strFile)), True)
        Next
        ' The two fixed access levels (1 unlimited, 2 no access) the screens take for granted; the
        ' blank database has none.
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(strServerFolder, "Database", "NSistem.accdb"))
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = "INSERT INTO AccessLevels (RedBr, Name, Tabela, Floors) SELECT 1, 'Unlimited', '', '' WHERE NOT EXISTS (SELECT 1 FROM AccessLevels WHERE RedBr = 1); " &
                                  "INSERT INTO AccessLevels (RedBr, Name, Tabela, Floors) SELECT 2, 'No access', '', '' WHERE NOT EXISTS (SELECT 1 FROM AccessLevels WHERE RedBr = 2)"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The server keeps users' text logs in TextLogs\ of its folder and does not make it.
        Directory.CreateDirectory(Path.Combine(strServerFolder, "TextLogs"))
        Dim strInfo As String = File.ReadAllText(Path.Combine(strServerFolder, "Info.txt"))
        Dim intStart As Integer = strInfo.IndexOf("Desktop Readers")
        Dim intEnd As Integer = strInfo.IndexOf("End Desktop Readers")
        If intStart >= 0 AndAlso intEnd > intStart Then
            strInfo = strInfo.Substring(0, intStart) & "Desktop Readers" & vbCrLf & "1|BioE|0" & vbCrLf & "4|PROX USB|41" & vbCrLf & "5|PROX USB Mobile|42" & vbCrLf & "6|PROX USB XS|43" & vbCrLf & strInfo.Substring(intEnd)
            File.WriteAllText(Path.Combine(strServerFolder, "Info.txt"), strInfo)
        End If

        ' The client's My.Application.Info is its own assembly's, as when AlveZo.exe runs (the runner
        ' would give its own version, which the server refuses, and its own folder).
        Dim objApp As Object = AlveZo.My.MyProject.Application
        Dim t As Type = objApp.GetType
        Do While t IsNot Nothing
            For Each f In t.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
                If f.FieldType Is GetType(Microsoft.VisualBasic.ApplicationServices.AssemblyInfo) Then f.SetValue(objApp, New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(GetType(frmUsers).Assembly))
            Next
            t = t.BaseType
        Loop
        ' The client's own folder: icons and ID type pictures as installed.
        Dim strProgram As String = Path.GetDirectoryName(GetType(frmUsers).Assembly.Location)
        CopyFolder(Path.Combine(strOut, "Ikoni"), Path.Combine(strProgram, "Ikoni"))
        ' No table cache of an earlier run: every table comes from this server.
        If Directory.Exists(Path.Combine(strProgram, "Servers", "ScreensA")) Then Directory.Delete(Path.Combine(strProgram, "Servers", "ScreensA"), True)

        fnWait(Function() Not fnListening(), 180)
        Dim psi As New ProcessStartInfo("mono", """MELNEZO Server.exe""") With {.WorkingDirectory = strServerFolder, .UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        proc = Process.Start(psi)
        If Not fnWait(Function() fnListening() OrElse proc.HasExited, 90) OrElse proc.HasExited Then Throw New Exception("server did not start")
        Threading.Thread.Sleep(2000)

        Dim app As New AlveZo.My.MyApplication
        app.CreateLiveEventsTable()
        app.LoadEventsFromResources()
        app.LoadIcons()
        ' As the main window's load does: the ID type names in English (import and export use them).
        gstrIDTypes_ENGLISH = Enumerable.Range(0, 7).Select(Function(i) AlveZo.My.Resources.ResourceManager.GetString("ID_type_" & i.ToString, Globalization.CultureInfo.CreateSpecificCulture("en-US"))).ToArray
        ' As the start does: every table of the protocol is asked for.
        glistDataTablesFromServer.Clear()
        For i = 0 To gintBrojNaTabeliVoBazaMinusEden
            glistDataTablesFromServer.Add(CByte(i))
        Next
        gdtServersFile = New DataTable With {.TableName = "Servers"}
        For Each strColumn In {"Name", "IP", "Port", "AutoLogon", "User", "Password", "Default"}
            gdtServersFile.Columns.Add(strColumn, GetType(String))
        Next
        gdtServersFile.PrimaryKey = {gdtServersFile.Columns("Name")}
        gdtServersFile.Rows.Add("ScreensA", "127.0.0.1", "54321", "True", "Admin", "admin", "True")

        tmrAnswer = New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frm In Application.OpenForms.OfType(Of frmNotification).ToList
                                           listNotices.Add(String.Join(" ", frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).Select(Function(c) c.Text)))
                                           If frm.btnYes.Visible Then frm.btnYes.PerformClick() Else frm.btnOK.PerformClick()
                                       Next
                                   End Sub
        tmrAnswer.Start()

        If Not AlveZo.My.MyProject.Forms.frmMain.fnReadServerParameters("ScreensA") Then Throw New Exception("no server entry")
        If Not AlveZo.My.MyProject.Forms.frmKomunikacija.fnConnect() Then Throw New Exception("no connection: " & String.Join(" | ", listNotices) & " | " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(8).Select(Function(r) String.Join(";", r.ItemArray.Skip(2).Take(2)))))
        glistMessageForServer.Clear()
        glistMessageForServer.Add(20)
        glistMessageForServer.Add(84)
        AlveZo.My.MyProject.Forms.frmKomunikacija.fnSendCommandToServer()
        AlveZo.My.MyProject.Forms.frmKomunikacija.tmrEvents.Enabled = True
        If Not fnWait(Function() gdtUsers IsNot Nothing AndAlso gdtDesktopRType IsNot Nothing AndAlso gdtDesktopRType.Rows.Count > 0, 60) Then Throw New Exception("tables not loaded")
    End Sub

    Private Shared Sub CopyFolder(ByVal strFrom As String, ByVal strTo As String)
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

    ''' <summary>The notices and log lines of the client, for a failing check's message.</summary>
    Friend Function fnDiag() As String
        Return String.Join(" | ", listNotices) & " || " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(8).Select(Function(r) String.Join(";", r.ItemArray.Skip(2).Take(2))))
    End Function

    ''' <summary>What the server stored: one value from its NSistem database.</summary>
    Friend Function fnStored(ByVal strSql As String) As Object
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(strServerFolder, "Database", "NSistem.accdb"))
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = strSql
                Return cmd.ExecuteScalar()
            End Using
        End Using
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
            If Environment.GetEnvironmentVariable("SCREENSA_KEEP") Is Nothing Then Directory.Delete(strServerFolder, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>One server and one logged-in client for every test class of this project.</summary>
<Xunit.CollectionDefinition("ScreensA")>
Public Class ScreensACollection
    Implements Xunit.ICollectionFixture(Of ScreensAFixture)
End Class
