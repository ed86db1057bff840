Imports System.IO
Imports System.Net.Sockets
Imports QuaviDex
Imports Xunit

''' <summary>
''' Video systems (bvVideoSystem of the server's communication form, in this process): an event on a
''' door with a camera goes to the video system as GET /api/createEvent. A listener on loopback stands
''' in for the video system. The events themselves come from the controllers (hardware layer).
''' </summary>
Public Class VideoEventTests

    <Fact>
    Public Sub DoorEventWithCamera_SendsCreateEventToTheVideoSystem()
        ' Port 0 lets the OS choose a free loopback port; the port it chose is then stored as the
        ' video system's Port, so the worker connects to this listener.
        Dim listener As New TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim intPort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        gdtVideoSystems = New DataTable
        ' Rows.Add fills columns in the order they were added: RedBr, Port, SType, LanguageX, IP,
        ' VLogin, VPassword. Row 27 relies on this, so reordering these loops would shift its
        ' values.
        For Each strKol In {"RedBr", "Port", "SType", "LanguageX"}
            gdtVideoSystems.Columns.Add(strKol, GetType(Integer))
        Next
        For Each strKol In {"IP", "VLogin", "VPassword"}
            gdtVideoSystems.Columns.Add(strKol, GetType(String))
        Next
        gdtVideoSystems.PrimaryKey = {gdtVideoSystems.Columns("RedBr")}
        gdtVideoSystems.Rows.Add(1, intPort, EDeviceList.Videosistem, 1, "127.0.0.1", "admin", "x")
        gdtCameras = New DataTable
        gdtCameras.Columns.Add("RedBr", GetType(Integer)) : gdtCameras.Columns.Add("ID", GetType(String)) : gdtCameras.Columns.Add("VideoSystem", GetType(Integer))
        gdtCameras.PrimaryKey = {gdtCameras.Columns("RedBr")}
        ' Camera 3 has ID "cam-3" and belongs to video system 1, which gives the cameraRefs value
        ' the test expects.
        gdtCameras.Rows.Add(3, "cam-3", 1)
        gdtEvents = New DataTable
        gdtEvents.Columns.Add("Event", GetType(Integer)) : gdtEvents.Columns.Add("L1", GetType(String))
        gdtEvents.PrimaryKey = {gdtEvents.Columns("Event")}
        ' The L1 text of event 129 becomes the part of the caption after the door name.
        gdtEvents.Rows.Add(129, "Door forced open")

        Using frm As New frmKomunikacija
            ' The worked case is Door "Gate" with event 129 at 08:00. The expected caption is
            ' "Gate: Door forced open", the source is "Gate", and the timestamp is
            ' 2025-03-03T08:00:00Z.
            frm.listVideoEvents.Add(New frmKomunikacija.stVideoEvent With {.camera = 3, .Door = "Gate", .EventX = 129, .vreme = New Date(2025, 3, 3, 8, 0, 0)})
            frm.bvVideoSystem.RunWorkerAsync()
            Dim taskKlient = listener.AcceptTcpClientAsync()
            ' This bounds the test to 20 seconds if the worker never connects.
            Assert.True(taskKlient.Wait(20000))
            Using tcp = taskKlient.Result, rdr As New StreamReader(tcp.GetStream)
                ' Only the request line is read. Unescaping it lets the assertions compare plain
                ' text for the colon, spaces, quotes and braces in the query.
                Dim strZahtev = Uri.UnescapeDataString(rdr.ReadLine())
                ' The worker is told to stop after the first request, before the form is disposed
                ' at the end of the Using block.
                frm.bvVideoSystem.CancelAsync()
                Assert.StartsWith("GET /api/createEvent?timestamp=2025-03-03T08:00:00Z&source=Gate&caption=Gate: Door forced open", strZahtev)
                Assert.Contains("&metadata={""cameraRefs"":[""cam-3""]}&state=Inactive", strZahtev)
            End Using
        End Using
        listener.Stop()
    End Sub

    ''' <summary>
    ''' An event on a camera of a video system the server sends no events to (kind 1, which
    ''' only shows video) is dropped, and the next event still reaches its video system.
    ''' </summary>
    <Fact>
    Public Sub EventOnCameraOfOtherVideoSystemKind_IsDropped_NextEventIsSent()
        Dim listener As New TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        gdtVideoSystems = New DataTable
        For Each strKol In {"RedBr", "Port", "SType", "LanguageX"}
            gdtVideoSystems.Columns.Add(strKol, GetType(Integer))
        Next
        For Each strKol In {"IP", "VLogin", "VPassword"}
            gdtVideoSystems.Columns.Add(strKol, GetType(String))
        Next
        gdtVideoSystems.PrimaryKey = {gdtVideoSystems.Columns("RedBr")}
        gdtVideoSystems.Rows.Add(1, CType(listener.LocalEndpoint, Net.IPEndPoint).Port, EDeviceList.Videosistem, 1, "127.0.0.1", "admin", "x")
        ' Video system 2 is of kind 1, which the server sends no events to, and camera 4 belongs
        ' to it.
        gdtVideoSystems.Rows.Add(2, 7001, 1, 1, "127.0.0.1", "admin", "x")
        gdtCameras = New DataTable
        gdtCameras.Columns.Add("RedBr", GetType(Integer)) : gdtCameras.Columns.Add("ID", GetType(String)) : gdtCameras.Columns.Add("VideoSystem", GetType(Integer))
        gdtCameras.PrimaryKey = {gdtCameras.Columns("RedBr")}
        gdtCameras.Rows.Add(3, "cam-3", 1) : gdtCameras.Rows.Add(4, "cam-4", 2)
        gdtEvents = New DataTable
        gdtEvents.Columns.Add("Event", GetType(Integer)) : gdtEvents.Columns.Add("L1", GetType(String))
        gdtEvents.PrimaryKey = {gdtEvents.Columns("Event")}
        gdtEvents.Rows.Add(129, "Door forced open")

        Using frm As New frmKomunikacija
            ' The Hall event is queued first, so it is handled before the Gate event.
            frm.listVideoEvents.Add(New frmKomunikacija.stVideoEvent With {.camera = 4, .Door = "Hall", .EventX = 129, .vreme = New Date(2025, 3, 3, 7, 0, 0)})
            frm.listVideoEvents.Add(New frmKomunikacija.stVideoEvent With {.camera = 3, .Door = "Gate", .EventX = 129, .vreme = New Date(2025, 3, 3, 8, 0, 0)})
            frm.bvVideoSystem.RunWorkerAsync()
            Dim taskKlient = listener.AcceptTcpClientAsync()
            Assert.True(taskKlient.Wait(20000))
            Using tcp = taskKlient.Result, rdr As New StreamReader(tcp.GetStream)
                Dim strZahtev = Uri.UnescapeDataString(rdr.ReadLine())
                frm.bvVideoSystem.CancelAsync()
                ' The first request this listener receives carries the 08:00 Gate event. This
                ' shows that the queue moved past the dropped Hall event and did not stall on it.
                Assert.StartsWith("GET /api/createEvent?timestamp=2025-03-03T08:00:00Z&source=Gate&", strZahtev)
            End Using
        End Using
        ' Stopping the listener frees the loopback port that was chosen for this test.
        listener.Stop()
    End Sub
End Class
