''' <summary>
''' Sto delat klientot (AlveZo) i serverot (MELNEZO Server): iminjata na tabelite po redot na
''' large-data indeksot, AES kluchevite na porakite, tick konstanti, komandite i tipovite na porakite
''' od serverot. Edna datoteka, kompajlirana vo dvata dela.
''' </summary>
Module modProtocol

    ''' <summary>
    ''' Iminjata na tabelite po indeksot sto klientot go prakja vo baranjeto 20/n na large-data kanalot.
    ''' </summary>
    Friend ReadOnly garrTableNames() As String = {"AL", "Areas", "Controllers", "Department", "Doors", "FI", "FO", "HolidaysTA", "Operators", "Portals",
                                                  "Printers", "Readers", "Reports", "Shifts", "Sistem", "Sites", "Tasks", "Users", "Wiegand", "Workgroups",
                                                  "Events", "TAEvents", "UsersLocation", "Maps", "MapDetails", "RType", "DesktopRType", "GAPB", "Scenarios", "VideoSystems",
                                                  "Cameras"}
    Friend Const gintBrojNaTabeliVoBazaMinusEden As Integer = 30

    ''' <summary>
    ''' Kluchot so koj se kriptira najavata (0/28) i odgovorot na serverot, pred da se dobie AESKEY na sesijata.
    ''' </summary>
    Friend ReadOnly AES_KEY_Predefined() As Byte = {&H3A, &H91, &H07, &HC4, &H5E, &H12, &HB8, &H6F, &HD3, &H29, &H74, &HE0, &H1B, &H8C, &H55, &HA6}
    Friend ReadOnly AES_IV() As Byte = {&H58, &H36, &HDE, &H41, 8, &H2D, &H13, 8, &H43, 23, &HC8, &H90, 78, 10, 100, &H6E}

    Friend Const glngSekundaTick As Long = 10000000
    Friend Const glngMiliSekundaTick As Long = 10000

    ''' <summary>
    ''' Nastavki na datotekite za izvezuvanje na izvestaite, po tipot 1 do 15 na fnSaveReportToFile.
    ''' </summary>
    Friend ReadOnly strCRExtensions() As String = {"", ".rpt", ".rtf", ".doc", ".xls", ".pdf", ".htm", ".html", ".xls", ".txt", ".csv", ".ttx", ".rtf", ".xml", ".rptr", ".xlsx"}

    Friend Const CHR_0 As Byte = 0
    Friend Const CHR_2 As Byte = 2
    ''' <summary>
    ''' Se zapisuva vo F0..F9 (i Foto) koga nema prst.
    ''' </summary>
    Friend ReadOnly garrNoFinger() As Byte = {0}

    Friend ReadOnly gstrLanguage() As String = {"", "en", "it", "es", "nl", "fr", "de", "mk", "cs", "pl", "pt", "sq"}
    Friend ReadOnly gstrLanguageFull() As String = {"", "English", "Italiano", "Español", "Nederlands", "Français", "Deutsch", "Македонски", "Čeština", "Polski", "Português", "Shqip"}

    ''' <summary>
    ''' Vtoriot bajt na porakata od serverot na large-data kanalot (150/n izvestai) i na porakite 222 i 224.
    ''' </summary>
    Friend Enum TCPCLIENTCommand As Byte
        ReportAccess = 27
        ReportSystem = 28
        ReportHardware = 29
        ReportIO = 30
        ReportTADetailed = 32
        ReportTAMonthly = 33
        ReportTAAbsences = 34
        ReportTAEvents = 35
        ReportTAManual = 36
        ReportTAFirstLast = 37
        ReportTAMaster = 38
        ReportTAInOut = 39
        ReportTASummary = 40
        ReportTAAttendance = 41
        ReportTAAbsent2 = 42
        ReportTAMaster2 = 43
        PendingUpdates = 53
        PRINTERS = 101
        ReportTAMasterShift = 104
    End Enum

    ''' <summary>
    ''' Firmware (10/x, bajt 6: "N" pocetok, "O" kraj) i TA presmetka (11/x).
    ''' </summary>
    Friend Enum ServerMessageType As Byte
        FirmwareUploadStarted = 78
        FirmwareUploadFinished = 79
        TACalculationQueue = 80
        TACalculationStatus = 81
        TACalculationScreenWriter = 82
        TACalculationStatusFinished = 83
    End Enum

    ''' <summary>
    ''' Tipot na uredot vo porakite od serverot (1 portal, 2 kontroler, ...), kako objektite vo komandite.
    ''' </summary>
    Friend Enum TCPTreeViewImageType As Byte
        Portal = 1
        Controler = 2
        Door = 3
        Reader = 4
        Input = 5
        Output = 6
        Site = 50
        Area = 51
        GAPB = 55
        Map = 60
    End Enum

    ''' <summary>
    ''' Vtoriot bajt na komandite od klientot za vrata (3), izlez (6), site (50), area (51), GAPB (55), mapa (60).
    ''' </summary>
    Friend Enum ControlKomande As Byte
        Open = 12
        BlockDoorTemp = 13
        UnblockDoorTemp = 14
    End Enum
    Friend Enum FreeOutputKomande As Byte
        Activate = 15
        Enable = 16
        Disable = 17
        SetOn = 102
        SetOff = 103
    End Enum
    Friend Enum SiteKomande As Byte
        Remove = 3
        RiseFire = 91
        ResetFire = 92
    End Enum
    Friend Enum AreaKomande As Byte
        Remove = 3
    End Enum
    Friend Enum MapKomande As Byte
        Remove = 3
    End Enum
    Friend Enum GAPBKomande As Byte
        Remove = 3
        Enable = 94
        Disable = 95
        ResetAlarm = 96
    End Enum

    ''' <summary>
    ''' tipObj na subResourcesInitialization.
    ''' </summary>
    Friend Enum enumTipKontroli
        KontTabControl = 1
        KontGroupBox = 2
        KontDataGrid = 3
        KontMenuStrip = 4
        KontMenuStripItem = 5
        KontContextMenuStrip = 6
        KontPanel = 8
        KontComboBox = 9
        KontSplitContainer = 10
    End Enum

    ''' <summary>
    ''' Boja na redot vo tabelata na nastani (subAddEventToTable).
    ''' </summary>
    Friend Enum LogType
        Error_ = -3730043
        Information_Not_Important = -32
    End Enum
    Friend Enum enumColor
        Red = -3730043
    End Enum

    Friend Enum enumCardDisplayFormat
        [Decimal] = 1
        SiteCode = 2
    End Enum

    Friend Enum MusterReportListFilter
        filterAll = 0
        filterOnlyInside = 1
        filterOnlyOutside = 2
    End Enum

End Module

''' <summary>
''' CRC na porakite: fnCRC (CRC-16 CCITT, poly 1021, start FFFF) od indeksot intOd do intDo vklucno
''' (intDo = 0 do krajot), fnCRC_EWS (CRC-16, poly A001 reflektiran, start FFFF) na porakite do
''' kontrolerite, fnCRC_Finger kontrolnata suma na eden otpechatok kako tekst. Rezultatot e nizok bajt prv.
''' </summary>
Module CRC

    Friend Function fnCRC(ByVal arrData As IList(Of Byte), ByVal intOd As Integer, ByVal intDo As Integer) As Byte()
        If intDo = 0 Then intDo = arrData.Count - 1
        Dim crc As UInteger = &HFFFF
        For i As Integer = intOd To intDo
            crc = crc Xor (CUInt(arrData(i)) << 8)
            For b As Integer = 1 To 8
                If (crc And &H8000UI) <> 0 Then
                    crc = ((crc << 1) Xor &H1021UI) And &HFFFFUI
                Else
                    crc = (crc << 1) And &HFFFFUI
                End If
            Next
        Next
        Return {CByte(crc And &HFF), CByte(crc >> 8)}
    End Function

    Friend Function fnCRC_EWS(ByVal arrData As IList(Of Byte)) As Byte()
        Dim crc As UInteger = &HFFFF
        For Each bt As Byte In arrData
            crc = crc Xor bt
            For b As Integer = 1 To 8
                If (crc And 1UI) <> 0 Then
                    crc = (crc >> 1) Xor &HA001UI
                Else
                    crc >>= 1
                End If
            Next
        Next
        Return {CByte(crc And &HFF), CByte(crc >> 8)}
    End Function

    Friend Function fnCRC_Finger(ByVal arrData As Byte()) As String
        If arrData Is Nothing OrElse arrData.Length = 0 Then Return "0"
        Return BitConverter.ToUInt16(fnCRC(arrData, 0, 0), 0).ToString
    End Function

End Module
