Imports Xunit

''' <summary>
''' Portal search (tree menu, 1/45) and GAPB groups (frmGAPB, 55/1) with the client logged in to the
''' real server. Needs a display.
''' </summary>
<Collection("Hardware")>
Public Class PortalGAPBTests

    Private ReadOnly fx As HardwareFixture

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
    End Sub

    ''' <summary>The search window sends 1/45; the server's answer (its list of portals) stops the countdown.</summary>
    <Fact>
    Public Sub PortalSearch_AnswerReachesWindow()
        HardwareCommandTests.subMenu("tsmiSearchPortals_Click", "tsmiSearchPortals")
        Dim frmS As frmSearchPortals = AlveZo.My.MyProject.Forms.frmSearchPortals
        frmS.btnSearch.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() frmS.lblTimeOut.Visible, 5))
        Assert.True(HardwareFixture.fnWait(Function() CStr(frmS.lblTimeOut.Tag) = "Stopped", 30), String.Join(" | ", fx.listNotices))
        frmS.Close()
    End Sub

    ''' <summary>
    ''' Online setup of a found portal: "..." in the search window (1/46) opens frmSetupPortalOnline with
    ''' the settings the server read from the portal's setup port; a web port changed there and sent
    ''' (1/47) is stored by the portal and read back the next time.
    ''' </summary>
    <Fact>
    Public Sub PortalSetupOnline_WrittenAndReadBack()
        fx.subStartStandIn("47209=100101009")
        HardwareCommandTests.subMenu("tsmiSearchPortals_Click", "tsmiSearchPortals")
        Dim frmS As frmSearchPortals = AlveZo.My.MyProject.Forms.frmSearchPortals
        Dim fnSetup = Function() As frmSetupPortalOnline
                          frmS.btnSearch.PerformClick()
                          Assert.True(HardwareFixture.fnWait(Function() frmS.dgvIP.Rows.Count > 0 AndAlso frmS.btnSearch.Enabled, 40), String.Join(" | ", fx.listStandInLines))
                          frmS.dgvIP.CurrentCell = frmS.dgvIP(5, 0)
                          GetType(frmSearchPortals).GetMethod("dgvIP_CellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmS, {frmS.dgvIP, New DataGridViewCellEventArgs(5, 0)})
                          Assert.True(HardwareFixture.fnWait(Function() Application.OpenForms.OfType(Of frmSetupPortalOnline).Any, 20), String.Join(" | ", fx.listNotices))
                          Return Application.OpenForms.OfType(Of frmSetupPortalOnline).Single
                      End Function
        Dim frmP As frmSetupPortalOnline = fnSetup()
        Assert.Equal("127.0.0.1 8000", String.Join(".", frmP.txtIP1.Text, frmP.txtIP2.Text, frmP.txtIP3.Text, frmP.txtIP4.Text) & " " & frmP.txtSetupPort.Text)
        ' a setting that is no number (an IP part typed with a dot) is refused with a notice before
        ' anything is sent, and the window stays open to correct it
        Dim strIP4 As String = frmP.txtIP4.Text
        frmP.txtIP4.Text = "1.5"
        frmP.btnSetup.PerformClick()
        Assert.True(frmP.Visible AndAlso frmP.btnSetup.Enabled)
        frmP.txtIP4.Text = strIP4
        frmP.txtWebPort.Text = "8081"
        frmP.btnSetup.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() gdtLiveEvents.Select("colEvent LIKE '%" & AlveZo.My.Resources.SetupOK & "'").Any, 20))
        Assert.Equal("8081", fnSetup().txtWebPort.Text)
        Application.OpenForms.OfType(Of frmSetupPortalOnline).Single.Close()
        frmS.Close()
    End Sub

    ''' <summary>
    ''' A GAPB group of two controllers made in frmGAPB (opened directly: the Free mode hides its
    ''' tree node) is stored by the server and comes back into gdtGAPB.
    ''' </summary>
    <Fact>
    Public Sub GAPB_NewGroupStored()
        ' the Free mode allows only a few controllers: those the other tests added serve as well
        For Each strSerial In {"04-05-06-001", "04-05-06-002"}
            If gdtControlers.Select("Lift = FALSE").Length >= 2 Then Exit For
            ControllerScreenTests.fnAddController("Kontroler " & strSerial, strSerial).Close()
            HardwareFixture.fnWait(Function() gdtControlers.Select("Name = 'Kontroler " & strSerial & "'").Any, 20)
        Next
        Assert.True(gdtControlers.Select("Lift = FALSE").Length >= 2, String.Join(" | ", fx.listNotices))
        Dim frmG As New frmGAPB(0)
        frmG.Show()
        frmG.txtName.Text = "Grupa G"
        Dim listRedBr As New List(Of String)
        For i = 0 To frmG.clbControllers.Items.Count - 1
            Dim itm As ControlerItem = CType(frmG.clbControllers.Items(i), ControlerItem)
            If i < 2 Then frmG.clbControllers.SetItemChecked(i, True) : listRedBr.Add(itm.RedBr)
        Next
        frmG.btnChange.PerformClick()
        Assert.True(HardwareFixture.fnWait(Function() gdtGAPB.Select("Name = 'Grupa G'").Any, 20), String.Join(" | ", fx.listNotices))
        Assert.Equal(String.Join(",", listRedBr), CStr(fx.fnStored("SELECT Controlers FROM GAPB WHERE Name = 'Grupa G'")))
    End Sub

End Class
