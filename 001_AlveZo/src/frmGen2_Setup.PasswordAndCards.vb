' Changes the device password over a serial port, and writes or erases DESFire configuration cards
' through one of two USB reader paths. The password change builds a request frame that ends in a
' CRC and writes it to comPort. It then pumps the UI until a timer is disabled or enough reply
' bytes arrive, and checks the reply's CRC and status byte. Card writes and erases first ask
' modPROX_USB_XS for a COM port name: a non-empty name selects the message-exchange path,
' otherwise the USBReader library is used. Both write paths derive a CMAC from the card password,
' application ID, system identifier and card UID, then store a settings array carrying the new
' password in a 384-byte card file.
Imports System.Reflection

Imports DesktopReader
Imports DesktopReader.ConstantsUSB

Imports AlveZo.Gen2Diversification
Imports AlveZo.USB

Partial Public Class frmGen2_Setup
    Inherits System.Windows.Forms.Form

    Enum InterfaceModes As Byte
        OSDP = &H0
        WS4 = &H1
        Wiegand = &H2
    End Enum


    ''' <summary>
    ''' Filled by GetCardID. IsCard is the success flag, and the other fields are set only when it
    ''' is True. Size and Version are set only when details were requested and the properties read
    ''' succeeded.
    ''' </summary>
    Friend Structure CardIDDetails
        Dim IsCard As Boolean
        Dim IDString As String
        Dim IDBytes As Byte()
        Dim MifareType As Integer
        Dim Size As Integer
        Dim Version As String
    End Structure

    ''' <summary>
    ''' Both password boxes are checked first, and every problem is added to one message, so the
    ''' user sees all errors together. Nothing is sent until all checks pass and the port is open.
    ''' </summary>
    Private Sub ButtonChangePassword_Click(sender As Object, e As EventArgs) Handles ButtonChangePassword.Click
        Dim errStr As String = String.Empty

        Dim oldPassword() As Byte = New Byte(6) {}
        Dim newPassword() As Byte = New Byte(6) {}

        If Not String.IsNullOrWhiteSpace(TextBoxOldPassword.Text) Then
            oldPassword = System.Text.Encoding.ASCII.GetBytes(TextBoxOldPassword.Text)
        Else
            errStr = errStr & My.Resources.IncorrectPassword & Environment.NewLine
        End If

        If Not String.IsNullOrWhiteSpace(TextBoxNewPassword.Text) Then
            If (TextBoxNewPassword.Text = TextBoxConfirmNewPassword.Text) Then
                newPassword = System.Text.Encoding.ASCII.GetBytes(TextBoxNewPassword.Text)
            Else
                errStr = errStr & My.Resources.NewPasswordMismatch & Environment.NewLine
            End If
        Else
            errStr = errStr & My.Resources.IncorrectPassword & Environment.NewLine
        End If

        If errStr <> String.Empty Then
            MsgBox(errStr)

            Return
        End If

        ' The port is checked after validation, so invalid input never opens a send attempt.
        If ComPortOpen() = False Then
            MsgBox(My.Resources.ComPortClosed)

            Return
        End If

        Try

            ' Frame order: start byte, device address, the command byte &H12, then 6 and 0. The
            ' old and new password bytes follow, then four zero bytes, and finally the CRC that
            ' CRC.fnCRC returns for the bytes built so far.
            Dim writeBytes As New List(Of Byte) From {Protocol.StartByteApplicationMode}
            writeBytes.AddRange(DeviceAddress)

            writeBytes.Add(&H12)
            writeBytes.Add(6)

            writeBytes.Add(0)

            writeBytes.AddRange(oldPassword)
            writeBytes.AddRange(newPassword)
            writeBytes.AddRange(New Byte(3) {})
            writeBytes.AddRange(CRC.fnCRC(writeBytes, 1, 0))

            comPort.Write(writeBytes.ToArray, 0, writeBytes.Count)

            ' tmrFirmwareUpdate serves as the wait bound. The loop below calls DoEvents so the
            ' form stays responsive, and it exits once the timer is disabled or at least 11 bytes
            ' are buffered.
            tmrFirmwareUpdate.Interval = 1000
            tmrFirmwareUpdate.Enabled = True

            Do
                System.Threading.Thread.Sleep(0)

                My.Application.DoEvents()
            Loop While tmrFirmwareUpdate.Enabled AndAlso (comPort.BytesToRead <= 10)

            ' The timer is stopped here so it cannot fire after the reply has been handled.
            tmrFirmwareUpdate.Enabled = False
            ' A full reply is 11 bytes. Index 7 is the status, index 8 is reported with it, and
            ' indices 9–10 hold the CRC, read with BitConverter.
            If (comPort.BytesToRead >= 11) Then
                Dim arrResponse(10) As Byte
                comPort.Read(arrResponse, 0, 11)
                Dim receivedCrc As UInt16 = BitConverter.ToUInt16(arrResponse, 9)

                Dim response As List(Of Byte) = arrResponse.ToList

                ' The CRC is recomputed from the received bytes and compared with bytes 9–10. A
                ' mismatch stops processing before the status byte is trusted.
                If receivedCrc <> BitConverter.ToUInt16(CRC.fnCRC(response, 1, 8), 0) Then
                    MsgBox(My.Resources.ErrorInResponse & " - CRC.")

                    ClosePortDependFromConnectButton()

                    Return
                End If

                ' Any nonzero status counts as a failure, and bytes 7 and 8 are shown raw in the
                ' message.
                If arrResponse(7) <> 0 Then
                    MsgBox(My.Resources.ErrorInResponse & " " & arrResponse(7) & ", " & arrResponse(8) & "")

                    ClosePortDependFromConnectButton()

                    Return
                End If
            Else
                ' Fewer than 11 bytes is split into a partial reply (the count is shown) and no
                ' reply at all.
                If (comPort.BytesToRead > 0) Then
                    MsgBox(My.Resources.IncompleteResponse & " " & comPort.BytesToRead & " " & My.Resources.bytes)

                    ClosePortDependFromConnectButton()

                    Return
                Else
                    MsgBox(My.Resources.NoResponseDevice)

                    ClosePortDependFromConnectButton()

                    Return
                End If
            End If

            MsgBox(My.Resources.PasswordChanged)

        Catch ex As Exception
            ' The exception text is shown with the time and method name, then execution falls
            ' through to the port-closing call below.
            MsgBox(Now.TimeOfDay.ToString & " " & MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message())
        End Try

        ClosePortDependFromConnectButton()
    End Sub

    ''' <summary>
    ''' The port is closed only while the connect button's caption equals connectToDeviceText;
    ''' otherwise it stays open. Exceptions while closing are swallowed.
    ''' </summary>
    Private Sub ClosePortDependFromConnectButton()
        If btnConnectToDevice.Text = connectToDeviceText Then
            Try
                DisplayConnectionState(False)

                comPort.DiscardInBuffer()
                comPort.DiscardInBuffer()

                comPort.Close()

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' True only for the six listed values; any other number gives False.
    ''' </summary>
    Function HaveWiegand(ByVal RedBrX As Integer) As Boolean
        Return New Integer() {17, 18, 20, 21, 22, 24}.Contains(RedBrX)
    End Function

    ''' <summary>
    ''' Needs at least four '-' separated parts; blank parts become 0. Parts 0–2 pass through CByte,
    ''' so values above 255 raise an OverflowException.
    ''' </summary>
    Function ConvertStringToSerialNumberBytes(sn As String) As Byte()
        Dim arr() As String = sn.Split(CType("-", Char))
        Dim ints(3) As Integer

        For i = 0 To 3
            If Not String.IsNullOrWhiteSpace(arr(i)) Then
                ints(i) = CInt(arr(i))
            Else
                ints(i) = 0
            End If
        Next

        ' Byte 3 is part 0 shifted left one bit, ORed with bit 3 of part 1. For "1-0-0-300" that
        ' is (1<<1) Or 0 = 2.
        Dim result() As Byte = {&H0, &H0, &H0, ((CByte(ints(0)) << 1) Or (CByte(ints(1)) >> 3) And &H1)}

        ' Byte 2 is part 1 shifted left five bits, ORed with the low five bits of part 2. With
        ' parts 1 and 2 both 0 it stays 0.
        result(2) = ((CByte(ints(1)) << 5) Or CByte(ints(2)) And &H1F)

        ' Part 3 fills bytes 1 and 0 in the order BitConverter gives. On a little-endian machine
        ' 300 (&H12C) gives tmp = 2C 01, so the result for "1-0-0-300" is 01 2C 00 02.
        Dim tmp As Byte() = BitConverter.GetBytes(ints(3))

        result(1) = tmp(0)
        result(0) = tmp(1)

        Return result
    End Function


    ''' <summary>
    ''' Validates only when CheckChangePassword is ticked. The new password must be exactly 6
    ''' characters and equal the confirmation. Any exception also yields False.
    ''' </summary>
    Public Function CheckConfigValues() As Boolean
        Try
            If CheckChangePassword.Checked Then
                If txtNewPassword.TextLength <> 6 Then
                    MessageBox.Show("Password must be 6 characters!", "Password change", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Return False
                Else
                    If txtNewPassword.Text <> txtConfirmPassword.Text Then
                        MessageBox.Show("New password and Confirm password does not match!", "Password change", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Return False
                    End If
                End If
            End If
        Catch
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Forwards the device number from the USB event to EnableControl.
    ''' </summary>
    Public Sub USBEventHandler(ByVal sender As Object, ByVal e As USBEventArgs)
        EnableControl(e.device)
    End Sub

    Public Sub EnableControl(ByVal readertype As Integer)
        Try
            ' The row is looked up by USBReader.AttachedDevice, not by readertype, so the name
            ' shown comes from the reader that is currently attached.
            Dim ReaderInfo As DataRow = modDatabase.gdtDesktopRType.Select(String.Format("PCode = {0}", USBReader.AttachedDevice)).FirstOrDefault

            ' 30 is reported as unsupported and 255 as no reader. Every other value shows the name
            ' and firmware, and the image is chosen by the imgDesktopReader_<number> resource
            ' name.
            Select Case readertype
                Case 30
                    lblAboutDesktopReader.Text = String.Format("{0}, Firmware: {1}{2}This Desktop Reader model is not supported!!", ReaderInfo("Name"), USBReader.AttachedDeviceVersion, vbNewLine)
                    lblUSBReader.Image = CType(My.Resources.ResourceManager.GetObject("imgDesktopReader_" & readertype.ToString), Image)
                Case 255
                    lblAboutDesktopReader.Text = My.Resources.DesktopReaderNotFound
                    lblUSBReader.Image = Nothing

                Case Else
                    lblAboutDesktopReader.Text = String.Format("{0}, Firmware: {1}", ReaderInfo("Name"), USBReader.AttachedDeviceVersion)

                    If Version.Parse(USBReader.AttachedDeviceVersion) < Version.Parse("2.8.0.0") Then
                        lblAboutDesktopReader.Text &= String.Format("{0}You need to upgrade reader firmware to version 2.08 or newer!{1}Use {2} application for upgrade.", vbNewLine, vbNewLine, gstrSoftwareTitle)
                    End If

                    lblUSBReader.Image = CType(My.Resources.ResourceManager.GetObject("imgDesktopReader_" & readertype.ToString), Image)
            End Select
        Catch ex As Exception
            MessageBox.Show($"{MethodBase.GetCurrentMethod.Name}, Exception: {ex.Message()}", gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' A non-empty COM port name from modPROX_USB_XS selects the message-exchange writer; an empty
    ''' one falls back to the USBReader writer.
    ''' </summary>
    Function WriteConfigCard(ByVal cardPasswordHex As String, newCardPasswordHex As String) As Boolean
        Dim therePROXUSBXS As String = modPROX_USB_XS.GetPROX_USB_XS_COMPORT

        If therePROXUSBXS <> "" Then
            Return WriteConfigCardPROXUSB2(cardPasswordHex, newCardPasswordHex, therePROXUSBXS)
        Else
            Return WriteConfigCardPROXUSB(cardPasswordHex, newCardPasswordHex)
        End If
    End Function

    Function WriteConfigCardPROXUSB(ByVal cardPasswordHex As String, newCardPasswordHex As String) As Boolean
        Try
            ' The new password's bytes overwrite six bytes starting at index 9 (indices 9–14) of
            ' the settings array. BlockCopy throws if the hex converts to fewer than six bytes.
            Dim cardSettings() As Byte = makeSettingsArray()
            Buffer.BlockCopy(HexStringToByteArray(newCardPasswordHex), 0, cardSettings, 9, 6)

            ' GetCardID shows its own messages for a missing reader, read errors and wrong card
            ' types, so no message is needed here.
            Dim CardIDDetails As CardIDDetails = GetCardID(False, False)

            If Not CardIDDetails.IsCard Then
                Return False
            End If

            ' Only DESFire cards are written. Other cards return False with no message
            ' here.
            If CardIDDetails.MifareType <> MifareTypes.Desfire Then
                Return False
            End If

            ' The CMAC input is the hex text "01" followed by the UID, application ID, system
            ' identifier and card password, converted to bytes as one string.
            Dim StringCMAC As String = String.Format("01{0}{1}{2}{3}", CardIDDetails.IDString, ApplicationIDString, systemIdentifier, cardPasswordHex)
            ' The key is the card password, application ID and UID concatenated as hex. The same
            ' array is passed as both key arguments to AESCMAC.
            Dim AppMasterKey As Byte() = HexStringToByteArray(String.Format("{0}{1}{2}", cardPasswordHex, ApplicationIDString, CardIDDetails.IDString))
            Dim CardCMAC As Byte() = AESCMAC(AppMasterKey, AppMasterKey, HexStringToByteArray(StringCMAC))

            ' A 20 ms pause comes before each reader command in this path.
            Threading.Thread.Sleep(20)
            ' Requests a 384-byte file; that size matches the 384 bytes the other path writes in
            ' 32-byte chunks.
            Dim writeResult As Integer = USBReader.DesfireCreateFile(AppID, FileID, 384, 1, CardCMAC)

            ' AUTHENTICATION_ERROR means the file is held under another reader password, so writing stops.
            ' DUPLICATE_ERROR (file already created) falls through to the write.
            If writeResult = ErrorCodes.AUTHENTICATION_ERROR Then
                MessageBox.Show(($"Card is already written with other reader password.{vbNewLine}Erase the card if you want to use it with new reader password."), gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Select Case writeResult
                Case ErrorCodes.OK, ErrorCodes.DUPLICATE_ERROR 'Ger error is already create, but that not stop us to write settings
                    Threading.Thread.Sleep(20)
                    writeResult = USBReader.DesfireWriteFile(AppID, FileID, 0, cardSettings, 1, CardCMAC)

                    If (writeResult <> ErrorCodes.OK) Then
                        MessageBox.Show(($"{My.Resources.ErrorWritingToDesfireFile}: {[Enum].GetName(GetType(ErrorCodes), writeResult)}"), gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Return False
                    End If

                    Return True
                ' Any other create result is shown by its ErrorCodes name, then the function ends
                ' at the final Return False.
                Case Else
                    MessageBox.Show(($"{My.Resources.ErrorCreatingDesfireFile}: {[Enum].GetName(GetType(ErrorCodes), writeResult)}"), gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select

        Catch ex As Exception
            MessageBox.Show($"{MethodBase.GetCurrentMethod.Name}, Exception: {ex.Message()}", gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Same job as WriteConfigCardPROXUSB, but every step is a modPROX_USB_XS.ExchangeMessage call.
    ''' In each reply, byte 0 is the result code and byte 1 is shown with it. A Nothing reply ends
    ''' the write silently.
    ''' </summary>
    Function WriteConfigCardPROXUSB2(ByVal cardPasswordHex As String, newCardPasswordHex As String, ComPort As String) As Boolean
        Try
            Dim cardSettings() As Byte = makeSettingsArray()
            Buffer.BlockCopy(HexStringToByteArray(newCardPasswordHex), 0, cardSettings, 9, 6)
            Dim Reply As Byte()

            Reply = modPROX_USB_XS.ExchangeMessage(SharedLibraryProtocolUSB.SLP_LibraryCommandUSB.READ_CARD_ID, {}, ComPort)
            If Reply Is Nothing Then Return False

            If Reply(0) <> SharedLibraryProtocolUSB.ReaderOperationResultCodesUSB.OK Then
                MsgBox(($"{"Error"} {[Enum].GetName(GetType(modPROX_USB_XS.ReaderErrorCodesUSB), Reply(0))}, ({Reply(0)}, {Reply(1)})"))
                Return False
            End If

            ' Byte 2 of the read reply is the card type. Only MIFARE_DESFIRE_EV2 continues, and
            ' any other type returns False without a message.
            If Reply(2) <> SharedLibraryProtocolUSB.CardTypeCodes.MIFARE_DESFIRE_EV2 Then
                Return False
            End If

            ' The 7-byte UID is copied from reply bytes 12 to 18.
            Dim DesfireID(6) As Byte
            Buffer.BlockCopy(Reply, 12, DesfireID, 0, 7)

            ' BitConverter.ToString with the dashes removed turns UID bytes 04 A1 into "04A1…",
            ' which matches the IDString format GetCardID produces.
            Dim StringCMAC As String = String.Format("01{0}{1}{2}{3}", Replace(BitConverter.ToString(DesfireID), "-", ""), ApplicationIDString, systemIdentifier, cardPasswordHex)
            Dim AppMasterKey As Byte() = HexStringToByteArray(String.Format("{0}{1}{2}", cardPasswordHex, ApplicationIDString, Replace(BitConverter.ToString(DesfireID), "-", "")))
            Dim CardCMAC As Byte() = AESCMAC(AppMasterKey, AppMasterKey, HexStringToByteArray(StringCMAC))

            ' Create-file payload: AppID, 0, &HEF, &H8E, 0, 0, the CMAC, then the AllZero filler.
            Dim aux As New List(Of Byte)
            aux.AddRange(AppID)
            aux.Add(0)
            aux.Add(&HEF) 'DFU_FileSettings
            aux.Add(&H8E)
            aux.Add(0)
            aux.Add(0)
            aux.AddRange(CardCMAC)
            aux.AddRange(AllZero) '13 bytes

            Reply = modPROX_USB_XS.ExchangeMessage(SharedLibraryProtocolUSB.SLP_LibraryCommandUSB.CREATE_DESFIRE_FILE, aux.ToArray, ComPort)
            If Reply Is Nothing Then Return False
            ' AlreadyCreated is treated like OK, as DUPLICATE_ERROR is in the other path, because
            ' the settings can still be written over the existing file.
            If (Reply(0) <> SharedLibraryProtocolUSB.ReaderOperationResultCodesUSB.OK AndAlso Reply(0) <> SharedLibraryProtocolUSB.ReaderOperationResultCodesUSB.MIFARE_DESFIRE_AlreadyCreated) Then
                MsgBox(($"{"Error"} {[Enum].GetName(GetType(modPROX_USB_XS.ReaderErrorCodesUSB), Reply(0))}, ({Reply(0)}, {Reply(1)})"))
            End If

            aux.Clear()
            aux.AddRange(AppID)
            aux.Add(0)
            aux.Add(0)
            aux.Add(0)
            aux.Add(0)
            aux.Add(0)
            aux.Add(0)
            aux.Add(0)
            ' ReDim Preserve keeps the first three bytes of the Int32. On a little-endian machine
            ' 384 becomes 80 01 00.
            Dim FileLength As Byte() = BitConverter.GetBytes(384)
            ReDim Preserve FileLength(2)
            aux.AddRange(FileLength) 'FileLength
            aux.AddRange(CardCMAC)
            aux.AddRange(AllZero) '13 bytes

            ' The commit must return OK before any data chunk is sent.
            Reply = modPROX_USB_XS.ExchangeMessage(SharedLibraryProtocolUSB.SLP_LibraryCommandUSB.DESFIRE_COMMIT, aux.ToArray, ComPort)
            If Reply Is Nothing Then Return False
            If Reply(0) <> SharedLibraryProtocolUSB.ReaderOperationResultCodesUSB.OK Then
                MsgBox(($"{"Error"} {[Enum].GetName(GetType(modPROX_USB_XS.ReaderErrorCodesUSB), Reply(0))}, ({Reply(0)}, {Reply(1)})"))
                Return False
            End If

            ' Writes 32 bytes per message at offsets 0, 32, …, 352, which is 12 messages covering
            ' bytes 0–383. cardSettings must hold at least 384 bytes, and the loop ends when
            ' offset reaches 384.
            Dim offset As UInt16 = 0

            While offset <= 383
                aux.Clear()
                aux.AddRange(AppID)
                aux.Add(0)
                aux.Add(0)
                aux.Add(0)
                aux.Add(0)
                aux.Add(0) '00
                ' The UInt16 offset adds two bytes, in BitConverter's order, to each chunk header.
                aux.AddRange(BitConverter.GetBytes(offset)) '00 00
                aux.AddRange(CardCMAC)

                ' The bounds are inclusive, so offset to offset+31 copies exactly 32 bytes.
                For i As UInt16 = offset To offset + &H1FUS  '32 bytes
                    aux.Add(cardSettings(i))
                Next

                Reply = modPROX_USB_XS.ExchangeMessage(SharedLibraryProtocolUSB.SLP_LibraryCommandUSB.DESFIRE_WRITE, aux.ToArray, ComPort)
                If Reply Is Nothing Then Return False
                If Reply(0) <> SharedLibraryProtocolUSB.ReaderOperationResultCodesUSB.OK Then
                    MsgBox(($"{"Error"} {[Enum].GetName(GetType(modPROX_USB_XS.ReaderErrorCodesUSB), Reply(0))}, ({Reply(0)}, {Reply(1)})"))
                    Return False
                End If

                offset += &H20US '32
            End While

            Return True
        Catch ex As Exception
            MessageBox.Show($"{MethodBase.GetCurrentMethod.Name}, {My.Resources.FailToEncode}: {ex.Message()}", gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Returns IsCard = False on every failure. Only DESFire cards come back with IsCard
    ''' = True.
    ''' </summary>
    Friend Function GetCardID(ByVal getDetails As Boolean, EnableClassic As Boolean) As CardIDDetails
        Dim result As New CardIDDetails()

        result.IsCard = False

        Try
            ' &HFF is the no-reader value, the same 255 that EnableControl reports as not found.
            If USBReader.AttachedDevice = &HFF Then
                MessageBox.Show(My.Resources.DesktopReaderNotFound, gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return result
            End If

            Dim retID As ConstantsUSB.ReadIDResault = USBReader.ReadCardID(ConstantsUSB.CardType.MifareCepasID)

            If retID.ErrorCode <> ConstantsUSB.ErrorCodes.OK Then
                MessageBox.Show($"{My.Resources.GetCardID} - {My.Resources.Fail}: {ConstantsUSB.ErrorCodes.GetName(GetType(ConstantsUSB.ErrorCodes), retID.ErrorCode)}", gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Return result
            End If

            Select Case retID.MifareType
                Case ConstantsUSB.MifareTypes.Desfire
                    ' Size comes from byte 5 of the properties data. For a value b, the base is
                    ' 2^(b>>1); when b is odd, half the gap to 2^((b>>1)−1) is added. For example,
                    ' b=24 gives 4096, and b=25 gives 4096 + (4096−2048)/2 = 5120.
                    If getDetails Then
                        Dim getPropRet As ConstantsUSB.ReadBlockResault = USBReader.GetCardProperties()

                        If (getPropRet.ErrorCode = ConstantsUSB.ErrorCodes.OK) Then
                            Dim DataSize As Integer = CInt(2 ^ (getPropRet.BlockData(5) >> 1))

                            If getPropRet.BlockData(5) And 1 Then
                                DataSize += CInt((DataSize - 2 ^ ((getPropRet.BlockData(5) >> 1) - 1)) / 2)
                            End If

                            result.Size = DataSize
                            result.Version = $"EV{getPropRet.BlockData(10)}" 'EV1, EV2, EV3
                        End If
                    End If

                Case Else
                    MessageBox.Show(($"{My.Resources.CardTypeWrong}: {[Enum].GetName(GetType(ConstantsUSB.MifareTypes), retID.MifareType)}"), gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return result
            End Select

            ' The ID is resized to 7 bytes, so longer IDs are cut and shorter ones are padded with
            ' zeros. IDString is therefore always 14 hex characters.
            result.IDBytes = retID.ID
            Array.Resize(result.IDBytes, 7)
            result.IDString = Replace(BitConverter.ToString(result.IDBytes), "-", "")
            result.MifareType = retID.MifareType
            result.IsCard = True

        Catch ex As Exception
            MessageBox.Show($"{MethodBase.GetCurrentMethod.Name}, Exception: {ex.Message()}", gstrSoftwareTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Uses the same COM-port test as WriteConfigCard to choose the eraser.
    ''' </summary>
    Friend Sub EraseCard()
        Dim therePROXUSBXS As String = modPROX_USB_XS.GetPROX_USB_XS_COMPORT

        If therePROXUSBXS <> "" Then
            EraseCardPROXUSB2(therePROXUSBXS)
        Else
            EraseCardPROXUSB()
        End If
    End Sub

    ''' <summary>
    ''' Serial protocol constants; the password change uses StartByteApplicationMode as the first
    ''' byte of its frame.
    ''' </summary>
    Structure Protocol
        Const StartByteBootMode As Byte = &H55
        Const StartByteApplicationMode As Byte = &H56
        Const GetDeviceInfo As Byte = 1
        Const GetBlock As Byte = 3
        Const SendBlock As Byte = 2
        Const SaveConfig As Byte = 4
        Const WriteDeviceAddress As Byte = 5

        Const ResetBLE As Byte = 7

        Const StartBLEFirmwareUpdate As Byte = 8
        Const GetBLEConfig As Byte = 9

        Const FirmwareStartAddress As Integer = &H8000
        Const SearchForDeviceResponseSize As SByte = 11
        Const SendBlockResponseSize As SByte = 8
    End Structure

    Friend Structure ReaderOptions
        Dim MHz13 As Boolean
        Dim KHz125 As Boolean
        Dim Keypad As Boolean
        Dim BlueLED As Boolean
        Dim BlueKeypad As Boolean
        Dim OrangeBacklight As Boolean
        Dim BlueBacklight As Boolean
        Dim BLE As Boolean
    End Structure

    Sub EraseCardPROXUSB2(ComPort As String)
        ' Sends ERASE_CARD with AllZero as the payload. No card type is read first, and a Nothing
        ' reply returns without a message.
        Dim Reply As Byte() = modPROX_USB_XS.ExchangeMessage(SharedLibraryProtocolUSB.SLP_LibraryCommandUSB.ERASE_CARD, Gen2Diversification.AllZero, ComPort)

        If Reply Is Nothing Then Return

        If Reply(0) = SharedLibraryProtocolUSB.ReaderOperationResultCodesUSB.OK Then
            MessageBox.Show(My.Resources.CardErased, btnEraseConfigCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MsgBox(($"{"Error"} {[Enum].GetName(GetType(modPROX_USB_XS.ReaderErrorCodesUSB), Reply(0))}, ({Reply(0)}, {Reply(1)})"))
        End If
    End Sub

    Sub EraseCardPROXUSB()
        Try
            ' Reads the card through GetCardID, which shows the reason for any failure, so only
            ' DESFire cards reach the Select.
            Dim readingResult As CardIDDetails = GetCardID(False, False)

            If Not readingResult.IsCard Then
                Return
            End If

            Dim result As Integer

            Select Case readingResult.MifareType
                Case ConstantsUSB.MifareTypes.Desfire
                    ' FormatDesfireCard's result is shown by its ErrorCodes name on failure, and
                    ' the success message is then skipped.
                    result = USBReader.FormatDesfireCard
                    If result <> ConstantsUSB.ErrorCodes.OK Then
                        MessageBox.Show(($"{btnEraseConfigCard.Text} {My.Resources.Fail}: {ConstantsUSB.ErrorCodes.GetName(GetType(ConstantsUSB.ErrorCodes), result)}"), btnEraseConfigCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If

                Case Else
            End Select

            MessageBox.Show(My.Resources.CardErased, btnEraseConfigCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show($"{btnEraseConfigCard.Text} - {My.Resources.Fail}: {MethodBase.GetCurrentMethod.Name}, Exception: {ex.Message()}", btnEraseConfigCard.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
