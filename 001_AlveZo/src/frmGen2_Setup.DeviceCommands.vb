' Drives a serial-port device from the setup form: connecting with a password, writing
' configuration blocks, triggering a BLE firmware update and sending a password reset key. Each
' request is a byte frame that starts with &H56 and carries a four-byte address, command bytes and
' an optional payload, and it ends with the bytes CRC.fnCRC returns. After writing a frame, each
' handler pumps the UI with DoEvents until tmrFirmwareUpdate is no longer enabled or enough reply
' bytes have arrived. It then checks the reply's CRC and status byte, and most handlers also check
' its address. connectToDevice fills DeviceAddress, SerialNumberBytes and lastConnectionError,
' which the other handlers rely on, and the caption of btnConnectToDevice doubles as the
' connection state.
Imports System.IO
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Threading

Partial Public Class frmGen2_Setup
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sends command bytes 1, 8 to the connected device. It reports BLEResetTime only when an
    ''' 11-byte reply passes the address, CRC and status checks; any other outcome shows a message
    ''' and stops.
    ''' </summary>
    Private Sub btnBLEFirmwareUpdate_Click(sender As Object, e As EventArgs) Handles btnBLEFirmwareUpdate.Click
        Try
            ' A caption still equal to connectToDeviceText means no session is open, so a
            ' connection attempt is made first to fill DeviceAddress.
            If btnConnectToDevice.Text = connectToDeviceText Then
                btnConnectToDevice_Click(sender, e)
            End If
            Dim ByteList As New List(Of Byte) From {
                &H56
            }
            ByteList.AddRange(DeviceAddress)
            ByteList.Add(1)
            ByteList.Add(8)

            ' The result of CRC.fnCRC is appended as the frame trailer; replies carry theirs in
            ' their last two bytes.
            ByteList.AddRange(CRC.fnCRC(ByteList, 1, 6))
            comPort.DiscardInBuffer()
            comPort.Write(ByteList.ToArray, 0, ByteList.Count)
            ' The wait lasts at most three seconds, and the loop below also ends as soon as at
            ' least 11 bytes, a full reply, are buffered.
            tmrFirmwareUpdate.Interval = 3000
            tmrFirmwareUpdate.Enabled = True
            ' DoEvents keeps the form responsive and lets queued events, including the timer's,
            ' run while waiting; Sleep(0) only yields the thread.
            Do
                Thread.Sleep(0)
                My.Application.DoEvents()
            Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead <= 10

            tmrFirmwareUpdate.Enabled = False

            If comPort.BytesToRead > 10 Then
                Dim RxBuf(10) As Byte
                comPort.Read(RxBuf, 0, 11)

                ' Bytes 1 to 4 of the reply must match DeviceAddress. Both sides go through the
                ' same BitConverter call, so this is a plain four-byte comparison whatever the
                ' byte order.
                Dim FromRx As UInt32 = BitConverter.ToUInt32(RxBuf, 1)
                Dim DevAddress As UInt32 = BitConverter.ToUInt32(DeviceAddress, 0)
                If FromRx <> DevAddress Then
                    MsgBox(My.Resources.AddressMismatch)
                    Exit Sub
                End If
                ' The reply's CRC sits as a UInt16 in bytes 9 and 10 and is compared with fnCRC
                ' recomputed over the received buffer.
                Dim CrcRxDevice As UInt16 = BitConverter.ToUInt16(RxBuf, 9)
                Dim CrcRxDevice1 As UInt16 = BitConverter.ToUInt16(CRC.fnCRC(RxBuf.ToList, 1, 8), 0)
                If CrcRxDevice <> CrcRxDevice1 Then
                    MsgBox($"{My.Resources.ErrorInResponse} - CRC.")
                    Exit Sub
                End If

                ' Byte 7 is the device status; any non-zero value is shown as the error code.
                If RxBuf(7) <> 0 Then
                    MsgBox($"{My.Resources.ErrorInResponse} {RxBuf(7)}.")
                    Exit Sub
                End If

            Else
                ' Fewer than 11 bytes means a partial reply and zero bytes means silence; both end
                ' the handler without the success message.
                If comPort.BytesToRead > 0 Then
                    MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}.")
                Else
                    MsgBox($"{My.Resources.NoResponseDevice}")
                End If
                Exit Sub
            End If

            MsgBox(My.Resources.BLEResetTime)
        Catch ex As System.IO.IOException
            ' An I/O error on the port is handled by waiting a second and then handing the same
            ' sender and arguments to ComPortIoExcetionReopen.
            Thread.Sleep(1000)
            ComPortIoExcetionReopen(sender, e)
        Catch ex As Exception
            MsgBox(DateAndTime.Now.TimeOfDay.ToString + " " + System.Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes SerialNumber to a text file chosen by the user, but only when the device rejected the
    ''' connection with status 245 or 246; otherwise it just reports the connection outcome.
    ''' </summary>
    Private Sub ButtonCreateSnFile_Click(sender As Object, e As EventArgs) Handles ButtonCreateSnFile.Click

        Dim sfd As New SaveFileDialog With {
            .Filter = "TXT Files (*.txt*)|*.txt",
            .CheckFileExists = False,
            .InitialDirectory = IO.Directory.GetCurrentDirectory()
        }
        ' Connects with the message boxes in connectToDevice suppressed through
        ' disableUsbNotification. If a previous attempt already ended with 245 or 246, that result
        ' is reused instead of sending the password again.
        If btnConnectToDevice.Text = connectToDeviceText AndAlso lastConnectionError <> 245 AndAlso lastConnectionError <> 246 Then
            disableUsbNotification = True
            btnConnectToDevice_Click(sender, e)
            disableUsbNotification = False
        End If
        If btnConnectToDevice.Text = connectToDeviceText Then
            ' connectToDevice stores bytes 1 to 4 of the short reply in SerialNumberBytes before
            ' it checks the status, so the device identity is captured even on these two
            ' rejections.
            If lastConnectionError = 245 OrElse lastConnectionError = 246 Then
                If sfd.ShowDialog = DialogResult.OK Then
                    Dim filePath As String = sfd.FileName
                    ' The file is truncated first, so the append-mode writer below leaves it
                    ' holding just the one line.
                    File.WriteAllText(filePath, String.Empty)
                    Dim writer As New StreamWriter(filePath, True)
                    writer.WriteLine(SerialNumber)

                    writer.Close()
                End If
                Exit Sub
            End If
        End If
        ' A connected session with lastConnectionError 0 means the password was accepted; a
        ' connected session with any other code reports IncorrectPassword.
        If btnConnectToDevice.Text = connectToDeviceText Then
            MsgBox($"{My.Resources.NoResponseDevice}")
        ElseIf lastConnectionError = 0 Then
            MsgBox(My.Resources.PasswordValid)
        Else
            MsgBox(My.Resources.IncorrectPassword)
        End If

    End Sub

    ''' <summary>
    ''' Loads a .reset file and sends its key to the device addressed by the serial in that file. It
    ''' reports PasswordIsReseted on a clean reply, and every exit after the send calls
    ''' ClosePortDependFromConnectButton.
    ''' </summary>
    Private Sub ButtonSendResetKey_Click(sender As Object, e As EventArgs) Handles ButtonSendResetKey.Click
        Dim fd As New OpenFileDialog With {
            .Filter = "Rset Files (*.reset*)|*.reset",
            .InitialDirectory = IO.Directory.GetCurrentDirectory()
        }

        ' In the file, bytes 0 to 3 are the target address and bytes 4 to 19 are the 16-byte key.
        ' A shorter file leaves the remaining bytes zero, because the arrays start zeroed.
        Dim RxBufAll(19) As Byte
        Dim NovSerial(3) As Byte
        Dim NovKey(15) As Byte
        If fd.ShowDialog() = DialogResult.OK Then
            Using fs As New FileStream(fd.FileName, FileMode.Open, FileAccess.Read, FileShare.None)
                fs.Read(RxBufAll, 0, RxBufAll.Length)
            End Using

            Array.Copy(RxBufAll, 0, NovSerial, 0, 4)
            Array.Copy(RxBufAll, 4, NovKey, 0, 16)
            ' The frame is &H56, four address bytes, 18, 6, 1, sixteen key bytes and then the CRC.
            ' That is 1 + 4 + 3 + 16 = 24 bytes plus a two-byte CRC, which gives the 26 checked
            ' below.
            Dim ByteList As New List(Of Byte) From {
                &H56
            }
            ByteList.AddRange(NovSerial)
            ByteList.Add(18)
            ByteList.Add(6)
            ByteList.Add(1)

            ByteList.AddRange(NovKey)
            ByteList.AddRange(CRC.fnCRC(ByteList, 1, 0))
            If ByteList.Count = 26 Then
                Try
                    ' The port is opened with ComPortOpen instead of connectToDevice, so no
                    ' password exchange comes before this frame.
                    ComPortOpen()
                    comPort.Write(ByteList.ToArray, 0, ByteList.Count)
                    tmrFirmwareUpdate.Interval = 1000
                    tmrFirmwareUpdate.Enabled = True
                    Do
                        Thread.Sleep(0)
                        My.Application.DoEvents()
                    Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead <= 10

                    tmrFirmwareUpdate.Enabled = False

                    ' Only the CRC and the status byte are checked here; byte 8 is shown alongside
                    ' a non-zero status.
                    If comPort.BytesToRead > 10 Then
                        Dim RxBuf(10) As Byte
                        comPort.Read(RxBuf, 0, 11)
                        Dim CrcRxDevice As UInt16 = BitConverter.ToUInt16(RxBuf, 9)
                        Dim CrcRxDevice1 As UInt16 = BitConverter.ToUInt16(CRC.fnCRC(RxBuf.ToList, 1, 8), 0)
                        If CrcRxDevice <> CrcRxDevice1 Then
                            MsgBox($"{My.Resources.ErrorInResponse} - CRC.")
                            ClosePortDependFromConnectButton()
                            Exit Sub
                        End If
                        Select Case RxBuf(7)
                            Case 0
                            Case Else
                                MsgBox($"{My.Resources.ErrorInResponse} {RxBuf(7)}, {RxBuf(8)}")
                                ClosePortDependFromConnectButton()
                                Exit Sub
                        End Select

                    Else
                        If comPort.BytesToRead > 0 Then
                            MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}.")
                            ClosePortDependFromConnectButton()
                        Else
                            MsgBox($"{My.Resources.NoResponseDevice}")
                            ClosePortDependFromConnectButton()
                        End If
                        Exit Sub
                    End If

                    MsgBox(My.Resources.PasswordIsReseted)
                    ClosePortDependFromConnectButton()
                Catch ex As Exception
                    MsgBox(DateAndTime.Now.TimeOfDay.ToString + " " + System.Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
                    ClosePortDependFromConnectButton()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button caption selects the action: connect, cancel a running attempt, or disconnect.
    ''' </summary>
    Private Sub btnConnectToDevice_Click(sender As Object, e As EventArgs) Handles btnConnectToDevice.Click

        ' connectToDevice returns False only when it throws, so at most two attempts are made, one
        ' second apart.
        Const maxTrial = 2
        Select Case btnConnectToDevice.Text
            Case connectToDeviceText
                Cursor = Cursors.AppStarting
                For trial As Integer = 1 To maxTrial
                    If connectToDevice(trial) Then Exit For
                    Thread.Sleep(1000)
                Next
                Cursor = Cursors.Default
            ' The caption is "Cancel" only while connectToDevice is running. Clicking it during
            ' that method's DoEvents sets OtkaziUpdate, which the wait loop polls in order to
            ' abort.
            Case "Cancel"
                OtkaziUpdate = True
            Case "Disconnect device"
                btnConnectToDevice.Text = connectToDeviceText
                LabelDeviceInfo.Text = ""
                Try
                    DisplayConnectionState(False)
                    comPort.Close()
                Catch ex As Exception
                    MsgBox(DateAndTime.Now.TimeOfDay.ToString + " " + System.Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
                End Try


        End Select
        ' The flag is cleared after every click, so a caller's suppression of messages lasts for a
        ' single attempt.
        disableUsbNotification = False

    End Sub
    ''' <summary>
    ''' Opens comPort on the port named in comboPorts and broadcasts the password until the device
    ''' replies, the attempt is cancelled or the password is rejected. Returns True whenever the
    ''' outcome is final (connected, cancelled, bad CRC, wrong product, or no reply after all sends)
    ''' and False only after an exception, which lets the caller retry.
    ''' </summary>
    Function connectToDevice(trial As Integer) As Boolean

        OtkaziUpdate = False
        btnConnectToDevice.Text = "Cancel"

        Try
            If comPort IsNot Nothing Then
                comPort.Close()
            End If
            ' Any port that is already open is closed first, so a changed comboPorts selection
            ' takes effect.
            comPort.PortName = comboPorts.Text
            comPort.Open()

            ProgressBarConnect.Maximum = 100
            tmrFirmwareUpdate.Interval = 100
            ' The address 255, 255, 255, 255 is used because DeviceAddress is only known from the
            ' reply; 7, 1 are the command bytes, followed by the ASCII password.
            Dim bytes As New List(Of Byte) From {
                &H56, 255, 255, 255, 255, 7, 1
            }
            Dim bytesPass = System.Text.Encoding.ASCII.GetBytes(txtPassword.Text)
            bytes.AddRange(bytesPass)
            bytes.AddRange(CRC.fnCRC(bytes, 1, 0))
            Dim byteToSend = bytes.ToArray
            ' Makes 101 sends (i = 0 to 100), and each one polls in 100 ms steps until the timer
            ' stops. The progress bar counts down from 100 to 0 as the sends are used up.
            For i As Integer = 0 To ProgressBarConnect.Maximum
                ProgressBarConnect.Value = ProgressBarConnect.Maximum - i
                comPort.DiscardInBuffer()
                comPort.Write(byteToSend, 0, byteToSend.Length)
                tmrFirmwareUpdate.Enabled = True
                Do
                    Thread.Sleep(100)
                    My.Application.DoEvents()
                    ' Checked after DoEvents, so a Cancel click or a 245/246 reply from the
                    ' previous pass ends the attempt here. The method still returns True, so the
                    ' caller does not retry.
                    If OtkaziUpdate = True Then

                        Try
                            comPort.Close()
                        Catch ex As Exception
                            MsgBox(DateAndTime.Now.TimeOfDay.ToString + " " + System.Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
                        End Try
                        If Not disableUsbNotification Then
                            MsgBox(My.Resources.ConnectCanceled)
                        End If

                        DisplayConnectionState(False)
                        btnConnectToDevice.Text = connectToDeviceText
                        Return True
                    End If
                    ' An 11-byte reply is the short error form. Status 245 shows the power-reset
                    ' message and 246 the incorrect-password message; both record
                    ' lastConnectionError and stop the attempt through OtkaziUpdate on the next
                    ' pass.
                    If comPort.BytesToRead = 11 Then
                        Dim RxBuf(10) As Byte
                        comPort.Read(RxBuf, 0, 10)
                        Dim lastError As Byte = RxBuf(7)
                        SerialNumberBytes = {RxBuf(1), RxBuf(2), RxBuf(3), RxBuf(4)}
                        If lastError = 245 Then
                            OtkaziUpdate = True
                            If Not disableUsbNotification Then
                                DisplayConnectionState(False)
                                MsgBox($"{My.Resources.ResetPower}{vbNewLine}{My.Resources.TooManyWrongPasswords}")

                            End If
                            lastConnectionError = lastError
                        ElseIf lastError = 246 Then
                            OtkaziUpdate = True
                            If Not disableUsbNotification Then
                                MsgBox(My.Resources.IncorrectPassword)
                            End If
                            lastConnectionError = lastError
                        End If
                    End If
                Loop While (tmrFirmwareUpdate.Enabled = True OrElse OtkaziUpdate = True) AndAlso comPort.BytesToRead <= 14

                tmrFirmwareUpdate.Enabled = False
                ' A full reply has 15 bytes: the address in bytes 1 to 4, version bytes in 7 to
                ' 10, the product code in 11 and 12, and the CRC in 13 and 14.
                If comPort.BytesToRead > 14 Then
                    Dim RxBuf(14) As Byte
                    comPort.Read(RxBuf, 0, 15)
                    Dim CrcRxDevice As UInt16 = BitConverter.ToUInt16(RxBuf, 13)
                    Dim CrcRxDevice1 As UInt16 = BitConverter.ToUInt16(CRC.fnCRC(RxBuf.ToList, 1, 12), 0)
                    If CrcRxDevice <> CrcRxDevice1 Then
                        If Not disableUsbNotification Then
                            MsgBox($"{My.Resources.ErrorInResponse} - CRC.")
                        End If
                        DisplayConnectionState(False)
                        btnConnectToDevice.Text = connectToDeviceText
                        Return True
                    End If
                    ' The product code must equal ProductCode; otherwise the connection is refused
                    ' with the received code shown.
                    Dim DeviceCode As UInt16 = BitConverter.ToUInt16({RxBuf(11), RxBuf(12)}, 0)
                    If DeviceCode <> ProductCode Then
                        MsgBox($"{My.Resources.ConnectCanceled}{vbNewLine}{My.Resources.IncorrectProductCode}: {DeviceCode}")
                        btnConnectToDevice.Text = connectToDeviceText
                        Return True
                    Else
                        SerialNumberBytes = {RxBuf(1), RxBuf(2), RxBuf(3), RxBuf(4)}
                        ' Each version is shown with the higher byte first. For example, bytes 7
                        ' to 10 holding 3, 1, 0, 2 display as Firmware: 1.3 and Hardware: 2.0.
                        LabelDeviceInfo.Text = String.Format("Firmware: {0}.{1}, Hardware: {2}.{3}, Address: {4}", RxBuf(8), RxBuf(7), RxBuf(10), RxBuf(9), SerialNumber)
                        ' The DeviceAddress taken from the reply is the address that later command
                        ' frames in the other handlers use.
                        Buffer.BlockCopy(RxBuf, 1, DeviceAddress, 0, 4)
                        btnConnectToDevice.Text = "Disconnect device"
                        DisplayConnectionState(True)

                        lastConnectionError = 0
                        Return True
                    End If
                End If

            Next
        Catch ex As Exception
            ' Only the second trial's exception is shown; the first is silent because
            ' btnConnectToDevice_Click retries.
            If trial > 1 Then
                MsgBox(DateAndTime.Now.TimeOfDay.ToString + " " + System.Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
            End If
            Return False
        End Try


        ' Reached when all 101 sends passed without a full reply; the port is closed and the
        ' caption reset so a new attempt can start.
        Try
            DisplayConnectionState(False)
            comPort.Close()
        Catch ex As Exception
            MsgBox(DateAndTime.Now.TimeOfDay.ToString + " " + System.Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
        End Try
        DisplayConnectionState(False)
        btnConnectToDevice.Text = connectToDeviceText


        Return True
    End Function
    ''' <summary>
    ''' Validates the settings, writes three 32-byte blocks of makeSettingsArray to the device, then
    ''' sends command 1, 4 and reports ReaderIsConfigured. The first failed block stops the
    ''' sequence, and the blocks already written stay written.
    ''' </summary>
    Private Sub btnSendConfig_Click(sender As Object, e As EventArgs) Handles btnSendConfig.Click
        Try
            If Not CheckConfigValues() Then Exit Sub
            If btnConnectToDevice.Text = connectToDeviceText Then
                btnConnectToDevice_Click(sender, e)
            End If
            Dim DeviceSettings() As Byte

            DeviceSettings = makeSettingsArray()

            ' Only blocks 0, 2 and 6 are sent. Block n covers settings bytes n*32 to n*32+31, so
            ' block 6 needs bytes 192 to 223 and the array must hold at least 224 bytes.
            For BlockIndex As Byte = 0 To 6
                Select Case BlockIndex
                    Case 0, 2, 6
                        Dim ByteList As New List(Of Byte) From {
                            &H56
                        }
                        ByteList.AddRange(DeviceAddress)
                        ' The block frame is &H56, the address, 34, 2, the block index and 32 data
                        ' bytes, which makes 40 bytes before the CRC.
                        ByteList.Add(34)
                        ByteList.Add(2)
                        ByteList.Add(BlockIndex)
                        For i As Integer = BlockIndex * 32 To BlockIndex * 32 + 31
                            ByteList.Add(DeviceSettings(i))
                        Next

                        ByteList.AddRange(CRC.fnCRC(ByteList, 1, 39))

                        comPort.DiscardInBuffer()
                        comPort.Write(ByteList.ToArray, 0, ByteList.Count)
                        tmrFirmwareUpdate.Interval = 1000
                        tmrFirmwareUpdate.Enabled = True
                        Do
                            Thread.Sleep(0)
                            My.Application.DoEvents()
                        Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead <= 10

                        tmrFirmwareUpdate.Enabled = False
                        If comPort.BytesToRead > 10 Then
                            Dim RxBuf(10) As Byte
                            comPort.Read(RxBuf, 0, 11)

                            Dim FromRx As UInt32 = BitConverter.ToUInt32(RxBuf, 1)
                            Dim DevAddress As UInt32 = BitConverter.ToUInt32(DeviceAddress, 0)
                            If FromRx <> DevAddress Then
                                MsgBox(My.Resources.SerialMissmatch)
                                Exit Sub
                            End If

                            Dim CrcRxDevice As UInt16 = BitConverter.ToUInt16(RxBuf, 9)
                            Dim CrcRxDevice1 As UInt16 = BitConverter.ToUInt16(CRC.fnCRC(RxBuf.ToList, 1, 8), 0)
                            If CrcRxDevice <> CrcRxDevice1 Then
                                MsgBox($"{My.Resources.ErrorInResponse} - CRC, block {BlockIndex}.")
                                Exit Sub
                            End If

                            Select Case RxBuf(7)
                                Case 0
                                Case Else
                                    MsgBox($"{My.Resources.ErrorInResponse} {RxBuf(7)}, {RxBuf(8)}, block {BlockIndex}")
                                    Exit Sub
                            End Select
                        Else
                            If comPort.BytesToRead > 0 Then
                                MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}.")
                                Exit Sub
                            Else
                                MsgBox($"{My.Resources.NoResponseDevice} block {BlockIndex}.")
                                Exit Sub
                            End If

                        End If

                End Select
            Next

            ' After the blocks, command 1, 4 is sent with a two-second wait, and its reply is
            ' checked the same way as the block replies.
            Dim ByteList1 As New List(Of Byte) From {
                        &H56
                    }
            ByteList1.AddRange(DeviceAddress)
            ByteList1.Add(1)
            ByteList1.Add(4)

            ByteList1.AddRange(CRC.fnCRC(ByteList1, 1, 6))
            comPort.DiscardInBuffer()
            comPort.Write(ByteList1.ToArray, 0, ByteList1.Count)
            tmrFirmwareUpdate.Interval = 2000
            tmrFirmwareUpdate.Enabled = True
            Do
                Thread.Sleep(0)
                My.Application.DoEvents()
            Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead <= 10

            tmrFirmwareUpdate.Enabled = False

            If comPort.BytesToRead > 10 Then
                Dim RxBuf(10) As Byte
                comPort.Read(RxBuf, 0, 11)

                Dim FromRx As UInt32 = BitConverter.ToUInt32(RxBuf, 1)
                Dim DevAddress As UInt32 = BitConverter.ToUInt32(DeviceAddress, 0)
                If FromRx <> DevAddress Then
                    MsgBox(My.Resources.SerialMissmatch)
                    Exit Sub
                End If
                Dim CrcRxDevice As UInt16 = BitConverter.ToUInt16(RxBuf, 9)
                Dim CrcRxDevice1 As UInt16 = BitConverter.ToUInt16(CRC.fnCRC(RxBuf.ToList, 1, 8), 0)
                If CrcRxDevice <> CrcRxDevice1 Then
                    MsgBox($"{My.Resources.ErrorInResponse} - CRC.")
                    Exit Sub
                End If

                If RxBuf(7) <> 0 Then
                    MsgBox($"{My.Resources.ErrorInResponse} {RxBuf(7)}.")
                    Exit Sub
                End If

            Else
                If comPort.BytesToRead > 0 Then
                    MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}")
                Else
                    MsgBox($"{My.Resources.NoResponseDevice}")
                End If
                Exit Sub
            End If

            ' Shown only when every block and the final command returned status 0.
            MsgBox(My.Resources.ReaderIsConfigured)
        Catch ex As System.IO.IOException
            Thread.Sleep(1000)
            ComPortIoExcetionReopen(sender, e)
        Catch ex As Exception
            MsgBox(DateAndTime.Now.TimeOfDay.ToString + " " + System.Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
        End Try
    End Sub
End Class
