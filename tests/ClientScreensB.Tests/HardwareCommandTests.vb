Imports System.Reflection
Imports Xunit

''' <summary>
''' Commands from the system tree's menus and the hardware screens, with the client logged in to the
''' real server and the controller stand-in serving "Portal HW" (controller 10-01-01-001): what
''' reaches the controller, what the server stores, what comes back to the client. Needs a display.
''' </summary>
<Collection("Hardware")>
Public Class HardwareCommandTests

    Private ReadOnly fx As HardwareFixture
    Private Shared intController As Integer

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
        If intController <> 0 Then Return
        ' a site first (from the Sites node's menu), so the controllers added next are in it
        HardwareFixture.fnSelectNode(AlveZo.My.MyProject.Forms.frmMain.tvSystem.Nodes("Sites").Text)
        subMenu("tsmiSiteAddSite_Click", "tsmiSiteAddSite")
        Dim frmS As frmSite = Application.OpenForms.OfType(Of frmSite).Single
        frmS.txtName.Text = "Site HW"
        frmS.btnNew.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() gdtSites.Select("Name = 'Site HW'").Any, 20))
        fx.subStartStandIn("47201=100101001")
        ControllerScreenTests.subAddPortal("Portal HW", 47201)
        ControllerScreenTests.fnAddController("Kontroler HW", "10-01-01-001", "Portal HW")
        fx.subWaitOnline("Kontroler HW")
        intController = CInt(gdtControlers.Select("Name = 'Kontroler HW'")(0)("RedBr"))
    End Sub

    ''' <summary>The tree node of kind strKind ("Door", "FI", "FO") number 1 of the controller, selected.</summary>
    Private Shared Function fnSelect(ByVal dt As DataTable, ByVal strNumber As String) As Integer
        Dim intRedBr As Integer = CInt(dt.Select("Controller = " & intController & " AND " & strNumber & " = 1")(0)("RedBr"))
        Dim tv As TreeView = AlveZo.My.MyProject.Forms.frmMain.tvSystem
        Dim tnC As TreeNode = HardwareFixture.fnSelectNode("Kontroler HW")
        Dim tn As TreeNode = tnC.Nodes.Find(intRedBr.ToString, True)(0)
        tv.SelectedNode = tn
        Return intRedBr
    End Function

    ''' <summary>Runs a main window menu handler as its tree menu item's click does.</summary>
    Friend Shared Sub subMenu(ByVal strHandler As String, ByVal strItem As String)
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim tsmi As Object = GetType(frmMain).GetProperty(strItem, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frmM)
        GetType(frmMain).GetMethod(strHandler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(frmM, {tsmi, EventArgs.Empty})
    End Sub

    ''' <summary>Trees and main window: the right-click menus, the toolbar and the events grid's headers show their texts, not their control names (frmMain_Load translates them).</summary>
    <Fact>
    Public Sub TreeMenusToolbarAndEventsGrid_ShowTheirTexts()
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Assert.Equal({AlveZo.My.Resources.frmMain_tsmiAccessLevelAddAL_Text, AlveZo.My.Resources.frmMain_tsmiALProperties_Text}, {frmM.tsmiAccessLevelAddAL.Text, frmM.tsmiALProperties.Text})
        Assert.Empty(frmM.tsTop.Items.Cast(Of ToolStripItem).Where(Function(tsi) tsi.Text = tsi.Name))
        Assert.Empty(frmM.sfdgvEvents.Columns.Where(Function(col) col.HeaderText = col.MappingName))
    End Sub

    ''' <summary>
    ''' Screens as they open (system parameters, users and function cards, access
    ''' level, controller, reader, Gen2 reader setup, PROX USB XS desk reader, I/O and T&amp;A reports, firmware update,
    ''' GAPB, scenarios, QR settings) and the door, reader, T&amp;A holiday and GAPB tree menus: no label, box, option,
    ''' tab or item shows a bare control or resource name ("Label 6", "Group box 1", "Lbl ...", "lblSerialPort", "Door
    ''' item lock", "QR help", a card's number, a Macedonian word), no grid column its name for a header, no button (on
    ''' any tab) a caption that Mono draws blank or cut at its size, no control held to a tab page's bottom or right edge
    ''' outside its page (the Gen2 setup's Update firmware button), no list its items in its background colour (the
    ''' Scenarios screen's), and the T&amp;A report's buttons in their flow panel show their resource texts.
    ''' </summary>
    <Fact>
    Public Sub Screens_ShowNoControlNames()
        Dim rxBare As New Text.RegularExpressions.Regex("^(Label|Group ?box) ?\d+$|^(Lbl|Frm) |\bitem\b|^(Ime|Kontroleri|citaci)$|^\w+ help$")
        Dim fnAll As Func(Of Control, IEnumerable(Of Control)) = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(fnAll(x)))
        Dim listBare As New List(Of String)
        ' the dark pixels of a caption as Mono draws it on a button of c's width at a height: fewer than on a tall one when cut or blank
        Dim fnInk As Func(Of Control, Integer, Integer) = Function(c, intHeight)
                                                              Using btn As New Button With {.Text = c.Text, .Font = c.Font, .Size = New Size(c.Width, intHeight)}, bmp As New Bitmap(c.Width, intHeight)
                                                                  Using g As Graphics = Graphics.FromImage(bmp)
                                                                      g.Clear(Color.White)
                                                                      GetType(Button).GetMethod("OnPaint", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(btn, {New PaintEventArgs(g, btn.ClientRectangle)})
                                                                  End Using
                                                                  Return Enumerable.Range(4, c.Width - 8).Sum(Function(x) Enumerable.Range(4, intHeight - 8).Count(Function(y) bmp.GetPixel(x, y).GetBrightness < 0.5))
                                                              End Using
                                                          End Function
        Dim fnCut As Func(Of Control, Boolean) = Function(c) TypeOf c Is Button AndAlso c.Visible AndAlso c.Text <> "" AndAlso fnInk(c, c.Height) < fnInk(c, 200)
        ' the controller and reader screens open on the tree node selected before them
        For Each fnForm As Func(Of Form) In New Func(Of Form)() {Function() New frmSistemParameters, Function() New frmUsers(0, Nothing, Nothing), Function() New frmUsers(2, Nothing, Nothing),
                                             Function() New frmAccessLevel(True), Function() New frmTAReport, Function() AlveZo.My.MyProject.Forms.frmIOReports,
                                             Function() If(HardwareFixture.fnSelectNode("Kontroler HW") Is Nothing, Nothing, New frmEWS(False, Nothing)),
                                             Function() AlveZo.My.MyProject.Forms.frmFirmwareUpdate,
                                             Function() If(fnSelect(gdtReaders, "Reader") = 0, Nothing, AlveZo.My.MyProject.Forms.frmReader), Function() New frmGAPB(0), Function() New frmScenarios, Function() New frmQRCode,
                                             Function() New frmGen2_Setup("Gen2 reader 52", 52, 5, 1, 0), Function() fnDeskReaderGen2()}
            Dim frm As Form = fnForm()
            frm.Show()
            Try
                Assert.True(HardwareFixture.fnWait(Function() frm.Visible, 20), frm.Name)
                listBare.AddRange(fnAll(frm).Where(Function(c) rxBare.IsMatch(c.Text) OrElse (TypeOf c Is RadioButton AndAlso c.Text = CStr(c.Tag)) OrElse
                                                   ((TypeOf c Is Label OrElse TypeOf c Is ButtonBase OrElse TypeOf c Is TabPage) AndAlso c.Text = c.Name AndAlso c.Name Like "*[a-z][A-Z]*") OrElse
                                                   fnCut(c) OrElse
                                                   (TypeOf c.Parent Is FlowLayoutPanel AndAlso TypeOf frm Is frmTAReport AndAlso c.Text <> AlveZo.My.Resources.ResourceManager.GetString("frmTAReport_" & c.Name & "_Text"))).Select(Function(c) frm.Name & "." & c.Name & " " & c.Text))
                ' every tab page shown in turn: the buttons on a tab not shown are not Visible
                For Each tp As TabPage In fnAll(frm).OfType(Of TabPage).ToList
                    DirectCast(tp.Parent, TabControl).SelectedTab = tp
                    listBare.AddRange(fnAll(tp).Where(fnCut).Select(Function(c) frm.Name & "." & c.Name & " " & c.Text))
                    ' and no control held to the page's bottom or right edge lies outside the page
                    listBare.AddRange(tp.Controls.Cast(Of Control).Where(Function(c) c.Visible AndAlso (c.Anchor And (AnchorStyles.Bottom Or AnchorStyles.Right)) <> 0 AndAlso Not tp.ClientRectangle.Contains(c.Bounds)).Select(Function(c) frm.Name & "." & c.Name & " outside " & tp.Name & " " & c.Bounds.ToString))
                Next
                ' no list writes its items in its own background colour (under Mono the Scenarios screen's took their panels' white)
                listBare.AddRange(fnAll(frm).OfType(Of ListBox).Where(Function(lb) lb.ForeColor.ToArgb = lb.BackColor.ToArgb).Select(Function(lb) frm.Name & "." & lb.Name & " text " & lb.ForeColor.Name))
                listBare.AddRange(fnAll(frm).OfType(Of DataGridView).SelectMany(Function(dgv) dgv.Columns.Cast(Of DataGridViewColumn)).Where(Function(col) col.Visible AndAlso col.HeaderText = col.Name AndAlso col.Name Like "*[a-z][A-Z]*").Select(Function(col) frm.Name & "." & col.Name))
            Finally
                frm.Close()
            End Try
        Next
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        listBare.AddRange({frmM.cmsDoorItem, frmM.cmsReaderItem, frmM.cmsTAHolidays, frmM.cmsTAHolidaysItem, frmM.cmsGAPB}.SelectMany(Function(cms) cms.Items.Cast(Of ToolStripItem)).Where(Function(tsi) rxBare.IsMatch(tsi.Text)).Select(Function(tsi) tsi.Name & " " & tsi.Text))
        Assert.True(listBare.Count = 0, String.Join(" | ", listBare))
    End Sub

    ''' <summary>The PROX USB XS window as the users screen opens it, its reader configuration page left shut (it asks the reader, absent here).</summary>
    Private Shared Function fnDeskReaderGen2() As Form
        Dim frmD As New DeskReaderGen2(New frmUsers(0, Nothing, Nothing))
        frmD.PanelMain.Tag = "ReaderConfiguration"
        Return frmD
    End Function

    ''' <summary>
    ''' The PROX USB XS window opens on its Basic page (no reader answers on its port here; the message is
    ''' closed): no label on it has a transparent fore colour, which .NET paints white and Mono not at all.
    ''' </summary>
    <Fact>
    Public Sub DeskReaderGen2_BasicPageShowsItsLabels()
        Dim frmD As New DeskReaderGen2(New frmUsers(0, Nothing, Nothing) With {.PROXUSBXS_COMPORT = "/dev/ttyNone"})
        frmD.Show()
        Try
            Dim frmPage As ReaderConfiguration = frmD.PanelMain.Controls.OfType(Of ReaderConfiguration).Single
            Assert.Empty(frmPage.Controls.OfType(Of Label).Where(Function(lbl) lbl.ForeColor.A = 0).Select(Function(lbl) lbl.Name))
        Finally
            frmD.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Door open/lock/unlock and output activate/enable/disable/on/off from the tree's menus
    ''' (3/12-14, 6/15-17, 6/102-103): the controller gets each command for door/output 1.
    ''' </summary>
    <Fact>
    Public Sub DoorAndOutputCommands_FromTree()
        fnSelect(gdtDoors, "Door")
        For Each job In {({"tmsiDoorItemOpen_Click", "tsmiDoorItemOpen", "50"}), ({"tsmiDoorItemLock_Click", "tsmiDoorItemLock", "51"}), ({"tsmiDoorItemUnlock_Click", "tsmiDoorItemUnlock", "52"})}
            Dim intFrom As Integer = fx.fnLines()
            subMenu(job(0), job(1))
            Assert.NotNull(fx.fnStandInGot("100101001 command " & job(2) & " data 1 answer 255", intFrom))
        Next
        fnSelect(gdtFO, "FO")
        For Each job In {({"tsmiFreeOutputActivate_Click", "tsmiFreeOutputActivate", "60"}), ({"tsmiFreeOutputEnable_Click", "tsmiFreeOutputEnable", "62"}), ({"tsmiFreeOutputDisable_Click", "tsmiFreeOutputDisable", "61"}),
                         ({"tsmiOutputON_Click", "tsmiOutputON", "64"}), ({"tsmiOutputOFF_Click", "tsmiOutputOFF", "65"})}
            Dim intFrom As Integer = fx.fnLines()
            subMenu(job(0), job(1))
            Assert.NotNull(fx.fnStandInGot("100101001 command " & job(2) & " data 1 answer 255", intFrom))
        Next
    End Sub

    ''' <summary>
    ''' A right click on a tree node with another node selected acts on the node clicked (Mono opens its menu
    ''' before NodeMouseClick): output 2's menu, with the Outputs folder selected, turns output 2 on (6/64); the
    ''' WebServer operator's menu, with the Operators node selected, offers its delete, not the password change.
    ''' </summary>
    <Fact>
    Public Sub TreeMenus_ActOnTheRightClickedNode()
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim tnOutput As TreeNode = HardwareFixture.fnSelectNode("Kontroler HW").Nodes("FO").Nodes(gdtFO.Select("Controller = " & intController & " AND FO = 2")(0)("RedBr").ToString)
        frmM.tvSystem.SelectedNode = tnOutput.Parent
        Dim intFrom As Integer = fx.fnLines()
        subRightClick(frmM.tvSystem, tnOutput)
        VideoAndEventsTests.subClick(frmM.cmsFreeOutput, frmM.tsmiOutputON)
        Assert.NotNull(fx.fnStandInGot("100101001 command 64 data 2 answer 255", intFrom))

        Dim tnOperator As TreeNode = frmM.tvUsers.Nodes("Operators").Nodes.Cast(Of TreeNode).First(Function(tn) tn.Text = "WebServer")
        frmM.tvUsers.SelectedNode = tnOperator.Parent
        subRightClick(frmM.tvUsers, tnOperator)
        Assert.Equal({True, False}, {frmM.tsmiDeleteOperator.Visible, frmM.tsmiChangeOperatorPassword.Visible})
        frmM.cmsOperator.Close()
    End Sub

    ''' <summary>A right click on a tree node as Mono gives it: the button goes down, then the tree opens the node's menu (WM_CONTEXTMENU at the mouse).</summary>
    Private Shared Sub subRightClick(ByVal tv As TreeView, ByVal tn As TreeNode)
        tn.EnsureVisible()
        Dim pt As New Point(tn.Bounds.X + tn.Bounds.Width \ 2, tn.Bounds.Y + tn.Bounds.Height \ 2)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tv, {New MouseEventArgs(MouseButtons.Right, 1, pt.X, pt.Y, 0)})
        Dim ptScreen As Point = tv.PointToScreen(pt)
        GetType(TreeView).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tv, {Message.Create(tv.Handle, &H7B, tv.Handle, New IntPtr(ptScreen.Y << 16 Or ptScreen.X))})
    End Sub

    ''' <summary>
    ''' Door and output commands from hardware toolbar buttons reach the button's own device, from the strip and
    ''' from its overflow (the strip's ItemClicked does not come there): output 1 on (6/64) from the strip, then
    ''' door 2 open (3/12) and output 2 off (6/65) from the overflow.
    ''' </summary>
    <Fact>
    Public Sub ToolbarButtons_CommandTheirOwnDevice_AlsoFromTheOverflow()
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim fnButton = Function(dt As DataTable, strNumber As String, intType As Integer, blnOverflow As Boolean) As ToolStripButtonHardware
                           Dim intRedBr As Integer = CInt(dt.Select("Controller = " & intController & " AND " & strNumber)(0)("RedBr"))
                           Dim btn As New ToolStripButtonHardware("tsbh_" & intType & "_" & intRedBr, intType, intRedBr) With {.Overflow = If(blnOverflow, ToolStripItemOverflow.Always, ToolStripItemOverflow.Never)}
                           frmM.subAddButtonInToolstrip(btn, frmM.tsBottom)
                           Return btn
                       End Function
        Dim jobs = {Tuple.Create(fnButton(gdtFO, "FO = 1", TreeHardware.OutputNode, False), frmM.tsmiOutputONFromToolbar, "64 data 1"),
                    Tuple.Create(fnButton(gdtDoors, "Door = 2", TreeHardware.DoorNode, True), frmM.tsmiDoorOpenFromToolstrip, "50 data 2"),
                    Tuple.Create(fnButton(gdtFO, "FO = 2", TreeHardware.OutputNode, True), frmM.tsmiOutputOFFFromToolbar, "65 data 2")}
        Try
            For Each job In jobs
                Dim intFrom As Integer = fx.fnLines()
                Dim blnOverflow As Boolean = job.Item1.Overflow = ToolStripItemOverflow.Always
                ' the overflow is opened where it is not open still (Mono leaves it open after a command from it)
                If blnOverflow AndAlso Not frmM.tsBottom.OverflowButton.DropDown.Visible Then VideoAndEventsTests.subClick(frmM.tsBottom, frmM.tsBottom.OverflowButton)
                VideoAndEventsTests.subClick(If(blnOverflow, frmM.tsBottom.OverflowButton.DropDown, frmM.tsBottom), job.Item1)
                VideoAndEventsTests.subClick(job.Item1.DropDown, job.Item2)
                Assert.NotNull(fx.fnStandInGot("100101001 command " & job.Item3 & " answer 255", intFrom))
            Next
        Finally
            For Each job In jobs
                frmM.tsBottom.Items.Remove(job.Item1) : frmM.listToolstripButtonsHardware.Remove(job.Item1)
            Next
            frmM.tsBottom.OverflowButton.DropDown.Close()
        End Try
    End Sub

    ''' <summary>
    ''' An operator's "not controlled" door 2 and output 2 (glistNoControlDoors/glistNoControlOutpus, read at login):
    ''' their tree and toolbar menus offer none of the door's or output's commands, while door 1 and output 1, opened before and
    ''' after them, offer all of them (every opening follows the lists and the operator's rights).
    ''' </summary>
    <Fact>
    Public Sub NoControlDoorAndOutput_MenusOfferNoCommands()
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim tnC As TreeNode = HardwareFixture.fnSelectNode("Kontroler HW")
        Dim fnRedBr = Function(dt As DataTable, strNumber As String) CInt(dt.Select("Controller = " & intController & " AND " & strNumber)(0)("RedBr"))
        glistNoControlDoors.Add(fnRedBr(gdtDoors, "Door = 2")) : glistNoControlOutpus.Add(fnRedBr(gdtFO, "FO = 2"))
        Try
            For Each intNumber In {1, 2, 1}
                For Each blnDoor In {True, False}
                    Dim intRedBr As Integer = fnRedBr(If(blnDoor, gdtDoors, gdtFO), If(blnDoor, "Door = ", "FO = ") & intNumber)
                    Dim cms As ContextMenuStrip = If(blnDoor, frmM.cmsDoorItem, frmM.cmsFreeOutput)
                    subRightClick(frmM.tvSystem, If(blnDoor, tnC, tnC.Nodes("FO")).Nodes(intRedBr.ToString))
                    Dim listOffered As List(Of Boolean) = If(blnDoor, {frmM.tsmiDoorItemOpen, frmM.tsmiDoorItemLock, frmM.tsmiDoorItemUnlock},
                        {frmM.tsmiFreeOutputEnable, frmM.tsmiFreeOutputDisable, frmM.tsmiFreeOutputActivate, frmM.tsmiOutputON, frmM.tsmiOutputOFF}).Select(Function(t) t.Available).ToList
                    cms.Close()
                    Dim btn As New ToolStripButtonHardware("tsbh_" & If(blnDoor, TreeHardware.DoorNode, TreeHardware.OutputNode) & "_" & intRedBr, If(blnDoor, TreeHardware.DoorNode, TreeHardware.OutputNode), intRedBr)
                    frmM.subAddButtonInToolstrip(btn, frmM.tsLeft)
                    VideoAndEventsTests.subClick(frmM.tsLeft, btn)
                    listOffered.AddRange(If(blnDoor, {frmM.tsmiDoorOpenFromToolstrip, frmM.tsmiDoorLockFromToolstrip, frmM.tsmiDoorUnlockFromToolstrip},
                        {frmM.tsmiOutputEnableFromToolbar, frmM.tsmiOutputDisableFromToolbar, frmM.tsmiOutputActivateFromToolbar, frmM.tsmiOutputONFromToolbar, frmM.tsmiOutputOFFFromToolbar}).Select(Function(t) t.Available))
                    btn.DropDown.Close()
                    frmM.tsLeft.Items.Remove(btn) : frmM.listToolstripButtonsHardware.Remove(btn)
                    Assert.True(listOffered.All(Function(b) b = (intNumber = 1)), If(blnDoor, "door ", "output ") & intNumber & ": " & String.Join(" ", listOffered))
                Next
            Next
        Finally
            glistNoControlDoors.Clear() : glistNoControlOutpus.Clear()
        End Try
    End Sub

    Private Function fnLiveEvent(ByVal strText As String) As Boolean
        Return gdtLiveEvents.Rows.Cast(Of DataRow).Any(Function(r) r("colEvent").ToString.Contains(strText))
    End Function

    ''' <summary>
    ''' Controller commands from its tree menu: set time (2/9), set counter through frmSetCounter
    ''' (2/&amp;H85, confirmed) and get counter (2/134), whose answer shows the value in the live events.
    ''' </summary>
    <Fact>
    Public Sub ControllerCommands_TimeAndCounter()
        HardwareFixture.fnSelectNode("Kontroler HW")
        Dim intFrom As Integer = fx.fnLines()
        subMenu("tsmiControllerSetTime_Click", "tsmiControllerSetTime")
        Assert.NotNull(fx.fnStandInGot("100101001 command 90 data " & Now.Day.ToString, intFrom))

        subMenu("tsmiSetCounter_Click", "tsmiSetCounter")
        Dim frmC As frmSetCounter = Application.OpenForms.OfType(Of frmSetCounter).Single
        frmC.txtCounter.Text = "512"
        intFrom = fx.fnLines()
        frmC.btnSetCounter.PerformClick()
        Assert.NotNull(fx.fnStandInGot("100101001 command 78 data 0 2 answer 255", intFrom))
        frmC.Close()

        subMenu("tsmiGetCounter_Click", "tsmiGetCounter")
        Assert.True(HardwareFixture.fnWait(Function() fnLiveEvent(AlveZo.My.Resources.GetCounter & " - 512"), 20), String.Join(" | ", fx.listNotices))
    End Sub

    ''' <summary>
    ''' The site (added from the Sites menu, 50/1, stored) raises and resets fire from its menu
    ''' (50/91, 50/92): the server logs it and the site node shows Fire and then Site again (in Free
    ''' mode no controller has global fire on, so none is sent the request); the muster report
    ''' opens from the same menu.
    ''' </summary>
    <Fact>
    Public Sub Site_FireOnOff_AndMusterReport()
        Assert.Equal(0L, CLng(fx.fnStored("SELECT GlobalFire FROM Sites WHERE Name = 'Site HW'")))
        Dim strSite As String = gdtSites.Select("Name = 'Site HW'")(0)("RedBr").ToString
        Assert.Equal(strSite, gdtControlers.Select("Name = 'Kontroler HW'")(0)("Site").ToString)
        Dim tnSite As TreeNode = HardwareFixture.fnSelectNode("Site HW")
        subMenu("RiseFireAlarmToolStripMenuItem_Click", "tsmiRiseSiteFire")
        Assert.True(HardwareFixture.fnWait(Function() tnSite.ImageKey = "Fire", 20))
        Assert.True(fx.Server.WaitForSystemEvent(50004))
        HardwareFixture.fnSelectNode("Site HW")
        subMenu("ResetFireAlarmToolStripMenuItem_Click", "tsmiResetSiteFire")
        Assert.True(HardwareFixture.fnWait(Function() tnSite.ImageKey = "Site", 20))

        HardwareFixture.fnSelectNode("Site HW")
        subMenu("MusterReportToolStripMenuItem_Click", "tsmiMuster")
        Dim frmD As frmMusterReportDialog = Application.OpenForms.OfType(Of frmMusterReportDialog).Single
        frmD.btnCreate.PerformClick()
        Dim frmR As frmMusterReport = Application.OpenForms.OfType(Of frmMusterReport).Single
        Assert.Equal(gdtUsers.Select("FCard IN (0, 86)").Length, frmR.dgvMuster.Rows.Count)
        frmR.Close()
    End Sub

    ''' <summary>A scheduled task added in frmTasks (Tools menu, 223/1): stored and listed.</summary>
    <Fact>
    Public Sub Tasks_Add()
        subMenu("tsmiTASettings_Click", "tsmiScheduled_Tasks")
        Dim frmT As frmTasks = AlveZo.My.MyProject.Forms.frmTasks
        Assert.True(HardwareFixture.fnWait(Function() frmT.Visible, 20))
        frmT.btnAdd.PerformClick()
        frmT.txtName.Text = "Zadaca HW"
        frmT.btnChange.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() gdtTasks.Select("Name = 'Zadaca HW'").Any, 20), String.Join(" ", glistMessageForServer.Take(3)) & " [" & frmT.cbTask.Text & "|" & frmT.cbRepeat.Text & "|" & frmT.cbHour.Text & "|" & frmT.btnChange.Text & "] " & String.Join(" | ", fx.listNotices) & " || " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(6).Select(Function(r) String.Join(";", r.ItemArray.Skip(2).Take(2)))))
        Assert.Equal(1L, CLng(fx.fnStored("SELECT Tip FROM Tasks WHERE Name = 'Zadaca HW'")))
        Assert.True(HardwareFixture.fnWait(Function() frmT.dgvTasks.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells(0).Value) = "Zadaca HW"), 5))
        frmT.Close()
    End Sub

    ''' <summary>
    ''' A report task, stored with the second of two saved reports, shows that report when it is opened again;
    ''' the reopened screen shows the task of the row it selects without a click.
    ''' </summary>
    <Fact>
    Public Sub Tasks_ReportShownOnReopening()
        For Each intReport In {76, 77}
            Dim rowR As DataRow = gdtReports.NewRow : rowR("RedBr") = intReport : rowR("Name") = "Report " & intReport : gdtReports.Rows.Add(rowR)
        Next
        subMenu("tsmiTASettings_Click", "tsmiScheduled_Tasks")
        Dim frmT As frmTasks = AlveZo.My.MyProject.Forms.frmTasks
        frmT.btnAdd.PerformClick()
        frmT.txtName.Text = "Report task HW" : frmT.cbTask.Text = AlveZo.My.Resources.Tasks3 : frmT.cbReport.Text = "Report 77"
        frmT.btnChange.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() gdtTasks.Select("Name = 'Report task HW' AND Report = 77").Any, 20))
        frmT.Close()
        subMenu("tsmiTASettings_Click", "tsmiScheduled_Tasks")
        frmT = AlveZo.My.MyProject.Forms.frmTasks
        Assert.Equal(CStr(frmT.dgvTasks.CurrentRow.Cells(0).Value), frmT.txtName.Text)
        frmT.dgvTasks.CurrentCell = Nothing
        frmT.dgvTasks.CurrentCell = frmT.dgvTasks.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "Report task HW").Cells(0)
        Assert.Equal("Report 77", frmT.cbReport.Text)
        frmT.Close()
    End Sub

    ''' <summary>Pending updates (224/53 from the Tools menu): the server's count arrives in the list.</summary>
    <Fact>
    Public Sub PendingUpdates_Shown()
        subMenu("tsmiServerTasks_Click", "tsmiPendingUpdates")
        Dim frmP As frmPendingUpdates = AlveZo.My.MyProject.Forms.frmPendingUpdates
        Assert.True(HardwareFixture.fnWait(Function() frmP.dgvPendingUpdates.Rows.Count > 0, 20))
        Assert.Equal(AlveZo.My.Resources.TotalPendingUpdates, frmP.dgvPendingUpdates(0, 0).Value)
        frmP.Close()
    End Sub

    ''' <summary>
    ''' Readers memory status from the main menu (frmReadersMemory, 4/49 for all readers): the
    ''' server's answer ends the wait and fills the list (no biometric reader here: empty).
    ''' </summary>
    <Fact>
    Public Sub ReadersMemory_AnswerEndsTheWait()
        subMenu("tsmiMemoryStatusMainMenu_Click", "tsmiMemoryStatusMainMenu")
        Dim frmR As frmReadersMemory = AlveZo.My.MyProject.Forms.frmReadersMemory
        frmR.btnRead.PerformClick()
        Assert.True(frmR.lblTimeOut.Visible)
        Assert.True(HardwareFixture.fnWait(Function() CStr(frmR.lblTimeOut.Tag) = "Stopped", 20))
        Assert.True(HardwareFixture.fnWait(Function() frmR.btnRead.Enabled, 5))
        Assert.Equal(0, frmR.dgvReaders.Rows.Count)
        frmR.Close()
    End Sub

    ''' <summary>
    ''' Door, input and output renamed from their tree nodes' Properties (frmDoor 3/2, frmFI 5/2,
    ''' frmFO 6/2): the server stores each name.
    ''' </summary>
    <Fact>
    Public Sub DoorInputOutput_EditFromTree()
        For Each job In {({"Doors", "Door", "tsmiDoorItemProperties_Click", "tsmiDoorItemProperties", "Vrata HW"}), ({"FI", "FI", "tsmiFreeInputProperties_Click", "tsmiFreeInputProperties", "Vlez HW"}),
                         ({"FO", "FO", "tsmiFreeOutputProperties_Click", "tsmiFreeOutputProperties", "Izlez HW"})}
            Dim dt As DataTable = If(job(0) = "Doors", gdtDoors, If(job(0) = "FI", gdtFI, gdtFO))
            Dim intRedBr As Integer = fnSelect(dt, job(1))
            subMenu(job(2), job(3))
            Dim frm As Form = Nothing
            Assert.True(HardwareFixture.fnWait(Function()
                                                   frm = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Name = If(job(0) = "Doors", "frmDoor", "frm" & job(0)) AndAlso f.Visible)
                                                   Return frm IsNot Nothing
                                               End Function, 20), job(0))
            CType(frm.Controls.Find("txtName", True)(0), TextBox).Text = job(4)
            CType(frm.Controls.Find("btnChange", True)(0), Button).PerformClick()
            Assert.True(HardwareFixture.fnWait(Function() job(4).Equals(fx.fnStored("SELECT Name FROM " & job(0) & " WHERE RedBr = ?", intRedBr)), 20), job(0) & " " & String.Join(" | ", fx.listNotices))
            If frm.Visible Then frm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Reload users from the controller's tree menu asks Yes or No (a question given no buttons offered OK
    ''' alone, and the command ran only on Yes): on Yes the server sends the controller its users again.
    ''' </summary>
    <Fact>
    Public Sub ReloadUsers_OnYes_UploadsTheUsers()
        If Not gdtUsers.Select("Name = 'Reload HW'").Any Then
            Dim frm As New frmUsers(0, Nothing, Nothing)
            frm.Show()
            Try
                subAddUser(frm, "Reload HW", "4323", 0)
                Assert.NotNull(fx.fnStandInGot("100101001 command 70 data 227 16 0 0", 0))
            Finally
                frm.Close()
            End Try
        End If
        Dim intFrom As Integer = fx.fnLines()
        HardwareFixture.fnSelectNode("Kontroler HW")
        subMenu("tsmiReloadKeys_Click", "tsmiReloadKeys")
        Assert.NotNull(fx.fnStandInGot("100101001 command 70 data 227 16 0 0", intFrom))
    End Sub

    ''' <summary>
    ''' Hardware toolbar: door 1, reader 1 and output 1 of the controller dropped from the tree stand whole, a word
    ''' a line under the image, side by side on the bottom strip and one under another on the left and the right strip
    ''' (under Mono the bottom strip stayed one line high: each showed only its last line, "100101001"; the side strips
    ''' laid them side by side, the first filling the strip, the others in its overflow).
    ''' </summary>
    <Fact>
    Public Sub ToolbarButtons_ShowTheirWholeNames()
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim tnC As TreeNode = HardwareFixture.fnSelectNode("Kontroler HW")
        Dim fnWhole = Function(b As ToolStripButtonHardware) b.Placement = ToolStripItemPlacement.Main AndAlso b.Width >= b.GetPreferredSize(Size.Empty).Width AndAlso b.Height >= b.GetPreferredSize(Size.Empty).Height
        For Each ts As ToolStrip In {frmM.tsBottom, frmM.tsLeft, frmM.tsRight}
            Dim listB As New List(Of ToolStripButtonHardware)
            Try
                For Each job In {Tuple.Create(gdtDoors, "Door", TreeHardware.DoorNode), Tuple.Create(gdtReaders, "Door", TreeHardware.ReaderNode), Tuple.Create(gdtFO, "FO", TreeHardware.OutputNode)}
                    Dim strRedBr As String = job.Item1.Select("Controller = " & intController & " AND " & job.Item2 & " = 1")(0)("RedBr").ToString
                    Dim tn As TreeNodeHardware = tnC.Nodes.Find(strRedBr, True).OfType(Of TreeNodeHardware).First(Function(n) n.NodeType = job.Item3)
                    Dim item As New frmMain.ItemDraged With {.ItemType = tn.NodeType, .ItemRedBr = tn.RedBr, .ItemText = tn.Text, .ItemImageKey = tn.ImageKey}
                    GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ts, {New DragEventArgs(New DataObject(item), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                    listB.Add(ts.Items.OfType(Of ToolStripButtonHardware).Single(Function(b) b.RedBr = tn.RedBr AndAlso b.ButtonType = tn.NodeType))
                Next
                Assert.True(HardwareFixture.fnWait(Function() listB.All(fnWhole) AndAlso listB.Skip(1).Zip(listB, Function(b, p) If(ts Is frmM.tsBottom, b.Bounds.Left >= p.Bounds.Right, b.Bounds.Top >= p.Bounds.Bottom)).All(Function(blnNext) blnNext), 10),
                            ts.Name & ": " & String.Join(" | ", listB.Select(Function(b) b.Text.Replace(vbCrLf, " ") & " " & b.Placement.ToString & b.Bounds.ToString & " " & b.GetPreferredSize(Size.Empty).ToString)))
            Finally
                For Each btn In listB
                    ts.Items.Remove(btn) : frmM.listToolstripButtonsHardware.Remove(btn)
                Next
                frmM.subSaveToolbars()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Renew access from frmUsers (115/2 with the user's RedBr and access level only): the
    ''' server uploads the user again to the controller (ID 4321 = 225 16 0 0).
    ''' </summary>
    <Fact>
    Public Sub Users_RenewAccess_UploadsTheUserAgain()
        Dim frm As New frmUsers(0, Nothing, Nothing)
        frm.Show()
        Try
            subAddUser(frm, "Renew HW", "4321", 0)
            Assert.NotNull(fx.fnStandInGot("100101001 command 70 data 225 16 0 0", 0))
            Dim intFrom As Integer = fx.fnLines()
            frm.btnRenewAccess.PerformClick()
            Assert.NotNull(fx.fnStandInGot("100101001 command 70 data 225 16 0 0", intFrom))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>A user added in frmUsers (New, name, ID and its type, New: 115/1), stored by the server and selected in the list.</summary>
    Friend Sub subAddUser(ByVal frm As frmUsers, ByVal strName As String, ByVal strID As String, ByVal bytIDType As Byte)
        Assert.True(HardwareFixture.fnWait(Function() frm.Visible, 20))
        frm.btnNew.PerformClick()
        frm.txtName.Text = strName
        frm.txtID.Text = strID
        frm.cbIDType.SelectedValue = bytIDType
        frm.btnNew.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() gdtUsers.Select("Name = '" & strName & "'").Any, 90), String.Join(" | ", fx.listNotices))
        For Each dgvRow As DataGridViewRow In frm.dgvUsers.Rows
            If dgvRow.Cells(0).Value.ToString = strName Then frm.dgvUsers.CurrentCell = dgvRow.Cells(0)
        Next
        Assert.True(HardwareFixture.fnWait(Function() frm.txtName.Text = strName, 20), frm.txtName.Text)
    End Sub

    ''' <summary>
    ''' What the site and task screens refuse before sending: a site name another site has (the
    ''' form closes, nothing sent), a task name another task has (notice, nothing sent); the
    ''' counter box takes digits only.
    ''' </summary>
    <Fact>
    Public Sub Rules_DuplicateNamesAndCounterDigits()
        HardwareFixture.fnSelectNode(AlveZo.My.MyProject.Forms.frmMain.tvSystem.Nodes("Sites").Text)
        subMenu("tsmiSiteAddSite_Click", "tsmiSiteAddSite")
        Dim frmS As frmSite = Application.OpenForms.OfType(Of frmSite).Single
        frmS.txtName.Text = "Site HW"
        glistMessageForServer.Clear()
        frmS.btnNew.PerformClick()
        Assert.Empty(glistMessageForServer)
        Assert.False(frmS.Visible)

        If Not gdtTasks.Select("Name = 'Zadaca HW'").Any Then Tasks_Add()
        Dim frmT As frmTasks = AlveZo.My.MyProject.Forms.frmTasks
        frmT.Show()
        Assert.True(HardwareFixture.fnWait(Function() frmT.Visible, 20))
        frmT.btnAdd.PerformClick()
        frmT.txtName.Text = "Zadaca HW"
        glistMessageForServer.Clear()
        frmT.btnChange.PerformClick()
        Assert.Empty(glistMessageForServer)
        Assert.True(HardwareFixture.fnWait(Function() fx.listNotices.Any(Function(n) n.Contains(AlveZo.My.Resources.DuplicateTaskName)), 5))
        frmT.Close()

        Dim frmC As New frmSetCounter(intController)
        Dim eA As New KeyPressEventArgs("a"c)
        Dim e5 As New KeyPressEventArgs("5"c)
        Dim mi = GetType(frmSetCounter).GetMethod("txtCounter_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
        mi.Invoke(frmC, {frmC.txtCounter, eA})
        mi.Invoke(frmC, {frmC.txtCounter, e5})
        Assert.True(eA.Handled)
        Assert.False(e5.Handled)
        frmC.Dispose()
    End Sub

End Class
