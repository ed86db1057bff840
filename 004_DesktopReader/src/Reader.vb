Imports System.Reflection
Imports System.Windows.Forms.Application
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports Suprema
Imports DesktopReader.HID_FileIO
Imports DesktopReader.modVariabliDLL
Imports System.Security.Cryptography
Imports System.IO
Imports System.Threading

Partial Public Class Reader

#Region "declare variables"

    ''' <summary>
    ''' Product code of the attached reader, or &amp;HFF while none is attached. FindTheHid fills it
    ''' from fnGetProductCode, OnDeviceChange puts &amp;HFF back on removal, and tmrFindHid_Tick
    ''' keeps the search timer running for as long as FindTheHid returns &amp;HFF.
    ''' </summary>
    Dim _AttachedDevice As Integer = &HFF
    ''' <summary>
    ''' Firmware version text built by fnGetProductCode from reply index 5, a dot and reply index 6;
    ''' OnDeviceChange clears it to an empty string when the reader is removed.
    ''' </summary>
    Dim _AttachedDeviceVersion As String = "0"
    ''' <summary>
    ''' Security level kept in step with Matcher by the SecurityLevel property; CompareTemplates
    ''' applies its own level for one call and then restores Matcher to this value.
    ''' </summary>
    Dim _SecurityLevel As Integer = 4
    ''' <summary>
    ''' Mirror of Matcher.FastMode; the FastMode property writes both together.
    ''' </summary>
    Dim _FastMode As Boolean = True     'UFinger 1.0

    ''' <summary>
    ''' Handle from RegisterForDeviceNotifications in FindTheHid; Shutdown and OnDeviceChange hand
    ''' it back to StopReceivingDeviceNotifications.
    ''' </summary>
    Dim deviceNotificationHandle As IntPtr
    ''' <summary>
    ''' Set True in FindTheHid when the read handle cannot be opened, in which case no write handle
    ''' is opened either.
    ''' </summary>
    Dim exclusiveAccess As Boolean
    ''' <summary>
    ''' Handle opened with no read or write access while enumerating devices to query their
    ''' attributes; for the matching reader it stays open and is passed to every asynchronous read.
    ''' </summary>
    Dim hidHandle As SafeFileHandle
    Dim hidUsage As String
    Dim myDeviceDetected As Boolean
    ''' <summary>
    ''' Device path of the matched reader; OnDeviceChange compares removal notices against it, so
    ''' only this reader's removal resets the state.
    ''' </summary>
    Dim myDevicePathName As String
    ''' <summary>
    ''' Overlapped GENERIC_READ handle passed to ReadInputReport; writeHandle below is the
    ''' GENERIC_WRITE handle passed to WriteOutputReport.
    ''' </summary>
    Dim readHandle As SafeFileHandle
    Dim writeHandle As SafeFileHandle
    ''' <summary>
    ''' Input report of 65 bytes, indices 0 to 64. GetInputReportData replaces it through EndInvoke
    ''' once a read ends; index 2 holds the status the callers test, and reply data starts at index
    ''' 3 or 4 depending on the command.
    ''' </summary>
    Dim inputReportBuffer() As Byte = New Byte(64) {}
    ''' <summary>
    ''' Request frame shared by every exchange: index 1 is a marker byte (1 for ordinary commands),
    ''' index 2 the index of the request's last byte, index 3 the command code, then the payload
    ''' and, for most commands, a CalcChecksum byte at the index held in index 2. Nothing here
    ''' clears it between requests, so each method sets the bytes its command needs.
    ''' </summary>
    ReadOnly outputReportBuffer() As Byte = New Byte(64) {}
    ''' <summary>
    ''' Enumerates devices by interface GUID, matches removal notices against a path, and registers
    ''' and unregisters device notifications.
    ''' </summary>
    ReadOnly MyDeviceManagement As New modHIDDeviceManagement
    ''' <summary>
    ''' Performs the HID calls: attributes, capabilities, usage, queue flushing and the report write
    ''' and read. Startup replaces this instance right after construction.
    ''' </summary>
    Dim hidUSBCSN As New modHid
    ''' <summary>
    ''' Set False around each request and set True by GetInputReportData on a pool thread; every
    ''' wait loop polls it.
    ''' </summary>
    Dim CommunicationSuccess As Boolean         '//=true when WriteReadUSBDevice get reply from card
    ''' <summary>
    ''' Deadline of the current wait loop, in DateTime ticks.
    ''' </summary>
    Dim lngEventTimer As Long                   '//used for wait timeout end
    ReadOnly glngSekundaTick As Long = 10000000L   '100 nanoseconds * 10^7 = 1 second
    ''' <summary>
    ''' Standard reply deadline of 2 seconds, 20,000,000 ticks; FirmwareUpgrade doubles it for the
    ''' first reply, and slower operations build their own deadline from glngSekundaTick.
    ''' </summary>
    ReadOnly lngEventWaitTime As Long = (2L * glngSekundaTick)

    ''' <summary>
    ''' Card command codes. Most methods write the same values as literals, for example &amp;HCD in
    ''' DES_Create_File equals CreateStdDataFile and &amp;HBD in Desfire_ReadData_Plain equals
    ''' ReadData; DES_SELECT_APP uses SelectApplication by name.
    ''' </summary>
    Enum DesfireCommands As Byte
        Format = &HFC
        CreateApplication = &HCA
        SelectApplication = &H5A
        AuthenticateAES = &HAA
        CreateStdDataFile = &HCD
        WriteData = &H3D
        ReadData = &HBD
        GetFileSettings = &HF5
        GetFileIDs = &H6F
        FreeMem = &H6E
        GetVersion = &H60
        DeleteFile = &HDF
        DeleteApplication = &HDA

        ''' <summary>
        ''' &amp;HAF serves two ways in this code: as the status a card returns when more frames
        ''' follow, and as the command byte sent to ask for or send the next frame.
        ''' </summary>
        ADDITIONAL_FRAME = &HAF
    End Enum

    ''' <summary>
    ''' Value sent at index 4 of command 63 by SetDirectMode; each card session turns the mode off,
    ''' on, and off again at the end.
    ''' </summary>
    Private Enum DirectModes As Byte
        ModeOFF = 0
        ModeON = 1
    End Enum

    ''' <summary>
    ''' Limits checked before card file commands: FileIDMax is 31, and FileSizeMax, 16,777,215, is
    ''' the largest size that fits the three-byte size field DES_Create_File sends.
    ''' </summary>
    Structure DesfireConstants
        Public Shared FileIDMax As Byte = &H1F
        Public Shared FileSizeMax As Integer = &HFFFFFF
    End Structure

    '-------------------------------------------mifare key managging
    ReadOnly DefaultPassword() As Byte = New Byte() {&HFF, &HFF, &HFF, &HFF, &HFF, &HFF}

    '------------------------------------------Finger template matching
    Const MAX_TEMPLATE_SIZE As Integer = 384
    ''' <summary>
    ''' Template matcher behind CompareTemplates (Verify) and FindMatch (Identify); its
    ''' SecurityLevel and FastMode are pushed from the properties below.
    ''' </summary>
    ReadOnly Matcher As New Suprema.UFMatcher

#End Region ' "declare variables"
#Region "writing bytes in MIFARE"

    ''' <summary>
    ''' Header byte that opens each card frame. Every card session sets it to 3 first, so the first
    ''' rotateTCL call yields 2 and later frames alternate 3, 2, 3.
    ''' </summary>
    Dim TCL As Byte '//token control byte
    ''' <summary>
    ''' Guard time derived in DES_RATS_PPS from the low nibble of the card's timing byte; 5 until a
    ''' card answer sets it.
    ''' </summary>
    Dim SFGT As Integer = 5    '// FWT *(2^SFGI)+SD // in MS
    ''' <summary>
    ''' Wait unit in milliseconds derived in DES_RATS_PPS from the high nibble of the same timing
    ''' byte; Read_FIFO sleeps FWT times a count taken from the reply.
    ''' </summary>
    Dim FWT As Integer = 5    '// Frame waiting time //in MS
    ''' <summary>
    ''' Sixteen zero bytes, copied into ivect to restart the chaining value before a card session
    ''' and passed as the key when CreateDesfireAPP authenticates to the application it has just
    ''' created.
    ''' </summary>
    ReadOnly AllZeros(15) As Byte
    ''' <summary>
    ''' Filled by Transcieve_complete from reply index 3 when its status is &amp;HFF; passed ByRef
    ''' on every call.
    ''' </summary>
    Dim ERROR_REG As Byte
    ''' <summary>
    ''' Number of answer bytes, filled by Transcieve_complete from reply index 4; callers pass it to
    ''' Read_FIFO and check it against the minimum each command needs.
    ''' </summary>
    Dim FIFO_LENGTH As Byte
    ''' <summary>
    ''' Card answer buffer filled by Read_FIFO: index 0 holds the leading frame byte, index 1 the
    ''' card's status, data follows from index 2.
    ''' </summary>
    Dim CardBytes(127) As Byte
    ''' <summary>
    ''' Chaining value shared by all encryption steps. Authenticate_DESfireAES ends by zeroing it,
    ''' and WriteDESDataFullEnc, ChangeAESkey, Desfire_Calc_CMAC and AESDecryptAll each leave it at
    ''' their last cipher block, so the value a step starts from depends on which steps ran since
    ''' the last authentication.
    ''' </summary>
    Dim ivect(15) As Byte           '//16 bytes for Ivector
    ''' <summary>
    ''' Key of the current session. Authenticate_DESfireAES copies its key argument here;
    ''' CreateDesfireAPP then overwrites it with the new key, which ChangeAESkey reads.
    ''' </summary>
    Dim XPR_AESKEY(15) As Byte
    ''' <summary>
    ''' Session key built by Authenticate_DESfireAES from bytes of both random numbers; every
    ''' encryption and MAC step after authentication uses it.
    ''' </summary>
    Dim XPRsessionKEY(15) As Byte   '//16 bytes for AES key

    ''' <summary>
    ''' Reversed CRC-32 polynomial for GetCrc32's least-significant-bit-first loop.
    ''' </summary>
    Const CRC32_POLY_REV As UInt32 = &HEDB88320UI
    ''' <summary>
    ''' Number of CRC bytes GetCrc32 writes.
    ''' </summary>
    Const CRC32_NUMBYTES As Byte = 4

    ''' <summary>
    ''' Shared card data buffer of 16,341 bytes: WriteDESDataFullEnc builds its write command and
    ''' ciphertext here, and Desfire_ReadData_Plain collects answer data here for DesfireReadFile to
    ''' copy out. ChangeAESkey declares a local of the same name that hides it.
    ''' </summary>
    Dim CardData(16340) As Byte     '//max array len= 16341
    ''' <summary>
    ''' Set by Desfire_ReadData_Plain from each frame's status: True on status 0, False on &amp;HAF.
    ''' </summary>
    Dim NoMoreData As Boolean
#End Region ' "writing bytes in MIFARE"

