''' <summary>
''' Command, result and card-type codes of the PROX USB XS reader's serial protocol as the Gen2
''' setup spells them (sent through modPROX_USB_XS.ExchangeMessage). The codes are those of
''' modPROX_USB_XS.ReaderCommands / ReaderErrorCodesUSB and of the desk reader's MIFARE types.
''' </summary>
Friend Class SharedLibraryProtocolUSB

    Friend Enum SLP_LibraryCommandUSB As Byte
        READ_CARD_ID = modPROX_USB_XS.ReaderCommands.GET_CARD_ID
        DESFIRE_WRITE = modPROX_USB_XS.ReaderCommands.WRITE_DESFIRE_FILE
        ERASE_CARD = modPROX_USB_XS.ReaderCommands.FORMAT_DESFIRE_CARD
        CREATE_DESFIRE_FILE = modPROX_USB_XS.ReaderCommands.CREATE_DESFIRE_FILE
        ''' <summary>The one code free between GET_DESFIRE_FILE_SETTINGS and GET_FILE_LIST.</summary>
        DESFIRE_COMMIT = &HCC
    End Enum

    Friend Enum ReaderOperationResultCodesUSB As Byte
        OK = modPROX_USB_XS.ReaderErrorCodesUSB.OK
        MIFARE_DESFIRE_AlreadyCreated = modPROX_USB_XS.ReaderErrorCodesUSB.ERR_APP_EXISTS
    End Enum

    Friend Enum CardTypeCodes As Byte
        MIFARE_DESFIRE_EV2 = DesktopReader.ConstantsUSB.MifareTypes.Desfire
    End Enum

End Class
