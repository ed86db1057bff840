Imports Xunit
Imports QuaviDex

''' <summary>Controller frames as the server builds and reads them (no server run).</summary>
Public Class FrameRuleTests

    <Fact>
    Public Sub Address_FromSerial_BothForms_AndBack()
        ' 10-01-01-001: (10 << 1) + (01 >> 3), (01 << 5) + 01, 001
        Assert.Equal(New Byte() {20, 33, 1}, fnCalAddress("100101001"))
        Assert.Equal(New Byte() {20, 33, 1}, fnCalAddress("10-01-01-001"))
        Assert.Equal("10-01-01-001", fnBytesArrayToSerial(20, 33, 1))
    End Sub

    <Fact>
    Public Sub Crc_IsModbusCrc_LowByteFirst_AndCoversAddressToData()
        Assert.Equal(New Byte() {&H37, &H4B}, fnCRC_EWS(Text.Encoding.ASCII.GetBytes("123456789")))
        ' acknowledgement of an event: "!" address 2 0 255 23 CRC LF, the CRC over address..23
        Dim arrAck = fnACKStr({20, 33, 1})
        Assert.Equal(11, arrAck.Length)
        Assert.Equal(33, arrAck(0)) : Assert.Equal(10, arrAck(10))
        Assert.Equal(fnCRC_EWS(arrAck.Skip(1).Take(7).ToList), arrAck.Skip(8).Take(2).ToArray)
        Assert.Equal(New Byte() {20, 33, 1, 2, 0, 23}, fnCalPoolStr({20, 33, 1}).ToArray)
    End Sub

End Class

''' <summary>Every hardware job through the running server, its client channel and the controller stand-in.</summary>
Public Class HardwareJobTests
    Implements IClassFixture(Of HardwareServer)

    Private ReadOnly srv As HardwareServer

    Public Sub New(ByVal fixture As HardwareServer)
        srv = fixture
    End Sub

    Private Shared Function Int(ByVal arr() As Byte, ByVal intOd As Integer) As Integer
        Return BitConverter.ToInt32(arr, intOd)
    End Function

    ''' <summary>Online state of controller 1 from the portals/controllers status (1/59 answered with 1/34).</summary>
    Private Function ControllerOnline() As Boolean
        srv.Send(1, 59, 0)
        Dim arrS = srv.WaitForMessage(Function(a) a(0) = 1 AndAlso a(1) = &H22)
        Dim intPortali = Int(arrS, 2)
        For i = 0 To Int(arrS, 6 + intPortali * 5) - 1
            If Int(arrS, 10 + intPortali * 5 + i * 5) = 1 Then Return arrS(14 + intPortali * 5 + i * 5) = &H1E
        Next
        Return False
    End Function

    ''' <summary>
    ''' Waits until controller 1's events reach the clients live (255): only an event later than the clock read of
    ''' its going online counts (OnlineTime &lt; event time, whole seconds), so a reader event (204) is handed over
    ''' until one comes live.
    ''' </summary>
    Private Sub WaitForLiveEvents()
        Dim dateKraj = Now.AddSeconds(90)
        Do
            srv.AddEvents("100101001, 0, 204, 0, 1")
            Dim arr = srv.WaitForMessage(Function(a) (a(0) = 255 OrElse a(0) = 252) AndAlso a.Length >= 50 AndAlso a(15) = 204)
            If arr IsNot Nothing AndAlso arr(0) = 255 Then Exit Sub
        Loop While Now < dateKraj
        Throw New Exception("the events of controller 1 do not come live")
    End Sub

    <Fact>
    Public Sub Job_PolledEvent_StoredInNastani_AndPushedLiveWithUserAndDoor()
        WaitForLiveEvents()
        Assert.True(ControllerOnline())
        srv.AddEvents("100101001, 12345, 45, 1, 1")
        ' 255 live, date, controller, user, event, door, ID, reader, FI, FO, 4 bytes, 6 bytes, portal
        Dim arr = srv.WaitForMessage(Function(a) (a(0) = 255 OrElse a(0) = 252) AndAlso a.Length >= 50 AndAlso a(15) = 45)
        Assert.NotNull(arr)
        Assert.Equal(255, arr(0))
        Assert.Equal(1, Int(arr, 7))   ' Controller 1
        Assert.Equal(1, Int(arr, 11))  ' Ana Test
        Assert.Equal(1, Int(arr, 16))  ' Front door
        Assert.Equal(12345, Int(arr, 20))
        Assert.Equal(1, Int(arr, 24))  ' Front reader
        Assert.Equal(1, Int(arr, 46))  ' Portal 1
        Assert.Equal("1|1|1|12345", srv.WaitForRow("SELECT Korisnik || '|' || Vrata || '|' || Citac || '|' || ID FROM Nastani WHERE Nastan = 45"))
    End Sub

    ''' <summary>A scenario stored as the client stores it (56/1) with input 1 off (135) as its trigger:
    ''' the live event releases door 1 and activates output 1 at the controller and pops the scenario at the clients (56/130).</summary>
    <Fact>
    Public Sub Job_ScenarioTriggeredByEvent_OpensDoorSwitchesOutputPopsAtClients()
        Dim dt = srv.Client.GetTable(enumTableNames.Scenarios)
        Dim row = dt.NewRow
        For Each kol As DataColumn In dt.Columns
            row(kol) = If(kol.DataType Is GetType(String), CObj("0"), 0)
        Next
        row("Name") = "Button released" : row("Enabled") = True : row("Event") = 135 : row("TriggerDevices") = "1"
        row("OutputsAction") = 15 : row("Outputs") = "1" : row("DoorsAction") = 12 : row("Doors") = "1"
        row("SendMessage") = True : row("MessageToAllOperators") = True : row("MessageText") = "Button released"
        srv.SendRow(56, 1, row)
        Assert.NotNull(srv.WaitForMessage(Function(a) a(0) = 56 AndAlso a(1) = 1))
        WaitForLiveEvents()
        srv.AddEvents("100101001, 0, 135, 1, 0")
        ' 56, 130, scenario, operator 0 (an event), event, controller, door, reader, input 1
        Dim arrS = srv.WaitForMessage(Function(a) a(0) = 56 AndAlso a(1) = 130)
        Assert.NotNull(arrS)
        Assert.Equal({0, 135, 1, 1}, {Int(arrS, 6), Int(arrS, 10), Int(arrS, 14), Int(arrS, 26)})
        Assert.NotNull(srv.WaitForCommand("100101001 command 60 data 1 answer 255"))
        Assert.NotNull(srv.WaitForCommand("100101001 command 50 data 1 answer 255"))
    End Sub

    ''' <summary>
    ''' A swipe (40, Ana at the front door's reader) leaves the change dates of Doors, FI and FO as they were
    ''' (a client's next login keeps its cache); door open (128), output on (139) and input on (134) move them
    ''' (the login takes the tables from the server), which hold those states.
    ''' </summary>
    <Fact>
    Public Sub Job_StateEventsMoveDoorInputOutputDates_ASwipeDoesNot()
        ' the change date of table i is at 30 + 8 * i of the login answer: Doors 4, FI 5, FO 6
        Dim fnDates = Function()
                          Using cl As New ServerClient
                              Dim arrLogin = cl.Login("WebServer", "webserver")
                              Return {4, 5, 6}.Select(Function(i) BitConverter.ToDouble(arrLogin, 30 + 8 * i)).ToArray
                          End Using
                      End Function
        WaitForLiveEvents()
        Dim arrPred = fnDates()
        srv.AddEvents("100101001, 12345, 40, 1, 1")
        Dim arr = srv.WaitForMessage(Function(a) (a(0) = 255 OrElse a(0) = 252) AndAlso a.Length >= 50 AndAlso a(15) = 40)
        Assert.Equal({255, 1}, {arr(0), Int(arr, 16)})   ' live, front door
        Assert.Equal(arrPred, fnDates())
        srv.AddEvents("100101001, 0, 128, 1, 0", "100101001, 0, 139, 1, 0", "100101001, 0, 134, 1, 0")
        Assert.NotNull(srv.WaitForMessage(Function(a) a(0) = 255 AndAlso a.Length >= 50 AndAlso a(15) = 134))
        Assert.True(fnDates().Zip(arrPred, Function(p, d) p > d).All(Function(b) b))
        ' door 1 open, input 1 on, output 1 on (1 each)
        Assert.Equal({1, 1, 1}, {srv.Client.GetTable(4).Select("RedBr = 1")(0)("DoorStatus"), srv.Client.GetTable(5).Select("RedBr = 1")(0)("Status"), srv.Client.GetTable(6).Select("RedBr = 1")(0)("Status")}.Select(Function(o) CInt(o)))
    End Sub

    <Fact>
    Public Sub Frame_EventDecoding_DoorLockInputOutputReaderAndCardKinds()
        srv.AddEvents("100101001, 0, 128, 1, 0", "100101001, 0, 136, 1, 0", "100101001, 0, 134, 1, 0",
                      "100101001, 0, 139, 1, 0", "100101001, 0, 182, 0, 1", "100101001, 12345, 82, 1, 1")
        Assert.Equal("1", srv.WaitForRow("SELECT Vrata FROM Nastani WHERE Nastan = 128"))        ' door number at 13
        Assert.Equal("1", srv.WaitForRow("SELECT Vrata FROM Nastani WHERE Nastan = 136"))        ' lock state of the door
        Assert.Equal("1", srv.WaitForRow("SELECT FI FROM Nastani WHERE Nastan = 134"))           ' input number at 13
        Assert.Equal("1", srv.WaitForRow("SELECT FO FROM Nastani WHERE Nastan = 139"))           ' output number at 13
        Assert.Equal("1", srv.WaitForRow("SELECT Citac FROM Nastani WHERE Nastan = 182"))        ' reader number at 13
        Assert.Equal("1|1", srv.WaitForRow("SELECT Korisnik || '|' || Citac FROM Nastani WHERE Nastan = 82")) ' ID, reader at 17
    End Sub

    <Fact>
    Public Sub Job_DoorOpenLockUnlock()
        srv.Send(3, 12, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 50 data 1 answer 255"))
        srv.Send(3, 13, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 51 data 1 answer 255"))
        srv.Send(3, 14, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 52 data 1 answer 255"))
    End Sub

    <Fact>
    Public Sub Job_OutputActivateEnableDisableOnOff()
        For Each par In {({15, 60}), ({16, 62}), ({17, 61}), ({102, 64}), ({103, 65})}
            srv.Send(6, CByte(par(0)), 1)
            Assert.NotNull(srv.WaitForCommand("100101001 command " & par(1).ToString & " data 1 answer 255"))
        Next
    End Sub

    <Fact>
    Public Sub Job_SetTime_OneAndAll()
        srv.Send(2, 9, 1)
        Dim strL = srv.WaitForCommand("100101001 command 90 data " & Now.Day.ToString & " " & Now.Month.ToString & " " & (Now.Year - 2000).ToString)
        Assert.NotNull(strL)
        Assert.EndsWith("answer 255", strL)
        Assert.Equal("42013", srv.WaitForRow("SELECT Event FROM SystemEvents WHERE Event = 42013"))
        srv.Send(2, 11, 0)
        Assert.Equal("42014", srv.WaitForRow("SELECT Event FROM SystemEvents WHERE Event = 42014"))
    End Sub

    <Fact>
    Public Sub Job_ReloadUsers_UploadsEachUser()
        srv.Send(2, 6, 1)
        ' upload 0x46: ID 12345 (57 48 0 0), access on both readers (255 x 6)
        Assert.NotNull(srv.WaitForCommand("100101001 command 70 data 57 48 0 0 255 255 255 255 255 255"))
    End Sub

    <Fact>
    Public Sub Job_DeleteUser_IdDeletedFromController_OfflineOneKeptUntilBack()
        srv.Send(115, 3, 2)   ' Bo Test, ID 777 = 9 3 0 0
        Assert.NotNull(srv.WaitForCommand("100101001 command 71 data 9 3 0 0 answer 255"))
        ' controller 2 (portal 2) is offline: its delete waits in the pending updates
        srv.StartStandIn("47102=100101002")
        Assert.NotNull(srv.WaitForCommand("100101002 command 71 data 9 3 0 0 answer 255", 90))
    End Sub

    <Fact>
    Public Sub Job_ResetAPB_ReportedToClients()
        srv.Send(2, 5, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 74 data 255 answer 255"))
        ' 254, 100, operator, controller, answer, command code 13
        Dim arr = srv.WaitForMessage(Function(a) a(0) = 254 AndAlso a(1) = 100 AndAlso a(11) = 13)
        Assert.Equal(1, Int(arr, 6))
        Assert.Equal(255, arr(10))
    End Sub

    <Fact>
    Public Sub Job_Configure_ThenReadSettingsGivesThem()
        srv.Send(2, 4, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 81 data 24 0 39 0 0 5 0"))  ' door 1: type 0, lock time 5
        srv.Send(2, 8, 1)
        ' 254, 106, controller, length 60, address, 48 bytes
        Dim arr = srv.WaitForMessage(Function(a) a(0) = 254 AndAlso a(1) = 106 AndAlso a(6) = 60 AndAlso Int(a, 7) = 24)
        Assert.NotNull(arr)
        Assert.Equal(1, Int(arr, 2))
        Assert.Equal(5, arr(12))
    End Sub

    <Fact>
    Public Sub Job_Counter_SetAndGet()
        srv.Send(2, &H85, 1, 0, 2)    ' 512
        Dim arr = srv.WaitForMessage(Function(a) a(0) = 2 AndAlso a(1) = &H85)
        Assert.Equal(255, arr(8))
        srv.Send(2, &H86, 1)
        arr = srv.WaitForMessage(Function(a) a(0) = 2 AndAlso a(1) = &H86)
        Assert.Equal(512, BitConverter.ToUInt16(arr, 6))
    End Sub

    <Fact>
    Public Sub Job_CheckOnline_ControllerVersion()
        srv.Send(2, 7, 1)
        Dim arr = srv.WaitForMessage(Function(a) a(0) = 254 AndAlso a(1) = 105)
        Assert.Equal(1, Int(arr, 2))
        Assert.Equal(New Byte() {11, 10, 1, 0}, arr.Skip(6).Take(4).ToArray)
    End Sub

    <Fact>
    Public Sub Job_SearchPortals_ToTheConfiguredAddress()
        srv.Send(1, 45, 0)
        Dim arr = srv.WaitForMessage(Function(a) a(0) = 1 AndAlso a(1) = 45, 40)
        Assert.NotNull(arr)
        Dim dt = fnDeSerializeAndDeCompressDATATABLE(arr.Skip(10).Take(Int(arr, 6)).ToArray)
        Assert.Contains(dt.Rows.Cast(Of DataRow), Function(r) r("IP").ToString = "127.0.0.1" AndAlso r("Name").ToString = "Portal 1")
    End Sub

    ''' <summary>Deleting portal 1, which still has controller 1, is refused to the requester (1/253); no client is told it is gone (1/3).</summary>
    <Fact>
    Public Sub Job_DeletePortalWithController_Refused_NotBroadcast()
        srv.Send(1, 3, 1)
        Assert.NotNull(srv.WaitForMessage(Function(a) a(0) = 1 AndAlso a(1) = 253))
        Dim blnDeleted As Boolean
        srv.Send(1, 59, 0)
        Assert.NotNull(srv.WaitForMessage(Function(a)
                                              blnDeleted = blnDeleted OrElse (a(0) = 1 AndAlso a(1) = 3)
                                              Return a(0) = 1 AndAlso a(1) = &H22
                                          End Function))
        Assert.False(blnDeleted)
    End Sub

    <Fact>
    Public Sub Job_SearchDevicesOnPortalBus()
        srv.Send(2, &H30, 1)
        Dim arr = srv.WaitForMessage(Function(a) a(0) = 2 AndAlso a(1) = 48, 30)
        Assert.NotNull(arr)
        Dim strText = Text.Encoding.UTF8.GetString(arr, 10, Int(arr, 6))
        Assert.StartsWith("10-01-01-001|", strText)
        Assert.EndsWith("|1.0", strText)
    End Sub

    <Fact>
    Public Sub Job_FireOnSite_GlobalFireToItsControllers()
        srv.Send(50, 91, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 63 data"))
        Assert.Equal("50004", srv.WaitForRow("SELECT Event FROM SystemEvents WHERE Event = 50004"))
        srv.Send(50, 92, 1)
        Assert.Equal("50005", srv.WaitForRow("SELECT Event FROM SystemEvents WHERE Event = 50005"))
    End Sub

    <Fact>
    Public Sub Job_GAPB_EnableDisableReset()
        srv.Send(55, 94, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 81 data 88 0 91 0 1 0 1 0"))   ' GAPB group 1 written
        Assert.NotNull(srv.WaitForCommand("100101001 command 76 data 255 answer 255", 40))  ' power boost on
        srv.Send(55, 95, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 76 data 0 answer 255", 40))
        srv.Send(55, 96, 1)
        Assert.NotNull(srv.WaitForCommand("100101001 command 74 data 255"))
    End Sub

End Class