#Region "Properties"

    Public ReadOnly Property AttachedDevice As Integer
        Get
            Return _AttachedDevice
        End Get
    End Property

    Public ReadOnly Property AttachedDeviceVersion As String
        Get
            Return _AttachedDeviceVersion
        End Get
    End Property

    ''' <summary>
    ''' Accepts only 1 to 7; other values, such as 0 or 8, are ignored and leave both the field and
    ''' Matcher unchanged.
    ''' </summary>
    Public Property SecurityLevel As Integer
        Get
            Return _SecurityLevel
        End Get
        Set(ByVal value As Integer)
            If value > 0 AndAlso value < 8 Then
                _SecurityLevel = value
                Matcher.SecurityLevel = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes the value to the field and to Matcher together.
    ''' </summary>
    Public Property FastMode As Boolean
        Get
            Return _FastMode
        End Get
        Set(ByVal value As Boolean)
            _FastMode = value
            Matcher.FastMode = value
        End Set
    End Property

#End Region

#Region "USB Events"

    ''' <summary>
    ''' Raised by tmrFindHid_Tick with the product code and version when a reader is found, and by
    ''' OnDeviceChange with &amp;HFF and an empty version when it is removed.
    ''' </summary>
    Public Event USBEvent(ByVal sender As Object, ByVal e As USBEventArgs)

#End Region

#Region "Form Events and Functions"

    ''' <summary>
    ''' Builds the form, creates the HID helper and runs one device search at once by calling the
    ''' timer handler directly, instead of waiting for the first tick.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Startup()
        tmrFindHid_Tick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Recreates hidUSBCSN; an exception is shown in a message box prefixed with the method name,
    ''' the handling used throughout the form.
    ''' </summary>
    Private Sub Startup()
        Try
            '//initialize this class here
            hidUSBCSN = New modHid
        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Releases the device handles and notifications when the form closes.
    ''' </summary>
    Private Sub frmUSB_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Shutdown()
        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closes whichever handles are open and stops device notifications, when the form closes and
    ''' before each device search.
    ''' </summary>
    Private Sub Shutdown()

        '  ***
        '  API function: UnregisterDeviceNotification

        '  Purpose: stop receiving device notifications for this window.

        '  Accepts: a device notification handle returned from RegisterDeviceNotification.

        '  Returns: True on success, False on failure.
        '  ***

        Try
            ' Each handle is checked for Nothing first because Shutdown also runs at the start of
            ' every FindTheHid, possibly before any handle was ever opened.
            If (Not (hidHandle Is Nothing)) Then
                If (Not (hidHandle.IsInvalid)) Then
                    hidHandle.Close()
                End If
            End If

            If (Not (readHandle Is Nothing)) Then
                If (Not (readHandle.IsInvalid)) Then
                    readHandle.Close()
                End If
            End If

            If (Not (writeHandle Is Nothing)) Then
                If (Not (writeHandle.IsInvalid)) Then
                    writeHandle.Close()
                End If
            End If

            ' Notifications are stopped whatever state the handles were in.
            MyDeviceManagement.StopReceivingDeviceNotifications(deviceNotificationHandle)

        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a firmware image: a 16-byte first packet, then 32-byte chunks, each waiting for the
    ''' device's answer. Returns &amp;HF5 for a bad length, the device status when it is not
    ''' &amp;HFF, 0 when no reply arrives, &amp;H64 on an exception, and &amp;HFF after the last
    ''' chunk; the progress form is closed on every return.
    ''' </summary>
    Public Function FirmwareUpgrade(ByVal firmware() As Byte) As Integer

        ' The image must be 16 bytes plus a multiple of 64. For 208 bytes, (192 \ 64) * 64 + 16 =
        ' 208, accepted; for 210 bytes, (194 \ 64) * 64 + 16 = 208, rejected with &HF5.
        If (((firmware.Length - 16) \ 64) * 64 + 16) <> firmware.Length Then
            Return &HF5
        End If

        Dim pr As New frmFirmwareProgress
        ' Each chunk adds 32 and the chunks cover the length minus 16 bytes, so a maximum one
        ' above the length keeps the bar's value in range.
        pr.pbFirmwareProgress.Maximum = firmware.Length + 1 '** updated for divisions
        pr.Show()
        Try

            '//first send
            outputReportBuffer(1) = &HFE
            ' First packet: marker &HFE, last index 20, command 100, the first 16 image bytes at
            ' indices 4 to 19, checksum at 20.
            outputReportBuffer(2) = 20
            outputReportBuffer(3) = 100

            Buffer.BlockCopy(firmware, 0, outputReportBuffer, 4, 16) '// Data
            ' Checksum of indices 1 to 19, the count being index 2 minus 1.
            outputReportBuffer(20) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            ' The first reply gets two standard waits, 4 seconds.
            lngEventTimer = (Now.Ticks + (lngEventWaitTime + lngEventWaitTime))

            ' Polls the flag set by GetInputReportData, yielding with Sleep(0) and pumping window
            ' messages with DoEvents so the form stays responsive; every command below repeats
            ' this loop.
            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//4s

            If CommunicationSuccess Then
                ' &HFF means accepted; any other status ends the upgrade and is returned
                ' unchanged.
                If inputReportBuffer(2) <> &HFF Then
                    pr.Close()
                    Return inputReportBuffer(2)
                End If
            Else
                pr.Close()
                Return 0 '// no Reply
            End If

            ' Chunks start at 16, 48, 80 and so on; a 208-byte image gives six chunks ending at
            ' byte 207.
            For x = 16 To (firmware.Length - 1) Step 32
                pr.pbFirmwareProgress.Value += 32
                outputReportBuffer(1) = &HFD
                outputReportBuffer(2) = 37 '//37
                outputReportBuffer(3) = 101 '//Cmd
                ' Alternating bit: (x - 16) / 32 Mod 2 gives 0 for x = 16, 1 for x = 48, 0 for x =
                ' 80.
                outputReportBuffer(4) = ((((x - 16) / 32) Mod 2))
                ' The marker drops by the alternating bit, so it is &HFD on even chunks and &HFC
                ' on odd ones.
                outputReportBuffer(1) -= outputReportBuffer(4)

                Buffer.BlockCopy(firmware, x, outputReportBuffer, 5, 32) '// Data
                ' Checksum of indices 1 to 36, after the 32 data bytes at 5 to 36.
                outputReportBuffer(37) = CalcChecksum((outputReportBuffer(2) - 1), outputReportBuffer)

                ReadAndWriteToDevice(True)
                CommunicationSuccess = False
                ' Later chunks use the standard 2-second wait.
                lngEventTimer = (Now.Ticks + lngEventWaitTime)

                Do
                    Thread.Sleep(0)
                    DoEvents()
                    If CommunicationSuccess = True Then Exit Do
                    '//writeread is done after last data received, so..
                Loop While Now.Ticks <= lngEventTimer '//2s

                If CommunicationSuccess Then
                    If inputReportBuffer(2) <> &HFF Then
                        pr.Close()
                        Return inputReportBuffer(2)
                    End If
                Else
                    pr.Close()
                    Return 0 '// no Reply
                End If
            Next x
        Catch ex As Exception
            pr.Close()
            Return &H64
        End Try
        pr.Close()
        Return &HFF
    End Function

    ''' <summary>
    ''' Asks the reader for the ID of a card of the given type (command 7) and decodes the reply by
    ''' type. ErrorCode is the reply status when it exceeds &amp;H40, &amp;HFF on success, &amp;H64
    ''' on an exception, and left as created when no reply arrives.
    ''' </summary>
    Public Function ReadCardID(ByVal CardType As Byte) As ReadIDResault
        Dim rez As New ReadIDResault
        Try

            '//***************************************new code 19. 2. 2016
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 6
            outputReportBuffer(3) = 7
            outputReportBuffer(4) = CardType
            outputReportBuffer(5) = 0
            ' Checksum of indices 1 to 5: for CardType 2 it is 1 + 6 + 7 + 2 + 0 = 16.
            outputReportBuffer(6) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then

                ' Statuses above &H40 are errors; lower values mean ID data follows.
                If (inputReportBuffer(2) > &H40) Then
                    rez.ErrorCode = inputReportBuffer(2)

                Else
                    rez.ErrorCode = &HFF

                    rez.CardType = inputReportBuffer(4)
                    rez.IDConverted7to4 = New Byte(3) {}
                    ' Bit length from reply index 5, which counts bytes: a value of 4 gives 32.
                    rez.UIDLength = 8 * inputReportBuffer(5)
                    ' Ten bytes so the longest copy, ten bytes for MifareCepasID, fits; types with
                    ' an empty Case leave it all zero.
                    rez.ID = New Byte(9) {}
                    Select Case rez.CardType
                        Case ConstantsUSB.CardType.ENQID
                        Case ConstantsUSB.CardType.MifareUID '//used for reading ID of mifare card
                            Array.Copy(inputReportBuffer, 7, rez.ID, 0, 4)
                        Case ConstantsUSB.CardType.MifareFull
                        Case ConstantsUSB.CardType.HID
                            ' HID: five raw bytes from index 7 go to FullHIDData and six bytes
                            ' from index 12 to ID, with 37 bits as the length unless the bit test
                            ' below finds a shorter one.
                            rez.FullHIDData = New Byte(4) {}
                            Array.Copy(inputReportBuffer, 7, rez.FullHIDData, 0, 5)
                            Array.Copy(inputReportBuffer, 12, rez.ID, 0, 6)
                            rez.UIDLength = 37
                            ' When bit value 32 of ID(4) is set, the length is derived from the
                            ' highest set bit of an 11-bit value built from ID(3) and ID(4).
                            If (rez.ID(4) And 32) > 0 Then '//is parity byte
                                ' Example: ID(3) = 0 and ID(4) = &H21 give 8448, shifted to 4224,
                                ' masked to 128 and shifted to 64; the loop then shifts to 32, 16,
                                ' 8, 4, 2, 1, 0 and stops at bitnum 32, so UIDLength = 32.
                                Dim mask As Integer = (rez.ID(3) + (CInt(rez.ID(4)) << 8)) >> 1
                                mask = mask And 2047  '//mask 00000111 11111111
                                mask = mask >> 1       '//remove parity bit
                                ' The first shift that reaches zero sets the length, so a value of
                                ' 0 or 1 gives 26 and the largest possible value, 1023, gives 35.
                                For bitnum As Integer = 26 To 36
                                    mask = mask >> 1
                                    If (mask = 0) Then
                                        rez.UIDLength = bitnum
                                        Exit For
                                    End If
                                Next
                            End If
                        Case ConstantsUSB.CardType.IClass
                            ' IClass: five ID bytes from index 7.
                            Array.Copy(inputReportBuffer, 7, rez.ID, 0, 5)
                        Case ConstantsUSB.CardType.MifarePlus

                        Case ConstantsUSB.CardType.MifareCepasID
                            ' MifareCepasID: index 6 holds the card subtype, the 4-byte converted
                            ' ID comes from index 7 and the full 10-byte ID from index 11.
                            rez.MifareType = inputReportBuffer(6)
                            Array.Copy(inputReportBuffer, 7, rez.IDConverted7to4, 0, 4)
                            Array.Copy(inputReportBuffer, 11, rez.ID, 0, 10)
                        Case ConstantsUSB.CardType.HIDProx
                    End Select
                End If
            End If

        Catch ex As Exception
            rez.ErrorCode = &H64
        End Try

        Return rez
    End Function

    ''' <summary>
    ''' Reads one 16-byte block with the given key (command 16). Request: key type at 5, six key
    ''' bytes at 6 to 11, sector at 12, block at 13, checksum at 15. A key shorter than six bytes
    ''' makes ConstrainedCopy throw, which returns &amp;H64.
    ''' </summary>
    Public Function ReadMifareClassicBlock(ByVal KeyType As Byte, ByVal key() As Byte, ByVal Sector As Byte, ByVal block As Byte) As ReadBlockResault
        Dim rez As New ReadBlockResault
        Try
            '//***************************************new code 19. 2. 2016
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 15
            outputReportBuffer(3) = 16
            outputReportBuffer(4) = 0
            outputReportBuffer(5) = KeyType     '//A is default format, valid also for B if B-A accessrights
            Array.ConstrainedCopy(key, 0, outputReportBuffer, 6, 6) '//2-7, KEY used for verification
            outputReportBuffer(12) = Sector
            outputReportBuffer(13) = block
            outputReportBuffer(14) = 0
            ' Checksum of indices 1 to 14.
            outputReportBuffer(15) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                If (inputReportBuffer(2) > &H40) Then
                    rez.ErrorCode = inputReportBuffer(2)
                Else
                    rez.ErrorCode = &HFF '//no error message
                    rez.BlockData = New Byte(15) {}
                    ' Block data sits at reply indices 4 to 19.
                    Array.Copy(inputReportBuffer, 4, rez.BlockData, 0, 16)
                End If
            End If
        Catch ex As Exception
            rez.ErrorCode = &H64
        End Try
        Return rez
    End Function

    ''' <summary>
    ''' Same read as ReadMifareClassicBlock, but the key sent is DefaultPassword, six &amp;HFF
    ''' bytes, and index 4 carries AccessType instead of 0.
    ''' </summary>
    Public Function ReadMifareClassicBlockX(ByVal KeyType As Byte, ByVal AccessType As Byte, ByVal Sector As Byte, ByVal block As Byte) As ReadBlockResault
        Dim rez As New ReadBlockResault
        Try
            '//***************************************new code 19. 2. 2016
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 15
            outputReportBuffer(3) = 16
            outputReportBuffer(4) = AccessType
            outputReportBuffer(5) = KeyType    '//A is default format, valid also for B if B-A accessrights
            Array.ConstrainedCopy(DefaultPassword, 0, outputReportBuffer, 6, 6) '//2-7, KEY used for verification
            outputReportBuffer(12) = Sector
            outputReportBuffer(13) = block
            outputReportBuffer(14) = 0
            outputReportBuffer(15) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                If (inputReportBuffer(2) > &H40) Then
                    rez.ErrorCode = inputReportBuffer(2)
                Else
                    rez.ErrorCode = &HFF '//no error message
                    rez.BlockData = New Byte(15) {}
                    Array.Copy(inputReportBuffer, 4, rez.BlockData, 0, 16)
                End If
            End If
        Catch ex As Exception
            rez.ErrorCode = &H64
        End Try
        Return rez
    End Function

    ''' <summary>
    ''' Writes 16 bytes to one block (command 17) after verifying the given key; returns the raw
    ''' reply status, 0 when no reply arrives, or &amp;H64 on an exception, for example when key has
    ''' fewer than 6 bytes or Data fewer than 16.
    ''' </summary>
    Public Function WriteMifareClassicBlock(ByVal KeyType As Byte, ByVal key() As Byte, ByVal Sector As Byte, ByVal block As Byte, ByVal Data() As Byte) As Integer
        Try
            '//***************************************new code 19. 2. 2016
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 31
            outputReportBuffer(3) = 17
            outputReportBuffer(4) = 0
            outputReportBuffer(5) = KeyType
            Array.ConstrainedCopy(key, 0, outputReportBuffer, 6, 6) '//2-7, KEY used for verification
            outputReportBuffer(12) = Sector
            outputReportBuffer(13) = block
            outputReportBuffer(14) = 0
            Array.ConstrainedCopy(Data, 0, outputReportBuffer, 15, 16) '//15-30 Data
            ' Checksum of indices 1 to 30, covering the 16 data bytes at 15 to 30.
            outputReportBuffer(31) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                ' Unlike the reads, the status is returned without the &H40 split; callers compare
                ' it themselves.
                Return inputReportBuffer(2)
            End If
            Return 0 '//no reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Block write with DefaultPassword as the key and AccessType at index 4, otherwise laid out as
    ''' WriteMifareClassicBlock.
    ''' </summary>
    Public Function WriteMifareClassicBlockX(ByVal KeyType As Byte, ByVal AccessType As Byte, ByVal Sector As Byte, ByVal block As Byte, ByVal Data() As Byte) As Integer
        Try
            '//***************************************new code 19. 2. 2016
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 31
            outputReportBuffer(3) = 17
            outputReportBuffer(4) = AccessType
            outputReportBuffer(5) = KeyType
            Array.ConstrainedCopy(DefaultPassword, 0, outputReportBuffer, 6, 6) '//2-7, KEY used for verification
            outputReportBuffer(12) = Sector
            outputReportBuffer(13) = block
            outputReportBuffer(14) = 0
            Array.ConstrainedCopy(Data, 0, outputReportBuffer, 15, 16) '//15-30 Data
            outputReportBuffer(31) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                Return inputReportBuffer(2)
            End If
            Return 0 '//no reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function
    ''' <summary>
    ''' Sends command 18 with DefaultPassword as the verifying key; NewKeyA and NewKeyB go as single
    ''' bytes at indices 13 and 14, and the three access bytes and FreeByte at 21 to 24.
    ''' </summary>
    Public Function WriteMifareClassicPasswordX(ByVal KeyType As Byte, ByVal AccessType As Byte, ByVal Sector As Byte, ByVal NewKeyA As Byte, ByVal NewKeyB As Byte, ByVal AccessByte1 As Byte, ByVal AccessByte2 As Byte, ByVal AccessByte3 As Byte, ByVal FreeByte As Byte) As Integer
        Try
            '//***************************************new code 19. 2. 2016
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 31
            outputReportBuffer(3) = 18
            outputReportBuffer(4) = AccessType
            outputReportBuffer(5) = KeyType       '//A is default format, valid also for B if B-A accessrights
            Array.ConstrainedCopy(DefaultPassword, 0, outputReportBuffer, 6, 6) '//2-7, KEY used for verification

            outputReportBuffer(12) = Sector
            outputReportBuffer(13) = NewKeyA

            outputReportBuffer(14) = NewKeyB
            '//Accessbits
            outputReportBuffer(21) = AccessByte1 '//Access bits
            outputReportBuffer(22) = AccessByte2 '//Access bits
            outputReportBuffer(23) = AccessByte3 '//Access bits
            outputReportBuffer(24) = FreeByte        '//keyB-25..30

            outputReportBuffer(31) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                Return inputReportBuffer(2)
            End If
            Return 0 '//no Reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Sends command 18 to rewrite a sector's keys and access bytes after verifying OldPassword.
    ''' Indices 15 to 30 form a 16-byte block: NewKeyA (6 bytes), AccessByte1 to 3, FreeByte, then
    ''' NewKeyB (6 bytes); each key array needs at least 6 bytes or the call returns &amp;H64.
    ''' </summary>
    Public Function WriteMifareClassicPassword(ByVal KeyType As Byte, ByVal OldPassword() As Byte, ByVal Sector As Byte, ByVal NewKeyA() As Byte, ByVal NewKeyB() As Byte, ByVal AccessByte1 As Byte, ByVal AccessByte2 As Byte, ByVal AccessByte3 As Byte, ByVal FreeByte As Byte) As Integer
        Try
            '//***************************************new code 19. 2. 2016
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 31
            outputReportBuffer(3) = 18
            outputReportBuffer(4) = 0
            outputReportBuffer(5) = KeyType       '//A is default format, valid also for B if B-A accessrights

            Array.ConstrainedCopy(OldPassword, 0, outputReportBuffer, 6, 6) '//2-7, KEY used for verification

            outputReportBuffer(12) = Sector
            outputReportBuffer(13) = 0
            outputReportBuffer(14) = 0

            Array.ConstrainedCopy(NewKeyA, 0, outputReportBuffer, 15, 6)
            outputReportBuffer(21) = AccessByte1 '//Access bits
            outputReportBuffer(22) = AccessByte2 '//Access bits
            outputReportBuffer(23) = AccessByte3 '//Access bits
            outputReportBuffer(24) = FreeByte        '//keyB-25..30
            Array.ConstrainedCopy(NewKeyB, 0, outputReportBuffer, 25, 6)

            ' Checksum of indices 1 to 30.
            outputReportBuffer(31) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                Return inputReportBuffer(2)
            End If
            Return 0 '//no Reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Fetches the reader's current fingerprint template in eight 48-byte parts (command 32, part
    ''' index at 5). ErrorCode is &amp;HFF once part 7 arrives, the failing status on a bad reply, 0
    ''' if a wait ends without reply, and &amp;H64 on an exception.
    ''' </summary>
    Public Function GetFingerTemlate() As FingerData
        Dim rez As New FingerData
        rez.ErrorCode = 0
        Try
            ' Read timeout in milliseconds for the reads started here.
            gintUSBWaitTime = 31000
            '//***************************************new code 19. 2. 2016
            '//get current template

            outputReportBuffer(1) = 1
            ' Part 0 is requested first; later parts are requested from inside the loop.
            outputReportBuffer(2) = 6
            outputReportBuffer(3) = 32
            outputReportBuffer(4) = 0
            outputReportBuffer(5) = 0
            outputReportBuffer(6) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)
            CommunicationSuccess = False

            ReadAndWriteToDevice(True)

            lngEventTimer = (Now.Ticks + lngEventWaitTime)
            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s
            ' 384 bytes, eight parts of 48.
            ReDim rez.Template(MAX_TEMPLATE_SIZE - 1)

            ' One pass per reply: each pass clears the flag, acts on the status, then waits for
            ' the next reply.
            While (CommunicationSuccess)
                CommunicationSuccess = False
                Select Case inputReportBuffer(2)
                    Case &H36
                        ' A &H36 reply that names another command starts nothing new, so the
                        ' following wait runs out and the loop ends with ErrorCode still 0.
                        If inputReportBuffer(3) = &H20 Then '//current application

                            ' Part n goes to offset n * 48, so part 3 fills bytes 144 to 191.
                            Array.ConstrainedCopy(inputReportBuffer, 6, rez.Template, inputReportBuffer(5) * 48, 48)
                            rez.Quality = inputReportBuffer(4)
                            ' The template type follows the quality byte at reply index 4: &HC9
                            ' when it equals &HC9, &H64 otherwise.
                            If (rez.Quality = &HC9) Then
                                rez.TemplateType = &HC9 '//UFinger template type 201
                            Else
                                rez.TemplateType = &H64 '//UFinger template type 100
                            End If
                            ' Parts 0 to 6 request the next part and restart the 2-second
                            ' deadline; part 7 completes the template.
                            If inputReportBuffer(5) < 7 Then
                                outputReportBuffer(1) = 1
                                outputReportBuffer(2) = 6
                                outputReportBuffer(3) = 32
                                outputReportBuffer(4) = 0
                                outputReportBuffer(5) = inputReportBuffer(5) + 1
                                outputReportBuffer(6) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

                                ReadAndWriteToDevice(True)

                                lngEventTimer = (Now.Ticks + lngEventWaitTime)
                                Exit Select
                            Else '//template complete
                                rez.ErrorCode = &HFF
                                Exit While
                            End If
                        End If
                    ' &HB4 asks for another read without sending anything, with a 31-second
                    ' deadline.
                    Case &HB4
                        gintUSBWaitTime = 31000
                        ReadAndWriteToDevice(False)
                        lngEventTimer = (Now.Ticks + (31 * glngSekundaTick))
                    ' Any other status ends the loop and becomes ErrorCode.
                    Case Else
                        rez.ErrorCode = inputReportBuffer(2)
                        Exit While
                End Select


                ' Waits for the reply to the request or re-read just started.
                Do
                    Thread.Sleep(0)
                    DoEvents()
                    If CommunicationSuccess = True Then Exit Do
                    '//writeread is done after last data received, so..
                Loop While Now.Ticks <= lngEventTimer '//2s

            End While
        Catch ex As Exception
            rez.ErrorCode = &H64
        End Try
        Return rez
    End Function

    ''' <summary>
    ''' Stores a 384-byte template on the card as eight 48-byte parts (command 9). Returns &amp;HFF
    ''' after all eight, the first status other than &amp;HFF, 0 on a missing reply, or &amp;H64 on
    ''' an exception such as a Template shorter than 384 bytes; parts sent before a failure are not
    ''' undone here.
    ''' </summary>
    Public Function WriteFingerTemplateToCard(ByVal FingerNumber As Byte, ByVal Template() As Byte) As Integer
        Try

            For cnt As Byte = 0 To 7
                '//************************************
                outputReportBuffer(1) = 1
                outputReportBuffer(2) = 54 '//54 total length
                outputReportBuffer(3) = 9
                outputReportBuffer(4) = FingerNumber
                outputReportBuffer(5) = cnt
                ' Part cnt comes from offset 48 * cnt, so part 7 is bytes 336 to 383.
                Array.ConstrainedCopy(Template, 48 * cnt, outputReportBuffer, 6, 48)

                ' Checksum of indices 1 to 53, after the part at 6 to 53.
                outputReportBuffer(54) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)

                CommunicationSuccess = False
                ReadAndWriteToDevice(True)
                lngEventTimer = (Now.Ticks + lngEventWaitTime)

                Do
                    Thread.Sleep(0)
                    DoEvents()
                    If CommunicationSuccess = True Then Exit Do
                    '//writeread is done after last data received, so..
                Loop While Now.Ticks <= lngEventTimer '//2s

                If Not CommunicationSuccess Then Return 0 '//no Reply

                ' Stops at the first part the reader rejects.
                If inputReportBuffer(2) <> &HFF Then _
                    Return inputReportBuffer(2) '//error message 

            Next cnt
        Catch ex As Exception
            Return &H64
        End Try

        Return &HFF
    End Function

    ''' <summary>
    ''' Reads a template back from the card in eight 48-byte parts (command 10, finger at 4, part at
    ''' 5). ErrorCode stays 0 if a reply is missing, takes the reply status on a bad reply, and
    ''' becomes &amp;HFF only after part 7.
    ''' </summary>
    Public Function ReadFingerFromCard(ByVal FingerNumber As Byte) As FingerData
        Dim rez As New FingerData
        rez.ErrorCode = 0
        Try
            ReDim rez.Template(MAX_TEMPLATE_SIZE - 1)
            '//get current template
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 6
            outputReportBuffer(3) = 10
            outputReportBuffer(4) = FingerNumber
            For twoDhunderFIngSector As Byte = 0 To 7 '//8 parts of 48 bytes
                outputReportBuffer(5) = twoDhunderFIngSector
                ' The checksum is recalculated each pass because index 5 changes.
                outputReportBuffer(6) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)
                CommunicationSuccess = False

                ReadAndWriteToDevice(True)

                lngEventTimer = (Now.Ticks + lngEventWaitTime)
                Do
                    Thread.Sleep(0)
                    DoEvents()
                    If CommunicationSuccess = True Then Exit Do
                    '//writeread is done after last data received, so..
                Loop While Now.Ticks <= lngEventTimer '//2s

                If Not CommunicationSuccess Then Exit For '//no Reply
                ' A good reply has status &H36 and echoes the requested part index at 5.
                If (inputReportBuffer(2) <> &H36) Or (twoDhunderFIngSector <> inputReportBuffer(5)) Then
                    rez.ErrorCode = inputReportBuffer(2)
                    Exit For
                End If
                ' Part n lands at offset n * 48, the same layout WriteFingerTemplateToCard sends.
                Array.ConstrainedCopy(inputReportBuffer, 6, rez.Template, twoDhunderFIngSector * 48, 48)
                If twoDhunderFIngSector = 7 Then
                    rez.ErrorCode = &HFF
                End If
            Next twoDhunderFIngSector
        Catch ex As Exception
            rez.ErrorCode = &H64
        End Try
        Return rez

    End Function

    ''' <summary>
    ''' Erases one finger's data on the card (command 13), checksum of indices 1 to 4 at 5. Returns
    ''' the reply status, 0 without reply, &amp;H64 on an exception.
    ''' </summary>
    Public Function DeleteFingerData(ByVal FingerNumber As Byte) As Integer
        Try

            '//erase finger data
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 5
            outputReportBuffer(3) = 13
            outputReportBuffer(4) = FingerNumber
            outputReportBuffer(5) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)
            CommunicationSuccess = False

            ReadAndWriteToDevice(True)

            lngEventTimer = (Now.Ticks + lngEventWaitTime)
            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If Not CommunicationSuccess Then Return 0 '//no reply
            Return inputReportBuffer(2)

        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Sends marker &amp;HED, command 14, with the fixed payload at indices 4 to 11; returns the
    ''' reply status, 0 without reply, or &amp;H64 on an exception.
    ''' </summary>
    Public Function UninstallFingerprintFromCard() As Integer
        Try

            '//erase Application
            outputReportBuffer(1) = &HED
            outputReportBuffer(2) = 12
            outputReportBuffer(3) = 14
            outputReportBuffer(4) = 1
            outputReportBuffer(5) = &H60
            outputReportBuffer(6) = &HFF
            outputReportBuffer(7) = &HFF
            outputReportBuffer(8) = &HFF
            outputReportBuffer(9) = &HFF
            outputReportBuffer(10) = &HFF
            outputReportBuffer(11) = &HFF
            outputReportBuffer(12) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)
            CommunicationSuccess = False
            ' 20-second read timeout; the loop deadline below is one second longer so the wait
            ' outlasts the read.
            gintUSBWaitTime = 20000

            ReadAndWriteToDevice(True)

            lngEventTimer = (Now.Ticks + (21 * glngSekundaTick))
            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//21s

            If Not CommunicationSuccess Then Return 0 '//no reply
            Return inputReportBuffer(2)

        Catch ex As Exception
            Return &H64
        End Try


    End Function

    ''' <summary>
    ''' Verifies two 384-byte templates at a per-call security level. ErrorCode is the matcher
    ''' status, or 1 on an exception; Match is the matcher's verdict.
    ''' </summary>
    Public Function CompareTemplates(ByVal Template1() As Byte, ByVal Template2() As Byte, ByVal SecurityLevel As Integer) As MatchResault
        Dim rez As New MatchResault

        Try
            '//compare templates from parameter
            Dim result As Boolean

            ' Temporary level; the Finally block puts _SecurityLevel back on every path.
            Matcher.SecurityLevel = SecurityLevel
            ' Both templates are passed as MAX_TEMPLATE_SIZE long whatever their array length.
            Dim status As UFM_STATUS = Matcher.Verify(Template1, MAX_TEMPLATE_SIZE, Template2, MAX_TEMPLATE_SIZE, result)

            rez.ErrorCode = status
            rez.Match = result
        Catch ex As Exception
            rez.ErrorCode = 1 '//return any error
        Finally
            Matcher.SecurityLevel = _SecurityLevel
        End Try

        Return rez
    End Function

    ''' <summary>
    ''' Identifies Template1 among Template2Array within Timeout; MatchIndex is the index the
    ''' matcher reports and ErrorCode its status, or 1 on an exception.
    ''' </summary>
    Public Function FindMatch(ByVal Template1() As Byte, ByVal Template2Array()() As Byte, ByVal Timeout As Integer) As FindMatchResault
        Dim rez As New FindMatchResault
        Try

            Dim result As Integer
            Dim TemplateCount As Integer = Template2Array.Count
            ' Every candidate is declared 384 bytes long, so the size array repeats that value
            ' once per template.
            Dim TemplateSizeArray(TemplateCount - 1) As Integer
            For cnt As Integer = 0 To TemplateCount - 1
                TemplateSizeArray(cnt) = MAX_TEMPLATE_SIZE
            Next
            Dim status As UFM_STATUS = Matcher.Identify(Template1, MAX_TEMPLATE_SIZE, Template2Array, TemplateSizeArray, TemplateCount, Timeout, result)
            rez.ErrorCode = status
            rez.MatchIndex = result

        Catch ex As Exception
            rez.ErrorCode = 1 '//Return any error
        End Try
        Return rez
    End Function
#End Region ' "Fingerprint compare"
#Region "Application Management"
    ''' <summary>
    ''' Creates a standard data file in an application, first creating the application when
    ''' selecting it fails with status &amp;HA0. Returns 1 for bad parameters, otherwise the code of
    ''' the first failing step or &amp;HFF; direct mode is switched off again on the normal return
    ''' path.
    ''' </summary>
    Public Function DesfireCreateFile(ByVal AppID() As Byte, ByVal FileID As Byte, ByVal FileSize As Integer, ByVal EncryptionMode As Integer, ByVal Key() As Byte) As Integer
        Dim rez As Integer

        Try
            ' AppID must be three bytes and not all zero, Key 16 bytes, FileID 0 to 31, FileSize 1
            ' to &HFFFFFF.
            If ((AppID.Length <> 3) OrElse (AppID(0) = 0 And AppID(1) = 0 And AppID(2) = 0) OrElse (Key.Length <> 16) OrElse (CType(FileID, UInt32) > DesfireConstants.FileIDMax) OrElse (FileSize > DesfireConstants.FileSizeMax) OrElse (FileSize = 0) OrElse (Key.Length <> 16)) Then
                rez = 1
                Return rez
            End If

            ' Direct mode is switched off first; a failure here returns before anything was
            ' switched on.
            rez = SetDirectMode(DirectModes.ModeOFF)
            If rez <> &HFF Then Return rez


            ' With direct mode on, the following steps exchange raw frames with the card through
            ' the reader's register and FIFO commands.
            rez = SetDirectMode(DirectModes.ModeON)
            If rez = &HFF Then
                ' Reset so the first rotateTCL call gives 2.
                TCL = &H3


                Array.Copy(Key, XPR_AESKEY, 16)
                ' Fresh zero chaining value for this session.
                Array.Copy(AllZeros, ivect, 16)

                rez = GetMifareCard()             '//see if card has been removed

                If rez = &HFF Then
                    ' Card-level negotiation must succeed before any application command.
                    rez = DES_RATS_PPS()
                    If rez = &HFF Then

                        rez = DES_SELECT_APP(AppID)
                        ' &H19F is card status &HA0 plus &HFF; on that status the application is
                        ' created, which also selects it and sets Key, before going on.
                        If ((rez = &HFF) Or (rez = &H19F)) Then

                            If (rez = &H19F) Then
                                rez = CreateDesfireAPP(AppID, Key)
                            End If

                            If rez = &HFF Then
                                ' Authenticates with key 0 of the application, leaving
                                ' XPRsessionKEY and a zero ivect for the file command.
                                rez = Authenticate_DESfireAES(0, Key)
                                If rez = &HFF Then

                                    ' Access rights are sent as 0 and 0.
                                    rez = DES_Create_File(FileID, 0, 0, FileSize, 3)
                                    '//last param CommMode=3 is enctypted communication
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Switched off on every normal return, including after a failed step.
            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Deletes one file from an application after selecting it and authenticating with key 0.
    ''' Returns 1 for bad input, the first failing step's code, or the card status plus &amp;HFF.
    ''' </summary>
    Public Function DesfireDeleteFile(ByRef AppID() As Byte, ByVal FileID As Byte, ByVal encryption As Integer, ByRef Key() As Byte) As Integer
        If ((AppID.Length <> 3) OrElse (AppID(0) = 0 And AppID(1) = 0 And AppID(2) = 0) OrElse (Key.Length <> 16) OrElse (FileID > 31)) Then
            Return 1 '//invalid input parameter
        End If
        Try
            Dim cmdLine(16) As Byte

            Dim rez As Integer = SetDirectMode(DirectModes.ModeOFF)
            If rez <> &HFF Then Return rez


            rez = SetDirectMode(DirectModes.ModeON)
            If rez = &HFF Then
                TCL = &H3

                rez = GetMifareCard()             '//see if card has been removed,
                If rez = &HFF Then
                    Array.Copy(Key, XPR_AESKEY, 16) '//copy application key to aeskey
                    Array.Copy(AllZeros, ivect, 16)
                    rez = DES_RATS_PPS()
                    If rez = &HFF Then

                        rez = DES_SELECT_APP(AppID)
                        If rez = &HFF Then

                            rez = Authenticate_DESfireAES(0, Key)
                            If rez = &HFF Then

                                ' Register 10 is set to &H80 before each frame, as every card
                                ' exchange here does.
                                rez = Set_Register(10, &H80)
                                If rez = &HFF Then

                                    ' Frame: header byte, &HDF, file number.
                                    cmdLine(0) = rotateTCL()
                                    cmdLine(1) = &HDF
                                    cmdLine(2) = FileID
                                    rez = Write_FIFO(3, cmdLine)
                                    If rez = &HFF Then

                                        rez = Transcieve_complete(100, ERROR_REG, FIFO_LENGTH)
                                        If rez = &HFF Then

                                            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
                                            If rez = &HFF Then
                                                ' An answer of fewer than 2 bytes gives &HD6;
                                                ' otherwise status plus &HFF, so status 0 becomes
                                                ' &HFF and status &H9D becomes &H19C.
                                                rez = If(FIFO_LENGTH < 2, &HD6, CardBytes(1) + &HFF)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Deletes an application after selecting it and authenticating with key 0; same input checks
    ''' and result codes as DesfireDeleteFile.
    ''' </summary>
    Public Function DesfireDeleteApplication(ByVal AppID() As Byte, ByVal encryption As Integer, ByVal Key() As Byte) As Integer
        Dim rez As Integer
        If ((AppID.Length <> 3) OrElse (AppID(0) = 0 And AppID(1) = 0 And AppID(2) = 0) OrElse (Key.Length <> 16)) Then

            Return 1 '//invalid input parameter
        End If


        Try
            Dim cmdLine(16) As Byte

            rez = SetDirectMode(DirectModes.ModeOFF)
            If rez <> &HFF Then Return rez

            rez = SetDirectMode(DirectModes.ModeON)
            If rez = &HFF Then
                TCL = &H3

                rez = GetMifareCard()             '//see if card has been removed,
                If rez = &HFF Then
                    Buffer.BlockCopy(Key, 0, XPR_AESKEY, 0, 16) '//copy application key to aeskey
                    Array.Copy(AllZeros, ivect, 16)

                    rez = DES_RATS_PPS()
                    If rez = &HFF Then

                        rez = DES_SELECT_APP(AppID)
                        If rez = &HFF Then

                            rez = Authenticate_DESfireAES(0, Key)
                            If rez = &HFF Then

                                rez = Set_Register(10, &H80)
                                If rez = &HFF Then

                                    cmdLine(0) = rotateTCL()
                                    ' Frame: header byte, &HDA, then the three AID bytes.
                                    cmdLine(1) = &HDA
                                    Buffer.BlockCopy(AppID, 0, cmdLine, 2, 3)
                                    rez = Write_FIFO(5, cmdLine)
                                    If rez = &HFF Then

                                        rez = Transcieve_complete(100, ERROR_REG, FIFO_LENGTH)
                                        If rez = &HFF Then

                                            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
                                            If rez = &HFF Then
                                                rez = If(FIFO_LENGTH < 2, &HD6, CardBytes(1) + &HFF)
                                                '//status word 1 - 255 = DESFire error code 
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            Return &H64
        End Try
    End Function


    ''' <summary>
    ''' Turns direct mode on, sends the reader marker &amp;HF6 with command 14 and a zero payload,
    ''' allows 10 seconds, returns the status or 0 without reply, and switches direct mode off. No
    ''' card wake-up, selection or authentication happens in this method.
    ''' </summary>
    Public Function FormatDesfireCard() As Integer
        Dim rez As Integer
        Try
            rez = SetDirectMode(DirectModes.ModeOFF)
            If rez <> &HFF Then Return rez

            rez = SetDirectMode(DirectModes.ModeON)
            If rez = &HFF Then
                TCL = &H3

                outputReportBuffer(1) = &HF6
                outputReportBuffer(2) = 5
                outputReportBuffer(3) = 14
                outputReportBuffer(4) = 0
                outputReportBuffer(5) = 0
                ' 10-second read timeout to match the 10-second wait below.
                gintUSBWaitTime = 10000

                ReadAndWriteToDevice(True)

                CommunicationSuccess = False
                lngEventTimer = (Now.Ticks + (10 * glngSekundaTick))
                Do
                    ' Sleep(1) yields at least a millisecond per pass over this longer wait.
                    Thread.Sleep(1)
                    DoEvents()
                    If CommunicationSuccess = True Then Exit Do
                    '//writeread is done after last data received, so..
                Loop While Now.Ticks <= lngEventTimer '//10s

                If CommunicationSuccess Then
                    rez = inputReportBuffer(2)
                Else
                    rez = 0 '//no reply
                End If
            End If

            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            Return &H64
        End Try
    End Function

#End Region ' "Application List"
#Region "File Operations"

    ''' <summary>
    ''' Writes File_Data at Card_Offset of a file after selecting the application and authenticating
    ''' with key 0; WriteDESDataFullEnc encrypts and sends it. Returns 1 for bad input, the first
    ''' failing step's code, or &amp;HFF.
    ''' </summary>
    Public Function DesfireWriteFile(ByVal AppID() As Byte, ByVal File_ID As Byte, ByVal Card_Offset As Integer, ByVal File_Data() As Byte, ByVal encryption As Integer, ByVal Key() As Byte) As Integer
        Dim rez As Integer
        If ((AppID.Length <> 3) OrElse (AppID(0) = 0 And AppID(1) = 0 And AppID(2) = 0) OrElse (File_ID > 31) OrElse (Key.Length <> 16)) Then
            Return 1 '//invalid input parameter
        End If
        Try

            rez = SetDirectMode(DirectModes.ModeOFF)
            If rez <> &HFF Then Return rez

            rez = SetDirectMode(DirectModes.ModeON)
            If rez = &HFF Then
                TCL = &H3

                rez = GetMifareCard()             '//see if card has been removed,
                If rez = &HFF Then

                    Buffer.BlockCopy(Key, 0, XPR_AESKEY, 0, 16) '//copy application key to aeskey
                    Buffer.BlockCopy(AllZeros, 0, ivect, 0, 16)
                    rez = DES_RATS_PPS()
                    If rez = &HFF Then

                        rez = DES_SELECT_APP(AppID)
                        If rez = &HFF Then

                            rez = Authenticate_DESfireAES(0, Key)
                            If rez = &HFF Then


                                ' Relies on the session key and zero ivect left by the
                                ' authentication just before.
                                rez = WriteDESDataFullEnc(File_ID, File_Data, Card_Offset)

                            End If
                        End If
                    End If
                End If
            End If

            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Reads Data_Length bytes from Card_Offset of a file after selecting the application and
    ''' authenticating with key 0; with encryption above 0 the answer is decrypted in place before
    ''' the copy. ErrorCode is 1 for bad input, the first failing step's code, or &amp;HFF with
    ''' BlockData filled.
    ''' </summary>
    Public Function DesfireReadFile(ByVal AppID() As Byte, ByVal File_ID As Byte, ByVal Card_Offset As Integer, ByVal Data_Length As Integer, ByVal encryption As Integer, ByVal Key() As Byte) As ReadBlockResault
        Dim rez As New ReadBlockResault With {.ErrorCode = &H64}
        Try
            If ((AppID.Length <> 3) OrElse (AppID(0) = 0 And AppID(1) = 0 And AppID(2) = 0) OrElse (File_ID > 31) OrElse (Key.Length <> 16)) Then
                rez.ErrorCode = 1
                Return rez
            End If

            ' Off first; any status other than &HFF returns at once.
            rez.ErrorCode = SetDirectMode(DirectModes.ModeOFF)
            If rez.ErrorCode <> &HFF Then Return rez

            rez.ErrorCode = SetDirectMode(DirectModes.ModeON)
            If rez.ErrorCode = &HFF Then

                TCL = &H3
                rez.ErrorCode = GetMifareCard()             '//see if card has been removed,
                If rez.ErrorCode = &HFF Then
                    Buffer.BlockCopy(Key, 0, XPR_AESKEY, 0, 16) '//copy application key to aeskey

                    rez.ErrorCode = DES_RATS_PPS()
                    If rez.ErrorCode = &HFF Then

                        rez.ErrorCode = DES_SELECT_APP(AppID)
                        If rez.ErrorCode = &HFF Then


                            rez.ErrorCode = Authenticate_DESfireAES(0, Key)
                            If rez.ErrorCode = &HFF Then


                                ' Collects the answer into CardData, following &HAF frames until
                                ' status 0.
                                rez.ErrorCode = Desfire_ReadData_Plain(File_ID, Card_Offset, Data_Length, encryption)

                                If rez.ErrorCode = &HFF Then

                                    ' Only the first Data_Length bytes are returned; Data_Length 0
                                    ' gives an empty array.
                                    Dim CardDataReady(Data_Length - 1) As Byte
                                    Buffer.BlockCopy(CardData, 0, CardDataReady, 0, Data_Length)

                                    rez.BlockData = CardDataReady

                                End If
                            End If
                        End If
                    End If
                End If
            End If

            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            rez.ErrorCode = &H64
            Return rez
        End Try
    End Function

    ''' <summary>
    ''' Reads the card's version data with command &amp;H60 and two follow-up &amp;HAF frames, with
    ''' no application selected and no authentication. When all three frames succeed, BlockData
    ''' holds 7, 7 and 14 bytes at offsets 0, 7 and 14 of a 33-byte array.
    ''' </summary>
    Public Function GetCardProperties() As ReadBlockResault
        Dim rez As New ReadBlockResault With {.ErrorCode = &H64}
        Try
            Dim cmdLine(16) As Byte
            Dim Properties(32) As Byte

            rez.ErrorCode = SetDirectMode(DirectModes.ModeOFF)
            If rez.ErrorCode <> &HFF Then Return rez

            rez.ErrorCode = SetDirectMode(DirectModes.ModeON)
            If rez.ErrorCode = &HFF Then

                TCL = &H3
                rez.ErrorCode = GetMifareCard()             '//see if card has been removed,
                If rez.ErrorCode = &HFF Then
                    rez.ErrorCode = DES_RATS_PPS()
                    If rez.ErrorCode = &HFF Then

                        rez.ErrorCode = Set_Register(10, &H80)
                        If rez.ErrorCode = &HFF Then

                            cmdLine(0) = rotateTCL()
                            ' Frame: header byte, &H60.
                            cmdLine(1) = &H60
                            rez.ErrorCode = Write_FIFO(2, cmdLine)
                            If rez.ErrorCode = &HFF Then


                                rez.ErrorCode = Transcieve_complete(100, ERROR_REG, FIFO_LENGTH)
                                If rez.ErrorCode = &HFF Then


                                    rez.ErrorCode = Read_FIFO(FIFO_LENGTH, CardBytes)
                                    If rez.ErrorCode = &HFF Then

                                        ' Fewer than 2 answer bytes gives &HE9; exactly 2 means
                                        ' status only, so status plus &HFF is reported and the
                                        ' rest is skipped.
                                        Select Case FIFO_LENGTH
                                            Case < 2
                                                rez.ErrorCode = &HE9
                                                GoTo CommandExit
                                            Case 2
                                                rez.ErrorCode = CardBytes(1) + &HFF

                                                GoTo CommandExit
                                        End Select
                                        ' The first two frames must end with &HAF, meaning more
                                        ' follows; that status is turned into &HFF so the next
                                        ' step runs.
                                        If CardBytes(1) = &HAF Then
                                            rez.ErrorCode = &HFF
                                        Else
                                            rez.ErrorCode = CardBytes(1) + &HFF
                                        End If

                                        ' Seven data bytes after header and status.
                                        Buffer.BlockCopy(CardBytes, 2, Properties, 0, 7)

                                    End If
CommandExit:
                                End If
                                If rez.ErrorCode = &HFF Then


                                    ' Second frame: register 10 set, then header byte and &HAF
                                    ' appended through register 9.
                                    rez.ErrorCode = Set_Register(10, &H80)
                                    If rez.ErrorCode = &HFF Then

                                        ' Each write to register 9 appends one byte to the
                                        ' outgoing frame, as in Authenticate_DESfireAES.
                                        rez.ErrorCode = Set_Register(9, rotateTCL())
                                        If rez.ErrorCode = &HFF Then

                                            rez.ErrorCode = Set_Register(9, &HAF)
                                            If rez.ErrorCode = &HFF Then


                                                rez.ErrorCode = Transcieve_complete(250, ERROR_REG, FIFO_LENGTH)
                                                If rez.ErrorCode = &HFF Then


                                                    rez.ErrorCode = Read_FIFO(FIFO_LENGTH, CardBytes)
                                                    If rez.ErrorCode = &HFF Then

                                                        Select Case FIFO_LENGTH
                                                            Case < 2
                                                                rez.ErrorCode = &HE9
                                                                GoTo CommandExit2
                                                            Case 2
                                                                rez.ErrorCode = CardBytes(1) + &HFF

                                                                GoTo CommandExit2
                                                        End Select
                                                        If CardBytes(1) = &HAF Then
                                                            rez.ErrorCode = &HFF
                                                        Else
                                                            rez.ErrorCode = CardBytes(1) + &HFF
                                                        End If

                                                        Buffer.BlockCopy(CardBytes, 2, Properties, 7, 7)


                                                    End If
CommandExit2:
                                                    If rez.ErrorCode = &HFF Then


                                                        rez.ErrorCode = Set_Register(10, &H80)
                                                        If rez.ErrorCode = &HFF Then

                                                            rez.ErrorCode = Set_Register(9, rotateTCL())
                                                            If rez.ErrorCode = &HFF Then


                                                                rez.ErrorCode = Set_Register(9, &HAF)
                                                                If rez.ErrorCode = &HFF Then


                                                                    rez.ErrorCode = Transcieve_complete(250, ERROR_REG, FIFO_LENGTH)
                                                                    If rez.ErrorCode = &HFF Then


                                                                        rez.ErrorCode = Read_FIFO(FIFO_LENGTH, CardBytes)
                                                                        If rez.ErrorCode = &HFF Then

                                                                            Select Case FIFO_LENGTH
                                                                                Case < 2
                                                                                    rez.ErrorCode = &HE9
                                                                                    GoTo CommandExit3
                                                                                Case 2
                                                                                    rez.ErrorCode = CardBytes(1) + &HFF

                                                                                    GoTo CommandExit3
                                                                            End Select
                                                                            ' The last frame must end with status 0.
                                                                            If CardBytes(1) = 0 Then
                                                                                rez.ErrorCode = &HFF
                                                                            Else
                                                                                rez.ErrorCode = CardBytes(1) + &HFF
                                                                            End If

                                                                            ' Fourteen data bytes complete the 28 bytes
                                                                            ' collected.
                                                                            Buffer.BlockCopy(CardBytes, 2, Properties, 14, 14)

CommandExit3:
                                                                            ' BlockData is set here even when the third frame
                                                                            ' reported an error, but not when an earlier frame
                                                                            ' failed.
                                                                            rez.BlockData = Properties
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            rez.ErrorCode = &H64
            Return rez
        End Try
    End Function


    ''' <summary>
    ''' Asks the card for free memory with command &amp;H6E, with no selection or authentication;
    ''' three answer bytes go into BlockData, which is returned even when the answer held only a
    ''' status.
    ''' </summary>
    Public Function GetFreeMemory() As ReadBlockResault
        Dim rez As New ReadBlockResault With {.ErrorCode = &H64}
        Try
            Dim cmdLine(16) As Byte
            Dim Properties(3) As Byte

            rez.ErrorCode = SetDirectMode(DirectModes.ModeOFF)
            If rez.ErrorCode <> &HFF Then Return rez

            rez.ErrorCode = SetDirectMode(DirectModes.ModeON)
            If rez.ErrorCode = &HFF Then

                TCL = &H3
                rez.ErrorCode = GetMifareCard()             '//see if card has been removed,
                If rez.ErrorCode = &HFF Then
                    rez.ErrorCode = DES_RATS_PPS()
                    If rez.ErrorCode = &HFF Then

                        rez.ErrorCode = Set_Register(10, &H80)
                        If rez.ErrorCode = &HFF Then

                            cmdLine(0) = rotateTCL()
                            cmdLine(1) = &H6E
                            rez.ErrorCode = Write_FIFO(2, cmdLine)
                            If rez.ErrorCode = &HFF Then

                                rez.ErrorCode = Transcieve_complete(100, ERROR_REG, FIFO_LENGTH)
                                If rez.ErrorCode = &HFF Then

                                    rez.ErrorCode = Read_FIFO(FIFO_LENGTH, CardBytes)
                                    If rez.ErrorCode = &HFF Then

                                        Select Case FIFO_LENGTH
                                            Case < 2
                                                rez.ErrorCode = &HE9
                                            Case 2
                                                rez.ErrorCode = CardBytes(1) + &HFF
                                            Case Else
                                                rez.ErrorCode = CardBytes(1) + &HFF
                                                Buffer.BlockCopy(CardBytes, 2, Properties, 0, 3)
                                        End Select
                                        ' Four-byte array; only indices 0 to 2 are filled.
                                        rez.BlockData = Properties
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            rez.ErrorCode = &H64
            Return rez
        End Try
    End Function


    ''' <summary>
    ''' Selects the application, authenticates with key 0 and sends &amp;HF5 with File_ID; the
    ''' answer after header and status, FIFO_LENGTH minus 2 bytes, is copied into a 64-byte
    ''' BlockData.
    ''' </summary>
    Public Function GetFileSettings(ByVal AppID() As Byte, ByVal File_ID As Byte, ByVal encryption As Integer, ByVal Key() As Byte) As ReadBlockResault
        Dim rez As New ReadBlockResault With {.ErrorCode = &H64}
        Try
            Dim cmdLine(16) As Byte
            Dim Properties(63) As Byte

            rez.ErrorCode = SetDirectMode(DirectModes.ModeOFF)
            If rez.ErrorCode <> &HFF Then Return rez

            rez.ErrorCode = SetDirectMode(DirectModes.ModeON)
            If rez.ErrorCode = &HFF Then

                TCL = &H3
                rez.ErrorCode = GetMifareCard()             '//see if card has been removed,
                If rez.ErrorCode = &HFF Then
                    Buffer.BlockCopy(Key, 0, XPR_AESKEY, 0, 16) '//copy application key to aeskey
                    Array.Copy(AllZeros, ivect, 16)
                    rez.ErrorCode = DES_RATS_PPS()
                    If rez.ErrorCode = &HFF Then

                        rez.ErrorCode = DES_SELECT_APP(AppID)
                        If rez.ErrorCode = &HFF Then

                            rez.ErrorCode = Authenticate_DESfireAES(0, Key)
                            If rez.ErrorCode = &HFF Then

                                rez.ErrorCode = Set_Register(10, &H80)
                                If rez.ErrorCode = &HFF Then

                                    cmdLine(0) = rotateTCL()
                                    cmdLine(1) = &HF5
                                    cmdLine(2) = File_ID
                                    rez.ErrorCode = Write_FIFO(3, cmdLine)
                                    If rez.ErrorCode = &HFF Then

                                        rez.ErrorCode = Transcieve_complete(100, ERROR_REG, FIFO_LENGTH)
                                        If rez.ErrorCode = &HFF Then

                                            rez.ErrorCode = Read_FIFO(FIFO_LENGTH, CardBytes)
                                            If rez.ErrorCode = &HFF Then

                                                Select Case FIFO_LENGTH
                                                    Case < 2
                                                        rez.ErrorCode = &HE9
                                                    Case 2
                                                        rez.ErrorCode = CardBytes(1) + &HFF
                                                    Case Else
                                                        rez.ErrorCode = CardBytes(1) + &HFF
                                                        ' Status plus &HFF makes status 0 read as &HFF.
                                                        Buffer.BlockCopy(CardBytes, 2, Properties, 0, FIFO_LENGTH - 2)
                                                End Select

                                                rez.BlockData = Properties
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            rez.ErrorCode = &H64
            Return rez
        End Try
    End Function

    ''' <summary>
    ''' Selects the application, authenticates with key 0 and sends &amp;H6F; BlockData(0) holds how
    ''' many ID bytes follow from index 1.
    ''' </summary>
    Public Function GetFileList(ByVal AppID() As Byte, ByVal encryption As Integer, ByVal Key() As Byte) As ReadBlockResault
        Dim rez As New ReadBlockResault With {.ErrorCode = &H64}
        Try
            Dim cmdLine(16) As Byte
            Dim Properties(63) As Byte

            rez.ErrorCode = SetDirectMode(DirectModes.ModeOFF)
            If rez.ErrorCode <> &HFF Then Return rez

            rez.ErrorCode = SetDirectMode(DirectModes.ModeON)
            If rez.ErrorCode = &HFF Then

                TCL = &H3
                rez.ErrorCode = GetMifareCard()             '//see if card has been removed,
                If rez.ErrorCode = &HFF Then
                    Buffer.BlockCopy(Key, 0, XPR_AESKEY, 0, 16) '//copy application key to aeskey
                    Array.Copy(AllZeros, ivect, 16)
                    rez.ErrorCode = DES_RATS_PPS()
                    If rez.ErrorCode = &HFF Then

                        rez.ErrorCode = DES_SELECT_APP(AppID)
                        If rez.ErrorCode = &HFF Then

                            rez.ErrorCode = Authenticate_DESfireAES(0, Key)
                            If rez.ErrorCode = &HFF Then

                                rez.ErrorCode = Set_Register(10, &H80)
                                If rez.ErrorCode = &HFF Then

                                    cmdLine(0) = rotateTCL()
                                    cmdLine(1) = &H6F
                                    rez.ErrorCode = Write_FIFO(2, cmdLine)
                                    If rez.ErrorCode = &HFF Then

                                        rez.ErrorCode = Transcieve_complete(100, ERROR_REG, FIFO_LENGTH)
                                        If rez.ErrorCode = &HFF Then

                                            rez.ErrorCode = Read_FIFO(FIFO_LENGTH, CardBytes)
                                            If rez.ErrorCode = &HFF Then

                                                Select Case FIFO_LENGTH
                                                    Case < 2
                                                        rez.ErrorCode = &HE9
                                                    Case 2
                                                        rez.ErrorCode = CardBytes(1) + &HFF
                                                        ' A status-only answer reports a count of 0.
                                                        Properties(0) = 0
                                                    Case Else
                                                        rez.ErrorCode = CardBytes(1) + &HFF
                                                        ' The count is FIFO_LENGTH minus 10: an answer of 13
                                                        ' bytes gives 3, copied from CardBytes(2) to
                                                        ' CardBytes(4).
                                                        Properties(0) = FIFO_LENGTH - 10
                                                        Buffer.BlockCopy(CardBytes, 2, Properties, 1, FIFO_LENGTH - 10)
                                                End Select

                                                rez.BlockData = Properties
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            SetDirectMode(DirectModes.ModeOFF)
            Return rez
        Catch ex As Exception
            rez.ErrorCode = &H64
            Return rez
        End Try
    End Function
#End Region ' "File Write"

#Region "Write Desfire AES Card"

    ''' <summary>
    ''' Command 63 with the mode at index 4 and no checksum; returns the reply status, 0 without
    ''' reply, &amp;H64 on an exception.
    ''' </summary>
    Private Function SetDirectMode(ByVal modeX As Byte) As Integer


        Try

            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 4
            outputReportBuffer(3) = 63
            outputReportBuffer(4) = modeX

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                Return inputReportBuffer(2)
            End If
            Return 0 '//no Reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Prepares the card for framed commands: writes &amp;HE0 to register 9 and reads the card's
    ''' answer to take its timing byte, sends a three-byte frame &amp;HD0 &amp;H11 &amp;H05 built
    ''' through register 9, then sets four more reader registers. Returns &amp;HFF when every step
    ''' succeeds, &amp;HE6 when the first answer is empty, &amp;HE5 when the second is, or the
    ''' failing step's code.
    ''' </summary>
    Private Function DES_RATS_PPS() As Integer

        Try

            '//1. program control register to generate 106 clock by 1076 command or by PPS command and 
            '//also set format mode which is selected in config 1 reg
            Dim rez As Integer = Set_Register(&HA, &H80) '//INITIALISE Flashload with mifare TCL
            If rez <> 255 Then Return rez
            rez = Set_Register(&H9, &HE0) '//FIFO FLUSH
            If rez <> 255 Then Return rez


            rez = Set_Register(&H9, &H80) '//IDLE
            If rez <> 255 Then Return rez


            ' Waits for the card's answer with time-out byte &H14.
            rez = Transcieve_complete(&H14, ERROR_REG, FIFO_LENGTH) '//FIFO=0, total 1 bytes
            If rez <> 255 Then Return rez


            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez
            ' An empty answer returns &HE6.
            If FIFO_LENGTH < 1 Then
                Return &HE6
            End If
            ' Timing is read only when more than two bytes came back; otherwise SFGT and FWT keep
            ' their earlier values.
            If FIFO_LENGTH > 2 Then

                Dim ATSregister As Byte = CardBytes(1)
                Dim FWI_SFGI As Byte = CardBytes(2)

                ' When bit &H10 of CardBytes(1) is set, the timing byte is CardBytes(3) instead of
                ' CardBytes(2).
                If ((ATSregister And &H10) > 0) Then
                    FWI_SFGI = CardBytes(3)
                End If

                ' Example: timing byte &H81 gives SFGT = 0.304 * 2 = 0.608, rounded to 1 on
                ' assignment, and FWT = 0.304 * 256 = 77.824, rounded to 78.
                SFGT = (0.304 * (2 ^ (FWI_SFGI And 15))) '//SFGT =~ 0.304 * (2 ^ SFGI)
                FWT = (0.304 * (2 ^ (FWI_SFGI >> 4))) '//30000:98= // FWT =~ 0.304 * (2 ^ (FWI_SFGI >> 4)

            End If
            rez = Set_Register(&HA, &H80) '//INITIALISE Flashload with mifare TCL
            If rez <> 255 Then Return rez
            ' The three register 9 writes below form the second frame, sent by the
            ' Transcieve_complete that follows.
            rez = Set_Register(&H9, &HD0) '//PPS request 1101 0000 (differ DESfire EV0 pr EV1 card by different startbyte 
            If rez <> 255 Then Return rez
            rez = Set_Register(&H9, &H11) '//default FDT
            If rez <> 255 Then Return rez
            rez = Set_Register(&H9, &H5) '//2:1 bit rate
            If rez <> 255 Then Return rez
            rez = Transcieve_complete(&H14, ERROR_REG, FIFO_LENGTH) '//FIFO=0, total 1 bytes
            If rez <> 255 Then Return rez


            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez
            ' An empty answer to this frame returns &HE5.
            If FIFO_LENGTH = 0 Then
                '//Bitrate not supported in PPS exchange
                Return &HE5
            End If

            rez = Set_Register(&HA, &H80) '//INITIALISE Flashload
            If rez <> 255 Then Return rez
            ' Reader registers set after the exchange; each must answer &HFF.
            rez = Set_Register(&H12, &H90)
            If rez <> 255 Then Return rez

            rez = Set_Register(&H13, &H90)
            If rez <> 255 Then Return rez

            rez = Set_Register(&H18, &H75)
            If rez <> 255 Then Return rez

            rez = Set_Register(&H24, &H15)
            If rez <> 255 Then Return rez

            Return &HFF
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Command 48 writes one reader register, with no checksum. The card code sets register 10 to
    ''' &amp;H80 before each frame and writes register 9 to append frame bytes one at a time.
    ''' </summary>
    Private Function Set_Register(ByVal regnum As Byte, ByVal value As Byte) As Integer
        Try
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 5
            outputReportBuffer(3) = 48
            outputReportBuffer(4) = regnum
            outputReportBuffer(5) = value

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                Return inputReportBuffer(2)
            End If
            Return 0 '//no Reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Command 50 has the reader send the queued frame and wait, with time_out passed as a byte. On
    ''' status &amp;HFF, errorReg and fifolen take reply indices 3 and 4; otherwise they keep their
    ''' old values.
    ''' </summary>
    Private Function Transcieve_complete(ByVal time_out As Byte, ByRef errorReg As Byte, ByRef fifolen As Byte) As Integer
        Try
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 4
            outputReportBuffer(3) = 50
            outputReportBuffer(4) = time_out

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                If inputReportBuffer(2) = &HFF Then
                    errorReg = inputReportBuffer(3)
                    fifolen = inputReportBuffer(4)
                End If
                Return inputReportBuffer(2)
            End If
            Return 0 '//no Reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Command 51 reads NrOfBytesToRead answer bytes, copied from reply index 3. The 65-byte report
    ''' holds data from index 3 to 64, so at most 62 bytes can be read at once; more makes
    ''' ConstrainedCopy throw, returning &amp;H64.
    ''' </summary>
    Private Function Read_FIFO(ByVal NrOfBytesToRead As Byte, ByRef FIFObytes() As Byte) As Integer


        Try
            ' A request for zero bytes returns &H2 without contacting the reader.
            If NrOfBytesToRead < 1 Then
                Return &H2
            End If

            '//read a spezific number of bytes from the FIFO
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 4
            outputReportBuffer(3) = 51
            outputReportBuffer(4) = NrOfBytesToRead

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then

                If (inputReportBuffer(2) = &HFF) Then
                    Dim ErrRegister As Byte = inputReportBuffer(3)
                    ' When the first answer byte is &HF2, the first two answer bytes are sent
                    ' back, the method sleeps FWT times the second byte in milliseconds, then
                    ' sends and reads again and returns the new status plus &HFF.
                    If ErrRegister = &HF2 Then '//temp_error
                        Dim TempBytes(1) As Byte
                        Array.ConstrainedCopy(inputReportBuffer, 3, TempBytes, 0, 2) '//copy ATA
                        Dim rez As Integer = Write_FIFO(2, TempBytes)
                        If rez <> 255 Then Return rez

                        ' Example: FWT = 78 and a second byte of 2 sleep 156 ms.
                        Thread.Sleep(FWT * inputReportBuffer(4))

                        rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
                        If rez <> 255 Then Return rez
                        ' The nested read fills CardBytes and FIFO_LENGTH, which callers read
                        ' afterwards; this call's FIFObytes is not filled on this path.
                        rez = Read_FIFO(FIFO_LENGTH, CardBytes)
                        If rez <> 255 Then Return rez
                        Return CardBytes(1) + &HFF

                    End If 'TEMPORARY ERROR CHECK - short delay + ADDITIONAL_FRAME
                    Array.ConstrainedCopy(inputReportBuffer, 3, FIFObytes, 0, NrOfBytesToRead)
                    Return inputReportBuffer(2)
                End If
                Return inputReportBuffer(2)
            Else
                Return 0 '//no Reply
            End If
        Catch ex As Exception
            Return &H64
        End Try
        Return &HFF
    End Function

    ''' <summary>
    ''' Frame: header byte, &amp;H5A, three AID bytes. The answer must be exactly 2 bytes or
    ''' &amp;HE4 is returned; the result is status plus &amp;HFF, so status 0 gives &amp;HFF and
    ''' status &amp;HA0 gives &amp;H19F.
    ''' </summary>
    Private Function DES_SELECT_APP(ByVal ApplicationID() As Byte) As Integer

        Try
            '//D. SELECT DESFIRE APP (F1)
            Dim cmdLine(127) As Byte

            Dim rez As Integer = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez

            cmdLine(0) = rotateTCL()
            cmdLine(1) = DesfireCommands.SelectApplication '// command: select application

            '//########################### for DESfire CARD
            Array.ConstrainedCopy(ApplicationID, 0, cmdLine, 2, 3)

            rez = Write_FIFO(5, cmdLine)
            If rez <> 255 Then Return rez

            rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez

            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If (rez <> 255) Then
                Return rez '//error message
            End If

            If FIFO_LENGTH <> 2 Then
                Return &HE4
            End If
            Return CardBytes(1) + &HFF '//status word 1 - 255 = DESFire error code

        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Toggles between 2 and 3 and returns the new value: starting from 3 it gives 2, then 3, then
    ''' 2.
    ''' </summary>
    Private Function rotateTCL() As Byte
        TCL = If(TCL = 2, CByte(3), CByte(2))
        Return TCL
    End Function

    ''' <summary>
    ''' Command 52 queues NrOfBytesToWrite bytes of FIFObytes into the reader's outgoing frame;
    ''' index 2 becomes the count plus 4, the last data index. Data starts at index 5, so at most 60
    ''' bytes fit the 65-byte report.
    ''' </summary>
    Private Function Write_FIFO(ByVal NrOfBytesToWrite As Byte, ByRef FIFObytes() As Byte) As Integer
        Try
            '//write a spezific number of bytes to the FIFO
            outputReportBuffer(1) = 1
            ' Example: 9 bytes give index 2 = 13, with data at 5 to 13.
            outputReportBuffer(2) = NrOfBytesToWrite + 4
            outputReportBuffer(3) = 52
            outputReportBuffer(4) = NrOfBytesToWrite
            Array.ConstrainedCopy(FIFObytes, 0, outputReportBuffer, 5, NrOfBytesToWrite)

            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                Return inputReportBuffer(2)
            End If
            Return 0 '//no Reply
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Creates an application, selects it, authenticates with key 0 of the new application using
    ''' AllZeros, and replaces that key with key. Returns &amp;HD0 or &amp;HCE when an answer is not
    ''' 2 bytes long, the card status plus &amp;HFF when it is nonzero, or &amp;HFF.
    ''' </summary>
    Private Function CreateDesfireAPP(ByVal ApplicationID() As Byte, ByVal key() As Byte) As Integer

        Dim cmdLine(64) As Byte

        Try
            Dim rez As Integer = Set_Register(&HA, &H80) '//INITIALISE Flashload

            If rez <> 255 Then Return rez

            cmdLine(0) = rotateTCL()
            cmdLine(1) = &HCA
            Array.ConstrainedCopy(ApplicationID, 0, cmdLine, 2, 3)
            ' Two setting bytes &HF and &H81 complete the 7-byte create frame.
            cmdLine(5) = &HF
            cmdLine(6) = &H81

            rez = Write_FIFO(7, cmdLine)

            If rez <> 255 Then Return rez
            rez = Transcieve_complete(250, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez
            ' The create answer must be exactly 2 bytes, header and status.
            If FIFO_LENGTH <> 2 Then
                '//create application: no FIFO length
                Return &HD0
            End If
            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez
            ' Any nonzero status stops here, reported as status plus &HFF.
            If CardBytes(1) > 0 Then
                Return CardBytes(1) + &HFF '// return DesFire error code
            End If

            '-------------------------------------------

            rez = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez
            cmdLine(0) = rotateTCL()
            ' Selects the new application so the authentication below applies to it.
            cmdLine(1) = &H5A
            Array.ConstrainedCopy(ApplicationID, 0, cmdLine, 2, 3)

            rez = Write_FIFO(5, cmdLine)
            If rez <> 255 Then Return rez

            rez = Transcieve_complete(250, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez

            If FIFO_LENGTH <> 2 Then
                '//create application: no FIFO length on select
                Return &HCE
            End If

            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez
            If CardBytes(1) > 0 Then
                Return CardBytes(1) + &HFF '// return DesFire error code
            End If

            '//Authenticate with DEFAULT KEY
            '//ZERO AES KEY USED FOR AUTHENTICATION - DEFAULT FLASHKEY
            rez = Authenticate_DESfireAES(0, AllZeros) '//@@ADDED AUTHENTICATION AES EV1 WITH DEFEAULT KEY
            If rez <> 255 Then Return rez


            ' The copy must come after authentication, because Authenticate_DESfireAES overwrites
            ' XPR_AESKEY with the key it used; ChangeAESkey reads the new key from here.
            Array.Copy(key, XPR_AESKEY, 16) ' //copy AES sequence to XPR_AESKEY


            ' Uses XPRsessionKEY and the zero ivect left by the authentication above.
            rez = ChangeAESkey(0)       'All zero will be changed to the XPR_AESKEY, AES key VI set to ZERO
            If rez <> 255 Then Return rez

            Return rez

        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Runs the AES mutual authentication with key Keynumber: asks for the card's encrypted random
    ''' number, answers with its own random number and the rotated card number as two CBC blocks,
    ''' checks the card's rotated copy of its own number, and builds XPRsessionKEY. Returns &amp;HFF
    ''' on success, &amp;HD6 or &amp;HD3 for a short answer, &amp;HD1 when the echo does not match,
    ''' the card status plus &amp;HFF, or the failing reader step's code.
    ''' </summary>
    Private Function Authenticate_DESfireAES(ByVal Keynumber As Byte, ByVal key() As Byte) As Integer
        Dim cmdLine(127) As Byte
        Dim rez As Integer
        Dim localCount As Byte
        Dim randBreaded(16) As Byte
        Dim randA(15) As Byte
        Dim randAsent(15) As Byte       '//randA as sent to the card
        Dim randB(16) As Byte
        Dim randBdecrypted(15) As Byte
        Dim Encrypted(15) As Byte
        Dim randAreaded(15) As Byte

        ' Sixteen cryptographically random bytes per run; randAsent keeps them because AESEncode
        ' replaces randA.
        Using rng As New RNGCryptoServiceProvider
            rng.GetBytes(randA)                                     '//random challenge randA
        End Using
        Array.Copy(randA, randAsent, 16)                            '//randA is overwritten by the encryption below

        Try


            '------------------------------------------------------------------------------//INITIALIZE
            rez = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez

            ' First frame assembled through register 9: header byte, &HAA, key number.
            rez = Set_Register(&H9, rotateTCL())
            If rez <> 255 Then Return rez

            rez = Set_Register(&H9, &HAA)
            If rez <> 255 Then Return rez

            rez = Set_Register(&H9, Keynumber)
            If rez <> 255 Then Return rez

            rez = Transcieve_complete(&HC8, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez
            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez
            ' Under 2 answer bytes gives &HD6; exactly 2 is a status-only refusal.
            Select Case FIFO_LENGTH
                Case < 2
                    Return &HD6
                Case 2
                    Return CardBytes(1) + &HFF '//status word 1 - 255 = DESFire error code
            End Select

            ' The card must answer &HAF followed by 16 encrypted bytes.
            If (CardBytes(1) <> &HAF) Then
                Return CardBytes(1) + &HFF '//status word 1 - 255 = DESFire error code
            End If


            Dim Number As Byte
            ' Encrypted card number from answer indices 2 to 17.
            For Number = 0 To 15 Step 1                                '//save encrypted 16 bytes of randB into Encrypted byte array
                Encrypted(Number) = CardBytes(Number + 2)
            Next
            ' The received ciphertext becomes the chaining value for the reply.
            Array.Copy(Encrypted, ivect, 16)

            Buffer.BlockCopy(key, 0, XPR_AESKEY, 0, 16)                 '//Copy AES key
            ' AESDecode runs in ECB mode, so ivect does not enter this decryption.
            AESDecode(Encrypted, XPR_AESKEY, ivect)                     '//decrypted randB, ivector=encrytped

            Array.Copy(Encrypted, randBreaded, 16)                      '//copy randB and save to randBreaded
            Array.Copy(randBreaded, randBdecrypted, 16)                 '//keep decrypted randB for the session key

            ' Rotate left by one byte: index 16 copies index 0 and the copy starts at index 1, so
            ' 10 11 .. 1F becomes 11 .. 1F 10.
            randBreaded(16) = randBreaded(0)
            Buffer.BlockCopy(randBreaded, 1, Encrypted, 0, 16)          '//offset by 1 byte (+1 rotate later)

            ' Manual CBC: first block = encrypt(randA XOR received ciphertext); AESEncode replaces
            ' randA with that block.
            XORmodule(randA, ivect)                                     '//RandA ISO4 code xor with 16 bytes of EncRandB; randA = randA xor EncRandB
            AESEncode(randA, XPR_AESKEY, ivect)                         '//ivector = encrypted

            ' Second block = encrypt(rotated card number XOR first block).
            XORmodule(Encrypted, randA)                                 '//encrypted=response token = response xor with encrypted
            AESEncode(Encrypted, XPR_AESKEY, ivect)

            ' The last sent block chains into decrypting the card's answer.
            Buffer.BlockCopy(Encrypted, 0, ivect, 0, 16)                '//ivector (16 bytes) = encrypted response token

            '//8. EXCHANGE RANDOM AES  (AF)
            rez = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez

            cmdLine(0) = rotateTCL()             '//set TCL byte to 0x03 so ADDITIONAL RESPONSE will be copied to FIFO
            cmdLine(1) = &HAF
            Buffer.BlockCopy(randA, 0, cmdLine, 2, 16)
            Buffer.BlockCopy(Encrypted, 0, cmdLine, 18, 16)
            ' 34 bytes: header, &HAF, two 16-byte cipher blocks.
            rez = Write_FIFO(34, cmdLine)

            If rez <> 255 Then Return rez

            rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez
            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez

            ' Under 2 answer bytes gives &HD3.
            Select Case FIFO_LENGTH
                Case < 2
                    Return &HD3
                Case 2
                    Return CardBytes(1) + &HFF '//status word 1 - 255 - DESFire error code word
            End Select

            ' Status 0 is required here, followed by 16 encrypted bytes.
            If CardBytes(1) <> &H0 Then
                Return CardBytes(1) + &HFF '//status word 1 - 255 = DESFire error code
            End If

            ' Copies them into randB(1..16); randB serves as scratch from here on.
            For Number = 1 To 16 Step 1
                randB(Number) = CardBytes(Number + 1)                   '//ENCRYPTED (rotate not needed because of C3h header)
            Next

            Array.Copy(randB, 1, randAreaded, 0, 16)
            ' Decrypt, then XOR with the last sent block to undo the CBC step.
            AESDecode(randAreaded, XPR_AESKEY, ivect)
            XORmodule(randAreaded, ivect)

            ' Rotate right by one byte to undo the card's rotation: 01 .. 0F 00 becomes 00 01 ..
            ' 0F.
            randB(0) = randAreaded(15) '//se vrakja rotiran
            For Number = 1 To 15 Step 1                                 '//rotate randA back
                randB(Number) = randAreaded(Number - 1)
            Next

            ' Any mismatch with the number sent returns &HD1.
            For Number = 0 To 15 Step 1                                 '//compare it to the randA that was sent
                If (randB(Number) <> randAsent(Number)) Then
                    Return &HD1
                End If
            Next

            ' Session key = randA bytes 0-3, card number 0-3, randA 12-15, card number 12-15.
            ' Example: randA 00..0F and card number 10..1F give 00 01 02 03 10 11 12 13 0C 0D 0E
            ' 0F 1C 1D 1E 1F.
            XPRsessionKEY(0) = randAsent(0)             '//first 4 bytes from  sessionkey=randA
            XPRsessionKEY(1) = randAsent(1)
            XPRsessionKEY(2) = randAsent(2)
            XPRsessionKEY(3) = randAsent(3)

            XPRsessionKEY(4) = randBdecrypted(0)        '//first 4 bytes from  sessionkey=randB
            XPRsessionKEY(5) = randBdecrypted(1)
            XPRsessionKEY(6) = randBdecrypted(2)
            XPRsessionKEY(7) = randBdecrypted(3)

            XPRsessionKEY(8) = randAsent(12)            '//last 4 bytes from sessionkey=randA
            XPRsessionKEY(9) = randAsent(13)
            XPRsessionKEY(10) = randAsent(14)
            XPRsessionKEY(11) = randAsent(15)

            XPRsessionKEY(12) = randBdecrypted(12)      '//last 4 bytes from sessionkey=randB
            XPRsessionKEY(13) = randBdecrypted(13)
            XPRsessionKEY(14) = randBdecrypted(14)
            XPRsessionKEY(15) = randBdecrypted(15)

            ' Commands after authentication start from a zero chaining value.
            For localCount = 0 To 15 Step 1
                ivect(localCount) = 0
            Next

            Return &HFF '//SUCCESS

        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Decrypts one 16-byte block with AES-128 in ECB mode, where the Ivector argument has no
    ''' effect, and replaces the caller's array with the 16 plain bytes; zero padding means nothing
    ''' is stripped.
    ''' </summary>
    Private Sub AESDecode(ByRef data() As Byte, ByRef KEY() As Byte, ByRef Ivector() As Byte)
        Using aesAlg As New RijndaelManaged With {.Mode = CipherMode.ECB,
                                                  .KeySize = 128,
                                                  .BlockSize = 128,
                                                  .FeedbackSize = 128,
                                                  .Padding = PaddingMode.Zeros}
            Dim ms As New MemoryStream(data)
            Dim csD As New CryptoStream(ms, aesAlg.CreateDecryptor(KEY, Ivector), CryptoStreamMode.Read)
            Dim sd As New BinaryReader(csD)
            data = sd.ReadBytes(16) '//citam bytes
            csD.Close() ' //zatvoram
            ms.Close() ' //zatvoram
        End Using
    End Sub

    ''' <summary>
    ''' Encrypts the first 16 bytes of data with AES-128 in ECB mode and replaces the caller's array
    ''' with what the memory stream holds; callers chain blocks themselves with XORmodule and ivect.
    ''' </summary>
    Private Sub AESEncode(ByRef data() As Byte, ByRef KEY() As Byte, ByRef Ivector() As Byte)
        Using aesAlg As New RijndaelManaged With {.Mode = CipherMode.ECB,
                                                  .KeySize = 128,
                                                  .BlockSize = 128,
                                                  .FeedbackSize = 128,
                                                  .Padding = PaddingMode.Zeros}
            Dim ms As New MemoryStream
            Dim csD As New CryptoStream(ms, aesAlg.CreateEncryptor(KEY, Ivector), CryptoStreamMode.Write)
            csD.Write(data, 0, 16)
            data = ms.ToArray
            csD.Close()
            ms.Close()
        End Using
    End Sub

    ''' <summary>
    ''' XORs the first 16 bytes of withthis into into; both arrays need at least 16 bytes.
    ''' </summary>
    Private Sub XORmodule(ByRef into() As Byte, ByRef withthis() As Byte)
        For xComma As Byte = 0 To 15 Step 1
            into(xComma) = into(xComma) Xor withthis(xComma)
        Next
    End Sub

    ''' <summary>
    ''' Replaces key keyNumtoChange of the selected, authenticated application with XPR_AESKEY.
    ''' Builds 32 plain bytes (new key, a zero byte, CRC-32 of command, key number, key and zero
    ''' byte, then zero fill), encrypts them as two CBC blocks with the session key, and sends them
    ''' after &amp;HC4 and the key number. Returns &amp;HFF, &amp;HCC for any nonzero card status,
    ''' or the failing reader step's code.
    ''' </summary>
    Private Function ChangeAESkey(ByVal keyNumtoChange As Byte) As Integer
        Dim cmdLine(64) As Byte
        Dim AESKEY_0(15) As Byte
        ' Local buffer, hiding the CardData field, for the CRC input.
        Dim CardData(18) As Byte
        Dim CrcResault(3) As Byte
        Dim ENCRYPTED_AES_KEY(31) As Byte ' ENCRYPTION OUTPUT
        Dim ENCRYPTED(15) As Byte   '//temporary value
        '//setup command array to send
        CardData(0) = &HC4  '// command
        ' Index 1 of the CRC input is 0, the key number CreateDesfireAPP passes.
        CardData(1) = 0

        Try

            Buffer.BlockCopy(XPR_AESKEY, 0, CardData, 2, 16)
            '//keyNUM + new key username (16bytes) = 17 bytes
            CardData(18) = 0
            ' CRC of 19 bytes: &HC4, 0, the 16 key bytes and the trailing 0.
            GetCrc32(CardData, 19, CrcResault)          ' //19th byte = CMD byte + key
            ' Plain layout: bytes 0-15 new key, 16 zero, 17-20 CRC, 21-31 zero.
            Buffer.BlockCopy(CardData, 2, ENCRYPTED_AES_KEY, 0, 17)

            Buffer.BlockCopy(CrcResault, 0, ENCRYPTED_AES_KEY, 17, 4)

            '//CONVERT (ENCRIPT) KEY
            Buffer.BlockCopy(XPRsessionKEY, 0, AESKEY_0, 0, 16)


            '// LAYER 2 - LAYER TO BE COPIED WITH SESSION KEY
            Buffer.BlockCopy(ENCRYPTED_AES_KEY, 0, ENCRYPTED, 0, 16)
            ' First block encrypted with the session key; ivect is not XORed in, and the zero
            ' ivect left by authentication would leave it unchanged anyway.
            AESEncode(ENCRYPTED, AESKEY_0, ivect)       '//ivector = crc-encrypted crc
            Buffer.BlockCopy(ENCRYPTED, 0, ENCRYPTED_AES_KEY, 0, 16)

            '//LAYER 1 - ADD DATA
            Buffer.BlockCopy(ENCRYPTED_AES_KEY, 16, ENCRYPTED, 0, 16)
            ' CBC chaining: second plain block XOR first cipher block.
            XORmodule(ENCRYPTED, ENCRYPTED_AES_KEY)
            Buffer.BlockCopy(ENCRYPTED, 0, ENCRYPTED_AES_KEY, 16, 16)


            '//LAYER 0 - SESSION KEY FOR MUTUAL AUTHENTICATION
            Buffer.BlockCopy(XPRsessionKEY, 0, AESKEY_0, 0, 16)
            Buffer.BlockCopy(ENCRYPTED_AES_KEY, 16, ENCRYPTED, 0, 16)

            ' Second block encrypted; it then becomes the new ivect.
            AESEncode(ENCRYPTED, AESKEY_0, ivect)               '//layer 0 ; ivector = cryp to send
            Buffer.BlockCopy(ENCRYPTED, 0, ENCRYPTED_AES_KEY, 16, 16)
            Buffer.BlockCopy(ENCRYPTED_AES_KEY, 16, ivect, 0, 16)


            Dim rez As Integer = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez
            cmdLine(0) = rotateTCL()
            cmdLine(1) = &HC4
            cmdLine(2) = keyNumtoChange
            ' Frame of 35 bytes: header, &HC4, key number, 32 cipher bytes.
            Buffer.BlockCopy(ENCRYPTED_AES_KEY, 0, cmdLine, 3, 32)


            rez = Write_FIFO(35, cmdLine)
            If rez <> 255 Then Return rez

            rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez

            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez

            ' Any nonzero status is reported as &HCC rather than status plus &HFF.
            If (CardBytes(1) > 0) Then
                Return &HCC '//Desfire error code =&HCC? Invalid key or Application Crypto Error - not possible to change system Key
            End If

            Return &HFF '      //success
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Computes CRC-32 over the first dolzina bytes, least significant bit first with the reversed
    ''' polynomial, starting from &amp;HFFFFFFFF with no final inversion, and writes it least
    ''' significant byte first into crc(0..3). Example: a checksum of &amp;H12345678 is written as
    ''' 78 56 34 12.
    ''' </summary>
    Private Sub GetCrc32(ByRef data() As Byte, ByVal dolzina As UInt16, ByRef crc() As Byte)

        Dim checksum As UInt32, j As UInt16
        Dim i As Int16


        Dim a As Byte
        Dim DataCount As UInt16 = 0
        checksum = &HFFFFFFFFUI
        While dolzina > 0

            a = data(DataCount)
            DataCount += 1

            ' Eight rounds per byte: shift right, and XOR in the polynomial when the bit shifted
            ' out was 1.
            checksum = checksum Xor a
            i = 7
            Do
                Dim vedno1 As Byte = checksum And &H1UI
                checksum = checksum >> &H1
                If vedno1 > 0 Then
                    checksum = checksum Xor CRC32_POLY_REV
                End If
                i -= 1

            Loop Until i < 0
            dolzina -= 1
        End While
        For j = 0 To (CRC32_NUMBYTES - 1)

            crc(j) = (((checksum >> (8 * j)) And &HFF) >> 0)
        Next
    End Sub

    ''' <summary>
    ''' Sends the 9-byte create-file frame and returns the card status plus &amp;HFF; CommMode is
    ''' masked to its low two bits.
    ''' </summary>
    Private Function DES_Create_File(ByVal filenum As Byte, ByVal AccesRightsLSB As Byte, ByVal AccesRightsMSB As Byte, ByVal FileSize As Integer, ByVal CommMode As Byte) As Integer
        '//0 = not enctypted or MAC
        '//1 = enctypted with MAC
        '//3 = FULLY ENCRYPTED with MAC not used
        Dim cmdLine(64) As Byte

        Try
            Dim rez As Integer = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez

            cmdLine(0) = rotateTCL()
            cmdLine(1) = &HCD '//Create STdDataFile command
            cmdLine(2) = filenum
            cmdLine(3) = (CommMode And 3) '//communication mode
            cmdLine(4) = AccesRightsLSB
            cmdLine(5) = AccesRightsMSB
            ' Three size bytes, least significant first: 100 is sent as 64 00 00.
            Array.ConstrainedCopy(BitConverter.GetBytes(FileSize), 0, cmdLine, 6, 3) '//file size, 3 bytes LSB first

            rez = Write_FIFO(9, cmdLine)
            If rez <> 255 Then Return rez

            rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez

            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez

            Return CardBytes(1) + &HFF '//status word 1 - 255 = DESFire error code=the card is returning CardBytes(1)               
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Writes datab to file filenum at offsetWrite under full encryption: builds command &amp;H3D
    ''' with file number, 3-byte offset and 3-byte length, appends the data and CRC-32, CBC-encrypts
    ''' data plus CRC with the session key, then sends the 8 plain command bytes with up to 52
    ''' cipher bytes, and further parts of up to 59 cipher bytes after &amp;HAF. Returns &amp;HFF
    ''' when the card answers status 0, status plus &amp;HFF otherwise, or a reader step's code.
    ''' </summary>
    Private Function WriteDESDataFullEnc(ByVal filenum As Byte, ByRef datab() As Byte, ByVal offsetWrite As Integer) As Integer

        Try
            Dim rez As Integer
            Dim initBlocks As Integer
            Dim DataLenn As Integer
            Dim CpyOffset As Integer

            Dim Tempor(3) As Byte
            Dim encryptedKey(15) As Byte
            Dim PlainBlock(15) As Byte
            Dim Cipherblock(15) As Byte
            Dim CryptDesfire(64) As Byte                           '//the desfire can write up to 52 bytes with one command => (52+8)bytes in FIFO; the longest command should be 60 bytes 
            Dim BytesRead As UInt16                                '//the final countdown

            DataLenn = datab.Length

            For i3 As Integer = 0 To (DataLenn + 24) 'kolkupaketi
                CardData(i3) = 0
            Next

            CardData(0) = &H3D '//WRITE COMMAND
            CardData(1) = filenum
            ' Offset and length are each sent as their three low bytes, least significant first.
            Buffer.BlockCopy(BitConverter.GetBytes(offsetWrite), 0, CardData, 2, 3)
            Buffer.BlockCopy(BitConverter.GetBytes(DataLenn), 0, CardData, 5, 3)

            Buffer.BlockCopy(datab, 0, CardData, 8, DataLenn)


            ' CRC-32 over command byte, file number, offset, length and data: DataLenn + 8 bytes.
            GetCrc32(CardData, DataLenn + 8, Tempor)

            Buffer.BlockCopy(Tempor, 0, CardData, DataLenn + 8, 4)

            ' Example: 20 data bytes plus 4 CRC bytes = 24, one full block and 8 left over, so
            ' initBlocks = 2 and 32 cipher bytes follow the command bytes.
            CpyOffset = DataLenn + 4           '//plain data before adding CRC32
            initBlocks = CpyOffset >> 4
            If ((CpyOffset And 15) > 0) Then
                initBlocks += 1
            End If


            ' CBC over each block in place with the session key, ivect carrying the previous
            ' cipher block.
            For i = 0 To initBlocks - 1

                Buffer.BlockCopy(CardData, 8 + (i * 16), Cipherblock, 0, 16)
                XORmodule(Cipherblock, ivect)
                Buffer.BlockCopy(XPRsessionKEY, 0, encryptedKey, 0, 16)
                AESEncode(Cipherblock, encryptedKey, ivect)
                Buffer.BlockCopy(Cipherblock, 0, ivect, 0, 16)                  '//storage of next IV
                Buffer.BlockCopy(Cipherblock, 0, CardData, 8 + (i * 16), 16)


            Next i

            ' BytesRead counts the CardData bytes already queued, starting after the 8 command
            ' bytes.
            BytesRead = 8


            '--<FIFO>
            rez = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez

            ' The frame opens with the header byte through register 9, followed by the 8 plain
            ' command bytes through Write_FIFO.
            rez = Set_Register(&H9, rotateTCL())
            If rez <> 255 Then Return rez

            rez = Write_FIFO(8, CardData)
            If rez <> 255 Then Return rez


            Dim CardAdditionalData As Integer = initBlocks * 16

            ' More than 52 cipher bytes: the first 52 go now, making a 61-byte frame with header
            ' and command bytes, and &HAF is expected back.
            If CardAdditionalData > 52 Then
                Buffer.BlockCopy(CardData, BytesRead, CryptDesfire, 0, 52)
                rez = Write_FIFO(52, CryptDesfire)
                If rez <> 255 Then Return rez
                BytesRead += 52

                '//read FIFO
                rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
                If rez <> 255 Then Return rez

                rez = Read_FIFO(FIFO_LENGTH, CardBytes)
                If rez <> 255 Then Return rez

                If CardBytes(1) <> &HAF Then
                    Return CardBytes(1) + &HFF
                End If

                ' Remaining cipher bytes, sent from MoreData.
                CardAdditionalData -= 52
            Else
                Buffer.BlockCopy(CardData, BytesRead, CryptDesfire, 0, CardAdditionalData)
                rez = Write_FIFO(CardAdditionalData, CryptDesfire)
                If rez <> 255 Then Return rez

                '//read FIFO
                rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
                If rez <> 255 Then Return rez

                rez = Read_FIFO(FIFO_LENGTH, CardBytes)
                If rez <> 255 Then Return rez

                ' Single frame: status 0 completes the write.
                If CardBytes(1) > 0 Then
                    Return CardBytes(1) + &HFF
                Else
                    ' Folds a one-byte zero message into ivect through Desfire_Calc_CMAC before
                    ' reporting success.
                    Desfire_Calc_CMAC(PlainBlock, 1, 1) '//added to check FW problem only
                    Return &HFF '// no more data
                End If

            End If

MoreData:
            ' Continuation frames carry up to 59 cipher bytes after header and &HAF, again 61
            ' bytes in all. Example: 100 data bytes give 104, seven blocks, 112 cipher bytes: 52
            ' in the first frame, then 59, then the last 1.
            If CardAdditionalData > 59 Then
                Buffer.BlockCopy(CardData, BytesRead, CryptDesfire, 0, 59)

                rez = Set_Register(&HA, &H80)
                If rez <> 255 Then Return rez

                rez = Set_Register(&H9, rotateTCL())
                If rez <> 255 Then Return rez

                rez = Set_Register(&H9, &HAF)
                If rez <> 255 Then Return rez

                '//send data-FIFO
                rez = Write_FIFO(59, CryptDesfire)
                If rez <> 255 Then Return rez
                BytesRead += 59
                rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
                If rez <> 255 Then Return rez
                rez = Read_FIFO(FIFO_LENGTH, CardBytes)
                If rez <> 255 Then Return rez

                ' Intermediate parts must be answered with &HAF.
                If CardBytes(1) <> &HAF Then
                    Return CardBytes(1) + &HFF
                End If

                CardAdditionalData -= 59
            Else
                Buffer.BlockCopy(CardData, BytesRead, CryptDesfire, 0, CardAdditionalData)

                rez = Set_Register(&HA, &H80)
                If rez <> 255 Then Return rez

                rez = Set_Register(&H9, rotateTCL())
                If rez <> 255 Then Return rez
                rez = Set_Register(&H9, &HAF)
                If rez <> 255 Then Return rez

                '//send data-FIFO
                rez = Write_FIFO(CardAdditionalData, CryptDesfire)
                If rez <> 255 Then Return rez

                '//read FIFO
                rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
                If rez <> 255 Then Return rez

                rez = Read_FIFO(FIFO_LENGTH, CardBytes)
                If rez <> 255 Then Return rez

                If CardBytes(1) > 0 Then
                    Return CardBytes(1) + &HFF

                Else
                    Desfire_Calc_CMAC(PlainBlock, 1, 1)
                    Return &HFF '// no more data
                End If

            End If

            ' Loops while cipher bytes remain; the final part returns from its own branch.
            If CardAdditionalData > 0 Then
                GoTo MoreData
            End If
            Return &HFF
        Catch ex As Exception
            Return &H64
        End Try

    End Function

    ''' <summary>
    ''' One AES-CMAC step over kolkuBajti bytes of mydata from mydataOffset, for a message shorter
    ''' than one block: derives subkeys from the encrypted zero block, pads with &amp;H80, XORs in
    ''' the second subkey and ivect, encrypts with the session key, and keeps the result as the new
    ''' ivect.
    ''' </summary>
    Private Sub Desfire_Calc_CMAC(ByRef mydata() As Byte, ByVal mydataOffset As Byte, ByVal kolkuBajti As Byte)
        Dim NumArra(15) As Byte
        Dim NumArra1(15) As Byte
        Dim NumArra2(15) As Byte
        Dim blockEncryptKEY(15) As Byte
        Dim tmpBytes(15) As Byte
        Buffer.BlockCopy(XPRsessionKEY, 0, blockEncryptKEY, 0, 16)
        ' Encrypts the zero block with the session key; AESEncode replaces NumArra with the
        ' result.
        AESEncode(NumArra, blockEncryptKEY, ivect)
        ' First subkey: shift left one bit, and XOR 135 into the last byte when the bit shifted
        ' out was 1.
        leftshift_onebit(NumArra, NumArra1)
        If (NumArra(0) And 128) > 0 Then '//proverka dali najgorniot bit na prviot byte e 1
            NumArra1(15) = NumArra1(15) Xor CByte(135)  'hex=(135)
        End If

        ' Second subkey, derived the same way from the first.
        leftshift_onebit(NumArra1, NumArra2)
        If (NumArra1(0) And 128) > 0 Then '//proverka dali najgorniot bit na prviot byte e 1
            NumArra2(15) = NumArra2(15) Xor 135 'hex=(135)
        End If
        Dim last As Byte
        ' After the loop last equals kolkuBajti, so the &H80 pad lands right after the message:
        ' one byte puts the pad at index 1.
        For last = 0 To kolkuBajti - 1
            tmpBytes(last) = mydata(last + mydataOffset)
        Next
        tmpBytes(last) = 128
        ' The message is padded, so the second subkey is used.
        XORmodule(tmpBytes, NumArra2)

        Buffer.BlockCopy(XPRsessionKEY, 0, blockEncryptKEY, 0, 16)
        ' XOR with ivect, encrypt, and keep the result as the next chaining value.
        XORmodule(tmpBytes, ivect)
        AESEncode(tmpBytes, blockEncryptKEY, ivect)
        Buffer.BlockCopy(tmpBytes, 0, ivect, 0, 16)
    End Sub

    ''' <summary>
    ''' Shifts a 16-byte big-endian value left by one bit into izlez, carrying each byte's top bit
    ''' into the byte before it. Example: trailing bytes 00 80 01 become 01 00 02.
    ''' </summary>
    Private Sub leftshift_onebit(ByRef vlez() As Byte, ByRef izlez() As Byte)
        Dim overflow As Byte = 0

        Dim i As Int16
        For i = 15 To 0 Step -1
            izlez(i) = vlez(i) << &H1 '//left shift za eden bit
            izlez(i) = izlez(i) Or overflow  '//dodadi go preliv od prethodniot element

            If (vlez(i) And 128) > 0 Then
                overflow = 1
            Else
                overflow = 0
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Sends read command &amp;HBD with file, 3-byte offset and 3-byte length, then collects answer
    ''' frames into CardData, sending &amp;HAF for each further frame until a frame ends with status
    ''' 0. Returns &amp;HFF, &amp;HDB for an answer under 2 bytes, the card status plus &amp;HFF for
    ''' other statuses, or a reader step's code.
    ''' </summary>
    Private Function Desfire_ReadData_Plain(ByVal fileID As Byte, ByVal offset As Integer, ByVal datasize As Integer, ByVal ComModeFullyEncrypted As Integer) As Integer

        Try
            Dim localBytesRead As Integer
            Dim bufR As Integer
            Dim cmdLine(127) As Byte
            Dim rez As Integer

            NoMoreData = False

            '//7. SET GENERAL CONFIGURATION OF THE RF FIELD AND TIMEOUT

            rez = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez

            '//5. DESFIRE - READ DATA - BD
            cmdLine(0) = rotateTCL()
            cmdLine(1) = &HBD    '//read  comamnd =  BD
            cmdLine(2) = fileID
            ' Offset and length as their three low bytes, least significant first, giving a 9-byte
            ' frame.
            Buffer.BlockCopy(BitConverter.GetBytes(offset), 0, cmdLine, 3, 3)
            Buffer.BlockCopy(BitConverter.GetBytes(datasize), 0, cmdLine, 6, 3)

            rez = Write_FIFO(9, cmdLine)
            If rez <> 255 Then Return rez

            localBytesRead = 0
' Each pass sends the pending frame and reads one answer.
ImportantMessage:
            rez = Transcieve_complete(&HFA, ERROR_REG, FIFO_LENGTH)
            If rez <> 255 Then Return rez

            rez = Read_FIFO(FIFO_LENGTH, CardBytes)
            If rez <> 255 Then Return rez


            If FIFO_LENGTH < 2 Then
                Return &HDB
            End If

            Select Case CardBytes(1)
                Case 0 '//&H0
                    NoMoreData = True
                Case &HAF '//additional frame
                    NoMoreData = False
                Case Else
                    Return CardBytes(1) + &HFF
            End Select
            ' Data bytes exclude header and status. Example: answers of 59, 59 and 20 bytes
            ' collect 57 + 57 + 18 = 132 bytes.
            bufR = FIFO_LENGTH - 2
            Buffer.BlockCopy(CardBytes, 2, CardData, localBytesRead, bufR)
            localBytesRead += bufR '//do not increment twice


            If NoMoreData Then
                ' With encryption requested, the collected bytes are decrypted in place before
                ' returning.
                If ComModeFullyEncrypted > 0 Then
                    ReadDataFullEncryption(fileID, offset, datasize, CardData, localBytesRead)
                End If
                Return &HFF '//success
            End If

            '//3. SET GENERAL CONFIGURATION OF THE RF FIELD AND TIMEOUT
            rez = Set_Register(&HA, &H80)
            If rez <> 255 Then Return rez

            '//4. ACK = 0xAF
            cmdLine(0) = rotateTCL()
            ' Follow-up frame: header byte and &HAF.
            cmdLine(1) = &HAF    '// get additional string

            rez = Write_FIFO(2, cmdLine)

            ' A failed write ends the read with its code.
            If rez = 255 Then GoTo ImportantMessage
            Return rez
        Catch ex As Exception
            Return &H64
        End Try
    End Function

    ''' <summary>
    ''' Prepares the chaining value for a fully encrypted read answer: MACs the 8-byte read command
    ''' padded with &amp;H80 under the session key, the way Desfire_Calc_CMAC does, then decrypts
    ''' RespLen bytes of receivedData in place starting from that MAC.
    ''' </summary>
    Private Sub ReadDataFullEncryption(ByVal filenum As Byte, ByVal offsetread As Integer, ByVal Datalen As Integer, ByRef receivedData() As Byte, ByVal RespLen As Integer)
        Dim CMACkomanda(15) As Byte
        Dim NumArra1(15) As Byte
        Dim NumArra2(15) As Byte
        Dim blockEncryptKEY(15) As Byte
        Dim CMACcmd(15) As Byte

        ' Command block: &HBD, file number, offset and length as three bytes each, then the &H80
        ' pad at index 8.
        CMACcmd(0) = &HBD '// readdiata
        CMACcmd(1) = filenum
        Buffer.BlockCopy(BitConverter.GetBytes(offsetread), 0, CMACcmd, 2, 3)
        Buffer.BlockCopy(BitConverter.GetBytes(Datalen), 0, CMACcmd, 5, 3)
        CMACcmd(8) = &H80
        '// pocetok od vnatrecen del
        Buffer.BlockCopy(XPRsessionKEY, 0, blockEncryptKEY, 0, 16)

        ' Subkeys from the encrypted zero block, as in Desfire_Calc_CMAC.
        AESEncode(CMACkomanda, blockEncryptKEY, ivect)
        leftshift_onebit(CMACkomanda, NumArra1)

        If (CMACkomanda(0) And 128) > 0 Then '//proverka dali najgorniot bit na prviot byte e 1
            NumArra1(15) = NumArra1(15) Xor 135 'hex=(135)
        End If

        leftshift_onebit(NumArra1, NumArra2)
        If (NumArra1(0) And 128) > 0 Then '//proverka dali najgorniot bit na prviot byte e 1
            NumArra2(15) = NumArra2(15) Xor 135 'hex=(135)
        End If

        ' Padded block, so the second subkey is XORed in, then ivect, then the block is encrypted.
        XORmodule(CMACcmd, NumArra2)
        Buffer.BlockCopy(XPRsessionKEY, 0, blockEncryptKEY, 0, 16) '//copyam ovaj cekor
        XORmodule(CMACcmd, ivect)
        AESEncode(CMACcmd, blockEncryptKEY, ivect)

        Buffer.BlockCopy(CMACcmd, 0, ivect, 0, 16) '//ovde go koristime kako nov ivector

        AESDecryptAll(receivedData, ivect, XPRsessionKEY, RespLen)

    End Sub

    ''' <summary>
    ''' CBC-decrypts datalen bytes of CB in place, 16 at a time: each block is ECB-decrypted with
    ''' seskey and XORed with the previous cipher block, starting from ivector; ivector ends as the
    ''' last cipher block.
    ''' </summary>
    Private Sub AESDecryptAll(ByRef CB() As Byte, ByRef ivector() As Byte, ByRef seskey() As Byte, ByVal datalen As Integer)

        Dim AESdecKeY(15) As Byte
        Dim AESdeclocal(15) As Byte
        Dim prevIvect(15) As Byte
        Dim tmpHelp(15) As Byte


        Buffer.BlockCopy(ivector, 0, prevIvect, 0, 16)

        Dim LocalOff As Integer
        ' datalen is rounded up to whole blocks: 132 bytes give blocks at 0, 16, ..., 128, nine
        ' blocks or 144 bytes.
        For LocalOff = 0 To datalen - 1 Step 16 '//decrypt all 16 bytes
            ' Keeps the cipher block before it is overwritten; it chains into the next block.
            Buffer.BlockCopy(CB, LocalOff, tmpHelp, 0, 16)

            Buffer.BlockCopy(seskey, 0, AESdecKeY, 0, 16)
            Buffer.BlockCopy(CB, LocalOff, AESdeclocal, 0, 16)

            ' ECB decryption, so the chaining is done by the XOR that follows.
            AESDecode(AESdeclocal, AESdecKeY, ivector)

            XORmodule(AESdeclocal, prevIvect)

            Buffer.BlockCopy(AESdeclocal, 0, CB, LocalOff, 16)
            Buffer.BlockCopy(tmpHelp, 0, prevIvect, 0, 16)
        Next
        Buffer.BlockCopy(tmpHelp, 0, ivector, 0, 16)
    End Sub
#End Region ' "Write Desfire AES Card"

    ''' <summary>
    ''' Asks the reader for a card of type 2 with command 7, the request ReadCardID sends, and maps
    ''' the reply: &amp;HFF when the status is &amp;H40 or lower, the status otherwise, 0 without
    ''' reply, &amp;H64 on an exception.
    ''' </summary>
    Private Function GetMifareCard() As Integer


        Try

            '//reset state
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 6
            outputReportBuffer(3) = 7
            outputReportBuffer(4) = 2
            outputReportBuffer(5) = (0)
            ' Checksum 1 + 6 + 7 + 2 + 0 = 16.
            outputReportBuffer(6) = CalcChecksum(outputReportBuffer(2) - 1, outputReportBuffer)
            ReadAndWriteToDevice(True)

            CommunicationSuccess = False
            lngEventTimer = (Now.Ticks + lngEventWaitTime)

            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If (CommunicationSuccess) Then
                If (inputReportBuffer(2) > &H40) Then
                    Return inputReportBuffer(2)
                Else
                    Return &HFF
                End If
            End If
            Return 0 '//no Reply
        Catch ex As Exception
            Return &H64
        End Try


    End Function

#Region "Check sum"

    '//check sum calculation function

    Public Function CalcChecksum(ByVal intSize As Integer, ByVal arrByte() As Byte) As Byte

        ' Adds indices 1 to intSize and keeps the low byte; index 0 is never included. Example: 1,
        ' 4, 48, 10 and &H80 sum to 191, &HBF. A full 64-byte report sums to at most 16,320,
        ' inside the UInt16 range.
        Dim n As Integer
        Dim cnt As UInt16 = 0

        For n = 1 To intSize
            cnt += arrByte(n)
        Next

        Return CByte((cnt And &HFF))
    End Function

#End Region

#Region "Find Device Code"

    ''' <summary>
    ''' Asks the reader for its product code with command 1 and 6 at index 4, without checksum. A
    ''' reply with 1 at index 3 sets the version text and returns index 4; any other reply, a
    ''' timeout or an exception gives &amp;HFF.
    ''' </summary>
    Private Function fnGetProductCode() As Integer

        Try

            '//reset state
            outputReportBuffer(1) = 1
            outputReportBuffer(2) = 4
            outputReportBuffer(3) = 1
            outputReportBuffer(4) = 6    '//reserved
            CommunicationSuccess = False
            ReadAndWriteToDevice(True)

            lngEventTimer = (Now.Ticks + lngEventWaitTime)
            Do
                Thread.Sleep(0)
                DoEvents()
                If CommunicationSuccess = True Then Exit Do
                '//writeread is done after last data received, so..
            Loop While Now.Ticks <= lngEventTimer '//2s

            If CommunicationSuccess Then
                If (inputReportBuffer(3) = 1) Then

                    ' Example: bytes 2 and 10 give "2.10".
                    _AttachedDeviceVersion = inputReportBuffer(5).ToString() + "." + inputReportBuffer(6).ToString()
                    Return inputReportBuffer(4)

                End If
            End If
        Catch ex As Exception
            Return &HFF
        End Try
        Return &HFF
    End Function
#End Region

#Region "Finding HID and communication functions"
    ''' <summary>
    ''' Searches the HID interfaces for the reader with the vendor and product IDs below, keeps its
    ''' handles and registers for removal notices, then asks it for its product code. Returns the
    ''' product code, or &amp;HFF when no reader was found or it did not answer.
    ''' </summary>
    Private Function FindTheHid() As Integer
        ' *** 
        '  API function: HidD_GetAttributes

        '  Purpose: retrieves a HIDD_ATTRIBUTES structure containing the Vendor ID, 
        '  Product ID, and Product Version Number for a device.

        '  Accepts: a device information set and a device information structure.

        '  Returns: True on success, False on failure.
        ' ***

        Dim deviceInfoData As Boolean
        ' Room for up to 128 device paths; the search tries each slot.
        Dim devicePathName(127) As String

        '//vendor /product id 
        Dim productID As Int32 = &HF9B7
        Dim vendorID As Int32 = &H4D8
        Try
            ' Closes any earlier handles and notifications so a repeated search begins with none
            ' open.
            Shutdown()
            _AttachedDevice = &HFF
            myDeviceDetected = False

            Dim hidGuid As Guid
            ' HID interface class GUID used to enumerate device paths.
            modHid.HidD_GetHidGuid(hidGuid)

            deviceInfoData = MyDeviceManagement.FindDeviceFromGuid(hidGuid, devicePathName)

            Dim Answer As Boolean

            If deviceInfoData Then
                Dim MemberIndex As Integer = 0
                '//steping through the devices
                '//(2A) 
                Do
                    '*** 
                    '  API function: CreateFile

                    '  Purpose: retrieves a handle to a device.

                    '  Accepts: 
                    '  A device path name returned by SetupDiGetDeviceInterfaceDetail
                    '  The type of access requested (read/write). 
                    '  FILE_SHARE attributes to allow other processes to access the device while this handle is open.
                    '  A Security structure or IntPtr.Zero. 
                    '  A creation disposition value. Use OPEN_EXISTING for devices.
                    '  Flags and attributes for files. Not used for devices.
                    '  Handle to a template file. Not used.

                    '  Returns: a handle without read or write access. 
                    '  This enables obtaining information about all HID devices.
                    '  Returns INVALID_HANDLE_VALUE and logs an error if the device is already open.
                    '*** 

                    hidHandle = SafeNativeMethods.CreateFile _
                        (devicePathName(MemberIndex), 0, FileIOApiConstants.FILE_SHARE_READ _
                        Or FileIOApiConstants.FILE_SHARE_WRITE, IntPtr.Zero, _
                        FileIOApiConstants.OPEN_EXISTING, 0, 0)

                    ' Paths that cannot be opened are skipped.
                    If Not hidHandle.IsInvalid Then

                        '*** 
                        '  Set the Size property of DeviceAttributes to the number of bytes
                        '  in the structure.  Call the DLL function HidD_GetAttributes
                        '  to retrieve the attributes of the device. 
                        '*** 
                        hidUSBCSN.DeviceAttributes.Size = Marshal.SizeOf(hidUSBCSN.DeviceAttributes)

                        '*** 
                        '  API function: HidD_GetAttributes

                        '  Purpose: retrieves a HIDD_ATTRIBUTES structure containing the Vendor ID, 
                        '  Product ID, and Product Version Number for a device.

                        '  Accepts: a device information set and a device information structure.

                        '  Returns: True on success, False on failure.
                        '*** 

                        Answer = modHid.HidD_GetAttributes _
                            (hidHandle, _
                            hidUSBCSN.DeviceAttributes)

                        If Answer Then

                            '//finding device based on given Vendor Id and Product Id
                            If (hidUSBCSN.DeviceAttributes.VendorID = vendorID And hidUSBCSN.DeviceAttributes.ProductID = productID) Then
                                ' Both IDs match; the open hidHandle is kept for this device.
                                myDeviceDetected = True
                                myDevicePathName = devicePathName(MemberIndex)
                            Else
                                ' Non-matching devices are closed again.
                                hidHandle.Close()
                            End If

                        Else
                            hidHandle.Close()
                        End If
                    End If
                    ' Stops at the first match or after the last slot.
                    MemberIndex = MemberIndex + 1

                Loop Until ((myDeviceDetected) Or (MemberIndex = devicePathName.Length))
            End If
            If myDeviceDetected Then

                '*** 
                '  API function: RegisterDeviceNotification

                '  Purpose: request to receive a notification when a device is attached or removed.

                '  Accepts: 
                '  A handle to the window that will receive device events.
                '  A DEV_BROADCAST_DEVICEINTERFACE header to specify the device interface to receive.

                '  Returns: a device notification handle or NULL on failure.
                '*** 


                Answer = MyDeviceManagement.RegisterForDeviceNotifications _
                    (myDevicePathName, Me.Handle, hidGuid, deviceNotificationHandle)

                ' Capabilities are read on the zero-access handle before the read and write
                ' handles exist.
                hidUSBCSN.Capabilities = _
                    hidUSBCSN.GetDeviceCapabilities(hidHandle)

                If Answer Then
                    hidUsage = hidUSBCSN.GetHidUsage(hidUSBCSN.Capabilities)

                    '*** 
                    '  API function: CreateFile

                    '  Purpose: retrieves a handle to a device.

                    '  Accepts: 
                    '  A device path name returned by SetupDiGetDeviceInterfaceDetail
                    '  The type of access requested (read/write). 
                    '  FILE_SHARE attributes to allow other processes to access the device while this handle is open.
                    '  A Security structure or IntPtr.Zero. 
                    '  A creation disposition value. Use OPEN_EXISTING for devices.
                    '  Flags and attributes for files. Not used for devices.
                    '  Handle to a template file. Not used.

                    '  Returns: a handle or INVALID_HANDLE_VALUE.
                    '*** 


                    readHandle = SafeNativeMethods.CreateFile _
                        (myDevicePathName, FileIOApiConstants.GENERIC_READ, _
                        FileIOApiConstants.FILE_SHARE_READ _
                        Or FileIOApiConstants.FILE_SHARE_WRITE, _
                        IntPtr.Zero, FileIOApiConstants.OPEN_EXISTING, _
                        FileIOApiConstants.FILE_FLAG_OVERLAPPED, 0)


                    ' A read handle that cannot be opened sets exclusiveAccess and skips the write
                    ' handle.
                    If (readHandle.IsInvalid) Then
                        exclusiveAccess = True
                    Else
                        writeHandle = SafeNativeMethods.CreateFile _
                                (myDevicePathName, FileIOApiConstants.GENERIC_WRITE, _
                                FileIOApiConstants.FILE_SHARE_READ _
                                Or FileIOApiConstants.FILE_SHARE_WRITE, _
                                IntPtr.Zero, FileIOApiConstants.OPEN_EXISTING, 0, 0)

                        '//make sure no action will occur if this function was called at the other time.
                        hidUSBCSN.FlushQueue(readHandle)
                    End If
                End If
                ' myDeviceDetected is already True here, so the request inside fnGetProductCode
                ' goes straight to the device instead of calling FindTheHid again.
                _AttachedDevice = fnGetProductCode()

            End If

        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try
        Return _AttachedDevice

    End Function

    ''' <summary>
    ''' Routes WM_DEVICECHANGE to OnDeviceChange before normal processing; since the wait loops call
    ''' DoEvents, this can run while a command is waiting for its reply.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        Try
            If (m.Msg = &H219) Then '//WM_DEVICECHANGE
                OnDeviceChange(m)
            End If

            MyBase.WndProc(m)
        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles removal of this reader only: closes its handles, stops notifications, reports
    ''' &amp;HFF through USBEvent and restarts the search timer. Other device changes are ignored.
    ''' </summary>
    Friend Sub OnDeviceChange(ByVal m As Message)

        Try
            '//DBT_DEVICEREMOVECOMPLETE
            If (((m.WParam.ToInt32()) = &H8004) AndAlso (MyDeviceManagement.DeviceNameMatch(m, myDevicePathName))) Then

                myDeviceDetected = False

                If (Not (hidHandle Is Nothing)) Then
                    If (Not (hidHandle.IsInvalid)) Then
                        hidHandle.Close()
                    End If
                End If

                If (Not (readHandle Is Nothing)) Then
                    If (Not (readHandle.IsInvalid)) Then
                        readHandle.Close()
                    End If
                End If
                If (Not (writeHandle Is Nothing)) Then
                    If (Not (writeHandle.IsInvalid)) Then
                        writeHandle.Close()
                    End If
                End If

                MyDeviceManagement.StopReceivingDeviceNotifications(deviceNotificationHandle)
                _AttachedDevice = &HFF
                _AttachedDeviceVersion = ""
                RaiseEvent USBEvent(Me, New USBEventArgs(&HFF, ""))

                ' The timer keeps calling FindTheHid until a reader is found again.
                tmrFindHid.Enabled = True
            End If

        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sends or reads one report, first searching for the reader if none is attached. When none is
    ''' found nothing is sent, so the caller's wait loop runs to its deadline and reports no reply.
    ''' </summary>
    Private Sub ReadAndWriteToDevice(ByVal blnWrite As Boolean)
        Try
            If (Not myDeviceDetected) Then
                myDeviceDetected = (FindTheHid() <> &HFF)
            End If
            If (myDeviceDetected) Then
                ExchangeInputAndOutputReports(blnWrite)
            End If
        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the output report when blnWrite is True, then starts reading the answer: the read
    ''' (waiting up to gintUSBWaitTime ms) runs on a pool thread and GetInputReportData takes its
    ''' report and marks the exchange done.
    ''' </summary>
    Private Sub ExchangeInputAndOutputReports(ByVal blnWrite As Boolean)
        If blnWrite Then
            ' A failed write starts no read, so CommunicationSuccess stays False and the caller
            ' times out.
            If Not hidUSBCSN.WriteOutputReport(writeHandle, outputReportBuffer) Then Exit Sub
        End If
        Dim MyReadInputReportDelegate As New ReadInputReportDelegate(AddressOf hidUSBCSN.ReadInputReport)
        ' The read runs through BeginInvoke on a pool thread; the delegate is passed as state so
        ' the callback can call EndInvoke on it.
        MyReadInputReportDelegate.BeginInvoke(hidHandle, readHandle, writeHandle, myDeviceDetected, inputReportBuffer, False, _
            New AsyncCallback(AddressOf GetInputReportData), MyReadInputReportDelegate)
    End Sub

    '*** 
    '  Delegate for the ReadFile method DoReadInputReport.
    '  DoReadInputReport is called by the .NET runtime when an overlapped 
    'read completes if an event object isn't used.
    '*** 

    Private Delegate Sub ReadInputReportDelegate(ByVal hidHandle As SafeFileHandle, _
        ByVal readHandle As SafeFileHandle, ByVal writeHandle As SafeFileHandle, _
        ByRef myDeviceDetected As Boolean, ByRef readBuffer() As Byte, _
        ByRef success As Boolean)

    ''' <summary>
    ''' Completion callback on the pool thread: EndInvoke copies the delegate's ByRef results into
    ''' myDeviceDetected, inputReportBuffer and success, and a successful read sets
    ''' CommunicationSuccess for the waiting loop.
    ''' </summary>
    Private Sub GetInputReportData(ByVal ar As IAsyncResult)

        Dim success As Boolean
        Try
            '*** 
            '  Object returned by BeginInvoke that allows retrieving the return values.
            '  EndInvoke waits for the asynchonous read to complete if it hasn't
            '  completed.

            '  Use EndInvoke to Retrieve the values returned by DoReadInputReport
            '  in the ByRef arguments: myDeviceDetected, InputReportBuffer, success.
            '  ***

            Dim ia As ReadInputReportDelegate = CType(ar.AsyncState, ReadInputReportDelegate)


            ia.EndInvoke(myDeviceDetected, inputReportBuffer, success, ar)
            ' Only a completed, successful read signals the waiting caller; otherwise its loop
            ' runs until the deadline.
            If ((ar.IsCompleted) And (success)) Then
                CommunicationSuccess = True
            End If

        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)

        End Try
    End Sub

#End Region

#Region "Timers"

    ''' <summary>
    ''' Searches for the reader with the timer off, since fnGetProductCode pumps messages with
    ''' DoEvents and a tick could otherwise run again inside it; the timer is turned back on only
    ''' when no reader was found, and a found reader is announced through USBEvent.
    ''' </summary>
    Private Sub tmrFindHid_Tick(sender As Object, e As EventArgs) Handles tmrFindHid.Tick
        '//beginning part

        tmrFindHid.Enabled = False
        Try
            ' FindTheHid returns &HFF when no reader was found.
            tmrFindHid.Enabled = (FindTheHid() = &HFF)
            If (Not tmrFindHid.Enabled) Then
                '//device found, report it
                RaiseEvent USBEvent(Me, New USBEventArgs(_AttachedDevice, _AttachedDeviceVersion))
            End If
        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ex.Message)
        End Try

    End Sub

#End Region

End Class
