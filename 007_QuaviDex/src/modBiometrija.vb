''' <summary>
''' Ramki do citacite (biometriski i digitalni) prateni preku kontrolerot: pocetok STX (!) i kraj EOT
''' (10) kako kaj porakite do kontrolerite, komandite LCMD_* i dolzinite na odgovorite sto
''' subSendCommand gi ceka.
''' </summary>
Module modBiometrija

    Friend Const STX As Byte = &H21
    Friend Const EOT As Byte = 10

    ''' <summary>
    ''' Stojat na mestoto na dolzinata (nizok bajt, pa 0, pa komandata) kako kaj ramkite do
    ''' kontrolerite: LCMD_DUMMY za komanda so 4 bajti ID (5), LCMD_FUNCTION za komanda bez podatoci (1).
    ''' </summary>
    Friend Const LCMD_DUMMY As Byte = 5
    Friend Const LCMD_FUNCTION As Byte = 1
    Friend Const LCMD_BIO_RemoveUserTemplate As Byte = &H1E
    Friend Const LCMD_FT500_RemoveUserTemplate As Byte = &H16

    ''' <summary>Prviot bajt na porakata do klientite za citacite (objekt 4).</summary>
    Friend Const RSP_OPINFO As Byte = 4

    ''' <summary>Broj na bajti vo odgovorot: potvrda (ACK) i odgovor so podatoci.</summary>
    Friend Const SHORTLENGHT_Send As Integer = 5
    Friend Const LONGLENGHT_Send As Integer = 13

End Module
