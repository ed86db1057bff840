Option Explicit On
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Threading
Imports QuaviDex.modVarijabli
Imports QuaviDex.modSearch
Imports System.Net
Imports System.Net.Sockets
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form


#Region " UDP Sub Routines And Functions "
    ''' <summary>
    ''' Handles a client request to read a portal's settings. Bytes 2-5 of garrCommandFromClient
    ''' hold the payload length and the serialized, compressed DataTable starts at byte 6; only row
    ''' 0 of that table is used. The device reply is stored in the row's Data column and the whole
    ''' table is sent back to the requesting client. If the table cannot be rebuilt, or IP/SetupPort
    ''' fail to parse, the outer Catch only logs and the client gets no reply.
    ''' </summary>
    Private Sub subReadPortalSettings(ByVal intClient As Integer)
        Try
            ' BitConverter uses host byte order, so a length of 300 arrives as bytes 2C 01 00 00
            ' on a little-endian host; a length of 0 gives an empty array.
            Dim intMsgLenght As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
            Dim arrReadPortall(intMsgLenght - 1) As Byte
            ' ConstrainedCopy throws if the command is shorter than 6 + length; the outer Catch
            ' logs it.
            Array.ConstrainedCopy(garrCommandFromClient, 6, arrReadPortall, 0, arrReadPortall.Length)
            Dim tblReadPortal As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrReadPortall)
            If IsNothing(tblReadPortal) = False Then
                ' Any failure from here on, including a bad password character, still answers the
                ' client with the status-0 reply below, but nothing is logged.
                Try
                    Dim ipPortal As IPAddress = IPAddress.Parse(tblReadPortal.Rows(0)("IP").ToString)
                    Dim remotPortal As New IPEndPoint(ipPortal, CInt(tblReadPortal.Rows(0)("SetupPort")))
                    Using udpClientX As New UdpClient With {.MulticastLoopback = True}
                        Dim listMsgToSend As New List(Of Byte)
                        ' Fixed command prefix; the eight password bytes are appended after it.
                        Dim arrCommandToSend() As Byte = {&H52, &H45, &H41, &H44, &H3F}
                        Dim arrReadPortallpassword() As Byte
                        listMsgToSend.AddRange(arrCommandToSend)
                        For intCounter As Integer = 1 To 8
                            ' Mid returns an empty string past the end of a shorter password, and
                            ' CByte of an empty or non-numeric character throws. So the password
                            ' must be at least 8 numeric characters, or the inner Catch sends the
                            ' failure reply.
                            listMsgToSend.Add(CByte(Mid(tblReadPortal.Rows(0)("Password").ToString, intCounter, 1)) + &H30) ' Za da gi napravam vo scii vrednost
                        Next
                        udpClientX.Send(listMsgToSend.ToArray, listMsgToSend.Count, remotPortal)
                        Dim intReceiverBufferAvailable As Integer
                        ' Polls the socket up to 1000 times with Sleep(1), which is about a second
                        ' or more, and stops early once more than 42 bytes are waiting.
                        For intCounter As Integer = 1 To 1000
                            Thread.Sleep(1)
                            intReceiverBufferAvailable = udpClientX.Available
                            If intReceiverBufferAvailable > 42 Then
                                Exit For
                            End If
                        Next
                        ' The same threshold is re-checked because the loop can also end by
                        ' running out of iterations.
                        If intReceiverBufferAvailable > 42 Then
                            ' Receive also overwrites remotPortal with the sender's endpoint.
                            tblReadPortal.Rows(0)("Data") = udpClientX.Receive(remotPortal)
                            glistMessageForClient.Clear()
                            ' Reply layout: byte 1, command &H2E, the 4-byte operator id, then a
                            ' status byte. &HFF is followed by a 4-byte length and the serialized
                            ' table; 0 means no usable answer arrived.
                            glistMessageForClient.Add(1)
                            glistMessageForClient.Add(&H2E)
                            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            glistMessageForClient.Add(&HFF)
                            ' The table is serialized only after Data is filled, so the client
                            ' receives the raw device reply inside it.
                            arrReadPortallpassword = fnSerializeAndCompressDATATABLE(tblReadPortal)
                            glistMessageForClient.AddRange(BitConverter.GetBytes(arrReadPortallpassword.Length))
                            glistMessageForClient.AddRange(arrReadPortallpassword)
                            subSendEventToClient(intClient)
                        Else
                            ' Timeout reply: the same header with status 0 and no payload, so the
                            ' client can tell it apart from the &HFF case by the status byte
                            ' alone.
                            glistMessageForClient.Clear()
                            glistMessageForClient.Add(1)
                            glistMessageForClient.Add(&H2E)
                            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            glistMessageForClient.Add(0)
                            subSendEventToClient(intClient)
                        End If
                        udpClientX.Close()
                    End Using
                Catch ex As Exception
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(1)
                    glistMessageForClient.Add(&H2E)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    glistMessageForClient.Add(0)
                    subSendEventToClient(intClient)
                End Try
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the bytes in row 0's Data column unchanged to the portal at IP/SetupPort, then reports
    ''' a status to the client under command &amp;H2F. The status is 0 when byte 5 of the device
    ''' reply is &amp;H24, 1 for any other reply or an exception, and 2 when nothing arrives. If
    ''' deserialization returns Nothing, the method sends nothing to the client.
    ''' </summary>
    Private Sub subSendPortalSettings(ByVal intClient As Integer)
        Try
            Dim intMsgLenght As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
            Dim arrSendPortall(intMsgLenght - 1) As Byte
            Array.ConstrainedCopy(garrCommandFromClient, 6, arrSendPortall, 0, arrSendPortall.Length)
            Dim tblSendPortal As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrSendPortall)
            If IsNothing(tblSendPortal) = False Then
                Dim ipPortal As IPAddress = IPAddress.Parse(tblSendPortal.Rows(0)("IP").ToString)
                Dim remotPortal As New IPEndPoint(ipPortal, CInt(tblSendPortal.Rows(0)("SetupPort")))
                Using udpClientX As New UdpClient With {.DontFragment = True}
                    ' The Data column must hold a Byte array; any other value fails the conversion
                    ' and ends in the Catch with status 1.
                    Dim arrCommandToSend() As Byte = tblSendPortal.Rows(0)("Data")
                    udpClientX.Send(arrCommandToSend, arrCommandToSend.Length, remotPortal)
                    Dim intReceiverBufferAvailable As Integer
                    ' Waits up to 2000 polls of about 1 ms each, twice as long as the read path,
                    ' for more than 5 bytes.
                    For intCounter As Integer = 1 To 2000
                        Thread.Sleep(1)
                        intReceiverBufferAvailable = udpClientX.Available
                        If intReceiverBufferAvailable > 5 Then
                            Exit For
                        End If
                    Next
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(1)
                    glistMessageForClient.Add(&H2F)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    ' More than 5 bytes available guarantees that index 5 exists in the received
                    ' datagram.
                    If intReceiverBufferAvailable > 5 Then
                        arrCommandToSend = udpClientX.Receive(remotPortal)
                        If arrCommandToSend(5) = &H24 Then
                            glistMessageForClient.Add(0)
                        Else
                            glistMessageForClient.Add(1)
                        End If
                    Else
                        glistMessageForClient.Add(2)
                    End If
                    subSendEventToClient(intClient)
                    udpClientX.Close()
                End Using
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            ' The reply is rebuilt from scratch because the failure may happen after
            ' glistMessageForClient was partly filled.
            glistMessageForClient.Clear()
            glistMessageForClient.Add(1)
            glistMessageForClient.Add(&H2F)
            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
            glistMessageForClient.Add(1)
            subSendEventToClient(intClient)
        End Try
    End Sub


#End Region

#Region "Obrabotki potrebni za funkcionalnosta na serverot"

#End Region

    ''' <summary>
    ''' Broadcasts one snapshot message (command &amp;H22) to every client with portal, controller,
    ''' door, FI, FO and GAPB states. Each group is a 4-byte count followed by 4-byte RedBr entries
    ''' and their state bytes, in a fixed order the client must read in. Nothing is sent when there
    ''' are no portals, even if other tables have rows.
    ''' </summary>
    Private Sub subPortalsControllersOnlineStatus()
        Try
            If glistPortals.Count > 0 Then
                glistMessageForClient.Clear()
                glistMessageForClient.Add(1)
                glistMessageForClient.Add(&H22)
                glistMessageForClient.AddRange(BitConverter.GetBytes(glistPortals.Count))
                For Each stPortalX As stPortal In glistPortals
                    glistMessageForClient.AddRange(BitConverter.GetBytes(stPortalX.RedBr))
                    ' A portal is reported online (&H20) only when it is both connected and being
                    ' polled; a connected portal that is not polled reads as offline (&H21).
                    If stPortalX.Connected = True AndAlso stPortalX.PullNow = True Then
                        glistMessageForClient.Add(&H20)
                    Else
                        glistMessageForClient.Add(&H21)
                    End If
                Next
                glistMessageForClient.AddRange(BitConverter.GetBytes(gdtControlers.Rows.Count))
                For Each drController As DataRow In gdtControlers.Rows
                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(drController("RedBr"))))
                    ' Only the exact text "0" counts as disconnected; any other value, including
                    ' retry counters written by subStartStopPullingPortal, is sent as &H1F.
                    If drController("Conected").ToString = "0" Then    ' Ako ne e konektiran
                        glistMessageForClient.Add(&H1E)
                    Else
                        glistMessageForClient.Add(&H1F)
                    End If
                Next
                glistMessageForClient.AddRange(BitConverter.GetBytes(gdtDoors.Rows.Count))
                For Each drDoor As DataRow In gdtDoors.Rows

                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(drDoor("RedBr"))))
                    ' Door fields are converted implicitly to Byte. A value over 255 or DBNull
                    ' throws, the Catch logs it, and no snapshot is sent.
                    glistMessageForClient.Add(drDoor("DoorStatus"))
                    glistMessageForClient.Add(drDoor("LockStatus"))
                    glistMessageForClient.Add(drDoor("Alarm"))
                Next
                glistMessageForClient.AddRange(BitConverter.GetBytes(gdtFI.Rows.Count))
                For Each drFI As DataRow In gdtFI.Rows
                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(drFI("RedBr"))))
                    glistMessageForClient.Add(drFI("Status"))
                Next
                glistMessageForClient.AddRange(BitConverter.GetBytes(gdtFO.Rows.Count))
                For Each drFO As DataRow In gdtFO.Rows
                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(drFO("RedBr"))))
                    glistMessageForClient.Add(drFO("Status"))
                Next
                glistMessageForClient.AddRange(BitConverter.GetBytes(gdtGAPB.Rows.Count))
                For Each drGAPB As DataRow In gdtGAPB.Rows
                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(drGAPB("RedBr"))))
                    glistMessageForClient.Add(drGAPB("Active"))
                Next
                subSendEventToAllClients()
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns polling of one portal on or off. The portal RedBr is in bytes 2-5 and the on/off flag
    ''' in byte 6, where any non-zero value means on. An unknown portal id is silently ignored, and
    ''' no reply is sent to the requesting client.
    ''' </summary>
    Private Sub subStartStopPullingPortal()
        Try
            Dim intPortalID As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
            ' The id is stored in the shared gintPortal before the FindIndex call that uses the
            ' FindPortalBy_RedBr predicate.
            gintPortal = intPortalID
            Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            Dim intEventID As Integer
            If intIndex > -1 Then
                Dim stPortal As stPortal = glistPortals.Item(intIndex)
                stPortal.PullNow = (garrCommandFromClient(6) <> 0)
                If stPortal.PullNow = True Then
                    intEventID = 32015
                Else
                    ' Stopping also clears Connected, so the next online-status snapshot reports
                    ' this portal as &H21.
                    stPortal.Connected = False
                    intEventID = 32016
                End If
                ' The edited local is written back to the same index so the list holds the new
                ' flags.
                glistPortals.Item(intIndex) = stPortal
                ' Event 32015 is logged for start and 32016 for stop, both attributed to the
                ' client currently being served (intClientNowLoop).
                subWriteSistemEvent(stPortal.RedBr, intEventID, glistClients(intClientNowLoop).Operrator, stPortal.Name, glistClients(intClientNowLoop).OperatorName)
                If stPortal.PullNow = False Then
                    ' Every controller attached to this portal gets Conected set to
                    ' gintEWSRetryCounter when polling stops.
                    Dim drFilter() As DataRow = gdtControlers.Select("Portal = " & stPortal.RedBr.ToString)
                    For intCounter As Integer = 0 To drFilter.Length - 1
                        drFilter(intCounter).Item("Conected") = gintEWSRetryCounter
                    Next
                    ' Only stopping is broadcast, as &H21 plus the portal RedBr; starting sends no
                    ' message.
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(1)
                    glistMessageForClient.Add(&H21)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(stPortal.RedBr))
                    subSendEventToAllClients()
                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches controller commands by the code in byte 1. Most cases read a controller RedBr
    ''' from bytes 2-5 and look it up in gdtControlers by primary key. Replies go to
    ''' intClientNowLoop, and each case writes its own system event. An unknown code, or an id that
    ''' is not found, does nothing except where noted below.
    ''' </summary>
    Sub subObrabotiKomandiZaController()
        Try
            Select Case garrCommandFromClient(1)
                Case &H4 '00000100, Setup EWS
                    subSetupEWS2(BitConverter.ToInt32(garrCommandFromClient, 2))
                Case &H5 '00000101, Reset APB
                    subResetAPB(BitConverter.ToInt32(garrCommandFromClient, 2))
                Case &H6 '00000110, Setup Klient, reload
                    subReloadUsers(BitConverter.ToInt32(garrCommandFromClient, 2))
                Case &H7 '00000111, Versija na ewsControllers
                    Dim drContollerX As DataRow = gdtControlers.Rows.Find(BitConverter.ToInt32(garrCommandFromClient, 2))
                    If IsNothing(drContollerX) = False Then subCheckControllerVersion(intClientNowLoop, drContollerX)
                Case &H8 '00001000, Vcitaj gi parametrite 
                    Dim drContollerX As DataRow = gdtControlers.Rows.Find(BitConverter.ToInt32(garrCommandFromClient, 2))
                    If IsNothing(drContollerX) = False Then subReadEWSParameters(intClientNowLoop, drContollerX)
                Case &H9 '00001001, Setirano vreme
                    Dim drContollerX As DataRow = gdtControlers.Rows.Find(BitConverter.ToInt32(garrCommandFromClient, 2))
                    If IsNothing(drContollerX) = False Then
                        subSetTime(drContollerX)
                        subWriteSistemEvent(drContollerX("RedBr"), 42013, glistClients(intClientNowLoop).Operrator, drContollerX("Name").ToString, glistClients(intClientNowLoop).OperatorName)  'Client forced to controller time syncro
                    End If
                Case &HA '00001010, Konfiguracija na citacite
                    ' Reconfigures key length on every reader of the listed types, regardless of
                    ' which controller sent the command.
                    Dim drFilter() As DataRow = gdtReaders.Select("Type IN (3, 10, 20, 40, 45, 28)")
                    For intCounter As Integer = 0 To drFilter.Length - 1
                        Dim drReader As DataRow = drFilter(intCounter)
                        subConfigure_Readers_Keylenght(drReader)
                    Next
                Case &HB '00001011, Setirano vreme na site
                    subSetTimeToAll()
                    subWriteSistemEvent(0, 42014, glistClients(intClientNowLoop).Operrator, "", glistClients(intClientNowLoop).OperatorName)

                Case &H13 '00010011, Pool EWS
                    gintConConfig = 0
                    For intRecieveCommandFromClientX = 0 To 3
                        ' Builds the id little-endian by hand regardless of host byte order. For
                        ' example, bytes 2-5 = 2A 01 00 00 give 42 + (1 << 8) = 298.
                        gintConConfig += (CInt(garrCommandFromClient(intRecieveCommandFromClientX + 2)) << intRecieveCommandFromClientX * 8)
                    Next
                    Dim drController As DataRow = gdtControlers.Rows.Find(gintConConfig)
                    If drController IsNot Nothing Then
                        ' Byte 6 sets PoolNow: non-zero enables it and logs 42015; zero disables
                        ' it and logs 42016.
                        drController.Item("PoolNow") = garrCommandFromClient(6) <> 0
                        If garrCommandFromClient(6) <> 0 Then
                            subWriteSistemEvent(drController("RedBr"), 42015, glistClients(intClientNowLoop).Operrator, drController("Name").ToString, glistClients(intClientNowLoop).OperatorName)
                        Else
                            subWriteSistemEvent(drController("RedBr"), 42016, glistClients(intClientNowLoop).Operrator, drController("Name").ToString, glistClients(intClientNowLoop).OperatorName)
                        End If
                    End If

                Case &H18 '00011000, Setup on ratio
                    gintConConfig = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim drController As DataRow = gdtControlers.Rows.Find(gintConConfig)
                    If Not IsNothing(drController) Then
                        Dim intRatioVall As Integer = BitConverter.ToInt32(garrCommandFromClient, 6)
                        ' Only the first controller type's ratio table is consulted, whatever type
                        ' this controller is.
                        Dim stControllerType As stControllerType = glistControllerTypes(0)
                        ' Bytes 6-9 must equal an entry in RatioVal. On a match, the controller is
                        ' set up, the value is saved and the table is written to the database. A
                        ' value that is not in the table changes nothing, and no reply is sent.
                        For intRecieveCommandFromClientX = 0 To stControllerType.RatioVal.Count - 1
                            If stControllerType.RatioVal(intRecieveCommandFromClientX) = intRatioVall Then
                                subSetupEWSRatio(drController("RedBr"), stControllerType.RatioVal(intRecieveCommandFromClientX), stControllerType.Ratio(intRecieveCommandFromClientX))
                                drController("Ratio") = stControllerType.RatioVal(intRecieveCommandFromClientX)
                                subDatabaseUpdate(gdtControlers, gaccdaControllers, gsqldaControllers)
                                subWriteSistemEvent(drController("RedBr"), 42017, glistClients(intClientNowLoop).Operrator, stControllerType.Ratio(intRecieveCommandFromClientX), glistClients(intClientNowLoop).OperatorName)
                            End If
                        Next
                    End If
                Case &H30
                    subSearchDevices(intClientNowLoop, 2)
                    '2 485 drugi port

                Case &H84 'Command For Dodatna Oprema Preku PC
                    Dim intControllerID As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' Byte 6 is the payload length (0-255) and the payload starts at byte 7. A
                    ' length of 0 gives Dim (-1), which is an empty array.
                    Dim arrMessageToSend(garrCommandFromClient(6) - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 7, arrMessageToSend, 0, garrCommandFromClient(6))
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(2)
                    glistMessageForClient.Add(&H84)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(intControllerID))
                    ' The result of the second-RS485 send is returned to the client as a single
                    ' byte after the controller id.
                    glistMessageForClient.Add(fnSendMessageOnSecondRS485(intControllerID, arrMessageToSend))
                    subSendEventToClient(intClientNowLoop)
                Case &H85 'Setting counter
                    Dim intControllerID As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' The counter is an unsigned 16-bit value in bytes 6-7, echoed back before the
                    ' result byte.
                    Dim uinCounter As UInt16 = BitConverter.ToUInt16(garrCommandFromClient, 6)
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(2)
                    glistMessageForClient.Add(&H85)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(intControllerID))
                    glistMessageForClient.AddRange(BitConverter.GetBytes(uinCounter))
                    glistMessageForClient.Add(fnSetCounter(intControllerID, uinCounter))
                    subSendEventToClient(intClientNowLoop)
                    ' The event is logged after the reply is sent. If the controller id is not
                    ' found, Find returns Nothing, and the resulting exception is logged so no
                    ' event is written.
                    subWriteSistemEvent(intControllerID, 42018, glistClients(intClientNowLoop).Operrator, gdtControlers.Rows.Find(intControllerID)("Name").ToString & " - " & uinCounter.ToString, glistClients(intClientNowLoop).OperatorName)
                Case &H86 'Getting counter
                    Dim intControllerID As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(2)
                    glistMessageForClient.Add(&H86)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(intControllerID))
                    ' Whatever bytes fnGetCounter returns are appended unchanged after the
                    ' controller id.
                    glistMessageForClient.AddRange(fnGetCounter(intControllerID))
                    subSendEventToClient(intClientNowLoop)
            End Select
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles adding, changing and deleting controllers according to byte 1. Add and change each
    ''' have their own success code: 1 for add, 2 for change. Any other result is forwarded to the
    ''' client as an error of category 2 carrying that result value. Delete passes the id from bytes
    ''' 2-5 and the current client to subDeleteEWS.
    ''' </summary>
    Public Sub subObrabotiControlers()
        Try
            Select Case garrCommandFromClient(1)
                Case &H1 '00000001, Dodadi EWS
                    ' byteServerresponse is shared state that holds the last add or change result
                    ' after this call.
                    byteServerresponse = fnEWS_ADD(garrCommandFromClient)
                    If Not byteServerresponse = 1 Then
                        subSendErrorMessageToClient(intClientNowLoop, 2, byteServerresponse)
                    End If
                Case &H2 '00000010, Promeni EWS
                    byteServerresponse = fnEWS_CHANGE(garrCommandFromClient)
                    If Not byteServerresponse = 2 Then
                        subSendErrorMessageToClient(intClientNowLoop, 2, byteServerresponse)
                    End If
                Case &H3 '00000011, Izbrishi EWS
                    subDeleteEWS(BitConverter.ToInt32(garrCommandFromClient, 2), intClientNowLoop)
            End Select
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

End Class
