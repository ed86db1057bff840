' Decodes binary messages from the server and turns them into UI updates. These cover report
' generation, device status icons, firmware-update and time-attendance calculation notices,
' printer lists, device search results and pending-update counts. Each handler reads fixed offsets
' from a shared byte buffer (arrEventFromServer or arrEventFromServerLargeData), which must
' already hold the current message when it is called, and byte 1 usually selects the variant.
' Length fields taken from the buffer pass through fnCheckedLength before any copy, so a declared
' length that runs past the buffer end raises an exception instead of copying. Every handler wraps
' its work in Try and logs any exception with its method name through subAddEventToTable rather
' than rethrowing it. Most handlers skip devices whose ids are in the glistHide lists.
Option Strict On

Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Text
Imports Newtonsoft.Json
Imports Syncfusion.Windows.Forms.Gauge
Imports Syncfusion.Windows.Forms.Gauge.Styles
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms

Partial Public Class frmKomunikacija
    Inherits Form

#Region "helper subs"
    ''' <summary>
    ''' Checks that intLength bytes starting at intOffset fit inside arr, and returns the length
    ''' unchanged so callers can size and copy in one expression. Example: for a 20-byte array with
    ''' offset 6, lengths 0 to 14 pass. A length of 15, a negative length or an offset past the end
    ''' throws ArgumentOutOfRangeException, which the calling handler's Catch logs. A Nothing array
    ''' throws the same exception type.
    ''' </summary>
    Private Shared Function fnCheckedLength(ByVal arr As Byte(), ByVal intOffset As Integer, ByVal intLength As Integer) As Integer
        If arr Is Nothing OrElse intLength < 0 OrElse intOffset < 0 OrElse intOffset > arr.Length OrElse intLength > arr.Length - intOffset Then
            Throw New ArgumentOutOfRangeException(NameOf(intLength))
        End If
        Return intLength
    End Function

    ''' <summary>
    ''' Unpacks a report message from arrEventFromServerLargeData, which must be filled before the
    ''' call. Byte 1 is the report command and bytes 2-5 hold the file name length. The UTF-8 name
    ''' starts at offset 6, followed by a 4-byte compressed size and then the compressed DataTable.
    ''' The rebuilt table and the name go to the report routine that matches the command.
    ''' </summary>
    Public Sub subGenerateReports()
        Try
            Dim intFileNameSize As Integer
            'ObjectSize 4
            intFileNameSize = fnCheckedLength(arrEventFromServerLargeData, 6, BitConverter.ToInt32(arrEventFromServerLargeData, 2))
            'CompressSize 4

            Dim arrFileName As Byte()
            ' ReDim with n-1 gives an array of exactly n bytes; a zero name length gives an empty
            ' array and therefore an empty file name.
            ReDim arrFileName(intFileNameSize - 1)
            Array.ConstrainedCopy(arrEventFromServerLargeData, 6, arrFileName, 0, intFileNameSize)
            Dim strFileName As String
            strFileName = Encoding.UTF8.GetString(arrFileName)

            Dim tableOBJ As New DataTable
            ' The size field sits right after the name, so its offset depends on the name length.
            ' Example: a 12-byte name puts the size at offset 18 and the compressed data at 22.
            ' The check rejects a declared size that would run past the end of the buffer.
            Dim intCompressSize As Integer = fnCheckedLength(arrEventFromServerLargeData, 10 + intFileNameSize, BitConverter.ToInt32(arrEventFromServerLargeData, 6 + intFileNameSize))
            Dim arrCompress As Byte()
            ReDim arrCompress(intCompressSize - 1)
            Array.ConstrainedCopy(arrEventFromServerLargeData, 10 + intFileNameSize, arrCompress, 0, intCompressSize)

            tableOBJ = fnDeSerializeAndDeCompressDATATABLE(arrCompress)
            ' If the table cannot be rebuilt, no report routine runs and no notification is shown.
            If Not IsNothing(tableOBJ) Then
                ' Byte 1 picks the report routine; command values not listed fall to Case Else.
                Select Case arrEventFromServerLargeData(1)
                    Case TCPCLIENTCommand.ReportAccess
                        subAccessReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportHardware
                        subHardwareReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportIO
                        subIOReports(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTADetailed
                        subTADetailedReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAMonthly
                        subTAShortReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAAbsences
                        subTAAbsencesReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAEvents
                        subTAEventsReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAManual
                        subTAManualEvents(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAFirstLast
                        subTAFirstLastReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAMaster
                        subTAMaster(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAInOut
                        subTAInOut(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTASummary
                        subTASummary(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAAttendance
                        subTAAttendanceReport(strFileName, tableOBJ)
                    ' Besides the enum member, the raw value 42 also routes to this routine, and
                    ' on the next case 43 routes to the Master2 routine.
                    Case TCPCLIENTCommand.ReportTAAbsent2, 42
                        subTAAbsent2Report(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAMaster2, 43
                        subTAMaster2(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportSystem
                        subSystemReport(strFileName, tableOBJ)
                    Case TCPCLIENTCommand.ReportTAMasterShift
                        subTAMasterShift(strFileName, tableOBJ)
                    Case Else
                        ' Only the client whose login matches the one that sent the command sees
                        ' the error. The resource key is built by appending the command number to
                        ' ServerMessage_150, so command 7 looks up ServerMessage_1507.
                        If gintClientWhoSentCommandToServer = gintLogin Then
                            Dim frmNoty As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_150" & arrEventFromServerLargeData(1).ToString), NotificationDialogType.OK, False, Nothing)
                            frmNoty.Show()
                        End If
                End Select

            End If


        Catch ex As Exception
            ' Any failure is logged with this method's name instead of being rethrown, including a
            ' length rejected by fnCheckedLength or a read past the buffer end.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes tree view and toolbar icons of portals, controllers, doors, inputs, outputs and
    ''' GAPB units from one status snapshot. The code reads the portal count at offset 2. For
    ''' portals, controllers, inputs, outputs and GAPB, each record is 5 bytes: a 4-byte id followed
    ''' by a status byte. Door records are 7 bytes: a 4-byte id followed by three status bytes.
    ''' </summary>
    Private Sub subObrabotiPortalsControllersStatus(ByVal arrEventFromSrv As Byte())
        '[cmd 1 byte]
        '[Portals count 4 bytes][Status 1 byte][PortalRedBr 4 bytes]....[Status 1 byte][PortalRedBr 4 bytes]
        '[Controllers count 4 bytes][Status 1 byte][ControlerdRedBr 4 bytes]....[Status 1 byte][ControlerdRedBr 4 bytes]
        '[Doors count 4 bytes][Status 1 byte][Status Extended 1 Byte][Fire 1 Byte][DoorRedBr 4 bytes]....[Status 1 byte][Status Extended 1 Byte][Fire 1 Byte][DoorRedBr 4 bytes]
        '[FI count 4 bytes][Status 1 byte][FIRedBr 4 bytes]....[Status 1 byte][FIRedBr 4 bytes]
        '[OI count 4 bytes][Status 1 byte][OIRedBr 4 bytes]....[Status 1 byte][OIRedBr 4 bytes]
        '[GAPB count 4 bytes][Status 1 byte][GAPBRedBr 4 bytes]....[Status 1 byte][GAPBRedBr 4 bytes]
        'Koristeno vo sostojba na vistata i map
        Try

            Dim arr As Byte() = arrEventFromSrv

            Dim intPortalsCount As Integer = 0
            Dim intControllersCount As Integer = 0
            Dim intRedBrPortal As Integer = 0
            Dim intRedBrController As Integer = 0
            Dim intPosition As Integer = 0

            ' Every later offset is computed from this count and the counts after it, so each
            ' section's start shifts with the sizes of all earlier sections.
            intPortalsCount = BitConverter.ToInt32(arr, 2)
            If intPortalsCount > 0 Then
                ' Records are walked from last to first. For count N, record k starts at 5k+1, so
                ' k=1 is offset 6, right after the count, and k=N is 5N+1.
                Do While intPortalsCount > 0

                    intPosition = intPortalsCount * 5 + 1
                    intRedBrPortal = BitConverter.ToInt32(arr, intPosition)
                    ' FindPortalBy_RedBr receives only each list element, so the wanted id is
                    ' placed in the shared gintPortal first.
                    gintPortal = intRedBrPortal

                    Dim indexPortal As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If indexPortal > -1 Then
                        If Not glistHidePortals.Contains(glistPortals(indexPortal).RedBr) Then
                            Dim strImageName As String = ""
                            ' A status byte of 32 shows the Network icon; any other value shows
                            ' NetworkX.
                            If Not arr(intPosition + 4) = 32 Then
                                strImageName = "NetworkX"
                            Else
                                strImageName = "Network"
                            End If
                            ' Nodes are looked up by key, so the portal node key must equal
                            ' strRedBr. A missing node leaves Nothing, and setting ImageKey on it
                            ' throws, which ends the rest of this update in the Catch.
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes.Item(glistPortals(indexPortal).strRedBr).ImageKey = strImageName
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes.Item(glistPortals(indexPortal).strRedBr).SelectedImageKey = strImageName
                            subSetToolstripButtonImage(TCPTreeViewImageType.Portal, intRedBrPortal, strImageName)
                        End If
                    End If


                    intPortalsCount -= 1
                Loop

                ' The count is read again because the loop above counted intPortalsCount down to
                ' zero. The controller count follows the last portal record at 5N+6; for example,
                ' 2 portals put it at offset 16.
                intPortalsCount = BitConverter.ToInt32(arr, 2)
                intControllersCount = BitConverter.ToInt32(arr, ((intPortalsCount * 5) + 6))

                ' The doors, inputs, outputs and GAPB sections are parsed only when at least one
                ' controller is reported.
                If intControllersCount > 0 Then
                    ' With N portals and M controllers, the door count sits at 5N+5M+10 and door
                    ' records start four bytes later. Example: N=2 and M=3 put the controller
                    ' records at 20-34, the door count at 35 and the first door at 39.
                    Dim intControllersStatusLocation As Integer = (intPortalsCount * 5) + (intControllersCount * 5) + 10
                    Dim intDoorsCount As Integer = BitConverter.ToInt32(arr, intControllersStatusLocation)
                    Dim intDoorsLocation As Integer = (intPortalsCount * 5) + (intControllersCount * 5) + 14
                    Dim intCntDoors As Integer
                    Dim intCntControllers As Integer
                    Dim tmpDoorDR As DataRow
                    Dim tmpControllerDR As DataRow
                    Dim strStatusImage As String
                    Dim imgControllerStatus As Image

                    If intDoorsCount > 0 Then
                        ' intCntDoors starts at zero by default. The three status bytes after each
                        ' door id go to fnSetDoorStatus in order.
                        While intCntDoors <= intDoorsCount - 1
                            ' Unknown or hidden doors are skipped, but the offset still advances
                            ' by 7, so the following records stay aligned.
                            tmpDoorDR = gdtDoors.Rows.Find(BitConverter.ToInt32(arr, intDoorsLocation))
                            If Not tmpDoorDR Is Nothing Then
                                If Not glistHideDoors.Contains(CType(tmpDoorDR.Item("RedBr"), Integer)) Then
                                    tmpControllerDR = gdtControlers.Rows.Find(CType(tmpDoorDR.Item("Controller"), Integer))
                                    If Not tmpControllerDR Is Nothing Then
                                        strStatusImage = fnSetDoorStatus(tmpDoorDR, CType(tmpControllerDR.Item("Portal"), Integer), CType(tmpControllerDR.Item("RedBr"), Integer), arr(intDoorsLocation + 4), arr(intDoorsLocation + 5), arr(intDoorsLocation + 6))

                                        imgControllerStatus = Nothing
                                        ' TryGetValue leaves Nothing when the key returned by
                                        ' fnSetDoorStatus has no image, and that Nothing is still
                                        ' passed to subWriteEventOnMap.
                                        gdicImageList.TryGetValue(strStatusImage, imgControllerStatus)
                                        subWriteEventOnMap(Now, TCPTreeViewImageType.Door, CType(tmpDoorDR.Item("RedBr"), Integer), 0, "", imgControllerStatus)
                                    End If
                                End If
                            End If
                            intDoorsLocation += 7
                            intCntDoors += 1
                        End While
                    End If

                    ' The fire-input count follows D door records of 7 bytes. With N=2, M=3 and
                    ' D=4 it is at 10+15+28+14 = 67, and the input records start at 71.
                    Dim intFICount As Integer = BitConverter.ToInt32(arr, (intPortalsCount * 5) + (intControllersCount * 5) + (intDoorsCount * 7) + 14)
                    If intFICount > 0 Then
                        Dim intFiLocation As Integer = (intPortalsCount * 5) + (intControllersCount * 5) + (intDoorsCount * 7) + 18
                        Dim tmpFiDR As DataRow

                        ' intCntControllers and intCntDoors are reused as the last index and the
                        ' loop counter for this section and the ones after it. intCntDoors must be
                        ' reset here because the door loop left it at D.
                        intCntControllers = intFICount - 1
                        intCntDoors = 0
                        While intCntDoors <= intCntControllers
                            tmpFiDR = gdtFI.Rows.Find(BitConverter.ToInt32(arr, intFiLocation))
                            If Not tmpFiDR Is Nothing Then
                                If Not glistHideInputs.Contains(CType(tmpFiDR.Item("RedBr"), Integer)) Then
                                    tmpControllerDR = gdtControlers.Rows.Find(CType(tmpFiDR.Item("Controller"), Integer))
                                    If Not tmpControllerDR Is Nothing Then
                                        strStatusImage = fnSetFIStatus(tmpFiDR, CType(tmpControllerDR.Item("Portal"), Integer), CType(tmpControllerDR.Item("RedBr"), Integer), arr(intFiLocation + 4))

                                        imgControllerStatus = Nothing
                                        gdicImageList.TryGetValue(strStatusImage, imgControllerStatus)
                                        subWriteEventOnMap(Now, TCPTreeViewImageType.Input, CType(tmpFiDR.Item("RedBr"), Integer), 0, "", imgControllerStatus)

                                    End If
                                End If
                            End If
                            intFiLocation += 5
                            intCntDoors += 1
                        End While
                    End If

                    ' The output count follows F input records of 5 bytes; continuing the example
                    ' with F=1, it is at 10+15+28+5+18 = 76.
                    Dim intOICount As Integer = BitConverter.ToInt32(arr, (intPortalsCount * 5) + (intControllersCount * 5) + (intDoorsCount * 7) + (intFICount * 5) + 18)
                    If intOICount > 0 Then
                        Dim intOiLocation As Integer = (intPortalsCount * 5) + (intControllersCount * 5) + (intDoorsCount * 7) + (intFICount * 5) + 22
                        Dim tmpOiDR As DataRow

                        intCntControllers = intOICount - 1
                        intCntDoors = 0
                        While intCntDoors <= intCntControllers
                            ' Outputs are looked up in gdtFO and filtered by glistHideOutputs, and
                            ' their single status byte goes to fnSetFOStatus.
                            tmpOiDR = gdtFO.Rows.Find(BitConverter.ToInt32(arr, intOiLocation))
                            If Not tmpOiDR Is Nothing Then
                                If Not glistHideOutputs.Contains(CType(tmpOiDR.Item("RedBr"), Integer)) Then
                                    tmpControllerDR = gdtControlers.Rows.Find(CType(tmpOiDR.Item("Controller"), Integer))
                                    If Not tmpControllerDR Is Nothing Then
                                        strStatusImage = fnSetFOStatus(tmpOiDR, CType(tmpControllerDR.Item("Portal"), Integer), CType(tmpControllerDR.Item("RedBr"), Integer), arr(intOiLocation + 4))

                                        imgControllerStatus = Nothing
                                        gdicImageList.TryGetValue(strStatusImage, imgControllerStatus)
                                        subWriteEventOnMap(Now, TCPTreeViewImageType.Output, CType(tmpOiDR.Item("RedBr"), Integer), 0, "", imgControllerStatus)

                                    End If
                                End If
                            End If
                            intOiLocation += 5
                            intCntDoors += 1
                        End While
                    End If

                    ' The GAPB count follows O output records; with O=2 in the example, it is at
                    ' 76+4+10 = 90 and the GAPB records start at 94.
                    Dim intGAPBCount As Integer = BitConverter.ToInt32(arr, (intPortalsCount * 5) + (intControllersCount * 5) + (intDoorsCount * 7) + (intFICount * 5) + (intOICount * 5) + 22)
                    If intGAPBCount > 0 Then
                        Dim intGAPBLocation As Integer = (intPortalsCount * 5) + (intControllersCount * 5) + (intDoorsCount * 7) + (intFICount * 5) + (intOICount * 5) + 26


                        intCntControllers = intGAPBCount - 1
                        intCntDoors = 0
                        Dim tmpGAPBDR As DataRow
                        While intCntDoors <= intCntControllers

                            ' GAPB icons change only under the Guard_Panels license. The offset
                            ' still advances for every record either way.
                            If MELNEZOLicense = LicenseTypes.Guard_Panels Then
                                tmpGAPBDR = gdtGAPB.Rows.Find(BitConverter.ToInt32(arr, intGAPBLocation))
                                If Not tmpGAPBDR Is Nothing Then
                                    ' A disabled unit shows GAPB_Disabled whatever its status. An
                                    ' enabled unit shows GAPB_Run for a nonzero status byte and
                                    ' GAPB_Stop for zero.
                                    If CBool(tmpGAPBDR.Item("Enabled")) Then
                                        If arr(intGAPBLocation + 4) <> 0 Then
                                            strStatusImage = "GAPB_Run"
                                        Else
                                            strStatusImage = "GAPB_Stop"
                                        End If
                                    Else
                                        strStatusImage = "GAPB_Disabled"
                                    End If
                                    ' GAPB records are not checked against a hide list, and their
                                    ' node key is the RedBr value as text.
                                    frmMain.tvSystem.Nodes.Item("GAPB").Nodes.Item(tmpGAPBDR.Item("RedBr").ToString).ImageKey = strStatusImage
                                    frmMain.tvSystem.Nodes.Item("GAPB").Nodes.Item(tmpGAPBDR.Item("RedBr").ToString).SelectedImageKey = strStatusImage
                                    subSetToolstripButtonImage(TCPTreeViewImageType.GAPB, CType(tmpGAPBDR.Item("RedBr"), Integer), strStatusImage)
                                End If
                            End If

                            intGAPBLocation += 5
                            intCntDoors += 1
                        End While

                    End If
                End If

                ' Controllers are handled after all other sections, from last record to first.
                ' Record k sits at 5N+5k+5, so k=1 is at 5N+10, just past the controller count.
                Do While intControllersCount > 0
                    intPosition = (intPortalsCount * 5) + (intControllersCount * 5) + 5
                    intRedBrController = BitConverter.ToInt32(arr, intPosition)
                    Dim tmpControlerDR As DataRow = gdtControlers.Rows.Find(intRedBrController)
                    Dim strStatusImage As String

                    If Not IsNothing(tmpControlerDR) Then
                        If Not glistHideControllers.Contains(intRedBrController) Then
                            ' Status 30 uses the key from the controller's Image column as it is;
                            ' any other status uses that key with X appended.
                            If arr(intPosition + 4) = 30 Then
                                strStatusImage = tmpControlerDR.Item("Image").ToString
                            Else
                                strStatusImage = tmpControlerDR.Item("Image").ToString & "X"
                            End If
                            ' Each controller node is nested under its portal node and keyed by
                            ' the Portal and RedBr column values.
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes.Item(tmpControlerDR.Item("Portal").ToString).Nodes.Item(tmpControlerDR.Item("RedBr").ToString).ImageKey = strStatusImage
                            frmMain.tvSystem.Nodes.Item("Portals").Nodes.Item(tmpControlerDR.Item("Portal").ToString).Nodes.Item(tmpControlerDR.Item("RedBr").ToString).SelectedImageKey = strStatusImage
                            subSetToolstripButtonImage(TCPTreeViewImageType.Controler, intRedBrController, strStatusImage)
                        End If
                    End If
                    intControllersCount -= 1
                Loop
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub


    ''' <summary>
    ''' Logs the start and finish of a firmware update for a portal, controller or reader from
    ''' arrEventFromServer. Byte 1 selects the device kind, byte 6 the message type, bytes 7-10 the
    ''' device id, and byte 11 the result when the update finishes.
    ''' </summary>
    Private Sub subObrabotiFirmwareUpdate()
        'CMD [1]
        'READERTYPE [1]
        'LENGTH [1]
        'ID [4]
        ' 78 Firmware Update Started
        ' 79 Firmware Update Finished [Status - 0 Failure, 1 Success] [1]
        Try
            If arrEventFromServer(6) = ServerMessageType.FirmwareUploadStarted Then
                ' A start pushes lngBeaconTimer to 5*60 glngSekundaTick units after now. This
                ' happens before the device kind is checked, so it also applies when the device is
                ' unknown or hidden.
                lngBeaconTimer = Now.Ticks + (5 * 60 * glngSekundaTick)
            End If

            Dim strFirmWareStatus As String = ""
            Dim intID As Integer = BitConverter.ToInt32(arrEventFromServer, 7)

            ' Device kinds other than portal, controller and reader produce no log entry.
            Select Case arrEventFromServer(1)
                Case TCPTreeViewImageType.Portal
                    ' As in the status handler, the id goes into gintPortal because the predicate
                    ' receives only the list element.
                    gintPortal = intID
                    Dim indexPortal As Integer = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If indexPortal <> -1 Then
                        If Not glistHidePortals.Contains(glistPortals(indexPortal).RedBr) Then
                            Select Case CType(arrEventFromServer(6), ServerMessageType)
                                Case ServerMessageType.FirmwareUploadStarted
                                    strFirmWareStatus = My.Resources.FirmwareUpdateStarted
                                Case ServerMessageType.FirmwareUploadFinished
                                    ' Any nonzero result byte counts as success; only 0 is logged
                                    ' as failure.
                                    If arrEventFromServer(11) <> 0 Then
                                        strFirmWareStatus = My.Resources.FirmwareSuccess
                                    Else
                                        strFirmWareStatus = My.Resources.FirmwareFail
                                    End If
                            End Select
                            ' If byte 6 is neither start nor finish, the entry is still written,
                            ' with an empty status text; the controller and reader branches behave
                            ' the same way.
                            subAddEventToTable(Now, My.Resources.Portal & ": " & glistPortals(indexPortal).Name, strFirmWareStatus, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)

                        End If
                    End If
                Case TCPTreeViewImageType.Controler
                    Dim drController As DataRow = gdtControlers.Rows.Find(intID)
                    If Not IsNothing(drController) Then
                        If Not glistHideControllers.Contains(CType(drController.Item("RedBr"), Integer)) Then
                            Select Case CType(arrEventFromServer(6), ServerMessageType)
                                Case ServerMessageType.FirmwareUploadStarted
                                    strFirmWareStatus = My.Resources.FirmwareUpdateStarted
                                Case ServerMessageType.FirmwareUploadFinished
                                    If arrEventFromServer(11) <> 0 Then
                                        strFirmWareStatus = My.Resources.FirmwareSuccess
                                    Else
                                        strFirmWareStatus = My.Resources.FirmwareFail
                                    End If
                            End Select
                            ' Controller entries name their portal through the row's PortalName
                            ' column.
                            subAddEventToTable(Now, My.Resources.Controller & ": " & drController("Name").ToString, strFirmWareStatus, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal & ": " & drController("PortalName").ToString, 0, Nothing, 0)
                        End If
                    End If
                Case TCPTreeViewImageType.Reader
                    Dim drReader As DataRow = gdtReaders.Rows.Find(intID)
                    If Not IsNothing(drReader) Then
                        ' A reader is logged only when its controller row exists, because the
                        ' entry names both its portal and its controller.
                        Dim drController As DataRow = gdtControlers.Rows.Find(CType(drReader.Item("Controller"), Integer))
                        If Not IsNothing(drController) Then
                            If Not glistHideReaders.Contains(CType(drReader.Item("RedBr"), Integer)) Then
                                Select Case CType(arrEventFromServer(6), ServerMessageType)
                                    Case ServerMessageType.FirmwareUploadStarted
                                        strFirmWareStatus = My.Resources.FirmwareUpdateStarted
                                    Case ServerMessageType.FirmwareUploadFinished
                                        If arrEventFromServer(11) <> 0 Then
                                            strFirmWareStatus = My.Resources.FirmwareSuccess
                                        Else
                                            strFirmWareStatus = My.Resources.FirmwareFail
                                        End If
                                End Select
                                subAddEventToTable(Now, My.Resources.Reader & ": " & drReader("Name").ToString, strFirmWareStatus, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal & ": " & drController("PortalName").ToString & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString, 0, Nothing, 0)

                            End If
                        End If
                    End If

            End Select
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Turns server notices about the time-attendance calculation into log entries. Byte 1 is the
    ''' notice type, and for status notices byte 2 is a progress value.
    ''' </summary>
    Private Sub subObrabotiTACalculation()
        Try
            Select Case CType(arrEventFromServer(1), ServerMessageType)
                Case ServerMessageType.TACalculationStatus
                    ' Progress 0 is logged as the start; any other value is shown as a percentage,
                    ' so 45 gives the calculate text followed by " = 45%".
                    Select Case arrEventFromServer(2)
                        Case 0
                            subAddEventToTable(Now, My.Resources.Server, My.Resources.TACalculationStarted, 0, "", "", -32, -16777216, My.Resources.frmTACalculate_this_Text, 0, Nothing, 0)

                        Case Else
                            subAddEventToTable(Now, My.Resources.Server, My.Resources.frmTACalculate_this_Text & " = " & arrEventFromServer(2).ToString & "%", 0, "", "", -32, -16777216, My.Resources.frmTACalculate_this_Text, 0, Nothing, 0)
                    End Select

                Case ServerMessageType.TACalculationScreenWriter
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.TACalculationWritingData, 0, "", "", -32, -16777216, My.Resources.frmTACalculate_this_Text, 0, Nothing, 0)

                Case ServerMessageType.TACalculationStatusFinished
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.TACalculationFinished, 0, "", "", -32, -16777216, My.Resources.frmTACalculate_this_Text, 0, Nothing, 0)

                Case ServerMessageType.TACalculationQueue
                    ' Queue notices are credited to the operator who sent the command and use a
                    ' different color value from the other notices.
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.TACalculationRejected, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.frmTACalculate_this_Text, 0, Nothing, 0)

            End Select
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the printer grid from a compressed DataTable whose length is in bytes 2-5 and whose
    ''' data starts at offset 6.
    ''' </summary>
    Private Sub subObrabotiPrinters()
        Try
            Select Case arrEventFromServer(1)
                Case TCPCLIENTCommand.PRINTERS
                    Dim arrLargeData As Byte()
                    Dim tableOBJ As DataTable
                    ReDim arrLargeData(fnCheckedLength(arrEventFromServer, 6, BitConverter.ToInt32(arrEventFromServer, 2)) - 1)

                    Array.ConstrainedCopy(arrEventFromServer, 6, arrLargeData, 0, arrLargeData.Length)
                    tableOBJ = fnDeSerializeAndDeCompressDATATABLE(arrLargeData)

                    If Not IsNothing(tableOBJ) Then
                        With frmFirePrint
                            ' The data is dropped when the printer form is not visible.
                            If .Visible Then
                                .dgvPrinters.Rows.Clear()

                                For Each dr As DataRow In tableOBJ.Rows
                                    ' Each row needs a Fire column that converts to Boolean and a
                                    ' Printer column. A missing column or bad value throws and
                                    ' leaves the grid partly filled.
                                    .dgvPrinters.Rows.Add(CType(dr.Item("Fire"), Boolean), dr.Item("Printer").ToString)
                                Next

                                If .frmLoadingPrinters.Visible Then
                                    ' The loading form's timer is started only after the grid is
                                    ' filled, and only if that form is showing.
                                    .frmLoadingPrinters.tmrCloseForm.Enabled = True
                                End If
                            End If
                        End With
                    End If
            End Select
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Shows device search results only while the search form is open and its timeout label is
    ''' still visible. Bytes 6-9 give the payload length. The UTF-8 text from offset 10 lists
    ''' devices separated by ^, with fields separated by |.
    ''' </summary>
    Private Sub subObrabotiSearchDevices()
        Try
            With frmSearchDevices
                If .Visible AndAlso .lblTimeOut.Visible Then
                    ' The Tag is set before parsing, so it stays Stopped even if parsing fails
                    ' later.
                    .lblTimeOut.Tag = "Stopped"
                    .dgvDevices.Rows.Clear()

                    Dim arrLargeData As Byte()
                    ReDim arrLargeData(fnCheckedLength(arrEventFromServer, 10, BitConverter.ToInt32(arrEventFromServer, 6)) - 1)
                    Array.ConstrainedCopy(arrEventFromServer, 10, arrLargeData, 0, arrLargeData.Length)

                    ' Example: the payload a|b|c^d|e|f gives two devices. Each device needs at
                    ' least three fields; otherwise reading arrDeviceAt(2) throws and later
                    ' devices are not listed.
                    Dim listDevices As List(Of String) = Split(Encoding.UTF8.GetString(arrLargeData), "^").ToList
                    Dim arrDeviceAt As String()
                    Dim strNazivUredjaj As String = ""
                    Dim strAddNew As String = My.Resources.CopyID
                    Dim drUredjaj As DataRow
                    For Each strDevice As String In listDevices
                        arrDeviceAt = Split(strDevice, "|")
                        ' The radio button decides whether serials are matched against controllers
                        ' or readers. The serial, with dashes removed, goes unquoted into a
                        ' DataTable filter, so 12-34 becomes Serial = 1234 and is compared as a
                        ' number.
                        If .rbControllers.Checked Then
                            'SerialNumber | IdentificationNumber | OperatingSystem | ComponentsState

                            drUredjaj = gdtControlers.Select("Serial = " & Replace(arrDeviceAt(0), "-", "")).FirstOrDefault
                            If Not IsNothing(drUredjaj) Then
                                strNazivUredjaj = drUredjaj.Item("Name").ToString
                                ' A known controller gets its stored name and an empty action
                                ' cell; an unknown one gets the AddNew text.
                                strAddNew = ""
                            Else
                                strNazivUredjaj = ""
                                strAddNew = My.Resources.AddNew
                            End If

                            .dgvDevices.Rows.Add(arrDeviceAt(0), arrDeviceAt(1), arrDeviceAt(2), strNazivUredjaj, strAddNew)
                            .dgvDevices.Rows(.dgvDevices.Rows.Count - 1).Cells(.dgvDevices.Columns.Count - 1).Value = strAddNew
                        Else
                            'SerialNumber | IdentificationNumber | OperatingSystem | ComponentsState
                            drUredjaj = gdtReaders.Select("Serial = " & Replace(arrDeviceAt(0), "-", "")).FirstOrDefault
                            ' strAddNew is never changed in the reader branch, so each reader row
                            ' keeps whatever value it held before the loop or after the last
                            ' controller pass.
                            If Not IsNothing(drUredjaj) Then
                                strNazivUredjaj = drUredjaj.Item("Name").ToString

                            Else
                                strNazivUredjaj = ""
                            End If

                            .dgvDevices.Rows.Add(arrDeviceAt(0), arrDeviceAt(1), arrDeviceAt(2), strNazivUredjaj, strAddNew)
                            .dgvDevices.Rows(.dgvDevices.Rows.Count - 1).Cells(.dgvDevices.Columns.Count - 1).Value = strAddNew
                        End If

                    Next
                End If
            End With
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the pending-updates grid. Bytes 6-9 hold the total and bytes 10-13 the controller
    ''' count. Controller id and pending-count pairs follow from offset 14, then a reader count and
    ''' reader pairs.
    ''' </summary>
    Private Sub subObrabotiPendingUpdates()
        Try
            Select Case arrEventFromServer(1)
                Case TCPCLIENTCommand.PendingUpdates
                    With frmPendingUpdates
                        If .Visible Then
                            .dgvPendingUpdates.Rows.Clear()

                            Dim intCntEl As Integer
                            Dim intCnt As Integer
                            Dim intTotalPendingUpdates As Integer
                            intTotalPendingUpdates = 0
                            Dim intPendingUpdates As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                            intCntEl = BitConverter.ToInt32(arrEventFromServer, 10)
                            intTotalPendingUpdates = intPendingUpdates
                            Dim intID As Integer
                            Dim drUredjaj As DataRow
                            If intCntEl > 0 Then
                                ' intCntEl becomes the end offset of the controller section, which
                                ' is also where the reader count is read.
                                intCntEl = 14 + 4 * intCntEl
                                .dgvPendingUpdates.Rows.Add(My.Resources.Controller, "")
                                ' Row 0 here is the Controller header row; it moves to row 1 when
                                ' the total row is inserted at the end.
                                .dgvPendingUpdates.Rows(0).DefaultCellStyle.BackColor = Color.Yellow
                                .dgvPendingUpdates.Rows(0).DefaultCellStyle.ForeColor = Color.Black
                                For intCnt = 14 To intCntEl - 1 Step 8
                                    intID = BitConverter.ToInt32(arrEventFromServer, intCnt)

                                    ' A hidden controller gets no row, and its pending count is
                                    ' subtracted from the total. A visible id missing from
                                    ' gdtControlers also gets no row, but its count stays in the
                                    ' total.
                                    If Not glistHideControllers.Contains(intID) Then
                                        drUredjaj = gdtControlers.Rows.Find(intID)
                                        If Not IsNothing(drUredjaj) Then
                                            intID = BitConverter.ToInt32(arrEventFromServer, intCnt + 4)
                                            .dgvPendingUpdates.Rows.Add(drUredjaj.Item("Name").ToString, intID)
                                        End If
                                    Else
                                        intID = BitConverter.ToInt32(arrEventFromServer, intCnt + 4)
                                        intTotalPendingUpdates = intTotalPendingUpdates - intID
                                    End If
                                Next
                            Else
                                ' With no controllers, the reader count is read directly at offset
                                ' 14.
                                intCntEl = 14
                            End If
                            Dim intCntReaders As Integer = BitConverter.ToInt32(arrEventFromServer, intCntEl)
                            If intCntReaders > 0 Then
                                .dgvPendingUpdates.Rows.Add(My.Resources.Reader, "")
                                ' The header row index comes from RowCount because controller rows
                                ' may come before it.
                                intID = .dgvPendingUpdates.RowCount - 1
                                .dgvPendingUpdates.Rows(intID).DefaultCellStyle.BackColor = Color.Yellow
                                .dgvPendingUpdates.Rows(intID).DefaultCellStyle.ForeColor = Color.Black
                                ' Reader pairs start just after the 4-byte reader count, and
                                ' hidden readers are subtracted from the total in the same way as
                                ' controllers.
                                intCntEl += 4
                                intCntReaders = intCntEl + 4 * intCntReaders
                                For intCnt = intCntEl To intCntReaders - 1 Step 8

                                    intID = BitConverter.ToInt32(arrEventFromServer, intCnt)
                                    If Not glistHideReaders.Contains(intID) Then
                                        drUredjaj = gdtReaders.Rows.Find(intID)
                                        If Not IsNothing(drUredjaj) Then
                                            intID = BitConverter.ToInt32(arrEventFromServer, intCnt + 4)
                                            .dgvPendingUpdates.Rows.Add(drUredjaj.Item("Name").ToString, intID)
                                        End If
                                    Else
                                        intID = BitConverter.ToInt32(arrEventFromServer, intCnt + 4)
                                        intTotalPendingUpdates = intTotalPendingUpdates - intID
                                    End If
                                Next
                            End If
                            ' The total row is inserted last, after all subtractions for hidden
                            ' devices, and placed at index 0 above the section headers.
                            .dgvPendingUpdates.Rows.Insert(0, My.Resources.TotalPendingUpdates, intTotalPendingUpdates)
                            .dgvPendingUpdates.Rows(0).DefaultCellStyle.BackColor = Color.Yellow
                            .dgvPendingUpdates.Rows(0).DefaultCellStyle.ForeColor = Color.Black

                            If .frmLoadingPendingUpdates.Visible Then
                                .frmLoadingPendingUpdates.tmrCloseForm.Enabled = True
                            End If
                        End If
                    End With
            End Select
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

#End Region

End Class
