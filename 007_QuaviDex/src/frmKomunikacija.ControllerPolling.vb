' Polls controllers one row at a time from the shared gdtControlers table and keeps TCP links to
' their portals open. Each fnCheckForEvent call moves a cursor to the next row, finds that row's
' portal, and either sends an event-poll frame and passes a matching reply to fnObrabotiPodatoci,
' or fetches the controller status first. A per-row "Conected" counter of missed replies decides
' when a controller goes offline or comes back, and each change is logged and broadcast to
' clients. subZapaliKomunikacijaSoKontroleri reconnects network portals one by one, pumping
' messages while it waits, and then handles serial ports.
Imports System.Net.Sockets
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Reflection


Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fnCheckForEvent switches this on whenever a portal or its TcpClient is found down.
    ''' </summary>
    Friend WithEvents tmrReconect As System.Windows.Forms.Timer

    ''' <summary>
    ''' Row index polled on the previous call, so each call polls the row after it.
    ''' </summary>
    Dim intConNowLoop As Integer
    ''' <summary>
    ''' Snapshot of whether the current row counted as online (counter below 5) before this poll;
    ''' used to detect transitions.
    ''' </summary>
    Dim blnCOnline As Boolean
    ''' <summary>
    ''' Reset to 0 when a controller comes back online.
    ''' </summary>
    Private intCurrentUpdate As Integer

#Region "Functions USED"

    ''' <summary>
    ''' Returns fnObrabotiPodatoci's result only when a valid event reply arrives; in every other
    ''' case the Integer default 0 is returned.
    ''' </summary>
    Private Function fnCheckForEvent() As Integer
        Try
            Dim byteProtocol As Integer

            ' Round-robin: with 3 rows the cursor goes 1, 2, 0, 1... An empty table wraps to 0 and
            ' Rows(0) throws, which the Catch logs.
            intConNowLoop += 1
            If intConNowLoop > gdtControlers.Rows.Count - 1 Then
                intConNowLoop = 0
            End If

            rowConNowLoop = gdtControlers.Rows(intConNowLoop)
            If IsNothing(rowConNowLoop) = False Then
                gintPortal = rowConNowLoop("Portal")
                ' The FindPortalBy_RedBr predicate matches on gintPortal, so gintPortal must be
                ' set just before Find.
                gstPortalNow = glistPortals.Find(AddressOf FindPortalBy_RedBr)

                If IsNothing(gstPortalNow) = False AndAlso gstPortalNow.Connected AndAlso gstPortalNow.PullNow Then

                    If CBool(rowConNowLoop("PoolNow")) Then
                        If CBool(rowConNowLoop("Network")) Then
                            ' A network row without a live TcpClient is skipped and its counter is
                            ' left unchanged, so the reconnect timer can restore the link.
                            If IsNothing(gstPortalNow.TCP_Client) OrElse
                                    IsNothing(gstPortalNow.TCP_Client.Client) OrElse
                                    gstPortalNow.TCP_Client.Connected = False Then
                                If Not tmrReconect.Enabled Then
                                    tmrReconect.Enabled = True
                                End If
                                Exit Function
                            End If
                        End If
                        blnCOnline = CInt(rowConNowLoop("Conected")) < 5
                        ' Clamp for offline rows. With gintEWSRetryCounter = 10, the counter runs
                        ' 5..11 through the increment below, then drops to 4 and one real poll is
                        ' retried. blnCOnline was read before the clamp, so a retry that fails
                        ' raises no second offline event.
                        If CInt(rowConNowLoop("Conected")) > gintEWSRetryCounter Then
                            rowConNowLoop("Conected") = 4
                        End If
                        If CInt(rowConNowLoop("Conected")) < 5 Then
                            If CBool(rowConNowLoop("StatusUpdated")) Then
                                glistInData.Clear()
                                glistMessage.Clear()
                                ' Frame layout is 33, poll bytes, one sequence byte, CRC over
                                ' those, then 10. The sequence byte is the low 8 bits of the
                                ' current millisecond (0-999).
                                glistMessage.AddRange(CType(rowConNowLoop("arrEventPoolBytes"), Byte()))
                                glistMessage.Add(CByte(Now.Millisecond And CByte(255)))
                                glistMessage.AddRange(fnCRC_EWS(glistMessage))
                                glistMessage.Insert(0, 33)
                                glistMessage.Add(10)

                                ' glistInData was cleared above, so a list that is still empty
                                ' after the send means no answer came.
                                subSendCommand(5, True, gstPortalNow, gstPortalNow.ResponseTime)
                                byteProtocol = glistInData.Count
                                ' Only 18- or 26-byte replies with byte 5 = 23 and a nonzero byte
                                ' 6 are treated as events.
                                If byteProtocol = 18 OrElse byteProtocol = 26 Then
                                    If (glistInData(6) > 0) Then
                                        If glistInData(5) = 23 Then
                                            fnCheckForEvent = fnObrabotiPodatoci()
                                        End If
                                    End If
                                End If
                                ' Any reply bytes count as contact, even ones that are not an
                                ' event.
                                If glistInData.Count = 0 Then
                                    rowConNowLoop("Conected") = CInt(rowConNowLoop("Conected")) + 1
                                    ' Raises the offline event only on the transition, when the
                                    ' counter reaches exactly 5 from an online state.
                                    If blnCOnline AndAlso CInt(rowConNowLoop("Conected")) = 5 Then
                                        subWriteSistemEvent(CInt(rowConNowLoop("RedBr")), 41001, 0, rowConNowLoop("Name").ToString, "")
                                        If glistClients.Count > 0 Then
                                            glistMessageForClient.Clear()
                                            glistMessageForClient.Add(2)
                                            glistMessageForClient.Add(31)
                                            ' Client packet 2, 31 (offline) or 2, 30 (online),
                                            ' followed by the four BitConverter bytes of RedBr.
                                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowConNowLoop("RedBr"))))
                                            subSendEventToAllClients()
                                        End If
                                    End If
                                Else
                                    rowConNowLoop("Conected") = 0
                                    If blnCOnline = False Then
                                        intCurrentUpdate = 0
                                        subWriteSistemEvent(CInt(rowConNowLoop("RedBr")), 41002, 0, rowConNowLoop("Name").ToString, "")
                                        If glistClients.Count > 0 Then
                                            glistMessageForClient.Clear()
                                            glistMessageForClient.Add(2)
                                            glistMessageForClient.Add(30)
                                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowConNowLoop("RedBr"))))
                                            subSendEventToAllClients()
                                        End If
                                        ' Forces the else-branch below to call fnGetEWS_Status on
                                        ' the next poll of this row.
                                        rowConNowLoop("StatusUpdated") = False
                                    End If
                                End If
                            Else
                                If fnGetEWS_Status(rowConNowLoop) Then
                                    subSendSitesFireStatusToClients()
                                End If
                            End If
                        Else
                            ' While the row is offline the counter keeps rising until the clamp
                            ' above triggers a retry.
                            rowConNowLoop("Conected") = CInt(rowConNowLoop("Conected")) + 1
                        End If
                    End If
                Else
                    If Not tmrReconect.Enabled Then
                        tmrReconect.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Povrzuvanje so portalite preku podrazbiranata mreza (DefaultNetworkOnly): vrskata ja bira
    ''' sistemot, bez vrzuvanje za sekoja lokalna adresa; potoa seriskite porti.
    ''' </summary>
    Private Sub subZapaliKomunikacijaSoKontroleri()
        For k As Integer = 0 To glistPortals.Count - 1
            Try
                Dim objPortal As stPortal = glistPortals(k)
                ' Only polled network portals are handled here; serial portals are left to the
                ' call at the end.
                If Not (objPortal.PullNow AndAlso objPortal.Network) Then Continue For
                blnPortalWasConnected = objPortal.Connected
                ' A portal that is already connected with a socket and stream is left untouched.
                If blnPortalWasConnected AndAlso Not IsNothing(objPortal.TCP_Client) AndAlso Not IsNothing(objPortal.TCP_Client.Client) AndAlso
                        objPortal.TCP_Client.Client.Connected AndAlso Not IsNothing(objPortal.TCP_Stream) Then Continue For
                If Not IsNothing(objPortal.TCP_Client) Then objPortal.TCP_Client.Close()

                objPortal.TCP_Client = New TcpClient With {.NoDelay = True}
                objPortal.TCP_Client.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.KeepAlive, True)
                ' Connect runs asynchronously through OnConnect. The loop below waits for it,
                ' bounded by the response-time timer (minimum 1 ms, since a timer interval must be
                ' positive).
                objPortal.TCP_Client.BeginConnect(objPortal.IP, CInt(objPortal.Port), New AsyncCallback(AddressOf OnConnect), objPortal.TCP_Client)
                tmrPortalWaitForResponse.Interval = Math.Max(objPortal.ResponseTime, 1)
                tmrPortalWaitForResponse.Enabled = True
                ' The wait ends when the client reports connected or when tmrPortalWaitForResponse
                ' is no longer enabled. DoEvents keeps the UI and timer ticks running meanwhile.
                Do
                    Thread.Sleep(1)
                    Application.DoEvents()
                Loop While Not objPortal.TCP_Client.Connected AndAlso tmrPortalWaitForResponse.Enabled
                tmrPortalWaitForResponse.Enabled = False

                objPortal.Connected = objPortal.TCP_Client.Connected
                If objPortal.Connected Then
                    objPortal.TCP_Stream = objPortal.TCP_Client.GetStream
                    objPortal.TCP_Stream.ReadTimeout = 3000
                    objPortal.TCP_Stream.WriteTimeout = 2000
                End If
                ' Assigning back keeps the list entry in step with objPortal whether stPortal is a
                ' value or reference type.
                glistPortals(k) = objPortal

                If objPortal.Connected <> blnPortalWasConnected Then
                    ' Events 31002 and 31001 mark a link gained or lost; clients get 1, 32 or 1,
                    ' 33 plus RedBr.
                    subWriteSistemEvent(objPortal.RedBr, If(objPortal.Connected, 31002, 31001), 0, objPortal.Name, "")
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(1)
                    glistMessageForClient.Add(If(objPortal.Connected, CByte(32), CByte(33)))
                    glistMessageForClient.AddRange(BitConverter.GetBytes(objPortal.RedBr))
                    subSendEventToAllClients()
                    If Not objPortal.Connected Then
                        ' When a link is lost, every controller on that portal gets its counter
                        ' set to the retry limit, so polling treats it as not responding until a
                        ' reply resets the counter.
                        For Each drRow As DataRow In gdtControlers.Select("Portal = " & objPortal.RedBr.ToString)
                            drRow.Item("Conected") = gintEWSRetryCounter
                        Next
                    End If
                End If
            Catch ex As Exception
                subWriteLog(MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            End Try
            ' Client traffic is serviced after each portal so clients are not starved during long
            ' connect waits.
            subSendBeacon()
            subCheckPendingConnections()
            subRecieveCommandFromClient()
        Next
        ' Serial-port portals are handled only after every network portal has been tried.
        subZapaliKomunikacijaSoKontroleriNaSeriskaPorta()
    End Sub

#End Region

End Class
