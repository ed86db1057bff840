Imports System.IO
Imports AlveZo

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the client's start (My.Application Startup) sets up before the main form: the live
''' events table, the events from the resources, an empty server list; and an answerer that
''' presses Yes/OK on the client's notices, which are modal (ShowDialog) in several jobs.
''' The client keeps its files (srv.txt, Servers\, Toolbars\) beside its program, as AlveZo.exe
''' does (ClientProgram): every test removes what it made.
''' </summary>
Friend Module ClientFixture

    Friend ReadOnly Property strProgramFolder As String
        Get
            Return AlveZo.My.MyProject.Application.Info.DirectoryPath
        End Get
    End Property

    Friend Sub subStartClient()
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
    End Sub

    ''' <summary>The texts of the notices the answerer pressed.</summary>
    Friend ReadOnly listNotices As New List(Of String)

    ''' <summary>
    ''' Presses Yes (or OK) on every notice the client opens while the timer runs, closes its
    ''' message boxes and loads the first filter the event filter list offers.
    ''' </summary>
    Friend Function fnAnswerNotices() As Timer
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each frm In Application.OpenForms.OfType(Of frmNotification).ToList
                                     listNotices.Add(String.Join(" ", frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).Select(Function(c) c.Text)))
                                     If frm.btnYes.Visible Then frm.btnYes.PerformClick() Else frm.btnOK.PerformClick()
                                 Next
                                 For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList
                                     frm.Close()
                                 Next
                                 For Each frm In Application.OpenForms.OfType(Of frmLoadEventFilter).ToList
                                     frm.btnLoad.PerformClick()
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
