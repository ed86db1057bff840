' Talks to a USB card reader that appears as a serial port. GetPROX_USB_XS_COMPORT finds the port
' through WMI. ExchangeMessage sends one framed command and returns the reply's status byte
' followed by its data, or Nothing on any failure. ConfigureReaderBlock and PROXUSBXSGetCardID
' build the request payloads and read that returned array, where element 0 is the status. Each
' exchange opens and closes its own SerialPort, so calls share no port state. Errors are reported
' to the user with MsgBox rather than thrown.
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports AlveZo.modFunkcii
Imports AlveZo.modVarijabli
Module modPROX_USB_XS
    ''' <summary>
    ''' Each constant is the message-type byte placed after the length byte. The reader echoes it
    ''' back, and ExchangeMessage checks the echo.
    ''' </summary>
    Structure ReaderCommands
        Const GET_DEVICE_INFO As Byte = &H1 'No data
        Const SEND_CONFIGURATION_BLOCK As Byte = &H2 'Data block
        Const GET_CONFIGURATION_BLOCK As Byte = &H3 'Data block
        Const WRITE_CONFIG_In_MEMORY As Byte = &H4 'No data
        Const START_STOP_KEYBOARD_UNTIL_RESTART As Byte = &H10 ' 1 for start, 0 for stop
        Const GET_LANNEZO_ENCRYPTION_DETAILS As Byte = &H50 'No data
        Const GET_LANNEZO_CARD_ENCRYPTION_DETAILS As Byte = &H51 'No data
        ''' <summary>
        ''' Has the same value as USBProtocol.StartByte, which is the constant ExchangeMessage
        ''' actually writes and checks.
        ''' </summary>
        Const START_Byte As Byte = &H56
        Const ENCRYPT_LANNEZO_CARD As Byte = &H70
        Const FORMAT_LANNEZO_CARD As Byte = &H71
        Const PROTECT_LANNEZO_CARD As Byte = &H72
        Const REMOVE_PROTECTION_LANNEZO_CARD As Byte = &H73
        Const ENCRYPT_CUSTOM_CARD As Byte = &H80
        Const DELETE_CUSTOM_CARD_APPLICATION As Byte = &H81
        Const GET_PIC_UID As Byte = &HA0 'No data
        Const SEND_SECURE_CONFIGURATION_BLOCK As Byte = &HA1 'Data block
        Const WRITE_SECURE_CONFIG_In_MEMORY As Byte = &HA2 'No data
        Const GET_SECURE_CONFIGURATION_BLOCK As Byte = &HA3 'data block
        Const SET_CREDIT As Byte = &HA4 'Credit value
        Const GET_SECURE_BLOCK_CRC As Byte = &HA5 'No data
        Const GET_CARD_ID As Byte = &HC0
        Const GET_MIFARE_CARD_DETAILS As Byte = &HC1 'Data block
        Const READ_MIFARE_CLASSIC_BLOCK As Byte = &HC2
        Const WRITE_MIFARE_CLASSIC_BLOCK As Byte = &HC3
        Const READ_DESFIRE_FILE As Byte = &HC4
        Const WRITE_DESFIRE_FILE As Byte = &HC5
        Const FORMAT_DESFIRE_CARD As Byte = &HC6
        Const DELETE_DESFIRE_APP As Byte = &HC7
        Const CREATE_DESFIRE_FILE As Byte = &HC8
        Const CREATE_DESFIRE_APP As Byte = &HC9
        Const DELETE_DESFIRE_FILE As Byte = &HCA
        Const GET_DESFIRE_FILE_SETTINGS As Byte = &HCB
        Const GET_FILE_LIST As Byte = &HCD
        Const START_FIRMWARE_UPDATE As Byte = &HF0
        Const SENDING_FIRMWARE_BLOCK As Byte = &HF1
    End Structure

    ''' <summary>
    ''' These are the status bytes in a reply. Enum.GetName turns them into text for messages, and a
    ''' code not listed here prints an empty name beside its number.
    ''' </summary>
    Enum ReaderErrorCodesUSB As Byte
        OK = 0
        ERR_FILE_TYPE = &HD7
        ERR_FILE_SIZE = &HD8
        ERR_APP_EXISTS = &HD9
        ERR_CARD_IS_NOT_DESFIRE = &HDA
        ERR_CLRC663_GET_CARD_VERSION = &HDB
        ERR_CLRC663_DELETE_FILE = &HDC
        ERR_CLRC663_GET_FILE_SIZE = &HDD
        ERR_CLRC663_GET_FILE_IDs = &HDE
        ERR_CLRC663_WRITE_DATA = &HDF
        ERR_CLRC663_CREATE_FILE = &HE0
        ERR_CLRC663_CHANGE_KEY = &HE1
        ERR_CLRC663_CREATE_APP = &HE2
        ERR_CLRC663_DELETE_APP = &HE3
        ERR_CLRC663_READ_DATA_LEN = &HE4
        ERR_CLRC663_READ_DATA = &HE5
        ERR_CLRC663_AUTHENTICATE = &HE6
        ERR_CLRC663_SELECT_APP = &HE7
        ERR_CLRC663_ISO14443_B_TASK = &HE8
        ERR_CLRC663_SELECT_CARD = &HE9
        ERR_CLRC663_SAME_CARD_IN_FIELD = &HEA
        ERR_NO_CARD_ON_READER = &HEB
        CLRC663_CMD_IN_PROGRESS = &HEC
        ERR_CLRC663_WHILE_LOOP_TIMEOUT = &HED
        ERR_CLRC663_TIMER_TIMEOUT = &HEE
        ERR_CONFIG_SECURE_CRC = &HEF
        ERR_CREDIT_VALUE = &HF0
        ERR_CONFIG_CSN = &HF1
        ERR_CONFIG_DATA_LENGTH = &HF2
        ERR_NO_CREDIT = &HF3
        ERR_CONFIG_NEW_PASSWORD = &HF4
        ERR_CONFIG_MAX_NUMBER_OF_ENTRIES = &HF5
        ERR_CONFIG_PASSWORD = &HF6
        Err_Address = &HF7
        ERR_CONFIGURATOION = &HF8
        ERR_CONFIG_PIC_MEMORY_PROBLEM = &HF9
        ERR_BLOCK_NUMBER = &HFA
        ERR_CRC = &HFB
        ERR_COMMAND = &HFC
        ERR_DEVICE_ADDRESS = &HFD
        ERR_MSG_SIZE = &HFE
        UNKNOWN_ERROR = &HFF
    End Enum

    Structure USBProtocol
        ''' <summary>
        ''' Every request starts with this byte, and a reply must start with it too.
        ''' </summary>
        Const StartByte As Byte = &H56
    End Structure

    ''' <summary>
    ''' Returns the port name, such as "COM5", of the first serial port whose device id matches. It
    ''' returns "" when no port matches or the WMI query fails.
    ''' </summary>
    Public Function GetPROX_USB_XS_COMPORT() As String
        Try
            Dim query = New ManagementObjectSearcher("root\cimv2", "SELECT * FROM Win32_SerialPort")
            For Each port As ManagementObject In query.Get()
                Try
                    ' Upper-casing makes the USB vendor/product id match case-insensitive. An
                    ' exception for one port, such as a missing property value, is swallowed so
                    ' the scan moves on.
                    If port.Properties("PNPDeviceID").Value.ToString().ToUpper().Contains("VID_04D8&PID_E777") Then
                        ' For a Name like "USB Serial Device (COM5)", splitting on "(" and ")"
                        ' gives element 1 = "COM5". A Name without parentheses throws here and
                        ' that port is skipped.
                        Return port.Properties("Name").Value.ToString().Split(New String(1) {"(", ")"}, StringSplitOptions.None)(1)
                    End If
                Catch
                End Try
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Sends a 33-byte payload: the block number, then the first 32 bytes of data. A data array
    ''' shorter than 32 bytes makes BlockCopy throw, and nothing here catches it.
    ''' </summary>
    Public Function ConfigureReaderBlock(ByVal block As Byte, ByVal data() As Byte, ByVal comPort As String) As Boolean
        Dim dataToSend(32) As Byte
        dataToSend(0) = block
        Buffer.BlockCopy(data, 0, dataToSend, 1, 32)
        Dim readerResponse = modPROX_USB_XS.ExchangeMessage(modPROX_USB_XS.ReaderCommands.SEND_CONFIGURATION_BLOCK, dataToSend, comPort)
        Return (Not readerResponse Is Nothing) AndAlso (readerResponse(0) = ReaderErrorCodesUSB.OK)
    End Function

    ''' <summary>
    ''' Returns the status byte plus data on success. START_FIRMWARE_UPDATE returns three zero bytes
    ''' without reading. Every other failure returns Nothing after a MsgBox.
    ''' </summary>
    Function ExchangeMessage(ByVal command As Byte, ByVal data() As Byte, ByVal strComPort As String) As Byte()
        Dim comPort As SerialPort = New SerialPort()
        comPort.PortName = strComPort
        comPort.BaudRate = 115200
        ' Timeouts are in milliseconds. A reader that stays silent makes ReadByte throw a
        ' TimeoutException, which the Catch below reports.
        comPort.ReadTimeout = 1000
        comPort.WriteTimeout = 2000
        Try
            comPort.Open()
            'Command: start byte, length byte, message type byte, data, 2 bytes CRC
            'Response: start byte, length byte, message type byte, status, data, 2 bytes CRC

            Dim bMessage(data.Length + 4) As Byte
            ' The frame is data.Length + 5 bytes: start, length, command, data and two CRC bytes.
            ' For example, a 33-byte payload gives a 38-byte frame.
            bMessage(0) = USBProtocol.StartByte
            ' The length counts the command byte plus the data only. A payload over 254 bytes
            ' cannot fit in a Byte and throws, which ends in the Catch.
            bMessage(1) = data.Length + 1
            bMessage(2) = command
            If (data.Length > 0) Then
                Buffer.BlockCopy(data, 0, bMessage, 3, data.Length)
            End If
            ' Starting at index 1 with count Length - 3 spans exactly the length, command and data
            ' bytes. The resulting two CRC bytes fill the last two slots.
            Buffer.BlockCopy(CRC.fnCRC(bMessage, 1, bMessage.Length - 3), 0, bMessage, bMessage.Length - 2, 2)
            ' Clears leftover input so a stale byte is not taken as the reply's start byte.
            comPort.DiscardInBuffer()
            comPort.Write(bMessage, 0, bMessage.Length)
            'If the restart is on firmware update it is not necessary to read the response
            If (command = ReaderCommands.START_FIRMWARE_UPDATE) Then
                If (comPort.IsOpen) Then comPort.Close()
                ' All three bytes are zero, so element 0 equals OK and a status check by the
                ' caller passes.
                Return New Byte(2) {}
            End If
            'Read response
            Dim responseStartByte As Byte = comPort.ReadByte()
            If (responseStartByte <> USBProtocol.StartByte) Then
                MsgBox(String.Format("{0}: {1}", My.Resources.WrongStartByte, responseStartByte))
                If (comPort.IsOpen) Then comPort.Close()
                Return Nothing
            End If
            'Read Length
            Dim lengthByte As Integer = comPort.ReadByte()
            ' Index 0 holds the length byte, and indices 1..lengthByte receive the command echo,
            ' the status and the data. For example, lengthByte 6 gives a 7-byte array.
            Dim response(lengthByte) As Byte
            response(0) = lengthByte
            Dim readCount As Integer = 1
            ' Read may return fewer bytes than requested, so the loop keeps reading into the next
            ' free index until the array is full.
            While readCount <= lengthByte
                readCount += comPort.Read(response, readCount, lengthByte - readCount + 1)
            End While
            Dim msgResponse As Byte = response(1)
            If (command <> msgResponse) Then
                MsgBox(String.Format("{0}: {1}", My.Resources.WrongCommand, msgResponse))
                If (comPort.IsOpen) Then comPort.Close()
                Return Nothing
            End If
            Dim statusResponse As Byte = response(2)
            ' On an error status the trailing CRC is never read, and closing the port discards it.
            If (statusResponse <> ReaderErrorCodesUSB.OK) Then
                MsgBox(String.Format("{0}: {1} ({2}), Error data: {3}", My.Resources.ErrorCodeRecieved, System.Enum.GetName(GetType(ReaderErrorCodesUSB), statusResponse), statusResponse, response(3)))
                If (comPort.IsOpen) Then comPort.Close()
                Return Nothing
            End If
            Dim crcResponse(1) As Byte
            readCount = 0
            While readCount < 2
                ' Loops for the same reason as the body read: a single Read may deliver just one
                ' of the two CRC bytes.
                readCount += comPort.Read(crcResponse, readCount, 2 - readCount)
            End While
            ' Both sides go through BitConverter in the same way, so this compares the two
            ' received CRC bytes with the two bytes fnCRC returns.
            If (BitConverter.ToUInt16(crcResponse, 0) <> BitConverter.ToUInt16(CRC.fnCRC(response, 0, 0), 0)) Then
                MsgBox(String.Format("{0} - CRC", My.Resources.ErrorInResponse))
                If (comPort.IsOpen) Then comPort.Close()
                Return Nothing
            End If
            ' Keeps the status and data and drops the length byte and command echo. For example,
            ' lengthByte 6 yields 5 bytes: the status and 4 data bytes.
            Dim dataResponse(lengthByte - 2) As Byte
            Buffer.BlockCopy(response, 2, dataResponse, 0, lengthByte - 1)
            If (comPort.IsOpen) Then comPort.Close()
            Return dataResponse
        Catch ex As Exception
            ' After the message, control falls through so the port is closed and Nothing is
            ' returned.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
        If (comPort.IsOpen) Then comPort.Close()
        Return Nothing
    End Function

    ''' <summary>
    ''' On success ID receives the card number and True is returned. On any failure a message is
    ''' shown and ID is left unchanged.
    ''' </summary>
    Public Function PROXUSBXSGetCardID(ByRef ID As UInt32, ByVal comport As String) As Boolean
        Dim response As Byte() = ExchangeMessage(ReaderCommands.GET_CARD_ID, New Byte() {}, comport)
        If (response Is Nothing) Then
            MsgBox(My.Resources.NoResponse)
            Return False
        End If
        If (response(0) <> ReaderErrorCodesUSB.OK) Then
            ' Shows the status name and number and the byte after it, which the reader sends as
            ' error detail.
            MsgBox(String.Format("Error {0}, ({1}, {2})", System.Enum.GetName(GetType(ReaderErrorCodesUSB), response(0)), response(0), response(1)))
            Return False
        End If
        ' The buffer is eight bytes long, so shorter IDs are padded with zeros in the high
        ' positions.
        Dim cardID(7) As Byte
        Buffer.BlockCopy(response, 2, cardID, 0, response.Length - 2)
        ' Only the first four bytes count, read in the machine's byte order. On a little-endian
        ' PC, data bytes 01 02 03 04 give &H04030201.
        ID = BitConverter.ToUInt32(cardID, 0)
        Return True

    End Function

End Module
