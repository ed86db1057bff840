Imports System.Reflection
Imports Xunit

''' <summary>
''' Reader jobs from the client's own screens against the real server and the controller stand-in
''' ("Kontroler HW" of HardwareCommandTests): delete expired users, firmware update.
''' </summary>
<Collection("Hardware")>
Public Class ReaderJobsTests

    Private ReadOnly fx As HardwareFixture
    Private ReadOnly intController As Integer

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
        Dim tmp As New HardwareCommandTests(_fx)
        intController = CInt(gdtControlers.Select("Name = 'Kontroler HW'")(0)("RedBr"))
    End Sub

    ''' <summary>
    ''' Delete expired users from all readers (main menu, 4/56): a biometric reader the stand-in
    ''' cannot be is needed for any to qualify, so the request goes with none and is answered as sent.
    ''' </summary>
    <Fact>
    Public Sub DeleteExpiredUsers_RequestSent()
        Dim intNotices As Integer = fx.listNotices.Count
        HardwareCommandTests.subMenu("DeleteExpiredUsersFromAllReadersToolStripMenuItem_Click", "tsmiDeleteExpiredUsersFromAllReaders")
        Assert.True(HardwareFixture.fnWait(Function() fx.listNotices.Skip(intNotices).Any(Function(n) n.Contains(AlveZo.My.Resources.RequestSent)), 10), String.Join(" | ", fx.listNotices))
    End Sub

    ''' <summary>
    ''' Firmware update of the controller (frmFirmwareUpdate from its tree menu, 10/2): the file the
    ''' dialog would return is set past the dialog; the server sends header and block, puts the
    ''' controller in run mode and answers 10/2/"O" with 255, shown as success in the live events.
    ''' </summary>
    <Fact>
    Public Sub FirmwareUpdate_ControllerUpdated()
        HardwareFixture.fnSelectNode("Kontroler HW")
        HardwareCommandTests.subMenu("tsmiController_Firmware_Uppdate_Click", "tsmiController_Firmware_Uppdate")
        Dim frmF As frmFirmwareUpdate = AlveZo.My.MyProject.Forms.frmFirmwareUpdate
        Dim arrFile(16 + 64 - 1) As Byte
        arrFile(4) = 5
        GetType(frmFirmwareUpdate).GetField("byteQ", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frmF, arrFile)
        frmF.btnUpload.PerformClick()
        Assert.False(frmF.Visible)
        Assert.True(HardwareFixture.fnWait(Function() gdtLiveEvents.Select("colEvent = '" & AlveZo.My.Resources.FirmwareSuccess & "'").Any, 120), String.Join(" | ", fx.listStandInLines.Skip(fx.fnLines() - 8)))
    End Sub

End Class
