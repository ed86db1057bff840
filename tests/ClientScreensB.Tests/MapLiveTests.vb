Imports System.IO
Imports Xunit

''' <summary>
''' The live map, with the client logged in to the real server and a controller stand-in
''' ("Kontroler Map" behind "Portal Map") whose events come from a file. Needs a display.
''' </summary>
<Collection("Hardware")>
Public Class MapLiveTests

    Private ReadOnly fx As HardwareFixture
    Private ReadOnly strEvents As String

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
        strEvents = fnEventsController(fx, "Map", 17)
    End Sub

    ''' <summary>
    ''' "Kontroler " + strName (serial 1001010nn) behind "Portal " + strName (port 472nn) on a stand-in
    ''' of its own whose events come from strName + "Events.txt" (made once); returns that file.
    ''' </summary>
    Friend Shared Function fnEventsController(ByVal fx As HardwareFixture, ByVal strName As String, ByVal intNo As Integer) As String
        Dim strFile As String = Path.Combine(fx.strServerFolder, strName & "Events.txt")
        If File.Exists(strFile) Then Return strFile
        File.WriteAllText(strFile, "")
        fx.subStartStandIn(String.Format("--events {0}Events.txt --udp {1} {2}=1001010{3:00}", strName, 8000 + intNo, 47200 + intNo, intNo))
        ControllerScreenTests.subAddPortal("Portal " & strName, 47200 + intNo)
        ControllerScreenTests.fnAddController("Kontroler " & strName, "10-01-01-0" & intNo.ToString("00"), "Portal " & strName)
        ' events stamped after the server has read the new controller's clock (online) are live ones; the
        ' clock counts whole seconds
        fx.subWaitOnline("Kontroler " & strName)
        Dim dateStatus As Date = Now
        HardwareFixture.fnWait(Function() Now > dateStatus.AddSeconds(1), 5)
        Return strFile
    End Function

    ''' <summary>
    ''' A map with door 1 and output 1 on it (Maps menu, frmMapSetup, 60/1) opened from its tree
    ''' node's Show map: their icons and names are there; Activate from the output icon's menu (6/15)
    ''' reaches the controller, and the output on event (139) it reports changes the output's icon
    ''' and last-event caption live.
    ''' </summary>
    <Fact>
    Public Sub LiveMap_OutputActivatedFromTheMapShowsLive()
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim strFilter As String = "Controller = " & gdtControlers.Select("Name = 'Kontroler Map'")(0)("RedBr").ToString
        Dim strDoor As String = gdtDoors.Select(strFilter & " AND Door = 1")(0)("Name").ToString
        Dim strOutput As String = gdtFO.Select(strFilter & " AND FO = 1")(0)("Name").ToString
        HardwareFixture.fnSelectNode(frmM.tvSystem.Nodes("Maps").Text)
        HardwareCommandTests.subMenu("tsmiAddMap_Click", "tsmiAddMap")
        Dim frmS As frmMapSetup = frmM.OwnedForms.OfType(Of frmMapSetup).Single
        frmS.txtName.Text = "Map HW"
        frmS.checkShowName.Checked = True
        frmS.checkShowLastEvent.Checked = True
        For Each strItem In {AlveZo.My.Resources.repDoor & ": " & strDoor, AlveZo.My.Resources.repFO & ": " & strOutput}
            frmS.lbItems.SelectedIndex = frmS.lbItems.FindStringExact(strItem)
            GetType(frmMapSetup).GetMethod("lbItems_DoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmS, {frmS.lbItems, EventArgs.Empty})
        Next
        frmS.btnChange.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() HardwareFixture.fnSelectNode("Map HW") IsNot Nothing, 20), String.Join(" | ", fx.listNotices))

        HardwareCommandTests.subMenu("tsmiShowMap_Click", "tsmiShowMap")
        Dim frmMp As frmMap = frmM.OwnedForms.OfType(Of frmMap).Single
        Try
            Assert.Equal({strDoor, strOutput}, frmMp.pbSlika.Controls.OfType(Of Label).Where(Function(l) l.BackColor = Color.White).Select(Function(l) l.Text).OrderBy(Function(t) t))
            Assert.All(frmMp.pbSlika.Controls.OfType(Of PictureBox), Sub(p) Assert.NotNull(p.Image))
            Dim pb As PictureBox = frmMp.pbSlika.Controls.OfType(Of PictureBox).Single(Function(p) p.Name.Split("|"c)(1) = "6")
            Dim lblEvent As Label = frmMp.pbSlika.Controls.OfType(Of Label).Single(Function(l) l.BackColor <> Color.White AndAlso l.Name.Split("|"c)(1) = "6")
            Dim img As Image = pb.Image

            frmMp.cmsOutput.Show(pb, Point.Empty)
            Dim intFrom As Integer = fx.fnLines()
            frmMp.tsmiFreeOutputActivate.PerformClick()
            frmMp.cmsOutput.Close()
            Assert.NotNull(fx.fnStandInGot("100101017 command 60 data 1 answer 255", intFrom))
            File.AppendAllText(strEvents, "100101017, 0, 139, 1, 0" & vbLf)
            Assert.True(HardwareFixture.fnWait(Function() pb.Image IsNot img AndAlso lblEvent.Text.Contains(AlveZo.My.Resources.ResourceManager.GetString("EventX139")), 30), lblEvent.Text)
        Finally
            frmMp.Close()
        End Try
    End Sub

End Class
