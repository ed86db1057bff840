' Sends one-byte command codes to access controllers over a portal and, when the controller's
' reply allows, broadcasts a matching event to connected clients. Each method looks up a door or
' FO row by key, follows its Controller column to a controller row, and uses that row's Portal
' value to pick an entry of glistPortals. It then builds a frame in the shared glistMessage
' buffer, clears glistInData, calls subSendCommand, and checks glistInData to decide whether to
' fill glistMessageForClient with an event. Because these buffers, gintPortal and gintPortalConfig
' are shared fields, one call must finish before another uses them.
Imports System.Threading
Imports System.IO.Ports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Sends command code 50 to the controller that owns the door whose gdtDoors key is Door
        ''' and, if InformClients is True, reports event 107 to clients. Nothing is sent when the
        ''' door row, its controller row or the portal entry is missing, and the method returns
        ''' without logging.
        ''' </summary>
        Private Sub subReleaseDoor(ByVal Door As Integer, ByVal InformClients As Boolean) 'ako zakaze vrata da ostanu u stanje release, interesantni prod za brza, lesa prolazeci ljudi
            Try
                Dim RowDoor As DataRow = Nothing
                ' Rows.Find matches against the table's primary key, so Door must be a primary-key
                ' value of gdtDoors; the byte actually sent to the controller is taken from the
                ' row's Door column further down.
                RowDoor = gdtDoors.Rows.Find(Door)
                If RowDoor Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    ' CInt on the Controller column throws if the column holds DBNull; the Catch
                    ' below then logs the error and no command is sent.
                    RowController = gdtControlers.Rows.Find(CInt(RowDoor("Controller")))
                    If RowController Is Nothing = False Then
                        ' gintPortal is written before FindIndex because FindPortalBy_RedBr, as a
                        ' Predicate, receives only each list element, so any comparison with this
                        ' controller's portal has to read shared state.
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        ' FindIndex returns -1 when no portal matches, which skips the send
                        ' entirely.
                        If gintPortalConfig >= 0 Then
                            ' The frame is built in this order: controller address bytes, the two
                            ' header bytes, command code 50, then the door number as one byte. A
                            ' Door column value above 255 makes CByte throw before anything is
                            ' sent.
                            With glistMessage
                                .Clear()
                                ' arrAdresa must hold a Byte() value, because CType throws for any
                                ' other type.
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                .Add(50) 'RELEASE
                                .Add(CByte(RowDoor("Door")))
                                ' The CRC argument is evaluated before AddRange runs, so the
                                ' checksum covers only the address through the door number; the
                                ' leading 33 and trailing 10 added next lie outside it. With a
                                ' two-byte address A1 A2 and door 3, the CRC is taken over A1 A2 2
                                ' 0 50 3, and the final frame is 33 A1 A2 2 0 50 3, then the CRC
                                ' bytes, then 10.
                                .AddRange(fnCRC_EWS(glistMessage))
                                ' Inserting at index 0 after the CRC step keeps the leading byte
                                ' out of the checksum; adding it first would change the CRC input.
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            ' glistInData is cleared so that whatever it holds after
                            ' subSendCommand returns comes from this command alone.
                            glistInData.Clear()
                            ' subSendCommand takes no message argument, so it sends from the
                            ' shared glistMessage built above; it receives the selected portal
                            ' entry and that portal's ResponseTime.
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            If InformClients Then
                                ' This condition reduces to: not exactly one reply byte equal to
                                ' 255. A reply of 255 skips the event, and a reply of 7 reports
                                ' status 7. An empty reply or a reply of several bytes still
                                ' reports an event, with status 0.
                                If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                    ' With no clients connected, the event buffer is left
                                    ' untouched.
                                    If glistClients.Count > 0 Then
                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(254)
                                        glistMessageForClient.Add(107)
                                        ' The operator id comes from the shared
                                        ' gintClientWhoSentCommand_Operator field, not from a
                                        ' parameter, so the caller must set it first. It is split
                                        ' least-significant byte first: 258 gives 2 1 0 0.
                                        glistMessageForClient.Add(CByte(gintClientWhoSentCommand_Operator And 255))
                                        glistMessageForClient.Add(CByte((gintClientWhoSentCommand_Operator >> 8) And 255))
                                        glistMessageForClient.Add(CByte((gintClientWhoSentCommand_Operator >> 16) And 255))
                                        glistMessageForClient.Add(CByte(gintClientWhoSentCommand_Operator >> 24))
                                        ' The door row's RedBr follows in the same four-byte
                                        ' little-endian order, so clients receive RedBr, not the
                                        ' Door byte sent in the frame.
                                        glistMessageForClient.Add(CByte(CInt(RowDoor("RedBr")) And 255))
                                        glistMessageForClient.Add(CByte((CInt(RowDoor("RedBr")) >> 8) And 255))
                                        glistMessageForClient.Add(CByte((CInt(RowDoor("RedBr")) >> 16) And 255))
                                        glistMessageForClient.Add(CByte(CInt(RowDoor("RedBr")) >> 24))
                                        ' Only a single-byte reply is forwarded as the status. Any
                                        ' other length is reported as 0, which clients cannot tell
                                        ' apart from a real reply of 0.
                                        If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                        ' The event always ends with 1 after the status byte. The
                                        ' resulting layout is 254, event code, four operator
                                        ' bytes, four RedBr bytes, status, 1: twelve bytes in all.
                                        glistMessageForClient.Add(1)
                                        ' subSendEventToAllClients takes no arguments and works
                                        ' from the glistMessageForClient buffer just filled.
                                        subSendEventToAllClients()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception is logged with this method's name and swallowed, so the caller
                ' gets no sign that the command failed. This includes Rows.Find on a table without
                ' a primary key and a failed CByte or CInt conversion.
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Uses the same lookup, frame and reply handling as subReleaseDoor, but with command code
        ''' 51 and client event 108.
        ''' </summary>
        Private Sub subLockDoor(ByVal Door As Integer, ByVal InformClients As Boolean) 'ako zakaze vrata da ostanu u stanje lock, 
            Try
                Dim RowDoor As DataRow = Nothing
                RowDoor = gdtDoors.Rows.Find(Door)
                If RowDoor Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    RowController = gdtControlers.Rows.Find(CInt(RowDoor("Controller")))
                    If RowController Is Nothing = False Then
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig >= 0 Then
                            With glistMessage
                                .Clear()
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                ' Only this code byte differs from the release frame; the CRC is
                                ' recomputed over it, so the checksum bytes differ too.
                                .Add(51)
                                .Add(CByte(RowDoor("Door")))
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            glistInData.Clear()
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            If InformClients Then
                                ' As in subReleaseDoor, the event is skipped only when the reply
                                ' is exactly the single byte 255.
                                If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                    If glistClients.Count > 0 Then
                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(254)
                                        ' This is the lock event code; the rest of the twelve-byte
                                        ' layout matches the release event.
                                        glistMessageForClient.Add(108)
                                        glistMessageForClient.Add(CByte(gintClientWhoSentCommand_Operator And 255))
                                        glistMessageForClient.Add(CByte((gintClientWhoSentCommand_Operator >> 8) And 255))
                                        glistMessageForClient.Add(CByte((gintClientWhoSentCommand_Operator >> 16) And 255))
                                        glistMessageForClient.Add(CByte(gintClientWhoSentCommand_Operator >> 24))
                                        glistMessageForClient.Add(CByte(CInt(RowDoor("RedBr")) And 255))
                                        glistMessageForClient.Add(CByte((CInt(RowDoor("RedBr")) >> 8) And 255))
                                        glistMessageForClient.Add(CByte((CInt(RowDoor("RedBr")) >> 16) And 255))
                                        glistMessageForClient.Add(CByte(CInt(RowDoor("RedBr")) >> 24))
                                        If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                        glistMessageForClient.Add(1)
                                        subSendEventToAllClients()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Unlock counterpart of subLockDoor: sends command code 52 to the controller, and sends
        ''' client event 109 when InformClients is True and the reply is not the single byte 255.
        ''' </summary>
        Private Sub subUnlockDoor(ByVal Door As Integer, ByVal InformClients As Boolean) 
            Try
                Dim RowDoor As DataRow = Nothing
                RowDoor = gdtDoors.Rows.Find(Door)
                If RowDoor Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    RowController = gdtControlers.Rows.Find(CInt(RowDoor("Controller")))
                    If RowController Is Nothing = False Then
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig >= 0 Then
                            With glistMessage
                                .Clear()
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                ' The unlock command code is framed and checksummed exactly like
                                ' codes 50 and 51.
                                .Add(52)
                                .Add(CByte(RowDoor("Door")))
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            glistInData.Clear()
                            ' Same send path as the other door commands; the reply left in
                            ' glistInData drives the check that follows.
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            If InformClients Then
                                If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                    If glistClients.Count > 0 Then
                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(254)
                                        ' Event 109 marks the unlock; the operator and RedBr bytes
                                        ' follow as in the other door events.
                                        glistMessageForClient.Add(109)
                                        glistMessageForClient.Add(CByte(gintClientWhoSentCommand_Operator And 255))
                                        glistMessageForClient.Add(CByte((gintClientWhoSentCommand_Operator >> 8) And 255))
                                        glistMessageForClient.Add(CByte((gintClientWhoSentCommand_Operator >> 16) And 255))
                                        glistMessageForClient.Add(CByte(gintClientWhoSentCommand_Operator >> 24))
                                        glistMessageForClient.Add(CByte(CInt(RowDoor("RedBr")) And 255))
                                        glistMessageForClient.Add(CByte((CInt(RowDoor("RedBr")) >> 8) And 255))
                                        glistMessageForClient.Add(CByte((CInt(RowDoor("RedBr")) >> 16) And 255))
                                        glistMessageForClient.Add(CByte(CInt(RowDoor("RedBr")) >> 24))
                                        If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                        glistMessageForClient.Add(1)
                                        subSendEventToAllClients()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Works like the door methods but looks FO up in gdtFO and sends command code 60, with the
        ''' row's FO column as the target byte; the client event is 110.
        ''' </summary>
        Private Sub subFOActivate(ByVal FO As Integer, ByVal InformClients As Boolean)
            Try
                Dim RowDO As DataRow = Nothing
                ' FO is a primary-key value of gdtFO; the byte in the frame comes from the row's
                ' FO column.
                RowDO = gdtFO.Rows.Find(FO)
                If RowDO Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    RowController = gdtControlers.Rows.Find(CInt(RowDO("Controller")))
                    If RowController Is Nothing = False Then
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig >= 0 Then
                            With glistMessage
                                .Clear()
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                .Add(60) 'AKTIVACIJA 
                                ' An FO column value above 255 makes CByte throw here, before the
                                ' frame is sent.
                                .Add(CByte(RowDO("FO")))
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            glistInData.Clear()
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            If InformClients Then
                                If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                    If glistClients.Count > 0 Then
                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(254)
                                        glistMessageForClient.Add(110)
                                        ' BitConverter.GetBytes yields the integer in the
                                        ' machine's byte order. On little-endian hardware this
                                        ' gives the same four bytes as the manual shifts in the
                                        ' door methods: 258 becomes 2 1 0 0.
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                        ' The FO row's RedBr is appended the same way, keeping the
                                        ' twelve-byte layout of the door events.
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(RowDO("RedBr"))))
                                        If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                        glistMessageForClient.Add(1)
                                        subSendEventToAllClients()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Sends command code 62 for the FO row keyed by FO. It has no InformClients parameter, so
        ''' event 112 goes out whenever clients are connected and the reply is not the single byte
        ''' 255.
        ''' </summary>
        Private Sub subFOEnable(ByVal FO As Integer)
            Try
                Dim RowDO As DataRow = Nothing
                RowDO = gdtFO.Rows.Find(FO)
                If RowDO Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    RowController = gdtControlers.Rows.Find(CInt(RowDO("Controller")))
                    If RowController Is Nothing = False Then
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig >= 0 Then
                            With glistMessage
                                .Clear()
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                ' Enable uses command code 62, paired with client event 112 below.
                                .Add(62)
                                .Add(CByte(RowDO("FO")))
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            glistInData.Clear()
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            ' No InformClients check wraps this test, so callers cannot suppress
                            ' the event.
                            If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                If glistClients.Count > 0 Then
                                    glistMessageForClient.Clear()
                                    glistMessageForClient.Add(254)
                                    glistMessageForClient.Add(112)
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(RowDO("RedBr"))))
                                    If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                    glistMessageForClient.Add(1)
                                    subSendEventToAllClients()
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Disable counterpart of subFOEnable: sends command code 61 and event 111. Like
        ''' subFOEnable, it always informs connected clients unless the reply is the single byte
        ''' 255.
        ''' </summary>
        Private Sub subFODisable(ByVal FO As Integer)
            Try
                Dim RowDO As DataRow = Nothing
                RowDO = gdtFO.Rows.Find(FO)
                If RowDO Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    RowController = gdtControlers.Rows.Find(CInt(RowDO("Controller")))
                    If RowController Is Nothing = False Then
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig >= 0 Then
                            With glistMessage
                                .Clear()
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                ' Disable command code; the framing and CRC coverage match every
                                ' other command here.
                                .Add(61)
                                .Add(CByte(RowDO("FO")))
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            glistInData.Clear()
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                If glistClients.Count > 0 Then
                                    glistMessageForClient.Clear()
                                    glistMessageForClient.Add(254)
                                    ' Event 111 reports the disable with the same operator, RedBr,
                                    ' status and trailing 1 layout.
                                    glistMessageForClient.Add(111)
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(RowDO("RedBr"))))
                                    If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                    glistMessageForClient.Add(1)
                                    subSendEventToAllClients()
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Sends command code 64 for the FO row and, when InformClients is True, event 131;
        ''' otherwise it is identical to subFOActivate.
        ''' </summary>
        Private Sub subFOON(ByVal FO As Integer, ByVal InformClients As Boolean)
            Try
                Dim RowDO As DataRow = Nothing
                RowDO = gdtFO.Rows.Find(FO)
                If RowDO Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    RowController = gdtControlers.Rows.Find(CInt(RowDO("Controller")))
                    If RowController Is Nothing = False Then
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig >= 0 Then
                            With glistMessage
                                .Clear()
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                ' The code byte is 64, distinct from the 60 sent by subFOActivate,
                                ' so the controller receives a different command.
                                .Add(64) 'AKTIVACIJA 
                                .Add(CByte(RowDO("FO")))
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            glistInData.Clear()
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            If InformClients Then
                                If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                    If glistClients.Count > 0 Then
                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(254)
                                        ' Event 131 is reported for this command, outside the 107
                                        ' to 112 range used by the other events.
                                        glistMessageForClient.Add(131)
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(RowDO("RedBr"))))
                                        If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                        glistMessageForClient.Add(1)
                                        subSendEventToAllClients()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Sends command code 65 for the FO row and, when InformClients is True, event 132; it
        ''' mirrors subFOON.
        ''' </summary>
        Private Sub subFOOFF(ByVal FO As Integer, ByVal InformClients As Boolean)
            Try
                Dim RowDO As DataRow = Nothing
                RowDO = gdtFO.Rows.Find(FO)
                If RowDO Is Nothing = False Then
                    Dim RowController As DataRow = Nothing
                    RowController = gdtControlers.Rows.Find(CInt(RowDO("Controller")))
                    If RowController Is Nothing = False Then
                        gintPortal = CInt(RowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig >= 0 Then
                            With glistMessage
                                .Clear()
                                .AddRange(CType(RowController("arrAdresa"), Byte()))
                                .Add(2) 'MessageType
                                .Add(0) 'No data
                                ' Code 65 pairs with the 64 sent by subFOON, using the same
                                ' framing and CRC coverage.
                                .Add(65)
                                .Add(CByte(RowDO("FO")))
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, 33)
                                .Add(10)
                            End With
                            glistInData.Clear()
                            subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                            If InformClients Then
                                If (glistInData.Count = 1 AndAlso glistInData(0) <> 255) OrElse glistInData.Count <> 1 Then
                                    If glistClients.Count > 0 Then
                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(254)
                                        ' Event 132 follows subFOON's 131 and uses the same
                                        ' twelve-byte layout.
                                        glistMessageForClient.Add(132)
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(RowDO("RedBr"))))
                                        If glistInData.Count = 1 Then glistMessageForClient.Add(CByte(glistInData(0))) Else glistMessageForClient.Add(0)
                                        glistMessageForClient.Add(1)
                                        subSendEventToAllClients()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' As in every method here, the failure is logged and swallowed. A frame may
                ' already have been sent when an exception is raised while the client event is
                ' being built.
                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try
        End Sub

End Class
