''' <summary>
''' Reader types (RType.RedBr, Readers.Type) the client treats apart: biometric readers that take no
''' enrolment command from the user screen's enrol tree.
''' </summary>
Friend Enum stReaderTypes
    BioEntry = 3
    StProx_Usb = 19
End Enum
