' Holds the application-wide state that every form shares: startup settings, the signed-in
' session, user-list filter choices, cached lists of portals and controller types, report
' selection text and the lists of tree items to hide. It also fixes, as constants and enums, the
' byte values of messages exchanged with the server, several of which reuse one number under
' different names. Every member is a module-level Friend field, so any code in the assembly reads
' and writes the same single copy for the life of the process. A value set by one form is what the
' next form sees.
Imports MaterialSkin

Module modVarijabli
    ''' <summary>
    ''' glistLanguages, built just below, walks indices 1 through Length-1 of gstrLanguageFull, so
    ''' element 0 never appears; with 12 elements it yields 11 pairs numbered 1 to 11, and each
    ''' index is cast to Byte.
    ''' </summary>
    Friend gstrLanguageNumber As String
    ''' <summary>The languages by name, with their number 1-11 (gstrLanguageFull), for the language lists.</summary>
    Friend ReadOnly glistLanguages As List(Of KeyValuePair(Of String, Byte)) = Enumerable.Range(1, gstrLanguageFull.Length - 1).Select(Function(i) New KeyValuePair(Of String, Byte)(gstrLanguageFull(i), CByte(i))).ToList
    '--------------------------------------------------
    ''INIFile strings-------------------------------------------------
    Friend gstrHelpFile As String
    Friend gstrSoftwareTitle As String
    Friend gcolorTitle As Color
    Friend gstrCompanyWeb As String
    Friend gstrDBType As String
    Friend gblnNew As Boolean
    'Administraroti so momentalno najaveni vo systemot
    Friend gintLogin As Int32
    Friend gintPortal As Int32
    Friend gstrPortalIP As String
    Friend gintCT As Int32
    Friend gstrControllerType As String
    Friend gstrReport As String
    Friend gintPortalConfig As Integer
    Friend gstrCommand As String

    ''' <summary>
    ''' First byte 1 (portal) and second byte 60 of the command that starts or stops polling a portal.
    ''' </summary>
    Friend Const grspMasterCommands As Byte = 1
    Friend Const sccStartStopPullingPortal As Byte = 60

    ''' <summary>
    ''' Second byte of the server's messages 253 (hardware communication), 60 (maps) and 55 (GAPB).
    ''' </summary>
    Friend Enum EventServer As Byte
        ''' <summary>
        ''' Map and GAPB members share 1, 2 and 3, so a value alone cannot tell MapADDED from
        ''' GAPBADDED; the message's first byte decides which reading applies, and ToString on such
        ''' a value may return either name.
        ''' </summary>
        MapADDED = 1
        GAPBADDED = 1
        MapCHANGED = 2
        GAPBCHANGED = 2
        MapDELETED = 3
        GAPBDELETED = 3
        ''' <summary>
        ''' These two are written in hexadecimal, 85 and 86 in decimal, unlike the decimal values
        ''' around them.
        ''' </summary>
        HardwareCommunicationSTART = &H55
        HardwareCommunicationSTOP = &H56
        GAPBENABLED = 94
        GAPBDISABLED = 95
        GAPBStatusCHANGED_RUN = 96
        GAPBStatusCHANGED_STOP = 97
        GAPBStatusCHANGED_HALF = 98
        MapDUPLICATE_NAME = 252
    End Enum

    ''' <summary>
    ''' Output and door actions of a scenario (the server's command bytes, 0 none) and the names of
    ''' the cached user-event files (Servers\name\GetUserEvents.tla, Addevent.tla).
    ''' </summary>
    Friend Enum ClientRequest As Byte
        Failure = 0
        DoorReleaseLock = 12
        DoorLock = 13
        DoorUnlock = 14
        OutputActivate_Toggle = 15
        OutputON = 102
        OutputOFF = 103
        GetUserEvents = 240
        Addevent = 241
    End Enum

    ''' <summary>
    ''' Event of a door shown on a live map: the server's &amp;HFE/109 door-unlocked message.
    ''' </summary>
    Friend Enum enumEventLiveDesignator As Integer
        ''' <summary>
        ''' Declared as Integer, unlike the Byte-based enums above, and holds only the 109 part of
        ''' the door message.
        ''' </summary>
        Unlock = 109
    End Enum

    ''' <summary>
    ''' Requests sent after the trees are built; this server dispatches neither and ignores [0, 0].
    ''' </summary>
    Friend Class Communication
        ''' <summary>
        ''' Synchronization and MasterPOSTS are both 0, and each sub-enum holds only 0, so both
        ''' requests encode as the same two bytes [0, 0].
        ''' </summary>
        Friend Enum enumServerCommands As Byte
            Synchronization = 0
            MasterPOSTS = 0
        End Enum
        Friend Enum enumSynchronizationCommads As Byte
            DBVersion = 0
        End Enum
        Friend Enum enumMasterPOSTS As Byte
            AllowClientConnectionUpdate = 0
        End Enum
    End Class

    Friend gblnOtkazi_Firmware_Uppgrade As Boolean
    Friend gimgUserImage As Image
    ''' <summary>
    ''' Has only Shared fields, so an instance carries nothing and all code shares one filter
    ''' through the type name; each bln flag switches on the value declared after it.
    ''' </summary>
    Friend Structure stUsersFilter
        Public Shared isChanged As Boolean = False
        Public Shared blnAccessLevel As Boolean = False
        Public Shared intAccessLevel As Integer = 0
        Public Shared strAccessLevelName As String = ""
        Public Shared blnDepartment As Boolean = False
        Public Shared intDepartment As Integer = 0
        Public Shared strDepartmentName As String = ""
        Public Shared blnWorkgroup As Boolean = False
        Public Shared intWorkgroup As Integer = 0
        Public Shared strWorkgroupName As String = ""

        Public Shared blnValidityStartFilter As Boolean = False
        ''' <summary>
        ''' The start filter defaults to after (True), while blnValidityEndAfter for the end filter
        ''' defaults to False.
        ''' </summary>
        Public Shared blnValidityStartAfter As Boolean = True
        ''' <summary>
        ''' Now is read once, when the shared fields are first initialized, so both dates hold that
        ''' moment rather than the time they are later used.
        ''' </summary>
        Public Shared dateValidStartDate As DateTime = Now
        Public Shared blnValidityEndFilter As Boolean = False
        Public Shared blnValidityEndAfter As Boolean = False
        Public Shared dateValidityEndDate As DateTime = Now
        Public Shared blnAPBFilter As Boolean = False
        Public Shared blnAPB As Boolean = False
        Public Shared blnSingleFilter As Boolean = False
        Public Shared blnSingle As Boolean = False

        Public Shared blnUserName As Boolean = False
        Public Shared strUserName As String = ""
        Public Shared blnJobTitle As Boolean = False
        Public Shared strJobTitle As String = ""
        Public Shared blnBlood As Boolean = False
        Public Shared strBlood As String = ""
        Public Shared blnDetail1 As Boolean = False
        Public Shared strDetail1 As String = ""
        Public Shared blnDetail2 As Boolean = False
        Public Shared strDetail2 As String = ""
        Public Shared blnDetail3 As Boolean = False
        Public Shared strDetail3 As String = ""
        Public Shared blnDetail4 As Boolean = False
        Public Shared strDetail4 As String = ""
        Public Shared blnDetail5 As Boolean = False
        Public Shared strDetail5 As String = ""
    End Structure
    ''' <summary>
    ''' A bound of 50 gives 51 entries, indices 0 to 50.
    ''' </summary>
    Friend gblnLoginDozvoli(50) As Boolean

    Friend Structure stPortal
        Public RedBr As Integer
        Public strRedBr As String
        Public Name As String
        Public Network As Boolean
        Public Com As String
        Public IP As String
        Public Port As String
        Public ResponseTime As Integer
    End Structure

    ''' <summary>
    ''' stPortal is a structure, so the list stores copies: glistPortals(i).Name = x does not
    ''' compile, and a change needs the element read into a variable, edited and written back.
    ''' </summary>
    Friend glistPortals As New List(Of stPortal)


    Friend Structure OEMSettings
        Friend CompanyWeb As String
        Friend UpdateURL As String
        Friend DownloadFolder As String
    End Structure

    Friend Structure stControllerType
        Public RedBr As Integer
        Public Name As String
        Public Readers As Integer
        Public Doors As Integer
        Public FI As Integer
        Public FO As Integer
        ''' <summary>
        ''' Ratio and RatioVal start as Nothing; copying a stControllerType copies only the list
        ''' references, so both copies share the same lists.
        ''' </summary>
        Public Ratio As List(Of String)
        Public RatioVal As List(Of Integer)
        Public TZ As Integer
        Public Holidays As Integer
        Public PCode As Integer
        Public RangedHolidays As Integer
    End Structure

    '+Izgeneriranje Report
    Friend gstrRecordSelectionFormula As String = ""
    Friend gstrReportTitle As String = ""
    Friend gstrRepFilter As String = ""

    ''' <summary>
    ''' One list for the whole process, so every sender fills the same buffer.
    ''' </summary>
    Friend glistMessageForServer As New List(Of Byte)
    Friend gintClientWhoSentCommandToServer As Integer = 0
    Friend gstrClientWhoSentCommandToServer_Operator As String = ""
    ''' <summary>
    ''' A bound of 15 gives 16 bytes, the key size of AES-128.
    ''' </summary>
    Friend AESKey(15) As Byte


    Friend glistCOMPorts As New List(Of Byte)

    Friend glistDataTablesFromServer As New List(Of Byte)

    'Start stop za site operacii poradi Disconnect
    Friend gblnDisconnect As Boolean = False

    ''' <summary>
    ''' The bound is an upper index, so each array has one more element than
    ''' gintBrojNaTabeliVoBazaMinusEden; sharing that bound gives both arrays the same length, so
    ''' any index valid in one is valid in the other.
    ''' </summary>
    Friend garrTablesDate(gintBrojNaTabeliVoBazaMinusEden) As Double
    Friend garrTablesLocalDate(gintBrojNaTabeliVoBazaMinusEden) As Double
    '-------------------------------DGV posebni nosive
    Friend gintDgvEventsMin As Integer
    Friend gintDgvEventsMax As Integer
    Friend gdtIniFile As DataTable
    Friend gdtServersFile As DataTable

    Friend gblnUseCache As Boolean
    Friend gintCardDisplayFormat As Integer = 1

    Friend gstrControllersName As String
    Friend gstrServerIPAddress As String
    Friend gstrPortEventi As String

    Friend gdirinfoVLCDirectory As String = ""
    Friend Structure stEventDetails
        Public UserRedBr As Integer
        Public UserImage As Image
        Public Name As String
        Public AL As String
        Public Department As String
        Public Workgroup As String
        Public ValidFrom As String
        Public ValidTo As String
        Public APB As Boolean
        Public SingleEntry As Boolean
        Public EmployeeID As String
        Public JobTitle As String
        Public WorkPhone As String
        Public WorkEmail As String
        Public WorkFax As String
        Public WorkMobile As String
        Public WorkAdress As String
        Public BloodGroup As String
        Public PersonalEmail As String
        Public PrivateMobile As String
        Public EID As String
        Public ETime As String
        Public EControler As String
        Public EReader As String
        Public EEvent As String
    End Structure
    Friend glistBimertyIDScanned As New List(Of String)

    '----------------------------->LANGUAGE VARIABLES<-------------------------------------
    Friend garrUserDetailDescription(4) As String

    ''' <summary>
    ''' OEM is a structure value, so its three strings are Nothing until assigned, and reading OEM
    ''' into a local variable copies it.
    ''' </summary>
    Friend OEM As OEMSettings
    '-------------------------------------------
    Friend gintPortLargeData As Integer

    Friend gstrLoginName As String
    Friend gstrLoginPassword As String
    Friend gintUser As Integer
    Friend gintUSBWaitTime As Integer = 3000

    Friend gblnKRAJ As Boolean = False

    'Dali da se konvertira 4 bajt MIafre vo 7 bajt MIfare

    Friend gblnConvertMifare7Bytes As Boolean = True
    Friend gstrYesNoToAllInfo As String
    Friend gtxtWebcam As String
    Friend gintWebcamResolution As Integer
    Friend gblnMusterReportsActive As Boolean
    Friend gstrDefaultCardPrinter As String

    '------------------------------------Label lists-----
    Friend ilIkoni As ImageList
    Friend ilIkoni48 As ImageList
    '-----------------------------------------------------
    Friend gdsReport As DataSet
    '-------------------------------------------------------
    Friend gdtLiveEvents As DataTable
    '-----------------------------------------------------

    Friend gstrIDTypes_ENGLISH() As String
    Friend gbyteReadCardIDButton As Byte
    Friend glistAccessEventDetails As New List(Of String)

    Friend glistHideCameras As New List(Of Integer)


    ''' <summary>
    ''' The dictionary uses the default case-sensitive key comparison, and Add with a key already
    ''' present throws.
    ''' </summary>
    Friend gdicImageList As New Dictionary(Of String, Image)

    '-------------------------------------
    'Slika koja gouka za kamera. Ja citam od bajt koj ja zema slikata od database.
    Friend CameraIconByteArray As Byte()

    'LogEvents na nov kontroler (prazno: serverot i kontrolerot ne cuvaat posebni filtri)
    Friend gbyteLogEventsInit As Byte() = New Byte() {}

    Friend IndexOfcolCameraImage As Integer

    'First Come First Serve
    Friend gblnFOC_Mode As Boolean = False

    ''' <summary>
    ''' These hide and no-control lists hold plain integers in List form, so each Contains check
    ''' scans the whole list.
    ''' </summary>
    Friend glistHidePortals As New List(Of Integer)
    Friend glistHideControllers As New List(Of Integer)
    Friend glistHideDoors As New List(Of Integer)
    Friend glistHideInputs As New List(Of Integer)
    Friend glistHideOutputs As New List(Of Integer)
    Friend glistHideReaders As New List(Of Integer)

    Friend glistNoControlDoors As New List(Of Integer)
    Friend glistNoControlOutpus As New List(Of Integer)


    Friend glistControllerTypes As New List(Of stControllerType)
    Friend glistHideMaps As New List(Of Integer)
    '--------------------------------------------

End Module
