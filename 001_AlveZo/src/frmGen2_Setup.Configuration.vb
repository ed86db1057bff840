Imports System.IO
Imports System.IO.Ports
Imports AlveZo.CRC
Imports AlveZo.Gen2Diversification

Partial Public Class frmGen2_Setup
    Inherits System.Windows.Forms.Form

#Region "Configuration"
    Private Sub ButtonLoadFromDevice_Click(sender As Object, e As EventArgs) Handles btnReadFromReader.Click
        ' While the button still shows the connect text, the device is not connected, so a
        ' connection is made before reading.
        If btnConnectToDevice.Text = connectToDeviceText Then
            btnConnectToDevice_Click(sender, e)
        End If

        Try
            ' Five 32-byte blocks fill bytes 0 to 159 of this 384-byte image. The rest stays zero.
            Dim data As Byte() = New Byte(383) {}
            For j As Byte = 0 To 4
                ' Request frame: 0x56, the device address, 2, 3, then the block number, followed
                ' by a CRC taken from index 1 to 7, which skips the leading 0x56.
                Dim bytes As New List(Of Byte) From {&H56}
                bytes.AddRange(DeviceAddress)
                bytes.Add(&H2)
                bytes.Add(&H3)
                bytes.Add(j)
                bytes.AddRange(fnCRC(bytes, 1, 7))
                ' Stale input is dropped so that old bytes are not read as this block's reply.
                comPort.DiscardInBuffer()
                comPort.Write(bytes.ToArray, 0, bytes.Count)
                ' Waits up to 500 ms while DoEvents keeps the UI alive. The loop ends once more
                ' than 10 bytes are waiting or tmrFirmwareUpdate is no longer enabled.
                tmrFirmwareUpdate.Interval = 500
                tmrFirmwareUpdate.Enabled = True
                Do
                    Threading.Thread.Sleep(0)
                    My.Application.DoEvents()
                Loop While tmrFirmwareUpdate.Enabled AndAlso comPort.BytesToRead <= 10
                tmrFirmwareUpdate.Enabled = False

                ' The reply is held as an 11-byte header followed by 31 more bytes, 42 in all.
                Dim response As Byte() = New Byte(41) {}
                If comPort.BytesToRead > 10 Then
                    comPort.Read(response, 0, 11)
                    ' Bytes 1 to 4 of the reply must match the device address, compared as 4-byte
                    ' integers.
                    If BitConverter.ToUInt32(response, 1) <> BitConverter.ToUInt32(DeviceAddress, 0) Then
                        MsgBox(My.Resources.SerialMissmatch)
                        Return
                    ElseIf response(5) = &H3 Then
                        MsgBox($"{My.Resources.ErrorInResponse} {response(7)}, {response(8)}, block {j}")
                        Return
                    End If
                ElseIf comPort.BytesToRead > 0 Then
                    MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}, block {j}.")
                    Return
                Else
                    MsgBox($"{My.Resources.NoResponseDevice} block {j}")
                    Return
                End If

                ' Second wait, reusing the 500 ms interval, for the remaining 31 bytes of the
                ' block.
                tmrFirmwareUpdate.Enabled = True
                Do
                    Threading.Thread.Sleep(0)
                    My.Application.DoEvents()
                Loop While tmrFirmwareUpdate.Enabled AndAlso comPort.BytesToRead <= 30
                tmrFirmwareUpdate.Enabled = False
                If comPort.BytesToRead > 30 Then
                    ' Fills indexes 11 to 41, right after the header.
                    comPort.Read(response, 11, 31)
                    ' The last two bytes hold the CRC of indexes 1 to 39, so any corrupted byte
                    ' stops the whole read.
                    Dim crcReaded = BitConverter.ToUInt16(response, 40)
                    Dim crcCalculated = BitConverter.ToUInt16(fnCRC(response.ToList, 1, 39), 0)
                    If crcReaded <> crcCalculated Then
                        MsgBox($"{My.Resources.ErrorInResponse} - CRC block {j}.")
                        Return
                    End If

                    ' The 32 data bytes sit at reply indexes 8 to 39. Block j lands at j * 32 in
                    ' the image, so block 2 starts at byte 64.
                    Buffer.BlockCopy(response, 8, data, j * 32, 32)
                Else
                    MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead + 11} {My.Resources.bytes}, block {j}.")
                    Return
                End If

            Next

            ' LoadSetting first shows the settings for review; the controls change only if that
            ' dialog returns OK.
            If LoadSetting(data, True) Then
                MsgBox(My.Resources.ConfigLoaded)
            End If

        Catch ex As Exception
            MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

    Private Sub btnCreateConfigCard_Click(sender As Object, e As EventArgs) Handles btnCreateConfigCard.Click
        Try
            ' Invalid form values stop the card from being written before any password is asked
            ' for.
            If Not CheckConfigValues() Then
                Return
            End If
            Dim changePasswordGen2Card = New ChangePasswordGen2Card()
            changePasswordGen2Card.ShowDialog(Me)
            ' Closing the password dialog without OK cancels the card.
            If changePasswordGen2Card.DialogResult <> DialogResult.OK Then
                Return
            End If

            ' The button stays disabled under a wait cursor while the card is written. The inner
            ' Try makes sure a failed write still restores both.
            btnCreateConfigCard.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            ' Passwords travel as hex text of their ASCII bytes: "AB" becomes "41-42" from
            ' BitConverter, then "4142" once the dashes are removed.
            Dim CurrentPass As String = Replace(BitConverter.ToString(System.Text.Encoding.ASCII.GetBytes(changePasswordGen2Card.txtPassword.Text)), "-", "")
            Dim NewPass As String
            If (changePasswordGen2Card.chkChangePassword.Checked) Then
                NewPass = Replace(BitConverter.ToString(System.Text.Encoding.ASCII.GetBytes(changePasswordGen2Card.txtNewPassword.Text)), "-", "")
            Else
                ' Without a password change, the current password is also sent as the new one.
                NewPass = CurrentPass
            End If
            Try
                If WriteConfigCard(CurrentPass, NewPass) Then
                    MessageBox.Show(My.Resources.CardCreated, gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: " & ex.Message, gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            Me.Cursor = Cursors.Default
            btnCreateConfigCard.Enabled = True
        Catch ex As Exception
            MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    Private Sub btnEraseConfigCard_Click(sender As Object, e As EventArgs) Handles btnEraseConfigCard.Click
        ' The card is erased only after the user confirms the warning with Yes.
        If MessageBox.Show(My.Resources.FormatCardWarning, btnEraseConfigCard.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            btnEraseConfigCard.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            EraseCard()

            Me.Cursor = Cursors.Default
            btnEraseConfigCard.Enabled = True
        End If
    End Sub

    Private Sub btnExportConfig_Click(sender As Object, e As EventArgs) Handles btnExportConfig.Click
        Try
            ' The same value check as card creation runs before a file is chosen.
            If Not CheckConfigValues() Then
                Return
            End If

            Dim export As New SaveFileDialog With {
                .InitialDirectory = EncryptDir,
                .Filter = $"Export file|*.{ReaderSettingsFileExtension}",
                .Title = btnExportConfig.Text,
                .DefaultExt = ReaderSettingsFileExtension
            }

            If export.ShowDialog <> DialogResult.OK Then
                Return
            End If

            Dim sExportFilePassword = InputBox($"Enter export file protection password.{vbNewLine}Pasword can be up to 32 characters.{vbNewLine}", btnExportConfig.Text)
            ' Each UTF-16 character takes two bytes. ReDim Preserve cuts or zero-pads the bytes to
            ' 32, so the first 8 characters form the key and the next 8 the IV; later characters
            ' are dropped.
            Dim Password32 As Byte() = System.Text.Encoding.Unicode.GetBytes(sExportFilePassword)
            ReDim Preserve Password32(31)
            Dim Key As Byte() = New Byte(15) {}
            Dim IV As Byte() = New Byte(15) {}
            Buffer.BlockCopy(Password32, 0, Key, 0, 16)
            Buffer.BlockCopy(Password32, 16, IV, 0, 16)

            Dim tmpDataBytes As Byte()
            tmpDataBytes = makeSettingsArray()

            Dim Encrytpt As List(Of Byte) = New List(Of Byte)

            ' File layout: the encrypted settings, then a 2-byte CRC of the plain 384-byte image.
            ' The import code reads the file back in this layout.
            Encrytpt.AddRange(AESEncrypt(Key, IV, tmpDataBytes))
            ' The CRC covers the unencrypted bytes, so a wrong password on import shows up as a
            ' CRC mismatch.
            Encrytpt.AddRange(fnCRC(tmpDataBytes, 0, tmpDataBytes.Count - 1))

            File.WriteAllBytes(export.FileName, Encrytpt.ToArray)

            MessageBox.Show("Export OK!", btnExportConfig.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

            MessageBox.Show($"Export failed!{vbNewLine}{vbNewLine}{ex.Message}", btnExportConfig.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnImportEncryption_Click(sender As Object, e As EventArgs) Handles btnImportConfig.Click
        Try
            Dim import As New OpenFileDialog() With {
                .InitialDirectory = EncryptDir,
                .Filter = $"Import file|*.{ReaderSettingsFileExtension}",
                .Title = btnImportConfig.Text
            }
            If import.ShowDialog <> DialogResult.OK Then
                Return
            End If

            Dim sImportFilePassword = InputBox("Enter import file protection password.", btnImportConfig.Text)
            Dim Password32 As Byte() = System.Text.Encoding.Unicode.GetBytes(sImportFilePassword)
            ReDim Preserve Password32(31)
            Dim Key As Byte() = New Byte(15) {}
            Dim IV As Byte() = New Byte(15) {}
            Buffer.BlockCopy(Password32, 0, Key, 0, 16)
            Buffer.BlockCopy(Password32, 16, IV, 0, 16)

            Dim allEncrytptedBytes As Byte() = File.ReadAllBytes(import.FileName)

            Dim dataBytes As Byte() = New Byte(383) {}

            ' The first 384 bytes are taken as ciphertext and the CRC is read at offset 384. A
            ' shorter file throws and ends in the generic import error.
            Buffer.BlockCopy(allEncrytptedBytes, 0, dataBytes, 0, 384)
            dataBytes = AESDecrypt(Key, IV, dataBytes)
            ' A wrong key decrypts to different bytes whose CRC fails, which is why a mismatch is
            ' reported as an incorrect password.
            If BitConverter.ToInt16(allEncrytptedBytes, 384) <> BitConverter.ToInt16(fnCRC(dataBytes, 0, 383), 0) Then
                MessageBox.Show("Incorrect password!", btnImportConfig.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' Imported settings are also shown for review before the controls change.
            If LoadSetting(dataBytes, True) Then
                MessageBox.Show("Configuration is imported.", btnImportConfig.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Import error.", btnImportConfig.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Public Function LoadSetting(ByRef SettingList As Byte(), ShowFirst As Boolean) As Boolean
        ' When ShowFirst is set, the user previews the image and can reject it, in which case
        ' nothing is applied.
        If ShowFirst Then
            Dim _Settings = New frmShowSettings(Me, SettingList)
            _Settings.ShowDialog()
            If _Settings.DialogResult <> DialogResult.OK Then
                Return False
            End If
        End If

        ComboBoxMifare.SelectedIndex = SettingList(1)
        ComboBox125KHz.SelectedIndex = SettingList(2)
        ' This reverses the scaling in makeSettingsArray: colours are stored ×5 and the buzzer
        ' ×25, so 225 gives slider 45 and 250 gives buzzer 10.
        TrackBarRed.Value = SettingList(3) \ 5
        TrackBarGreen.Value = SettingList(4) \ 5
        SliderBuzzer.Value = SettingList(5) \ 25
        CheckBacklight.Checked = (SettingList(6) And 1) = 1
        ' When the 125 kHz combo is at index 2, the second copy in byte 8 is used; otherwise byte
        ' 7. makeSettingsArray writes the same value to both.
        ComboBoxEM400.SelectedIndex = If(ComboBox125KHz.SelectedIndex = 2, SettingList(8), SettingList(7))
        TrackBarBlue.Value = SettingList(16) \ 5
        ComboBLE.SelectedIndex = SettingList(17)

        ' These two combos are set by value, not index, matching how makeSettingsArray stores
        ' them.
        ComboMifareMode.SelectedValue = SettingList(21)
        ComboBoxPINLength.SelectedValue = SettingList(67)
        CheckBoxBuzzer.Checked = (SettingList(68) And 1) = 1
        Return True
    End Function

    Public Function makeSettingsArray() As Byte()
        ' Builds the same 384-byte layout that LoadSetting reads. Any byte not set here stays
        ' zero.
        Dim tmpDataBytes(383) As Byte

        tmpDataBytes(0) = &H2
        tmpDataBytes(1) = ComboBoxMifare.SelectedIndex
        tmpDataBytes(2) = ComboBox125KHz.SelectedIndex
        ' The scaled value must fit a byte, so slider values up to 51 work (51 × 5 = 255). Larger
        ' values make the Byte conversion overflow.
        tmpDataBytes(3) = TrackBarRed.Value * 5
        tmpDataBytes(4) = TrackBarGreen.Value * 5
        tmpDataBytes(5) = SliderBuzzer.Value * 25
        tmpDataBytes(6) = If(CheckBacklight.Checked, 1, 0)
        tmpDataBytes(7) = ComboBoxEM400.SelectedIndex
        tmpDataBytes(8) = ComboBoxEM400.SelectedIndex

        Dim AccessPassordBytes As Byte()
        If CheckChangePassword.Checked Then
            AccessPassordBytes = System.Text.Encoding.ASCII.GetBytes(txtNewPassword.Text)
        Else
            AccessPassordBytes = System.Text.Encoding.ASCII.GetBytes(txtPassword.Text)
        End If
        ' Exactly six password bytes go to indexes 9 to 14. The password must give at least six
        ' ASCII bytes or BlockCopy throws; characters after the sixth are not stored.
        Buffer.BlockCopy(AccessPassordBytes, 0, tmpDataBytes, 9, 6)

        tmpDataBytes(15) = &H0
        tmpDataBytes(16) = TrackBarBlue.Value * 5
        tmpDataBytes(17) = ComboBLE.SelectedIndex
        tmpDataBytes(21) = ComboMifareMode.SelectedValue

        ' These bytes are fixed values and do not depend on the form.
        tmpDataBytes(22) = &H52
        tmpDataBytes(23) = 10
        tmpDataBytes(24) = 92

        tmpDataBytes(32) = &H2
        tmpDataBytes(33) = 0
        Buffer.BlockCopy(New Byte() {228, 30, 10}, 0, tmpDataBytes, 34, 3)

        tmpDataBytes(37) = 0
        tmpDataBytes(38) = 0
        tmpDataBytes(39) = 0
        tmpDataBytes(41) = 0

        tmpDataBytes(64) = &H22 'Wiegand format 34

        ' The default format is replaced only when the WiegandEWS row exists and the first comma
        ' field of its Data is one of CardWiegandList's values. For example, Data "26,..." gives
        ' 26 if 26 is listed.
        Dim tmpFindResult As DataRow = gdtWiegand.Rows.Find(WiegandEWS)
        If Not (tmpFindResult Is Nothing) Then

            Dim SettingsBytes As Integer = Split(tmpFindResult("Data").ToString(), ",")(0)

            If CardWiegandList.FindIndex(Function(iter As KeyValuePair(Of String, Byte)) iter.Value = SettingsBytes) >= 0 Then

                tmpDataBytes(64) = SettingsBytes
            End If
        End If
        ' Byte 65 always mirrors byte 64.
        tmpDataBytes(65) = tmpDataBytes(64)

        ' Keypad mode: 2 when AccessMode is 6, 1 for any other mode, 0 when the reader has no
        ' keypad.
        If Options.Keypad Then
            If AccessMode = 6 Then
                tmpDataBytes(66) = 2
            Else
                tmpDataBytes(66) = 1
            End If

        Else
            tmpDataBytes(66) = 0
        End If
        tmpDataBytes(67) = ComboBoxPINLength.SelectedValue
        tmpDataBytes(68) = If(CheckBoxBuzzer.Checked, 1, 0)

        tmpDataBytes(69) = 0
        tmpDataBytes(70) = 0

        tmpDataBytes(71) = 1 'Convert to HID Prox

        ' Byte 71 stays 1 unless a MifareConversion system row exists with Value1 false. A missing
        ' row keeps 1.
        Dim MifareConversionData As DataRow = gdtSistem.Select("Parameter = 'MifareConversion'").FirstOrDefault
        If Not IsNothing(MifareConversionData) AndAlso CBool(MifareConversionData("Value1")) = False Then
            tmpDataBytes(71) = 0
        End If

        Dim DeviceNameBytes As Byte() = System.Text.Encoding.ASCII.GetBytes("MTPAD")
        ' The name is zero-padded to 16 bytes and fills indexes 128 to 143.
        ReDim Preserve DeviceNameBytes(15)
        Buffer.BlockCopy(DeviceNameBytes, 0, tmpDataBytes, 128, 16)
        tmpDataBytes(144) = &H81

        'Custom encryption
        If (CInt(ComboMifareMode.SelectedValue) = 2) Then
            Buffer.BlockCopy(CustomEncryption.bAppKey, 0, tmpDataBytes, 192, 16)
            Buffer.BlockCopy(CustomEncryption.bAppID, 0, tmpDataBytes, 208, 3)
            tmpDataBytes(211) = CustomEncryption.FileID
            tmpDataBytes(212) = CustomEncryption.KeyNumber
            tmpDataBytes(213) = 0

            tmpDataBytes(214) = CustomEncryption.Offset
            tmpDataBytes(215) = CustomEncryption.Length
            tmpDataBytes(216) = CustomEncryption.DataEncryption
            tmpDataBytes(217) = CustomEncryption.KeyType

        End If

        Return tmpDataBytes
    End Function

    Private Sub SetDefaults()
        ' Each frequency combo gets index 1 when the reader option is present, otherwise 0.
        ComboBoxMifare.SelectedIndex = If(Options.MHz13, 1, 0)
        ComboBox125KHz.SelectedIndex = If(Options.KHz125, 1, 0)
        ' Defaults are slider positions, so blue 45 is stored as 225 and buzzer 10 as 250.
        TrackBarBlue.Value = 45
        TrackBarRed.Value = 45
        TrackBarGreen.Value = 37

        SliderBuzzer.Value = 10
        CheckBacklight.Checked = True
        ComboBoxEM400.SelectedIndex = 7

        CheckChangePassword.Checked = False
        txtNewPassword.Clear()
        txtConfirmPassword.Clear()

        ComboMifareMode.SelectedValue = CByte(0)
        ComboBLE.SelectedIndex = 0

        ComboBoxPINLength.SelectedIndex = 0
        CheckBoxBuzzer.Checked = True

    End Sub

#End Region

    Public Sub DisplayConnectionState(connected As Boolean)
        If connected Then
            lblConnectionStatus.Text = "Connected"
            lblConnectionStatus.BackColor = Color.Green
        Else
            lblConnectionStatus.Text = "Disconnected"
            lblConnectionStatus.BackColor = Color.Red
        End If
    End Sub

    Private Function ComPortOpen() As Boolean

        ' With no port chosen, no open is attempted.
        If String.IsNullOrEmpty(comboPorts.Text) Then
            Return False
        End If
        ' SerialPort refuses a new PortName while open, so the old port is closed before renaming.
        ' Close errors are ignored.
        If comboPorts.Text <> comPort.PortName Then
            If comPort.IsOpen Then
                Try
                    DisplayConnectionState(False)
                    comPort.DiscardOutBuffer()
                    comPort.DiscardInBuffer()
                    comPort.Close()
                Catch ex As Exception

                End Try
            End If
            comPort.PortName = comboPorts.Text

        End If

        ' Up to six open attempts, 100 ms apart, with a beep on each failure. The result is
        ' whether the port ended up open.
        For i As Integer = 0 To 5

            If Not comPort.IsOpen Then
                Try
                    comPort.Open()
                Catch ex As Exception
                    Beep()
                End Try
            End If
            If comPort.IsOpen Then
                Exit For
            End If
            Threading.Thread.Sleep(100)
        Next
        Return comPort.IsOpen

    End Function

    Private Sub ComPortIoExcetionReopen(sender As Object, e As EventArgs)
        ' USB notifications are suppressed while the port is closed and the device resets. The
        ' flag is cleared on both the normal and the exception path.
        disableUsbNotification = True

        Cursor = Cursors.AppStarting
        Try
            ' Resetting the button text makes the next operation reconnect first.
            btnConnectToDevice.Text = connectToDeviceText
            If comPort.IsOpen Then
                Try
                    DisplayConnectionState(False)
                    comPort.DiscardInBuffer()
                    comPort.DiscardOutBuffer()
                    comPort.Close()
                Catch ex As Exception
                End Try
            End If
            Dim WaitFirmwareUpdate = New DialogCounter(My.Resources.Warning, My.Resources.WaitForReset, 9)

            WaitFirmwareUpdate.ShowDialog()

            ' OK from the countdown reconnects and reports success. Cancel tells the user to wait
            ' for the reader's beep instead.
            If WaitFirmwareUpdate.DialogResult = DialogResult.OK Then
                btnConnectToDevice_Click(sender, e)
                MsgBox(My.Resources.ReaderIsConfigured)
            ElseIf WaitFirmwareUpdate.DialogResult = DialogResult.Cancel Then
                MsgBox(My.Resources.ConfigNoReset & vbNewLine & My.Resources.WaitForBeep)
            End If
            disableUsbNotification = False
        Catch ex As Exception
            MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
        disableUsbNotification = False
        Cursor = Cursors.Default

    End Sub

    Private Sub ComPortWriteWithCrc(bytesToWrite As Byte())
        ' withCRC shares the caller's array until Array.Resize makes a new, longer one, so the
        ' caller's array keeps its length.
        Dim withCRC = bytesToWrite
        Dim crc As Byte()

        ' The CRC runs from index 1 to the last byte, skipping the leading frame byte, and is
        ' appended as crc(0) then crc(1).
        crc = fnCRC(withCRC.ToList, 1, withCRC.Length - 1)
        Array.Resize(withCRC, withCRC.Length + 2)
        withCRC(withCRC.Length - 2) = crc(0)
        withCRC(withCRC.Length - 1) = crc(1)
        comPort.DiscardInBuffer()
        comPort.Write(withCRC, 0, withCRC.Length)

    End Sub

    Private Sub ButtonWriteSerialNumber_Click(sender As Object, e As EventArgs)
        Try
            Dim serialNumber As String = ""
            If btnConnectToDevice.Text = connectToDeviceText Then
                btnConnectToDevice_Click(sender, e)
            End If

            ' Frame: 0x56, the device address, 5, 5, the serial bytes, then a CRC from index 1 to
            ' 10.
            Dim bytes As New List(Of Byte) From {&H56}
            bytes.AddRange(DeviceAddress)
            bytes.Add(&H5)
            bytes.Add(&H5)
            For Each serialByte As Byte In ConvertStringToSerialNumberBytes(serialNumber)
                bytes.Add(serialByte)
            Next
            bytes.AddRange(fnCRC(bytes, 1, 10))
            comPort.DiscardInBuffer()
            comPort.Write(bytes.ToArray, 0, bytes.Count)
            ' This command waits up to 1000 ms, twice the block-read wait.
            tmrFirmwareUpdate.Interval = 1000
            tmrFirmwareUpdate.Enabled = True
            Do
                Threading.Thread.Sleep(0)
                My.Application.DoEvents()
            Loop While tmrFirmwareUpdate.Enabled AndAlso comPort.BytesToRead <= 10
            tmrFirmwareUpdate.Enabled = False

            If comPort.BytesToRead > 10 Then
                Dim response As Byte() = New Byte(10) {}
                comPort.Read(response, 0, 11)
                ' The 11-byte reply carries its CRC at indexes 9 and 10, computed over indexes 1
                ' to 8.
                Dim crcReaded = BitConverter.ToUInt16(response, 9)
                If crcReaded <> BitConverter.ToUInt16(fnCRC(response.ToList, 1, 8), 0) Then
                    MsgBox($"{My.Resources.ErrorInResponse} - CRC.")
                    Return
                End If
                ' A nonzero byte 7 is an error code, shown together with byte 8.
                If response(7) <> 0 Then
                    MsgBox($"{My.Resources.ErrorInResponse} {response(7)}, {response(8)}")
                    Return
                End If
            Else
                If comPort.BytesToRead > 0 Then
                    MsgBox($"{My.Resources.IncompleteResponse} {comPort.BytesToRead} {My.Resources.bytes}.")
                    Return
                End If
                MsgBox($"{My.Resources.NoResponseDevice}")
                Return
            End If

            MsgBox(My.Resources.ReaderIsConfigured)
            ' After a successful write, the reader resets, so the port is closed and reopened
            ' through the countdown.
            ComPortIoExcetionReopen(sender, e)
        Catch ex As IOException
            ' An IOException is treated as the port dropping during the reset: after a 1 s pause,
            ' the same reopen sequence runs.
            Threading.Thread.Sleep(1000)
            ComPortIoExcetionReopen(sender, e)
        Catch ex As Exception
            MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

End Class
