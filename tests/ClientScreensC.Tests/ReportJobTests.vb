Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' Report screens as a user does them: the request goes out through the client's own send; the
''' server's answer is read by frmKomunikacija's own receive (large-data or events channel) and shown
''' in the report viewer, from which it is exported.
''' </summary>
<Collection("Screens")>
Public Class ReportJobTests

    Private ReadOnly s As ScreenSession
    Private Const bf As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Public Sub New(ByVal session As ScreenSession)
        s = session
        s.Reload()
        ' the client reads its layouts from Reports\ of its own folder: the build puts them beside it (vbproj)
    End Sub

    ''' <summary>The client's receive of one channel ("subCheckLargeDataIncoming" or "subCheckEventsDataIncoming") on the session's sockets, until fnDone (default: a report window is open) or 20 s.</summary>
    Private Sub Deliver(ByVal strMetoda As String, Optional ByVal fnDone As Func(Of Boolean) = Nothing)
        Dim frmK As frmKomunikacija = AlveZo.My.MyProject.Forms.frmKomunikacija
        Dim tip As Type = GetType(frmKomunikacija)
        tip.GetField("tcpclientEvents", bf).SetValue(frmK, s.Session.Events)
        tip.GetField("streamEvents", bf).SetValue(frmK, s.Session.Events.GetStream)
        tip.GetField("tcpClientLargeData", bf).SetValue(frmK, s.Session.LargeData)
        tip.GetField("streamLargeData", bf).SetValue(frmK, s.Session.LargeData.GetStream)
        Dim tcp As Net.Sockets.TcpClient = If(strMetoda.Contains("Large"), s.Session.LargeData, s.Session.Events)
        Dim dateKraj As Date = Now.AddSeconds(20)
        Do
            Application.DoEvents()
            If tcp.Available > 0 Then tip.GetMethod(strMetoda, bf).Invoke(frmK, Nothing) Else Threading.Thread.Sleep(50)
        Loop Until Now > dateKraj OrElse (If(fnDone Is Nothing, Application.OpenForms.OfType(Of frmReport).Any, fnDone()))
    End Sub

    ''' <summary>The screen shown (then fnPripremi), its button pressed, the answer received on the channel (none: made in the client); the viewer's text (exported to strExport as CSV through the viewer's Export, or printed through its Print on the default queue), both windows closed.</summary>
    Private Function Report(ByVal frm As Form, ByVal btn As Button, Optional ByVal fnPripremi As Action = Nothing, Optional ByVal strKanal As String = "subCheckLargeDataIncoming", Optional ByVal strExport As String = Nothing, Optional ByVal blnPrint As Boolean = False) As String
        frm.Show()
        If fnPripremi IsNot Nothing Then fnPripremi()
        btn.PerformClick()
        If strKanal IsNot Nothing Then Deliver(strKanal)
        Dim frmR As frmReport = Application.OpenForms.OfType(Of frmReport).Single
        Dim strText As String = frmR.crvReport.Controls(0).Text
        Dim strNaslov As String = gstrReportTitle.Split({vbCr, vbLf}, StringSplitOptions.None)(0).TrimEnd
        If strExport IsNot Nothing Then
            Dim tmr As Timer = fnAnswerSave(strExport, 4)
            frmR.crvReport.Controls.OfType(Of ToolStrip).Single.Items(0).PerformClick()
            tmr.Stop()
        End If
        If blnPrint Then
            Dim tmr As Timer = fnAnswerDialog(Sub(d, f) f.AcceptButton.PerformClick())
            frmR.crvReport.Controls.OfType(Of ToolStrip).Single.Items(1).PerformClick()
            tmr.Stop()
        End If
        frmR.Close()
        frm.Close()
        ' the report opens with the title the code gives it, no layout's own title before it
        Assert.Equal(strNaslov, strText.Split(ChrW(10))(0).TrimEnd)
        Return strText
    End Function

    ''' <summary>A T&amp;A report of this month (1st to today) from the T&amp;A screen's button.</summary>
    Private Function TAReport(ByVal fnButton As Func(Of frmTAReport, Button)) As String
        Dim frm As New frmTAReport
        Return Report(frm, fnButton(frm), Sub()
                                              frm.dtpFromDate.Value = New Date(Today.Year, Today.Month, 1)
                                              frm.dtpToDate.Value = Today
                                          End Sub)
    End Function

    ''' <summary>A row of a cached table with every column given a plain value, then the named ones.</summary>
    Private Shared Function AddRow(ByVal dt As DataTable, ParamArray arrValues() As Object) As DataRow
        Dim dr As DataRow = dt.NewRow
        For Each dc As DataColumn In dt.Columns
            If dc.DataType Is GetType(String) Then
                dr(dc) = ""
            ElseIf dc.DataType Is GetType(Date) Then
                dr(dc) = Now
            ElseIf dc.DataType Is GetType(Boolean) Then
                dr(dc) = False
            ElseIf dc.DataType IsNot GetType(Byte()) Then
                dr(dc) = 0
            End If
        Next
        For i As Integer = 0 To arrValues.Length - 1 Step 2
            dr(CStr(arrValues(i))) = arrValues(i + 1)
        Next
        dt.Rows.Add(dr)
        Return dr
    End Function

    Private Sub AddEvent(ByVal intNastan As Integer, ByVal strPolinja As String, ParamArray arrVrednosti() As Object)
        s.Server.Query(s.Server.MonthFile, "INSERT INTO Nastani (Vreme, Nastan, " & strPolinja & ") VALUES (?, ?" & String.Concat(arrVrednosti.Select(Function(o) ", ?")) & ")", {Now.AddMinutes(-5).ToString("yyyy-MM-dd HH:mm:ss"), intNastan}.Concat(arrVrednosti).ToArray)
    End Sub

    ''' <summary>Access: all users' events to the viewer (names looked up), exported from it as CSV.</summary>
    <Fact>
    Public Sub AccessReport_ViewerAndExport()
        AddRow(gdtUsers, "RedBr", 1, "Name", "Ana")
        AddRow(gdtReaders, "RedBr", 5, "Name", "Gate in")
        AddEvent(32, "Korisnik, Citac, Vrata", 1, 5, 1)
        Dim frm As New frmReportAccess
        Dim strCsv As String = Path.Combine(s.Server.Folder, "access.csv")
        Dim strText = Report(frm, frm.btnShow, strExport:=strCsv)
        Assert.Contains("All users", strText)
        Assert.Matches("Ana +Gate in", strText)
        Assert.Contains(",Ana,Gate in,", File.ReadAllText(strCsv))
    End Sub

    ''' <summary>The heads of the report's table: the line above its dashes, parted where two or more spaces part them.</summary>
    Private Shared Function Heads(ByVal strText As String) As String()
        Dim listRedovi = strText.Split(ChrW(10)).Select(Function(l) l.TrimEnd()).ToList
        Return Text.RegularExpressions.Regex.Split(listRedovi(listRedovi.FindIndex(Function(l) l.StartsWith("--")) - 1), " {2,}")
    End Function

    ''' <summary>The lines of the report's text that read the given title.</summary>
    Private Shared Function TitleLines(ByVal strText As String, ByVal strTitle As String) As Integer
        Return strText.Split(ChrW(10)).Count(Function(l) l.TrimEnd() = strTitle)
    End Function

    ''' <summary>System: the system events of the last month (the server's start, this login, a portal connected, a purge of old months: 10301) to the viewer, titled once, each column headed by the client's caption; the purge named in report and event filter as the deletion it is.</summary>
    <Fact>
    Public Sub SystemReport_Viewer()
        s.Server.Query(s.Server.MonthFile, "INSERT INTO SystemEvents (Vreme, Event, Detail1, OperatorName) VALUES (?, 10301, 'February 2024', 'Admin')", {Now.AddMinutes(-5).ToString("yyyy-MM-dd HH:mm:ss")})
        s.Server.Query(s.Server.MonthFile, "INSERT INTO SystemEvents (Vreme, Event, ItemRedBr, Detail1) VALUES (?, 31002, 1, 'Portal 1')", {Now.AddMinutes(-4).ToString("yyyy-MM-dd HH:mm:ss")})
        Dim frm As frmSystemReports = AlveZo.My.MyProject.Forms.frmSystemReports
        Dim strFilter As String = Nothing
        Dim strText = Report(frm, frm.btnShow, Sub() strFilter = frm.dgvEvents.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value) = "10301").Cells(0).Value.ToString)
        Assert.Equal(AlveZo.My.Resources.EventsDeleted, strFilter)
        Assert.Matches(AlveZo.My.Resources.EventsDeleted & " +0 +February 2024", strText)
        Assert.Equal(1, TitleLines(strText, AlveZo.My.Resources.SystemEvents))
        Assert.Matches("Operator logged in .* Admin", strText)
        Assert.Matches("Portal connected .* Portal 1", strText)
        Assert.Equal({AlveZo.My.Resources.repTime, AlveZo.My.Resources.repEvent, AlveZo.My.Resources.repItem, AlveZo.My.Resources.repDetailOne, AlveZo.My.Resources.repOperator}, Heads(strText))
    End Sub

    ''' <summary>IO: a door's events of one controller to the viewer, the door named.</summary>
    <Fact>
    Public Sub IOReport_DoorEvents()
        AddRow(gdtControlers, "RedBr", 3, "Name", "Ctrl A")
        AddRow(gdtDoors, "RedBr", 4, "Name", "Back door", "Controller", 3, "Door", 1)
        AddEvent(128, "Vrata, Controller", 4, 3)
        AddEvent(153, "Vrata, Controller", 4, 3)
        Dim frm As New frmIOReports
        Dim strText = Report(frm, frm.btnShow, Sub()
                                                   frm.tabFilter.SelectedTab = frm.tabDoors
                                                   frm.dgvDoors(0, 0).Value = True
                                               End Sub)
        Assert.Matches("Back door +Door open", strText)
        Assert.Matches("Back door +Door locked \(153\)", strText)
    End Sub

    ''' <summary>IO: the inputs and the outputs report are each titled with what it lists.</summary>
    <Fact>
    Public Sub IOReport_InputsAndOutputsTitles()
        AddRow(gdtControlers, "RedBr", 3, "Name", "Ctrl A")
        For Each job In {({"tabFI", "Inputs report"}), ({"tabFO", "Outputs report"})}
            Dim frm As New frmIOReports
            Dim strText = Report(frm, frm.btnShow, Sub() frm.tabFilter.SelectedTab = frm.tabFilter.TabPages(job(0)))
            Assert.Contains("Ctrl A - " & job(1), strText)
        Next
    End Sub

    ''' <summary>Hardware: one controller's reader events to the viewer, the reader named.</summary>
    <Fact>
    Public Sub HardwareReport_Viewer()
        AddRow(gdtControlers, "RedBr", 3, "Name", "Ctrl A")
        AddRow(gdtReaders, "RedBr", 5, "Name", "Gate in")
        AddEvent(3, "Controller, Citac", 3, 5)
        Dim frm As New frmHardwareReport
        Dim strText = Report(frm, frm.btnShow)
        Assert.Contains("Ctrl A", strText)
        Assert.Matches("Gate in +Controller event 3", strText)
    End Sub

    ''' <summary>Hardware: Show with no controller to select sends no request.</summary>
    <Fact>
    Public Sub HardwareReport_NoControllerNothingSent()
        Dim frm As New frmHardwareReport
        frm.Show()
        glistMessageForServer.Clear()
        frm.btnShow.PerformClick()
        Assert.Empty(glistMessageForServer)
        frm.Close()
    End Sub

    ''' <summary>Evacuation: the site's users with their last area (from the server's answer), to the viewer.</summary>
    <Fact>
    Public Sub EvacuationReport_Viewer()
        AddRow(gdtSites, "RedBr", 8, "Name", "HQ")
        AddRow(gdtAreas, "RedBr", 9, "Name", "Hall", "Site", 8)
        AddRow(gdtDepartments, "RedBr", 4, "Name", "Office")
        AddRow(gdtUsers, "RedBr", 1, "Name", "Ana", "LastArea", 9, "Department", 4)
        AddRow(gdtUsers, "RedBr", 2, "Name", "Bojan")
        Dim frm As frmEvacuation = AlveZo.My.MyProject.Forms.frmEvacuation
        Dim strText = Report(frm, frm.btnChange, strKanal:="subCheckEventsDataIncoming")
        Assert.Contains("HQ", strText)
        ' the department by name (none for Bojan), and the count of users listed
        Assert.Matches("Ana +Office +Hall", strText)
        Assert.Matches("Bojan +Unknown", strText)
        Assert.Contains(AlveZo.My.Resources.repEvacuationAreaCount & ": 2", strText)
        ' the user details under the users screen's captions
        Assert.Equal({AlveZo.My.Resources.repName, AlveZo.My.Resources.repDepartment, AlveZo.My.Resources.repArea, AlveZo.My.Resources.repTime, AlveZo.My.Resources.frmUsers_lblDetail1_Text, AlveZo.My.Resources.frmUsers_lblWorkPhone_Text,
                      AlveZo.My.Resources.frmUsers_lblWorkMobile_Text, AlveZo.My.Resources.frmUsers_lblBlood_Text, AlveZo.My.Resources.frmUsers_lblHomePhone_Text, AlveZo.My.Resources.frmUsers_lblPrivateMobile_Text}, Heads(strText))
    End Sub

    ''' <summary>T&amp;A detailed: each item of the server's Raboteno rows named from the T&amp;A texts (worked time and leave alike).</summary>
    <Fact>
    Public Sub TADetailedReport_ItemNames()
        AddRow(gdtUsers, "RedBr", 1, "Name", "Ana")
        s.Server.Query(s.Server.MonthFile, "INSERT INTO Raboteno (Korisnik, Kod, D1) VALUES (1, 9, 30), (1, 31, 1)")
        Dim strText = TAReport(Function(frm) frm.btnDetailed)
        Assert.Matches("Ana +" & gdtTAEvents.Rows.Find(9)("Description").ToString & " +30", strText)
        Assert.Matches("Ana +" & gdtTAEvents.Rows.Find(31)("Description").ToString & " +1", strText)
    End Sub

    ''' <summary>T&amp;A short: the server's sums headed by the client's text of each code (TAWorked).</summary>
    <Fact>
    Public Sub TAShortReport_CodeCaptions()
        Dim strText = TAReport(Function(frm) frm.btnShort)
        Dim listKodovi = Enumerable.Range(1, 13).Concat(Enumerable.Range(2001, 4)).Select(Function(i) AlveZo.My.Resources.ResourceManager.GetString("TAWorked" & i))
        Assert.Equal({AlveZo.My.Resources.repUser, AlveZo.My.Resources.repDay}.Concat(listKodovi), Heads(strText))
    End Sub

    ''' <summary>T&amp;A summary: the caption counts the period's days (1st to today) as its total.</summary>
    <Fact>
    Public Sub TASummaryReport_DayCounts()
        Dim strText = TAReport(Function(frm) frm.btnSummary)
        Assert.Contains(AlveZo.My.Resources.frmTAReport_rb2_Text & " : Total = " & Today.Day & " |", strText)
    End Sub

    ''' <summary>ID: the users' IDs with access level, made in the client, titled once, the user's fields under the users screen's captions; the authorisations report of the same screen titled once.</summary>
    <Fact>
    Public Sub IDReport_Viewer()
        AddRow(gdtUsers, "RedBr", 1, "Name", "Ana", "ID", 123456, "AccessLevel", 1)
        Dim frm As New frmIDReports
        Dim strText = Report(frm, frm.btnIDList, strKanal:=Nothing)
        Assert.Matches("Ana +123456", strText)
        Assert.Equal(1, TitleLines(strText, AlveZo.My.Resources.titleKeys))
        Assert.Equal({AlveZo.My.Resources.repName, AlveZo.My.Resources.repID, AlveZo.My.Resources.repAccessLevel, AlveZo.My.Resources.frmUsers_lblEmployeeID_Text, AlveZo.My.Resources.repWorkgroup,
                      AlveZo.My.Resources.frmUsers_lblID1_Text, AlveZo.My.Resources.frmUsers_lblID2_Text, AlveZo.My.Resources.frmUsers_lblID3_Text, AlveZo.My.Resources.repDepartment}, Heads(strText))
        frm = New frmIDReports
        Assert.Equal(1, TitleLines(Report(frm, frm.btnAuthorisations, strKanal:=Nothing), AlveZo.My.Resources.frmIDReports_btnAuthorisations_Text))
    End Sub

    ''' <summary>Muster: a user who entered an area outside the site after the incident is safe; shown in the viewer and printed from it (the CUPS PDF queue writes it to ~/PDF).</summary>
    <Fact>
    Public Sub MusterReport_Viewer()
        AddRow(gdtSites, "RedBr", 8, "Name", "HQ", "MusterReaders", "")
        AddRow(gdtAreas, "RedBr", 9, "Name", "Street", "Site", 0)
        AddRow(gdtUsers, "RedBr", 1, "Name", "Ana", "LastArea", 9, "EventTime", Now)
        Dim dlg As New frmMusterReportDialog("HQ", 8)
        dlg.Show()
        dlg.dtpDate.Value = Today
        dlg.dtpTime.Value = Now.AddMinutes(-10)
        dlg.btnCreate.PerformClick()
        Dim frm As frmMusterReport = Application.OpenForms.OfType(Of frmMusterReport).Single
        Dim strPdf As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim fnNovi = Function() If(Directory.Exists(strPdf), Directory.GetFiles(strPdf, "*.pdf"), {})
        Dim arrPrije As String() = fnNovi()
        Dim arrGlave As String() = frm.dgvMuster.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray
        Dim strText = Report(frm, frm.btnPrint, strKanal:=Nothing, blnPrint:=True)
        Assert.Matches("True +Ana", strText)
        Assert.Contains("Muster report: HQ", strText)
        ' the printout's columns headed as the screen's grid heads them
        Assert.Equal(arrGlave, Heads(strText))
        Dim dateKraj As Date = Now.AddSeconds(20)
        While fnNovi().Except(arrPrije).Count = 0 AndAlso Now < dateKraj
            Threading.Thread.Sleep(250)
        End While
        Dim arrNovi As String() = fnNovi().Except(arrPrije).ToArray
        Assert.NotEmpty(arrNovi)
        Array.ForEach(arrNovi, AddressOf File.Delete)
    End Sub
    ''' <summary>Templates: an access report's settings saved under a name come back to the screen's list; loaded, they set the filter; deleted, they leave list and database.</summary>
    <Fact>
    Public Sub AccessTemplate_SavedLoadedDeleted()
        Dim frm As New frmReportAccess
        frm.Show()
        frm.rb1.Checked = True
        frm.btnSave.PerformClick()
        Dim frmSave As frmSaveReport = frm.OwnedForms.OfType(Of frmSaveReport).Single
        frmSave.txtName.Text = "Gates"
        frmSave.btnSave.PerformClick()
        Deliver("subCheckEventsDataIncoming", Function() frm.cboxReports.Items.Contains("Gates"))
        Assert.Equal({"1|Users|Readers|False|False|0|0"}, s.Server.Query(s.NSistem, "SELECT Tip || '|' || substr(Podatoci, 1, 29) FROM Reports WHERE Name = 'Gates'").ToArray)
        frm.rb0.Checked = True
        frm.cboxReports.Text = "Gates"
        frm.btnLoad.PerformClick()
        Assert.True(frm.rb1.Checked)
        Dim tmr As Timer = ScreenSession.fnAnswerYes()
        frm.btnDelete.PerformClick()
        tmr.Stop()
        Deliver("subCheckEventsDataIncoming", Function() Not frm.cboxReports.Items.Contains("Gates"))
        Assert.False(frm.cboxReports.Items.Contains("Gates"))
        Assert.Empty(s.Server.Query(s.NSistem, "SELECT Name FROM Reports WHERE Name = 'Gates'"))
        frm.Close()
    End Sub

    ''' <summary>Templates: the system report's chosen events saved under a name (Tip 200) come back to its list.</summary>
    <Fact>
    Public Sub SystemTemplate_Saved()
        Dim frm As frmSystemReports = AlveZo.My.MyProject.Forms.frmSystemReports
        frm.Show()
        frm.dgvEvents.Rows(0).Cells(1).Value = True
        frm.btnSave.PerformClick()
        Dim frmSave As frmSaveSystemReport = frm.OwnedForms.OfType(Of frmSaveSystemReport).Single
        frmSave.txtName.Text = "Starts"
        frmSave.btnSave.PerformClick()
        Deliver("subCheckEventsDataIncoming", Function() frm.cboxReports.Items.Contains("Starts"))
        Assert.Equal({"200|" & frm.dgvEvents.Rows(0).Cells(2).Value.ToString & "|0|False|"}, s.Server.Query(s.NSistem, "SELECT Tip || '|' || substr(Podatoci, 1, instr(Podatoci, 'False') + 5) FROM Reports WHERE Name = 'Starts'").ToArray)
        frm.Close()
    End Sub

    ''' <summary>Fire-report printers: opened from the main menu, the server's printers listed; the PDF queue chosen and saved is stored for fire reports.</summary>
    <Fact>
    Public Sub FirePrinters_ListedAndSaved()
        AlveZo.My.MyProject.Forms.frmMain.tsmiAutomaticFireReportPrinting.PerformClick()
        Dim frm As frmFirePrint = AlveZo.My.MyProject.Forms.frmFirePrint
        Deliver("subCheckEventsDataIncoming", Function() frm.dgvPrinters.Rows.Count > 0)
        Dim row As DataGridViewRow = frm.dgvPrinters.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(1).Value.ToString = "PDF")
        row.Cells(0).Value = True
        frm.checkEnablePrint.Checked = True
        frm.btnChange.PerformClick()
        Assert.False(frm.Visible)
        ' the server stores the printers first, then ShowFireReport
        Deliver("subCheckEventsDataIncoming", Function() s.Server.Query(s.NSistem, "SELECT Value1 FROM Sistem WHERE Parameter = 'ShowFireReport'").Contains("True"))
        Assert.Equal({"True"}, s.Server.Query(s.NSistem, "SELECT Fire FROM Printers WHERE Printer = 'PDF'").ToArray)
        Assert.Equal({"True"}, s.Server.Query(s.NSistem, "SELECT Value1 FROM Sistem WHERE Parameter = 'ShowFireReport'").ToArray)
    End Sub

    ''' <summary>Backup (Access): from the main menu, NSistem and the monthly files of the install folder zipped into the chosen folder.</summary>
    <Fact>
    Public Sub Backup_ZipOfNSistemAndMonths()
        gstrDBType = gdtSistem.Select("Parameter = 'DBType'").First()("Value1").ToString
        ' client and server share one install folder: its Database is the client's
        Dim strDb As String = Path.Combine(AlveZo.My.MyProject.Application.Info.DirectoryPath, "Database")
        Directory.CreateDirectory(strDb)
        File.Copy(s.NSistem, Path.Combine(strDb, "NSistem.accdb"), True)
        File.Copy(s.Server.MonthFile, Path.Combine(strDb, Path.GetFileName(s.Server.MonthFile)), True)
        Dim strBackup As String = Path.Combine(s.Server.Folder, "Backup")
        Directory.CreateDirectory(strBackup)
        AlveZo.My.MyProject.Forms.frmMain.tsmiBackupDatabase.PerformClick()
        Dim frm As frmBackupDatabase = Application.OpenForms.OfType(Of frmBackupDatabase).Single
        frm.txtFolder.Text = strBackup
        frm.btnBackup.PerformClick()
        frm.Close()
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Directory.GetFiles(strBackup, "*.zip").Single)
            Assert.Equal({"NSistem.accdb", Path.GetFileName(s.Server.MonthFile)}, zip.EntryFileNames.OrderBy(Function(n) n.Length).ToArray)
        End Using
        Assert.Empty(Directory.GetDirectories(strBackup))
    End Sub

    ''' <summary>Delete events: from the main menu, twice confirmed, events older than the chosen 24 months go (their monthly files); this month's stay.</summary>
    <Fact>
    Public Sub DeleteEvents_OlderThanPeriod()
        Dim strOld As String = Path.Combine(s.Server.Folder, "Database", "2020 01.accdb")
        File.Copy(s.Server.MonthFile, strOld)
        AlveZo.My.MyProject.Forms.frmMain.tsmiDeleteEvents.PerformClick()
        Dim frm As frmDeleteEvents = Application.OpenForms.OfType(Of frmDeleteEvents).Single
        CType(frm.Controls.Find("rbUsePeriod", True).Single, RadioButton).Checked = True
        CType(frm.Controls.Find("ComboMonths", True).Single, ComboBox).SelectedItem = "24"
        Dim tmr As Timer = ScreenSession.fnAnswerYes()
        frm.btnDeleteEvents.PerformClick()
        tmr.Stop()
        Assert.True(frm.IsDisposed)
        Dim dateKraj As Date = Now.AddSeconds(20)
        While File.Exists(strOld) AndAlso Now < dateKraj
            Threading.Thread.Sleep(200)
        End While
        Assert.False(File.Exists(strOld))
        Assert.True(File.Exists(s.Server.MonthFile))
    End Sub

    ''' <summary>Answers the client's file or folder dialog while the timer runs: fnAnswer fills in the dialog (and its form) and closes it with OK.</summary>
    Private Shared Function fnAnswerDialog(ByVal fnAnswer As Action(Of CommonDialog, Form)) As Timer
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                     Dim fi As FieldInfo = f.GetType.GetFields(bf).FirstOrDefault(Function(x) GetType(CommonDialog).IsAssignableFrom(x.FieldType))
                                     If fi IsNot Nothing Then fnAnswer(CType(fi.GetValue(f), CommonDialog), f)
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Private Shared Function fnAnswerFolder(ByVal strFolder As String) As Timer
        Return fnAnswerDialog(Sub(d, f)
                                  CType(d, FolderBrowserDialog).SelectedPath = strFolder
                                  f.DialogResult = DialogResult.OK
                              End Sub)
    End Function

    ''' <summary>Saves as strFile with the file type at intType (0-based) in Mono's save dialog (type and name boxes, Save button).</summary>
    Private Shared Function fnAnswerSave(ByVal strFile As String, ByVal intType As Integer) As Timer
        Return fnAnswerDialog(Sub(d, f)
                                  Dim cbo = f.Controls.OfType(Of ComboBox).Where(Function(c) c.GetType Is GetType(ComboBox)).ToList
                                  cbo(0).SelectedIndex = intType
                                  cbo(1).Text = strFile
                                  f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                              End Sub)
    End Function

    ''' <summary>The install's template.xls beside the client and a fresh folder to save into.</summary>
    Private Function fnExportFolder() As String
        File.Copy(Path.Combine(s.Server.Folder, "template.xls"), Path.Combine(AlveZo.My.MyProject.Application.Info.DirectoryPath, "template.xls"), True)
        Dim strFolder As String = Path.Combine(s.Server.Folder, "Export" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>Export: from the main menu into a chosen folder, the users (not function cards) written to a copy of the Excel template.</summary>
    <Fact>
    Public Sub ExportUsers_ToExcel()
        AddRow(gdtUsers, "RedBr", 1, "Name", "Ana", "ID", 123456, "Detail2", "Welder", "FCard", 0)
        AddRow(gdtUsers, "RedBr", 2, "Name", "Fire card", "FCard", 240)
        Dim strFolder As String = fnExportFolder()
        Dim tmr As Timer = fnAnswerFolder(strFolder)
        AlveZo.My.MyProject.Forms.frmMain.tsmiExport.PerformClick()
        tmr.Stop()
        Dim sheet As NPOI.SS.UserModel.ISheet
        Using fs As New FileStream(Directory.GetFiles(strFolder, "Export_*.xls").Single, FileMode.Open, FileAccess.Read)
            sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
        End Using
        Dim header = sheet.GetRow(0).Cells.Select(Function(c) c.StringCellValue).ToList
        Assert.Equal(1, sheet.LastRowNum)
        Dim row = sheet.GetRow(1)
        Assert.Equal("Ana", row.GetCell(header.IndexOf("User")).StringCellValue)
        Assert.Equal("123456", row.GetCell(header.IndexOf("ID")).StringCellValue)
        Assert.Equal("Welder", row.GetCell(header.IndexOf("Job Title")).StringCellValue)
    End Sub

    ''' <summary>Template: from the main menu, the Excel template copied into the chosen folder.</summary>
    <Fact>
    Public Sub ExcelTemplate_Copied()
        Dim strFolder As String = fnExportFolder()
        Dim tmr As Timer = fnAnswerFolder(strFolder)
        AlveZo.My.MyProject.Forms.frmMain.tsmiExcelTemplate.PerformClick()
        tmr.Stop()
        Assert.Equal(File.ReadAllBytes(Path.Combine(AlveZo.My.MyProject.Application.Info.DirectoryPath, "template.xls")), File.ReadAllBytes(Path.Combine(strFolder, "template.xls")))
    End Sub

    ''' <summary>The update dialog opened from the main menu (its check runs as it loads); its text once shown, the dialog closed.</summary>
    Private Function fnUpdateText(ByVal strUrl As String) As String
        OEM.UpdateURL = strUrl
        Dim strText As String = Nothing
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f In Application.OpenForms.OfType(Of frmUpdate).ToList
                                     strText = f.TextBoxUpdteDetails.Text
                                     f.btnClose.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
        AlveZo.My.MyProject.Forms.frmMain.BtnCheckUpdates.PerformClick()
        tmr.Stop()
        Return strText
    End Function

    ''' <summary>Check for updates: with nothing at the install's update address (Info.txt) the check fails through its own handling, quickly.</summary>
    <Fact>
    Public Sub CheckForUpdates_NoServer_FailsQuietly()
        Dim sw As Stopwatch = Stopwatch.StartNew
        Dim strText As String = fnUpdateText(File.ReadLines(Path.Combine(s.Server.Folder, "Info.txt")).ElementAt(4))
        Assert.Equal(AlveZo.My.Resources.FailToGetUpdate, strText)
        Assert.InRange(sw.Elapsed.TotalSeconds, 0, 20)
    End Sub

    ''' <summary>An update description with an older version: no update, and the history lines between the markers shown.</summary>
    <Fact>
    Public Sub CheckForUpdates_OlderVersion_ShowsHistory()
        Dim tcp As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        tcp.Start()
        Dim task = Threading.Tasks.Task.Run(Sub()
                                                Using cl = tcp.AcceptTcpClient(), strm = cl.GetStream, rdr As New StreamReader(strm)
                                                    While rdr.ReadLine() <> "" : End While
                                                    Dim arr = Text.Encoding.UTF8.GetBytes("HTTP/1.0 200 OK" & vbCrLf & vbCrLf & "<Version>" & vbCrLf & "0.0.1" & vbCrLf & "<History>" & vbCrLf & "Fixed reports" & vbCrLf & "<History end>" & vbCrLf)
                                                    strm.Write(arr, 0, arr.Length)
                                                End Using
                                            End Sub)
        Dim strText As String = fnUpdateText("http://127.0.0.1:" & CType(tcp.LocalEndpoint, Net.IPEndPoint).Port & "/updates/")
        tcp.Stop()
        Assert.Equal(AlveZo.My.Resources.NoUpdateAvailable.ToUpper & vbNewLine & vbNewLine & "Fixed reports" & vbNewLine, strText)
    End Sub

    ''' <summary>Template names: none sends nothing; one another template has is refused and cleared (access and system templates).</summary>
    <Fact>
    Public Sub Templates_NameRequiredAndUnique()
        AddRow(gdtReports, "RedBr", 70, "Name", "Taken", "Tip", 1)
        Dim frmA As New frmReportAccess
        frmA.Show()
        Dim frmS As frmSystemReports = AlveZo.My.MyProject.Forms.frmSystemReports
        frmS.Show()
        For Each frmSave As Form In {New frmSaveReport, CType(New frmSaveSystemReport, Form)}
            frmSave.Show(If(TypeOf frmSave Is frmSaveReport, CType(frmA, Form), frmS))
            Dim txtName As TextBox = CType(frmSave.Controls.Find("txtName", True).Single, TextBox)
            Dim btnSave As Button = CType(frmSave.Controls.Find("btnSave", True).Single, Button)
            For Each strName In {"", "Taken"}
                glistMessageForServer.Clear()
                txtName.Text = strName
                btnSave.PerformClick()
                Assert.Empty(glistMessageForServer)
                Assert.Equal("", txtName.Text)
                Assert.True(frmSave.Visible)
            Next
            frmSave.Close()
        Next
        frmA.Close()
        frmS.Close()
    End Sub

    ''' <summary>Fire-report settings: saving to file needs a folder, mailing needs valid addresses; otherwise nothing is sent.</summary>
    <Fact>
    Public Sub FirePrinters_FolderAndMailChecked()
        Dim frm As frmFirePrint = AlveZo.My.MyProject.Forms.frmFirePrint
        frm.Show()
        For Each fnSet As Action In {Sub()
                                         frm.chbSaveReport.Checked = True
                                         frm.txtSaveToFolder.Text = " "
                                     End Sub,
                                     Sub()
                                         frm.chbSaveReport.Checked = False
                                         frm.checkSendMail.Checked = True
                                         frm.txtMailRecipients.Text = "guard@test.local; not-an-address"
                                     End Sub}
            fnSet()
            glistMessageForServer.Clear()
            frm.btnChange.PerformClick()
            Assert.Empty(glistMessageForServer)
            Assert.True(frm.Visible)
        Next
        Assert.Equal("guard@test.local,not-an-address", frm.txtMailRecipients.Text)
        frm.Close()
    End Sub

    ''' <summary>Delete events: the limit is at least six months back.</summary>
    <Fact>
    Public Sub DeleteEvents_LimitAtLeastSixMonthsBack()
        Dim frm As New frmDeleteEvents
        frm.Show()
        Dim dtp As DateTimePicker = CType(frm.Controls.Find("dtpDate", True).Single, DateTimePicker)
        Assert.True(dtp.MaxDate <= Now.AddMonths(-6))
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() dtp.Value = Now.AddMonths(-5))
        frm.Close()
    End Sub
End Class
