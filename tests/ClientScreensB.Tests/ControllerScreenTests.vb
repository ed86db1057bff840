Imports Xunit
Imports AlveZo

''' <summary>
''' C11/C12 through the screens as the system tree's menus open them, with the client logged in
''' to the real server: what each screen sends and what the server stores. Needs a display (Xvfb).
''' </summary>
Public Class ControllerScreenTests
    Implements IClassFixture(Of HardwareFixture)

    Private ReadOnly fx As HardwareFixture

    Public Sub New(ByVal _fx As HardwareFixture)
        fx = _fx
    End Sub

    Private Shared Function fnPump(ByVal fnDone As Func(Of Boolean)) As Boolean
        Return HardwareFixture.fnWait(fnDone, 20)
    End Function

    Private Sub subAddPortal(ByVal strName As String)
        If glistPortals.Any(Function(p) p.Name = strName) Then Return
        HardwareFixture.fnSelectNode(AlveZo.My.MyProject.Forms.frmMain.tvSystem.Nodes(0).Text)
        gblnNew = True
        Dim frm = AlveZo.My.MyProject.Forms.frmPortal
        frm.Show()
        HardwareFixture.fnWait(Function() False, 1)
        frm.txtName.Text = strName
        frm.txtIP.Text = "127.0.0.1"
        frm.txtIPPort.Text = "4001"
        frm.btnNew.PerformClick()
        Assert.Equal(New Byte() {1, 1}, glistMessageForServer.Take(2).ToArray)
        Assert.True(fnPump(Function() glistPortals.Any(Function(p) p.Name = strName) AndAlso HardwareFixture.fnSelectNode(strName) IsNot Nothing))
    End Sub

    ''' <summary>
    ''' A controller added under a portal (2/1: serial from the search, default time zones and
    ''' holidays) and then edited (2/2: name, a time zone, a holiday, APB timeout, counter
    ''' threshold): the server stores each.
    ''' </summary>
    <Fact>
    Public Sub Controller_AddAndEdit()
        subAddPortal("Portal B")
        Assert.NotNull(HardwareFixture.fnSelectNode("Portal B"))

        Dim frm As New frmEWS(True, "12-345")
        frm.Show()
        HardwareFixture.fnWait(Function() False, 1)
        Assert.Equal("000012345", frm.txtSerial.Text)
        frm.txtName.Text = "Kontroler B"
        frm.btnChange.PerformClick()
        Assert.Equal(New Byte() {2, 1}, glistMessageForServer.Take(2).ToArray)
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler B'").Any))
        Assert.Equal(12345L, CLng(fx.fnStored("SELECT Serial FROM Controllers WHERE Name = 'Kontroler B'")))
        Assert.StartsWith("TimeZone1,00:00,23:59,255,", CStr(fx.fnStored("SELECT TZ FROM Controllers WHERE Name = 'Kontroler B'")))

        Assert.True(fnPump(Function() HardwareFixture.fnSelectNode("Kontroler B") IsNot Nothing))
        Dim frmE As New frmEWS(False, Nothing)
        frmE.Show()
        HardwareFixture.fnWait(Function() False, 1)
        Assert.Equal("Kontroler B", frmE.txtName.Text)
        frmE.txtName.Text = "Kontroler B2"
        frmE.dgvTZ(1, 0).Value = "Rabotno"
        frmE.dgvHolidays(1, 0).Value = "Nova godina"
        frmE.txtTimeout1.Text = "45"
        frmE.txtCounterTreshold.Text = "12"
        frmE.btnChange.PerformClick()
        Assert.Equal(New Byte() {2, 2}, glistMessageForServer.Take(2).ToArray)
        Assert.True(fnPump(Function() gdtControlers.Select("Name = 'Kontroler B2'").Any))
        Assert.Equal("Rabotno", fx.fnStored("SELECT TZName1 FROM Controllers WHERE Name = 'Kontroler B2'"))
        Assert.StartsWith("Nova godina,", CStr(fx.fnStored("SELECT Holidays FROM Controllers WHERE Name = 'Kontroler B2'")))
        Assert.Equal(45L, CLng(fx.fnStored("SELECT APB1Timeout FROM Controllers WHERE Name = 'Kontroler B2'")))
        Assert.Equal(12L, CLng(fx.fnStored("SELECT CounterThreshold FROM Controllers WHERE Name = 'Kontroler B2'")))
    End Sub

End Class
