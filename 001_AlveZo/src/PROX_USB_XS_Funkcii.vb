''' <summary>
''' Helpers of the PROX USB XS desk reader configuration (ReaderConfiguration).
''' </summary>
Module PROX_USB_XS_Funkcii

    ''' <summary>
    ''' The reader's 384-byte configuration with the defaults the screen shows before the reader
    ''' answers: card type 0 (ISO 14443-A Mifare), EM base frequency item 7 (132.23 KHz, EM4100
    ''' default), Mifare mode 0 (CSN, no encryption), no 7-to-4 conversion, ID size from card.
    ''' </summary>
    Friend Function CreateDefaultConfigArray() As Byte()
        Dim arrConfig(383) As Byte
        arrConfig(0) = ReaderConstants.CardTypesEnum.Mifare
        arrConfig(1) = 7
        arrConfig(2) = 0
        arrConfig(8) = 0
        arrConfig(14) = 0
        Return arrConfig
    End Function

End Module
