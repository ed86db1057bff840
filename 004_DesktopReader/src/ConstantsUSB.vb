''' <summary>
''' Defines the result structures and code enums that the reader code uses to exchange data with the
''' device. Each result structure pairs an ErrorCode with its payload. The enums give names to
''' device IDs, card and MIFARE types, key selectors, match and reader error codes, DESFire variants
''' and the command bytes sent over USB. The two error families use different success values:
''' MatchErrorCodes.OK is 0, while ErrorCodes.OK is &amp;HFF and 0 means NoResponseFromReader. A
''' success test written for one family therefore cannot be reused for the other.
''' </summary>
Public Module ConstantsUSB
    ''' <summary>
    ''' Its array fields are Nothing until they are filled, so read ErrorCode before touching ID,
    ''' IDConverted7to4 or FullHIDData. MifareType defaults to 0, which is also
    ''' MifareTypes.Ultralight, so an unset value cannot be told apart from that type.
    ''' </summary>
    Structure ReadIDResault
        Dim ErrorCode As Integer
        Dim CardType As Byte
        Dim UIDLength As Integer
        Dim MifareType As Byte
        Dim ID() As Byte
        Dim IDConverted7to4() As Byte
        Dim FullHIDData() As Byte
    End Structure
    ''' <summary>
    ''' BlockData stays Nothing unless a read fills it.
    ''' </summary>
    Structure ReadBlockResault
        Dim ErrorCode As Integer
        Dim BlockData() As Byte
    End Structure
    Public Enum FingerTemplateTypes
        Suprema = 100
        DP = 201
    End Enum
    Structure FingerData
        Dim ErrorCode As Integer
        Dim TemplateType As Integer
        Dim Quality As Integer
        Dim Template() As Byte
    End Structure
    ''' <summary>
    ''' Match is only meaningful alongside the ErrorCode that comes with it, because the field
    ''' defaults to False and reads as "no match" even when the match call failed.
    ''' </summary>
    Structure MatchResault
        Dim ErrorCode As Integer
        Dim Match As Boolean
    End Structure
    ''' <summary>
    ''' MatchIndex defaults to 0, which looks like a valid position, so test ErrorCode before using
    ''' it.
    ''' </summary>
    Structure FindMatchResault
        Dim ErrorCode As Integer
        Dim MatchIndex As Integer
    End Structure

    ''' <summary>
    ''' NONE is &amp;HFF, the same value as ErrorCodes.OK, so a raw byte cannot be assigned to the
    ''' right enum without knowing its context.
    ''' </summary>
    Public Enum Devices
        NONE = &HFF
        PROXE = &H1E
        PROXUSB = &H28
        BIOPROXUSB = &H2A
        B100PROXUSB = &H29
    End Enum

    ''' <summary>
    ''' The card type byte of the read-ID command (7) and of its answer (byte 4). MifareCepasID is
    ''' the MIFARE read (2) that answers the MIFARE type and the 7-to-4 converted ID, ENQID and HID
    ''' take the CardTypes codes 1 and 4; the other values follow no document at hand.
    ''' </summary>
    Public Enum CardType As Byte
        ''' <summary>
        ''' Each member is a distinct single bit, from &amp;H1 through &amp;H80, so all eight fit in
        ''' one Byte without overlap.
        ''' </summary>
        ENQID = &H1
        MifareCepasID = &H2
        HID = &H4
        HIDProx = &H8
        MifareUID = &H10
        MifareFull = &H20
        IClass = &H40
        MifarePlus = &H80
    End Enum

    Public Enum MifareKeys As Byte
        KeyA = &H60
        KeyB = &H61
    End Enum
    ''' <summary>
    ''' These four members are likewise single bits. ENQID (1) and HID (4) in CardType share their
    ''' values with EM4100 and HID here.
    ''' </summary>
    Public Enum CardTypes As Byte
        EM4100 = &H1
        MIFARE = &H2
        HID = &H4
        AWID = &H8
    End Enum
    ''' <summary>
    ''' Ultralight is 0, the default for a Byte field, so any uninitialised MifareType decodes as
    ''' Ultralight.
    ''' </summary>
    Public Enum MifareTypes As Byte
        Classic_1K = &H8
        Mini = &H9
        Classic_4K = &H18
        Plus_4K = &H11
        Plus_2K = &H10
        Desfire = &H20
        Ultralight = &H0
    End Enum
    ''' <summary>
    ''' Failures are 0 or negative, except ERR_EXCEPTION, which is positive 1.
    ''' </summary>
    Public Enum MatchErrorCodes
        OK = 0
        ERR_GENERAL = -1
        ERR_NO_LICENSE = -101
        ERR_LICENSE_NOT_MATCH = -102
        ERR_LICENSE_EXPIRED = -103
        ERR_NOT_SUPPORTED = -111
        ERR_INVALID_PARAMETERS = -112
        ERR_MATCH_TIMEOUT = -401
        ERR_MATCH_ABORTED = -402
        ERR_TEMPLATE_TYPE = -411
        ERR_EXCEPTION = &H1
    End Enum
    ''' <summary>
    ''' Codes up to &amp;HFF fit in one byte and count downward from OK. Paired codes such as
    ''' ClassicAuthenticate_error_01 (&amp;HC6) and _03 (&amp;HC4) follow the same downward order.
    ''' </summary>
    Public Enum ErrorCodes
        NoResponseFromReader = &H0
        WrongInputParameters = &H1
        ZeroBytesToRead = &H2
        ExceptionRaised = &H64
        PutFinger = &HB4
        ClassicWriteZerosFail_error_02 = &HB5
        ClassicWriteZerosFail_error_01 = &HB6
        Cannotacces_sector_AccesDenied = &HB7
        Card_Is_locked = &HB8 'when format the card and it is locked
        Format_authenticate_error = &HB9
        Format_error_01 = &HBA
        Card_Already_Unocked_error = &HBB
        Card_MasterKey_CanNot_Be_Managed_error = &HBC
        Card_Already_Locked_error = &HBD
        CardFingerLimit_error = &HBE
        ClassicWriteBlockFail_error_02 = &HBF 'when after the write the compare read doesn't match
        ClassicWriteBlockFail_error_01 = &HC0
        ClassicNoFingerData = &HC1 'when the block doesn't have fingerdata
        ClassicReadBlock_error_02 = &HC2
        ClassicReadBlock_error_01 = &HC3
        ClassicAuthenticate_error_03 = &HC4
        ClassicAuthenticate_error_02 = &HC5
        ClassicAuthenticate_error_01 = &HC6
        ThirdPartyUsesAppNumber_error = &HC7
        NoApplicationInstalled = &HC8
        FormatAuthWBradavanKey_error = &HC9
        FormatAuthWDefKey_error = &HCA
        Changekey_error_02 = &HCB
        Changekey_error_01 = &HCC
        FormatSelectApp_Error_02 = &HCD
        FormatSelectApp_Error_01 = &HCE
        CreateAPP_Error_02 = &HCF
        CreateAPP_Error_01 = &HD0
        Authenticate_DES_Error_06 = &HD1
        Authenticate_DES_Error_05 = &HD2
        Authenticate_DES_Error_04 = &HD3
        Authenticate_DES_Error_03 = &HD4
        Authenticate_DES_Error_02 = &HD5
        Authenticate_DES_Error_01 = &HD6
        DESCreateFile_Error_02 = &HD7
        DESCreateFile_Error_01 = &HD8
        DESListFiles_Error_02 = &HD9
        DESListFiles_Error_01 = &HDA
        DESRead_Error_02 = &HDB
        DESWrite_Error_04 = &HDC
        DESWrite_Error_03 = &HDD
        DESWrite_Error_02 = &HDE
        DESRead_Error_01 = &HDF
        DESWrite_Error_01 = &HE0
        DESAuthentication_Error_01 = &HE1
        DESFormating_Error_01 = &HE2
        SelectApp_Error_02 = &HE3
        SelectApp_Error_01 = &HE4
        PPS_Error = &HE5
        RATS_Error = &HE6
        UnknownCard = &HE7
        NoCard = &HE8
        Protocol_Error_incomplete_message = &HE9
        template_chksum_Error = &HEF
        receiving_template_fail = &HF0
        Scan_fail = &HF1
        Try_Again = &HF2
        Timeout = &HF3
        No_response_from_suprema = &HF4
        Bad_firmware_CRC = &HF5
        Bad_firmware_Header = &HF6
        Cannot_be_performed = &HF9
        Unknown_command = &HFA
        Wrong_values = &HFD
        CheckSum_Error = &HFE
        OK = &HFF

        ''' <summary>
        ''' This group starts above &amp;HFF, so its values cannot collide with the single-byte
        ''' codes above and cannot be stored in a Byte.
        ''' </summary>
        NO_CHANGES = &H10B
        OUT_OF_MEMORY_ERROR = &H10D
        ILLEGAL_COMMAND_CODE = &H11B
        INTEGRITY_ERROR = &H11D
        NO_SUCH_KEY = &H13F
        LENGTH_ERROR = &H17D
        PERMISSION_DENIED = &H19C
        PARAMETER_ERROR = &H19D
        APPLICATION_NOT_FOUND = &H19F
        AUTHENTICATION_ERROR = &H1AD
        ADDITIONAL_FRAME = &H1AE
        BOUNDARY_ERROR = &H1BD
        COMMAND_ABORTED = &H1C9
        DUPLICATE_ERROR = &H1DD
        MEMORY_ERROR = &H1ED
        FILE_NOT_FOUND = &H1EF
    End Enum

    ''' <summary>
    ''' Each _MCU value is its base value plus &amp;H80. For example, Desfire &amp;H1 becomes
    ''' Desfire_MCU &amp;H81, and Plus_EV1 &amp;H2 becomes &amp;H82.
    ''' </summary>
    Public Enum DesfireTypes As Byte
        Plus_EV1 = &H2
        Plus_EV1_MCU = &H82
        Desfire = &H1
        Desfire_MCU = &H81
        Desfire_Light = &H8
        NTAG = &H4
    End Enum
    Public Enum DesfireVendors As Byte
        NXP = &H4
    End Enum
    Public Enum DesfireEncryptions
        AES = &H1
    End Enum
    ''' <summary>
    ''' Friend, so these command bytes are visible only inside this assembly. GetCard is 7, the
    ''' read-ID command byte the CardType summary refers to.
    ''' </summary>
    Friend Enum USBcommand As Byte
        GetProduct = &H1
        GetCard = &H7
        CancellAllJobs = &H8
        WriteFinger = &H9
        ReadFinger = &HA
        DeleteFingerData = &HD
        Uninstal_FOC = &HE
        FormatCard = &HF
        ReadBlock = &H10
        WriteBlock = &H11
        SetAccessRightsClassic = &H12
        GetTemplateBySwipe = &H20
        SetRegister = &H30
        GetRegister = &H31
        Transcieve = &H32
        ReadFIFO = &H33
        WriteFIFO = &H34
        SetMode = &H3F
        UpdateFirmware = &H64
        SendFirmwareBlock = &H65
    End Enum
End Module
