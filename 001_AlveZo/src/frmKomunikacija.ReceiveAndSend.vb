' Reads length-prefixed, encrypted frames from two server connections and sends encrypted commands
' back over the events stream. Each frame is a start byte 33, a four-byte length, that many
' encrypted bytes and an end byte 10. The readers skip ahead to the start byte and poll with
' Thread.Sleep(1) until enough bytes are buffered or a deadline passes, then decrypt with AESKey.
' On the events connection, byte 0 of the decrypted frame picks a handler, and the frame stays in
' the shared field arrEventFromServer for that handler to read, as subObrabotiConnection does with
' byte 1 and the Int32 values after it. The large-data connection uses longer waits and acts only
' on code 150, and all waiting blocks the calling thread.
Imports System.Net.Sockets
Imports System.Threading
Imports System.Math
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Reflection
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Partial Public Class frmKomunikacija
    Inherits Form

#Region "Proveri dali ima data za primanje vo Event konekcija"

    ''' <summary>
    ''' Reads at most one frame per call from streamEvents; timed-out, mis-terminated or zero-length
    ''' frames are dropped without a log entry, and only exceptions reach the event table.
    ''' </summary>
    Private Sub subCheckEventsDataIncoming()
        'dodadeno 09062023
        Try
            If tcpclientEvents.Available > 0 Then
                ' Available + 1 lets the loop below read at most Available bytes: with Available =
                ' 3 the counter goes 3, 2, 1 with a read after each step, and when it reaches 0
                ' OrElse stops before a fourth read, so ReadByte never waits on bytes that were
                ' not already buffered.
                intEvents_Tick = tcpclientEvents.Available + 1

                If intEvents_Tick > 1 Then
                    ' Bytes before the start byte are discarded; if the start byte is found, even
                    ' as the last buffered byte, the counter is still above zero.
                    Do
                        intEvents_Tick -= 1
                    Loop Until intEvents_Tick = 0 OrElse streamEvents.ReadByte() = 33

                    If intEvents_Tick > 0 Then
                        ' lngEventWaitTime is added to Now.Ticks, so it is measured in
                        ' 100-nanosecond DateTime ticks.
                        lngEventTimer = Now.Ticks + lngEventWaitTime
                        ' Polls for the 4 length bytes.
                        ' On timeout the start byte has already been consumed and the frame is
                        ' abandoned.
                        Do
                            Thread.Sleep(1)
                            If tcpclientEvents.Available > 3 Then Exit Do
                        Loop While Now.Ticks <= lngEventTimer

                        If tcpclientEvents.Available > 3 Then
                            'Za dolzina na porakata
                            streamEvents.Read(arrMessageLength, 0, 4)
                            ' The length is decoded with BitConverter, so it uses the machine's
                            ' byte order; a zero or negative length ends processing of this frame.
                            intMessageLength = BitConverter.ToInt32(arrMessageLength, 0)

                            If intMessageLength > 0 Then
                                ' Unlike the header wait, this deadline is pushed forward whenever
                                ' Available changes, so a slow but steady transfer is not cut off;
                                ' it expires only after lngEventWaitTime passes with no new bytes.
                                lngEventTimer = Now.Ticks + lngEventWaitTime
                                ArrivedDataEvents = tcpclientEvents.Available
                                Do
                                    Thread.Sleep(1)
                                    If ArrivedDataEvents <> tcpclientEvents.Available Then
                                        ArrivedDataEvents = tcpclientEvents.Available
                                        lngEventTimer = Now.Ticks + lngEventWaitTime
                                    End If
                                    ' More than intMessageLength bytes are required so that the
                                    ' end byte is buffered too before any payload is read.
                                    If tcpclientEvents.Available > intMessageLength Then Exit Do
                                Loop While Now.Ticks <= lngEventTimer

                                If tcpclientEvents.Available > intMessageLength Then
                                    ' Resizing to the exact length makes the array passed to
                                    ' fnDecrypt hold only this frame's payload.
                                    Array.Resize(arrEventFromServer, intMessageLength)

                                    streamEvents.Read(arrEventFromServer, 0, intMessageLength)

                                    ' A wrong end byte throws away the payload already read, and
                                    ' the next call starts scanning for a start byte again.
                                    If streamEvents.ReadByte() = 10 Then
                                        ' Only a frame with a correct end byte refreshes
                                        ' lngBeaconTimer, the same deadline that
                                        ' fnSendCommandToServer zeroes when a write fails.
                                        lngBeaconTimer = Now.Ticks + lngBeaconWaitTime

                                        arrEventFromServer = fnDecrypt(arrEventFromServer, AESKey)

                                        ' This first pass fills
                                        ' gstrClientWhoSentCommandToServer_Operator for the
                                        ' handlers: codes 0, 20 and 150 are credited to the
                                        ' server, 255 leaves the previous value untouched, and
                                        ' every other code reads a sender id as an Int32 at offset
                                        ' 2.
                                        Select Case arrEventFromServer(0)
                                            Case 0, 20, 150
                                                ' For code 0 the Int32 at offset 2 is not a sender
                                                ' id; subObrabotiConnection checks it against 8
                                                ' before reading further values.
                                                gstrClientWhoSentCommandToServer_Operator = My.Resources.Server

                                            Case 255

                                            Case Else
                                                gintClientWhoSentCommandToServer = BitConverter.ToInt32(arrEventFromServer, 2)

                                                If gintClientWhoSentCommandToServer <> 0 Then
                                                    ' Rows.Find searches by the primary key of
                                                    ' gdtOperators, so that table needs one; an id with
                                                    ' no matching row shows as "?", and an id of 0
                                                    ' stands for the server.
                                                    Dim drOrb As DataRow = gdtOperators.Rows.Find(gintClientWhoSentCommandToServer)
                                                    If Not IsNothing(drOrb) Then
                                                        gstrClientWhoSentCommandToServer_Operator = drOrb.Item("Name").ToString()
                                                    Else
                                                        gstrClientWhoSentCommandToServer_Operator = "?"
                                                    End If
                                                Else
                                                    gstrClientWhoSentCommandToServer_Operator = My.Resources.Server
                                                End If

                                        End Select

                                        ' The second pass dispatches on the same byte; each
                                        ' handler reads arrEventFromServer itself, and a code with
                                        ' no Case is ignored.
                                        Select Case arrEventFromServer(0)
                                            Case 0
                                                subObrabotiConnection()

                                            Case 20
                                                subObrabotiDatatable()

                                            Case 255
                                                ' Codes 255 and 252 share one handler and differ
                                                ' only in the Boolean passed to it.
                                                subObrabotiPodatoci(True) 'obrabotka na podatoci

                                            Case 252
                                                subObrabotiPodatoci(False) 'obrabotka na podatoci

                                            Case 254
                                                subObrabotiHardwareResponse() 'obrabotka na podatoci

                                            Case 1
                                                subObrabotiPortal()

                                            Case 2
                                                subObrabotiControler()

                                            Case 3
                                                subObrabotiDoor()

                                            Case 4
                                                subObrabotiReader()

                                            Case 5
                                                subObrabotiInput()

                                            Case 6
                                                subObrabotiOutput()

                                            Case 50
                                                subObrabotiSite()

                                            Case 51
                                                subObrabotiArea()

                                            Case 110
                                                subObrabotiAccessLevel()

                                            Case 100
                                                subObrabotiTimeZones()

                                            Case 101
                                                subObrabotiHolidays()

                                            Case 115
                                                subObrabotiUser()

                                            Case 120
                                                subObrabotiDepartment()

                                            Case 130
                                                subObrabotiOperator()

                                            Case 200
                                                subObrabotiWorkgroup()

                                            Case 201
                                                subObrabotiShift()

                                            Case 204
                                                subObrabotiManualPunch()

                                            Case 202
                                                subObrabotiTAHolidays()

                                            Case 203
                                                subObrabotiAllDayAbsence()

                                            Case 160
                                                subObrabotiReportTemplate()

                                            Case 220
                                                subObrabotiWiegand()

                                            Case 223
                                                subObrabotiTasks()

                                            Case 221
                                                subObrabotiSistem()

                                            Case 150
                                                subObrabotiReports()

                                            Case 10
                                                subObrabotiFirmwareUpdate()

                                            Case 11
                                                subObrabotiTACalculation()

                                            Case 222
                                                subObrabotiPrinters()

                                            Case 224
                                                subObrabotiPendingUpdates()

                                            Case 253
                                                subObrabotiHardwareCommunication()

                                            Case 60
                                                subObrabotiMap()

                                            Case 55
                                                subObrabotiGAPB()

                                            Case 56
                                                ' Code 56 is handled only when MELNEZOLicense is not
                                                ' LicenseTypes.AccessControl; otherwise the frame is
                                                ' dropped.
                                                If MELNEZOLicense <> LicenseTypes.AccessControl Then subObrabotiScenario()

                                            Case 7
                                                subObrabotiVideoSystem()

                                            Case 8
                                                subObrabotiCamera()

                                            Case 21
                                                subObrabotiStorage()

                                        End Select
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one that propagates out of a handler called above, is
            ' logged under this method's name, and the frame is lost.
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same framing as subCheckEventsDataIncoming on tcpClientLargeData, but with waits
    ''' fixed at 5 and 30 times glngSekundaTick, no beacon refresh, no sender lookup, and a logged
    ''' message for each way a frame can fail.
    ''' </summary>
    Private Sub subCheckLargeDataIncoming()
        'dodadeno 09062023
        Try
            If tcpClientLargeData.Available > 0 Then

                ' This is the same bounded scan as in the events reader: at most Available bytes
                ' are read while looking for the start byte.
                intLargeData_TickX = tcpClientLargeData.Available + 1
                If intLargeData_TickX > 1 Then
                    Do
                        intLargeData_TickX -= 1

                    Loop Until intLargeData_TickX = 0 OrElse streamLargeData.ReadByte() = 33

                    If intLargeData_TickX > 0 Then
                        Dim lngEventTimerX As Long = Now.Ticks + 5 * glngSekundaTick
                        Do
                            Thread.Sleep(1)
                            If tcpClientLargeData.Available > 3 Then Exit Do
                        Loop While Now.Ticks <= lngEventTimerX

                        If tcpClientLargeData.Available > 3 Then
                            'Za dolzina na porakata
                            streamLargeData.Read(arrMessageLengthLargeData, 0, 4)
                            intMessageLengthLargeData = BitConverter.ToInt32(arrMessageLengthLargeData, 0)

                            If intMessageLengthLargeData > 0 Then
                                ' The payload wait is an idle timeout: each change in Available
                                ' restarts the 30 * glngSekundaTick window.
                                lngEventTimerX = Now.Ticks + 30 * glngSekundaTick
                                Dim ArrivedDataLargeData As Integer = tcpClientLargeData.Available
                                Do
                                    Thread.Sleep(1)
                                    If ArrivedDataLargeData <> tcpClientLargeData.Available Then
                                        ArrivedDataLargeData = tcpClientLargeData.Available
                                        lngEventTimerX = Now.Ticks + 30 * glngSekundaTick
                                    End If

                                    If tcpClientLargeData.Available > intMessageLengthLargeData Then Exit Do
                                Loop While Now.Ticks <= lngEventTimerX

                                ' As with events, the end byte must also be buffered before the
                                ' payload is read.
                                If tcpClientLargeData.Available > intMessageLengthLargeData Then
                                    Array.Resize(arrEventFromServerLargeData, intMessageLengthLargeData)

                                    streamLargeData.Read(arrEventFromServerLargeData, 0, intMessageLengthLargeData)

                                    If streamLargeData.ReadByte() = 10 Then
                                        arrEventFromServerLargeData = fnDecrypt(arrEventFromServerLargeData, AESKey)

                                        ' Only code 150 is acted on; any other decrypted code is
                                        ' dropped without a log entry.
                                        Select Case arrEventFromServerLargeData(0)

                                            Case 150
                                                subGenerateReports()

                                        End Select
                                    Else
                                        subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, "Missing end byte", 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

                                    End If
                                Else
                                    subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, "Not enough data in buffer", 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

                                End If
                            Else
                                subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, "intMessageLengthLargeData <= 0", 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

                            End If
                        Else
                            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, "tcpClientLargeData.Available <= 3", 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

                        End If
                    Else
                        subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, "No start byte", 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

                    End If
                Else
                    subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, "intLargeData_TickX = 0", 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

                End If
            End If
        Catch ex As Exception
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

        End Try

    End Sub

#End Region

#Region "Prakanje poraka do server"

    ''' <summary>
    ''' Returns True only when the framed bytes were handed to streamEvents.Write; it returns False
    ''' when there is no events stream or the write throws.
    ''' </summary>
    Friend Function fnSendCommandToServer() As Boolean
        Dim blnFuncRet As Boolean
        Try
            ' glistMessageForServer is replaced with fnCreateMessage's result, so after the call
            ' it holds the bytes that were written rather than the caller's content.
            glistMessageForServer = fnCreateMessage(glistMessageForServer, AESKey)

            If (Not streamEvents Is Nothing) Then
                streamEvents.Write(glistMessageForServer.ToArray(), 0, glistMessageForServer.Count)
                blnFuncRet = True
            Else
                blnFuncRet = False
            End If

        Catch ex As Exception
            ' Zeroing lngBeaconTimer puts that deadline in the past; it is the same field that
            ' each valid event frame pushes forward.
            lngBeaconTimer = 0
            blnFuncRet = False
        End Try
        Return blnFuncRet
    End Function

#End Region

#Region "Taskovi"

    ''' <summary>
    ''' Handles frames with code 0, switching on the subcommand in byte 1 of arrEventFromServer,
    ''' which subCheckEventsDataIncoming has already decrypted.
    ''' </summary>
    Public Sub subObrabotiConnection()
        Try
            Select Case arrEventFromServer(1)
                Case 143
                    ' The Int32 at offset 2 must be at least 8 so that the two Int32 values at
                    ' offsets 6 and 10 are present; a smaller value skips the status update.
                    If BitConverter.ToInt32(arrEventFromServer, 2) >= 8 Then

                        Dim intConnectedClients As Int32 = BitConverter.ToInt32(arrEventFromServer, 6)
                        Dim intPendingUpdates As Int32 = BitConverter.ToInt32(arrEventFromServer, 10)
                        frmMain.tssConnectedClients.Text = My.Resources.frmMain_tssConnectedClients_Text & " " & intConnectedClients.ToString
                        frmMain.tssPendingUpdates.Text = My.Resources.frmMain_tssPendingUpdates_Text & " " & intPendingUpdates.ToString
                        ' For example, 3 pending updates shows the label text followed by 3 in
                        ' bold on yellow, while 0 restores a transparent background and regular
                        ' style.
                        If intPendingUpdates = 0 Then
                            frmMain.tssPendingUpdates.BackColor = Color.Transparent
                            frmMain.tssPendingUpdates.Font = New Font(frmMain.tssPendingUpdates.Font, FontStyle.Regular)
                        Else
                            frmMain.tssPendingUpdates.BackColor = Color.Yellow
                            frmMain.tssPendingUpdates.Font = New Font(frmMain.tssPendingUpdates.Font, FontStyle.Bold)
                        End If
                    End If
                Case 15
                    ' Codes 15 and 144 both set gblnDisconnect and differ only in the message
                    ' shown; Show is non-modal, so polling goes on while the notification is open.
                    gblnDisconnect = True
                    'Server is Restarting!
                    Dim Notifikacija As New frmNotification(NotificationType.information, My.Resources.ServerIsRestarting, NotificationDialogType.OK)
                    Notifikacija.Show()
                Case 144
                    gblnDisconnect = True
                    'You are being disconnected by new Login!
                    Dim Notifikacija As New frmNotification(NotificationType.information, My.Resources.DisconnectByLogin, NotificationDialogType.OK)
                    Notifikacija.Show()
            End Select
        Catch ex As Exception
            subAddEventToTable(Now, MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", enumColor.Red, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))

        End Try
    End Sub

#End Region

End Class
