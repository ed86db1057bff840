' Finds attached serial devices through WMI, reflashes the device firmware over the serial port,
' reads and resets its BLE module, and keeps several setup controls (colour sliders, password
' boxes, card-type combos) in step. All serial exchanges share comPort and tmrFirmwareUpdate in
' the same way. A command is written, the timer is enabled, and a loop pumps messages until enough
' bytes arrive or the Tick handler switches the timer off, which acts as the timeout. The firmware
' path sends an enter command, waits for the port to vanish and reappear, and polls until the
' device answers. It then streams the file in 32-byte packets, each acknowledged before the next
' is sent. Because these loops call DoEvents, other handlers on the form can run while they wait.
Imports MaterialSkin.Controls

Partial Public Class frmGen2_Setup
    Inherits Form


    ''' <summary>
    ''' Collects the port names of serial devices whose PNP device ID contains the given text and
    ''' hands them to comboPorts as its data source; any failure, including the WMI query itself, is
    ''' swallowed and leaves the list unchanged.
    ''' </summary>
    Public Sub displayports()
        Try
            Dim portnames = New List(Of String)
            Dim searcher = New Management.ManagementObjectSearcher("root\cimv2",
            "SELECT * FROM Win32_SerialPort")
            For Each mObject As Management.ManagementObject In searcher.Get()
                Try
                    If (mObject.Properties("PNPDeviceID").Value.ToString().ToUpper().Contains("VID_04D8&PID_000A")) Then
                        ' The port name is the text between the first pair of parentheses in the
                        ' WMI Name, e.g. "USB Serial Device (COM3)" gives "COM3"; entries with a
                        ' null property or no parentheses throw and are skipped by the inner
                        ' Catch.
                        portnames.Add(mObject.Properties("Name").Value.ToString().Split({"(", ")"}, StringSplitOptions.None)(1))
                    End If
                Catch
                End Try
            Next
            ' BeginInvoke posts the assignment to the form's UI thread, so this method can run
            ' from a background thread, but the form's handle must already exist.
            BeginInvoke(Sub() comboPorts.DataSource = portnames)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdateFirmware.Click
        ' The button stays disabled for the whole update because UpdateFirmware pumps messages
        ' with DoEvents, and a second click could otherwise start a nested update.
        btnUpdateFirmware.Enabled = False
        Cursor = Cursors.WaitCursor
        Dim portname As String = comboPorts.Text       'first firmware update from a selected com port, then search the port again
        ' Without a selected version there is no firmware file name to build, so the cursor and
        ' button are restored and the port is never touched.
        If comboFirmware.Text = "" Then
            MsgBox(My.Resources.SelectFirmwareversion)
            Cursor = Cursors.Default
            btnUpdateFirmware.Enabled = True
            Exit Sub
        End If
        UpdateFirmware()
        Cursor = Cursors.Default
        btnUpdateFirmware.Enabled = True
    End Sub


    Private Sub UpdateFirmware()
        Dim portname As String = comboPorts.Text       'first firmware update from a selected com port, then search the port again
        ' Bytes 0 and 1 of ProductCode go into every frame, and replies must echo the same two
        ' bytes to be accepted.
        Dim prodCode() As Byte = BitConverter.GetBytes(ProductCode)
        Dim enterfirmware() As Byte = {&H55, prodCode(0), prodCode(1), 1, 3} 'command enter firmware 0x55
        Try
            ComPortOpen()
            ComPortWriteWithCrc(enterfirmware)

            ' Each of the three phases below gives up after about five seconds and carries on
            ' regardless, so a device that never reappears only shows up later, when the port is
            ' reopened or polled.
            Dim dtTimeStart As DateTime = Now

            ' wait until device is disconnected
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(200)
            Loop While IO.Ports.SerialPort.GetPortNames.Contains(portname) AndAlso DateDiff(DateInterval.Second, dtTimeStart, Now) <= 5

            ' wait until device is connected again
            dtTimeStart = Now
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(100)
            Loop While Not IO.Ports.SerialPort.GetPortNames.Contains(portname) AndAlso DateDiff(DateInterval.Second, dtTimeStart, Now) <= 5

            ' search HID device port and select the same as before
            dtTimeStart = Now
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                ' Each pass re-runs the dropdown handler; the loop ends once comboPorts.Text
                ' equals the port name saved before the reset, or on timeout.
                comboPorts_DropDown(Nothing, Nothing)
            Loop While comboPorts.Text <> portname AndAlso DateDiff(DateInterval.Second, dtTimeStart, Now) <= 5

            ' at least one port should be found
            ComPortOpen()

            ' With a 100 ms timeout per poll, the 201 polls give the device roughly twenty seconds
            ' to answer, while the bar and lblCounter count down from 200 to 0.
            tmrFirmwareUpdate.Interval = 100

            ProgressBar1.Maximum = 200

            For i = 0 To 200
                ProgressBar1.Value = 200 - i
                lblCounter.Text = ProgressBar1.Value.ToString

                ' Poll frame: the same header as the enter command but with final byte 1.
                ComPortWriteWithCrc(New Byte() {&H55, prodCode(0), prodCode(1), 1, 1})

                tmrFirmwareUpdate.Enabled = True
                ' The Tick handler disables the timer, so this loop ends after one interval or as
                ' soon as 11 reply bytes are buffered; fewer bytes simply mean another poll on the
                ' next iteration.
                Do
                    Threading.Thread.Sleep(0)
                    My.Application.DoEvents()
                Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead < 11
                tmrFirmwareUpdate.Enabled = False
                If comPort.BytesToRead >= 11 Then
                    Dim rdata(0 To comPort.BytesToRead - 1) As Byte
                    comPort.Read(rdata, 0, comPort.BytesToRead)
                    Dim ReadDataCrc() As Byte = CRC.fnCRC(rdata.ToList, 0, 8)
                    ' A valid reply starts 0x55, the two product code bytes, 5 and 0x81, with a
                    ' CRC in bytes 9 and 10; anything else reports bytes 1 and 2 as the
                    ' incompatible version and jumps to the shared cleanup below the Catch.
                    If rdata(0) = &H55 And rdata(1) = prodCode(0) And rdata(2) = prodCode(1) And rdata(3) = 5 And
                            rdata(4) = &H81 And rdata(9) = ReadDataCrc(0) And rdata(10) = ReadDataCrc(1) Then

                    Else
                        MsgBox($"{My.Resources.FirmwareFail}{vbNewLine}{My.Resources.IncompatibleFirmware} - {rdata(1)}.{rdata(2)}")
                        Exit Try
                    End If
                    'open firmware file
                    Dim fwbin2() As Byte = IO.File.ReadAllBytes($"{My.Application.Info.DirectoryPath}\Products\{ProductCode}\p{ProductCode}_v{comboFirmware.Text}.xhc")
                    Dim fwbin(0 To fwbin2.Length - 1) As Byte
                    Array.ConstrainedCopy(fwbin2, 0, fwbin, 0, fwbin.Length)

                    '.Length must be dividable by 32
                    If fwbin.Length Mod 32 > 0 Then
                        Dim strt As Integer = fwbin.Length
                        ReDim Preserve fwbin((fwbin.Length \ &H20 + 1) * 32 - 1)
                        For idx As Integer = strt To fwbin.Length - 1
                            fwbin(idx) = &HFF
                        Next
                    End If

                    Dim binFWversion = BitConverter.ToInt16(fwbin, 75)
                    Dim binFWoffset As Integer = BitConverter.ToInt32(fwbin, 77)


                    '------------- prepare for writing firmware -------------------------------------------------
                    ProgressBar1.Value = 0
                    ' One step per 32-byte block plus one, so for 128 bytes the maximum is 5 while
                    ' the loop adds only 4.
                    ProgressBar1.Maximum = fwbin.Length \ 32 + 1

                    ' devices that are in bootloader here are not erased, they have a deafult value of 0xFFFF
                    Dim segPage As Integer = &H7F80
                    ' Each block gets up to three seconds for its acknowledgement.
                    tmrFirmwareUpdate.Interval = 3000

                    For j As Integer = 0 To fwbin.Length - 1 Step 32

                        ' Clearing stale input first makes BytesToRead count only the reply to
                        ' this block.
                        comPort.DiscardInBuffer()
                        ProgressBar1.Value += 1
                        ' The packet is built in steps: five header bytes, four address bytes, 32
                        ' data bytes and a two-byte CRC, 43 bytes in all.
                        Dim downloadFirmwarePacket() As Byte = {&H55, prodCode(0), prodCode(1), &H25, 2}
                        Array.Resize(downloadFirmwarePacket, downloadFirmwarePacket.Length + 4)
                        If segPage < &H8000 Then
                            For idx As Integer = 0 To 3
                                downloadFirmwarePacket(downloadFirmwarePacket.Length - 4 + idx) = &HFF
                            Next
                        Else
                            BitConverter.GetBytes(segPage).CopyTo(downloadFirmwarePacket, downloadFirmwarePacket.Length - 4)
                        End If

                        Array.Resize(downloadFirmwarePacket, downloadFirmwarePacket.Length + 32)
                        For idx As Integer = 0 To 31
                            ' Since fwbin was padded to a multiple of 32 and j steps by 32, this
                            ' test holds for every byte of every block.
                            If j + idx < fwbin.Length Then
                                downloadFirmwarePacket(downloadFirmwarePacket.Length - 32 + idx) = fwbin(j + idx)
                            End If
                        Next
                        ' The CRC call is given start index 1, leaving the leading 0x55 out, and
                        ' its two result bytes are appended in the order returned.
                        ReadDataCrc = CRC.fnCRC(downloadFirmwarePacket.ToList, 1, downloadFirmwarePacket.Length - 1)
                        Array.Resize(downloadFirmwarePacket, downloadFirmwarePacket.Length + 2)
                        downloadFirmwarePacket(downloadFirmwarePacket.Length - 2) = ReadDataCrc(0)
                        downloadFirmwarePacket(downloadFirmwarePacket.Length - 1) = ReadDataCrc(1)

                        lblCounter.Text = ProgressBar1.Value.ToString
                        comPort.Write(downloadFirmwarePacket, 0, downloadFirmwarePacket.Length)

                        tmrFirmwareUpdate.Enabled = True
                        Do
                            My.Application.DoEvents()
                            Dim bytesWaiting As Integer = comPort.BytesToRead
                        Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead < 8
                        tmrFirmwareUpdate.Enabled = False
                        ' The whole buffer is read, so a reply longer than 8 bytes fails the
                        ' exact-length test below.
                        Dim rdataBlock(0 To comPort.BytesToRead - 1) As Byte
                        comPort.Read(rdataBlock, 0, comPort.BytesToRead)
                        ReadDataCrc = CRC.fnCRC(rdataBlock.ToList, 0, rdataBlock.Length - 3)
                        ' The acknowledgement must be exactly 8 bytes: 0x55, product code, 2,
                        ' 0x82, status 0 and the CRC. Otherwise the block's byte offset j and a
                        ' hex dump of the reply are shown and the update stops.
                        If (rdataBlock.Length = 8) And (rdataBlock(0) = &H55) And rdataBlock(1) = prodCode(0) And rdataBlock(2) = prodCode(1) And rdataBlock(3) = 2 And rdataBlock(4) = &H82 And
                                    rdataBlock(5) = &H0 And rdataBlock(6) = ReadDataCrc(0) And rdataBlock(7) = ReadDataCrc(1) Then
                        Else
                            MsgBox($"{My.Resources.FirmwareFail}{vbNewLine}{My.Resources.IncorrectResponseDataBlock} {j}.{vbNewLine}{Join(Array.ConvertAll(rdataBlock, Function(x) Hex(x).ToString), ", ")}")
                            Exit Try
                        End If
                        segPage += 16
                    Next

                    ' All blocks were acknowledged, so the port is released and
                    ' disableUsbNotification is held True only while the reset countdown dialog is
                    ' open; it is cleared afterwards whatever the dialog result.
                    ClosePortDependFromConnectButton()
                    disableUsbNotification = True

                    Dim counterDialog As New DialogCounter(My.Resources.Warning, My.Resources.WaitForReset, 20)
                    counterDialog.ShowDialog()
                    ' OK reconnects through the connect button handler; Cancel only tells the user
                    ' to reconnect by hand.
                    If counterDialog.DialogResult = DialogResult.OK Then
                        btnConnectToDevice_Click(Nothing, Nothing)
                        MsgBox(My.Resources.FirmwareSuccess)
                    ElseIf counterDialog.DialogResult = DialogResult.Cancel Then
                        MsgBox($"{My.Resources.FirmwareDoneNotResetted}{vbNewLine}{My.Resources.ReconnectReader}")
                    End If
                    disableUsbNotification = False

                    ProgressBar1.Value = 0
                    ' Leaving here skips the disconnect and port close below, which apply only to
                    ' failed, rejected or unanswered updates.
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)

        End Try
        ' This is reached after an exception, a rejected reply, or when all 201 polls went unanswered.
        DisplayConnectionState(False)
        If comPort.IsOpen Then comPort.Close()
    End Sub

    ''' <summary>
    ''' Fires once per enabled interval and disables the timer; the waiting loops treat a disabled
    ''' timer as their timeout.
    ''' </summary>
    Private Sub tmrFirmwareUpdate_Tick(sender As Object, e As EventArgs) Handles tmrFirmwareUpdate.Tick
        tmrFirmwareUpdate.Enabled = False
    End Sub

    Private Sub TrackBarGreen_onValueChanged(sender As Object, newValue As Integer) Handles TrackBarGreen.onValueChanged
        ' Slider values are scaled by 5 for the colour channel and by 2 for the percentage, so 50
        ' gives 250 and 100%; values above 51 would push the channel past 255, which
        ' Color.FromArgb rejects.
        lblGreen.BackColor = Color.FromArgb(0, newValue * 5, 0)
        lblGreen.Text = String.Format("{0}%", newValue * 2)
        ' With the orange option the preview mixes the red and green sliders, with blue fixed at
        ' 0.
        If Options.OrangeBacklight Then
            lblBackColor.BackColor = Color.FromArgb(TrackBarRed.Value * 5, TrackBarGreen.Value * 5, 0)
        End If
    End Sub

    Private Sub TrackBarBlue_onValueChanged(sender As Object, newValue As Integer) Handles TrackBarBlue.onValueChanged
        lblBlue.BackColor = Color.FromArgb(0, 0, newValue * 5)
        lblBlue.Text = String.Format("{0}%", newValue * 2)
        If Options.BlueBacklight Then
            ' With the blue option the preview simply copies the blue swatch.
            lblBackColor.BackColor = lblBlue.BackColor
        End If
    End Sub

    Private Sub TrackBarRed_ValueChanged(sender As Object, newValue As Integer) Handles TrackBarRed.onValueChanged
        lblRed.BackColor = Color.FromArgb(newValue * 5, 0, 0)
        lblRed.Text = String.Format("{0}%", newValue * 2)
        If Options.OrangeBacklight Then
            lblBackColor.BackColor = Color.FromArgb(newValue * 5, TrackBarGreen.Value * 5, 0)
        End If
    End Sub

    Private Sub MaterialSlider1_onValueChanged(sender As Object, newValue As Integer) Handles SliderBuzzer.onValueChanged
        ' Each buzzer step is 10%, so 10 shows 100%.
        lblBuzzer.Text = String.Format("{0}%", newValue * 10)
    End Sub

    Private Sub checkChangePassword_CheckedChanged(sender As Object, e As EventArgs) Handles CheckChangePassword.CheckedChanged
        txtNewPassword.Enabled = CheckChangePassword.Checked
        txtConfirmPassword.Enabled = CheckChangePassword.Checked
    End Sub

    ''' <summary>
    ''' Blocking characters above code 255 keeps passwords to one byte per character; control keys
    ''' such as Backspace (8) still pass.
    ''' </summary>
    Private Sub txtNewPassword_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConfirmPassword.KeyPress, txtNewPassword.KeyPress
        'only single-byte characters allowed
        e.Handled = AscW(e.KeyChar) > 255
    End Sub

    Private Sub btnHideOldPassword_Click(sender As Object, e As EventArgs) Handles btnHideOldPassword.Click
        ' The new password box's mask decides the state for both boxes; vbNullChar turns masking
        ' off, and the icon then switches to the hide image.
        If txtNewPassword.PasswordChar = "*" Then
            txtNewPassword.PasswordChar = vbNullChar
            txtConfirmPassword.PasswordChar = vbNullChar
            btnHideOldPassword.BackgroundImage = My.Resources.Hide
        Else
            txtNewPassword.PasswordChar = "*"
            txtConfirmPassword.PasswordChar = "*"
            btnHideOldPassword.BackgroundImage = My.Resources.Show
        End If
    End Sub

    Private Sub ComboBoxMifare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMifare.SelectedIndexChanged
        ComboMifareMode.Visible = ComboBoxMifare.SelectedIndex = 1
    End Sub

    Private Sub ComboBox125KHz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox125KHz.SelectedIndexChanged

        ' Indices 1 and 2 preset the EM400 selection to 7 and 4; any other index leaves it as it
        ' is.
        If ComboBox125KHz.SelectedIndex = 1 Then
            ComboBoxEM400.SelectedIndex = 7
        End If
        If ComboBox125KHz.SelectedIndex = 2 Then
            ComboBoxEM400.SelectedIndex = 4
        End If

    End Sub

    Private Sub CheckBacklight_CheckedChanged(sender As Object, e As EventArgs)
        lblBackColor.Visible = CheckBacklight.Checked
    End Sub

    ''' <summary>
    ''' Marks the wheel event handled while the list is closed, so scrolling cannot change the
    ''' selection; with the list open the wheel works normally. e must be the HandledMouseEventArgs
    ''' that WinForms supplies for MouseWheel, or the cast throws.
    ''' </summary>
    Private Sub ComboBox_MouseWheel(sender As Object, e As EventArgs)
        Dim box = DirectCast(sender, ComboBox)
        If Not box.DroppedDown Then DirectCast(e, HandledMouseEventArgs).Handled = True
    End Sub

    Private Sub btnGetBLEConfig_Click(sender As Object, e As EventArgs) Handles btnGetBLEConfig.Click
        ' Connects first if the connect button still shows its connect caption, so the command
        ' goes out on an open port.
        If btnConnectToDevice.Text = connectToDeviceText Then btnConnectToDevice_Click(sender, e)
        Try
            ' The request frame is 0x56, the four address bytes, 1 and command 9, then a CRC from
            ' index 1 to the end, nine bytes in total.
            Dim command_prefix As New List(Of Byte) From {&H56}                                                     'notify standard frame initiator 0x56
            command_prefix.AddRange(DeviceAddress)
            command_prefix.Add(1)
            command_prefix.Add(9)
            command_prefix.AddRange(CRC.fnCRC(command_prefix, 1, 6))
            comPort.DiscardInBuffer()
            comPort.Write(command_prefix.ToArray, 0, command_prefix.Count)

            tmrFirmwareUpdate.Interval = 500
            tmrFirmwareUpdate.Enabled = True
            Do
                Threading.Thread.Sleep(0)
                My.Application.DoEvents()
            Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead <= 10
            tmrFirmwareUpdate.Enabled = False

            ' rdata holds 13 bytes: the first 11 read now and the two CRC bytes read after a
            ' second wait.
            Dim rdata(0 To 12) As Byte

            If comPort.BytesToRead > 10 Then
                comPort.Read(rdata, 0, 11)
                If BitConverter.ToUInt32(rdata, 1) <> BitConverter.ToUInt32(DeviceAddress, 0) Then
                    MsgBox(My.Resources.AddressMismatch)
                    Exit Sub
                End If
                ' Status 3 is treated as an error whose two codes are in bytes 7 and 8.
                If rdata(5) = &H3 Then       'response code error
                    MsgBox($"{My.Resources.ErrorInResponse} {rdata(7)}, {rdata(8)}.")
                    Exit Sub
                End If
            Else
                If comPort.BytesToRead > 0 Then
                    MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}.")
                Else
                    MsgBox($"{My.Resources.NoResponseDevice}.")
                End If
                Exit Sub
            End If


            ' The second wait reuses the 500 ms interval and needs two more bytes for the CRC.
            tmrFirmwareUpdate.Enabled = True
            Do
                Threading.Thread.Sleep(0)
                My.Application.DoEvents()
            Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead <= 1
            tmrFirmwareUpdate.Enabled = False


            If comPort.BytesToRead > 1 Then
                comPort.Read(rdata, 11, 2)
                Dim rdata_crc As UInt16 = BitConverter.ToUInt16(rdata, 11)
                ' The UInt16 from bytes 11 and 12 must match the CRC computed from index 1 onward
                ' over the first eleven bytes.
                If rdata_crc <> BitConverter.ToUInt16(CRC.fnCRC(rdata.ToList, 1, 10), 0) Then
                    MsgBox($"{My.Resources.ErrorInResponse} - CRC.")
                    Exit Sub
                End If
                ' Byte 7 indexes ComboBLE's items to name the power level, so a value beyond its
                ' item count throws into the Catch; bytes 8 to 10 form the BLE firmware version.
                MsgBox($"BLE:{vbNewLine}{My.Resources.BluetoothPower}: {ComboBLE.Items(rdata(7))}{vbNewLine}{My.Resources.Firmware} {rdata(8)}.{rdata(9)}.{rdata(10)}")
            Else
                ' The count shown adds the 11 bytes already consumed.
                MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead + 11}.")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    Private Sub btnResetBle_Click(sender As Object, e As EventArgs) Handles btnResetBle.Click
        If MsgBox($"{My.Resources.ResetBLEQuestion1}{vbNewLine}{My.Resources.ResetBLEQuestion2}.", vbYesNo) = vbYes Then
            Try
                If btnConnectToDevice.Text = connectToDeviceText Then btnConnectToDevice_Click(sender, e)
                Dim command_prefix As New List(Of Byte) From {&H56}                                                         'notify standard frame initiator 0x56
                command_prefix.AddRange(DeviceAddress)
                command_prefix.Add(1)
                ' Same frame layout as the BLE query but with command 7, and the reply may take up
                ' to three seconds.
                command_prefix.Add(7)
                command_prefix.AddRange(CRC.fnCRC(command_prefix, 1, 6))
                comPort.DiscardInBuffer()
                comPort.Write(command_prefix.ToArray, 0, command_prefix.Count)

                tmrFirmwareUpdate.Interval = 3000
                tmrFirmwareUpdate.Enabled = True
                Do
                    Threading.Thread.Sleep(0)
                    My.Application.DoEvents()
                Loop While tmrFirmwareUpdate.Enabled = True AndAlso comPort.BytesToRead <= 10
                tmrFirmwareUpdate.Enabled = False
                ' The reply is 11 bytes: the address echo in bytes 1 to 4, the status in byte 7 (0
                ' means success) and a CRC computed from index 1 onward in bytes 9 and 10.
                If comPort.BytesToRead > 10 Then
                    Dim rdata(0 To 10) As Byte
                    comPort.Read(rdata, 0, 11)
                    If BitConverter.ToUInt32(rdata, 1) <> BitConverter.ToUInt32(DeviceAddress, 0) Then
                        MsgBox(My.Resources.AddressMismatch)
                        Exit Sub
                    End If
                    Dim rdata_crc As UInt16 = BitConverter.ToUInt16(rdata, 9)
                    If rdata_crc <> BitConverter.ToUInt16(CRC.fnCRC(rdata.ToList, 1, 8), 0) Then
                        MsgBox($"{My.Resources.ErrorInResponse} - CRC")
                        Exit Sub
                    End If
                    If rdata(7) <> &H0 Then
                        MsgBox($"{My.Resources.ErrorInResponse} {rdata(7)}.")
                        Exit Sub
                    End If
                Else
                    If comPort.BytesToRead > 0 Then
                        MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}.")
                    Else
                        MsgBox($"{My.Resources.NoResponseDevice}")
                    End If
                    Exit Sub
                End If
                MsgBox($"{My.Resources.BLEResetDone}.")
            Catch ex As IO.IOException 'when the Device disconnects somehow
                System.Threading.Thread.Sleep(1000)
                ComPortIoExcetionReopen(sender, e)

            Catch ex As Exception
                MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            End Try
        End If
    End Sub

End Class
