Imports System.IO
Imports Xunit

''' <summary>
''' Screen jobs of the client as a user does them: the screen made from the cached tables, its
''' fields filled, its button pressed; the message goes out through the client's own send to the
''' running server, which stores it and broadcasts it to the session.
''' </summary>
<Collection("Screens")>
Public Class ScreenJobTests

    Private ReadOnly s As ScreenSession

    Public Sub New(ByVal session As ScreenSession)
        s = session
        s.Reload()
    End Sub

    Private Function Stored(ByVal strSQL As String, ParamArray arrValues() As Object) As List(Of String)
        Return s.Server.Query(s.NSistem, strSQL, arrValues)
    End Function

    ''' <summary>A new scenario (access-granted trigger, door unlock action) is stored and reopens with its own event; deleting it removes it.</summary>
    <Fact>
    Public Sub Scenario_SavedThenDeleted()
        Dim frm As New frmScenarios
        frm.Show()
        ' the box that enables the scenario, not a GAPB group
        Assert.Equal("Enable", frm.checkEnable.Text)
        frm.btnNew.PerformClick()
        frm.txtName.Text = "Fire exit"
        frm.comboEvent.SelectedItem = frm.comboEvent.Items.Cast(Of modControls.CheckListItem).First(Function(i) i.RedBr = 52)
        frm.rbDoorActionEnable.Checked = True
        frm.btnSave.PerformClick()
        s.Session.ReceiveEvent(56, 1)
        Assert.Equal({"52|14"}, Stored("SELECT Event || '|' || DoorsAction FROM Scenarios WHERE Name = 'Fire exit'").ToArray)
        frm.Close()

        s.Reload()
        frm = New frmScenarios
        frm.Show()
        frm.listScenarios.SelectedIndex = 0
        Assert.Equal(52, DirectCast(frm.comboEvent.SelectedItem, modControls.CheckListItem).RedBr)
        Dim tmr As Timer = ScreenSession.fnAnswerYes()
        frm.btnDelete.PerformClick()
        tmr.Stop()
        s.Session.ReceiveEvent(56, 3)
        Assert.Empty(Stored("SELECT Name FROM Scenarios"))
        frm.Close()
    End Sub

    ''' <summary>Scenario names: required, and not one another scenario has (its own is allowed).</summary>
    <Fact>
    Public Sub Scenario_NameRequiredAndUnique()
        Dim frm As New frmScenarios
        Dim row As DataRow = gdtScenarios.NewRow
        row("RedBr") = 7 : row("Name") = "Night lock"
        gdtScenarios.Rows.Add(row)
        frm.txtName.Text = ""
        Assert.False(frm.fnCheckName(0))
        frm.txtName.Text = "Night lock"
        Assert.False(frm.fnCheckName(0))
        Assert.True(frm.fnCheckName(7))
        frm.Dispose()
    End Sub

    ''' <summary>A map with a door placed on it is stored with its item; an edit sends the new name and keeps the item.</summary>
    <Fact>
    Public Sub Map_SetupSavedAndEdited()
        gdtDoors.Rows.Add(gdtDoors.NewRow.ItemArray.Select(Function(o, i) If(gdtDoors.Columns(i).ColumnName = "RedBr", CObj(41), If(gdtDoors.Columns(i).ColumnName = "Name", "Main door", If(gdtDoors.Columns(i).DataType Is GetType(String), "", CObj(0))))).ToArray)
        Dim frm As New frmMapSetup(0)
        frm.Show()
        frm.txtName.Text = "Ground floor"
        frm.lbItems.SelectedIndex = frm.lbItems.Items.Count - 1
        Assert.Equal("Main door", frm.lbItems.Text.Split(":"c)(1).Trim)
        frm.checkShowName.Checked = True
        Dim lbItems_DoubleClick = GetType(frmMapSetup).GetMethod("lbItems_DoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        lbItems_DoubleClick.Invoke(frm, {frm.lbItems, EventArgs.Empty})
        frm.btnChange.PerformClick()
        s.Session.ReceiveEvent(60, 1)
        Dim strMap As String = Stored("SELECT RedBr FROM Maps WHERE Name = 'Ground floor'").Single
        Assert.Equal({"3|41|1"}, Stored("SELECT Item || '|' || ItemRedBr || '|' || ShowName FROM MapDetails WHERE MapRedBr = ?", CInt(strMap)).ToArray)

        s.Reload()
        frm = New frmMapSetup(CInt(strMap))
        frm.Show()
        Assert.Equal(1, frm.pbSlika.Controls.Count)
        frm.txtName.Text = "Ground floor east"
        frm.btnChange.PerformClick()
        Dim arr As Byte() = s.Session.ReceiveEvent(60, 2)
        Dim rowSent As DataRow = fnDeSerializeAndDeCompressDATAROW(arr.Skip(10).Take(BitConverter.ToInt32(arr, 6)).ToArray, gdtMaps)
        Assert.Equal("Ground floor east", rowSent("Name").ToString)
        Assert.Equal(1, Stored("SELECT RedBr FROM MapDetails WHERE MapRedBr = ?", CInt(strMap)).Count)
    End Sub

    ''' <summary>A map needs a name; nothing is sent without one.</summary>
    <Fact>
    Public Sub Map_NameRequired()
        Dim frm As New frmMapSetup(0)
        frm.txtName.Text = ""
        Assert.False(frm.fnSaveMap())
        frm.Dispose()
    End Sub

    ''' <summary>A video system's address needs a port from 1 to 65535.</summary>
    <Fact>
    Public Sub VideoSystem_PortChecked()
        Dim frm As New frmVideoSystem(0)
        frm.Show()
        frm.txtName.Text = "Lobby NVR"
        frm.txtIP.Text = "127.0.0.1"
        frm.txtPort.Text = "0"
        Assert.False(frm.CheckVSData())
        frm.txtPort.Text = "70000"
        Assert.False(frm.CheckVSData())
        frm.txtPort.Text = "7001"
        Assert.True(frm.CheckVSData())
        frm.Close()
    End Sub

    ''' <summary>Video: a camera's recorded video plays its stream from the given time.</summary>
    <Fact>
    Public Sub CameraVideo_StreamAddress()
        Dim rowVS As DataRow = gdtVideoSystems.NewRow
        rowVS("RedBr") = 90 : rowVS("IP") = "127.0.0.1" : rowVS("Port") = 7001 : rowVS("VLogin") = "op" : rowVS("VPassword") = "p w"
        gdtVideoSystems.Rows.Add(rowVS)
        Dim rowCam As DataRow = gdtCameras.NewRow
        rowCam("RedBr") = 91 : rowCam("ID") = "cam-1" : rowCam("VideoSystem") = 90 : rowCam("Name") = "Gate"
        gdtCameras.Rows.Add(rowCam)
        Dim frm As New frmViewCameraLiveNXWitness(91, False, New Date(2026, 1, 2, 3, 4, 5))
        Assert.Equal("rtsp://op:p%20w@127.0.0.1:7001/cam-1?pos=1767323045000", frm.fnStreamAddress())
        frm.Show()
        Assert.True(frm.vlcPlayer.IsPlaying)
        frm.Close()
    End Sub

    ''' <summary>A new access level is stored.</summary>
    <Fact>
    Public Sub AccessLevel_Saved()
        Dim frm As New frmAccessLevel(True)
        frm.Show()
        frm.txtName.Text = "Night shift"
        frm.btnChange.PerformClick()
        s.Session.ReceiveEvent(110, 1)
        Assert.Contains("Night shift", Stored("SELECT Name FROM AccessLevels"))
    End Sub

    ''' <summary>A reader with time zones shows each zone as its name, hours and days; dashes only for a zone without days.</summary>
    <Fact>
    Public Sub AccessLevel_TimeZoneHeaders()
        Dim rowC As DataRow = gdtControlers.NewRow
        For Each dc As DataColumn In gdtControlers.Columns
            If dc.DataType Is GetType(String) Then
                rowC(dc) = ""
            ElseIf dc.DataType Is GetType(Date) Then
                rowC(dc) = New Date(2026, 1, 1, 8, 0, 0)
            ElseIf dc.DataType Is GetType(Boolean) Then
                rowC(dc) = False
            ElseIf dc.DataType IsNot GetType(Byte()) Then
                rowC(dc) = 0
            End If
        Next
        rowC("RedBr") = 3 : rowC("Name") = "Ctrl A" : rowC("TZName1") = "Office" : rowC("TZKraj1") = New Date(2026, 1, 1, 17, 0, 0) : rowC("TZWD1") = 2 + 4 + 8 + 16 + 32
        gdtControlers.Rows.Add(rowC)
        Dim rowD As DataRow = gdtDoors.NewRow
        rowD("RedBr") = 4 : rowD("Name") = "Front door" : rowD("Controller") = 3 : rowD("Door") = 1
        gdtDoors.Rows.Add(rowD)
        Dim rowR As DataRow = gdtReaders.NewRow
        rowR("RedBr") = 5 : rowR("Name") = "Gate in" : rowR("Controller") = 3 : rowR("Door") = 1 : rowR("AccessByTZ") = True
        gdtReaders.Rows.Add(rowR)
        Dim frm As New frmAccessLevel(True)
        frm.Show()
        Assert.Equal("Office" & vbNewLine & "08:00-17:00, " & String.Join(", ", {1, 2, 3, 4, 5}.Select(Function(d) AlveZo.My.Resources.ResourceManager.GetString("WD" & d))), frm.dgvYesTZ(4, 0).Value)
        Assert.Equal(vbNewLine & "08:00-08:00" & vbNewLine & "------", frm.dgvYesTZ(6, 0).Value)
        frm.Close()
    End Sub

    ''' <summary>System parameters saved: the company details are stored.</summary>
    <Fact>
    Public Sub SystemParameters_Saved()
        Dim frm As New frmSistemParameters
        frm.Show()
        frm.txtCompanyD1.Text = "Acme"
        frm.txtCompanyD2.Text = "Main street 1"
        frm.txtCompanyD3.Text = ""
        frm.txtApplicationKey.Text = "00112233445566778899AABBCCDDEEFF"
        frm.txtApplicationID.Text = "000001"
        frm.btnSave.PerformClick()
        s.Session.ReceiveEvent(221, &H29)
        Assert.Equal({"Acme" & vbCrLf & "Main street 1" & vbCrLf}, Stored("SELECT Value1 FROM Sistem WHERE Parameter = 'CompanyDetails'").ToArray)
    End Sub

    ''' <summary>T&amp;A: a report button asks for its report; the server answers with the settings and the data.</summary>
    <Fact>
    Public Sub TAReport_RequestedAndAnswered()
        Dim frm As New frmTAReport
        frm.Show()
        frm.dtpFromDate.Value = New Date(2026, 3, 1)
        frm.dtpToDate.Value = New Date(2026, 3, 31)
        frm.btnEvents.PerformClick()
        Dim arr As Byte() = s.Session.Receive(s.Session.LargeData)
        Assert.Equal({150, 35}, arr.Take(2).Select(Function(b) CInt(b)).ToArray)
        Dim strSettings As String = Text.Encoding.UTF8.GetString(arr, 6, BitConverter.ToInt32(arr, 2))
        Assert.StartsWith("User|False|False|0|0|||", strSettings)
        Assert.EndsWith("|3/1/2026|3/31/2026", strSettings)
        frm.Close()
    End Sub

    ''' <summary>Templates: T&amp;A settings saved under a name from the report window (Tip 100 detailed).</summary>
    <Fact>
    Public Sub TAReport_SettingsSaved()
        Dim frm As New frmTAReport
        frm.Show()
        frm.checkRepeatDaily.Checked = True
        Dim frmSave As New frmSaveTAReport
        frmSave.Show(frm)
        frmSave.txtName.Text = "MonthlyAll"
        frmSave.btnSave.PerformClick()
        s.Session.ReceiveEvent(160, 1)
        Assert.Equal({"100|User|True|True|0|0||||"}, Stored("SELECT Tip || '|' || substr(Podatoci, 1, 22) FROM Reports WHERE Name = 'MonthlyAll'").ToArray)
        frm.Close()
    End Sub

    ''' <summary>T&amp;A: all 13 report buttons lie inside the report panel and the window.</summary>
    <Fact>
    Public Sub TAReport_EveryButtonShown()
        Dim frm As New frmTAReport
        frm.Show()
        Application.DoEvents()
        Assert.Equal(13, frm.flpReports.Controls.Count)
        For Each btn As Button In frm.flpReports.Controls
            Assert.True(btn.Visible AndAlso frm.flpReports.ClientRectangle.Contains(btn.Bounds) AndAlso frm.ClientRectangle.Contains(frm.RectangleToClient(btn.RectangleToScreen(btn.ClientRectangle))), btn.Name)
        Next
        frm.Close()
    End Sub

    ''' <summary>A T&amp;A report with the start after the end is not asked for.</summary>
    <Fact>
    Public Sub TAReport_DateRangeChecked()
        Dim frm As New frmTAReport
        frm.Show()
        frm.dtpFromDate.Value = New Date(2026, 3, 2)
        frm.dtpToDate.Value = New Date(2026, 3, 1)
        glistMessageForServer.Clear()
        frm.btnDetailed.PerformClick()
        Assert.Empty(glistMessageForServer)
        frm.Close()
    End Sub

    ''' <summary>Delete events: the date's year stepped by keys (posted to the picker as the keyboard does) past its limit (six months back) and past 2000 stops at each, the screen open.</summary>
    <Fact>
    Public Sub DeleteEvents_YearKeysStopAtTheLimits()
        Dim frm As New frmDeleteEvents
        frm.Show()
        Dim dtp As DateTimePicker = CType(frm.Controls.Find("dtpDate", True).Single, DateTimePicker)
        Dim tipMsg As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim miPost = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IntPtr), tipMsg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        For Each arrKeys In {({Keys.Right, Keys.Right, Keys.Up, Keys.Up, Keys.Up}), Enumerable.Repeat(Keys.Down, 30).ToArray}
            For Each k In arrKeys
                miPost.Invoke(Nothing, {dtp.Handle, [Enum].ToObject(tipMsg, &H100), New IntPtr(k), IntPtr.Zero})
            Next
            Application.DoEvents()
            Assert.True(frm.Visible)
            Assert.InRange(dtp.Value, dtp.MinDate, dtp.MaxDate)
            Assert.True(If(arrKeys(0) = Keys.Right, dtp.Value.AddYears(1) > dtp.MaxDate, dtp.Value.AddYears(-1) < dtp.MinDate))
        Next
        frm.Close()
    End Sub

End Class
