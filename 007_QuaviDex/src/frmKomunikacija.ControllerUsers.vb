' Builds binary commands for access controllers, sends them over the controller's portal and
' passes results back to the caller or to connected clients. Most routines first find the portal
' index and store it in gintPortalConfig. They then clear the shared glistMessage and fill it with
' the controller address, a three-byte header and a payload. Next they append the fnCRC_EWS
' checksum, put &H21 in front and 10 at the end, call subSendCommand, and read the reply from
' glistInData. Because glistMessage, glistInData and glistMessageForClient are shared, each
' command must be fully built, sent and read before another one reuses them. Client notices always
' start with &HFE, a packet code and the controller RedBr.
Partial Public Class frmKomunikacija

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Form-level counter used twice by fnUpploadUserVoKontroler: first as the index over Tabela
    ''' pairs, then as the per-reader mask built from FO.
    ''' </summary>
    Private intUpploadUserVoKontrolerY As Integer
    ''' <summary>
    ''' Index over the FO pairs when fnUpploadUserVoKontroler builds the per-reader masks.
    ''' </summary>
    Private intUpploadUserVoKontrolerZ As Integer
    ''' <summary>
    ''' Holds the finished upload command without its CRC, so each extra card ID starts from
    ''' identical bytes and only the ID positions change.
    ''' </summary>
    Private listMessageCopyForOtherIDs As New List(Of Byte)
    ''' <summary>
    ''' The four bytes of the card ID being written, produced by BitConverter in the platform's byte
    ''' order.
    ''' </summary>
    Private byteArrayID() As Byte

    ''' <summary>
    ''' Fn uppload user Vo kontroler.
    ''' Се праќа команда за: F10-[проверка] и по потреба избрис, треба да се провери дали е додадена во контролер 
    ''' права  фцард, забрани, ид пата
    ''' </summary>
    ''' <param name="rowC"></param>
    ''' <remarks></remarks>
    Public Function fnUpploadUserVoKontroler(ByRef rowUser As DataRow, ByRef rowC As DataRow, ByRef blnDelete As Boolean, _
                                             ByVal StartID As Integer, ByVal EndID As Integer) As Byte
        ' Пример F10 за праток:    xx F1 0A 00 [SS SS SS SS]  RR 00 00 FF FF FF FF [FC] [FL L] [FI I I] [D D M M Y Y] [K K K K][XX][ZZ][AA][AA][AA][UU Y Y L L L] [EE EE EE EE] CC CC FFFFFF
        ' треба да се избрише, зашто другиот ид може да е избришан
        Dim I As Byte
        ' Becomes &HFF after an accepted write, after a fully completed delete chain, or when the
        ' user has no rights here and no delete is requested. It stays 0 when the portal is not
        ' found or a delete fails. On the third failed try the function returns the controller's
        ' byte or 0 directly.
        Dim byteResult As Byte
        Dim intID As UInteger
        Dim intFcard As Integer
        Dim ControllerWithElevator As Boolean
        Dim intAccessLevel As Integer
        Dim intCounter As Integer
        Dim blnImaPravaVoKontroler As Boolean
        Dim intBrKartici_Za_Kontroler As Integer
        Dim intMasaPravaZaciZaRedBrKontroler() As Integer
        Dim intRedBrKontrola As Integer
        Dim drReader As DataRow
        Dim drRowsReaders() As DataRow
        Dim intNumberOfAddedFloors As Integer
        Dim drControle As DataRow
        Dim strFLoor As String
        Dim iP As Integer
        Dim intIdIndex As Integer
        Dim strEWS_Floors() As String
        Dim strReaderConfiguration() As String

        ' When a runtime error occurs, such as a missing column or a failed conversion, the
        ' function does not exit; the next statement runs and byteResult keeps its current value.
        On Error Resume Next
        'Колку мора да зачекам ако нема одговор 
        byteResult = 0
        I = 0
        ' Elevator controllers use the header &H21 00 &H4D and later get four floor bytes plus two
        ' zero bytes; other controllers use &H1C 00 &H46 and get one APB byte.
        ControllerWithElevator = rowC.Item("Lift")
        intAccessLevel = rowUser.Item("AccessLevel")
        'Ги прифаќа парамтерите на контролерот
        gintPortal = rowC.Item("Portal")
        ' FindIndex gives -1 when no portal matches; in that case nothing is built or sent and 0
        ' is returned.
        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
        'ako ima porta

        If gintPortalConfig >= 0 Then
            intNumberOfAddedFloors = 0
            glistMessage.Clear()
            ' The address comes first. The ID overwrite at positions 6 to 9 later assumes this
            ' prefix is three bytes long, followed by the three header bytes.
            glistMessage.AddRange(CType(rowC.Item("arrAdresa"), Byte()))
            If ControllerWithElevator = True Then
                glistMessage.Add(&H21)
                glistMessage.Add(&H0)
                glistMessage.Add(&H4D)
            Else
                glistMessage.Add(&H1C)
                glistMessage.Add(&H0)
                glistMessage.Add(&H46)
            End If
            intID = rowUser.Item("ID")
            ' The main card ID as four bytes; for ID1 to ID3 these are the bytes that get
            ' replaced.
            glistMessage.AddRange(BitConverter.GetBytes(intID))
            '
            drControle = gdtAL.Rows.Find(intAccessLevel)
            ' Access level 2 is treated like an unknown level: no rights are built, and the IDs
            ' are removed only when blnDelete is set.
            If Not drControle Is Nothing AndAlso intAccessLevel <> 2 Then
                blnImaPravaVoKontroler = False
                intCounter = 1
                ' Runs for reader 1 and then reader 2 of this controller and appends three right
                ' bytes per reader. For levels other than 1, a missing reader 1 row or an empty
                ' Tabela stops the loop before any reader bytes are written.
                Do
                    drReader = (gdtReaders.Select("Controller = " & rowC.Item("RedBr").ToString _
                                            & " AND Reader = " & intCounter.ToString)).FirstOrDefault
                    ' Level 1 grants everything: three &HFF bytes for each of the two readers, and
                    ' the floor marker becomes &HFF.
                    If intAccessLevel = 1 Then
                        glistMessage.Add(&HFF)
                        glistMessage.Add(&HFF)
                        glistMessage.Add(&HFF)
                        blnImaPravaVoKontroler = True
                        intNumberOfAddedFloors = &HFF
                    ElseIf drControle.Item("Tabela").ToString.Length > 0 AndAlso Not IsNothing(drReader) Then
                        intBrKartici_Za_Kontroler = 0
                        ' Tabela is a comma list read in pairs: a reader RedBr followed by a bit
                        ' number.
                        intMasaPravaZaciZaRedBrKontroler = Array.ConvertAll(Split(drControle.Item("Tabela").ToString, ","), AddressOf ConvertStringToInt)
                        For intUpploadUserVoKontrolerY = 0 To intMasaPravaZaciZaRedBrKontroler.Count - 1 Step 2
                            'proverva dali ima pravo vo taj kontroler
                            If intMasaPravaZaciZaRedBrKontroler(intUpploadUserVoKontrolerY) = CInt(drReader.Item("RedBr")) Then
                                ' Each matching pair sets bit (24 - n) of a 24-bit mask. Example:
                                ' pair "5,3" on reader RedBr 5 adds 1 << 21 = &H200000, sent below
                                ' as 20 00 00.
                                intBrKartici_Za_Kontroler += (1 << (24 - intMasaPravaZaciZaRedBrKontroler(intUpploadUserVoKontrolerY + 1)))
                            End If
                        Next
                        ' The mask is sent high byte first, three bytes per reader.
                        glistMessage.Add(intBrKartici_Za_Kontroler >> 16 And &HFF)
                        glistMessage.Add(intBrKartici_Za_Kontroler >> 8 And &HFF)
                        glistMessage.Add(intBrKartici_Za_Kontroler And &HFF)
                        If intBrKartici_Za_Kontroler > 0 Then 'znaci ima pravo
                            blnImaPravaVoKontroler = True
                            ' Adds the reader number, so the marker ends as 1 when only reader 1
                            ' has rights, 2 when only reader 2 does and 3 when both do.
                            intNumberOfAddedFloors = intNumberOfAddedFloors + intCounter
                        End If
                    Else
                        Exit Do
                    End If
                    intCounter += 1
                Loop While intCounter <= 2

                'ако има права на овој контролер
                If blnImaPravaVoKontroler Then
                    Dim dtStart As Date = rowUser.Item("Start")
                    Dim dtStop As Date = rowUser.Item("Stop")
                    ' Card-type byte. FCard 40 to 48 become 170, and the five listed codes pass
                    ' through unchanged. For access level 1, FCard 0 and 86 switch to 174 and 166.
                    ' Any other FCard value appends no byte here.
                    Select Case CByte(rowUser.Item("FCard"))
                        Case 40 To 48
                            glistMessage.Add(170)  'pravi daj kartica kakva sto e vo tabelata
                        Case 234, 202, 173, 240, 96
                            glistMessage.Add(rowUser.Item("FCard")) 'pravi daj kartica kakva sto e vo tabelata
                        Case 0 'Ims
                            If intAccessLevel = 1 Then
                                glistMessage.Add(174)  'pravi daj kartica vo staticen mod bez proverka
                            Else
                                glistMessage.Add(94) 'pravi daj kartica kakva sto e vo tabelata
                            End If
                        Case 86
                            If intAccessLevel = 1 Then
                                glistMessage.Add(166)  'pravi daj kartica vo staticen mod bez proverka
                            Else
                                glistMessage.Add(86) 'pravi daj kartica kakva sto e vo tabelata
                            End If
                    End Select
                    ' Key_Code as four bytes, then the start and stop dates as day, month and
                    ' two-digit year; for example, 2025 is sent as 25.
                    intFcard = rowUser.Item("Key_Code")
                    glistMessage.AddRange(BitConverter.GetBytes(intFcard))
                    glistMessage.Add(dtStart.Day) '<dst>
                    glistMessage.Add(dtStart.Month) '<dsm>
                    glistMessage.Add(dtStart.Year - 2000) '<dsy>
                    glistMessage.Add(dtStop.Day) '<det>
                    glistMessage.Add(dtStop.Month) '<dem>
                    glistMessage.Add(dtStop.Year - 2000) '<dey>
                    '19.06.2012
                    Select Case CInt(rowUser.Item("FCard"))
                        Case 40 To 48 'Гардиум?
                            For intAddReader As Integer = 1 To 2
                                Q = "Controller = " & rowC.Item("RedBr").ToString & " AND Reader = " & intAddReader.ToString
                                drReader = (gdtReaders.Select(Q)).FirstOrDefault
                                ' When the reader has no row, 0 is appended for it; otherwise the
                                ' FCard value is appended for that reader.
                                If IsNothing(drReader) Then
                                    glistMessage.Add(&H0)
                                Else
                                    intRedBrKontrola = drReader.Item("RedBr")
                                    For Each rowNow As DataRow In gdtWorkgroups.Rows
                                        strEWS_Floors = Split(rowNow.Item("ReadersOut").ToString, ",")
                                        For Each strFLoor In strEWS_Floors
                                            'ako ima pravo
                                            If IsNumeric(strFLoor) AndAlso intRedBrKontrola = CInt(strFLoor) Then
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    glistMessage.Add(rowUser.Item("FCard"))
                                End If
                            Next
                        Case 234, 202, 173  'проверка со раб група
                            glistMessage.Add(0)
                            glistMessage.Add(0)
                        Case 96
                            glistMessage.AddRange(BitConverter.GetBytes(CUShort(rowUser.Item("FO"))))
                        Case Else
                            For intKontrolerPraviF0 As Integer = 1 To 2
                                ' Reset for each reader so each gets its own mask. The mask stays
                                ' 0 when FO is empty or the reader has no row.
                                intUpploadUserVoKontrolerY = 0
                                If rowUser.Item("FO").ToString.Length > 0 Then 'dopolna za ews 
                                    ' FO is read as comma-separated pairs of a reader RedBr and a
                                    ' bit number counted from 1.
                                    strReaderConfiguration = Split(rowUser.Item("FO").ToString, ",")
                                    drRowsReaders = gdtReaders.Select("Controller = " & rowC.Item("RedBr").ToString _
                                                 & " AND Reader = " & intKontrolerPraviF0.ToString)
                                    If drRowsReaders.Count > 0 Then
                                        For intUpploadUserVoKontrolerZ = 0 To strReaderConfiguration.Count - 1 Step 2
                                            'proverva dali ima pravo vo taj kontroler
                                            If CInt(strReaderConfiguration(intUpploadUserVoKontrolerZ)) = CInt(drRowsReaders(0).Item("RedBr")) Then
                                                ' Subtraction binds tighter than the shift, so this
                                                ' is 1 << (n - 1). Example: pair "7,3" on reader
                                                ' RedBr 7 adds 4. Bits 1 to 8 fit the single byte
                                                ' appended below.
                                                intUpploadUserVoKontrolerY += 1 << CInt(strReaderConfiguration(intUpploadUserVoKontrolerZ + 1)) - 1
                                            End If
                                        Next
                                    End If
                                End If

                                glistMessage.Add(intUpploadUserVoKontrolerY)
                            Next
                    End Select
                    ' The floor marker from the reader loop: 0 to 3, or &HFF for level 1.
                    glistMessage.Add(intNumberOfAddedFloors)
                    If ControllerWithElevator Then
                        ' Elevator floor bytes: all &HFF for level 1, all zero for level 2,
                        ' otherwise four values from this controller's entry in the access level's
                        ' Floors column.
                        Select Case intAccessLevel
                            Case 1
                                For iP = 1 To 4
                                    glistMessage.Add(&HFF)
                                Next
                            Case 2
                                For iP = 1 To 4
                                    glistMessage.Add(&H0)
                                Next
                            Case Else
                                'genericka
                                strEWS_Floors = New String() {}
                                'ako ima pratrka
                                If drControle.Item("Floors").ToString.Length > 0 Then
                                    ' Floors holds "|"-separated entries, each a controller RedBr
                                    ' followed by four byte values, all comma-separated.
                                    strEWS_Floors = Split(drControle.Item("Floors").ToString, "|")
                                End If
                                strReaderConfiguration = New String() {"0", "0", "0", "0", "0"}
                                'проверка дали ја има таа серија на код
                                For Each Q In strEWS_Floors
                                    ' The pattern includes the comma, so controller 12 matches
                                    ' "12,..." but not "120,...". Only the first match is used,
                                    ' and an entry without exactly five fields falls back to
                                    ' zeros. Example: "12,255,0,3,0" sends FF 00 03 00.
                                    If Q Like rowC.Item("RedBr").ToString & ",*" Then
                                        strReaderConfiguration = Split(Q, ",")
                                        If strReaderConfiguration.Count <> 5 Then
                                            strReaderConfiguration = New String() {"0", "0", "0", "0", "0"}
                                        End If
                                        Exit For
                                    End If
                                Next
                                For iP = 1 To 4
                                    glistMessage.Add(CType(strReaderConfiguration(iP), Byte))
                                Next
                        End Select
                    Else
                        ' Non-elevator controllers get one APB byte: &HFF for FCard 202 and 234,
                        ' otherwise the user's APB column.
                        Select Case CInt(rowUser.Item("FCard"))
                            Case 202, 234
                                glistMessage.Add(&HFF)
                            Case Else
                                'APB
                                glistMessage.Add(rowUser.Item("APB"))
                        End Select
                    End If
                    ' Two zero bytes follow for elevator controllers only, so elevator commands
                    ' are two bytes longer at this point.
                    If ControllerWithElevator Then
                        glistMessage.Add(0)
                        glistMessage.Add(0)
                    End If
                    'za vreme na kartica
                    glistMessage.Add((CByte(dtStart.Hour) << 3) + CByte(dtStart.Minute \ 10))
                    glistMessage.Add((CByte(dtStop.Hour) << 3) + CByte(dtStop.Minute \ 10))
                    ' Takes a snapshot of the command without its CRC so every ID below starts
                    ' from the same bytes.
                    listMessageCopyForOtherIDs.Clear()
                    listMessageCopyForOtherIDs.AddRange(glistMessage)
                    ' StartID to EndID select the IDs to write: 0 is the main ID and 1 to 3 are
                    ' ID1 to ID3. An ID of 0 is skipped, and a main ID of 0 counts as success.
                    For intIdIndex = StartID To EndID
                        Select Case intIdIndex
                            Case 0
                                If intID = 0 Then byteResult = &HFF
                            Case 1
                                intID = rowUser.Item("ID1")
                            Case 2
                                intID = rowUser.Item("ID2")
                            Case 3
                                intID = rowUser.Item("ID3")
                        End Select
                        If intID > 0 Then
                            glistMessage.Clear()
                            glistMessage.AddRange(listMessageCopyForOtherIDs)
                            byteArrayID = BitConverter.GetBytes(intID)
                            ' вметни ги SN во командата
                            glistMessage.Item(6) = byteArrayID(0)
                            glistMessage.Item(7) = byteArrayID(1)
                            glistMessage.Item(8) = byteArrayID(2)
                            glistMessage.Item(9) = byteArrayID(3)
                            ' за рфид
                            If (CByte(rowUser.Item("ID_type")) = 8) Then
                                glistMessage.Item(16) = &H5F
                                glistMessage.Item(17) = &H0
                                glistMessage.Item(18) = &H0
                                glistMessage.Item(19) = &HFF
                                glistMessage.Item(20) = &HFF
                            End If
                            ' The CRC covers everything from the address to the last payload byte.
                            ' The leading &H21 and the trailing 10 are added after it, so neither
                            ' is included.
                            glistMessage.AddRange(fnCRC_EWS(glistMessage))
                            glistMessage.Insert(0, &H21)  'ескејп карактер 
                            glistMessage.Add(10)
                            ' Up to three tries per ID, and only a reply of exactly one byte
                            ' counts. &HFF moves on to the next ID. A different byte is retried
                            ' and is returned on the third try. Three tries without a one-byte
                            ' reply return 0.
                            For I = 0 To 2
                                glistInData.Clear()
                                subSendCommand(5, True, glistPortals.Item(gintPortalConfig), glistPortals.Item(gintPortalConfig).ResponseTime)
                                If glistInData.Count = 1 Then
                                    byteResult = CByte(glistInData.Item(0))  'eve odgovor barem nesto
                                    If byteResult = &HFF Then Exit For
                                    If I = 2 Then
                                        Return byteResult
                                    End If
                                Else
                                    If I = 2 Then
                                        Return &H0  ' вратена вредност е 0 , ако нема одговор 
                                    End If
                                End If
                            Next
                        End If
                    Next
                Else 'нема права на овој контролер
                    ' Without rights, the IDs are removed in order: main, ID1, ID2, ID3. A zero ID
                    ' is skipped. The first failed delete stops the chain and leaves the result at
                    ' 0; only a complete chain gives &HFF.
                    If blnDelete Then
                        If fnDeleteID_From_Controller(intID, rowC) Then
                            intID = rowUser.Item("ID1")
                            If intID = 0 OrElse fnDeleteID_From_Controller(intID, rowC) Then
                                intID = rowUser.Item("ID2")
                                If intID = 0 OrElse fnDeleteID_From_Controller(intID, rowC) Then
                                    intID = rowUser.Item("ID3")
                                    If intID = 0 OrElse fnDeleteID_From_Controller(intID, rowC) Then
                                        byteResult = &HFF
                                    End If
                                End If
                            End If
                        End If
                    Else 'нема права и не мора да се брише
                        ' With nothing to add and nothing to remove, the call counts as success.
                        byteResult = &HFF
                    End If
                End If
            Else
                ' The same removal chain runs when the access level row is missing or the level is
                ' 2.
                If blnDelete Then
                    If fnDeleteID_From_Controller(intID, rowC) Then
                        intID = rowUser.Item("ID1")
                        If intID = 0 OrElse fnDeleteID_From_Controller(intID, rowC) Then
                            intID = rowUser.Item("ID2")
                            If intID = 0 OrElse fnDeleteID_From_Controller(intID, rowC) Then
                                intID = rowUser.Item("ID3")
                                If intID = 0 OrElse fnDeleteID_From_Controller(intID, rowC) Then
                                    byteResult = &HFF
                                End If
                            End If
                        End If
                    End If
                Else 'нема права и не мора да се брише
                    byteResult = &HFF
                End If
            End If
        End If

        Return byteResult

    End Function


    ''' <summary>
    ''' Проверка на верзијата на контролерот, одговорот се праќа до клиентот.
    ''' </summary>
    ''' <param name="intClient"></param>
    ''' <param name="rowC"></param>
    ''' <remarks></remarks>
    Private Sub subCheckControllerVersion(ByVal intClient As Integer, ByRef rowC As DataRow)
        ' Runtime errors are skipped here too; the next statement runs.
        On Error Resume Next
        'Ги прифаќа парамтерите на контролерот
        gintPortal = rowC.Item("Portal")
        'ako ima porta
        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
        If gintPortalConfig >= 0 Then
            glistMessage.Clear()
            glistMessage.AddRange(CType(rowC.Item("arrAdresa"), Byte()))
            'dopolna za razlika od lift uredot
            glistMessage.Add(1)
            glistMessage.Add(&H0)
            glistMessage.Add(20)
            glistMessage.AddRange(fnCRC_EWS(glistMessage))
            glistMessage.Insert(0, &H21)  'ескејп карактер 
            glistMessage.Add(10)
            glistInData.Clear()
            subSendCommand(1, True, glistPortals.Item(gintPortalConfig), glistPortals.Item(gintPortalConfig).ResponseTime)
            ' A reply packet is sent only when at least one client is registered. It holds &HFE,
            ' 105, the controller RedBr as four bytes, then either 11 and reply bytes 6 to 8 (when
            ' exactly 11 bytes came back) or a single 0.
            If glistClients.Count > 0 Then
                glistMessageForClient.Clear()
                glistMessageForClient.Add(&HFE)
                glistMessageForClient.Add(105)  'pratrka do klientot
                glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowC.Item("RedBr"))))
                If glistInData.Count = 11 Then
                    glistMessageForClient.Add(11)  'brojka 
                    glistMessageForClient.Add(glistInData.Item(6))
                    glistMessageForClient.Add(glistInData.Item(7)) 'verzija
                    glistMessageForClient.Add(glistInData.Item(8))
                Else
                    glistMessageForClient.Add(0)  'brojka 
                End If
                subSendEventToClient(intClient)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Read the EWS parameters.
    ''' Таблични податоци
    ''' </summary>
    ''' <param name="intClient"></param>
    ''' <param name="rowC"></param>
    ''' <remarks></remarks>
    Private Sub subReadEWSParameters(ByVal intClient As Integer, ByVal rowC As DataRow)
        Dim intEepromAddress As Integer
        Dim I As Integer
        On Error Resume Next
        'Ги прифаќа парамтерите на контролерот
        gintPortal = rowC.Item("Portal")
        'ako ima porta
        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
        If gintPortalConfig >= 0 Then
            With glistMessage
                ' Reads memory in 48-byte blocks at addresses 24, 72, ..., 888, which is nineteen
                ' requests. Each request sends its start address and its end address (start + 47),
                ' each as two bytes, low byte first.
                For intEepromAddress = 24 To 923 Step 48
                    .Clear()
                    .AddRange(CType(rowC.Item("arrAdresa"), Byte()))
                    .Add(5)
                    .Add(0)
                    .Add(80) 'Функција - H50
                    .Add(intEepromAddress And &HFF)
                    .Add(intEepromAddress >> 8 And &HFF)
                    .Add((intEepromAddress + 47) And &HFF)
                    .Add((intEepromAddress + 47) >> 8 And &HFF)
                    .AddRange(fnCRC_EWS(glistMessage))
                    .Insert(0, &H21)  'ескејп карактер 
                    .Add(10)
                    glistInData.Clear()
                    subSendCommand(12, True, glistPortals.Item(gintPortalConfig), glistPortals.Item(gintPortalConfig).ResponseTime)
                    ' A one-byte reply is passed on as an error packet (&HFE, 106, RedBr, 1, the
                    ' byte) even when no client is registered. A 60-byte reply is passed on only
                    ' when clients exist, as length 60, the block start as four bytes and reply
                    ' bytes 10 to 57, which are 48 bytes.
                    Select Case glistInData.Count
                        Case 1
                            glistMessageForClient.Clear()
                            glistMessageForClient.Add(&HFE)
                            glistMessageForClient.Add(106)  'pratrka do klientot
                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowC.Item("RedBr"))))
                            glistMessageForClient.Add(1) 'err
                            glistMessageForClient.Add(glistInData.Item(0))
                            subSendEventToClient(intClient)
                        Case 60  'realen paket
                            If glistClients.Count > 0 Then
                                glistMessageForClient.Clear()
                                glistMessageForClient.Add(&HFE)
                                glistMessageForClient.Add(106)
                                'pratrka do klientot
                                glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowC.Item("RedBr"))))
                                glistMessageForClient.Add(60) 'dolzina
                                glistMessageForClient.AddRange(BitConverter.GetBytes(intEepromAddress))
                                For I = 10 To 57
                                    glistMessageForClient.Add(glistInData.Item(I))
                                Next
                                subSendEventToClient(intClient)
                            End If
                    End Select
                Next

                ' The last request covers 936 (3 * 256 + 168) to 987 (3 * 256 + 219): 52 bytes
                ' starting right after the final 48-byte block.
                .Clear()
                .AddRange(CType(rowC.Item("arrAdresa"), Byte()))
                .Add(5)
                .Add(0)
                .Add(80)
                .Add(168)
                .Add(3)
                .Add(219)
                .Add(3)
                .AddRange(fnCRC_EWS(glistMessage))
                .Insert(0, &H21)  'ескејп карактер 
                .Add(10)
                glistInData.Clear()
                subSendCommand(12, True, glistPortals.Item(gintPortalConfig), glistPortals.Item(gintPortalConfig).ResponseTime)
                Select Case glistInData.Count
                    Case 1
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(&HFE)
                        glistMessageForClient.Add(106)  'pratrka do klientot
                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowC.Item("RedBr"))))
                        glistMessageForClient.Add(1) 'err
                        glistMessageForClient.Add(glistInData.Item(0))
                        subSendEventToClient(intClient)
                    ' Here the packet holds length 64 and reply bytes 10 to 61 but no start
                    ' address, and it is sent without checking glistClients.
                    Case 64  'realen paket
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(&HFE)
                        glistMessageForClient.Add(106)  'pratrka do klientot
                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowC.Item("RedBr"))))
                        glistMessageForClient.Add(64) 'dolzina
                        For I = 10 To 61
                            glistMessageForClient.Add(glistInData.Item(I))
                        Next
                        subSendEventToClient(intClient)
                End Select
            End With
        End If
    End Sub

    ''' <summary>
    ''' EWS reset APB.
    ''' </summary>
    ''' <param name="EWS">The EWS.</param>
    ''' <remarks></remarks>
    Private Sub subResetAPB(ByVal EWS As Integer)
        Dim rowProXY As DataRow
        On Error Resume Next
        ' EWS is looked up as the primary key of gdtControlers; an unknown key does nothing.
        rowProXY = gdtControlers.Rows.Find(EWS)
        If Not rowProXY Is Nothing Then
            ' For a connected controller, only a notice is sent to all clients: &HFE, 100, then
            ' the operator number and the controller RedBr, each as four bytes low byte first,
            ' then 0 and 13.
            If CInt(rowProXY.Item("Conected")) > 0 Then
                If glistClients.Count > 0 Then
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(&HFE)
                    glistMessageForClient.Add(100)  'pratrka do klientot
                    glistMessageForClient.Add(gintClientWhoSentCommand_Operator And &HFF) 'operator
                    glistMessageForClient.Add((gintClientWhoSentCommand_Operator >> 8) And &HFF) 'operator
                    glistMessageForClient.Add((gintClientWhoSentCommand_Operator >> 16) And &HFF) 'operator
                    glistMessageForClient.Add((gintClientWhoSentCommand_Operator >> 24)) 'operator
                    glistMessageForClient.Add(CInt(rowProXY.Item("RedBr")) And &HFF) 'proxy id
                    glistMessageForClient.Add((CInt(rowProXY.Item("RedBr")) >> 8) And &HFF)
                    glistMessageForClient.Add((CInt(rowProXY.Item("RedBr")) >> 16) And &HFF)
                    glistMessageForClient.Add((CInt(rowProXY.Item("RedBr")) >> 24))
                    glistMessageForClient.Add(0)
                    glistMessageForClient.Add(13)
                    subSendEventToAllClients()
                End If
            Else  ' offline je 
                ' For an unconnected controller, the command 02 00 &H4A &HFF is prepared in
                ' glistMessage and handed with code "13" to subConfigureIt, and then event 42010
                ' is logged.
                With glistMessage
                    .Clear()
                    .AddRange(CType(rowProXY.Item("arrAdresa"), Byte()))
                    'dopolna za razlika od lift uredot
                    .Add(2)
                    .Add(0)
                    .Add(74) 'F4
                    .Add(&HFF)
                    subConfigureIt("13", rowProXY)
                End With
                ' The operator is read from glistClients at intClientNowLoop, so that index must
                ' point to a valid client when this runs.
                subWriteSistemEvent(rowProXY.Item("RedBr"), 42010, glistClients(intClientNowLoop).Operrator, rowProXY.Item("Name").ToString, glistClients(intClientNowLoop).OperatorName)
                'Error 42010 "Проксимити уред {RedBr}: ResetAPB - Проксимити уред не е на линија."
            End If
        End If
    End Sub

End Class
