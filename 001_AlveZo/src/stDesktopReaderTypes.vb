''' <summary>
''' Desk readers of the DesktopRType table (RedBr, as Info.txt "Desktop Readers" lists them): the
''' fingerprint enrolment scanner on this PC and the PROX USB XS reader on a serial port. The USB
''' desk readers (product codes 41, 42) are the rows 4 and 5 frmUsers looks for.
''' </summary>
Friend Enum stDesktopReaderTypes
    BioE = 1
    PROX_USB_XS = 6
End Enum
