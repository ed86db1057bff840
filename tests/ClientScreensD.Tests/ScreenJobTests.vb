Imports System.Reflection
Imports Xunit

''' <summary>
''' Screen jobs of the client as a user does them, against the running server: the screen made
''' from the cached tables as the main window opens it, its fields filled, its button pressed;
''' the message goes out through the client's own send, the server stores it, and its answer is
''' handed to the client's own handler (frmKomunikacija) as the event loop does.
''' </summary>
<Collection("Screens")>
Public Class ScreenJobTests

    Private ReadOnly s As ScreenSession

    Public Sub New(ByVal session As ScreenSession)
        s = session
        s.Reload()
        gdtHolidaysTA = T(7) : gdtShifts = T(13) : gdtWorkgroups = T(19) : gdtDesktopRType = T(26)
        gdtOperators.PrimaryKey = {gdtOperators.Columns("RedBr")}
        With Main.tvUsers
            .Nodes.Clear()
            .Nodes.Add("Departments", "Departments") : .Nodes.Add("Operators", "Operators") : .Nodes.Add("T_A", "T_A")
            .Nodes("T_A").Nodes.Add("WorkGroups", "WorkGroups") : .Nodes("T_A").Nodes.Add("HolidaysTA", "HolidaysTA")
        End With
        Main.subReadDepartment()
        Main.subReadWorkgroupsAndShifts()
        For Each dr As DataRow In gdtOperators.Rows
            Main.tvUsers.Nodes("Operators").Nodes.Add(dr("RedBr").ToString, dr("Name").ToString)
        Next
        gstrLanguageNumber = "1"
        gstrDBType = gdtSistem.Select("Parameter = 'DBType'").First()("Value1").ToString
    End Sub

    Private Shared ReadOnly Property Main As frmMain
        Get
            Return AlveZo.My.MyProject.Forms.frmMain
        End Get
    End Property

    Private Function T(ByVal bytIndex As Byte) As DataTable
        Dim dt As DataTable = s.Session.GetTable(bytIndex)
        dt.PrimaryKey = {dt.Columns("RedBr")}
        Return dt
    End Function

    Private Function Stored(ByVal strSQL As String, ParamArray arrValues() As Object) As List(Of String)
        Return s.Server.Query(s.NSistem, strSQL, arrValues)
    End Function

    ''' <summary>Hands a server frame to the client's handler, as frmKomunikacija.ReceiveAndSend's dispatcher does.</summary>
    Private Shared Sub Answer(ByVal strHandler As String, ByVal arr As Byte())
        Dim frmK As frmKomunikacija = AlveZo.My.MyProject.Forms.frmKomunikacija
        GetType(frmKomunikacija).GetField("arrEventFromServer", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frmK, arr)
        GetType(frmKomunikacija).GetMethod(strHandler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(frmK, Nothing)
    End Sub

    ''' <summary>The client's last log lines (its handlers log their exceptions there).</summary>
    Private Shared Function Logged() As String
        Return String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(4).Select(Function(r) String.Join(";", r.ItemArray.Skip(1).Take(3))))
    End Function

    ''' <summary>Shows the screen, fills its name box, presses its button and hands the server's answer to the client.</summary>
    Private Sub subSave(ByVal frm As Form, ByVal strName As String, ByVal btn As Button, ByVal bytObject As Byte, ByVal bytAction As Byte, ByVal strHandler As String)
        frm.Show()
        frm.Controls.Find("txtName", True)(0).Text = strName
        btn.PerformClick()
        Answer(strHandler, s.Session.ReceiveEvent(bytObject, bytAction))
    End Sub

    Private Sub subNewOperator(ByVal strName As String)
        gblnNew = True
        Dim frm As New frmOperator
        frm.Show()
        frm.txtPassword.Text = "Gate#Pass1"
        frm.txtPasswordConfirm.Text = "Gate#Pass1"
        subSave(frm, strName, frm.btnNew, 130, 1, "subObrabotiOperator")
    End Sub

    ''' <summary>Nothing went out: the send list was left as cleared.</summary>
    Private Shared Sub NothingSent(ByVal act As Action)
        glistMessageForServer.Clear()
        act()
        Assert.Empty(glistMessageForServer)
    End Sub

    Private Shared Sub Selected(ByVal node As TreeNode)
        Main.tvUsers.SelectedNode = node
    End Sub

    ''' <summary>A department added from the tree, then renamed; the tree follows the server's answers.</summary>
    <Fact>
    Public Sub Department_AddedAndRenamed()
        gblnNew = True
        Dim frm As New frmDepartment
        subSave(frm, "Sales", frm.btnSave, 120, 1, "subObrabotiDepartment")
        Dim strRedBr As String = Stored("SELECT RedBr FROM Department WHERE Name = 'Sales'").Single
        Dim node As TreeNode = Main.tvUsers.Nodes("Departments").Nodes(strRedBr)
        Assert.Equal("Sales", node.Text)

        gblnNew = False
        Selected(node)
        frm = New frmDepartment
        subSave(frm, "Sales EU", frm.btnSave, 120, 2, "subObrabotiDepartment")
        Assert.Equal({"Sales EU"}, Stored("SELECT Name FROM Department WHERE RedBr = ?", CInt(strRedBr)).ToArray)
        Assert.Equal("Sales EU", node.Text)
        Assert.Equal("Sales EU", gdtDepartments.Rows.Find(CInt(strRedBr))("Name").ToString)
    End Sub

    ''' <summary>Department names: required, and not one another department has.</summary>
    <Fact>
    Public Sub Department_NameRequiredAndUnique()
        gdtDepartments.Rows.Add(gdtDepartments.NewRow.ItemArray.Select(Function(o, i) If(i = gdtDepartments.Columns("RedBr").Ordinal, CObj(77), If(i = gdtDepartments.Columns("Name").Ordinal, CObj("Stores"), o))).ToArray)
        gblnNew = True
        Dim frm As New frmDepartment
        frm.Show()
        frm.txtName.Text = ""
        NothingSent(Sub() frm.btnSave.PerformClick())
        frm.txtName.Text = "Stores"
        NothingSent(Sub() frm.btnSave.PerformClick())
        Assert.True(frm.Visible)
        frm.Close()
    End Sub

    ''' <summary>A new operator is stored with its password and shows in the tree.</summary>
    <Fact>
    Public Sub Operator_Added()
        gblnNew = True
        subNewOperator("Guard")
        Dim strRedBr As String = Stored("SELECT RedBr FROM Operators WHERE Name = 'Guard' AND Lozinka = 'Gate#Pass1'").Single
        Assert.Equal("Guard", Main.tvUsers.Nodes("Operators").Nodes(strRedBr).Text)
    End Sub

    ''' <summary>An operator's password: confirmed, strong, and without the name in it; nothing is sent otherwise.</summary>
    <Fact>
    Public Sub Operator_PasswordRules()
        gblnNew = True
        Dim frm As New frmOperator
        frm.Show()
        frm.txtName.Text = "Porter"
        For Each arrPw In {({"Gate#Pass1", "Gate#Pass2"}), ({"weakpass", "weakpass"}), ({"Porter#12", "Porter#12"})}
            frm.txtPassword.Text = arrPw(0)
            frm.txtPasswordConfirm.Text = arrPw(1)
            NothingSent(Sub() frm.btnNew.PerformClick())
        Next
        frm.Close()
    End Sub

    ''' <summary>The logged-in operator's password changed from the weak first one.</summary>
    <Fact>
    Public Sub OperatorPassword_Changed()
        gstrLoginPassword = "admin"
        Dim frm As New frmChangeOperatorPassword
        frm.Show()
        frm.txtCurrentPassword.Text = "wrong"
        NothingSent(Sub() frm.btnChange.PerformClick())
        frm.txtCurrentPassword.Text = "admin"
        frm.txtNewPassword.Text = "Adm1n#Pass"
        frm.txtPasswordConfirm.Text = "Adm1n#Pass"
        frm.btnChange.PerformClick()
        Answer("subObrabotiOperator", s.Session.ReceiveEvent(130, 2))
        Assert.Equal({"Adm1n#Pass"}, Stored("SELECT Lozinka FROM Operators WHERE Name = 'Admin'").ToArray)
        Assert.False(frm.Visible)
    End Sub

    ''' <summary>A workgroup, then a shift under it (Monday to Friday), stored and put in the tree.</summary>
    <Fact>
    Public Sub WorkgroupAndShift_Added()
        gblnNew = True
        Dim frm As New frmWorkGroup
        frm.Show()
        frm.txtName.Text = "Office"
        frm.cbUseTACodes.Checked = True
        frm.btnSave.PerformClick()
        Answer("subObrabotiWorkgroup", s.Session.ReceiveEvent(200, 1))
        Dim strWG As String = Stored("SELECT RedBr FROM Workgroups WHERE Name = 'Office' AND TACodes = 1").Single
        Dim nodeWG As TreeNode = Main.tvUsers.Nodes("T_A").Nodes("WorkGroups").Nodes(strWG)
        Assert.NotNull(nodeWG)

        Selected(nodeWG)
        Dim frmS As New frmShift
        frmS.Show()
        frmS.txtName.Text = "Day"
        For Each chk As CheckBox In frmS.gbWeekdays.Controls.OfType(Of CheckBox)
            chk.Checked = CInt(chk.Tag) >= 2 AndAlso CInt(chk.Tag) <= 32
        Next
        frmS.dtpStart.Value = frmS.dtpStart.MinDate.AddHours(8)
        frmS.dtpEnd.Value = frmS.dtpEnd.MinDate.AddHours(16)
        frmS.btnSave.PerformClick()
        Answer("subObrabotiShift", s.Session.ReceiveEvent(201, 1))
        Assert.Equal({strWG & "|62"}, Stored("SELECT WorkGroup || '|' || WD FROM Shifts WHERE Name = 'Day'").ToArray)
        Dim strShift As String = Stored("SELECT RedBr FROM Shifts WHERE Name = 'Day'").Single
        Assert.Equal("Day", nodeWG.Nodes(strShift).Text)
    End Sub

    ''' <summary>
    ''' Deleting from the tree's menus after the question: a department (not the first, which both
    ''' the client and the server keep), an operator, a shift, its
    ''' workgroup and a T&amp;A holiday go from the database and, by the server's answers, from the tree.
    ''' </summary>
    <Fact>
    Public Sub TreeItems_Deleted()
        gblnNew = True
        For Each strName In {"Temp A", "Temp"}
            Dim frmD As New frmDepartment
            subSave(frmD, strName, frmD.btnSave, 120, 1, "subObrabotiDepartment")
        Next
        subNewOperator("Temp")
        Dim frmW As New frmWorkGroup
        subSave(frmW, "Temp", frmW.btnSave, 200, 1, "subObrabotiWorkgroup")
        Dim strWG As String = Stored("SELECT RedBr FROM Workgroups WHERE Name = 'Temp'").Single
        Selected(Main.tvUsers.Nodes("T_A").Nodes("WorkGroups").Nodes(strWG))
        Dim frmS As New frmShift
        subSave(frmS, "Temp", frmS.btnSave, 201, 1, "subObrabotiShift")
        Dim frmH As New frmHolidaysTA
        frmH.dtpDate.Value = New Date(Now.Year, 12, 31)
        subSave(frmH, "Temp", frmH.btnChange, 202, 1, "subObrabotiTAHolidays")

        Dim tmr As Timer = ScreenSession.fnAnswerYes()
        For Each item In {("Department", "Departments", Main.tsmiDepartment_Delete, "subObrabotiDepartment", CByte(120)),
                          ("Operators", "Operators", Main.tsmiDeleteOperator, "subObrabotiOperator", CByte(130)),
                          ("Shifts", "", Main.tsmiShift_Delete, "subObrabotiShift", CByte(201)),
                          ("Workgroups", "WorkGroups", Main.tsmiWorkgroup_Delete, "subObrabotiWorkgroup", CByte(200)),
                          ("HolidaysTA", "HolidaysTA", Main.tsmiTAHolidaysItemDelete, "subObrabotiTAHolidays", CByte(202))}
            Dim strRedBr As String = Stored("SELECT RedBr FROM " & item.Item1 & " WHERE Name = 'Temp'").Single
            Dim nodes As TreeNodeCollection = If(item.Item2 = "", Main.tvUsers.Nodes("T_A").Nodes("WorkGroups").Nodes(strWG).Nodes, If(Main.tvUsers.Nodes.ContainsKey(item.Item2), Main.tvUsers.Nodes(item.Item2).Nodes, Main.tvUsers.Nodes("T_A").Nodes(item.Item2).Nodes))
            Selected(nodes(strRedBr))
            item.Item3.PerformClick()
            Answer(item.Item4, s.Session.ReceiveEvent(item.Item5, 3))
            Assert.Empty(Stored("SELECT RedBr FROM " & item.Item1 & " WHERE Name = 'Temp'"))
            Assert.False(nodes.ContainsKey(strRedBr), item.Item1)
        Next
        tmr.Stop()
    End Sub

    ''' <summary>
    ''' Edits from the tree's properties: an operator's right, a workgroup's T&amp;A codes, a shift's
    ''' start and a T&amp;A holiday's date are stored, and the server's answers reach the cached rows.
    ''' </summary>
    <Fact>
    Public Sub TreeItems_Edited()
        subNewOperator("Clerk")
        Dim strOp As String = Stored("SELECT RedBr FROM Operators WHERE Name = 'Clerk'").Single
        gblnNew = False
        Selected(Main.tvUsers.Nodes("Operators").Nodes(strOp))
        Dim frmO As New frmOperator
        frmO.Show()
        Dim chk As CheckBox = frmO.gbAuthorisation.Controls.OfType(Of CheckBox).First
        chk.Checked = True
        subSave(frmO, "Clerk", frmO.btnChange, 130, 2, "subObrabotiOperator")
        Assert.NotEqual(0, CInt(CType(gdtOperators.Rows.Find(CInt(strOp))("Dozvoli"), Byte())(CInt(chk.Tag))))
        Assert.Equal({"FF"}, Stored("SELECT hex(substr(Dozvoli, ?, 1)) FROM Operators WHERE RedBr = ?", CInt(chk.Tag) + 1, CInt(strOp)).ToArray)

        gblnNew = True
        Dim frmW As New frmWorkGroup
        subSave(frmW, "Late", frmW.btnSave, 200, 1, "subObrabotiWorkgroup")
        Dim strWG As String = Stored("SELECT RedBr FROM Workgroups WHERE Name = 'Late'").Single
        Dim nodeWG As TreeNode = Main.tvUsers.Nodes("T_A").Nodes("WorkGroups").Nodes(strWG)
        Selected(nodeWG)
        Dim frmS As New frmShift
        subSave(frmS, "Late", frmS.btnSave, 201, 1, "subObrabotiShift")
        Dim frmH As New frmHolidaysTA
        frmH.dtpDate.Value = New Date(Now.Year, 11, 1)
        subSave(frmH, "All Saints", frmH.btnChange, 202, 1, "subObrabotiTAHolidays")

        gblnNew = False
        frmW = New frmWorkGroup
        frmW.Show()
        frmW.cbUseTACodes.Checked = True
        subSave(frmW, "Late", frmW.btnSave, 200, 2, "subObrabotiWorkgroup")
        Assert.Equal({"True"}, Stored("SELECT TACodes FROM Workgroups WHERE RedBr = ?", CInt(strWG)).ToArray)
        Dim strShift As String = Stored("SELECT RedBr FROM Shifts WHERE Name = 'Late'").Single
        Selected(nodeWG.Nodes(strShift))
        frmS = New frmShift
        frmS.Show()
        frmS.dtpStart.Value = frmS.dtpStart.MinDate.AddHours(14)
        subSave(frmS, "Late", frmS.btnSave, 201, 2, "subObrabotiShift")
        Assert.Equal(14, CDate(Stored("SELECT Start FROM Shifts WHERE RedBr = ?", CInt(strShift)).Single).Hour)
        Assert.Equal(14, CDate(gdtShifts.Rows.Find(CInt(strShift))("Start")).Hour)
        Dim strHol As String = Stored("SELECT RedBr FROM HolidaysTA WHERE Name = 'All Saints'").Single
        Selected(Main.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes(strHol))
        frmH = New frmHolidaysTA
        frmH.Show()
        frmH.dtpDate.Value = New Date(Now.Year, 11, 2)
        subSave(frmH, "All Saints", frmH.btnChange, 202, 2, "subObrabotiTAHolidays")
        Assert.Equal({"2|11"}, Stored("SELECT Den || '|' || Mesec FROM HolidaysTA WHERE RedBr = ?", CInt(strHol)).ToArray)
        Assert.Equal(2, CInt(gdtHolidaysTA.Rows.Find(CInt(strHol))("Den")))
    End Sub

    ''' <summary>Shift names: required and unique; a workgroup needs a name.</summary>
    <Fact>
    Public Sub ShiftAndWorkgroup_NamesChecked()
        Dim row As DataRow = gdtShifts.NewRow
        row("RedBr") = 66 : row("Name") = "Early" : row("WorkGroup") = 1
        gdtShifts.Rows.Add(row)
        gblnNew = True
        Main.tvUsers.Nodes("T_A").Nodes("WorkGroups").Nodes.Add("1", "Any")
        Selected(Main.tvUsers.Nodes("T_A").Nodes("WorkGroups").Nodes("1"))
        Dim frmS As New frmShift
        frmS.Show()
        frmS.txtName.Text = "Early"
        NothingSent(Sub() frmS.btnSave.PerformClick())
        frmS.txtName.Text = ""
        NothingSent(Sub() frmS.btnSave.PerformClick())
        frmS.Close()
        Dim frmW As New frmWorkGroup
        frmW.Show()
        frmW.txtName.Text = ""
        NothingSent(Sub() frmW.btnSave.PerformClick())
        frmW.Close()
    End Sub

    ''' <summary>A T&amp;A holiday for a workgroup is stored with its day and month.</summary>
    <Fact>
    Public Sub HolidayTA_Added()
        gblnNew = True
        Dim frm As New frmHolidaysTA
        frm.Show()
        frm.txtName.Text = "New Year"
        frm.dtpDate.Value = New Date(Now.Year, 1, 1)
        frm.btnChange.PerformClick()
        Answer("subObrabotiTAHolidays", s.Session.ReceiveEvent(202, 1))
        Dim strRedBr As String = Stored("SELECT RedBr FROM HolidaysTA WHERE Name = 'New Year' AND Den = 1 AND Mesec = 1").Single
        Assert.Equal("New Year", Main.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes(strRedBr).Text)
    End Sub

    ''' <summary>T&amp;A holidays: a name and a date no other holiday has.</summary>
    <Fact>
    Public Sub HolidayTA_NameAndDateUnique()
        Dim row As DataRow = gdtHolidaysTA.NewRow
        row("RedBr") = 88 : row("Name") = "Labour Day" : row("Den") = 1 : row("Mesec") = 5 : row("Workgroups") = ""
        gdtHolidaysTA.Rows.Add(row)
        gblnNew = True
        Dim frm As New frmHolidaysTA
        frm.Show()
        frm.txtName.Text = "Labour Day"
        frm.dtpDate.Value = New Date(Now.Year, 5, 2)
        NothingSent(Sub() frm.btnChange.PerformClick())
        frm.txtName.Text = "May Day"
        frm.dtpDate.Value = New Date(Now.Year, 5, 1)
        NothingSent(Sub() frm.btnChange.PerformClick())
        frm.txtName.Text = ""
        NothingSent(Sub() frm.btnChange.PerformClick())
        frm.Close()
    End Sub

    ''' <summary>A T&amp;A holiday stored on 29 February opens on that day, also in a year without it.</summary>
    <Fact>
    Public Sub HolidayTA_LeapDayOpened()
        Dim row As DataRow = gdtHolidaysTA.NewRow
        row("RedBr") = 89 : row("Name") = "Leap Day" : row("Den") = 29 : row("Mesec") = 2 : row("Workgroups") = ""
        gdtHolidaysTA.Rows.Add(row)
        Main.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes.Add("89", "Leap Day")
        Selected(Main.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes("89"))
        gblnNew = False
        Dim frm As New frmHolidaysTA
        frm.Show()
        Assert.Equal("29.2", frm.dtpDate.Value.Day & "." & frm.dtpDate.Value.Month)
        frm.Close()
    End Sub

    ''' <summary>A user of the T&amp;A screens, added through the users screen once.</summary>
    Private Function fnUser() As Integer
        Dim row As DataRow = gdtUsers.Select("Name = 'Ana'").FirstOrDefault
        If row Is Nothing Then
            Dim frm As New frmUsers(0, Nothing, Nothing)
            frm.Show()
            frm.btnNew.PerformClick()
            frm.txtName.Text = "Ana"
            frm.txtID.Text = "4455"
            frm.btnNew.PerformClick()
            s.Session.ReceiveEvent(115, 1)
            frm.Close()
            s.Reload()
            row = gdtUsers.Select("Name = 'Ana'").Single
        End If
        Return CInt(row("RedBr"))
    End Function

    ''' <summary>The month's all-day absences loaded for the users, a vacation day marked and saved.</summary>
    <Fact>
    Public Sub Leaves_LoadedAndSaved()
        Dim intUser As Integer = fnUser()
        Dim frm As frmLeaves = AlveZo.My.MyProject.Forms.frmLeaves
        frm.Show()
        frm.btnLoad.PerformClick()
        Answer("subObrabotiAllDayAbsence", s.Session.ReceiveEvent(203, 119))
        Assert.True(frm.btnSave.Enabled, Logged())
        Dim dgvRow As DataGridViewRow = frm.dgvLeaves.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Tag) = intUser)
        frm.dgvLeaves.ClearSelection()
        dgvRow.Cells("D3").Selected = True
        frm.btnVacation.PerformClick()
        frm.btnSave.PerformClick()
        Assert.True(s.Server.WaitForSystemEvent(82002), Logged())
        Assert.Equal({"2003"}, s.Server.Query(s.Server.MonthFile, "SELECT D3 FROM Odsastva WHERE Korisnik = ?", intUser).ToArray)
        frm.Close()
    End Sub

    ''' <summary>A month's absences that arrive after another month was chosen are not shown.</summary>
    <Fact>
    Public Sub Leaves_AnswerForOtherMonthDropped()
        Dim frm As frmLeaves = AlveZo.My.MyProject.Forms.frmLeaves
        frm.Show()
        frm.btnLoad.PerformClick()
        frm.cboxMonth.Text = Format(If(Now.Month = 1, 2, 1), "00")
        Answer("subObrabotiAllDayAbsence", s.Session.ReceiveEvent(203, 119))
        Assert.False(frm.btnSave.Enabled)
        Assert.True(frm.btnLoad.Enabled)
        frm.Close()
    End Sub

    ''' <summary>A manual punch for a user's day is stored and comes back in the day's list.</summary>
    <Fact>
    Public Sub ManualPunch_Added()
        Dim intUser As Integer = fnUser()
        Dim frm As frmManualPunch = AlveZo.My.MyProject.Forms.frmManualPunch
        frm.Show()
        frm.cboxUsers.SelectedItem = "Ana"
        frm.dtpDen.Value = Now.Date
        frm.btnGetEvents.PerformClick()
        Answer("subObrabotiManualPunch", s.Session.ReceiveEvent(204, 118))
        Assert.True(frm.btnAdd.Enabled, Logged())
        frm.dtpTime.Value = Now.Date.AddHours(8)
        frm.cboxEvent.SelectedIndex = 0
        frm.btnAdd.PerformClick()
        Answer("subObrabotiManualPunch", s.Session.ReceiveEvent(204, 118))
        Dim lstRedBr = s.Server.Query(s.Server.MonthFile, "SELECT RedBr FROM Nastani WHERE Korisnik = ? AND Vreme = ?", intUser, Now.Date.AddHours(8).ToString("yyyy-MM-dd HH:mm:ss"))
        Assert.Single(lstRedBr)
        ' the new punch comes back with its RedBr, so it can be deleted at once
        Assert.True(lstRedBr(0) = CStr(frm.dgvEvents(0, 0).Value) AndAlso frm.btnAdd.Enabled, Logged())
        Dim tmr As Timer = ScreenSession.fnAnswerYes()
        GetType(frmManualPunch).GetMethod("dgvEvents_CellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm.dgvEvents, New DataGridViewCellEventArgs(4, 0)})
        tmr.Stop()
        Answer("subObrabotiManualPunch", s.Session.ReceiveEvent(204, 118))
        Assert.Empty(s.Server.Query(s.Server.MonthFile, "SELECT RedBr FROM Nastani WHERE Korisnik = ?", intUser))
        Assert.Equal(0, frm.dgvEvents.Rows.Count)
        frm.Close()
    End Sub

    ''' <summary>A T&amp;A calculation asked for the month so far; the server reports it started and finished.</summary>
    <Fact>
    Public Sub TACalculation_RequestedAndFinished()
        Dim frm As New frmTACalculate
        frm.Show()
        frm.monthData.SetSelectionRange(New Date(Now.Year, Now.Month, 1), Now.Date)
        frm.btnCalculate.PerformClick()
        Answer("subObrabotiTACalculation", s.Session.ReceiveEvent(11, 81))
        Answer("subObrabotiTACalculation", s.Session.ReceiveEvent(11, 83))
        Assert.False(frm.Visible)
    End Sub

    ''' <summary>Client parameters are taken and kept in the client's ini file.</summary>
    <Fact>
    Public Sub ClientParameters_Saved()
        ' the ini table as the client's start makes it when there is no file yet
        gdtIniFile = New DataTable With {.TableName = "Parameter"}
        gdtIniFile.Columns.Add("Name") : gdtIniFile.Columns.Add("Value")
        gdtIniFile.PrimaryKey = {gdtIniFile.Columns("Name")}
        For Each strName In {"Language", "MaxEvents", "MinEvents", "SiteCodeFormat", "UseCache", "Webcam", "WebcamRes", "CardPrinter"}
            gdtIniFile.Rows.Add(strName, "")
        Next
        Dim frm As New frmClientParameters
        frm.Show()
        frm.txtMaxEvents.Text = "900"
        frm.txtMinEvents.Text = "300"
        frm.chkCardFormat.Checked = False
        frm.btnChange.PerformClick()
        Assert.Equal(900, gintDgvEventsMax)
        Assert.Equal(1, gintCardDisplayFormat)
        Dim xml = XDocument.Load(IO.Path.Combine(AlveZo.My.MyProject.Application.Info.DirectoryPath, "inifile.xml"))
        Assert.Equal("900", xml.Descendants("Parameter").Single(Function(x) x.Element("Name").Value = "MaxEvents").Element("Value").Value)
    End Sub

    ''' <summary>User detail captions edited from the users screen are stored per language.</summary>
    <Fact>
    Public Sub UserDetailCaptions_Saved()
        Dim frmU As New frmUsers(0, Nothing, Nothing)
        frmU.Show()
        Dim frm As New frmUserDetaisEdit
        frm.Show(frmU)
        frm.dgvDescription.Item(1, 0).Value = "Badge"
        frm.btnSave.PerformClick()
        Answer("subObrabotiSistem", s.Session.ReceiveEvent(221, 93))
        Assert.StartsWith("Badge|", Stored("SELECT Value1 FROM Sistem WHERE Parameter = 'UserDetDesc 1'").Single)
        Assert.Equal("Badge", frmU.tlpDetails2.Controls("lblDetail1").Text)
        frmU.Close()
    End Sub

    ''' <summary>The mail settings screen shown, with the sender and the mail server filled in.</summary>
    Private Shared Function fnMailSettings() As frmMailSettings
        Dim frm As New frmMailSettings
        frm.Show()
        frm.chbAutomatic.Checked = False
        frm.txtMELNEZOEmail.Text = "alarm@example.org"
        frm.txtMELNEZOPassword.Text = "secret"
        frm.txtSMTPServer.Text = "127.0.0.1"
        Return frm
    End Function

    ''' <summary>Mail settings saved; a test mail asked for and its result answered (no mail server here: failed).</summary>
    <Fact>
    Public Sub MailSettings_SavedAndTested()
        Dim frm As frmMailSettings = fnMailSettings()
        frm.txtSMTPPort.Text = "2525"
        frm.txtMailTo.Text = "boss@example.org"
        frm.btnSendTestMessage.PerformClick()
        Assert.Equal(0, s.Session.ReceiveEvent(221, 100)(6))
        frm.btnSave.PerformClick()
        Answer("subObrabotiSistem", s.Session.ReceiveEvent(221, 25))
        Assert.Equal({"alarm@example.org", "127.0.0.1", "2525"}, Stored("SELECT Value1 FROM Sistem WHERE Parameter IN ('mail_Address', 'mail_SMTP_Server', 'mail_SMTP_Port') ORDER BY RedBr").ToArray)
        Assert.Equal("127.0.0.1", gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First()("Value1").ToString)
    End Sub

    ''' <summary>A test mail needs valid addresses and a server; nothing is sent otherwise.</summary>
    <Fact>
    Public Sub MailSettings_TestFieldsChecked()
        Dim frm As frmMailSettings = fnMailSettings()
        frm.txtMailTo.Text = "not an address"
        NothingSent(Sub() frm.btnSendTestMessage.PerformClick())
        frm.txtMailTo.Text = "boss@example.org"
        frm.txtSMTPServer.Text = ""
        NothingSent(Sub() frm.btnSendTestMessage.PerformClick())
        frm.Close()
    End Sub

    ''' <summary>Saving with the port left empty marks the port; nothing is sent.</summary>
    <Fact>
    Public Sub MailSettings_SaveNeedsPort()
        Dim frm As frmMailSettings = fnMailSettings()
        frm.txtSMTPPort.Text = ""
        NothingSent(Sub() frm.btnSave.PerformClick())
        Assert.Equal("*", frm.lblV_SMTPPort.Text)
        frm.Close()
    End Sub

    ''' <summary>QR settings stored, the screen opened from the Settings menu as the settings right shows it.</summary>
    <Fact>
    Public Sub QRSettings_Saved()
        ' Admin's rights, every one, as the login gives them (the tree's Delete items follow them too)
        For i = 0 To gblnLoginDozvoli.Length - 1 : gblnLoginDozvoli(i) = True : Next
        Main.subEnableMenu()
        Assert.True(Main.TsmiQRCode.Available)
        Main.TsmiQRCode.PerformClick()
        Dim frm As frmQRCode = Application.OpenForms.OfType(Of frmQRCode).Single
        frm.ComboQRSize.Text = "348"
        frm.txtQRSbject.Text = "Your pass"
        frm.btnSave.PerformClick()
        Answer("subObrabotiSistem", s.Session.ReceiveEvent(221, 146))
        Assert.Equal({"348", "Your pass"}, Stored("SELECT Value1 FROM Sistem WHERE Parameter IN ('QRSize', 'QRMailSubject') ORDER BY RedBr").ToArray)
        Assert.Equal("348", gdtSistem.Select("Parameter = 'QRSize'").First()("Value1").ToString)
    End Sub

    ''' <summary>The encryption settings saved with the system parameters.</summary>
    <Fact>
    Public Sub EncryptionSettings_Saved()
        Dim frm As New frmSistemParameters
        frm.Show()
        frm.txtApplicationKey.Text = "00112233445566778899AABBCCDDEEFF"
        frm.txtApplicationID.Text = "A1B2C3"
        frm.btnSave.PerformClick()
        Answer("subObrabotiSistem", s.Session.ReceiveEvent(221, 145))
        Assert.StartsWith("00112233445566778899AABBCCDDEEFF|A1B2C3|", Stored("SELECT Value1 FROM Sistem WHERE Parameter = 'DesfireEncryption'").Single)
        Assert.StartsWith("00112233445566778899AABBCCDDEEFF|A1B2C3|", gdtSistem.Select("Parameter = 'DesfireEncryption'").First()("Value1").ToString)
    End Sub

    ''' <summary>The T&amp;A summary's holiday count over a period that crosses a year end.</summary>
    <Fact>
    Public Sub HolidaysCounted_OverAYearEnd()
        gdtHolidaysTA = New DataTable
        gdtHolidaysTA.Columns.Add("Mesec", GetType(Integer)) : gdtHolidaysTA.Columns.Add("Den", GetType(Integer))
        gdtHolidaysTA.Rows.Add(12, 31) : gdtHolidaysTA.Rows.Add(1, 1)
        Dim fn As MethodInfo = GetType(modReportsClient).GetMethod("fnGetHolidaysCount", BindingFlags.Static Or BindingFlags.NonPublic)
        Assert.Equal(2, CInt(fn.Invoke(Nothing, {#12/30/2025#, #1/2/2026#})))
    End Sub

    ''' <summary>A camera the server deletes leaves the cached cameras, which the door and reader screens list by name.</summary>
    <Fact>
    Public Sub Camera_DeletedFromCache()
        Dim rowCam As DataRow = gdtCameras.NewRow
        rowCam("RedBr") = 95 : rowCam("ID") = "cam-5" : rowCam("VideoSystem") = 94 : rowCam("Name") = "Yard"
        gdtCameras.Rows.Add(rowCam) : gdtCameras.AcceptChanges()
        Main.tvSystem.Nodes.Add("VideoSystems", "VideoSystems").Nodes.Add("94", "NVR").Nodes.Add("95", "Yard")
        Answer("subObrabotiCamera", {8, 3, 0, 0, 0, 0, 95, 0, 0, 0})
        Assert.DoesNotContain("Yard", gdtCameras.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
    End Sub

End Class
