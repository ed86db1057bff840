Imports Xunit

''' <summary>
''' The Wiegand screen (main window menu) with the client logged in to the real server: the blank
''' database's 26-bit format, edited and saved (220/2), is stored by the server with its system
''' event (49002) and comes back into the client's gdtWiegand. Needs a display.
''' </summary>
<Collection("Hardware")>
Public Class WiegandTests

    Private ReadOnly fx As HardwareFixture

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
    End Sub

    <Fact>
    Public Sub WiegandFormat_SavedThroughServer()
        HardwareCommandTests.subMenu("mnuWiegand_Click", "tsmiWiegand")
        Dim frmW As frmWiegand = Application.OpenForms.OfType(Of frmWiegand).Single
        frmW.cboxWiegand.SelectedItem = "Wiegand 26"
        Assert.True(frmW.btnSave.Enabled)
        ' parity 2 (bit 26) made even: the parity types byte (13) goes from 2 to 0
        frmW.dgvParity(2, 1).Value = "0"
        frmW.btnSave.PerformClick()
        frmW.Close()

        Dim strData As String = "26,1,2,13,26,14,25,0,0,0,0,0,0,0,0,0,25,24,23,22,21,20,19,18,17,16,15,14,13,12,11,10,9,8,7,6,5,4,3,2" & String.Concat(Enumerable.Repeat(",0", 24))
        Assert.True(HardwareFixture.fnWait(Function() gdtWiegand.Rows.Find(1)("Data").ToString = strData, 20), gdtWiegand.Rows.Find(1)("Data").ToString & " | " & String.Join(" | ", fx.listNotices))
        Assert.Equal(strData, fx.fnStored("SELECT Data FROM Wiegand WHERE RedBr = 1").ToString)
        Assert.True(fx.Server.WaitForSystemEvent(49002))
    End Sub
End Class
