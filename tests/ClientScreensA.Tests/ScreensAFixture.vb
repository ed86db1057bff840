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

    Private ReadOnly srv As ServerProcess
    Friend ReadOnly strServerFolder As String
    Private ReadOnly tmrAnswer As Timer
    ''' <summary>The texts of the notices the client showed (answered by the timer).</summary>
    Friend ReadOnly listNotices As New List(Of String)

    Public Sub New()
        srv = fnStartServer()
        strServerFolder = srv.Folder
        ' The server keeps users' text logs in TextLogs\ of its folder and does not make it.
        Directory.CreateDirectory(Path.Combine(strServerFolder, "TextLogs"))

        ' The client's My.Application.Info is its own assembly's, as when AlveZo.exe runs (the runner
        ' would give its own version, which the server refuses, and its own folder).
        subAsClientProgram()
        ' The client's own folder: icons and ID type pictures as installed.
        subBesideClient("Ikoni")
        Dim strProgram As String = Path.GetDirectoryName(GetType(frmUsers).Assembly.Location)
        ' No table cache of an earlier run: every table comes from this server.
        If Directory.Exists(Path.Combine(strProgram, "Servers", "ScreensA")) Then Directory.Delete(Path.Combine(strProgram, "Servers", "ScreensA"), True)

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

    ''' <summary>Pumps the client's messages until the condition holds or the time is up.</summary>
    Friend Shared Function fnWait(ByVal fnDone As Func(Of Boolean), ByVal intSeconds As Integer) As Boolean
        Return ClientProgram.fnWait(fnDone, intSeconds)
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
        srv.Dispose()
    End Sub
End Class

''' <summary>One server and one logged-in client for every test class of this project.</summary>
<Xunit.CollectionDefinition("ScreensA")>
Public Class ScreensACollection
    Implements Xunit.ICollectionFixture(Of ScreensAFixture)
End Class
