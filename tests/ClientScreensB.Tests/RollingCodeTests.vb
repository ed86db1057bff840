Imports Xunit

''' <summary>
''' Rolling code reset from frmUsers (115/&amp;H83) with the client logged in to the real server
''' and the controller stand-in serving "Kontroler HW" (HardwareCommandTests).
''' </summary>
<Collection("Hardware")>
Public Class RollingCodeTests

    Private ReadOnly fx As HardwareFixture
    Private ReadOnly hw As HardwareCommandTests

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
        hw = New HardwareCommandTests(_fx)
    End Sub

    ''' <summary>
    ''' Reader 1 of the controller made a remote reader (type 48) in frmReader; a user with a remote
    ''' ID (type 8) gets the reset button, and its click (confirmed) has the server upload the user
    ''' again to that controller with the remote's reset bytes (95 0 0 255 255), answered 115/131 in
    ''' the live events.
    ''' </summary>
    <Fact>
    Public Sub ResetRollingCode_UploadsTheRemoteAgain()
        Dim intController As Integer = CInt(gdtControlers.Select("Name = 'Kontroler HW'")(0)("RedBr"))
        Dim intReader As Integer = CInt(gdtReaders.Select("Controller = " & intController & " AND Reader = 1")(0)("RedBr"))
        Dim frmM As frmMain = AlveZo.My.MyProject.Forms.frmMain
        frmM.tvSystem.SelectedNode = frmM.tvSystem.Nodes.Find(intReader.ToString, True)(0)
        GetType(frmMain).GetMethod("tsmiReaderItemProperties_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmM, {Nothing, EventArgs.Empty})
        Dim frmR As frmReader = AlveZo.My.MyProject.Forms.frmReader
        Assert.True(HardwareFixture.fnWait(Function() frmR.Visible AndAlso frmR.cbType.Items.Count > 0, 20))
        frmR.cbType.SelectedValue = 48
        frmR.btnChange.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() CInt(gdtReaders.Rows.Find(intReader)("Type")) = 48, 20), String.Join(" | ", fx.listNotices))

        Dim frm As New frmUsers(0, Nothing, Nothing)
        frm.Show()
        Try
            hw.subAddUser(frm, "Remote HW", "4322", 8)
            Assert.NotNull(fx.fnStandInGot("100101001 command 70 data 226 16 0 0", 0))
            frm.tabUsers.SelectedTab = frm.tabID
            Assert.True(frm.btnResetRollingCode.Visible)
            Dim intFrom As Integer = fx.fnLines()
            frm.btnResetRollingCode.PerformClick()
            Assert.Contains("95 0 0 255 255", fx.fnStandInGot("100101001 command 70 data 226 16 0 0", intFrom))
            Assert.True(HardwareFixture.fnWait(Function() gdtLiveEvents.Rows.Cast(Of DataRow).Any(Function(r) r("colEvent").ToString = AlveZo.My.Resources.ResetRollinCodeQuestion), 60), String.Join(" | ", gdtLiveEvents.Rows.Cast(Of DataRow).Reverse.Take(6).Select(Function(r) String.Join(";", r.ItemArray.Skip(2).Take(3)))))
        Finally
            frm.Close()
        End Try
    End Sub

End Class
