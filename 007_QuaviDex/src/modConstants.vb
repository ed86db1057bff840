''' <summary>
''' Konstanti na serverot: sostojbi na vrati, vlezovi, izlezi i site, indeksite na tabelite vo
''' garrTableNames, tipovite na promenite vo UsersShadow, video sistemite i odredistata na izvestaite.
''' </summary>
Module modConstants

    ''' <summary>
    ''' Sostojbite kako sto gi cita klientot vo redovite i vo statusot (ikonite Door tip, vrata, brava, alarm;
    ''' Input i Output so sostojbata), kako sto gi postavuva i klientot od nastanite 128-181.
    ''' </summary>
    Friend Enum DoorStatus As Byte
        Unknown = 0
        Open = 1
        Closed = 2
    End Enum

    Friend Enum LockStatus As Byte
        Unknown = 0
        Locked = 1
        Unlocked = 2
        Blocked = 3
    End Enum

    Friend Enum DoorAlarm As Byte
        Normal = 0
        ForcedOpen = 1
        LeftOpen_Alarm1 = 2
        OpenTooLong_Alarm2 = 3
    End Enum

    Friend Enum InputState As Byte
        Unknown = 0
        InputON = 1
        InputOFF = 2
        FireON = 3
        FireOFF = 4
    End Enum

    Friend Enum OutputState As Byte
        Unknown = 0
        OutputON = 1
        OutputOFF = 2
        Disabled = 3
    End Enum

    ''' <summary>FireState na site: 0-2 bez pozar, 253-255 pozar, 128 nepostaveno.</summary>
    Friend Enum Site_FireState As Byte
        FireOFFByInput = 0
        FireOFFByOperator = 1
        FireStateUnknown = 128
        FireONByOperator = 253
        FireONBySystem = 254
        FireONByInput = 255
    End Enum

    ''' <summary>Bajtot na baranjeto za globalen pozar (komanda 63) pri start i stop na pozarot.</summary>
    Friend Enum Diagnostic_Cause As Byte
        FireON = 176
        FireOFF = 177
    End Enum

    ''' <summary>LastChange vo UsersShadow (odgovorite 199, 299, 399).</summary>
    Friend Enum LastChange_Types As Byte
        Insert = 1
        Update = 2
        Delete = 3
    End Enum

    ''' <summary>Indeksite na garrTableNames (large-data baranjeto 20/n).</summary>
    Friend Enum enumTableNames
        AL = 0
        Areas
        Controllers
        Department
        Doors
        FI
        FO
        HolidaysTA
        Operators
        Portals
        Printers
        Readers
        Reports
        Shifts
        Sistem
        Sites
        Tasks
        Users
        Wiegand
        Workgroups
        Events
        TAEvents
        UsersLocation
        Maps
        MapDetails
        RType
        DesktopRType
        GAPB
        Scenarios
        VideoSystems
        Cameras
    End Enum

    ''' <summary>
    ''' SType na video sistemite na koi serverot im gi prakja nastanite (api/createEvent). Konstanti,
    ''' bidejki se spojuvaat kako broevi vo filterot "SType IN (...)".
    ''' </summary>
    Friend Class EDeviceList
        Friend Const Videosistem As Integer = 5
        Friend Const XProtectSMC As Integer = 6
    End Class

    ''' <summary>Kade odi izvestajot: 3 zakazani zadaci (datoteka), 4 klientot (large-data).</summary>
    Friend Enum ReportDestination
        Printer = 1
        Email = 2
        Screen = 3
        Client = 4
    End Enum
    Friend Const reDestPrinter As Integer = ReportDestination.Printer
    Friend Const reDestEmail As Integer = ReportDestination.Email
    Friend Const reDestScreen As Integer = ReportDestination.Screen

End Module
