Imports System.IO
Imports Xunit
Imports AlveZo

''' <summary>
''' The client's jobs through its own code (the forms are made but not shown where they can be;
''' a display is needed, Xvfb).
''' </summary>
Public Class ClientTests

    ''' <summary>
    ''' What the start loads - the events from the AlveZo.Resources resx (English), the live
    ''' events table the grid shows, and a log line with the short argument list the
    ''' communication code uses (the tail takes the info colours).
    ''' </summary>
    <Fact>
    Public Sub Start_LoadsEventsFromResourcesAndLogsEvents()
        subStartClient()
        Assert.True(gdtEvents.Rows.Count > 100)
        Assert.Equal("Access granted (55)", gdtEvents.Rows.Find(55)("Description"))
        Assert.Equal("Yes", AlveZo.My.Resources.strYes)

        subAddEventToTable(Now, "Server", "Started", 0, "Admin")
        Dim dr As DataRow = gdtLiveEvents.Rows(gdtLiveEvents.Rows.Count - 1)
        Assert.Equal(LogType.Information_Not_Important, CInt(dr("colBackColor")))
        Assert.Equal("Admin", dr("colUser"))

        Dim frm As New frmMain
        Assert.Same(gdtLiveEvents, frm.sfdgvEvents.DataSource)
    End Sub

    ''' <summary>
    ''' An inifile.xml whose MaxEvents is no number is written again with the defaults at the
    ''' start (after its notice), and the start goes on.
    ''' </summary>
    <Fact>
    Public Sub Start_BadIniFileWrittenAgain()
        subAsClientProgram()
        Dim listMade As New List(Of String)
        For Each strName In {"Info.txt", "srv.txt", "VideoImages"}
            If Not File.Exists(Path.Combine(strProgramFolder, strName)) AndAlso Not Directory.Exists(Path.Combine(strProgramFolder, strName)) Then listMade.Add(Path.Combine(strProgramFolder, strName))
        Next
        Dim strOut As String = strProgramFolder
        Do Until File.Exists(Path.Combine(strOut, "out", "Info.txt"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        If listMade.Contains(Path.Combine(strProgramFolder, "Info.txt")) Then File.Copy(Path.Combine(strOut, "out", "Info.txt"), Path.Combine(strProgramFolder, "Info.txt"))
        Dim strIni As String = Path.Combine(strProgramFolder, "inifile.xml")
        Dim dtIni As New DataTable("Parameter")
        dtIni.Columns.Add("Name") : dtIni.Columns.Add("Value")
        dtIni.Rows.Add("Language", "1") : dtIni.Rows.Add("MaxEvents", "many")
        dtIni.WriteXml(strIni)
        Dim intTables As Integer = glistDataTablesFromServer.Count
        Try
            Dim app As New AlveZo.My.MyApplication
            GetType(AlveZo.My.MyApplication).GetMethod("MyApplication_Startup", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(app, {app, Nothing})
            Dim dtRead As New DataTable("Parameter")
            dtRead.Columns.Add("Name") : dtRead.Columns.Add("Value")
            dtRead.ReadXml(strIni)
            Assert.Equal("500", dtRead.Select("Name = 'MaxEvents'").Single()("Value"))
            Assert.Equal(8, dtRead.Rows.Count)
        Finally
            For Each f In Application.OpenForms.OfType(Of frmNotification).ToList
                f.Close()
            Next
            glistDataTablesFromServer.RemoveRange(intTables, glistDataTablesFromServer.Count - intTables)
            subDelete(strIni)
            listMade.ForEach(AddressOf subDelete)
        End Try
    End Sub

    ''' <summary>
    ''' A server added, shown with its fields when the list opens again, edited, made default
    ''' and saved to srv.txt (compressed table), its cache folder cleared after the question, then
    ''' deleted.
    ''' </summary>
    <Fact>
    Public Sub Servers_AddEditDefaultSaveClearCacheDelete()
        subStartClient()
        Dim strSrv As String = Path.Combine(strProgramFolder, "srv.txt")
        Dim strCache As String = Path.Combine(strProgramFolder, "Servers", "TestSrv2")
        Dim tmr As Timer = fnAnswerNotices()
        Try
            Dim frm As New frmServers
            frm.Show()
            frm.btnNew.PerformClick()
            Assert.Equal(AlveZo.My.Resources.OK, frm.btnNew.Text)
            frm.txtName.Text = "TestSrv" : frm.txtIP.Text = "127.0.0.1" : frm.txtPort.Text = "54321"
            frm.btnNew.PerformClick()
            frm.btnSave.PerformClick()
            Assert.Equal("TestSrv", fnDeSerializeAndDeCompressDATATABLE(File.ReadAllBytes(strSrv)).Rows(0)("Name"))

            frm = New frmServers
            frm.Show()
            Assert.Equal({"TestSrv", "54321"}, {frm.txtName.Text, frm.txtPort.Text})
            frm.btnEdit.PerformClick()
            frm.txtName.Text = "TestSrv2" : frm.txtPort.Text = "54400"
            frm.btnEdit.PerformClick()
            frm.cbDefaultServer.Text = "TestSrv2"
            frm.btnSave.PerformClick()
            Dim dt As DataTable = fnDeSerializeAndDeCompressDATATABLE(File.ReadAllBytes(strSrv))
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal({"TestSrv2", "54400", "True"}, {dt.Rows(0)("Name"), dt.Rows(0)("Port"), dt.Rows(0)("Default")})

            frm = New frmServers
            frm.Show()
            Assert.True(frm.btnClearCache.Enabled)
            Directory.CreateDirectory(strCache)
            frm.btnClearCache.PerformClick()
            Assert.False(Directory.Exists(strCache))
            frm.btnDelete.PerformClick()
            frm.btnSave.PerformClick()
            Assert.Equal(0, fnDeSerializeAndDeCompressDATATABLE(File.ReadAllBytes(strSrv)).Rows.Count)
        Finally
            tmr.Stop()
            subDelete(strSrv)
            subDelete(strCache)
        End Try
    End Sub

    ''' <summary>
    ''' A server renamed in the list to the name of another is refused with a notice, and both
    ''' servers keep their names.
    ''' </summary>
    <Fact>
    Public Sub Servers_RenameToTakenNameRefused()
        subStartClient()
        gdtServersFile.Rows.Add("TestSrvA", "127.0.0.1", "54321", "False", "", "", "False")
        gdtServersFile.Rows.Add("TestSrvB", "127.0.0.1", "54322", "False", "", "", "False")
        gdtServersFile.AcceptChanges()
        Dim tmr As Timer = fnAnswerNotices()
        Try
            Dim frm As New frmServers
            frm.Show()
            frm.dgvServers.CurrentCell = frm.dgvServers.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colName").Value) = "TestSrvA").Cells("colName")
            frm.btnEdit.PerformClick()
            frm.txtName.Text = "TestSrvB"
            frm.btnEdit.PerformClick()
            Assert.Equal({1, 1}, {gdtServersFile.Select("Name = 'TestSrvA'").Length, gdtServersFile.Select("Name = 'TestSrvB'").Length})
            Assert.Contains("TestSrvA", frm.dgvServers.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colName").Value)))
            frm.Close()
        Finally
            tmr.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Frames to the server: 0x21, the Int32 length, the AES block (the message, the second as a
    ''' check byte, zero padding to 16) and 10; the payload reads back with the same key.
    ''' </summary>
    <Fact>
    Public Sub Frame_BuiltAndReadBack()
        Dim key() As Byte = AES_KEY_Predefined.ToArray
        Dim frame As List(Of Byte) = fnCreateMessage(New List(Of Byte) From {0, 28, 5, 1, 2, 3, 4, 5}, key)
        Assert.Equal(&H21, frame(0))
        Assert.Equal(10, frame(frame.Count - 1))
        Dim intLen As Integer = BitConverter.ToInt32(frame.ToArray, 1)
        Assert.Equal(16, intLen)
        Assert.Equal(frame.Count, intLen + 6)
        Dim payload() As Byte = fnDecrypt(frame.Skip(5).Take(intLen).ToArray, key)
        Assert.Equal(New Byte() {0, 28, 5, 1, 2, 3, 4, 5}, payload.Take(8).ToArray)
        Assert.All(payload.Skip(9), Sub(b) Assert.Equal(0, b))
    End Sub

    ''' <summary>
    ''' Cache: a table as received (compressed bytes and the trailing byte of the frame) is
    ''' written to Servers\name\i.tla and read back into its global table on the next login.
    ''' </summary>
    <Fact>
    Public Sub TableCache_WrittenAndReadBack()
        subStartClient()
        AlveZo.My.MyProject.Forms.frmMain.tsmiServerName.Text = "CacheTest"
        Dim frmK As frmKomunikacija = AlveZo.My.MyProject.Forms.frmKomunikacija
        Dim dt As New DataTable("Sites")
        dt.Columns.Add("RedBr", GetType(Integer)) : dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add(7, "North gate")
        Dim arrData As List(Of Byte) = fnSerializeAndCompressDATATABLE(dt).ToList
        arrData.Add(10)
        Try
            frmK.subZapisiTabelaVoFajl(arrData.ToArray, 15)
            gdtSites = Nothing
            Assert.True(frmK.fnLoadTableFromFile(15))
            Assert.Equal("North gate", gdtSites.Rows(0)("Name"))
            Assert.False(frmK.fnLoadTableFromFile(16))
        Finally
            subDelete(Path.Combine(strProgramFolder, "Servers", "CacheTest"))
        End Try
    End Sub

    ''' <summary>
    ''' Rights: the logged-in operator's Dozvoli bytes (nonzero = right) become
    ''' gblnLoginDozvoli, its RedBr gintLogin, its hide lists the hidden doors, and the menus follow.
    ''' </summary>
    <Fact>
    Public Sub Rights_DecodedFromDozvoli()
        subStartClient()
        Dim frm As New frmMain
        frm.tvUsers.Nodes.Add("Operators", "Operators")
        gdtOperators = New DataTable("Operators")
        For Each strColumn In {"Name", "HideDoors", "HideInputs", "HideOutputs", "NoControlDoors", "NoControlOutputs", "HideMaps", "HideCameras", "AccessEventDetails"}
            gdtOperators.Columns.Add(strColumn, GetType(String))
        Next
        gdtOperators.Columns.Add("RedBr", GetType(Integer)) : gdtOperators.Columns.Add("Dozvoli", GetType(Byte()))
        Dim arrDozvoli(50) As Byte
        arrDozvoli(2) = 1 : arrDozvoli(4) = 1
        gdtOperators.Rows.Add("Other", "", "", "", "", "", "", "", "", 1, Enumerable.Repeat(CByte(1), 51).ToArray)
        gdtOperators.Rows.Add("Guard", "3,9", "", "", "", "", "", "", "", 5, arrDozvoli)
        gstrLoginName = "guard"

        frm.subReadOperators()

        Assert.Equal(5, gintLogin)
        Assert.True(gblnLoginDozvoli(2) AndAlso gblnLoginDozvoli(4))
        Assert.False(gblnLoginDozvoli(1) OrElse gblnLoginDozvoli(5))
        Assert.Equal({3, 9}, glistHideDoors.ToArray)
        Assert.Equal(2, frm.tvUsers.Nodes("Operators").Nodes.Count)
        Assert.True(frm.tsmiMuster.Enabled)
        Assert.False(frm.tsmiSiteProperties.Enabled)
    End Sub

    ''' <summary>
    ''' Toolbars: a site dragged to a toolbar is saved in Toolbars\server.txt as strip, node
    ''' type (10 = site) and RedBr, and comes back on the next load; a deleted site does not; the
    ''' button's Delete item removes it from the toolbar and the file.
    ''' </summary>
    <Fact>
    Public Sub Toolbars_SavedAndLoaded()
        subStartClient()
        Dim frm As New frmMain
        frm.tsmiServerName.Text = "ToolbarTest"
        gdtSites = New DataTable("Sites")
        gdtSites.Columns.Add("RedBr", GetType(Integer)) : gdtSites.Columns.Add("Name", GetType(String))
        gdtSites.PrimaryKey = {gdtSites.Columns("RedBr")}
        gdtSites.Rows.Add(4, "North gate")
        Dim strFile As String = Path.Combine(strProgramFolder, "Toolbars", "ToolbarTest.txt")
        Dim tmr As Timer = Nothing
        Try
            frm.subAddButtonInToolstrip(New ToolStripButtonHardware("tsbh_10_4", TreeHardware.SiteNode, 4), frm.tsLeft)
            frm.subSaveToolbars()
            Assert.Equal("18,10,4", File.ReadAllText(strFile).Trim)

            Dim frm2 As New frmMain
            frm2.tsmiServerName.Text = "ToolbarTest"
            subLoadToolbars(frm2)
            Dim btn As ToolStripButtonHardware = frm2.tsLeft.Items.OfType(Of ToolStripButtonHardware).Single
            Assert.Equal("North" & vbCrLf & "gate", btn.Text)
            Assert.Same(frm2.cmsSiteFromToolbar, btn.DropDown)

            gdtSites.Rows.Clear()
            Dim frm3 As New frmMain
            frm3.tsmiServerName.Text = "ToolbarTest"
            subLoadToolbars(frm3)
            Assert.Empty(frm3.tsLeft.Items.OfType(Of ToolStripButtonHardware))

            ' Delete on the button's menu asks, takes the button off and saves.
            btn.DropDown = frm2.cmsDeleteButton
            tmr = fnAnswerNotices()
            frm2.tsmiDeleteToolstripButton.PerformClick()
            Assert.Empty(frm2.tsLeft.Items.OfType(Of ToolStripButtonHardware))
            Assert.Equal("", File.ReadAllText(strFile).Trim)
        Finally
            If tmr IsNot Nothing Then tmr.Stop()
            subDelete(strFile)
        End Try
    End Sub

    ''' <summary>
    ''' Login against the real server on loopback, the client (AlveZo.exe) run from the same install
    ''' folder with its default server set to log on by itself: a wrong password is refused
    ''' (nothing cached); the right one caches the tables (28; 20-22 are not cached) as Servers\Local\i.tla and Tables.tmr;
    ''' the next login takes the unchanged tables from that cache.
    ''' </summary>
    <Fact>
    Public Sub Login_TablesCachedAndReused()
        subStartClient()
        Using srv As ServerProcess = fnStartServer()
            Dim strCache As String = Path.Combine(srv.Folder, "Servers", "Local")
            ' refused: the client shows its notice, a window with its title (Info.txt) beside the server's
            Dim strTitle As String = File.ReadLines(Path.Combine(srv.Folder, "Info.txt")).ElementAt(1)
            Dim intWindows As Integer = fnWindows().Where(Function(t) t = strTitle).Count
            subRunClient(srv.Folder, "wrong", 300, Function() fnWindows().Where(Function(t) t = strTitle).Count > intWindows)
            Assert.False(File.Exists(Path.Combine(strCache, "Tables.tmr")))

            subRunClient(srv.Folder, "admin", 300, Function() Directory.Exists(strCache) AndAlso Directory.GetFiles(strCache, "*.tla").Length = 28)
            Assert.True(File.Exists(Path.Combine(strCache, "Tables.tmr")))
            Assert.Equal(28, Directory.GetFiles(strCache, "*.tla").Length)

            Dim dateSites As Date = File.GetLastWriteTime(Path.Combine(strCache, "15.tla"))
            subRunClient(srv.Folder, "admin", 300, Function() File.GetLastWriteTime(Path.Combine(strCache, "17.tla")) > dateSites)
            Assert.Equal(dateSites, File.GetLastWriteTime(Path.Combine(strCache, "15.tla")))
            Assert.True(File.GetLastWriteTime(Path.Combine(strCache, "17.tla")) > dateSites)
        End Using
    End Sub

    ''' <summary>
    ''' Cache against the real server: a department added through the server after the client's
    ''' login moves the table's change date, so the next login of AlveZo.exe receives the table
    ''' again (3.tla holds the new row) and still takes the unchanged Sites (15.tla) from the cache.
    ''' </summary>
    <Fact>
    Public Sub Login_TableChangedOnServer_LoadedFresh()
        subStartClient()
        Using srv As ServerProcess = fnStartServer()
            Dim strCache As String = Path.Combine(srv.Folder, "Servers", "Local")
            subRunClient(srv.Folder, "admin", 300, Function() Directory.Exists(strCache) AndAlso Directory.GetFiles(strCache, "*.tla").Length = 28)
            Dim dateSites As Date = File.GetLastWriteTime(Path.Combine(strCache, "15.tla"))

            Using cl As New ServerClient
                Assert.Equal(10, cl.Login("Admin", "admin")(1))
                Dim row As DataRow = cl.GetTable(3).NewRow
                row("RedBr") = 0 : row("Name") = "Cache department"
                Dim arrRow() As Byte = fnSerializeAndCompressDATAROW(row)
                Dim payload As New List(Of Byte) From {120, 1, CByte(arrRow.Length And &HFF), CByte(arrRow.Length >> 8)}
                payload.AddRange(arrRow)
                cl.Send(payload)
                Assert.True(srv.WaitForSystemEvent(65001))
            End Using

            Dim strDept As String = Path.Combine(strCache, "3.tla")
            subRunClient(srv.Folder, "admin", 300, Function() File.GetLastWriteTime(strDept) > dateSites)
            Dim arrTla() As Byte = File.ReadAllBytes(strDept)
            Dim dt As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrTla.Take(arrTla.Length - 1).ToArray)
            Assert.Contains("Cache department", dt.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
            Assert.Equal(dateSites, File.GetLastWriteTime(Path.Combine(strCache, "15.tla")))
        End Using
    End Sub

    ''' <summary>
    ''' Disconnect and reconnect from the main menu against the real server: Connect To logs in
    ''' (licence Free: no T&amp;A or GAPB in the trees), Disconnect (after the question) ends the
    ''' session and empties the window, Connect To again logs in a second time.
    ''' </summary>
    <Fact>
    Public Sub MainMenu_DisconnectAndReconnect()
        subLoggedIn(Sub(frm, srv)
                Assert.Equal(AlveZo.My.Resources.LicenseFree, frm.tsslLicense.Text)
                Assert.Null(frm.tvUsers.Nodes("T_A"))
                Assert.Null(frm.tvSystem.Nodes("GAPB"))

                frm.tsmiDisconnect.PerformClick()
                Assert.True(fnWait(Function() gdtUsers Is Nothing AndAlso frm.tsmiConnectToServer.Enabled, 20), fnDiag())
                Assert.Equal(AlveZo.My.Resources.NoServerSet, frm.tsmiServerName.Text)
                Assert.Equal(0, frm.tvUsers.Nodes.Count)

                Assert.True(fnConnectFromMenu(frm), fnDiag())
                Assert.Equal("CoreTest", frm.tsmiServerName.Text)
                Assert.Equal("2", srv.Query(srv.MonthFile, "SELECT COUNT(*) FROM SystemEvents WHERE Event = 20001").Single)
            End Sub)
    End Sub

    ''' <summary>
    ''' Main menu commands to the server: hardware communication is switched off and on (the
    ''' server's answer turns the caption), and Restart server (after the question) makes the server
    ''' log 20004 and end (ServerRestartTests waits for its end); the client is told and disconnects.
    ''' </summary>
    <Fact>
    Public Sub MainMenu_HardwareCommunicationAndRestartServer()
        subLoggedIn(Sub(frm, srv)
                Dim strCaption As String = frm.tsmiHardwareCommunication.Text
                frm.tsmiHardwareCommunication.PerformClick()
                Assert.True(fnWait(Function() frm.tsmiHardwareCommunication.Text <> strCaption, 20), fnDiag())
                frm.tsmiHardwareCommunication.PerformClick()
                Assert.True(fnWait(Function() frm.tsmiHardwareCommunication.Text = strCaption, 20), fnDiag())

                frm.tsmiRestartServer.PerformClick()
                Assert.True(srv.WaitForSystemEvent(20004), fnDiag())
                Assert.True(fnWait(Function() gdtUsers Is Nothing AndAlso frm.tsmiConnectToServer.Enabled, 30), fnDiag())
                Assert.True(fnWait(Function() listNotices.Any(Function(n) n.Contains(AlveZo.My.Resources.ServerIsRestarting)), 10))
            End Sub)
    End Sub

    ''' <summary>
    ''' Main menu items of the client itself: a language is written to inifile.xml and taken as
    ''' the UI culture, with the restart notice; an event filter saved from the grid comes back
    ''' through Load events filter; About opens.
    ''' </summary>
    <Fact>
    Public Sub MainMenu_LanguageEventFilterAbout()
        subStartClient()
        Dim frm As New frmMain
        Dim strIni As String = Path.Combine(strProgramFolder, "inifile.xml")
        Dim strFilters As String = Path.Combine(strProgramFolder, "EventsFilters")
        gdtIniFile = New DataTable("Parameter")
        gdtIniFile.Columns.Add("Name") : gdtIniFile.Columns.Add("Value")
        gdtIniFile.PrimaryKey = {gdtIniFile.Columns("Name")}
        For Each strName In {"Language", "MaxEvents", "MinEvents", "SiteCodeFormat", "UseCache", "Webcam", "WebcamRes", "CardPrinter"}
            gdtIniFile.Rows.Add(strName, "1")
        Next
        gstrLanguageNumber = "1"
        listNotices.Clear()
        Dim tmr As Timer = fnAnswerNotices()
        Try
            frm.tsmiGerman.PerformClick()
            Dim dtIni As New DataTable("Parameter")
            dtIni.Columns.Add("Name") : dtIni.Columns.Add("Value")
            dtIni.ReadXml(strIni)
            Assert.Equal("6", dtIni.Select("Name = 'Language'").Single()("Value"))
            Assert.Equal("de", Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName)
            Assert.True(fnWait(Function() listNotices.Any(Function(n) n.Contains(AlveZo.My.Resources.PlsRestartApplication)), 5))

            frm.sfdgvEvents.Columns("colEvent").FilterPredicates.Add(New Syncfusion.Data.FilterPredicate With {.FilterType = Syncfusion.Data.FilterType.Contains, .FilterValue = "Door"})
            frm.SaveEventFilter("CoreTest")
            frm.sfdgvEvents.ClearFilters()
            frm.tsmiLoadEventsFilter.PerformClick()
            Assert.Equal("Door", frm.sfdgvEvents.Columns("colEvent").FilterPredicates.Single.FilterValue)

            frm.tsmiAboutMELNEZO.PerformClick()
            Assert.True(fnWait(Function() Application.OpenForms.OfType(Of frmAbout).Any(Function(f) f.Visible), 5))
        Finally
            tmr.Stop()
            For Each f In Application.OpenForms.OfType(Of frmAbout).ToList
                f.Close()
            Next
            AlveZo.My.MyProject.Application.ChangeUICulture("en-US")
            gstrLanguageNumber = "1"
            subDelete(strIni)
            subDelete(strFilters)
        End Try
    End Sub

    ''' <summary>
    ''' The settings saved as the client closes read back as they were on the next start (the
    ''' update check takes the period as a number).
    ''' </summary>
    <Fact>
    Public Sub Settings_SavedAtCloseReadBackOnNextStart()
        ' Mono keeps the settings of the program (here the test runner) in its company's folder.
        Dim asmProgram As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
        Dim strCompany As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), DirectCast(Attribute.GetCustomAttribute(asmProgram, GetType(Reflection.AssemblyCompanyAttribute)), Reflection.AssemblyCompanyAttribute).Company)
        Dim subDeleteSaved = Sub()
                                 If Not Directory.Exists(strCompany) Then Return
                                 For Each strFolder In Directory.GetDirectories(strCompany, Path.GetFileName(asmProgram.Location) & "_*")
                                     Directory.Delete(strFolder, True)
                                 Next
                             End Sub
        subDeleteSaved()
        Try
            Assert.Equal("7", AlveZo.My.Settings.AutoCheckPeriod)
            AlveZo.My.Settings.Save()
            Dim settingsNext As New AlveZo.My.MySettings
            Assert.Equal(7.0, CDbl(settingsNext.AutoCheckPeriod))
            Assert.Equal({"True", "148", "True"}, {settingsNext.ShowUserEventIcon.ToString, settingsNext.EventUserImageHeigth.ToString, settingsNext.ShowHardwareEventIcon.ToString})
        Finally
            subDeleteSaved()
        End Try
    End Sub

    ''' <summary>
    ''' Behind the licence check (Free greys both items): the Web report manager and the Card
    ''' designer start from the client's folder as programs of that folder and stay open.
    ''' </summary>
    <Fact>
    Public Sub MainMenu_WebReportManagerAndCardDesignerStart()
        subStartClient()
        Dim strOut As String = strProgramFolder
        Do Until File.Exists(Path.Combine(strOut, "out", "Card designer.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        ' the programs of this build, over any copy an earlier run left
        Dim listCopied As New List(Of String)
        For Each strFile In {"WebServerManager.exe", "WebServerManager.exe.config", "UWS.dll", "Card designer.exe", "Card designer.exe.config"}
            File.Copy(Path.Combine(strOut, "out", strFile), Path.Combine(strProgramFolder, strFile), True)
            listCopied.Add(Path.Combine(strProgramFolder, strFile))
        Next
        Dim frm As New frmMain
        Dim fnStarted = Function(strExe As String) Directory.GetDirectories("/proc").Where(Function(d) File.Exists(d & "/cmdline") AndAlso File.ReadAllText(d & "/cmdline").Contains(Path.Combine(strProgramFolder, strExe))).Select(Function(d) CInt(Path.GetFileName(d))).ToList
        Try
            For Each strHandler In {"WebReportToolStripMenuItem_Click", "tsmiCardDesign_Click"}
                GetType(frmMain).GetMethod(strHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
            Next
            ' both show their windows (or one has ended)
            Dim setPid As New HashSet(Of Integer)
            Assert.True(fnWait(Function()
                                   setPid.UnionWith(fnStarted("WebServerManager.exe").Concat(fnStarted("Card designer.exe")))
                                   Return setPid.Any(Function(intPid) Not Directory.Exists("/proc/" & intPid.ToString)) OrElse
                                       (fnWindows().Contains("Web Report Server Manager") AndAlso fnWindows().Any(Function(t) t.StartsWith("Card Designer")))
                               End Function, 300), String.Join(" | ", fnWindows()))
            Assert.NotEmpty(fnStarted("WebServerManager.exe"))
            Assert.NotEmpty(fnStarted("Card designer.exe"))
        Finally
            For Each intPid In fnStarted("WebServerManager.exe").Concat(fnStarted("Card designer.exe"))
                Process.GetProcessById(intPid).Kill()
            Next
            listCopied.ForEach(AddressOf subDelete)
        End Try
    End Sub

    ''' <summary>
    ''' Licence levels: the server's 0 is Free, and Free keeps from the operator what the code keeps
    ''' from the restricted levels (web report, scheduled tasks, scenarios, card printing and design,
    ''' site fire), whatever the rights.
    ''' </summary>
    <Fact>
    Public Sub Licence_FreeDisablesTheRestrictedItems()
        subStartClient()
        Dim frm As frmMain = AlveZo.My.MyProject.Forms.frmMain
        For i = 0 To 50
            gblnLoginDozvoli(i) = True
        Next
        Try
            HID_Rockey = 0
            DefineLicense()
            frm.subEnableMenu()
            Assert.Equal(AlveZo.My.Resources.LicenseFree, frm.tsslLicense.Text)
            Assert.All({frm.tsmiWebReport, frm.tsmiScheduled_Tasks, frm.tsmiScenarios, frm.tsmiPrintCards, frm.tsmiCardDesign, frm.tsmiRiseSiteFire}, Sub(m) Assert.False(m.Enabled, m.Name))
        Finally
            For i = 0 To 50
                gblnLoginDozvoli(i) = False
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Notices: a question (buttons 1) offers Yes and No, Yes the default; an information with
    ''' buttons 3 offers OK alone.
    ''' </summary>
    <Fact>
    Public Sub Notification_QuestionOffersYesAndNo()
        subStartClient()
        Using frmQ As New frmNotification(NotificationType.question, "Delete?", NotificationDialogType.Yes_No, False, Nothing), frmI As New frmNotification(NotificationType.information, "Saved", NotificationDialogType.OK, False, Nothing)
            frmQ.Show()
            frmI.Show()
            Assert.True(frmQ.btnYes.Visible AndAlso frmQ.btnNo.Visible AndAlso Not frmQ.btnOK.Visible)
            Assert.Same(frmQ.btnYes, frmQ.AcceptButton)
            Assert.True(frmI.btnOK.Visible AndAlso Not frmI.btnNo.Visible AndAlso Not frmI.btnYes.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' "Run scenarios" (main menu) against the real server: a scenario another client saved while this one
    ''' was away, enabled and listing the operator among its TriggerOperators, is in the menu at the next login,
    ''' and a click on it (Yes) has the server run it (56004); disabled and enabled again by the other client's
    ''' edits, the item the edit puts back runs it too; under Free, which takes no scenario messages, the menu stays empty.
    ''' </summary>
    <Fact>
    Public Sub RunScenarios_SavedScenarioInMenuAtLoginRuns()
        subLoggedIn(Sub(frm, srv)
                Dim strLogin As String = gintLogin.ToString
                frm.tsmiDisconnect.PerformClick()
                Assert.True(fnWait(Function() gdtUsers Is Nothing AndAlso frm.tsmiConnectToServer.Enabled, 20), fnDiag())
                Using cl As New ServerClient
                    Assert.Equal(10, cl.Login("WebServer", "webserver")(1))
                    Dim dt As DataTable = cl.GetTable(28)
                    ' 56/1 new and 56/2 edit: the row's length (two bytes), then the row; an edit row holds what changes
                    Dim subSend As Action(Of Byte, DataRow) = Sub(bytAction, row)
                                                                  Dim arrRow() As Byte = fnSerializeAndCompressDATAROW(row)
                                                                  cl.Send(New List(Of Byte) From {56, bytAction, CByte(arrRow.Length And &HFF), CByte(arrRow.Length >> 8)}.Concat(arrRow).ToList)
                                                              End Sub
                    Dim rowNew As DataRow = dt.NewRow
                    For Each kol As DataColumn In dt.Columns
                        rowNew(kol) = If(kol.DataType Is GetType(String), CObj("0"), 0)
                    Next
                    rowNew("Name") = "Door alarm" : rowNew("Enabled") = True : rowNew("TriggerOperators") = "99," & strLogin
                    subSend(1, rowNew)
                    Assert.NotNull(cl.ReceiveEvent(56, 1))

                    Assert.True(fnConnectFromMenu(frm), fnDiag())
                    Dim fnItem As Func(Of ToolStripItem) = Function() frm.tsmiRunScenarios.DropDownItems.Cast(Of ToolStripItem).SingleOrDefault
                    ' a left click on the item through its menu's mouse handling (the menu shown alone: the main window is not shown here)
                    Dim subRun As Action(Of Integer) = Sub(intRuns)
                                                           Assert.Equal("Door alarm", fnItem()?.Text)
                                                           frm.tsmiRunScenarios.DropDown.Show(Point.Empty)
                                                           For Each strOn In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                                                               GetType(Control).GetMethod(strOn, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm.tsmiRunScenarios.DropDown, {New MouseEventArgs(If(strOn = "OnMouseMove", MouseButtons.None, MouseButtons.Left), 1, fnItem().Bounds.X + 5, fnItem().Bounds.Y + 5, 0)})
                                                           Next
                                                           Assert.True(fnWait(Function() srv.Query(srv.MonthFile, "SELECT COUNT(*) FROM SystemEvents WHERE Event = 56004").Single = intRuns.ToString, 20), fnDiag())
                                                       End Sub
                    ' Free (the access control licence) takes no scenarios; a key's licence shows them at the login's display
                    Assert.Null(fnItem())
                    HID_Rockey = 1
                    Try
                        frm.subDisplayClient()
                        subRun(1)
                        For Each blnEnabled In {False, True}
                            Dim rowEdit As DataRow = dt.NewRow
                            rowEdit("RedBr") = gdtScenarios.Rows(0)("RedBr") : rowEdit("Enabled") = blnEnabled
                            subSend(2, rowEdit)
                            Assert.True(fnWait(Function() (fnItem() IsNot Nothing) = blnEnabled, 20), fnDiag())
                        Next
                        subRun(2)
                    Finally
                        HID_Rockey = 0 : DefineLicense()
                    End Try
                End Using
            End Sub)
    End Sub

    ''' <summary>The operator picks the server from Connect To (auto logon as Admin); True once the trees are built from its tables.</summary>
    Private Shared Function fnConnectFromMenu(ByVal frm As frmMain) As Boolean
        gdtServersFile.Clear()
        gdtServersFile.Rows.Add({"CoreTest", "127.0.0.1", "54321", "True", "Admin", "admin", "False"})
        frm.tsmiConnectToServer.DropDownItems.Clear()
        frm.tsmiConnectToServer.DropDownItems.Add("CoreTest").PerformClick()
        Return fnWait(Function() gdtUsers IsNot Nothing AndAlso frm.tvUsers.Nodes("Operators") IsNot Nothing AndAlso frm.tsmiDisconnect.Enabled, 60)
    End Function

    ''' <summary>
    ''' A job against the real server with the client logged in from Connect To; the session ends
    ''' and its table cache goes afterwards.
    ''' </summary>
    Private Shared Sub subLoggedIn(ByVal subJob As Action(Of frmMain, ServerProcess))
        subStartClient()
        Dim frm As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim tmr As Timer = fnAnswerNotices()
        Try
            Using srv As ServerProcess = fnStartServer()
                Assert.True(fnConnectFromMenu(frm), fnDiag())
                subJob(frm, srv)
            End Using
        Finally
            tmr.Stop()
            If frm.tsmiDisconnect.Enabled Then AlveZo.My.MyProject.Forms.frmKomunikacija.subDisconnect()
            AlveZo.My.MyProject.Forms.frmKomunikacija.tmrEvents.Enabled = False
            subDelete(Path.Combine(strProgramFolder, "Servers", "CoreTest"))
        End Try
    End Sub

    ''' <summary>
    ''' AlveZo.exe.config maps ROCKEY2.DLL to the key stand-in of the install folder, so the
    ''' dongle search answers "no key" (the client runs Free) instead of failing to load the library.
    ''' </summary>
    <Fact>
    Public Sub USBDongle_NoKeyFound()
        Dim strBin As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Dim strOut As String = strBin
        Do Until File.Exists(Path.Combine(strOut, "out", "libRockey2.so"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        File.Copy(Path.Combine(strOut, "out", "libRockey2.so"), Path.Combine(strBin, "libRockey2.so"), True)
        Assert.Equal(0, modRockey.fnFindRockeys(False))
        Assert.False(modRockey.fnHasLicensedRockey(False))
    End Sub

    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XOpenDisplay(ByVal strDisplay As String) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XDefaultRootWindow(ByVal ptrDisplay As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XQueryTree(ByVal ptrDisplay As IntPtr, ByVal ptrWindow As IntPtr, ByRef ptrRoot As IntPtr, ByRef ptrParent As IntPtr, ByRef ptrChildren As IntPtr, ByRef intChildren As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XFetchName(ByVal ptrDisplay As IntPtr, ByVal ptrWindow As IntPtr, ByRef ptrName As IntPtr) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XCloseDisplay(ByVal ptrDisplay As IntPtr) As Integer
    End Function

    ''' <summary>The titles of the windows on the display (DISPLAY), what the programs there show.</summary>
    Private Shared Function fnWindows() As List(Of String)
        Dim lista As New List(Of String)
        Dim ptrDisplay As IntPtr = XOpenDisplay(Nothing)
        If ptrDisplay = IntPtr.Zero Then Return lista
        Dim ptrRoot, ptrParent, ptrChildren, ptrName As IntPtr, intChildren As Integer
        XQueryTree(ptrDisplay, XDefaultRootWindow(ptrDisplay), ptrRoot, ptrParent, ptrChildren, intChildren)
        For i As Integer = 0 To intChildren - 1
            If XFetchName(ptrDisplay, Runtime.InteropServices.Marshal.ReadIntPtr(ptrChildren, i * IntPtr.Size), ptrName) <> 0 Then lista.Add(Runtime.InteropServices.Marshal.PtrToStringAnsi(ptrName))
        Next
        XCloseDisplay(ptrDisplay)
        Return lista
    End Function

    ''' <summary>The notices and log lines of the client, for a failing check's message.</summary>
    Private Shared Function fnDiag() As String
        Return String.Join(" | ", listNotices) & " || " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(8).Select(Function(r) String.Join(";", r.ItemArray.Skip(2).Take(2))))
    End Function

    ''' <summary>Runs AlveZo.exe (inifile.xml in English, so no first-start notice) with one default server (loopback, Admin) until fnDone or the time is up.</summary>
    Private Shared Sub subRunClient(ByVal strFolder As String, ByVal strPassword As String, ByVal intSeconds As Integer, Optional ByVal fnDone As Func(Of Boolean) = Nothing)
        gdtServersFile.Clear()
        gdtServersFile.Rows.Add({"Local", "127.0.0.1", "54321", "True", "Admin", strPassword, "True"})
        File.WriteAllBytes(Path.Combine(strFolder, "srv.txt"), fnSerializeAndCompressDATATABLE(gdtServersFile))
        Dim dtIni As New DataTable("Parameter")
        dtIni.Columns.Add("Name") : dtIni.Columns.Add("Value")
        dtIni.Rows.Add("Language", "1")
        dtIni.WriteXml(Path.Combine(strFolder, "inifile.xml"))
        Dim psi As New ProcessStartInfo("mono", "AlveZo.exe") With {.WorkingDirectory = strFolder, .UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim dateStart As Date = Now
        Using proc As Process = Process.Start(psi)
            fnWait(Function() proc.HasExited OrElse (fnDone IsNot Nothing AndAlso fnDone()), intSeconds)
            ' a login that caches tables ends with their dates written after them (Tables.tmr)
            Dim strCache As String = Path.Combine(strFolder, "Servers", "Local")
            fnWait(Function() proc.HasExited OrElse Not Directory.Exists(strCache) OrElse (File.GetLastWriteTime(Path.Combine(strCache, "Tables.tmr")) >= dateStart AndAlso
                       Directory.GetFiles(strCache, "*.tla").All(Function(f) File.GetLastWriteTime(f) <= File.GetLastWriteTime(Path.Combine(strCache, "Tables.tmr")))), intSeconds)
            If Not proc.HasExited Then proc.Kill()
            proc.WaitForExit(10000)
        End Using
    End Sub

    Private Shared Sub subLoadToolbars(ByVal frm As frmMain)
        GetType(frmMain).GetMethod("subLoadToolbars", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing)
    End Sub

End Class
