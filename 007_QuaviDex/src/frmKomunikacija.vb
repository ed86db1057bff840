Imports System.Net.NetworkInformation
Imports System.Threading
Imports System.IO.Ports
Imports System.Text
Imports System.Net.Sockets
Imports System.Net

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' One serial port object is shared by every serial portal. Each pass closes it and reopens it
    ''' under each portal's COM name in turn, so after a pass it is left open on the last serial
    ''' portal that opened successfully.
    ''' </summary>
    Friend WithEvents comSerial As SerialPort
    ''' <summary>
    ''' This is the deadline for outgoing portal connects. The wait loops treat Enabled turning
    ''' False as the deadline having passed. The interval is reloaded from each portal's
    ''' ResponseTime before every attempt.
    ''' </summary>
    Private WithEvents tmrPortalWaitForResponse As System.Windows.Forms.Timer
    ''' <summary>
    ''' The same deadline pattern is used for incoming client connections: 3000 ms for the login
    ''' header and body, 5000 ms for the large-data connection, and 2000 ms for the pause after a
    ''' connection that is not registered.
    ''' </summary>
    Private WithEvents tmrPendingConnectionWait As System.Windows.Forms.Timer
#End Region

    ''' <summary>
    ''' Body length N of a login message, taken from the four bytes that follow the start marker.
    ''' </summary>
    Dim intMessageLength As Integer
    ''' <summary>
    ''' Receives those four length bytes, so it must hold at least four elements.
    ''' </summary>
    ReadOnly arrMessageLength As Byte()
    ''' <summary>
    ''' Reused buffer for login replies. fnCreateMessage replaces it with the framed result before
    ''' it is written.
    ''' </summary>
    Dim listMessageForConnections As List(Of Byte)

    ''' <summary>
    ''' Index of the first events listener that has a pending connection. The same index selects the
    ''' large-data listener, which relies on both listener lists being filled in step.
    ''' </summary>
    Dim intTCPIndex As Integer
    ''' <summary>
    ''' The connection currently being accepted. It is added to glistClients only after a full
    ''' login. Otherwise it is closed and reset at the end of subCheckPendingConnections.
    ''' </summary>
    Dim stTCPX As stClient
    Dim tcpListenerX As TcpListener

    ''' <summary>
    ''' The current portal's Connected value before this attempt. Comparing it with the new value
    ''' decides whether a change is logged and broadcast.
    ''' </summary>
    Dim blnPortalWasConnected As Boolean
    ''' <summary>
    ''' Sent as the final byte of a successful login reply.
    ''' </summary>
    Dim blnCommunication_ON As Boolean
    ''' <summary>
    ''' Keep-alive parameters passed through IOControl to every new portal socket.
    ''' </summary>
    ReadOnly KeepAliveTimer As Byte()


    ''' <summary>
    ''' For each network portal flagged PullNow, checks whether its existing TCP link is still
    ''' usable and, if not, reconnects by trying each local IPv4 address in turn as the source. Only
    ''' a change of state is logged and broadcast. Between portals it also sends a beacon, accepts a
    ''' pending client and reads client commands, so clients keep being served during slow connect
    ''' waits. Serial portals follow after the loop. Nothing runs when there are no portals.
    ''' </summary>
    Private Sub subZapaliKomunikacijaSoKontroleriNaSiteMrezi()
        If glistPortals.Count > 0 Then

            Dim arrIPAddresses As IPAddress()
            ' Local addresses are resolved again on every call, so interfaces that appeared since
            ' the last pass are used.
            arrIPAddresses = Dns.GetHostEntry(Dns.GetHostName()).AddressList

            Dim listLocalIPAddresses As New List(Of IPAddress)()
            If IsNothing(arrIPAddresses) OrElse arrIPAddresses.Length > 0 Then
                For i As Integer = 0 To arrIPAddresses.Length - 1
                    Dim arrIp As Byte() = arrIPAddresses(i).GetAddressBytes
                    ' Only four-byte (IPv4) addresses are kept; sixteen-byte IPv6 entries are
                    ' skipped.
                    If arrIp.Length = 4 Then
                        Dim objIP As New IPAddress(arrIp)
                        listLocalIPAddresses.Add(objIP)
                    End If
                Next
            End If

            Dim blnNewConnection As Boolean

            For k As Integer = 0 To glistPortals.Count - 1
                Try
                    ' Stored in the shared field so the later comparison can detect a change for
                    ' this portal.
                    blnPortalWasConnected = glistPortals(k).Connected

                    If glistPortals(k).PullNow Then
                        If glistPortals(k).Network Then
                            blnNewConnection = False
                            ' A portal already marked connected is reconnected only when its
                            ' client, socket or stream is missing or the socket reports it is
                            ' disconnected. Otherwise the existing link is kept and nothing below
                            ' runs for it. A portal marked disconnected always gets a new attempt.
                            If blnPortalWasConnected Then
                                If IsNothing(glistPortals(k).TCP_Client) Then
                                    blnNewConnection = True
                                Else
                                    If IsNothing(glistPortals(k).TCP_Client.Client) Then
                                        glistPortals(k).TCP_Client.Close()
                                        blnNewConnection = True
                                    ElseIf Not glistPortals(k).TCP_Client.Client.Connected Then
                                        glistPortals(k).TCP_Client.Close()
                                        blnNewConnection = True
                                    ElseIf IsNothing(glistPortals(k).TCP_Stream) Then
                                        glistPortals(k).TCP_Client.Close()
                                        blnNewConnection = True
                                    End If
                                End If
                            Else
                                blnNewConnection = True
                            End If

                            ' With no local IPv4 address no attempt is made, and the portal keeps
                            ' its previous state.
                            If blnNewConnection AndAlso listLocalIPAddresses.Count > 0 Then
                                ' Working copy of the portal. It is written back into
                                ' glistPortals(k) after the attempt, both on success and on an
                                ' exception.
                                Dim objPortal As stPortal = glistPortals(k)
                                Try

                                    'Try connect from every Local IP address
                                    For j As Integer = 0 To listLocalIPAddresses.Count - 1
                                        ' The client from the previous address attempt is closed,
                                        ' so every local address gets a fresh socket.
                                        If Not IsNothing(objPortal.TCP_Client) Then
                                            objPortal.TCP_Client.Close()
                                        End If
                                        ' ExclusiveAddressUse must be set before Bind to have any
                                        ' effect.
                                        objPortal.TCP_Client = New TcpClient With {.ExclusiveAddressUse = False}

                                        Dim objLocalEndPoint As New IPEndPoint(listLocalIPAddresses(j), 0)
                                        ' Port 0 lets the system choose an ephemeral port while
                                        ' the source interface is fixed to this address.
                                        objPortal.TCP_Client.Client.Bind(objLocalEndPoint)

                                        objPortal.TCP_Client.NoDelay = True
                                        objPortal.TCP_Client.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.KeepAlive, True)
                                        ' Applies the keep-alive timing in KeepAliveTimer. The
                                        ' output buffer is the four bytes returned by
                                        ' BitConverter.GetBytes(0).
                                        objPortal.TCP_Client.Client.IOControl(IOControlCode.KeepAliveValues, KeepAliveTimer, BitConverter.GetBytes(0))
                                        ' The connect is started asynchronously and OnConnect
                                        ' finishes it, so control returns at once and the loop
                                        ' below waits for the result.
                                        objPortal.TCP_Client.BeginConnect(objPortal.IP, CInt(objPortal.Port), New AsyncCallback(AddressOf OnConnect), objPortal.TCP_Client)

                                        'Try above, if no connection, try from another local interface (ipaddress)

                                        tmrPortalWaitForResponse.Interval = objPortal.ResponseTime
                                        ' Sleeps 1 ms and pumps window messages until the socket
                                        ' connects or the deadline turns Enabled off. For example,
                                        ' with two local IPv4 addresses and no answer, the portal
                                        ' gets two full waits before it is marked disconnected.
                                        tmrPortalWaitForResponse.Enabled = True
                                        Do
                                            Thread.Sleep(1)
                                            Application.DoEvents()
                                        Loop While Not objPortal.TCP_Client.Connected AndAlso tmrPortalWaitForResponse.Enabled
                                        ' Turned off explicitly so a deadline still running after
                                        ' a successful connect cannot end a later wait early.
                                        tmrPortalWaitForResponse.Enabled = False

                                        If objPortal.TCP_Client.Connected Then
                                            ' The portal stream gets a 3000 ms read timeout and a
                                            ' 2000 ms write timeout.
                                            objPortal.TCP_Stream = objPortal.TCP_Client.GetStream
                                            objPortal.TCP_Stream.ReadTimeout = 3000
                                            objPortal.TCP_Stream.WriteTimeout = 2000
                                        End If

                                        ' The first local address that connects is used, and the
                                        ' remaining addresses are not tried.
                                        If objPortal.TCP_Client.Connected Then
                                            Exit For
                                        End If

                                    Next
                                    ' After the loop, Connected reflects only the last address
                                    ' tried.
                                    objPortal.Connected = objPortal.TCP_Client.Connected
                                    ' Only on a change: system event 31002 on connect or 31001 on
                                    ' disconnect, then a message to every client of byte 1, then
                                    ' 32 or 33, then the bytes of RedBr. If RedBr is a 32-bit
                                    ' integer, RedBr 5 on a connect gives 1, 32, 5, 0, 0, 0 on a
                                    ' little-endian machine.
                                    If objPortal.Connected <> blnPortalWasConnected Then
                                        If objPortal.Connected Then
                                            subWriteSistemEvent(objPortal.RedBr, 31002, 0, objPortal.Name, "")
                                        Else
                                            subWriteSistemEvent(objPortal.RedBr, 31001, 0, objPortal.Name, "")
                                        End If

                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(1)
                                        If objPortal.Connected Then
                                            glistMessageForClient.Add(32)
                                        Else
                                            glistMessageForClient.Add(33)
                                        End If
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(glistPortals(k).RedBr))
                                        subSendEventToAllClients()

                                        If Not objPortal.Connected Then
                                            ' On a disconnect, every controller row on this portal
                                            ' gets gintEWSRetryCounter written to its Conected
                                            ' column.
                                            For Each drRow As DataRow In gdtControlers.Select("Portal = " & objPortal.RedBr.ToString)
                                                drRow.Item("Conected") = gintEWSRetryCounter
                                            Next
                                        End If

                                    End If

                                    ' Stores the updated copy back so the new client, stream and
                                    ' state persist for the next pass.
                                    glistPortals(k) = objPortal

                                Catch exPortal As Exception
                                    ' Any exception during the attempt marks the portal
                                    ' disconnected. Unlike the normal path, no system event is
                                    ' written, and the 33 message goes out whenever clients exist,
                                    ' even if the portal was already disconnected.
                                    objPortal.Connected = False
                                    glistPortals(k) = objPortal
                                    If glistClients.Count > 0 Then
                                        glistMessageForClient.Clear()
                                        glistMessageForClient.Add(1)
                                        glistMessageForClient.Add(33)
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(glistPortals(k).RedBr))
                                        subSendEventToAllClients()
                                    End If
                                End Try
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' The error is logged and the loop moves on to the next portal.
                    subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
                End Try
                ' These three calls run once per portal, whatever its type or PullNow flag. More
                ' portals therefore mean more beacons, accepts and command reads per pass,
                ' interleaved with the connect waits.
                subSendBeacon()

                subCheckPendingConnections()
                subRecieveCommandFromClient()
            Next

            ' Serial portals are handled once per call, after all network portals.
            subZapaliKomunikacijaSoKontroleriNaSeriskaPorta()

        End If
    End Sub

    ''' <summary>
    ''' For each serial portal flagged PullNow, reopens the shared comSerial under that portal's COM
    ''' name; a successful Open alone counts as connected. A change to connected writes event 31002
    ''' and broadcasts 1, 32 and the RedBr bytes. A failed Open marks the portal disconnected and
    ''' broadcasts 33 while clients exist. Errors outside the open attempt are logged and the loop
    ''' continues.
    ''' </summary>
    Private Sub subZapaliKomunikacijaSoKontroleriNaSeriskaPorta()

        For k As Integer = 0 To glistPortals.Count - 1
            Try
                blnPortalWasConnected = glistPortals(k).Connected

                If glistPortals(k).PullNow Then
                    If Not glistPortals(k).Network Then

                        Dim objPortal As stPortal = glistPortals(k)

                        ' SerialPort refuses a PortName change while the port is open, so the port
                        ' is closed first.
                        If comSerial.IsOpen Then
                            comSerial.Close()
                        End If
                        comSerial.PortName = objPortal.Com

                        Try
                            ' No data is exchanged with the device; opening the port is the only
                            ' check.
                            comSerial.Open()
                            objPortal.Connected = True
                            glistPortals(k) = objPortal
                            If objPortal.Connected <> blnPortalWasConnected Then
                                If objPortal.Connected Then
                                    subWriteSistemEvent(objPortal.RedBr, 31002, 0, objPortal.Name, "")
                                Else
                                    subWriteSistemEvent(objPortal.RedBr, 31001, 0, objPortal.Name, "")
                                End If

                                glistMessageForClient.Clear()
                                glistMessageForClient.Add(1)
                                If objPortal.Connected Then
                                    glistMessageForClient.Add(32)
                                Else
                                    glistMessageForClient.Add(33)
                                End If
                                glistMessageForClient.AddRange(BitConverter.GetBytes(glistPortals(k).RedBr))
                                subSendEventToAllClients()

                                If Not objPortal.Connected Then
                                    For Each drRow As DataRow In gdtControlers.Select("Portal = " & objPortal.RedBr.ToString)
                                        drRow.Item("Conected") = gintEWSRetryCounter
                                    Next
                                End If


                            End If


                        Catch ex As Exception
                            ' An open failure, such as a missing or busy port, marks the portal
                            ' disconnected and stores the copy back.
                            objPortal.Connected = False
                            glistPortals(k) = objPortal
                            If glistClients.Count > 0 Then
                                glistMessageForClient.Clear()
                                glistMessageForClient.Add(1)
                                glistMessageForClient.Add(33)
                                glistMessageForClient.AddRange(BitConverter.GetBytes(glistPortals(k).RedBr))
                                subSendEventToAllClients()
                            End If
                        End Try

                    End If

                End If

            Catch ex As Exception
                subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Completion callback for BeginConnect; the state object is the TcpClient being connected.
    ''' EndConnect runs only when the client reports Connected. On Error Resume Next suppresses
    ''' failures, including the case where a later attempt has already closed this client. The wait
    ''' loop polls Connected rather than waiting for this callback.
    ''' </summary>
    Private Sub OnConnect(ar As IAsyncResult)
        On Error Resume Next
        Dim objTcpClient As TcpClient = TryCast(ar.AsyncState, TcpClient)
        If Not IsNothing(objTcpClient.Client) Then
            If objTcpClient.Connected Then
                objTcpClient.EndConnect(ar)
            End If
        End If
    End Sub

    Private Sub subStartClientTCPListeners()
        Try

            Dim arrIPAddresses As IPAddress()
            arrIPAddresses = Dns.GetHostEntry(Dns.GetHostName()).AddressList

            Dim listLocalIPAddresses As New List(Of IPAddress)()
            If IsNothing(arrIPAddresses) OrElse arrIPAddresses.Length > 0 Then
                For i As Integer = 0 To arrIPAddresses.Length - 1
                    Dim arrIp As Byte() = arrIPAddresses(i).GetAddressBytes
                    If arrIp.Length = 4 Then
                        Dim objIP As New IPAddress(arrIp)
                        listLocalIPAddresses.Add(objIP)
                    End If
                Next
            End If

            For i As Integer = 0 To listLocalIPAddresses.Count - 1
                Dim objEndPoint As New IPEndPoint(listLocalIPAddresses(i), gintPortEvents)
                Dim objListener As New TcpListener(objEndPoint)
                objListener.Start()
                glist_TCPListeners.Add(objListener)

                objEndPoint = New IPEndPoint(listLocalIPAddresses(i), gintPortLargeData)
                objListener = New TcpListener(objEndPoint)
                objListener.Start()
                glist_TCPListeners_LargeData.Add(objListener)
            Next

            For Each StartedListener In glist_TCPListeners
                If StartedListener.LocalEndpoint.ToString = "127.0.0.1:" & gintPortEvents.ToString Then
                    Exit Sub
                End If
            Next

            ' The loopback pair is appended last, in the same order in both lists, which keeps the
            ' pairing intact.
            Dim objLoIPAddress = IPAddress.Parse("127.0.0.1")
            Dim objLolistener As New TcpListener(objLoIPAddress, gintPortEvents)
            objLolistener.Start()
            glist_TCPListeners.Add(objLolistener)

            objLolistener = New TcpListener(objLoIPAddress, gintPortLargeData)
            objLolistener.Start()
            glist_TCPListeners_LargeData.Add(objLolistener)
        Catch ex As SocketException
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            ' The pause comes before End terminates the process.
            Thread.Sleep(10000)
            End
        End Try
    End Sub


    ''' <summary>
    ''' Starts a background thread with above-normal priority that sends large data to the client at
    ''' intClient, but only when that client has no such thread or its previous one has finished.
    ''' Returns True when a thread is started. Returns False when one is still running or an error
    ''' is logged. The lambda captures intClient and arrQuery for the thread to use.
    ''' </summary>
    Private Function fnStartLargeDataThread(intClient As Integer, arrQuery As Byte()) As Boolean
        Try
            Dim objClient As stClient = glistClients(intClient)

            If IsNothing(objClient.thrdSendLargeDataToClient) OrElse Not objClient.thrdSendLargeDataToClient.IsAlive Then
                objClient.thrdSendLargeDataToClient = New Thread(Sub() subSendLargeDataToClientInAppThread(intClient, arrQuery)) With {
                    .IsBackground = True,
                    .Priority = ThreadPriority.AboveNormal
                }
                ' The copy holding the new thread is stored back before Start, so the IsAlive
                ' check on the next call finds it.
                glistClients(intClient) = objClient
                glistClients(intClient).thrdSendLargeDataToClient.Start()
                Return True
            End If
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Accepts at most one connection per call, from the first listener with one pending. A login
    ''' message is byte 33, four length bytes N, N encrypted bytes, then byte 10. The decrypted body
    ''' starts 0, 28, followed by user name, password and PC name as length-prefixed UTF-8, then
    ''' four version bytes. A successful login replies 0, 10 with session data, and the client must
    ''' then open the paired large-data connection within 5000 ms. Anything else ends in cleanup and
    ''' a 2000 ms pause.
    ''' </summary>
    Private Sub subCheckPendingConnections()

        Try
            ' When nothing is pending, the loop leaves intTCPIndex equal to Count, which the next
            ' check uses to return.
            For intTCPIndex = 0 To glist_TCPListeners.Count - 1
                If glist_TCPListeners(intTCPIndex).Pending Then
                    Exit For
                End If
            Next
            If intTCPIndex >= glist_TCPListeners.Count Then
                Exit Sub
            End If

            tcpListenerX = glist_TCPListeners(intTCPIndex)
            stTCPX = New stClient()

            ' Pending was True, so the accept does not wait for a new connection.
            stTCPX.tcpclient = tcpListenerX.AcceptTcpClient
            stTCPX.stream = stTCPX.tcpclient.GetStream
            stTCPX.stream.ReadTimeout = 3000
            stTCPX.stream.WriteTimeout = 2000
            stTCPX.tcpclient.ReceiveBufferSize = 1024 * 1024


            ' More than four bytes means at least the start marker plus the four length bytes are
            ' available.
            tmrPendingConnectionWait.Interval = 3000
            tmrPendingConnectionWait.Enabled = True
            Do
                Thread.Sleep(1)
                Application.DoEvents()
            Loop While stTCPX.tcpclient.Available <= 4 AndAlso tmrPendingConnectionWait.Enabled = True
            tmrPendingConnectionWait.Enabled = False

            If stTCPX.tcpclient.Available > 4 Then


                ' Any first byte other than 33 drops the connection without a reply.
                If stTCPX.stream.ReadByte = 33 Then
                    stTCPX.stream.Read(arrMessageLength, 0, 4)
                    ' For example, the length bytes 20, 0, 0, 0 give N = 20 on a little-endian
                    ' machine. Zero or a negative N falls through to cleanup.
                    intMessageLength = BitConverter.ToInt32(arrMessageLength, 0)
                    If intMessageLength > 0 Then

                        tmrPendingConnectionWait.Enabled = True
                        Do
                            Thread.Sleep(1)
                            Application.DoEvents()
                        Loop While stTCPX.tcpclient.Available <= intMessageLength AndAlso tmrPendingConnectionWait.Enabled
                        tmrPendingConnectionWait.Enabled = False

                        If stTCPX.tcpclient.Available > intMessageLength Then
                            ' An upper bound of N - 1 gives exactly N elements.
                            Dim arrQuery(intMessageLength - 1) As Byte
                            stTCPX.stream.Read(arrQuery, 0, intMessageLength)
                            ' The trailing byte must be 10, otherwise the connection is dropped
                            ' without a reply.
                            If stTCPX.stream.ReadByte() = 10 Then
                                ' AES_KEY_Predefined is also the key fnCreateMessage uses for
                                ' every reply built in this method.
                                arrQuery = fnDecrypt(arrQuery, AES_KEY_Predefined)
                                If arrQuery(0) = 0 AndAlso arrQuery(1) = 28 Then
                                    ' i always points at a length byte. The field occupies i+1
                                    ' through i+length, and then i advances by length+1. For
                                    ' example, a user name of length 2 at index 2 uses bytes 3 and
                                    ' 4, and the password length is read at index 5. A single
                                    ' length byte limits each field to 255 bytes.
                                    Dim i = 2
                                    Dim strUserName As String = ""
                                    Dim arrQueryPart = New Byte(arrQuery(i) - 1) {}
                                    For ii As Integer = 0 To arrQuery(i) - 1
                                        arrQueryPart(ii) = arrQuery(ii + i + 1)
                                    Next
                                    strUserName = Encoding.UTF8.GetString(arrQueryPart)
                                    i = i + arrQuery(i) + 1
                                    Dim strPassword As String = ""
                                    arrQueryPart = New Byte(arrQuery(i) - 1) {}
                                    For ii As Integer = 0 To arrQuery(i) - 1
                                        arrQueryPart(ii) = arrQuery(ii + i + 1)
                                    Next
                                    strPassword = Encoding.UTF8.GetString(arrQueryPart)
                                    i = i + arrQuery(i) + 1
                                    Dim strPCName As String = ""
                                    arrQueryPart = New Byte(arrQuery(i) - 1) {}
                                    For ii As Integer = 0 To arrQuery(i) - 1
                                        arrQueryPart(ii) = arrQuery(ii + i + 1)
                                    Next
                                    strPCName = Encoding.UTF8.GetString(arrQueryPart)
                                    i = i + arrQuery(i) + 1

                                    ' The four bytes after the PC name become major, minor, build
                                    ' and revision.
                                    Dim versClient As New Version(arrQuery(i), arrQuery(i + 1), arrQuery(i + 2), arrQuery(i + 3))
                                    ' A client is accepted when its major version equals the
                                    ' server's, or when its major is above 99.
                                    If My.Application.Info.Version.Major = versClient.Major OrElse
                                        versClient.Major > 99 Then

                                        ' Case sensitivity makes the name match exact. Doubling
                                        ' single quotes keeps an apostrophe in the name from
                                        ' breaking the Select filter.
                                        gdtOperators.CaseSensitive = True
                                        Dim drOperator As DataRow = gdtOperators.Select(String.Format("Name = '{0}'", strUserName.Replace("'", "''"))).FirstOrDefault()
                                        ' The password must equal the text of the Lozinka column
                                        ' of the matching row.
                                        If drOperator IsNot Nothing AndAlso
                                            strPassword = drOperator("Lozinka").ToString Then

                                            ' Every existing session of the same operator is sent
                                            ' error code 144, has all four connections closed and
                                            ' is removed, leaving only the new session. The loop
                                            ' runs backwards so RemoveAt does not shift entries
                                            ' that are still to be checked.
                                            For iClientIndex = glistClients.Count - 1 To 0 Step -1
                                                Dim objClient As stClient = glistClients(iClientIndex)
                                                If objClient.Operrator = CInt(drOperator("RedBr")) Then

                                                    Try
                                                        ' Count taken before the error message is sent, for
                                                        ' the comparison before RemoveAt.
                                                        Dim intBrojKlienti As Integer = glistClients.Count
                                                        subSendErrorMessageToClient(iClientIndex, 0, 144)
                                                        If Not IsNothing(objClient.stream) Then
                                                            objClient.stream.Close()
                                                            objClient.stream = Nothing
                                                        End If
                                                        If Not IsNothing(objClient.tcpclient) Then
                                                            objClient.tcpclient.Close()
                                                            objClient.tcpclient = Nothing
                                                        End If
                                                        If Not IsNothing(objClient.streamLargeData) Then
                                                            objClient.streamLargeData.Close()
                                                            objClient.streamLargeData = Nothing
                                                        End If
                                                        If Not IsNothing(objClient.tcpclientLargeData) Then
                                                            objClient.tcpclientLargeData.Close()
                                                            objClient.tcpclientLargeData = Nothing
                                                        End If
                                                        ' subSendEvent has already removed a client whose old stream failed the write.
                                                        If glistClients.Count = intBrojKlienti Then glistClients.RemoveAt(iClientIndex)
                                                        objClient = Nothing
                                                    Catch ex As Exception
                                                        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name + ", Exception3: ," + ex.Message)
                                                    End Try
                                                End If
                                            Next

                                            ' The operator is identified from now on by the RedBr
                                            ' of the matching row.
                                            stTCPX.Operrator = CInt(drOperator("RedBr"))
                                            stTCPX.OperatorName = drOperator("Name").ToString
                                            stTCPX.PCName = strPCName
                                            stTCPX.ClientVersion = versClient
                                            listMessageForConnections.Clear()
                                            ' Reply layout: 0 and 10, then the AESKEY bytes, the
                                            ' large-data port, four server version bytes, the
                                            ' licence number, table dates, controller names and
                                            ' the communication flag.
                                            listMessageForConnections.Add(0)
                                            listMessageForConnections.Add(10)


                                            listMessageForConnections.AddRange(AESKEY)
                                            ' Every large-data listener uses gintPortLargeData, so
                                            ' the first entry gives the same port as any other.
                                            Dim intLargeDataPort = CType(glist_TCPListeners_LargeData(0).LocalEndpoint(), IPEndPoint).Port
                                            listMessageForConnections.AddRange(BitConverter.GetBytes(intLargeDataPort))

                                            ' Each version part is added as a single byte. A part
                                            ' above 255 fails the conversion, and the exception
                                            ' sends the connection to cleanup.
                                            listMessageForConnections.Add(My.Application.Info.Version.Major)
                                            listMessageForConnections.Add(My.Application.Info.Version.Minor)
                                            listMessageForConnections.Add(My.Application.Info.Version.Build)
                                            listMessageForConnections.Add(My.Application.Info.Version.Revision)
                                            ' The serial number is sent when a licence exists or
                                            ' the registration date is less than a month old.
                                            ' Otherwise the result of the fallback licence check
                                            ' is sent.
                                            If SoftwareLicense.HasLicense OrElse (SoftwareLicense.DateIsValid AndAlso SoftwareLicense.RegistrationDate.AddMonths(1) > Now) Then
                                                listMessageForConnections.AddRange(BitConverter.GetBytes(SoftwareLicense.SerialNumber))
                                            Else
                                                listMessageForConnections.AddRange(BitConverter.GetBytes(fnHasLicensedRockey))
                                            End If

                                            ' Adds one date for each table index from 0 through
                                            ' gintBrojNaTabeliVoBazaMinusEden inclusive.
                                            For inti = 0 To gintBrojNaTabeliVoBazaMinusEden
                                                listMessageForConnections.AddRange(BitConverter.GetBytes(garrTablesDate(inti)))
                                            Next

                                            ' Controller names are joined with "|" and sent after
                                            ' a four-byte length. For example, "A" and "B" give
                                            ' "A|B" with length 3.
                                            Dim arrControllers = Encoding.UTF8.GetBytes(Join(glistControllerNames.ToArray, "|"))
                                            listMessageForConnections.AddRange(BitConverter.GetBytes(arrControllers.Length))
                                            listMessageForConnections.AddRange(arrControllers)

                                            ' Converting a Boolean to a Byte in Visual Basic gives
                                            ' 255 for True and 0 for False.
                                            listMessageForConnections.Add(blnCommunication_ON)

                                            ' The reply is framed with the predefined key and sent
                                            ' on the events connection.
                                            listMessageForConnections = fnCreateMessage(listMessageForConnections, AES_KEY_Predefined)
                                            stTCPX.stream.Write(listMessageForConnections.ToArray, 0, listMessageForConnections.Count)

                                            ' The same index is the large-data listener on the
                                            ' local address the client reached.
                                            Dim tcpListenerLargeData = glist_TCPListeners_LargeData(intTCPIndex)
                                            tmrPendingConnectionWait.Interval = 5000
                                            tmrPendingConnectionWait.Enabled = True
                                            ' Pumps messages for up to 5000 ms while waiting for
                                            ' the client's second connection.
                                            Do
                                                Application.DoEvents()
                                            Loop While tcpListenerLargeData.Pending = False AndAlso tmrPendingConnectionWait.Enabled = True
                                            tmrPendingConnectionWait.Enabled = False

                                            ' If the second connection never arrives, control
                                            ' falls through to cleanup, even though the success
                                            ' reply was already sent.
                                            If tcpListenerLargeData.Pending Then
                                                stTCPX.tcpclientLargeData = tcpListenerLargeData.AcceptTcpClient()
                                                ' The large-data connection gets a 100 MB send
                                                ' buffer and the same 3000 ms read and 2000 ms write
                                                ' timeouts.
                                                stTCPX.tcpclientLargeData.SendBufferSize = 1024 * 1024 * 100
                                                stTCPX.streamLargeData = stTCPX.tcpclientLargeData.GetStream
                                                stTCPX.streamLargeData.ReadTimeout = 3000
                                                stTCPX.streamLargeData.WriteTimeout = 2000
                                                ' The client is registered only once both
                                                ' connections are open.
                                                glistClients.Add(stTCPX)
                                                Dim pcName As String = stTCPX.PCName
                                                ' The PC name is cut to 50 characters for the event
                                                ' log entry only; the client keeps the full name.
                                                If pcName.Length > 50 Then
                                                    pcName = Mid$(pcName, 1, 50)
                                                End If
                                                subWriteSistemEvent(0, 20001, stTCPX.Operrator, pcName, stTCPX.OperatorName)

                                                ' Returning here skips the cleanup, so the
                                                ' registered connections stay open.
                                                Exit Sub
                                            End If
                                        Else
                                            ' An unknown user or a wrong password gets only 0 and
                                            ' 12, then the connection is closed.
                                            listMessageForConnections.Clear()
                                            listMessageForConnections.Add(0)
                                            listMessageForConnections.Add(12)
                                            listMessageForConnections = fnCreateMessage(listMessageForConnections, AES_KEY_Predefined)
                                            stTCPX.stream.Write(listMessageForConnections.ToArray, 0, listMessageForConnections.Count)
                                        End If
                                    Else
                                        ' A version mismatch gets 0 and 13 followed by the
                                        ' server's four version bytes.
                                        listMessageForConnections.Clear()
                                        listMessageForConnections.Add(0)
                                        listMessageForConnections.Add(13)
                                        listMessageForConnections.Add(My.Application.Info.Version.Major)
                                        listMessageForConnections.Add(My.Application.Info.Version.Minor)
                                        listMessageForConnections.Add(My.Application.Info.Version.Build)
                                        listMessageForConnections.Add(My.Application.Info.Version.Revision)
                                        listMessageForConnections = fnCreateMessage(listMessageForConnections, AES_KEY_Predefined)
                                        stTCPX.stream.Write(listMessageForConnections.ToArray, 0, listMessageForConnections.Count)
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Read timeouts, short bodies and parsing beyond the end of the body all end up here,
            ' and cleanup follows.
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name + ", Exception1: ," + ex.Message)
        End Try


        Try
            ' Cleanup closes whatever part of the unregistered connection was opened, then clears
            ' the field.
            With stTCPX
                If Not IsNothing(.stream) Then
                    .stream.Close()
                    .stream = Nothing
                End If
                If Not IsNothing(.tcpclient) Then
                    .tcpclient.Close()
                    .tcpclient = Nothing
                End If

                If Not IsNothing(.streamLargeData) Then
                    .streamLargeData.Close()
                    .streamLargeData = Nothing
                End If
                If Not IsNothing(.tcpclientLargeData) Then
                    .tcpclientLargeData.Close()
                    .tcpclientLargeData = Nothing
                End If
            End With
            stTCPX = Nothing

            ' A fixed pause after each connection that is not registered, pumping messages until
            ' the deadline turns Enabled off. This spaces out repeated failed logins while the
            ' form stays responsive.
            tmrPendingConnectionWait.Interval = 2000
            tmrPendingConnectionWait.Enabled = True
            Do
                Application.DoEvents()
            Loop While tmrPendingConnectionWait.Enabled


        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name + ", Exception2: ," + ex.Message)
        End Try

    End Sub
End Class
