Imports System.Data.Odbc
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary


Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form


#Region "     Events Communication"


#End Region

#Region "     Large Data Communication"

#End Region


    ''' <summary>
    ''' Waits for the first large-data frame after connecting and, if it holds a table, stores it. A
    ''' frame is byte 33, a 4-byte length in machine byte order, that many encrypted bytes, then
    ''' byte 10. It returns False on timeout, on disconnect, on a wrong start or end byte, or when
    ''' the decrypted first byte is not 20.
    ''' </summary>
    Private Function fnReadLargeDataAtStartup() As Boolean
        Try
            ' The first wait allows 30 units of glngSekundaTick for the start byte and the length
            ' to arrive.
            Dim lngTimeOut As Long = Now.Ticks + 30 * glngSekundaTick

            Do
                ' Sleep and DoEvents keep the form responsive while polling. The loop leaves once
                ' at least 5 bytes are buffered, which is the start byte plus the 4-byte length.
                Thread.Sleep(1)
                Application.DoEvents()

                If tcpClientLargeData.Available > 4 Then Exit Do

            Loop While Now.Ticks <= lngTimeOut

            ' Fewer than 5 bytes after the deadline means no frame header arrived.
            If tcpClientLargeData.Available < 5 Then Return False

            subAddEventToTable(Now, My.Resources.Client, "First packet", 0, "", "", LogType.Information_Not_Important, -16777216, Name, 0, fnImageToBytesPNG(ilIkoni.Images("PendingUpdates")), 0)

            ' The start byte is consumed whatever its value, and any value other than 33 abandons
            ' the frame.
            If streamLargeData.ReadByte = 33 Then
                ' On a little-endian machine the bytes E8 03 00 00 give a length of 1000.
                streamLargeData.Read(arrMessageLengthLargeData, 0, 4)
                intMessageLengthLargeData = BitConverter.ToInt32(arrMessageLengthLargeData, 0)

                If intMessageLengthLargeData > 0 Then

                    lngTimeOut = Now.Ticks + glngSekundaTick * 30

                    ' The buffered count is tracked so that each change in it moves the deadline
                    ' 10 units ahead. A transfer that keeps moving can outlast the first 30 units,
                    ' while one that stalls for 10 units ends the wait.
                    Dim lngBytesAvailable As Integer = tcpClientLargeData.Available

                    Do
                        Thread.Sleep(1)
                        Application.DoEvents()

                        If lngBytesAvailable <> tcpClientLargeData.Available Then
                            lngBytesAvailable = tcpClientLargeData.Available
                            lngTimeOut = Now.Ticks + glngSekundaTick * 10
                            subAddEventToTable(Now, My.Resources.Client, "Receiving..." & lngBytesAvailable.ToString & "of" & intMessageLengthLargeData.ToString,
                                               0, "", "", LogType.Information_Not_Important, -16777216, Name, 0, fnImageToBytesPNG(ilIkoni.Images("PendingUpdates")), 0)
                        End If

                        ' The loop needs more bytes than the payload length, so the closing byte
                        ' is buffered too. With a length of 1000 it ends once 1001 bytes are
                        ' available.
                        If tcpClientLargeData.Available > intMessageLengthLargeData Then Exit Do
                    Loop While Now.Ticks <= lngTimeOut AndAlso Not gblnDisconnect

                    ' A disconnect requested during the wait ends the read without touching the
                    ' buffer.
                    If gblnDisconnect Then Return False

                    If tcpClientLargeData.Available > intMessageLengthLargeData Then

                        ' The shared buffer is resized to exactly the payload length, and
                        ' fnObrabotiDatatableRecieved reads from this same field.
                        Array.Resize(arrEventFromServerLargeData, intMessageLengthLargeData)
                        streamLargeData.Read(arrEventFromServerLargeData, 0, intMessageLengthLargeData)

                        ' Only a closing byte 10 lets the payload be decrypted with AESKey. Any
                        ' other value leaves the buffer as read, and the method returns False.
                        If streamLargeData.ReadByte = 10 Then
                            arrEventFromServerLargeData = fnDecrypt(arrEventFromServerLargeData, AESKey)

                            ' The first decrypted byte is the message type, and only 20, a table,
                            ' is handled here.
                            Select Case arrEventFromServerLargeData(0)
                                Case 20
                                    Return fnObrabotiDatatableRecieved() 'If table recieved store it to the file
                            End Select
                        End If
                    End If
                End If
            End If

            Return False

        Catch ex As Exception
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Turns the decrypted table message in arrEventFromServerLargeData into a DataTable, stores it
    ''' in the global chosen by byte 1 and writes it to the per-server cache. Bytes 2 to 5 hold the
    ''' upper bound of the compressed data, which starts at byte 6. It returns True only after a
    ''' table was stored and the cache step ran.
    ''' </summary>
    Public Function fnObrabotiDatatableRecieved() As Boolean
        Dim dt As New DataTable

        Try

            Dim bytOrderOfTable As Integer = arrEventFromServerLargeData(1)   'INTEGER
            Dim intDataUpperBound As Integer = BitConverter.ToInt32(arrEventFromServerLargeData, 2)
            ' The bound check keeps the copy inside the message. Upper bound U needs bytes 6 to 6
            ' + U, so U may be at most Length - 7. For example, a 107-byte message allows U = 100,
            ' which copies 101 bytes.
            If intDataUpperBound < 0 OrElse intDataUpperBound > arrEventFromServerLargeData.Length - 7 Then
                dt = Nothing
                Return False
            End If
            Dim arrData(intDataUpperBound) As Byte    'prevod od BYTE ARRAY nazad vo Datatable
            Array.ConstrainedCopy(arrEventFromServerLargeData, 6, arrData, 0, arrData.Length)
            ' arrData keeps the compressed bytes as received, so the same bytes can be written to
            ' the cache file below.
            dt = fnDeSerializeAndDeCompressDATATABLE(arrData)

            If IsNothing(dt) = False Then

                Select Case bytOrderOfTable
                    Case 0
                        gdtAL = dt
                    Case 1
                        gdtAreas = dt
                    Case 2
                        gdtControlers = dt
                    Case 3
                        gdtDepartments = dt
                    Case 4
                        gdtDoors = dt
                    Case 5
                        gdtFI = dt
                    Case 6
                        gdtFO = dt
                    Case 7
                        gdtHolidaysTA = dt
                    Case 8
                        gdtOperators = dt
                    Case 9
                        gdtPortals = dt
                    Case 10
                        gdtPrinters = dt
                    Case 11
                        gdtReaders = dt
                    Case 12
                        gdtReports = dt
                    Case 13
                        gdtShifts = dt
                    Case 14
                        gdtSistem = dt
                    Case 15
                        gdtSites = dt
                    Case 16
                        gdtTasks = dt
                    Case 17
                        ' Table 17 replaces the users outright when none are held or its local
                        ' date is 0, and then also sets table 22's local date to the server's.
                        ' Otherwise received rows are merged by RedBr: a matching row is
                        ' overwritten, an unknown row is imported, and users absent from the
                        ' message stay.
                        If IsNothing(gdtUsers) OrElse garrTablesLocalDate(bytOrderOfTable) = 0 Then
                            gdtUsers = dt
                            garrTablesLocalDate(22) = garrTablesDate(22)
                        Else
                            For Each drReceivedUsers As DataRow In dt.Rows
                                ' Rows.Find needs a primary key on gdtUsers, and the lookup uses
                                ' the received RedBr.
                                Dim drUsers = gdtUsers.Rows.Find(CInt(drReceivedUsers("RedBr")))
                                If Not IsNothing(drUsers) Then
                                    drUsers.ItemArray = drReceivedUsers.ItemArray
                                Else
                                    gdtUsers.ImportRow(drReceivedUsers)
                                End If
                            Next
                        End If
                        ' Marks the replaced or merged rows Unchanged.
                        gdtUsers.AcceptChanges()

                    Case 18
                        gdtWiegand = dt
                    Case 19
                        gdtWorkgroups = dt
                    ' Table 22 carries positions for existing users. Each held user absent from it
                    ' is deleted, and the rest take LastArea and EventTime from it. Nothing is
                    ' cached under 22; the refreshed users are cached as table 17 below.
                    Case 22
                        Dim drAppend As DataRow
                        Dim drFound As DataRow

                        ' The loop walks backwards, so a row that Delete removes at once does not
                        ' shift the rows still to visit.
                        For i As Integer = gdtUsers.Rows.Count - 1 To 0 Step -1
                            drAppend = gdtUsers.Rows(i)
                            drFound = dt.Rows.Find(CInt(drAppend("RedBr")))

                            If IsNothing(drFound) Then
                                drAppend.Delete()
                            Else
                                drAppend("LastArea") = drFound("LastArea")
                                drAppend("EventTime") = drFound("EventTime")
                            End If
                        Next

                        gdtUsers.AcceptChanges()

                    Case 23
                        gdtMaps = dt
                    Case 24
                        gdtMapDetails = dt

                    Case 25
                        gdtRType = dt
                    Case 26
                        gdtDesktopRType = dt
                    Case 27
                        gdtGAPB = dt
                    Case 28
                        gdtScenarios = dt
                    Case 29
                        gdtVideoSystems = dt
                    Case 30
                        gdtCameras = dt
                    ' Any index without a case, 20 and 21 among them, returns False before
                    ' anything is cached.
                    Case Else
                        dt = Nothing
                        Return False
                End Select

                Select Case bytOrderOfTable
                    Case 17
                        ' A received users table is written to file 17 only when table 22's local
                        ' date equals the server's. Otherwise neither the file nor the local date
                        ' for 17 changes.
                        If garrTablesLocalDate(22) = garrTablesDate(22) Then
                            subZapisiTabelaVoFajl(arrData, 17)
                            garrTablesLocalDate(17) = garrTablesDate(17)
                        End If
                    Case 22
                        ' After a position update the full users table is serialized again and
                        ' stored as file 17, replacing the cached users.
                        arrData = fnSerializeAndCompressDATATABLE(gdtUsers)
                        subZapisiTabelaVoFajl(arrData, 17)
                        garrTablesLocalDate(17) = garrTablesDate(17)
                    Case Else
                        ' Other tables are cached as the exact bytes received, and their local
                        ' date then equals the server's date for that index.
                        subZapisiTabelaVoFajl(arrData, bytOrderOfTable)
                        garrTablesLocalDate(bytOrderOfTable) = garrTablesDate(bytOrderOfTable)
                End Select

                ' The log reads dt.TableName, so this line must come before dt is disposed below.
                subAddEventToTable(Now, My.Resources.Client, "Datatable Recieved " & dt.TableName, 0, "", "", LogType.Information_Not_Important, -16777216, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Add")), 0)

                'Disposes the datatable
                arrData = Nothing
                dt.Dispose()
                dt = Nothing

                Return True
            Else
                dt = Nothing
                subAddEventToTable(Now, My.Resources.Client, My.Resources.DatatableRecieveFailed, 0, "", "", LogType.Information_Not_Important, -16777216, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
                Return False
            End If
        Catch ex As Exception
            dt = Nothing
            subAddEventToTable(Now, Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves the array of local table dates with BinaryFormatter as Tables.tmr in the folder for
    ''' the server named in frmMain. It runs only when gblnUseCache is set, and any failure is
    ''' ignored.
    ''' </summary>
    Public Sub subZapisiTableDateToFile()
        If gblnUseCache Then
            Try
                Dim strFilePath As String = My.Application.Info.DirectoryPath & "\Servers\" & frmMain.tsmiServerName.Text

                If (Not Directory.Exists(strFilePath)) Then Directory.CreateDirectory(strFilePath)

                strFilePath &= "\Tables.tmr"

                Using fs As FileStream = New FileStream(strFilePath, FileMode.OpenOrCreate)
                    Dim bfmt = New BinaryFormatter
                    bfmt.Serialize(fs, garrTablesLocalDate)
                End Using

            Catch
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Writes the bytes to the file named by the table index with the .tla extension, in the
    ''' current server's folder, creating the folder if needed. FileMode.Create replaces an older
    ''' file. Unlike subZapisiTableDateToFile, it does not check gblnUseCache, and errors are
    ''' ignored.
    ''' </summary>
    Public Sub subZapisiTabelaVoFajl(ByRef arrTabela() As Byte, ByVal intTabela As Integer)
        Try
            Dim strFilePath As String = My.Application.Info.DirectoryPath & "\Servers\" & frmMain.tsmiServerName.Text

            If (Not Directory.Exists(strFilePath)) Then Directory.CreateDirectory(strFilePath)
            strFilePath &= "\" & intTabela.ToString & ".tla"
            Using fs As FileStream = New FileStream(strFilePath, FileMode.Create)
                fs.Write(arrTabela, 0, arrTabela.Length)
            End Using
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Loads a cached table from the current server's folder into the matching global, using the
    ''' same index map as fnObrabotiDatatableRecieved except 22, which is never written to a file.
    ''' It returns False when the folder or file is missing, the data does not deserialize, or an
    ''' error occurs. An index with no case still returns True once the data deserializes.
    ''' </summary>
    Public Function fnLoadTableFromFile(ByVal intTabela As Integer) As Boolean
        Try
            Dim strFilepath As String = My.Application.Info.DirectoryPath & "\Servers\" & frmMain.tsmiServerName.Text

            If Not Directory.Exists(strFilepath) Then Return False

            strFilepath &= "\" & intTabela.ToString & ".tla"
            If Not File.Exists(strFilepath) Then Return False

            Using fs As FileStream = New FileStream(strFilepath, FileMode.Open, FileAccess.Read)
                ' An array with upper bound Length - 1 holds the whole file; a 500-byte file gives
                ' bounds 0 to 499.
                Dim intFileLength As Integer = CInt(fs.Length) - 1
                Dim arrTableData(intFileLength) As Byte

                fs.Read(arrTableData, 0, intFileLength + 1)

                Dim oTable As New DataTable

                oTable = fnDeSerializeAndDeCompressDATATABLE(arrTableData)

                If IsNothing(oTable) Then Return False

                Select Case intTabela
                    Case 0
                        gdtAL = oTable
                    Case 1
                        gdtAreas = oTable
                    Case 2
                        gdtControlers = oTable
                    Case 3
                        gdtDepartments = oTable
                    Case 4
                        gdtDoors = oTable
                    Case 5
                        gdtFI = oTable
                    Case 6
                        gdtFO = oTable
                    Case 7
                        gdtHolidaysTA = oTable
                    Case 8
                        gdtOperators = oTable
                    Case 9
                        gdtPortals = oTable
                    Case 10
                        gdtPrinters = oTable
                    Case 11
                        gdtReaders = oTable
                    Case 12
                        gdtReports = oTable
                    Case 13
                        gdtShifts = oTable
                    Case 14
                        gdtSistem = oTable
                    Case 15
                        gdtSites = oTable
                    Case 16
                        gdtTasks = oTable
                    Case 17
                        gdtUsers = oTable
                    Case 18
                        gdtWiegand = oTable
                    Case 19
                        gdtWorkgroups = oTable
                    Case 23
                        gdtMaps = oTable
                    Case 24
                        gdtMapDetails = oTable
                    Case 25
                        gdtRType = oTable
                    Case 26
                        gdtDesktopRType = oTable
                    Case 27
                        gdtGAPB = oTable
                    Case 28
                        gdtScenarios = oTable
                    Case 29
                        gdtVideoSystems = oTable
                    Case 30
                        gdtCameras = oTable
                End Select

                Return True
            End Using
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Callback for an asynchronous connect. On Error Resume Next skips any error, and EndConnect
    ''' runs only when the socket reports it is connected.
    ''' </summary>
    Private Sub OnConnect(ByVal AR As IAsyncResult)
        On Error Resume Next
        Dim lSocket = CType(AR.AsyncState, TcpClient)

        If Not IsNothing(lSocket.Client) Then
            If lSocket.Connected Then lSocket.EndConnect(AR)
        End If
    End Sub


    ''' <summary>
    ''' Tears down both server channels and returns the client to its unconnected state, doing
    ''' nothing once gblnKRAJ is set. On Error Resume Next lets every later step run even if one
    ''' fails.
    ''' </summary>
    Friend Sub subDisconnect()
        On Error Resume Next


        '+++++++++++++++++++++++++++++++++++Da se isprati timeout adminTimeOutClient za operatorot

        If gblnKRAJ Then Exit Sub

        ' The message 0, 56 is sent before the sockets close, and the 100 ms sleep gives it time
        ' to go out.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(0)
        glistMessageForServer.Add(56)
        fnSendCommandToServer()

        Thread.Sleep(100)

        If Not IsNothing(streamEvents) Then

            streamEvents.Close()

            streamEvents = Nothing

        End If

        If Not IsNothing(tcpclientEvents) Then
            tcpclientEvents.Close()

            tcpclientEvents = Nothing
        End If

        If Not IsNothing(streamLargeData) Then

            streamLargeData.Close()
            streamLargeData.Dispose()

            streamLargeData = Nothing
        End If

        If Not IsNothing(tcpClientLargeData) Then
            tcpClientLargeData.Close()

            tcpClientLargeData = Nothing
        End If


        ' gblnDisconnect is the request flag that tmrEvents_Tick and subReconnect read. It is
        ' cleared here so the next connection starts with no request pending.
        gblnDisconnect = False
        gstrServerIPAddress = ""
        gstrPortEventi = ""
        gstrLoginName = ""
        gstrLoginPassword = ""

        gintClientWhoSentCommandToServer = 0
        gstrClientWhoSentCommandToServer_Operator = ""

        With frmMain
            ' Maps are saved before the owned forms are closed.
            frmMain.subZapisiMapi()

            For Each Forma As Form In .OwnedForms
                Forma.Close()
            Next

            .tsmiDisconnect.Enabled = False
            .tsmiConnectToServer.Enabled = True
            .tsmiServerName.Text = My.Resources.NoServerSet
            gdtLiveEvents.Rows.Clear()

            .tvSystem.Nodes.Clear()
            .tvUsers.Nodes.Clear()

            .tvSystem.Enabled = False
            .tvUsers.Enabled = False

            .tsslLogin.Text = My.Resources.NoOperatorLogged

            .tsTop.Enabled = False
            .tsLeft.Enabled = False
            .tsRight.Enabled = False
            .tsBottom.Enabled = False

            .tssEventsConnected.Text = My.Resources.ServerConnection_DisconectedFromServer

            .tssConnectedClients.Text = ":"

            .tssPendingUpdates.Text = ":"
            .tssPendingUpdates.Font = New Font(frmMain.tssPendingUpdates.Font, FontStyle.Regular)
            .tssPendingUpdates.BackColor = Color.Transparent

            .listToolstripButtonsHardware.Clear()

            ' Each tool strip keeps its first item. The rest are removed from the end, so the
            ' indexes still to remove stay valid.
            If .tsLeft.Items.Count > 1 Then
                For i As Integer = .tsLeft.Items.Count - 1 To 1 Step -1
                    .tsLeft.Items.RemoveAt(i)
                Next
            End If

            If .tsRight.Items.Count > 1 Then
                For i As Integer = .tsRight.Items.Count - 1 To 1 Step -1
                    .tsRight.Items.RemoveAt(i)
                Next
            End If

            If .tsBottom.Items.Count > 1 Then
                For i As Integer = .tsBottom.Items.Count - 1 To 1 Step -1
                    .tsBottom.Items.RemoveAt(i)
                Next
            End If
        End With

        ' Clears the login permission flags 0 to 50, which is 51 entries.
        For bytOperator As Integer = 0 To 50
            gblnLoginDozvoli(bytOperator) = False
        Next

        gintLogin = 0

        ' The tables set to Nothing here hold no data until they are assigned again.
        gdtUsers = Nothing
        gdtDepartments = Nothing
        gdtWorkgroups = Nothing
        gdtShifts = Nothing
        gdtAreas = Nothing
        gdtSites = Nothing
        gdtReaders = Nothing
        gdtWiegand = Nothing
        gdtAL = Nothing
        gdtHolidaysTA = Nothing
        gdtFO = Nothing
        gdtFI = Nothing
        gdtDoors = Nothing
        gdtOperators = Nothing
        gdtControlers = Nothing
        gdtTZ = Nothing
        gdtHolidays = Nothing
        gdtRType = Nothing
        gdtDesktopRType = Nothing
        gdtSistem = Nothing
        gdtPortals = Nothing
        gdtPrinters = Nothing
        gdtTasks = Nothing
        gdtReports = Nothing
        gdtVideoSystems = Nothing
        gdtCameras = Nothing

        frmMain.subEnableMenu()

        GC.Collect()

    End Sub

    ''' <summary>
    ''' Keeps trying to reconnect until it succeeds or gblnDisconnect is set. Each try closes any
    ''' old streams and clients, then opens the event channel, authorizes on it and opens the
    ''' large-data channel, in that order, and a failed step skips the rest. Any error jumps to L0
    ''' and disconnects fully.
    ''' </summary>
    Public Sub subReconnect()
        On Error GoTo L0

        Do
            If Not IsNothing(streamEvents) Then
                streamEvents.Close()
                streamEvents = Nothing
            End If

            If Not IsNothing(tcpclientEvents) Then
                tcpclientEvents.Close()
                tcpclientEvents = Nothing
            End If

            If Not IsNothing(streamLargeData) Then
                streamLargeData.Close()
                streamLargeData = Nothing
            End If

            If Not IsNothing(tcpClientLargeData) Then
                tcpClientLargeData.Close()
                tcpClientLargeData = Nothing
            End If

            frmMain.tssEventsConnected.Text = My.Resources.ServerConnection_Connecting

            If fnZapaliKomunikacijaEventi() Then
                frmMain.tssEventsConnected.Text = My.Resources.ServerConnection_TCP_Connected

                If fnAuthorizationEventChannel() Then
                    frmMain.tssEventsConnected.Text = My.Resources.ConnectingDataChannel

                    If fnZapaliKomunikacijaLargeData() Then

                        frmMain.tssEventsConnected.Text = My.Resources.ServerConnection_Connected & "  V." & strServerVersion

                        ' A fresh beacon deadline keeps tmrEvents_Tick from treating the new
                        ' connection as lost at once.
                        lngBeaconTimer = Now.Ticks + lngBeaconWaitTime
                        Exit Sub
                    End If
                End If
            End If

            'SERVER CONNECTION FAILED / TRY AGAIN

            Dim lngTimeOut As Long = Now.Ticks + 5 * glngSekundaTick

            ' Between tries it waits 5 units of glngSekundaTick with DoEvents, so a disconnect
            ' request or gblnKRAJ set in the meantime cuts the wait short.
            Do
                My.Application.DoEvents()
                Thread.Sleep(1)
            Loop While Now.Ticks <= lngTimeOut AndAlso Not gblnDisconnect AndAlso Not gblnKRAJ

        Loop While Not gblnDisconnect

        Exit Sub

L0:
        subDisconnect()
    End Sub


    ''' <summary>
    ''' Polls both channels. The timer is stopped first so a long tick cannot be entered again, and
    ''' it is turned back on at the end unless gblnKRAJ is set.
    ''' </summary>
    Private Sub tmrEvents_Tick(sender As Object, e As EventArgs) Handles tmrEvents.Tick
        tmrEvents.Enabled = False

        If gblnDisconnect Then
            ' After a disconnect the tick exits with the timer still off.
            subDisconnect()
            Exit Sub
        End If

        subCheckEventsDataIncoming()
        subCheckLargeDataIncoming()

        ' Once lngBeaconTimer has passed, the connection counts as lost, and setting
        ' gblnDisconnect makes the next tick run subDisconnect.
        If Now.Ticks > lngBeaconTimer Then
            gblnDisconnect = True
            Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.DisconnectByBeacon, NotificationDialogType.OK, False, Nothing)
        End If

        ' No DoEvents in this tick, nor while it reads a frame: a click run from inside the tick would
        ' wait for its server reply while no tick can read it.
        tmrEvents.Enabled = Not gblnKRAJ
    End Sub

End Class
