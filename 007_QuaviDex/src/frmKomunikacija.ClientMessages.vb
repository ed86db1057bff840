Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.IO
Imports System.IO.Compression
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Globalization

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controller row read by tmrPool_Tick after fnCheckForEvent returns; its RedBr column and the
    ''' row itself go to the reload, set-time, fire-warning and counter handlers.
    ''' </summary>
    Dim rowConNowLoop As DataRow
    ''' <summary>
    ''' When set, the next tmrPool tick clears it and restarts controller communication. The
    ''' DefaultNetworkOnly system parameter picks the default network alone or all networks.
    ''' </summary>
    Friend blnRestart As Boolean

#Region "subRecieveCommandFromClient"

    ''' <summary>
    ''' Round-robin index into glistClients. Each call to subRecieveCommandFromClient moves it on by
    ''' one and wraps to 0, so one tick serves one client. Example with 3 clients: index 2 becomes
    ''' 3, which is greater than 2, so it resets to 0.
    ''' </summary>
    Private intClientNowLoop As Integer
    ''' <summary>
    ''' Starts at Available + 1 and counts down while scanning for the start marker. After the scan
    ''' it is above 0 only if the marker byte was found.
    ''' </summary>
    Private intRecieveCommandFromClientX As Integer
    ''' <summary>
    ''' Working copy of the client being served; the remove command writes it back into the list
    ''' before the entry is deleted.
    ''' </summary>
    Private stRecieveCommandFromClientX As stClient

    ''' <summary>
    ''' Reads at most one framed command from one client per call. The frame is a '!' byte (33), a
    ''' 4-byte Int32 length, that many encrypted bytes, then a byte 10. Both waits poll with 1 ms
    ''' sleeps and DoEvents. They end when enough bytes arrive or when tmrClientWaitForResponse is
    ''' found disabled, which is what marks the timeout. A frame that times out or lacks the final
    ''' 10 is dropped, and scanning resumes at the next '!' on a later call.
    ''' </summary>
    Private Sub subRecieveCommandFromClient()
        Try
            ' With no clients connected the call does nothing and the index is left unchanged.
            If glistClients.Count > 0 Then
                intClientNowLoop += 1
                If intClientNowLoop > glistClients.Count - 1 Then
                    intClientNowLoop = 0
                End If

                stRecieveCommandFromClientX = glistClients(intClientNowLoop)
                ' Clients without a command stream are skipped for this turn.
                If IsNothing(stRecieveCommandFromClientX.stream) = False Then
                    If stRecieveCommandFromClientX.stream.CanRead Then
                        ' The extra 1 lets the loop decrement before each read, and AndAlso stops
                        ' before reading past Available. Example: Available = 5 and '!' is the
                        ' third byte gives 6, 5, 4, 3, ending at 3 (found). If no marker is seen,
                        ' five bytes are read and the count ends at 0.
                        intRecieveCommandFromClientX = stRecieveCommandFromClientX.tcpclient.Available + 1
                        If intRecieveCommandFromClientX > 1 Then
                            Do
                                intRecieveCommandFromClientX -= 1
                            Loop While intRecieveCommandFromClientX <> 0 AndAlso stRecieveCommandFromClientX.stream.ReadByte <> 33

                            ' Bytes discarded before the marker are lost. Only the marker position
                            ' matters from here on.
                            If intRecieveCommandFromClientX > 0 Then
                                ' First wait, for the 4 length bytes. The loop ends either when
                                ' more than 3 bytes are available or when the timer has been
                                ' switched off.
                                tmrClientWaitForResponse.Enabled = True
                                Do
                                    Thread.Sleep(1)
                                    Application.DoEvents()
                                Loop Until stRecieveCommandFromClientX.tcpclient.Available > 3 OrElse tmrClientWaitForResponse.Enabled = False
                                tmrClientWaitForResponse.Enabled = False

                                ' If the length never arrived, the marker is already consumed and
                                ' this frame is abandoned.
                                If stRecieveCommandFromClientX.tcpclient.Available > 3 Then
                                    stRecieveCommandFromClientX.stream.Read(arrMessageLength, 0, 4)
                                    ' BitConverter uses the host byte order (little-endian on
                                    ' x86/x64). Example: bytes 10 00 00 00 give a length of 16.
                                    intMessageLength = BitConverter.ToInt32(arrMessageLength, 0)
                                    ' A zero or negative length drops the frame without reading
                                    ' further.
                                    If intMessageLength > 0 Then
                                        ' Second wait, with an inactivity timeout: whenever
                                        ' Available changes, the timer is restarted. A slow but
                                        ' progressing transfer keeps waiting; only a stall of one
                                        ' full timer interval ends it.
                                        Dim intCurrentCount As Integer = stRecieveCommandFromClientX.tcpclient.Available
                                        tmrClientWaitForResponse.Enabled = True
                                        Do
                                            Thread.Sleep(1)
                                            Application.DoEvents()
                                            If intCurrentCount <> stRecieveCommandFromClientX.tcpclient.Available Then
                                                'resetiraj tajmer
                                                intCurrentCount = stRecieveCommandFromClientX.tcpclient.Available
                                                tmrClientWaitForResponse.Enabled = False
                                                tmrClientWaitForResponse.Enabled = True
                                            End If
                                        Loop Until stRecieveCommandFromClientX.tcpclient.Available > intMessageLength OrElse tmrClientWaitForResponse.Enabled = False
                                        tmrClientWaitForResponse.Enabled = False

                                        If stRecieveCommandFromClientX.tcpclient.Available > intMessageLength Then
                                            ' The shared global buffer is resized to exactly the
                                            ' payload length before each read.
                                            Array.Resize(garrCommandFromClient, intMessageLength)
                                            stRecieveCommandFromClientX.stream.Read(garrCommandFromClient, 0, intMessageLength)
                                            ' The byte after the payload must be 10, or the
                                            ' command is ignored.
                                            If stRecieveCommandFromClientX.stream.ReadByte() = 10 Then
                                                ' Records which operator sent this command, for use
                                                ' by the handlers below.
                                                gintClientWhoSentCommand_Operator = stRecieveCommandFromClientX.Operrator

                                                ' After decryption, byte 0 is the command category
                                                ' and byte 1 the sub-command; the handlers read
                                                ' garrCommandFromClient directly.
                                                garrCommandFromClient = fnDecrypt(garrCommandFromClient, AESKEY)
                                                Select Case garrCommandFromClient(0)
                                                    Case 0
                                                        Select Case garrCommandFromClient(1)
                                                            ' Client asks to be removed. Its command and
                                                            ' large-data connections are disconnected and
                                                            ' closed, event 20002 is logged, and its list entry
                                                            ' is deleted.
                                                            Case 56 'go izbrisuva klientot
                                                                If Not IsNothing(stRecieveCommandFromClientX.tcpclient) Then
                                                                    If stRecieveCommandFromClientX.tcpclient.Client.Connected Then
                                                                        stRecieveCommandFromClientX.tcpclient.Client.Disconnect(False)
                                                                    End If
                                                                    stRecieveCommandFromClientX.stream = Nothing
                                                                    stRecieveCommandFromClientX.tcpclient.Close()
                                                                    stRecieveCommandFromClientX.tcpclient = Nothing
                                                                End If
                                                                If Not IsNothing(stRecieveCommandFromClientX.tcpclientLargeData) Then
                                                                    If stRecieveCommandFromClientX.tcpclientLargeData.Client.Connected Then
                                                                        stRecieveCommandFromClientX.tcpclientLargeData.Client.Disconnect(False)
                                                                    End If
                                                                    stRecieveCommandFromClientX.streamLargeData = Nothing
                                                                    stRecieveCommandFromClientX.tcpclientLargeData.Close()
                                                                    stRecieveCommandFromClientX.tcpclientLargeData = Nothing
                                                                End If
                                                                ' Must run before RemoveAt, because it reads the
                                                                ' operator, PC name and operator name from the list
                                                                ' entry.
                                                                subWriteSistemEvent(0, 20002, glistClients(intClientNowLoop).Operrator, glistClients(intClientNowLoop).PCName, glistClients(intClientNowLoop).OperatorName)
                                                                glistClients(intClientNowLoop) = stRecieveCommandFromClientX
                                                                glistClients(intClientNowLoop) = Nothing
                                                                glistClients.RemoveAt(intClientNowLoop)
                                                                stRecieveCommandFromClientX = Nothing
                                                                GC.Collect()
                                                            ' Shutdown request. It logs event 20004, broadcasts
                                                            ' command 0/15 to every client, then closes frmMain.
                                                            Case 57 'Go gasi programot
                                                                subWriteSistemEvent(0, 20004, glistClients(intClientNowLoop).Operrator, "", glistClients(intClientNowLoop).OperatorName)
                                                                glistMessageForClient.Clear()
                                                                glistMessageForClient.Add(0)
                                                                glistMessageForClient.Add(15)
                                                                subSendEventToAllClients()
                                                                frmMain.Close()
                                                        End Select
                                                    Case 20
                                                        Select Case garrCommandFromClient(1)
                                                            ' Replies only to the sender: 20, 84, the COM port
                                                            ' count as 4 bytes, then the port list bytes.
                                                            Case 84
                                                                glistMessageForClient.Clear()
                                                                glistMessageForClient.Add(20)
                                                                glistMessageForClient.Add(84)
                                                                glistMessageForClient.AddRange(BitConverter.GetBytes(glistCOMPorts.Count))
                                                                glistMessageForClient.AddRange(glistCOMPorts)
                                                                subSendEventToClient(intClientNowLoop)
                                                            ' Any other category-20 request is passed, with the
                                                            ' whole decrypted command, to fnStartLargeDataThread
                                                            ' rather than answered here.
                                                            Case Else
                                                                fnStartLargeDataThread(intClientNowLoop, garrCommandFromClient)
                                                        End Select
                                                    ' Each remaining category goes to its own handler.
                                                    ' Handlers given intClientNowLoop receive the
                                                    ' sender's index, and any category not listed is
                                                    ' ignored.
                                                    Case 1
                                                        subObrabotiPortal()

                                                    Case 2
                                                        ' Sub-commands 1 to 3 of category 2 go to
                                                        ' subObrabotiControlers; every other sub-command
                                                        ' goes to subObrabotiKomandiZaController.
                                                        Select Case garrCommandFromClient(1)
                                                            Case 1, 2, 3
                                                                subObrabotiControlers()
                                                            Case Else
                                                                subObrabotiKomandiZaController()
                                                        End Select

                                                    Case 4
                                                        subObrabotiReader()
                                                    Case 3
                                                        subObrabotiDoor()
                                                    Case 5
                                                        subObrabotiInput()
                                                    Case 6
                                                        subObrabotiOutput()
                                                    Case 50
                                                        subObrabotiSite()
                                                    Case 51
                                                        subObrabotiAreas()
                                                    Case 110
                                                        subObrabotiAccessLevel() 'obraboti PravaPristap
                                                    Case 120
                                                        subObrabotiDepartment()

                                                    Case 130
                                                        subObrabotiOperator() ' User ne vali toa 
                                                    Case 200
                                                        subObrabotiWorkgroup()

                                                    Case 201
                                                        subObrabotiShift()
                                                    Case 202
                                                        subObrabotiTAHoliday()
                                                    Case 204
                                                        subObrabotiManualPunch(intClientNowLoop)
                                                    Case 115
                                                        subObrabotiUser(intClientNowLoop)
                                                    Case 203
                                                        subObrabotiAllDayAbsences(intClientNowLoop)
                                                    Case 160
                                                        subObrabotiReportTemplate(intClientNowLoop)
                                                    Case 220
                                                        subObrabotiWiegand(intClientNowLoop)
                                                    Case 223
                                                        subObrabotiTasks(intClientNowLoop)
                                                    Case 221
                                                        subObrabotiSistem(intClientNowLoop)
                                                    Case 150
                                                        subObrabotiReports(intClientNowLoop)

                                                    Case 10
                                                        subObrabotiFirmwareUpdate()

                                                    Case 11
                                                        subObrabotiTACalculation(intClientNowLoop)

                                                    Case 222
                                                        subObrabotiPrinters(intClientNowLoop)

                                                    Case 224
                                                        subObrabotiPendingUpdates(intClientNowLoop)

                                                    Case 253
                                                        subObrabotiHardwareCommunication(intClientNowLoop)

                                                    Case 60
                                                        subObrabotiMap(intClientNowLoop)

                                                    Case 55
                                                        subObrabotiGAPB()

                                                    Case 56
                                                        subObrabotiScenario()

                                                    Case 7
                                                        subObrabotiVideoSystem()

                                                    Case 8
                                                        subObrabotiCamera()

                                                    Case 21
                                                        subObrabotiStorage(intClientNowLoop)

                                                End Select

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are only logged. The client stays in the list, and the next call moves on to
            ' the next client.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try

    End Sub
