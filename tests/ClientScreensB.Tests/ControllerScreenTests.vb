Imports Xunit
Imports AlveZo

''' <summary>
''' Portals and controllers through the screens as the system tree's menus open them, with the client logged in
''' to the real server: what each screen sends and what the server stores. Needs a display (Xvfb).
''' </summary>
<Collection("Hardware")>
Public Class ControllerScreenTests

    Private ReadOnly fx As HardwareFixture

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
    End Sub

    Friend Shared Function fnPump(ByVal fnDone As Func(Of Boolean)) As Boolean
        Return HardwareFixture.fnWait(fnDone, 20)
    End Function

    ''' <summary>The client's notices and last events, shown when a wait fails.</summary>
    Private Function fnDiag() As String
        Return "controller columns " & gdtControlers.Columns.Count & " portals " & gdtPortals.Rows.Count & "/" & glistPortals.Count & " tree " & AlveZo.My.MyProject.Forms.frmMain.tvSystem.Nodes("Portals").Nodes.Count & " | " & String.Join(" | ", fx.listNotices) & " || " & String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(6).Select(Function(r) String.Join(";", r.ItemArray.Take(4))))
    End Function

    Friend Shared Sub subAddPortal(ByVal strName As String, Optional ByVal intPort As Integer = 0)
        If glistPortals.Any(Function(p) p.Name = strName) Then Return
        HardwareFixture.fnSelectNode(AlveZo.My.MyProject.Forms.frmMain.tvSystem.Nodes(0).Text)
        gblnNew = True
        Dim frm = AlveZo.My.MyProject.Forms.frmPortal
        frm.Show()
        Assert.True(fnPump(Function() frm.Visible))
        frm.txtName.Text = strName
        frm.txtIP.Text = "127.0.0.1"
        frm.txtIPPort.Text = If(intPort = 0, 4001 + glistPortals.Count, intPort).ToString
        frm.btnNew.PerformClick()
        Assert.True(fnPump(Function() glistPortals.Any(Function(p) p.Name = strName) AndAlso HardwareFixture.fnSelectNode(strName) IsNot Nothing))
    End Sub

    Friend Shared Function fnAddController(ByVal strName As String, ByVal strSerial As String, Optional ByVal strPortal As String = "Portal B") As frmEWS
        If strPortal = "Portal B" Then subAddPortal("Portal B")
        Assert.NotNull(HardwareFixture.fnSelectNode(strPortal))
        Dim frm As New frmEWS(True, strSerial)
        frm.Show()
        Assert.True(fnPump(Function() frm.Visible AndAlso frm.dgvTZ.Rows.Count > 0))
        frm.txtName.Text = strName
        glistMessageForServer.Clear()
        frm.btnChange.PerformClick()
        Return frm
    End Function

    ''' <summary>
    ''' A controller added under a portal from a searched serial (2/1 with the default time zones
    ''' and holidays) and then edited (2/2: name, a time zone, a holiday, APB timeout, counter
    ''' threshold): the server stores each.
    ''' </summary>
    <Fact>
    Public Sub Controller_AddAndEdit()
        fnAddController("Kontroler B", "01-02-03-123")
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler B'").Any), fnDiag())
        Assert.Equal(10203123L, CLng(fx.fnStored("SELECT Serial FROM Controllers WHERE Name = 'Kontroler B'")))
        Assert.StartsWith(AlveZo.My.Resources.TimeZone & "1,00:00,23:59,255,", CStr(fx.fnStored("SELECT TZ FROM Controllers WHERE Name = 'Kontroler B'")))

        Assert.True(fnPump(Function() HardwareFixture.fnSelectNode("Kontroler B") IsNot Nothing), fnDiag())
        Dim frmE As New frmEWS(False, Nothing)
        frmE.Show()
        Assert.True(fnPump(Function() frmE.Visible AndAlso frmE.txtName.Text = "Kontroler B"), frmE.txtName.Text)
        frmE.txtName.Text = "Kontroler B2"
        frmE.dgvTZ(1, 0).Value = "Rabotno"
        frmE.dgvHolidays(1, 0).Value = "Nova godina"
        frmE.txtTimeout1.Text = "45"
        frmE.txtCounterTreshold.Text = "12"
        frmE.btnChange.PerformClick()
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler B2'").Any), fnDiag())
        Assert.StartsWith("Rabotno,", CStr(fx.fnStored("SELECT TZ FROM Controllers WHERE Name = 'Kontroler B2'")))
        Assert.StartsWith("Nova godina,", CStr(fx.fnStored("SELECT Holidays FROM Controllers WHERE Name = 'Kontroler B2'")))
        Assert.Equal(45L, CLng(fx.fnStored("SELECT APB1Timeout FROM Controllers WHERE Name = 'Kontroler B2'")))
        Assert.Equal(12L, CLng(fx.fnStored("SELECT CounterThreshold FROM Controllers WHERE Name = 'Kontroler B2'")))
    End Sub

    ''' <summary>
    ''' What the controller screen refuses before sending anything: a name or serial another
    ''' controller has, a malformed serial, a holiday range across years; the form stays open.
    ''' </summary>
    <Fact>
    Public Sub Controller_RulesRefuse()
        fnAddController("Kontroler R", "02-03-04-005")
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler R'").Any), fnDiag())

        Dim frm As frmEWS = fnAddController("Kontroler R", "02-03-04-006")
        Assert.Empty(glistMessageForServer)
        Assert.True(frm.Visible)

        frm.txtName.Text = "Kontroler S"
        frm.txtSerial.Text = "020304005"
        frm.btnChange.PerformClick()
        Assert.Empty(glistMessageForServer)

        frm.txtSerial.Text = "991304006"
        frm.btnChange.PerformClick()
        Assert.Empty(glistMessageForServer)

        frm.txtSerial.Text = "020304006"
        frm.dgvHR("colHRStart", 0).Value = New Date(2025, 12, 30)
        frm.dgvHR("colHREnd", 0).Value = New Date(2026, 1, 2)
        frm.btnChange.PerformClick()
        Assert.Empty(glistMessageForServer)
        Assert.Same(frm.tabHolidays, frm.tabEWS.SelectedTab)
        Assert.True(fnPump(Function() fx.listNotices.Any(Function(n) n.Contains(AlveZo.My.Resources.RangeHolidayError))), fnDiag())

        frm.dgvHR("colHREnd", 0).Value = New Date(2025, 12, 31)
        frm.btnChange.PerformClick()
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler S'").Any), fnDiag())
        Assert.Contains("12/30/2025,12/31/2025", CStr(fx.fnStored("SELECT Holidays FROM Controllers WHERE Name = 'Kontroler S'")))
    End Sub

    ''' <summary>
    ''' Delete controller from its tree menu asks Yes or No twice (questions given no buttons offered OK alone,
    ''' and the delete ran only on Yes): on Yes to both the server deletes it (2/3) and the client drops it.
    ''' </summary>
    <Fact>
    Public Sub Controller_DeletedOnYesTwice()
        Dim frm As frmEWS = fnAddController("Kontroler Del", "03-04-05-007")
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler Del'").Any AndAlso HardwareFixture.fnSelectNode("Kontroler Del") IsNot Nothing), fnDiag())
        If frm.Visible Then frm.Close()
        HardwareCommandTests.subMenu("tsmiControlerDelete_Click", "tsmiControlerDelete")
        Assert.True(fnPump(Function() Not gdtControlers.Select("Name = 'Kontroler Del'").Any AndAlso CLng(fx.fnStored("SELECT COUNT(*) FROM Controllers WHERE Name = 'Kontroler Del'")) = 0), fnDiag())
    End Sub

    ''' <summary>
    ''' Copy settings from the controller's tree menu: the time zones of one controller sent to
    ''' another ticked in the list (2/2 with only TZ filled); the server stores them there.
    ''' </summary>
    <Fact>
    Public Sub Controller_CopyTimeZones()
        fnAddController("Kontroler C1", "03-04-05-001")
        fnAddController("Kontroler C2", "03-04-05-002")
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler C2'").Any AndAlso HardwareFixture.fnSelectNode("Kontroler C1") IsNot Nothing), fnDiag())
        Dim frmE As New frmEWS(False, Nothing)
        frmE.Show()
        Assert.True(fnPump(Function() frmE.Visible AndAlso frmE.txtName.Text = "Kontroler C1"), frmE.txtName.Text)
        frmE.dgvTZ(1, 1).Value = "Smena"
        frmE.btnChange.PerformClick()
        Assert.True(fnPump(Function() CStr(gdtControlers.Select("Name = 'Kontroler C1'")(0)("TZName2")) = "Smena"), fnDiag())

        HardwareFixture.fnSelectNode("Kontroler C1")
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        GetType(frmMain).GetMethod("tsmiCopySettingsToOtherControllers_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmM, {Nothing, EventArgs.Empty})
        Dim frmC As frmCopyTZandHolidays = Application.OpenForms.OfType(Of frmCopyTZandHolidays).Single
        For Each tn As TreeNode In frmC.tvControllers.Nodes
            For Each tnC As TreeNode In tn.Nodes
                tnC.Checked = (tnC.Text = "Kontroler C2")
            Next
        Next
        frmC.chkTZ.Checked = True
        frmC.chkHolidays.Checked = False
        frmC.btnSave.PerformClick()
        Assert.True(fnPump(Function() "Smena".Equals(CStr(fx.fnStored("SELECT TZ FROM Controllers WHERE Name = 'Kontroler C2'")).Split(","c)(4))), fnDiag())
        Assert.Equal(30405002L, CLng(fx.fnStored("SELECT Serial FROM Controllers WHERE Name = 'Kontroler C2'")))
    End Sub

    ''' <summary>
    ''' A time zone's Begin cell edited in its time picker, as a double-click opens it (Mono's text box
    ''' cell must not take the picker's place): the new time is stored.
    ''' </summary>
    <Fact>
    Public Sub Controller_TimeZoneEditedInPicker()
        fnAddController("Kontroler T", "05-06-07-001")
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler T'").Any), fnDiag())
        Assert.True(fnPump(Function() HardwareFixture.fnSelectNode("Kontroler T") IsNot Nothing), fnDiag())
        Dim frmE As New frmEWS(False, Nothing)
        frmE.Show()
        Dim ctlTab As Control = frmE.dgvTZ
        Do Until TypeOf ctlTab Is TabPage : ctlTab = ctlTab.Parent : Loop
        CType(ctlTab.Parent, TabControl).SelectedTab = CType(ctlTab, TabPage)
        Assert.True(fnPump(Function() frmE.dgvTZ.Visible AndAlso frmE.dgvTZ.Rows.Count > 0))
        frmE.dgvTZ.CurrentCell = frmE.dgvTZ(2, 0)
        Assert.True(frmE.dgvTZ.BeginEdit(True))
        Dim dtp As DateTimePickerEditingControl = Assert.IsType(Of DateTimePickerEditingControl)(frmE.dgvTZ.EditingControl)
        dtp.Value = dtp.Value.Date.AddHours(8.5)
        Assert.True(frmE.dgvTZ.EndEdit())
        frmE.btnChange.PerformClick()
        Assert.True(fnPump(Function() CStr(fx.fnStored("SELECT TZ FROM Controllers WHERE Name = 'Kontroler T'")).Contains(",08:30,23:59,")), fnDiag())
    End Sub

    ''' <summary>
    ''' The reader types Info.txt lists reach the reader screen: a Gen2 type offers the Gen2 setup button,
    ''' a biometric type the biometric tab.
    ''' </summary>
    <Fact>
    Public Sub Reader_Gen2AndBiometricTypes()
        fnAddController("Kontroler G", "04-05-06-002")
        Dim tnReader As TreeNode = Nothing
        Assert.True(fnPump(Function()
                               Dim tnController As TreeNode = HardwareFixture.fnSelectNode("Kontroler G")
                               If tnController Is Nothing Then Return False
                               tnReader = tnController.Nodes.Cast(Of TreeNode).SelectMany(Function(tn) tn.Nodes.Cast(Of TreeNode)).FirstOrDefault
                               Return tnReader IsNot Nothing
                           End Function), fnDiag())
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        frmM.tvSystem.SelectedNode = tnReader
        GetType(frmMain).GetMethod("tsmiReaderItemProperties_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmM, {Nothing, EventArgs.Empty})
        Dim frmR As frmReader = AlveZo.My.MyProject.Forms.frmReader
        Try
            Assert.True(fnPump(Function() frmR.Visible AndAlso frmR.cbType.Items.Count > 0))
            frmR.cbType.SelectedValue = 52
            Assert.Equal(52, CInt(frmR.cbType.SelectedValue))
            Assert.True(frmR.btnConfigGen2Reader.Visible)
            frmR.cbType.SelectedValue = 3
            Assert.Equal(3, CInt(frmR.cbType.SelectedValue))
            Assert.NotNull(frmR.tabReader.TabPages("tabBiometric"))
        Finally
            frmR.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The reader the server made for a new controller, as a restarted client has it (the row the
    ''' server stored, not the one the add message made), edited from its tree node's Properties
    ''' (frmReader, 4/2 with what changed): it opens with a reader type, the Wiegand format, users
    ''' required and APB reset time, and the server stores the new name. The new door and output
    ''' are stored enabled with their lock and ON times.
    ''' </summary>
    <Fact>
    Public Sub Reader_Edit()
        fnAddController("Kontroler D", "04-05-06-001")
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler D'").Any), fnDiag())
        Dim intController As Integer = CInt(gdtControlers.Select("Name = 'Kontroler D'")(0)("RedBr"))
        Dim tnController As TreeNode = Nothing
        Dim tnReader As TreeNode = Nothing
        Assert.True(fnPump(Function()
                               tnController = HardwareFixture.fnSelectNode("Kontroler D")
                               If tnController Is Nothing Then Return False
                               For Each tnDoor As TreeNode In tnController.Nodes
                                   If tnDoor.Nodes.Count > 0 Then tnReader = tnDoor.Nodes(0) : Return True
                               Next
                               Return False
                           End Function))
        AlveZo.My.MyProject.Forms.frmMain.tvSystem.SelectedNode = tnReader
        Dim intReader As Integer = CInt(tnReader.Name)
        Dim dtStored As New DataTable
        Using da As New Mono.Data.Sqlite.SqliteDataAdapter("SELECT * FROM Readers WHERE RedBr = " & intReader, "Data Source=" & IO.Path.Combine(fx.strServerFolder, "Database", "NSistem.accdb"))
            da.Fill(dtStored)
        End Using
        For Each col As DataColumn In dtStored.Columns
            gdtReaders.Rows.Find(intReader)(col.ColumnName) = dtStored.Rows(0)(col)
        Next

        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        GetType(frmMain).GetMethod("tsmiReaderItemProperties_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmM, {Nothing, EventArgs.Empty})
        Dim frmR As frmReader = AlveZo.My.MyProject.Forms.frmReader
        Assert.True(fnPump(Function() frmR.Visible AndAlso frmR.cbType.Items.Count > 0))
        Assert.Equal({1, 1}, {CInt(frmR.cbType.SelectedValue), CInt(frmR.cbWiegand.SelectedValue)})
        Assert.Equal("1", frmR.cboxUsersRequired.Text)
        Assert.Equal(New Date(2010, 1, 1), frmR.dtpAPB.Value)
        frmR.txtName.Text = "Vlez D"
        frmR.btnChange.PerformClick()
        Assert.True(fnPump(Function() "Vlez D".Equals(fx.fnStored("SELECT Name FROM Readers WHERE RedBr = ?", intReader))), fnDiag())
        Assert.Equal(CLng(intController), CLng(fx.fnStored("SELECT Controller FROM Readers WHERE RedBr = ?", intReader)))
        Assert.Equal("1 3 3", fx.fnStored("SELECT Enable || ' ' || LockTime || ' ' || (SELECT Vreme FROM FO WHERE Controller = ? AND FO = 1) FROM Doors WHERE Controller = ? AND Door = 1", intController, intController))
    End Sub

    ''' <summary>A portal added from the Portals node (frmPortal, 1/1): the server stores it.</summary>
    <Fact>
    Public Sub Portal_Add()
        subAddPortal("Portal P")
        Assert.Equal("127.0.0.1", fx.fnStored("SELECT IP FROM Portals WHERE Name = 'Portal P'"))
        Assert.NotNull(fx.fnStored("SELECT Port FROM Portals WHERE Name = 'Portal P'"))
    End Sub

End Class
