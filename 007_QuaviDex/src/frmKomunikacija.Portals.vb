' Handles requests to add, change and delete portals and a UDP search for portals, keeping
' glistPortals, the portals database table and connected clients in step. Add and change requests
' are read at fixed byte offsets followed by a length-prefixed name and IP. Duplicates are refused
' with status bytes. Accepted requests go through a database fill and update, then the in-memory
' list, a system event and a notification built in glistMessageForClient. Lookups follow one
' pattern: the key goes into gstrPortalName, gstrPortalIP or gintPortal, then a finder is passed
' to FindIndex. Every outgoing message is assembled in glistMessageForClient before the send call
' that ships it.
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the name of a known portal matching a discovery reply, or an empty string, just before
    ''' the row for that reply is added to the search table.
    ''' </summary>
    Private Q As String

#Region "Portal Functions"

    ''' <summary>
    ''' Parses an add request and returns a status byte: 252 when the name is taken, 246 when a
    ''' network portal has the same IP and port, 247 when a serial portal uses the same COM port,
    ''' 253 on any exception, and 1 after the row is saved and clients are told. Layout: byte 2 is
    ''' the network flag, bytes 3 to 6 the port as Int32, byte 7 the COM number and bytes 8 to 11
    ''' the response time. A length-prefixed UTF-8 name starts at byte 12, followed by a
    ''' length-prefixed UTF-8 IP.
    ''' </summary>
    Public Function fnPortalADD(arrPortal() As Byte) As Byte
        Try
            Dim stPortalTMP As New stPortal
            stPortalTMP.Network = arrPortal(2) <> 0
            ' Only the field for the connection type comes from the request. The other field gets
            ' a fixed value so the stored record is complete: byte 7 is not read for a network
            ' portal, and bytes 3 to 6 are not read for a serial one.
            If stPortalTMP.Network = True Then
                stPortalTMP.Port = BitConverter.ToInt32(arrPortal, 3).ToString
                stPortalTMP.Com = "COM1"
            Else
                stPortalTMP.Com = "COM" & arrPortal(7).ToString
                stPortalTMP.Port = "4001"
            End If
            stPortalTMP.ResponseTime = BitConverter.ToInt32(arrPortal, 8)

            ' Byte 12 holds the name length. Example: a length of 5 puts the name in bytes 13 to
            ' 17. A length of 0 makes the array bound -1, which gives an empty array and an empty
            ' name.
            Dim offset = 12
            Dim byteName(arrPortal(offset) - 1) As Byte
            For k As Integer = 0 To arrPortal(offset) - 1
                byteName(k) = arrPortal(k + offset + 1)
            Next
            stPortalTMP.Name = Encoding.UTF8.GetString(byteName)

            ' The finder is passed by address and receives only the list item, so the name to
            ' match is placed in gstrPortalName first. Any hit means the name is already used.
            gstrPortalName = stPortalTMP.Name
            If glistPortals.FindIndex(AddressOf FindPortalBy_Name) > -1 Then
                Return 252
            End If

            Dim intIndex As Integer
            If stPortalTMP.Network = True Then
                ' Steps past the length byte and the name to reach the IP length byte. Example: a
                ' name length of 5 at offset 12 moves offset to 18, so the IP starts at byte 19.
                offset = offset + (arrPortal(offset) + 1)
                Dim byteIP(arrPortal(offset) - 1) As Byte
                For j As Integer = 0 To arrPortal(offset) - 1
                    byteIP(j) = arrPortal(j + offset + 1)
                Next
                stPortalTMP.IP = Encoding.UTF8.GetString(byteIP)

                gstrPortalIP = stPortalTMP.IP
                intIndex = glistPortals.FindIndex(AddressOf FindPortalByIP)
                ' Several portals may share the IP, so FindIndex restarts after each hit. The add
                ' is refused only when one of them also has the same port string.
                While intIndex > -1
                    If glistPortals(intIndex).Port = stPortalTMP.Port Then
                        Return 246
                    End If
                    intIndex = glistPortals.FindIndex(intIndex + 1, AddressOf FindPortalByIP)
                End While
            Else
                stPortalTMP.IP = ""
                If glistPortals.Count > 0 Then
                    For i As Integer = 0 To glistPortals.Count - 1
                        ' Network portals all carry COM1, so the Network test keeps them from
                        ' clashing with a serial portal on COM1. Only serial portals with the same
                        ' COM number block the add.
                        If glistPortals(i).Network = stPortalTMP.Network AndAlso glistPortals(i).Com = stPortalTMP.Com Then
                            Return 247
                        End If
                    Next
                End If
            End If

            ' Loads the current portals table through the adapter of the configured database type,
            ' appends the new row and writes it back.
            fnSetdaPortals()
            Dim tblDB_update As New DataTable
            subDatabaseFill(tblDB_update, gaccdaPortals, gsqldaPortals)
            tblDB_update.TableName = garrTableNames(enumTableNames.Portals)
            Dim NewDbRow = tblDB_update.NewRow
            NewDbRow("Name") = stPortalTMP.Name
            NewDbRow("Network") = stPortalTMP.Network
            NewDbRow("Com") = stPortalTMP.Com
            NewDbRow("IP") = stPortalTMP.IP
            NewDbRow("Port") = stPortalTMP.Port
            NewDbRow("ResponseTime") = stPortalTMP.ResponseTime
            tblDB_update.Rows.Add(NewDbRow)
            subDatabaseUpdate(tblDB_update, gaccdaPortals, gsqldaPortals)
            ' Reads back the RedBr held by the saved row, finding it by name. Single quotes are
            ' doubled so a name containing an apostrophe keeps the filter valid. Names were
            ' checked unique above, so the first match is the new row. No match throws, and the
            ' function returns 253.
            stPortalTMP.RedBr = CInt(tblDB_update.Select("Name = '" & stPortalTMP.Name.Replace("'", "''") & "'").First.Item("RedBr"))
            stPortalTMP.strRedBr = stPortalTMP.RedBr
            stPortalTMP.PullNow = True

            ' The portal enters the in-memory list only after its database row exists and its
            ' RedBr is known.
            glistPortals.Add(stPortalTMP)

            ' Logs system event 30001 with the new RedBr and name, taking the operator from the
            ' client currently being served.
            subWriteSistemEvent(stPortalTMP.RedBr, 30001, glistClients(intClientNowLoop).Operrator, stPortalTMP.Name, glistClients(intClientNowLoop).OperatorName)

            ' The broadcast is header 1, 1, then the operator and the new RedBr as 4-byte
            ' integers, then request bytes 2 to 11 unchanged, then the name and IP with their
            ' length bytes. The IP length byte is read here even for a serial portal, so a serial
            ' request must still carry one, for example 0.
            If glistClients.Count > 0 Then
                glistMessageForClient.Clear()
                glistMessageForClient.Add(1)
                glistMessageForClient.Add(1)
                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                glistMessageForClient.AddRange(BitConverter.GetBytes(stPortalTMP.RedBr))
                glistMessageForClient.Add(arrPortal(2))
                glistMessageForClient.Add(arrPortal(3))
                glistMessageForClient.Add(arrPortal(4))
                glistMessageForClient.Add(arrPortal(5))
                glistMessageForClient.Add(arrPortal(6))
                glistMessageForClient.Add(arrPortal(7))
                glistMessageForClient.Add(arrPortal(8))
                glistMessageForClient.Add(arrPortal(9))
                glistMessageForClient.Add(arrPortal(10))
                glistMessageForClient.Add(arrPortal(11))

                offset = 12

                glistMessageForClient.Add(arrPortal(offset))
                For i As Integer = 0 To arrPortal(offset) - 1
                    glistMessageForClient.Add(arrPortal(i + offset + 1))
                Next
                offset = offset + (arrPortal(offset) + 1)
                glistMessageForClient.Add(arrPortal(offset))
                For i As Integer = 0 To arrPortal(offset) - 1
                    glistMessageForClient.Add(arrPortal(i + offset + 1))
                Next
                subSendEventToAllClients()

                blnRestart = True

                Return 1
            End If

            ' Drops the table and the adapter field for the configured database type. The function
            ' then ends with the Byte default of 0.
            tblDB_update = Nothing
            Select Case gstrDBType
                Case "Access"
                    gaccdaPortals = Nothing
                Case Else
                    gsqldaPortals = Nothing
            End Select
            Exit Try
        Catch ex As Exception
            Return 253
        End Try
    End Function
    ''' <summary>
    ''' Applies an edit to an existing portal. Returns 255 when no portal has the given RedBr, and
    ''' 252, 246 or 247 for the same conflicts as an add but ignoring the portal itself. Returns 253
    ''' on any exception and 2 after saving and notifying clients. The layout is the add layout
    ''' moved by four bytes: RedBr in bytes 2 to 5, network flag at 6, port at 7 to 10, COM number
    ''' at 11, response time at 12 to 15, then the length-prefixed name from byte 16 and the IP
    ''' after it.
    ''' </summary>
    Public Function fnPortalCHANGE(arrPortal() As Byte) As Byte
        Try
            Dim i As Integer
            Dim intRedBr As Integer = 0
            Dim intPort As Integer = 0

            intRedBr = BitConverter.ToInt32(arrPortal, 2)
            intPort = BitConverter.ToInt32(arrPortal, 7)
            gintPortal = intRedBr

            ' RedBr goes into gintPortal before the lookup, because the finder receives only the
            ' list item.
            Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If intIndex < 0 Then
                Return 255
            End If

            ' The edited values are stored back at intIndex only after the database row is
            ' updated.
            Dim stPortalTMP As stPortal = glistPortals(intIndex)
            stPortalTMP.RedBr = intRedBr
            stPortalTMP.strRedBr = intRedBr.ToString

            stPortalTMP.Network = arrPortal(6) <> 0
            ' The old port, and further down the old IP and name, are kept so the code can tell
            ' what changed.
            Dim stPortalPort As String = stPortalTMP.Port
            If stPortalTMP.Network = True Then
                stPortalTMP.Port = intPort.ToString
                stPortalTMP.Com = "COM1"
            Else
                stPortalTMP.Com = "COM" & arrPortal(11).ToString
                stPortalTMP.Port = "4001"
            End If
            stPortalTMP.ResponseTime = BitConverter.ToInt32(arrPortal, 12)

            ' Byte 16 is the name length. Example: with length 4 the name is bytes 17 to 20 and
            ' the IP length byte sits at 21.
            Dim offset = 16
            Dim arrByte(arrPortal(offset) - 1) As Byte
            For j As Integer = 0 To arrPortal(offset) - 1
                arrByte(j) = arrPortal(j + offset + 1)
            Next
            Dim strTMP As String = stPortalTMP.Name
            stPortalTMP.Name = Encoding.UTF8.GetString(arrByte)

            gstrPortalName = stPortalTMP.Name
            ' A name match is refused only when it belongs to another RedBr, so saving a portal
            ' under its own name passes.
            Dim intIndexCheck As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_Name)
            If intIndexCheck > -1 Then
                If Not glistPortals(intIndexCheck).RedBr = stPortalTMP.RedBr Then
                    Return 252
                End If
            End If

            Dim strIPtmp As String
            If stPortalTMP.Network = True Then
                offset = offset + (arrPortal(offset) + 1)

                Dim byteIP(arrPortal(offset) - 1) As Byte
                For k = 0 To arrPortal(offset) - 1
                    byteIP(k) = arrPortal(k + offset + 1)
                Next
                strIPtmp = stPortalTMP.IP
                stPortalTMP.IP = Encoding.UTF8.GetString(byteIP)

                gstrPortalIP = stPortalTMP.IP
                intIndexCheck = glistPortals.FindIndex(AddressOf FindPortalByIP)
                While intIndexCheck > -1
                    ' A portal with the same IP and port blocks the change only when its RedBr
                    ' differs from the one being edited.
                    If glistPortals(intIndexCheck).Port = stPortalTMP.Port AndAlso Not glistPortals(intIndexCheck).RedBr = stPortalTMP.RedBr Then
                        Return 246
                    End If
                    intIndexCheck = glistPortals.FindIndex(intIndexCheck + 1, AddressOf FindPortalByIP)
                End While

                ' When the address or port changed, the open stream and client are closed and
                ' cleared so no connection to the old endpoint stays attached to the portal. Close
                ' errors are ignored, and the Finally clears both fields anyway.
                If Not strIPtmp = stPortalTMP.IP OrElse Not stPortalPort = stPortalTMP.Port Then
                    Try
                        If Not IsNothing(stPortalTMP.TCP_Stream) Then stPortalTMP.TCP_Stream.Close()
                        If Not IsNothing(stPortalTMP.TCP_Client) Then stPortalTMP.TCP_Client.Close()
                    Catch
                    Finally
                        stPortalTMP.TCP_Stream = Nothing
                        stPortalTMP.TCP_Client = Nothing
                    End Try
                End If
            Else
                stPortalTMP.IP = ""
                If glistPortals.Count > 0 Then
                    For i = 0 To glistPortals.Count - 1
                        ' Same COM check as an add, except that the portal being edited is
                        ' skipped.
                        If glistPortals(i).Network = stPortalTMP.Network AndAlso glistPortals(i).Com = stPortalTMP.Com AndAlso Not glistPortals(i).RedBr = stPortalTMP.RedBr Then
                            Return 247
                        End If
                    Next
                End If
            End If

            fnSetdaPortals()
            Dim tblDB_update As New DataTable
            subDatabaseFill(tblDB_update, gaccdaPortals, gsqldaPortals)
            tblDB_update.TableName = garrTableNames(enumTableNames.Portals)
            ' Finds the stored row by RedBr. When no row matches, nothing is saved, logged or
            ' sent, and the function falls to the cleanup below and returns 0.
            Dim changeDbRow = tblDB_update.Select("RedBr = '" & stPortalTMP.strRedBr & "'").FirstOrDefault
            If Not IsNothing(changeDbRow) Then

                ' The event log records the name as it was before the edit.
                Dim strPortalNameOld As String = changeDbRow("Name").ToString

                changeDbRow("Name") = stPortalTMP.Name
                changeDbRow("Network") = stPortalTMP.Network
                changeDbRow("Com") = stPortalTMP.Com
                changeDbRow("IP") = stPortalTMP.IP
                changeDbRow("Port") = stPortalTMP.Port
                changeDbRow("ResponseTime") = stPortalTMP.ResponseTime
                subDatabaseUpdate(tblDB_update, gaccdaPortals, gsqldaPortals)

                glistPortals(intIndex) = stPortalTMP

                subWriteSistemEvent(stPortalTMP.RedBr, 30002, glistClients(intClientNowLoop).Operrator, strPortalNameOld, glistClients(intClientNowLoop).OperatorName)

                ' Controller rows carry a PortalName column, so a rename is copied into every row
                ' whose Portal equals this RedBr. AcceptChanges then marks those edits as
                ' unchanged in gdtControlers.
                If Not strTMP = stPortalTMP.Name Then
                    Dim aControlerRowToChange = gdtControlers.Select("Portal = " & stPortalTMP.strRedBr)
                    For iRow As Integer = 0 To aControlerRowToChange.Length - 1
                        aControlerRowToChange(iRow).Item("PortalName") = stPortalTMP.Name
                    Next
                    gdtControlers.AcceptChanges()
                End If

                ' The broadcast is header 1, 2, then the operator and RedBr, then request bytes 6
                ' to 15 and the two length-prefixed strings, mirroring the add message. A serial
                ' request again needs an IP length byte.
                If glistClients.Count > 0 Then
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(1)
                    glistMessageForClient.Add(2)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    glistMessageForClient.AddRange(BitConverter.GetBytes(stPortalTMP.RedBr))
                    glistMessageForClient.Add(arrPortal(6))
                    glistMessageForClient.Add(arrPortal(7))
                    glistMessageForClient.Add(arrPortal(8))
                    glistMessageForClient.Add(arrPortal(9))
                    glistMessageForClient.Add(arrPortal(10))
                    glistMessageForClient.Add(arrPortal(11))
                    glistMessageForClient.Add(arrPortal(12))
                    glistMessageForClient.Add(arrPortal(13))
                    glistMessageForClient.Add(arrPortal(14))
                    glistMessageForClient.Add(arrPortal(15))

                    offset = 16

                    glistMessageForClient.Add(arrPortal(offset))
                    For i = 0 To arrPortal(offset) - 1
                        glistMessageForClient.Add(arrPortal(i + offset + 1))
                    Next

                    offset = offset + (arrPortal(offset) + 1)

                    glistMessageForClient.Add(arrPortal(offset))
                    For i = 0 To arrPortal(offset) - 1
                        glistMessageForClient.Add(arrPortal(i + offset + 1))
                    Next
                    subSendEventToAllClients()

                    blnRestart = True

                    Return 2
                End If
            End If

            tblDB_update = Nothing
            Select Case gstrDBType
                Case "Access"
                    gaccdaPortals = Nothing
                Case Else
                    gsqldaPortals = Nothing
            End Select
            Exit Try
        Catch ex As Exception
            Return 253
        End Try
    End Function

    ''' <summary>
    ''' Deletes portal intPortalX unless a controller row still references it. On refusal or any
    ''' exception, only the client intClient gets header 1, 253 with the operator and portal number.
    ''' On success every client gets header 1, 3 with the same two integers.
    ''' </summary>
    Friend Sub subBrisiPortal(intPortalX As Integer, intClient As Integer)
        Try
            ' Any row of gdtControlers with this Portal value blocks the delete.
            Dim drControlerCheck As DataRow = gdtControlers.Select("Portal = " & intPortalX.ToString).FirstOrDefault
            If IsNothing(drControlerCheck) Then
                gintPortal = intPortalX
                ' The list entry is optional: when it is missing, the database row is still
                ' deleted and the broadcast still goes out.
                Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                If intIndex > -1 Then
                    Dim stPortalTMP As stPortal = glistPortals(intIndex)

                    ' Closes any open stream and client before the portal leaves the list so its
                    ' connection is not left open.
                    If Not IsNothing(stPortalTMP.TCP_Stream) Then
                        stPortalTMP.TCP_Stream.Close()
                        stPortalTMP.TCP_Stream = Nothing
                    End If
                    If Not IsNothing(stPortalTMP.TCP_Client) Then
                        stPortalTMP.TCP_Client.Close()
                        stPortalTMP.TCP_Client = Nothing
                    End If

                    glistPortals(intIndex) = stPortalTMP

                    glistPortals.RemoveAt(intIndex)

                    stPortalTMP = Nothing
                End If

                Dim tblDB_update As New DataTable
                fnSetdaPortals()
                subDatabaseFill(tblDB_update, gaccdaPortals, gsqldaPortals)
                tblDB_update.TableName = garrTableNames(enumTableNames.Portals)

                ' The delete is saved and logged as event 30003 with the stored name only when the
                ' row exists.
                Dim deleteDbRow = tblDB_update.Select("RedBr = " & intPortalX.ToString).FirstOrDefault
                If Not IsNothing(deleteDbRow) Then
                    Dim strPortalName As String = deleteDbRow("Name").ToString
                    deleteDbRow.Delete()
                    subDatabaseUpdate(tblDB_update, gaccdaPortals, gsqldaPortals)

                    subWriteSistemEvent(intPortalX, 30003, glistClients(intClientNowLoop).Operrator, strPortalName, glistClients(intClientNowLoop).OperatorName)
                End If

                deleteDbRow = Nothing
                tblDB_update = Nothing
            Else
                glistMessageForClient.Clear()
                glistMessageForClient.Add(1)
                glistMessageForClient.Add(253)
                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                glistMessageForClient.AddRange(BitConverter.GetBytes(intPortalX))
                Call subSendEventToClient(intClient)
                Exit Sub
            End If

            ' This runs only when the delete went ahead, since a refused delete leaves the sub
            ' above.
            glistMessageForClient.Clear()
            glistMessageForClient.Add(1)
            glistMessageForClient.Add(3)
            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intPortalX))
            Call subSendEventToAllClients()
        Catch ex As Exception
            ' Logs the method name and message, then sends the requesting client the same refusal
            ' message as a blocked delete.
            subWriteLog(MethodInfo.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            glistMessageForClient.Clear()
            glistMessageForClient.Add(1)
            glistMessageForClient.Add(253)
            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intPortalX))
            Call subSendEventToClient(intClient)
        End Try
    End Sub
    ''' <summary>
    ''' Searches for portals over UDP and replies to client intClient with header 1, 45, the
    ''' operator, then the length and bytes of the compressed SearchPortals table. Each row holds an
    ''' answering IP, the name of a known portal with that IP or an empty string, the milliseconds
    ''' from sending to the reply, and the local IPv4 address used. That local address is empty in
    ''' the first branch. The DefaultNetworkOnly system parameter chooses between one unbound
    ''' request and one request bound to each local IPv4 address.
    ''' </summary>
    Private Sub subSearchPortals(intClient As Integer)
        Try
            Dim dtaSearchPortals As New DataTable
            dtaSearchPortals.TableName = "SearchPortals"
            dtaSearchPortals.Columns.Add("IP", GetType(String))
            dtaSearchPortals.Columns.Add("Name", GetType(String))
            dtaSearchPortals.Columns.Add("Delay", GetType(String))
            dtaSearchPortals.Columns.Add("LocalIP", GetType(String))
            ' A missing DefaultNetworkOnly row makes First throw. The exception is logged and no
            ' reply is sent.
            If CBool(gdtSistem.Select("Parameter = 'DefaultNetworkOnly'").First.Item("Value1")) Then

                ' The fixed 5-byte request goes to the address from fnPortalDiscoveryAddress on
                ' UDP port 8000.
                Dim requestData As Byte() = {65, 89, 84, 63, 63}
                Dim ServerEp As New IPEndPoint(IPAddress.Parse(fnPortalDiscoveryAddress()), 8000)

                Using Client As New UdpClient With {.EnableBroadcast = True, .DontFragment = True, .MulticastLoopback = True}
                    Client.Send(requestData, 5, ServerEp)

                    Dim clientEp As New IPEndPoint(IPAddress.Any, 8000)

                    ' Listens for 3000 ms measured with TickCount, sleeping 1 ms between polls.
                    ' Replies are read while more than 3 bytes are waiting.
                    Dim intStartTime As Integer = My.Computer.Clock.TickCount
                    While ((My.Computer.Clock.TickCount - intStartTime) <= 3000)
                        Thread.Sleep(1)
                        While Client.Available > 3
                            Dim serverResponseData As Byte() = Client.Receive(clientEp)
                            If serverResponseData.Length > 3 Then
                                ' Each reply is read as consecutive 4-byte IPv4 addresses, and
                                ' trailing bytes are dropped. Example: a 10-byte reply gives 10 \
                                ' 4 = 2 addresses from bytes 0 to 7. This branch adds every
                                ' address without checking for repeats.
                                For i As Integer = 0 To (serverResponseData.Length \ 4) - 1
                                    ' The dotted address goes into gstrPortalIP so the following
                                    ' FindIndex can match it against known portals.
                                    gstrPortalIP = serverResponseData(4 * i).ToString & "." & serverResponseData(4 * i + 1).ToString & "." & serverResponseData(4 * i + 2).ToString & "." & serverResponseData(4 * i + 3).ToString
                                    Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalByIP)
                                    If intIndex > -1 Then
                                        Q = (glistPortals(intIndex).Name)
                                    Else
                                        Q = ""
                                    End If
                                    dtaSearchPortals.Rows.Add(gstrPortalIP, Q, (My.Computer.Clock.TickCount - intStartTime).ToString, "")
                                Next
                            End If
                        End While
                    End While

                End Using

                glistMessageForClient.Clear()
                glistMessageForClient.Add(1)
                glistMessageForClient.Add(45)
                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                Dim arrSMS As Byte() = fnSerializeAndCompressDATATABLE(dtaSearchPortals)
                ' When serialization returns Nothing, the message carries only the header and
                ' operator.
                If Not IsNothing(arrSMS) Then
                    glistMessageForClient.AddRange(BitConverter.GetBytes(arrSMS.Length))
                    glistMessageForClient.AddRange(arrSMS)
                End If
                subSendEventToClient(intClient)
            Else
                ' Collects the host's addresses and keeps only those whose address bytes are 4
                ' long, that is IPv4.
                Dim hostEntry As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
                Dim aipLocal As IPAddress() = hostEntry.AddressList
                Dim alistLocalIPInt As New List(Of Integer)
                Dim alistLocalIPStr As New List(Of String)
                If IsNothing(aipLocal) OrElse aipLocal.Length > 0 Then
                    For i As Integer = 0 To aipLocal.Length - 1
                        Dim bytes As Byte() = aipLocal(i).GetAddressBytes()
                        If bytes.Length = 4 Then
                            Dim myIntegerIP As Integer = (CInt(bytes(3)) << 24) Or
                                                         (CInt(bytes(2)) << 16) Or
                                                         (CInt(bytes(1)) << 8) Or
                                                         CInt(bytes(0))
                            alistLocalIPInt.Add(myIntegerIP)
                            alistLocalIPStr.Add(bytes(0).ToString() & "." & bytes(1).ToString() & "." & bytes(2).ToString() & "." & bytes(3).ToString())
                        End If
                    Next
                End If
                If alistLocalIPInt.Count > 0 Then
                    For i As Integer = 0 To alistLocalIPInt.Count - 1
                        Dim ClientClient As UdpClient = Nothing
                        Try
                            ' The And with &HFFFFFFFFL widens to Long and removes the sign
                            ' extension, so a negative packed value becomes its unsigned 32-bit
                            ' form, which IPEndPoint accepts. Port 0 lets the system choose the
                            ' local port.
                            Dim localEp As New IPEndPoint(alistLocalIPInt(i) And &HFFFFFFFFL, 0)

                            Dim requestData As Byte() = {65, 89, 84, 63, 63}
                            Dim ClientServerEp As New IPEndPoint(IPAddress.Parse(fnPortalDiscoveryAddress()), 8000)

                            ClientClient = New UdpClient With {.EnableBroadcast = True, .DontFragment = True, .MulticastLoopback = True}
                            ' Binding to the local address makes the request leave through that
                            ' interface. Each address gets its own 3000 ms window, so the search
                            ' takes about 3 s per local IPv4 address.
                            ClientClient.Client.Bind(localEp)
                            ClientClient.Send(requestData, 5, ClientServerEp)

                            Dim clientClientEp As New IPEndPoint(IPAddress.Any, 8000)

                            Dim intStartTime As Integer = My.Computer.Clock.TickCount
                            While ((My.Computer.Clock.TickCount - intStartTime) <= 3000)
                                Thread.Sleep(1)
                                While ClientClient.Available > 3
                                    Dim serverResponseData As Byte() = ClientClient.Receive(clientClientEp)
                                    If serverResponseData.Length > 3 Then
                                        For j As Integer = 0 To (serverResponseData.Length \ 4) - 1
                                            gstrPortalIP = serverResponseData(4 * j).ToString & "." & serverResponseData(4 * j + 1).ToString & "." & serverResponseData(4 * j + 2).ToString & "." & serverResponseData(4 * j + 3).ToString
                                            ' An IP already in the table from any interface is
                                            ' skipped, so it keeps the LocalIP and delay of its
                                            ' first reply.
                                            Dim blnIP_tmp As Boolean = True
                                            For Each row As DataRow In dtaSearchPortals.Rows
                                                If row("IP").ToString = gstrPortalIP Then
                                                    blnIP_tmp = False
                                                End If
                                            Next
                                            If blnIP_tmp = True Then
                                                Dim intIndex As Integer = glistPortals.FindIndex(AddressOf FindPortalByIP)
                                                If intIndex > -1 Then
                                                    Q = (glistPortals(intIndex).Name)
                                                Else
                                                    Q = ""
                                                End If
                                                dtaSearchPortals.Rows.Add(gstrPortalIP, Q, (My.Computer.Clock.TickCount - intStartTime).ToString, alistLocalIPStr(i).ToString)
                                            End If
                                        Next
                                    End If
                                End While
                            End While

                            ClientClient.Close()
                            ClientClient = Nothing
                        Catch
                            If Not IsNothing(ClientClient) Then ClientClient.Close()
                        End Try
                    Next
                End If

                glistMessageForClient.Clear()
                glistMessageForClient.Add(1)
                glistMessageForClient.Add(45)
                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                Dim arrSMS As Byte() = fnSerializeAndCompressDATATABLE(dtaSearchPortals)
                If Not IsNothing(arrSMS) Then
                    glistMessageForClient.AddRange(BitConverter.GetBytes(arrSMS.Length))
                    glistMessageForClient.AddRange(arrSMS)
                End If
                subSendEventToClient(intClient)
            End If
        Catch ex As Exception
            ' Any other exception is only logged, and the client gets no reply.
            subWriteLog(MethodInfo.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

#End Region ' Portal Functions

End Class
