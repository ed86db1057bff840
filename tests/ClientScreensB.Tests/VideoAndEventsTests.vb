Imports System.IO
Imports Xunit

''' <summary>
''' Live events and video from the main window, with the client logged in to the real server
''' and a controller stand-in ("Kontroler Live" behind "Portal Live") whose events come from a file.
''' Needs a display.
''' </summary>
<Collection("Hardware")>
Public Class VideoAndEventsTests

    Private ReadOnly strEvents As String

    Public Sub New(ByVal fx As HardwareFixture)
        strEvents = MapLiveTests.fnEventsController(fx, "Live", 18)
    End Sub

    ''' <summary>The live events row of the event the stand-in hands over from strLine (code intEvent).</summary>
    Private Function fnLiveEvent(ByVal strLine As String, ByVal intEvent As Integer) As DataRow
        Dim dateFrom As Date = Now
        File.AppendAllText(strEvents, strLine & vbLf)
        Dim row As DataRow = Nothing
        Assert.True(HardwareFixture.fnWait(Function()
                                               row = gdtLiveEvents.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) CInt(r("colEventID")) = intEvent AndAlso CDate(r("colLocalTime")) >= dateFrom)
                                               Return row IsNot Nothing
                                           End Function, 30), String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Where(Function(r) CDate(r("colLocalTime")) >= dateFrom).Select(Function(r) r("colEvent").ToString)))
        Return row
    End Function

    ''' <summary>
    ''' Live events: the controller's clock-set event (1) shows with its time and the time before
    ''' the setting, which the server passes on in its six bytes at 40.
    ''' </summary>
    <Fact>
    Public Sub LiveEvents_ClockSetShownWithItsTimes()
        Dim row As DataRow = fnLiveEvent("100101018, 0, 1, 1, 0", 1)
        Assert.InRange(CDate(row("colEventTime")), Now.AddMinutes(-2), Now)
        Dim strPrevious As String = row("colEvent").ToString.Split({AlveZo.My.Resources.PreviousTime & ": "}, StringSplitOptions.None)(1)
        Assert.InRange(CDate(strPrevious), Now.AddDays(-1), Now.AddDays(1))
    End Sub

    ''' <summary>
    ''' Video from the main window: a click on the camera cell of an event at a reader with a
    ''' camera plays that camera's recording from 5 seconds before the event (a click elsewhere in the
    ''' row does not); the camera's toolbar button drops down its menu, whose live video plays it live.
    ''' </summary>
    <Fact>
    Public Sub Video_FromEventCameraCellAndToolbarButton()
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        Dim rowVS As DataRow = gdtVideoSystems.NewRow
        rowVS("RedBr") = 90 : rowVS("IP") = "127.0.0.1" : rowVS("Port") = 7001 : rowVS("VLogin") = "op" : rowVS("VPassword") = "pw" : rowVS("SType") = 1 : rowVS("TimeZone") = ""
        gdtVideoSystems.Rows.Add(rowVS)
        Dim rowCam As DataRow = gdtCameras.NewRow
        rowCam("RedBr") = 91 : rowCam("ID") = "cam-9" : rowCam("VideoSystem") = 90 : rowCam("Name") = "Gate cam"
        gdtCameras.Rows.Add(rowCam)
        gdtReaders.Select("Controller = " & gdtControlers.Select("Name = 'Kontroler Live'")(0)("RedBr").ToString & " AND Reader = 1")(0)("Camera") = 91
        gdirinfoVLCDirectory = My.Application.Info.DirectoryPath
        Dim fnVideos As Func(Of List(Of frmViewCameraLiveNXWitness)) = Function() Application.OpenForms.OfType(Of frmViewCameraLiveNXWitness).ToList
        Try
            Dim row As DataRow = fnLiveEvent("100101018, 0, 45, 1, 1", 45)
            Dim dgv As DataGridView = frmM.sfdgvEvents.Controls.OfType(Of DataGridView).Single
            Dim intRow As Integer = dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.DataBoundItem, DataRowView).Row Is row).Index
            Dim miClick As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            miClick.Invoke(dgv, {New DataGridViewCellEventArgs(0, intRow)})
            Assert.Empty(fnVideos())
            miClick.Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns("colCameraImage").Index, intRow)})
            Dim lngPos As Long = CLng((CDate(row("colEventTime")).AddSeconds(-5) - New Date(1970, 1, 1)).TotalMilliseconds)
            Assert.Equal({"rtsp://op:pw@127.0.0.1:7001/cam-9?pos=" & lngPos}, fnVideos().Select(Function(f) f.fnStreamAddress))
            fnVideos().Single.Close()

            ' The button lies in the strip's overflow, and the camera button that took the shared menu last
            ' was deleted. Clicked as the mouse does, the menu opens and paints and its live video plays.
            rowCam = gdtCameras.NewRow : rowCam("RedBr") = 92 : rowCam("ID") = "cam-8" : rowCam("VideoSystem") = 90 : rowCam("Name") = "Door cam"
            gdtCameras.Rows.Add(rowCam)
            Dim btn As New ToolStripButtonHardware("tsbh_25_91", TreeHardware.NetworkObjectCameraNode, 91) With {.Overflow = ToolStripItemOverflow.Always}
            frmM.subAddButtonInToolstrip(btn, frmM.tsBottom)
            Dim btnGone As New ToolStripButtonHardware("tsbh_25_92", TreeHardware.NetworkObjectCameraNode, 92)
            frmM.subAddButtonInToolstrip(btnGone, frmM.tsBottom)
            frmM.listToolstripButtonsHardware.Remove(btnGone) : frmM.tsBottom.Items.Remove(btnGone)
            subClick(frmM.tsBottom, frmM.tsBottom.OverflowButton)
            subClick(frmM.tsBottom.OverflowButton.DropDown, btn)
            Dim tsmiCamera As ToolStripMenuItem = btn.DropDownItems.OfType(Of ToolStripMenuItem).Single
            subClick(btn.DropDown, tsmiCamera)
            subClick(tsmiCamera.DropDown, tsmiCamera.DropDownItems(0))
            Assert.Equal({"rtsp://op:pw@127.0.0.1:7001/cam-9"}, fnVideos().Select(Function(f) f.fnStreamAddress))
        Finally
            fnVideos().ForEach(Sub(f) f.Close())
            For Each btn In frmM.tsBottom.Items.OfType(Of ToolStripButtonHardware).Where(Function(b) b.RedBr = 91).ToList
                frmM.tsBottom.Items.Remove(btn)
                frmM.listToolstripButtonsHardware.Remove(btn)
            Next
        End Try
    End Sub

    ''' <summary>A left click on an item of a strip or menu: the mouse moved onto it, pressed and released.</summary>
    Friend Shared Sub subClick(ByVal ts As ToolStrip, ByVal tsi As ToolStripItem)
        For Each strOn In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(strOn, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ts, {New MouseEventArgs(If(strOn = "OnMouseMove", MouseButtons.None, MouseButtons.Left), 1, tsi.Bounds.X + tsi.Width \ 2, tsi.Bounds.Y + tsi.Height \ 2, 0)})
        Next
        Application.DoEvents()
    End Sub

End Class
