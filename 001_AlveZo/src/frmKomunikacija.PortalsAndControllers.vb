' Handles portal and controller events pushed by the server, decoding each one from the shared
' byte array arrEventFromServer, whose byte 1 selects the action. subObrabotiPortal keeps
' glistPortals, the controller DataTable, the Portals branch of frmMain.tvSystem and the toolstrip
' buttons in step as portals are added, changed, deleted or go online and offline. It also passes
' portal search results and online setup data to their forms. subObrabotiControler does the same
' for controllers, handing adds and changes to other methods and logging counter and peripheral
' events. subDeleteEWS is shared by both: it removes a controller together with its readers,
' doors, inputs and outputs.
Imports System.Net.Sockets
Imports System.Text
Imports System.Data.SqlClient
Imports MaterialSkin
Imports System.IO.Ports
Imports AlveZo.modFunkcii
Imports Syncfusion.Windows.Forms.Tools
Imports System.Drawing.Drawing2D
Imports System.Collections.Concurrent
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json


Partial Public Class frmKomunikacija
    Inherits Form

    ''' <summary>
    ''' Reads arrEventFromServer, which must already hold a complete portal event, and byte 1 picks
    ''' the branch. Most branches set gintPortal and then find the portal in glistPortals with
    ''' FindPortalBy_RedBr. In the change, delete and status branches, portals listed in
    ''' glistHidePortals still have their data updated, but they get no tree, toolstrip or log
    ''' changes.
    ''' </summary>
    Public Sub subObrabotiPortal()
        Try
            Select Case arrEventFromServer(1)
                Case 1
                    gintPortal = BitConverter.ToInt32(arrEventFromServer, 1 + 1 + 4) 'EventID + RedBrDogadjaj + RedBr
                    Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)

                    ' A portal number already in the list is ignored, so a repeated add event
                    ' creates no duplicate entry or tree node.
                    If intIndex < 0 Then
                        Dim stPortalX As New stPortal
                        stPortalX.RedBr = gintPortal
                        stPortalX.strRedBr = gintPortal.ToString
                        ' Byte 10 is the connection flag: any non-zero value converts to True and
                        ' selects the network layout.
                        stPortalX.Network = arrEventFromServer(10)

                        If stPortalX.Network Then
                            ' Network portals carry their TCP port as an Int32 in bytes 11..14.
                            ' The serial branch instead reads the COM number from byte 15 and
                            ' stores a fixed port, e.g. byte 15 = 3 gives Com "COM3" and Port
                            ' "4001".
                            Dim intPort As Integer = BitConverter.ToInt32(arrEventFromServer, 11)

                            stPortalX.Port = intPort.ToString
                            stPortalX.Com = "COM1"
                        Else
                            stPortalX.Com = "COM" & arrEventFromServer(15).ToString
                            stPortalX.Port = "4001"
                        End If

                        ' Response time is the Int32 at bytes 16..19 and is read for both
                        ' connection kinds.
                        stPortalX.ResponseTime = BitConverter.ToInt32(arrEventFromServer, 16)

                        '----------------------- Naziv portala
                        Dim intEventOfset As Integer = 20
                        ' The name is length-prefixed: byte 20 holds its byte count and the UTF-8
                        ' bytes follow from byte 21. A count of 0 declares an empty array, the
                        ' loop runs no times and the name becomes an empty string. A count that
                        ' reaches past the end of the buffer throws, which lands in the Catch.
                        Dim tempByteXX1(arrEventFromServer(intEventOfset) - 1) As Byte

                        For i = 0 To (arrEventFromServer(intEventOfset) - 1)
                            tempByteXX1(i) = arrEventFromServer(i + intEventOfset + 1)
                        Next

                        stPortalX.Name = Encoding.UTF8.GetString(tempByteXX1) 'Described back To Original String 
                        '----------------------- Naziv portala KRAJ

                        '----------------------- IP portala
                        If stPortalX.Network Then
                            ' The IP string follows right after the name, with its length byte at
                            ' 20 + name length + 1. For a four-byte name that length byte is at
                            ' 25, and the IP bytes start at 26.
                            intEventOfset = intEventOfset + (arrEventFromServer(intEventOfset) + 1)
                            Dim tempByteXX2(arrEventFromServer(intEventOfset) - 1) As Byte

                            For i = 0 To (arrEventFromServer(intEventOfset) - 1)
                                tempByteXX2(i) = arrEventFromServer(i + intEventOfset + 1)
                            Next

                            stPortalX.IP = Encoding.UTF8.GetString(tempByteXX2) 'Described back To Original String 
                        Else
                            ' Serial portals have no IP, so an empty string is stored and no
                            ' further bytes are read.
                            stPortalX.IP = ""
                        End If

                        '----------------------- IP portala KRAJ

                        glistPortals.Add(stPortalX)

                        '------------- Dodavanje portala u tree
                        frmMain.tvSystem.Nodes.Item("Portals").Nodes.Add(New TreeNodeHardware(stPortalX.strRedBr, TreeHardware.PortalNode, 0, stPortalX.RedBr, stPortalX.Name))

                        ' Unlike the change and delete branches, the add puts the node in the tree
                        ' and logs it without checking glistHidePortals.
                        subAddEventToTable(Now, My.Resources.Portal & ": " & stPortalX.Name, My.Resources.Portal_Added, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        '------------- Dodavanje portala u tree KRAJ
                    End If
                ' The change event uses the same byte layout as the add event, but it applies only
                ' to a portal already in glistPortals; an unknown number is ignored.
                Case 2

                    gintPortal = BitConverter.ToInt32(arrEventFromServer, 1 + 1 + 4) 'EventID + RedBrDogadjaj + RedBr
                    Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)

                    If intIndex >= 0 Then
                        Dim stPortalX As New stPortal
                        ' The existing entry is taken from the list, edited, and assigned back by
                        ' index further down, so the list holds the new values whether stPortal is
                        ' a structure or a class.
                        stPortalX = glistPortals(intIndex)
                        stPortalX.RedBr = gintPortal
                        stPortalX.strRedBr = gintPortal.ToString
                        stPortalX.Network = arrEventFromServer(10)

                        If stPortalX.Network Then
                            Dim intNetPort As Integer = 0

                            ' Builds the port from bytes 11..14, least significant first, which
                            ' matches what BitConverter gives in the add branch on a little-endian
                            ' machine. For bytes A1 0F 00 00 hex this gives 161 + 15*256 = 4001.
                            ' CInt is needed because shifting a Byte masks the shift count to
                            ' 0..7, so without it the upper bytes would not move.
                            For i = 0 To 3
                                intNetPort = intNetPort + (CInt(arrEventFromServer(i + 11)) << (i * 8))
                            Next

                            stPortalX.Port = intNetPort.ToString
                            stPortalX.Com = "COM1"
                        Else
                            stPortalX.Com = "COM" & arrEventFromServer(15).ToString
                            stPortalX.Port = "4001"
                        End If

                        stPortalX.ResponseTime = BitConverter.ToInt32(arrEventFromServer, 16)

                        '----------------------- Naziv portala
                        Dim intEventOfset As Integer = 20
                        Dim tempByteXX1(arrEventFromServer(intEventOfset) - 1) As Byte

                        For i = 0 To (arrEventFromServer(intEventOfset) - 1)
                            tempByteXX1(i) = arrEventFromServer(i + intEventOfset + 1)
                        Next

                        ' The old name is kept so that controller rows are touched only when the
                        ' name actually changed.
                        Dim strOldName As String = stPortalX.Name
                        stPortalX.Name = Encoding.UTF8.GetString(tempByteXX1) 'Described back To Original String 
                        '----------------------- Naziv portala KRAJ

                        '----------------------- IP portala
                        If stPortalX.Network Then
                            intEventOfset = intEventOfset + (arrEventFromServer(intEventOfset) + 1)
                            Dim tempByteXX2(arrEventFromServer(intEventOfset) - 1) As Byte

                            For i = 0 To (arrEventFromServer(intEventOfset) - 1)
                                tempByteXX2(i) = arrEventFromServer(i + intEventOfset + 1)
                            Next

                            stPortalX.IP = Encoding.UTF8.GetString(tempByteXX2) 'Described back To Original String 
                        Else
                            stPortalX.IP = ""
                        End If

                        glistPortals(intIndex) = stPortalX

                        If strOldName <> stPortalX.Name Then       'Ako je promenjen naziv portala onda menjamo naziv portala i u tabeli kontrolera
                            ' Controller rows store their portal's name in PortalName. Every row
                            ' whose Portal column equals this portal number gets the new name, and
                            ' AcceptChanges commits those edits.
                            Dim drController = gdtControlers.Select("Portal = " & stPortalX.strRedBr)
                            For i = 0 To drController.Length - 1
                                drController(i)("PortalName") = stPortalX.Name
                            Next

                            gdtControlers.AcceptChanges()
                        End If

                        ' The tree text, toolstrip button and log entry change only for visible
                        ' portals; the list entry and the controller rows above are updated either
                        ' way.
                        If Not glistHidePortals.Contains(glistPortals(intIndex).RedBr) Then
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes(stPortalX.strRedBr).Text = stPortalX.Name
                            subEditToolstripButtonText(TreeHardware.PortalNode, stPortalX.RedBr, stPortalX.Name)

                            subAddEventToTable(Now, My.Resources.Portal & ": " & stPortalX.Name, My.Resources.Portal_Changed, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If
                    End If
                ' The delete event removes the portal's controllers first, then the portal node
                ' and button, and the list entry last, because the log line still reads the
                ' portal's Name through intIndex.
                Case 3
                    gintPortal = BitConverter.ToInt32(arrEventFromServer, 1 + 1 + 4) 'EventID + RedBrDogadjaj + RedBr
                    Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)

                    If intIndex >= 0 Then
                        'Za sve controllere koji su vezani za portal koji je obrisan moramo da im upisemo Message u View_EventsHistory
                        Dim drPortals = gdtControlers.Select("Portal = " & gintPortal.ToString)
                        Dim strPortal As String
                        Dim strController As String

                        ' Select returns an array snapshot, so subDeleteEWS can delete rows from
                        ' gdtControlers while this loop runs. The names are read before that call
                        ' because the row is gone afterwards.
                        For Each drRed In drPortals

                            strPortal = drRed.Item("PortalName").ToString
                            strController = drRed.Item("Name").ToString

                            Dim intControllerRedBr As Integer = CInt(drRed.Item("RedBr"))
                            subDeleteEWS(intControllerRedBr)

                            If Not glistHideControllers.Contains(intControllerRedBr) Then
                                subAddEventToTable(Now, My.Resources.Controller & ": " & strController, My.Resources.Controller_Deleted, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal & ": " & strPortal, 0, Nothing, 0)
                            End If
                        Next


                        ' Removing the portal node also removes any child nodes still under it.
                        If Not glistHidePortals.Contains(gintPortal) Then
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes.Item(gintPortal.ToString).Remove()
                            subDeleteToolstripButton(TreeHardware.PortalNode, gintPortal)
                            subAddEventToTable(Now, My.Resources.Portal & ": " & glistPortals(intIndex).Name, My.Resources.Portal_Deleted, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If

                        glistPortals.RemoveAt(intIndex)
                    End If
                ' Status events carry the portal number at byte 2, without the four-byte field
                ' used by add, change and delete. An unknown portal ends the method.
                Case 32
                    gintPortal = BitConverter.ToInt32(arrEventFromServer, 1 + 1) 'EventID + RedBrDogadjaj
                    Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If intIndex <= -1 Then Exit Sub

                    If Not glistHidePortals.Contains(gintPortal) Then
                        ' Image keys come in pairs: the online key, and the same key with an "X"
                        ' suffix for offline. Branch 33 and the controller branches follow the
                        ' same pairing.
                        frmMain.tvSystem.Nodes.Item("Portals").Nodes(glistPortals(intIndex).strRedBr).ImageKey = "Network"
                        frmMain.tvSystem.Nodes.Item("Portals").Nodes(glistPortals(intIndex).strRedBr).SelectedImageKey = "Network"
                        subAddEventToTable(Now, My.Resources.Portal & ": " & glistPortals(intIndex).Name, My.Resources.PortalOnline, 0, "", "", -32, -16777216, "", 0, Nothing, 0)
                        subSetToolstripButtonImage(TreeHardware.PortalNode, gintPortal, "Network")
                    End If

                Case 33
                    gintPortal = BitConverter.ToInt32(arrEventFromServer, 1 + 1) 'EventID + RedBrDogadjaj
                    Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If intIndex <= -1 Then Exit Sub

                    If Not glistHidePortals.Contains(gintPortal) Then
                        frmMain.tvSystem.Nodes.Item("Portals").Nodes(glistPortals(intIndex).strRedBr).ImageKey = "NetworkX"
                        frmMain.tvSystem.Nodes.Item("Portals").Nodes(glistPortals(intIndex).strRedBr).SelectedImageKey = "NetworkX"
                        subAddEventToTable(Now, My.Resources.Portal & ": " & glistPortals(intIndex).Name, My.Resources.PortalOffline, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)
                        subSetToolstripButtonImage(TreeHardware.PortalNode, gintPortal, "NetworkX")

                        ' Going offline also gives every visible controller of the portal its
                        ' Image key plus "X", then calls subSetControllerChildsOffline with the
                        ' portal and controller numbers.
                        For Each drKontroler In gdtControlers.Select("Portal = " & glistPortals(intIndex).RedBr.ToString)
                            If Not glistHideControllers.Contains(CInt(drKontroler.Item("RedBr"))) Then
                                frmMain.tvSystem.Nodes.Item("Portals").Nodes(glistPortals(intIndex).strRedBr).Nodes(drKontroler.Item("RedBr").ToString).ImageKey = drKontroler.Item("Image").ToString & "X"
                                frmMain.tvSystem.Nodes.Item("Portals").Nodes(glistPortals(intIndex).strRedBr).Nodes(drKontroler.Item("RedBr").ToString).SelectedImageKey = drKontroler.Item("Image").ToString & "X"
                                subSetToolstripButtonImage(TreeHardware.ControllerNode, drKontroler.Item("RedBr"), drKontroler.Item("Image").ToString & "X")

                                subSetControllerChildsOffline(gintPortal, drKontroler.Item("RedBr"))
                            End If

                        Next
                    End If
                ' For a search result, the Int32 at bytes 6..9 gives the payload length, and the
                ' compressed, serialized DataTable starts at byte 10. ConstrainedCopy throws if
                ' the length reaches past the buffer, and the grid is then left untouched.
                Case 45
                    Dim intLength As Integer = BitConverter.ToInt32(arrEventFromServer, 1 + 1 + 4)
                    Dim arrData(intLength - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 10, arrData, 0, arrData.Length)
                    Dim dtPortals As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrData)

                    If Not IsNothing(dtPortals) Then
                        With frmSearchPortals
                            ' Results are shown only while the search form is open and its timeout
                            ' label is visible; results that arrive after the label is hidden are
                            ' dropped. Each row's Tag is True when the portal reported an empty
                            ' name.
                            If .Visible AndAlso .lblTimeOut.Visible Then
                                .lblTimeOut.Tag = "Stopped"
                                .dgvIP.Rows.Clear()

                                For Each drPortal As DataRow In dtPortals.Rows
                                    .dgvIP.Rows.Add(drPortal("IP").ToString, drPortal("Name").ToString, drPortal("Delay").ToString, drPortal("LocalIP").ToString, "+", "...", "http://" & drPortal("IP").ToString)
                                    .dgvIP.Rows(.dgvIP.Rows.Count - 1).Tag = (drPortal("Name").ToString.Length = 0)
                                Next
                            End If
                        End With
                    End If
                Case 46
                    ' In the online setup reply, byte 6 is a success flag. On success the length
                    ' is at bytes 7..10 and the settings table starts at byte 11; a failed reply
                    ' opens an error notification instead of the setup form.
                    Dim blnOK As Boolean = CBool(arrEventFromServer(6))

                    If blnOK = True Then
                        Dim intLength As Integer = BitConverter.ToInt32(arrEventFromServer, 7)
                        Dim arrData(intLength - 1) As Byte
                        Array.ConstrainedCopy(arrEventFromServer, 11, arrData, 0, arrData.Length)
                        Dim dtSettings As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrData)

                        If Not IsNothing(dtSettings) Then
                            ' Each successful reply creates a new frmSetupPortalOnline holding the
                            ' decoded table.
                            Dim frmSetup As New frmSetupPortalOnline With {.dtPortalSettings = dtSettings}
                            frmSetup.Show()
                        End If
                    Else
                        Dim x As New frmNotification(NotificationType.error, My.Resources.NoResponse_Password, NotificationDialogType.Yes_No_Cancel, False, Nothing)
                        x.Show()
                    End If
                Case 47
                    ' The setup result code is in byte 6: 0 is logged as success, and 1 and 2 as
                    ' errors. Any other value logs nothing.
                    Select Case arrEventFromServer(6)
                        Case 0
                            subAddEventToTable(Now, My.Resources.Portal, My.Resources.SetupPortal & " " & My.Resources.SetupOK, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        Case 1
                            subAddEventToTable(Now, My.Resources.Portal, My.Resources.SetupPortal & " " & My.Resources.BadValue, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, "", 0, Nothing, 0)
                        Case 2
                            subAddEventToTable(Now, My.Resources.Portal, My.Resources.SetupPortal & " " & My.Resources.NoResponse, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, "", 0, Nothing, 0)
                    End Select
                Case 34
                    subObrabotiPortalsControllersStatus(arrEventFromServer)
                Case Else
                    ' Unknown sub-codes look up a resource named "ServerMessage_1" followed by the
                    ' sub-code, so sub-code 5 reads "ServerMessage_15".
                    Dim x As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_1" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                    x.Show()
            End Select
        Catch ex As Exception
            ' Any exception in a branch, such as a short buffer or a missing tree node, ends the
            ' event. It is logged with the method name, the message and the Exception icon.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Handles controller events from the same arrEventFromServer buffer, with byte 1 choosing the
    ''' branch. Lookups use gdtControlers.Rows.Find, which needs a primary key on that table and
    ''' returns Nothing for an unknown number, so events for unknown controllers are dropped.
    ''' </summary>
    Sub subObrabotiControler()
        Try
            Dim intEWS As Integer

            Select Case arrEventFromServer(1)
                Case 1
                    subEWS_ADD(arrEventFromServer)
                Case 2
                    subEWS_CHANGE(arrEventFromServer)
                Case 3
                    Dim intControllerX As Integer = BitConverter.ToInt32(arrEventFromServer, 1 + 1 + 4)                 'Offset 6 zato sto upisujemo ispred sadrzaja jos EventID 
                    Dim dr = gdtControlers.Rows.Find(intControllerX)

                    If Not IsNothing(dr) Then
                        Dim strController As String = dr.Item("Name").ToString
                        Dim strPortal As String = dr.Item("PortalName").ToString
                        ' The name and portal name are read before subDeleteEWS removes the row,
                        ' since the log line needs them.
                        subDeleteEWS(intControllerX)

                        If Not glistHideControllers.Contains(intControllerX) Then
                            subAddEventToTable(Now, My.Resources.Controller & ": " & strController, My.Resources.Controller_Deleted, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal & ": " & strPortal, 0, Nothing, 0)
                        End If
                    End If
                ' For an online event the controller number is at byte 2. The node is found under
                ' the portal node named by the row's Portal column and gets the plain Image key,
                ' while branch 31 uses the same key with "X".
                Case 30
                    intEWS = BitConverter.ToInt32(arrEventFromServer, 1 + 1) 'EventID + RedBrDogadjaj
                    Dim dr = gdtControlers.Rows.Find(intEWS)

                    If Not IsNothing(dr) Then
                        If Not glistHideControllers.Contains(CInt(dr.Item("RedBr"))) Then
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes(dr.Item("Portal").ToString).Nodes(dr.Item("RedBr").ToString).ImageKey = dr.Item("Image").ToString
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes(dr.Item("Portal").ToString).Nodes(dr.Item("RedBr").ToString).SelectedImageKey = dr.Item("Image").ToString
                            subAddEventToTable(Now, My.Resources.Controller & ": " & dr.Item("Name").ToString, My.Resources.ControlerOnline, 0, "", "", -7278960, -16777216, My.Resources.Portal & ": " & dr.Item("PortalName").ToString, 0, Nothing, 0)
                            subSetToolstripButtonImage(TreeHardware.ControllerNode, intEWS, dr.Item("Image").ToString)
                        End If
                    End If

                Case 31
                    intEWS = BitConverter.ToInt32(arrEventFromServer, 1 + 1) 'EventID + RedBrDogadjaj
                    Dim dr = gdtControlers.Rows.Find(intEWS)

                    If Not IsNothing(dr) Then
                        If Not glistHideControllers.Contains(CInt(dr.Item("RedBr"))) Then
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes(dr.Item("Portal").ToString).Nodes(dr.Item("RedBr").ToString).ImageKey = dr.Item("Image").ToString & "X"
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes(dr.Item("Portal").ToString).Nodes(dr.Item("RedBr").ToString).SelectedImageKey = dr.Item("Image").ToString & "X"
                            subAddEventToTable(Now, My.Resources.Controller & ": " & dr.Item("Name").ToString, My.Resources.ControlerOffline, 0, "", "", -3730043, -1, My.Resources.Portal & ": " & dr.Item("PortalName").ToString, 0, Nothing, 0)
                            subSetToolstripButtonImage(TreeHardware.ControllerNode, intEWS, dr.Item("Image").ToString & "X")

                            ' An offline controller also has subSetControllerChildsOffline called
                            ' with its portal and controller numbers.
                            subSetControllerChildsOffline(dr.Item("Portal"), intEWS)
                        End If
                    End If

                Case 84
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.EditFailed_Controllers, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)

                Case 48
                    subObrabotiSearchDevices()
                Case 132      'Title = "The EVENT SEND_MESSAGE_TO_PERIPHERAL"
                    Dim intControllerX As Integer = BitConverter.ToInt32(arrEventFromServer, 1 + 1)
                    Dim drController = gdtControlers.Rows.Find(intControllerX)

                    If Not IsNothing(drController) Then
                        Dim strController As String = drController.Item("Name").ToString
                        Dim strPortal As String = drController.Item("PortalName").ToString

                        If Not glistHideControllers.Contains(intControllerX) Then
                            ' The third argument of the log call is byte 6 of the event. The text
                            ' resource is "EventX" followed by intEventO, e.g. intEventO 4 gives
                            ' "EventX4".
                            subAddEventToTable(Now, My.Resources.Controller & ": " & strController, My.Resources.SendMessageToPeripheral & " - " & My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString), arrEventFromServer(6), "", "", -32, -16777216, My.Resources.Portal & ": " & strPortal, 0, Nothing, 0)
                        End If
                    End If
                Case 133      'Title = "The EVENT SET_COUNTER_QUESTION"
                    Dim intControllerX As Integer = BitConverter.ToInt32(arrEventFromServer, 1 + 1)
                    Dim drController = gdtControlers.Rows.Find(intControllerX)

                    If Not IsNothing(drController) Then
                        Dim strController As String = drController.Item("Name").ToString
                        Dim strPortal As String = drController.Item("PortalName").ToString

                        If Not glistHideControllers.Contains(intControllerX) Then
                            ' The UInt16 at bytes 6..7 is appended to the question text, while
                            ' byte 6 alone is also passed as the third argument. For bytes 2C 01
                            ' hex the text gets 300 and the argument is 44.
                            subAddEventToTable(Now, My.Resources.Controller & ": " & strController, My.Resources.SetCounterQuestion & BitConverter.ToUInt16(arrEventFromServer, 6) & " - " & My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString), arrEventFromServer(6), "", "", -32, -16777216, My.Resources.Portal & ": " & strPortal, 0, Nothing, 0)
                        End If
                    End If

                Case 134      'Title = "The EVENT GET_COUNTER_QUESTION"
                    Dim intControllerX As Integer = BitConverter.ToInt32(arrEventFromServer, 1 + 1)
                    Dim drController = gdtControlers.Rows.Find(intControllerX)

                    If Not IsNothing(drController) Then
                        Dim strController As String = drController.Item("Name").ToString
                        Dim strPortal As String = drController.Item("PortalName").ToString

                        If Not glistHideControllers.Contains(intControllerX) Then
                            ' The reported counter value is the UInt16 at bytes 6..7, e.g. bytes
                            ' 10 00 hex give 16.
                            subAddEventToTable(Now, My.Resources.Controller & ": " & strController, My.Resources.GetCounter & " - " & BitConverter.ToUInt16(arrEventFromServer, 6), 0, "", "", -32, -16777216, My.Resources.Portal & ": " & strPortal, 0, Nothing, 0)
                        End If
                    End If
                Case 135      'Title = "The EVENT SET_COUNTER_ANSWER"
                    Dim intControllerX As Integer = BitConverter.ToInt32(arrEventFromServer, 1 + 1)
                    Dim drController = gdtControlers.Rows.Find(intControllerX)

                    If Not IsNothing(drController) Then
                        Dim strController As String = drController.Item("Name").ToString
                        Dim strPortal As String = drController.Item("PortalName").ToString

                        If Not glistHideControllers.Contains(intControllerX) Then
                            ' The answer text is the resource "Counter" plus byte 6, e.g. byte 1
                            ' gives "Counter1". GetString returns Nothing when no such resource
                            ' exists.
                            subAddEventToTable(Now, My.Resources.Controller & ": " & strController, My.Resources.ResourceManager.GetString("Counter" & arrEventFromServer(6).ToString), 0, "", "", -32, -16777216, My.Resources.Portal & ": " & strPortal, 0, Nothing, 0)
                        End If
                    End If

                Case Else
                    ' Unknown sub-codes are shown only on the client whose login matches the
                    ' client that sent the command; other clients ignore them.
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        Dim x As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_2" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        x.Show()
                    End If
            End Select

            ' Runs after every branch, including the add and change handlers, so no controller row
            ' is left in an added or modified state.
            gdtControlers.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Removes a controller in this order: its toolstrip button, then every row in readers, doors,
    ''' inputs and outputs whose Controller column equals the number, then the controller row and
    ''' its tree node. Callers must read any values they need from the controller row before
    ''' calling.
    ''' </summary>
    Private Sub subDeleteEWS(ByVal intControllerX As Integer)
        Try
            Dim strFilter As String

            subDeleteToolstripButton(TreeHardware.ControllerNode, intControllerX)

            ' The filter compares numerically, e.g. controller 12 gives "Controller = 12". Calling
            ' AcceptChanges on each table after its deletes removes the rows instead of leaving
            ' them marked Deleted.
            strFilter = "Controller = " & intControllerX.ToString
            'Delete Readers
            Dim drReaders = gdtReaders.Select(strFilter)

            For Each drCitac In drReaders
                drCitac.Delete()
            Next

            gdtReaders.AcceptChanges()

            'Delete Doors
            Dim drDoors = gdtDoors.Select(strFilter)

            For Each drVrata In drDoors
                drVrata.Delete()
            Next

            gdtDoors.AcceptChanges()

            'Delete FI
            Dim drInputs = gdtFI.Select(strFilter)

            For Each drUlaz In drInputs
                drUlaz.Delete()
            Next

            gdtFI.AcceptChanges()

            'Delete FO
            Dim drOutputs = gdtFO.Select(strFilter)

            For Each drIzlaz In drOutputs
                drIzlaz.Delete()
            Next

            gdtFO.AcceptChanges()

            ' intPortalX stays 0 when the controller row is missing. The If below treats any
            ' non-zero number as True, so the tree is left alone in that case.
            Dim intPortalX As Integer = 0
            Dim drController = gdtControlers.Rows.Find(intControllerX)

            If Not IsNothing(drController) Then
                intPortalX = drController.Item("Portal")
                drController.Delete()
                gdtControlers.AcceptChanges()
            End If

            If intPortalX Then
                If Not glistHideControllers.Contains(intControllerX) Then
                    ' Hidden controllers are skipped here, as in the other controller tree updates
                    ' above.
                    frmMain.tvSystem.Nodes.Item("Portals").Nodes(intPortalX.ToString).Nodes(intControllerX.ToString).Remove()
                End If
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

End Class