#End Region

#Region "subSendEvents"
    ''' <summary>
    ''' Loop bounds kept as fields for subSendEventToAllClients.
    ''' </summary>
    Private intsubSendEventToAllClientsX As Integer
    Private intsubSendEventToAllClientsY As Integer
    ''' <summary>
    ''' Frames and encrypts glistMessageForClient once, then writes the same bytes to each client.
    ''' The loop runs from the last index down to 0 because subSendEvent removes a client whose
    ''' write fails. Removing index i does not shift the lower indices still to be visited. Example
    ''' with 3 clients: if index 1 fails it is removed, and index 0 is still sent correctly.
    ''' </summary>
    Friend Sub subSendEventToAllClients()

        ' The list is replaced by its framed form. Callers must rebuild glistMessageForClient
        ' before every send, or the next send would frame it again.
        glistMessageForClient = fnCreateMessage(glistMessageForClient, AESKEY)

        intsubSendEventToAllClientsY = glistClients.Count - 1
        For intsubSendEventToAllClientsX = intsubSendEventToAllClientsY To 0 Step -1
            subSendEvent(intsubSendEventToAllClientsX)
        Next intsubSendEventToAllClientsX

    End Sub

    Private stsubSendEventToClient As stClient
    ''' <summary>
    ''' Same as the broadcast but for one client index. On Error Resume Next lets failures in
    ''' framing or sending pass without reaching the caller.
    ''' </summary>
    Friend Sub subSendEventToClient(intClient As Integer)
        On Error Resume Next
        glistMessageForClient = fnCreateMessage(glistMessageForClient, AESKEY)

        subSendEvent(intClient)

    End Sub

    ''' <summary>
    ''' Writes the already framed glistMessageForClient to one client. The caller must have run
    ''' fnCreateMessage first.
    ''' </summary>
    Friend Sub subSendEvent(intClient As Integer)
        On Error Resume Next
        stsubSendEventToClient = glistClients(intClient)
        ' From here a failed write counts as a lost client and jumps to the cleanup label.
        On Error GoTo isklucenKlient

        stsubSendEventToClient.stream.Write(glistMessageForClient.ToArray, 0, glistMessageForClient.Count)
        Exit Sub

' Cleanup for a dead client: closes and clears the command stream and socket, then the large-data
' stream and socket, and deletes the list entry.
isklucenKlient:
        ' Resume Next lets every close step run even if an earlier Close throws.
        On Error Resume Next
        If IsNothing(stsubSendEventToClient.stream) = False Then
            stsubSendEventToClient.stream.Close()
            stsubSendEventToClient.stream = Nothing
        End If

        If IsNothing(stsubSendEventToClient.tcpclient) = False Then
            stsubSendEventToClient.tcpclient.Close()
            stsubSendEventToClient.tcpclient = Nothing
        End If

        If IsNothing(stsubSendEventToClient.streamLargeData) = False Then
            stsubSendEventToClient.streamLargeData.Close()
            stsubSendEventToClient.streamLargeData = Nothing
        End If

        If IsNothing(stsubSendEventToClient.tcpclientLargeData) = False Then
            stsubSendEventToClient.tcpclientLargeData.Close()
            stsubSendEventToClient.tcpclientLargeData = Nothing
        End If


        stsubSendEventToClient = Nothing
        ' The cleared entry is stored back before removal, so the list never holds the old socket
        ' references.
        glistClients(intClient) = stsubSendEventToClient
        glistClients.RemoveAt(intClient)
        GC.Collect()

    End Sub
#End Region

#Region "subSendLargeDataToClient"
    ''' <summary>
    ''' Builds the answer to a large-data request and sends it on the client's large-data stream.
    ''' Category 20 picks a table by code in byte 1. Category 150 runs a report using a search
    ''' string carried in the request. The table is serialized and compressed, then prefixed with a
    ''' header and a 4-byte length, framed with fnCreateMessage, and written in 1 MiB chunks.
    ''' </summary>
    Friend Sub subSendLargeDataToClient(intClient As Integer, arrQuery() As Byte)
        Try
            Dim listSendBytes As New List(Of Byte)
            ' If no code matches, this empty table is what gets serialized and sent.
            Dim dt As New DataTable
            Select Case arrQuery(0)
                Case 20
                    ' The reply header echoes category 20 and the table code, so the client can
                    ' tell which table arrived.
                    listSendBytes.Add(arrQuery(0)) '20
                    listSendBytes.Add(arrQuery(1))

                    Select Case arrQuery(1)
                        Case 0
                            dt = gdtAL
                        Case 1
                            dt = gdtAreas
                        Case 2
                            dt = gdtControlers
                        Case 3
                            dt = gdtDepartments
                        Case 4
                            dt = gdtDoors
                        Case 5
                            dt = gdtFI
                        Case 6
                            dt = gdtFO
                        Case 7
                            dt = gdtHolidaysTA
                        Case 8
                            dt = gdtOperators
                        Case 9
                            ' Portals are read fresh from the database instead of taken from the
                            ' cache. The adapter prepared by fnSetdaPortals is used and then
                            ' released.
                            dt = New DataTable
                            'zima nov, vazno e update-ot da ja pravi fakticki promenata vo gdtPortals
                            fnSetdaPortals()
                            Select Case gstrDBType
                                Case "Access"
                                    gaccdaPortals.SelectCommand.CommandText = "SELECT * FROM Portals ORDER BY Name"
                                    gaccdaPortals.Fill(dt)
                                    gaccdaPortals = Nothing
                                Case "SQL"
                                    gsqldaPortals.SelectCommand.CommandText = "SELECT * FROM Portals ORDER BY Name"
                                    gsqldaPortals.Fill(dt)
                                    gsqldaPortals = Nothing
                            End Select
                            dt.TableName = "Portals"
                        Case 10
                            dt = gdtPrinters
                        Case 11
                            dt = gdtReaders
                        Case 12
                            dt = gdtReports
                        Case 13
                            dt = gdtShifts
                        Case 14
                            ' A copy is sent so the extra DBType row, carrying gstrDBType, never
                            ' enters gdtSistem.
                            dt = gdtSistem.Copy
                            Dim dr As DataRow
                            dr = dt.NewRow
                            dr("Parameter") = "DBType"
                            dr("Value1") = gstrDBType
                            dt.Rows.Add(dr)

                        Case 15
                            dt = gdtSites
                        Case 16
                            dt = gdtTasks
                        Case 17
                            ' Bytes 2 to 9 hold a Double timestamp; only users changed after it
                            ' are sent. Invariant culture keeps '.' as the decimal separator in
                            ' the filter expression. Example: 45000.5 becomes "LastChange >
                            ' 45000.5" on any locale.
                            Dim dw As New DataView(gdtUsers, "LastChange > " & BitConverter.ToDouble(arrQuery, 2).ToString(CultureInfo.InvariantCulture), "", DataViewRowState.CurrentRows)
                            dt = dw.ToTable(gdtUsers.TableName, False)
                            ' ToTable does not carry the primary key over, so RedBr is set again
                            ' on the result.
                            dt.PrimaryKey = {dt.Columns("RedBr")}
                        Case 18
                            dt = gdtWiegand
                        Case 19
                            dt = gdtWorkgroups
                        Case 21
                            ' A non-zero byte 2 keeps only the matching column among L1 to L20,
                            ' removed from a copy so the cached table is untouched. Example: 3
                            ' keeps L3 and drops the other 19. A value of 0 sends the cached table
                            ' whole.
                            If arrQuery(2) > 0 Then
                                dt = gdtTAEvents.Copy
                                For intCount = 1 To 20
                                    If intCount <> arrQuery(2) Then
                                        dt.Columns.Remove("L" & intCount.ToString)
                                    End If
                                Next
                            Else
                                dt = gdtTAEvents
                            End If
                        Case 20 '20 + type of event
                            If arrQuery(2) > 0 Then
                                dt = gdtEvents.Copy
                                For intCount = 1 To 20
                                    If intCount <> arrQuery(2) Then
                                        dt.Columns.Remove("L" & intCount.ToString)
                                    End If
                                Next
                            Else
                                dt = gdtEvents
                            End If
                        Case 22
                            Dim dw As New DataView(gdtUsers, "", "", DataViewRowState.CurrentRows)
                            ' Sends only RedBr, LastArea and EventTime of every current user, as a
                            ' table named UsersLocation.
                            dt = dw.ToTable("UsersLocation", False, "RedBr", "LastArea", "EventTime")
                            dt.PrimaryKey = {dt.Columns("RedBr")}
                        Case 23
                            dt = gdtMaps
                        Case 24
                            dt = gdtMapDetails
                        Case 25
                            dt = gdtRType
                        Case 26
                            dt = gdtDesktopRType
                        Case 27
                            dt = gdtGAPB
                        Case 28
                            dt = gdtScenarios
                        Case 29
                            dt = gdtVideoSystems
                        Case 30
                            dt = gdtCameras
                    End Select

                Case 150
                    ' Bytes 2 to 5 hold the UTF-8 length of the search string that starts at byte
                    ' 6. A request shorter than 6 bytes yields -1. Example: a 16-byte request
                    ' allows a length of up to 10; a length of 11 is refused with error 20, 0.
                    Dim intTemplateID As Integer = If(arrQuery.Length >= 6, BitConverter.ToInt32(arrQuery, 2), -1)
                    If intTemplateID < 0 OrElse intTemplateID > arrQuery.Length - 6 Then
                        subSendErrorMessageToClient(intClient, 20, 0)
                        Exit Sub
                    End If
                    ' The reply header echoes the whole request up to the end of the search
                    ' string, bytes 0 to length + 5.
                    For intCount = 0 To intTemplateID + 5
                        listSendBytes.Add(arrQuery(intCount))
                    Next intCount

                    ' A length of 0 gives a zero-element array and an empty search string.
                    Dim arrString(intTemplateID - 1) As Byte
                    Array.ConstrainedCopy(arrQuery, 6, arrString, 0, arrString.Length)
                    Dim strSearch As String = Encoding.UTF8.GetString(arrString)
                    ' Byte 1 selects the report generator. Reports 27, 29 and 30 are renamed
                    ' Nastani when a table comes back.
                    Select Case arrQuery(1)
                        'only generated locally, rest is check in the Reports Modul (subReports in UserControl frmReportX
                        Case 28
                            dt = fnSystemReport(4, strSearch, Now, Now)
                        Case 27
                            dt = fnAccessReportForClient(strSearch)
                            If IsNothing(dt) = False Then
                                dt.TableName = "Nastani"
                            End If
                        Case 29
                            dt = fnHardwareReport(strSearch)
                            If IsNothing(dt) = False Then
                                dt.TableName = "Nastani"
                            End If
                        Case 30
                            dt = fnIOReports(strSearch)
                            If IsNothing(dt) = False Then
                                dt.TableName = "Nastani"
                            End If
                        Case 32 'Detailed 
                            dt = fnTADetailedReport(strSearch)
                        Case 33 'Short Detailed 
                            dt = fnTAShortReport(strSearch)
                        Case 34 'Absences 
                            dt = fnTAAbsencesReport(strSearch)
                        Case 35 'Events 
                            dt = fnTAEventsReport(strSearch)
                        Case 36 'Manual Events 
                            dt = fnTAManualEvents(strSearch)
                        Case 37 '1st last 
                            dt = fnTAFirstLast(strSearch)
                        Case 38 'Master Report 
                            dt = fnTAMasterReport(strSearch)
                        Case 39 'InOut
                            dt = fnTAInOutReport(strSearch)
                        Case 40 'Summary
                            dt = fnTASummaryReport(strSearch)
                        Case 41 'Attendance 
                            dt = fnTAAttendanceReport(strSearch)
                        Case 42 'Absent 2 
                            dt = fnTAAbsent2Report(strSearch)
                        Case 43  'Master 2 
                            dt = fnTAMaster2Report(strSearch)
                        Case 104
                            dt = fnTAMasterShiftReport(strSearch)
                    End Select
            End Select

            Dim arr() As Byte = fnSerializeAndCompressDATATABLE(dt)
            dt = Nothing

            ' The Int32 length of the compressed block lets the client know how many bytes to
            ' expect.
            listSendBytes.AddRange(BitConverter.GetBytes(arr.Length))
            listSendBytes.AddRange(arr)
            ' The whole reply, header included, is framed and encrypted by fnCreateMessage before
            ' chunking.
            Dim arrLargeData() As Byte = fnCreateMessage(listSendBytes, AESKEY).ToArray


            ' Chunks are 1 MiB (1048576 bytes). Example: 2,500,000 bytes go out as 1048576,
            ' 1048576 and 402848.
            Dim intSize As Integer = 1048576
            Dim intTotalCount As Integer
            If arrLargeData.Count >= intSize Then
                intTotalCount = intSize
            Else
                intTotalCount = arrLargeData.Length
            End If

            Dim intDataIndex As Integer = 0
            ' Each pass writes the current chunk, then sizes the next one as the remainder capped
            ' at intSize; the loop ends when the index reaches the length.
            Do While intDataIndex < arrLargeData.Length
                glistClients(intClient).streamLargeData.Write(arrLargeData, intDataIndex, intTotalCount)
                intDataIndex += intTotalCount
                intTotalCount = arrLargeData.Length - intDataIndex
                If intTotalCount > intSize Then
                    intTotalCount = intSize
                End If
            Loop
        Catch ex As Exception
            ' On any failure the error is logged and the client receives error 20, 0.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            subSendErrorMessageToClient(intClient, 20, 0)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Handler for SystemEvents.TimeChanged; the shutdown path in tmrPool_Tick detaches it before
    ''' exit.
    ''' </summary>
    Private ReadOnly TimeHandler As EventHandler

    ''' <summary>
    ''' Tick value before which no new beacon is sent.
    ''' </summary>
    Private lngBeaconTimer As Long
    ''' <summary>
    ''' Beacon interval in 100-ns ticks; for example 50,000,000 means 5 seconds.
    ''' </summary>
    Private ReadOnly lngBeaconWaitTime As Long
    ''' <summary>
    ''' Broadcasts a beacon at most once per interval. The message is 0, 143, the Int32 8 (the size
    ''' of the two Int32 values that follow), the connected client count, and the pending update
    ''' count.
    ''' </summary>
    Public Sub subSendBeacon()
        If Now.Ticks > lngBeaconTimer Then
            lngBeaconTimer = Now.Ticks + lngBeaconWaitTime
            glistMessageForClient.Clear()
            glistMessageForClient.Add(0)
            glistMessageForClient.Add(143)
            glistMessageForClient.AddRange(BitConverter.GetBytes(8))
            glistMessageForClient.AddRange(BitConverter.GetBytes(glistClients.Count))
            glistMessageForClient.AddRange(BitConverter.GetBytes(listPendingUpdates.Count))

            subSendEventToAllClients()

        End If
    End Sub


    ''' <summary>
    ''' When true, poll cycles that get a 45 to 50 result from fnCheckForEvent also update GAPB user
    ''' locations.
    ''' </summary>
    Private blnGAPBNeedsUserLocationUpdate As Boolean

    ''' <summary>
    ''' Enables the users shadow table check, which runs only on SQL databases.
    ''' </summary>
    Private blnUse_UsersShadow As Boolean

#Region "tmrPool"
    ''' <summary>
    ''' One-shot flag: the next tick with communication on clears it, runs subCheckGAPB and starts
    ''' tmrGAPB.
    ''' </summary>
    Private blnCheckGAPB As Boolean
    Friend listPendingUpdates As List(Of stPendingUpdate)
    ''' <summary>
    ''' Minimum ticks between controller polls; the counter holds the tick value of the last poll.
    ''' </summary>
    Private lngPullingCycle As Long
    Private lngPullingCycleCounter As Long
    Friend WithEvents tmrPool As System.Windows.Forms.Timer
    Friend WithEvents tmrAutoTime As System.Windows.Forms.Timer
    Friend WithEvents tmrUsersShadowPool As System.Windows.Forms.Timer
    ''' <summary>
    ''' Serves as the timeout for subRecieveCommandFromClient's waits: reads stop once it is found
    ''' disabled.
    ''' </summary>
    Private WithEvents tmrClientWaitForResponse As System.Windows.Forms.Timer
    Friend WithEvents tmrGAPB As System.Windows.Forms.Timer

    ''' <summary>
    ''' Main pump. It runs shutdown, the beacon, pending connections, one client command, one queued
    ''' thread message, the shadow check, a time sync, a restart, then the controller poll. The
    ''' timer is disabled first because the receive waits call DoEvents, which could otherwise fire
    ''' this tick again inside itself. It is re-armed at the end.
    ''' </summary>
    Friend Sub tmrPool_Tick(sender As Object, e As EventArgs)
        tmrPool.Enabled = False

        ' A failing step is skipped, so the tick still reaches the re-enable at its end.
        On Error Resume Next
        ' Shutdown path: detach the time handler, log event 10002, close the database connections,
        ' save tasks, and end the process.
        If gblnKraj Then
            RemoveHandler SystemEvents.TimeChanged, TimeHandler
            subWriteSistemEvent(0, 10002, 0, "", "")

            Select Case gstrDBType
                Case "Access"
                    gaccConnectionNastaniWrite.Close()
                Case "SQL"
                    gsqlConnectionWrite.Close()
                    gsqlConnection.Close()
            End Select
            subSaveTasks()
            Application.Exit()
            End
        End If

        ' While the PC is going to sleep, the timer stays armed but no work is done.
        If gblnPCgoingToSleep Then
            tmrPool.Enabled = True
            Exit Sub
        End If

        subSendBeacon()
        subCheckPendingConnections()
        subRecieveCommandFromClient()

        'zemi go prviot element od listata i isprati go koga ke se povikat listata
        If glistThreadMessages.Count > 0 Then
            ' One queued thread message per tick, in order received. It is copied into
            ' glistMessageForClient because the send routines only read that list.
            glistMessageForClient.Clear()
            glistMessageForClient.AddRange(glistThreadMessages(0))
            glistThreadMessages.RemoveAt(0)
            subSendEventToAllClients()
        End If

        If blnUse_UsersShadow Then
            If gstrDBType = "SQL" Then
                ' Skipped while tmrUsersShadowPool is running.
                If tmrUsersShadowPool.Enabled = False Then
                    subCheckUsersShadowTable()
                End If
            End If
        End If

        If gblnSetTimeToAllEWS Then
            ' One-shot request. Restarting tmrAutoTime makes its next interval count from this
            ' manual sync.
            gblnSetTimeToAllEWS = False
            tmrAutoTime.Enabled = False
            tmrAutoTime.Enabled = True
            subSetTimeToAll()
        End If

        If blnRestart Then
            blnRestart = False
            ' Value1 of the DefaultNetworkOnly row chooses the default network only (True) or all
            ' networks.
            If CBool(gdtSistem.Select("Parameter = 'DefaultNetworkOnly'").First.Item("Value1")) Then
                subZapaliKomunikacijaSoKontroleri()
            Else
                subZapaliKomunikacijaSoKontroleriNaSiteMrezi()
            End If
        End If

        If blnCommunication_ON Then
            ' Controllers are polled only after lngPullingCycle ticks have passed. For example,
            ' 2,000,000 means every 0.2 seconds at most.
            If Now.Ticks - lngPullingCycleCounter > lngPullingCycle Then
                lngPullingCycleCounter = Now.Ticks
                If gdtControlers.Rows.Count > 0 Then
                    Select Case fnCheckForEvent()
                        Case 200 'sync na broj na korisnici
                            subReloadUsers(CInt(rowConNowLoop.Item("RedBr")))
                        Case 203 'Set Time
                            subSetTime(rowConNowLoop)
                        Case 205 'admin mode
                            ' Byte 13 of the incoming data packs two fields. The low two bits
                            ' (&H3) are a fire warning and bits 2 to 5 (&H3C) counter events, both
                            ' passed on unshifted. Example: byte 6 gives 2 and 4, so both handlers
                            ' run.
                            If (glistInData(13) And &H3) > 0 Then
                                subHandleUrgentFireWarning(CInt(rowConNowLoop.Item("RedBr")), (glistInData(13) And &H3))
                            End If
                            If (glistInData(13) And &H3C) > 0 Then
                                subSendCounterEvent(CInt(rowConNowLoop.Item("RedBr")), glistInData(13) And &H3C)
                            End If
                        ' Results 45 to 50 trigger a GAPB user location update only when the flag
                        ' requests it.
                        Case 45 To 50
                            If blnGAPBNeedsUserLocationUpdate Then
                                subUpdateGAPBUserLocation()
                            End If

                    End Select
                    ' After any event handling, one pending update is carried out per poll cycle.
                    subExecutePendingUpdate()
                End If
            End If

            ' GAPB checks run only while controller communication is on.
            If blnCheckGAPB Then
                blnCheckGAPB = False
                subCheckGAPB()
                tmrGAPB.Enabled = True
            End If
        End If

        ' Re-arms the timer for the next tick.
        tmrPool.Enabled = True

    End Sub
#End Region

End Class
