Imports System.IO
Imports System.Reflection
Imports System.ServiceProcess
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports ServerSetup
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' frmServerSetup is created without being shown and its handlers are called; the dialogs they open
' (login, message boxes) are answered by a timer, so these tests need a display (Xvfb).
Public Class ServerSetupTests

    Private Shared ReadOnly mstrBin As String = Path.GetDirectoryName(GetType(ServerSetupTests).Assembly.Location)

    ''' <summary>
    ''' A new Database folder with the blank NSistem the build makes. The program's folder is this
    ''' bin (ServerSetup.exe, nssm.exe and the service manager stand-in lie here): My.Application.Info
    ''' names the entry program, which here is the test runner, so it is pointed at ServerSetup.exe.
    ''' </summary>
    Private Shared Function fnNewInstall() As String
        Dim objApp As Object = GetType(frmServerSetup).Assembly.GetType("ServerSetup.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(objApp, New ApplicationServices.AssemblyInfo(GetType(frmServerSetup).Assembly))
        Dim strDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "Database")
        Directory.CreateDirectory(strDir)
        Dim strOut As String = Path.Combine(mstrBin, "..", "..", "..", "out")
        File.Copy(Path.Combine(strOut, "Blank Database", "NSistem.accdb"), Path.Combine(strDir, "NSistem.accdb"))
        ' The licence key stand-in that ServerSetup.exe.config maps ROCKEY2.DLL to.
        If Not File.Exists(Path.Combine(mstrBin, "libRockey2.so")) Then File.Copy(Path.Combine(strOut, "libRockey2.so"), Path.Combine(mstrBin, "libRockey2.so"))
        gstrDatabasePath = strDir & Path.DirectorySeparatorChar
        Return strDir
    End Function

    Private Shared Sub subInvoke(obj As Object, strMethod As String)
        obj.GetType().GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(obj, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs act while a timer answers the dialogs it opens: each message box is closed and its text
    ''' collected; the login dialog gets the next of arrPasswords and its OK is pressed.
    ''' </summary>
    Private Shared Function fnAnswering(act As Action, ParamArray arrPasswords() As String) As List(Of String)
        Dim lstMessages As New List(Of String)
        Dim intPassword As Integer = 0
        Dim blnLoginBusy As Boolean = False
        Dim frmLoginSeen As frmLogin = Nothing
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick,
            Sub()
                Dim frmMsg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If frmMsg IsNot Nothing Then
                    lstMessages.Add(CStr(frmMsg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmMsg)))
                    frmMsg.Close()
                    Exit Sub
                End If
                Dim frmL As frmLogin = Application.OpenForms.OfType(Of frmLogin).FirstOrDefault
                If frmL IsNot Nothing Then frmLoginSeen = frmL
                If frmL IsNot Nothing AndAlso frmL.Visible AndAlso Not blnLoginBusy AndAlso intPassword < arrPasswords.Length Then
                    frmL.txtPassword.Text = arrPasswords(intPassword)
                    intPassword += 1
                    blnLoginBusy = True
                    frmL.BeginInvoke(Sub()
                                         subInvoke(frmL, "OK_Click")
                                         blnLoginBusy = False
                                     End Sub)
                End If
            End Sub
        tmr.Start()
        Try
            act()
        Finally
            tmr.Dispose()
            ' Disposed here: left to the finalizer, Mono lays out its owner again while the process ends.
            If frmLoginSeen IsNot Nothing Then frmLoginSeen.Dispose()
        End Try
        Return lstMessages
    End Function

    Private Shared Sub subLogin(frm As frmServerSetup)
        fnAnswering(Sub() subInvoke(frm, "frmServerSetup_Load"), "admin")
    End Sub

    ' The start asks for an administrator, refuses a wrong password and shows the stored settings.
    <Fact>
    Public Sub StartRefusesWrongPasswordThenShowsStoredSettings()
        Dim strDir As String = fnNewInstall()
        File.Copy(Path.Combine(strDir, "NSistem.accdb"), Path.Combine(strDir, "2026 11.accdb"))
        Using frm As New frmServerSetup
            Dim lstMessages As List(Of String) = fnAnswering(Sub() subInvoke(frm, "frmServerSetup_Load"), "wrong", "admin")

            Assert.Equal({"Wrong user name and/or password, please try again."}, lstMessages)
            Assert.True(frm.rbAccessDB.Checked)
            Assert.False(frm.tlpSQL.Visible)
            Assert.Equal({"127.0.0.1", "1433", "sa"}, {frm.txtSQL_IPAddress.Text, frm.txtSQL_Port.Text, frm.txtSQL_User.Text})
            Assert.Equal({"2026 11"}, frm.cbMonth.Items.Cast(Of String).ToArray())
            Assert.Equal("No USB key", frm.lblUSBLicense.Text)
        End Using
    End Sub

    ' SQL with custom settings is saved into the Sistem rows, read back on the next start and
    ' joined into the connection string; the test connection reports failure when nothing listens.
    ' The window at its opening size shows Save Settings with SQL chosen, and Start, Stop and Remove
    ' with every word of their captions.
    <Fact>
    Public Sub SavedSqlSettingsAreReadBackAndTestConnectionFailsWhenNothingListens()
        fnNewInstall()
        Dim lsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lsn.Start()
        Dim strPort As String = CType(lsn.LocalEndpoint, Net.IPEndPoint).Port.ToString()
        lsn.Stop()
        Using frm As New frmServerSetup
            fnAnswering(Sub() frm.Show(), "admin")
            frm.rbSQLDB.Checked = True
            Application.DoEvents()
            Assert.True(frm.ClientRectangle.Contains(frm.RectangleToClient(frm.btnSave.RectangleToScreen(frm.btnSave.ClientRectangle))), frm.btnSave.Bounds.ToString)
            For Each btn As Button In {frm.btnStart, frm.btnStop, frm.btnRemove}
                Assert.True(btn.Text.Split(" "c).All(Function(w) TextRenderer.MeasureText(w, btn.Font).Width <= btn.Width), btn.Name & " " & btn.Bounds.ToString)
            Next
            frm.rbSQL_Server.Checked = True
            frm.txtSQL_IPAddress.Text = "127.0.0.1"
            frm.txtSQL_Port.Text = strPort
            frm.txtSQL_User.Text = "op"
            frm.txtSQL_Password.Text = "pw"
            frm.txtSQL_ConnectTimeout.Text = "3"
            Assert.Equal({"Settings saved."}, fnAnswering(Sub() subInvoke(frm, "btnSave_Click")))
            Assert.StartsWith("SQL connection failed", fnAnswering(Sub() subInvoke(frm, "btnTestConnection_Click")).Single())
        End Using
        Using frm As New frmServerSetup
            subLogin(frm)
            Assert.Equal("SQL", gstrDBType)
            Assert.True(frm.rbSQLDB.Checked AndAlso frm.rbSQL_Server.Checked AndAlso frm.rbNone.Checked)
            Assert.Equal("Data Source=127.0.0.1," & strPort & ";Initial Catalog=NSistem;Integrated Security=False;Connect Timeout=3;User ID=op;Password=pw;", frm.fnSQLConnectionString(gdtSistem))
        End Using
    End Sub

    ' The connection string leaves out every part a choice does not use: SQL Express in the Database
    ' folder with its fixed account; a trusted connection with no account or port.
    <Fact>
    Public Sub ConnectionStringHoldsOnlyThePartsTheChoiceUses()
        fnNewInstall()
        Using frm As New frmServerSetup
            subLogin(frm)
            frm.rbSQLDB.Checked = True
            frm.rbSQL_Local.Checked = True
            fnAnswering(Sub() subInvoke(frm, "btnSave_Click"))
            Assert.Equal("Data Source=.\SQLEXPRESS;AttachDbFilename=" & gstrDatabasePath & "NSistem.mdf;Initial Catalog=NSistem;Integrated Security=False;Connect Timeout=15;User ID=sa;Password=saPassword;", frm.fnSQLConnectionString(gdtSistem))

            frm.rbSQL_Server.Checked = True
            frm.txtSQL_IPAddress.Text = "db1"
            frm.txtSQL_Port.Text = ""
            frm.txtSQL_User.Text = ""
            frm.rbTrustedConnection.Checked = True
            fnAnswering(Sub() subInvoke(frm, "btnSave_Click"))
            Assert.Equal("Data Source=db1;Initial Catalog=NSistem;Connect Timeout=15;Trusted_Connection=True;", frm.fnSQLConnectionString(gdtSistem))
        End Using
    End Sub

    ' Start (installing the service first), stop and remove the server service from the form.
    <Fact>
    Public Sub ServerServiceStartsStopsAndIsRemoved()
        fnNewInstall()
        Dim strServer As String = Path.Combine(mstrBin, "MELNEZO Server.exe")
        If Not File.Exists(strServer) Then
            Using cs As New Microsoft.CSharp.CSharpCodeProvider
                Dim res = cs.CompileAssemblyFromSource(New CodeDom.Compiler.CompilerParameters With {.GenerateExecutable = True, .OutputAssembly = strServer},
                                                       "class Server { static void Main() { System.Threading.Thread.Sleep(-1); } }")
                Assert.False(res.Errors.HasErrors)
            End Using
        End If
        Using frm As New frmServerSetup
            Try
                Assert.Empty(fnAnswering(Sub() subInvoke(frm, "btnStart_Click")))
                Assert.Equal("Running", frm.lblRunningStopped.Text)
                Assert.False(frm.btnRestoreBackup.Enabled)

                Assert.Empty(fnAnswering(Sub() subInvoke(frm, "btnStop_Click")))
                Assert.Equal("Stopped", frm.lblRunningStopped.Text)
                Assert.True(frm.btnRestoreBackup.Enabled)

                Assert.Empty(fnAnswering(Sub() subInvoke(frm, "btnStart_Click")))
                Assert.Equal("Running", frm.lblRunningStopped.Text)
            Finally
                fnAnswering(Sub() subInvoke(frm, "btnRemove_Click"))
            End Try
            Assert.Equal("Stopped", frm.lblRunningStopped.Text)
            Assert.Empty(ServiceController.GetServices())
        End Using
    End Sub

    ' Compact and repair a monthly file (its freed space given back) and NSistem; a damaged
    ' file is reported as not repaired.
    <Fact>
    Public Sub CompactAndRepairGivesSpaceBackAndReportsADamagedFile()
        Dim strDir As String = fnNewInstall()
        Dim strMonth As String = Path.Combine(strDir, "2026 11.accdb")
        Using con As New SqliteConnection("Data Source=" & strMonth)
            con.Open()
            Using cmd As New SqliteCommand("CREATE TABLE Nastani (Podatok BLOB); INSERT INTO Nastani VALUES (randomblob(2000000)); DELETE FROM Nastani;", con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        File.WriteAllText(Path.Combine(strDir, "2026 10.accdb"), "not a database")
        Dim lngBefore As Long = New FileInfo(strMonth).Length
        Using frm As New frmServerSetup
            subLogin(frm)
            frm.cbMonth.SelectedItem = "2026 11"
            Assert.Equal({"Database 2026 11 compacted and repaired."}, fnAnswering(Sub() subInvoke(frm, "btnMonthlyDB_Click")))
            Assert.True(New FileInfo(strMonth).Length < lngBefore \ 10)
            Assert.Equal({"Database NSistem compacted and repaired."}, fnAnswering(Sub() subInvoke(frm, "btnNSistemDB_Click")))

            frm.cbMonth.SelectedItem = "2026 10"
            Assert.StartsWith("Database 2026 10 not repaired", fnAnswering(Sub() subInvoke(frm, "btnMonthlyDB_Click")).Single())
        End Using
    End Sub

    ' A client's Access backup zip is restored: NSistem.accdb and the "yyyy MM.accdb" files
    ' only, and the restored settings are shown.
    <Fact>
    Public Sub RestoreTakesNSistemAndMonthlyFilesFromTheBackupZip()
        Dim strDir As String = fnNewInstall()
        Dim strSource As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(strSource)
        File.Copy(Path.Combine(strDir, "NSistem.accdb"), Path.Combine(strSource, "NSistem.accdb"))
        Using con As New SqliteConnection("Data Source=" & Path.Combine(strSource, "NSistem.accdb"))
            con.Open()
            Using cmd As New SqliteCommand("UPDATE Sistem SET Value1 = 'SQL' WHERE Parameter = 'DBType'", con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        For Each strName As String In {"2026 09.accdb", "2026 9.accdb", "notes.txt"}
            File.WriteAllText(Path.Combine(strSource, strName), "x")
        Next
        Dim strZip As String = Path.Combine(strSource, "MELNEZO Access Backup 2026.12.01_10_00_00.zip")
        Using zip1 As New Ionic.Zip.ZipFile
            zip1.AddFiles(Directory.GetFiles(strSource), "")
            zip1.Save(strZip)
        End Using

        Using frm As New frmServerSetup
            subLogin(frm)
            frm.subRestoreBackup(strZip)
            Assert.Equal({"2026 09.accdb", "NSistem.accdb"}, Directory.GetFiles(strDir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
            Assert.Equal("SQL", gstrDBType)
            Assert.True(frm.rbSQLDB.Checked)
        End Using
    End Sub

End Class
