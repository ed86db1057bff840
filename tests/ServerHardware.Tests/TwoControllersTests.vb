Imports Xunit
Imports QuaviDex

' one server and one stand-in on the fixed ports at a time: the classes' fixtures run one after another
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Two controllers added to one portal (the second, served by one stand-in): each gets its own commands.</summary>
Public Class TwoControllersTests
    Implements IClassFixture(Of HardwareServer)

    Private ReadOnly srv As HardwareServer

    Public Sub New(ByVal fixture As HardwareServer)
        srv = fixture
    End Sub

    ''' <summary>Adds a controller (2/1 with its serialized row) on portal 2, as the client does.</summary>
    Private Sub AddController(ByVal dt As DataTable, ByVal intRedBr As Integer, ByVal strSerial As String)
        Dim row As DataRow = dt.NewRow
        row.ItemArray = dt.Rows.Find(2).ItemArray
        row("RedBr") = intRedBr : row("Serial") = strSerial : row("Name") = "Controller " & strSerial : row("GlobalFire") = True
        row("TZ") = String.Join(",", Enumerable.Range(1, 24).Select(Function(i) "TZ " & i.ToString & ",00:00,23:59,255"))
        srv.SendRow(2, 1, row)
    End Sub

    <Fact>
    Public Sub Job_TwoControllersOnOnePortal_DoorAndFireReachTheFirst()
        srv.StartStandIn("47102=100101002,100101003,100101004")
        Assert.NotNull(srv.WaitForRow("SELECT Event FROM SystemEvents WHERE Event = 31002 AND ItemRedBr = 2", 60))   ' portal 2 connected
        Dim dt = srv.Client.GetTable(enumTableNames.Controllers)
        AddController(dt, 3, "100101003")
        Assert.NotNull(srv.WaitForCommand("100101003 command 81 data 88", 60))   ' configured (GAPB block last)
        AddController(dt, 4, "100101004")
        Assert.NotNull(srv.WaitForCommand("100101004 command 81 data 88", 60))
        Dim intDoor = srv.Client.GetTable(enumTableNames.Doors).Select("Controller = 3 AND Door = 1").Single()("RedBr")
        srv.Send(3, 12, CInt(intDoor))
        Assert.NotNull(srv.WaitForCommand("100101003 command 50 data 1 answer 255"))
        srv.Send(50, 91, 1)
        Assert.NotNull(srv.WaitForCommand("100101003 command 63 data"))
    End Sub

End Class
