Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Friend Module Resources
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IO1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IO1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IO2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IO2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IO3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IO3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IO4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IO4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IO5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IO5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property IOBoardAdress() As String
            Get
                Return ResourceManager.GetString("IOBoardAdress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IPPasswordShort() As String
            Get
                Return ResourceManager.GetString("IPPasswordShort", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IPWrongPassword() As String
            Get
                Return ResourceManager.GetString("IPWrongPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IsNotOnline() As String
            Get
                Return ResourceManager.GetString("IsNotOnline", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ItemExistOnMap() As String
            Get
                Return ResourceManager.GetString("ItemExistOnMap", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property KeepCardNumber() As String
            Get
                Return ResourceManager.GetString("KeepCardNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property KeycodeExistsWarning() As String
            Get
                Return ResourceManager.GetString("KeycodeExistsWarning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Keylenght() As String
            Get
                Return ResourceManager.GetString("Keylenght", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property KeyNumber() As String
            Get
                Return ResourceManager.GetString("KeyNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property KeyType() As String
            Get
                Return ResourceManager.GetString("KeyType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LastUpdateDate() As String
            Get
                Return ResourceManager.GetString("LastUpdateDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property lblIOBoardsAddressSetting() As String
            Get
                Return ResourceManager.GetString("lblIOBoardsAddressSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property lblLiftRelayTime() As String
            Get
                Return ResourceManager.GetString("lblLiftRelayTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property lblReadersWithoutTZ() As String
            Get
                Return ResourceManager.GetString("lblReadersWithoutTZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property lblReadersWithTZ() As String
            Get
                Return ResourceManager.GetString("lblReadersWithTZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Leaves() As String
            Get
                Return ResourceManager.GetString("Leaves", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LicenseFree() As String
            Get
                Return ResourceManager.GetString("LicenseFree", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LicenseFull() As String
            Get
                Return ResourceManager.GetString("LicenseFull", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LicensePlateConverter() As String
            Get
                Return ResourceManager.GetString("LicensePlateConverter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LiftControl() As String
            Get
                Return ResourceManager.GetString("LiftControl", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LiftFirmware() As String
            Get
                Return ResourceManager.GetString("LiftFirmware", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LiftNotAvailable() As String
            Get
                Return ResourceManager.GetString("LiftNotAvailable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LightingCondition() As String
            Get
                Return ResourceManager.GetString("LightingCondition", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadEventsFilter() As String
            Get
                Return ResourceManager.GetString("LoadEventsFilter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property loading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("loading", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Local() As String
            Get
                Return ResourceManager.GetString("Local", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Low() As String
            Get
                Return ResourceManager.GetString("Low", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Mail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Mail", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MailMessage1() As String
            Get
                Return ResourceManager.GetString("MailMessage1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MailSubject() As String
            Get
                Return ResourceManager.GetString("MailSubject", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MailToMany() As String
            Get
                Return ResourceManager.GetString("MailToMany", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ManualPunch() As String
            Get
                Return ResourceManager.GetString("ManualPunch", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MapAdded() As String
            Get
                Return ResourceManager.GetString("MapAdded", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MapDeleted() As String
            Get
                Return ResourceManager.GetString("MapDeleted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MapEdited() As String
            Get
                Return ResourceManager.GetString("MapEdited", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Maps() As String
            Get
                Return ResourceManager.GetString("Maps", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MasterKeyLenghtError() As String
            Get
                Return ResourceManager.GetString("MasterKeyLenghtError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MasterShiftsReport() As String
            Get
                Return ResourceManager.GetString("MasterShiftsReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MatchingRotation() As String
            Get
                Return ResourceManager.GetString("MatchingRotation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MatchingTimeout() As String
            Get
                Return ResourceManager.GetString("MatchingTimeout", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Maximum() As String
            Get
                Return ResourceManager.GetString("Maximum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Medium() As String
            Get
                Return ResourceManager.GetString("Medium", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Message() As String
            Get
                Return ResourceManager.GetString("Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MessageText() As String
            Get
                Return ResourceManager.GetString("MessageText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MifareEncryptionEnable() As String
            Get
                Return ResourceManager.GetString("MifareEncryptionEnable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Minimum() As String
            Get
                Return ResourceManager.GetString("Minimum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MissingValue() As String
            Get
                Return ResourceManager.GetString("MissingValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Months() As String
            Get
                Return ResourceManager.GetString("Months", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MovePointer() As String
            Get
                Return ResourceManager.GetString("MovePointer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MusterReportExpiryTime() As String
            Get
                Return ResourceManager.GetString("MusterReportExpiryTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property My_PC() As String
            Get
                Return ResourceManager.GetString("My_PC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Name() As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NameExists() As String
            Get
                Return ResourceManager.GetString("NameExists", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NC() As String
            Get
                Return ResourceManager.GetString("NC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property New1() As String
            Get
                Return ResourceManager.GetString("New1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NewEventsDownloaded() As String
            Get
                Return ResourceManager.GetString("NewEventsDownloaded", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NewPasswordMismatch() As String
            Get
                Return ResourceManager.GetString("NewPasswordMismatch", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NewShift() As String
            Get
                Return ResourceManager.GetString("NewShift", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NewUser() As String
            Get
                Return ResourceManager.GetString("NewUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NewVersionAvailable() As String
            Get
                Return ResourceManager.GetString("NewVersionAvailable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NewWorkgroup() As String
            Get
                Return ResourceManager.GetString("NewWorkgroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NO() As String
            Get
                Return ResourceManager.GetString("NO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoCameraForItem() As String
            Get
                Return ResourceManager.GetString("NoCameraForItem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoChangesDone() As String
            Get
                Return ResourceManager.GetString("NoChangesDone", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoDepartmentSelected() As String
            Get
                Return ResourceManager.GetString("NoDepartmentSelected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoDesEncryption() As String
            Get
                Return ResourceManager.GetString("NoDesEncryption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoExeFile() As String
            Get
                Return ResourceManager.GetString("NoExeFile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoFolder() As String
            Get
                Return ResourceManager.GetString("NoFolder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoOperatorLogged() As String
            Get
                Return ResourceManager.GetString("NoOperatorLogged", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoResponse() As String
            Get
                Return ResourceManager.GetString("NoResponse", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoResponse_Password() As String
            Get
                Return ResourceManager.GetString("NoResponse_Password", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoResponseDevice() As String
            Get
                Return ResourceManager.GetString("NoResponseDevice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoScenarioSelected() As String
            Get
                Return ResourceManager.GetString("NoScenarioSelected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoServerSet() As String
            Get
                Return ResourceManager.GetString("NoServerSet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NotSafeUsers() As String
            Get
                Return ResourceManager.GetString("NotSafeUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoUpdateAvailable() As String
            Get
                Return ResourceManager.GetString("NoUpdateAvailable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoUser() As String
            Get
                Return ResourceManager.GetString("NoUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoUserSelected() As String
            Get
                Return ResourceManager.GetString("NoUserSelected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OFF() As String
            Get
                Return ResourceManager.GetString("OFF", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OfficialLeave() As String
            Get
                Return ResourceManager.GetString("OfficialLeave", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Offset() As String
            Get
                Return ResourceManager.GetString("Offset", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OpenAsNew() As String
            Get
                Return ResourceManager.GetString("OpenAsNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OpenLogsFolder() As String
            Get
                Return ResourceManager.GetString("OpenLogsFolder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OpenSnapshots() As String
            Get
                Return ResourceManager.GetString("OpenSnapshots", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Operators() As String
            Get
                Return ResourceManager.GetString("Operators", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OperatorsForManualScenario() As String
            Get
                Return ResourceManager.GetString("OperatorsForManualScenario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Output_Request_Activate() As String
            Get
                Return ResourceManager.GetString("Output_Request_Activate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Output_Request_Disable() As String
            Get
                Return ResourceManager.GetString("Output_Request_Disable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Output_Request_Enable() As String
            Get
                Return ResourceManager.GetString("Output_Request_Enable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OutputActivateToggleAction() As String
            Get
                Return ResourceManager.GetString("OutputActivateToggleAction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OutputOFFAction() As String
            Get
                Return ResourceManager.GetString("OutputOFFAction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OutputONAction() As String
            Get
                Return ResourceManager.GetString("OutputONAction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Outputs() As String
            Get
                Return ResourceManager.GetString("Outputs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OverwriteFile() As String
            Get
                Return ResourceManager.GetString("OverwriteFile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Panel() As String
            Get
                Return ResourceManager.GetString("Panel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PassWhenEmptyDB() As String
            Get
                Return ResourceManager.GetString("PassWhenEmptyDB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PasswordChanged() As String
            Get
                Return ResourceManager.GetString("PasswordChanged", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PasswordHelp() As String
            Get
                Return ResourceManager.GetString("PasswordHelp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PasswordIsReseted() As String
            Get
                Return ResourceManager.GetString("PasswordIsReseted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PasswordRequirements() As String
            Get
                Return ResourceManager.GetString("PasswordRequirements", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PasswordValid() As String
            Get
                Return ResourceManager.GetString("PasswordValid", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pause() As String
            Get
                Return ResourceManager.GetString("Pause", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PingNOK() As String
            Get
                Return ResourceManager.GetString("PingNOK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PingOK() As String
            Get
                Return ResourceManager.GetString("PingOK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PingVideoSystem() As String
            Get
                Return ResourceManager.GetString("PingVideoSystem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PINSize0() As String
            Get
                Return ResourceManager.GetString("PINSize0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PINSize01() As String
            Get
                Return ResourceManager.GetString("PINSize01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PINSize1() As String
            Get
                Return ResourceManager.GetString("PINSize1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PINSizeDefault() As String
            Get
                Return ResourceManager.GetString("PINSizeDefault", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Play() As String
            Get
                Return ResourceManager.GetString("Play", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PlayAtServer() As String
            Get
                Return ResourceManager.GetString("PlayAtServer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PlayContinious() As String
            Get
                Return ResourceManager.GetString("PlayContinious", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PlaySound() As String
            Get
                Return ResourceManager.GetString("PlaySound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PlsRestartApplication() As String
            Get
                Return ResourceManager.GetString("PlsRestartApplication", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PlsSelMonth() As String
            Get
                Return ResourceManager.GetString("PlsSelMonth", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka101() As String
            Get
                Return ResourceManager.GetString("poraka101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka102() As String
            Get
                Return ResourceManager.GetString("poraka102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka103() As String
            Get
                Return ResourceManager.GetString("poraka103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka105() As String
            Get
                Return ResourceManager.GetString("poraka105", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka106() As String
            Get
                Return ResourceManager.GetString("Poraka106", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka107() As String
            Get
                Return ResourceManager.GetString("poraka107", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka108() As String
            Get
                Return ResourceManager.GetString("Poraka108", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka109() As String
            Get
                Return ResourceManager.GetString("Poraka109", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka110() As String
            Get
                Return ResourceManager.GetString("Poraka110", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka111() As String
            Get
                Return ResourceManager.GetString("Poraka111", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka112() As String
            Get
                Return ResourceManager.GetString("Poraka112", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka113() As String
            Get
                Return ResourceManager.GetString("Poraka113", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka114() As String
            Get
                Return ResourceManager.GetString("Poraka114", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka115() As String
            Get
                Return ResourceManager.GetString("Poraka115", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka116() As String
            Get
                Return ResourceManager.GetString("Poraka116", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka117() As String
            Get
                Return ResourceManager.GetString("Poraka117", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka118() As String
            Get
                Return ResourceManager.GetString("Poraka118", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka119() As String
            Get
                Return ResourceManager.GetString("Poraka119", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka120() As String
            Get
                Return ResourceManager.GetString("Poraka120", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka121() As String
            Get
                Return ResourceManager.GetString("Poraka121", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka122() As String
            Get
                Return ResourceManager.GetString("Poraka122", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Poraka123() As String
            Get
                Return ResourceManager.GetString("Poraka123", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka124() As String
            Get
                Return ResourceManager.GetString("poraka124", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka125() As String
            Get
                Return ResourceManager.GetString("poraka125", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka126() As String
            Get
                Return ResourceManager.GetString("poraka126", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka127() As String
            Get
                Return ResourceManager.GetString("poraka127", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka128() As String
            Get
                Return ResourceManager.GetString("poraka128", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka129() As String
            Get
                Return ResourceManager.GetString("poraka129", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property poraka130() As String
            Get
                Return ResourceManager.GetString("poraka130", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portal() As String
            Get
                Return ResourceManager.GetString("Portal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portal_Added() As String
            Get
                Return ResourceManager.GetString("Portal_Added", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portal_Changed() As String
            Get
                Return ResourceManager.GetString("Portal_Changed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portal_Deleted() As String
            Get
                Return ResourceManager.GetString("Portal_Deleted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portal_DoesntExist() As String
            Get
                Return ResourceManager.GetString("Portal_DoesntExist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PortalOffline() As String
            Get
                Return ResourceManager.GetString("PortalOffline", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PortalOnline() As String
            Get
                Return ResourceManager.GetString("PortalOnline", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portals() As String
            Get
                Return ResourceManager.GetString("Portals", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PortNotavaliable() As String
            Get
                Return ResourceManager.GetString("PortNotavaliable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PowerONValue() As String
            Get
                Return ResourceManager.GetString("PowerONValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PresentShort() As String
            Get
                Return ResourceManager.GetString("PresentShort", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PreviousTime() As String
            Get
                Return ResourceManager.GetString("PreviousTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrintCardQuestion() As String
            Get
                Return ResourceManager.GetString("PrintCardQuestion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrintersRequestSent() As String
            Get
                Return ResourceManager.GetString("PrintersRequestSent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrivateLeave() As String
            Get
                Return ResourceManager.GetString("PrivateLeave", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Professional() As String
            Get
                Return ResourceManager.GetString("Professional", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ProvisionalEnroll() As String
            Get
                Return ResourceManager.GetString("ProvisionalEnroll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property q101() As String
            Get
                Return ResourceManager.GetString("q101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property q102() As String
            Get
                Return ResourceManager.GetString("q102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property q103() As String
            Get
                Return ResourceManager.GetString("q103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QRCode() As String
            Get
                Return ResourceManager.GetString("QRCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QRHelp() As String
            Get
                Return ResourceManager.GetString("QRHelp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QRMailBody1() As String
            Get
                Return ResourceManager.GetString("QRMailBody1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QRMailBody2() As String
            Get
                Return ResourceManager.GetString("QRMailBody2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QRMailFailed() As String
            Get
                Return ResourceManager.GetString("QRMailFailed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QRMailSent() As String
            Get
                Return ResourceManager.GetString("QRMailSent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QRSize() As String
            Get
                Return ResourceManager.GetString("QRSize", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RangeHolidayError() As String
            Get
                Return ResourceManager.GetString("RangeHolidayError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReadConfigFromReader() As String
            Get
                Return ResourceManager.GetString("ReadConfigFromReader", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Reader() As String
            Get
                Return ResourceManager.GetString("Reader", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReaderConfigurationPassword() As String
            Get
                Return ResourceManager.GetString("ReaderConfigurationPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReaderIsConfigured() As String
            Get
                Return ResourceManager.GetString("ReaderIsConfigured", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReaderNoDesfire() As String
            Get
                Return ResourceManager.GetString("ReaderNoDesfire", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReaderNotFoundInDatabase() As String
            Get
                Return ResourceManager.GetString("ReaderNotFoundInDatabase", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Received() As String
            Get
                Return ResourceManager.GetString("Received", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReconnectReader() As String
            Get
                Return ResourceManager.GetString("ReconnectReader", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Red() As String
            Get
                Return ResourceManager.GetString("Red", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Relay() As String
            Get
                Return ResourceManager.GetString("Relay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReloadUsersWarning() As String
            Get
                Return ResourceManager.GetString("ReloadUsersWarning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repAbsent() As String
            Get
                Return ResourceManager.GetString("repAbsent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repAccessLevel() As String
            Get
                Return ResourceManager.GetString("repAccessLevel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repArea() As String
            Get
                Return ResourceManager.GetString("repArea", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repCard() As String
            Get
                Return ResourceManager.GetString("repCard", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repCode() As String
            Get
                Return ResourceManager.GetString("repCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repController() As String
            Get
                Return ResourceManager.GetString("repController", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDate() As String
            Get
                Return ResourceManager.GetString("repDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDay() As String
            Get
                Return ResourceManager.GetString("repDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDaylyTotal() As String
            Get
                Return ResourceManager.GetString("repDaylyTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDaysAbsent() As String
            Get
                Return ResourceManager.GetString("repDaysAbsent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDaysPresent() As String
            Get
                Return ResourceManager.GetString("repDaysPresent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDepartment() As String
            Get
                Return ResourceManager.GetString("repDepartment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDetail10() As String
            Get
                Return ResourceManager.GetString("repDetail10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDetail11() As String
            Get
                Return ResourceManager.GetString("repDetail11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDetail13() As String
            Get
                Return ResourceManager.GetString("repDetail13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDetail4() As String
            Get
                Return ResourceManager.GetString("repDetail4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDetail5() As String
            Get
                Return ResourceManager.GetString("repDetail5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDetail8() As String
            Get
                Return ResourceManager.GetString("repDetail8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDetailOne() As String
            Get
                Return ResourceManager.GetString("repDetailOne", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDoor() As String
            Get
                Return ResourceManager.GetString("repDoor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEarlyArrival() As String
            Get
                Return ResourceManager.GetString("repEarlyArrival", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEarlyDeparture() As String
            Get
                Return ResourceManager.GetString("repEarlyDeparture", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEarlyDepartures() As String
            Get
                Return ResourceManager.GetString("repEarlyDepartures", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Repeat1() As String
            Get
                Return ResourceManager.GetString("Repeat1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Repeat2() As String
            Get
                Return ResourceManager.GetString("Repeat2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Repeat3() As String
            Get
                Return ResourceManager.GetString("Repeat3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RepeatEachYear() As String
            Get
                Return ResourceManager.GetString("RepeatEachYear", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEffectiveWork() As String
            Get
                Return ResourceManager.GetString("repEffectiveWork", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEmpID() As String
            Get
                Return ResourceManager.GetString("repEmpID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEmployeeID() As String
            Get
                Return ResourceManager.GetString("repEmployeeID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEvacuationAreaCount() As String
            Get
                Return ResourceManager.GetString("repEvacuationAreaCount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEvacuationDisclaimer() As String
            Get
                Return ResourceManager.GetString("repEvacuationDisclaimer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEvent() As String
            Get
                Return ResourceManager.GetString("repEvent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFI() As String
            Get
                Return ResourceManager.GetString("repFI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFinger() As String
            Get
                Return ResourceManager.GetString("repFinger", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFO() As String
            Get
                Return ResourceManager.GetString("repFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFrom() As String
            Get
                Return ResourceManager.GetString("repFrom", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repHalfDay() As String
            Get
                Return ResourceManager.GetString("repHalfDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repHalfDays() As String
            Get
                Return ResourceManager.GetString("repHalfDays", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repID() As String
            Get
                Return ResourceManager.GetString("repID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repInDate() As String
            Get
                Return ResourceManager.GetString("repInDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repInTime() As String
            Get
                Return ResourceManager.GetString("repInTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repItem() As String
            Get
                Return ResourceManager.GetString("repItem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repJobTitle() As String
            Get
                Return ResourceManager.GetString("repJobTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReplaceID() As String
            Get
                Return ResourceManager.GetString("ReplaceID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repLateArrival() As String
            Get
                Return ResourceManager.GetString("repLateArrival", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repLateArrivals() As String
            Get
                Return ResourceManager.GetString("repLateArrivals", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repLateDeparture() As String
            Get
                Return ResourceManager.GetString("repLateDeparture", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repLateMark() As String
            Get
                Return ResourceManager.GetString("repLateMark", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repLateWorking() As String
            Get
                Return ResourceManager.GetString("repLateWorking", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repMusterDislaimer() As String
            Get
                Return ResourceManager.GetString("repMusterDislaimer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repMusterFilterAllUsers() As String
            Get
                Return ResourceManager.GetString("repMusterFilterAllUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repMusterRemark() As String
            Get
                Return ResourceManager.GetString("repMusterRemark", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repMusterReportExpiryTime() As String
            Get
                Return ResourceManager.GetString("repMusterReportExpiryTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repMusterReportNotSafeUsers() As String
            Get
                Return ResourceManager.GetString("repMusterReportNotSafeUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repMusterReportSafeUsera() As String
            Get
                Return ResourceManager.GetString("repMusterReportSafeUsera", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repMusterSecure() As String
            Get
                Return ResourceManager.GetString("repMusterSecure", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repName() As String
            Get
                Return ResourceManager.GetString("repName", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
